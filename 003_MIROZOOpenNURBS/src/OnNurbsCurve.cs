/*
 * Wraps a native NURBS curve object for managed callers using two raw pointers: m_cptr for reads
 * and m_ptr for writes. A wrapper built as const leaves m_ptr null. Every mutating method and
 * property setter therefore checks m_ptr first and throws ConstException, while queries go
 * straight through m_cptr to the matching Module1 entry point. Instances come from the internal
 * constructors, WrapNativePointer, the New factories, the implicit conversions, Duplicate, Cast
 * and ConstCast. The factories, conversions and Duplicate set the delete flag; Cast does not.
 * SetPointers and SetNativePointers push one address into every base-class level, so all layers of
 * the hierarchy see the same native object.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
public partial class OnNurbsCurve : MIROZO.OpenNURBS.OnCurve, MIROZO.OpenNURBS.IOnNurbsCurve
{
  /// <summary>
  /// Writable pointer. It is null when the wrapper is const, and every setter and mutating method
  /// tests it before calling native code.
  /// </summary>
  internal unsafe ON_NurbsCurve* m_ptr;
  /// <summary>
  /// Read pointer used by getters and queries. Both internal constructors set it, so a const
  /// wrapper can still read through it.
  /// </summary>
  internal unsafe ON_NurbsCurve* m_cptr;

  /// <summary>
  /// Const wrapper: only m_cptr is set and m_ptr stays null, so writes throw ConstException. No
  /// delete flag is passed to the base.
  /// </summary>
  internal unsafe OnNurbsCurve(ON_NurbsCurve* ptr, object owner) : base((ON_Curve*)ptr, owner)
  {
    m_cptr = ptr;
    m_ptr = null;
  }

  /// <summary>
  /// Writable wrapper: both pointers name the same native curve, and handleDelete is forwarded to
  /// the base.
  /// </summary>
  internal unsafe OnNurbsCurve(ON_NurbsCurve* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
  {
    m_ptr = ptr;
    m_cptr = ptr;
  }
  /// <summary>
  /// Starts with both pointers null, to be filled later by SetNativePointers or SetPointers. If the
  /// assignments throw, flag0 stays false and the finally block disposes the base part before the
  /// exception leaves the constructor.
  /// </summary>
  protected unsafe OnNurbsCurve (ValueType s): base(s)
{
  bool flag0 = false;
  try {
    this.m_ptr = (ON_NurbsCurve*)0;
    this.m_cptr = (ON_NurbsCurve*)0;
    flag0 = true;
  }
  finally {
    if (!flag0) {
      base.Dispose(true);
    }
  }
}
/// <summary>
/// Stores the read and write addresses here and, through casts to OnGeometry and OnObject and the
/// base keyword, in each ancestor's own same-named fields. Those fields are hidden by the ones
/// declared in this class, so plain assignment would reach only this level. Passing null for ptr
/// yields a read-only wrapper.
/// </summary>
internal unsafe void SetPointers (ON_NurbsCurve* cptr, ON_NurbsCurve* ptr)
{
  this.m_cptr = cptr;
  this.m_ptr = ptr;
  base.m_cptr = (ON_Curve*)cptr;
  base.m_ptr = (ON_Curve*)ptr;
  ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
  ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
  ((OnObject)this).m_cptr = (ON_Object*)cptr;
  ((OnObject)this).m_ptr = (ON_Object*)ptr;
}
/// <summary>
/// Attaches a native address only once. It succeeds only when both pointers are still null and ptr
/// is non-zero; otherwise it returns false and changes nothing. With bConstOnly true only m_cptr is
/// set, making the wrapper read-only. The call is then forwarded to the base, so the ancestor
/// levels get the same address.
/// </summary>
[return: MarshalAs(UnmanagedType.U1)]
protected unsafe bool SetNativePointers (IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
{
  if (!(0 != (nint)this.m_cptr) && !(0 != (nint)this.m_ptr) && !(ptr == IntPtr.Zero)) {
    this.m_cptr = (ON_NurbsCurve*)ptr.ToPointer();
    if (!bConstOnly) {
      this.m_ptr = (ON_NurbsCurve*)ptr.ToPointer();
    }
    base.SetNativePointers(ptr, bConstOnly);
    return true;
  }
  else {
    return false;
  }
}
/// <summary>
/// Returns null for a zero address. When isConst is true the const constructor is used and doDelete
/// is ignored, since that constructor takes no delete flag. Otherwise doDelete is passed on as
/// handleDelete.
/// </summary>
public static unsafe OnNurbsCurve WrapNativePointer (IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
{
  if (ptr == IntPtr.Zero) {
    return null;
  }
  else if (isConst) {
    return new OnNurbsCurve((ON_NurbsCurve*)ptr.ToPointer(), owner);
  }
  else {
    return new OnNurbsCurve((ON_NurbsCurve*)ptr.ToPointer(), doDelete, owner);
  }
}
/// <summary>
/// Same branches as the overload above, with null passed as the owner in both.
/// </summary>
public static unsafe OnNurbsCurve WrapNativePointer (IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
{
  if (ptr == IntPtr.Zero) {
    return null;
  }
  else if (isConst) {
    return new OnNurbsCurve((ON_NurbsCurve*)ptr.ToPointer(), null);
  }
  else {
    return new OnNurbsCurve((ON_NurbsCurve*)ptr.ToPointer(), doDelete, null);
  }
}
/// <summary>
/// Nulls only this class's two pointers; Dispose calls this before handing the rest to
/// base.Dispose.
/// </summary>
private unsafe void ReleasePointers ()
{
  this.m_ptr = (ON_NurbsCurve*)0;
  this.m_cptr = (ON_NurbsCurve*)0;
}
public unsafe int m_dim
{
  get
  {
    // Reads the int at byte offset 16 of the native object directly rather than through a Module1
    // call.
    return *(int *)((nint)this.m_cptr + 16);
  }
  set
  {
    // Writes go through m_ptr, so on a const wrapper this throws ConstException naming the
    // property instead of writing.
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_dim");
    }
    else {
      *(int *)((nint)ptr0 + 16) = value;
    }
  }
}
public unsafe int m_is_rat
{
  get
  {
    // Same pattern as m_dim, at byte offset 20; the properties below each use their own fixed
    // offset.
    return *(int *)((nint)this.m_cptr + 20);
  }
  set
  {
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_is_rat");
    }
    else {
      *(int *)((nint)ptr0 + 20) = value;
    }
  }
}
public unsafe int m_order
{
  get
  {
    // Offset 24 read through m_cptr; the setter below writes the same offset through m_ptr.
    return *(int *)((nint)this.m_cptr + 24);
  }
  set
  {
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_order");
    }
    else {
      *(int *)((nint)ptr0 + 24) = value;
    }
  }
}
public unsafe int m_cv_count
{
  get
  {
    return *(int *)((nint)this.m_cptr + 28);
  }
  set
  {
    // Only this int at offset 28 is written; no Module1 call runs alongside it.
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_cv_count");
    }
    else {
      *(int *)((nint)ptr0 + 28) = value;
    }
  }
}
public unsafe int m_knot_capacity
{
  get
  {
    // Offset 32, read directly like the fields above.
    return *(int *)((nint)this.m_cptr + 32);
  }
  set
  {
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_knot_capacity");
    }
    else {
      *(int *)((nint)ptr0 + 32) = value;
    }
  }
}
public unsafe int m_cv_stride
{
  get
  {
    // Offset 40, read directly; the setter writes the same offset.
    return *(int *)((nint)this.m_cptr + 40);
  }
  set
  {
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_cv_stride");
    }
    else {
      *(int *)((nint)ptr0 + 40) = value;
    }
  }
}
public unsafe int m_cv_capacity
{
  get
  {
    // Offset 44, the last raw field exposed here.
    return *(int *)((nint)this.m_cptr + 44);
  }
  set
  {
    ON_NurbsCurve* ptr0 = this.m_ptr;
    if (!(0 != (nint)ptr0)) {
      throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "property_m_cv_capacity");
    }
    else {
      *(int *)((nint)ptr0 + 44) = value;
    }
  }
}
/// <summary>
/// Converts bIsRational to 1 or 0 for the native int parameter; the flag0 branches only copy the
/// bool. The new native curve is wrapped with handleDelete true.
/// </summary>
public static unsafe OnNurbsCurve New (int dimension, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order, int cv_count)
{
  bool flag0;
  if (!bIsRational) {
    flag0 = false;
  }
  else {
    flag0 = true;
  }
  return new OnNurbsCurve(Module1.ON_NurbsCurve_New(dimension, (int)(flag0 ? (sbyte)1 : (sbyte)0), order, cv_count), true, null);
}
/// <summary>
/// The interface is cast directly to OnBezierCurve, so any other implementation throws
/// InvalidCastException, and a null argument throws NullReferenceException when m_cptr is read.
/// </summary>
public static unsafe OnNurbsCurve New (IOnBezierCurve bezier_curve)
{
  return new OnNurbsCurve(Module1.ON_NurbsCurve_New(((OnBezierCurve)bezier_curve).m_cptr), true, null);
}
/// <summary>
/// Built from the other curve's read pointer, so a const source is accepted. The result has
/// handleDelete true.
/// </summary>
public static unsafe OnNurbsCurve New (IOnNurbsCurve nurbs_curve)
{
  return new OnNurbsCurve(Module1.ON_NurbsCurve_New(((OnNurbsCurve)nurbs_curve).m_cptr), true, null);
}
/// <summary>
/// Native default construction, wrapped with handleDelete true.
/// </summary>
public static unsafe OnNurbsCurve New ()
{
  return new OnNurbsCurve(Module1.ON_NurbsCurve_New(), true, null);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IsDuplicate (IOnNurbsCurve other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization)
{
  // Reads other through m_cptr, so const wrappers can be compared. The tolerance is
  // OnUtil.On_ZERO_TOLERANCE, the only difference from the overload below.
  ON_NurbsCurve* ptr0 = ((OnNurbsCurve)other).m_cptr;
  return Module1.ON_NurbsCurve_IsDuplicate(this.m_cptr, ptr0, bIgnoreParameterization, OnUtil.On_ZERO_TOLERANCE);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IsDuplicate (IOnNurbsCurve other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization, double tolerance)
{
  ON_NurbsCurve* ptr0 = ((OnNurbsCurve)other).m_cptr;
  return Module1.ON_NurbsCurve_IsDuplicate(this.m_cptr, ptr0, bIgnoreParameterization, tolerance);
}
public unsafe void Initialize ()
{
  // Like every mutator in this class, this throws ConstException before reaching native code when
  // m_ptr is null.
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "Initialize");
  }
  else {
    Module1.ON_NurbsCurve_Initialize(ptr0);
    return ;
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool Create (int dimension, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order, int cv_count)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "Create");
  }
  else {
    // Same 1/0 conversion of bIsRational as New, applied to the existing native object instead of
    // allocating a new one.
    bool flag0;
    if (!bIsRational) {
      flag0 = false;
    }
    else {
      flag0 = true;
    }
    return Module1.ON_NurbsCurve_Create(ptr0, dimension, (int)(flag0 ? (sbyte)1 : (sbyte)0), order, cv_count);
  }
}
public unsafe void Destroy ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "Destroy");
  }
  else {
    Module1.ON_NurbsCurve_Destroy(ptr0);
    return ;
  }
}
public unsafe void EmergencyDestroy ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "EmergencyDestroy");
  }
  else {
    Module1.ON_NurbsCurve_EmergencyDestroy(ptr0);
    return ;
  }
}
/// <summary>
/// Null maps to null. Otherwise a fresh native curve is allocated, ON_NurbsCurve_set_m_boundary is
/// called with it and the Bezier's read pointer, and the result is returned with handleDelete true.
/// </summary>
public static unsafe MIROZO.OpenNURBS.OnNurbsCurve op_Implicit(MIROZO.OpenNURBS.IOnBezierCurve arg1)
{
  if (arg1 != null) {
    ON_NurbsCurve* ptr0;
    ON_BezierCurve* ptr1 = ((OnBezierCurve)arg1).m_cptr;
    ON_NurbsCurve* ptr2 = ptr0 = Module1.ON_NurbsCurve_New();
    Module1.ON_NurbsCurve_set_m_boundary(ptr2, ptr1);
    return new OnNurbsCurve(ptr2, true, null);
  }
  else {
    return null;
  }
}
/// <summary>
/// Same sequence for a NURBS source, so the conversion yields a separately allocated native object
/// rather than rewrapping the pointer of arg1.
/// </summary>
public static unsafe MIROZO.OpenNURBS.OnNurbsCurve op_Implicit(MIROZO.OpenNURBS.IOnNurbsCurve arg1)
{
  if (arg1 != null) {
    ON_NurbsCurve* ptr0;
    ON_NurbsCurve* ptr1 = ((OnNurbsCurve)arg1).m_cptr;
    ON_NurbsCurve* ptr2 = ptr0 = Module1.ON_NurbsCurve_New();
    Module1.ON_NurbsCurve_set_m_boundary(ptr2, ptr1);
    return new OnNurbsCurve(ptr2, true, null);
  }
  else {
    return null;
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool RemoveShortSegments (double tolerance)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "RemoveShortSegments");
  }
  else {
    // Passes true as the third argument; the overload below lets the caller choose it.
    return Module1.ON_NurbsCurve_RemoveShortSegments(ptr0, tolerance, true);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool RemoveShortSegments (double tolerance, [MarshalAs(UnmanagedType.U1)] bool bRemoveShortSegments)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "RemoveShortSegments");
  }
  else {
    return Module1.ON_NurbsCurve_RemoveShortSegments(ptr0, tolerance, bRemoveShortSegments);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool RepairBadKnots ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "RepairBadKnots");
  }
  else {
    // Defaults: knot tolerance 0 and repair flag true.
    return Module1.ON_NurbsCurve_RepairBadKnots(ptr0, 0, true);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool RepairBadKnots (double knot_tolerance)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "RepairBadKnots");
  }
  else {
    return Module1.ON_NurbsCurve_RepairBadKnots(ptr0, knot_tolerance, true);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool RepairBadKnots (double knot_tolerance, [MarshalAs(UnmanagedType.U1)] bool bRepair)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "RepairBadKnots");
  }
  else {
    return Module1.ON_NurbsCurve_RepairBadKnots(ptr0, knot_tolerance, bRepair);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IsRational ()
{
  // Queries like this one read through m_cptr, so they work on const wrappers.
  return Module1.ON_NurbsCurve_IsRational(this.m_cptr);
}
public unsafe int CVSize ()
{
  return Module1.ON_NurbsCurve_CVSize(this.m_cptr);
}
public unsafe int Order ()
{
  return Module1.ON_NurbsCurve_Order(this.m_cptr);
}
public unsafe int CVCount ()
{
  return Module1.ON_NurbsCurve_CVCount(this.m_cptr);
}
public unsafe int KnotCount ()
{
  return Module1.ON_NurbsCurve_KnotCount(this.m_cptr);
}
public unsafe OnEnumerations.point_style CVStyle ()
{
  return (MIROZO.OpenNURBS.OnEnumerations.point_style)Module1.ON_NurbsCurve_CVStyle(this.m_cptr);
}
public unsafe double Weight (int cv_index)
{
  return Module1.ON_NurbsCurve_Weight(this.m_cptr, cv_index);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool SetWeight (int cv_index, double weight)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "SetWeight");
  }
  else {
    // Only a native result exactly equal to 1 maps to true; any other value gives false.
    return 1 == Module1.ON_NurbsCurve_SetWeight(ptr0, cv_index, weight);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool SetCV (int cv_index, IOn4dPoint vertex_value)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "SetCV");
  }
  else {
    // The 4D overload passes the point's m_cptr, while the 3D overload below passes constPointer.
    // Both casts require the concrete point classes.
    ON_4dPoint* ptr1 = ((On4dPoint)vertex_value).m_cptr;
    return 1 == Module1.ON_NurbsCurve_SetCV(ptr0, cv_index, ptr1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool SetCV (int cv_index, IOn3dPoint vertex_value)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "SetCV");
  }
  else {
    ON_3dPoint* ptr1 = ((On3dPoint)vertex_value).constPointer;
    return 1 == Module1.ON_NurbsCurve_SetCV(ptr0, cv_index, ptr1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool GetCV (int cv_index, ref On4dPoint vertex_value)
{
  // The native call writes into the storage behind vertex_value.m_ptr. The ref variable itself is
  // never reassigned, so the caller must pass an existing point.
  ON_4dPoint* ptr0 = vertex_value.m_ptr;
  return 1 == Module1.ON_NurbsCurve_GetCV(this.m_cptr, cv_index, ptr0);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool GetCV (int cv_index, ref On3dPoint vertex_value)
{
  ON_3dPoint* ptr0 = vertex_value.m_ptr;
  return 1 == Module1.ON_NurbsCurve_GetCV(this.m_cptr, cv_index, ptr0);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool SetKnot (int knot_index, double knot_value)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "SetKnot");
  }
  else {
    // Returns the native result as is, unlike SetWeight and SetCV, which compare with 1.
    return Module1.ON_NurbsCurve_SetKnot(ptr0, knot_index, knot_value);
  }
}
public unsafe double Knot (int knot_index)
{
  return Module1.ON_NurbsCurve_Knot(this.m_cptr, knot_index);
}
public unsafe int KnotMultiplicity (int knot_index)
{
  return Module1.ON_NurbsCurve_KnotMultiplicity(this.m_cptr, knot_index);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakeClampedUniformKnotVector ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakeClampedUniformKnotVector");
  }
  else {
    // Passes a delta of 1; the overload below takes it from the caller.
    return Module1.ON_NurbsCurve_MakeClampedUniformKnotVector(ptr0, 1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakeClampedUniformKnotVector (double delta)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakeClampedUniformKnotVector");
  }
  else {
    return Module1.ON_NurbsCurve_MakeClampedUniformKnotVector(ptr0, delta);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakePeriodicUniformKnotVector ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakePeriodicUniformKnotVector");
  }
  else {
    // Passes a delta of 1, as the clamped version does.
    return Module1.ON_NurbsCurve_MakePeriodicUniformKnotVector(ptr0, 1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakePeriodicUniformKnotVector (double delta)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakePeriodicUniformKnotVector");
  }
  else {
    return Module1.ON_NurbsCurve_MakePeriodicUniformKnotVector(ptr0, delta);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IsClamped ()
{
  // Forwards 2 as the end argument when none is given.
  return Module1.ON_NurbsCurve_IsClamped(this.m_cptr, 2);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IsClamped (int end)
{
  return Module1.ON_NurbsCurve_IsClamped(this.m_cptr, end);
}
public unsafe double SuperfluousKnot (int end)
{
  return Module1.ON_NurbsCurve_SuperfluousKnot(this.m_cptr, end);
}
public unsafe double GrevilleAbcissa (int index)
{
  return Module1.ON_NurbsCurve_GrevilleAbcissa(this.m_cptr, index);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ZeroCVs ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "ZeroCVs");
  }
  else {
    return Module1.ON_NurbsCurve_ZeroCVs(ptr0);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ClampEnd (int end)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "ClampEnd");
  }
  else {
    return Module1.ON_NurbsCurve_ClampEnd(ptr0, end);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool InsertKnot (double knot_value, int knot_multiplicity)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "InsertKnot");
  }
  else {
    return Module1.ON_NurbsCurve_InsertKnot(ptr0, knot_value, knot_multiplicity);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakeRational ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakeRational");
  }
  else {
    return Module1.ON_NurbsCurve_MakeRational(ptr0);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakeNonRational ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakeNonRational");
  }
  else {
    return Module1.ON_NurbsCurve_MakeNonRational(ptr0);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool IncreaseDegree (int desired_degree)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "IncreaseDegree");
  }
  else {
    return Module1.ON_NurbsCurve_IncreaseDegree(ptr0, desired_degree);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool Append (IOnNurbsCurve arg1)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "Append");
  }
  else {
    // The appended curve is read through its m_cptr, so it may be const; only this curve must be
    // writable.
    ON_NurbsCurve* ptr1 = ((OnNurbsCurve)arg1).m_cptr;
    return Module1.ON_NurbsCurve_Append(ptr0, ptr1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ReserveCVCapacity (int arg1)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "ReserveCVCapacity");
  }
  else {
    return Module1.ON_NurbsCurve_ReserveCVCapacity(ptr0, arg1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ReserveKnotCapacity (int arg1)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "ReserveKnotCapacity");
  }
  else {
    return Module1.ON_NurbsCurve_ReserveKnotCapacity(ptr0, arg1);
  }
}
public unsafe double ControlPolygonLength ()
{
  return Module1.ON_NurbsCurve_ControlPolygonLength(this.m_cptr);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ConvertSpanToBezier (int span_index, ref OnBezierCurve bezier)
{
  // As with GetCV, the Bezier's m_ptr is the write target and the ref parameter is not reassigned;
  // this curve is only read.
  ON_BezierCurve* ptr0 = bezier.m_ptr;
  return Module1.ON_NurbsCurve_ConvertSpanToBezier(this.m_cptr, span_index, ptr0);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool HasBezierSpans ()
{
  return Module1.ON_NurbsCurve_HasBezierSpans(this.m_cptr);
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakePiecewiseBezier ()
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakePiecewiseBezier");
  }
  else {
    // Passes false for bSetEndWeightsToOne.
    return Module1.ON_NurbsCurve_MakePiecewiseBezier(ptr0, false);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool MakePiecewiseBezier ([MarshalAs(UnmanagedType.U1)] bool bSetEndWeightsToOne)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "MakePiecewiseBezier");
  }
  else {
    return Module1.ON_NurbsCurve_MakePiecewiseBezier(ptr0, bSetEndWeightsToOne);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool ChangeEndWeights (double w0, double w1)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "ChangeEndWeights");
  }
  else {
    return Module1.ON_NurbsCurve_ChangeEndWeights(ptr0, w0, w1);
  }
}
[return: MarshalAs(UnmanagedType.U1)]
public unsafe bool Reparameterize (double c)
{
  ON_NurbsCurve* ptr0 = this.m_ptr;
  if (!(0 != (nint)ptr0)) {
    throw new MIROZO.OpenNURBS.ConstException("OnNurbsCurve", "Reparameterize");
  }
  else {
    return Module1.ON_NurbsCurve_Reparameterize(ptr0, c);
  }
}
public unsafe OnNurbsCurve Duplicate ()
{
  // A null native copy yields null; otherwise the copy is wrapped with handleDelete true.
  ON_NurbsCurve* ptr0 = Module1.ON_NurbsCurve_Duplicate(this.m_cptr);
  if (!(0 != (nint)ptr0)) {
    return null;
  }
  else {
    return new OnNurbsCurve(ptr0, true, null);
  }
}
public static unsafe OnNurbsCurve Cast (OnObject from)
{
  // Uses from.m_ptr, the writable pointer, and returns a writable wrapper with handleDelete false.
  // from is passed as the owner, so this wrapper does not take over deletion of the object.
  ON_NurbsCurve* ptr0 = Module1.ON_NurbsCurve_Cast(from.m_ptr);
  if (!(0 != (nint)ptr0)) {
    return null;
  }
  else {
    return new OnNurbsCurve(ptr0, false, from);
  }
}
public static unsafe IOnNurbsCurve ConstCast (IOnObject from)
{
  // Uses the read pointer and the const constructor, so the result rejects writes. The interface
  // argument must be an OnObject for the cast to succeed.
  ON_NurbsCurve* ptr0 = Module1.ON_NurbsCurve_ConstCast(((OnObject)from).m_cptr);
  if (!(0 != (nint)ptr0)) {
    return null;
  }
  else {
    return new OnNurbsCurve(ptr0, from);
  }
}
/// <summary>
/// When disposing, this class's pointers are cleared first, and the finally ensures
/// base.Dispose(true) still runs if that throws. When disposing is false, the pointers are left as
/// they are and only the base is called.
/// </summary>
protected override void Dispose ([MarshalAs(UnmanagedType.U1)] bool disposing)
{
  if (disposing) {
    try {
      this.ReleasePointers();
    }
    finally {
      base.Dispose(true);
    }
  }
  else {
    base.Dispose(false);
  }
}

  public unsafe int Dimension()
  {
    // Read-only query through m_cptr, like the ones above.
    return Module1.ON_NurbsCurve_Dimension(m_cptr);
  }

  public unsafe bool IsDeformable()
  {
    return Module1.ON_NurbsCurve_IsDeformable(m_cptr);
  }

  public unsafe bool IsMorphable()
  {
    return Module1.ON_NurbsCurve_IsMorphable(m_cptr);
  }

  public unsafe bool GetCV(int cv_index, OnEnumerations.point_style style, ref double[] arg3)
  {
    // The array is passed by ref to the native call together with style; this curve is only read.
    return Module1.ON_NurbsCurve_GetCV(m_cptr, cv_index, style, ref arg3);
  }

  public unsafe bool GetGrevilleAbcissae(ref double[] g)
  {
    // Same ref array pattern as the GetCV overload above.
    return Module1.ON_NurbsCurve_GetGrevilleAbcissae(m_cptr, ref g);
  }
}
}
