/*
 * Wraps a native ON_Localizer block, owned or viewed, and forwards its setup, evaluation and
 * archive calls to Module1 functions. m_cptr serves every read. m_ptr, which is null in read-only
 * views, is required by Destroy, Read, the three Create methods and the m_type setter, each of
 * which throws ConstException without it. The interval, point and vector members return wrappers
 * that point into the block at fixed offsets, writable only when this wrapper is. Releasing an
 * owned block runs LocalizerDestruct before freeing its memory.
 */
using System;

namespace MIROZO.OpenNURBS
{
  #region class OnLocalizer
  unsafe public class OnLocalizer : IOnLocalizer, IDisposable
  {
    internal ON_Localizer* m_ptr;
    internal ON_Localizer* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    #region Constructor(s)
    
    public OnLocalizer()
    {
      m_bDoDelete = true;
      ON_Localizer* ptr = null;
      // Allocation follows the same guarded pattern as the copy constructor: the raw block is
      // freed only if MarshalHelp throws, otherwise this wrapper owns it.
      ON_Localizer* tmp = (ON_Localizer*) Module1.@new(0x50);
      {
        bool f = false;
        try
        {
          ptr = (null != tmp) ? Module1.MarshalHelp(tmp) : (ON_Localizer*) null;
          f = true;
        }
        finally
        {
          if (!f)
          {
            Module1.delete(tmp);
          }
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }
    
    /// <summary>
    /// Copy constructor. It allocates a fresh owned block and has MarshalHelp build it from other's
    /// read pointer, so other may be read-only. other must be an OnLocalizer or the cast throws.
    /// </summary>
    public OnLocalizer(IOnLocalizer other)
    {
      OnLocalizer rhs = (OnLocalizer) other;
      m_bDoDelete = true;
      ON_Localizer* ptr = null;
      ON_Localizer* other_native = rhs.m_cptr;
      ON_Localizer* tmp = (ON_Localizer*) Module1.@new(0x50);
      {
        bool f = false;
        try
        {
          ptr = (null != tmp) ? Module1.MarshalHelp(tmp, other_native) : (ON_Localizer*) null;
          f = true;
        }
        finally
        {
          if (!f)
          {
            Module1.delete(tmp);
          }
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }
    
    /// <summary>
    /// Both pointers stay null until a derived class attaches a block through SetNativePointers.
    /// </summary>
    protected OnLocalizer(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    #endregion

    #region internal constructors and methods

    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null.
    /// </summary>
    internal OnLocalizer(ON_Localizer* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal OnLocalizer(ON_Localizer* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal OnLocalizer(ON_Localizer* ptr, bool handleDelete, object owner)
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

    internal void SetPointers(ON_Localizer* cptr, ON_Localizer* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    #endregion

    #region protected methods for setting the owner and deletion flag
    
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only while both pointers are null and ptr is nonzero. bConstOnly leaves m_ptr null,
    /// which makes the wrapper read-only.
    /// </summary>
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_Localizer*) ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_Localizer*) ptr.ToPointer();
        return true;
      }
      return false;
    }
    
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    
    #endregion

    #region property InternalPointer
    
    public IntPtr InternalPointer
    {
      get
      {
        IntPtr rc = new System.IntPtr(m_cptr);
        return rc;
      }
    }
    
    #endregion
    
    #region ReleaseCPointers
    
    void ReleaseCPointers()
    {
      ON_Localizer* p = m_ptr;
      // An owned block is destructed with LocalizerDestruct and only then freed with delete.
      // Views, non-owners and releases during shutdown free nothing.
      if (p != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.LocalizerDestruct(p);
        Module1.delete(p);
      }
      // Clearing the flag and both pointers makes a repeated release do nothing.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      System.GC.SuppressFinalize(this);
    }
    
    void ReleaseCPointersFromDestructor()
    {
      ON_Localizer* p = m_ptr;
      if (p != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.LocalizerDestruct(p);
        Module1.delete(p);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }
    
    #endregion



    #region static OnLocalizer WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    
    public static OnLocalizer WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        // The const constructor leaves m_ptr null, so Destroy, Read and the Create methods on the
        // result throw.
        return new OnLocalizer((ON_Localizer*) ptr.ToPointer(), owner);
      }
      else
      {
        return new OnLocalizer((ON_Localizer*) ptr.ToPointer(), doDelete, owner);
      }
    }
    
    #endregion
    #region static OnLocalizer WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    
    public static OnLocalizer WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        return new OnLocalizer((ON_Localizer*) ptr.ToPointer(), (object)null);
      }
      else
      {
        return new OnLocalizer((ON_Localizer*) ptr.ToPointer(), doDelete, (object)null);
      }
    }
    
    #endregion

    #region Props and Functions
    
    public IOnLocalizer.TYPE m_type
    {
      get {
        ON_Localizer* cptr = m_cptr;
        // The int at the start of the block is cast to IOnLocalizer.TYPE. Any stored value
        // converts, including one with no named member.
        return (IOnLocalizer.TYPE)(*(int*)(cptr + 0x00));
      }
      set {
        ON_Localizer* ptr = m_ptr;
        if (ptr == null)
          throw new ConstException("OnLocalizer", "property_m_type");
        *(int*)(ptr + 0x00) = (int)value;
      }
    }
    
    IOnInterval IOnLocalizer.m_d
    {
      get {
        // The interval sits 0x08 bytes into the block; this interface view is always read-only.
        return new OnInterval((ON_Interval*) ((byte*) m_cptr + 0x08), this);
      }
    }
    
    public OnInterval m_d
    {
      get {
        ON_Localizer* ptr = m_ptr;
        // Writable and non-owning when m_ptr is set, read-only otherwise; the point at 0x18 and
        // the vector at 0x30 below follow the same rule.
        return (ptr == null) ? new OnInterval((ON_Interval*) ((byte*) m_cptr + 0x08), this) : new OnInterval((ON_Interval*) ((byte*) ptr + 0x08), false, this);
      }
    }
    
    IOn3dPoint IOnLocalizer.m_P
    {
      get {
        return new On3dPoint((ON_3dPoint*) ((byte*) m_cptr + 0x18), this);
      }
    }
    
    public On3dPoint m_P
    {
      get {
        ON_Localizer* ptr = m_ptr;
        return (ptr == null) ? new On3dPoint((ON_3dPoint*) ((byte*) m_cptr + 0x18), this) : new On3dPoint((ON_3dPoint*) ((byte*) ptr + 0x18), false, this);
      }
    }
    
    IOn3dVector IOnLocalizer.m_V
    {
      get {
        return new On3dVector((ON_3dVector*) ((byte*) m_cptr + 0x30), this);
      }
    }
    
    public On3dVector m_V
    {
      get {
        ON_Localizer* ptr = m_ptr;
        return (ptr == null) ? new On3dVector((ON_3dVector*) ((byte*) m_cptr + 0x30), this) : new On3dVector((ON_3dVector*) ((byte*) ptr + 0x30), false, this);
      }
    }
    
    #region Destroy
    
    /// <summary>
    /// Requires a writable wrapper. This wrapper's pointers and ownership flag are left unchanged.
    /// </summary>
    public void Destroy()
    {
      ON_Localizer* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnLocalizer", "Destroy");
      Module1.LocalizerDestroy(ptr);
    }
    
    #endregion

    #region Read
    
    /// <summary>
    /// Needs m_ptr because it changes the localizer. Only the archive's m_ptr is used; arg1 itself
    /// is not reassigned.
    /// </summary>
    public bool Read(ref OnBinaryArchive arg1)
    {
      ON_Localizer* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnLocalizer", "Read");
      ON_BinaryArchive* a1 = arg1.m_ptr;
      return Module1.LocalizerRead(ptr, a1);
    }
    
    #endregion

    #region Write
    
    public bool Write(ref OnBinaryArchive arg1)
    {
      ON_BinaryArchive* a1 = arg1.m_ptr;
      // Uses the read pointer, so Write also works on read-only views.
      return Module1.LocalizerWrite(m_cptr, a1);
    }
    
    #endregion

    #region CreateCylinderLocalizer
    
    public bool CreateCylinderLocalizer(IOn3dPoint P, IOn3dVector D, double r0, double r1)
    {
      ON_Localizer* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnLocalizer", "CreateCylinderLocalizer");
      // D and P must be the concrete On3dVector and On3dPoint. Both are dereferenced and passed by
      // value along with the two radii.
      ON_3dVector* tmp = ((On3dVector) D).m_cptr;
      ON_3dPoint* tmp_0 = ((On3dPoint) P).constPointer;
      return Module1.LocalizerCreateCylinder(ptr, *tmp_0, *tmp, r0, r1);
    }
    
    #endregion

    #region CreatePlaneLocalizer
    
    public bool CreatePlaneLocalizer(IOn3dPoint P, IOn3dVector N, double h0, double h1)
    {
      ON_Localizer* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnLocalizer", "CreatePlaneLocalizer");
      ON_3dVector* tmp = ((On3dVector) N).m_cptr;
      ON_3dPoint* tmp_0 = ((On3dPoint) P).constPointer;
      return Module1.LocalizerCreatePlane(ptr, *tmp_0, *tmp, h0, h1);
    }
    
    #endregion

    #region CreateSphereLocalizer
    
    public bool CreateSphereLocalizer(IOn3dPoint P, double r0, double r1)
    {
      ON_Localizer* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnLocalizer", "CreateSphereLocalizer");
      ON_3dPoint* tmp = ((On3dPoint) P).constPointer;
      return Module1.LocalizerCreateSphere(ptr, *tmp, r0, r1);
    }
    
    #endregion

    #region Value
    
    public double Value(double distance)
    {
      // Both Value overloads and IsZero use m_cptr, so they work on read-only views.
      return Module1.LocalizerValue(m_cptr, distance);
    }
    
    #endregion

    #region Value
    
    public double Value(IOn3dPoint P)
    {
      ON_3dPoint* a1 = ((On3dPoint) P).constPointer;
      return Module1.LocalizerValue(m_cptr, *a1);
    }
    
    #endregion

    #region IsZero
    
    public bool IsZero(IOnBoundingBox bbox)
    {
      ON_BoundingBox* a1 = ((OnBoundingBox) bbox).m_cptr;
      return Module1.LocalizerIsZero(m_cptr, a1);
    }
    
    #endregion

    #endregion

    #region delete, Dispose(bool)

    /// <summary>
    /// true comes from Dispose and suppresses finalization; false releases without it.
    /// </summary>
    protected virtual void Dispose(bool a)
    {
      if (a)
      {
        ReleaseCPointers();
      }
      else
      {
        ReleaseCPointersFromDestructor();
      }
    }
    
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
    
    #endregion
  }
  #endregion
}
