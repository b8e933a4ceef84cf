/*
 * Wraps a native object and holds a read pointer, a writable pointer, an owner reference and a
 * delete flag. Queries, user-data and user-string operations and duplication are forwarded to
 * native functions. Reads go through m_cptr, while operations that change the object check m_ptr
 * and throw ConstException when the wrap is const. Duplicate results are owned by the new wrapper;
 * Cast, ConstCast and ClassId return non-owning wrappers that keep a reference to their source.
 * Disposing or finalizing deletes the native object with ON_Object_Delete only for a writable,
 * owned wrap outside module shutdown, then nulls both pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  [CLSCompliant(false)]
  public partial class OnObject : IOnObject, IDisposable
  {
    #region Opaque Pointers

    /// <summary>
    /// Writable pointer, null for a const wrap. Deletion on dispose goes through this pointer only.
    /// </summary>
    internal unsafe ON_Object* m_ptr;

    /// <summary>
    /// Read pointer used by every query.
    /// </summary>
    internal unsafe ON_Object* m_cptr;

    /// <summary>
    /// Keeps the source or owner object reachable while this wrapper is alive.
    /// </summary>
    internal object m_pOwnerObject;

    /// <summary>
    /// When true, dispose or finalization deletes the native object.
    /// </summary>
    internal bool m_bDoDelete;

    protected unsafe OnObject(ValueType s) { m_ptr = null; m_cptr = null; }

    /// <summary>
    /// Const, non-owning wrap: m_ptr stays null, so mutators throw ConstException and dispose never
    /// deletes.
    /// </summary>
    internal unsafe OnObject(ON_Object* ptr, object owner)
      {
        m_cptr = ptr;
        m_ptr = null;
        m_bDoDelete = false;
        m_pOwnerObject = owner;
      }

    /// <summary>
    /// Writable wrap without an owner; handleDelete decides whether dispose deletes the native
    /// object.
    /// </summary>
    internal unsafe OnObject(ON_Object* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete)
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = null;
      }

    internal unsafe OnObject(ON_Object* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete, object owner)
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = owner;
      }

    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Sets both pointers without touching the delete flag or owner. A null ptr with a non-null
    /// cptr makes the wrap const.
    /// </summary>
    internal unsafe void SetPointers(ON_Object* cptr, ON_Object* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)]bool on)
      { m_bDoDelete = on; }

    /// <summary>
    /// Binds only once: it returns false if either pointer is already set or ptr is zero. With
    /// bConstOnly true, only m_cptr is filled.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool bConstOnly)
    {
      if (m_cptr!=null || m_ptr!=null)
        return false;
      if (ptr == IntPtr.Zero)
        return false;
      m_cptr = (ON_Object*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_Object*)ptr.ToPointer();
      return true;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr rc = new IntPtr(m_cptr);
        return rc;
      }
    }

    public static unsafe OnObject WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnObject((ON_Object*)ptr.ToPointer(), owner);
      else
        return new OnObject((ON_Object*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Converts the native UUID at the given address into a managed Guid.
    /// </summary>
    internal static unsafe Guid CopyFromON_UUID(IntPtr uuid)
    {
      return Module1.CopyFromON_UUID((_GUID*)uuid.ToPointer());
    }

    public static unsafe OnObject WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnObject((ON_Object*)ptr.ToPointer(), null);
      else
        return new OnObject((ON_Object*)ptr.ToPointer(), doDelete, null);
    }

    #endregion

    #region methods
    public unsafe bool IsKindOf(IOnClassId pClassId)
    {
      ON_Object* constThis = m_cptr;
      OnClassId csClassId = (OnClassId)pClassId;
      // pClassId is cast to OnClassId, so a null argument throws NullReferenceException here. A
      // nonzero native result means true.
      bool rc = (UnsafeNativeMethods.ON_Object_IsKindOf(constThis, csClassId.m_cptr) != 0);
      return rc;
    }
    public unsafe void PurgeUserData()
    {
      ON_Object* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnObject", "PurgeUserData");
      UnsafeNativeMethods.ON_Object_PurgeUserData(constThis);
    }
    public unsafe void TransformUserData(IOnXform xform)
    {
      ON_Object* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnObject", "TransformUserData");
      OnXform csxform = (OnXform)xform;
      // A null xform throws NullReferenceException when its pointer is read.
      UnsafeNativeMethods.ON_Object_TransformUserData(constThis, csxform.m_cptr);
    }
    public unsafe void CopyUserData(IOnObject source_object)
    {
      ON_Object* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnObject", "CopyUserData");
      OnObject cssource_object = (OnObject)source_object;
      // The source is read through its read pointer, so a const source is accepted.
      UnsafeNativeMethods.ON_Object_CopyUserData(constThis, cssource_object.m_cptr);
    }
    public unsafe void MoveUserData(ref OnObject source_object)
    {
      ON_Object* constThis = m_ptr;
      if( constThis==null )
        throw new ConstException("OnObject", "MoveUserData");
      // Unlike CopyUserData, the source's writable pointer is passed, which is null when the
      // source is a const wrap.
      ON_Object* psource_object = source_object.m_ptr;
      UnsafeNativeMethods.ON_Object_MoveUserData(constThis, psource_object);
    }
    /// <summary>
    /// This and Duplicate make the same native call. They hand back an owning wrapper (handleDelete
    /// true), or null when the native result is null.
    /// </summary>
    public unsafe OnObject DuplicateOnObject()
    {
      ON_Object* constThis = m_cptr;
      ON_Object* ponObject = UnsafeNativeMethods.ON_Object_DuplicateOnObject(constThis);
      if (ponObject!=null)
      { OnObject csObject = new OnObject(ponObject, true); return csObject; }
      return null;
    }
    public unsafe OnObject Duplicate()
    {
      ON_Object* constThis = m_cptr;
      ON_Object* ponObject = UnsafeNativeMethods.ON_Object_DuplicateOnObject(constThis);
      if (null==ponObject)
        return null;
      OnObject csObject = new OnObject(ponObject, true);
      return csObject;
    }
    #endregion
    #region utility conversion functions
    public static unsafe OnObject Cast(OnObject from)
    {
      // Reads from.m_ptr, so a const source hands a null pointer to the cast. The result is a
      // writable, non-owning wrap that keeps from as its owner.
      ON_Object* ponObject = OpennurbsDynamicTypeCast.ON_Object_Cast(from.m_ptr);
      if (null==ponObject)
        return null;
      OnObject csObject = new OnObject(ponObject, false, from);
      return csObject;
    }
    public static unsafe IOnObject ConstCast(IOnObject from)
    {
      ON_Object* ponObject = UnsafeNativeMethods.ON_Object_ConstCast(((OnObject)from).m_cptr);
      if (null==ponObject)
        return null;
      // The result is a const wrap with from as its owner, so it never deletes the native object.
      OnObject csObject = new OnObject(ponObject, from);
      return csObject;
    }
    #endregion

    #region IDisposable Members

    private void DeleteOnDispose()
    {
      // Runs the shared cleanup, then stops the finalizer from repeating it.
      DeleteOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void DeleteOnFinalize()
    {
      ON_Object* ptr = m_ptr;
      // Deletes only a writable, owned object while the module is not shutting down. The pointers
      // are cleared in every case, so a repeated call makes no native delete.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        UnsafeNativeMethods.ON_Object_Delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)]bool bDisposing)
    {
      if (bDisposing)
        DeleteOnDispose();
      else
        DeleteOnFinalize();
    }

    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion

    public unsafe bool IsValid()
    {
      return UnsafeNativeMethods.ON_Object_IsValid(m_cptr);
    }

    public unsafe bool IsValid(OnTextLog text_log)
    {
      // A null text_log is passed on as a null pointer.
      return UnsafeNativeMethods.ON_Object_IsValid(m_cptr, text_log == null ? null : text_log.m_ptr);
    }

    public unsafe void Dump(ref OnTextLog arg1)
    {
      UnsafeNativeMethods.ON_Object_Dump(m_cptr, arg1.m_ptr);
    }

    public unsafe uint SizeOf()
    {
      return UnsafeNativeMethods.ON_Object_SizeOf(m_cptr);
    }

    public unsafe uint DataCRC(uint current_remainder)
    {
      return UnsafeNativeMethods.ON_Object_DataCRC(m_cptr, current_remainder);
    }

    public unsafe bool Write(ref OnBinaryArchive binary_archive)
    {
      return UnsafeNativeMethods.ON_Object_Write(m_cptr, binary_archive.m_ptr);
    }

    public unsafe OnEnumerations.object_type ObjectType()
    {
      return UnsafeNativeMethods.ON_Object_ObjectType(m_cptr);
    }

    public unsafe System.Guid ModelObjectId()
    {
      return UnsafeNativeMethods.ON_Object_ModelObjectId(m_cptr);
    }

    public unsafe bool SetUserString(string key, string string_value)
    {
      // Writing needs the writable pointer, so a const wrap throws ConstException before the
      // native call.
      if (m_ptr == null) throw new ConstException("OnObject", "SetUserString");
      return UnsafeNativeMethods.ON_Object_SetUserString(m_ptr, key, string_value);
    }

    public unsafe bool GetUserString(string key, ref string string_value)
    {
      return UnsafeNativeMethods.ON_Object_GetUserString(m_cptr, key, ref string_value);
    }

    public unsafe int GetUserStringKeys(ref string[] user_string_keys)
    {
      return UnsafeNativeMethods.ON_Object_GetUserStringKeys(m_cptr, ref user_string_keys);
    }

    public unsafe IOnClassId ClassId()
    {
      ON_ClassId* p = UnsafeNativeMethods.ON_Object_ClassId(m_cptr);
      // The class id comes back as a const wrap with this object as its owner, keeping this
      // wrapper reachable while the result is alive.
      return p == null ? null : new OnClassId(p, this);
    }
  }
}
