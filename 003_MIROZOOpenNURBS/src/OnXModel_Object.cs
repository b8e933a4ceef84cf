//HEADER//////////////////////////////////////////////////////////////////////
//File: OpenNURBS.NET/ON/OnXModel_Object.cs

//////////////////////////////////////////////////////////////////////////////




using System;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Definition of a ONX_Model_Object 
  /// </summary>
  public class OnXModel_Object : IOnXModel_Object, IDisposable
  {
    /// <summary>
    /// Writable pointer, null for a const wrap. When it is null every setter throws ConstException
    /// and both dispose paths skip deletion.
    /// </summary>
    internal unsafe ONX_Model_Object * m_ptr;
    /// <summary>
    /// Read pointer used by the getters, InternalPointer and Dump.
    /// </summary>
    internal unsafe ONX_Model_Object * m_cptr;
    /// <summary>
    /// Holds a reference to the owner, so the owner stays reachable for as long as this wrapper is.
    /// </summary>
    internal Object m_pOwnerObject;
    /// <summary>
    /// When true, DisposeNative or FinalizeNative destroys and frees the native object in m_ptr.
    /// </summary>
    internal bool m_bDoDelete;
    /// <summary>
    /// Keeps the managed object last assigned through m_object reachable, since the native slot
    /// stores only an int handle to it.
    /// </summary>
    internal IOnObject m_pObjectHolder;

    public unsafe OnXModel_Object()
    {
      this.m_bDoDelete = true;
      ONX_Model_Object * tmp1;
      ONX_Model_Object * tmp2 = (ONX_Model_Object *)Module1.@new((uint)192);
      bool constructed = false;
      try {
        if(tmp2 != null)
          tmp1 = Module1.ONX_Model_Object_New(tmp2);
        else
          tmp1 = null;
        constructed = true;
      }finally {
        if(!constructed)
          Module1.delete((void *)tmp2);
      }
      m_ptr = tmp1;
      m_cptr = tmp1;
      m_pObjectHolder = null;
    }

    /// <summary>
    /// other must be an OnXModel_Object or the cast throws. The new native object is built from
    /// other's read pointer in a fresh 192-byte block, with the same free-on-throw guard as the
    /// default constructor.
    /// </summary>
    public unsafe OnXModel_Object(IOnXModel_Object other)
    {
      OnXModel_Object o = (OnXModel_Object)other;
      this.m_bDoDelete = true;
      ONX_Model_Object * tmp2;
      ONX_Model_Object * tmp1 = o.m_cptr;
      ONX_Model_Object * tmp3 = (ONX_Model_Object *)Module1.@new((uint)192);
      bool constructed = false;
      try {
        if(tmp3 != null)
          tmp2 = Module1.ONX_Model_Object_New(tmp3, tmp1);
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
    /// Leaves both pointers null, which is the state SetNativePointers needs before it will bind
    /// anything. m_bDoDelete keeps its default of false.
    /// </summary>
    protected unsafe OnXModel_Object(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Const wrap: m_ptr stays null and m_bDoDelete false, so this wrapper never writes to or
    /// deletes the native object.
    /// </summary>
    internal unsafe OnXModel_Object(ONX_Model_Object * ptr, Object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnXModel_Object(ONX_Model_Object * ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnXModel_Object(ONX_Model_Object * ptr, bool handleDelete, Object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call neither dispose path deletes the native object. The pointers stay set.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ONX_Model_Object * cptr, ONX_Model_Object * ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only while both pointers are null and ptr is non-zero; otherwise it returns false
    /// and changes nothing. With bConstOnly true only m_cptr is set.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ONX_Model_Object *)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ONX_Model_Object *)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(Object owner)
    {
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes m_cptr, so a const wrap also yields its non-zero native pointer.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get {
        IntPtr tmp = new IntPtr((void *)m_cptr);
        return tmp;
      }
    }

    /// <summary>
    /// Deletes only when m_ptr is non-null, m_bDoDelete is true and Module1.g_InShutDown is false.
    /// The destructor runs before the raw block is freed, matching the in-place construction. The
    /// flag and pointers are reset in every case, so a second call does nothing.
    /// </summary>
    private unsafe void DisposeNative() {
      ONX_Model_Object * tmp2a;
      ONX_Model_Object * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_Object_Dtor(tmp2a);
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
    /// Same steps as DisposeNative, minus SuppressFinalize, because it runs from the finalizer.
    /// </summary>
    private unsafe void FinalizeNative() {
      ONX_Model_Object * tmp2a;
      ONX_Model_Object * tmp1 = this.m_ptr;
      if(tmp1 != null) {
        if(this.m_bDoDelete) {
          if(!Module1.g_InShutDown) {
            tmp2a = tmp1;
            Module1.ONX_Model_Object_Dtor(tmp2a);
            Module1.delete((void *)tmp2a);
          }
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = null;
      this.m_cptr = null;
    }

    public static unsafe OnXModel_Object WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnXModel_Object((ONX_Model_Object *)ptr.ToPointer(), owner);
      return new OnXModel_Object((ONX_Model_Object *)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnXModel_Object WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnXModel_Object((ONX_Model_Object *)ptr.ToPointer(),null);
      return new OnXModel_Object((ONX_Model_Object *)ptr.ToPointer(), doDelete, null);
    }

    public unsafe bool m_bDeleteObject
    {
      get {
        // A non-zero first byte of the native object reads as true.
        return *(byte *)m_cptr != 0;
      }
      set {
      }
    }

    public unsafe IOnObject m_object
    {
      // The int at byte offset 4 is turned into a pointer by Handles.Ptr. A null pointer gives
      // null; otherwise each call returns a new const OnObject wrapper with no owner.
      get {
        ON_Object * tmp2 = Handles.Ptr<ON_Object>(*(int*)((byte *)m_cptr + 4));
        if(tmp2 == null) return null;
        return new OnObject(tmp2, null);
      }
      // Needs a writable wrap. value must be an OnObject or the cast throws. Its handle from
      // Handles.Of is stored, or 0 for null, and value is kept in m_pObjectHolder.
      set {
        ONX_Model_Object * tmp = this.m_ptr;
        if(tmp == null) throw new ConstException("OnXModel_Object", "property_m_object");
        if(value != null) {
          OnObject tmp2 = (OnObject)value;
          *(int*)((byte *)tmp + 4) = Handles.Of(tmp2.m_cptr);
        }else {
          *(int*)((byte *)tmp + 4) = 0;
        }
        this.m_pObjectHolder = value;
      }
    }

    /// <summary>
    /// The interface view always wraps m_cptr + 8 as const, even on a writable wrap.
    /// </summary>
    unsafe IOn3dmObjectAttributes IOnXModel_Object.m_attributes
    {
      get {
        return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)m_cptr + 8), this);
      }
    }

    public unsafe On3dmObjectAttributes m_attributes
    {
      // A const wrap yields a const attributes view. A writable wrap yields a writable view with
      // handleDelete false, since the attributes live inside this native object.
      get {
        ONX_Model_Object * tmp = this.m_ptr;
        if(tmp == null) return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)m_cptr + 8), this);
        return new On3dmObjectAttributes((ON_3dmObjectAttributes *)((byte *)tmp + 8), false, this);
      }
      // Needs a writable wrap. value must not be null, since its m_cptr is passed to the native
      // setter that writes the embedded attributes at offset 8.
      set {
        ONX_Model_Object * tmp = this.m_ptr;
        if(tmp == null) throw new ConstException("OnXModel_Object", "property_m_attributes");
        Module1.ON_3dmObjectAttributes_set_m_attributes((ON_3dmObjectAttributes *)((byte *)tmp + 8), value.m_cptr);
      }
    }

    public unsafe void Dump(OnTextLog text_log)
    {
      // text_log must not be null, since its m_ptr is read before the native call.
      Module1.ONX_Model_Object_Dump(m_cptr, text_log.m_ptr);
    }

    /// <summary>
    /// Finalizer path: runs FinalizeNative through Dispose(false).
    /// </summary>
    ~OnXModel_Object()
    {
      Dispose(false);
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
