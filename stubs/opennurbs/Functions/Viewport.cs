// Part of the replacement of the native openNURBS layer: viewports, views and clipping.
using System;

static unsafe partial class OnNative
{
    public static ON_Localizer* PlacementNew(ON_Localizer* a) { *a = default; return a; }
    public static ON_ClippingRegion* PlacementNew(ON_ClippingRegion* a) { *a = default; VG.Id(a->m_xform.m_xform); return a; }
    public static CNativeSpaceMorph* PlacementNew(CNativeSpaceMorph* a, MIROZO.OpenNURBS.OnSpaceMorph b) { *a = default; return a; }
    public static ON_Localizer* PlacementNew(ON_Localizer* a, ON_Localizer* b) { *a = *b; return a; }
    public static bool ON_Viewport_IsValidCamera(ON_Viewport* a) => a->m_bValidCamera;
    public static bool ON_Viewport_IsValidFrustum(ON_Viewport* a) => a->m_bValidFrustum;
    public static void ON_Viewport_New_Initialize(ON_Viewport* a)
    {
        byte* p = (byte*)a; for (int i = 12; i < sizeof(ON_Viewport); i++) p[i] = 0;
        a->m_projection = 1; VG.Id(a->m_clip_mods.m_xform); VG.Id(a->m_clip_mods_inverse.m_xform);
        a->m_PerspectiveMinNearOverFar = a->m_PerspectiveMinNearDist = 0.0001;
        VG.R(&a->m_target_point) = new VG.V(VG.Unset, VG.Unset, VG.Unset);
        ON_3dPoint o = new ON_3dPoint { z = 100 }; ON_3dVector d = new ON_3dVector { z = -1 }, u = new ON_3dVector { y = 1 };
        ON_Viewport_SetCameraLocation(a, &o); ON_Viewport_SetCameraDirection(a, &d); ON_Viewport_SetCameraUp(a, &u);
        ON_Viewport_SetFrustum(a, -20, 20, -20, 20, 0.1, 1000); ON_Viewport_SetScreenPort(a, 0, 1000, 0, 1000, 0, 1);
    }
    public static bool ON_Viewport_SetProjection(ON_Viewport* a, int b) { if (b != 1 && b != 2) return false; a->m_projection = b; return true; }
    public static int ON_Viewport_Projection(ON_Viewport* a) => a->m_projection;
    public static bool ON_Viewport_SetCameraLocation(ON_Viewport* a, ON_3dPoint* b) { if (!VG.Ok(VG.R(b))) return false; a->m_CamLoc = *b; return View.Frame(a); }
    public static bool ON_Viewport_SetCameraDirection(ON_Viewport* a, ON_3dVector* b) { if (!(VG.R(b).L > 0)) return false; a->m_CamDir = *b; return View.Frame(a); }
    public static bool ON_Viewport_SetCameraUp(ON_Viewport* a, ON_3dVector* b) { if (!(VG.R(b).L > 0)) return false; a->m_CamUp = *b; return View.Frame(a); }
    public static bool ON_Viewport_GetCameraFrame(ON_Viewport* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e) { *b = a->m_CamLoc; *c = a->m_CamX; *d = a->m_CamY; *e = a->m_CamZ; return a->m_bValidCamera; }
    public static bool ON_Viewport_GetCameraExtents(ON_Viewport* a, ON_BoundingBox* b, ON_BoundingBox* c, int d)
    {
        if (!a->m_bValidCamera || !(b->m_min.x <= b->m_max.x)) return false;
        for (int i = 0; i < 8; i++) VG.Box(c, View.ToCam(a, VG.Corner(b, i & 1, i >> 1 & 1, i >> 2)), d != 0 || i > 0);
        return true;
    }
    public static bool ON_Viewport_GetCameraExtents(ON_Viewport* a, ON_3dPoint* b, double c, ON_BoundingBox* d, int e)
    {
        if (!a->m_bValidCamera || !(c >= 0)) return false;
        VG.V p = View.ToCam(a, VG.R(b)), r = new VG.V(c, c, c);
        VG.Box(d, p - r, e != 0); VG.Box(d, p + r, true);
        return true;
    }
    public static bool ON_Viewport_SetFrustum(ON_Viewport* a, double b, double c, double d, double e, double f, double g)
    {
        if (!(b < c && d < e && f < g && (a->m_projection != 2 || f > 0))) return false;
        a->m_frus_left = b; a->m_frus_right = c; a->m_frus_bottom = d; a->m_frus_top = e; a->m_frus_near = f; a->m_frus_far = g;
        return a->m_bValidFrustum = true;
    }
    public static bool ON_Viewport_SetFrustumAspect(ON_Viewport* a, double b)
    {
        if (!(b > 0) || !a->m_bValidFrustum) return false;
        double w = a->m_frus_right - a->m_frus_left, h = a->m_frus_top - a->m_frus_bottom, cx = (a->m_frus_right + a->m_frus_left) / 2, cy = (a->m_frus_top + a->m_frus_bottom) / 2;
        if (w / h > b) h = w / b; else w = h * b;
        return ON_Viewport_SetFrustum(a, cx - w / 2, cx + w / 2, cy - h / 2, cy + h / 2, a->m_frus_near, a->m_frus_far);
    }
    public static bool ON_Viewport_GetFrustumCenter(ON_Viewport* a, ON_3dPoint* b)
    {
        double z = (a->m_frus_near + a->m_frus_far) / 2, s = a->m_projection == 2 ? z / a->m_frus_near : 1;
        VG.R(b) = View.FromCam(a, new VG.V(s * (a->m_frus_left + a->m_frus_right) / 2, s * (a->m_frus_bottom + a->m_frus_top) / 2, -z));
        return a->m_bValidCamera && a->m_bValidFrustum;
    }
    public static double ON_Viewport_FrustumLeft(ON_Viewport* a) => a->m_frus_left;
    public static double ON_Viewport_FrustumRight(ON_Viewport* a) => a->m_frus_right;
    public static double ON_Viewport_FrustumBottom(ON_Viewport* a) => a->m_frus_bottom;
    public static double ON_Viewport_FrustumTop(ON_Viewport* a) => a->m_frus_top;
    public static double ON_Viewport_FrustumNear(ON_Viewport* a) => a->m_frus_near;
    public static double ON_Viewport_FrustumFar(ON_Viewport* a) => a->m_frus_far;
    public static bool ON_Viewport_SetFrustumNearFar(ON_Viewport* a, double b, double c, double d, double e, double f)
    {
        if (!(c > b) || a->m_projection == 2 && !(b > 0)) return false;
        if (a->m_projection == 2)
        {
            if (d > 0 && b < d) b = d;
            if (e > 0 && e < 1 && b < e * c) b = e * c;
            if (!(c > b)) return false;
            double s = a->m_bValidFrustum ? b / a->m_frus_near : 1;
            return ON_Viewport_SetFrustum(a, s * a->m_frus_left, s * a->m_frus_right, s * a->m_frus_bottom, s * a->m_frus_top, b, c);
        }
        return ON_Viewport_SetFrustum(a, a->m_frus_left, a->m_frus_right, a->m_frus_bottom, a->m_frus_top, b, c);
    }
    /// <summary>
    /// The fifth argument, the target distance, is passed on but the five-argument overload never
    /// reads it. This differs from openNURBS, which takes the target distance into account when it
    /// has to move near to meet the minimum near/far ratio.
    /// </summary>
    public static bool ON_Viewport_SetFrustumNearFar2(ON_Viewport* a, double b, double c) => ON_Viewport_SetFrustumNearFar(a, b, c, a->m_PerspectiveMinNearDist, a->m_PerspectiveMinNearOverFar, 0.5 * (b + c));
    public static bool ON_Viewport_SetFrustumNearFar3(ON_Viewport* a, ON_3dPoint* b, double c)
    {
        double d = View.ToCam(a, VG.R(b)).z, n = -d - c, f = -d + c;
        if (a->m_projection == 2) n = Math.Max(n, Math.Max(a->m_PerspectiveMinNearDist, a->m_PerspectiveMinNearOverFar * f));
        return f > n && ON_Viewport_SetFrustumNearFar2(a, n, f);
    }
    public static bool ON_Viewport_GetNearPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 4);
    public static bool ON_Viewport_GetFarPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 5);
    public static bool ON_Viewport_GetFrustumLeftPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 0);
    public static bool ON_Viewport_GetFrustumRightPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 1);
    public static bool ON_Viewport_GetFrustumBottomPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 2);
    public static bool ON_Viewport_GetFrustumTopPlane(ON_Viewport* a, ON_Plane* b) => View.Side(a, b, 3);
    public static bool ON_Viewport_GetNearRect(ON_Viewport* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d, ON_3dPoint* e) => View.Rect(a, false, b, c, d, e);
    public static bool ON_Viewport_GetFarRect(ON_Viewport* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d, ON_3dPoint* e) => View.Rect(a, true, b, c, d, e);
    public static bool ON_Viewport_SetScreenPort(ON_Viewport* a, int b, int c, int d, int e, int f, int g)
    {
        if (b == c || d == e) return false;
        a->m_port_left = b; a->m_port_right = c; a->m_port_bottom = d; a->m_port_top = e;
        if (f != 0 || g != 0) { a->m_port_near = f; a->m_port_far = g; }
        return a->m_bValidPort = true;
    }
    public static bool ON_Viewport_SetCameraAngle(ON_Viewport* a, double b)
    {
        if (!(b > 0 && b < Math.PI / 2) || !a->m_bValidFrustum) return false;
        double d = a->m_frus_near * Math.Tan(b), w = a->m_frus_right - a->m_frus_left, h = a->m_frus_top - a->m_frus_bottom, x = w >= h ? d * w / h : d, y = w >= h ? d : d * h / w;
        return ON_Viewport_SetFrustum(a, -x, x, -y, y, a->m_frus_near, a->m_frus_far);
    }
    public static bool ON_Viewport_SetCamera35mmLenseLength(ON_Viewport* a, double b) => b > 0 && ON_Viewport_SetCameraAngle(a, Math.Atan(12.0 / b));
    public static bool ON_Viewport_GetXform(ON_Viewport* a, int b, int c, ON_Xform* d) => View.Xform(a, b, c, d->m_xform);
    public static bool ON_Viewport_GetFrustumLine(ON_Viewport* a, double b, double c, ON_Line* d)
    {
        double* m = stackalloc double[16];
        if (!View.Xform(a, 3, 0, m)) return false;
        double z0 = a->m_port_near, z1 = a->m_port_far == a->m_port_near ? z0 + 1 : a->m_port_far;
        VG.R(&d->from) = VG.XP(m, new VG.V(b, c, z0)); VG.R(&d->to) = VG.XP(m, new VG.V(b, c, z1));
        return true;
    }
    public static bool ON_Viewport_Extents(ON_Viewport* a, double b, ON_3dPoint* c, double d)
    {
        if (!(d > 0) || !(b > 0 && b < Math.PI / 2) || !a->m_bValidCamera || !a->m_bValidFrustum) return false;
        double w = a->m_frus_right - a->m_frus_left, h = a->m_frus_top - a->m_frus_bottom, dist = a->m_projection == 2 ? d / Math.Sin(b) : 3 * d, x = w >= h ? w / h : 1, y = w >= h ? 1 : h / w;
        ON_3dPoint o = default; VG.R(&o) = VG.R(c) + dist * VG.R(&a->m_CamZ);
        if (!ON_Viewport_SetCameraLocation(a, &o)) return false;
        double n = dist - 1.0625 * d;
        if (a->m_projection == 2) n = Math.Max(n, Math.Max(a->m_PerspectiveMinNearDist, a->m_PerspectiveMinNearOverFar * (dist + 1.0625 * d)));
        double s = a->m_projection == 2 ? n * Math.Tan(b) : d;
        return ON_Viewport_SetFrustum(a, -s * x, s * x, -s * y, s * y, n, dist + 1.0625 * d);
    }
    public static bool ON_Viewport_Extents2(ON_Viewport* a, double b, ON_BoundingBox* c)
    {
        VG.V lo = VG.R(&c->m_min), hi = VG.R(&c->m_max); double r = 0.5 * (hi - lo).L;
        ON_3dPoint m = default; VG.R(&m) = 0.5 * (lo + hi);
        return lo.x <= hi.x && ON_Viewport_Extents(a, b, &m, r > 0 ? r : 1);
    }
    public static bool ON_Viewport_ZoomToScreenRect(ON_Viewport* a, int b, int c, int d, int e)
    {
        if (b == d || c == e || !a->m_bValidPort || !a->m_bValidFrustum) return false;
        double X(int x) => a->m_frus_left + (x - a->m_port_left) * (a->m_frus_right - a->m_frus_left) / (a->m_port_right - a->m_port_left);
        double Y(int y) => a->m_frus_bottom + (y - a->m_port_bottom) * (a->m_frus_top - a->m_frus_bottom) / (a->m_port_top - a->m_port_bottom);
        return ON_Viewport_SetFrustum(a, Math.Min(X(b), X(d)), Math.Max(X(b), X(d)), Math.Min(Y(c), Y(e)), Math.Max(Y(c), Y(e)), a->m_frus_near, a->m_frus_far);
    }
    public static bool ON_Viewport_DollyCamera(ON_Viewport* a, ON_3dVector* b) { ON_3dPoint p = default; VG.R(&p) = VG.R(&a->m_CamLoc) + VG.R(b); return ON_Viewport_SetCameraLocation(a, &p); }
    public static bool ON_Viewport_GetDollyCameraVector(ON_Viewport* a, int b, int c, int d, int e, double f, ON_3dVector* g)
    {
        double* m = stackalloc double[16];
        if (!View.Xform(a, 3, 1, m)) return false;
        VG.V P(int x, int y) { VG.V n = VG.XP(m, new VG.V(x, y, a->m_port_near)); return a->m_projection == 2 ? (-f / n.z) * n : new VG.V(n.x, n.y, -f); }
        VG.V v = P(b, c) - P(d, e);
        VG.R(g) = v.x * VG.R(&a->m_CamX) + v.y * VG.R(&a->m_CamY) + v.z * VG.R(&a->m_CamZ);
        return true;
    }
    public static bool ON_Viewport_DollyFrustum(ON_Viewport* a, double b)
    {
        double n = a->m_frus_near + b, f = a->m_frus_far + b, s = a->m_projection == 2 ? n / a->m_frus_near : 1;
        return (a->m_projection != 2 || n > 0) && ON_Viewport_SetFrustum(a, s * a->m_frus_left, s * a->m_frus_right, s * a->m_frus_bottom, s * a->m_frus_top, n, f);
    }
    public static bool ON_Viewport_SetViewScale(ON_Viewport* a, double b, double c)
    {
        if (!(b > 0 && c > 0)) return false;
        VG.Id(a->m_clip_mods.m_xform); a->m_clip_mods.m_xform[0] = b; a->m_clip_mods.m_xform[5] = c;
        VG.Id(a->m_clip_mods_inverse.m_xform); a->m_clip_mods_inverse.m_xform[0] = 1 / b; a->m_clip_mods_inverse.m_xform[5] = 1 / c;
        return true;
    }
    public static bool ON_Viewport_ClipModXformIsIdentity(ON_Viewport* a) { double* i = stackalloc double[16]; VG.Id(i); return VG.Cmp(i, a->m_clip_mods.m_xform, 16) == 0; }
    /// <summary>
    /// This stub stores any point, NaN and infinite coordinates included, and always returns true.
    /// openNURBS instead rejects a point that is neither valid nor the unset point, and then leaves
    /// the old target in place.
    /// </summary>
    public static bool ON_Viewport_SetTargetPoint(ON_Viewport* a, ON_3dPoint b) { a->m_target_point = b; return true; }
    public static void ON_Viewport_SetPerspectiveMinNearOverFar(ON_Viewport* a, double b) { if (b > 1e-8 && b < 1) a->m_PerspectiveMinNearOverFar = b; }
    public static double ON_Viewport_PerspectiveMinNearOverFar(ON_Viewport* a) => a->m_PerspectiveMinNearOverFar;
    public static void ON_Viewport_SetPerspectiveMinNearDist(ON_Viewport* a, double b) { if (b > 1e-8) a->m_PerspectiveMinNearDist = b; }
    public static double ON_Viewport_PerspectiveMinNearDist(ON_Viewport* a) => a->m_PerspectiveMinNearDist;
    public static ON_Viewport* ON_Viewport_Duplicate(ON_Viewport* a) => (ON_Viewport*)Misc.Dup(a);
    public static void ON_3dmConstructionPlane_set_this(ON_3dmConstructionPlane* a, ON_3dmConstructionPlane* b) => Archive.Copy<ON_3dmConstructionPlane>(a, b);
    public static void ON_ClippingPlaneInfo_New(ON_ClippingPlaneInfo* a) => *a = default;
    public static ON_3dmViewTraceImage* ON_3dmViewTraceImage_New(ON_3dmViewTraceImage* a) { *a = default; ON_3dmViewTraceImage_Default(a); return a; }
    public static ON_3dmViewTraceImage* ON_3dmViewTraceImage_New(ON_3dmViewTraceImage* a, ON_3dmViewTraceImage* b) { *a = default; Archive.Copy<ON_3dmViewTraceImage>(a, b); return a; }
    public static void ON_3dmViewTraceImage_Dtor_Delete(ON_3dmViewTraceImage* a) => WString.Destroy(&a->m_bitmap_filename);
    public static bool ON_3dmViewTraceImage_op_Eq(ON_3dmViewTraceImage* a, ON_3dmViewTraceImage* b) => VG.Cmp((double*)a, (double*)b, 18) == 0 && WString.Compare(&a->m_bitmap_filename, &b->m_bitmap_filename) == 0 && a->m_bGrayScale == b->m_bGrayScale && a->m_bHidden == b->m_bHidden && a->m_bFiltered == b->m_bFiltered;
    public static void ON_3dmViewTraceImage_Default(ON_3dmViewTraceImage* a) { WString.Destroy(&a->m_bitmap_filename); *a = default; View.WorldXY(&a->m_plane); a->m_bGrayScale = true; }
    public static bool ON_3dmViewTraceImage_Write(ON_3dmViewTraceImage* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmViewTraceImage>(a, b);
    public static bool ON_3dmViewTraceImage_Read(ON_3dmViewTraceImage* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmViewTraceImage>(a, b);
    public static int ON_ClippingRegion_InViewFrustum(ON_ClippingRegion* a, ON_BoundingBox* b) => View.Box(a, b, 0x3F);
    public static int ON_ClippingRegion_InViewFrustum(ON_ClippingRegion* a, ON_3dPoint b) => (View.Flags(a, VG.R(&b), 1) & 0x3F) == 0 ? 1 : 0;
    public static int ON_ClippingRegion_InViewFrustum(ON_ClippingRegion* a, int b, ON_4dPoint* c) => View.Points(a, b, c, 32, 4, 0x3F);
    public static int ON_ClippingRegion_InViewFrustum(ON_ClippingRegion* a, int b, ON_3dPoint* c) => View.Points(a, b, c, 24, 3, 0x3F);
    public static int ON_ClippingRegion_InViewFrustum(ON_ClippingRegion* a, int b, ON_3fPoint* c) => View.Points(a, b, c, 12, -3, 0x3F);
    public static int ON_ClippingRegion_InClipPlaneRegion(ON_ClippingRegion* a, ON_BoundingBox* b) => View.Box(a, b, ~0x3F);
    public static int ON_ClippingRegion_InClipPlaneRegion(ON_ClippingRegion* a, ON_3dPoint b) => (View.Flags(a, VG.R(&b), 1) & ~0x3F) == 0 ? 1 : 0;
    public static int ON_ClippingRegion_InClipPlaneRegion(ON_ClippingRegion* a, int b, ON_4dPoint* c) => View.Points(a, b, c, 32, 4, ~0x3F);
    public static int ON_ClippingRegion_InClipPlaneRegion(ON_ClippingRegion* a, int b, ON_3dPoint* c) => View.Points(a, b, c, 24, 3, ~0x3F);
    public static int ON_ClippingRegion_InClipPlaneRegion(ON_ClippingRegion* a, int b, ON_3fPoint* c) => View.Points(a, b, c, 12, -3, ~0x3F);
    public static int ON_ClippingRegion_IsVisible(ON_ClippingRegion* a, ON_BoundingBox* b) => View.Box(a, b, ~0);
    public static int ON_ClippingRegion_IsVisible(ON_ClippingRegion* a, ON_3dPoint b) => View.Flags(a, VG.R(&b), 1) == 0 ? 1 : 0;
    public static int ON_ClippingRegion_IsVisible(ON_ClippingRegion* a, int b, ON_4dPoint* c) => View.Points(a, b, c, 32, 4, ~0);
    public static int ON_ClippingRegion_IsVisible(ON_ClippingRegion* a, int b, ON_3dPoint* c) => View.Points(a, b, c, 24, 3, ~0);
    public static int ON_ClippingRegion_IsVisible(ON_ClippingRegion* a, int b, ON_3fPoint* c) => View.Points(a, b, c, 12, -3, ~0);
    public static uint ON_ClippingRegion_TransformPoint(ON_ClippingRegion* a, ON_3fPoint* b, ON_3dPoint* c) { ON_4dPoint p = new ON_4dPoint { x = b->x, y = b->y, z = b->z, w = 1 }; uint f = ON_ClippingRegion_TransformPoint(a, &p, &p); VG.R(c) = new VG.V(p.x / p.w, p.y / p.w, p.z / p.w); return f; }
    public static uint ON_ClippingRegion_TransformPoint(ON_ClippingRegion* a, ON_3dPoint* b, ON_3dPoint* c) { ON_4dPoint p = new ON_4dPoint { x = b->x, y = b->y, z = b->z, w = 1 }; uint f = ON_ClippingRegion_TransformPoint(a, &p, &p); VG.R(c) = new VG.V(p.x / p.w, p.y / p.w, p.z / p.w); return f; }
    public static uint ON_ClippingRegion_TransformPoint(ON_ClippingRegion* a, ON_4dPoint* b, ON_4dPoint* c) { uint f = View.Flags(a, VG.R(b), b->w); VG.X4(a->m_xform.m_xform, (double*)b, (double*)c); return f; }
    public static bool ON_ClippingRegion_GetLineClipPlaneParamters(ON_ClippingRegion* a, ON_4dPoint* b, ON_4dPoint* c, ref double d, ref double e)
    {
        double t0 = 0, t1 = 1; var E = (ON_PlaneEquation*)((byte*)a + 136);
        for (int i = 0; i < a->m_clip_plane_count; i++)
        {
            double v0 = E[i].x * b->x + E[i].y * b->y + E[i].z * b->z + E[i].d * b->w, v1 = E[i].x * c->x + E[i].y * c->y + E[i].z * c->z + E[i].d * c->w;
            if (v0 < 0 && v1 < 0) return false;
            if (v0 < 0) t0 = Math.Max(t0, v0 / (v0 - v1)); else if (v1 < 0) t1 = Math.Min(t1, v0 / (v0 - v1));
        }
        if (t0 > t1) return false;
        d = t0; e = t1; return true;
    }
    public static ON_ClippingPlane* ON_ClippingPlane_New(ON_ClippingPlane* a) { *a = default; ON_ClippingPlane_Default(a); return a; }
    public static void ON_ClippingPlane_Dtor(ON_ClippingPlane* a) => Uuid.Destroy(&a->m_viewport_ids, 16);
    public static void ON_ClippingPlane_Default(ON_ClippingPlane* a) { View.WorldXY(&a->m_plane); Uuid.Destroy(&a->m_viewport_ids, 16); a->m_plane_id = default; a->m_bEnabled = true; }
    public static bool ON_ClippingPlane_Read(ON_ClippingPlane* a, ON_BinaryArchive* b) => Archive.Read<ON_ClippingPlane>(a, b);
    public static bool ON_ClippingPlane_Write(ON_ClippingPlane* a, ON_BinaryArchive* b) => Archive.Write<ON_ClippingPlane>(a, b);
    public static ON_ClippingPlaneInfo* ON_ClippingPlane_ClippingPlaneInfo(ON_ClippingPlane* a, ON_ClippingPlaneInfo* b) { b->m_plane_equation = a->m_plane.plane_equation; b->m_plane_id = a->m_plane_id; b->m_bEnabled = a->m_bEnabled; return b; }
    public static ON_3dmConstructionPlaneGridDefaults* ON_3dmConstructionPlane_C__new(int a) => (ON_3dmConstructionPlaneGridDefaults*)NativeHeap.New(a);
    public static void ON_3dmConstructionPlane_C__delete(IntPtr a) => NativeHeap.Delete((void*)a);
    public static ON_3dmView* ON_3dmView_ON_3dmView() { var a = (ON_3dmView*)NativeHeap.New(sizeof(ON_3dmView)); ON_3dmView_Default(a); return a; }
    public static ON_3dmView* ON_3dmView_ON_3dmView(IntPtr a) { var v = (ON_3dmView*)NativeHeap.New(sizeof(ON_3dmView)); ON_3dmView_Default(v); ON_3dmView_set_m_view(v, (ON_3dmView*)a); return v; }
    public static void ON_3dmView_Dtor_Delete(ON_3dmView* a) => Archive.Destroy<ON_3dmView>(a);
    public static void ON_3dmView_Delete(ON_3dmView* a) { if (a == null) return; ON_3dmView_Dtor_Delete(a); NativeHeap.Delete(a); }
    public static void ON_3dmView_m_vp_set(ON_Viewport* a, ON_Viewport* b) { if (a != b) NativeHeap.Copy((byte*)a + 12, (byte*)b + 12, sizeof(ON_Viewport) - 12); }
    public static void ON_3dmView_m_position_set(ON_3dmViewPosition* a, ON_3dmViewPosition* b) => *a = *b;
    public static void ON_3dmView_m_cplane_set(ON_3dmConstructionPlane* a, ON_3dmConstructionPlane* b) => ON_3dmConstructionPlane_set_this(a, b);
    public static void ON_3dmView_m_trace_image_set(ON_3dmViewTraceImage* a, ON_3dmViewTraceImage* b) => Archive.Copy<ON_3dmViewTraceImage>(a, b);
    public static void ON_3dmView_Default(ON_3dmView* a)
    {
        ON_3dmView_Dtor_Delete(a); *a = default;
        ONClass.Init(&a->m_vp, "ON_Viewport"); ON_Viewport_New_Initialize(&a->m_vp);
        ON_3dmViewPosition_Default(&a->m_position); ON_3dmConstructionPlane_Default(&a->m_cplane); ON_3dmViewTraceImage_Default(&a->m_trace_image);
        a->m_bShowConstructionGrid = a->m_bShowConstructionAxes = a->m_bShowWorldAxes = true;
    }
    public static bool ON_3dmView_Write(ON_3dmView* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmView>(a, b);
    public static bool ON_3dmView_Read(ON_3dmView* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmView>(a, b);
    public static void ON_3dmView_Dump(ON_3dmView* a, ON_TextLog* b)
    {
        ON_Viewport* v = &a->m_vp;
        TextLog.Print(b, $"view name: \"{WString.Get(&a->m_name)}\"\nprojection: {(v->m_projection == 2 ? "perspective" : "parallel")}\ncamera location: ");
        TextLog.PrintPoint(b, (double*)&v->m_CamLoc, 3); TextLog.Print(b, "\ncamera direction: "); TextLog.PrintPoint(b, (double*)&v->m_CamDir, 3);
        TextLog.Print(b, $"\nfrustum: left={TextLog.G(v->m_frus_left)} right={TextLog.G(v->m_frus_right)} bottom={TextLog.G(v->m_frus_bottom)} top={TextLog.G(v->m_frus_top)} near={TextLog.G(v->m_frus_near)} far={TextLog.G(v->m_frus_far)}\n");
        ON_3dmConstructionPlane_Dump(&a->m_cplane, b);
    }
    public static bool ON_3dmView_IsValid(ON_3dmView* a, ON_TextLog* b) { bool ok = a->m_vp.m_bValidCamera && a->m_vp.m_bValidFrustum; if (!ok) TextLog.Print(b, "ON_3dmView: the viewport's camera or frustum is not valid.\n"); return ok; }
    public static ON_3dmWallpaperImage* ON_3dmWallpaperImage_New(ON_3dmWallpaperImage* a) { *a = default; a->m_bGrayScale = 1; return a; }
    public static void ON_3dmWallpaperImage_Dtor_Delete(ON_3dmWallpaperImage* a) => WString.Destroy(&a->m_bitmap_filename);
    public static bool ON_3dmWallpaperImage_op_Eq(ON_3dmWallpaperImage* a, ON_3dmWallpaperImage* b) => WString.Compare(&a->m_bitmap_filename, &b->m_bitmap_filename) == 0 && a->m_bGrayScale == b->m_bGrayScale && a->m_bHidden == b->m_bHidden;
    public static void ON_3dmWallpaperImage_Default(ON_3dmWallpaperImage* a) { WString.Destroy(&a->m_bitmap_filename); ON_3dmWallpaperImage_New(a); }
    public static bool ON_3dmWallpaperImage_Write(ON_3dmWallpaperImage* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmWallpaperImage>(a, b);
    public static bool ON_3dmWallpaperImage_Read(ON_3dmWallpaperImage* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmWallpaperImage>(a, b);
    public static ON_3dmViewPosition* ON_3dmViewPosition_New(ON_3dmViewPosition* a) { ON_3dmViewPosition_Default(a); return a; }
    public static ON_3dmViewPosition* ON_3dmViewPosition_New(ON_3dmViewPosition* a, ON_3dmViewPosition* b) { *a = *b; return a; }
    public static void ON_3dmViewPosition_Dtor_Delete(ON_3dmViewPosition* a) { }
    public static void ON_3dmViewPosition_Default(ON_3dmViewPosition* a) { *a = default; a->m_wnd_right = a->m_wnd_bottom = 1; }
    public static bool ON_3dmViewPosition_Write(ON_3dmViewPosition* a, ON_BinaryArchive* b) => Archive.W(b, a, 40);
    public static bool ON_3dmViewPosition_Read(ON_3dmViewPosition* a, ON_BinaryArchive* b) => Archive.R(b, a, 40);
    public static ON_3dmConstructionPlane* ON_3dmConstructionPlane_C__ctor(ON_3dmConstructionPlane* a) { *a = default; ON_3dmConstructionPlane_Default(a); return a; }
    public static ON_3dmConstructionPlane* ON_3dmConstructionPlane__ON_3dmConstructionPlane(ON_3dmConstructionPlane* a, ON_3dmConstructionPlane* b) { *a = default; ON_3dmConstructionPlane_set_this(a, b); return a; }
    public static void ON_3dmConstructionPlane_C__static_On3dmConstructionPlane_DeConstruction(ON_3dmConstructionPlane* a) => WString.Destroy(&a->m_name);
    public static void ON_3dmConstructionPlane_Default(ON_3dmConstructionPlane* a)
    {
        WString.Destroy(&a->m_name); *a = default; View.WorldXY(&a->m_plane);
        a->m_grid_spacing = a->m_snap_spacing = 1; a->m_grid_line_count = 70; a->m_grid_thick_frequency = 5; a->m_bDepthBuffer = true;
    }
    public static bool ON_3dmConstructionPlane_Write(ON_3dmConstructionPlane* a, ON_BinaryArchive* b) => Archive.Write<ON_3dmConstructionPlane>(a, b);
    public static bool ON_3dmConstructionPlane_Read(ON_3dmConstructionPlane* a, ON_BinaryArchive* b) => Archive.Read<ON_3dmConstructionPlane>(a, b);
    public static void ON_3dmConstructionPlane_Dump(ON_3dmConstructionPlane* a, ON_TextLog* b)
    {
        TextLog.Print(b, $"construction plane \"{WString.Get(&a->m_name)}\": origin = "); TextLog.PrintPoint(b, (double*)&a->m_plane.origin, 3);
        TextLog.Print(b, $"\ngrid spacing = {TextLog.G(a->m_grid_spacing)}, snap spacing = {TextLog.G(a->m_snap_spacing)}, line count = {a->m_grid_line_count}, thick frequency = {a->m_grid_thick_frequency}\n");
    }
    public static void ON_3dmView_set_m_view(ON_3dmView* a, ON_3dmView* b) => Archive.Copy<ON_3dmView>(a, b);
    public static ON_DetailView* ON_DetailView_Duplicate(ON_DetailView* a) => (ON_DetailView*)ONClass.Duplicate(a);
}

internal static unsafe class View
{
    internal static bool Frame(ON_Viewport* a)
    {
        VG.V d = VG.R(&a->m_CamDir), u = VG.R(&a->m_CamUp), z = -d.U, y = u - (u * z) * z;
        a->m_bValidCamera = VG.Ok(VG.R(&a->m_CamLoc)) && d.L > 0 && y.L > VG.ZeroTol * u.L;
        if (a->m_bValidCamera) { y = y.U; VG.R(&a->m_CamZ) = z; VG.R(&a->m_CamY) = y; VG.R(&a->m_CamX) = y ^ z; }
        return true;
    }
    internal static VG.V ToCam(ON_Viewport* a, VG.V p) { VG.V d = p - VG.R(&a->m_CamLoc); return new VG.V(d * VG.R(&a->m_CamX), d * VG.R(&a->m_CamY), d * VG.R(&a->m_CamZ)); }
    internal static VG.V FromCam(ON_Viewport* a, VG.V c) => VG.R(&a->m_CamLoc) + c.x * VG.R(&a->m_CamX) + c.y * VG.R(&a->m_CamY) + c.z * VG.R(&a->m_CamZ);
    internal static void WorldXY(ON_Plane* p) => VG.PFrame(p, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0));
    /// <summary>Frustum corner in camera coordinates: i = left/right, j = bottom/top, far.</summary>
    internal static VG.V Corner(ON_Viewport* a, int i, int j, bool far)
    {
        double z = far ? a->m_frus_far : a->m_frus_near, s = a->m_projection == 2 ? z / a->m_frus_near : 1;
        return new VG.V(s * (i == 0 ? a->m_frus_left : a->m_frus_right), s * (j == 0 ? a->m_frus_bottom : a->m_frus_top), -z);
    }
    internal static bool Rect(ON_Viewport* a, bool far, ON_3dPoint* lb, ON_3dPoint* rb, ON_3dPoint* lt, ON_3dPoint* rt)
    {
        VG.R(lb) = FromCam(a, Corner(a, 0, 0, far)); VG.R(rb) = FromCam(a, Corner(a, 1, 0, far)); VG.R(lt) = FromCam(a, Corner(a, 0, 1, far)); VG.R(rt) = FromCam(a, Corner(a, 1, 1, far));
        return a->m_bValidCamera && a->m_bValidFrustum;
    }
    /// <summary>Frustum side plane (0 left, 1 right, 2 bottom, 3 top, 4 near, 5 far), normal pointing into the frustum.</summary>
    internal static bool Side(ON_Viewport* a, ON_Plane* p, int s)
    {
        if (!a->m_bValidCamera || !a->m_bValidFrustum) return false;
        if (s >= 4) return VG.PFrame(p, FromCam(a, new VG.V(0, 0, s == 4 ? -a->m_frus_near : -a->m_frus_far)), (s == 4 ? -1 : 1) * VG.R(&a->m_CamX), VG.R(&a->m_CamY));
        int i = s < 2 ? s : 0, j = s < 2 ? 0 : s - 2;
        VG.V o = FromCam(a, Corner(a, s < 2 ? i : 0, s < 2 ? 0 : j, false)), x = FromCam(a, Corner(a, s < 2 ? i : 0, s < 2 ? 0 : j, true)) - o;
        VG.V y = s < 2 ? FromCam(a, Corner(a, i, 1, false)) - o : FromCam(a, Corner(a, 1, j, false)) - o, c = FromCam(a, new VG.V(0, 0, -(a->m_frus_near + a->m_frus_far) / 2));
        if ((x ^ y) * (c - o) < 0) y = -y;
        return VG.PFrame(p, o, x, y);
    }
    /// <summary>World (0), camera (1), clip (2) and screen (3) coordinates.</summary>
    internal static bool Xform(ON_Viewport* a, int src, int dst, double* m)
    {
        if (src < 0 || src > 3 || dst < 0 || dst > 3 || !a->m_bValidCamera || !a->m_bValidFrustum || (src == 3 || dst == 3) && !a->m_bValidPort) return false;
        double* s = stackalloc double[16];
        VG.Id(m);
        for (int k = Math.Min(src, dst); k < Math.Max(src, dst); k++) { Step(a, k, s); VG.Mul(s, m, m); }
        return src <= dst || VG.Inv(m, 4, 0);
    }
    static void Step(ON_Viewport* a, int k, double* m)
    {
        VG.Id(m);
        if (k == 0) { VG.V o = VG.R(&a->m_CamLoc); VG.Frame(m, o, VG.R(&a->m_CamX), VG.R(&a->m_CamY), VG.R(&a->m_CamZ)); VG.Inv(m, 4, 0); return; }
        double l = a->m_frus_left, r = a->m_frus_right, b = a->m_frus_bottom, t = a->m_frus_top, n = a->m_frus_near, f = a->m_frus_far;
        if (k == 1 && a->m_projection == 2)
        {
            m[0] = 2 * n / (r - l); m[2] = (r + l) / (r - l); m[5] = 2 * n / (t - b); m[6] = (t + b) / (t - b);
            m[10] = (f + n) / (f - n); m[11] = 2 * f * n / (f - n); m[14] = -1; m[15] = 0;
        }
        else if (k == 1) { m[0] = 2 / (r - l); m[3] = -(r + l) / (r - l); m[5] = 2 / (t - b); m[7] = -(t + b) / (t - b); m[10] = 2 / (f - n); m[11] = (f + n) / (f - n); }
        else { m[0] = (a->m_port_right - a->m_port_left) / 2.0; m[3] = (a->m_port_right + a->m_port_left) / 2.0; m[5] = (a->m_port_top - a->m_port_bottom) / 2.0; m[7] = (a->m_port_top + a->m_port_bottom) / 2.0; m[10] = (a->m_port_near - a->m_port_far) / 2.0; m[11] = (a->m_port_far + a->m_port_near) / 2.0; }
        if (k == 1) VG.Mul(a->m_clip_mods.m_xform, m, m);
    }
    /// <summary>Clip flags of a homogeneous point: bits 0..5 outside the view cube, bit 6 + i clipped by plane i.</summary>
    internal static uint Flags(ON_ClippingRegion* a, VG.V p, double w)
    {
        double* h = stackalloc double[] { p.x, p.y, p.z, w }; double* c = stackalloc double[4]; uint f = 0;
        VG.X4(a->m_xform.m_xform, h, c);
        for (int i = 0; i < 3; i++) { if (c[i] < -c[3]) f |= 1u << 2 * i; if (c[i] > c[3]) f |= 2u << 2 * i; }
        var E = (ON_PlaneEquation*)((byte*)a + 136);
        for (int i = 0; i < a->m_clip_plane_count && i < 16; i++) if (E[i].x * p.x + E[i].y * p.y + E[i].z * p.z + E[i].d * w < 0) f |= 0x40u << i;
        return f;
    }
    /// <summary>0 all points clipped, 1 some, 2 none (openNURBS convention), counting only the flag bits in mask.</summary>
    internal static int Points(ON_ClippingRegion* a, int n, void* pts, int es, int dim, int mask)
    {
        uint and = ~0u, or = 0;
        for (int i = 0; i < n; i++)
        {
            byte* q = (byte*)pts + i * es;
            uint f = dim == -3 ? Flags(a, new VG.V(((float*)q)[0], ((float*)q)[1], ((float*)q)[2]), 1) : Flags(a, VG.R(q), dim == 4 ? ((double*)q)[3] : 1);
            and &= f & (uint)mask; or |= f & (uint)mask;
        }
        return n <= 0 || and != 0 ? 0 : or != 0 ? 1 : 2;
    }
    internal static int Box(ON_ClippingRegion* a, ON_BoundingBox* b, int mask)
    {
        ON_3dPoint* c = stackalloc ON_3dPoint[8];
        for (int i = 0; i < 8; i++) VG.R(c + i) = VG.Corner(b, i & 1, i >> 1 & 1, i >> 2);
        return Points(a, 8, c, 24, 3, mask);
    }
}
