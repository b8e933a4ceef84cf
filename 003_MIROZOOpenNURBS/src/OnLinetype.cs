/*
 * Wraps a native ON_Linetype: a named line pattern made of an ordered list of segments, with an
 * index and an id. Reads go through m_cptr and writes through m_ptr. When m_ptr is null the
 * wrapper is read-only, and each mutator, including the segment editors, throws ConstException
 * before touching native memory. Segment data goes in through AppendSegment and SetSegment. It
 * comes out through Segments, which wraps the native array with this wrapper as owner, or through
 * Segment, which fills a new OnLinetypeSegment. Pattern length and segment count are queried
 * natively on each call.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// classON_Linetype
  /// </summary>
  unsafe public partial class OnLinetype : OnObject, IOnLinetype
  {
    internal ON_Linetype* m_ptr;
    internal ON_Linetype* m_cptr;

    /// <summary>
    /// Allocates sizeof(ON_Linetype) bytes natively, initializes them with ON_Linetype_New, and
    /// wraps the result as writable with handleDelete true and no owner.
    /// </summary>
    public unsafe OnLinetype() : this(Module1.ON_Linetype_New((ON_Linetype*)Module1.@new((uint)sizeof(ON_Linetype))), true, null) { }
    /// <summary>
    /// Read-only form: only m_cptr is set, so every setter and mutator below throws ConstException.
    /// </summary>
    internal unsafe OnLinetype(ON_Linetype* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnLinetype(ON_Linetype* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    /// <summary>
    /// Writes both this class's fields and the base fields. The names here hide the base ones, so
    /// updating only one pair would leave base-class code using a different pointer.
    /// </summary>
    internal void SetPointers(ON_Linetype* cptr, ON_Linetype* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Attaches pointers at most once. If the wrapper already holds either pointer, or ptr is
      // zero, it returns false and changes nothing.
      if (IntPtr.Zero!=(IntPtr)m_cptr || IntPtr.Zero!=(IntPtr)m_ptr || IntPtr.Zero==ptr)
        return false;
      m_cptr = (ON_Linetype*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_Linetype*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }

    /// <summary>
    /// A zero pointer gives null; isConst ignores doDelete.
    /// </summary>
    public static OnLinetype WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnLinetype((ON_Linetype*)ptr.ToPointer(), owner);
      return new OnLinetype((ON_Linetype*)ptr.ToPointer(), doDelete, owner);
    }
    /// <summary>
    /// Behaves like the overload above, with a null owner.
    /// </summary>
    public static OnLinetype WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnLinetype((ON_Linetype*)ptr.ToPointer(), null);
      return new OnLinetype((ON_Linetype*)ptr.ToPointer(), doDelete, null);
    }

    private void ClearPointers(){
      m_ptr=null;
      m_cptr=null;
    }

    public int m_linetype_index{
      get{ return m_cptr->m_linetype_index;}
      set{
        // Writes need m_ptr. A wrapper built by the read-only constructor or by ConstCast throws
        // ConstException here.
        ON_Linetype* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLinetype", "property_m_linetype_index");
        ptr->m_linetype_index=value;
      }
    }



    /// <summary>
    /// Unique id.  Useful when a file is saved and  later read.
    /// If present in both the saved and current tables, use
    /// the ON_uuid to identify similar linetypes.
    /// </summary>
    public System.Guid m_linetype_id{
      get{ return Module1.CopyFromON_UUID(&m_cptr->m_linetype_id);}
    }


    /// <summary>
    /// Like "DASHDOT", "Pen1", ...
    /// </summary>
    public string m_linetype_name{ get {return new string(Module1.ON_wString_Array(&m_cptr->m_linetype_name));} }

    public void Default()
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "Default");
      Module1.ON_Linetype_Default(ptr);
    }

    public string LinetypeName()
    {
      return new string(Module1.ON_Linetype_LinetypeName(m_cptr));
    }

    /// <summary>
    /// Set m_linetype_index field, and may be overidden in 
    /// derived classes to provided more control features.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetLinetypeIndex(int arg1)
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "SetLinetypeIndex");
      return Module1.ON_Linetype_SetLinetypeIndex(ptr,arg1);
    }

    public int LinetypeIndex()
    {
      return Module1.ON_Linetype_LinetypeIndex(m_cptr);
    }

    /// <summary>
    /// total length of the line pattern (sum of path segment lengths)
    /// </summary>
    public double PatternLength()
    {
      return Module1.ON_Linetype_PatternLength(m_cptr);
    }


    public int SegmentCount()
    {
      return Module1.ON_Linetype_SegmentCount(m_cptr);
    }

    public int AppendSegment(IOnLinetypeSegment segment)
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "AppendSegment");
      // The segment is passed by its read pointer, so a read-only segment wrapper can be appended.
      // An argument that is not an OnLinetypeSegment throws InvalidCastException.
      ON_LinetypeSegment* cpsegment = ((OnLinetypeSegment)segment).m_cptr;
      return Module1.ON_Linetype_AppendSegment(ptr,cpsegment);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public bool RemoveSegment(int index)
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "RemoveSegment");
      return Module1.ON_Linetype_RemoveSegment(ptr,index);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetSegment(int index, double length, IOnLinetypeSegment.eSegType type)
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "SetSegment");
      // The managed enum is converted to the native one through its integer value, so the two
      // enums must keep the same numbering.
      return Module1.ON_Linetype_SetSegment(ptr,index,length,(ON_LinetypeSegment.eSegType)(int)type);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetSegment(int index, IOnLinetypeSegment segment)
    {
      ON_Linetype* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLinetype", "SetSegment");
      ON_LinetypeSegment* cpsegment = ((OnLinetypeSegment)segment).m_cptr;
      return Module1.ON_Linetype_SetSegment(ptr,index,cpsegment);
    }


    public IArrayOnLinetypeSegment Segments()
    {
      // Wraps the pointer returned by ON_Linetype_Segments and passes this wrapper as the array's
      // owner.
      return new ArrayOnLinetypeSegment(Module1.ON_Linetype_Segments(m_cptr), this);
    } 

    public OnLinetype Duplicate()
    {
      ON_Linetype* rc=Module1.ON_Linetype_Duplicate(m_cptr);
      if( IntPtr.Zero==(IntPtr)rc )
        return null;
      // The copy is a new native object, so its wrapper is writable with handleDelete true and no
      // owner. A zero result gives null.
      return new OnLinetype(rc, true, null);
    }

    public static OnLinetype Cast(OnObject from)
    {
      ON_Linetype* pRH=Module1.ON_Linetype_Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)pRH)
        return null;
      // Uses the source's write pointer. The result is writable, gets handleDelete false and keeps
      // from as its owner.
      return new OnLinetype(pRH, false, from);
    }

    public static IOnLinetype ConstCast(IOnObject from)
    {
      ON_Linetype* cpRH=Module1.ON_Linetype_ConstCast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)cpRH)
        return null;
      // Reads through the const pointer and returns a read-only wrapper owned by from.
      return new OnLinetype(cpRH, from);
    }   

    override protected void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // ClearPointers nulls only this class's fields. The finally block still calls
      // base.Dispose(true). When disposing is false, only the base is disposed.
      if(disposing)
        try {ClearPointers();}
      finally
      {
        base.Dispose(true);
      }
      else
        base.Dispose(false);
    }


    public unsafe OnLinetypeSegment Segment(int index)
    {
      // A new OnLinetypeSegment is created and its write pointer is handed to the native call to
      // be filled. The returned object therefore holds its own data rather than pointing into this
      // linetype's segment list.
      OnLinetypeSegment rc = new OnLinetypeSegment();
      Module1.ON_Linetype_Segment(m_cptr, index, rc.m_ptr);
      return rc;
    }
  }
}
