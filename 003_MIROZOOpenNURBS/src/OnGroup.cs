/*
 * Wraps a native ON_Group so managed code can read and edit a group's name, index and id. Each
 * instance holds two native pointers: m_cptr for reads and m_ptr for writes. A null m_ptr makes
 * the wrapper read-only, and then every mutator throws ConstException. Wrappers come from the
 * public constructor, WrapNativePointer, Cast, ConstCast or Duplicate. The constructor each one
 * uses decides which pointers are set and which handleDelete and owner reach the base OnObject.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Model object used to group two or more members of component_list
  /// </summary>
  unsafe public partial class OnGroup : OnObject, IOnGroup
  {
    /// <summary>
    /// These fields hide the base-class pointers of the same names. SetPointers and
    /// SetNativePointers update both pairs so they stay in step.
    /// </summary>
    internal ON_Group* m_ptr;
    internal ON_Group* m_cptr;

    /// <summary>
    /// Allocates sizeof(ON_Group) bytes natively, lets ON_Group_New initialize them, and wraps the
    /// result with handleDelete true and no owner.
    /// </summary>
    public unsafe OnGroup() : this(Module1.ON_Group_New((ON_Group*)Module1.@new((uint)sizeof(ON_Group))), true, null) { }
    internal unsafe OnGroup(ON_Group* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnGroup(ON_Group* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    internal void SetPointers(ON_Group* cptr, ON_Group* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Pointers can be attached only once. If the wrapper already holds either pointer, or ptr is
      // zero, nothing changes and the method returns false.
      if (IntPtr.Zero!=(IntPtr)m_cptr || IntPtr.Zero!=(IntPtr)m_ptr || IntPtr.Zero==ptr)
        return false;
      m_cptr = (ON_Group*)ptr.ToPointer();
      // With bConstOnly set, m_ptr stays null, so the wrapper becomes read-only.
      if( !bConstOnly )
        m_ptr = (ON_Group*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }

    /// <summary>
    /// A zero pointer gives null; isConst ignores doDelete.
    /// </summary>
    public static OnGroup WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnGroup((ON_Group*)ptr.ToPointer(), owner);
      return new OnGroup((ON_Group*)ptr.ToPointer(), doDelete, owner);
    }
    public static OnGroup WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnGroup((ON_Group*)ptr.ToPointer(), null);
      return new OnGroup((ON_Group*)ptr.ToPointer(), doDelete, null);
    }

    private void ClearPointers(){
      m_ptr=null;
      m_cptr=null;
    }


    public string m_group_name{ get {return new string(Module1.ON_wString_Array(&m_cptr->m_name));} }

    public int m_group_index{
      get{ return m_cptr->m_index;}
      set{
        ON_Group* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnGroup", "property_m_group_index");
        ptr->m_index=value;
      }
    }

    public System.Guid m_group_id{
      get{ return Module1.CopyFromON_UUID(&m_cptr->m_uuid);}
    }


    public string GroupName()
    {
      return new string(Module1.ON_Group_GroupName(m_cptr));
    }

    public void SetGroupIndex(int arg1)
    {
      ON_Group* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnGroup", "SetGroupIndex");
      Module1.ON_Group_SetGroupIndex(ptr,arg1);
    }

    public int GroupIndex()
    {
      return Module1.ON_Group_GroupIndex(m_cptr);
    }

    public OnGroup Duplicate()
    {
      ON_Group* rc=Module1.ON_Group_Duplicate(m_cptr);
      if( IntPtr.Zero==(IntPtr)rc )
        return null;
      // The duplicate is a new native object, so its wrapper is writable, gets handleDelete true
      // and has no owner. A zero result from the native call gives null.
      return new OnGroup(rc, true, null);
    }

    public static OnGroup Cast(OnObject from)
    {
      // Casts through the source's write pointer. The result is writable, gets handleDelete false
      // and keeps from as its owner.
      ON_Group* pRH=Module1.ON_Group_Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)pRH)
        return null;
      return new OnGroup(pRH, false, from);
    }

    public static IOnGroup ConstCast(IOnObject from)
    {
      // Casts through the const pointer and returns a read-only wrapper owned by from. A from that
      // is not an OnObject throws InvalidCastException.
      ON_Group* cpRH=Module1.ON_Group_ConstCast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)cpRH)
        return null;
      return new OnGroup(cpRH, from);
    }   

    override protected void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // ClearPointers nulls only this class's fields. The finally block makes sure
      // base.Dispose(true) still runs. When disposing is false, only the base is disposed.
      if(disposing)
        try {ClearPointers();}
      finally
      {
        base.Dispose(true);
      }
      else
        base.Dispose(false);
    }


    public unsafe void GetGroupName(ref string arg1)
    {
      Module1.ON_Group_GetGroupName(m_cptr, ref arg1);
    }
  }
}
