// Part of the replacement of the native openNURBS layer: surfaces.
using System;
using Vec = VG.V;

static unsafe partial class OnNative
{
    public static ON_NurbsSurface* ON_NurbsSurface_New() => Srf.NewNurbs();
    public static ON_NurbsSurface* ON_NurbsSurface_New(ON_BezierSurface* a) => BezS.ToNurbs(a, Srf.NewNurbs());
    public static ON_NurbsSurface* ON_NurbsSurface_New(ON_NurbsSurface* a) { var s = Srf.NewNurbs(); Srf.Assign(s, a); return s; }
    public static ON_NurbsSurface* ON_NurbsSurface_New(int a, int b, int c, int d, int e, int f) { var s = Srf.NewNurbs(); Srf.Create(s, a, b != 0, c, d, e, f); return s; }
    public static bool ON_NurbsSurface_IsDuplicate(ON_NurbsSurface* a, ON_NurbsSurface* b, bool c, double d) { if (a->m_dim != b->m_dim || a->m_is_rat != b->m_is_rat) return false; for (int k = 0; k < 2; k++) { if (a->m_order[k] != b->m_order[k] || a->m_cv_count[k] != b->m_cv_count[k]) return false; for (int i = 0; i < Srf.KnotCount(a, k); i++) if (!c && Math.Abs(Srf.Knot(a, k)[i] - Srf.Knot(b, k)[i]) > d) return false; } for (int i = 0; i < a->m_cv_count[0]; i++) for (int j = 0; j < a->m_cv_count[1]; j++) for (int k = 0; k < a->m_dim + a->m_is_rat; k++) if (Math.Abs(Srf.CV(a, i, j)[k] - Srf.CV(b, i, j)[k]) > d) return false; return true; }
    public static void ON_NurbsSurface_New_Initialize(ON_NurbsSurface* a) { Srf.Init(); ONClass.Init(a, "ON_NurbsSurface"); for (int i = 16; i < 72; i++) ((byte*)a)[i] = 0; }
    public static int ON_NurbsSurface_New_Create(ON_NurbsSurface* a, int b, int c, int d, int e, int f, int g) => Srf.Create(a, b, c != 0, d, e, f, g) ? 1 : 0;
    public static int ON_NurbsSurface_CreateConeSurface(ON_NurbsSurface* a, ON_3dPoint b, ON_Curve* c, ON_Interval* d) { var n = Crv.NewNurbs(); int rc = 0; if (OnNative.ON_Curve_GetNurbForm(c, n, 0, d) > 0 && Srf.Create(a, 3, n->m_is_rat != 0, n->m_order, 2, n->m_cv_count, 2)) { for (int i = 0; i < Crv.KnotCount(n); i++) Srf.Knot(a, 0)[i] = Crv.Knot(n)[i]; Srf.Knot(a, 1)[0] = 0; Srf.Knot(a, 1)[1] = 1; double* h = stackalloc double[4]; for (int i = 0; i < n->m_cv_count; i++) { Crv.GetCV(n, i, h); for (int j = 0; j < 2; j++) { double* P = Srf.CV(a, i, j); for (int k = 0; k < 3; k++) P[k] = j == 0 ? h[k] : (&b.x)[k] * h[3]; if (a->m_is_rat != 0) P[3] = h[3]; } } rc = 1; } ONClass.Delete(n); return rc; }
    public static bool ON_NurbsSurface_CollapseSide(ON_NurbsSurface* a, int b, ON_3dPoint* c) { int n0 = a->m_cv_count[0], n1 = a->m_cv_count[1]; if (b < 0 || b > 3) return false; for (int k = 0; k < (b % 2 == 0 ? n0 : n1); k++) { double* P = b == 0 ? Srf.CV(a, k, 0) : b == 1 ? Srf.CV(a, n0 - 1, k) : b == 2 ? Srf.CV(a, k, n1 - 1) : Srf.CV(a, 0, k); double w = a->m_is_rat != 0 ? P[a->m_dim] : 1; Vec q = c != null && c->x != Globals.ON_UNSET_VALUE ? VG.R(&c->x) : b == 0 ? Srf.At(a, Srf.T(a, 0, 0), Srf.T(a, 1, 0)) : b == 1 ? Srf.At(a, Srf.T(a, 0, 1), Srf.T(a, 1, 0)) : b == 2 ? Srf.At(a, Srf.T(a, 0, 0), Srf.T(a, 1, 1)) : Srf.At(a, Srf.T(a, 0, 0), Srf.T(a, 1, 0)); for (int d = 0; d < a->m_dim && d < 3; d++) P[d] = (d == 0 ? q.x : d == 1 ? q.y : q.z) * w; } return true; }
    public static bool ON_NurbsSurface_CollapseSide(ON_NurbsSurface* a, int b, ON_3dPoint c) => ON_NurbsSurface_CollapseSide(a, b, &c);
    public static void ON_NurbsSurface_Destroy(ON_NurbsSurface* a) => Srf.Destroy(a);
    public static void ON_NurbsSurface_EmergencyDestroy(ON_NurbsSurface* a) { *(int*)((byte*)a + 48) = *(int*)((byte*)a + 52) = *(int*)((byte*)a + 68) = 0; Srf.Destroy(a); }
    public static double ON_NurbsSurface_ControlPolygonLength(ON_NurbsSurface* a, int b) { double L = 0; int m = a->m_cv_count[1 - b]; for (int r = 0; r < m; r++) for (int i = 1; i < a->m_cv_count[b]; i++) L += (Srf.CVPoint(a, b == 0 ? i : r, b == 0 ? r : i) - Srf.CVPoint(a, b == 0 ? i - 1 : r, b == 0 ? r : i - 1)).L; return m > 0 ? L / m : 0; }
    public static bool ON_NurbsSurface_IsRational(ON_NurbsSurface* a) => a->m_is_rat != 0;
    public static int ON_NurbsSurface_CVSize(ON_NurbsSurface* a) => a->m_dim > 0 ? a->m_dim + a->m_is_rat : 0;
    public static int ON_NurbsSurface_Order(ON_NurbsSurface* a, int b) => b == 0 || b == 1 ? a->m_order[b] : 0;
    public static int ON_NurbsSurface_CVCount(ON_NurbsSurface* a) => a->m_cv_count[0] * a->m_cv_count[1];
    public static int ON_NurbsSurface_CVCount(ON_NurbsSurface* a, int b) => b == 0 || b == 1 ? a->m_cv_count[b] : 0;
    public static int ON_NurbsSurface_KnotCount(ON_NurbsSurface* a, int b) => (b == 0 || b == 1) && a->m_order[b] >= 2 ? Srf.KnotCount(a, b) : 0;
    public static int ON_NurbsSurface_CVStyle(ON_NurbsSurface* a) => a->m_is_rat != 0 ? 2 : 1;
    public static double ON_NurbsSurface_Weight(ON_NurbsSurface* a, int b, int c) => a->m_is_rat != 0 ? Srf.CV(a, b, c)[a->m_dim] : 1;
    public static int ON_NurbsSurface_SetWeight(ON_NurbsSurface* a, int b, int c, double d) { if (a->m_is_rat == 0) { if (d == 1) return 1; Srf.MakeRational(a, true); } double* P = Srf.CV(a, b, c); double w = P[a->m_dim]; for (int k = 0; k < a->m_dim; k++) P[k] *= d / w; P[a->m_dim] = d; return 1; }
    public static int ON_NurbsSurface_SetCV(ON_NurbsSurface* a, int b, int c, ON_4dPoint* d) { if (!Srf.In(a, b, c)) return 0; double* P = Srf.CV(a, b, c); double s = a->m_is_rat != 0 ? 1 : 1 / d->w; for (int k = 0; k < a->m_dim && k < 3; k++) P[k] = (&d->x)[k] * s; if (a->m_is_rat != 0) P[a->m_dim] = d->w; return 1; }
    public static int ON_NurbsSurface_SetCV(ON_NurbsSurface* a, int b, int c, ON_3dPoint* d) => Srf.In(a, b, c) && Crv.SetCV(&d->x, 3, Srf.CV(a, b, c), a->m_dim, a->m_is_rat != 0) ? 1 : 0;
    public static int ON_NurbsSurface_SetCVRow(ON_NurbsSurface* a, int b, ON_3dPoint* c) { for (int i = 0; i < a->m_cv_count[0]; i++) ON_NurbsSurface_SetCV(a, i, b, c); return 1; }
    public static int ON_NurbsSurface_SetCVColumn(ON_NurbsSurface* a, int b, ON_3dPoint* c) { for (int j = 0; j < a->m_cv_count[1]; j++) ON_NurbsSurface_SetCV(a, b, j, c); return 1; }
    public static int ON_NurbsSurface_GetCV(ON_NurbsSurface* a, int b, int c, ON_4dPoint* d) => Srf.In(a, b, c) && Crv.GetCV(Srf.CV(a, b, c), a->m_dim, a->m_is_rat != 0, &d->x, 4) ? 1 : 0;
    public static int ON_NurbsSurface_GetCV(ON_NurbsSurface* a, int b, int c, ON_3dPoint* d) { if (!Srf.In(a, b, c)) return 0; VG.R(&d->x) = Srf.CVPoint(a, b, c); return 1; }
    public static int ON_NurbsSurface_SetKnot(ON_NurbsSurface* a, int b, int c, double d) { if (c < 0 || c >= ON_NurbsSurface_KnotCount(a, b)) return 0; Srf.Knot(a, b)[c] = d; return 1; }
    public static double ON_NurbsSurface_Knot(ON_NurbsSurface* a, int b, int c) => c >= 0 && c < ON_NurbsSurface_KnotCount(a, b) ? Srf.Knot(a, b)[c] : 0;
    public static int ON_NurbsSurface_KnotMultiplicity(ON_NurbsSurface* a, int b, int c) { int m = 0; double* k = Srf.Knot(a, b); for (int i = c; i < Srf.KnotCount(a, b) && k[i] == k[c]; i++) m++; return m; }
    public static int ON_NurbsSurface_MakeClampedUniformKnotVector(ON_NurbsSurface* a, int b, double c) { if (!(c > 0) || b < 0 || b > 1 || a->m_order[b] < 2) return 0; int o = a->m_order[b], n = a->m_cv_count[b]; for (int i = 0; i < Srf.KnotCount(a, b); i++) Srf.Knot(a, b)[i] = c * Math.Min(Math.Max(i - o + 2, 0), n - o + 1); return 1; }
    public static int ON_NurbsSurface_MakePeriodicUniformKnotVector(ON_NurbsSurface* a, int b, double c) { if (!(c > 0) || b < 0 || b > 1 || a->m_order[b] < 2) return 0; for (int i = 0; i < Srf.KnotCount(a, b); i++) Srf.Knot(a, b)[i] = c * (i - a->m_order[b] + 2); return 1; }
    public static bool ON_NurbsSurface_IsClamped(ON_NurbsSurface* a, int b, int c) { double* k = Srf.Knot(a, b); int o = a->m_order[b], K = Srf.KnotCount(a, b); bool s = k[0] == k[o - 2], e = k[K - 1] == k[K - o + 1]; return c == 0 ? s : c == 1 ? e : s && e; }
    public static double ON_NurbsSurface_SuperfluousKnot(ON_NurbsSurface* a, int b, int c) { double* k = Srf.Knot(a, b); int K = Srf.KnotCount(a, b); return c == 0 ? (ON_NurbsSurface_IsClamped(a, b, 0) ? k[0] : 2 * k[0] - k[1]) : (ON_NurbsSurface_IsClamped(a, b, 1) ? k[K - 1] : 2 * k[K - 1] - k[K - 2]); }
    public static double ON_NurbsSurface_GrevilleAbcissa(ON_NurbsSurface* a, int b, int c) => Crv.Greville(Srf.Knot(a, b), a->m_order[b], c);
    public static int ON_NurbsSurface_ZeroCVs(ON_NurbsSurface* a) { for (int i = 0; i < a->m_cv_count[0]; i++) for (int j = 0; j < a->m_cv_count[1]; j++) for (int k = 0; k < a->m_dim + a->m_is_rat; k++) Srf.CV(a, i, j)[k] = k == a->m_dim ? 1 : 0; return 1; }
    /// <summary>
    /// The end argument c is ignored, so both ends of direction b are always clamped; openNURBS
    /// clamps only the start, only the end, or both, as c selects.
    /// </summary>
    public static int ON_NurbsSurface_ClampEnd(ON_NurbsSurface* a, int b, int c) => Srf.ViaRows(a, b, n => Crv.TrimNurbs(n, 0, Crv.Knot(n)[n->m_order - 2], Crv.Knot(n)[n->m_cv_count - 1])) ? 1 : 0;
    public static int ON_NurbsSurface_InsertKnot(ON_NurbsSurface* a, int b, double c, int d) => Srf.ViaRows(a, b, n => Crv.InsertKnot(n, c, d)) ? 1 : 0;
    public static int ON_NurbsSurface_MakeRational(ON_NurbsSurface* a) => Srf.MakeRational(a, true) ? 1 : 0;
    public static int ON_NurbsSurface_MakeNonRational(ON_NurbsSurface* a) => Srf.MakeRational(a, false) ? 1 : 0;
    public static int ON_NurbsSurface_IncreaseDegree(ON_NurbsSurface* a, int b, int c) => Srf.ViaRows(a, b, n => Crv.IncreaseDegree(n, c)) ? 1 : 0;
    public static int ON_NurbsSurface_ChangeDimension(ON_NurbsSurface* a, int b) { if (b < 1) return 0; if (b == a->m_dim) return 1; var t = Srf.NewNurbs(); Srf.Create(t, b, a->m_is_rat != 0, a->m_order[0], a->m_order[1], a->m_cv_count[0], a->m_cv_count[1]); for (int k = 0; k < 2; k++) for (int i = 0; i < Srf.KnotCount(a, k); i++) Srf.Knot(t, k)[i] = Srf.Knot(a, k)[i]; for (int i = 0; i < a->m_cv_count[0]; i++) for (int j = 0; j < a->m_cv_count[1]; j++) { for (int d = 0; d < Math.Min(b, a->m_dim); d++) Srf.CV(t, i, j)[d] = Srf.CV(a, i, j)[d]; if (a->m_is_rat != 0) Srf.CV(t, i, j)[b] = Srf.CV(a, i, j)[a->m_dim]; } Srf.Assign(a, t); ONClass.Delete(t); return 1; }
    public static int ON_NurbsSurface_ChangeSurfaceSeam(ON_NurbsSurface* a, int b, double c) { if (b < 0 || b > 1 || !Srf.IsClosed(a, b)) return 0; double t0 = Srf.T(a, b, 0), t1 = Srf.T(a, b, 1); if (c == t0 || c == t1) return 1; if (c < t0 || c > t1) return 0; return Srf.ViaRows(a, b, n => { var h = Crv.NewNurbs(); Crv.Assign(h, n); bool rc = Crv.TrimNurbs(n, 0, c, t1) && Crv.TrimNurbs(h, 0, t0, c) && Crv.SetNurbsDomain(h, 0, t1, t1 + c - t0) && Crv.Append(n, h); ONClass.Delete(h); return rc; }) ? 1 : 0; }
    /// <summary>
    /// This stub always returns 0 and leaves the surface unchanged; openNURBS builds a surface from
    /// the two curves through the tensor product function.
    /// </summary>
    public static int ON_NurbsSurface_TensorProduct(ON_NurbsSurface* a, ON_NurbsCurve* b, ON_NurbsCurve* c, ON_TensorProduct* d) => 0;
    public static int ON_NurbsSurface_ReserveKnotCapacity(ON_NurbsSurface* a, int b, int c) => c <= a->m_knot_capacity[b] || Crv.Grow(a, 48 + 4 * b, ref a->m_knot_capacity[b], c) ? 1 : 0;
    public static int ON_NurbsSurface_ReserveCVCapacity(ON_NurbsSurface* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 68, ref a->m_cv_capacity, b) ? 1 : 0;
    public static int ON_NurbsSurface_ConvertSpanToBezier(ON_NurbsSurface* a, int b, int c, ON_BezierSurface* d) { double[] s0 = Srf.SpanVector(a, 0), s1 = Srf.SpanVector(a, 1); if (b < 0 || c < 0 || b >= s0.Length - 1 || c >= s1.Length - 1) return 0; var t = Srf.NewNurbs(); Srf.Assign(t, a); bool rc = Srf.ViaRows(t, 0, n => Crv.TrimNurbs(n, 0, s0[b], s0[b + 1])) && Srf.ViaRows(t, 1, n => Crv.TrimNurbs(n, 0, s1[c], s1[c + 1])) && BezS.FromNurbs(d, t); ONClass.Delete(t); return rc ? 1 : 0; }
    public static ON_NurbsSurface* ON_NurbsSurface_Duplicate(ON_NurbsSurface* a) => (ON_NurbsSurface*)ONClass.Duplicate(a);
    public static int ON_NurbsSurface_Dimension(ON_NurbsSurface* a) => ONClass.Dimension(a);
    public static bool ON_NurbsSurface_IsDeformable(ON_NurbsSurface* a) => ONClass.Test(a, "IsDeformable");
    public static bool ON_NurbsSurface_IsMorphable(ON_NurbsSurface* a) => ONClass.Test(a, "IsMorphable");
    public static bool ON_NurbsSurface_GetGrevilleAbcissae(ON_NurbsSurface* a, int b, ref double[] c) { if (b < 0 || b > 1 || a->m_order[b] < 2) return false; c = new double[a->m_cv_count[b]]; for (int i = 0; i < c.Length; i++) c[i] = ON_NurbsSurface_GrevilleAbcissa(a, b, i); return true; }
    public static bool ON_PlaneSurface_SetExtents(ON_PlaneSurface* a, int b, ON_Interval c, bool d) { if (b < 0 || b > 1 || !(c.m_t[0] < c.m_t[1])) return false; double* e = (double*)((byte*)a + 176 + 16 * b); e[0] = c.m_t[0]; e[1] = c.m_t[1]; if (d) { double* m = (double*)((byte*)a + 144 + 16 * b); m[0] = c.m_t[0]; m[1] = c.m_t[1]; } return true; }
    public static ON_PlaneSurface* ON_PlaneSurface_Duplicate(ON_PlaneSurface* a) => (ON_PlaneSurface*)ONClass.Duplicate(a);
    public static ON_PlaneSurface* ON_PlaneSurface_New(ON_Plane* a) => Srf.NewPlane(a);
    public static ON_PolynomialSurface* ON_PolynomialSurface_ObjNS_PolynomialSurface_TempCToN(ON_PolynomialSurface* a, ON_BezierSurface* b) { PolyS.FromBezier(a, b); return a; }
    public static ON_PolynomialSurface* ON_PolynomialSurface_ObjNS_PolynomialSurface_CreateDio(ON_PolynomialSurface* a) { for (int d = 0; d < 2; d++) a->m_domain[d].m_t[1] = 1; return a; }
    public static ON_PolynomialSurface* ON_PolynomialSurface_ObjNS_PolynomialSurface_CreateDio(ON_PolynomialSurface* a, int b, int c, int d, int e) { PolyS.Create(a, b, c != 0, d, e); return a; }
    public static ON_PolynomialSurface* ON_PolynomialSurface_ObjNS_PolynomialSurface_TempConstructor(ON_PolynomialSurface* a, ON_PolynomialSurface* b) { *a = *b; NativeArray.Unshare(&a->m_cv, 32); return a; }
    public static void ON_PolynomialSurface_ObjNS_PolynomialSurface_Destructor(ON_PolynomialSurface* a) => PolyS.Destroy(a);
    public static int ON_PolynomialSurface_ObjNS_PolynomialSurface_Create(ON_PolynomialSurface* a, int b, int c, int d, int e) => PolyS.Create(a, b, c != 0, d, e) ? 1 : 0;
    public static void ON_PolynomialSurface_ObjNS_PolynomialSurface_Destroy(ON_PolynomialSurface* a) => PolyS.Destroy(a);
    public static void NativeSurfaceArray_set_Surfaces(NativeSurfaceArray* a, NativeSurfaceArray* b) => Crv.CopyOwned(a, b);
    public static bool ON_Surface_SetDomain(ON_Surface* a, int b, ON_Interval c) => Srf.SetDomain(a, b, c.m_t[0], c.m_t[1]);
    public static bool ON_Surface_IsSphere(ON_Surface* a, ON_Sphere* b, double c) => Shapes.IsSphere(a, b, c);
    /// <summary>
    /// Here the cylinder, cone and torus tests pass only for ON_RevSurface objects, because their
    /// shared profile helper rejects every other class; openNURBS also tests other surfaces, such
    /// as NURBS surfaces, through their iso curves.
    /// </summary>
    public static bool ON_Surface_IsCylinder(ON_Surface* a, ON_Cylinder* b, double c) => Shapes.IsCylinder(a, b, c);
    public static bool ON_Surface_IsCone(ON_Surface* a, ON_Cone* b, double c) => Shapes.IsCone(a, b, c);
    public static bool ON_Surface_IsTorus(ON_Surface* a, ON_Torus* b, double c) => Shapes.IsTorus(a, b, c);
    public static bool ON_Surface_IsAtSingularity(ON_Surface* a, double b, double c, bool d) { for (int s = 0; s < 4; s++) if (Srf.IsSingular(a, s)) { double t = s == 0 || s == 2 ? c : b; int dir = s == 0 || s == 2 ? 1 : 0; if (!d || t == Srf.T(a, dir, s == 1 || s == 2 ? 1 : 0)) return true; } return false; }
    public static int ON_Surface_IsAtSeam(ON_Surface* a, double b, double c) { int r = 0; if (Srf.IsClosed(a, 0) && (b == Srf.T(a, 0, 0) || b == Srf.T(a, 0, 1))) r |= 1; if (Srf.IsClosed(a, 1) && (c == Srf.T(a, 1, 0) || c == Srf.T(a, 1, 1))) r |= 2; return r; }
    public static int ON_Surface_FrameAt(ON_Surface* a, double b, double c, ON_Plane* d) { double* v = stackalloc double[9]; if (!Srf.Ev(a, b, c, 1, 0, v)) return 0; Vec x = VG.R(v + 3).U, z = (x ^ VG.R(v + 6)).U, y = (z ^ x); if (z.L == 0) return 0; VG.R(&d->origin.x) = VG.R(v); VG.R(&d->xaxis.x) = x; VG.R(&d->yaxis.x) = y; VG.R(&d->zaxis.x) = z; d->plane_equation.x = z.x; d->plane_equation.y = z.y; d->plane_equation.z = z.z; d->plane_equation.d = -(z * VG.R(v)); return 1; }
    public static int ON_Surface_EvPoint(ON_Surface* a, double b, double c, ON_3dPoint* d, int e, int f) { double* v = stackalloc double[3]; if (!Srf.Ev(a, b, c, 0, e, v)) return 0; VG.R(&d->x) = VG.R(v); return 1; }
    public static int ON_Surface_Ev1Der(ON_Surface* a, double b, double c, ON_3dPoint* d, ON_3dVector* e, ON_3dVector* f, int g, int h) { double* v = stackalloc double[9]; if (!Srf.Ev(a, b, c, 1, g, v)) return 0; VG.R(&d->x) = VG.R(v); VG.R(&e->x) = VG.R(v + 3); VG.R(&f->x) = VG.R(v + 6); return 1; }
    public static int ON_Surface_Ev2Der(ON_Surface* a, double b, double c, ON_3dPoint* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g, ON_3dVector* h, ON_3dVector* i, int j, int k) { double* v = stackalloc double[18]; if (!Srf.Ev(a, b, c, 2, j, v)) return 0; VG.R(&d->x) = VG.R(v); VG.R(&e->x) = VG.R(v + 3); VG.R(&f->x) = VG.R(v + 6); VG.R(&g->x) = VG.R(v + 9); VG.R(&h->x) = VG.R(v + 12); VG.R(&i->x) = VG.R(v + 15); return 1; }
    public static int ON_Surface_EvNormal(ON_Surface* a, double b, double c, ON_3dVector* d, int e, int f) { Vec n = Srf.Normal(a, b, c, e); if (n.L == 0) return 0; VG.R(&d->x) = n; return 1; }
    public static int ON_Surface_EvNormal(ON_Surface* a, double b, double c, ON_3dPoint* d, ON_3dVector* e, int f, int g) { if (ON_Surface_EvPoint(a, b, c, d, f, g) == 0) return 0; return ON_Surface_EvNormal(a, b, c, e, f, g); }
    public static int ON_Surface_EvNormal(ON_Surface* a, double b, double c, ON_3dPoint* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g, int h, int i) { ON_3dVector n; if (ON_Surface_Ev1Der(a, b, c, d, e, f, h, i) == 0 || ON_Surface_EvNormal(a, b, c, &n, h, i) == 0) return 0; *g = n; return 1; }
    /// <summary>
    /// The tolerance c is ignored, and the NURBS form is only trimmed to the given intervals;
    /// openNURBS passes the tolerance on when it builds an inexact NURBS form.
    /// </summary>
    public static ON_NurbsSurface* ON_Surface_NurbsSurface(ON_Surface* a, ON_NurbsSurface* b, double c, ON_Interval* d, ON_Interval* e) { var n = b != null ? b : Srf.NewNurbs(); if (Srf.NurbForm(a, n) > 0 && (d == null || Srf.ViaRows(n, 0, q => Crv.Trim(q, d->m_t[0], d->m_t[1]))) && (e == null || Srf.ViaRows(n, 1, q => Crv.Trim(q, e->m_t[0], e->m_t[1])))) return n; if (b == null) ONClass.Delete(n); return null; }
    /// <summary>
    /// This stub has an empty body, so nothing is released; openNURBS discards the surface's cached
    /// tree here.
    /// </summary>
    public static void ON_Surface_DestroySurfaceTree(ON_Surface* a) { }
    /// <summary>
    /// The relative and absolute tolerances g and h are ignored, and a fixed Gauss grid is used for
    /// every span; openNURBS uses them to control the accuracy of its integration.
    /// </summary>
    public static bool ON_Surface_AreaMassProperties(ON_Surface* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, double g, double h) => Shapes.AreaMass(a, b, c, d, e, f);
    public static bool ON_Surface_VolumeMassProperties(ON_Surface* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint* g, double h, double i) => Shapes.VolumeMass(a, b, g != null ? VG.R(&g->x) : new Vec(0, 0, 0), c, d, e, f);
    public static bool ON_Surface_VolumeMassProperties(ON_Surface* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint g, double h, double i) => Shapes.VolumeMass(a, b, VG.R(&g.x), c, d, e, f);
    public static ON_Surface* ON_Surface_Duplicate(ON_Surface* a) => (ON_Surface*)ONClass.Duplicate(a);
    public static ON_Surface* ON_Surface_DuplicateSurface(ON_Surface* a) => (ON_Surface*)ONClass.Duplicate(a);
    public static ON_Mesh* ON_Surface_CreateMesh(ON_Surface* a, ON_MeshParameters* b) => ON_Surface_CreateMesh(a, b, null);
    public static ON_Mesh* ON_Surface_CreateMesh(ON_Surface* a, ON_MeshParameters* b, ON_Mesh* c) { int[] n = Shapes.GridCounts(a, b); int su = Srf.Spans(a, 0, null), sv = Srf.Spans(a, 1, null); return Shapes.Mesh(a, (n[0] + su - 1) / su, (n[1] + sv - 1) / sv, c); }
    public static bool ON_Surface_GetDomain(ON_Surface* a, int b, ref double c, ref double d) { if (b < 0 || b > 1) return false; c = Srf.T(a, b, 0); d = Srf.T(a, b, 1); return c < d; }
    public static void ON_Surface_Domain(ON_Surface* a, int b, ON_Interval* c) => Srf.Domain(a, b, c->m_t);
    public static bool ON_Surface_GetSurfaceSize(ON_Surface* a, ref double b, ref double c) { double[] u = Srf.Grid(a, 0), v = Srf.Grid(a, 1); b = c = 0; for (int j = 0; j < v.Length; j++) { double L = 0; for (int i = 1; i < u.Length; i++) L += (Srf.At(a, u[i], v[j]) - Srf.At(a, u[i - 1], v[j])).L; b = Math.Max(b, L); } for (int i = 0; i < u.Length; i++) { double L = 0; for (int j = 1; j < v.Length; j++) L += (Srf.At(a, u[i], v[j]) - Srf.At(a, u[i], v[j - 1])).L; c = Math.Max(c, L); } return true; }
    public static int ON_Surface_SpanCount(ON_Surface* a, int b) => Srf.Spans(a, b, null);
    public static bool ON_Surface_GetSpanVector(ON_Surface* a, int b, out double[] c) { c = Srf.SpanVector(a, b); return c.Length > 1; }
    public static bool ON_Surface_GetSpanVectorIndex(ON_Surface* a, int b, double c, int d, ref int e, ON_Interval* f) { double[] s = Srf.SpanVector(a, b); if (s.Length < 2 || c < s[0] || c > s[s.Length - 1]) return false; fixed (double* k = s) e = Crv.Span(2, s.Length, k, c, d); if (f != null) { f->m_t[0] = s[e]; f->m_t[1] = s[e + 1]; } return true; }
    public static int ON_Surface_Degree(ON_Surface* a, int b) => Srf.Degree(a, b);
    public static bool ON_Surface_GetParameterTolerance(ON_Surface* a, int b, double c, ref double d, ref double e) { double t0 = Srf.T(a, b, 0), t1 = Srf.T(a, b, 1); if (!(t0 < t1)) return false; double x = Crv.Zero * Math.Max(1, Math.Max(Math.Abs(t0), Math.Abs(t1))); d = c - x; e = c + x; return true; }
    public static MIROZO.OpenNURBS.IOnSurface.ISO ON_Surface_IsIsoparametric(ON_Surface* a, ON_BoundingBox* b) => Shapes.Iso(a, b->m_min.x, b->m_max.x, b->m_min.y, b->m_max.y);
    public static MIROZO.OpenNURBS.IOnSurface.ISO ON_Surface_IsIsoparametric(ON_Surface* a, ON_Curve* b) => ON_Surface_IsIsoparametric(a, b, null);
    public static MIROZO.OpenNURBS.IOnSurface.ISO ON_Surface_IsIsoparametric(ON_Surface* a, ON_Curve* b, ON_Interval* c) { double x0 = double.MaxValue, x1 = -double.MaxValue, y0 = double.MaxValue, y1 = -double.MaxValue; foreach (double t in Crv.Samples(b, 8, c != null ? c->m_t[0] : Crv.T0(b), c != null ? c->m_t[1] : Crv.T1(b))) { Vec p = Crv.At(b, t); x0 = Math.Min(x0, p.x); x1 = Math.Max(x1, p.x); y0 = Math.Min(y0, p.y); y1 = Math.Max(y1, p.y); } return Shapes.Iso(a, x0, x1, y0, y1); }
    public static bool ON_Surface_IsPlanar(ON_Surface* a) => ON_Surface_IsPlanar(a, null, Crv.Zero);
    public static bool ON_Surface_IsPlanar(ON_Surface* a, ON_Plane* b) => ON_Surface_IsPlanar(a, b, Crv.Zero);
    public static bool ON_Surface_IsPlanar(ON_Surface* a, ON_Plane* b, double c) { var pts = new System.Collections.Generic.List<Vec>(); foreach (double u in Srf.Grid(a, 0)) foreach (double v in Srf.Grid(a, 1)) pts.Add(Srf.At(a, u, v)); if (!Crv.FitPlane(pts, out Vec o, out Vec z)) return false; foreach (Vec q in pts) if (Math.Abs(((q - o) * z)) > c) return false; if (b != null) Crv.SetPlane(b, o, z); return true; }
    public static bool ON_Surface_IsClosed(ON_Surface* a, int b) => Srf.IsClosed(a, b);
    public static bool ON_Surface_IsPeriodic(ON_Surface* a, int b) => Srf.IsPeriodic(a, b);
    public static bool ON_Surface_IsSingular(ON_Surface* a, int b) => Srf.IsSingular(a, b);
    public static bool ON_Surface_GetNextDiscontinuity(ON_Surface* a, int b, MIROZO.OpenNURBS.OnEnumerations.continuity c, double d, double e, ref double f) { int g = 0, h = 0; return ON_Surface_GetNextDiscontinuity(a, b, c, d, e, ref f, ref g, ref h, 0.99984769515639123, 1.0 / 64); }
    public static bool ON_Surface_GetNextDiscontinuity(ON_Surface* a, int b, MIROZO.OpenNURBS.OnEnumerations.continuity c, double d, double e, ref double f, ref int g) { int h = 0; return ON_Surface_GetNextDiscontinuity(a, b, c, d, e, ref f, ref g, ref h, 0.99984769515639123, 1.0 / 64); }
    public static bool ON_Surface_GetNextDiscontinuity(ON_Surface* a, int b, MIROZO.OpenNURBS.OnEnumerations.continuity c, double d, double e, ref double f, ref int g, ref int h) => ON_Surface_GetNextDiscontinuity(a, b, c, d, e, ref f, ref g, ref h, 0.99984769515639123, 1.0 / 64);
    public static bool ON_Surface_GetNextDiscontinuity(ON_Surface* a, int b, MIROZO.OpenNURBS.OnEnumerations.continuity c, double d, double e, ref double f, ref int g, ref int h, double i) => ON_Surface_GetNextDiscontinuity(a, b, c, d, e, ref f, ref g, ref h, i, 1.0 / 64);
    /// <summary>
    /// The hint g and the discontinuity type h are never written, and the curvature tolerance j is
    /// unused, while openNURBS sets the type and uses both tolerances. Continuity is tested only at
    /// span breaks and only on the middle line of the other direction.
    /// </summary>
    public static bool ON_Surface_GetNextDiscontinuity(ON_Surface* a, int b, MIROZO.OpenNURBS.OnEnumerations.continuity c, double d, double e, ref double f, ref int g, ref int h, double i, double j) { if (b < 0 || b > 1) return false; double m = (Srf.T(a, 1 - b, 0) + Srf.T(a, 1 - b, 1)) / 2; foreach (double t in Srf.SpanVector(a, b)) if ((d < e ? t > d && t < e : t < d && t > e) && !Shapes.Continuous(a, (int)c, b == 0 ? t : m, b == 0 ? m : t, i)) { f = t; return true; } return false; }
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d) => Shapes.Continuous(a, (int)b, c, d, 0.99984769515639123);
    /// <summary>
    /// This overload and the next two ignore the hint and every tolerance passed and keep the fixed
    /// cosine tolerance; openNURBS compares with the point, derivative and angle tolerances it is
    /// given.
    /// </summary>
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e) => Shapes.Continuous(a, (int)b, c, d, 0.99984769515639123);
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e, double f) => Shapes.Continuous(a, (int)b, c, d, 0.99984769515639123);
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e, double f, double g) => Shapes.Continuous(a, (int)b, c, d, 0.99984769515639123);
    /// <summary>
    /// From this overload on, only the cosine tolerance h is used; the point, first and second
    /// derivative and curvature tolerances are ignored, unlike openNURBS.
    /// </summary>
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e, double f, double g, double h) => Shapes.Continuous(a, (int)b, c, d, h);
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e, double f, double g, double h, double i) => Shapes.Continuous(a, (int)b, c, d, h);
    public static bool ON_Surface_IsContinuous(ON_Surface* a, MIROZO.OpenNURBS.OnEnumerations.continuity b, double c, double d, ref int e, double f, double g, double h, double i, double j) => Shapes.Continuous(a, (int)b, c, d, h);
    public static void ON_Surface_PointAt(ON_Surface* a, double b, double c, ON_3dPoint* d) => VG.R(&d->x) = Srf.At(a, b, c);
    public static void ON_Surface_NormalAt(ON_Surface* a, double b, double c, ON_3dVector* d) => VG.R(&d->x) = Srf.Normal(a, b, c);
    public static bool ON_Surface_Evaluate1stDerivative(ON_Surface* a, double b, double c, out MIROZO.OpenNURBS.ValueTypes.Point3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, out MIROZO.OpenNURBS.ValueTypes.Vector3d f, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant g) { var r = Srf.Ev(a, b, c, 1, (int)g); d = Crv.P(r[0]); e = Crv.V(r[1]); f = Crv.V(r[2]); return r.Length > 0 && !double.IsNaN(r[0].x); }
    public static bool ON_Surface_Evaluate2ndDerivative(ON_Surface* a, double b, double c, out MIROZO.OpenNURBS.ValueTypes.Point3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, out MIROZO.OpenNURBS.ValueTypes.Vector3d f, out MIROZO.OpenNURBS.ValueTypes.Vector3d g, out MIROZO.OpenNURBS.ValueTypes.Vector3d h, out MIROZO.OpenNURBS.ValueTypes.Vector3d i, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant j) { var r = Srf.Ev(a, b, c, 2, (int)j); d = Crv.P(r[0]); e = Crv.V(r[1]); f = Crv.V(r[2]); g = Crv.V(r[3]); h = Crv.V(r[4]); i = Crv.V(r[5]); return !double.IsNaN(r[0].x); }
    public static bool ON_Surface_Evaluate3rdDerivative(ON_Surface* a, double b, double c, out MIROZO.OpenNURBS.ValueTypes.Point3d d, out MIROZO.OpenNURBS.ValueTypes.Vector3d e, out MIROZO.OpenNURBS.ValueTypes.Vector3d f, out MIROZO.OpenNURBS.ValueTypes.Vector3d g, out MIROZO.OpenNURBS.ValueTypes.Vector3d h, out MIROZO.OpenNURBS.ValueTypes.Vector3d i, out MIROZO.OpenNURBS.ValueTypes.Vector3d j, out MIROZO.OpenNURBS.ValueTypes.Vector3d k, out MIROZO.OpenNURBS.ValueTypes.Vector3d l, out MIROZO.OpenNURBS.ValueTypes.Vector3d m, MIROZO.OpenNURBS.IOnSurface.EvaluateQuadrant n) { var r = Srf.Ev(a, b, c, 3, (int)n); d = Crv.P(r[0]); e = Crv.V(r[1]); f = Crv.V(r[2]); g = Crv.V(r[3]); h = Crv.V(r[4]); i = Crv.V(r[5]); j = Crv.V(r[6]); k = Crv.V(r[7]); l = Crv.V(r[8]); m = Crv.V(r[9]); return !double.IsNaN(r[0].x); }
    public static ON_Curve* ON_Surface_IsoCurve(ON_Surface* a, int b, double c) => Srf.IsoCurve(a, b, c);
    public static ON_Curve* ON_Surface_Pushup(ON_Surface* a, ON_Curve* b, double c) => ON_Surface_Pushup(a, b, c, null);
    public static ON_Curve* ON_Surface_Pushup(ON_Surface* a, ON_Curve* b, double c, ON_Interval* d) => Shapes.Pushup(a, b, d);
    public static ON_Curve* ON_Surface_Pullback(ON_Surface* a, ON_Curve* b, double c) => Shapes.Pullback(a, b, null);
    public static ON_Curve* ON_Surface_Pullback(ON_Surface* a, ON_Curve* b, double c, ON_Interval* d) => Shapes.Pullback(a, b, d);
    public static ON_Curve* ON_Surface_Pullback(ON_Surface* a, ON_Curve* b, double c, ON_Interval* d, ON_3dPoint* e) => Shapes.Pullback(a, b, d);
    public static ON_Curve* ON_Surface_Pullback(ON_Surface* a, ON_Curve* b, double c, ON_Interval* d, ON_3dPoint* e, ON_3dPoint* f) => Shapes.Pullback(a, b, d);
    public static bool ON_Surface_Split(ON_Surface* a, int b, double c, ref ON_Surface* d, ref ON_Surface* e) { if (b < 0 || b > 1 || !(c > Srf.T(a, b, 0) && c < Srf.T(a, b, 1))) return false; var l = Srf.NewNurbs(); var r = Srf.NewNurbs(); if (Srf.NurbForm(a, l) == 0) { ONClass.Delete(l); ONClass.Delete(r); return false; } Srf.Assign(r, l); double t0 = Srf.T(a, b, 0), t1 = Srf.T(a, b, 1); Srf.ViaRows(l, b, q => Crv.Trim(q, t0, c)); Srf.ViaRows(r, b, q => Crv.Trim(q, c, t1)); if (d != null) { ONClass.Destroy(d); NativeHeap.Copy(d, l, 72); NativeHeap.Delete(l); } else d = (ON_Surface*)l; if (e != null) { ONClass.Destroy(e); NativeHeap.Copy(e, r, 72); NativeHeap.Delete(r); } else e = (ON_Surface*)r; return true; }
    public static bool ON_Surface_GetClosestPoint(ON_Surface* a, ON_3dPoint* b, ref double c, ref double d) => ON_Surface_GetClosestPoint(a, b, ref c, ref d, 0, null, null);
    public static bool ON_Surface_GetClosestPoint(ON_Surface* a, ON_3dPoint* b, ref double c, ref double d, double e) => ON_Surface_GetClosestPoint(a, b, ref c, ref d, e, null, null);
    public static bool ON_Surface_GetClosestPoint(ON_Surface* a, ON_3dPoint* b, ref double c, ref double d, double e, ON_Interval* f) => ON_Surface_GetClosestPoint(a, b, ref c, ref d, e, f, null);
    public static bool ON_Surface_GetClosestPoint(ON_Surface* a, ON_3dPoint* b, ref double c, ref double d, double e, ON_Interval* f, ON_Interval* g) => Srf.ClosestPoint(a, VG.R(&b->x), ref c, ref d, e, f, g);
    /// <summary>
    /// The seed parameters c and d are ignored, and the whole domain (or the given intervals) is
    /// searched; openNURBS starts a local search from the seed, so it can return a different local
    /// minimum.
    /// </summary>
    public static bool ON_Surface_GetLocalClosestPoint(ON_Surface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f) => Srf.ClosestPoint(a, VG.R(&b->x), ref e, ref f, 0, null, null);
    public static bool ON_Surface_GetLocalClosestPoint(ON_Surface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f, ON_Interval* g) => Srf.ClosestPoint(a, VG.R(&b->x), ref e, ref f, 0, g, null);
    public static bool ON_Surface_GetLocalClosestPoint(ON_Surface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f, ON_Interval* g, ON_Interval* h) => Srf.ClosestPoint(a, VG.R(&b->x), ref e, ref f, 0, g, h);
    public static ON_Surface* ON_Surface_Offset(ON_Surface* a, double b, double c) { double d = 0; return ON_Surface_Offset(a, b, c, ref d); }
    public static ON_Surface* ON_Surface_Offset(ON_Surface* a, double b, double c, ref double d) { var o = Offset.New(ONClass.Duplicate(a), true); var f = (ON_OffsetSurfaceFunction*)Offset.Func(o); ON_OffsetSurfaceFunction_SetOffsetPoint(f, (Srf.T(a, 0, 0) + Srf.T(a, 0, 1)) / 2, (Srf.T(a, 1, 0) + Srf.T(a, 1, 1)) / 2, b, 0); d = 0; return (ON_Surface*)o; }
    public static int ON_Surface_GetNurbForm(ON_Surface* a, ON_NurbsSurface* b) => Srf.NurbForm(a, b);
    /// <summary>
    /// The tolerance c is ignored; openNURBS uses it when a surface can only give an approximate
    /// NURBS form.
    /// </summary>
    public static int ON_Surface_GetNurbForm(ON_Surface* a, ON_NurbsSurface* b, double c) => Srf.NurbForm(a, b);
    /// <summary>
    /// The result is always 0 or 1, even for the offset surface, whose NURBS form reports 2;
    /// openNURBS returns 2 when the NURBS form is not exact.
    /// </summary>
    public static int ON_Surface_HasNurbForm(ON_Surface* a) => ONClass.Of(a)?.Find<NurbFormFn>() != null ? 1 : 0;
    public static bool ON_Surface_GetSurfaceParameterFromNurbFormParameter(ON_Surface* a, double b, double c, ref double d, ref double e) => Srf.NurbParam(a, b, c, ref d, ref e, false);
    public static bool ON_Surface_GetNurbFormParameterFromSurfaceParameter(ON_Surface* a, double b, double c, ref double d, ref double e) => Srf.NurbParam(a, b, c, ref d, ref e, true);
    public static ON_SurfaceArray* ON_SurfaceArray_New(int a) { var s = (ON_SurfaceArray*)NativeHeap.New(16); NativeArray.SetCapacity(s, 4, a); return s; }
    public static ON_SurfaceArray* ON_SurfaceArray_New(ON_SurfaceArray* a, int b) { NativeArray.SetCapacity(a, 4, b); return a; }
    public static void ON_SurfaceArray_Dtor_Delete(ON_SurfaceArray* a) { ON_SurfaceArray_Destroy(a); NativeHeap.Delete(a); }
    public static ON_Surface* ON_SurfaceArray_Get(ON_SurfaceArray* a, int b) => (ON_Surface*)Handles.Ptr(*(int*)NativeArray.At(a, 4, b));
    public static void ON_SurfaceArray_Reverse(ON_SurfaceArray* a) => NativeArray.Reverse(a, 4);
    public static void ON_SurfaceArray_SetCapacity(ON_SurfaceArray* a, int b) => NativeArray.SetCapacity(a, 4, b);
    public static void ON_SurfaceArray_Destroy(ON_SurfaceArray* a) { for (int i = 0; i < a->m_count; i++) ONClass.Delete(ON_SurfaceArray_Get(a, i)); NativeArray.Destroy(a); }
    public static ON_OffsetSurfaceFunction* ON_OffsetSurfaceFunction_New(ON_OffsetSurfaceFunction* a) => a;
    public static ON_OffsetSurfaceFunction* ON_OffsetSurfaceFunction_New(ON_OffsetSurfaceFunction* a, ON_OffsetSurfaceFunction* b) { *a = *b; Offset.Copy(a); return a; }
    public static void ON_OffsetSurfaceFunction_Dtor(ON_OffsetSurfaceFunction* a) => Offset.Destroy(a);
    public static bool ON_OffsetSurfaceFunction_SetBaseSurface(ON_OffsetSurfaceFunction* a, ON_Surface* b) { *(int*)a = Handles.Of(b); return b != null; }
    public static ON_Surface* ON_OffsetSurfaceFunction_BaseSurface(ON_OffsetSurfaceFunction* a) => (ON_Surface*)Offset.Base(a);
    public static bool ON_OffsetSurfaceFunction_SetSideTangency(ON_OffsetSurfaceFunction* a, int b, bool c) { if (b < 0 || b > 3) return false; ((byte*)a)[4 + b] = (byte)(c ? 1 : 0); return true; }
    public static bool ON_OffsetSurfaceFunction_SideTangency(ON_OffsetSurfaceFunction* a, int b) => b >= 0 && b <= 3 && ((byte*)a)[4 + b] != 0;
    public static bool ON_OffsetSurfaceFunction_SetOffsetPoint(ON_OffsetSurfaceFunction* a, double b, double c, double d, double e) { void* s = Offset.Base(a); if (s == null || b < Srf.T(s, 0, 0) || b > Srf.T(s, 0, 1) || c < Srf.T(s, 1, 0) || c > Srf.T(s, 1, 1)) return false; var v = (ON_OffsetSurfaceValue*)NativeArray.AppendNew(Offset.Values(a), 40); *(double*)v = b; v->m_t = c; v->m_distance = d; v->m_radius = e; v->m_index = Offset.Count(a) - 1; return true; }
    public static bool ON_OffsetSurfaceFunction_SetPoint(ON_OffsetSurfaceFunction* a, int b, double c, double d) { if (b < 0 || b >= Offset.Count(a)) return false; *(double*)Offset.Value(a, b) = c; Offset.Value(a, b)->m_t = d; return true; }
    public static bool ON_OffsetSurfaceFunction_SetDistance(ON_OffsetSurfaceFunction* a, int b, double c) { if (b < 0 || b >= Offset.Count(a)) return false; Offset.Value(a, b)->m_distance = c; return true; }
    public static int ON_OffsetSurfaceFunction_OffsetPointCount(ON_OffsetSurfaceFunction* a) => Offset.Base(a) != null ? Offset.Count(a) : 0;
    public static double ON_OffsetSurfaceFunction_OffsetDistance(ON_OffsetSurfaceFunction* a, int b) => b >= 0 && b < Offset.Count(a) ? Offset.Value(a, b)->m_distance : Globals.ON_UNSET_VALUE;
    public static double ON_OffsetSurfaceFunction_DistanceAt(ON_OffsetSurfaceFunction* a, double b, double c) => Offset.DistanceAt(a, b, c);
    public static void ON_OffsetSurfaceFunction_Destroy(ON_OffsetSurfaceFunction* a) => Offset.Destroy(a);
    public static void ON_OffsetSurfaceFunction_OffsetSurfaceParameter(ON_OffsetSurfaceFunction* a, int b, ON_2dPoint* c) { bool ok = b >= 0 && b < Offset.Count(a); c->x = ok ? *(double*)Offset.Value(a, b) : Globals.ON_UNSET_VALUE; c->y = ok ? Offset.Value(a, b)->m_t : Globals.ON_UNSET_VALUE; }
    /// <summary>
    /// Only the value and the two first partials are filled, the partials by central differences
    /// with step 1e-6; any second or higher derivative slots stay 0, while openNURBS evaluates
    /// every derivative requested.
    /// </summary>
    public static bool ON_OffsetSurfaceFunction_EvaluateDistance(ON_OffsetSurfaceFunction* a, double b, double c, int d, out double[] e) { e = new double[(d + 1) * (d + 2) / 2]; if (Offset.Base(a) == null) return false; e[0] = Offset.DistanceAt(a, b, c); if (d > 0) { double h = 1e-6; e[1] = (Offset.DistanceAt(a, b + h, c) - Offset.DistanceAt(a, b - h, c)) / (2 * h); e[2] = (Offset.DistanceAt(a, b, c + h) - Offset.DistanceAt(a, b, c - h)) / (2 * h); } return true; }
    public static void ON_OffsetSurfaceFunction_PointAt(ON_OffsetSurfaceFunction* a, double b, double c, ON_3dPoint* d) => VG.R(&d->x) = (Offset.Base(a) != null ? Offset.PointAt(a, b, c) : new Vec(VG.Unset, VG.Unset, VG.Unset));
    public static ON_Mesh* ON_MeshSurface(ON_Surface* a, int b, ON_Mesh* c) => Shapes.Mesh(a, Math.Max(1, b), Math.Max(1, b), c);
    public static ON_Mesh* ON_ControlPolygonMesh(ON_NurbsSurface* a, bool b, ON_Mesh* c) { int n0 = a->m_cv_count[0], n1 = a->m_cv_count[1]; if (n0 < 2 || n1 < 2) return null; var m = c != null ? c : MeshOps.New((ON_Mesh*)NativeHeap.New(760), (n0 - 1) * (n1 - 1), n0 * n1, false, false); for (int i = 0; i < n0; i++) for (int j = 0; j < n1; j++) { Vec p = Srf.CVPoint(a, i, j); MeshOps.SetVertex(m, i * n1 + j, p.x, p.y, p.z); } int f = 0; for (int i = 0; i + 1 < n0; i++) for (int j = 0; j + 1 < n1; j++) MeshOps.SetQuad(m, f++, i * n1 + j, (i + 1) * n1 + j, (i + 1) * n1 + j + 1, i * n1 + j + 1); if (b) MeshOps.ComputeVertexNormals(m); return m; }
    public static void ON_NurbsSurface_op_Assign(ON_NurbsSurface* a, ON_NurbsSurface* b) => Srf.Assign(a, b);
    public static void ON_ClippingPlaneSurface_Default(ON_ClippingPlaneSurface* a) { Srf.Init(); ONClass.Init(a, "ON_ClippingPlaneSurface"); Srf.DefaultPlane((ON_PlaneSurface*)a); }
    public static ON_ClippingPlaneSurface* ON_ClippingPlaneSurface_Duplicate(ON_ClippingPlaneSurface* a) => (ON_ClippingPlaneSurface*)ONClass.Duplicate(a);
    public static ON_BezierSurface* ON_BezierSurface_New(ON_BezierSurface* a) => a;
    public static ON_BezierSurface* ON_BezierSurface_New(ON_BezierSurface* a, ON_PolynomialSurface* b) { PolyS.ToBezier(b, a); return a; }
    public static ON_BezierSurface* ON_BezierSurface_New(ON_BezierSurface* a, ON_BezierSurface* b) { BezS.Assign(a, b); return a; }
    public static ON_BezierSurface* ON_BezierSurface_New(ON_BezierSurface* a, int b, int c, int d, int e) { BezS.Create(a, b, c != 0, d, e); return a; }
    public static void ON_BezierSurface_DestroyWrapper(ON_BezierSurface* a) => BezS.Destroy(a);
    public static bool ON_BezierSurface_IsValid(ON_BezierSurface* a) => a->m_dim > 0 && a->m_order[0] >= 2 && a->m_order[1] >= 2 && BezS.CV(a, 0, 0) != null;
    public static void ON_BezierSurface_Dump(ON_BezierSurface* a, ON_TextLog* b) { TextLog.Print(b, $"ON_BezierSurface dim = {a->m_dim} is_rat = {a->m_is_rat}\n        order = ({a->m_order[0]}, {a->m_order[1]}) \n"); for (int i = 0; i < a->m_order[0]; i++) for (int j = 0; j < a->m_order[1]; j++) { TextLog.Print(b, $"CV[{i}][{j}] = "); TextLog.PrintPoint(b, BezS.CV(a, i, j), a->m_dim + a->m_is_rat); TextLog.Print(b, "\n"); } }
    public static int ON_BezierSurface_Dimension(ON_BezierSurface* a) => a->m_dim;
    public static bool ON_BezierSurface_Create(ON_BezierSurface* a, int b, int c, int d, int e) => BezS.Create(a, b, c != 0, d, e);
    public static void ON_BezierSurface_Destroy(ON_BezierSurface* a) => BezS.Destroy(a);
    public static void ON_BezierSurface_EmergencyDestroy(ON_BezierSurface* a) { *(int*)((byte*)a + 24) = 0; BezS.Destroy(a); }
    public static bool ON_BezierSurface_GetBoundingBox(ON_BezierSurface* a, ON_BoundingBox* b, int c) { double* m = stackalloc double[6]; if (!Crv.CVBox(BezS.CV(a, 0, 0), a->m_order[0] * a->m_order[1], a->m_dim + a->m_is_rat, a->m_dim, a->m_is_rat != 0, m, m + 3)) return false; bool g = c != 0 && b->m_min.x <= b->m_max.x; for (int i = 0; i < 3; i++) { (&b->m_min.x)[i] = g ? Math.Min((&b->m_min.x)[i], m[i]) : m[i]; (&b->m_max.x)[i] = g ? Math.Max((&b->m_max.x)[i], m[i + 3]) : m[i + 3]; } return true; }
    public static bool ON_BezierSurface_Transform(ON_BezierSurface* a, ON_Xform* b) => Crv.TransformCVs(BezS.CV(a, 0, 0), a->m_order[0] * a->m_order[1], a->m_dim + a->m_is_rat, a->m_dim, a->m_is_rat != 0, b->m_xform);
    public static bool ON_BezierSurface_Morph(ON_BezierSurface* a, ON_SpaceMorph* b) { ON_4dPoint h; for (int i = 0; i < a->m_order[0]; i++) for (int j = 0; j < a->m_order[1]; j++) { ON_BezierSurface_GetCV(a, i, j, &h); OnNative.ON_SpaceMorph_MorphPoint(b, &h, &h); if (!ON_BezierSurface_SetCV(a, i, j, &h)) return false; } return a->m_order[0] > 0; }
    public static bool ON_BezierSurface_Rotate(ON_BezierSurface* a, double b, ON_3dVector* c, ON_3dPoint* d) => ON_BezierSurface_Rotate(a, Math.Sin(b), Math.Cos(b), c, d);
    public static bool ON_BezierSurface_Rotate(ON_BezierSurface* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_BezierSurface_Transform(a, &x); }
    public static bool ON_BezierSurface_Translate(ON_BezierSurface* a, ON_3dVector* b) { ON_Xform x; x.m_xform[0] = x.m_xform[5] = x.m_xform[10] = x.m_xform[15] = 1; x.m_xform[3] = b->x; x.m_xform[7] = b->y; x.m_xform[11] = b->z; return ON_BezierSurface_Transform(a, &x); }
    public static bool ON_BezierSurface_Scale(ON_BezierSurface* a, double b) { ON_Xform x; x.m_xform[0] = x.m_xform[5] = x.m_xform[10] = b; x.m_xform[15] = 1; return ON_BezierSurface_Transform(a, &x); }
    public static bool ON_BezierSurface_Reverse(ON_BezierSurface* a, int b) => (b == 0 || b == 1) && BezS.Via(a, n => Srf.ViaRows((ON_NurbsSurface*)n, b, q => Crv.ReverseNurbs(q) && Crv.SetNurbsDomain(q, 0, 0, 1)));
    public static bool ON_BezierSurface_Transpose(ON_BezierSurface* a) { int t = a->m_order[0]; a->m_order[0] = a->m_order[1]; a->m_order[1] = t; t = a->m_cv_stride[0]; a->m_cv_stride[0] = a->m_cv_stride[1]; a->m_cv_stride[1] = t; return a->m_order[0] >= 2; }
    public static bool ON_BezierSurface_GetNurbForm(ON_BezierSurface* a, ON_NurbsSurface* b) => a->m_order[0] >= 2 && BezS.ToNurbs(a, b)->m_order[0] == a->m_order[0];
    public static bool ON_BezierSurface_IsRational(ON_BezierSurface* a) => a->m_is_rat != 0;
    public static int ON_BezierSurface_CVSize(ON_BezierSurface* a) => a->m_dim > 0 ? a->m_dim + a->m_is_rat : 0;
    public static int ON_BezierSurface_Order(ON_BezierSurface* a, int b) => b == 0 || b == 1 ? a->m_order[b] : 0;
    public static int ON_BezierSurface_Degree(ON_BezierSurface* a, int b) => (b == 0 || b == 1) && a->m_order[b] > 1 ? a->m_order[b] - 1 : 0;
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_BezierSurface_CVStyle(ON_BezierSurface* a) => a->m_is_rat != 0 ? MIROZO.OpenNURBS.OnEnumerations.point_style.homogeneous_rational : MIROZO.OpenNURBS.OnEnumerations.point_style.not_rational;
    public static double ON_BezierSurface_Weight(ON_BezierSurface* a, int b, int c) => a->m_is_rat != 0 ? BezS.CV(a, b, c)[a->m_dim] : 1;
    public static bool ON_BezierSurface_SetWeight(ON_BezierSurface* a, int b, int c, double d) => BezS.Via(a, n => OnNative.ON_NurbsSurface_SetWeight((ON_NurbsSurface*)n, b, c, d) != 0);
    public static bool ON_BezierSurface_SetCV(ON_BezierSurface* a, int b, int c, ON_4dPoint* d) => BezS.In(a, b, c) && BezS.Via(a, n => OnNative.ON_NurbsSurface_SetCV((ON_NurbsSurface*)n, b, c, d) != 0);
    public static bool ON_BezierSurface_SetCV(ON_BezierSurface* a, int b, int c, ON_3dPoint* d) => BezS.In(a, b, c) && Crv.SetCV(&d->x, 3, BezS.CV(a, b, c), a->m_dim, a->m_is_rat != 0);
    public static bool ON_BezierSurface_GetCV(ON_BezierSurface* a, int b, int c, ON_4dPoint* d) => BezS.In(a, b, c) && Crv.GetCV(BezS.CV(a, b, c), a->m_dim, a->m_is_rat != 0, &d->x, 4);
    public static bool ON_BezierSurface_GetCV(ON_BezierSurface* a, int b, int c, ON_3dPoint* d) { ON_4dPoint h; if (!ON_BezierSurface_GetCV(a, b, c, &h) || h.w == 0) return false; d->x = h.x / h.w; d->y = h.y / h.w; d->z = h.z / h.w; return true; }
    public static bool ON_BezierSurface_ZeroCVs(ON_BezierSurface* a) { for (int i = 0; i < a->m_order[0]; i++) for (int j = 0; j < a->m_order[1]; j++) for (int k = 0; k < a->m_dim + a->m_is_rat; k++) BezS.CV(a, i, j)[k] = k == a->m_dim ? 1 : 0; return true; }
    public static bool ON_BezierSurface_MakeRational(ON_BezierSurface* a) => BezS.Via(a, n => Srf.MakeRational((ON_NurbsSurface*)n, true));
    public static bool ON_BezierSurface_MakeNonRational(ON_BezierSurface* a) => BezS.Via(a, n => Srf.MakeRational((ON_NurbsSurface*)n, false));
    public static bool ON_BezierSurface_Split(ON_BezierSurface* a, int b, double c, ON_BezierSurface* d, ON_BezierSurface* e) { if (!(c > 0 && c < 1) || d == null || e == null || b < 0 || b > 1) return false; ON_Interval l, r; l.m_t[0] = 0; l.m_t[1] = c; r.m_t[0] = c; r.m_t[1] = 1; BezS.Assign(d, a); BezS.Assign(e, a); return ON_BezierSurface_Trim(d, b, &l) && ON_BezierSurface_Trim(e, b, &r); }
    public static bool ON_BezierSurface_Trim(ON_BezierSurface* a, int b, ON_Interval* c) => (b == 0 || b == 1) && c->m_t[0] < c->m_t[1] && BezS.Via(a, n => Srf.ViaRows((ON_NurbsSurface*)n, b, q => Crv.TrimNurbs(q, 0, c->m_t[0], c->m_t[1]) && Crv.SetNurbsDomain(q, 0, 0, 1)));
    public static ON_BezierCurve* ON_BezierSurface_IsoCurve(ON_BezierSurface* a, int b, double c, ON_BezierCurve* d) { if (b < 0 || b > 1) return null; var n = BezS.ToNurbs(a, Srf.NewNurbs()); var k = Srf.IsoNurbs(n, b, c); var r = d != null ? d : Bez.New(); Bez.FromNurbs(r, k); ONClass.Delete(k); ONClass.Delete(n); return r; }
    public static bool ON_BezierSurface_IsSingular(ON_BezierSurface* a, int b) { var n = BezS.ToNurbs(a, Srf.NewNurbs()); bool rc = Srf.IsSingular(n, b); ONClass.Delete(n); return rc; }
    public static bool ON_BezierSurface_ReserveCVCapacity(ON_BezierSurface* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 24, ref a->m_cv_capacity, b);
    public static void ON_BezierSurface_BoundingBox(ON_BezierSurface* a, ON_BoundingBox* b) { b->m_min.x = 1; b->m_max.x = -1; ON_BezierSurface_GetBoundingBox(a, b, 0); }
    public static void ON_BezierSurface_Domain(ON_BezierSurface* a, int b, ON_Interval* c) { c->m_t[0] = 0; c->m_t[1] = 1; }
    public static void ON_BezierSurface_PointAt(ON_BezierSurface* a, double b, double c, ON_3dPoint* d) { var n = BezS.ToNurbs(a, Srf.NewNurbs()); VG.R(&d->x) = Srf.At(n, b, c); ONClass.Delete(n); }
    public static bool ON_BezierSurface_GetClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, ref double c, ref double d) => ON_BezierSurface_GetClosestPoint(a, b, ref c, ref d, 0, null, null);
    public static bool ON_BezierSurface_GetClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, ref double c, ref double d, double e) => ON_BezierSurface_GetClosestPoint(a, b, ref c, ref d, e, null, null);
    public static bool ON_BezierSurface_GetClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, ref double c, ref double d, double e, ON_Interval* f) => ON_BezierSurface_GetClosestPoint(a, b, ref c, ref d, e, f, null);
    public static bool ON_BezierSurface_GetClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, ref double c, ref double d, double e, ON_Interval* f, ON_Interval* g) { var n = BezS.ToNurbs(a, Srf.NewNurbs()); bool rc = Srf.ClosestPoint(n, VG.R(&b->x), ref c, ref d, e, f, g); ONClass.Delete(n); return rc; }
    /// <summary>
    /// As with the general surface, the seed c and d is ignored and a search over the whole domain
    /// is run; openNURBS searches locally from the seed.
    /// </summary>
    public static bool ON_BezierSurface_GetLocalClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f) => ON_BezierSurface_GetClosestPoint(a, b, ref e, ref f, 0, null, null);
    public static bool ON_BezierSurface_GetLocalClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f, ON_Interval* g) => ON_BezierSurface_GetClosestPoint(a, b, ref e, ref f, 0, g, null);
    public static bool ON_BezierSurface_GetLocalClosestPoint(ON_BezierSurface* a, ON_3dPoint* b, double c, double d, ref double e, ref double f, ON_Interval* g, ON_Interval* h) => ON_BezierSurface_GetClosestPoint(a, b, ref e, ref f, 0, g, h);
    public static ON_OffsetSurface* ON_OffsetSurface_op_Implicit(ON_OffsetSurface* a, ON_OffsetSurface* b) { NativeHeap.Copy(a, b, 112); ((int*)a)[1] = 0; ONClass.Of(a)?.Find<CopyFn>()?.Invoke(a, b); return a; }
    public static ON_OffsetSurface* ON_OffsetSurface_New(ON_OffsetSurface* a) => (ON_OffsetSurface*)ONClass.Init(a, "ON_OffsetSurface");
    public static bool ON_OffsetSurface_SetBaseSurface(ON_OffsetSurface* a, ON_Surface* b) => Offset.SetBase(a, b, false);
    public static bool ON_OffsetSurface_SetBaseSurface(ON_OffsetSurface* a, ON_Surface* b, bool c) => Offset.SetBase(a, b, c);
    public static ON_Surface* ON_OffsetSurface_BaseSurface(ON_OffsetSurface* a) => (ON_Surface*)Srf.Real(a);
    public static ON_OffsetSurfaceFunction* ON_OffsetSurface_OffsetFunction(ON_OffsetSurface* a) => (ON_OffsetSurfaceFunction*)Offset.Func(a);
    public static ON_OffsetSurfaceFunction* ON_OffsetSurface_iOffsetFunction(ON_OffsetSurface* a) => (ON_OffsetSurfaceFunction*)Offset.Func(a);
    public static ON_OffsetSurface* ON_OffsetSurface_Duplicate(ON_OffsetSurface* a) => (ON_OffsetSurface*)ONClass.Duplicate(a);
}

/// <summary>NURBS surface work and the surface virtuals (Ev, Domain, SpanFn, NurbFormFn per class).</summary>
internal static unsafe partial class Srf
{
    public static double* Knot(ON_NurbsSurface* s, int dir) => Handles.Ptr<double>(*(int*)((byte*)s + 48 + 4 * dir));
    public static double* CV(ON_NurbsSurface* s, int i, int j) => Handles.Ptr<double>(*(int*)((byte*)s + 68)) + i * s->m_cv_stride[0] + j * s->m_cv_stride[1];
    public static int KnotCount(ON_NurbsSurface* s, int dir) => s->m_order[dir] + s->m_cv_count[dir] - 2;
    public static ON_NurbsSurface* NewNurbs()
    {
        var s = (ON_NurbsSurface*)ONClass.Init(NativeHeap.New(72), "ON_NurbsSurface");
        return s;
    }
    public static bool Create(ON_NurbsSurface* s, int dim, bool rat, int o0, int o1, int n0, int n1)
    {
        if (dim < 1 || o0 < 2 || o1 < 2 || n0 < o0 || n1 < o1) return false;
        s->m_dim = dim; s->m_is_rat = rat ? 1 : 0; s->m_order[0] = o0; s->m_order[1] = o1; s->m_cv_count[0] = n0; s->m_cv_count[1] = n1;
        int cs = dim + s->m_is_rat; s->m_cv_stride[1] = cs; s->m_cv_stride[0] = cs * n1; s->m_cv_capacity = cs * n0 * n1;
        for (int d = 0; d < 2; d++) { s->m_knot_capacity[d] = KnotCount(s, d); Crv.SetBuf(s, 48 + 4 * d, Crv.NewD(s->m_knot_capacity[d])); }
        Crv.SetBuf(s, 68, Crv.NewD(s->m_cv_capacity));
        return true;
    }
    public static void Destroy(ON_NurbsSurface* s)
    {
        Crv.SetBuf(s, 48, null); Crv.SetBuf(s, 52, null); Crv.SetBuf(s, 68, null);
        s->m_dim = s->m_is_rat = s->m_cv_capacity = 0;
        for (int d = 0; d < 2; d++) s->m_order[d] = s->m_cv_count[d] = s->m_knot_capacity[d] = s->m_cv_stride[d] = 0;
    }
    public static void Assign(ON_NurbsSurface* d, ON_NurbsSurface* s)
    {
        if (d == s) return;
        Destroy(d);
        if (!Create(d, s->m_dim, s->m_is_rat != 0, s->m_order[0], s->m_order[1], s->m_cv_count[0], s->m_cv_count[1])) return;
        for (int k = 0; k < 2; k++) for (int i = 0; i < KnotCount(s, k); i++) Knot(d, k)[i] = Knot(s, k)[i];
        for (int i = 0; i < s->m_cv_count[0]; i++) for (int j = 0; j < s->m_cv_count[1]; j++) for (int c = 0; c < d->m_cv_stride[1]; c++) CV(d, i, j)[c] = CV(s, i, j)[c];
    }

    /// <summary>Derivatives of total order up to n, written P, Ds, Dt, Dss, Dst, Dtt, ... (3 doubles each).</summary>
    public static bool EvNurbs(void* p, double u, double v, int n, int quad, double* r)
    {
        var s = (ON_NurbsSurface*)p; int o0 = s->m_order[0], o1 = s->m_order[1], dim = s->m_dim, hd = dim + s->m_is_rat;
        if (o0 < 2 || o1 < 2) return false;
        int su = Crv.Span(o0, s->m_cv_count[0], Knot(s, 0), u, quad == 1 || quad == 2 ? -1 : 0), sv = Crv.Span(o1, s->m_cv_count[1], Knot(s, 1), v, quad >= 2 ? -1 : 0);
        double[] bu = Crv.Basis(o0, Knot(s, 0), su, u, n), bv = Crv.Basis(o1, Knot(s, 1), sv, v, n);
        var h = new double[n + 1, n + 1, hd];
        for (int k = 0; k <= n; k++) for (int l = 0; k + l <= n; l++)
            for (int i = 0; i < o0; i++) for (int j = 0; j < o1; j++)
                {
                    double b = bu[k * o0 + i] * bv[l * o1 + j]; double* P = CV(s, su - o0 + 2 + i, sv - o1 + 2 + j);
                    for (int c = 0; c < hd; c++) h[k, l, c] += b * P[c];
                }
        var e = new double[n + 1, n + 1, 3];
        for (int k = 0; k <= n; k++) for (int l = 0; k + l <= n; l++)
            for (int c = 0; c < 3; c++)
            {
                double x = c < dim ? h[k, l, c] : 0;
                if (s->m_is_rat != 0)
                {
                    for (int i = 0; i <= k; i++) for (int j = 0; j <= l; j++) if (i + j > 0) x -= Crv.Binom(k, i) * Crv.Binom(l, j) * h[i, j, dim] * e[k - i, l - j, c];
                    if (h[0, 0, dim] == 0) return false;
                    x /= h[0, 0, dim];
                }
                e[k, l, c] = x;
            }
        for (int d = 0, m = 0; d <= n; d++) for (int l = 0; l <= d; l++, m++) for (int c = 0; c < 3; c++) r[3 * m + c] = e[d - l, l, c];
        return true;
    }

    public static bool Ev(void* p, double s, double t, int n, int quad, double* v) => ONClass.Of(p)?.Find<SurfaceEvFn>()?.Invoke(p, s, t, n, quad, v) ?? false;
    public static void Domain(void* p, int dir, double* d) { d[0] = 0; d[1] = 1; ONClass.Of(p)?.Find<DomainFn>()?.Invoke(p, dir, d); }
    public static Vec At(void* p, double s, double t, int m = 0)
    {
        double* v = stackalloc double[18];
        return Ev(p, s, t, m > 2 ? 2 : m > 0 ? 1 : 0, 0, v) ? VG.R(v + 3 * m) : new Vec(VG.Unset, VG.Unset, VG.Unset);
    }
    public static Vec Normal(void* p, double s, double t, int quad = 0)
    {
        double* v = stackalloc double[9];
        return Ev(p, s, t, 1, quad, v) ? (VG.R(v + 3) ^ VG.R(v + 6)).U : new Vec(VG.Unset, VG.Unset, VG.Unset);
    }
    public static int Spans(void* p, int dir, double* s)
    {
        SpanFn f = ONClass.Of(p)?.Find<SpanFn>();
        if (f != null) return f(p, dir, s);
        if (s != null) Domain(p, dir, s);
        return 1;
    }
    public static double[] SpanVector(void* p, int dir) { var r = new double[Spans(p, dir, null) + 1]; fixed (double* s = r) Spans(p, dir, s); return r; }
    public static int NurbForm(void* p, ON_NurbsSurface* n) => ONClass.Of(p)?.Find<NurbFormFn>()?.Invoke(p, n) ?? 0;

    /// <summary>The NURBS curve of the iso line: dir 0 = first parameter varies at second = c; 1 the other way.</summary>
    public static ON_NurbsCurve* IsoNurbs(ON_NurbsSurface* s, int dir, double c)
    {
        int o = 1 - dir, oc = s->m_order[o], n = s->m_cv_count[dir], hd = s->m_dim + s->m_is_rat;
        int sp = Crv.Span(oc, s->m_cv_count[o], Knot(s, o), c, 0);
        double[] b = Crv.Basis(oc, Knot(s, o), sp, c, 0);
        var r = Crv.NewNurbs(s->m_dim, s->m_is_rat != 0, s->m_order[dir], n);
        for (int i = 0; i < KnotCount(s, dir); i++) Crv.Knot(r)[i] = Knot(s, dir)[i];
        for (int i = 0; i < n; i++)
            for (int j = 0; j < oc; j++)
            {
                int jj = sp - oc + 2 + j; double* P = dir == 0 ? CV(s, i, jj) : CV(s, jj, i);
                for (int d = 0; d < hd; d++) Crv.CV(r, i)[d] += b[j] * P[d];
            }
        return r;
    }

    public static void Transpose(ON_NurbsSurface* s)
    {
        int t = s->m_order[0]; s->m_order[0] = s->m_order[1]; s->m_order[1] = t;
        t = s->m_cv_count[0]; s->m_cv_count[0] = s->m_cv_count[1]; s->m_cv_count[1] = t;
        t = s->m_knot_capacity[0]; s->m_knot_capacity[0] = s->m_knot_capacity[1]; s->m_knot_capacity[1] = t;
        t = s->m_cv_stride[0]; s->m_cv_stride[0] = s->m_cv_stride[1]; s->m_cv_stride[1] = t;
        int* k = (int*)((byte*)s + 48); t = k[0]; k[0] = k[1]; k[1] = t;
    }

    // plane surface: +16 plane, +144 domain[2], +176 extents[2]
    static double* PD(void* p, int dir) => (double*)((byte*)p + 144 + 16 * dir);
    static double* PE(void* p, int dir) => (double*)((byte*)p + 176 + 16 * dir);
    static bool EvPlane(void* p, double s, double t, int n, int quad, double* v)
    {
        ON_Plane* pl = &((ON_PlaneSurface*)p)->m_plane; double* d0 = PD(p, 0), d1 = PD(p, 1), e0 = PE(p, 0), e1 = PE(p, 1);
        double k0 = (e0[1] - e0[0]) / (d0[1] - d0[0]), k1 = (e1[1] - e1[0]) / (d1[1] - d1[0]);
        for (int i = 0; i < 3 * (n + 1) * (n + 2) / 2; i++) v[i] = 0;
        VG.R(v) = (VG.R(&pl->origin.x) + VG.R(&pl->xaxis.x) * (e0[0] + (s - d0[0]) * k0) + VG.R(&pl->yaxis.x) * (e1[0] + (t - d1[0]) * k1));
        if (n > 0) { VG.R(v + 3) = (VG.R(&pl->xaxis.x) * k0); VG.R(v + 6) = (VG.R(&pl->yaxis.x) * k1); }
        return true;
    }

    // sum surface: curves at +16/+20, base point +24
    static bool EvSum(void* p, double s, double t, int n, int quad, double* v)
    {
        var q = (ON_SumSurface*)p; double* a = stackalloc double[3 * (n + 1)]; double* b = stackalloc double[3 * (n + 1)];
        if (!Crv.Ev(Handles.Ptr(q->m_curve_h[0]), s, n, quad == 1 || quad == 2 ? -1 : 0, a) || !Crv.Ev(Handles.Ptr(q->m_curve_h[1]), t, n, quad >= 2 ? -1 : 0, b)) return false;
        for (int i = 0; i < 3 * (n + 1) * (n + 2) / 2; i++) v[i] = 0;
        VG.R(v) = (VG.R(a) + VG.R(b) + VG.R(&q->m_basepoint.x));
        for (int d = 1, m = 1; d <= n; m += d + 1, d++) { VG.R(v + 3 * m) = VG.R(a + 3 * d); VG.R(v + 3 * (m + d)) = VG.R(b + 3 * d); }
        return true;
    }

    // revolution: angle direction first unless transposed
    static bool EvRev(void* p, double s, double t, int n, int quad, double* v)
    {
        var q = (ON_RevSurface*)p; if (q->m_bTransposed != 0) { double x = s; s = t; t = x; }
        double* c = stackalloc double[3 * (n + 1)];
        if (!Crv.Ev(Handles.Ptr(q->m_curve_h), t, n, 0, c)) return false;
        Vec A = VG.R(&q->m_axis.from.x), Z = (VG.R(&q->m_axis.to.x) - A).U;
        double k = (q->m_angle.m_t[1] - q->m_angle.m_t[0]) / (q->m_t.m_t[1] - q->m_t.m_t[0]), a = q->m_angle.m_t[0] + (s - q->m_t.m_t[0]) * k;
        for (int d = 0, m = 0; d <= n; d++)
            for (int l = 0; l <= d; l++, m++)
            {
                int i = d - l, ii = q->m_bTransposed != 0 ? l : i, jj = q->m_bTransposed != 0 ? i : l;
                Vec w = VG.R(c + 3 * jj) - (jj == 0 ? A : new Vec(0, 0, 0)), wz = Z * (w * Z), wp = w - wz;
                Vec r = wp * Math.Cos(a + ii * Math.PI / 2) + (Z ^ wp) * Math.Sin(a + ii * Math.PI / 2);
                r = ii == 0 ? r + wz + (jj == 0 ? A : new Vec(0, 0, 0)) : r * Math.Pow(k, ii);
                VG.R(v + 3 * m) = r;
            }
        return true;
    }

    // proxy: +16 real surface, +20 transposed
    public static void* Real(void* p) => Handles.Ptr(*(int*)((byte*)p + 16));
    static bool Tr(void* p) => *(int*)((byte*)p + 20) != 0;
    static bool EvProxy(void* p, double s, double t, int n, int quad, double* v)
    {
        if (!Tr(p)) return Ev(Real(p), s, t, n, quad, v);
        if (!Ev(Real(p), t, s, n, quad == 1 ? 3 : quad == 3 ? 1 : quad, v)) return false;
        for (int d = 1, m = 1; d <= n; m += d + 1, d++)
            for (int l = 0; l < (d + 1) / 2; l++) for (int c = 0; c < 3; c++) { double x = v[3 * (m + l) + c]; v[3 * (m + l) + c] = v[3 * (m + d - l) + c]; v[3 * (m + d - l) + c] = x; }
        return true;
    }

    static Srf()
    {
        BrepOps.Init();
        Crv.Init();
        ONClass n = ONClass.Get("ON_NurbsSurface");
        n.Size = 72;
        n.Set<CopyFn>((d, s) => { Crv.DupBuf(d, 48); Crv.DupBuf(d, 52); Crv.DupBuf(d, 68); });
        n.Set<DestroyFn>(p => Destroy((ON_NurbsSurface*)p));
        n.Set<SurfaceEvFn>(EvNurbs);
        n.Set<DomainFn>((p, dir, d) => { var s = (ON_NurbsSurface*)p; if (s->m_order[dir] >= 2) { d[0] = Knot(s, dir)[s->m_order[dir] - 2]; d[1] = Knot(s, dir)[s->m_cv_count[dir] - 1]; } });
        n.Set<SpanFn>((p, dir, r) =>
        {
            var s = (ON_NurbsSurface*)p; double* k = Knot(s, dir); int m = 0;
            if (s->m_order[dir] < 2) return 0;
            if (r != null) r[0] = k[s->m_order[dir] - 2];
            for (int i = s->m_order[dir] - 2; i < s->m_cv_count[dir] - 1; i++) if (k[i] < k[i + 1]) { m++; if (r != null) r[m] = k[i + 1]; }
            return m;
        });
        n.Set<IntFn>(p => ((ON_NurbsSurface*)p)->m_dim, "Dimension");
        n.Set<NurbFormFn>((p, q) => { Assign((ON_NurbsSurface*)q, (ON_NurbsSurface*)p); return 1; });
        n.Set<TestFn>(p => true, "IsDeformable"); n.Set<TestFn>(p => true, "IsMorphable");
        n.Set<TransformFn>((p, x) => { var s = (ON_NurbsSurface*)p; return Crv.TransformCVs(CV(s, 0, 0), s->m_cv_count[0] * s->m_cv_count[1], s->m_dim + s->m_is_rat, s->m_dim, s->m_is_rat != 0, x); });
        n.Set<BBoxFn>((p, a, b) => { var s = (ON_NurbsSurface*)p; return Crv.CVBox(CV(s, 0, 0), s->m_cv_count[0] * s->m_cv_count[1], s->m_dim + s->m_is_rat, s->m_dim, s->m_is_rat != 0, a, b); });
        n.Set<IsValidFn>((p, log) =>
        {
            var s = (ON_NurbsSurface*)p;
            for (int d = 0; d < 2; d++)
            {
                double* k = Knot(s, d);
                if (s->m_order[d] < 2 || s->m_cv_count[d] < s->m_order[d] || k == null) return false;
                for (int i = 1; i < KnotCount(s, d); i++) if (k[i] < k[i - 1]) return false;
                if (!(k[s->m_order[d] - 2] < k[s->m_cv_count[d] - 1])) return false;
            }
            return s->m_dim > 0;
        });

        ONClass pl = ONClass.Get("ON_PlaneSurface");
        pl.Size = 208;
        pl.Set<SurfaceEvFn>(EvPlane);
        pl.Set<DomainFn>((p, dir, d) => { d[0] = PD(p, dir)[0]; d[1] = PD(p, dir)[1]; });
        pl.Set<IntFn>(p => 3, "Dimension");
        pl.Set<NurbFormFn>((p, q) =>
        {
            var s = (ON_NurbsSurface*)q; Create(s, 3, false, 2, 2, 2, 2);
            for (int d = 0; d < 2; d++) { Knot(s, d)[0] = PD(p, d)[0]; Knot(s, d)[1] = PD(p, d)[1]; }
            for (int i = 0; i < 2; i++) for (int j = 0; j < 2; j++) VG.R(CV(s, i, j)) = At(p, PD(p, 0)[i], PD(p, 1)[j]);
            return 1;
        });
        pl.Set<TransformFn>((p, x) =>
        {
            ON_Plane* q = &((ON_PlaneSurface*)p)->m_plane; Vec o = VG.R(&q->origin.x), X = o + VG.R(&q->xaxis.x), Y = o + VG.R(&q->yaxis.x);
            if (!Crv.XPoint(x, &o.x) || !Crv.XPoint(x, &X.x) || !Crv.XPoint(x, &Y.x)) return false;
            Vec xa = (X - o).U, ya = (Y - o - xa * ((Y - o) * xa)).U, za = (xa ^ ya);
            for (int i = 0; i < 2; i++) { PE(p, 0)[i] *= (X - o).L; PE(p, 1)[i] *= (Y - o).L; }
            VG.R(&q->origin.x) = o; VG.R(&q->xaxis.x) = xa; VG.R(&q->yaxis.x) = ya; VG.R(&q->zaxis.x) = za;
            q->plane_equation.x = za.x; q->plane_equation.y = za.y; q->plane_equation.z = za.z; q->plane_equation.d = -(za * o);
            return true;
        });
        pl.Set<BBoxFn>(NurbsBox);
        pl.Set<CtorFn>(p => DefaultPlane((ON_PlaneSurface*)p));
        ONClass.Get("ON_ClippingPlaneSurface").Size = 384;
        n.Set<DumpFn>((p, log) =>
        {
            var s = (ON_NurbsSurface*)p; int n0 = s->m_cv_count[0], n1 = s->m_cv_count[1]; var l = new string[3 + n0 * n1];
            l[0] = $"order = ({s->m_order[0]}, {s->m_order[1]}) cv_count = ({n0}, {n1})";
            for (int d = 0; d < 2; d++) l[1 + d] = $"knots[{d}] = {Crv.KnotText(Knot(s, d), KnotCount(s, d))}";
            for (int i = 0; i < n0; i++) for (int j = 0; j < n1; j++) l[3 + i * n1 + j] = $"CV[{i}][{j}] = {TextLog.Point(CV(s, i, j), s->m_dim + s->m_is_rat)}";
            TextLog.Block(log, $"ON_NurbsSurface dim = {s->m_dim} is_rat = {s->m_is_rat}", l);
        });
        pl.Set<DumpFn>((p, log) =>
        {
            ON_Plane* q = &((ON_PlaneSurface*)p)->m_plane;
            TextLog.Block(log, "ON_PlaneSurface", $"origin = {TextLog.Point(&q->origin.x, 3)}, x axis = {TextLog.Point(&q->xaxis.x, 3)}, y axis = {TextLog.Point(&q->yaxis.x, 3)}",
                $"domain = {Crv.Dom(PD(p, 0)[0], PD(p, 0)[1])} x {Crv.Dom(PD(p, 1)[0], PD(p, 1)[1])}, extents = {Crv.Dom(PE(p, 0)[0], PE(p, 0)[1])} x {Crv.Dom(PE(p, 1)[0], PE(p, 1)[1])}");
        });

        ONClass sm = ONClass.Get("ON_SumSurface");
        sm.Size = 96;
        sm.Set<SurfaceEvFn>(EvSum);
        sm.Set<DomainFn>((p, dir, d) => Crv.Domain(Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[dir]), d));
        sm.Set<SpanFn>((p, dir, r) => Crv.Spans(Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[dir]), r));
        sm.Set<CopyFn>((d, s) => { for (int i = 0; i < 2; i++) ((ON_SumSurface*)d)->m_curve_h[i] = Crv.Dup(((ON_SumSurface*)d)->m_curve_h[i]); });
        sm.Set<DestroyFn>(p => { for (int i = 0; i < 2; i++) { void* c = Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[i]); if (c != null) ONClass.Delete(c); ((ON_SumSurface*)p)->m_curve_h[i] = 0; } });
        sm.Set<NurbFormFn>((p, q) =>
        {
            var a = Crv.NewNurbs(); var b = Crv.NewNurbs(); var s = (ON_NurbsSurface*)q; int rc = 0;
            if (Crv.NurbForm(Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[0]), a) > 0 && Crv.NurbForm(Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[1]), b) > 0 && a->m_is_rat == 0 && b->m_is_rat == 0
                && Create(s, 3, false, a->m_order, b->m_order, a->m_cv_count, b->m_cv_count))
            {
                for (int i = 0; i < Crv.KnotCount(a); i++) Knot(s, 0)[i] = Crv.Knot(a)[i];
                for (int i = 0; i < Crv.KnotCount(b); i++) Knot(s, 1)[i] = Crv.Knot(b)[i];
                Vec bp = VG.R(&((ON_SumSurface*)p)->m_basepoint.x);
                for (int i = 0; i < a->m_cv_count; i++) for (int j = 0; j < b->m_cv_count; j++)
                        VG.R(CV(s, i, j)) = (bp + new Vec(Crv.CV(a, i)[0], a->m_dim > 1 ? Crv.CV(a, i)[1] : 0, a->m_dim > 2 ? Crv.CV(a, i)[2] : 0) + new Vec(Crv.CV(b, j)[0], b->m_dim > 1 ? Crv.CV(b, j)[1] : 0, b->m_dim > 2 ? Crv.CV(b, j)[2] : 0));
                rc = 1;
            }
            ONClass.Delete(a); ONClass.Delete(b); return rc;
        });
        sm.Set<TransformFn>((p, x) =>
        {
            var q = (ON_SumSurface*)p; Vec o = VG.R(&q->m_basepoint.x);
            double* b = stackalloc double[3]; VG.R(b) = o;
            double* lin = stackalloc double[16]; for (int i = 0; i < 16; i++) lin[i] = x[i]; lin[3] = lin[7] = lin[11] = 0;
            for (int i = 0; i < 3; i++) (&q->m_basepoint.x)[i] = x[4 * i] * b[0] + x[4 * i + 1] * b[1] + x[4 * i + 2] * b[2] + x[4 * i + 3];
            return ONClass.Transform(Handles.Ptr(q->m_curve_h[0]), lin) && ONClass.Transform(Handles.Ptr(q->m_curve_h[1]), lin);
        });
        sm.Set<BBoxFn>(NurbsBox);
        sm.Set<IsValidFn>((p, log) => { for (int i = 0; i < 2; i++) { void* c = Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[i]); if (c == null || !ONClass.IsValid(c, log)) return false; } return true; });

        ONClass rv = ONClass.Get("ON_RevSurface");
        rv.Size = 160;
        rv.Set<SurfaceEvFn>(EvRev);
        rv.Set<DomainFn>((p, dir, d) => { var q = (ON_RevSurface*)p; if ((dir == 0) == (q->m_bTransposed == 0)) { d[0] = q->m_t.m_t[0]; d[1] = q->m_t.m_t[1]; } else Crv.Domain(Handles.Ptr(q->m_curve_h), d); });
        rv.Set<CopyFn>((d, s) => ((ON_RevSurface*)d)->m_curve_h = Crv.Dup(((ON_RevSurface*)d)->m_curve_h));
        rv.Set<DestroyFn>(p => { void* c = Handles.Ptr(((ON_RevSurface*)p)->m_curve_h); if (c != null) ONClass.Delete(c); ((ON_RevSurface*)p)->m_curve_h = 0; });
        rv.Set<NurbFormFn>((p, q) =>
        {
            var r = (ON_RevSurface*)p; var c = Crv.NewNurbs(); var arc = (ON_ArcCurve*)Crv.New("ON_ArcCurve", 192); var an = Crv.NewNurbs(); var s = (ON_NurbsSurface*)q; int rc = 0;
            arc->m_arc.circle.radius = 1; arc->m_arc.circle.plane.xaxis.x = 1; arc->m_arc.circle.plane.yaxis.y = 1; arc->m_arc.circle.plane.zaxis.z = 1;
            arc->m_arc.m_angle = r->m_angle; arc->m_t = r->m_t; arc->m_dim = 2;
            if (Crv.NurbForm(Handles.Ptr(r->m_curve_h), c) > 0 && Crv.NurbsArc(arc, an) > 0 && Create(s, 3, true, 3, c->m_order, an->m_cv_count, c->m_cv_count))
            {
                for (int i = 0; i < Crv.KnotCount(an); i++) Knot(s, 0)[i] = Crv.Knot(an)[i];
                for (int i = 0; i < Crv.KnotCount(c); i++) Knot(s, 1)[i] = Crv.Knot(c)[i];
                Vec A = VG.R(&r->m_axis.from.x), Z = (VG.R(&r->m_axis.to.x) - A).U; double* h = stackalloc double[4];
                for (int i = 0; i < an->m_cv_count; i++)
                    for (int j = 0; j < c->m_cv_count; j++)
                    {
                        Crv.GetCV(c, j, h); double w = h[3], wa = Crv.CV(an, i)[2];
                        Vec P = VG.R(h) * (1 / w) - A, pz = Z * (P * Z), pp = P - pz;
                        Vec Q = A + pz + pp * (Crv.CV(an, i)[0] / wa) + (Z ^ pp) * (Crv.CV(an, i)[1] / wa);
                        VG.R(CV(s, i, j)) = (Q * (w * wa)); CV(s, i, j)[3] = w * wa;
                    }
                if (r->m_bTransposed != 0) Transpose(s);
                rc = 1;
            }
            ONClass.Delete(c); ONClass.Delete(an); NativeHeap.Delete(arc); return rc;
        });
        rv.Set<BBoxFn>(NurbsBox);
        rv.Set<IsValidFn>((p, log) => { var q = (ON_RevSurface*)p; void* c = Handles.Ptr(q->m_curve_h);
            return c != null && ONClass.IsValid(c, log) && OnNative.ON_Line_IsValid(&q->m_axis) && OnNative.ON_Interval_IsIncreasing(&q->m_angle) && q->m_angle.m_t[1] - q->m_angle.m_t[0] <= 2 * Math.PI + VG.ZeroTol; });
        rv.Set<CtorFn>(p => ((ON_RevSurface*)p)->m_angle.m_t[1] = ((ON_RevSurface*)p)->m_t.m_t[1] = 2 * Math.PI);

        ONClass px = ONClass.Get("ON_SurfaceProxy");
        px.Size = 24;
        px.Set<SurfaceEvFn>(EvProxy);
        px.Set<DomainFn>((p, dir, d) => Domain(Real(p), Tr(p) ? 1 - dir : dir, d));
        px.Set<SpanFn>((p, dir, r) => Spans(Real(p), Tr(p) ? 1 - dir : dir, r));
        px.Set<NurbFormFn>((p, q) => { int rc = NurbForm(Real(p), (ON_NurbsSurface*)q); if (rc > 0 && Tr(p)) Transpose((ON_NurbsSurface*)q); return rc; });
        px.Set<IntFn>(p => ONClass.Dimension(Real(p)), "Dimension");
    }
    public static bool NurbsBox(void* p, double* a, double* b)
    {
        var n = NewNurbs(); bool rc = NurbForm(p, n) > 0 && Crv.CVBox(CV(n, 0, 0), n->m_cv_count[0] * n->m_cv_count[1], n->m_dim + n->m_is_rat, n->m_dim, n->m_is_rat != 0, a, b);
        ONClass.Delete(n); return rc;
    }
    public static void Init() { }
}

internal unsafe delegate bool NurbsOp(ON_NurbsCurve* n);

internal static unsafe partial class Srf
{
    public static double T(void* p, int dir, int end) { double* d = stackalloc double[2]; Domain(p, dir, d); return d[end]; }
    public static bool In(ON_NurbsSurface* s, int i, int j) => i >= 0 && j >= 0 && i < s->m_cv_count[0] && j < s->m_cv_count[1];
    public static Vec CVPoint(ON_NurbsSurface* s, int i, int j)
    {
        double* P = CV(s, i, j); double w = s->m_is_rat != 0 ? P[s->m_dim] : 1;
        return new Vec(P[0] / w, s->m_dim > 1 ? P[1] / w : 0, s->m_dim > 2 ? P[2] / w : 0);
    }
    public static Vec[] Ev(void* p, double s, double t, int n, int quad)
    {
        int m = (n + 1) * (n + 2) / 2; var r = new Vec[m]; double* v = stackalloc double[3 * m];
        bool ok = Ev(p, s, t, n, quad, v);
        for (int i = 0; i < m; i++) r[i] = ok ? VG.R(v + 3 * i) : new Vec(double.NaN, double.NaN, double.NaN);
        return r;
    }
    /// <summary>Runs a curve operation on the rows of direction dir (each CV column as one big non-rational point) and stores the result back.</summary>
    public static bool ViaRows(ON_NurbsSurface* s, int dir, NurbsOp op)
    {
        int o = 1 - dir, m = s->m_cv_count[o], hd = s->m_dim + s->m_is_rat, n = s->m_cv_count[dir];
        if (s->m_order[0] < 2 || s->m_order[1] < 2) return false;
        var c = Crv.NewNurbs(m * hd, false, s->m_order[dir], n);
        for (int i = 0; i < KnotCount(s, dir); i++) Crv.Knot(c)[i] = Knot(s, dir)[i];
        for (int i = 0; i < n; i++) for (int j = 0; j < m; j++) for (int d = 0; d < hd; d++) Crv.CV(c, i)[j * hd + d] = (dir == 0 ? CV(s, i, j) : CV(s, j, i))[d];
        bool rc = op(c);
        if (rc)
        {
            var r = NewNurbs(); int n2 = c->m_cv_count;
            Create(r, s->m_dim, s->m_is_rat != 0, dir == 0 ? c->m_order : s->m_order[0], dir == 1 ? c->m_order : s->m_order[1], dir == 0 ? n2 : m, dir == 1 ? n2 : m);
            for (int i = 0; i < Crv.KnotCount(c); i++) Knot(r, dir)[i] = Crv.Knot(c)[i];
            for (int i = 0; i < KnotCount(s, o); i++) Knot(r, o)[i] = Knot(s, o)[i];
            for (int i = 0; i < n2; i++) for (int j = 0; j < m; j++) for (int d = 0; d < hd; d++) (dir == 0 ? CV(r, i, j) : CV(r, j, i))[d] = Crv.CV(c, i)[j * hd + d];
            Assign(s, r); ONClass.Delete(r);
        }
        ONClass.Delete(c);
        return rc;
    }
    public static bool MakeRational(ON_NurbsSurface* s, bool rat)
    {
        if ((s->m_is_rat != 0) == rat) return true;
        for (int i = 0; i < s->m_cv_count[0]; i++) for (int j = 0; j < s->m_cv_count[1]; j++) if (!rat && CV(s, i, j)[s->m_dim] != 1) return false;
        var r = NewNurbs(); Create(r, s->m_dim, rat, s->m_order[0], s->m_order[1], s->m_cv_count[0], s->m_cv_count[1]);
        for (int k = 0; k < 2; k++) for (int i = 0; i < KnotCount(s, k); i++) Knot(r, k)[i] = Knot(s, k)[i];
        for (int i = 0; i < s->m_cv_count[0]; i++) for (int j = 0; j < s->m_cv_count[1]; j++) { for (int d = 0; d < s->m_dim; d++) CV(r, i, j)[d] = CV(s, i, j)[d]; if (rat) CV(r, i, j)[s->m_dim] = 1; }
        Assign(s, r); ONClass.Delete(r); return true;
    }
    public static bool SetDomain(void* p, int dir, double t0, double t1)
    {
        if (!(t0 < t1) || dir < 0 || dir > 1) return false;
        ONClass c = ONClass.Of(p);
        if (c == ONClass.Get("ON_NurbsSurface")) return ViaRows((ON_NurbsSurface*)p, dir, n => Crv.SetNurbsDomain(n, 0, t0, t1));
        if (c.IsDerivedFrom(ONClass.Get("ON_PlaneSurface"))) { double* d = (double*)((byte*)p + 144 + 16 * dir); d[0] = t0; d[1] = t1; return true; }
        if (c == ONClass.Get("ON_SumSurface")) return Crv.SetDomain(Handles.Ptr(((ON_SumSurface*)p)->m_curve_h[dir]), t0, t1);
        if (c == ONClass.Get("ON_RevSurface"))
        {
            var r = (ON_RevSurface*)p;
            if ((dir == 0) == (r->m_bTransposed == 0)) { r->m_t.m_t[0] = t0; r->m_t.m_t[1] = t1; return true; }
            return Crv.SetDomain(Handles.Ptr(r->m_curve_h), t0, t1);
        }
        return c.IsDerivedFrom(ONClass.Get("ON_SurfaceProxy")) && SetDomain(Real(p), Tr(p) ? 1 - dir : dir, t0, t1);
    }
    public static double[] Grid(void* p, int dir)
    {
        var r = new System.Collections.Generic.List<double>(); double[] s = SpanVector(p, dir);
        for (int i = 0; i + 1 < s.Length; i++) for (int j = 0; j < 4; j++) r.Add(s[i] + (s[i + 1] - s[i]) * j / 4);
        r.Add(s[s.Length - 1]); return r.ToArray();
    }
    public static bool IsClosed(void* p, int dir)
    {
        if (dir < 0 || dir > 1) return false;
        double a = T(p, dir, 0), b = T(p, dir, 1);
        foreach (double t in Grid(p, 1 - dir)) if ((dir == 0 ? At(p, a, t) - At(p, b, t) : At(p, t, a) - At(p, t, b)).L > Crv.Zero) return false;
        return true;
    }
    public static bool IsPeriodic(void* p, int dir)
    {
        if (ONClass.Of(p) != ONClass.Get("ON_NurbsSurface")) return ONClass.Of(p) == ONClass.Get("ON_RevSurface") && IsClosed(p, dir) && (dir == 0) == (((ON_RevSurface*)p)->m_bTransposed == 0);
        bool r = false; ViaRows((ON_NurbsSurface*)p, dir, n => { r = Crv.IsPeriodic(n); return false; }); return r;
    }
    /// <summary>side 0 south, 1 east, 2 north, 3 west: true when that edge collapses to a point.</summary>
    public static bool IsSingular(void* p, int side)
    {
        if (side < 0 || side > 3) return false;
        int dir = side % 2 == 0 ? 0 : 1; double c = T(p, 1 - dir, side == 1 || side == 2 ? 1 : 0);
        Vec a = dir == 0 ? At(p, T(p, 0, 0), c) : At(p, c, T(p, 1, 0));
        foreach (double t in Grid(p, dir)) if ((dir == 0 ? At(p, t, c) : At(p, c, t)).L >= 0 && ((dir == 0 ? At(p, t, c) : At(p, c, t)) - a).L > Crv.Zero) return false;
        return true;
    }
    public static int Degree(void* p, int dir)
    {
        if (dir < 0 || dir > 1) return 0;
        var n = NewNurbs(); int d = NurbForm(p, n) > 0 ? n->m_order[dir] - 1 : 0; ONClass.Delete(n); return d;
    }
    public static ON_Curve* IsoCurve(void* p, int dir, double c)
    {
        if (dir < 0 || dir > 1) return null;
        if (ONClass.Of(p) == ONClass.Get("ON_NurbsSurface")) return (ON_Curve*)IsoNurbs((ON_NurbsSurface*)p, dir, c);
        var n = NewNurbs(); ON_Curve* r = NurbForm(p, n) > 0 ? (ON_Curve*)IsoNurbs(n, dir, c) : null; ONClass.Delete(n); return r;
    }
    public static bool ClosestPoint(void* p, Vec P, ref double u, ref double v, double maxd, ON_Interval* ui, ON_Interval* vi)
    {
        double u0 = ui != null ? ui->m_t[0] : T(p, 0, 0), u1 = ui != null ? ui->m_t[1] : T(p, 0, 1), v0 = vi != null ? vi->m_t[0] : T(p, 1, 0), v1 = vi != null ? vi->m_t[1] : T(p, 1, 1);
        double bu = u0, bv = v0, best = double.MaxValue;
        for (int i = 0; i <= 16; i++) for (int j = 0; j <= 16; j++) { double a = u0 + (u1 - u0) * i / 16, b = v0 + (v1 - v0) * j / 16, d = (At(p, a, b) - P).L; if (d < best) { best = d; bu = a; bv = b; } }
        for (int it = 0; it < 30; it++)
        {
            Vec[] r = Ev(p, bu, bv, 2, 0); if (double.IsNaN(r[0].x)) return false;
            Vec E = r[0] - P; double gu = (r[1] * E), gv = (r[2] * E), a = (r[1] * r[1]) + (r[3] * E), b = (r[1] * r[2]) + (r[4] * E), c = (r[2] * r[2]) + (r[5] * E), det = a * c - b * b;
            if (det <= 0) break;
            double nu = Math.Max(u0, Math.Min(u1, bu - (c * gu - b * gv) / det)), nv = Math.Max(v0, Math.Min(v1, bv - (a * gv - b * gu) / det));
            bool done = Math.Abs(nu - bu) + Math.Abs(nv - bv) <= 1e-15; bu = nu; bv = nv; if (done) break;
        }
        if (maxd > 0 && (At(p, bu, bv) - P).L > maxd) return false;
        u = bu; v = bv; return true;
    }
    public static bool NurbParam(void* p, double s, double t, ref double a, ref double b, bool toNurbs)
    {
        if (ONClass.Of(p) != ONClass.Get("ON_RevSurface")) { a = s; b = t; return true; }
        var n = NewNurbs(); bool rc = NurbForm(p, n) > 0 && ClosestPoint(toNurbs ? n : p, At(toNurbs ? p : n, s, t), ref a, ref b, 0, null, null);
        ONClass.Delete(n); return rc;
    }
}

/// <summary>ON_BezierSurface (no class tag): +0 dim, +4 is_rat, +8 order[2], +16 stride[2], +24 CV buffer handle, +28 capacity.</summary>
internal static unsafe partial class BezS
{
    public static double* CV(ON_BezierSurface* b, int i, int j) => Handles.Ptr<double>(*(int*)((byte*)b + 24)) + i * b->m_cv_stride[0] + j * b->m_cv_stride[1];
    public static bool Create(ON_BezierSurface* b, int dim, bool rat, int o0, int o1)
    {
        if (dim < 1 || o0 < 2 || o1 < 2) return false;
        b->m_dim = dim; b->m_is_rat = rat ? 1 : 0; b->m_order[0] = o0; b->m_order[1] = o1;
        int cs = dim + b->m_is_rat; b->m_cv_stride[1] = cs; b->m_cv_stride[0] = cs * o1; b->m_cv_capacity = cs * o0 * o1;
        Crv.SetBuf(b, 24, Crv.NewD(b->m_cv_capacity)); return true;
    }
    public static void Destroy(ON_BezierSurface* b) { Crv.SetBuf(b, 24, null); b->m_dim = b->m_is_rat = b->m_cv_capacity = 0; for (int d = 0; d < 2; d++) b->m_order[d] = b->m_cv_stride[d] = 0; }
    public static ON_NurbsSurface* ToNurbs(ON_BezierSurface* b, ON_NurbsSurface* n)
    {
        if (!Srf.Create(n, b->m_dim, b->m_is_rat != 0, b->m_order[0], b->m_order[1], b->m_order[0], b->m_order[1])) return n;
        for (int d = 0; d < 2; d++) for (int i = 0; i < Srf.KnotCount(n, d); i++) Srf.Knot(n, d)[i] = i < b->m_order[d] - 1 ? 0 : 1;
        for (int i = 0; i < b->m_order[0]; i++) for (int j = 0; j < b->m_order[1]; j++) for (int c = 0; c < b->m_dim + b->m_is_rat; c++) Srf.CV(n, i, j)[c] = CV(b, i, j)[c];
        return n;
    }
    public static bool FromNurbs(ON_BezierSurface* b, ON_NurbsSurface* n)
    {
        if (n->m_cv_count[0] != n->m_order[0] || n->m_cv_count[1] != n->m_order[1] || !Create(b, n->m_dim, n->m_is_rat != 0, n->m_order[0], n->m_order[1])) return false;
        for (int i = 0; i < b->m_order[0]; i++) for (int j = 0; j < b->m_order[1]; j++) for (int c = 0; c < b->m_dim + b->m_is_rat; c++) CV(b, i, j)[c] = Srf.CV(n, i, j)[c];
        return true;
    }
    /// <summary>Runs a NURBS surface operation on the Bezier's NURBS form and copies the result back.</summary>
    public static bool Via(ON_BezierSurface* b, Func<IntPtr, bool> f)
    {
        var n = ToNurbs(b, Srf.NewNurbs()); bool rc = f((IntPtr)n) && FromNurbs(b, n);
        ONClass.Delete(n); return rc;
    }
}

internal static unsafe partial class BezS
{
    public static bool In(ON_BezierSurface* b, int i, int j) => i >= 0 && j >= 0 && i < b->m_order[0] && j < b->m_order[1];
    public static void Assign(ON_BezierSurface* d, ON_BezierSurface* s)
    {
        if (d == s) return;
        if (!Create(d, s->m_dim, s->m_is_rat != 0, s->m_order[0], s->m_order[1])) { Destroy(d); return; }
        for (int i = 0; i < s->m_order[0]; i++) for (int j = 0; j < s->m_order[1]; j++) for (int c = 0; c < s->m_dim + s->m_is_rat; c++) CV(d, i, j)[c] = CV(s, i, j)[c];
    }
}

/// <summary>ON_PolynomialSurface: coefficients m_cv[i * order1 + j] (4d, homogeneous) in the normalized parameters of m_domain.</summary>
internal static unsafe class PolyS
{
    public static bool Create(ON_PolynomialSurface* p, int dim, bool rat, int o0, int o1)
    {
        if (dim < 1 || o0 < 1 || o1 < 1) return false;
        p->m_dim = dim; p->m_is_rat = rat ? 1 : 0; p->m_order[0] = o0; p->m_order[1] = o1;
        NativeArray.SetCapacity(&p->m_cv, 32, o0 * o1); NativeArray.Zero(&p->m_cv, 32); p->m_cv.m_count = o0 * o1; p->m_cv.m_a[0].w = 1;
        for (int d = 0; d < 2; d++) { p->m_domain[d].m_t[0] = 0; p->m_domain[d].m_t[1] = 1; }
        return true;
    }
    public static void Destroy(ON_PolynomialSurface* p) { NativeArray.Destroy(&p->m_cv); p->m_dim = p->m_is_rat = p->m_order[0] = p->m_order[1] = 0; }
    public static void FromBezier(ON_PolynomialSurface* p, ON_BezierSurface* b)
    {
        int n0 = b->m_order[0], n1 = b->m_order[1];
        if (!Create(p, b->m_dim, b->m_is_rat != 0, n0, n1)) return;
        for (int k = 0; k < n0; k++) for (int l = 0; l < n1; l++)
            {
                double* a = &p->m_cv.m_a[k * n1 + l].x; a[3] = 0;
                for (int i = 0; i <= k; i++) for (int j = 0; j <= l; j++)
                    {
                        double f = Crv.Binom(n0 - 1, k) * Crv.Binom(n1 - 1, l) * Crv.Binom(k, i) * Crv.Binom(l, j) * ((k - i + l - j) % 2 == 0 ? 1 : -1); double* P = BezS.CV(b, i, j);
                        for (int d = 0; d < b->m_dim && d < 3; d++) a[d] += f * P[d];
                        a[3] += f * (b->m_is_rat != 0 ? P[b->m_dim] : 1);
                    }
            }
    }
    public static void ToBezier(ON_PolynomialSurface* p, ON_BezierSurface* b)
    {
        int n0 = p->m_order[0], n1 = p->m_order[1];
        if (!BezS.Create(b, p->m_dim, p->m_is_rat != 0, n0, n1)) return;
        double* h = stackalloc double[4];
        for (int i = 0; i < n0; i++) for (int j = 0; j < n1; j++)
            {
                for (int d = 0; d < 4; d++) h[d] = 0;
                for (int k = 0; k <= i; k++) for (int l = 0; l <= j; l++) { double f = Crv.Binom(i, k) / Crv.Binom(n0 - 1, k) * Crv.Binom(j, l) / Crv.Binom(n1 - 1, l); for (int d = 0; d < 4; d++) h[d] += f * (&p->m_cv.m_a[k * n1 + l].x)[d]; }
                double* P = BezS.CV(b, i, j);
                for (int d = 0; d < p->m_dim && d < 3; d++) P[d] = h[d];
                if (p->m_is_rat != 0) P[p->m_dim] = h[3];
            }
    }
}

internal static unsafe partial class Srf
{
    /// <summary>The plane surface's default: world xy plane, unit domain and extents.</summary>
    public static void DefaultPlane(ON_PlaneSurface* p)
    {
        ON_Plane* q = &p->m_plane; q->xaxis.x = q->yaxis.y = q->zaxis.z = q->plane_equation.z = 1;
        for (int d = 0; d < 2; d++) { PD(p, d)[1] = 1; PE(p, d)[1] = 1; }
    }
}

/// <summary>
/// ON_OffsetSurfaceFunction (80 bytes): +0 base surface handle, +4 side tangency flags, +8 array of ON_OffsetSurfaceValue (40 bytes: +0 s, +8 t, +16 distance, +24 radius, +32 index).
/// ON_OffsetSurface (112): the surface proxy part, +24 base-owned flag, +32 its offset function.
/// </summary>
internal static unsafe class Offset
{
    public static void* Base(void* f) => Handles.Ptr(*(int*)f);
    public static NativeDoubleArray* Values(void* f) => (NativeDoubleArray*)((byte*)f + 8);
    public static ON_OffsetSurfaceValue* Value(void* f, int i) => (ON_OffsetSurfaceValue*)NativeArray.At(Values(f), 40, i);
    public static int Count(void* f) => Values(f)->m_count;
    public static double DistanceAt(void* f, double s, double t)
    {
        int n = Count(f); double sw = 0, sd = 0, bump = 0, hit = double.NaN;
        void* b = Base(f); double ds = b != null ? Srf.T(b, 0, 1) - Srf.T(b, 0, 0) : 1, dt = b != null ? Srf.T(b, 1, 1) - Srf.T(b, 1, 0) : 1;
        for (int i = 0; i < n; i++)
        {
            ON_OffsetSurfaceValue* v = Value(f, i); double a = (s - *(double*)v) / ds, c = (t - v->m_t) / dt, r2 = a * a + c * c;
            // radius > 0: a bump falling smoothly from the distance at (s, t) to 0 at the radius (in parameters); else inverse-distance weights
            if (v->m_radius > 0) { double q = 1 - (a * a * ds * ds + c * c * dt * dt) / (v->m_radius * v->m_radius); if (q > 0) bump += v->m_distance * q * q * q; }
            else if (r2 == 0) { if (double.IsNaN(hit)) hit = v->m_distance; }
            else { sw += 1 / r2; sd += v->m_distance / r2; }
        }
        return bump + (!double.IsNaN(hit) ? hit : sw > 0 ? sd / sw : 0);
    }
    public static Vec PointAt(void* f, double s, double t) => Srf.At(Base(f), s, t) + Srf.Normal(Base(f), s, t) * DistanceAt(f, s, t);
    public static void Copy(void* f) => NativeArray.Unshare(Values(f), 40);
    public static void Destroy(void* f) { NativeArray.Destroy(Values(f)); *(int*)f = 0; }
    public static void* Func(void* p) => (byte*)p + 32;

    public static bool Ev(void* p, double s, double t, int n, int quad, double* v)
    {
        void* f = Func(p);
        if (Base(f) == null) return false;
        int m = (n + 1) * (n + 2) / 2; for (int i = 0; i < 3 * m; i++) v[i] = 0;
        VG.R(v) = PointAt(f, s, t);
        if (n > 0)
        {
            double hs = 1e-6 * (Srf.T(p, 0, 1) - Srf.T(p, 0, 0)), ht = 1e-6 * (Srf.T(p, 1, 1) - Srf.T(p, 1, 0));
            VG.R(v + 3) = ((PointAt(f, s + hs, t) - PointAt(f, s - hs, t)) * (0.5 / hs));
            VG.R(v + 6) = ((PointAt(f, s, t + ht) - PointAt(f, s, t - ht)) * (0.5 / ht));
        }
        return true;
    }

    public static void Init() { }
    static Offset()
    {
        Srf.Init();
        ONClass c = ONClass.Get("ON_OffsetSurface");
        c.Size = 112;
        c.Set<SurfaceEvFn>(Ev);
        c.Set<CopyFn>((d, s) => { Copy(Func(d)); if (*(int*)((byte*)d + 24) != 0) { int h = Handles.Of(ONClass.Duplicate(Srf.Real(d))); *(int*)((byte*)d + 16) = *(int*)Func(d) = h; } });
        c.Set<DestroyFn>(p => { if (*(int*)((byte*)p + 24) != 0 && Srf.Real(p) != null) ONClass.Delete(Srf.Real(p)); *(int*)((byte*)p + 16) = 0; Destroy(Func(p)); });
        c.Set<NurbFormFn>((p, q) =>
        {
            var s = (ON_NurbsSurface*)q;
            if (Srf.NurbForm(Srf.Real(p), s) == 0 || !Srf.MakeRational(s, false)) return 0;
            for (int i = 0; i < s->m_cv_count[0]; i++)
                for (int j = 0; j < s->m_cv_count[1]; j++)
                {
                    double u = OnNative.ON_NurbsSurface_GrevilleAbcissa(s, 0, i), w = OnNative.ON_NurbsSurface_GrevilleAbcissa(s, 1, j);
                    VG.R(Srf.CV(s, i, j)) = (Srf.CVPoint(s, i, j) + Srf.Normal(Srf.Real(p), u, w) * DistanceAt(Func(p), u, w));
                }
            return 2;
        });
    }
    public static ON_OffsetSurface* New(void* srf, bool owned)
    {
        var p = (ON_OffsetSurface*)ONClass.Init(NativeHeap.New(112), "ON_OffsetSurface");
        SetBase(p, srf, owned); return p;
    }
    public static bool SetBase(void* p, void* srf, bool owned)
    {
        if (srf == null || srf == p) return false;
        if (*(int*)((byte*)p + 24) != 0 && Srf.Real(p) != null && Srf.Real(p) != srf) ONClass.Delete(Srf.Real(p));
        *(int*)((byte*)p + 16) = *(int*)Func(p) = Handles.Of(srf); *(int*)((byte*)p + 24) = owned ? 1 : 0;
        return true;
    }
}

/// <summary>Surface tests and integrals: quadric shapes, mass properties, meshes, continuity, curves on the surface.</summary>
internal static unsafe class Shapes
{
    static System.Collections.Generic.List<Vec> Points(void* p)
    {
        var r = new System.Collections.Generic.List<Vec>();
        foreach (double u in Srf.Grid(p, 0)) foreach (double v in Srf.Grid(p, 1)) r.Add(Srf.At(p, u, v));
        return r;
    }
    public static bool IsSphere(void* p, ON_Sphere* s, double tol)
    {
        var pts = Points(p); var A = new double[4, 5];
        foreach (Vec q in pts)
        {
            double[] r = { 2 * q.x, 2 * q.y, 2 * q.z, 1, (q * q) };
            for (int i = 0; i < 4; i++) for (int j = 0; j < 5; j++) A[i, j] += r[i] * r[j];
        }
        for (int c = 0; c < 4; c++)
        {
            if (Math.Abs(A[c, c]) < 1e-300) return false;
            for (int r = 0; r < 4; r++) if (r != c) { double f = A[r, c] / A[c, c]; for (int k = 0; k < 5; k++) A[r, k] -= f * A[c, k]; }
        }
        Vec o = new Vec(A[0, 4] / A[0, 0], A[1, 4] / A[1, 1], A[2, 4] / A[2, 2]); double rad2 = A[3, 4] / A[3, 3] + (o * o);
        if (!(rad2 > 0)) return false;
        double rad = Math.Sqrt(rad2);
        foreach (Vec q in pts) if (Math.Abs((q - o).L - rad) > Math.Max(tol, 1e-9 * rad)) return false;
        if (s != null) { Crv.SetPlane(&s->plane, o, new Vec(0, 0, 1)); s->radius = rad; }
        return true;
    }
    /// <summary>Axial coordinate and distance from the axis of the revolved curve's samples.</summary>
    static bool Profile(void* p, out Vec A, out Vec Z, out System.Collections.Generic.List<double> h, out System.Collections.Generic.List<double> r, out void* c)
    {
        h = new System.Collections.Generic.List<double>(); r = new System.Collections.Generic.List<double>(); A = Z = default; c = null;
        if (ONClass.Of(p) != ONClass.Get("ON_RevSurface")) return false;
        var q = (ON_RevSurface*)p; c = Handles.Ptr(q->m_curve_h); A = VG.R(&q->m_axis.from.x); Z = (VG.R(&q->m_axis.to.x) - A).U;
        foreach (double t in Crv.Samples(c, 8)) { Vec w = Crv.At(c, t) - A; h.Add((w * Z)); r.Add((w - Z * (w * Z)).L); }
        return c != null && Z.L > 0;
    }
    public static bool IsCylinder(void* p, ON_Cylinder* cy, double tol)
    {
        if (!Profile(p, out Vec A, out Vec Z, out var h, out var r, out void* c)) return false;
        foreach (double x in r) if (Math.Abs(x - r[0]) > tol) return false;
        if (cy != null) { Crv.SetPlane(&cy->circle.plane, A, Z); cy->circle.radius = r[0]; cy->height[0] = h[0]; cy->height[1] = h[h.Count - 1]; }
        return r[0] > tol && Math.Abs(h[h.Count - 1] - h[0]) > tol;
    }
    public static bool IsCone(void* p, ON_Cone* co, double tol)
    {
        if (!Profile(p, out Vec A, out Vec Z, out var h, out var r, out void* c)) return false;
        int n = h.Count - 1; double dh = h[n] - h[0], dr = r[n] - r[0];
        if (Math.Abs(dr) <= tol || Math.Abs(dh) <= tol) return false;
        for (int i = 0; i <= n; i++) if (Math.Abs(r[0] + (h[i] - h[0]) * dr / dh - r[i]) > tol) return false;
        double ha = h[0] - r[0] * dh / dr; int b = r[n] > r[0] ? n : 0;
        if (co != null) { Crv.SetPlane(&co->plane, A + Z * ha, Z); co->height = h[b] - ha; co->radius = r[b]; }
        return true;
    }
    public static bool IsTorus(void* p, ON_Torus* to, double tol)
    {
        if (!Profile(p, out Vec A, out Vec Z, out var h, out var r, out void* c)) return false;
        ON_Arc arc;
        if (!Crv.IsArc(c, null, &arc, tol)) return false;
        Vec ctr = VG.R(&arc.circle.plane.origin.x) - A, ax = ctr - Z * (ctr * Z);
        if (ax.L <= tol) return false;
        if (to != null) { Crv.SetPlane(&to->plane, A + Z * (ctr * Z), Z); to->major_radius = ax.L; to->minor_radius = arc.circle.radius; }
        return true;
    }

    static readonly double[] gx = { -0.9061798459386640, -0.5384693101056831, 0, 0.5384693101056831, 0.9061798459386640 };
    static readonly double[] gw = { 0.2369268850561891, 0.4786286704993665, 0.5688888888888889, 0.4786286704993665, 0.2369268850561891 };
    /// <summary>Sum over Gauss points of f(point, Su x Sv) times the weights.</summary>
    static bool Integrate(void* p, Action<Vec, Vec, double> f)
    {
        double[] u = Srf.Grid(p, 0), v = Srf.Grid(p, 1);
        for (int i = 0; i + 1 < u.Length; i++) for (int j = 0; j + 1 < v.Length; j++)
            {
                double hu = (u[i + 1] - u[i]) / 2, hv = (v[j + 1] - v[j]) / 2;
                for (int a = 0; a < 5; a++) for (int b = 0; b < 5; b++)
                    {
                        Vec[] r = Srf.Ev(p, u[i] + hu + hu * gx[a], v[j] + hv + hv * gx[b], 1, 0);
                        if (double.IsNaN(r[0].x)) return false;
                        f(r[0], (r[1] ^ r[2]), gw[a] * gw[b] * hu * hv);
                    }
            }
        return true;
    }
    public static bool AreaMass(void* p, ON_MassProperties* m, bool area, bool first, bool second, bool product)
    {
        double A = 0; double* F = stackalloc double[3], S = stackalloc double[9], o = stackalloc double[3];
        if (!Integrate(p, (P, N, w) => { double d = N.L * w; A += d; Mass.Add(F, S, d, P); }) || !(A > 0)) return false;
        var r = new ON_MassProperties { m_mass_type = 2 };
        Mass.Moments(&r, A, F, S, o);
        Mass.Store(m, r, area, first, second, product);
        return true;
    }
    /// <summary>Volume of the cones from base point b (the bounding box centre when b is unset) to the surface (mass type 3); a cone's first and second moments about b are 3/4 and 3/5 of its volume times those of its base point.</summary>
    public static bool VolumeMass(void* p, ON_MassProperties* m, Vec b, bool volume, bool first, bool second, bool product)
    {
        if (b.x == Globals.ON_UNSET_VALUE) { double* x = stackalloc double[6]; ONClass.BoundingBox(p, x); b = new Vec((x[0] + x[3]) / 2, (x[1] + x[4]) / 2, (x[2] + x[5]) / 2); }
        double V = 0; double* F = stackalloc double[3], S = stackalloc double[9], o = stackalloc double[] { b.x, b.y, b.z };
        if (!Integrate(p, (P, N, w) => { Vec q = P - b; double d = (q * N) * w / 3; V += d; Mass.Add(F, S, d, q, 0.75, 0.6); })) return false;
        var r = new ON_MassProperties { m_mass_type = 3 };
        Mass.Moments(&r, V, F, S, o);
        Mass.Store(m, r, volume, first, second, product);
        return true;
    }

    /// <summary>A grid mesh of the surface, each span cut into du pieces along u and dv along v.</summary>
    public static ON_Mesh* Mesh(void* p, int du, int dv, ON_Mesh* m)
    {
        var u = new System.Collections.Generic.List<double>(); var v = new System.Collections.Generic.List<double>();
        for (int d = 0; d < 2; d++)
        {
            double[] s = Srf.SpanVector(p, d); var l = d == 0 ? u : v; int density = d == 0 ? du : dv;
            for (int i = 0; i + 1 < s.Length; i++) for (int j = 0; j < density; j++) l.Add(s[i] + (s[i + 1] - s[i]) * j / density);
            l.Add(s[s.Length - 1]);
        }
        int n0 = u.Count, n1 = v.Count;
        if (m == null) m = (ON_Mesh*)NativeHeap.New(760);
        MeshOps.New(m, (n0 - 1) * (n1 - 1), n0 * n1, true, true);
        for (int i = 0; i < n0; i++)
            for (int j = 0; j < n1; j++)
            {
                int k = i * n1 + j; Vec P = Srf.At(p, u[i], v[j]), N = Srf.Normal(p, u[i], v[j]);
                MeshOps.SetVertex(m, k, P.x, P.y, P.z); MeshOps.SetVertexNormal(m, k, N.x, N.y, N.z);
                MeshOps.SetTextureCoord(m, k, (u[i] - u[0]) / (u[n0 - 1] - u[0]), (v[j] - v[0]) / (v[n1 - 1] - v[0]));
            }
        int f = 0;
        for (int i = 0; i + 1 < n0; i++) for (int j = 0; j + 1 < n1; j++) MeshOps.SetQuad(m, f++, i * n1 + j, (i + 1) * n1 + j, (i + 1) * n1 + j + 1, i * n1 + j + 1);
        return m;
    }
    /// <summary>
    /// The quads along u and along v that mesh the surface over its domain by the parameters (the defaults when null), measured on 9 iso
    /// lines each way: across a quad the normals and the iso lines' tangents (where not degenerate) turn at most the grid angle (and the
    /// refine angle when refining), the chord height stays within the tolerance (the smaller of m_tolerance and m_relative_tolerance of the
    /// size, not under m_min_tolerance), the edges within m_max_edge_length and the aspect ratio; then at least m_grid_min_count quads and
    /// at most m_grid_max_count.
    /// </summary>
    public static int[] GridCounts(void* p, ON_MeshParameters* mp)
    {
        ON_MeshParameters dp;
        if (mp == null) mp = MeshX.DefaultParams(&dp);
        const int S = 8;
        double* D = stackalloc double[4];
        Srf.Domain(p, 0, D); Srf.Domain(p, 1, D + 2);
        double[] turn = new double[2], len = new double[2];
        for (int d = 0; d < 2; d++)
            for (int j = 0; j <= S; j++)
            {
                double l = 0; Vec[] a = null;
                for (int k = 0; k <= S; k++)
                {
                    double s = D[2 * d] + (D[2 * d + 1] - D[2 * d]) * k / S, t = D[2 - 2 * d] + (D[3 - 2 * d] - D[2 - 2 * d]) * j / S;
                    Vec[] e = d == 0 ? Srf.Ev(p, s, t, 1, 0) : Srf.Ev(p, t, s, 1, 0);
                    double sc = e[1].L + e[2].L; Vec N = e[1] ^ e[2];
                    Vec[] b = { e[0], e[1 + d].L > 1e-8 * sc ? e[1 + d] : new Vec(), N.L > 1e-8 * sc * sc ? N : new Vec() };
                    if (a != null) { l += (b[0] - a[0]).L; turn[d] = Math.Max(turn[d], S * Math.Max(Turn(a[1], b[1]), Turn(a[2], b[2]))); }
                    a = b;
                }
                len[d] = Math.Max(len[d], l);
            }
        double tol = mp->m_relative_tolerance > 0 ? Math.Max(mp->m_min_tolerance, mp->m_relative_tolerance * Math.Max(len[0], len[1])) : 0;
        if (mp->m_tolerance > 0 && (tol == 0 || mp->m_tolerance < tol)) tol = mp->m_tolerance;
        var n = new int[2];
        for (int d = 0; d < 2; d++)
        {
            double c = 1;
            if (mp->m_grid_angle > 0) c = Math.Max(c, turn[d] / mp->m_grid_angle);
            if (mp->m_bRefine && mp->m_refine_angle > 0) c = Math.Max(c, turn[d] / mp->m_refine_angle);
            if (tol > 0) c = Math.Max(c, Math.Sqrt(len[d] * turn[d] / (8 * tol)));
            if (mp->m_max_edge_length > 0) c = Math.Max(c, len[d] / mp->m_max_edge_length);
            n[d] = (int)Math.Ceiling(c - 1e-9);
        }
        for (int d = 0; d < 2; d++) if (mp->m_grid_aspect_ratio > 0 && len[1 - d] > 0) n[d] = Math.Max(n[d], (int)Math.Ceiling(len[d] * n[1 - d] / (len[1 - d] * mp->m_grid_aspect_ratio) - 1e-9));
        if (n[0] * n[1] < mp->m_grid_min_count) { double g = Math.Sqrt((double)mp->m_grid_min_count / (n[0] * n[1])); n[0] = (int)Math.Ceiling(n[0] * g); n[1] = (int)Math.Ceiling(n[1] * g); }
        int mx = mp->m_grid_max_count;
        if (mx > 0 && n[0] * n[1] > mx) { n[0] = Math.Max(1, Math.Min(mx, (int)Math.Sqrt((double)mx * n[0] / n[1]))); n[1] = mx / n[0]; }
        return n;
    }
    static double Turn(Vec a, Vec b) => a.L * b.L > 0 ? Math.Atan2((a ^ b).L, a * b) : 0;

    public static MIROZO.OpenNURBS.IOnSurface.ISO Iso(void* p, double x0, double x1, double y0, double y1)
    {
        double u0 = Srf.T(p, 0, 0), u1 = Srf.T(p, 0, 1), v0 = Srf.T(p, 1, 0), v1 = Srf.T(p, 1, 1), tu = Crv.Zero * Math.Max(1, u1 - u0), tv = Crv.Zero * Math.Max(1, v1 - v0);
        if (x1 - x0 <= tu && y1 - y0 > tv) return Math.Abs(x0 - u0) <= tu ? MIROZO.OpenNURBS.IOnSurface.ISO.W_iso : Math.Abs(x1 - u1) <= tu ? MIROZO.OpenNURBS.IOnSurface.ISO.E_iso : MIROZO.OpenNURBS.IOnSurface.ISO.x_iso;
        if (y1 - y0 <= tv && x1 - x0 > tu) return Math.Abs(y0 - v0) <= tv ? MIROZO.OpenNURBS.IOnSurface.ISO.S_iso : Math.Abs(y1 - v1) <= tv ? MIROZO.OpenNURBS.IOnSurface.ISO.N_iso : MIROZO.OpenNURBS.IOnSurface.ISO.y_iso;
        return MIROZO.OpenNURBS.IOnSurface.ISO.not_iso;
    }

    /// <summary>Continuity c (ON::continuity) at (s,t): the evaluations from the NE and SW quadrants agree.</summary>
    public static bool Continuous(void* p, int c, double s, double t, double cosTol)
    {
        if (c > 5) c -= 5;
        if (c <= 0) return true;
        Vec[] a = Srf.Ev(p, s, t, 2, 0), b = Srf.Ev(p, s, t, 2, 2);
        if (double.IsNaN(a[0].x) || double.IsNaN(b[0].x)) return false;
        double tol = Crv.Zero * Math.Max(1, a[0].L);
        if ((a[0] - b[0]).L > tol) return false;
        if (c == 4 || c == 5) return ((a[1] ^ a[2]).U * ((b[1] ^ b[2]).U)) >= cosTol;
        for (int i = 1; i < (c == 2 ? 3 : 6); i++) if ((a[i] - b[i]).L > tol * Math.Max(1, a[i].L)) return false;
        return true;
    }

    public static ON_Curve* Pushup(void* srf, void* c2, ON_Interval* d)
    {
        Crv.Init();
        void* c = ONClass.Duplicate(c2);
        if (c == null || (d != null && !Crv.Trim(c, d->m_t[0], d->m_t[1]))) { if (c != null) ONClass.Delete(c); return null; }
        var r = (byte*)ONClass.Init(NativeHeap.New(28), "ON_CurveOnSurface");
        *(int*)(r + 16) = Handles.Of(c); *(int*)(r + 24) = Handles.Of(ONClass.Duplicate(srf));
        return (ON_Curve*)r;
    }
    public static ON_Curve* Pullback(void* srf, void* c3, ON_Interval* d)
    {
        var ts = Crv.Samples(c3, 8, d != null ? d->m_t[0] : Crv.T0(c3), d != null ? d->m_t[1] : Crv.T1(c3));
        var n = Crv.NewNurbs(2, false, 2, ts.Count); double u = 0, v = 0;
        for (int i = 0; i < ts.Count; i++)
        {
            if (!Srf.ClosestPoint(srf, Crv.At(c3, ts[i]), ref u, ref v, 0, null, null)) { ONClass.Delete(n); return null; }
            Crv.Knot(n)[i] = ts[i]; Crv.CV(n, i)[0] = u; Crv.CV(n, i)[1] = v;
        }
        return (ON_Curve*)n;
    }
}

internal static unsafe partial class Srf
{
    /// <summary>ON_PlaneSurface(plane): domain = extents = [0,1] x [0,1].</summary>
    public static ON_PlaneSurface* NewPlane(ON_Plane* pl)
    {
        var p = (ON_PlaneSurface*)ONClass.Create(ONClass.Get("ON_PlaneSurface").Id);
        if (pl != null) p->m_plane = *pl;
        return p;
    }
    public static ON_SumSurface* NewSum() => (ON_SumSurface*)ONClass.Init(NativeHeap.New(96), "ON_SumSurface");
    public static ON_RevSurface* NewRev() => (ON_RevSurface*)ONClass.Create(ONClass.Get("ON_RevSurface").Id);
}
