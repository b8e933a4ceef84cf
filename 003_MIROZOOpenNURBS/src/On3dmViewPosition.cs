/*
 * Wraps a native view-position record in a managed object that reads and writes its window edges,
 * maximized flag and floating-viewport byte through raw pointers. Every instance holds two
 * pointers to the same record: m_cptr for reads and m_ptr for writes. m_ptr is left null when the
 * wrapper is read-only, so each setter, Default and Read throw ConstException in that case.
 * m_bDoDelete decides whether Dispose or the finalizer destroys and frees the native record, and
 * both paths null the pointers afterwards. The public constructors allocate a new record that the
 * wrapper owns, while WrapNativePointer wraps records handed back from native code.
 */
namespace MIROZO.OpenNURBS {
  using System;
  using MIROZO.OpenNURBS;

  public class On3dmViewPosition : IOn3dmViewPosition, IDisposable {

    // Pointer to native memory
    internal unsafe ON_3dmViewPosition* m_ptr;
    /// <summary>
    /// Read pointer, set for every wrapper that holds a record; m_ptr is the write pointer and
    /// stays null for a read-only view, which is what every setter tests before writing.
    /// </summary>
    internal unsafe ON_3dmViewPosition* m_cptr;
    // keeps track of owner to prevent premature GC
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, cleanup calls the native Dispose and Delete on m_ptr; wrappers over records held
    /// elsewhere keep it false.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe On3dmViewPosition() {
      m_bDoDelete = true;
      ON_3dmViewPosition* ptr = null;
      // Raw memory is allocated first and the record is constructed in place; if Construct throws,
      // constructed stays false and the finally block frees the raw block before the exception
      // propagates.
      ON_3dmViewPosition* mem = (ON_3dmViewPosition*)NativeMethods.OperatorNew(40u);
      bool constructed = false;
      try {
        if (mem != null) {
          ptr = NativeMethods.On3dmViewPosition_Construct(mem);
        }
        constructed = true;
      }
      finally {
        if (!constructed) {
          NativeMethods.On3dmViewPosition_Delete(mem);
        }
      }

      // allocate our native implementation class
      m_ptr = ptr;
      m_cptr = ptr;
    }

    public unsafe On3dmViewPosition(IOn3dmViewPosition other) {
      // Builds a new owned record initialized from other's read pointer, so a read-only source can
      // be copied too; other must be this concrete class, or the cast throws InvalidCastException.
      On3dmViewPosition pOn3dmViewPosition = (On3dmViewPosition)other;
      m_bDoDelete = true;
      ON_3dmViewPosition* ptr = null;
      ON_3dmViewPosition* source = pOn3dmViewPosition.m_cptr;
      ON_3dmViewPosition* mem = (ON_3dmViewPosition*)NativeMethods.OperatorNew(40u);
      bool constructed = false;
      try {
        if (mem != null) {
          ptr = NativeMethods.On3dmViewPosition_Construct(mem, source);
        }
        constructed = true;
      }
      finally {
        if (!constructed) {
          NativeMethods.On3dmViewPosition_Delete(mem);
        }
      }

      // allocate our native implementation class
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false; a derived class can attach a record later
    /// through SetNativePointers, which only succeeds while both pointers are null.
    /// </summary>
    protected unsafe On3dmViewPosition(ValueType s) {
      m_ptr = null;
      m_cptr = null;
    }

    #region nested constructors (internal)
    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null, so writes throw ConstException and cleanup
    /// never frees the record.
    /// </summary>
    internal unsafe On3dmViewPosition(ON_3dmViewPosition* ptr, object owner) {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    /// <summary>
    /// Writable view with no owner reference; handleDelete decides whether this wrapper frees the
    /// record.
    /// </summary>
    internal unsafe On3dmViewPosition(ON_3dmViewPosition* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    internal unsafe On3dmViewPosition(ON_3dmViewPosition* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    #endregion

    ~On3dmViewPosition() {
      Dispose(false);
    }

    /// <summary>
    /// Clears the flag so later cleanup leaves the native record in place while still nulling this
    /// wrapper's pointers.
    /// </summary>
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Sets the two pointers independently; passing a null ptr makes the wrapper read-only without
    /// changing m_bDoDelete.
    /// </summary>
    internal unsafe void SetPointers(ON_3dmViewPosition* cptr, ON_3dmViewPosition* ptr) {
      m_cptr = cptr;
      m_ptr  = ptr;
    }

    protected void SetDoDeleteFlag(bool on) {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches a record only while the wrapper holds none and ptr is non-zero, returning false
    /// otherwise; with bConstOnly true only m_cptr is set, giving a read-only view.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly) {
      if (m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero) {
        m_cptr = (ON_3dmViewPosition*)ptr.ToPointer();
        if (!bConstOnly) {
          m_ptr = (ON_3dmViewPosition*)ptr.ToPointer();
        }
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Returns the read pointer, so read-only wrappers also expose their address; after cleanup it
    /// is IntPtr.Zero.
    /// </summary>
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr rc = new IntPtr(m_cptr);
        return rc;
      }
    }

    #region IDispose implementation
    /// <summary>
    /// Frees the record only when a write pointer exists, ownership is held and g_InShutDown is
    /// false, so a read-only wrapper never frees even with m_bDoDelete set. Nulling the pointers
    /// afterwards makes a second call do nothing.
    /// </summary>
    private unsafe void SELFCLEANUP() {
      ON_3dmViewPosition* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmViewPosition* pThis = ptr;
        NativeMethods.On3dmViewPosition_Dispose(pThis);
        NativeMethods.On3dmViewPosition_Delete(pThis);
      }
      m_bDoDelete = false;
      m_ptr  = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }
    /// <summary>
    /// Finalizer path; identical to SELFCLEANUP except that it does not call GC.SuppressFinalize.
    /// </summary>
    private unsafe void FINALCLEANUP() {
      ON_3dmViewPosition* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmViewPosition* pThis = ptr;
        NativeMethods.On3dmViewPosition_Dispose(pThis);
        NativeMethods.On3dmViewPosition_Delete(pThis);
      }
      m_bDoDelete = false;
      m_ptr  = null;
      m_cptr = null;
    }
    #endregion

    #region Underlying native part
    /// <summary>
    /// primarily used to wrap pointers on its way back to managed callers
    /// </summary>
    static public unsafe On3dmViewPosition WrapNativePointer(IntPtr ptr, 
                                                   bool isConst, 
                                                   bool doDelete,
                                                   object owner)
    {
      // A zero pointer yields null rather than an empty wrapper.
      if (ptr==IntPtr.Zero) return null;
      // A const wrapper never owns the record, so doDelete is ignored here; owner is kept alive.
      if (isConst) return new On3dmViewPosition((ON_3dmViewPosition*)ptr.ToPointer(), owner);
      return new On3dmViewPosition((ON_3dmViewPosition*)ptr.ToPointer(), doDelete, owner);
    }
    /// <summary>
    /// Same as the four-argument overload but records no owner reference.
    /// </summary>
    static public unsafe On3dmViewPosition WrapNativePointer(IntPtr ptr,
                                                   bool isConst,
                                                   bool doDelete)
    {
      if (ptr==IntPtr.Zero) return null;
      if (isConst) return new On3dmViewPosition((ON_3dmViewPosition*)ptr.ToPointer(), null);
      return new On3dmViewPosition((ON_3dmViewPosition*)ptr.ToPointer(), doDelete, null);
    }
    #endregion


    public unsafe double m_wnd_left {
      get {
        return m_cptr->m_wnd_left;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_wnd_left");
        ptr->m_wnd_left = value;
      }
    }

    public unsafe double m_wnd_right {
      get {
        return m_cptr->m_wnd_right;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_wnd_right");
        ptr->m_wnd_right = value;
      }
    }

    public unsafe double m_wnd_top {
      get {
        return m_cptr->m_wnd_top;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_wnd_top");
        ptr->m_wnd_top = value;
      }
    }

    public unsafe double m_wnd_bottom {
      get {
        return m_cptr->m_wnd_bottom;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_wnd_bottom");
        ptr->m_wnd_bottom = value;
      }
    }

    public unsafe bool m_bMaximized {
      get {
        // The native flag is an int: any nonzero value reads as true, for example 2 gives true,
        // and the setter stores exactly 1 or 0.
        int rc = m_cptr->m_bMaximized;
        return (rc==0) ? false : true;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_bMaximized");
        int tmp_value = (value==false) ? 0 : 1;
        ptr->m_bMaximized = tmp_value;
      }
    }

    public unsafe byte m_floating_viewport {
      get {
        return m_cptr->m_floating_viewport;
      }
      set {
        ON_3dmViewPosition* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewPosition", "property_m_floating_viewport");
        ptr->m_floating_viewport = value;
      }
    }

    /// <summary>
    /// Resets the record through native code, so it needs a writable wrapper.
    /// </summary>
    public unsafe void Default() {
      ON_3dmViewPosition* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmViewPosition", "Default");
      NativeMethods.On3dmViewPosition_Default(ptr);
    }

    /// <summary>
    /// Uses the read pointer, so read-only wrappers can be written out; only archive.m_ptr is
    /// passed on, and the native result is returned unchanged.
    /// </summary>
    public unsafe bool Write(ref OnBinaryArchive archive) {
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmViewPosition_Write(m_cptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// Reading overwrites the record, so it requires m_ptr and throws ConstException on a read-only
    /// wrapper before touching the archive.
    /// </summary>
    public unsafe bool Read(ref OnBinaryArchive archive) {
      ON_3dmViewPosition* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmViewPosition", "Read");
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmViewPosition_Read(ptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// true comes from Dispose and false from the finalizer; both release an owned record the same
    /// way.
    /// </summary>
    protected virtual void Dispose(bool disposing) {
      if (disposing) {
        SELFCLEANUP();
      }
      else {
        FINALCLEANUP();
      }
    }
    public void Dispose() {
      Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}
