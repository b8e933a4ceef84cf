/*
 * Wraps a native trace-image record, which holds a plane, width, height, bitmap file name and
 * three flags, so managed code can read, edit, compare and serialize it through raw pointers.
 * m_cptr is used for every read and m_ptr for every write, with m_ptr null on a read-only view so
 * setters, Default and Read throw ConstException. The plane is not returned as a separate value:
 * both m_plane accessors give OnPlane the address of the plane inside this record together with
 * this wrapper. Equality goes through a native comparison of two records, and m_bDoDelete decides
 * whether cleanup destroys and frees the record.
 */
namespace MIROZO.OpenNURBS {
  using System;
  using MIROZO.OpenNURBS;

  public class On3dmViewTraceImage : IOn3dmViewTraceImage, IDisposable {

    // Pointer to native memory
    internal unsafe ON_3dmViewTraceImage* m_ptr;
    /// <summary>
    /// Read pointer used by every getter, Write, comparison and InternalPointer; m_ptr is the write
    /// pointer and is null when this wrapper is a read-only view.
    /// </summary>
    internal unsafe ON_3dmViewTraceImage* m_cptr;
    // keeps track of owner to prevent premature GC
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, cleanup destroys and frees the record through m_ptr; views over records held
    /// elsewhere keep it false.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe On3dmViewTraceImage() {
      m_bDoDelete = true;
      ON_3dmViewTraceImage* ptr = null;
      // The record is constructed in place in freshly allocated memory; if Construct throws,
      // constructed stays false and the finally block frees the block before the exception leaves
      // the constructor.
      ON_3dmViewTraceImage* mem = (ON_3dmViewTraceImage*)NativeMethods.OperatorNew(152u);
      bool constructed = false;
      try {
        if (mem != null) {
          ptr = NativeMethods.On3dmViewTraceImage_Construct(mem);
        }
        constructed = true;
      }
      finally {
        if (!constructed) {
          NativeMethods.On3dmViewTraceImage_Delete(mem);
        }
      }

      // allocate our native implementation class
      m_ptr = ptr;
      m_cptr = ptr;
    }

    public unsafe On3dmViewTraceImage(IOn3dmViewTraceImage other) {
      // Copies from other's read pointer into a newly owned record, so a read-only source can be
      // copied; other must be this concrete class or the cast throws InvalidCastException.
      On3dmViewTraceImage pOn3dmViewTraceImage = (On3dmViewTraceImage)other;
      m_bDoDelete = true;
      ON_3dmViewTraceImage* ptr = null;
      ON_3dmViewTraceImage* source = pOn3dmViewTraceImage.m_cptr;
      ON_3dmViewTraceImage* mem = (ON_3dmViewTraceImage*)NativeMethods.OperatorNew(152u);
      bool constructed = false;
      try {
        if (mem != null) {
          ptr = NativeMethods.On3dmViewTraceImage_Construct(mem, source);
        }
        constructed = true;
      }
      finally {
        if (!constructed) {
          NativeMethods.On3dmViewTraceImage_Delete(mem);
        }
      }

      // allocate our native implementation class
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Leaves both pointers null and ownership off; SetNativePointers can attach a record
    /// afterwards.
    /// </summary>
    protected unsafe On3dmViewTraceImage(ValueType s) {
      m_ptr = null;
      m_cptr = null;
    }

    #region nested constructors (internal)
    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null so every setter throws ConstException and
    /// cleanup never frees the record.
    /// </summary>
    internal unsafe On3dmViewTraceImage(ON_3dmViewTraceImage* ptr, object owner) {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe On3dmViewTraceImage(ON_3dmViewTraceImage* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    /// <summary>
    /// Like the two-argument form but also keeps a reference to owner.
    /// </summary>
    internal unsafe On3dmViewTraceImage(ON_3dmViewTraceImage* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    #endregion

    ~On3dmViewTraceImage() {
      Dispose(false);
    }

    /// <summary>
    /// Turns ownership off so cleanup only nulls the pointers and leaves the native record alive.
    /// </summary>
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_3dmViewTraceImage* cptr, ON_3dmViewTraceImage* ptr) {
      m_cptr = cptr;
      m_ptr  = ptr;
    }

    protected void SetDoDeleteFlag(bool on) {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only when no record is attached yet and ptr is non-zero; bConstOnly true sets just
    /// m_cptr, producing a read-only view.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly) {
      if (m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero) {
        m_cptr = (ON_3dmViewTraceImage*)ptr.ToPointer();
        if (!bConstOnly) {
          m_ptr = (ON_3dmViewTraceImage*)ptr.ToPointer();
        }
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes the read pointer, so a read-only view still reports its address; IntPtr.Zero after
    /// cleanup.
    /// </summary>
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr rc = new IntPtr(m_cptr);
        return rc;
      }
    }

    #region IDispose implementation
    /// <summary>
    /// Frees only when m_ptr is set, m_bDoDelete is true and g_InShutDown is false, then nulls both
    /// pointers so repeated Dispose calls do nothing further.
    /// </summary>
    private unsafe void SELFCLEANUP() {
      ON_3dmViewTraceImage* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmViewTraceImage* pThis = ptr;
        NativeMethods.On3dmViewTraceImage_Dispose(pThis);
        NativeMethods.On3dmViewTraceImage_Delete(pThis);
      }
      m_bDoDelete = false;
      m_ptr  = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }
    /// <summary>
    /// Finalizer path: same release as SELFCLEANUP without suppressing finalization.
    /// </summary>
    private unsafe void FINALCLEANUP() {
      ON_3dmViewTraceImage* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmViewTraceImage* pThis = ptr;
        NativeMethods.On3dmViewTraceImage_Dispose(pThis);
        NativeMethods.On3dmViewTraceImage_Delete(pThis);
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
    static public unsafe On3dmViewTraceImage WrapNativePointer(IntPtr ptr, 
                                                   bool isConst, 
                                                   bool doDelete,
                                                   object owner)
    {
      // A zero pointer returns null instead of a wrapper.
      if (ptr==IntPtr.Zero) return null;
      // A const wrapper never owns the record, so doDelete is ignored.
      if (isConst) return new On3dmViewTraceImage((ON_3dmViewTraceImage*)ptr.ToPointer(), owner);
      return new On3dmViewTraceImage((ON_3dmViewTraceImage*)ptr.ToPointer(), doDelete, owner);
    }
    static public unsafe On3dmViewTraceImage WrapNativePointer(IntPtr ptr,
                                                   bool isConst,
                                                   bool doDelete)
    {
      if (ptr==IntPtr.Zero) return null;
      if (isConst) return new On3dmViewTraceImage((ON_3dmViewTraceImage*)ptr.ToPointer(), null);
      return new On3dmViewTraceImage((ON_3dmViewTraceImage*)ptr.ToPointer(), doDelete, null);
    }
    #endregion


    /// <summary>
    /// Interface view of the plane: always built from the read pointer with the two-argument
    /// OnPlane constructor, even when this wrapper is writable.
    /// </summary>
    unsafe IOnPlane IOn3dmViewTraceImage.m_plane {
      get {
        return new OnPlane(&m_cptr->m_plane, this);
      }
    }

    /// <summary>
    /// Picks the OnPlane constructor by writability: a read-only wrapper gets the same form as the
    /// interface accessor, while a writable one passes the address reached through m_ptr with an
    /// extra false argument and this wrapper.
    /// </summary>
    public unsafe OnPlane m_plane {
      get {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) return new OnPlane(&m_cptr->m_plane, this);
        return new OnPlane(&ptr->m_plane, false, this);
      }
    }

    public unsafe double m_width {
      get {
        return m_cptr->m_width;
      }
      set {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewTraceImage", "property_m_width");
        ptr->m_width = value;
      }
    }

    public unsafe double m_height {
      get {
        return m_cptr->m_height;
      }
      set {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewTraceImage", "property_m_height");
        ptr->m_height = value;
      }
    }

    /// <summary>
    /// No setter; each get builds a new managed string from the native wide-string buffer, read up
    /// to its terminating null character.
    /// </summary>
    public unsafe string m_bitmap_filename {
      get {
        return new string(NativeMethods.OnWString_ConstArray(&m_cptr->m_bitmap_filename));
      }
    }

    public unsafe bool m_bGrayScale {
      get {
        return m_cptr->m_bGrayScale;
      }
      set {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewTraceImage", "property_m_bGrayScale");
        ptr->m_bGrayScale = value;
      }
    }

    public unsafe bool m_bHidden {
      get {
        return m_cptr->m_bHidden;
      }
      set {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewTraceImage", "property_m_bHidden");
        ptr->m_bHidden = value;
      }
    }

    public unsafe bool m_bFiltered {
      get {
        return m_cptr->m_bFiltered;
      }
      set {
        ON_3dmViewTraceImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmViewTraceImage", "property_m_bFiltered");
        ptr->m_bFiltered = value;
      }
    }

    /// <summary>
    /// Two nulls compare equal and one null does not; otherwise the records are compared by content
    /// in native code, not by reference. b must be this concrete class, or the cast throws
    /// InvalidCastException.
    /// </summary>
    public static unsafe bool operator ==(On3dmViewTraceImage a, IOn3dmViewTraceImage b) {
      if ((object)a == null) {
        if(b == null) {
          return true;
        }
        return false;
      }
      if(b != null) {
        ON_3dmViewTraceImage* cp_b = ((On3dmViewTraceImage)b).m_cptr;
          bool rc = NativeMethods.On3dmViewTraceImage_op_Equal(a.m_cptr, cp_b);
        return rc;
      }
      return false;
    }

    /// <summary>
    /// Defined through == so the two operators always give opposite results.
    /// </summary>
    public static bool operator !=(On3dmViewTraceImage a, IOn3dmViewTraceImage b) {
      return !(a==b);
    }
    
    public unsafe void Default() {
      ON_3dmViewTraceImage* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmViewTraceImage", "Default");
      NativeMethods.On3dmViewTraceImage_Default(ptr);
    }

    /// <summary>
    /// Serializes through the read pointer, so it works on read-only views; the native success flag
    /// is returned as is.
    /// </summary>
    public unsafe bool Write(ref OnBinaryArchive archive) {
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmViewTraceImage_Write(m_cptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// Overwrites the record from the archive, so a read-only wrapper throws ConstException first.
    /// </summary>
    public unsafe bool Read(ref OnBinaryArchive archive) {
      ON_3dmViewTraceImage* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmViewTraceImage", "Read");
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmViewTraceImage_Read(ptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// Same native content comparison as ==, with a null other giving false.
    /// </summary>
    public virtual unsafe bool Equals(IOn3dmViewTraceImage other) {
      if (null == other) return false;
      On3dmViewTraceImage pOn3dmViewTraceImage = (On3dmViewTraceImage)other;
        bool rc = NativeMethods.On3dmViewTraceImage_op_Equal(m_cptr, pOn3dmViewTraceImage.m_cptr);
      return rc;
    }

    /// <summary>
    /// Both branches release an owned record; only the Dispose path also suppresses finalization
    /// inside SELFCLEANUP.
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
