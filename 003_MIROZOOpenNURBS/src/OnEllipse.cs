/*
 * Wraps a native openNURBS ellipse held in unmanaged memory and exposes its fields and geometry
 * calls through raw pointers. Each wrapper holds two views of the same block. A read pointer
 * serves every query, and a write pointer is null for read-only wrappers, so any mutator on such a
 * wrapper throws ConstException. The public constructors allocate and construct a block that the
 * wrapper owns. WrapNativePointer and the internal constructors attach to existing memory instead.
 * Disposal frees the block only when the wrapper both has a write pointer and owns the memory.
 */
namespace MIROZO.OpenNURBS {
using System;

public class OnEllipse : IOnEllipse, IDisposable {
  /// <summary>
  /// Write view of the native ellipse. Null means read-only, and every mutator checks it before
  /// use.
  /// </summary>
  internal unsafe ON_Ellipse* m_ptr;
  /// <summary>
  /// Read view used by every query. It is set whenever a block is attached, including for read-only
  /// wrappers.
  /// </summary>
  internal unsafe ON_Ellipse* constNativePointer;
  /// <summary>
  /// Holds the object whose memory this wrapper points into, so that object stays reachable for as
  /// long as the wrapper does.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// True only when disposal should destruct and free the block reached through m_ptr.
  /// </summary>
  internal bool m_bDoDelete;
  public unsafe OnEllipse(IOnCircle arg1) {
    m_bDoDelete = true;
    ON_Circle* circle = ((OnCircle)arg1).m_cptr;
    // Allocates 144 raw bytes. If this yields null, both pointers stay null and the wrapper holds
    // nothing.
    ON_Ellipse* mem = (ON_Ellipse*)OpenNURBSNative.@new(144u);
    ON_Ellipse* ptr = null;
    if (mem != null) {
      try {
        ptr = OpenNURBSNative.EllipseConstruct(mem, circle);
      }
      catch {
        // Construction threw, so the raw block is released before rethrowing; otherwise it would
        // leak.
        OpenNURBSNative.delete((void*)mem);
        throw;
      }
    }
    m_ptr = ptr;
    constNativePointer = ptr;
  }
  public unsafe OnEllipse(IOnPlane arg1,double x,double y) {
    m_bDoDelete = true;
    ON_Plane* plane = ((OnPlane)arg1).m_cptr;
    ON_Ellipse* mem = (ON_Ellipse*)OpenNURBSNative.@new(144u);
    ON_Ellipse* ptr = null;
    if (mem != null) {
      try {
        ptr = OpenNURBSNative.EllipseConstruct(mem, plane, x, y);
      }
      catch {
        OpenNURBSNative.delete((void*)mem);
        throw;
      }
    }
    m_ptr = ptr;
    constNativePointer = ptr;
  }
  public unsafe OnEllipse() {
    m_bDoDelete = true;
    ON_Ellipse* mem = (ON_Ellipse*)OpenNURBSNative.@new(144u);
    ON_Ellipse* ptr = null;
    if (mem != null) {
      try {
        ptr = OpenNURBSNative.EllipseConstruct(mem);
      }
      catch {
        OpenNURBSNative.delete((void*)mem);
        throw;
      }
    }
    m_ptr = ptr;
    constNativePointer = ptr;
  }

  /// <summary>
  /// Leaves the wrapper empty and not owning, so a derived class can attach memory later through
  /// SetNativePointers.
  /// </summary>
  protected unsafe OnEllipse(System.ValueType s) {
    m_ptr = null;
    constNativePointer = null;
  }

  /// <summary>
  /// Read-only attachment: m_ptr stays null and the delete flag is false, so this wrapper never
  /// frees the memory.
  /// </summary>
  internal unsafe OnEllipse(ON_Ellipse *ptr, object owner) {
    constNativePointer = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }

  internal unsafe OnEllipse(ON_Ellipse *ptr, bool handleDelete) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constNativePointer = ptr;
    m_pOwnerObject = null;
  }

  internal unsafe OnEllipse(ON_Ellipse *ptr, bool handleDelete, object owner) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constNativePointer = ptr;
    m_pOwnerObject = owner;
  }

  internal virtual void ReleaseOwnership() {
    m_bDoDelete = false;
  }

  internal unsafe void SetPointers(ON_Ellipse * cptr, ON_Ellipse *ptr) {
    constNativePointer = cptr;
    m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on) {
      m_bDoDelete = on;
  }
  /// <summary>
  /// Attaches only once. It succeeds only when both pointers are null and ptr is non-zero, and with
  /// bConstOnly the wrapper stays read-only. Ownership is not changed here; SetDoDeleteFlag sets
  /// it.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    if( constNativePointer==null && m_ptr==null && ptr!=IntPtr.Zero ) {
       constNativePointer = (ON_Ellipse*)ptr.ToPointer();
       if( !bConstOnly )   m_ptr = (ON_Ellipse*)ptr.ToPointer();
       return true;
    }
    return false;
  }
  protected void SetOwnerReference(object owner) {
    m_pOwnerObject   = owner;
  }

  public unsafe IntPtr InternalPointer {
    get {
        // Uses the read view because it is set for both read-only and writable wrappers.
        IntPtr rc = new IntPtr(constNativePointer);
        return rc;
    }
  }

  /// <summary>
  /// Used for explicit disposal. The block is destructed and freed only when writable, owned and
  /// not in shutdown. The fields are cleared in every case, so a second call does nothing native.
  /// </summary>
  private unsafe void DisposeEverything() {
    ON_Ellipse * ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !OpenNURBSNative.g_InShutDown) {
      ON_Ellipse *pTmp1 = ptr;
      OpenNURBSNative.EllipseDestruct(pTmp1);
      OpenNURBSNative.delete((void *)pTmp1);
    }
    m_bDoDelete = false;
    m_ptr = null;
    constNativePointer = null;
    System.GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Same release as DisposeEverything but without suppressing finalization; used on the
  /// non-disposing path.
  /// </summary>
  private unsafe void CheckedDispose() {
    ON_Ellipse * ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !OpenNURBSNative.g_InShutDown) {
      ON_Ellipse *pTmp1 = ptr;
      OpenNURBSNative.EllipseDestruct(pTmp1);
      OpenNURBSNative.delete((void *)pTmp1);
    }
    m_bDoDelete = false;
    m_ptr = null;
    constNativePointer = null;
  }
  public static unsafe OnEllipse WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
     // A zero pointer gives null rather than an empty wrapper.
     if( ptr==System.IntPtr.Zero ) return null;
     // isConst ignores doDelete, so a const wrapper never frees the memory.
     if( isConst ) return new OnEllipse((ON_Ellipse*)ptr.ToPointer(),owner);
     return new OnEllipse((ON_Ellipse*)ptr.ToPointer(), doDelete, owner );
  }

  public static unsafe OnEllipse WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
     if( ptr==System.IntPtr.Zero ) return null;
     if( isConst ) return new OnEllipse((ON_Ellipse*)ptr.ToPointer(), null);
     return new OnEllipse((ON_Ellipse*)ptr.ToPointer(), doDelete, null );
  }

  /// <summary>
  /// Reinterprets the start of the native ellipse block as its plane, through the read pointer,
  /// with this ellipse as owner.
  /// </summary>
  unsafe IOnPlane IOnEllipse.plane { get {return new OnPlane((ON_Plane*)constNativePointer,this);} }
  public unsafe OnPlane plane {
    get {
       ON_Ellipse* ptr = m_ptr;
       // A read-only ellipse yields a plane over the read pointer. A writable one passes the write
       // pointer with false in the position this class's own constructors use for handleDelete.
       if( ptr==null ) return new OnPlane((ON_Plane*)constNativePointer,this);
       return new OnPlane((ON_Plane*)ptr,false,this);
    }

  }

  /// <summary>
  /// Exposed under the name radius, where indices 0 and 1 address the native radius array. The uint
  /// cast also rejects negatives: -1 becomes 4294967295, fails the &lt; 2 test and throws
  /// IndexOutOfRangeException.
  /// </summary>
  [System.Runtime.CompilerServices.IndexerName("radius")]
  public unsafe double this[int index1] {
    set {
      ON_Ellipse * ptr = m_ptr;
      // Writing needs the write view, so read-only wrappers throw ConstException before the index
      // is checked.
      if (ptr == null) throw new ConstException("OnEllipse", "property_radius");
      if ((uint)index1 < 2)
        ptr->radius[index1] = value;
      else
        throw new IndexOutOfRangeException();
    }
    get {
      if ((uint)index1 < 2)
        return constNativePointer->radius[index1];
      throw new IndexOutOfRangeException();
    }
  }

  /// <summary>
  /// Rebuilds this ellipse in place. The argument must be an OnCircle, or the cast throws
  /// InvalidCastException.
  /// </summary>
  public unsafe bool Create(IOnCircle arg1) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Create");
    return OpenNURBSNative.EllipseCreate(ptr, ((OnCircle)arg1).m_cptr);
  }

  public unsafe bool Create(IOnPlane arg1,double arg2,double arg3) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Create");
    return OpenNURBSNative.EllipseCreate(ptr, ((OnPlane)arg1).m_cptr, arg2, arg3);
  }

  public unsafe bool IsValid() {
    return OpenNURBSNative.EllipseIsValid(constNativePointer);
  }

  public unsafe bool IsCircle() {
    return OpenNURBSNative.EllipseIsCircle(constNativePointer);
  }

  /// <summary>
  /// axis goes to native code as given, with no range check here, unlike the indexer.
  /// </summary>
  public unsafe double GetRadius(int axis) {
    return OpenNURBSNative.EllipseRadius(constNativePointer, axis);
  }

  public unsafe IOn3dPoint Center() {
    return new On3dPoint(OpenNURBSNative.EllipseCenter(constNativePointer), this);
  }

  public unsafe IOn3dVector Normal() {
    return new On3dVector(OpenNURBSNative.EllipseNormal(constNativePointer), this);
  }

  public unsafe IOnPlane GetPlane() {
    return new OnPlane(OpenNURBSNative.EllipsePlane(constNativePointer), this);
  }

  public unsafe double FocalDistance() {
    return OpenNURBSNative.EllipseFocalDistance(constNativePointer);
  }

  /// <summary>
  /// Writes the two foci into the caller's existing points through their write pointers. The ref
  /// modifiers do not replace the objects.
  /// </summary>
  public unsafe bool GetFoci(ref On3dPoint F1,ref On3dPoint F2) {
    return OpenNURBSNative.EllipseGetFoci(constNativePointer, F1.m_ptr, F2.m_ptr);
  }

  public unsafe double EquationAt(IOn2dPoint arg1) {
    return OpenNURBSNative.EllipseEquationAt(constNativePointer, ((On2dPoint)arg1).m_cptr);
  }

  public unsafe bool Rotate(double radians,IOn3dVector rotation_axis,IOn3dPoint rotation_center) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Rotate");
    return OpenNURBSNative.EllipseRotate(ptr, radians, ((On3dVector)rotation_axis).m_cptr, ((On3dPoint)rotation_center).constPointer);
  }

  public unsafe bool Rotate(double sin_angle,double cos_angle,IOn3dVector rotation_axis,IOn3dPoint rotation_center) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Rotate");
    return OpenNURBSNative.EllipseRotate(ptr, sin_angle, cos_angle, ((On3dVector)rotation_axis).m_cptr, ((On3dPoint)rotation_center).constPointer);
  }

  public unsafe bool Rotate(double radians,IOn3dVector rotation_axis) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Rotate");
    return OpenNURBSNative.EllipseRotate(ptr, radians, ((On3dVector)rotation_axis).m_cptr);
  }

  public unsafe bool Rotate(double sin_angle,double cos_angle,IOn3dVector rotation_axis) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Rotate");
    return OpenNURBSNative.EllipseRotate(ptr, sin_angle, cos_angle, ((On3dVector)rotation_axis).m_cptr);
  }

  public unsafe bool Translate(IOn3dVector arg1) {
    ON_Ellipse* ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnEllipse", "Translate");
    return OpenNURBSNative.EllipseTranslate(ptr, ((On3dVector)arg1).m_cptr);
  }


  /// <summary>
  /// Writes the NURBS form into the supplied curve through its write pointer and returns the native
  /// result.
  /// </summary>
  public unsafe int GetNurbForm(ref OnNurbsCurve arg1) {
    return OpenNURBSNative.EllipseGetNurbForm(constNativePointer, arg1.m_ptr);
  }
  /// <summary>
  /// Both branches release owned memory and clear the fields; only the disposing branch also
  /// suppresses finalization itself.
  /// </summary>
  protected virtual void Dispose(bool disposing) {
    if (disposing) {
       DisposeEverything();
    }
    else {
        CheckedDispose();
    }
  }
  public void Dispose() {
    Dispose(true);
    System.GC.SuppressFinalize(this);
  }


  public unsafe On3dPoint PointAt(double t)
  {
    // Each call returns a new point that the native routine fills through its write pointer.
    // DerivativeAt, TangentAt and CurvatureAt follow the same pattern with vectors.
    On3dPoint rc = new On3dPoint();
    OpenNURBSNative.ON_Ellipse_PointAt(constNativePointer, t, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector DerivativeAt(int derivative, double t)
  {
    On3dVector rc = new On3dVector();
    OpenNURBSNative.ON_Ellipse_DerivativeAt(constNativePointer, derivative, t, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector TangentAt(double t)
  {
    On3dVector rc = new On3dVector();
    OpenNURBSNative.ON_Ellipse_TangentAt(constNativePointer, t, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector CurvatureAt(double t)
  {
    On3dVector rc = new On3dVector();
    OpenNURBSNative.ON_Ellipse_CurvatureAt(constNativePointer, t, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint ClosestPointTo(IOn3dPoint arg1)
  {
    On3dPoint rc = new On3dPoint();
    // A null argument is forwarded as a null native pointer rather than rejected here.
    OpenNURBSNative.ON_Ellipse_ClosestPointTo(constNativePointer, arg1 == null ? null : ((On3dPoint)arg1).constPointer, rc.m_ptr);
    return rc;
  }

  public unsafe bool ClosestPointTo(IOn3dPoint arg1, ref double arg2)
  {
    // The native routine writes its result into arg2, and the bool it returns is passed straight
    // back.
    return OpenNURBSNative.ON_Ellipse_ClosestPointTo(constNativePointer, arg1 == null ? null : ((On3dPoint)arg1).constPointer, ref arg2);
  }

  public unsafe On2dVector GradientAt(IOn2dPoint arg1)
  {
    On2dVector rc = new On2dVector();
    OpenNURBSNative.ON_Ellipse_GradientAt(constNativePointer, arg1 == null ? null : ((On2dPoint)arg1).m_cptr, rc.m_ptr);
    return rc;
  }
}
}
