/*
 * Gives managed access to a native text dot built on OnPoint, which carries a text string read at
 * byte offset 40. It uses the same read and write pointer pair as the other wrappers. The public
 * constructor allocates and initialises a new native object and wraps it writable with
 * handleDelete true. WrapNativePointer, Cast, ConstCast and Duplicate wrap native objects that
 * already exist or were just duplicated. The text is read-only here.
 */
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  public partial class OnAnnotationTextDot : OnPoint, IOnAnnotationTextDot
  {
    /// <summary>
    /// Hands the value-type argument to the base and leaves both pointers null. The wrapper has no
    /// native object until SetPointers or SetNativePointers fills them, and the flag disposes the
    /// base if an exception escapes first.
    /// </summary>
    protected unsafe OnAnnotationTextDot (System.ValueType s) : base(s)
    {
      bool bCleanupOnError = false;
      try
      {
        m_ptr = null;
        m_cptr = null;
        bCleanupOnError = true;
      }
      finally
      {
        if ( !bCleanupOnError )
          base.Dispose(true);
      }
    }

    /// <summary>
    /// Sets four levels: this class, OnPoint (whose const field is PointConstPtr), OnGeometry and
    /// OnObject. Each level keeps its own pointers, so all of them must be set for base members to
    /// see the same object.
    /// </summary>
    internal unsafe void SetPointers(ON_AnnotationTextDot* cptr, ON_AnnotationTextDot* ptr)
    {
      m_cptr = cptr;  // const pointer
      m_ptr = ptr;    // non-const pointer
      base.PointConstPtr = (ON_Point*)cptr;
      base.m_ptr = (ON_Point*)ptr;
      ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
      ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    internal unsafe ON_AnnotationTextDot* m_ptr = null; // non-const pointer to this instance of ON_AnnotationTextDot
    internal unsafe ON_AnnotationTextDot* m_cptr = null; // const pointer to this instance of ON_AnnotationTextDot

    /// <summary>
    /// Allocates sizeof(ON_AnnotationTextDot) bytes with Module1.@new and passes them to
    /// ON_AnnotationTextDot_New. The result is wrapped writable with handleDelete true and no
    /// owner.
    /// </summary>
    public unsafe OnAnnotationTextDot() : this(Module1.ON_AnnotationTextDot_New((ON_AnnotationTextDot*)Module1.@new((uint)sizeof(ON_AnnotationTextDot))), true, null) { }

    /// <summary>
    /// Read-only form: m_ptr stays null and the owner goes to the base.
    /// </summary>
    internal unsafe OnAnnotationTextDot(ON_AnnotationTextDot* ptr, object owner) : base((ON_Point*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnAnnotationTextDot(ON_AnnotationTextDot* ptr, bool handleDelete, object owner) : base((ON_Point*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly)
    {
      // Fills the pointers only when both are null and ptr is non-zero; bConstOnly keeps m_ptr
      // null.
      if( null == m_cptr && null == m_ptr && ptr != System.IntPtr.Zero )
      {
        m_cptr = (ON_AnnotationTextDot*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_AnnotationTextDot*)ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero pointer gives null. A const wrapper ignores doDelete and never deletes the
    /// native object.
    /// </summary>
    public static unsafe OnAnnotationTextDot WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      if (isConst)
        return new OnAnnotationTextDot((ON_AnnotationTextDot*)ptr.ToPointer(), owner);
      return new OnAnnotationTextDot((ON_AnnotationTextDot*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnAnnotationTextDot WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      if (isConst)
        return new OnAnnotationTextDot((ON_AnnotationTextDot*)ptr.ToPointer(), null);
      return new OnAnnotationTextDot((ON_AnnotationTextDot*)ptr.ToPointer(), doDelete, null);
    }

    private unsafe void Cleanup()
    {
      m_ptr = null;
      m_cptr = null;
    }

    // Text
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe char* OnWString_Array(ON_wString* s) => OnNative.ON_wString_Array(s);

    /// <summary>
    /// No setter. new string(char*) copies characters up to the first null, so a returned string
    /// does not change with later native edits.
    /// </summary>
    public unsafe string m_text
    {
      get{
				ON_AnnotationTextDot* pThis = m_cptr;
        return new string(OnWString_Array ((ON_wString*)((byte*)pThis + 40)));}
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationTextDot* OnAnnotationTextDot_Duplicate(ON_AnnotationTextDot* ptr_to_wrapper) => OnNative.ON_AnnotationTextDot_Duplicate(ptr_to_wrapper);

    /// <summary>
    /// Duplicates from the read pointer and wraps the result writable with handleDelete true. A
    /// null native result gives null.
    /// </summary>
    public unsafe OnAnnotationTextDot Duplicate()
    {
      ON_AnnotationTextDot* rvnonconst = OnAnnotationTextDot_Duplicate(m_cptr);
      if( null == rvnonconst ) return null;
      return new OnAnnotationTextDot(rvnonconst, true, null);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationTextDot* Cast(ON_Object* from) => OnNative.ON_AnnotationTextDot_Cast(from);

    /// <summary>
    /// Casts through from.m_ptr and returns a writable wrapper owned by from. ConstCast uses m_cptr
    /// and returns a read-only one.
    /// </summary>
    public static unsafe OnAnnotationTextDot Cast(OnObject from)
    {
      ON_AnnotationTextDot* rvfrom = Cast(from.m_ptr);
      return (null == rvfrom)?null:new OnAnnotationTextDot(rvfrom, false, (object)from);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_AnnotationTextDot* ConstCast(ON_Object* from) => OnNative.ON_AnnotationTextDot_Cast(from);

    public static unsafe IOnAnnotationTextDot ConstCast(IOnObject from)
    {
      ON_AnnotationTextDot* rvfrom = ConstCast(((OnObject)from).m_cptr);
      return (null == rvfrom)?null:new OnAnnotationTextDot(rvfrom, (object)from);
    }

    /// <summary>
    /// Clears this class's pointers, then disposes the base in finally so the base still runs if
    /// Cleanup throws.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        try{Cleanup();}
        finally{base.Dispose(true);}
      }
      else
        base.Dispose(false);
    }
  }
}

#pragma warning restore 1591
