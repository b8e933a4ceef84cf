// Part of the replacement of the native openNURBS layer: morphs, cages, localizers and texture mappings.
using System;
using System.Collections.Generic;

static unsafe partial class OnNative
{
    public static ON_BezierCage* ON_BezierCage_New(ON_BezierCage* a) { *a = default; return a; }
    public static ON_BezierCage* ON_BezierCage_New(ON_BezierCage* a, ON_BezierCage* b) { *a = default; Cage.BAssign(a, b); return a; }
    public static ON_BezierCage* ON_BezierCage_New(ON_BezierCage* a, ON_BoundingBox* b, int c, int d, int e) { *a = default; ON_BezierCage_New_Create(a, b, c, d, e); return a; }
    public static ON_BezierCage* ON_BezierCage_New(ON_BezierCage* a, int b, bool c, int d, int e, int f) { *a = default; ON_BezierCage_New_Create(a, b, c, d, e, f); return a; }
    public static void ON_BezierCage_Dtor_Delete(ON_BezierCage* a) => ON_BezierCage_Destroy(a);
    public static bool ON_BezierCage_IsValid(ON_BezierCage* a) => a->m_dim > 0 && a->m_order[0] >= 2 && a->m_order[1] >= 2 && a->m_order[2] >= 2 && Cage.BCV(a) != null;
    public static void ON_BezierCage_Dump(ON_BezierCage* a, ON_TextLog* b) { TextLog.Print(b, $"ON_BezierCage dim = {a->m_dim} is_rat = {a->m_is_rat} order = ({a->m_order[0]},{a->m_order[1]},{a->m_order[2]})\n"); foreach (int o in Cage.Offs(a->m_order, a->m_cv_stride)) TextLog.PrintPoint(b, Cage.BCV(a) + o, Cage.Size(a->m_dim, a->m_is_rat)); }
    public static int ON_BezierCage_Dimension(ON_BezierCage* a) => a->m_dim;
    public static bool ON_BezierCage_New_Create(ON_BezierCage* a, ON_BoundingBox* b, int c, int d, int e)
    {
        if (!ON_BezierCage_New_Create(a, 3, false, c, d, e)) return false;
        foreach (var (i, j, k, o) in Cage.Ijk(a->m_order, a->m_cv_stride)) *(VG.V*)(Cage.BCV(a) + o) = Cage.Lerp(&b->m_min, &b->m_max, i / (c - 1.0), j / (d - 1.0), k / (e - 1.0));
        return true;
    }
    public static bool ON_BezierCage_New_Create(ON_BezierCage* a, int b, bool c, int d, int e, int f)
    {
        ON_BezierCage_Destroy(a);
        if (b < 1 || d < 2 || e < 2 || f < 2) return false;
        a->m_dim = b; a->m_is_rat = c; a->m_order[0] = d; a->m_order[1] = e; a->m_order[2] = f;
        Cage.Alloc(a, 36, Cage.Size(b, c), a->m_order, a->m_cv_stride, &a->m_cv_capacity);
        return true;
    }
    public static void ON_BezierCage_Destroy(ON_BezierCage* a) { Crv.SetBuf(a, 36, null); *a = default; }
    public static void ON_BezierCage_EmergencyDestroy(ON_BezierCage* a) => *a = default;
    /// <summary>
    /// The stub reads a bare header of five ints (dimension, rational flag, three orders) and then
    /// each CV as raw doubles, with no archive chunk around them. openNURBS's ON_BezierCage::Read
    /// instead expects these values inside an anonymous versioned chunk.
    /// </summary>
    public static bool ON_BezierCage_Read(ON_BezierCage* a, ON_BinaryArchive* b)
    {
        int* h = stackalloc int[5];
        if (!Archive.R(b, h, 20) || !ON_BezierCage_New_Create(a, h[0], h[1] != 0, h[2], h[3], h[4])) return false;
        foreach (int o in Cage.Offs(a->m_order, a->m_cv_stride)) if (!Archive.R(b, Cage.BCV(a) + o, 8 * Cage.Size(h[0], h[1] != 0))) return false;
        return true;
    }
    /// <summary>
    /// The stub writes the same unchunked layout that the Read above expects. openNURBS's
    /// ON_BezierCage::Write opens an anonymous chunk first and writes the fields inside it.
    /// </summary>
    public static bool ON_BezierCage_Write(ON_BezierCage* a, ON_BinaryArchive* b)
    {
        int* h = stackalloc int[] { a->m_dim, a->m_is_rat ? 1 : 0, a->m_order[0], a->m_order[1], a->m_order[2] };
        if (!Archive.W(b, h, 20)) return false;
        foreach (int o in Cage.Offs(a->m_order, a->m_cv_stride)) if (!Archive.W(b, Cage.BCV(a) + o, 8 * Cage.Size(a->m_dim, a->m_is_rat))) return false;
        return true;
    }
    public static bool ON_BezierCage_Transform(ON_BezierCage* a, ON_Xform* b) => Cage.XformCVs(Cage.BCV(a), a->m_order, a->m_cv_stride, a->m_dim, a->m_is_rat, b->m_xform);
    public static bool ON_BezierCage_Rotate(ON_BezierCage* a, double b, ON_3dVector* c, ON_3dPoint* d) => ON_BezierCage_Rotate(a, Math.Sin(b), Math.Cos(b), c, d);
    public static bool ON_BezierCage_Rotate(ON_BezierCage* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; ON_Xform_Rotation(&x, b, c, *d, *e); return ON_BezierCage_Transform(a, &x); }
    public static bool ON_BezierCage_Translate(ON_BezierCage* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_BezierCage_Transform(a, &x); }
    public static bool ON_BezierCage_Scale(ON_BezierCage* a, double b) { ON_Xform x; ON_Xform_Scale(&x, b, b, b); return ON_BezierCage_Transform(a, &x); }
    public static bool ON_BezierCage_IsRational(ON_BezierCage* a) => a->m_is_rat;
    public static bool ON_BezierCage_IsSingular(ON_BezierCage* a, int b) => Cage.Singular(Cage.BCV(a), a->m_order, a->m_cv_stride, a->m_dim, a->m_is_rat, b);
    public static int ON_BezierCage_CVSize(ON_BezierCage* a) => Cage.Size(a->m_dim, a->m_is_rat);
    public static int ON_BezierCage_Order(ON_BezierCage* a, int b) => b >= 0 && b < 3 ? a->m_order[b] : 0;
    public static int ON_BezierCage_Degree(ON_BezierCage* a, int b) => b >= 0 && b < 3 && a->m_order[b] >= 2 ? a->m_order[b] - 1 : 0;
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_BezierCage_CVStyle(ON_BezierCage* a) => Cage.Style(a->m_dim, a->m_is_rat);
    public static double ON_BezierCage_Weight(ON_BezierCage* a, int b, int c, int d) => a->m_is_rat ? Cage.BPt(a, b, c, d)[a->m_dim] : 1;
    public static bool ON_BezierCage_SetWeight(ON_BezierCage* a, int b, int c, int d, double e) { if (!a->m_is_rat && e == 1) return true; ON_BezierCage_MakeRational(a); Cage.BPt(a, b, c, d)[a->m_dim] = e; return true; }
    public static bool ON_BezierCage_SetCV(ON_BezierCage* a, int b, int c, int d, ON_4dPoint* e) => Crv.SetCV((double*)e, 4, Cage.BPt(a, b, c, d), a->m_dim, a->m_is_rat);
    public static bool ON_BezierCage_SetCV(ON_BezierCage* a, int b, int c, int d, ON_3dPoint* e) => Crv.SetCV((double*)e, 3, Cage.BPt(a, b, c, d), a->m_dim, a->m_is_rat);
    public static bool ON_BezierCage_GetCV(ON_BezierCage* a, int b, int c, int d, ON_4dPoint* e) => Crv.GetCV(Cage.BPt(a, b, c, d), a->m_dim, a->m_is_rat, (double*)e, 4);
    public static bool ON_BezierCage_GetCV(ON_BezierCage* a, int b, int c, int d, ON_3dPoint* e) => Crv.GetCV(Cage.BPt(a, b, c, d), a->m_dim, a->m_is_rat, (double*)e, 3);
    public static bool ON_BezierCage_ZeroCVs(ON_BezierCage* a) { foreach (int o in Cage.Offs(a->m_order, a->m_cv_stride)) { double* P = Cage.BCV(a) + o; for (int i = 0; i < a->m_dim; i++) P[i] = 0; if (a->m_is_rat) P[a->m_dim] = 1; } return Cage.BCV(a) != null; }
    public static bool ON_BezierCage_MakeRational(ON_BezierCage* a) { if (!a->m_is_rat) { Cage.Restride(a, 36, a->m_dim, false, true, a->m_order, a->m_cv_stride, &a->m_cv_capacity); a->m_is_rat = true; } return true; }
    public static bool ON_BezierCage_MakeNonRational(ON_BezierCage* a) { if (a->m_is_rat) { Cage.Restride(a, 36, a->m_dim, true, false, a->m_order, a->m_cv_stride, &a->m_cv_capacity); a->m_is_rat = false; } return true; }
    public static bool ON_BezierCage_ReserveCVCapacity(ON_BezierCage* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 36, ref a->m_cv_capacity, b);
    public static void ON_BezierCage_Domain(ON_BezierCage* a, int b, ON_Interval* c) { c->m_t[0] = 0; c->m_t[1] = 1; }
    public static void ON_BezierCage_PointAt(ON_BezierCage* a, ON_3dPoint* b, ON_3dPoint* c) => ON_BezierCage_PointAt(a, b->x, b->y, b->z, c);
    public static void ON_BezierCage_PointAt(ON_BezierCage* a, double b, double c, double d, ON_3dPoint* e) => Cage.BEval(a, b, c, d, (double*)e);
    public static ON_BezierCageMorph* ON_BezierCageMorph_New(ON_BezierCageMorph* a) { Cage.Tag(a) = Cage.BezierMorph; VG.Id(Cage.MXform(a)); return a; }
    public static bool ON_BezierCageMorph_New_Create(ON_BezierCageMorph* a, ON_3dPoint b, ON_3dPoint c, ON_3dPoint d, ON_3dPoint e, int f, int g, int h)
    {
        VG.V o = VG.R(&b), x = VG.R(&c) - o, y = VG.R(&d) - o, z = VG.R(&e) - o;
        double* m = Cage.MXform(a); VG.Frame(m, o, x, y, z); Cage.MValid(a) = false; Cage.Tag(a) = Cage.BezierMorph;
        if (!VG.Inv(m, 4, 0) || !ON_BezierCage_New_Create(Cage.MCage(a), 3, false, f, g, h)) return false;
        foreach (var (i, j, k, q) in Cage.Ijk(Cage.MCage(a)->m_order, Cage.MCage(a)->m_cv_stride)) *(VG.V*)(Cage.BCV(Cage.MCage(a)) + q) = o + i / (f - 1.0) * x + j / (g - 1.0) * y + k / (h - 1.0) * z;
        return Cage.MValid(a) = true;
    }
    public static bool ON_BezierCageMorph_SetXform(ON_BezierCageMorph* a, ON_Xform b) { *(ON_Xform*)Cage.MXform(a) = b; Cage.Tag(a) = Cage.BezierMorph; return Cage.MValid(a) = ON_BezierCage_IsValid(Cage.MCage(a)); }
    public static bool ON_BezierCageMorph_SetBezierCage(ON_BezierCageMorph* a, ON_BezierCage* b) { Cage.BAssign(Cage.MCage(a), b); Cage.Tag(a) = Cage.BezierMorph; return Cage.MValid(a) = ON_BezierCage_IsValid(b); }
    public static ON_Xform* ON_BezierCageMorph_WorldToUnitCube(ON_BezierCageMorph* a) => (ON_Xform*)Cage.MXform(a);
    public static ON_BezierCage* ON_BezierCageMorph_BezierCage(ON_BezierCageMorph* a) => Cage.MCage(a);
    public static bool ON_BezierCageMorph_Read(ON_BezierCageMorph* a, ON_BinaryArchive* b) => Archive.R(b, Cage.MXform(a), 128) && ON_BezierCage_Read(Cage.MCage(a), b) && (Cage.MValid(a) = true) && (Cage.Tag(a) = Cage.BezierMorph) > 0;
    public static bool ON_BezierCageMorph_Write(ON_BezierCageMorph* a, ON_BinaryArchive* b) => Archive.W(b, Cage.MXform(a), 128) && ON_BezierCage_Write(Cage.MCage(a), b);
    public static bool ON_BezierCageMorph_Transform(ON_BezierCageMorph* a, ON_Xform* b) => ON_BezierCage_Transform(Cage.MCage(a), b);
    public static void ON_BezierCageMorph_MorphPoint(ON_BezierCageMorph* a, ON_3dPoint* b, ON_3dPoint* c) { VG.V r = VG.XP(Cage.MXform(a), VG.R(b)); ON_BezierCage_PointAt(Cage.MCage(a), r.x, r.y, r.z, c); }
    public static double ON_SpaceMorph_Tolerance(ON_SpaceMorph* a) => a->m_tolerance;
    public static void ON_SpaceMorph_SetTolerance(ON_SpaceMorph* a, double b) => a->m_tolerance = b > 0 ? b : 0;
    public static bool ON_SpaceMorph_QuickPreview(ON_SpaceMorph* a) => a->m_bQuickPreview;
    public static void ON_SpaceMorph_SetQuickPreview(ON_SpaceMorph* a, bool b) => a->m_bQuickPreview = b;
    public static bool ON_SpaceMorph_PreserveStructure(ON_SpaceMorph* a) => a->m_bPreserveStructure;
    public static void ON_SpaceMorph_SetPreserveStructure(ON_SpaceMorph* a, bool b) => a->m_bPreserveStructure = b;
    public static void ON_SpaceMorph_MorphPoint(ON_SpaceMorph* a, ON_4dPoint* b, ON_4dPoint* c)
    {
        double w = b->w; var p = w != 0 && w != 1 ? new ON_3dPoint { x = b->x / w, y = b->y / w, z = b->z / w } : new ON_3dPoint { x = b->x, y = b->y, z = b->z };
        ON_SpaceMorph_MorphPoint(a, &p, &p);
        if (w == 0) w = 1;
        c->x = p.x * w; c->y = p.y * w; c->z = p.z * w; c->w = b->w;
    }
    public static void ON_SpaceMorph_MorphPoint(ON_SpaceMorph* a, ON_3dPoint* b, ON_3dPoint* c) => Cage.Morph(a, b, c);
    public static bool ON_SpaceMorph_Ev1Der(ON_SpaceMorph* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f)
    {
        Cage.Morph(a, b, c); ON_3dVector*[] D = { d, e, f };
        double h = 1e-6 * Math.Max(1, VG.R(b).L);
        for (int i = 0; i < 3; i++)
        {
            ON_3dPoint p = *b, q = *b; ((double*)&p)[i] += h; ((double*)&q)[i] -= h;
            Cage.Morph(a, &p, &p); Cage.Morph(a, &q, &q);
            VG.R(D[i]) = (VG.R(&p) - VG.R(&q)) / (2 * h);
        }
        return true;
    }
    public static bool ON_SpaceMorph_IsIdentity(ON_SpaceMorph* a, ON_BoundingBox* b)
    {
        double tol = Math.Max(a->m_tolerance, VG.ZeroTol);
        for (int i = 0; i < 27; i++) { ON_3dPoint p = default, q; VG.R(&p) = Cage.Lerp(&b->m_min, &b->m_max, i % 3 / 2.0, i / 3 % 3 / 2.0, i / 9 / 2.0); Cage.Morph(a, &p, &q); if ((VG.R(&q) - VG.R(&p)).L > tol) return false; }
        return true;
    }
    public static void ON_SpaceMorph_MorphVector(ON_SpaceMorph* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d) { ON_3dPoint p, q = default; VG.R(&q) = VG.R(b) + VG.R(c); Cage.Morph(a, b, &p); Cage.Morph(a, &q, &q); VG.R(d) = VG.R(&q) - VG.R(&p); }
    public static void ON_Localizer_Dtor(ON_Localizer* a) => ON_Localizer_Destroy(a);
    public static void ON_Localizer_Destroy(ON_Localizer* a) { a->m_type = 0; a->m_d = default; }
    /// <summary>
    /// The stub reads and writes the localizer as one raw 72-byte block copied straight from the
    /// struct. openNURBS's ON_Localizer::Read and Write put the type, point, vector and interval
    /// inside an anonymous chunk.
    /// </summary>
    public static bool ON_Localizer_Read(ON_Localizer* a, ON_BinaryArchive* b) => Archive.R(b, a, 72);
    public static bool ON_Localizer_Write(ON_Localizer* a, ON_BinaryArchive* b) => Archive.W(b, a, 72);
    public static bool ON_Localizer_CreateCylinder(ON_Localizer* a, ON_3dPoint b, ON_3dVector c, double d, double e) => d >= 0 && e >= 0 && d != e && Cage.Loc(a, Cage.Cylinder, b, VG.R(&c), d, e);
    public static bool ON_Localizer_CreatePlane(ON_Localizer* a, ON_3dPoint b, ON_3dVector c, double d, double e) => d != e && Cage.Loc(a, Cage.Plane, b, VG.R(&c), d, e);
    public static bool ON_Localizer_CreateSphere(ON_Localizer* a, ON_3dPoint b, double c, double d) => c >= 0 && d >= 0 && c != d && Cage.Loc(a, Cage.Sphere, b, new VG.V(0, 0, 1), c, d);
    public static double ON_Localizer_Value(ON_Localizer* a, double b)
    {
        double s = (b - a->m_d.m_t[0]) / (a->m_d.m_t[1] - a->m_d.m_t[0]);
        if (!(s > 0)) return 1;
        if (s >= 1) return 0;
        s = 1 - s; return s * s * (3 - 2 * s);
    }
    public static double ON_Localizer_Value(ON_Localizer* a, ON_3dPoint b) => a->m_type == 0 ? 1 : ON_Localizer_Value(a, Cage.Dist(a, VG.R(&b)));
    public static bool ON_Localizer_IsZero(ON_Localizer* a, ON_BoundingBox* b)
    {
        if (a->m_type == 0) return false;
        double lo = double.MaxValue, hi = -double.MaxValue;
        VG.V c = a->m_type == Cage.Sphere ? VG.Clamp(b, VG.R(&a->m_P)) : VG.Corner(b, 0, 0, 0);
        if (a->m_type == Cage.Sphere) lo = hi = Cage.Dist(a, c);
        for (int i = 0; i < 8; i++) { double d = Cage.Dist(a, VG.Corner(b, i & 1, i >> 1 & 1, i >> 2)); hi = Math.Max(hi, d); if (a->m_type != Cage.Sphere) lo = Math.Min(lo, d); }
        return ON_Localizer_Value(a, lo) == 0 && ON_Localizer_Value(a, hi) == 0;
    }
    public static bool ON_NurbsCage_doIsParallelogram(ON_NurbsCage* a, double b)
    {
        double* x = stackalloc double[16];
        if (!Cage.CornerFrame(a, x)) return false;
        foreach (var (i, j, k, o) in Cage.Ijk(a->m_cv_count, a->m_cv_stride))
        {
            ON_3dPoint p; Crv.GetCV(Cage.NCV(a) + o, a->m_dim, a->m_is_rat, (double*)&p, 3);
            VG.V g = new VG.V(Cage.Greville(a, 0, i), Cage.Greville(a, 1, j), Cage.Greville(a, 2, k)), q = VG.XP(x, g);
            if ((q - VG.R(&p)).L > Math.Max(b, VG.ZeroTol)) return false;
        }
        return true;
    }
    public static bool ON_NurbsCage_doCreate(ON_NurbsCage* a, ON_BoundingBox* b, int c, int d, int e, int f, int g, int h)
    {
        if (!ON_NurbsCage_doCreate(a, 3, false, c, d, e, f, g, h)) return false;
        for (int dir = 0; dir < 3; dir++) { double* k = Cage.NK(a, dir); int o = a->m_order[dir], n = a->m_cv_count[dir]; for (int i = 0; i < o + n - 2; i++) k[i] = Math.Max(0, Math.Min(1, (i - o + 2.0) / (n - o + 1))); }
        foreach (var (i, j, k, o) in Cage.Ijk(a->m_cv_count, a->m_cv_stride)) *(VG.V*)(Cage.NCV(a) + o) = Cage.Lerp(&b->m_min, &b->m_max, Cage.Greville(a, 0, i), Cage.Greville(a, 1, j), Cage.Greville(a, 2, k));
        return true;
    }
    public static bool ON_NurbsCage_doCreate(ON_NurbsCage* a, int b, bool c, int d, int e, int f, int g, int h, int i)
    {
        ON_NurbsCage_doDestroy(a);
        if (b < 1 || d < 2 || e < 2 || f < 2 || g < d || h < e || i < f) return false;
        a->m_dim = b; a->m_is_rat = c; a->m_order[0] = d; a->m_order[1] = e; a->m_order[2] = f; a->m_cv_count[0] = g; a->m_cv_count[1] = h; a->m_cv_count[2] = i;
        for (int dir = 0; dir < 3; dir++) { a->m_knot_capacity[dir] = a->m_order[dir] + a->m_cv_count[dir] - 2; Crv.SetBuf(a, 56 + 4 * dir, Crv.NewD(a->m_knot_capacity[dir])); }
        Cage.Alloc(a, 84, Cage.Size(b, c), a->m_cv_count, a->m_cv_stride, &a->m_cv_capacity);
        return true;
    }
    public static void ON_NurbsCage_doDestroy(ON_NurbsCage* a) { for (int i = 0; i < 4; i++) Crv.SetBuf(a, i < 3 ? 56 + 4 * i : 84, null); ON_NurbsCage_doEmergencyDestroy(a); }
    public static void ON_NurbsCage_doEmergencyDestroy(ON_NurbsCage* a) { byte* p = (byte*)a; for (int i = 12; i < 88; i++) p[i] = 0; }
    public static ON_NurbsSurface* ON_NurbsCage_doIsoSurface(ON_NurbsCage* a, int b, double c, ON_NurbsSurface* d)
    {
        if (b < 0 || b > 2 || Cage.NCV(a) == null) return null;
        int u = b == 0 ? 1 : 0, v = b == 2 ? 1 : 2, cs = Cage.Size(a->m_dim, a->m_is_rat);
        if (d == null) d = Srf.NewNurbs();
        Srf.Create(d, a->m_dim, a->m_is_rat, a->m_order[u], a->m_order[v], a->m_cv_count[u], a->m_cv_count[v]);
        for (int i = 0; i < Srf.KnotCount(d, 0); i++) Srf.Knot(d, 0)[i] = Cage.NK(a, u)[i];
        for (int i = 0; i < Srf.KnotCount(d, 1); i++) Srf.Knot(d, 1)[i] = Cage.NK(a, v)[i];
        int s = Crv.Span(a->m_order[b], a->m_cv_count[b], Cage.NK(a, b), c, 0); double[] B = Crv.Basis(a->m_order[b], Cage.NK(a, b), s, c, 0);
        for (int i = 0; i < a->m_cv_count[u]; i++) for (int j = 0; j < a->m_cv_count[v]; j++)
        {
            double* P = Srf.CV(d, i, j); for (int q = 0; q < cs; q++) P[q] = 0;
            for (int r = 0; r < a->m_order[b]; r++) { double* Q = Cage.NCV(a) + i * a->m_cv_stride[u] + j * a->m_cv_stride[v] + (s - a->m_order[b] + 2 + r) * a->m_cv_stride[b]; for (int q = 0; q < cs; q++) P[q] += B[r] * Q[q]; }
        }
        return d;
    }
    public static bool ON_NurbsCage_doIsRational(ON_NurbsCage* a) => a->m_is_rat;
    public static int ON_NurbsCage_doCVSize(ON_NurbsCage* a) => Cage.Size(a->m_dim, a->m_is_rat);
    public static int ON_NurbsCage_doOrder(ON_NurbsCage* a, int b) => b >= 0 && b < 3 ? a->m_order[b] : 0;
    public static int ON_NurbsCage_doCVCount(ON_NurbsCage* a) => a->m_cv_count[0] * a->m_cv_count[1] * a->m_cv_count[2];
    public static int ON_NurbsCage_doCVCount(ON_NurbsCage* a, int b) => b >= 0 && b < 3 ? a->m_cv_count[b] : 0;
    public static int ON_NurbsCage_doKnotCount(ON_NurbsCage* a, int b) => b >= 0 && b < 3 && a->m_order[b] >= 2 ? a->m_order[b] + a->m_cv_count[b] - 2 : 0;
    public static int ON_NurbsCage_doDegree(ON_NurbsCage* a, int b) => b >= 0 && b < 3 && a->m_order[b] >= 2 ? a->m_order[b] - 1 : 0;
    public static MIROZO.OpenNURBS.OnEnumerations.point_style ON_NurbsCage_doCVStyle(ON_NurbsCage* a) => Cage.Style(a->m_dim, a->m_is_rat);
    public static double ON_NurbsCage_doWeight(ON_NurbsCage* a, int b, int c, int d) => a->m_is_rat ? Cage.NPt(a, b, c, d)[a->m_dim] : 1;
    public static bool ON_NurbsCage_doSetWeight(ON_NurbsCage* a, int b, int c, int d, double e) { if (!a->m_is_rat && e == 1) return true; ON_NurbsCage_doMakeRational(a); Cage.NPt(a, b, c, d)[a->m_dim] = e; return true; }
    public static bool ON_NurbsCage_doSetCV(ON_NurbsCage* a, int b, int c, int d, ON_4dPoint* e) => Crv.SetCV((double*)e, 4, Cage.NPt(a, b, c, d), a->m_dim, a->m_is_rat);
    public static bool ON_NurbsCage_doSetCV(ON_NurbsCage* a, int b, int c, int d, ON_3dPoint* e) => Crv.SetCV((double*)e, 3, Cage.NPt(a, b, c, d), a->m_dim, a->m_is_rat);
    public static bool ON_NurbsCage_doGetCV(ON_NurbsCage* a, int b, int c, int d, ON_4dPoint* e) => Crv.GetCV(Cage.NPt(a, b, c, d), a->m_dim, a->m_is_rat, (double*)e, 4);
    public static bool ON_NurbsCage_doGetCV(ON_NurbsCage* a, int b, int c, int d, ON_3dPoint* e) => Crv.GetCV(Cage.NPt(a, b, c, d), a->m_dim, a->m_is_rat, (double*)e, 3);
    public static bool ON_NurbsCage_doSetKnot(ON_NurbsCage* a, int b, int c, double d) { if (c < 0 || c >= ON_NurbsCage_doKnotCount(a, b)) return false; Cage.NK(a, b)[c] = d; return true; }
    public static double ON_NurbsCage_doKnot(ON_NurbsCage* a, int b, int c) => c >= 0 && c < ON_NurbsCage_doKnotCount(a, b) ? Cage.NK(a, b)[c] : 0;
    public static bool ON_NurbsCage_doZeroCVs(ON_NurbsCage* a) { foreach (int o in Cage.Offs(a->m_cv_count, a->m_cv_stride)) { double* P = Cage.NCV(a) + o; for (int i = 0; i < a->m_dim; i++) P[i] = 0; if (a->m_is_rat) P[a->m_dim] = 1; } return Cage.NCV(a) != null; }
    public static bool ON_NurbsCage_doMakeRational(ON_NurbsCage* a) { if (!a->m_is_rat) { Cage.Restride(a, 84, a->m_dim, false, true, a->m_cv_count, a->m_cv_stride, &a->m_cv_capacity); a->m_is_rat = true; } return true; }
    public static bool ON_NurbsCage_doMakeNonRational(ON_NurbsCage* a) { if (a->m_is_rat) { Cage.Restride(a, 84, a->m_dim, true, false, a->m_cv_count, a->m_cv_stride, &a->m_cv_capacity); a->m_is_rat = false; } return true; }
    public static bool ON_NurbsCage_doIsClosed(ON_NurbsCage* a, int b)
    {
        if (b < 0 || b > 2 || Cage.NCV(a) == null) return false;
        foreach (var (i, j, k, o) in Cage.Ijk(a->m_cv_count, a->m_cv_stride))
            if ((b == 0 ? i : b == 1 ? j : k) == 0) { ON_3dPoint p, q; Crv.GetCV(Cage.NCV(a) + o, a->m_dim, a->m_is_rat, (double*)&p, 3); Crv.GetCV(Cage.NCV(a) + o + (a->m_cv_count[b] - 1) * a->m_cv_stride[b], a->m_dim, a->m_is_rat, (double*)&q, 3); if ((VG.R(&p) - VG.R(&q)).L > VG.ZeroTol) return false; }
        return true;
    }
    public static bool ON_NurbsCage_doIsPeriodic(ON_NurbsCage* a, int b)
    {
        if (b < 0 || b > 2 || a->m_order[b] < 3 || a->m_cv_count[b] < 2 * a->m_order[b] - 2) return false;
        double* k = Cage.NK(a, b); int o = a->m_order[b], n = a->m_cv_count[b];
        if (k[0] == k[o - 2] || k[n - 1] == k[n + o - 3]) return false;
        foreach (var (i, j, l, q) in Cage.Ijk(a->m_cv_count, a->m_cv_stride))
        {
            int t = b == 0 ? i : b == 1 ? j : l;
            if (t >= o - 1) continue;
            double* P = Cage.NCV(a) + q, Q = P + (n - o + 1) * a->m_cv_stride[b];
            for (int c = 0; c < Cage.Size(a->m_dim, a->m_is_rat); c++) if (P[c] != Q[c]) return false;
        }
        return true;
    }
    public static bool ON_NurbsCage_doIsSingular(ON_NurbsCage* a, int b) => Cage.Singular(Cage.NCV(a), a->m_cv_count, a->m_cv_stride, a->m_dim, a->m_is_rat, b);
    public static double ON_NurbsCage_doGrevilleAbcissa(ON_NurbsCage* a, int b, int c) => Crv.Greville(Cage.NK(a, b), a->m_order[b], c);
    public static bool ON_NurbsCage_doReserveCVCapacity(ON_NurbsCage* a, int b) => b <= a->m_cv_capacity || Crv.Grow(a, 84, ref a->m_cv_capacity, b);
    public static bool ON_NurbsCage_doReserveKnotCapacity(ON_NurbsCage* a, int b, int c) => b >= 0 && b < 3 && (c <= a->m_knot_capacity[b] || Crv.Grow(a, 56 + 4 * b, ref a->m_knot_capacity[b], c));
    public static ON_NurbsCage* ON_NurbsCage_doDuplicate(ON_NurbsCage* a) => (ON_NurbsCage*)Cage.Dup(a);
    public static void ON_NurbsCage_Domain(ON_NurbsCage* a, int b, ON_Interval* c) { int o = a->m_order[b]; c->m_t[0] = Cage.NK(a, b)[o - 2]; c->m_t[1] = Cage.NK(a, b)[a->m_cv_count[b] - 1]; }
    public static void ON_NurbsCage_PointAt(ON_NurbsCage* a, ON_3dPoint* b, ON_3dPoint* c) => ON_NurbsCage_PointAt(a, b->x, b->y, b->z, c);
    public static void ON_NurbsCage_PointAt(ON_NurbsCage* a, double b, double c, double d, ON_3dPoint* e) { double** k = stackalloc double*[3]; for (int i = 0; i < 3; i++) k[i] = Cage.NK(a, i); Cage.Eval(a->m_dim, a->m_is_rat, a->m_order, a->m_cv_count, a->m_cv_stride, k, Cage.NCV(a), b, c, d, (double*)e); }
    public static void ON_TextureMapping_Default(ON_TextureMapping* a) { a->m_type = a->m_projection = a->m_texture_space = 0; a->m_bCapped = false; VG.Id(a->m_Pxyz.m_xform); VG.Id(a->m_Nxyz.m_xform); VG.Id(a->m_uvw.m_xform); }
    public static ON_TextureMapping* ON_TextureMapping_New(ON_TextureMapping* a) { ON_TextureMapping_Default((ON_TextureMapping*)ONClass.Init(a, "ON_TextureMapping")); return a; }
    public static bool ON_TextureMapping_RequiresVertexNormals(ON_TextureMapping* a) => a->m_type > 1 && (a->m_projection == 2 || a->m_type == 5);
    public static bool ON_TextureMapping_IsPeriodic(ON_TextureMapping* a) => a->m_type == 3 || a->m_type == 4;
    public static bool ON_TextureMapping_SetSurfaceParameterMapping(ON_TextureMapping* a) { ON_TextureMapping_Default(a); a->m_type = 1; return true; }
    public static bool ON_TextureMapping_SetPlaneMapping(ON_TextureMapping* a, ON_Plane* b, ON_Interval* c, ON_Interval* d, ON_Interval* e) => Tex.Set(a, 2, b, c, d, e, false);
    public static bool ON_TextureMapping_SetCylinderMapping(ON_TextureMapping* a, ON_Cylinder* b, bool c)
    {
        double r = b->circle.radius, h0 = b->height[0], h1 = b->height[1];
        if (h0 == h1) { h0 = -r; h1 = r; }
        ON_Interval x = default, z = default; x.m_t[0] = -r; x.m_t[1] = r; z.m_t[0] = h0; z.m_t[1] = h1;
        return r > 0 && Tex.Set(a, 3, &b->circle.plane, &x, &x, &z, c);
    }
    public static bool ON_TextureMapping_SetSphereMapping(ON_TextureMapping* a, ON_Sphere* b) { ON_Interval x = default; x.m_t[0] = -b->radius; x.m_t[1] = b->radius; return b->radius > 0 && Tex.Set(a, 4, &b->plane, &x, &x, &x, false); }
    public static bool ON_TextureMapping_SetBoxMapping(ON_TextureMapping* a, ON_Plane* b, ON_Interval c, ON_Interval d, ON_Interval e, bool f) => Tex.Set(a, 5, b, &c, &d, &e, f);
    public static bool ON_TextureMapping_GetMappingPlane(ON_TextureMapping* a, ON_Plane* b, ON_Interval* c, ON_Interval* d, ON_Interval* e) => a->m_type == 2 && Tex.Get(a, b, c, d, e);
    public static bool ON_TextureMapping_GetMappingCylinder(ON_TextureMapping* a, ON_Cylinder* b)
    {
        ON_Interval x, y, z;
        if (a->m_type != 3 || !Tex.Get(a, &b->circle.plane, &x, &y, &z)) return false;
        b->circle.radius = (x.m_t[1] - x.m_t[0]) / 2; b->height[0] = z.m_t[0]; b->height[1] = z.m_t[1];
        return true;
    }
    public static bool ON_TextureMapping_GetMappingSphere(ON_TextureMapping* a, ON_Sphere* b) { ON_Interval x, y, z; if (a->m_type != 4 || !Tex.Get(a, &b->plane, &x, &y, &z)) return false; b->radius = (x.m_t[1] - x.m_t[0]) / 2; return true; }
    public static bool ON_TextureMapping_GetMappingBox(ON_TextureMapping* a, ON_Plane* b, ON_Interval* c, ON_Interval* d, ON_Interval* e) => a->m_type == 5 && Tex.Get(a, b, c, d, e);
    public static bool ON_TextureMapping_ReverseTextureCoordinate(ON_TextureMapping* a, int b) => Components.Uvw(a->m_uvw.m_xform, b, b, -1, 1);
    public static bool ON_TextureMapping_SwapTextureCoordinate(ON_TextureMapping* a, int b, int c) => Components.Swap(a->m_uvw.m_xform, b, c);
    public static bool ON_TextureMapping_TileTextureCoordinate(ON_TextureMapping* a, int b, double c, double d) => c != 0 && Components.Uvw(a->m_uvw.m_xform, b, b, c, d);
    public static int ON_TextureMapping_EvaluatePlaneMapping(ON_TextureMapping* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d) => Tex.Out(a, VG.XP(a->m_Pxyz.m_xform, VG.R(b)), d);
    public static int ON_TextureMapping_EvaluateSphereMapping(ON_TextureMapping* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d)
    {
        VG.V r = 2 * VG.XP(a->m_Pxyz.m_xform, VG.R(b)) - new VG.V(1, 1, 1); double l = r.L;
        return Tex.Out(a, new VG.V(Tex.Angle(r), l > 0 ? Math.Asin(Math.Max(-1, Math.Min(1, r.z / l))) / Math.PI + 0.5 : 0.5, l), d);
    }
    public static int ON_TextureMapping_EvaluateCylinderMapping(ON_TextureMapping* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d)
    {
        VG.V r = VG.XP(a->m_Pxyz.m_xform, VG.R(b)), n = c == null ? default : VG.XV(a->m_Nxyz.m_xform, VG.R(c)); double x = 2 * r.x - 1, y = 2 * r.y - 1;
        if (n.L == 0) n = new VG.V(x, y, 2 * r.z - 1);
        int side = a->m_bCapped && Math.Abs(n.z) > Math.Sqrt(n.x * n.x + n.y * n.y) ? (n.z < 0 ? 2 : 3) : 1;
        VG.V q = side == 1 ? new VG.V(Tex.Angle(new VG.V(x, y, 0)), r.z, Math.Sqrt(x * x + y * y)) : new VG.V(side == 2 ? 1 - r.x : r.x, r.y, r.z);
        if (a->m_bCapped && a->m_texture_space == 1) q.x = side == 1 ? q.x * 2 / 3 : (side + 2 + q.x) / 6;
        Tex.Out(a, q, d);
        return side;
    }
    public static int ON_TextureMapping_EvaluateBoxMapping(ON_TextureMapping* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d)
    {
        VG.V r = VG.XP(a->m_Pxyz.m_xform, VG.R(b)), n = c == null ? default : VG.XV(a->m_Nxyz.m_xform, VG.R(c)), q = r - new VG.V(.5, .5, .5);
        if (n.L == 0) n = q;
        int ax = Math.Abs(n.x) >= Math.Abs(n.y) && Math.Abs(n.x) >= Math.Abs(n.z) ? 0 : Math.Abs(n.y) >= Math.Abs(n.z) ? 1 : 2;
        if (!a->m_bCapped && ax == 2) ax = Math.Abs(n.x) >= Math.Abs(n.y) ? 0 : 1;
        bool neg = n[ax] < 0; int side = 2 * ax + (neg ? 1 : 2);
        double u = ax == 0 ? r.y : r.x, v = ax == 2 ? r.y : r.z;
        if (ax == 1 ? !neg : neg) u = 1 - u;
        if (a->m_texture_space == 1) u = (new[] { 3, 1, 0, 2, 4, 5 }[side - 1] + u) / (a->m_bCapped ? 6 : 4);
        Tex.Out(a, new VG.V(u, v, r[ax]), d);
        return side;
    }
    public static bool ON_TextureMapping_HasMatchingTextureCoordinates(ON_TextureMapping* a, ON_MappingTag* b, ON_Xform* c) => Uuid.Get((_GUID*)b) == Uuid.Get(&a->m_mapping_id) && b->m_mapping_crc == ON_TextureMapping_MappingCRC(a) && (c == null || a->m_type == 1 || VG.Cmp(b->m_mesh_xform.m_xform, c->m_xform, 16) == 0);
    public static bool ON_TextureMapping_HasMatchingTextureCoordinates(ON_TextureMapping* a, ON_Mesh* b, ON_Xform* c) => MeshOps.HasTextureCoordinates(b) && ON_TextureMapping_HasMatchingTextureCoordinates(a, &b->m_Ttag, c);
    /// <summary>
    /// The bLazy argument is passed on here, but Tex.Coords never reads it, so coordinates are
    /// always recomputed from the mesh vertices. In openNURBS, bLazy set to true reuses the mesh's
    /// existing texture coordinates when their tag matches this mapping.
    /// </summary>
    public static bool ON_TextureMapping_GetTextureCoordinates(ON_TextureMapping* a, ON_Mesh* b, NativePoint2fArray* c, ON_Xform* d, bool e, IntArrayNative* f) => Tex.Coords(a, b, c, 2, d, e, f);
    public static bool ON_TextureMapping_GetTextureCoordinates(ON_TextureMapping* a, ON_Mesh* b, NativePoint3fArray* c, ON_Xform* d, bool e, IntArrayNative* f) => Tex.Coords(a, b, c, 3, d, e, f);
    public static MIROZO.OpenNURBS.IOnTextureMapping.TYPE ON_MappingTypeFromUnsigned(int a) => (MIROZO.OpenNURBS.IOnTextureMapping.TYPE)(a >= 0 && a <= 8 ? a : 0);
    public static MIROZO.OpenNURBS.IOnTextureMapping.PROJECTION ON_MappingProjectionFromUnsigned(int a) => (MIROZO.OpenNURBS.IOnTextureMapping.PROJECTION)(a >= 0 && a <= 2 ? a : 0);
    public static MIROZO.OpenNURBS.IOnTextureMapping.TEXTURE_SPACE ON_MappingTextureSpaceFromUnsigned(int a) => (MIROZO.OpenNURBS.IOnTextureMapping.TEXTURE_SPACE)(a == 1 ? 1 : 0);
    /// <summary>
    /// A surface-parameter mapping always gives 0 here, and other types hash raw struct bytes.
    /// openNURBS's MappingCRC starts from a fixed nonzero seed, folds in the mapping type and
    /// always includes the uvw transform, so surface-parameter mappings with different uvw
    /// transforms get different CRCs there.
    /// </summary>
    public static uint ON_TextureMapping_MappingCRC(ON_TextureMapping* a)
    {
        if (a->m_type == 1) return 0;
        var b = new byte[400]; fixed (byte* p = b) { NativeHeap.Copy(p, (byte*)a + 36, 16); NativeHeap.Copy(p + 16, (byte*)a + 56, 384); }
        return CheckSum.CRC32(0, b, 0, b.Length);
    }
    public static ON_TextureMapping* ON_TextureMapping_Duplicate(ON_TextureMapping* a) => (ON_TextureMapping*)Misc.Dup(a);
    public static bool ON_GetCageXform(ON_NurbsCage* a, ON_Xform* b) => ON_NurbsCage_doIsParallelogram(a, VG.ZeroTol) && Cage.CornerFrame(a, b->m_xform) && VG.Inv(b->m_xform, 4, 0);
    public static void ON_NurbsCage_op_Assign(ON_NurbsCage* a, ON_NurbsCage* b)
    {
        if (a == b) return;
        ON_NurbsCage_doDestroy(a); NativeHeap.Copy((byte*)a + 12, (byte*)b + 12, 76);
        for (int i = 0; i < 3; i++) Crv.DupBuf(a, 56 + 4 * i);
        Crv.DupBuf(a, 84);
    }
    public static void ON_MorphControl_Destroy(ON_MorphControl* a) { a->m_varient = 0; NativeArray.Destroy(Cage.Locs(a)); Crv.Destroy(&a->m_nurbs_curve0); Crv.Destroy(&a->m_nurbs_curve); Srf.Destroy(&a->m_nurbs_surface0); Srf.Destroy(&a->m_nurbs_surface); ON_NurbsCage_doDestroy(&a->m_nurbs_cage); }
    public static ON_MorphControl* ON_MorphControl_New(ON_MorphControl* a)
    {
        ONClass.Init(a, "ON_MorphControl"); ONClass.Init(&a->m_nurbs_curve0, "ON_NurbsCurve"); ONClass.Init(&a->m_nurbs_curve, "ON_NurbsCurve");
        ONClass.Init(&a->m_nurbs_surface0, "ON_NurbsSurface"); ONClass.Init(&a->m_nurbs_surface, "ON_NurbsSurface"); ONClass.Init(&a->m_nurbs_cage, "ON_NurbsCage"); VG.Id(a->m_nurbs_cage0.m_xform); return a;
    }
    public static bool ON_MorphControl_IsRational(ON_MorphControl* a) => a->m_varient == 1 ? a->m_nurbs_curve.m_is_rat != 0 : a->m_varient == 2 ? a->m_nurbs_surface.m_is_rat != 0 : a->m_varient == 3 && a->m_nurbs_cage.m_is_rat;
    public static bool ON_MorphControl_MakeRational(ON_MorphControl* a) => a->m_varient == 1 ? Crv.MakeRational(&a->m_nurbs_curve, true) : a->m_varient == 2 ? ON_NurbsSurface_MakeRational(&a->m_nurbs_surface) != 0 : a->m_varient == 3 && ON_NurbsCage_doMakeRational(&a->m_nurbs_cage);
    public static bool ON_MorphControl_MakeNonRational(ON_MorphControl* a) => a->m_varient == 1 ? Crv.MakeRational(&a->m_nurbs_curve, false) : a->m_varient == 2 ? ON_NurbsSurface_MakeNonRational(&a->m_nurbs_surface) != 0 : a->m_varient == 3 && ON_NurbsCage_doMakeNonRational(&a->m_nurbs_cage);
    public static int ON_MorphControl_CVCount(ON_MorphControl* a) => a->m_varient == 1 ? a->m_nurbs_curve.m_cv_count : a->m_varient == 2 ? a->m_nurbs_surface.m_cv_count[0] * a->m_nurbs_surface.m_cv_count[1] : a->m_varient == 3 ? ON_NurbsCage_doCVCount(&a->m_nurbs_cage) : 0;
    public static int ON_MorphControl_CVCount(ON_MorphControl* a, int b) => a->m_varient == 1 ? (b == 0 ? a->m_nurbs_curve.m_cv_count : 0) : a->m_varient == 2 ? (b == 0 || b == 1 ? a->m_nurbs_surface.m_cv_count[b] : 0) : a->m_varient == 3 ? ON_NurbsCage_doCVCount(&a->m_nurbs_cage, b) : 0;
    public static int ON_MorphControl_Order(ON_MorphControl* a, int b) => a->m_varient == 1 ? (b == 0 ? a->m_nurbs_curve.m_order : 0) : a->m_varient == 2 ? (b == 0 || b == 1 ? a->m_nurbs_surface.m_order[b] : 0) : a->m_varient == 3 ? ON_NurbsCage_doOrder(&a->m_nurbs_cage, b) : 0;
    public static bool ON_MorphControl_AddControlLocalizer(ON_MorphControl* a, double b, double c) => Cage.AddLoc(a, Cage.Control, default, new VG.V(0, 0, 1), b, c);
    public static bool ON_MorphControl_AddSphereLocalizer(ON_MorphControl* a, ON_3dPoint b, double c, double d) => Cage.AddLoc(a, Cage.Sphere, b, new VG.V(0, 0, 1), c, d);
    public static bool ON_MorphControl_AddCylinderLocalizer(ON_MorphControl* a, ON_Line b, double c, double d) => Cage.AddLoc(a, Cage.Cylinder, b.from, VG.R(&b.to) - VG.R(&b.from), c, d);
    public static bool ON_MorphControl_AddBoxLocalizer(ON_MorphControl* a, ON_BoundingBox b, double c, double d)
    {
        if (!(b.m_min.x <= b.m_max.x) || !(d > 0)) return false;
        for (int i = 0; i < 6; i++) { VG.V n = default; n[i / 2] = i % 2 == 0 ? -1 : 1; ON_3dPoint p = i % 2 == 0 ? b.m_min : b.m_max; Cage.AddLoc(a, Cage.Plane, p, n, c, d); }
        return true;
    }
    public static bool ON_MorphControl_AddPlaneLocalizer(ON_MorphControl* a, ON_Plane* b, double c, double d) => Cage.AddLoc(a, Cage.Plane, b->origin, VG.R(&b->zaxis), c, d);
    public static bool ON_MorphControl_GetCageMorph(ON_MorphControl* a, ON_CageMorph* b)
    {
        if (a->m_varient != 3 || b == null) return false;
        var s = (ON_SpaceMorph*)b; Cage.Tag(b) = Cage.ControlMorph; *(int*)((byte*)b + 24) = Handles.Of(a);
        s->m_tolerance = a->m_sporh_tolerance; s->m_bQuickPreview = a->m_sporh_bQuickPreview; s->m_bPreserveStructure = a->m_sporh_bPreserveStructure;
        return true;
    }
    public static bool ON_MorphControl_IsIdentity(ON_MorphControl* a, ON_BoundingBox* b) { byte* s = stackalloc byte[32]; *(int*)s = 0; return ON_MorphControl_GetCageMorph(a, (ON_CageMorph*)s) && ON_SpaceMorph_IsIdentity((ON_SpaceMorph*)s, b); }
    public static ON_MorphControl* ON_MorphControl_Duplicate(ON_MorphControl* a) => (ON_MorphControl*)Cage.Dup(a);
    public static void ON_MorphControl_MorphPoint(ON_MorphControl* a, ON_3dPoint* b, ON_3dPoint* c)
    {
        VG.V P = VG.R(b), Q = P, r = P;
        if (a->m_varient == 3) { r = VG.XP(a->m_nurbs_cage0.m_xform, P); ON_3dPoint q; ON_NurbsCage_PointAt(&a->m_nurbs_cage, r.x, r.y, r.z, &q); Q = VG.R(&q); }
        else if (a->m_varient == 1 && Crv.ClosestPoint(&a->m_nurbs_curve0, P, out double t, 0, Crv.T0(&a->m_nurbs_curve0), Crv.T1(&a->m_nurbs_curve0)))
        Q = P + Crv.At(&a->m_nurbs_curve, t) - Crv.At(&a->m_nurbs_curve0, t);
        double w = 1; var L = (ON_Localizer*)NativeArray.Items(Cage.Locs(a));
        for (int i = 0; i < NativeArray.Count(Cage.Locs(a)); i++) w *= L[i].m_type == Cage.Control ? ON_Localizer_Value(&L[i], (Cage.Clamp01(r) - r).L) : ON_Localizer_Value(&L[i], *b);
        VG.R(c) = P + w * (Q - P);
    }
}

internal static unsafe class Cage
{
    internal const int Sphere = 1, Plane = 2, Cylinder = 3, Control = 6, BezierMorph = 2, ControlMorph = 3;
    /// <summary>Buffer handles of ON_MorphControl's curves, surfaces and cage.</summary>
    internal static readonly int[] Bufs = { 16 + 36, 16 + 48, 68 + 36, 68 + 48, 136 + 48, 136 + 52, 136 + 68, 208 + 48, 208 + 52, 208 + 68, 496, 500, 504, 524 };
    static readonly bool reg = Register();
    static bool Register()
    {
        ONClass n = ONClass.Get("ON_NurbsCage"), m = ONClass.Get("ON_MorphControl");
        n.Set<CopyFn>((d, s) => { for (int i = 0; i < 4; i++) Crv.DupBuf(d, i < 3 ? 56 + 4 * i : 84); });
        n.Set<DestroyFn>(p => OnNative.ON_NurbsCage_doDestroy((ON_NurbsCage*)p));
        n.Set<TransformFn>((p, x) => XformCVs(NCV((ON_NurbsCage*)p), ((ON_NurbsCage*)p)->m_cv_count, ((ON_NurbsCage*)p)->m_cv_stride, ((ON_NurbsCage*)p)->m_dim, ((ON_NurbsCage*)p)->m_is_rat, x));
        n.Set<IntFn>(p => ((ON_NurbsCage*)p)->m_dim, "Dimension");
        m.Set<CopyFn>((d, s) => { foreach (int o in Bufs) Crv.DupBuf(d, o); NativeArray.Unshare((byte*)d + 544, 80); });
        m.Set<DestroyFn>(p => OnNative.ON_MorphControl_Destroy((ON_MorphControl*)p));
        m.Size = sizeof(ON_MorphControl); m.Set<CtorFn>(p => OnNative.ON_MorphControl_New((ON_MorphControl*)p));
        return true;
    }
    internal static void* Dup(void* p) => reg ? ONClass.Duplicate(p) : null;
    internal static bool Init() => reg;
    internal static int Size(int dim, bool rat) => dim + (rat ? 1 : 0);
    internal static ref int Tag(void* p) => ref *(int*)p;
    internal static double* BCV(ON_BezierCage* c) => Handles.Ptr<double>(*(int*)((byte*)c + 36));
    internal static double* BPt(ON_BezierCage* c, int i, int j, int k) => BCV(c) + i * c->m_cv_stride[0] + j * c->m_cv_stride[1] + k * c->m_cv_stride[2];
    internal static double* NCV(ON_NurbsCage* c) => Handles.Ptr<double>(*(int*)((byte*)c + 84));
    internal static double* NK(ON_NurbsCage* c, int d) => Handles.Ptr<double>(*(int*)((byte*)c + 56 + 4 * d));
    internal static double* NPt(ON_NurbsCage* c, int i, int j, int k) => NCV(c) + i * c->m_cv_stride[0] + j * c->m_cv_stride[1] + k * c->m_cv_stride[2];
    internal static double* MXform(ON_BezierCageMorph* a) => (double*)((byte*)a + 24);
    internal static ON_BezierCage* MCage(ON_BezierCageMorph* a) => (ON_BezierCage*)((byte*)a + 152);
    internal static ref bool MValid(ON_BezierCageMorph* a) => ref *(bool*)((byte*)a + 192);
    internal static void* Locs(ON_MorphControl* a) => (byte*)a + 544;
    internal static List<(int, int, int, int)> Ijk(int* n, int* s)
    {
        var r = new List<(int, int, int, int)>();
        for (int i = 0; i < n[0]; i++) for (int j = 0; j < n[1]; j++) for (int k = 0; k < n[2]; k++) r.Add((i, j, k, i * s[0] + j * s[1] + k * s[2]));
        return r;
    }
    internal static List<int> Offs(int* n, int* s) => Ijk(n, s).ConvertAll(x => x.Item4);
    internal static VG.V Lerp(ON_3dPoint* a, ON_3dPoint* b, double r, double s, double t) => new VG.V(a->x + r * (b->x - a->x), a->y + s * (b->y - a->y), a->z + t * (b->z - a->z));
    internal static VG.V Clamp01(VG.V r) => new VG.V(Math.Max(0, Math.Min(1, r.x)), Math.Max(0, Math.Min(1, r.y)), Math.Max(0, Math.Min(1, r.z)));
    internal static void Alloc(void* p, int off, int cs, int* n, int* s, int* cap)
    {
        s[2] = cs; s[1] = cs * n[2]; s[0] = s[1] * n[1]; *cap = s[0] * n[0];
        Crv.SetBuf(p, off, Crv.NewD(*cap));
    }
    internal static void Restride(void* p, int off, int dim, bool r0, bool r1, int* n, int* s, int* cap)
    {
        double* old = Handles.Ptr<double>(*(int*)((byte*)p + off)); var o = Offs(n, s);
        *(int*)((byte*)p + off) = 0; Alloc(p, off, Size(dim, r1), n, s, cap);
        double* cv = Handles.Ptr<double>(*(int*)((byte*)p + off)); var q = Offs(n, s);
        for (int i = 0; i < o.Count; i++) { double* P = old + o[i], Q = cv + q[i]; double w = r0 ? P[dim] : 1; for (int c = 0; c < dim; c++) Q[c] = r1 ? P[c] : P[c] / w; if (r1) Q[dim] = 1; }
        if (old != null) NativeHeap.Delete(old);
    }
    internal static bool XformCVs(double* cv, int* n, int* s, int dim, bool rat, double* x)
    {
        if (cv == null) return false;
        foreach (int o in Offs(n, s)) Crv.TransformCVs(cv + o, 1, 0, dim, rat, x);
        return true;
    }
    internal static bool Singular(double* cv, int* n, int* s, int dim, bool rat, int side)
    {
        if (cv == null || side < 0 || side > 5) return false;
        int d = side / 2, at = side % 2 == 0 ? 0 : n[d] - 1; ON_3dPoint p0 = default, p; bool first = true;
        foreach (var (i, j, k, o) in Ijk(n, s))
            if ((d == 0 ? i : d == 1 ? j : k) == at) { Crv.GetCV(cv + o, dim, rat, (double*)&p, 3); if (first) { p0 = p; first = false; } else if ((VG.R(&p) - VG.R(&p0)).L > VG.ZeroTol) return false; }
        return true;
    }
    internal static MIROZO.OpenNURBS.OnEnumerations.point_style Style(int dim, bool rat) => dim < 1 ? 0 : rat ? MIROZO.OpenNURBS.OnEnumerations.point_style.homogeneous_rational : MIROZO.OpenNURBS.OnEnumerations.point_style.not_rational;
    internal static void Eval(int dim, bool rat, int* o, int* n, int* s, double** k, double* cv, double r, double ss, double t, double* P)
    {
        P[0] = P[1] = P[2] = 0;
        if (cv == null) return;
        double* u = stackalloc double[] { r, ss, t }; double* h = stackalloc double[4]; int* sp = stackalloc int[3]; var B = new double[3][]; int cs = Size(dim, rat);
        for (int d = 0; d < 3; d++) { sp[d] = Crv.Span(o[d], n[d], k[d], u[d], 0); B[d] = Crv.Basis(o[d], k[d], sp[d], u[d], 0); }
        for (int c = 0; c < 4; c++) h[c] = 0;
        for (int i = 0; i < o[0]; i++) for (int j = 0; j < o[1]; j++) for (int l = 0; l < o[2]; l++)
        {
            double w = B[0][i] * B[1][j] * B[2][l]; double* Q = cv + (sp[0] - o[0] + 2 + i) * s[0] + (sp[1] - o[1] + 2 + j) * s[1] + (sp[2] - o[2] + 2 + l) * s[2];
            for (int c = 0; c < cs; c++) h[c] += w * Q[c];
        }
        for (int c = 0; c < dim && c < 3; c++) P[c] = rat && h[dim] != 0 ? h[c] / h[dim] : h[c];
    }
    internal static void BEval(ON_BezierCage* a, double r, double s, double t, double* P)
    {
        double** k = stackalloc double*[3];
        for (int d = 0; d < 3; d++) { int m = 2 * Math.Max(a->m_order[d] - 1, 0); double* kd = stackalloc double[m + 1]; for (int i = 0; i < m; i++) kd[i] = i < m / 2 ? 0 : 1; k[d] = kd; }
        Eval(a->m_dim, a->m_is_rat, a->m_order, a->m_order, a->m_cv_stride, k, BCV(a), r, s, t, P);
    }
    internal static void BAssign(ON_BezierCage* d, ON_BezierCage* s)
    {
        if (d == s) return;
        OnNative.ON_BezierCage_Destroy(d);
        if (s == null || BCV(s) == null || !OnNative.ON_BezierCage_New_Create(d, s->m_dim, s->m_is_rat, s->m_order[0], s->m_order[1], s->m_order[2])) return;
        List<int> a = Offs(d->m_order, d->m_cv_stride), b = Offs(s->m_order, s->m_cv_stride); int cs = Size(s->m_dim, s->m_is_rat);
        for (int i = 0; i < a.Count; i++) NativeHeap.Copy(BCV(d) + a[i], BCV(s) + b[i], 8 * cs);
    }
    internal static double Greville(ON_NurbsCage* a, int d, int i)
    {
        ON_Interval D; OnNative.ON_NurbsCage_Domain(a, d, &D);
        return (OnNative.ON_NurbsCage_doGrevilleAbcissa(a, d, i) - D.m_t[0]) / (D.m_t[1] - D.m_t[0]);
    }
    internal static bool CornerFrame(ON_NurbsCage* a, double* x)
    {
        if (NCV(a) == null) return false;
        ON_3dPoint* p = stackalloc ON_3dPoint[4]; int* n = a->m_cv_count;
        Crv.GetCV(NPt(a, 0, 0, 0), a->m_dim, a->m_is_rat, (double*)p, 3); Crv.GetCV(NPt(a, n[0] - 1, 0, 0), a->m_dim, a->m_is_rat, (double*)(p + 1), 3);
        Crv.GetCV(NPt(a, 0, n[1] - 1, 0), a->m_dim, a->m_is_rat, (double*)(p + 2), 3); Crv.GetCV(NPt(a, 0, 0, n[2] - 1), a->m_dim, a->m_is_rat, (double*)(p + 3), 3);
        VG.Frame(x, VG.R(p), VG.R(p + 1) - VG.R(p), VG.R(p + 2) - VG.R(p), VG.R(p + 3) - VG.R(p));
        return true;
    }
    internal static bool Loc(ON_Localizer* a, int type, ON_3dPoint P, VG.V dir, double d0, double d1)
    {
        if (!VG.Ok(VG.R(&P)) || !(dir.L > 0)) return false;
        a->m_type = type; a->m_P = P; VG.R(&a->m_V) = dir.U; a->m_d.m_t[0] = d0; a->m_d.m_t[1] = d1;
        return true;
    }
    internal static double Dist(ON_Localizer* a, VG.V p)
    {
        VG.V d = p - VG.R(&a->m_P), v = VG.R(&a->m_V);
        return a->m_type == Plane ? d * v : a->m_type == Cylinder ? (d - (d * v) * v).L : d.L;
    }
    internal static bool AddLoc(ON_MorphControl* a, int type, ON_3dPoint P, VG.V dir, double support, double falloff)
    {
        ON_Localizer L = default;
        if (!(falloff > 0) || type != Plane && !(support >= 0) || !Loc(&L, type, P, dir, support, support + falloff)) return false;
        NativeArray.Append(Locs(a), sizeof(ON_Localizer), &L);
        return true;
    }
    internal static void Morph(ON_SpaceMorph* a, ON_3dPoint* b, ON_3dPoint* c)
    {
        if (Tag(a) == BezierMorph) OnNative.ON_BezierCageMorph_MorphPoint((ON_BezierCageMorph*)a, b, c);
        else if (Tag(a) == ControlMorph) OnNative.ON_MorphControl_MorphPoint(Handles.Ptr<ON_MorphControl>(*(int*)((byte*)a + 24)), b, c);
        else *c = *b;
    }
}

internal static unsafe class Tex
{
    internal static bool Set(ON_TextureMapping* a, int type, ON_Plane* p, ON_Interval* x, ON_Interval* y, ON_Interval* z, bool capped)
    {
        double z0 = z->m_t[0], z1 = z->m_t[1];
        if (type == 2 && z0 == z1) { z0 = 0; z1 = 1; }
        double dx = x->m_t[1] - x->m_t[0], dy = y->m_t[1] - y->m_t[0], dz = z1 - z0;
        if (dx == 0 || dy == 0 || dz == 0 || !VG.PValid(p)) return false;
        OnNative.ON_TextureMapping_Default(a); a->m_type = type; a->m_projection = 1; a->m_bCapped = capped;
        VG.V X = VG.R(&p->xaxis), Y = VG.R(&p->yaxis), Z = VG.R(&p->zaxis);
        double* m = a->m_Pxyz.m_xform, n = a->m_Nxyz.m_xform;
        VG.Frame(m, VG.R(&p->origin) + x->m_t[0] * X + y->m_t[0] * Y + z0 * Z, dx * X, dy * Y, dz * Z);
        for (int i = 0; i < 3; i++) for (int j = 0; j < 3; j++) n[4 * i + j] = m[4 * j + i];
        return VG.Inv(m, 4, 0);
    }
    internal static bool Get(ON_TextureMapping* a, ON_Plane* p, ON_Interval* x, ON_Interval* y, ON_Interval* z)
    {
        double* m = stackalloc double[16]; for (int i = 0; i < 16; i++) m[i] = a->m_Pxyz.m_xform[i];
        if (!VG.Inv(m, 4, 0)) return false;
        VG.V X = new VG.V(m[0], m[4], m[8]), Y = new VG.V(m[1], m[5], m[9]), Z = new VG.V(m[2], m[6], m[10]);
        double c = a->m_type == 3 || a->m_type == 4 ? 0.5 : 0, cz = a->m_type == 4 ? 0.5 : 0;
        VG.PFrame(p, VG.XP(m, new VG.V(c, c, cz)), X, Y);
        x->m_t[0] = -c * X.L; x->m_t[1] = (1 - c) * X.L; y->m_t[0] = -c * Y.L; y->m_t[1] = (1 - c) * Y.L; z->m_t[0] = -cz * Z.L; z->m_t[1] = (1 - cz) * Z.L;
        return true;
    }
    internal static int Out(ON_TextureMapping* a, VG.V r, ON_3dPoint* d) { VG.R(d) = VG.XP(a->m_uvw.m_xform, r); return 1; }
    internal static double Angle(VG.V r) { double t = Math.Atan2(r.y, r.x) / (2 * Math.PI); return t < 0 ? t + 1 : t; }
    internal static bool Coords(ON_TextureMapping* a, ON_Mesh* m, void* T, int dim, ON_Xform* x, bool lazy, IntArrayNative* side)
    {
        int n = MeshOps.VCount(m);
        if (n == 0 || a->m_type == 0) return false;
        bool hasN = MeshOps.HasVertexNormals(m), srf = a->m_type == 1 && NativeArray.Count(&m->m_S) == n;
        NativeArray.Reserve(T, 4 * dim, n); ((int*)T)[2] = n;
        if (side != null) { NativeArray.Reserve(side, 4, n); ((int*)side)[2] = n; }
        float* V = (float*)NativeArray.Items(&m->m_V), N = (float*)NativeArray.Items(&m->m_N), R = (float*)NativeArray.Items(T);
        for (int i = 0; i < n; i++)
        {
            ON_3dPoint P = default, t; ON_3dVector Nv = default; int s = 1;
            VG.R(&P) = new VG.V(V[3 * i], V[3 * i + 1], V[3 * i + 2]);
            if (hasN) VG.R(&Nv) = new VG.V(N[3 * i], N[3 * i + 1], N[3 * i + 2]);
            if (x != null) { VG.R(&P) = VG.XP(x->m_xform, VG.R(&P)); VG.R(&Nv) = VG.XV(x->m_xform, VG.R(&Nv)); }
            switch (a->m_type)
            {
                case 2: s = OnNative.ON_TextureMapping_EvaluatePlaneMapping(a, &P, &Nv, &t); break;
                case 3: s = OnNative.ON_TextureMapping_EvaluateCylinderMapping(a, &P, &Nv, &t); break;
                case 4: s = OnNative.ON_TextureMapping_EvaluateSphereMapping(a, &P, &Nv, &t); break;
                case 5: s = OnNative.ON_TextureMapping_EvaluateBoxMapping(a, &P, &Nv, &t); break;
                default:
                    double* S = (double*)NativeArray.Items(&m->m_S) + 2 * i; ON_Interval* D = m->m_srf_domain; VG.V uv = default;
                    if (srf) uv = new VG.V(D[0].m_t[1] != D[0].m_t[0] ? (S[0] - D[0].m_t[0]) / (D[0].m_t[1] - D[0].m_t[0]) : S[0], D[1].m_t[1] != D[1].m_t[0] ? (S[1] - D[1].m_t[0]) / (D[1].m_t[1] - D[1].m_t[0]) : S[1], 0);
                    else if (MeshOps.HasTextureCoordinates(m)) { float* q = (float*)NativeArray.Items(&m->m_T) + 2 * i; uv = new VG.V(q[0], q[1], 0); }
                    Out(a, uv, &t); break;
            }
            for (int c = 0; c < dim; c++) R[dim * i + c] = (float)((double*)&t)[c];
            if (side != null) ((int*)NativeArray.Items(side))[i] = s;
        }
        return true;
    }
}
