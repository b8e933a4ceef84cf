//HEADER//////////////////////////////////////////////////////////////////////
//File: OpenNURBS.NET/ON/OnX_Model_UserData.cs

//////////////////////////////////////////////////////////////////////////////




using System;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Definition of a ONX_Model_UserData 
  /// </summary>
  public class OnX_Model_UserData : IOnX_Model_UserData, IDisposable
  {
    /// <summary>
    /// Writable pointer, null for a const wrap. When it is null the m_goo setter throws
    /// ConstException and neither dispose path deletes.
    /// </summary>
    internal unsafe ONX_Model_UserData * m_ptr;
    /// <summary>
    /// Read pointer used by the getters and InternalPointer.
    /// </summary>
    internal unsafe ONX_Model_UserData * m_cptr;
    /// <summary>
    /// Holds a reference to the owner, so it stays reachable while this wrapper is.
    /// </summary>
    internal Object m_pOwnerObject;
    /// <summary>
    /// When true, the dispose paths destroy and free the native object in m_ptr.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe OnX_Model_UserData()
    {
      this.m_bDoDelete = true;
      ONX_Model_UserData * tmp1;
      ONX_Model_UserData * tmp2 = (ONX_Model_UserData *)Module1.@new((uint)40);
      bool constructed = false;
      try {
        if(tmp2 != null)
          tmp1 = Module1.ONX_Model_UserData_New(tmp2);
        else
          tmp1 = null;
        constructed = true;
      }finally {
        if(!constructed)
          Module1.delete((void *)tmp2);
      }
      m_ptr = tmp1;
      m_cptr = tmp1;
    }

    /// <summary>
    /// other must be an OnX_Model_UserData or the cast throws. The copy is built from other's read
    /// pointer under the same free-on-throw guard.
    /// </summary>
    public unsafe OnX_Model_UserData(IOnX_Model_UserData other)
    {
      OnX_Model_UserData o = (OnX_Model_UserData)other;
      this.m_bDoDelete = true;
      ONX_Model_UserData * tmp2;
      ONX_Model_UserData * tmp1 = o.m_cptr;
      ONX_Model_UserData * tmp3 = (ONX_Model_UserData *)Module1.@new((uint)40);
      bool constructed = false;
      try {
        if(tmp3 != null)
          tmp2 = Module1.ONX_Model_UserData_New(tmp3, tmp1);
        else
          tmp2 = null;
        constructed = true;
      }finally {
        if(!constructed)
          Module1.delete((void *)tmp3);
      }
      m_ptr = tmp2;
      m_cptr = tmp2;
    }

    /// <summary>
    /// Leaves both pointers null so SetNativePointers can bind later.
    /// </summary>
    protected unsafe OnX_Model_UserData(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Const wrap: m_ptr null and m_bDoDelete false.
    /// </summary>
    internal unsafe OnX_Model_UserData(ONX_Model_UserData * ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnX_Model_UserData(ONX_Model_UserData * ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnX_Model_UserData(ONX_Model_UserData * ptr, bool handleDelete, Object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Afterwards neither dispose path deletes the native object.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ONX_Model_UserData * cptr, ONX_Model_UserData * ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Binds only while both pointers are null and ptr is non-zero. With bConstOnly true only
    /// m_cptr is set.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ONX_Model_UserData *)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ONX_Model_UserData *)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(Object owner)
    {
      this.m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      get {
        IntPtr tmp = new IntPtr((void *)m_cptr);
        return tmp;
      }
    }

    /// <summary>
    /// Deletes only for a writable, owning wrap outside Module1.g_InShutDown, running the
    /// destructor before freeing the block. The pointers and flag are reset either way, so a second
    /// call does nothing.
    /// </summary>
    private unsafe void DisposeNative() {
      ONX_Model_UserData * tmp2a;
      ONX_Model_UserData * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_UserData_Dtor(tmp2a);
            Module1.delete((void *)tmp2a);
          }
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = null;
      this.m_cptr = null;
      System.GC.SuppressFinalize(this);
    }
    /// <summary>
    /// DisposeNative without SuppressFinalize. No finalizer is declared here, so it runs only
    /// through Dispose(false).
    /// </summary>
    private unsafe void FinalizeNative() {
      ONX_Model_UserData * tmp2a;
      ONX_Model_UserData * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_UserData_Dtor(tmp2a);
            Module1.delete((void *)tmp2a);
          }
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = null;
      this.m_cptr = null;
    }

    public static unsafe OnX_Model_UserData WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnX_Model_UserData((ONX_Model_UserData *)ptr.ToPointer(),owner);
      return new OnX_Model_UserData((ONX_Model_UserData *)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnX_Model_UserData WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnX_Model_UserData((ONX_Model_UserData *)ptr.ToPointer(),null);
      return new OnX_Model_UserData((ONX_Model_UserData *)ptr.ToPointer(), doDelete, null);
    }

    public unsafe System.Guid m_uuid
    {
      get {
        // Copies the GUID at the very start of the native record into a new System.Guid.
        // Read-only.
        return Module1.CopyFromON_UUID((_GUID *)m_cptr);
      }
    }

    unsafe IOn3dmGoo IOnX_Model_UserData.m_goo
    {
      // The interface view always wraps m_cptr + 16 as const.
      get {
        return new On3dmGoo((ON_3dmGoo *)((byte *)m_cptr + 16), this);
      }
    }

    public unsafe On3dmGoo m_goo
    {
      get {
        // A const wrap yields a const view. A writable wrap yields a writable view with
        // handleDelete false, since the data is embedded at offset 16.
        ONX_Model_UserData * tmp = this.m_ptr;
        if(tmp == null) return new On3dmGoo((ON_3dmGoo *)((byte *)m_cptr + 16), this);
        return new On3dmGoo((ON_3dmGoo *)((byte *)tmp + 16), false, this);
      }
      // Needs a writable wrap. value must not be null, since its m_cptr is passed to the native
      // setter.
      set {
        ONX_Model_UserData * tmp = this.m_ptr;
        if(tmp == null) throw new ConstException("OnX_Model_UserData", "property_m_goo");
        Module1.ON_3dmGoo_set_m_goo((ON_3dmGoo *)((byte *)tmp + 16), value.m_cptr);
      }
    }

    protected virtual void Dispose(bool disposing)
    {
      if(disposing) {
        this.DisposeNative();
      }else {
        this.FinalizeNative();
      }
    }

    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
  }
}
