/*
 * Wraps a native NURBS cage behind two raw pointers: ConstNativePointer, which every getter and
 * query reads, and m_ptr, the writable pointer, which is null for a const wrap. Each setter and
 * mutating method reads m_ptr first and throws ConstException when it is null, so a const wrap can
 * be read but never changed. Wrappers come from the constructors, WrapNativePointer, Cast,
 * ConstCast, Duplicate and IsoSurface, and the handleDelete flag passed to the base decides
 * whether the native cage goes with the wrapper. Native work goes through NativeMethods, and
 * Dispose clears both pointers before handing off to the base.
 */
using System;

namespace MIROZO.OpenNURBS {
public class OnNurbsCage : OnGeometry, IOnNurbsCage {

/// <summary>
/// Writable native pointer. It is null for a const wrap and after Dispose, and that null is the
/// test every mutating member uses to throw ConstException.
/// </summary>
internal unsafe ON_NurbsCage* m_ptr;
/// <summary>
/// Read pointer used by every getter and query. It points at the same cage as m_ptr in a writable
/// wrap and is the only pointer set in a const wrap.
/// </summary>
internal unsafe ON_NurbsCage* ConstNativePointer;

/// <summary>
/// Const-wrap constructor: it leaves m_ptr null and uses the base constructor without handleDelete.
/// The owner object is passed to the base along with the pointer.
/// </summary>
internal unsafe OnNurbsCage(ON_NurbsCage* ptr, object owner) : base((ON_Geometry*)ptr, owner) { unsafe { bool bSuccess = false; try {
    ConstNativePointer = ptr;
    m_ptr = null;
    // Only this line marks success, so if the body stops early the finally block calls
    // base.Dispose(true) and the half-built wrapper is released.
    bSuccess = true;
} finally { if (!bSuccess) base.Dispose(true); }
}
}

/// <summary>
/// Writable-wrap constructor: both pointers get the same address, and handleDelete is forwarded so
/// the base can decide whether the native cage is freed with the wrapper.
/// </summary>
internal unsafe OnNurbsCage(ON_NurbsCage* ptr, bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner) { unsafe { bool bSuccess = false; try {
    m_ptr = ptr;
    ConstNativePointer = ptr;  //Initialize const pointer from m_ptr
    bSuccess = true;
} finally { if (!bSuccess) base.Dispose(true); }
}
}

/// <summary>
/// Sets the read and write pointers at all three levels (this class, the OnGeometry base and
/// OnObject) so calls through any base type reach the same native cage. Passing null for ptr with a
/// non-null cptr gives a read-only wrapper.
/// </summary>
internal unsafe void SetPointers(ON_NurbsCage* cptr, ON_NurbsCage* ptr) {
    ConstNativePointer = cptr;
    m_ptr = ptr;
    base.m_cptr = (ON_Geometry*)cptr;
    base.m_ptr = (ON_Geometry*)ptr;
    ((OnObject)(this)).m_cptr = (ON_Object*)cptr;
    ((OnObject)(this)).m_ptr = (ON_Object*)ptr;
}

/// <summary>
/// Attaches a pointer only once. It succeeds only when ptr is non-zero and both of this class's
/// pointers are still null, and otherwise returns false without changing anything. With bConstOnly
/// set, m_ptr stays null, so the wrapper rejects every write.
/// </summary>
protected unsafe new bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    if ((ptr != System.IntPtr.Zero) && this.ConstNativePointer == null && this.m_ptr == null) {
            ConstNativePointer = (ON_NurbsCage*)ptr.ToPointer();
            if (!bConstOnly)
                m_ptr = (ON_NurbsCage*)ptr.ToPointer();
            base.SetNativePointers(ptr, bConstOnly);
            return true;
    }
    else {
        return false;
    }
}



//static OnNurbsCage WrapNativePointer(IntPtr, bool, bool, object) (mt)
unsafe public static new OnNurbsCage WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
{
    // A zero pointer yields null rather than a wrapper around nothing.
    if (ptr != System.IntPtr.Zero) {
        // A const wrap ignores doDelete: it never takes ownership and never frees the
        // native cage, but it keeps a reference to owner.
        if (isConst)
            return new OnNurbsCage((ON_NurbsCage*)ptr.ToPointer(), owner);
        else
            return new OnNurbsCage((ON_NurbsCage*)ptr.ToPointer(), doDelete, owner);
    }
    return null;
}



//static OnNurbsCage WrapNativePointer(IntPtr, bool, bool) (mt)
unsafe public static new OnNurbsCage WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
{
    // Same as the four-argument overload with a null owner, so the new wrapper holds no reference
    // that keeps another object alive.
    if (ptr != System.IntPtr.Zero) {
        if (isConst)
            return new OnNurbsCage((ON_NurbsCage*)ptr.ToPointer(), null);
        else
            return new OnNurbsCage((ON_NurbsCage*)ptr.ToPointer(), doDelete, null);
    }
    return null;
}


/// <summary>
/// Clears only this class's two fields. After this, setters throw ConstException because m_ptr is
/// null.
/// </summary>
private unsafe void ClearPointers() {
    m_ptr = null;
    ConstNativePointer = null;
}



//int OnNurbsCage.Dimension4 (pr)
public unsafe int Dimension4 {
// Reads the native m_dim field directly, with no native call in between.
get { return ConstNativePointer->m_dim; }
// Writes the raw field only, so CV storage is not resized to match the new dimension.
set { ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_dim"); tp->m_dim = value; }
}



//bool OnNurbsCage.Rational (pr)
public unsafe bool Rational {
// Raw m_is_rat field. IsRational() asks the native method instead.
get { return ConstNativePointer->m_is_rat; }
// Flipping this field does not convert the CVs. MakeRational and MakeNonRational do that through
// native code.
set { ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_is_rat"); tp->m_is_rat = value; }
}



//property int m_order(int) (pi)
public unsafe int get_m_order(int index1) {
// The unsigned cast rejects negatives in the same test: for example, -1 becomes 4294967295, which
// is greater than 2, so only indices 0, 1 and 2 (one per cage direction) pass.
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    return (ConstNativePointer->m_order[index1]);
}
public unsafe void set_m_order(int index1, int arg) {
// The const check runs before the index check, so a const wrap throws ConstException even when the
// index is also out of range.
ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_order");
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    tp->m_order[index1]=arg;
}



//property int m_cv_count(int) (pi)
public unsafe int get_m_cv_count(int index1) {
// Same 0 to 2 range check as m_order, one count per direction.
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    return (ConstNativePointer->m_cv_count[index1]);
}
public unsafe void set_m_cv_count(int index1, int arg) {
// Writes the count field only. CV storage is not reallocated here.
ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_cv_count");
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    tp->m_cv_count[index1]=arg;
}



//property int m_knot_capacity(int) (pi)
public unsafe int get_m_knot_capacity(int index1) {
// Per-direction knot array capacity, read straight from the native field.
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    return (ConstNativePointer->m_knot_capacity[index1]);
}
public unsafe void set_m_knot_capacity(int index1, int arg) {
// Changing the recorded capacity does not allocate knots. ReserveKnotCapacity is the member that
// asks native code for space.
ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_knot_capacity");
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    tp->m_knot_capacity[index1]=arg;
}



//property int m_cv_stride(int) (pi)
[System.Runtime.CompilerServices.IndexerName("m_cv_stride")]
public unsafe int this[int index1] {
// Exposed as a C# indexer named m_cv_stride, so obj[d] reads or writes the stride for direction d.
get {
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    return (ConstNativePointer->m_cv_stride[index1]);
}
set  {
// Writes through m_ptr only. A const wrap throws here before the index is checked.
ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_cv_stride");
if ( ((uint)index1)>2) throw new System.IndexOutOfRangeException();
    tp->m_cv_stride[index1]=value;
}
}



//int OnNurbsCage.m_cv_capacity (pr)
public unsafe int m_cv_capacity {
// Total CV capacity field of the native cage, read without a native call.
get { return ConstNativePointer->m_cv_capacity; }
// Raw field write. ReserveCVCapacity is the member that reserves storage through native code.
set { ON_NurbsCage* tp = m_ptr; if (null==tp) throw new ConstException("OnNurbsCage", "property_m_cv_capacity"); tp->m_cv_capacity = value; }
}






//bool OnNurbsCage.IsParallelogram(double) (m)
public unsafe bool IsParallelogram(double tolerance)
    { return NativeMethods.doIsParallelogram(ConstNativePointer, tolerance); }



//bool OnNurbsCage.Create(OnBoundingBox, int, int, int, int, int, int) (m)
public unsafe bool Create(IOnBoundingBox box_corners, int order0, int order1, int order2, int cv_count0, int cv_count1, int cv_count2)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "Create");
     { unsafe { ON_BoundingBox* xpob_box_corners = ((OnBoundingBox)box_corners).m_cptr; return (null != tp) ? NativeMethods.doCreate(tp, xpob_box_corners, order0, order1, order2, cv_count0, cv_count1, cv_count2) : false; }
  }}



//bool OnNurbsCage.Create(int, bool, int, int, int, int, int, int) (m)
public unsafe bool Create(int dim, bool is_rat, int order0, int order1, int order2, int cv_count0, int cv_count1, int cv_count2)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "Create"); return (null != tp) ? NativeMethods.doCreate(tp, dim, is_rat, order0, order1, order2, cv_count0, cv_count1, cv_count2) : false; }



//void OnNurbsCage.Destroy() (m)
public unsafe void Destroy()
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "Destroy"); if (null != tp) NativeMethods.doDestroy(tp); return; }



//void OnNurbsCage.EmergencyDestroy() (m)
public unsafe void EmergencyDestroy()
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "EmergencyDestroy"); if (null != tp) NativeMethods.doEmergencyDestroy(tp); return; }



//OnNurbsSurface OnNurbsCage.IsoSurface(int, double) (m)
public unsafe OnNurbsSurface IsoSurface(int dir, double c) {
     { unsafe { ON_NurbsSurface* rc = NativeMethods.doIsoSurface(ConstNativePointer, dir, c, null); if (null==rc) return null; return new OnNurbsSurface(rc, true, null); }
}}



//OnNurbsSurface OnNurbsCage.IsoSurface(int, double, OnNurbsSurface) (m)
public unsafe OnNurbsSurface IsoSurface(int dir, double c, OnNurbsSurface srf) {
     { unsafe { ON_NurbsSurface* xpob_srf = null; if (srf != null) xpob_srf = srf.m_ptr; ON_NurbsSurface* rc = NativeMethods.doIsoSurface(ConstNativePointer, dir, c, xpob_srf); if (null==rc) return null; if ((rc==xpob_srf)) return srf; return new OnNurbsSurface(rc, true, null); }
}}



//bool OnNurbsCage.IsRational() (m)
public unsafe bool IsRational()
    { return NativeMethods.doIsRational(ConstNativePointer); }



//int OnNurbsCage.CVSize() (m)
public unsafe int CVSize()
    { return NativeMethods.doCVSize(ConstNativePointer); }



//int OnNurbsCage.Order(int) (m)
public unsafe int Order(int dir)
    { return NativeMethods.doOrder(ConstNativePointer, dir); }



//int OnNurbsCage.CVCount() (m)
public unsafe int CVCount()
    { return NativeMethods.doCVCount(ConstNativePointer); }



//int OnNurbsCage.CVCount(int) (m)
public unsafe int CVCount(int dir)
    { return NativeMethods.doCVCount(ConstNativePointer, dir); }



//int OnNurbsCage.KnotCount(int) (m)
public unsafe int KnotCount(int dir)
    { return NativeMethods.doKnotCount(ConstNativePointer, dir); }



//int OnNurbsCage.Degree(int) (m)
public unsafe int Degree(int dir)
    { return NativeMethods.doDegree(ConstNativePointer, dir); }



//OnEnumerations.point_style OnNurbsCage.CVStyle() (m)
public unsafe OnEnumerations.point_style CVStyle()
    { return (OnEnumerations.point_style) NativeMethods.doCVStyle(ConstNativePointer); }



//double OnNurbsCage.Weight(int, int, int) (m)
public unsafe double Weight(int i, int j, int k)
    { return NativeMethods.doWeight(ConstNativePointer, i, j, k); }



//bool OnNurbsCage.SetWeight(int, int, int, double) (m)
public unsafe bool SetWeight(int i, int j, int k, double w)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "SetWeight"); return (null != tp) ? NativeMethods.doSetWeight(tp, i, j, k, w) : false; }



//bool OnNurbsCage.SetCV(int, int, int, IOn4dPoint) (m)
public unsafe bool SetCV(int i, int j, int k, IOn4dPoint hpoint) {
    // The interface is cast to On4dPoint, so any other IOn4dPoint implementation throws
    // InvalidCastException. The point's read pointer is passed, and the homogeneous value is
    // copied into the cage at CV (i, j, k).
    ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "SetCV");
     { unsafe { ON_4dPoint* xpob_hpoint = ((On4dPoint)hpoint).m_cptr; return (null != tp) ? NativeMethods.doSetCV(tp, i, j, k, xpob_hpoint) : false; }
}}



//bool OnNurbsCage.SetCV(int, int, int, IOn3dPoint) (m)
public unsafe bool SetCV(int i, int j, int k, IOn3dPoint point) {
    // Uses the 3d point's constPointer, so the caller's point is only read. The same cast rule
    // applies, so only On3dPoint instances are accepted.
    ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "SetCV");
     { unsafe { ON_3dPoint* xpob_point = ((On3dPoint)point).constPointer; return (null != tp) ? NativeMethods.doSetCV(tp, i, j, k, xpob_point) : false; }
}}



//bool OnNurbsCage.GetCV(int, int, int, ref On4dPoint) (m)
public unsafe bool GetCV(int i, int j, int k, ref On4dPoint arg4)
    { unsafe { ON_4dPoint* x_arg4 = (ON_4dPoint*)arg4.m_ptr;
  // The native call writes into the point behind arg4.m_ptr. arg4 must therefore be a non-null,
  // writable On4dPoint. The ref parameter is never reassigned, so the caller keeps the same
  // object, now holding the CV.
  return NativeMethods.doGetCV(ConstNativePointer, i, j, k, x_arg4);
}}



//bool OnNurbsCage.GetCV(int, int, int, ref On3dPoint) (m)
public unsafe bool GetCV(int i, int j, int k, ref On3dPoint arg4)
    { unsafe { ON_3dPoint* x_arg4 = (ON_3dPoint*)arg4.m_ptr;
  // 3d form of GetCV: the result lands in the caller's existing On3dPoint through its m_ptr, and
  // the return value carries the native success flag.
  return NativeMethods.doGetCV(ConstNativePointer, i, j, k, x_arg4);
}}



//bool OnNurbsCage.SetKnot(int, int, double) (m)
public unsafe bool SetKnot(int dir, int knot_index, double knot_value)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "SetKnot"); return (null != tp) ? NativeMethods.doSetKnot(tp, dir, knot_index, knot_value) : false; }



//double OnNurbsCage.Knot(int, int) (m)
public unsafe double Knot(int dir, int knot_index)
    { return NativeMethods.doKnot(ConstNativePointer, dir, knot_index); }



//bool OnNurbsCage.ZeroCVs() (m)
public unsafe bool ZeroCVs()
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "ZeroCVs"); return (null != tp) ? NativeMethods.doZeroCVs(tp) : false; }



//bool OnNurbsCage.MakeRational() (m)
public unsafe bool MakeRational()
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "MakeRational"); return (null != tp) ? NativeMethods.doMakeRational(tp) : false; }



//bool OnNurbsCage.MakeNonRational() (m)
public unsafe bool MakeNonRational()
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "MakeNonRational"); return (null != tp) ? NativeMethods.doMakeNonRational(tp) : false; }



//bool OnNurbsCage.IsClosed(int) (m)
public unsafe bool IsClosed(int dir)
    { return NativeMethods.doIsClosed(ConstNativePointer, dir); }



//bool OnNurbsCage.IsPeriodic(int) (m)
public unsafe bool IsPeriodic(int dir)
    { return NativeMethods.doIsPeriodic(ConstNativePointer, dir); }



//bool OnNurbsCage.IsSingular(int) (m)
public unsafe bool IsSingular(int side)
    { return NativeMethods.doIsSingular(ConstNativePointer, side); }



//double OnNurbsCage.GrevilleAbcissa(int, int) (m)
public unsafe double GrevilleAbcissa(int dir, int gindex)
    { return NativeMethods.doGrevilleAbcissa(ConstNativePointer, dir, gindex); }



//bool OnNurbsCage.ReserveCVCapacity(int) (m)
public unsafe bool ReserveCVCapacity(int cv_capacity)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "ReserveCVCapacity"); return (null != tp) ? NativeMethods.doReserveCVCapacity(tp, cv_capacity) : false; }



//bool OnNurbsCage.ReserveKnotCapacity(int, int) (m)
public unsafe bool ReserveKnotCapacity(int dir, int cv_capacity)
    { ON_NurbsCage* tp = m_ptr; if (null == tp) throw new MIROZO.OpenNURBS.ConstException("OnNurbsCage", "ReserveKnotCapacity"); return (null != tp) ? NativeMethods.doReserveKnotCapacity(tp, dir, cv_capacity) : false; }



//OnNurbsCage OnNurbsCage.Duplicate() (m)
public unsafe OnNurbsCage Duplicate() {
     { unsafe { ON_NurbsCage* rc = NativeMethods.doDuplicate(ConstNativePointer); if (null==rc) return null; return new OnNurbsCage(rc, true, null); }
}}





//static OnNurbsCage Cast(OnObject) (mt)
unsafe public static OnNurbsCage Cast(OnObject from) {
     { unsafe { ON_NurbsCage* rc = NativeMethods.doCast(from.m_ptr); if (null==rc) return null; return new OnNurbsCage(rc, false, from); }
}}

//static IOnNurbsCage ConstCast(IOnObject) (mt)
unsafe public static IOnNurbsCage ConstCast(IOnObject from) {
     { unsafe { ON_NurbsCage* rc = NativeMethods.doConstCast(((OnObject)from).m_cptr); if (null==rc) return null; return new OnNurbsCage(rc, from); }
}}





// void Dispose(boolean) from Overrides
protected unsafe override void Dispose(bool disposing) {
// On explicit disposal the pointers are cleared first, and base.Dispose(true) sits in finally so
// the base still runs if clearing throws. On the finalizer path only base.Dispose(false) runs.
if (disposing) { try { ClearPointers(); } finally { base.Dispose(true); } }
else { base.Dispose(false); }
}


  /// <summary>
  /// Returns a fresh OnInterval that the native call fills through its m_ptr. No success flag is
  /// returned, so an invalid dir still yields an interval.
  /// </summary>
  public unsafe OnInterval Domain(int dir)
  {
    // A new interval per call, so callers never share the result object.
    OnInterval rc = new OnInterval();
    NativeMethods.ON_NurbsCage_Domain(ConstNativePointer, dir, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Evaluates at a parameter triple given as a point (r, s, t). Any IOn3dPoint other than
  /// On3dPoint throws InvalidCastException.
  /// </summary>
  public unsafe On3dPoint PointAt(IOn3dPoint rst)
  {
    On3dPoint rc = new On3dPoint();
    // A null rst is passed to native code as a null pointer rather than being rejected here.
    NativeMethods.ON_NurbsCage_PointAt(ConstNativePointer, rst == null ? null : ((On3dPoint)rst).constPointer, rc.m_ptr);
    return rc;
  }

  /// <summary>
  /// Same evaluation as the point overload, with the three parameters passed separately.
  /// </summary>
  public unsafe On3dPoint PointAt(double r, double s, double t)
  {
    // The result goes into a new On3dPoint, and that point is returned whatever the native call
    // did.
    On3dPoint rc = new On3dPoint();
    NativeMethods.ON_NurbsCage_PointAt(ConstNativePointer, r, s, t, rc.m_ptr);
    return rc;
  }
}//end class OnNurbsCage 
}//end namespace MIROZO.OpenNURBS 
