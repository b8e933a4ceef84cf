/*
 * Wraps a native wallpaper-image record, exposing its bitmap file name and two byte-stored flags
 * as managed properties and supporting reset, comparison and archive reading and writing. Reads go
 * through m_cptr and writes through m_ptr, which is null on read-only views, so setters, Default
 * and Read throw ConstException there. The public constructor allocates and owns a new record,
 * while WrapNativePointer wraps records coming from native code and owns them only when asked.
 * Dispose and the finalizer both free an owned record and then null the pointers.
 */
namespace MIROZO.OpenNURBS {
  using System;
  using MIROZO.OpenNURBS;

  public class On3dmWallpaperImage : IOn3dmWallpaperImage, IDisposable {

    // Pointer to native memory
    internal unsafe ON_3dmWallpaperImage* m_ptr;
    /// <summary>
    /// Read pointer for getters, Write, comparison and InternalPointer; m_ptr is the write pointer
    /// and stays null on a read-only view.
    /// </summary>
    internal unsafe ON_3dmWallpaperImage* m_cptr;
    // keeps track of owner to prevent premature GC
    internal object m_pOwnerObject;
    /// <summary>
    /// Decides whether cleanup destroys and frees the record through m_ptr.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe On3dmWallpaperImage() {
      m_bDoDelete = true;
      ON_3dmWallpaperImage* ptr = null;
      // Allocates raw memory and constructs the record in place; if Construct throws, the finally
      // block frees the block because constructed is still false.
      ON_3dmWallpaperImage* mem = (ON_3dmWallpaperImage*)NativeMethods.OperatorNew(8u);
      bool constructed = false;
      try {
        if (mem != null) {
          ptr = NativeMethods.On3dmWallpaperImage_Construct(mem);
        }
        constructed = true;
      }
      finally {
        if (!constructed) {
          NativeMethods.On3dmWallpaperImage_Delete(mem);
        }
      }

      // allocate our native implementation class
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Starts with no record attached and ownership off; SetNativePointers can attach one later.
    /// </summary>
    protected unsafe On3dmWallpaperImage(ValueType s) {
      m_ptr = null;
      m_cptr = null;
    }

    #region nested constructors (internal)
    /// <summary>
    /// Read-only, non-owning view: writes throw ConstException and cleanup never frees the record.
    /// </summary>
    internal unsafe On3dmWallpaperImage(ON_3dmWallpaperImage* ptr, object owner) {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal unsafe On3dmWallpaperImage(ON_3dmWallpaperImage* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    /// <summary>
    /// Writable view whose ownership follows handleDelete, also keeping a reference to owner.
    /// </summary>
    internal unsafe On3dmWallpaperImage(ON_3dmWallpaperImage* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    #endregion

    ~On3dmWallpaperImage() {
      Dispose(false);
    }

    /// <summary>
    /// Cleanup will then null the pointers without destroying the native record.
    /// </summary>
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_3dmWallpaperImage* cptr, ON_3dmWallpaperImage* ptr) {
      m_cptr = cptr;
      m_ptr  = ptr;
    }

    protected void SetDoDeleteFlag(bool on) {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches ptr only while both pointers are null and ptr is non-zero; with bConstOnly true
    /// only the read pointer is set.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly) {
      if (m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero) {
        m_cptr = (ON_3dmWallpaperImage*)ptr.ToPointer();
        if (!bConstOnly) {
          m_ptr = (ON_3dmWallpaperImage*)ptr.ToPointer();
        }
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) {
      m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer {
      get {
        IntPtr rc = new IntPtr(m_cptr);
        return rc;
      }
    }

    #region IDispose implementation
    /// <summary>
    /// Releases the record only if writable, owned and g_InShutDown is false; the pointers are
    /// nulled in every case, so a second call does nothing.
    /// </summary>
    private unsafe void SELFCLEANUP() {
      ON_3dmWallpaperImage* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmWallpaperImage* pThis = ptr;
        NativeMethods.On3dmWallpaperImage_Dispose(pThis);
        NativeMethods.On3dmWallpaperImage_Delete(pThis);
      }
      m_bDoDelete = false;
      m_ptr  = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }
    /// <summary>
    /// Finalizer path; same release as SELFCLEANUP without calling GC.SuppressFinalize.
    /// </summary>
    private unsafe void FINALCLEANUP() {
      ON_3dmWallpaperImage* ptr = m_ptr;
      if (ptr!=null&&m_bDoDelete&&!NativeMethods.g_InShutDown) {
        ON_3dmWallpaperImage* pThis = ptr;
        NativeMethods.On3dmWallpaperImage_Dispose(pThis);
        NativeMethods.On3dmWallpaperImage_Delete(pThis);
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
    static public unsafe On3dmWallpaperImage WrapNativePointer(IntPtr ptr, 
                                                   bool isConst, 
                                                   bool doDelete,
                                                   object owner)
    {
      if (ptr==IntPtr.Zero) return null;
      // A const wrapper never owns the record, so doDelete is ignored; owner is still kept alive.
      if (isConst) return new On3dmWallpaperImage((ON_3dmWallpaperImage*)ptr.ToPointer(), owner);
      return new On3dmWallpaperImage((ON_3dmWallpaperImage*)ptr.ToPointer(), doDelete, owner);
    }
    /// <summary>
    /// Same as the four-argument overload, with no owner reference.
    /// </summary>
    static public unsafe On3dmWallpaperImage WrapNativePointer(IntPtr ptr,
                                                   bool isConst,
                                                   bool doDelete)
    {
      if (ptr==IntPtr.Zero) return null;
      if (isConst) return new On3dmWallpaperImage((ON_3dmWallpaperImage*)ptr.ToPointer(), null);
      return new On3dmWallpaperImage((ON_3dmWallpaperImage*)ptr.ToPointer(), doDelete, null);
    }
    #endregion


    /// <summary>
    /// Read-only; each get builds a new managed string from the native wide-string buffer up to its
    /// terminating null character.
    /// </summary>
    public unsafe string m_bitmap_filename {
      get {
        return new string(NativeMethods.OnWString_ConstArray(&m_cptr->m_bitmap_filename));
      }
    }

    public unsafe bool m_bGrayScale {
      get {
        // The flag is stored as a byte: any nonzero value reads as true, for example 255 gives
        // true, and the setter stores exactly 1 or 0.
        bool rc = (m_cptr->m_bGrayScale!=0);
        return rc;
      }
      set {
        ON_3dmWallpaperImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmWallpaperImage", "property_m_bGrayScale");
        ptr->m_bGrayScale = (byte)(value ? 1 : 0);
      }
    }

    public unsafe bool m_bHidden {
      get {
        bool rc = (m_cptr->m_bHidden!=0);
        return rc;
      }
      set {
        ON_3dmWallpaperImage* ptr = m_ptr;
        if (ptr==null) throw new ConstException("On3dmWallpaperImage", "property_m_bHidden");
        ptr->m_bHidden = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// Null on both sides is equal and null on one side is not; otherwise native code compares the
    /// two records by content. b must be this concrete class or the cast throws
    /// InvalidCastException.
    /// </summary>
    public static unsafe bool operator ==(On3dmWallpaperImage a, IOn3dmWallpaperImage b) {
      if ((object)a == null) {
        if(b == null) {
          return true;
        }
        return false;
      }
      if(b != null) {
        ON_3dmWallpaperImage* cp_b = ((On3dmWallpaperImage)b).m_cptr;
          bool rc = NativeMethods.On3dmWallpaperImage_op_Equal(a.m_cptr, cp_b);
        return rc;
      }
      return false;
    }

    public static bool operator !=(On3dmWallpaperImage a, IOn3dmWallpaperImage b) {
      return !(a==b);
    }
    
    public unsafe void Default() {
      ON_3dmWallpaperImage* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmWallpaperImage", "Default");
      NativeMethods.On3dmWallpaperImage_Default(ptr);
    }

    /// <summary>
    /// Writes from the read pointer, so read-only views can be saved; returns the native success
    /// flag.
    /// </summary>
    public unsafe bool Write(ref OnBinaryArchive archive) {
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmWallpaperImage_Write(m_cptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// Needs the write pointer because the record is overwritten, so a read-only view throws
    /// ConstException.
    /// </summary>
    public unsafe bool Read(ref OnBinaryArchive archive) {
      ON_3dmWallpaperImage* ptr = m_ptr;
      if (ptr==null) throw new ConstException("On3dmWallpaperImage", "Read");
      ON_BinaryArchive* archive_ptr = archive.m_ptr;
      bool rc = NativeMethods.On3dmWallpaperImage_Read(ptr, archive_ptr);
      return rc;
    }

    /// <summary>
    /// Uses the same native content comparison as ==; a null other returns false.
    /// </summary>
    public virtual unsafe bool Equals(IOn3dmWallpaperImage other) {
      if (null == other) return false;
      On3dmWallpaperImage pOn3dmWallpaperImage = (On3dmWallpaperImage)other;
        bool rc = NativeMethods.On3dmWallpaperImage_op_Equal(m_cptr, pOn3dmWallpaperImage.m_cptr);
      return rc;
    }

    /// <summary>
    /// true comes from Dispose and false from the finalizer; both free an owned record and null the
    /// pointers.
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
