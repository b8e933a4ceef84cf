/*
 * Wraps a native class-id record so managed code can read its names, Guid and base class, test
 * derivation, and create instances of the described class. The wrapper keeps a read pointer, a
 * writable pointer, an owner reference and a delete flag; the constructors, WrapNativePointer and
 * SetNativePointers decide which are set. Dispose(true) and Dispose(false) destroy the native
 * record only when the wrap is writable, the delete flag is on and the native module is not
 * shutting down. In every case they then null both pointers. Equality compares Guids, not
 * pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Description of a C/C++ opennurbs class and it's relationship to
  /// other opennurbs classes.
  /// </summary>
  [CLSCompliant(false)]
  public partial class OnClassId : IOnClassId, IDisposable
  {
    #region Opaque Pointers

    /// <summary>
    /// Writable pointer. Native deletion on dispose is possible only while it is non-null.
    /// </summary>
    internal unsafe ON_ClassId* m_ptr;

    /// <summary>
    /// Read pointer used by every query and by InternalPointer.
    /// </summary>
    internal unsafe ON_ClassId* m_cptr;

    /// <summary>
    /// Holds a reference to the object this wrap came from, so that object stays reachable for the
    /// garbage collector while the wrap is alive.
    /// </summary>
    internal object m_pOwnerObject;

    /// <summary>
    /// When true, disposing destroys and frees the native record. Const wraps always start with
    /// false.
    /// </summary>
    internal bool m_bDoDelete;

    /// <summary>
    /// Leaves both pointers null so a derived class can bind them later with SetNativePointers.
    /// </summary>
    protected unsafe OnClassId(ValueType s) { m_ptr = null; m_cptr = null; }

    internal unsafe OnClassId(ON_ClassId* ptr, object owner)
      {
        m_cptr = ptr;
        m_ptr = null;
        m_bDoDelete = false;
        m_pOwnerObject = owner;
      }

    internal unsafe OnClassId(ON_ClassId* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete)
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = null;
      }

    internal unsafe OnClassId(ON_ClassId* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete, object owner)
      {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = owner;
      }

    /// <summary>
    /// Clears the delete flag, so disposing this wrapper no longer frees the native record.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_ClassId* cptr, ON_ClassId* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    /// <summary>
    /// <para>Determines whether or not the actual native C++ object will
    /// be deleted when the outter .NET object is Disposed or finalized.</para>
    /// </summary>
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)]bool on)
      { m_bDoDelete = on; }

    /// <summary>
    /// Binds only once: it returns false if either pointer is already set or ptr is zero. With
    /// bConstOnly true, m_ptr stays null.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool bConstOnly)
    {
      if (m_cptr!=null || m_ptr!=null)
        return false;
      if (ptr == IntPtr.Zero)
        return false;
      m_cptr = (ON_ClassId*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_ClassId*)ptr.ToPointer();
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
        // Exposes the read pointer, so a const wrap still reports its address. After dispose it is
        // IntPtr.Zero.
        IntPtr rc = new IntPtr(m_cptr);
        return rc;
      }
    }

    #endregion

    #region Utilities
    #region Native deletion
    /// <summary>
    /// Destroys and then frees the native record only for a writable, owned wrap while the module
    /// is not shutting down. The flag and both pointers are reset in every case, so a second call
    /// makes no native call.
    /// </summary>
    private unsafe void DeleteOnDispose()
    {
      ON_ClassId* cptr, ptr = m_ptr;
      if (ptr!=null && m_bDoDelete && !Module1.g_InShutDown)
      {
        cptr = ptr;
        Module1.ON_ClassId_Destruct(cptr);
        Module1.delete(cptr);
      }

      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same steps for the finalizer path, without GC.SuppressFinalize.
    /// </summary>
    private unsafe void DeleteOnFinalize()
    {
      ON_ClassId* cptr, ptr = m_ptr;
      if (ptr!=null && m_bDoDelete && !Module1.g_InShutDown)
      {
        cptr = ptr;
        Module1.ON_ClassId_Destruct(cptr);
        Module1.delete(cptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    #endregion
    public static unsafe OnClassId WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnClassId((ON_ClassId*)ptr.ToPointer(), owner);
      else
        return new OnClassId((ON_ClassId*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnClassId WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnClassId((ON_ClassId*)ptr.ToPointer(), null);
      else
        return new OnClassId((ON_ClassId*)ptr.ToPointer(), doDelete, null);
    }

    #endregion

    #region static methods
    public static int IncrementMark()
    {
      int rc = UnsafeNativeMethods.ON_ClassId_IncrementMark();
      return rc;
    }
    public static int Purge(int mark)
    {
      int rc = UnsafeNativeMethods.ON_ClassId_Purge(mark);
      return rc;
    }
    public static unsafe void Dump(ref OnTextLog dump)
    {
      ON_TextLog* ponTextLog = dump.m_ptr;
      UnsafeNativeMethods.ON_ClassId_Dump(ponTextLog);
    }
    #endregion

    #region methods
    public unsafe string ClassName()
    {
      ON_ClassId* constThis = m_cptr;
      // Copies the native null-terminated text into a new managed string.
      string rc = new string(UnsafeNativeMethods.ON_ClassId_ClassName(constThis));
      return rc;
    }
    public unsafe string BaseClassName()
    {
      ON_ClassId* constThis = m_cptr;
      string rc = new string(UnsafeNativeMethods.ON_ClassId_BaseClassName(constThis));
      return rc;
    }
    public unsafe IOnClassId BaseClass()
    {
      ON_ClassId* constThis = m_cptr;
      ON_ClassId* ponClassId = UnsafeNativeMethods.ON_ClassId_BaseClass(constThis);
      if (null==ponClassId)
        return null;
      // The base class id is wrapped const, with no owner and no delete flag, so disposing the
      // result never frees it.
      OnClassId csClassId = new OnClassId(ponClassId, null);
      return csClassId;
    }
    public unsafe bool IsDerivedFrom(IOnClassId potential_parent)
    {
      ON_ClassId* constThis = m_cptr;
      ON_ClassId* constpotential_parentClassId = null;
      // A null parent is passed on as a null pointer. The native int is turned into a bool by
      // testing for nonzero.
      if (potential_parent != null)
        {
        constpotential_parentClassId = ((OnClassId)potential_parent).m_cptr;
      }
      bool rc = (UnsafeNativeMethods.ON_ClassId_IsDerivedFrom(constThis, constpotential_parentClassId) != 0);
      return rc;
    }
    public unsafe OnObject Create()
    {
      ON_ClassId* constThis = m_cptr;
      ON_Object* ponObject = UnsafeNativeMethods.ON_ClassId_Create(constThis);
      if (null==ponObject)
        return null;
      // The returned wrapper owns the new native object (handleDelete true), so disposing it
      // deletes that object.
      OnObject csObject = new OnObject(ponObject, true);
      return csObject;
    }
    public unsafe int Mark()
    {
      ON_ClassId* constThis = m_cptr;
      int rc = UnsafeNativeMethods.ON_ClassId_Mark(constThis);
      return rc;
    }
    public unsafe Guid Uuid()
    {
      ON_ClassId* constThis = m_cptr;
      return UnsafeNativeMethods.ON_ClassId_Uuid(constThis);
    }
    #endregion
    
    #region IEquatable<IOnClassId> Members
    /// <summary>
    /// Two wrappers are equal when their Guids match, even if they point at different native
    /// records.
    /// </summary>
    public virtual bool Equals(IOnClassId other)
    {
      if (null == other)
        return false;
      Guid v0 = other.Uuid();
      return Uuid()==v0;
    }
    #endregion
    public override bool Equals(object obj)
    {
      if (null == obj)
        return false;
      IOnClassId rhs = obj as IOnClassId;
      if (null == rhs)
        return false;
      return Equals(rhs);
    }

    public override string ToString()
    {
      Guid id = Uuid();
      // Yields the class name, base class name and Guid, separated by colons.
      return string.Format("{0}:{1}:{2}", ClassName(), BaseClassName(), id);
    }

    #region IDisposable Members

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
  }
}
