/*
 * Wraps a native bounding box held in unmanaged memory and forwards each operation to
 * MarshalManaged. An instance carries two pointers to the same box: m_cptr is used for read-only
 * queries and m_ptr for operations that modify the box. A wrapper with a null m_ptr is read-only,
 * and every modifying method throws ConstException for it. The m_bDoDelete flag decides whether
 * disposal destructs and frees the native block. The owner reference keeps another managed object
 * reachable while the wrapper is alive. Point results come either as views over the box's own
 * memory (m_min, m_max) or as new On3dPoint objects that native code fills (Min, Max, Center and
 * the rest).
 */
using System;
using MIROZO.OpenNURBS;
#pragma warning disable 1591
namespace MIROZO.OpenNURBS
{
public unsafe class OnBoundingBox : IDisposable, IOnBoundingBox
{
  /// <summary>
  /// Writable pointer; null for read-only wraps. Cleanup frees through this pointer, so a wrapper
  /// with only m_cptr set never frees anything.
  /// </summary>
  internal ON_BoundingBox* m_ptr = null;
  /// <summary>
  /// Read-only pointer used by every query; in each constructor that sets m_ptr it equals m_ptr.
  /// InternalPointer exposes this one.
  /// </summary>
  internal ON_BoundingBox* m_cptr = null;
  /// <summary>
  /// Holding this reference keeps the owning managed object reachable for as long as this wrapper
  /// is, so the owner is not collected while the pointer is still in use.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// When true, cleanup destructs and deletes the block behind m_ptr; ReleaseOwnership and
  /// SetDoDeleteFlag can turn it off.
  /// </summary>
  internal bool m_bDoDelete = false;
  #region constructors and dispose
  /// <summary>
  /// Both casts require the concrete On3dPoint type; any other IOn3dPoint implementation throws
  /// InvalidCastException, and a null argument throws NullReferenceException.
  /// </summary>
  public OnBoundingBox (IOn3dPoint min, IOn3dPoint max) {
    m_bDoDelete = true;
    ON_3dPoint* arg1 = ((On3dPoint)min).constPointer;
    ON_3dPoint* arg2 = ((On3dPoint)max).constPointer;
    // Raw 0x30-byte block that ConstructBoundingBox builds the box in; m_max reads the max point
    // at offset 24 inside it.
    ON_BoundingBox* _rc = (ON_BoundingBox*)MarshalManaged.@new(0x30);
    // fOk only becomes true if construction returns normally, so the finally block frees the raw
    // block exactly when ConstructBoundingBox throws.
    bool fOk = false;
    try {
      // If allocation returned null, both pointers stay null and the wrapper behaves as read-only
      // over nothing.
      m_ptr = _rc != null ? MarshalManaged.ConstructBoundingBox(_rc, arg1 ,arg2) : null;
      fOk = true;
    }
    finally {
      if (!fOk) {
        MarshalManaged.delete(_rc);
      }
    }
    // Set after the try so a failed construction never leaves m_cptr pointing at freed memory.
    m_cptr = m_ptr;
  }
  public OnBoundingBox ()
  {
    m_bDoDelete = true;
    ON_BoundingBox* _rc = (ON_BoundingBox*)MarshalManaged.@new(0x30);
    bool fOk = false;
    try {
      // Same allocate, construct, free-on-throw sequence as the two-point constructor, using the
      // native default construction.
      m_ptr = _rc != null ? MarshalManaged.ConstructBoundingBox(_rc) : null;
      fOk = true;
    }
    finally {
      if (!fOk) {
        MarshalManaged.delete(_rc);
      }
    }
    m_cptr = m_ptr;
  }
  /// <summary>
  /// Read-only wrap: m_ptr stays null, so modifying methods throw and cleanup never frees this box.
  /// </summary>
  internal OnBoundingBox (ON_BoundingBox* ptr, object owner) {
    m_cptr = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  /// <summary>
  /// Leaves both pointers null so a subclass can attach a native box later through
  /// SetNativePointers.
  /// </summary>
  protected OnBoundingBox (System.ValueType s) {
    m_ptr = null;
    m_cptr = null;
  }
  /// <summary>
  /// Writable wrap; handleDelete decides whether Dispose frees the box.
  /// </summary>
  internal OnBoundingBox (ON_BoundingBox* ptr, bool handleDelete) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }
  internal OnBoundingBox (ON_BoundingBox* ptr, bool handleDelete, object owner) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }
  internal virtual void ReleaseOwnership() {
    m_bDoDelete = false;
  }
  internal void SetPointers(ON_BoundingBox* cptr, ON_BoundingBox* ptr) {
    m_cptr = cptr;
    m_ptr = ptr;
  }
  protected void SetDoDeleteFlag(bool on) {
    m_bDoDelete = on;
  }
  protected bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    // Attaches only once: it fails if either pointer is already set or ptr is zero, so an existing
    // box is never replaced.
    if (m_cptr==null && m_ptr==null && ptr!=System.IntPtr.Zero) {
      m_cptr = (ON_BoundingBox*)ptr.ToPointer();
      // With bConstOnly the wrapper stays read-only because m_ptr remains null.
      if (!bConstOnly) m_ptr = (ON_BoundingBox*)ptr.ToPointer();
      return true;
    }
    return false;
  }
  protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }
  public System.IntPtr InternalPointer { get {
    // Built from m_cptr, so read-only wraps also report a non-zero pointer.
    System.IntPtr rc = new System.IntPtr(m_cptr);
    return rc;
  } }
  private void cleanup() {
    // Frees only an owned, writable box, and skips freeing while MarshalManaged reports shutdown.
    // The destructor runs before delete because delete only releases the raw block.
    if (m_ptr!=null && m_bDoDelete && !MarshalManaged.g_InShutDown) {
      ON_BoundingBox* p = m_ptr;
      MarshalManaged.DestructBoundingBox(p);
      MarshalManaged.delete(p);
    }
    // Clearing the flag and both pointers makes a second cleanup a no-op, so disposing twice frees
    // nothing twice.
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
    GC.SuppressFinalize(this);
  }
  /// <summary>
  /// Same release steps as cleanup but without suppressing finalization; Dispose(false) uses it.
  /// </summary>
  private void cleanup_nogcsuppress() {
    if (m_ptr!=null && m_bDoDelete && !MarshalManaged.g_InShutDown) {
      ON_BoundingBox* p = m_ptr;
      MarshalManaged.DestructBoundingBox(p);
      MarshalManaged.delete(p);
    }
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }
  #endregion
  /// <summary>
  /// Returns null for a zero pointer. A const wrap ignores doDelete, so it never frees
  /// the box, but it keeps the owner alive.
  /// </summary>
  public static OnBoundingBox WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner) {
    if (ptr==System.IntPtr.Zero) return null;
    if (isConst) return new OnBoundingBox((ON_BoundingBox*)(ptr.ToPointer()),owner);
    else return new OnBoundingBox((ON_BoundingBox*)(ptr.ToPointer()),doDelete,owner);
  }
  public static OnBoundingBox WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete) {
    if (ptr==System.IntPtr.Zero) return null;
    // Same as the overload above with no owner to keep alive.
    if (isConst) return new OnBoundingBox((ON_BoundingBox*)(ptr.ToPointer()),null);
    else return new OnBoundingBox((ON_BoundingBox*)(ptr.ToPointer()),doDelete,null);
  }
  #region properties
  IOn3dPoint IOnBoundingBox.m_min { get {
    // The interface view is always built as a read-only point over the box's own memory, even when
    // this wrapper is writable.
    return new On3dPoint((ON_3dPoint*)m_cptr,this);
  } }
  public On3dPoint m_min { get {
    ON_BoundingBox* _ptr = m_ptr;
    // On a read-only box the point is read-only too; otherwise it is a writable view with
    // handleDelete false, so writes to it change this box's minimum and disposing the point never
    // frees box memory. Passing this as owner keeps the box reachable while the point is used.
    if (_ptr==null) return new On3dPoint((ON_3dPoint*)m_cptr,this);
    return new On3dPoint((ON_3dPoint*)_ptr,false,this);
  } }
  IOn3dPoint IOnBoundingBox.m_max { get {
    // The max point lives 24 bytes past the start of the box, right after the min point.
    return new On3dPoint((ON_3dPoint*)((byte*)m_cptr+24),this);
  } }
  public On3dPoint m_max { get {
    ON_BoundingBox* _ptr = m_ptr;
    // Same read-only or writable choice as m_min, at offset 24.
    if (_ptr==null) return new On3dPoint((ON_3dPoint*)((byte*)m_cptr+24),this);
    return new On3dPoint((ON_3dPoint*)((byte*)_ptr+24),false,this);
  } }
  #endregion
  #region methods
  
  public int IsVisible(
    IOnXform bbox2c
  )
  {
    // Only the transform's const pointer is used, so the transform is not changed.
    var arg1 = ((OnXform)bbox2c).m_cptr;
    int rc = MarshalManaged.BoundingBoxIsVisible(m_cptr ,arg1);
    return rc;
  }
  
  public void Destroy()
  {
    ON_BoundingBox* _ptr = m_ptr;
    // Modifying methods all start with this check; a read-only wrap throws instead of letting
    // native code write through m_cptr.
    if (_ptr==null) throw new ConstException("OnBoundingBox","Destroy");
    MarshalManaged.BoundingBoxDestroy(_ptr);
  }
  
  public bool GetCorners(
    ref On3dPointArray box_corners
  )
  {
    // Native code fills the array wrapped by box_corners in place; the ref variable itself is
    // never reassigned.
    var arg1 = box_corners.m_ptr;
    bool rc = MarshalManaged.BoundingBoxGetCorners(m_cptr ,arg1);
    return rc;
  }
  
  public bool IsValid()
  {
    bool rc = MarshalManaged.BoundingBoxIsValid(m_cptr);
    return rc;
  }
  
  public int IsDegenerate()
  {
    // The unset value is forwarded as the tolerance when the caller
    // supplies none.
    int rc = MarshalManaged.BoundingBoxIsDegenerate(m_cptr ,OnUtil.On_UNSET_VALUE);
    return rc;
  }
  
  public int IsDegenerate(
    double tolerance
  )
  {
    // Same native call as the parameterless overload, with the caller's tolerance in place of the
    // unset value.
    int rc = MarshalManaged.BoundingBoxIsDegenerate(m_cptr ,tolerance);
    return rc;
  }
  
  public bool Transform(
    IOnXform arg1
  )
  {
    // Transforms this box in place, so a writable pointer is required.
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Transform");
    var _arg1 = ((OnXform)arg1).m_cptr;
    bool rc = MarshalManaged.BoundingBoxTransform(_ptr ,_arg1);
    return rc;
  }
  
  public double Tolerance()
  {
    double rc = MarshalManaged.BoundingBoxTolerance(m_cptr);
    return rc;
  }
  
  public bool Set(
    IArrayOn2dPoint point_array
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn2dPoint)point_array).m_cptr;
    // Passing 0 makes this overload match calling Set(point_array, false).
    int _bGrowBox = 0;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IArrayOn2dPoint point_array,
    bool bGrowBox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn2dPoint)point_array).m_cptr;
    // The flag crosses to native code as an int: true becomes 1, false becomes 0.
    int _bGrowBox = bGrowBox ? 1 : 0;;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IArrayOn3dPoint point_array
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn3dPoint)point_array).m_cptr;
    // Passing 0 makes this overload match Set(point_array, false).
    int _bGrowBox = 0;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IArrayOn3dPoint point_array,
    bool bGrowBox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn3dPoint)point_array).m_cptr;
    int _bGrowBox = bGrowBox ? 1 : 0;;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IArrayOn4dPoint point_array
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn4dPoint)point_array).m_cptr;
    // Passing 0 makes this overload match Set(point_array, false).
    int _bGrowBox = 0;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IArrayOn4dPoint point_array,
    bool bGrowBox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point_array = ((ArrayOn4dPoint)point_array).m_cptr;
    int _bGrowBox = bGrowBox ? 1 : 0;;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point_array ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IOn3dPoint point
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point = ((On3dPoint)point).constPointer;
    // Passing 0 makes this overload match Set(point, false).
    int _bGrowBox = 0;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point ,_bGrowBox);
    return rc;
  }
  
  public bool Set(
    IOn3dPoint point,
    bool bGrowBox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Set");
    var _point = ((On3dPoint)point).constPointer;
    int _bGrowBox = bGrowBox ? 1 : 0;;
    bool rc = MarshalManaged.BoundingBoxSet(_ptr ,_point ,_bGrowBox);
    return rc;
  }
  
  public bool IsPointIn(
    IOn3dPoint test_point
  )
  {
    var _test_point = ((On3dPoint)test_point).constPointer;
    // Passing 0 makes this overload match IsPointIn(test_point, false).
    int _bStrictlyIn = 0;
    bool rc = MarshalManaged.BoundingBoxIsPointIn(m_cptr ,_test_point ,_bStrictlyIn);
    return rc;
  }
  
  public bool IsPointIn(
    IOn3dPoint test_point,
    bool bStrictlyIn
  )
  {
    var _test_point = ((On3dPoint)test_point).constPointer;
    int _bStrictlyIn = bStrictlyIn ? 1 : 0;;
    bool rc = MarshalManaged.BoundingBoxIsPointIn(m_cptr ,_test_point ,_bStrictlyIn);
    return rc;
  }
  
  public double MinimumDistanceTo(
    IOnPlaneEquation plane_equation
  )
  {
    // Every distance overload is read-only: it passes m_cptr and the argument's native pointer.
    // The cast needs the concrete OnPlaneEquation type; a null argument throws
    // NullReferenceException on the pointer read.
    var arg1 = ((OnPlaneEquation)plane_equation).m_cptr;
    double rc = MarshalManaged.BoundingBoxMinimumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MinimumDistanceTo(
    IOnPlane plane
  )
  {
    var arg1 = ((OnPlane)plane).m_cptr;
    double rc = MarshalManaged.BoundingBoxMinimumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MinimumDistanceTo(
    IOnLine line
  )
  {
    var arg1 = ((OnLine)line).m_cptr;
    double rc = MarshalManaged.BoundingBoxMinimumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MinimumDistanceTo(
    IOnBoundingBox other
  )
  {
    var arg1 = ((OnBoundingBox)other).m_cptr;
    double rc = MarshalManaged.BoundingBoxMinimumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MinimumDistanceTo(
    IOn3dPoint P
  )
  {
    var arg1 = ((On3dPoint)P).constPointer;
    double rc = MarshalManaged.BoundingBoxMinimumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MaximumDistanceTo(
    IOnPlaneEquation plane_equation
  )
  {
    // Same pattern as the MinimumDistanceTo overloads, with the matching native MaximumDistanceTo
    // call.
    var arg1 = ((OnPlaneEquation)plane_equation).m_cptr;
    double rc = MarshalManaged.BoundingBoxMaximumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MaximumDistanceTo(
    IOnPlane plane
  )
  {
    var arg1 = ((OnPlane)plane).m_cptr;
    double rc = MarshalManaged.BoundingBoxMaximumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MaximumDistanceTo(
    IOnLine line
  )
  {
    var arg1 = ((OnLine)line).m_cptr;
    double rc = MarshalManaged.BoundingBoxMaximumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MaximumDistanceTo(
    IOnBoundingBox other
  )
  {
    var arg1 = ((OnBoundingBox)other).m_cptr;
    double rc = MarshalManaged.BoundingBoxMaximumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public double MaximumDistanceTo(
    IOn3dPoint P
  )
  {
    var arg1 = ((On3dPoint)P).constPointer;
    double rc = MarshalManaged.BoundingBoxMaximumDistanceTo(m_cptr ,arg1);
    return rc;
  }
  
  public bool IsFartherThan(
    double d,
    IOnBoundingBox other
  )
  {
    // The distance d goes between the two pointers in the native call, matching the parameter
    // order of the other IsFartherThan overloads.
    var arg2 = ((OnBoundingBox)other).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIsFartherThan(m_cptr ,d ,arg2);
    return rc;
  }
  
  public bool IsFartherThan(
    double d,
    IOnPlaneEquation plane_equation
  )
  {
    var arg2 = ((OnPlaneEquation)plane_equation).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIsFartherThan(m_cptr ,d ,arg2);
    return rc;
  }
  
  public bool IsFartherThan(
    double d,
    IOnPlane plane
  )
  {
    var arg2 = ((OnPlane)plane).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIsFartherThan(m_cptr ,d ,arg2);
    return rc;
  }
  
  public bool IsFartherThan(
    double d,
    IOnLine line
  )
  {
    var arg2 = ((OnLine)line).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIsFartherThan(m_cptr ,d ,arg2);
    return rc;
  }
  
  public bool IsFartherThan(
    double d,
    IOn3dPoint P
  )
  {
    var arg2 = ((On3dPoint)P).constPointer;
    bool rc = MarshalManaged.BoundingBoxIsFartherThan(m_cptr ,d ,arg2);
    return rc;
  }
  
  public bool GetClosestPoint(
    IOnBoundingBox arg1,
    ref On3dPoint arg2,
    ref On3dPoint arg3
  )
  {
    var _arg1 = ((OnBoundingBox)arg1).m_cptr;
    // Native code writes the two result points into the storage wrapped by arg2 and arg3; the
    // caller's objects are filled in place, not replaced.
    var _arg2 = arg2.m_ptr;
    var _arg3 = arg3.m_ptr;
    bool rc = MarshalManaged.BoundingBoxGetClosestPoint(m_cptr ,_arg1 ,_arg2 ,_arg3);
    return rc;
  }
  
  public bool GetFarPoint(
    IOnBoundingBox arg1,
    ref On3dPoint arg2,
    ref On3dPoint arg3
  )
  {
    var _arg1 = ((OnBoundingBox)arg1).m_cptr;
    // Same in-place output through arg2 and arg3 as GetClosestPoint.
    var _arg2 = arg2.m_ptr;
    var _arg3 = arg3.m_ptr;
    bool rc = MarshalManaged.BoundingBoxGetFarPoint(m_cptr ,_arg1 ,_arg2 ,_arg3);
    return rc;
  }
  
  public bool Intersection(
    IOnLine line
  )
  {
    var arg1 = ((OnLine)line).m_cptr;
    int _v1 = 0;
    int _v2 = 0;
    bool rc = MarshalManaged.BoundingBoxIntersection(m_cptr ,arg1 ,_v1 ,_v2);
    return rc;
  }
  
  public bool Intersection(
    IOnBoundingBox bbox_A,
    IOnBoundingBox bbox_B
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Intersection");
    // Both inputs are read through their const pointers and the result is written into this box,
    // so only this box needs to be writable.
    var arg1 = ((OnBoundingBox)bbox_A).m_cptr;
    var arg2 = ((OnBoundingBox)bbox_B).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIntersection(_ptr ,arg1 ,arg2);
    return rc;
  }
  
  public bool Intersection(
    IOnBoundingBox other_bbox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Intersection");
    // Updates this box in place using the other box, hence the writable check.
    var arg1 = ((OnBoundingBox)other_bbox).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIntersection(_ptr ,arg1);
    return rc;
  }
  
  public bool Includes(
    IOnBoundingBox other
  )
  {
    var arg1 = ((OnBoundingBox)other).m_cptr;
    // Passing false makes this overload match Includes(other, false).
    bool rc = MarshalManaged.BoundingBoxIncludes(m_cptr ,arg1 ,false);
    return rc;
  }
  
  public bool Includes(
    IOnBoundingBox other,
    bool bProperSubSet
  )
  {
    var arg1 = ((OnBoundingBox)other).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIncludes(m_cptr ,arg1 ,bProperSubSet);
    return rc;
  }
  
  public double Volume()
  {
    double rc = MarshalManaged.BoundingBoxVolume(m_cptr);
    return rc;
  }
  
  public double Area()
  {
    double rc = MarshalManaged.BoundingBoxArea(m_cptr);
    return rc;
  }
  
  public bool Union(
    IOnBoundingBox arg1,
    IOnBoundingBox arg2
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Union");
    var _arg1 = ((OnBoundingBox)arg1).m_cptr;
    var _arg2 = ((OnBoundingBox)arg2).m_cptr;
    // Like the two-box Intersection, the inputs are read-only and the result lands in this box.
    bool rc = MarshalManaged.BoundingBoxUnion(_ptr ,_arg1 ,_arg2);
    return rc;
  }
  
  public bool Union(
    IOnBoundingBox other_bbox
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","Union");
    var arg1 = ((OnBoundingBox)other_bbox).m_cptr;
    // Enlarges this box in place using other_bbox.
    bool rc = MarshalManaged.BoundingBoxUnion(_ptr ,arg1);
    return rc;
  }
  
  public bool IsDisjoint(
    IOnBoundingBox other_bbox
  )
  {
    var arg1 = ((OnBoundingBox)other_bbox).m_cptr;
    bool rc = MarshalManaged.BoundingBoxIsDisjoint(m_cptr ,arg1);
    return rc;
  }
  
  public bool SwapCoordinates(
    int arg1,
    int arg2
  )
  {
    ON_BoundingBox* _ptr = m_ptr;
    if (_ptr==null) throw new ConstException("OnBoundingBox","SwapCoordinates");
    // The indices go to native code without any check in this wrapper.
    bool rc = MarshalManaged.BoundingBoxSwapCoordinates(_ptr ,arg1 ,arg2);
    return rc;
  }
  #endregion
  #region IDisposable
  /// <summary>
  /// disposing true also suppresses finalization; false clears the pointers without touching the
  /// finalizer state.
  /// </summary>
  protected virtual void Dispose(bool disposing) { if (disposing) { cleanup(); } else { cleanup_nogcsuppress(); } }
  /// <summary>
  /// SuppressFinalize is already called inside cleanup; calling it again here has no further
  /// effect.
  /// </summary>
  public void Dispose() { Dispose(true); GC.SuppressFinalize(this); }
  #endregion

  public unsafe On3dPoint Min()
  {
    // Unlike m_min, the result is a new On3dPoint not built over the box's memory, so changing it
    // leaves the box unchanged.
    On3dPoint rc = new On3dPoint();
    MarshalManaged.ON_BoundingBox_Min(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Max()
  {
    On3dPoint rc = new On3dPoint();
    MarshalManaged.ON_BoundingBox_Max(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dVector Diagonal()
  {
    // Native code writes the diagonal vector into a newly created On3dVector.
    On3dVector rc = new On3dVector();
    MarshalManaged.ON_BoundingBox_Diagonal(m_cptr, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint Center()
  {
    On3dPoint rc = new On3dPoint();
    MarshalManaged.ON_BoundingBox_Center(m_cptr, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Each index is forwarded to native code without checking; the wrapper only supplies a fresh
  /// point for the result.
  /// </summary>
  public unsafe On3dPoint Corner(int x_index, int y_index, int z_index)
  {
    On3dPoint rc = new On3dPoint();
    MarshalManaged.ON_BoundingBox_Corner(m_cptr, x_index, y_index, z_index, rc.m_ptr);
    return rc;
  }

  public unsafe On3dPoint ClosestPoint(IOn3dPoint test_point)
  {
    On3dPoint rc = new On3dPoint();
    // A null test_point is forwarded as a null pointer instead of failing on the cast.
    MarshalManaged.ON_BoundingBox_ClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
    return rc;
  }

  public unsafe int GetClosestPoint(IOnLine line, ref On3dPoint box_point, ref double t0, ref double t1)
  {
    // The int result comes straight from native code. box_point is filled in place, t0 and t1 are
    // written through ref, and a null line is passed as a null pointer.
    return MarshalManaged.ON_BoundingBox_GetClosestPoint(m_cptr, line == null ? null : ((OnLine)line).m_cptr, box_point.m_ptr, ref t0, ref t1);
  }

  public unsafe On3dPoint FarPoint(IOn3dPoint test_point)
  {
    On3dPoint rc = new On3dPoint();
    MarshalManaged.ON_BoundingBox_FarPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
    return rc;
  }

  public unsafe bool Intersection(IOnLine line, ref double t0)
  {
    // t0 is written by native code through ref; a null line is forwarded as a null pointer.
    return MarshalManaged.ON_BoundingBox_Intersection(m_cptr, line == null ? null : ((OnLine)line).m_cptr, ref t0);
  }

  public unsafe bool Intersection(IOnLine line, ref double t0, ref double t1)
  {
    // Like the single-parameter version, but native code also writes t1.
    return MarshalManaged.ON_BoundingBox_Intersection(m_cptr, line == null ? null : ((OnLine)line).m_cptr, ref t0, ref t1);
  }
}
}
#pragma warning restore 1591
