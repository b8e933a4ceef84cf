//HEADER//////////////////////////////////////////////////////////////////////
//File: OpenNURBS.NET/ON/OnXModel_RenderLight.cs

//////////////////////////////////////////////////////////////////////////////




using System;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Definition of a ONX_Model_RenderLight 
  /// </summary>
  public class OnXModel_RenderLight : IOnXModel_RenderLight, IDisposable
  {
    /// <summary>
    /// Writable pointer, null for a const wrap. When it is null the setters throw ConstException
    /// and neither dispose path deletes.
    /// </summary>
    internal unsafe ONX_Model_RenderLight * m_ptr;
    /// <summary>
    /// Read pointer used by the getters and InternalPointer.
    /// </summary>
    internal unsafe ONX_Model_RenderLight * m_cptr;
    /// <summary>
    /// Holds a reference to the owner, so it stays reachable while this wrapper is.
    /// </summary>
    internal Object m_pOwnerObject;
    /// <summary>
    /// When true, the dispose paths destroy and free the native object in m_ptr.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe OnXModel_RenderLight()
    {
      this.m_bDoDelete = true;
      ONX_Model_RenderLight * tmp1;
      ONX_Model_RenderLight * tmp2 = (ONX_Model_RenderLight *)Module1.@new((uint)400);
      bool constructed = false;
      try {
        if(tmp2 != null)
          tmp1 = Module1.ONX_Model_RenderLight_New(tmp2);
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
    /// other must be an OnXModel_RenderLight or the cast throws. The copy is built from other's
    /// read pointer with the same free-on-throw guard.
    /// </summary>
    public unsafe OnXModel_RenderLight(IOnXModel_RenderLight other)
    {
      OnXModel_RenderLight o = (OnXModel_RenderLight)other;
      this.m_bDoDelete = true;
      ONX_Model_RenderLight * tmp2;
      ONX_Model_RenderLight * tmp1 = o.m_cptr;
      ONX_Model_RenderLight * tmp3 = (ONX_Model_RenderLight *)Module1.@new((uint)400);
      bool constructed = false;
      try {
        if(tmp3 != null)
          tmp2 = Module1.ONX_Model_RenderLight_New(tmp3, tmp1);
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
    /// Leaves both pointers null so SetNativePointers can bind later. m_bDoDelete stays false.
    /// </summary>
    protected unsafe OnXModel_RenderLight(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Const wrap: m_ptr null and m_bDoDelete false, so nothing is written or deleted through it.
    /// </summary>
    internal unsafe OnXModel_RenderLight(ONX_Model_RenderLight * ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnXModel_RenderLight(ONX_Model_RenderLight * ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnXModel_RenderLight(ONX_Model_RenderLight * ptr, bool handleDelete, Object owner)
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

    internal unsafe void SetPointers(ONX_Model_RenderLight * cptr, ONX_Model_RenderLight * ptr)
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
        m_cptr = (ONX_Model_RenderLight *)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ONX_Model_RenderLight *)ptr.ToPointer();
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
    /// Deletes only for a writable, owning wrap outside Module1.g_InShutDown, calling the
    /// destructor before freeing the block. The pointers and flag are reset either way, so repeat
    /// calls are no-ops.
    /// </summary>
    private unsafe void DisposeNative() {
      ONX_Model_RenderLight * tmp2a;
      ONX_Model_RenderLight * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_RenderLight_Dtor(tmp2a);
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
    /// Like DisposeNative but without SuppressFinalize. This class declares no finalizer, so the
    /// path runs only through a Dispose(false) call.
    /// </summary>
    private unsafe void FinalizeNative() {
      ONX_Model_RenderLight * tmp2a;
      ONX_Model_RenderLight * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_RenderLight_Dtor(tmp2a);
            Module1.delete((void *)tmp2a);
          }
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = null;
      this.m_cptr = null;
    }

    public static unsafe OnXModel_RenderLight WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnXModel_RenderLight((ONX_Model_RenderLight *)ptr.ToPointer(),owner);
      return new OnXModel_RenderLight((ONX_Model_RenderLight *)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnXModel_RenderLight WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnXModel_RenderLight((ONX_Model_RenderLight *)ptr.ToPointer(),null);
      return new OnXModel_RenderLight((ONX_Model_RenderLight *)ptr.ToPointer(), doDelete, null);
    }

    unsafe IOnLight IOnXModel_RenderLight.m_light
    {
      get {
        // The light sits at the start of the native record, so the record pointer itself is cast
        // to ON_Light*. This interface view is always const.
        return new OnLight((ON_Light *)m_cptr, this);
      }
    }

    public unsafe OnLight m_light
    {
      // A const wrap yields a const light view. A writable wrap yields a writable view with
      // handleDelete false, since the light is part of this record.
      get {
        ONX_Model_RenderLight * tmp = this.m_ptr;
        if(tmp == null) return new OnLight((ON_Light *)m_cptr, this);
        return new OnLight((ON_Light *)tmp, false, this);
      }
      // Needs a writable wrap. value must not be null, since its m_cptr is passed to the native
      // setter.
      set {
        ONX_Model_RenderLight * tmp = this.m_ptr;
        if(tmp == null) throw new ConstException("OnXModel_RenderLight", "property_m_light");
        Module1.ON_Light_set_m_light((ON_Light *)tmp, value.m_cptr);
      }
    }

    unsafe IOn3dmObjectAttributes IOnXModel_RenderLight.m_attributes
    {
      get {
        // The attributes are at byte offset 224 of the record. The interface view is always const.
        return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)m_cptr + 224), this);
      }
    }

    public unsafe On3dmObjectAttributes m_attributes
    {
      get {
        ONX_Model_RenderLight * tmp = this.m_ptr;
        if(tmp == null) return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)m_cptr + 224), this);
        return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)tmp + 224), false, this);
      }
      // Needs a writable wrap and a non-null value. It writes into the attributes at offset 224
      // through the native setter.
      set {
        ONX_Model_RenderLight * tmp = this.m_ptr;
        if(tmp == null) throw new ConstException("OnXModel_RenderLight", "property_m_attributes");
        Module1.ON_3dmObjectAttributes_set_m_attributes((ON_3dmObjectAttributes *)((byte *)tmp + 224), value.m_cptr);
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
