// Part of the replacement of the native openNURBS layer: mass properties, intersections and evaluators.
using System;
using System.Collections.Generic;

static unsafe partial class OnNative
{
    public static ON_MassProperties* ON_MassProperties_New() => (ON_MassProperties*)NativeHeap.New(sizeof(ON_MassProperties));
    public static ON_MassProperties* ON_MassProperties_Internal_ON_MassProperties(ON_MassProperties* a) { *a = default; return a; }
    public static void ON_MassProperties_Dtor_Delete(ON_MassProperties* a) => NativeHeap.Delete(a);
    public static void ON_MassProperties_Dtor(ON_MassProperties* a) { }
    public static void ON_MassProperties_New_Create(ON_MassProperties* a) => *a = default;
    /// <summary>
    /// The stub prints only the mass, the centroid and the world second moments, while the
    /// openNURBS Dump also reports the first moments, the product moments and the
    /// centroid-coordinate moments.
    /// </summary>
    public static void ON_MassProperties_Dump(ON_MassProperties* a, ON_TextLog* b)
    {
        string k = a->m_mass_type == 1 ? "length" : a->m_mass_type == 2 ? "area" : a->m_mass_type == 3 ? "volume" : "mass";
        TextLog.Print(b, $"{k} = {TextLog.G(a->m_mass)} (+/- {TextLog.G(a->m_mass_err)})\n");
        if (a->m_bValidCentroid) TextLog.Print(b, $"centroid = ({TextLog.G(a->m_x0)},{TextLog.G(a->m_y0)},{TextLog.G(a->m_z0)})\n");
        if (a->m_bValidSecondMoments) TextLog.Print(b, $"world second moments = ({TextLog.G(a->m_world_xx)},{TextLog.G(a->m_world_yy)},{TextLog.G(a->m_world_zz)})\n");
    }
    public static double ON_MassProperties_Length(ON_MassProperties* a) => a->m_mass_type == 1 ? a->m_mass : 0;
    public static double ON_MassProperties_Area(ON_MassProperties* a) => a->m_mass_type == 2 ? a->m_mass : 0;
    public static double ON_MassProperties_Volume(ON_MassProperties* a) => a->m_mass_type == 3 ? a->m_mass : 0;
    public static ON_Matrix* ON_MassProperties_Internal_WorldCoordIntertiaMatrix(ON_MassProperties* a, ON_Matrix* b) => a->m_bValidSecondMoments && a->m_bValidProductMoments ? Mass.Inertia(b, a->m_world_xx, a->m_world_yy, a->m_world_zz, a->m_world_xy, a->m_world_yz, a->m_world_zx) : null;
    public static ON_Matrix* ON_MassProperties_Internal_CentroidCoordIntertiaMatrix(ON_MassProperties* a, ON_Matrix* b) => a->m_bValidSecondMoments && a->m_bValidProductMoments ? Mass.Inertia(b, a->m_ccs_xx, a->m_ccs_yy, a->m_ccs_zz, a->m_ccs_xy, a->m_ccs_yz, a->m_ccs_zx) : null;
    public static void ON_MassProperties_Centroid(ON_MassProperties* a, ON_3dPoint* b) => VG.R(b) = a->m_bValidCentroid ? new VG.V(a->m_x0, a->m_y0, a->m_z0) : Mass.Unset;
    public static void ON_MassProperties_WorldCoordFirstMoments(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = a->m_bValidFirstMoments ? new VG.V(a->m_world_x, a->m_world_y, a->m_world_z) : Mass.Unset;
    public static void ON_MassProperties_WorldCoordSecondMoments(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = a->m_bValidSecondMoments ? new VG.V(a->m_world_xx, a->m_world_yy, a->m_world_zz) : Mass.Unset;
    public static void ON_MassProperties_WorldCoordMomentsOfInertia(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = a->m_bValidSecondMoments ? Mass.Moi(a->m_world_xx, a->m_world_yy, a->m_world_zz) : Mass.Unset;
    public static void ON_MassProperties_WorldCoordRadiiOfGyration(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = Mass.Gyration(a, Mass.Moi(a->m_world_xx, a->m_world_yy, a->m_world_zz));
    public static bool ON_MassProperties_WorldCoordPrincipalMoments(ON_MassProperties* a, ref double b, ON_3dVector* c, ref double d, ON_3dVector* e, ref double f, ON_3dVector* g) => a->m_bValidSecondMoments && a->m_bValidProductMoments && Mass.Principal(a->m_world_xx, a->m_world_yy, a->m_world_zz, a->m_world_xy, a->m_world_yz, a->m_world_zx, ref b, c, ref d, e, ref f, g);
    public static void ON_MassProperties_CentroidCoordSecondMoments(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = a->m_bValidSecondMoments ? new VG.V(a->m_ccs_xx, a->m_ccs_yy, a->m_ccs_zz) : Mass.Unset;
    public static void ON_MassProperties_CentroidCoordMomentsOfInertia(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = a->m_bValidSecondMoments ? Mass.Moi(a->m_ccs_xx, a->m_ccs_yy, a->m_ccs_zz) : Mass.Unset;
    public static void ON_MassProperties_CentroidCoordRadiiOfGyration(ON_MassProperties* a, ON_3dVector* b) => VG.R(b) = Mass.Gyration(a, Mass.Moi(a->m_ccs_xx, a->m_ccs_yy, a->m_ccs_zz));
    public static bool ON_MassProperties_CentroidCoordPrincipalMoments(ON_MassProperties* a, ref double b, ON_3dVector* c, ref double d, ON_3dVector* e, ref double f, ON_3dVector* g) => a->m_bValidSecondMoments && a->m_bValidProductMoments && Mass.Principal(a->m_ccs_xx, a->m_ccs_yy, a->m_ccs_zz, a->m_ccs_xy, a->m_ccs_yz, a->m_ccs_zx, ref b, c, ref d, e, ref f, g);
    public static ON_X_EVENT* ON_X_EVENT_XEventConstruct(ON_X_EVENT* a) { *a = default; return a; }
    public static void ON_X_EVENT_XEventDump(ON_X_EVENT* a, ON_TextLog* b)
    {
        string[] n = { "no_x_event", "ccx_point", "ccx_overlap", "csx_point", "csx_overlap" };
        TextLog.Print(b, $"{(a->m_type >= 0 && a->m_type < 5 ? n[a->m_type] : "invalid")}: A[{TextLog.G(a->m_a[0])},{TextLog.G(a->m_a[1])}] B[{TextLog.G(a->m_b[0])},{TextLog.G(a->m_b[1])},{TextLog.G(a->m_b[2])},{TextLog.G(a->m_b[3])}]\n");
        for (int i = 0; i < 4; i++) { TextLog.PrintPoint(b, (double*)(&a->m_A0 + i), 3); TextLog.Print(b, "\n"); }
    }
    public static bool ON_X_EVENT_XEventIsValid(ON_X_EVENT* a, ON_TextLog* b, double c, double d, ON_Curve* e, ON_Interval* f, ON_Curve* g, ON_Interval* h, ON_Surface* i, ON_Interval* j, ON_Interval* k)
    {
        string err = XEvents.Check(a, ON_X_EVENT_XEventIntersectionTolerance(c), e, f, g, h, i, j, k);
        if (err != null) TextLog.Print(b, "ON_X_EVENT: " + err + "\n");
        return err == null;
    }
    public static void ON_X_EVENT_XEventCopyEventPart(ON_X_EVENT* a, int b, ON_X_EVENT* c, int d)
    {
        if (b < 0 || b > 1 || d < 0 || d > 1) return;
        ON_3dPoint* P = b == 0 ? &a->m_A0 : &a->m_B0, Q = d == 0 ? &c->m_A0 : &c->m_B0;
        double* s = b == 0 ? a->m_a : a->m_b, t = d == 0 ? c->m_a : c->m_b;
        int* u = b == 0 ? a->m_dirA : a->m_dirB, v = d == 0 ? c->m_dirA : c->m_dirB;
        double* m = b == 0 ? a->m_nodeA_t : a->m_nodeB_t, n = d == 0 ? c->m_nodeA_t : c->m_nodeB_t;
        Q[0] = P[0]; Q[1] = P[1];
        for (int i = 0; i < 2; i++) { v[i] = u[i]; n[i] = m[i]; }
        for (int i = 0; i < (b == 1 && d == 1 ? 4 : 2); i++) t[i] = s[i];
    }
    public static double ON_X_EVENT_XEventIntersectionTolerance(double a) => a > 0 && VG.Ok(a) ? Math.Max(a, VG.ZeroTol) : 0.001;
    public static double ON_X_EVENT_XEventOverlapTolerance(double a, double b) { double t = ON_X_EVENT_XEventIntersectionTolerance(a); return b >= t && VG.Ok(b) ? b : 2 * t; }
    public static bool ON_X_EVENT_XEventIsPointEvent(ON_X_EVENT* a) => a->m_type == 1 || a->m_type == 3;
    public static bool ON_X_EVENT_XEventIsOverlapEvent(ON_X_EVENT* a) => a->m_type == 2 || a->m_type == 4;
    public static bool ON_X_EVENT_XEventIsCCXEvent(ON_X_EVENT* a) => a->m_type == 1 || a->m_type == 2;
    public static bool ON_X_EVENT_XEventIsCSXEvent(ON_X_EVENT* a) => a->m_type == 3 || a->m_type == 4;
    public static bool ON_Evaluator_FiniteDomain(ON_Evaluator* a)
    {
        var d = (ON_Interval*)NativeArray.Items(&a->m_domain);
        for (int i = 0; i < a->m_domain.m_count; i++) if (!VG.Ok(d[i].m_t[0]) || !VG.Ok(d[i].m_t[1]) || d[i].m_t[0] == d[i].m_t[1]) return false;
        return a->m_domain.m_count == a->m_parameter_count;
    }
    public static bool ON_Evaluator_Periodic(ON_Evaluator* a, int b) => b >= 0 && b < a->m_bPeriodicParameter.m_count && NativeArray.Items(&a->m_bPeriodicParameter)[b] != 0;
    public static void ON_Evaluator_Domain(ON_Evaluator* a, int b, ON_Interval* c)
    {
        if (b >= 0 && b < a->m_domain.m_count) *c = ((ON_Interval*)NativeArray.Items(&a->m_domain))[b];
        else { c->m_t[0] = -1e300; c->m_t[1] = 1e300; }
    }
}

internal static unsafe class Mass
{
    internal static readonly VG.V Unset = new VG.V(VG.Unset, VG.Unset, VG.Unset);
    /// <summary>
    /// Fills r from the mass M with its first moments F and second moments S (3x3) about the base point b: mass, centroid,
    /// world first, second and product moments, and the centroid-centred ("ccs") second and product moments.
    /// </summary>
    internal static void Moments(ON_MassProperties* r, double M, double* F, double* S, double* b)
    {
        double* Fw = stackalloc double[3], Sw = stackalloc double[9], x0 = stackalloc double[3];
        for (int i = 0; i < 3; i++) { Fw[i] = F[i] + b[i] * M; x0[i] = M != 0 ? Fw[i] / M : 0; }
        for (int i = 0; i < 3; i++) for (int k = 0; k < 3; k++) Sw[3 * i + k] = S[3 * i + k] + b[i] * F[k] + b[k] * F[i] + b[i] * b[k] * M;
        r->m_mass = M;
        r->m_world_x = Fw[0]; r->m_world_y = Fw[1]; r->m_world_z = Fw[2]; r->m_x0 = x0[0]; r->m_y0 = x0[1]; r->m_z0 = x0[2];
        r->m_world_xx = Sw[0]; r->m_world_yy = Sw[4]; r->m_world_zz = Sw[8]; r->m_world_xy = Sw[1]; r->m_world_yz = Sw[5]; r->m_world_zx = Sw[6];
        r->m_ccs_xx = Sw[0] - M * x0[0] * x0[0]; r->m_ccs_yy = Sw[4] - M * x0[1] * x0[1]; r->m_ccs_zz = Sw[8] - M * x0[2] * x0[2];
        r->m_ccs_xy = Sw[1] - M * x0[0] * x0[1]; r->m_ccs_yz = Sw[5] - M * x0[1] * x0[2]; r->m_ccs_zx = Sw[6] - M * x0[2] * x0[0];
    }
    /// <summary>Adds an element of mass w at q (about the base point) to the first moments F and second moments S, scaled by f and s.</summary>
    internal static void Add(double* F, double* S, double w, VG.V q, double f = 1, double s = 1)
    {
        for (int j = 0; j < 3; j++) { F[j] += w * f * q[j]; for (int k = 0; k < 3; k++) S[3 * j + k] += w * s * q[j] * q[k]; }
    }
    /// <summary>Stores r in mp with the validity flags of what was asked for.</summary>
    internal static void Store(ON_MassProperties* mp, ON_MassProperties r, bool mass, bool first, bool second, bool product)
    {
        r.m_bValidMass = mass || first || second || product;
        r.m_bValidCentroid = r.m_bValidFirstMoments = first;
        r.m_bValidSecondMoments = second;
        r.m_bValidProductMoments = product;
        *mp = r;
    }
    internal static VG.V Moi(double xx, double yy, double zz) => new VG.V(yy + zz, zz + xx, xx + yy);
    internal static VG.V Gyration(ON_MassProperties* a, VG.V I) => a->m_bValidSecondMoments && a->m_bValidMass && a->m_mass > 0 ? new VG.V(Math.Sqrt(I.x / a->m_mass), Math.Sqrt(I.y / a->m_mass), Math.Sqrt(I.z / a->m_mass)) : Unset;
    internal static ON_Matrix* Inertia(ON_Matrix* m, double xx, double yy, double zz, double xy, double yz, double zx)
    {
        if (m == null) m = OnNative.ON_Matrix_New((ON_Matrix*)NativeHeap.New(sizeof(ON_Matrix)), 3, 3);
        else OnNative.ON_Matrix_Create(m, 3, 3);
        double[] v = { yy + zz, -xy, -zx, -xy, zz + xx, -yz, -zx, -yz, xx + yy };
        for (int i = 0; i < 9; i++) VG.Mat(m)[i] = v[i];
        return m;
    }
    /// <summary>Eigenvalues (ascending) and unit eigenvectors of the inertia tensor, by Jacobi rotations.</summary>
    internal static bool Principal(double xx, double yy, double zz, double xy, double yz, double zx, ref double p0, ON_3dVector* a0, ref double p1, ON_3dVector* a1, ref double p2, ON_3dVector* a2)
    {
        double[,] A = { { yy + zz, -xy, -zx }, { -xy, zz + xx, -yz }, { -zx, -yz, xx + yy } }, V = { { 1, 0, 0 }, { 0, 1, 0 }, { 0, 0, 1 } };
        for (int sweep = 0; sweep < 50; sweep++)
            for (int p = 0; p < 2; p++) for (int q = p + 1; q < 3; q++)
            {
                if (Math.Abs(A[p, q]) < 1e-300) continue;
                double th = (A[q, q] - A[p, p]) / (2 * A[p, q]), t = Math.Sign(th == 0 ? 1 : th) / (Math.Abs(th) + Math.Sqrt(th * th + 1)), c = 1 / Math.Sqrt(t * t + 1), s = t * c;
                for (int k = 0; k < 3; k++) { double x = A[k, p], y = A[k, q]; A[k, p] = c * x - s * y; A[k, q] = s * x + c * y; }
                for (int k = 0; k < 3; k++) { double x = A[p, k], y = A[q, k]; A[p, k] = c * x - s * y; A[q, k] = s * x + c * y; }
                for (int k = 0; k < 3; k++) { double x = V[k, p], y = V[k, q]; V[k, p] = c * x - s * y; V[k, q] = s * x + c * y; }
            }
        int[] o = { 0, 1, 2 }; Array.Sort(o, (i, j) => A[i, i].CompareTo(A[j, j]));
        ON_3dVector*[] ax = { a0, a1, a2 }; double[] ev = new double[3];
        for (int i = 0; i < 3; i++) { ev[i] = A[o[i], o[i]]; VG.R(ax[i]) = new VG.V(V[0, o[i]], V[1, o[i]], V[2, o[i]]).U; }
        p0 = ev[0]; p1 = ev[1]; p2 = ev[2];
        return true;
    }
}

/// <summary>Curve-curve and curve-surface intersection events: seeds from sampled polylines and grids, refined by Newton steps.</summary>
internal static unsafe class XEvents
{
    static void Dom(void* p, ON_Interval* d, out double t0, out double t1) { if (d != null) { t0 = d->m_t[0]; t1 = d->m_t[1]; } else { t0 = Crv.T0(p); t1 = Crv.T1(p); } }
    static VG.V P(void* c, double t, out VG.V d) { double* v = stackalloc double[6]; Crv.Ev(c, t, 1, 0, v); d = new VG.V(v[3], v[4], v[5]); return new VG.V(v[0], v[1], v[2]); }
    static VG.V S(void* s, double u, double v, out VG.V du, out VG.V dv) { double* r = stackalloc double[9]; Srf.Ev(s, u, v, 1, 0, r); du = new VG.V(r[3], r[4], r[5]); dv = new VG.V(r[6], r[7], r[8]); return new VG.V(r[0], r[1], r[2]); }
    static double Clamp(double t, double a, double b) => Math.Max(a, Math.Min(b, t));

    static double NewtonCC(void* A, void* B, ref double s, ref double t, double a0, double a1, double b0, double b1)
    {
        for (int it = 0; it < 40; it++)
        {
            VG.V e = P(A, s, out VG.V da) - P(B, t, out VG.V db);
            double aa = da * da, ab = da * db, bb = db * db, det = aa * bb - ab * ab, ra = -(e * da), rb = e * db;
            if (!(Math.Abs(det) > 1e-24 * aa * bb)) break;
            double ds = (ra * bb + ab * rb) / det, dt = (aa * rb + ab * ra) / det, sn = Clamp(s + ds, a0, a1), tn = Clamp(t + dt, b0, b1);
            bool done = Math.Abs(sn - s) + Math.Abs(tn - t) <= 1e-15 * (1 + Math.Abs(s) + Math.Abs(t));
            s = sn; t = tn;
            if (done) break;
        }
        return (P(A, s, out _) - P(B, t, out _)).L;
    }

    static void Add(void* x, List<ON_X_EVENT> r, ON_X_EVENT e)
    {
        foreach (var q in r) if (Math.Abs(q.m_a[0] - e.m_a[0]) <= 1e-9 * (1 + Math.Abs(e.m_a[0])) && (VG.R(&q.m_A0) - VG.R(&e.m_A0)).L <= 1e-9 * (1 + VG.R(&e.m_A0).L)) return;
        r.Add(e);
    }
    static int Flush(void* x, List<ON_X_EVENT> r)
    {
        r.Sort((p, q) => p.m_a[0].CompareTo(q.m_a[0]));
        foreach (var e in r) { var c = e; NativeArray.Append(x, sizeof(ON_X_EVENT), &c); }
        return r.Count;
    }

    public static int CurveCurve(void* A, void* B, void* x, double itol, double otol, ON_Interval* da, ON_Interval* db, bool self = false)
    {
        itol = OnNative.ON_X_EVENT_XEventIntersectionTolerance(itol); otol = OnNative.ON_X_EVENT_XEventOverlapTolerance(itol, otol);
        Dom(A, da, out double a0, out double a1); Dom(B, db, out double b0, out double b1);
        List<double> sa = Crv.Samples(A, 8, a0, a1), sb = Crv.Samples(B, 8, b0, b1); var pts = new List<ON_X_EVENT>();
        for (int i = 0; i + 1 < sa.Count; i++)
            for (int j = self ? i + 2 : 0; j + 1 < sb.Count; j++)
            {
                VG.V p0 = P(A, sa[i], out _), p1 = P(A, sa[i + 1], out _), q0 = P(B, sb[j], out _), q1 = P(B, sb[j + 1], out _);
                double reach = Math.Max((p1 - p0).L, (q1 - q0).L) + itol;
                if (Seg(p0, p1, q0, q1, out double u, out double v) > reach) continue;
                double s = sa[i] + u * (sa[i + 1] - sa[i]), t = sb[j] + v * (sb[j + 1] - sb[j]);
                if (NewtonCC(A, B, ref s, ref t, a0, a1, b0, b1) > itol || self && Math.Abs(s - t) <= 1e-8 * (1 + Math.Abs(s))) continue;
                var e = new ON_X_EVENT { m_type = 1 }; VG.R(&e.m_A0) = VG.R(&e.m_A1) = P(A, s, out _); VG.R(&e.m_B0) = VG.R(&e.m_B1) = P(B, t, out _);
                e.m_a[0] = e.m_a[1] = s; e.m_b[0] = e.m_b[1] = t; e.m_b[2] = e.m_b[3] = t;
                Add(x, pts, e);
            }
        pts.Sort((p, q) => p.m_a[0].CompareTo(q.m_a[0]));
        for (int i = 0; i + 1 < pts.Count; i++)
        {
            ON_X_EVENT e = pts[i], f = pts[i + 1]; bool on = true;
            for (int k = 1; k < 4 && on; k++)
            {
                double s = e.m_a[0] + k * (f.m_a[1] - e.m_a[0]) / 4;
                on = Crv.ClosestPoint(B, Crv.At(A, s), out double t, 0, b0, b1) && (Crv.At(A, s) - Crv.At(B, t)).L <= otol;
            }
            if (!on) continue;
            e.m_type = 2; e.m_A1 = f.m_A1; e.m_B1 = f.m_B1; e.m_a[1] = f.m_a[1]; e.m_b[1] = f.m_b[1];
            pts[i] = e; pts.RemoveAt(i + 1); i--;
        }
        return Flush(x, pts);
    }

    public static int CurveSelf(void* A, void* x, double itol, ON_Interval* d) => CurveCurve(A, A, x, itol, 0, d, d, true);

    public static int CurveSurface(void* C, void* Sf, void* x, double itol, double otol, ON_Interval* dc, ON_Interval* du, ON_Interval* dv)
    {
        itol = OnNative.ON_X_EVENT_XEventIntersectionTolerance(itol);
        Dom(C, dc, out double c0, out double c1);
        double u0 = du != null ? du->m_t[0] : Srf.T(Sf, 0, 0), u1 = du != null ? du->m_t[1] : Srf.T(Sf, 0, 1), v0 = dv != null ? dv->m_t[0] : Srf.T(Sf, 1, 0), v1 = dv != null ? dv->m_t[1] : Srf.T(Sf, 1, 1);
        const int n = 16; var grid = new VG.V[n + 1, n + 1]; var pts = new List<ON_X_EVENT>();
        for (int i = 0; i <= n; i++) for (int j = 0; j <= n; j++) grid[i, j] = S(Sf, u0 + (u1 - u0) * i / n, v0 + (v1 - v0) * j / n, out _, out _);
        foreach (double t0 in Crv.Samples(C, 8, c0, c1))
        {
            VG.V p = P(C, t0, out _); int bi = 0, bj = 0; double best = double.MaxValue;
            for (int i = 0; i <= n; i++) for (int j = 0; j <= n; j++) { double d = (grid[i, j] - p).L; if (d < best) { best = d; bi = i; bj = j; } }
            double t = t0, u = u0 + (u1 - u0) * bi / n, v = v0 + (v1 - v0) * bj / n;
            for (int it = 0; it < 40; it++)
            {
                VG.V e = S(Sf, u, v, out VG.V su, out VG.V sv) - P(C, t, out VG.V ct);
                double* m = stackalloc double[] { ct.x, -su.x, -sv.x, ct.y, -su.y, -sv.y, ct.z, -su.z, -sv.z };
                double det = m[0] * (m[4] * m[8] - m[5] * m[7]) - m[1] * (m[3] * m[8] - m[5] * m[6]) + m[2] * (m[3] * m[7] - m[4] * m[6]);
                if (!(Math.Abs(det) > 1e-300) || !VG.Inv(m, 3, 0)) break;
                double dt = m[0] * e.x + m[1] * e.y + m[2] * e.z, dU = m[3] * e.x + m[4] * e.y + m[5] * e.z, dV = m[6] * e.x + m[7] * e.y + m[8] * e.z;
                t = Clamp(t + dt, c0, c1); u = Clamp(u + dU, u0, u1); v = Clamp(v + dV, v0, v1);
                if (Math.Abs(dt) + Math.Abs(dU) + Math.Abs(dV) <= 1e-15 * (1 + Math.Abs(t) + Math.Abs(u) + Math.Abs(v))) break;
            }
            VG.V cp = P(C, t, out _), sp = S(Sf, u, v, out _, out _);
            if ((cp - sp).L > itol) continue;
            var ev = new ON_X_EVENT { m_type = 3 }; VG.R(&ev.m_A0) = VG.R(&ev.m_A1) = cp; VG.R(&ev.m_B0) = VG.R(&ev.m_B1) = sp;
            ev.m_a[0] = ev.m_a[1] = t; ev.m_b[0] = ev.m_b[2] = u; ev.m_b[1] = ev.m_b[3] = v;
            Add(x, pts, ev);
        }
        return Flush(x, pts);
    }

    /// <summary>Closest points of two segments: returns the distance, u and v the segment parameters.</summary>
    static double Seg(VG.V p0, VG.V p1, VG.V q0, VG.V q1, out double u, out double v)
    {
        VG.V d1 = p1 - p0, d2 = q1 - q0, r = p0 - q0; double a = d1 * d1, e = d2 * d2, f = d2 * r, c = d1 * r, b = d1 * d2, den = a * e - b * b;
        u = a > 0 && den > 1e-30 * a * e ? Clamp((b * f - c * e) / den, 0, 1) : 0;
        v = e > 0 ? (b * u + f) / e : 0;
        if (v < 0 || v > 1) { v = Clamp(v, 0, 1); u = a > 0 ? Clamp((b * v - c) / a, 0, 1) : 0; }
        return (p0 + u * d1 - q0 - v * d2).L;
    }

    internal static string Check(ON_X_EVENT* a, double tol, ON_Curve* A, ON_Interval* da, ON_Curve* B, ON_Interval* db, ON_Surface* Sf, ON_Interval* du, ON_Interval* dv)
    {
        if (a->m_type < 1 || a->m_type > 4) return "m_type is not valid";
        if (a->m_a[0] > a->m_a[1] || (a->m_type == 1 || a->m_type == 3) && a->m_a[0] != a->m_a[1]) return "m_a[] is not valid";
        if (da != null && (a->m_a[0] < da->m_t[0] || a->m_a[1] > da->m_t[1])) return "m_a[] is outside the curve domain";
        if (A != null) for (int i = 0; i < 2; i++) if ((P(A, a->m_a[i], out _) - VG.R(&a->m_A0 + i)).L > tol) return "m_A[] is not on curve A";
        if (a->m_type <= 2 && B != null) for (int i = 0; i < 2; i++) if ((P(B, a->m_b[i], out _) - VG.R(&a->m_B0 + i)).L > tol) return "m_B[] is not on curve B";
        if (a->m_type >= 3 && Sf != null) for (int i = 0; i < 2; i++) if ((S(Sf, a->m_b[2 * i], a->m_b[2 * i + 1], out _, out _) - VG.R(&a->m_B0 + i)).L > tol) return "m_B[] is not on the surface";
        return null;
    }
}
