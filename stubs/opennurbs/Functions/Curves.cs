// Part of the replacement of the native openNURBS layer: curves.
using System;
using System.Collections.Generic;
using Vec = VG.V;

static unsafe partial class OnNative
{
    public static ON_Curve* ON_PolyCurve_get_this(ON_PolyCurve* a, int b) => (ON_Curve*)Crv.Seg(a, b);
    public static void ON_PolyCurve_Destroy(ON_PolyCurve* a) => ONClass.Destroy(a);
    public static void ON_PolyCurve_EmergencyDestroy(ON_PolyCurve* a) { *Crv.Segs(a) = default; *Crv.SegT(a) = default; }
    public static bool ON_PolyCurve_RemoveShortSegments(ON_PolyCurve* a, double b, bool c) { bool r = false; for (int i = Crv.Segs(a)->m_count - 1; i >= 0 && Crv.Segs(a)->m_count > 1; i--) if (Crv.Length(Crv.Seg(a, i), Crv.T0(Crv.Seg(a, i)), Crv.T1(Crv.Seg(a, i))) <= b) { ON_PolyCurve_Remove(a, i); r = true; } return r; }
    public static int ON_PolyCurve_Count(ON_PolyCurve* a) => Crv.Segs(a)->m_count;
    public static ON_Curve*[] ON_PolyCurve_SegmentCurves(ON_PolyCurve* a) { var r = new ON_Curve*[Crv.Segs(a)->m_count]; for (int i = 0; i < r.Length; i++) r[i] = (ON_Curve*)Crv.Seg(a, i); return r; }
    public static ON_Curve* ON_PolyCurve_SegmentCurve(ON_PolyCurve* a, int b) => (ON_Curve*)Crv.Seg(a, b);
    public static double ON_PolyCurve_SegmentCurveParameter(ON_PolyCurve* a, double b) { int i = Crv.SegIndex(a, b, 0); return i < 0 ? Globals.ON_UNSET_VALUE : Crv.SegParam(a, i, b, out _); }
    public static double ON_PolyCurve_PolyCurveParameter(ON_PolyCurve* a, int b, double c) { void* s = Crv.Seg(a, b); if (s == null) return Globals.ON_UNSET_VALUE; double* T = Crv.SegT(a)->m_a; return T[b] + (c - Crv.T0(s)) * (T[b + 1] - T[b]) / (Crv.T1(s) - Crv.T0(s)); }
    public static int ON_PolyCurve_SegmentIndex(ON_PolyCurve* a, double b) => Crv.SegIndex(a, b, 0);
    public static ON_Curve* ON_PolyCurve_FirstSegmentCurve(ON_PolyCurve* a) => (ON_Curve*)Crv.Seg(a, 0);
    public static ON_Curve* ON_PolyCurve_LastSegmentCurve(ON_PolyCurve* a) => (ON_Curve*)Crv.Seg(a, Crv.Segs(a)->m_count - 1);
    public static int ON_PolyCurve_HasGap(ON_PolyCurve* a) { for (int i = 1; i < Crv.Segs(a)->m_count; i++) if ((Crv.At(Crv.Seg(a, i - 1), Crv.T1(Crv.Seg(a, i - 1)), 0, -1) - Crv.At(Crv.Seg(a, i), Crv.T0(Crv.Seg(a, i)))).L > Crv.Zero) return i; return 0; }
    public static void ON_PolyCurve_Reserve(ON_PolyCurve* a, int b) { NativeArray.Reserve(Crv.Segs(a), 4, b); NativeArray.Reserve(Crv.SegT(a), 8, b + 1); }
    public static int ON_PolyCurve_Prepend(ON_PolyCurve* a, ON_Curve* b) => Crv.AppendSeg(a, b, true) ? 1 : 0;
    public static int ON_PolyCurve_Append(ON_PolyCurve* a, ON_Curve* b) => Crv.AppendSeg(a, b) ? 1 : 0;
    public static int ON_PolyCurve_Insert(ON_PolyCurve* a, int b, ON_Curve* c) { int m = Crv.Segs(a)->m_count; if (b < 0 || b > m) return 0; if (b == m) return ON_PolyCurve_Append(a, c); if (b == 0) return ON_PolyCurve_Prepend(a, c); int h = Handles.Of(c); double* d = stackalloc double[2]; Crv.Domain(c, d); double t = Crv.SegT(a)->m_a[b]; NativeArray.Insert(Crv.Segs(a), 4, b, &h); NativeArray.Insert(Crv.SegT(a), 8, b, &t); for (int i = b + 1; i <= m + 1; i++) Crv.SegT(a)->m_a[i] += d[1] - d[0]; return 1; }
    /// <summary>
    /// Adds the segment unchanged: nothing moves its end to meet the poly curve's start. openNURBS
    /// PrependAndMatch adjusts the ends so the new segment connects.
    /// </summary>
    public static int ON_PolyCurve_PrependAndMatch(ON_PolyCurve* a, ON_Curve* b) => ON_PolyCurve_Prepend(a, b);
    /// <summary>
    /// Appends the segment unchanged: nothing moves its start to the poly curve's current end.
    /// openNURBS AppendAndMatch adjusts the new segment so it connects.
    /// </summary>
    public static int ON_PolyCurve_AppendAndMatch(ON_PolyCurve* a, ON_Curve* b) => ON_PolyCurve_Append(a, b);
    public static int ON_PolyCurve_Remove(ON_PolyCurve* a) => ON_PolyCurve_Remove(a, Crv.Segs(a)->m_count - 1);
    public static int ON_PolyCurve_Remove(ON_PolyCurve* a, int b) { void* s = ON_PolyCurve_HarvestSegment(a, b); if (s == null) return 0; ONClass.Delete(s); return 1; }
    public static ON_Curve* ON_PolyCurve_HarvestSegment(ON_PolyCurve* a, int b) { void* s = Crv.Seg(a, b); if (s == null) return null; int m = Crv.Segs(a)->m_count; double* T = Crv.SegT(a)->m_a; double w = T[b + 1] - T[b]; NativeArray.Remove(Crv.Segs(a), 4, b); NativeArray.Remove(Crv.SegT(a), 8, b + 1); for (int i = b + 1; i < m; i++) Crv.SegT(a)->m_a[i] -= w; if (m == 1) NativeArray.Empty(Crv.SegT(a)); return (ON_Curve*)s; }
    public static bool ON_PolyCurve_IsNested(ON_PolyCurve* a) { for (int i = 0; i < Crv.Segs(a)->m_count; i++) if (ONClass.Of(Crv.Seg(a, i)) == ONClass.Get("ON_PolyCurve")) return true; return false; }
    public static void ON_PolyCurve_RemoveNesting(ON_PolyCurve* a) => ON_PolyCurve_RemoveNestingEx(a);
    public static bool ON_PolyCurve_RemoveNestingEx(ON_PolyCurve* a) { bool r = false; for (int i = 0; i < Crv.Segs(a)->m_count; i++) { void* s = Crv.Seg(a, i); if (ONClass.Of(s) != ONClass.Get("ON_PolyCurve")) continue; r = true; double t0 = Crv.SegT(a)->m_a[i], t1 = Crv.SegT(a)->m_a[i + 1]; int n = Crv.Segs(s)->m_count; NativeArray.Remove(Crv.Segs(a), 4, i); NativeArray.Remove(Crv.SegT(a), 8, i + 1); for (int j = 0; j < n; j++) { int h = Crv.Segs(s)->m_a[j]; double t = t0 + (Crv.SegT(s)->m_a[j + 1] - Crv.T0(s)) * (t1 - t0) / (Crv.T1(s) - Crv.T0(s)); NativeArray.Insert(Crv.Segs(a), 4, i + j, &h); NativeArray.Insert(Crv.SegT(a), 8, i + j + 1, &t); } NativeArray.Empty(Crv.Segs(s)); ONClass.Delete(s); i--; } return r; }
    public static NativeDoubleArray* ON_PolyCurve_SegmentParameters(ON_PolyCurve* a) => Crv.SegT(a);
    public static ON_PolyCurve* ON_PolyCurve_Duplicate(ON_PolyCurve* a) => (ON_PolyCurve*)ONClass.Duplicate(a);
    public static int ON_PolyCurve_Dimension(ON_PolyCurve* a) => ONClass.Dimension(a);
    public static bool ON_PolyCurve_IsDeformable(ON_PolyCurve* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_PolyCurve_IsMorphable(ON_PolyCurve* a) => ONClass.Test(a, "IsMorphable");
    public static void ON_PolyCurve_SegmentDomain(ON_PolyCurve* a, int b, ON_Interval* c) { if (b < 0 || b >= Crv.Segs(a)->m_count) { c->m_t[0] = c->m_t[1] = Globals.ON_UNSET_VALUE; return; } c->m_t[0] = Crv.SegT(a)->m_a[b]; c->m_t[1] = Crv.SegT(a)->m_a[b + 1]; }
    public static bool ON_PolyCurve_ParameterSearch(ON_PolyCurve* a, double b, ref int c, bool d) { int m = Crv.SegT(a)->m_count; double* T = Crv.SegT(a)->m_a; if (m < 2 || b < T[0] || b > T[m - 1]) return false; c = Crv.Span(2, m, T, b, 0); double tol = Crv.Zero * Math.Max(1, Math.Abs(b)); if (Math.Abs(T[c] - b) <= tol) return true; if (Math.Abs(T[c + 1] - b) <= tol) { c++; return true; } return false; }
    public static bool ON_LineCurve_IsShort(ON_LineCurve* a, double b, ON_Interval* c) => ON_Curve_IsShort((ON_Curve*)a, b, c);
    public static ON_LineCurve* ON_LineCurve_Duplicate(ON_LineCurve* a) => (ON_LineCurve*)ONClass.Duplicate(a);
    public static ON_LineCurve* ON_LineCurve_New(ON_3dPoint* a, ON_3dPoint* b) => Crv.NewLine(&a->x, &b->x, 3);
    public static ON_LineCurve* ON_LineCurve_New(ON_2dPoint* a, ON_2dPoint* b) => Crv.NewLine(&a->x, &b->x, 2);
    public static ON_ArcCurve* ON_ArcCurve_New(ON_ArcCurve* a) { ON_Arc_New(&((ON_ArcCurve*)ONClass.Init(a, "ON_ArcCurve"))->m_arc); a->m_t = a->m_arc.m_angle; a->m_dim = 3; return a; }
    public static ON_PolylineCurve* ON_PolylineCurve_New(ON_PolylineCurve* a) { ((ON_PolylineCurve*)ONClass.Init(a, "ON_PolylineCurve"))->m_dim = 3; return a; }
    public static ON_PolyCurve* ON_PolyCurve_New() => (ON_PolyCurve*)Crv.New("ON_PolyCurve", 48);
    /// <summary>
    /// Returns the structure with its fields left as they are. The openNURBS default constructor
    /// sets the dimension, order and CV fields to zero.
    /// </summary>
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a) => a;
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, ON_4dPointArray* b) { if (b->m_count >= 2 && Bez.Create(a, 3, true, b->m_count)) for (int i = 0; i < b->m_count; i++) Bez.Set(a, i, &b->m_a[i].x, 1); return a; }
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, ON_3dPointArray* b) { if (b->m_count >= 2 && Bez.Create(a, 3, false, b->m_count)) for (int i = 0; i < b->m_count; i++) Bez.Set(a, i, &b->m_a[i].x, 0); return a; }
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, ON_2dPointArray* b) { if (b->m_count >= 2 && Bez.Create(a, 2, false, b->m_count)) for (int i = 0; i < b->m_count; i++) { double* h = stackalloc double[3]; h[0] = b->m_a[i].x; h[1] = b->m_a[i].y; h[2] = 0; Bez.Set(a, i, h, 0); } return a; }
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, ON_PolynomialCurve* b) { ON_BezierCurve_NEW(a); Poly.ToBezier(b, a); return a; }
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, ON_BezierCurve* b) { Bez.Assign(a, b); return a; }
    public static ON_BezierCurve* ON_BezierCurve_NEW(ON_BezierCurve* a, int b, int c, int d) { Bez.Create(a, b, c != 0, d); return a; }
    public static void ON_BezierCurve_DELETE(ON_BezierCurve* a) => Bez.Destroy(a);
    public static bool ON_BezierCurve_IsValid(ON_BezierCurve* a) => a->m_dim > 0 && a->m_order >= 2 && Bez.CV(a) != null;
    public static void ON_BezierCurve_Dump(ON_BezierCurve* a, ON_TextLog* b) { TextLog.Print(b, $"ON_BezierCurve dim = {a->m_dim} is_rat = {a->m_is_rat}\n        order = {a->m_order} \n"); for (int i = 0; i < a->m_order; i++) { TextLog.Print(b, $"CV[{i}] = "); TextLog.PrintPoint(b, Bez.CV(a, i), a->m_cv_stride); TextLog.Print(b, "\n"); } }
    public static int ON_BezierCurve_Dimension(ON_BezierCurve* a) => a->m_dim;
    public static bool ON_BezierCurve_New_Create(ON_BezierCurve* a, int b, int c, int d) => Bez.Create(a, b, c != 0, d);
    public static void ON_BezierCurve_Destroy(ON_BezierCurve* a) => Bez.Destroy(a);
    public static void ON_BezierCurve_EmergencyDestroy(ON_BezierCurve* a) { *(int*)((byte*)a + 16) = 0; Bez.Destroy(a); }
    public static bool ON_BezierCurve_Loft(ON_BezierCurve* a, ON_3dPointArray* b) => Bez.Loft(a, b);
    public static bool ON_BezierCurve_GetBoundingBox(ON_BezierCurve* a, ON_BoundingBox* b, int c) { double* m = stackalloc double[6]; if (!Crv.CVBox(Bez.CV(a), a->m_order, a->m_cv_stride, a->m_dim, a->m_is_rat != 0, m, m + 3)) return false; bool g = c != 0 && b->m_min.x <= b->m_max.x; for (int i = 0; i < 3; i++) { (&b->m_min.x)[i] = g ? Math.Min((&b->m_min.x)[i], m[i]) : m[i]; (&b->m_max.x)[i] = g ? Math.Max((&b->m_max.x)[i], m[i + 3]) : m[i + 3]; } return true; }
    /// <summary>
    /// The result is the box of the transformed control points. It can be larger than the curve
    /// itself. openNURBS GetTightBoundingBox bounds the curve, not its control hull.
    /// </summary>
    public static bool ON_BezierCurve_GetTightBoundingBox(ON_BezierCurve* a, ON_BoundingBox* b, int c, ON_Xform* d) { if (d == null) return ON_BezierCurve_GetBoundingBox(a, b, c); var t = Bez.New(); Bez.Assign(t, a); bool rc = ON_BezierCurve_Transform(t, d) && ON_BezierCurve_GetBoundingBox(t, b, c); Bez.Destroy(t); NativeHeap.Delete(t); return rc; }
    public static bool ON_BezierCurve_Transform(ON_BezierCurve* a, ON_Xform* b) => Crv.TransformCVs(Bez.CV(a), a->m_order, a->m_cv_stride, a->m_dim, a->m_is_rat != 0, b->m_xform);
    public static bool ON_BezierCurve_Morph(ON_BezierCurve* a, ON_SpaceMorph* b) { ON_4dPoint h; for (int i = 0; i < a->m_order; i++) { ON_BezierCurve_GetCV(a, i, &h); OnNative.ON_SpaceMorph_MorphPoint(b, &h, &h); if (!ON_BezierCurve_SetCV(a, i, &h)) return false; } return a->m_order > 0; }
    public static bool ON_BezierCurve_Rotate(ON_BezierCurve* a, double b, ON_3dVector* c, ON_3dPoint* d) => ON_BezierCurve_Rotate(a, Math.Sin(b), Math.Cos(b), c, d);
    public static bool ON_BezierCurve_Rotate(ON_BezierCurve* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_BezierCurve_Transform(a, &x); }
    public static bool ON_BezierCurve_Translate(ON_BezierCurve* a, ON_3dVector* b) { ON_Xform x; x.m_xform[0] = x.m_xform[5] = x.m_xform[10] = x.m_xform[15] = 1; x.m_xform[3] = b->x; x.m_xform[7] = b->y; x.m_xform[11] = b->z; return ON_BezierCurve_Transform(a, &x); }
    public static bool ON_BezierCurve_Scale(ON_BezierCurve* a, double b) { ON_Xform x; x.m_xform[0] = x.m_xform[5] = x.m_xform[10] = b; x.m_xform[15] = 1; return ON_BezierCurve_Transform(a, &x); }
    public static bool ON_BezierCurve_Reverse(ON_BezierCurve* a) { for (int i = 0, j = a->m_order - 1; i < j; i++, j--) for (int d = 0; d < a->m_cv_stride; d++) { double x = Bez.CV(a, i)[d]; Bez.CV(a, i)[d] = Bez.CV(a, j)[d]; Bez.CV(a, j)[d] = x; } return a->m_order >= 2; }
    public static bool ON_BezierCurve_EvPoint(ON_BezierCurve* a, double b, ON_3dPoint* c) { double* v = stackalloc double[3]; if (!Bez.Ev(a, b, 0, v)) return false; VG.R(&c->x) = VG.R(v); return true; }
    public static bool ON_BezierCurve_Ev1Der(ON_BezierCurve* a, double b, ON_3dPoint* c, ON_3dVector* d) { double* v = stackalloc double[6]; if (!Bez.Ev(a, b, 1, v)) return false; VG.R(&c->x) = VG.R(v); VG.R(&d->x) = VG.R(v + 3); return true; }
    public static bool ON_BezierCurve_Ev2Der(ON_BezierCurve* a, double b, ON_3dPoint* c, ON_3dVector* d, ON_3dVector* e) { double* v = stackalloc double[9]; if (!Bez.Ev(a, b, 2, v)) return false; VG.R(&c->x) = VG.R(v); VG.R(&d->x) = VG.R(v + 3); VG.R(&e->x) = VG.R(v + 6); return true; }
    public static bool ON_BezierCurve_EvTangent(ON_BezierCurve* a, double b, ON_3dPoint* c, ON_3dVector* d) { double* v = stackalloc double[9]; if (!Bez.Ev(a, b, 2, v)) return false; VG.R(&c->x) = VG.R(v); VG.R(&d->x) = Crv.Tangent(VG.R(v + 3), VG.R(v + 6)); return true; }
    public static bool ON_BezierCurve_EvCurvature(ON_BezierCurve* a, double b, ON_3dPoint* c, ON_3dVector* d, ON_3dVector* e) { double* v = stackalloc double[9]; if (!Bez.Ev(a, b, 2, v)) return false; VG.R(&c->x) = VG.R(v); VG.R(&d->x) = Crv.Tangent(VG.R(v + 3), VG.R(v + 6)); VG.R(&e->x) = Crv.Curvature(VG.R(v + 3), VG.R(v + 6)); return true; }
    public static bool ON_BezierCurve_GetNurbForm(ON_BezierCurve* a, ON_NurbsCurve* b) => a->m_order >= 2 && Bez.ToNurbs(a, b)->m_order == a->m_order;
    public static bool ON_BezierCurve_IsRational(ON_BezierCurve* a) => a->m_is_rat != 0;
    public static int ON_BezierCurve_CVSize(ON_BezierCurve* a) => a->m_dim > 0 ? a->m_dim + a->m_is_rat : 0;
    public static int ON_BezierCurve_CVCount(ON_BezierCurve* a) => a->m_order;
    public static int ON_BezierCurve_Order(ON_BezierCurve* a) => a->m_order;
    public static int ON_BezierCurve_Degree(ON_BezierCurve* a) => a->m_order > 1 ? a->m_order - 1 : 0;
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_BezierCurve_CVStyle(ON_BezierCurve* a) => a->m_is_rat != 0 ? MIROZO.OpenNURBS.OnEnumerations.point_style.homogeneous_rational : MIROZO.OpenNURBS.OnEnumerations.point_style.not_rational;
    public static double ON_BezierCurve_Weight(ON_BezierCurve* a, int b) => a->m_is_rat != 0 && b >= 0 && b < a->m_order ? Bez.CV(a, b)[a->m_dim] : 1;
    public static bool ON_BezierCurve_SetWeight(ON_BezierCurve* a, int b, double c) => Bez.Via(a, n => OnNative.ON_NurbsCurve_SetWeight((ON_NurbsCurve*)n, b, c) != 0);
    public static bool ON_BezierCurve_SetCV(ON_BezierCurve* a, int b, ON_4dPoint* c) => b >= 0 && b < a->m_order && Bez.Set(a, b, &c->x, 1);
    public static bool ON_BezierCurve_SetCV(ON_BezierCurve* a, int b, ON_3dPoint* c) => b >= 0 && b < a->m_order && Bez.Set(a, b, &c->x, 0);
    public static bool ON_BezierCurve_GetCV(ON_BezierCurve* a, int b, ON_4dPoint* c) => b >= 0 && b < a->m_order && Crv.GetCV(Bez.CV(a, b), a->m_dim, a->m_is_rat != 0, &c->x, 4);
    public static bool ON_BezierCurve_GetCV(ON_BezierCurve* a, int b, ON_3dPoint* c) { ON_4dPoint h; if (!ON_BezierCurve_GetCV(a, b, &h) || h.w == 0) return false; c->x = h.x / h.w; c->y = h.y / h.w; c->z = h.z / h.w; return true; }
    public static bool ON_BezierCurve_ZeroCVs(ON_BezierCurve* a) { for (int i = 0; i < a->m_order; i++) for (int d = 0; d < a->m_cv_stride; d++) Bez.CV(a, i)[d] = d == a->m_dim ? 1 : 0; return a->m_order > 0; }
    public static bool ON_BezierCurve_MakeRational(ON_BezierCurve* a) => Bez.Via(a, n => Crv.MakeRational((ON_NurbsCurve*)n, true));
    public static bool ON_BezierCurve_MakeNonRational(ON_BezierCurve* a) => Bez.Via(a, n => Crv.MakeRational((ON_NurbsCurve*)n, false));
    public static bool ON_BezierCurve_IncreaseDegree(ON_BezierCurve* a, int b) => Bez.Via(a, n => Crv.IncreaseDegree((ON_NurbsCurve*)n, b));
    public static bool ON_BezierCurve_ChangeDimension(ON_BezierCurve* a, int b) { if (b < 1) return false; if (b == a->m_dim) return true; var t = Bez.New(); Bez.Create(t, b, a->m_is_rat != 0, a->m_order); for (int i = 0; i < a->m_order; i++) { for (int d = 0; d < Math.Min(b, a->m_dim); d++) Bez.CV(t, i)[d] = Bez.CV(a, i)[d]; if (a->m_is_rat != 0) Bez.CV(t, i)[b] = Bez.CV(a, i)[a->m_dim]; } Bez.Assign(a, t); Bez.Destroy(t); NativeHeap.Delete(t); return true; }
    public static bool ON_BezierCurve_ReserveCVCapacity(ON_BezierCurve* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 16, ref a->m_cv_capacity, b);
    public static bool ON_BezierCurve_Trim(ON_BezierCurve* a, ON_Interval* b) => b->m_t[0] < b->m_t[1] && Bez.Via(a, n => Crv.TrimNurbs((void*)n, 0, b->m_t[0], b->m_t[1]) && Crv.SetNurbsDomain((void*)n, 0, 0, 1));
    public static bool ON_BezierCurve_Split(ON_BezierCurve* a, double b, ON_BezierCurve* c, ON_BezierCurve* d) { if (!(b > 0 && b < 1) || c == null || d == null) return false; ON_Interval l, r; l.m_t[0] = 0; l.m_t[1] = b; r.m_t[0] = b; r.m_t[1] = 1; Bez.Assign(c, a); Bez.Assign(d, a); return ON_BezierCurve_Trim(c, &l) && ON_BezierCurve_Trim(d, &r); }
    public static double ON_BezierCurve_ControlPolygonLength(ON_BezierCurve* a) { double L = 0; ON_3dPoint p, q; for (int i = 1; i < a->m_order; i++) { ON_BezierCurve_GetCV(a, i - 1, &p); ON_BezierCurve_GetCV(a, i, &q); L += (VG.R(&q.x) - VG.R(&p.x)).L; } return L; }
    public static bool ON_BezierCurve_Reparameterize(ON_BezierCurve* a, double b) { if (!(b > 0) || !ON_BezierCurve_MakeRational(a)) return false; double f = 1; for (int i = 0; i < a->m_order; i++, f *= b) for (int d = 0; d < a->m_cv_stride; d++) Bez.CV(a, i)[d] *= f; return true; }
    public static bool ON_BezierCurve_ScaleConrolPoints(ON_BezierCurve* a, int b, double c) { if (b < 0 || b >= a->m_order || c == 0 || !ON_BezierCurve_MakeRational(a)) return false; double s = c / Bez.CV(a, b)[a->m_dim]; for (int i = 0; i < a->m_order; i++) for (int d = 0; d < a->m_cv_stride; d++) Bez.CV(a, i)[d] *= s; return true; }
    public static bool ON_BezierCurve_ChangeWeights(ON_BezierCurve* a, int b, double c, int d, double e) { if (b == d || c <= 0 || e <= 0 || !ON_BezierCurve_MakeRational(a)) return false; double w0 = Bez.CV(a, b)[a->m_dim], w1 = Bez.CV(a, d)[a->m_dim]; double r = Math.Pow((e / w1) / (c / w0), 1.0 / (d - b)); if (!ON_BezierCurve_Reparameterize(a, r)) return false; return ON_BezierCurve_ScaleConrolPoints(a, b, c); }
    public static int ON_BezierCurve_IntersectSelf1(ON_BezierCurve* a, NativeXEventArray* b, double c) { var n = Bez.ToNurbs(a, Crv.NewNurbs()); int r = XEvents.CurveSelf(n, b, c, null); ONClass.Delete(n); return r; }
    public static int ON_BezierCurve_IntersectCurve(ON_BezierCurve* a, ON_BezierCurve* b, NativeXEventArray* c, double d, double e, ON_Interval* f, ON_Interval* g) { var n = Bez.ToNurbs(a, Crv.NewNurbs()); var m = Bez.ToNurbs(b, Crv.NewNurbs()); int r = XEvents.CurveCurve(n, m, c, d, e, f, g); ONClass.Delete(n); ONClass.Delete(m); return r; }
    public static int ON_BezierCurve_IntersectSurface1(ON_BezierCurve* a, ON_BezierSurface* b, NativeXEventArray* c, double d, double e, ON_Interval* f, ON_Interval* g, ON_Interval* h) { var n = Bez.ToNurbs(a, Crv.NewNurbs()); var s = BezS.ToNurbs(b, Srf.NewNurbs()); int r = XEvents.CurveSurface(n, s, c, d, e, f, g, h); ONClass.Delete(n); ONClass.Delete(s); return r; }
    public static void ON_BezierCurve_BoundingBox(ON_BezierCurve* a, ON_BoundingBox* b) { b->m_min.x = 1; b->m_max.x = -1; ON_BezierCurve_GetBoundingBox(a, b, 0); }
    public static void ON_BezierCurve_Domain(ON_BezierCurve* a, ON_Interval* b) { b->m_t[0] = 0; b->m_t[1] = 1; }
    public static void ON_BezierCurve_PointAt(ON_BezierCurve* a, double b, ON_3dPoint* c) => ON_BezierCurve_EvPoint(a, b, c);
    public static void ON_BezierCurve_DerivativeAt(ON_BezierCurve* a, double b, ON_3dVector* c) { ON_3dPoint p; ON_BezierCurve_Ev1Der(a, b, &p, c); }
    public static void ON_BezierCurve_TangentAt(ON_BezierCurve* a, double b, ON_3dVector* c) { ON_3dPoint p; ON_BezierCurve_EvTangent(a, b, &p, c); }
    public static void ON_BezierCurve_CurvatureAt(ON_BezierCurve* a, double b, ON_3dVector* c) { ON_3dPoint p; ON_3dVector t; ON_BezierCurve_EvCurvature(a, b, &p, &t, c); }
    public static bool ON_BezierCurve_GetClosestPoint(ON_BezierCurve* a, ON_3dPoint* b, ref double c) => ON_BezierCurve_GetClosestPoint(a, b, ref c, 0, null);
    public static bool ON_BezierCurve_GetClosestPoint(ON_BezierCurve* a, ON_3dPoint* b, ref double c, double d) => ON_BezierCurve_GetClosestPoint(a, b, ref c, d, null);
    public static bool ON_BezierCurve_GetClosestPoint(ON_BezierCurve* a, ON_3dPoint* b, ref double c, double d, ON_Interval* e) { var n = Bez.ToNurbs(a, Crv.NewNurbs()); bool rc = Crv.ClosestPoint(n, VG.R(&b->x), out double t, d, e != null ? e->m_t[0] : 0, e != null ? e->m_t[1] : 1); if (rc) c = t; ONClass.Delete(n); return rc; }
    /// <summary>
    /// The seed parameter c is ignored: this runs the same global sampled search as
    /// GetClosestPoint. openNURBS GetLocalClosestPoint searches locally from the seed.
    /// </summary>
    public static bool ON_BezierCurve_GetLocalClosestPoint(ON_BezierCurve* a, ON_3dPoint* b, double c, ref double d) => ON_BezierCurve_GetClosestPoint(a, b, ref d, 0, null);
    public static bool ON_BezierCurve_GetLocalClosestPoint(ON_BezierCurve* a, ON_3dPoint* b, double c, ref double d, ON_Interval* e) => ON_BezierCurve_GetClosestPoint(a, b, ref d, 0, e);
    /// <summary>
    /// The seeds only choose among global intersection events. The event nearest to the seeds wins,
    /// with distance measured as the sum of parameter differences. openNURBS instead refines
    /// locally from the seeds.
    /// </summary>
    public static bool ON_BezierCurve_GetLocalCurveIntersection(ON_BezierCurve* a, ON_BezierCurve* b, double c, double d, ref double e, ref double f) => ON_BezierCurve_GetLocalCurveIntersection(a, b, c, d, ref e, ref f, null, null);
    public static bool ON_BezierCurve_GetLocalCurveIntersection(ON_BezierCurve* a, ON_BezierCurve* b, double c, double d, ref double e, ref double f, ON_Interval* g) => ON_BezierCurve_GetLocalCurveIntersection(a, b, c, d, ref e, ref f, g, null);
    public static bool ON_BezierCurve_GetLocalCurveIntersection(ON_BezierCurve* a, ON_BezierCurve* b, double c, double d, ref double e, ref double f, ON_Interval* g, ON_Interval* h) { NativeXEventArray x = default; int n = ON_BezierCurve_IntersectCurve(a, b, &x, 0, 0, g, h); double best = double.MaxValue; for (int i = 0; i < n; i++) { var ev = (ON_X_EVENT*)NativeArray.At(&x, 256, i); double q = Math.Abs(ev->m_a[0] - c) + Math.Abs(ev->m_b[0] - d); if (q < best) { best = q; e = ev->m_a[0]; f = ev->m_b[0]; } } NativeArray.Destroy(&x); return n > 0; }
    public static bool ON_BezierCurve_GetLocalSurfaceIntersection(ON_BezierCurve* a, ON_BezierSurface* b, double c, double d, double e, ref double f, ref double g, ref double h) => ON_BezierCurve_GetLocalSurfaceIntersection(a, b, c, d, e, ref f, ref g, ref h, null, null, null);
    public static bool ON_BezierCurve_GetLocalSurfaceIntersection(ON_BezierCurve* a, ON_BezierSurface* b, double c, double d, double e, ref double f, ref double g, ref double h, ON_Interval* i) => ON_BezierCurve_GetLocalSurfaceIntersection(a, b, c, d, e, ref f, ref g, ref h, i, null, null);
    public static bool ON_BezierCurve_GetLocalSurfaceIntersection(ON_BezierCurve* a, ON_BezierSurface* b, double c, double d, double e, ref double f, ref double g, ref double h, ON_Interval* i, ON_Interval* j) => ON_BezierCurve_GetLocalSurfaceIntersection(a, b, c, d, e, ref f, ref g, ref h, i, j, null);
    /// <summary>
    /// As for curves, the seeds c, d and e only pick the nearest event from a full curve-surface
    /// intersection run with zero tolerances. No local solve starts from them.
    /// </summary>
    public static bool ON_BezierCurve_GetLocalSurfaceIntersection(ON_BezierCurve* a, ON_BezierSurface* b, double c, double d, double e, ref double f, ref double g, ref double h, ON_Interval* i, ON_Interval* j, ON_Interval* k) { NativeXEventArray x = default; int n = ON_BezierCurve_IntersectSurface1(a, b, &x, 0, 0, i, j, k); double best = double.MaxValue; for (int m = 0; m < n; m++) { var ev = (ON_X_EVENT*)NativeArray.At(&x, 256, m); double q = Math.Abs(ev->m_a[0] - c) + Math.Abs(ev->m_b[0] - d) + Math.Abs(ev->m_b[1] - e); if (q < best) { best = q; f = ev->m_a[0]; g = ev->m_b[0]; h = ev->m_b[1]; } } NativeArray.Destroy(&x); return n > 0; }
    public static ON_NurbsCurve* ON_NurbsCurve_New() => Crv.NewNurbs();
    public static ON_NurbsCurve* ON_NurbsCurve_New(ON_BezierCurve* a) => Bez.ToNurbs(a, Crv.NewNurbs());
    public static ON_NurbsCurve* ON_NurbsCurve_New(ON_NurbsCurve* a) { var c = Crv.NewNurbs(); Crv.Assign(c, a); return c; }
    public static ON_NurbsCurve* ON_NurbsCurve_New(int a, int b, int c, int d) => Crv.NewNurbs(a, b != 0, c, d);
    public static bool ON_NurbsCurve_IsDuplicate(ON_NurbsCurve* a, ON_NurbsCurve* b, bool c, double d) { if (a->m_dim != b->m_dim || a->m_is_rat != b->m_is_rat || a->m_order != b->m_order || a->m_cv_count != b->m_cv_count) return false; for (int i = 0; i < Crv.KnotCount(a); i++) if (!c && Math.Abs(Crv.Knot(a)[i] - Crv.Knot(b)[i]) > d) return false; for (int i = 0; i < a->m_cv_count * a->m_cv_stride; i++) if (Math.Abs(Crv.CV(a)[i] - Crv.CV(b)[i]) > d) return false; return true; }
    public static void ON_NurbsCurve_Initialize(ON_NurbsCurve* a) { Crv.Init(); ONClass.Init(a, "ON_NurbsCurve"); for (int i = 16; i < 52; i++) ((byte*)a)[i] = 0; }
    public static bool ON_NurbsCurve_Create(ON_NurbsCurve* a, int b, int c, int d, int e) => Crv.Create(a, b, c != 0, d, e);
    public static void ON_NurbsCurve_Destroy(ON_NurbsCurve* a) => Crv.Destroy(a);
    public static void ON_NurbsCurve_EmergencyDestroy(ON_NurbsCurve* a) { *(int*)((byte*)a + 36) = *(int*)((byte*)a + 48) = 0; Crv.Destroy(a); }
    public static void ON_NurbsCurve_set_m_boundary(ON_NurbsCurve* a, ON_BezierCurve* b) => Bez.ToNurbs(b, a);
    public static void ON_NurbsCurve_set_m_boundary(ON_NurbsCurve* a, ON_NurbsCurve* b) => Crv.Assign(a, b);
    public static bool ON_NurbsCurve_RemoveShortSegments(ON_NurbsCurve* a, double b, bool c) => false;
    public static bool ON_NurbsCurve_RepairBadKnots(ON_NurbsCurve* a, int b, bool c) => ON_NurbsCurve_RepairBadKnots(a, (double)b, c);
    public static bool ON_NurbsCurve_RepairBadKnots(ON_NurbsCurve* a, double b, bool c) { double* k = Crv.Knot(a); bool bad = false; for (int i = 1; i < Crv.KnotCount(a); i++) if (k[i] < k[i - 1]) { bad = true; if (c) k[i] = k[i - 1]; } return bad && c; }
    public static bool ON_NurbsCurve_IsRational(ON_NurbsCurve* a) => a->m_is_rat != 0;
    public static int ON_NurbsCurve_CVSize(ON_NurbsCurve* a) => a->m_dim > 0 ? a->m_dim + a->m_is_rat : 0;
    public static int ON_NurbsCurve_Order(ON_NurbsCurve* a) => a->m_order;
    public static int ON_NurbsCurve_CVCount(ON_NurbsCurve* a) => a->m_cv_count;
    public static int ON_NurbsCurve_KnotCount(ON_NurbsCurve* a) => a->m_order < 2 ? 0 : Crv.KnotCount(a);
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_NurbsCurve_CVStyle(ON_NurbsCurve* a) => a->m_is_rat != 0 ? MIROZO.OpenNURBS.OnEnumerations.point_style.homogeneous_rational : MIROZO.OpenNURBS.OnEnumerations.point_style.not_rational;
    public static double ON_NurbsCurve_Weight(ON_NurbsCurve* a, int b) => a->m_is_rat != 0 && b >= 0 && b < a->m_cv_count ? Crv.CV(a, b)[a->m_dim] : 1;
    /// <summary>
    /// On a non-rational curve this converts the curve to rational and rescales the homogeneous
    /// coordinates, so the euclidean point stays where it was. openNURBS SetWeight fails on a
    /// non-rational curve unless the weight is 1. On a rational curve it writes only the weight
    /// coordinate, which moves the point.
    /// </summary>
    public static int ON_NurbsCurve_SetWeight(ON_NurbsCurve* a, int b, double c) { if (b < 0 || b >= a->m_cv_count) return 0; if (a->m_is_rat == 0) { if (c == 1) return 1; Crv.MakeRational(a, true); } double* P = Crv.CV(a, b); double w = P[a->m_dim]; for (int d = 0; d < a->m_dim; d++) P[d] *= c / w; P[a->m_dim] = c; return 1; }
    public static int ON_NurbsCurve_SetCV(ON_NurbsCurve* a, int b, ON_4dPoint* c) => b >= 0 && b < a->m_cv_count && Crv.SetCV(&c->x, 4, Crv.CV(a, b), a->m_dim, a->m_is_rat != 0) ? 1 : 0;
    public static int ON_NurbsCurve_SetCV(ON_NurbsCurve* a, int b, ON_3dPoint* c) => b >= 0 && b < a->m_cv_count && Crv.SetCV(&c->x, 3, Crv.CV(a, b), a->m_dim, a->m_is_rat != 0) ? 1 : 0;
    public static int ON_NurbsCurve_GetCV(ON_NurbsCurve* a, int b, ON_4dPoint* c) { if (b < 0 || b >= a->m_cv_count) return 0; Crv.GetCV(a, b, &c->x); return 1; }
    public static int ON_NurbsCurve_GetCV(ON_NurbsCurve* a, int b, ON_3dPoint* c) { if (b < 0 || b >= a->m_cv_count) return 0; double* h = stackalloc double[4]; Crv.GetCV(a, b, h); if (h[3] == 0) return 0; c->x = h[0] / h[3]; c->y = h[1] / h[3]; c->z = h[2] / h[3]; return 1; }
    public static bool ON_NurbsCurve_GetCV(ON_NurbsCurve* a, int b, MIROZO.OpenNURBS.OnEnumerations.point_style c, ref double[] d) { if (b < 0 || b >= a->m_cv_count) return false; double* P = Crv.CV(a, b); bool eu = c == MIROZO.OpenNURBS.OnEnumerations.point_style.euclidean_rational && a->m_is_rat != 0; int n = c == MIROZO.OpenNURBS.OnEnumerations.point_style.not_rational ? a->m_dim : a->m_cv_stride; d = new double[n]; for (int i = 0; i < n; i++) d[i] = eu && i < a->m_dim ? P[i] / P[a->m_dim] : P[i]; return true; }
    public static bool ON_NurbsCurve_SetKnot(ON_NurbsCurve* a, int b, double c) { if (b < 0 || b >= Crv.KnotCount(a)) return false; Crv.Knot(a)[b] = c; return true; }
    public static double ON_NurbsCurve_Knot(ON_NurbsCurve* a, int b) => b >= 0 && b < Crv.KnotCount(a) ? Crv.Knot(a)[b] : 0;
    public static int ON_NurbsCurve_KnotMultiplicity(ON_NurbsCurve* a, int b) { int m = 0; for (int i = b; i < Crv.KnotCount(a) && Crv.Knot(a)[i] == Crv.Knot(a)[b]; i++) m++; return m; }
    public static bool ON_NurbsCurve_MakeClampedUniformKnotVector(ON_NurbsCurve* a, int b) => Crv.ClampedUniform(a, b);
    public static bool ON_NurbsCurve_MakeClampedUniformKnotVector(ON_NurbsCurve* a, double b) => Crv.ClampedUniform(a, b);
    public static bool ON_NurbsCurve_MakePeriodicUniformKnotVector(ON_NurbsCurve* a, int b) => Crv.PeriodicUniform(a, b);
    public static bool ON_NurbsCurve_MakePeriodicUniformKnotVector(ON_NurbsCurve* a, double b) => Crv.PeriodicUniform(a, b);
    public static bool ON_NurbsCurve_IsClamped(ON_NurbsCurve* a, int b) { double* k = Crv.Knot(a); int o = a->m_order, K = Crv.KnotCount(a); if (o < 2) return false; bool s = k[0] == k[o - 2], e = k[K - 1] == k[K - o + 1]; return b == 0 ? s : b == 1 ? e : s && e; }
    public static double ON_NurbsCurve_SuperfluousKnot(ON_NurbsCurve* a, int b) { double* k = Crv.Knot(a); int o = a->m_order, K = Crv.KnotCount(a); return o <= 2 ? (b == 0 ? k[0] : k[K - 1]) : b == 0 ? (k[0] == k[o - 2] ? k[0] : 2 * k[0] - k[1]) : (k[K - 1] == k[K - o + 1] ? k[K - 1] : 2 * k[K - 1] - k[K - 2]); }
    public static double ON_NurbsCurve_GrevilleAbcissa(ON_NurbsCurve* a, int b) => Crv.Greville(Crv.Knot(a), a->m_order, b);
    public static bool ON_NurbsCurve_ZeroCVs(ON_NurbsCurve* a) { for (int i = 0; i < a->m_cv_count; i++) for (int d = 0; d < a->m_cv_stride; d++) Crv.CV(a, i)[d] = d == a->m_dim ? 1 : 0; return a->m_cv_count > 0; }
    /// <summary>
    /// The end argument b is ignored: both ends are always clamped, by trimming to the full domain.
    /// openNURBS ClampEnd clamps only the start (0), only the end (1) or both (2).
    /// </summary>
    public static bool ON_NurbsCurve_ClampEnd(ON_NurbsCurve* a, int b) => a->m_order >= 2 && Crv.TrimNurbs(a, 0, Crv.Knot(a)[a->m_order - 2], Crv.Knot(a)[a->m_cv_count - 1]);
    public static bool ON_NurbsCurve_InsertKnot(ON_NurbsCurve* a, double b, int c) => a->m_order >= 2 && b > Crv.Knot(a)[a->m_order - 2] && b < Crv.Knot(a)[a->m_cv_count - 1] && Crv.InsertKnot(a, b, c);
    public static bool ON_NurbsCurve_MakeRational(ON_NurbsCurve* a) => Crv.MakeRational(a, true);
    public static bool ON_NurbsCurve_MakeNonRational(ON_NurbsCurve* a) => Crv.MakeRational(a, false);
    public static bool ON_NurbsCurve_IncreaseDegree(ON_NurbsCurve* a, int b) => Crv.IncreaseDegree(a, b);
    public static bool ON_NurbsCurve_Append(ON_NurbsCurve* a, ON_NurbsCurve* b) => Crv.Append(a, b);
    public static bool ON_NurbsCurve_ReserveCVCapacity(ON_NurbsCurve* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 48, ref a->m_cv_capacity, b);
    public static bool ON_NurbsCurve_ReserveKnotCapacity(ON_NurbsCurve* a, int b) => b <= a->m_knot_capacity || Crv.Grow(a, 36, ref a->m_knot_capacity, b);
    public static double ON_NurbsCurve_ControlPolygonLength(ON_NurbsCurve* a) { double L = 0; double* h = stackalloc double[4]; double* g = stackalloc double[4]; for (int i = 1; i < a->m_cv_count; i++) { Crv.GetCV(a, i - 1, h); Crv.GetCV(a, i, g); L += (VG.R(g) * (1 / g[3]) - VG.R(h) * (1 / h[3])).L; } return L; }
    public static bool ON_NurbsCurve_ConvertSpanToBezier(ON_NurbsCurve* a, int b, ON_BezierCurve* c) { double[] s = Crv.SpanVector(a); if (b < 0 || b >= s.Length - 1) return false; var t = Crv.NewNurbs(); Crv.Assign(t, a); bool rc = Crv.TrimNurbs(t, 0, s[b], s[b + 1]) && Bez.FromNurbs(c, t); ONClass.Delete(t); return rc; }
    public static bool ON_NurbsCurve_HasBezierSpans(ON_NurbsCurve* a) { double* k = Crv.Knot(a); int o = a->m_order; for (int i = o - 2; i < a->m_cv_count - 1; i++) if (k[i] < k[i + 1] && ON_NurbsCurve_KnotMultiplicity(a, i + 1) < o - 1 && i + 1 < a->m_cv_count - 1) return false; return ON_NurbsCurve_IsClamped(a, 2); }
    /// <summary>
    /// The flag b is ignored, so end weights are left as they are. In openNURBS,
    /// MakePiecewiseBezier(true) also reparameterizes so both end weights become 1.
    /// </summary>
    public static bool ON_NurbsCurve_MakePiecewiseBezier(ON_NurbsCurve* a, bool b) { if (a->m_order < 2 || !ON_NurbsCurve_ClampEnd(a, 2)) return false; for (int i = a->m_order - 1; i < a->m_cv_count - 1; i++) Crv.InsertKnot(a, Crv.Knot(a)[i], a->m_order - 1); return true; }
    public static bool ON_NurbsCurve_ChangeEndWeights(ON_NurbsCurve* a, double b, double c) { if (!(b > 0 && c > 0) || !Crv.MakeRational(a, true)) return false; double s = b / ON_NurbsCurve_Weight(a, 0); for (int i = 0; i < a->m_cv_count * a->m_cv_stride; i++) Crv.CV(a)[i] *= s; return Crv.Reparameterize(a, Math.Pow(c / ON_NurbsCurve_Weight(a, a->m_cv_count - 1), 1.0 / (a->m_order - 1))); }
    public static bool ON_NurbsCurve_Reparameterize(ON_NurbsCurve* a, double b) => Crv.Reparameterize(a, b);
    public static ON_NurbsCurve* ON_NurbsCurve_Duplicate(ON_NurbsCurve* a) => (ON_NurbsCurve*)ONClass.Duplicate(a);
    public static int ON_NurbsCurve_Dimension(ON_NurbsCurve* a) => ONClass.Dimension(a);
    public static bool ON_NurbsCurve_IsDeformable(ON_NurbsCurve* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_NurbsCurve_IsMorphable(ON_NurbsCurve* a) => ONClass.Test(a, "IsMorphable");
    public static bool ON_NurbsCurve_GetGrevilleAbcissae(ON_NurbsCurve* a, ref double[] b) { if (a->m_order < 2) return false; b = new double[a->m_cv_count]; for (int i = 0; i < b.Length; i++) b[i] = ON_NurbsCurve_GrevilleAbcissa(a, i); return true; }
    public static bool ON_ArcCurve_IsShort(ON_ArcCurve* a, double b, ON_Interval* c) => OnNative.ON_Curve_IsShort((ON_Curve*)a, b, c);
    public static bool ON_ArcCurve_IsCircle(ON_ArcCurve* a) => Math.Abs(Math.Abs(a->m_arc.m_angle.m_t[1] - a->m_arc.m_angle.m_t[0]) - 2 * Math.PI) <= Crv.Zero;
    public static double ON_ArcCurve_Radius(ON_ArcCurve* a) => a->m_arc.circle.radius;
    public static double ON_ArcCurve_AngleRadians(ON_ArcCurve* a) => a->m_arc.m_angle.m_t[1] - a->m_arc.m_angle.m_t[0];
    public static double ON_ArcCurve_AngleDegrees(ON_ArcCurve* a) => ON_ArcCurve_AngleRadians(a) * 180 / Math.PI;
    public static ON_ArcCurve* ON_ArcCurve_Duplicate(ON_ArcCurve* a) => (ON_ArcCurve*)ONClass.Duplicate(a);
    public static int ON_ArcCurve_Dimension(ON_ArcCurve* a) => ONClass.Dimension(a);
    public static bool ON_Curve_SetDomain(ON_Curve* a, ON_Interval* b) => Crv.SetDomain(a, b->m_t[0], b->m_t[1]);
    public static bool ON_Curve_IsClosable(ON_Curve* a, double b, double c, double d) { double L = Crv.Length(a, Crv.T0(a), Crv.T1(a)), g = (Crv.At(a, Crv.T0(a)) - Crv.At(a, Crv.T1(a))).L; return !Crv.IsClosed(a) && g <= b && L >= d * g && L > 0; }
    public static int ON_Curve_FrameAt(ON_Curve* a, double b, ON_Plane* c) { var r = new Vec[3]; if (!Crv.Ev3(a, b, 2, 0, r)) return 0; Vec x = Crv.Tangent(r[1], r[2]), k = Crv.Curvature(r[1], r[2]); if (x.L == 0) return 0; Vec y = k.L > 0 ? k.U : ((Math.Abs(x.z) < 0.9 ? new Vec(0, 0, 1) : new Vec(1, 0, 0)) ^ x).U; Vec z = (x ^ y); VG.R(&c->origin.x) = r[0]; VG.R(&c->xaxis.x) = x; VG.R(&c->yaxis.x) = y; VG.R(&c->zaxis.x) = z; c->plane_equation.x = z.x; c->plane_equation.y = z.y; c->plane_equation.z = z.z; c->plane_equation.d = -(z * r[0]); return 1; }
    public static int ON_Curve_EvPoint(ON_Curve* a, double b, ON_3dPoint* c, int d, int* e) { var r = new Vec[1]; if (!Crv.Ev3(a, b, 0, d, r)) return 0; VG.R(&c->x) = r[0]; return 1; }
    public static int ON_Curve_Ev1Der(ON_Curve* a, double b, ON_3dPoint* c, ON_3dVector* d, int e, int* f) { var r = new Vec[2]; if (!Crv.Ev3(a, b, 1, e, r)) return 0; VG.R(&c->x) = r[0]; VG.R(&d->x) = r[1]; return 1; }
    public static int ON_Curve_Ev2Der(ON_Curve* a, double b, ON_3dPoint* c, ON_3dVector* d, ON_3dVector* e, int f, int* g) { var r = new Vec[3]; if (!Crv.Ev3(a, b, 2, f, r)) return 0; VG.R(&c->x) = r[0]; VG.R(&d->x) = r[1]; VG.R(&e->x) = r[2]; return 1; }
    public static int ON_Curve_EvTangent(ON_Curve* a, double b, ON_3dPoint* c, ON_3dVector* d, int e, int* f) { var r = new Vec[3]; if (!Crv.Ev3(a, b, 2, e, r)) return 0; VG.R(&c->x) = r[0]; VG.R(&d->x) = Crv.Tangent(r[1], r[2]); return 1; }
    public static int ON_Curve_EvCurvature(ON_Curve* a, double b, ON_3dPoint* c, ON_3dVector* d, ON_3dVector* e, int f, int* g) { var r = new Vec[3]; if (!Crv.Ev3(a, b, 2, f, r)) return 0; VG.R(&c->x) = r[0]; VG.R(&d->x) = Crv.Tangent(r[1], r[2]); VG.R(&e->x) = Crv.Curvature(r[1], r[2]); return 1; }
    public static int ON_Curve_IntersectCurve(ON_Curve* a, ON_Curve* b, NativeIntersectionEvent* c, double d, double e, ON_Interval* f, ON_Interval* g) => b == null ? 0 : XEvents.CurveCurve(a, b, c, d, e, f, g);
    public static int ON_Curve_IntersectSurface(ON_Curve* a, ON_Surface* b, NativeIntersectionEvent* c, double d, double e, ON_Interval* f, ON_Interval* g, ON_Interval* h) => b == null ? 0 : XEvents.CurveSurface(a, b, c, d, e, f, g, h);
    public static bool ON_Curve_IsShort(ON_Curve* a, double b, ON_Interval* c) { double L = 0; return ON_Curve_GetLength(a, ref L, 1e-8, c) && L <= b; }
    public static bool ON_Curve_RemoveShortSegments(ON_Curve* a, double b, bool c) => ONClass.Cast(a, "ON_PolylineCurve") != null ? ON_PolylineCurve_RemoveShortSegments((ON_PolylineCurve*)a, b, c) : ONClass.Cast(a, "ON_PolyCurve") != null && ON_PolyCurve_RemoveShortSegments((ON_PolyCurve*)a, b, c);
    public static ON_NurbsCurve* ON_Curve_NurbsCurve(ON_Curve* a, ON_NurbsCurve* b, double c, ON_Interval* d) { var n = b != null ? b : Crv.NewNurbs(); if (ON_Curve_GetNurbForm(a, n, c, d) > 0) return n; if (b == null) ONClass.Delete(n); return null; }
    /// <summary>
    /// Empty body: nothing in this stub caches a curve tree. openNURBS DestroyCurveTree frees the
    /// curve's cached tree.
    /// </summary>
    public static void ON_Curve_DestroyCurveTree(ON_Curve* a) { }
    /// <summary>
    /// The tolerances g and h are not used. The length and moments always come from 5-point Gauss
    /// sums over 16 samples per span. openNURBS passes its relative and absolute tolerances to the
    /// integrator.
    /// </summary>
    public static bool ON_Curve_LengthMassProperties(ON_Curve* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, double g, double h) => Crv.LengthMass(a, b, c, d, e, f);
    public static bool ON_Curve_AreaMassProperties(ON_Curve* a, ON_3dPoint* b, ON_3dVector* c, ON_MassProperties* d, bool e, bool f, bool g, bool h, double i, double j) => Crv.AreaMass(a, b != null ? VG.R(&b->x) : new Vec(0, 0, 0), c != null ? VG.R(&c->x) : new Vec(0, 0, 0), d, e, f, g, h);
    public static ON_Curve* ON_Curve_Duplicate(ON_Curve* a) => (ON_Curve*)ONClass.Duplicate(a);
    public static ON_Curve* ON_Curve_DuplicateCurve(ON_Curve* a) => (ON_Curve*)ONClass.Duplicate(a);
    public static bool ON_Curve_GetDomain(ON_Curve* a, ref double b, ref double c) { double* d = stackalloc double[2]; Crv.Domain(a, d); b = d[0]; c = d[1]; return d[0] < d[1]; }
    public static void ON_Curve_Domain(ON_Curve* a, ON_Interval* b) => Crv.Domain(a, b->m_t);
    public static int ON_Curve_SpanCount(ON_Curve* a) => Crv.Spans(a, null);
    public static bool ON_Curve_GetSpanVector(ON_Curve* a, ref double[] b) { b = Crv.SpanVector(a); return b.Length > 1; }
    public static bool ON_Curve_GetSpanVectorIndex(ON_Curve* a, double b, int c, ref int d, ON_Interval* e) { double[] s = Crv.SpanVector(a); if (s.Length < 2 || b < s[0] || b > s[s.Length - 1]) return false; fixed (double* k = s) d = Crv.Span(2, s.Length, k, b, c) ; if (e != null) { e->m_t[0] = s[d]; e->m_t[1] = s[d + 1]; } return true; }
    public static int ON_Curve_Degree(ON_Curve* a) => Crv.Degree(a);
    public static bool ON_Curve_GetParameterTolerance(ON_Curve* a, double b, ref double c, ref double d) { double t0 = Crv.T0(a), t1 = Crv.T1(a); if (!(t0 < t1)) return false; double e = Crv.Zero * Math.Max(1, Math.Max(Math.Abs(t0), Math.Abs(t1))); c = b - e; d = b + e; return true; }
    public static bool ON_Curve_IsLinear(ON_Curve* a) => ON_Curve_IsLinear(a, Crv.Zero);
    public static bool ON_Curve_IsLinear(ON_Curve* a, double b) { Vec p = Crv.At(a, Crv.T0(a)), q = Crv.At(a, Crv.T1(a)), u = (q - p).U; if ((q - p).L <= b) return false; foreach (double t in Crv.Samples(a, 8)) { Vec w = Crv.At(a, t) - p; if ((w - u * (w * u)).L > b) return false; } return true; }
    public static int ON_Curve_IsPolyline(ON_Curve* a) => ON_Curve_IsPolyline(a, null, null);
    public static int ON_Curve_IsPolyline(ON_Curve* a, NativeArrayOn3dPoint* b) => ON_Curve_IsPolyline(a, b, null);
    public static int ON_Curve_IsPolyline(ON_Curve* a, NativeArrayOn3dPoint* b, NativeDoubleArray* c) { double[] s = Crv.SpanVector(a); if (Crv.Degree(a) != 1 && !ON_Curve_IsLinear(a)) return 0; if (Crv.Degree(a) != 1) s = new[] { s[0], s[s.Length - 1] }; if (b != null) NativeArray.Empty(b); if (c != null) NativeArray.Empty(c); foreach (double t in s) { Vec p = Crv.At(a, t); double tt = t; if (b != null) NativeArray.Append(b, 24, &p); if (c != null) NativeArray.Append(c, 8, &tt); } return s.Length; }
    public static bool ON_Curve_IsArc(ON_Curve* a) => ON_Curve_IsArc(a, null, null, Crv.Zero);
    public static bool ON_Curve_IsArc(ON_Curve* a, ON_Plane* b) => ON_Curve_IsArc(a, b, null, Crv.Zero);
    public static bool ON_Curve_IsArc(ON_Curve* a, ON_Plane* b, ON_Arc* c) => ON_Curve_IsArc(a, b, c, Crv.Zero);
    public static bool ON_Curve_IsArc(ON_Curve* a, ON_Plane* b, ON_Arc* c, double d) => Crv.IsArc(a, b, c, d);
    public static bool ON_Curve_IsEllipse(ON_Curve* a) => ON_Curve_IsEllipse(a, null, null, Crv.Zero);
    public static bool ON_Curve_IsEllipse(ON_Curve* a, ON_Plane* b) => ON_Curve_IsEllipse(a, b, null, Crv.Zero);
    public static bool ON_Curve_IsEllipse(ON_Curve* a, ON_Plane* b, ON_Ellipse* c) => ON_Curve_IsEllipse(a, b, c, Crv.Zero);
    public static bool ON_Curve_IsEllipse(ON_Curve* a, ON_Plane* b, ON_Ellipse* c, double d) { ON_Arc arc; if (!Crv.IsArc(a, b, &arc, d)) return false; if (c != null) { c->plane = arc.circle.plane; c->radius[0] = c->radius[1] = arc.circle.radius; } return true; }
    public static bool ON_Curve_IsPlanar(ON_Curve* a) => ON_Curve_IsPlanar(a, null, Crv.Zero);
    public static bool ON_Curve_IsPlanar(ON_Curve* a, ON_Plane* b) => ON_Curve_IsPlanar(a, b, Crv.Zero);
    public static bool ON_Curve_IsPlanar(ON_Curve* a, ON_Plane* b, double c) => Crv.IsPlanar(a, b, c);
    public static bool ON_Curve_IsInPlane(ON_Curve* a, ON_Plane* b) => ON_Curve_IsInPlane(a, b, Crv.Zero);
    public static bool ON_Curve_IsInPlane(ON_Curve* a, ON_Plane* b, double c) { Vec o = VG.R(&b->origin.x), z = VG.R(&b->zaxis.x); foreach (double t in Crv.Samples(a, 8)) if (Math.Abs(((Crv.At(a, t) - o) * z)) > c) return false; return true; }
    public static bool ON_Curve_IsClosed(ON_Curve* a) => Crv.IsClosed(a);
    public static bool ON_Curve_IsPeriodic(ON_Curve* a) => Crv.IsPeriodic(a);
    public static bool ON_Curve_GetNextDiscontinuity(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref double e) { int f = 0, g = 0; return ON_Curve_GetNextDiscontinuity(a, b, c, d, ref e, ref f, ref g, 0.99984769515639123, 1.0 / 64); }
    public static bool ON_Curve_GetNextDiscontinuity(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref double e, ref int f) { int g = 0; return ON_Curve_GetNextDiscontinuity(a, b, c, d, ref e, ref f, ref g, 0.99984769515639123, 1.0 / 64); }
    public static bool ON_Curve_GetNextDiscontinuity(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref double e, ref int f, ref int g) => ON_Curve_GetNextDiscontinuity(a, b, c, d, ref e, ref f, ref g, 0.99984769515639123, 1.0 / 64);
    public static bool ON_Curve_GetNextDiscontinuity(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref double e, ref int f, ref int g, double h) => ON_Curve_GetNextDiscontinuity(a, b, c, d, ref e, ref f, ref g, h, 1.0 / 64);
    public static bool ON_Curve_GetNextDiscontinuity(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref double e, ref int f, ref int g, double h, double i) { foreach (double t in Crv.SpanVector(a)) if ((c < d ? t > c && t < d : t < c && t > d) && !Crv.Continuous(a, (int)b, t, h, i)) { e = t; return true; } return false; }
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c) => Crv.Continuous(a, (int)b, c, 0.99984769515639123, 1.0 / 64);
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d) => Crv.Continuous(a, (int)b, c, 0.99984769515639123, 1.0 / 64);
    /// <summary>
    /// Here the hint d and the point tolerance e are ignored. Crv.Continuous uses its own relative
    /// position and derivative tolerances, while openNURBS uses the given ones.
    /// </summary>
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d, double e) => Crv.Continuous(a, (int)b, c, 0.99984769515639123, 1.0 / 64);
    /// <summary>
    /// The point and first-derivative tolerances e and f are dropped. Only the fixed defaults reach
    /// Crv.Continuous.
    /// </summary>
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d, double e, double f) => Crv.Continuous(a, (int)b, c, 0.99984769515639123, 1.0 / 64);
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d, double e, double f, double g) => Crv.Continuous(a, (int)b, c, g, 1.0 / 64);
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d, double e, double f, double g, double h) => Crv.Continuous(a, (int)b, c, g, h);
    public static bool ON_Curve_IsContinuous(ON_Curve* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, ref int d, double e, double f, double g, double h, double i) => Crv.Continuous(a, (int)b, c, g, h);
    public static void ON_Curve_PointAt(ON_Curve* a, double b, ON_3dPoint* c) => VG.R(&c->x) = Crv.At(a, b);
    public static void ON_Curve_PointAtStart(ON_Curve* a, ON_3dPoint* b) => VG.R(&b->x) = Crv.At(a, Crv.T0(a));
    public static void ON_Curve_PointAtEnd(ON_Curve* a, ON_3dPoint* b) => VG.R(&b->x) = Crv.At(a, Crv.T1(a), 0, -1);
    public static void ON_Curve_DerivativeAt(ON_Curve* a, double b, ON_3dVector* c) => VG.R(&c->x) = Crv.At(a, b, 1);
    public static void ON_Curve_TangentAt(ON_Curve* a, double b, ON_3dVector* c) { var r = new Vec[3]; VG.R(&c->x) = (Crv.Ev3(a, b, 2, 0, r) ? Crv.Tangent(r[1], r[2]) : new Vec(0, 0, 0)); }
    public static void ON_Curve_CurvatureAt(ON_Curve* a, double b, ON_3dVector* c) { var r = new Vec[3]; VG.R(&c->x) = (Crv.Ev3(a, b, 2, 0, r) ? Crv.Curvature(r[1], r[2]) : new Vec(0, 0, 0)); }
    public static bool ON_Curve_Evaluate1stDerivative(ON_Curve* a, double b, out MIROZO.OpenNURBS.ValueTypes.Point3d c, out MIROZO.OpenNURBS.ValueTypes.Vector3d d, MIROZO.OpenNURBS.IOnCurve.EvaluateSide e) { var r = new Vec[2]; bool rc = Crv.Ev3(a, b, 1, Crv.Side(e), r); c = Crv.P(r[0]); d = Crv.V(r[1]); return rc; }
    public static bool ON_Curve_Evaluate2ndDerivative(ON_Curve* a, double b, out MIROZO.OpenNURBS.ValueTypes.Point3d c, out MIROZO.OpenNURBS.ValueTypes.Vector3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, MIROZO.OpenNURBS.IOnCurve.EvaluateSide f) { var r = new Vec[3]; bool rc = Crv.Ev3(a, b, 2, Crv.Side(f), r); c = Crv.P(r[0]); d = Crv.V(r[1]); e = Crv.V(r[2]); return rc; }
    public static bool ON_Curve_Evaluate3rdDerivative(ON_Curve* a, double b, out MIROZO.OpenNURBS.ValueTypes.Point3d c, out MIROZO.OpenNURBS.ValueTypes.Vector3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, out MIROZO.OpenNURBS.ValueTypes.Vector3d f, MIROZO.OpenNURBS.IOnCurve.EvaluateSide g) { var r = new Vec[4]; bool rc = Crv.Ev3(a, b, 3, Crv.Side(g), r); c = Crv.P(r[0]); d = Crv.V(r[1]); e = Crv.V(r[2]); f = Crv.V(r[3]); return rc; }
    public static bool ON_Curve_Evaluate4thDerivative(ON_Curve* a, double b, out MIROZO.OpenNURBS.ValueTypes.Point3d c, out MIROZO.OpenNURBS.ValueTypes.Vector3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, out MIROZO.OpenNURBS.ValueTypes.Vector3d f, out MIROZO.OpenNURBS.ValueTypes.Vector3d g, MIROZO.OpenNURBS.IOnCurve.EvaluateSide h) { var r = new Vec[5]; bool rc = Crv.Ev3(a, b, 4, Crv.Side(h), r); c = Crv.P(r[0]); d = Crv.V(r[1]); e = Crv.V(r[2]); f = Crv.V(r[3]); g = Crv.V(r[4]); return rc; }
    public static bool ON_Curve_GetClosestPoint(ON_Curve* a, ON_3dPoint* b, ref double c) => ON_Curve_GetClosestPoint(a, b, ref c, 0, null);
    public static bool ON_Curve_GetClosestPoint(ON_Curve* a, ON_3dPoint* b, ref double c, double d) => ON_Curve_GetClosestPoint(a, b, ref c, d, null);
    public static bool ON_Curve_GetClosestPoint(ON_Curve* a, ON_3dPoint* b, ref double c, double d, ON_Interval* e) { bool rc = Crv.ClosestPoint(a, VG.R(&b->x), out double t, d, e != null ? e->m_t[0] : Crv.T0(a), e != null ? e->m_t[1] : Crv.T1(a)); if (rc) c = t; return rc; }
    /// <summary>
    /// The seed c is ignored, and the whole domain is searched as in GetClosestPoint. openNURBS
    /// GetLocalClosestPoint starts from the seed and looks near it.
    /// </summary>
    public static bool ON_Curve_GetLocalClosestPoint(ON_Curve* a, ON_3dPoint* b, double c, ref double d) => ON_Curve_GetClosestPoint(a, b, ref d, 0, null);
    /// <summary>
    /// The seed is ignored here too. Only the optional sub-interval e limits the search.
    /// </summary>
    public static bool ON_Curve_GetLocalClosestPoint(ON_Curve* a, ON_3dPoint* b, double c, ref double d, ON_Interval* e) => ON_Curve_GetClosestPoint(a, b, ref d, 0, e);
    public static int ON_Curve_IntersectSelf(ON_Curve* a, NativeIntersectionEvent* b) => XEvents.CurveSelf(a, b, 0, null);
    public static int ON_Curve_IntersectSelf(ON_Curve* a, NativeIntersectionEvent* b, double c) => XEvents.CurveSelf(a, b, c, null);
    public static int ON_Curve_IntersectSelf(ON_Curve* a, NativeIntersectionEvent* b, double c, ON_Interval* d) => XEvents.CurveSelf(a, b, c, d);
    public static bool ON_Curve_GetLength(ON_Curve* a, ref double b) => ON_Curve_GetLength(a, ref b, 1e-8, null);
    public static bool ON_Curve_GetLength(ON_Curve* a, ref double b, double c) => ON_Curve_GetLength(a, ref b, c, null);
    /// <summary>
    /// The fractional tolerance c is ignored: the length always comes from the fixed Gauss sum in
    /// Crv.Length. openNURBS uses c to control the length integration.
    /// </summary>
    public static bool ON_Curve_GetLength(ON_Curve* a, ref double b, double c, ON_Interval* d) { double t0 = d != null ? d->m_t[0] : Crv.T0(a), t1 = d != null ? d->m_t[1] : Crv.T1(a); if (!(t0 <= t1) || ONClass.Of(a)?.Find<CurveEvFn>() == null) return false; b = Crv.Length(a, t0, t1); return true; }
    public static bool ON_Curve_GetNormalizedArcLengthPoint(ON_Curve* a, double b, ref double c) => ON_Curve_GetNormalizedArcLengthPoint(a, b, ref c, 1e-8, null);
    public static bool ON_Curve_GetNormalizedArcLengthPoint(ON_Curve* a, double b, ref double c, double d) => ON_Curve_GetNormalizedArcLengthPoint(a, b, ref c, d, null);
    /// <summary>
    /// The tolerance d is ignored. Crv.ArcLengthParameter always stops at its own fixed relative
    /// length error or after 60 steps.
    /// </summary>
    public static bool ON_Curve_GetNormalizedArcLengthPoint(ON_Curve* a, double b, ref double c, double d, ON_Interval* e) { double t0 = e != null ? e->m_t[0] : Crv.T0(a), t1 = e != null ? e->m_t[1] : Crv.T1(a); if (!(t0 < t1)) return false; c = Crv.ArcLengthParameter(a, b, t0, t1); return true; }
    public static bool ON_Curve_GetNormalizedArcLengthPoints(ON_Curve* a, double[] b, ref double[] c) => ON_Curve_GetNormalizedArcLengthPoints(a, b, ref c, 0, 1e-8, null);
    public static bool ON_Curve_GetNormalizedArcLengthPoints(ON_Curve* a, double[] b, ref double[] c, double d) => ON_Curve_GetNormalizedArcLengthPoints(a, b, ref c, d, 1e-8, null);
    public static bool ON_Curve_GetNormalizedArcLengthPoints(ON_Curve* a, double[] b, ref double[] c, double d, double e) => ON_Curve_GetNormalizedArcLengthPoints(a, b, ref c, d, e, null);
    public static bool ON_Curve_GetNormalizedArcLengthPoints(ON_Curve* a, double[] b, ref double[] c, double d, double e, ON_Interval* f) { c = new double[b.Length]; for (int i = 0; i < b.Length; i++) if (!ON_Curve_GetNormalizedArcLengthPoint(a, b[i], ref c[i], e, f)) return false; return true; }
    public static bool ON_Curve_Split(ON_Curve* a, double b, ref ON_Curve* c, ref ON_Curve* d) { double t0 = Crv.T0(a), t1 = Crv.T1(a); if (!(b > t0 && b < t1)) return false; var l = (ON_Curve*)ONClass.Duplicate(a); var r = (ON_Curve*)ONClass.Duplicate(a); if (!Crv.Trim(l, t0, b) || !Crv.Trim(r, b, t1)) { ONClass.Delete(l); ONClass.Delete(r); return false; } if (c != null) { ONClass.Destroy(c); NativeHeap.Copy(c, l, ONClass.SizeOf(l)); NativeHeap.Delete(l); } else c = l; if (d != null) { ONClass.Destroy(d); NativeHeap.Copy(d, r, ONClass.SizeOf(r)); NativeHeap.Delete(r); } else d = r; return true; }
    public static int ON_Curve_GetNurbForm(ON_Curve* a, ON_NurbsCurve* b) => ON_Curve_GetNurbForm(a, b, 0, null);
    public static int ON_Curve_GetNurbForm(ON_Curve* a, ON_NurbsCurve* b, double c) => ON_Curve_GetNurbForm(a, b, c, null);
    public static int ON_Curve_GetNurbForm(ON_Curve* a, ON_NurbsCurve* b, double c, ON_Interval* d) { int rc = Crv.NurbForm(a, b); if (rc > 0 && d != null && !Crv.Trim(b, d->m_t[0], d->m_t[1])) return 0; return rc; }
    public static int ON_Curve_HasNurbForm(ON_Curve* a) => ONClass.Of(a)?.Find<NurbFormFn>() != null ? 1 : 0;
    public static bool ON_Curve_GetCurveParameterFromNurbFormParameter(ON_Curve* a, double b, ref double c) => Crv.NurbParam(a, b, ref c, false);
    public static bool ON_Curve_GetNurbFormParameterFromCurveParameter(ON_Curve* a, double b, ref double c) => Crv.NurbParam(a, b, ref c, true);
    public static ON_PolynomialCurve* ON_PolynomialCurve_ObjNS_PolynomialCurve_TempCToN(ON_PolynomialCurve* a, ON_BezierCurve* b) { Poly.FromBezier(a, b); return a; }
    public static ON_PolynomialCurve* ON_PolynomialCurve_ObjNS_PolynomialCurve_CreateDio(ON_PolynomialCurve* a) { a->m_domain.m_t[1] = 1; return a; }
    public static ON_PolynomialCurve* ON_PolynomialCurve_ObjNS_PolynomialCurve_CreateDio(ON_PolynomialCurve* a, int b, int c, int d) { Poly.Create(a, b, c != 0, d); return a; }
    public static ON_PolynomialCurve* ON_PolynomialCurve_ObjNS_PolynomialCurve_TempConstructor(ON_PolynomialCurve* a, ON_PolynomialCurve* b) { *a = *b; NativeArray.Unshare(&a->m_cv, 32); return a; }
    public static void ON_PolynomialCurve_ObjNS_PolynomialCurve_Destructor(ON_PolynomialCurve* a) => Poly.Destroy(a);
    public static int ON_PolynomialCurve_ObjNS_PolynomialCurve_Create2(ON_PolynomialCurve* a, int b, int c, int d) => Poly.Create(a, b, c != 0, d) ? 1 : 0;
    public static void ON_PolynomialCurve_ObjNS_PolynomialCurve_Destroy(ON_PolynomialCurve* a) => Poly.Destroy(a);
    public static void CurveArrayLayout_set_Curves2d(CurveArrayLayout* a, CurveArrayLayout* b) => Crv.CopyOwned(a, b);
    public static ON_Curve* ON_CurveArray_Get(ON_CurveArray* a, int b) => (ON_Curve*)Handles.Ptr(*(int*)NativeArray.At(a, 4, b));
    public static ON_Curve* ON_CurveArray_First(ON_CurveArray* a) => a->m_count > 0 ? ON_CurveArray_Get(a, 0) : null;
    public static ON_Curve* ON_CurveArray_Last(ON_CurveArray* a) => a->m_count > 0 ? ON_CurveArray_Get(a, a->m_count - 1) : null;
    /// <summary>
    /// A decreasing interval makes Crv.Trim fail, so this returns null. openNURBS ON_TrimCurve can
    /// instead return a piece that runs across the seam of a closed curve.
    /// </summary>
    public static ON_Curve* ON_TrimCurve(ON_Curve* a, ON_Interval b) { var c = (ON_Curve*)ONClass.Duplicate(a); if (Crv.Trim(c, b.m_t[0], b.m_t[1])) return c; ONClass.Delete(c); return null; }
    public static bool ON_ForceMatchCurveEnds(ON_Curve* a, int b, ON_Curve* c, int d) { Vec p = Crv.At(a, b == 0 ? Crv.T0(a) : Crv.T1(a), 0, b == 0 ? 1 : -1), q = Crv.At(c, d == 0 ? Crv.T0(c) : Crv.T1(c), 0, d == 0 ? 1 : -1), m = (p + q) * 0.5; return Crv.SetEnd(a, b, m) && Crv.SetEnd(c, d, m); }
    public static void ON_NurbsCurve_op_Assign(ON_NurbsCurve* a, ON_NurbsCurve* b) => Crv.Assign(a, b);
    public static ON_CurveOnSurface* ON_CurveOnSurface_Duplicate(ON_CurveOnSurface* a) => (ON_CurveOnSurface*)ONClass.Duplicate(a);
    public static void ON_PolylineCurve_EmergencyDestroy(ON_PolylineCurve* a) { a->m_pline = default; a->m_t = default; }
    public static bool ON_PolylineCurve_IsShort(ON_PolylineCurve* a, double b, ON_Interval* c) => ON_Curve_IsShort((ON_Curve*)a, b, c);
    public static bool ON_PolylineCurve_RemoveShortSegments(ON_PolylineCurve* a, double b, bool c) { bool r = false; for (int i = a->m_pline.m_count - 2; i >= 0 && a->m_pline.m_count > 2; i--) if ((VG.R(&a->m_pline.m_a[i + 1].x) - VG.R(&a->m_pline.m_a[i].x)).L <= b) { int k = i + 1 == a->m_pline.m_count - 1 ? i : i + 1; NativeArray.Remove(&a->m_pline, 24, k); NativeArray.Remove(&a->m_t, 8, k); r = true; } return r; }
    public static bool ON_PolylineCurve_Append(ON_PolylineCurve* a, ON_PolylineCurve* b) { if (b->m_pline.m_count < 2) return false; int m = a->m_pline.m_count; double s = m > 0 ? a->m_t.m_a[m - 1] - b->m_t.m_a[0] : 0; for (int i = m > 0 ? 1 : 0; i < b->m_pline.m_count; i++) { double t = b->m_t.m_a[i] + s; NativeArray.Append(&a->m_pline, 24, &b->m_pline.m_a[i]); NativeArray.Append(&a->m_t, 8, &t); } if (a->m_dim == 0) a->m_dim = b->m_dim; return true; }
    public static int ON_PolylineCurve_PointCount(ON_PolylineCurve* a) => a->m_pline.m_count;
    public static ON_PolylineCurve* ON_PolylineCurve_Duplicate(ON_PolylineCurve* a) => (ON_PolylineCurve*)ONClass.Duplicate(a);
    public static int ON_PolylineCurve_Dimension(ON_PolylineCurve* a) => ONClass.Dimension(a);
    public static bool ON_PolylineCurve_IsDeformable(ON_PolylineCurve* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_PolylineCurve_IsMorphable(ON_PolylineCurve* a) => ONClass.Test(a, "IsMorphable");
    public static bool ON_PolylineCurve_ParameterSearch(ON_PolylineCurve* a, double b, ref int c, bool d) { int m = a->m_t.m_count; if (m < 2 || b < a->m_t.m_a[0] || b > a->m_t.m_a[m - 1]) return false; c = Crv.Span(2, m, a->m_t.m_a, b, 0); double tol = Crv.Zero * Math.Max(1, Math.Abs(b)); if (Math.Abs(a->m_t.m_a[c] - b) <= tol) return true; if (Math.Abs(a->m_t.m_a[c + 1] - b) <= tol) { c++; return true; } return false; }
    public static ON_CurveArray* ON_CurveArray_New() => (ON_CurveArray*)NativeHeap.New(16);
    public static void ON_CurveArray_Reverse(ON_CurveArray* a) => NativeArray.Reverse(a, 4);
    public static void ON_CurveArray_Destroy(ON_CurveArray* a) { for (int i = 0; i < a->m_count; i++) ONClass.Delete(ON_CurveArray_Get(a, i)); NativeArray.Destroy(a); }
    public static void ON_CurveArray_SetCapacity(ON_CurveArray* a, int b) => NativeArray.SetCapacity(a, 4, b);
}

// Curve and surface virtuals (ONClass Set/Find by delegate type); v holds 3 doubles per derivative.
internal unsafe delegate bool CurveEvFn(void* p, double t, int n, int side, double* v);
/// <summary>Surface: v = P, Ds, Dt, Dss, Dst, Dtt, ... (3 doubles each).</summary>
internal unsafe delegate bool SurfaceEvFn(void* p, double s, double t, int n, int quadrant, double* v);
/// <summary>d[0], d[1] = domain in direction dir (curves: 0).</summary>
internal unsafe delegate void DomainFn(void* p, int dir, double* d);
/// <summary>"SetDomain" and "Trim" in direction dir.</summary>
internal unsafe delegate bool IntervalFn(void* p, int dir, double t0, double t1);
/// <summary>Span count in direction dir; s (when not null) gets the count+1 span parameters.</summary>
internal unsafe delegate int SpanFn(void* p, int dir, double* s);
/// <summary>Fills a NURBS curve/surface n; 0 none, 1 exact, 2 approximate.</summary>
internal unsafe delegate int NurbFormFn(void* p, void* n);

/// <summary>NURBS work and the curve virtuals of the curve classes.</summary>
internal static unsafe partial class Crv
{
    public const double Zero = VG.ZeroTol;
    public static ONClass C(string n) => ONClass.Get(n);

    // ---- NURBS curve storage: +36 knot buffer, +48 CV buffer (handles)
    public static double* Knot(ON_NurbsCurve* c) => Handles.Ptr<double>(*(int*)((byte*)c + 36));
    public static double* CV(ON_NurbsCurve* c, int i = 0) => Handles.Ptr<double>(*(int*)((byte*)c + 48)) + i * c->m_cv_stride;
    /// <summary>Handle of an own copy of the object behind handle h (0 stays 0).</summary>
    public static int Dup(int h) => Handles.Of(ONClass.Duplicate(Handles.Ptr(h)));
    /// <summary>operator= of an array of owned object handles.</summary>
    public static void CopyOwned(void* a, void* b) { NativeArray.Copy(a, b, 4); int* h = (int*)NativeArray.Items(a); for (int i = 0; i < NativeArray.Count(a); i++) h[i] = Dup(h[i]); }
    public static double* NewD(int n) => (double*)NativeHeap.New(Math.Max(n, 1) * 8);
    public static void SetBuf(void* p, int off, double* b) { int* h = (int*)((byte*)p + off); if (*h != 0) NativeHeap.Delete(Handles.Ptr(*h)); *h = b == null ? 0 : Handles.Of(b); }
    public static void DupBuf(void* p, int off)
    {
        int* h = (int*)((byte*)p + off); void* o = Handles.Ptr(*h);
        if (o == null) return;
        int n = NativeHeap.SizeOf(o); void* q = NativeHeap.New(n); NativeHeap.Copy(q, o, n); *h = Handles.Of(q);
    }
    public static int KnotCount(ON_NurbsCurve* c) => c->m_order + c->m_cv_count - 2;

    public static ON_NurbsCurve* NewNurbs(int dim = 0, bool rat = false, int order = 0, int count = 0)
    {
        var c = (ON_NurbsCurve*)ONClass.Init(NativeHeap.New(52), "ON_NurbsCurve");
        if (dim > 0) Create(c, dim, rat, order, count);
        return c;
    }
    public static bool Create(ON_NurbsCurve* c, int dim, bool rat, int order, int count)
    {
        if (dim < 1 || order < 2 || count < order) return false;
        c->m_dim = dim; c->m_is_rat = rat ? 1 : 0; c->m_order = order; c->m_cv_count = count; c->m_cv_stride = dim + c->m_is_rat;
        c->m_knot_capacity = order + count - 2; SetBuf(c, 36, NewD(c->m_knot_capacity));
        c->m_cv_capacity = c->m_cv_stride * count; SetBuf(c, 48, NewD(c->m_cv_capacity));
        return true;
    }
    public static void Destroy(ON_NurbsCurve* c) { SetBuf(c, 36, null); SetBuf(c, 48, null); c->m_dim = c->m_is_rat = c->m_order = c->m_cv_count = c->m_cv_stride = c->m_knot_capacity = c->m_cv_capacity = 0; }
    public static void Assign(ON_NurbsCurve* d, ON_NurbsCurve* s)
    {
        if (d == s) return;
        Destroy(d);
        if (s->m_order < 2) return;
        Create(d, s->m_dim, s->m_is_rat != 0, s->m_order, s->m_cv_count);
        for (int i = 0; i < KnotCount(s); i++) Knot(d)[i] = Knot(s)[i];
        for (int i = 0; i < s->m_cv_count; i++) for (int k = 0; k < d->m_cv_stride; k++) CV(d, i)[k] = CV(s, i)[k];
    }

    /// <summary>Index s of the span holding t: knot[s] &lt;= t &lt; knot[s+1] (from below at a knot when side &lt; 0), order-2 &lt;= s &lt;= count-2.</summary>
    public static int Span(int order, int count, double* k, double t, int side)
    {
        int s = order - 2, hi = count - 2;
        while (s < hi && (side < 0 ? k[s + 1] < t : k[s + 1] <= t)) s++;
        while (s > order - 2 && k[s] == k[s + 1]) s--;
        while (s < hi && k[s] == k[s + 1]) s++;
        return s;
    }

    /// <summary>B-spline basis functions and their derivatives up to n at t on span s: result[d * order + j].</summary>
    public static double[] Basis(int order, double* k, int s, double t, int n)
    {
        int p = order - 1;
        var ndu = new double[order, order]; var a = new double[2, order]; var left = new double[order]; var right = new double[order];
        var r = new double[(n + 1) * order];
        ndu[0, 0] = 1;
        for (int j = 1; j <= p; j++)
        {
            left[j] = t - k[s + 1 - j]; right[j] = k[s + j] - t;
            double saved = 0;
            for (int q = 0; q < j; q++)
            {
                ndu[j, q] = right[q + 1] + left[j - q];
                double tmp = ndu[q, j - 1] / ndu[j, q];
                ndu[q, j] = saved + right[q + 1] * tmp; saved = left[j - q] * tmp;
            }
            ndu[j, j] = saved;
        }
        for (int j = 0; j <= p; j++) r[j] = ndu[j, p];
        int m = Math.Min(n, p);
        for (int q = 0; q <= p; q++)
        {
            int s1 = 0, s2 = 1; a[0, 0] = 1;
            for (int d = 1; d <= m; d++)
            {
                double x = 0; int rk = q - d, pk = p - d;
                if (q >= d) { a[s2, 0] = a[s1, 0] / ndu[pk + 1, rk]; x = a[s2, 0] * ndu[rk, pk]; }
                int j1 = rk >= -1 ? 1 : -rk, j2 = q - 1 <= pk ? d - 1 : p - q;
                for (int j = j1; j <= j2; j++) { a[s2, j] = (a[s1, j] - a[s1, j - 1]) / ndu[pk + 1, rk + j]; x += a[s2, j] * ndu[rk + j, pk]; }
                if (q <= pk) { a[s2, d] = -a[s1, d - 1] / ndu[pk + 1, q]; x += a[s2, d] * ndu[q, pk]; }
                r[d * order + q] = x; int tt = s1; s1 = s2; s2 = tt;
            }
        }
        double f = p;
        for (int d = 1; d <= m; d++) { for (int j = 0; j <= p; j++) r[d * order + j] *= f; f *= p - d; }
        return r;
    }

    /// <summary>Greville abscissa i: the average of knots i .. i+order-2.</summary>
    public static double Greville(double* k, int order, int i) { double s = 0; for (int j = 0; j < order - 1; j++) s += k[i + j]; return s / (order - 1); }
    public static double Binom(int n, int k) { double r = 1; for (int i = 1; i <= k; i++) r = r * (n - k + i) / i; return r; }

    /// <summary>Quotient rule: from homogeneous derivatives h (stride hd, weight at dim) to euclidean v (stride vs).</summary>
    public static bool Rational(double* h, int n, int dim, int hd, double* v, int vs)
    {
        double w = h[dim];
        if (w == 0) return false;
        for (int d = 0; d <= n; d++)
            for (int c = 0; c < dim && c < vs; c++)
            {
                double x = h[d * hd + c];
                for (int i = 1; i <= d; i++) x -= Binom(d, i) * h[i * hd + dim] * v[(d - i) * vs + c];
                v[d * vs + c] = x / w;
            }
        return true;
    }

    /// <summary>Evaluates derivatives 0..n of a NURBS curve given by its parts; v: 3 doubles each.</summary>
    public static bool Eval(int dim, bool rat, int order, int count, int stride, double* k, double* cv, double t, int n, int side, double* v)
    {
        if (order < 2 || k == null || cv == null) return false;
        int s = Span(order, count, k, t, side), hd = dim + (rat ? 1 : 0);
        double[] b = Basis(order, k, s, t, n);
        double* h = stackalloc double[(n + 1) * hd];
        for (int i = 0; i < (n + 1) * hd; i++) h[i] = 0;
        for (int d = 0; d <= n; d++)
            for (int j = 0; j < order; j++)
            {
                double* P = cv + (s - order + 2 + j) * stride;
                for (int c = 0; c < hd; c++) h[d * hd + c] += b[d * order + j] * P[c];
            }
        for (int i = 0; i < (n + 1) * 3; i++) v[i] = 0;
        if (rat) return Rational(h, n, dim, hd, v, 3);
        for (int d = 0; d <= n; d++) for (int c = 0; c < dim && c < 3; c++) v[d * 3 + c] = h[d * hd + c];
        return true;
    }

    public static bool EvNurbs(void* p, double t, int n, int side, double* v)
    {
        var c = (ON_NurbsCurve*)p;
        return Eval(c->m_dim, c->m_is_rat != 0, c->m_order, c->m_cv_count, c->m_cv_stride, Knot(c), CV(c), t, n, side, v);
    }

    // ---- virtual dispatch of ON_Curve
    public static bool Ev(void* p, double t, int n, int side, double* v) => ONClass.Of(p)?.Find<CurveEvFn>()?.Invoke(p, t, n, side, v) ?? false;
    public static void Domain(void* p, double* d) { d[0] = 0; d[1] = 1; ONClass.Of(p)?.Find<DomainFn>()?.Invoke(p, 0, d); }
    public static double T0(void* p) { double* d = stackalloc double[2]; Domain(p, d); return d[0]; }
    public static double T1(void* p) { double* d = stackalloc double[2]; Domain(p, d); return d[1]; }
    public static int Spans(void* p, double* s)
    {
        SpanFn f = ONClass.Of(p)?.Find<SpanFn>();
        if (f != null) return f(p, 0, s);
        if (s != null) Domain(p, s);
        return 1;
    }
    public static double[] SpanVector(void* p) { var r = new double[Spans(p, null) + 1]; fixed (double* s = r) Spans(p, s); return r; }
    public static int Degree(void* p) => ONClass.Of(p)?.Find<IntFn>("Degree")?.Invoke(p) ?? 0;
    public static int NurbForm(void* p, ON_NurbsCurve* n) => ONClass.Of(p)?.Find<NurbFormFn>()?.Invoke(p, n) ?? 0;
    public static bool SetDomain(void* p, double t0, double t1) => t0 < t1 && (ONClass.Of(p)?.Find<IntervalFn>("SetDomain")?.Invoke(p, 0, t0, t1) ?? false);
    public static bool Trim(void* p, double t0, double t1)
    {
        double* d = stackalloc double[2]; Domain(p, d);
        if (t0 < d[0]) t0 = d[0]; if (t1 > d[1]) t1 = d[1];
        if (!(t0 < t1)) return false;
        if (t0 == d[0] && t1 == d[1]) return true;
        return ONClass.Of(p)?.Find<IntervalFn>("Trim")?.Invoke(p, 0, t0, t1) ?? false;
    }
    public static bool Reverse(void* p) => ONClass.Test(p, "Reverse");

    public static Vec At(void* p, double t, int der = 0, int side = 0)
    {
        double* v = stackalloc double[3 * (der + 1)];
        return Ev(p, t, der, side, v) ? new Vec(v[3 * der], v[3 * der + 1], v[3 * der + 2]) : new Vec(VG.Unset, VG.Unset, VG.Unset);
    }
    public static bool Ev3(void* p, double t, int n, int side, Vec[] r)
    {
        double* v = stackalloc double[3 * (n + 1)];
        if (!Ev(p, t, n, side, v)) return false;
        for (int i = 0; i <= n; i++) r[i] = new Vec(v[3 * i], v[3 * i + 1], v[3 * i + 2]);
        return true;
    }
    public static Vec Tangent(Vec d1, Vec d2) => d1.L > 0 ? d1.U : d2.U;
    public static Vec Curvature(Vec d1, Vec d2)
    {
        double l2 = (d1 * d1);
        if (l2 == 0) return new Vec(0, 0, 0);
        return (d2 - d1 * ((d1 * d2) / l2)) * (1 / l2);
    }

    /// <summary>Sample parameters: n per span.</summary>
    public static List<double> Samples(void* p, int n, double t0 = double.NaN, double t1 = double.NaN)
    {
        var r = new List<double>(); double[] s = SpanVector(p);
        if (double.IsNaN(t0)) { t0 = s[0]; t1 = s[s.Length - 1]; }
        for (int i = 0; i + 1 < s.Length; i++)
        {
            double a = Math.Max(s[i], t0), b = Math.Min(s[i + 1], t1);
            if (a >= b) continue;
            for (int j = 0; j < n; j++) r.Add(a + (b - a) * j / n);
        }
        r.Add(t1);
        return r;
    }

    static readonly double[] gx = { -0.9061798459386640, -0.5384693101056831, 0, 0.5384693101056831, 0.9061798459386640 };
    static readonly double[] gw = { 0.2369268850561891, 0.4786286704993665, 0.5688888888888889, 0.4786286704993665, 0.2369268850561891 };
    public static double Length(void* p, double t0, double t1)
    {
        List<double> s = Samples(p, 16, t0, t1); double L = 0;
        for (int i = 0; i + 1 < s.Count; i++)
        {
            double a = s[i], b = s[i + 1], h = (b - a) / 2;
            for (int g = 0; g < 5; g++) L += gw[g] * h * At(p, a + h + h * gx[g], 1).L;
        }
        return L;
    }
    /// <summary>Parameter at arc length fraction f of [t0,t1].</summary>
    public static double ArcLengthParameter(void* p, double f, double t0, double t1)
    {
        double L = Length(p, t0, t1), target = f * L, t = t0 + f * (t1 - t0), a = t0, b = t1;
        for (int it = 0; it < 60; it++)
        {
            double e = Length(p, t0, t) - target;
            if (Math.Abs(e) <= 1e-12 * Math.Max(1, L)) break;
            if (e > 0) b = t; else a = t;
            double d = At(p, t, 1).L, tn = d > 0 ? t - e / d : (a + b) / 2;
            t = tn > a && tn < b ? tn : (a + b) / 2;
        }
        return t;
    }

    public static bool ClosestPoint(void* p, Vec P, out double t, double maxd, double t0, double t1)
    {
        List<double> s = Samples(p, 24, t0, t1); t = s[0]; double best = double.MaxValue;
        foreach (double u in s) { double d = (At(p, u) - P).L; if (d < best) { best = d; t = u; } }
        var r = new Vec[3];
        for (int it = 0; it < 30 && Ev3(p, t, 2, 0, r); it++)
        {
            Vec e = r[0] - P; double f = (e * r[1]), df = (r[1] * r[1]) + (e * r[2]);
            if (df <= 0) break;
            double tn = Math.Max(t0, Math.Min(t1, t - f / df));
            if (Math.Abs(tn - t) <= 1e-15 * Math.Max(1, Math.Abs(t))) { t = tn; break; }
            t = tn;
        }
        return maxd <= 0 || (At(p, t) - P).L <= maxd;
    }

    /// <summary>A plane through the points (null when they are all on one line).</summary>
    public static bool FitPlane(List<Vec> pts, out Vec o, out Vec z)
    {
        o = pts[0]; z = new Vec(0, 0, 0); Vec x = new Vec(0, 0, 0); double big = 0;
        foreach (Vec q in pts) if ((q - o).L > big) { big = (q - o).L; x = (q - o).U; }
        if (big == 0) return false;
        big = 0;
        foreach (Vec q in pts) { Vec c = (x ^ (q - o)); if (c.L > big) { big = c.L; z = c.U; } }
        return big > Zero;
    }

    // ---- NURBS operations
    /// <summary>Inserts knot t until it has multiplicity m (at most degree).</summary>
    public static bool InsertKnot(ON_NurbsCurve* c, double t, int m)
    {
        int o = c->m_order, p = o - 1;
        double* k = Knot(c);
        if (m < 1 || m > p || t < k[o - 2] || t > k[c->m_cv_count - 1]) return false;
        int have = 0; for (int i = 0; i < KnotCount(c); i++) if (k[i] == t) have++;
        for (; have < m; have++)
        {
            int n = c->m_cv_count, st = c->m_cv_stride, s = Span(o, n, k, t, 0);
            double* nk = NewD(n + o - 1), ncv = NewD((n + 1) * st);
            for (int i = 0; i <= s; i++) nk[i] = k[i];
            nk[s + 1] = t;
            for (int i = s + 1; i < n + o - 2; i++) nk[i + 1] = k[i];
            for (int i = 0; i <= n; i++)
            {
                double* Q = ncv + i * st;
                if (i < s + 2 - p) { for (int d = 0; d < st; d++) Q[d] = CV(c, i)[d]; continue; }
                if (i > s + 1) { for (int d = 0; d < st; d++) Q[d] = CV(c, i - 1)[d]; continue; }
                double a = (t - k[i - 1]) / (k[i + p - 1] - k[i - 1]);
                for (int d = 0; d < st; d++) Q[d] = a * CV(c, i)[d] + (1 - a) * CV(c, i - 1)[d];
            }
            c->m_cv_count = n + 1; c->m_knot_capacity = n + o - 1; c->m_cv_capacity = (n + 1) * st;
            SetBuf(c, 36, nk); SetBuf(c, 48, ncv); k = nk;
        }
        return true;
    }

    public static bool TrimNurbs(void* p, int dir, double t0, double t1)
    {
        var c = (ON_NurbsCurve*)p; int p1 = c->m_order - 1;
        if (!InsertKnot(c, t0, p1) || !InsertKnot(c, t1, p1)) return false;
        double* k = Knot(c); int K = KnotCount(c), a = 0, b = 0;
        while (a < K && k[a] < t0) a++;
        while (b < K && k[b] < t1) b++;
        int n = b - a + 1, st = c->m_cv_stride;
        double* nk = NewD(n + p1 - 1), ncv = NewD(n * st);
        for (int i = 0; i < n + p1 - 1; i++) nk[i] = k[a + i];
        for (int i = 0; i < n * st; i++) ncv[i] = CV(c, a)[i];
        c->m_cv_count = n; c->m_knot_capacity = n + p1 - 1; c->m_cv_capacity = n * st;
        SetBuf(c, 36, nk); SetBuf(c, 48, ncv);
        return true;
    }

    public static bool ReverseNurbs(void* p)
    {
        var c = (ON_NurbsCurve*)p; int K = KnotCount(c), n = c->m_cv_count, st = c->m_cv_stride;
        if (c->m_order < 2) return false;
        double* k = Knot(c);
        for (int i = 0, j = K - 1; i <= j; i++, j--) { double x = k[i]; k[i] = -k[j]; k[j] = -x; }
        for (int i = 0, j = n - 1; i < j; i++, j--) for (int d = 0; d < st; d++) { double x = CV(c, i)[d]; CV(c, i)[d] = CV(c, j)[d]; CV(c, j)[d] = x; }
        return true;
    }

    public static void GetCV(ON_NurbsCurve* c, int i, double* h) => GetCV(CV(c, i), c->m_dim, c->m_is_rat != 0, h, 4);
    /// <summary>Homogeneous CV P (dim, rat) from/to a 3d point (n 3) or 4d homogeneous point (n 4).</summary>
    public static bool SetCV(double* v, int n, double* P, int dim, bool rat)
    {
        if (P == null) return false;
        double w = n == 4 ? v[3] : 1;
        if (!rat && w == 0) return false;
        for (int c = 0; c < dim; c++) P[c] = c < 3 ? (rat ? v[c] : v[c] / w) : 0;
        if (rat) P[dim] = w;
        return true;
    }
    public static bool GetCV(double* P, int dim, bool rat, double* v, int n)
    {
        if (P == null) return false;
        double w = rat ? P[dim] : 1;
        for (int c = 0; c < 3; c++) v[c] = c < dim ? (n == 3 && w != 0 ? P[c] / w : P[c]) : 0;
        if (n == 4) v[3] = w;
        return true;
    }
    public static void SetCV(ON_NurbsCurve* c, int i, double* h)
    {
        double* P = CV(c, i);
        for (int d = 0; d < c->m_dim; d++) P[d] = d < 3 ? h[d] : 0;
        if (c->m_is_rat != 0) P[c->m_dim] = h[3];
    }

    /// <summary>Homogeneous 4d transform of every CV (rational or not).</summary>
    public static bool TransformCVs(double* cv, int count, int stride, int dim, bool rat, double* x)
    {
        double* h = stackalloc double[4]; double* r = stackalloc double[4];
        for (int i = 0; i < count; i++)
        {
            double* P = cv + i * stride;
            h[0] = P[0]; h[1] = dim > 1 ? P[1] : 0; h[2] = dim > 2 ? P[2] : 0; h[3] = rat ? P[dim] : 1;
            VG.X4(x, h, r);
            if (!rat) { if (r[3] == 0) return false; for (int a = 0; a < 3; a++) r[a] /= r[3]; }
            for (int a = 0; a < dim && a < 3; a++) P[a] = r[a];
            if (rat) P[dim] = r[3];
        }
        return true;
    }
    public static bool CVBox(double* cv, int count, int stride, int dim, bool rat, double* min, double* max)
    {
        for (int a = 0; a < 3; a++) { min[a] = double.MaxValue; max[a] = -double.MaxValue; }
        for (int i = 0; i < count; i++)
        {
            double* P = cv + i * stride; double w = rat ? P[dim] : 1;
            if (w == 0) continue;
            for (int a = 0; a < 3; a++) { double x = a < dim ? P[a] / w : 0; min[a] = Math.Min(min[a], x); max[a] = Math.Max(max[a], x); }
        }
        return count > 0 && min[0] <= max[0];
    }

    public static bool MakeRational(ON_NurbsCurve* c, bool rat)
    {
        if (c->m_order < 2) return false;
        if ((c->m_is_rat != 0) == rat) return true;
        int n = c->m_cv_count, dim = c->m_dim, st = dim + (rat ? 1 : 0);
        double* cv = NewD(n * st);
        for (int i = 0; i < n; i++)
        {
            double* P = CV(c, i); double w = rat ? 1 : P[dim];
            if (!rat && w != 1) { NativeHeap.Delete(cv); return false; }
            for (int d = 0; d < dim; d++) cv[i * st + d] = P[d];
            if (rat) cv[i * st + dim] = 1;
        }
        c->m_is_rat = rat ? 1 : 0; c->m_cv_stride = st; c->m_cv_capacity = n * st; SetBuf(c, 48, cv);
        return true;
    }

    /// <summary>Clamped uniform knots on [0, delta*(spans)].</summary>
    public static bool ClampedUniform(ON_NurbsCurve* c, double delta)
    {
        if (c->m_order < 2 || !(delta > 0)) return false;
        double* k = Knot(c); int o = c->m_order, n = c->m_cv_count;
        for (int i = 0; i < KnotCount(c); i++) k[i] = delta * Math.Min(Math.Max(i - o + 2, 0), n - o + 1);
        return true;
    }
    public static bool PeriodicUniform(ON_NurbsCurve* c, double delta)
    {
        if (c->m_order < 2 || !(delta > 0) || c->m_cv_count < 2 * c->m_order - 2) return false;
        double* k = Knot(c);
        for (int i = 0; i < KnotCount(c); i++) k[i] = (i - c->m_order + 2) * delta;
        return true;
    }

    /// <summary>Degree elevation through Bezier spans.</summary>
    public static bool IncreaseDegree(ON_NurbsCurve* c, int degree)
    {
        int o = c->m_order;
        if (degree < o - 1 || o < 2) return false;
        if (degree == o - 1) return true;
        TrimNurbs(c, 0, Knot(c)[o - 2], Knot(c)[c->m_cv_count - 1]);
        for (int i = o - 1; i < c->m_cv_count - 1; i++) InsertKnot(c, Knot(c)[i], o - 1);
        var r = NewNurbs();
        while (c->m_order - 1 < degree)
        {
            o = c->m_order; int st = c->m_cv_stride, spans = (c->m_cv_count - 1) / (o - 1), n = spans * o + 1;
            Create(r, c->m_dim, c->m_is_rat != 0, o + 1, n);
            for (int sp = 0; sp < spans; sp++)
                for (int i = 0; i <= o; i++)
                    for (int d = 0; d < st; d++)
                    {
                        double a = (double)i / o, x = (i < o ? (1 - a) * CV(c, sp * (o - 1) + i)[d] : 0) + (i > 0 ? a * CV(c, sp * (o - 1) + i - 1)[d] : 0);
                        CV(r, sp * o + i)[d] = x;
                    }
            double* k = Knot(c), rk = Knot(r); int j = 0;
            for (int sp = 0; sp <= spans; sp++) for (int m = 0; m < o; m++) rk[j++] = k[sp * (o - 1)];
            Assign(c, r);
        }
        ONClass.Delete(r);
        return true;
    }

    /// <summary>Joins b's start to a's end (same order/dimension/rationality after promotion).</summary>
    public static bool Append(ON_NurbsCurve* a, ON_NurbsCurve* b)
    {
        if (a->m_order < 2 || b->m_order < 2) return false;
        var t = NewNurbs(); Assign(t, b);
        int o = Math.Max(a->m_order, t->m_order);
        IncreaseDegree(a, o - 1); IncreaseDegree(t, o - 1);
        if (a->m_dim != t->m_dim) { ONClass.Delete(t); return false; }
        bool rat = a->m_is_rat != 0 || t->m_is_rat != 0; MakeRational(a, rat); MakeRational(t, rat);
        double* ka = Knot(a), kt = Knot(t);
        int na = a->m_cv_count, nt = t->m_cv_count, st = a->m_cv_stride, K = KnotCount(a);
        double shift = ka[K - 1] - kt[o - 2], ws = rat ? CV(a, na - 1)[a->m_dim] / CV(t, 0)[a->m_dim] : 1;
        var r = NewNurbs(a->m_dim, rat, o, na + nt - 1);
        for (int i = 0; i < K; i++) Knot(r)[i] = ka[i];
        for (int i = o - 1; i < KnotCount(t); i++) Knot(r)[K + i - o + 1] = kt[i] + shift;
        for (int i = 0; i < na; i++) for (int d = 0; d < st; d++) CV(r, i)[d] = CV(a, i)[d];
        for (int i = 1; i < nt; i++) for (int d = 0; d < st; d++) CV(r, na + i - 1)[d] = CV(t, i)[d] * ws;
        Assign(a, r); ONClass.Delete(r); ONClass.Delete(t);
        return true;
    }

    /// <summary>Maps the knots linearly onto [t0, t1].</summary>
    public static bool SetNurbsDomain(void* p, int dir, double t0, double t1)
    {
        var c = (ON_NurbsCurve*)p; double* k = Knot(c); int K = KnotCount(c);
        double a = k[c->m_order - 2], b = k[c->m_cv_count - 1];
        if (!(a < b)) return false;
        for (int i = 0; i < K; i++) k[i] = t0 + (k[i] - a) * (t1 - t0) / (b - a);
        return true;
    }

    static Crv()
    {
        ONClass n = C("ON_NurbsCurve");
        n.Size = 52;
        n.Set<CopyFn>((d, s) => { DupBuf(d, 36); DupBuf(d, 48); });
        n.Set<DestroyFn>(p => Destroy((ON_NurbsCurve*)p));
        n.Set<CurveEvFn>(EvNurbs);
        n.Set<DomainFn>((p, dir, d) => { var c = (ON_NurbsCurve*)p; if (c->m_order >= 2) { d[0] = Knot(c)[c->m_order - 2]; d[1] = Knot(c)[c->m_cv_count - 1]; } });
        n.Set<SpanFn>((p, dir, s) =>
        {
            var c = (ON_NurbsCurve*)p; double* k = Knot(c); int m = 0;
            if (c->m_order < 2) return 0;
            if (s != null) s[0] = k[c->m_order - 2];
            for (int i = c->m_order - 2; i < c->m_cv_count - 1; i++) if (k[i] < k[i + 1]) { m++; if (s != null) s[m] = k[i + 1]; }
            return m;
        });
        n.Set<IntFn>(p => ((ON_NurbsCurve*)p)->m_order - 1, "Degree");
        n.Set<IntFn>(p => ((ON_NurbsCurve*)p)->m_dim, "Dimension");
        n.Set<NurbFormFn>((p, q) => { Assign((ON_NurbsCurve*)q, (ON_NurbsCurve*)p); return 1; });
        n.Set<IntervalFn>(TrimNurbs, "Trim");
        n.Set<IntervalFn>(SetNurbsDomain, "SetDomain");
        n.Set<TestFn>(ReverseNurbs, "Reverse");
        n.Set<TestFn>(p => true, "IsDeformable");
        n.Set<TestFn>(p => true, "IsMorphable");
        n.Set<TransformFn>((p, x) => { var c = (ON_NurbsCurve*)p; return TransformCVs(CV(c), c->m_cv_count, c->m_cv_stride, c->m_dim, c->m_is_rat != 0, x); });
        n.Set<BBoxFn>((p, a, b) => { var c = (ON_NurbsCurve*)p; return CVBox(CV(c), c->m_cv_count, c->m_cv_stride, c->m_dim, c->m_is_rat != 0, a, b); });
        n.Set<IsValidFn>((p, log) =>
        {
            var c = (ON_NurbsCurve*)p; double* k = Knot(c);
            if (c->m_dim < 1 || c->m_order < 2 || c->m_cv_count < c->m_order || k == null) return false;
            for (int i = 1; i < KnotCount(c); i++) if (k[i] < k[i - 1]) return false;
            for (int i = 0; i + c->m_order - 1 < KnotCount(c); i++) if (k[i] == k[i + c->m_order - 1]) return false;
            return k[c->m_order - 2] < k[c->m_order - 1] && k[c->m_cv_count - 2] < k[c->m_cv_count - 1];
        });
        n.Set<DumpFn>((p, log) =>
        {
            var c = (ON_NurbsCurve*)p; var l = new string[1 + c->m_cv_count];
            l[0] = $"order = {c->m_order} cv_count = {c->m_cv_count} knots = {KnotText(Knot(c), KnotCount(c))}";
            for (int i = 0; i < c->m_cv_count; i++) l[1 + i] = $"CV[{i}] = {TextLog.Point(CV(c, i), c->m_dim + c->m_is_rat)}";
            TextLog.Block(log, $"ON_NurbsCurve dim = {c->m_dim} is_rat = {c->m_is_rat}", l);
        });
        OtherCurves();
    }
    public static string KnotText(double* k, int n) => k != null && n > 0 ? TextLog.Point(k, n) : "()";
    public static string Dom(double t0, double t1) => $"[{TextLog.G(t0)}, {TextLog.G(t1)}]";
    static partial void OtherCurves();
    public static void Init() { }
}

/// <summary>Line, arc, polyline, poly curve, proxy and curve-on-surface virtuals.</summary>
internal static unsafe partial class Crv
{
    public static void* New(string cls, int size) => ONClass.Init(NativeHeap.New(size), cls);
    static void Lerp(double a, double b, double t0, double t1, double t, out double s, out double k) { k = (b - a) / (t1 - t0); s = a + (t - t0) * k; }

    public static bool EvLine(void* p, double t, int n, int side, double* v)
    {
        var c = (ON_LineCurve*)p; Vec a = VG.R(&c->m_line.from.x), b = VG.R(&c->m_line.to.x);
        double t0 = c->m_t.m_t[0], t1 = c->m_t.m_t[1];
        if (!(t0 < t1)) return false;
        for (int i = 0; i < 3 * (n + 1); i++) v[i] = 0;
        VG.R(v) = (a + (b - a) * ((t - t0) / (t1 - t0)));
        if (n > 0) VG.R(v + 3) = ((b - a) * (1 / (t1 - t0)));
        return true;
    }

    public static bool EvArc(void* p, double t, int n, int side, double* v)
    {
        var c = (ON_ArcCurve*)p; ON_Plane* pl = &c->m_arc.circle.plane; double r = c->m_arc.circle.radius;
        Lerp(c->m_arc.m_angle.m_t[0], c->m_arc.m_angle.m_t[1], c->m_t.m_t[0], c->m_t.m_t[1], t, out double a, out double k);
        Vec o = VG.R(&pl->origin.x), x = VG.R(&pl->xaxis.x), y = VG.R(&pl->yaxis.x);
        double f = r;
        for (int d = 0; d <= n; d++, f *= k)
            VG.R(v + 3 * d) = ((d == 0 ? o : new Vec(0, 0, 0)) + x * (f * Math.Cos(a + d * Math.PI / 2)) + y * (f * Math.Sin(a + d * Math.PI / 2)));
        return true;
    }

    /// <summary>The parameters of a polyline curve; points set without them (through m_pline) take 0, 1, ..., n-1.</summary>
    static double* PolyT(ON_PolylineCurve* c)
    {
        if (c->m_t.m_count != c->m_pline.m_count) { NativeArray.Empty(&c->m_t); for (double i = 0; i < c->m_pline.m_count; i++) NativeArray.Append(&c->m_t, 8, &i); }
        return c->m_t.m_a;
    }
    public static bool EvPolyline(void* p, double t, int n, int side, double* v)
    {
        var c = (ON_PolylineCurve*)p; int m = c->m_pline.m_count; double* T = PolyT(c);
        if (m < 2 || c->m_t.m_count != m) return false;
        int i = Span(2, m, T, t, side);
        Vec a = VG.R(&c->m_pline.m_a[i].x), b = VG.R(&c->m_pline.m_a[i + 1].x);
        for (int j = 0; j < 3 * (n + 1); j++) v[j] = 0;
        VG.R(v) = (a + (b - a) * ((t - T[i]) / (T[i + 1] - T[i])));
        if (n > 0) VG.R(v + 3) = ((b - a) * (1 / (T[i + 1] - T[i])));
        return true;
    }

    // poly curve: +16 segment handles (ON_CurveArray), +32 segment parameters
    public static ON_CurveArray* Segs(void* p) => (ON_CurveArray*)((byte*)p + 16);
    public static NativeDoubleArray* SegT(void* p) => (NativeDoubleArray*)((byte*)p + 32);
    public static void* Seg(void* p, int i) => i < 0 || i >= Segs(p)->m_count ? null : Handles.Ptr(Segs(p)->m_a[i]);
    public static int SegIndex(void* p, double t, int side)
    {
        int m = Segs(p)->m_count;
        return m < 1 || SegT(p)->m_count != m + 1 ? -1 : Span(2, m + 1, SegT(p)->m_a, t, side);
    }
    /// <summary>Segment parameter of poly curve parameter t, and dseg/dt.</summary>
    public static double SegParam(void* p, int i, double t, out double k)
    {
        double* T = SegT(p)->m_a, d = stackalloc double[2]; Domain(Seg(p, i), d);
        Lerp(d[0], d[1], T[i], T[i + 1], t, out double s, out k);
        return s;
    }
    public static bool EvPoly(void* p, double t, int n, int side, double* v)
    {
        int i = SegIndex(p, t, side);
        if (i < 0) return false;
        double s = SegParam(p, i, t, out double k), f = 1;
        if (!Ev(Seg(p, i), s, n, side, v)) return false;
        for (int d = 1; d <= n; d++) { f *= k; for (int c = 0; c < 3; c++) v[3 * d + c] *= f; }
        return true;
    }
    public static bool AppendSeg(void* p, void* c, bool front = false)
    {
        if (c == null || c == p) return false;
        double* d = stackalloc double[2]; Domain(c, d);
        NativeDoubleArray* T = SegT(p); int m = Segs(p)->m_count, h = Handles.Of(c);
        if (m == 0) { NativeArray.Append(T, 8, d); NativeArray.Append(T, 8, d + 1); }
        else if (front) { double t = T->m_a[0] - (d[1] - d[0]); NativeArray.Insert(T, 8, 0, &t); }
        else { double t = T->m_a[m] + d[1] - d[0]; NativeArray.Append(T, 8, &t); }
        if (front && m > 0) NativeArray.Insert(Segs(p), 4, 0, &h); else NativeArray.Append(Segs(p), 4, &h);
        return true;
    }

    // curve proxy: +16 real curve, +20 reversed, +24 real domain, +40 this domain
    public static void* Real(void* p) => Handles.Ptr(*(int*)((byte*)p + 16));
    public static double RealParam(void* p, double t, out double k)
    {
        double* r = (double*)((byte*)p + 24), d = (double*)((byte*)p + 40);
        bool rev = *(int*)((byte*)p + 20) != 0;
        Lerp(rev ? r[1] : r[0], rev ? r[0] : r[1], d[0], d[1], t, out double s, out k);
        return s;
    }
    public static bool EvProxy(void* p, double t, int n, int side, double* v)
    {
        double s = RealParam(p, t, out double k), f = 1;
        if (Real(p) == null || !Ev(Real(p), s, n, k < 0 ? -side : side, v)) return false;
        for (int d = 1; d <= n; d++) { f *= k; for (int c = 0; c < 3; c++) v[3 * d + c] *= f; }
        return true;
    }

    // curve on surface: +16 2d curve, +20 3d curve, +24 surface
    public static bool EvOnSurface(void* p, double t, int n, int side, double* v)
    {
        void* c2 = Handles.Ptr(*(int*)((byte*)p + 16)), srf = Handles.Ptr(*(int*)((byte*)p + 24));
        if (c2 == null || srf == null || n > 2) return false;
        double* u = stackalloc double[9]; double* S = stackalloc double[18];
        if (!Ev(c2, t, n, side, u) || !Srf.Ev(srf, u[0], u[1], n, 0, S)) return false;
        Vec Su = VG.R(S + 3), Sv = VG.R(S + 6);
        VG.R(v) = VG.R(S);
        if (n > 0) VG.R(v + 3) = (Su * u[3] + Sv * u[4]);
        if (n > 1) VG.R(v + 6) = (VG.R(S + 9) * (u[3] * u[3]) + VG.R(S + 12) * (2 * u[3] * u[4]) + VG.R(S + 15) * (u[4] * u[4]) + Su * u[6] + Sv * u[7]);
        return true;
    }

    static void NurbsLine(ON_NurbsCurve* n, double* T, int m, ON_3dPoint* P, int dim)
    {
        Create(n, dim, false, 2, m);
        for (int i = 0; i < m; i++) { Knot(n)[i] = T[i]; for (int d = 0; d < dim; d++) CV(n, i)[d] = (&P[i].x)[d]; }
    }
    public static int NurbsArc(void* p, ON_NurbsCurve* n)
    {
        var c = (ON_ArcCurve*)p; ON_Plane* pl = &c->m_arc.circle.plane; double r = c->m_arc.circle.radius;
        double a0 = c->m_arc.m_angle.m_t[0], a1 = c->m_arc.m_angle.m_t[1], t0 = c->m_t.m_t[0], t1 = c->m_t.m_t[1];
        int m = Math.Max(1, (int)Math.Ceiling((a1 - a0) / (Math.PI / 2) - 1e-9)), dim = c->m_dim > 0 ? c->m_dim : 3;
        double da = (a1 - a0) / m, w = Math.Cos(da / 2);
        Vec o = VG.R(&pl->origin.x), x = VG.R(&pl->xaxis.x), y = VG.R(&pl->yaxis.x);
        Create(n, dim, true, 3, 2 * m + 1);
        for (int i = 0; i <= 2 * m; i++)
        {
            double a = a0 + da * i / 2, ww = i % 2 == 1 ? w : 1, rr = i % 2 == 1 ? r / w : r;
            Vec q = (o + x * (rr * Math.Cos(a)) + y * (rr * Math.Sin(a))) * ww;
            for (int d = 0; d < dim; d++) CV(n, i)[d] = d == 0 ? q.x : d == 1 ? q.y : q.z;
            CV(n, i)[dim] = ww;
        }
        for (int i = 0; i < 2 * m + 2; i++) Knot(n)[i] = t0 + (t1 - t0) * (i / 2) / m;
        return 1;
    }

    public static bool XPoint(double* x, double* P)
    {
        if (x[12] * P[0] + x[13] * P[1] + x[14] * P[2] + x[15] == 0) return false;
        VG.R(P) = VG.XP(x, VG.R(P)); return true;
    }
    static bool Box(List<Vec> pts, double* a, double* b)
    {
        for (int i = 0; i < 3; i++) { a[i] = double.MaxValue; b[i] = -double.MaxValue; }
        foreach (Vec q in pts) { a[0] = Math.Min(a[0], q.x); a[1] = Math.Min(a[1], q.y); a[2] = Math.Min(a[2], q.z); b[0] = Math.Max(b[0], q.x); b[1] = Math.Max(b[1], q.y); b[2] = Math.Max(b[2], q.z); }
        return pts.Count > 0;
    }
    /// <summary>Box from the NURBS form's control points (tight enough for lines/arcs/polylines).</summary>
    public static bool NurbsBox(void* p, double* a, double* b)
    {
        var n = NewNurbs(); bool rc = NurbForm(p, n) > 0 && CVBox(CV(n), n->m_cv_count, n->m_cv_stride, n->m_dim, n->m_is_rat != 0, a, b);
        ONClass.Delete(n); return rc;
    }

    static void Common(ONClass c, int size, CurveEvFn ev, DomainFn dom, IntFn degree)
    {
        c.Size = size; c.Set(ev); c.Set(dom); c.Set(degree, "Degree"); c.Set<BBoxFn>(NurbsBox);
        c.Set<TestFn>(p => true, "IsDeformable");
    }

    static partial void OtherCurves()
    {
        ONClass l = C("ON_LineCurve");
        Common(l, 88, EvLine, (p, dir, d) => { d[0] = ((ON_LineCurve*)p)->m_t.m_t[0]; d[1] = ((ON_LineCurve*)p)->m_t.m_t[1]; }, p => 1);
        l.Set<IntFn>(p => ((ON_LineCurve*)p)->m_dim, "Dimension");
        l.Set<NurbFormFn>((p, q) => { var c = (ON_LineCurve*)p; NurbsLine((ON_NurbsCurve*)q, c->m_t.m_t, 2, &c->m_line.from, c->m_dim > 0 ? c->m_dim : 3); return 1; });
        l.Set<IntervalFn>((p, dir, t0, t1) => { var c = (ON_LineCurve*)p; c->m_t.m_t[0] = t0; c->m_t.m_t[1] = t1; return true; }, "SetDomain");
        l.Set<IntervalFn>((p, dir, t0, t1) =>
        {
            var c = (ON_LineCurve*)p; Vec a = At(p, t0), b = At(p, t1);
            VG.R(&c->m_line.from.x) = a; VG.R(&c->m_line.to.x) = b; c->m_t.m_t[0] = t0; c->m_t.m_t[1] = t1; return true;
        }, "Trim");
        l.Set<TestFn>(p => { var c = (ON_LineCurve*)p; ON_3dPoint f = c->m_line.from; c->m_line.from = c->m_line.to; c->m_line.to = f; double t = c->m_t.m_t[0]; c->m_t.m_t[0] = -c->m_t.m_t[1]; c->m_t.m_t[1] = -t; return true; }, "Reverse");
        l.Set<TransformFn>((p, x) => XPoint(x, &((ON_LineCurve*)p)->m_line.from.x) && XPoint(x, &((ON_LineCurve*)p)->m_line.to.x));
        l.Set<IsValidFn>((p, log) => ((ON_LineCurve*)p)->m_t.m_t[0] < ((ON_LineCurve*)p)->m_t.m_t[1] && (At(p, T0(p)) - At(p, T1(p))).L > 0);

        ONClass a = C("ON_ArcCurve");
        Common(a, 192, EvArc, (p, dir, d) => { d[0] = ((ON_ArcCurve*)p)->m_t.m_t[0]; d[1] = ((ON_ArcCurve*)p)->m_t.m_t[1]; }, p => 2);
        a.Set<IntFn>(p => ((ON_ArcCurve*)p)->m_dim, "Dimension");
        a.Set<NurbFormFn>((p, q) => NurbsArc(p, (ON_NurbsCurve*)q));
        a.Set<IsValidFn>((p, log) => { var c = (ON_ArcCurve*)p; return c->m_t.m_t[0] < c->m_t.m_t[1] && c->m_arc.circle.radius > 0 && c->m_arc.m_angle.m_t[0] < c->m_arc.m_angle.m_t[1]; });
        a.Set<IntervalFn>((p, dir, t0, t1) => { var c = (ON_ArcCurve*)p; c->m_t.m_t[0] = t0; c->m_t.m_t[1] = t1; return true; }, "SetDomain");
        a.Set<IntervalFn>((p, dir, t0, t1) =>
        {
            var c = (ON_ArcCurve*)p; double* g = c->m_arc.m_angle.m_t;
            Lerp(g[0], g[1], c->m_t.m_t[0], c->m_t.m_t[1], t0, out double b0, out _); Lerp(g[0], g[1], c->m_t.m_t[0], c->m_t.m_t[1], t1, out double b1, out _);
            g[0] = b0; g[1] = b1; c->m_t.m_t[0] = t0; c->m_t.m_t[1] = t1; return true;
        }, "Trim");
        a.Set<TestFn>(p =>
        {
            var c = (ON_ArcCurve*)p; ON_Plane* pl = &c->m_arc.circle.plane; double* g = c->m_arc.m_angle.m_t;
            pl->yaxis.x = -pl->yaxis.x; pl->yaxis.y = -pl->yaxis.y; pl->yaxis.z = -pl->yaxis.z; pl->zaxis.x = -pl->zaxis.x; pl->zaxis.y = -pl->zaxis.y; pl->zaxis.z = -pl->zaxis.z;
            double t = g[0]; g[0] = -g[1]; g[1] = -t; t = c->m_t.m_t[0]; c->m_t.m_t[0] = -c->m_t.m_t[1]; c->m_t.m_t[1] = -t; return true;
        }, "Reverse");
        a.Set<TransformFn>((p, x) =>
        {
            var c = (ON_ArcCurve*)p; ON_Plane* pl = &c->m_arc.circle.plane; double r = c->m_arc.circle.radius;
            Vec o = VG.R(&pl->origin.x), X = o + VG.R(&pl->xaxis.x) * r, Y = o + VG.R(&pl->yaxis.x) * r;
            if (!XPoint(x, &o.x) || !XPoint(x, &X.x) || !XPoint(x, &Y.x)) return false;
            Vec xa = (X - o).U, ya = (Y - o - xa * ((Y - o) * xa)).U;
            VG.R(&pl->origin.x) = o; VG.R(&pl->xaxis.x) = xa; VG.R(&pl->yaxis.x) = ya; VG.R(&pl->zaxis.x) = (xa ^ ya);
            c->m_arc.circle.radius = (X - o).L; return true;
        });

        ONClass y = C("ON_PolylineCurve");
        Common(y, 52, EvPolyline, (p, dir, d) => { var c = (ON_PolylineCurve*)p; PolyT(c); if (c->m_t.m_count > 1) { d[0] = c->m_t.m_a[0]; d[1] = c->m_t.m_a[c->m_t.m_count - 1]; } }, p => 1);
        y.Set<IntFn>(p => ((ON_PolylineCurve*)p)->m_dim, "Dimension");
        y.Set<IsValidFn>((p, log) => { var c = (ON_PolylineCurve*)p; PolyT(c); if (c->m_pline.m_count < 2 || c->m_t.m_count != c->m_pline.m_count) return false; for (int i = 1; i < c->m_t.m_count; i++) if (!(c->m_t.m_a[i - 1] < c->m_t.m_a[i])) return false; return true; });
        y.Set<CopyFn>((d, s) => { NativeArray.Unshare(&((ON_PolylineCurve*)d)->m_pline, 24); NativeArray.Unshare(&((ON_PolylineCurve*)d)->m_t, 8); });
        y.Set<DestroyFn>(p => { NativeArray.Destroy(&((ON_PolylineCurve*)p)->m_pline); NativeArray.Destroy(&((ON_PolylineCurve*)p)->m_t); });
        y.Set<SpanFn>((p, dir, s) => { var c = (ON_PolylineCurve*)p; PolyT(c); if (s != null) for (int i = 0; i < c->m_t.m_count; i++) s[i] = c->m_t.m_a[i]; return c->m_t.m_count - 1; });
        y.Set<NurbFormFn>((p, q) => { var c = (ON_PolylineCurve*)p; NurbsLine((ON_NurbsCurve*)q, PolyT(c), c->m_t.m_count, c->m_pline.m_a, c->m_dim > 0 ? c->m_dim : 3); return 1; });
        y.Set<IntervalFn>((p, dir, t0, t1) => { var c = (ON_PolylineCurve*)p; double* T = c->m_t.m_a; int m = c->m_t.m_count; double a0 = T[0], a1 = T[m - 1]; for (int i = 0; i < m; i++) T[i] = t0 + (T[i] - a0) * (t1 - t0) / (a1 - a0); return true; }, "SetDomain");
        y.Set<IntervalFn>((p, dir, t0, t1) =>
        {
            var c = (ON_PolylineCurve*)p; Vec a0 = At(p, t0), a1 = At(p, t1); var P = new List<Vec> { a0 }; var T = new List<double> { t0 };
            for (int i = 0; i < c->m_t.m_count; i++) if (c->m_t.m_a[i] > t0 && c->m_t.m_a[i] < t1) { P.Add(VG.R(&c->m_pline.m_a[i].x)); T.Add(c->m_t.m_a[i]); }
            P.Add(a1); T.Add(t1);
            NativeArray.Empty(&c->m_pline); NativeArray.Empty(&c->m_t);
            for (int i = 0; i < P.Count; i++) { Vec q = P[i]; double t = T[i]; NativeArray.Append(&c->m_pline, 24, &q); NativeArray.Append(&c->m_t, 8, &t); }
            return true;
        }, "Trim");
        y.Set<TestFn>(p => { var c = (ON_PolylineCurve*)p; NativeArray.Reverse(&c->m_pline, 24); NativeArray.Reverse(&c->m_t, 8); for (int i = 0; i < c->m_t.m_count; i++) c->m_t.m_a[i] = -c->m_t.m_a[i]; return true; }, "Reverse");
        y.Set<TransformFn>((p, x) => { var c = (ON_PolylineCurve*)p; for (int i = 0; i < c->m_pline.m_count; i++) if (!XPoint(x, &c->m_pline.m_a[i].x)) return false; return true; });

        ONClass pc = C("ON_PolyCurve");
        Common(pc, 48, EvPoly, (p, dir, d) => { int m = SegT(p)->m_count; if (m > 1) { d[0] = SegT(p)->m_a[0]; d[1] = SegT(p)->m_a[m - 1]; } }, p => { int r = 0; for (int i = 0; i < Segs(p)->m_count; i++) r = Math.Max(r, Degree(Seg(p, i))); return r; });
        pc.Set<IntFn>(p => Segs(p)->m_count > 0 ? ONClass.Dimension(Seg(p, 0)) : 0, "Dimension");
        pc.Set<IsValidFn>((p, log) => { if (Segs(p)->m_count < 1 || SegT(p)->m_count != Segs(p)->m_count + 1) return false; for (int i = 0; i < Segs(p)->m_count; i++) if (!(SegT(p)->m_a[i] < SegT(p)->m_a[i + 1]) || !ONClass.IsValid(Seg(p, i), log)) return false; return true; });
        pc.Set<CopyFn>((d, s) => { NativeArray.Unshare(Segs(d), 4); NativeArray.Unshare(SegT(d), 8); for (int i = 0; i < Segs(d)->m_count; i++) Segs(d)->m_a[i] = Handles.Of(ONClass.Duplicate(Seg(s, i))); });
        pc.Set<DestroyFn>(p => { for (int i = 0; i < Segs(p)->m_count; i++) ONClass.Delete(Seg(p, i)); NativeArray.Destroy(Segs(p)); NativeArray.Destroy(SegT(p)); });
        pc.Set<SpanFn>((p, dir, s) =>
        {
            var r = new List<double>();
            for (int i = 0; i < Segs(p)->m_count; i++)
                foreach (double u in SpanVector(Seg(p, i))) { double d = SegT(p)->m_a[i] + (u - T0(Seg(p, i))) * (SegT(p)->m_a[i + 1] - SegT(p)->m_a[i]) / (T1(Seg(p, i)) - T0(Seg(p, i))); if (r.Count == 0 || d > r[r.Count - 1]) r.Add(d); }
            if (s != null) for (int i = 0; i < r.Count; i++) s[i] = r[i];
            return r.Count - 1;
        });
        pc.Set<NurbFormFn>((p, q) =>
        {
            var n = (ON_NurbsCurve*)q; int rc = 1; Destroy(n);
            for (int i = 0; i < Segs(p)->m_count; i++)
            {
                var s = NewNurbs(); int r = NurbForm(Seg(p, i), s);
                if (r == 0) { ONClass.Delete(s); return 0; }
                rc = Math.Max(rc, r); SetNurbsDomain(s, 0, SegT(p)->m_a[i], SegT(p)->m_a[i + 1]);
                if (i == 0) Assign(n, s); else Append(n, s);
                ONClass.Delete(s);
            }
            return Segs(p)->m_count > 0 ? rc : 0;
        });
        pc.Set<IntervalFn>((p, dir, t0, t1) => { double* T = SegT(p)->m_a; int m = SegT(p)->m_count; double a0 = T[0], a1 = T[m - 1]; for (int i = 0; i < m; i++) T[i] = t0 + (T[i] - a0) * (t1 - t0) / (a1 - a0); return true; }, "SetDomain");
        pc.Set<IntervalFn>((p, dir, t0, t1) =>
        {
            int i0 = SegIndex(p, t0, 1), i1 = SegIndex(p, t1, -1);
            for (int i = Segs(p)->m_count - 1; i > i1; i--) { ONClass.Delete(Seg(p, i)); NativeArray.Remove(Segs(p), 4, i); NativeArray.Remove(SegT(p), 8, i + 1); }
            for (int i = 0; i < i0; i++) { ONClass.Delete(Seg(p, 0)); NativeArray.Remove(Segs(p), 4, 0); NativeArray.Remove(SegT(p), 8, 0); }
            int last = Segs(p)->m_count - 1;
            double s1 = SegParam(p, last, t1, out _); Trim(Seg(p, last), T0(Seg(p, last)), s1); SegT(p)->m_a[last + 1] = t1;
            double s0 = SegParam(p, 0, t0, out _); Trim(Seg(p, 0), s0, T1(Seg(p, 0))); SegT(p)->m_a[0] = t0;
            return true;
        }, "Trim");
        pc.Set<TestFn>(p =>
        {
            for (int i = 0; i < Segs(p)->m_count; i++) Reverse(Seg(p, i));
            NativeArray.Reverse(Segs(p), 4); NativeArray.Reverse(SegT(p), 8);
            for (int i = 0; i < SegT(p)->m_count; i++) SegT(p)->m_a[i] = -SegT(p)->m_a[i];
            return true;
        }, "Reverse");
        pc.Set<TransformFn>((p, x) => { for (int i = 0; i < Segs(p)->m_count; i++) if (!ONClass.Transform(Seg(p, i), x)) return false; return true; });
        pc.Set<DumpFn>((p, log) =>
        {
            TextLog.Print(log, $"ON_PolyCurve segment count = {Segs(p)->m_count}\n");
            TextLog.PushIndent(log);
            for (int i = 0; i < Segs(p)->m_count; i++)
            {
                TextLog.Print(log, $"Segment {i + 1}: domain = {Dom(SegT(p)->m_a[i], SegT(p)->m_a[i + 1])}\n");
                TextLog.PushIndent(log); ONClass.Dump(Seg(p, i), log); TextLog.PopIndent(log);
            }
            TextLog.PopIndent(log);
        });
        l.Set<DumpFn>((p, log) => { var c = (ON_LineCurve*)p; TextLog.Block(log, $"ON_LineCurve: domain = {Dom(c->m_t.m_t[0], c->m_t.m_t[1])}", $"start = {TextLog.Point(&c->m_line.from.x, 3)}", $"end = {TextLog.Point(&c->m_line.to.x, 3)}"); });
        a.Set<DumpFn>((p, log) => OnNative.ON_Arc_Dump(&((ON_ArcCurve*)p)->m_arc, (ON_TextLog*)log));
        y.Set<DumpFn>((p, log) =>
        {
            var c = (ON_PolylineCurve*)p; var pt = new string[c->m_pline.m_count];
            for (int i = 0; i < pt.Length; i++) pt[i] = $"point[{i}] = {TextLog.Point(&c->m_pline.m_a[i].x, 3)}" + (i < c->m_t.m_count ? $", t = {TextLog.G(c->m_t.m_a[i])}" : "");
            TextLog.Block(log, $"ON_PolylineCurve: {pt.Length} points", pt);
        });

        ONClass px = C("ON_CurveProxy");
        Common(px, 64, EvProxy, (p, dir, d) => { d[0] = ((double*)((byte*)p + 40))[0]; d[1] = ((double*)((byte*)p + 40))[1]; }, p => Degree(Real(p)));
        px.Set<IntFn>(p => ONClass.Dimension(Real(p)), "Dimension");
        px.Set<NurbFormFn>((p, q) =>
        {
            double* r = (double*)((byte*)p + 24), d = (double*)((byte*)p + 40);
            int rc = NurbForm(Real(p), (ON_NurbsCurve*)q);
            if (rc == 0 || !Trim(q, r[0], r[1]) || (*(int*)((byte*)p + 20) != 0 && !Reverse(q))) return 0;
            SetNurbsDomain(q, 0, d[0], d[1]); return rc;
        });
        px.Set<SpanFn>((p, dir, s) =>
        {
            var r = new List<double>();
            foreach (double u in SpanVector(Real(p))) { double* rd = (double*)((byte*)p + 24); if (u >= rd[0] && u <= rd[1]) r.Add(u); }
            double* d = (double*)((byte*)p + 40); double k0 = RealParam(p, d[0], out _), k1 = RealParam(p, d[1], out _);
            var t = new List<double> { d[0], d[1] };
            foreach (double u in r) { double v = d[0] + (u - k0) / (k1 - k0) * (d[1] - d[0]); if (v > d[0] && v < d[1]) t.Add(v); }
            t.Sort(); if (s != null) for (int i = 0; i < t.Count; i++) s[i] = t[i];
            return t.Count - 1;
        });
        px.Set<IntervalFn>((p, dir, t0, t1) => { double* d = (double*)((byte*)p + 40); d[0] = t0; d[1] = t1; return true; }, "SetDomain");
        px.Set<IntervalFn>((p, dir, t0, t1) =>
        {
            double* r = (double*)((byte*)p + 24), d = (double*)((byte*)p + 40);
            double a = RealParam(p, t0, out _), b = RealParam(p, t1, out _);
            r[0] = Math.Min(a, b); r[1] = Math.Max(a, b); d[0] = t0; d[1] = t1; return true;
        }, "Trim");
        px.Set<TestFn>(p => { double* d = (double*)((byte*)p + 40); double t = d[0]; d[0] = -d[1]; d[1] = -t; *(int*)((byte*)p + 20) ^= 1; return true; }, "Reverse");

        ONClass cs = C("ON_CurveOnSurface");
        Common(cs, 28, EvOnSurface, (p, dir, d) => Domain(Handles.Ptr(*(int*)((byte*)p + 16)), d), p => Degree(Handles.Ptr(*(int*)((byte*)p + 16))));
        cs.Set<CopyFn>((d, s) => { for (int i = 16; i < 28; i += 4) { int* h = (int*)((byte*)d + i); if (*h != 0) *h = Dup(*h); } });
        cs.Set<DestroyFn>(p => { for (int i = 16; i < 28; i += 4) { int* h = (int*)((byte*)p + i); ONClass.Delete(Handles.Ptr(*h)); *h = 0; } });
    }
}

/// <summary>ON_BezierCurve (no class tag): +0 dim, +4 is_rat, +8 order, +12 stride, +16 CV buffer handle, +20 capacity.</summary>
internal static unsafe partial class Bez
{
    public static double* CV(ON_BezierCurve* b, int i = 0) => Handles.Ptr<double>(*(int*)((byte*)b + 16)) + i * b->m_cv_stride;
    public static ON_BezierCurve* New() => (ON_BezierCurve*)NativeHeap.New(24);
    public static bool Create(ON_BezierCurve* b, int dim, bool rat, int order)
    {
        if (dim < 1 || order < 2) return false;
        b->m_dim = dim; b->m_is_rat = rat ? 1 : 0; b->m_order = order; b->m_cv_stride = dim + b->m_is_rat; b->m_cv_capacity = b->m_cv_stride * order;
        Crv.SetBuf(b, 16, Crv.NewD(b->m_cv_capacity)); return true;
    }
    public static void Destroy(ON_BezierCurve* b) { Crv.SetBuf(b, 16, null); b->m_dim = b->m_is_rat = b->m_order = b->m_cv_stride = b->m_cv_capacity = 0; }
    public static double* Knots(int order) { double* k = Crv.NewD(2 * order - 2); for (int i = order - 1; i < 2 * order - 2; i++) k[i] = 1; return k; }
    public static ON_NurbsCurve* ToNurbs(ON_BezierCurve* b, ON_NurbsCurve* n)
    {
        if (!Crv.Create(n, b->m_dim, b->m_is_rat != 0, b->m_order, b->m_order)) return n;
        for (int i = 0; i < b->m_order; i++) { Crv.Knot(n)[i + b->m_order - 2] = 1; for (int d = 0; d < b->m_cv_stride; d++) Crv.CV(n, i)[d] = CV(b, i)[d]; }
        for (int i = 0; i < b->m_order - 1; i++) Crv.Knot(n)[i] = 0;
        return n;
    }
    /// <summary>From a NURBS curve with one span, clamped (after Trim).</summary>
    public static bool FromNurbs(ON_BezierCurve* b, ON_NurbsCurve* n)
    {
        if (n->m_cv_count != n->m_order || !Create(b, n->m_dim, n->m_is_rat != 0, n->m_order)) return false;
        for (int i = 0; i < n->m_order; i++) for (int d = 0; d < b->m_cv_stride; d++) CV(b, i)[d] = Crv.CV(n, i)[d];
        return true;
    }
    public static bool Ev(ON_BezierCurve* b, double t, int n, double* v)
    {
        double* k = Knots(b->m_order);
        bool rc = Crv.Eval(b->m_dim, b->m_is_rat != 0, b->m_order, b->m_order, b->m_cv_stride, k, CV(b), t, n, 0, v);
        NativeHeap.Delete(k); return rc;
    }
    /// <summary>Runs a NURBS operation on the Bezier's NURBS form and copies it back.</summary>
    public static bool Via(ON_BezierCurve* b, Func<IntPtr, bool> f)
    {
        var n = ToNurbs(b, Crv.NewNurbs()); bool rc = f((IntPtr)n) && (n->m_cv_count == n->m_order ? FromNurbs(b, n) : false);
        ONClass.Delete(n); return rc;
    }
}

internal static unsafe partial class Crv
{
    public static bool Grow(void* p, int off, ref int cap, int n)
    {
        double* b = NewD(n), o = Handles.Ptr<double>(*(int*)((byte*)p + off));
        for (int i = 0; i < cap && o != null; i++) b[i] = o[i];
        SetBuf(p, off, b); cap = n; return true;
    }
}

internal static unsafe partial class Crv
{
    public static int Side(MIROZO.OpenNURBS.IOnCurve.EvaluateSide s) => s == MIROZO.OpenNURBS.IOnCurve.EvaluateSide.from_below ? -1 : 1;
    public static MIROZO.OpenNURBS.ValueTypes.Point3d P(Vec v) => new MIROZO.OpenNURBS.ValueTypes.Point3d { X = v.x, Y = v.y, Z = v.z };
    public static MIROZO.OpenNURBS.ValueTypes.Vector3d V(Vec v) => new MIROZO.OpenNURBS.ValueTypes.Vector3d { X = v.x, Y = v.y, Z = v.z };
    public static bool IsClosed(void* p)
    {
        double t0 = T0(p), t1 = T1(p);
        return t0 < t1 && (At(p, t0) - At(p, t1, 0, -1)).L <= Zero && Length(p, t0, t1) > Zero && !IsLinearish(p);
    }
    static bool IsLinearish(void* p) { Vec a = At(p, T0(p)), m = At(p, (T0(p) + T1(p)) / 2), q = At(p, T0(p) + (T1(p) - T0(p)) / 3); return ((m - a) ^ (q - a)).L <= Zero; }
    public static bool IsPeriodic(void* p)
    {
        if (ONClass.Of(p) == C("ON_ArcCurve")) return IsClosed(p);
        if (ONClass.Of(p) != C("ON_NurbsCurve")) return false;
        var c = (ON_NurbsCurve*)p; int o = c->m_order, n = c->m_cv_count; double* k = Knot(c);
        if (o < 3 || n < 2 * o - 2 || k[0] == k[o - 2]) return false;
        for (int i = 0; i < o - 1; i++) for (int d = 0; d < c->m_cv_stride; d++) if (CV(c, i)[d] != CV(c, n - o + 1 + i)[d]) return false;
        return true;
    }
    public static bool IsPlanar(void* p, ON_Plane* pl, double tol)
    {
        var pts = new List<Vec>(); foreach (double t in Samples(p, 8)) pts.Add(At(p, t));
        if (!FitPlane(pts, out Vec o, out Vec z))
        {
            Vec d = (pts[pts.Count - 1] - pts[0]).U; if (d.L == 0) return false;
            z = ((Math.Abs(d.z) < 0.9 ? new Vec(0, 0, 1) : new Vec(1, 0, 0)) ^ d).U;
        }
        foreach (Vec q in pts) if (Math.Abs(((q - o) * z)) > tol) return false;
        if (pl != null) SetPlane(pl, o, z);
        return true;
    }
    public static void SetPlane(ON_Plane* pl, Vec o, Vec z)
    {
        Vec x = ((Math.Abs(z.z) < 0.9 ? new Vec(0, 0, 1) : new Vec(1, 0, 0)) ^ z).U * -1, y = (z ^ x);
        VG.R(&pl->origin.x) = o; VG.R(&pl->xaxis.x) = x; VG.R(&pl->yaxis.x) = y; VG.R(&pl->zaxis.x) = z;
        pl->plane_equation.x = z.x; pl->plane_equation.y = z.y; pl->plane_equation.z = z.z; pl->plane_equation.d = -(z * o);
    }
    /// <summary>Circle through start, middle and end; every sample within tol of it.</summary>
    public static bool IsArc(void* p, ON_Plane* pl, ON_Arc* arc, double tol)
    {
        double t0 = T0(p), t1 = T1(p);
        Vec a = At(p, t0), b = At(p, (t0 + t1) / 2), e = At(p, t1, 0, -1);
        if ((e - a).L <= Zero) b = At(p, t0 + (t1 - t0) / 3);
        Vec q = (e - a).L <= Zero ? At(p, t0 + 2 * (t1 - t0) / 3) : e; ON_Circle ci;
        if (((b - a) ^ (q - a)).L <= Zero || !VG.Circle3(&ci, a, b, q)) return false;
        Vec c = VG.R(&ci.plane.origin); double r = ci.radius;
        foreach (double t in Samples(p, 8)) if (Math.Abs((At(p, t) - c).L - r) > Math.Max(tol, 1e-9 * r)) return false;
        if (pl != null && !IsPlanar(p, pl, Math.Max(tol, 1e-9 * r))) return false;
        if (arc != null)
        {
            arc->circle = ci; arc->m_angle.m_t[0] = 0;
            double ang = Math.Atan2((e - c) * VG.R(&ci.plane.yaxis), (e - c) * VG.R(&ci.plane.xaxis)); if (ang <= Zero) ang += 2 * Math.PI;
            arc->m_angle.m_t[1] = ang;
        }
        return true;
    }
    /// <summary>Continuity c (ON::continuity) at t: compares the evaluations from below and above.</summary>
    public static bool Continuous(void* p, int c, double t, double cosTol, double curvTol)
    {
        // Subtracting 5 turns each locus continuity type into its plain type. With the early
        // return below, t at a domain end always passes. openNURBS's locus types also test
        // continuity across the seam of a closed curve at those end parameters.
        if (c > 5) c -= 5;
        if (t <= T0(p) || t >= T1(p) || c <= 0) return true;
        var a = new Vec[3]; var b = new Vec[3];
        if (!Ev3(p, t, 2, -1, a) || !Ev3(p, t, 2, 1, b)) return false;
        double tol = Zero * Math.Max(1, a[0].L);
        if ((a[0] - b[0]).L > tol) return false;
        switch (c)
        {
            case 2: return (a[1] - b[1]).L <= tol * Math.Max(1, a[1].L);
            case 3: return (a[1] - b[1]).L <= tol * Math.Max(1, a[1].L) && (a[2] - b[2]).L <= tol * Math.Max(1, a[2].L);
            case 4: return (Tangent(a[1], a[2]) * Tangent(b[1], b[2])) >= cosTol;
            case 5: return (Tangent(a[1], a[2]) * Tangent(b[1], b[2])) >= cosTol && (Curvature(a[1], a[2]) - Curvature(b[1], b[2])).L <= curvTol * Math.Max(1, Curvature(a[1], a[2]).L);
        }
        return true;
    }
    /// <summary>Parameter map between a curve and its NURBS form (differs only for arcs): by the closest point.</summary>
    public static bool NurbParam(void* p, double t, ref double r, bool toNurbs)
    {
        if (ONClass.Of(p) != C("ON_ArcCurve") && ONClass.Of(p) != C("ON_PolyCurve")) { r = t; return true; }
        var n = NewNurbs(); bool rc = NurbForm(p, n) > 0;
        if (rc) { void* src = toNurbs ? p : n, dst = toNurbs ? n : p; rc = ClosestPoint(dst, At(src, t), out double u, 0, T0(dst), T1(dst)); r = u; }
        ONClass.Delete(n); return rc;
    }
}

internal static unsafe partial class Crv
{
    /// <summary>Length, centroid and first, second and product moments of the curve (mass type 1).</summary>
    public static bool LengthMass(void* p, ON_MassProperties* m, bool len, bool first, bool second, bool product)
    {
        List<double> s = Samples(p, 16); double L = 0; double* F = stackalloc double[3], S = stackalloc double[9], b = stackalloc double[3];
        for (int i = 0; i + 1 < s.Count; i++)
        {
            double a = s[i], h = (s[i + 1] - a) / 2;
            for (int g = 0; g < 5; g++)
            {
                double t = a + h + h * gx[g], w = gw[g] * h * At(p, t, 1).L; Vec x = At(p, t); L += w;
                Mass.Add(F, S, w, x);
            }
        }
        if (!(L > 0)) return false;
        var r = new ON_MassProperties { m_mass_type = 1 };
        Mass.Moments(&r, L, F, S, b);
        Mass.Store(m, r, len, first, second, product);
        return true;
    }
}

internal static unsafe partial class Bez
{
    public static bool Set(ON_BezierCurve* b, int i, double* h, int is4d)
    {
        double* P = CV(b, i); double w = is4d != 0 ? h[3] : 1;
        for (int d = 0; d < b->m_dim; d++) { double x = d < 3 ? h[d] : 0; P[d] = is4d != 0 ? (b->m_is_rat != 0 ? x : x / w) : x * w; }
        if (b->m_is_rat != 0) P[b->m_dim] = w;
        return true;
    }
    public static void Assign(ON_BezierCurve* d, ON_BezierCurve* s)
    {
        if (d == s) return;
        if (!Create(d, s->m_dim, s->m_is_rat != 0, s->m_order)) { Destroy(d); return; }
        for (int i = 0; i < s->m_order; i++) for (int k = 0; k < s->m_cv_stride; k++) CV(d, i)[k] = CV(s, i)[k];
    }
    /// <summary>The Bezier interpolating the points at uniform parameters on [0,1].</summary>
    public static bool Loft(ON_BezierCurve* b, ON_3dPointArray* pts)
    {
        int n = pts->m_count;
        if (n < 2 || !Create(b, 3, false, n)) return false;
        var A = new double[n, n + 3];
        for (int i = 0; i < n; i++)
        {
            double t = (double)i / (n - 1);
            for (int j = 0; j < n; j++) A[i, j] = Crv.Binom(n - 1, j) * Math.Pow(t, j) * Math.Pow(1 - t, n - 1 - j);
            for (int d = 0; d < 3; d++) A[i, n + d] = (&pts->m_a[i].x)[d];
        }
        for (int c = 0; c < n; c++)
        {
            int piv = c; for (int r = c + 1; r < n; r++) if (Math.Abs(A[r, c]) > Math.Abs(A[piv, c])) piv = r;
            for (int k = 0; k < n + 3; k++) { double x = A[c, k]; A[c, k] = A[piv, k]; A[piv, k] = x; }
            for (int r = 0; r < n; r++) if (r != c) { double f = A[r, c] / A[c, c]; for (int k = 0; k < n + 3; k++) A[r, k] -= f * A[c, k]; }
        }
        for (int i = 0; i < n; i++) for (int d = 0; d < 3; d++) CV(b, i)[d] = A[i, n + d] / A[i, i];
        return true;
    }
}

/// <summary>ON_PolynomialCurve: coefficients (4d, homogeneous) of the polynomial in the normalized parameter of m_domain.</summary>
internal static unsafe class Poly
{
    public static bool Create(ON_PolynomialCurve* p, int dim, bool rat, int order)
    {
        if (dim < 1 || order < 1) return false;
        p->m_dim = dim; p->m_is_rat = rat ? 1 : 0; p->m_order = order;
        NativeArray.SetCapacity(&p->m_cv, 32, order); NativeArray.Zero(&p->m_cv, 32); p->m_cv.m_count = order;
        for (int i = 0; i < order; i++) p->m_cv.m_a[i].w = i == 0 ? 1 : 0;
        p->m_domain.m_t[0] = 0; p->m_domain.m_t[1] = 1;
        return true;
    }
    public static void Destroy(ON_PolynomialCurve* p) { NativeArray.Destroy(&p->m_cv); p->m_dim = p->m_is_rat = p->m_order = 0; }
    public static void FromBezier(ON_PolynomialCurve* p, ON_BezierCurve* b)
    {
        int n = b->m_order, deg = n - 1;
        if (!Create(p, b->m_dim, b->m_is_rat != 0, n)) return;
        for (int k = 0; k < n; k++)
        {
            double* a = &p->m_cv.m_a[k].x; a[3] = 0;
            for (int i = 0; i <= k; i++)
            {
                double f = Crv.Binom(deg, k) * Crv.Binom(k, i) * ((k - i) % 2 == 0 ? 1 : -1); double* P = Bez.CV(b, i);
                for (int d = 0; d < b->m_dim && d < 3; d++) a[d] += f * P[d];
                a[3] += f * (b->m_is_rat != 0 ? P[b->m_dim] : 1);
            }
        }
    }
    public static void ToBezier(ON_PolynomialCurve* p, ON_BezierCurve* b)
    {
        int n = p->m_order, deg = n - 1;
        if (!Bez.Create(b, p->m_dim, p->m_is_rat != 0, n)) return;
        for (int i = 0; i < n; i++)
        {
            double* h = stackalloc double[4];
            for (int k = 0; k <= i; k++) { double f = Crv.Binom(i, k) / Crv.Binom(deg, k); for (int d = 0; d < 4; d++) h[d] += f * (&p->m_cv.m_a[k].x)[d]; }
            double* P = Bez.CV(b, i);
            for (int d = 0; d < p->m_dim && d < 3; d++) P[d] = h[d];
            if (p->m_is_rat != 0) P[p->m_dim] = h[3];
        }
    }
}

internal static unsafe partial class Crv
{
    /// <summary>Area swept from base point b in the plane with normal n (mass type 2) and its moments: a thin triangle's first and second moments about b are 2/3 and 1/2 of its area times those of its far point.</summary>
    public static bool AreaMass(void* p, Vec b, Vec n, ON_MassProperties* m, bool area, bool first, bool second, bool product)
    {
        List<double> s = Samples(p, 16); double A = 0; double* F = stackalloc double[12], S = F + 3, o = stackalloc double[] { b.x, b.y, b.z }; var r = new Vec[2];
        if (n.L == 0 && !FitPlane(s.ConvertAll(t => At(p, t)), out _, out n)) return false;
        n = n.U;
        for (int i = 0; i + 1 < s.Count; i++)
        {
            double a = s[i], h = (s[i + 1] - a) / 2;
            for (int g = 0; g < 5; g++)
                if (Ev3(p, a + h + h * gx[g], 1, 0, r))
                {
                    Vec q = r[0] - b; double w = gw[g] * h * 0.5 * ((q ^ r[1]) * n); A += w;
                    Mass.Add(F, S, w, q, 2.0 / 3, 0.5);
                }
        }
        if (A == 0) return false;
        if (A < 0) { A = -A; for (int j = 0; j < 12; j++) F[j] = -F[j]; }
        var x = new ON_MassProperties { m_mass_type = 2 };
        Mass.Moments(&x, A, F, S, o);
        Mass.Store(m, x, area, first, second, product);
        return true;
    }
}

internal static unsafe partial class Crv
{
    /// <summary>ON_LineCurve(from, to) of dimension dim, domain [0, length].</summary>
    public static ON_LineCurve* NewLine(double* a, double* b, int dim)
    {
        var c = (ON_LineCurve*)New("ON_LineCurve", 88);
        for (int i = 0; i < dim; i++) { (&c->m_line.from.x)[i] = a[i]; (&c->m_line.to.x)[i] = b[i]; }
        c->m_t.m_t[1] = (VG.R(&c->m_line.to.x) - VG.R(&c->m_line.from.x)).L; c->m_dim = dim;
        return c;
    }
}

internal static unsafe partial class Crv
{
    /// <summary>Linear fractional reparameterization u = k s / (1 + (k-1) s) of the normalized domain: same shape, end weight ratio times k^degree.</summary>
    public static bool Reparameterize(ON_NurbsCurve* c, double k)
    {
        if (!(k > 0) || c->m_order < 2 || !OnNative.ON_NurbsCurve_MakePiecewiseBezier(c, false) || !MakeRational(c, true)) return false;
        int p = c->m_order - 1, spans = (c->m_cv_count - 1) / p, K = KnotCount(c);
        double* kn = Knot(c); double t0 = kn[0], t1 = kn[K - 1], F = 1;
        Func<double, double> inv = u => u / (k - (k - 1) * u);
        for (int j = 0; j < spans; j++)
        {
            double a = (kn[j * p] - t0) / (t1 - t0), b = (kn[(j + 1) * p] - t0) / (t1 - t0), a2 = inv(a), b2 = inv(b);
            double lam = k * (b2 - a2) / ((1 + (k - 1) * a2) * (1 + (k - 1) * a2) * (b - a)), f = F;
            for (int i = 0; i <= p; i++, f *= lam) if (i > 0 || j == 0) for (int d = 0; d < c->m_cv_stride; d++) CV(c, j * p + i)[d] *= f;
            F = f / lam;
        }
        for (int i = 0; i < K; i++) kn[i] = t0 + inv((kn[i] - t0) / (t1 - t0)) * (t1 - t0);
        return true;
    }
}

internal static unsafe partial class Crv
{
    /// <summary>Moves the start (end 0) or end (1) of a NURBS, line, polyline or poly curve to q.</summary>
    public static bool SetEnd(void* p, int end, Vec q)
    {
        ONClass c = ONClass.Of(p);
        if (c == C("ON_NurbsCurve")) { var n = (ON_NurbsCurve*)p; if (!OnNative.ON_NurbsCurve_ClampEnd(n, end)) return false; double* h = stackalloc double[4]; GetCV(n, end == 0 ? 0 : n->m_cv_count - 1, h); VG.R(h) = (q * h[3]); SetCV(n, end == 0 ? 0 : n->m_cv_count - 1, h); return true; }
        if (c == C("ON_LineCurve")) { VG.R(end == 0 ? &((ON_LineCurve*)p)->m_line.from.x : &((ON_LineCurve*)p)->m_line.to.x) = q; return true; }
        if (c == C("ON_PolylineCurve")) { var y = (ON_PolylineCurve*)p; if (y->m_pline.m_count < 2) return false; VG.R(&y->m_pline.m_a[end == 0 ? 0 : y->m_pline.m_count - 1].x) = q; return true; }
        if (c == C("ON_PolyCurve")) return Segs(p)->m_count > 0 && SetEnd(Seg(p, end == 0 ? 0 : Segs(p)->m_count - 1), end, q);
        return false;
    }
}
