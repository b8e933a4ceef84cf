// Part of the replacement of the native openNURBS layer: points, vectors, intervals, transforms, planes and simple shapes.
using System;
using System.Runtime.InteropServices;

static unsafe partial class OnNative
{
    public static void ON_BoundingBox_Destroy(ON_BoundingBox* a) => VG.BoxEmpty(a);
    public static ON_BoundingBox* ON_BoundingBox_New_ConstructBoundingBox(ON_BoundingBox* a) { VG.BoxEmpty(a); return a; }
    public static ON_BoundingBox* ON_BoundingBox_New_ConstructBoundingBox(ON_BoundingBox* a, ON_3dPoint* b, ON_3dPoint* c) { a->m_min = *b; a->m_max = *c; return a; }
    public static void ON_BoundingBox_DestructBoundingBox(ON_BoundingBox* a) { }
    public static int ON_BoundingBox_IsVisible(ON_BoundingBox* a, ON_Xform* b) { int all = 0, inside = 0; int* out_ = stackalloc int[6]; for (int i = 0; i < 8; i++) { var c = VG.Corner(a, i & 1, (i >> 1) & 1, i >> 2); double* p = stackalloc double[] { c.x, c.y, c.z, 1 }; VG.X4(b->m_xform, p, p); int f = 0; for (int k = 0; k < 3; k++) { if (p[k] < -p[3]) { out_[2 * k]++; f++; } if (p[k] > p[3]) { out_[2 * k + 1]++; f++; } } if (f == 0) inside++; all++; } for (int k = 0; k < 6; k++) if (out_[k] == 8) return 0; return inside == 8 ? 2 : 1; }
    public static bool ON_BoundingBox_GetCorners(ON_BoundingBox* a, ON_3dPointArray* b) { NativeArray.Empty(b); if (!ON_BoundingBox_IsValid(a)) return false; for (int i = 0; i < 8; i++) { var c = VG.Corner(a, i >> 2, (i >> 1) & 1, i & 1); NativeArray.Append(b, 24, &c); } return true; }
    public static bool ON_BoundingBox_IsValid(ON_BoundingBox* a) => a->m_min.x <= a->m_max.x && a->m_min.y <= a->m_max.y && a->m_min.z <= a->m_max.z && VG.Ok(VG.R(&a->m_min)) && VG.Ok(VG.R(&a->m_max));
    public static int ON_BoundingBox_IsDegenerate(ON_BoundingBox* a, double b) { if (!ON_BoundingBox_IsValid(a)) return 4; if (b < 0) b = ON_BoundingBox_Tolerance(a); int n = 0; for (int i = 0; i < 3; i++) if (VG.R(&a->m_max)[i] - VG.R(&a->m_min)[i] <= b) n++; return n; }
    public static bool ON_BoundingBox_Transform(ON_BoundingBox* a, ON_Xform* b) { if (!ON_BoundingBox_IsValid(a)) return false; var s = *a; for (int i = 0; i < 8; i++) VG.Box(a, VG.XP(b->m_xform, VG.Corner(&s, i & 1, (i >> 1) & 1, i >> 2)), i > 0); return ON_BoundingBox_IsValid(a); }
    public static double ON_BoundingBox_Tolerance(ON_BoundingBox* a) { if (!ON_BoundingBox_IsValid(a)) return 0; double m = 0; for (int i = 0; i < 3; i++) m = Math.Max(m, Math.Max(Math.Abs(VG.R(&a->m_min)[i]), Math.Abs(VG.R(&a->m_max)[i]))); return m * VG.Sqrt_Eps; }
    public static bool ON_BoundingBox_Set(ON_BoundingBox* a, NativeOn2dPointArray* b, int c) { bool g = c != 0 && ON_BoundingBox_IsValid(a); for (int i = 0; i < b->m_count; i++) { VG.Box(a, new VG.V(b->m_a[i].x, b->m_a[i].y, 0), g); g = true; } return ON_BoundingBox_IsValid(a); }
    public static bool ON_BoundingBox_Set(ON_BoundingBox* a, NativeArrayOn3dPoint* b, int c) { bool g = c != 0 && ON_BoundingBox_IsValid(a); for (int i = 0; i < b->m_count; i++) { VG.Box(a, VG.R(&b->m_a[i]), g); g = true; } return ON_BoundingBox_IsValid(a); }
    public static bool ON_BoundingBox_Set(ON_BoundingBox* a, NativeOn4dPointArray* b, int c) { bool g = c != 0 && ON_BoundingBox_IsValid(a); for (int i = 0; i < b->m_count; i++) { var h = b->m_a[i]; double w = h.w != 0 ? 1 / h.w : 1; VG.Box(a, new VG.V(w * h.x, w * h.y, w * h.z), g); g = true; } return ON_BoundingBox_IsValid(a); }
    public static bool ON_BoundingBox_Set(ON_BoundingBox* a, ON_3dPoint* b, int c) { VG.Box(a, VG.R(b), c != 0 && ON_BoundingBox_IsValid(a)); return true; }
    public static bool ON_BoundingBox_IsPointIn(ON_BoundingBox* a, ON_3dPoint* b, int c) { for (int i = 0; i < 3; i++) { double p = VG.R(b)[i], lo = VG.R(&a->m_min)[i], hi = VG.R(&a->m_max)[i]; if (c != 0 ? !(lo < p && p < hi) : !(lo <= p && p <= hi)) return false; } return true; }
    public static double ON_BoundingBox_MinimumDistanceTo(ON_BoundingBox* a, ON_PlaneEquation* b) { double lo = ON_PlaneEquation_MinimumValueAt(b, a), hi = ON_PlaneEquation_MaximumValueAt(b, a), l = Math.Sqrt(b->x * b->x + b->y * b->y + b->z * b->z); return lo <= 0 && hi >= 0 ? 0 : Math.Min(Math.Abs(lo), Math.Abs(hi)) / l; }
    public static double ON_BoundingBox_MinimumDistanceTo(ON_BoundingBox* a, ON_Plane* b) => ON_BoundingBox_MinimumDistanceTo(a, &b->plane_equation);
    public static double ON_BoundingBox_MinimumDistanceTo(ON_BoundingBox* a, ON_Line* b) => VG.Min01(t => { var p = VG.LineAt(b, t); return ON_BoundingBox_MinimumDistanceTo(a, (ON_3dPoint*)&p); }, out _);
    public static double ON_BoundingBox_MinimumDistanceTo(ON_BoundingBox* a, ON_BoundingBox* b) { VG.V d = default; for (int i = 0; i < 3; i++) d[i] = Math.Max(0, Math.Max(VG.R(&a->m_min)[i] - VG.R(&b->m_max)[i], VG.R(&b->m_min)[i] - VG.R(&a->m_max)[i])); return d.L; }
    public static double ON_BoundingBox_MinimumDistanceTo(ON_BoundingBox* a, ON_3dPoint* b) => (VG.Clamp(a, VG.R(b)) - VG.R(b)).L;
    public static double ON_BoundingBox_MaximumDistanceTo(ON_BoundingBox* a, ON_PlaneEquation* b) { double l = Math.Sqrt(b->x * b->x + b->y * b->y + b->z * b->z); return Math.Max(Math.Abs(ON_PlaneEquation_MinimumValueAt(b, a)), Math.Abs(ON_PlaneEquation_MaximumValueAt(b, a))) / l; }
    public static double ON_BoundingBox_MaximumDistanceTo(ON_BoundingBox* a, ON_Plane* b) => ON_BoundingBox_MaximumDistanceTo(a, &b->plane_equation);
    public static double ON_BoundingBox_MaximumDistanceTo(ON_BoundingBox* a, ON_Line* b) => Math.Max(ON_BoundingBox_MaximumDistanceTo(a, &b->from), ON_BoundingBox_MaximumDistanceTo(a, &b->to));
    public static double ON_BoundingBox_MaximumDistanceTo(ON_BoundingBox* a, ON_BoundingBox* b) { VG.V d = default; for (int i = 0; i < 3; i++) d[i] = Math.Max(Math.Abs(VG.R(&a->m_max)[i] - VG.R(&b->m_min)[i]), Math.Abs(VG.R(&b->m_max)[i] - VG.R(&a->m_min)[i])); return d.L; }
    public static double ON_BoundingBox_MaximumDistanceTo(ON_BoundingBox* a, ON_3dPoint* b) { VG.V p = VG.R(b), d = default; for (int i = 0; i < 3; i++) d[i] = Math.Max(Math.Abs(p[i] - VG.R(&a->m_min)[i]), Math.Abs(p[i] - VG.R(&a->m_max)[i])); return d.L; }
    public static bool ON_BoundingBox_IsFartherThan(ON_BoundingBox* a, double b, ON_BoundingBox* c) => ON_BoundingBox_MinimumDistanceTo(a, c) > b;
    public static bool ON_BoundingBox_IsFartherThan(ON_BoundingBox* a, double b, ON_PlaneEquation* c) => ON_BoundingBox_MinimumDistanceTo(a, c) > b;
    public static bool ON_BoundingBox_IsFartherThan(ON_BoundingBox* a, double b, ON_Plane* c) => ON_BoundingBox_MinimumDistanceTo(a, c) > b;
    public static bool ON_BoundingBox_IsFartherThan(ON_BoundingBox* a, double b, ON_Line* c) => ON_BoundingBox_MinimumDistanceTo(a, c) > b;
    public static bool ON_BoundingBox_IsFartherThan(ON_BoundingBox* a, double b, ON_3dPoint* c) => ON_BoundingBox_MinimumDistanceTo(a, c) > b;
    public static bool ON_BoundingBox_GetClosestPoint(ON_BoundingBox* a, ON_BoundingBox* b, ON_3dPoint* c, ON_3dPoint* d) { if (!ON_BoundingBox_IsValid(a) || !ON_BoundingBox_IsValid(b)) return false; for (int i = 0; i < 3; i++) { double a0 = VG.R(&a->m_min)[i], a1 = VG.R(&a->m_max)[i], b0 = VG.R(&b->m_min)[i], b1 = VG.R(&b->m_max)[i]; double p = a1 < b0 ? a1 : b1 < a0 ? a0 : 0.5 * (Math.Max(a0, b0) + Math.Min(a1, b1)), q = a1 < b0 ? b0 : b1 < a0 ? b1 : p; VG.R(c)[i] = p; VG.R(d)[i] = q; } return true; }
    public static int ON_BoundingBox_GetClosestPoint(ON_BoundingBox* a, ON_Line* b, ON_3dPoint* c, ref double d, ref double e) { if (!ON_BoundingBox_IsValid(a)) return 0; double dmin = VG.Min01(t => { var p = VG.LineAt(b, t); return ON_BoundingBox_MinimumDistanceTo(a, (ON_3dPoint*)&p); }, out double t0); d = e = t0; if (dmin == 0 && VG.Slab(a, VG.R(&b->from), VG.R(&b->to) - VG.R(&b->from), 0, out double s0, out double s1)) { d = Math.Max(0, s0); e = Math.Min(1, s1); } VG.R(c) = VG.Clamp(a, VG.LineAt(b, d)); return d < e ? 2 : 1; }
    public static bool ON_BoundingBox_GetFarPoint(ON_BoundingBox* a, ON_BoundingBox* b, ON_3dPoint* c, ON_3dPoint* d) { if (!ON_BoundingBox_IsValid(a) || !ON_BoundingBox_IsValid(b)) return false; for (int i = 0; i < 3; i++) { double a0 = VG.R(&a->m_min)[i], a1 = VG.R(&a->m_max)[i], b0 = VG.R(&b->m_min)[i], b1 = VG.R(&b->m_max)[i]; bool hi = Math.Abs(a1 - b0) >= Math.Abs(b1 - a0); VG.R(c)[i] = hi ? a1 : a0; VG.R(d)[i] = hi ? b0 : b1; } return true; }
    public static bool ON_BoundingBox_Intersection(ON_BoundingBox* a, ON_BoundingBox* b) { var t = *a; return ON_BoundingBox_Intersection(a, &t, b); }
    public static bool ON_BoundingBox_Intersection(ON_BoundingBox* a, ON_BoundingBox* b, ON_BoundingBox* c) { if (!ON_BoundingBox_IsValid(b) || !ON_BoundingBox_IsValid(c)) { VG.BoxEmpty(a); return false; } for (int i = 0; i < 3; i++) { VG.R(&a->m_min)[i] = Math.Max(VG.R(&b->m_min)[i], VG.R(&c->m_min)[i]); VG.R(&a->m_max)[i] = Math.Min(VG.R(&b->m_max)[i], VG.R(&c->m_max)[i]); } if (ON_BoundingBox_IsValid(a)) return true; VG.BoxEmpty(a); return false; }
    public static bool ON_BoundingBox_Intersection(ON_BoundingBox* a, ON_Line* b, int c, int d) => VG.Slab(a, VG.R(&b->from), VG.R(&b->to) - VG.R(&b->from), 0, out _, out _);
    public static bool ON_BoundingBox_Intersection(ON_BoundingBox* a, ON_Line* b, ref double c) => VG.Slab(a, VG.R(&b->from), VG.R(&b->to) - VG.R(&b->from), 0, out c, out _);
    public static bool ON_BoundingBox_Intersection(ON_BoundingBox* a, ON_Line* b, ref double c, ref double d) => VG.Slab(a, VG.R(&b->from), VG.R(&b->to) - VG.R(&b->from), 0, out c, out d);
    public static bool ON_BoundingBox_Includes(ON_BoundingBox* a, ON_BoundingBox* b, bool c) { if (!ON_BoundingBox_IsValid(a) || !ON_BoundingBox_IsValid(b)) return false; for (int i = 0; i < 3; i++) if (VG.R(&b->m_min)[i] < VG.R(&a->m_min)[i] || VG.R(&b->m_max)[i] > VG.R(&a->m_max)[i]) return false; return !c || VG.Cmp((double*)a, (double*)b, 6) != 0; }
    public static double ON_BoundingBox_Volume(ON_BoundingBox* a) => ON_BoundingBox_IsValid(a) ? (a->m_max.x - a->m_min.x) * (a->m_max.y - a->m_min.y) * (a->m_max.z - a->m_min.z) : 0;
    public static double ON_BoundingBox_Area(ON_BoundingBox* a) { if (!ON_BoundingBox_IsValid(a)) return 0; double x = a->m_max.x - a->m_min.x, y = a->m_max.y - a->m_min.y, z = a->m_max.z - a->m_min.z; return 2 * (x * y + y * z + z * x); }
    public static bool ON_BoundingBox_Union(ON_BoundingBox* a, ON_BoundingBox* b) { var t = *a; return ON_BoundingBox_Union(a, &t, b); }
    public static bool ON_BoundingBox_Union(ON_BoundingBox* a, ON_BoundingBox* b, ON_BoundingBox* c) { bool vb = ON_BoundingBox_IsValid(b), vc = ON_BoundingBox_IsValid(c); var s = *b; if (!vb) s = *c; else if (vc) { VG.Box(&s, VG.R(&c->m_min), true); VG.Box(&s, VG.R(&c->m_max), true); } *a = s; if (!vb && !vc) VG.BoxEmpty(a); return ON_BoundingBox_IsValid(a); }
    public static bool ON_BoundingBox_IsDisjoint(ON_BoundingBox* a, ON_BoundingBox* b) { for (int i = 0; i < 3; i++) if (VG.R(&a->m_min)[i] > VG.R(&b->m_max)[i] || VG.R(&b->m_min)[i] > VG.R(&a->m_max)[i]) return true; return !ON_BoundingBox_IsValid(a) || !ON_BoundingBox_IsValid(b); }
    public static bool ON_BoundingBox_SwapCoordinates(ON_BoundingBox* a, int b, int c) { if (b < 0 || b > 2 || c < 0 || c > 2) return false; foreach (var p in new VG.V*[] { (VG.V*)&a->m_min, (VG.V*)&a->m_max }) { double t = (*p)[b]; (*p)[b] = (*p)[c]; (*p)[c] = t; } return true; }
    public static void ON_BoundingBox_Min(ON_BoundingBox* a, ON_3dPoint* b) => *b = a->m_min;
    public static void ON_BoundingBox_Max(ON_BoundingBox* a, ON_3dPoint* b) => *b = a->m_max;
    public static void ON_BoundingBox_Diagonal(ON_BoundingBox* a, ON_3dVector* b) => VG.R(b) = VG.R(&a->m_max) - VG.R(&a->m_min);
    public static void ON_BoundingBox_Center(ON_BoundingBox* a, ON_3dPoint* b) => VG.R(b) = 0.5 * (VG.R(&a->m_max) + VG.R(&a->m_min));
    public static void ON_BoundingBox_Corner(ON_BoundingBox* a, int b, int c, int d, ON_3dPoint* e) => VG.R(e) = VG.Corner(a, b, c, d);
    public static void ON_BoundingBox_ClosestPoint(ON_BoundingBox* a, ON_3dPoint* b, ON_3dPoint* c) => VG.R(c) = VG.Clamp(a, VG.R(b));
    public static void ON_BoundingBox_FarPoint(ON_BoundingBox* a, ON_3dPoint* b, ON_3dPoint* c) { VG.V p = VG.R(b); for (int i = 0; i < 3; i++) VG.R(c)[i] = Math.Abs(p[i] - VG.R(&a->m_min)[i]) > Math.Abs(p[i] - VG.R(&a->m_max)[i]) ? VG.R(&a->m_min)[i] : VG.R(&a->m_max)[i]; }
    public static ON_Box* ON_Box_New(ON_Box* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); for (int i = 0; i < 3; i++) ON_Interval_Destroy(&a->dx + i); return a; }
    public static ON_Box* ON_Box_New(ON_Box* a, ON_BoundingBox* b) { ON_Box_Create(a, b); return a; }
    public static void ON_Box_Dtor(ON_Box* a) { }
    public static bool ON_Box_IsValid(ON_Box* a) => ON_Interval_IsIncreasing(&a->dx) && ON_Interval_IsIncreasing(&a->dy) && ON_Interval_IsIncreasing(&a->dz) && VG.PValid(&a->plane);
    public static bool ON_Box_Create(ON_Box* a, ON_BoundingBox* b) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); for (int i = 0; i < 3; i++) ON_Interval_Set(&a->dx + i, VG.R(&b->m_min)[i], VG.R(&b->m_max)[i]); return ON_BoundingBox_IsValid(b); }
    public static void ON_Box_Destroy(ON_Box* a) { for (int i = 0; i < 3; i++) ON_Interval_Destroy(&a->dx + i); }
    public static bool ON_Box_GetCorners(ON_Box* a, NativeArrayOn3dPoint* b) { NativeArray.Empty(b); if (!ON_Box_IsValid(a)) return false; for (int i = 0; i < 8; i++) { var p = VG.PAt(&a->plane, a->dx.m_t[i >> 2], a->dy.m_t[(i >> 1) & 1], a->dz.m_t[i & 1]); NativeArray.Append(b, 24, &p); } return true; }
    public static bool ON_Box_Rotate(ON_Box* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.PAt(&a->plane, ON_Interval_Mid(&a->dx), ON_Interval_Mid(&a->dy), ON_Interval_Mid(&a->dz))); return ON_Box_Transform(a, &x); }
    public static bool ON_Box_Rotate(ON_Box* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Box_Transform(a, &x); }
    public static bool ON_Box_Rotate(ON_Box* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.PAt(&a->plane, ON_Interval_Mid(&a->dx), ON_Interval_Mid(&a->dy), ON_Interval_Mid(&a->dz))); return ON_Box_Transform(a, &x); }
    public static bool ON_Box_Rotate(ON_Box* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Box_Transform(a, &x); }
    public static bool ON_Box_Translate(ON_Box* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Box_Transform(a, &x); }
    public static bool ON_Box_Transform(ON_Box* a, ON_Xform* b) => VG.PXformScaled(&a->plane, b->m_xform, (double*)&a->dx, 6);
    public static int ON_Box_IsDegenerate(ON_Box* a, double b) { if (!ON_Box_IsValid(a)) return 4; if (b < 0) b = VG.Sqrt_Eps * Math.Max(ON_Interval_Length(&a->dx), Math.Max(ON_Interval_Length(&a->dy), ON_Interval_Length(&a->dz))); int n = 0; for (int i = 0; i < 3; i++) if (ON_Interval_Length(&a->dx + i) <= b) n++; return n; }
    public static double ON_Box_Volume(ON_Box* a) => ON_Box_IsValid(a) ? ON_Interval_Length(&a->dx) * ON_Interval_Length(&a->dy) * ON_Interval_Length(&a->dz) : 0;
    public static double ON_Box_Area(ON_Box* a) { if (!ON_Box_IsValid(a)) return 0; double x = ON_Interval_Length(&a->dx), y = ON_Interval_Length(&a->dy), z = ON_Interval_Length(&a->dz); return 2 * (x * y + y * z + z * x); }
    public static void ON_Box_Center(ON_Box* a, ON_3dPoint* b) => VG.R(b) = VG.PAt(&a->plane, ON_Interval_Mid(&a->dx), ON_Interval_Mid(&a->dy), ON_Interval_Mid(&a->dz));
    public static void ON_Box_BoundingBox(ON_Box* a, ON_BoundingBox* b) { VG.BoxEmpty(b); if (!ON_Box_IsValid(a)) return; for (int i = 0; i < 8; i++) VG.Box(b, VG.PAt(&a->plane, a->dx.m_t[i & 1], a->dy.m_t[(i >> 1) & 1], a->dz.m_t[i >> 2]), i > 0); }
    public static void ON_Box_PointAt(ON_Box* a, double b, double c, double d, ON_3dPoint* e) => VG.R(e) = VG.PAt(&a->plane, b, c, d);
    public static void ON_Box_ClosestPointTo(ON_Box* a, ON_3dPoint* b, ON_3dPoint* c) { double r = 0, s = 0, t = 0; ON_Box_ClosestPointTo(a, b, ref r, ref s, ref t); VG.R(c) = VG.PAt(&a->plane, r, s, t); }
    public static bool ON_Box_ClosestPointTo(ON_Box* a, ON_3dPoint* b, ref double c, ref double d, ref double e) { VG.V v = VG.R(b) - VG.R(&a->plane.origin); c = Math.Max(ON_Interval_Min(&a->dx), Math.Min(ON_Interval_Max(&a->dx), v * VG.R(&a->plane.xaxis))); d = Math.Max(ON_Interval_Min(&a->dy), Math.Min(ON_Interval_Max(&a->dy), v * VG.R(&a->plane.yaxis))); e = Math.Max(ON_Interval_Min(&a->dz), Math.Min(ON_Interval_Max(&a->dz), v * VG.R(&a->plane.zaxis))); return ON_Box_IsValid(a); }
    public static ON_3dRay* ON_3dRay_New(ON_3dRay* a) { *a = default; return a; }
    public static void ON_3dRay_Dtor(ON_3dRay* a) { }
    public static ON_Line* ON_Line_New(ON_Line* a) { *a = default; return a; }
    public static ON_Line* ON_Line_New(ON_Line* a, ON_3dPoint* b, ON_3dPoint* c) { a->from = *b; a->to = *c; return a; }
    public static void ON_Line_Destroy(ON_Line* a) { }
    public static bool ON_Line_IsValid(ON_Line* a) => VG.Ok(VG.R(&a->from)) && VG.Ok(VG.R(&a->to)) && (VG.R(&a->to) - VG.R(&a->from)).L > 0;
    public static bool ON_Line_Create(ON_Line* a, ON_3dPoint* b, ON_3dPoint* c) { a->from = *b; a->to = *c; return ON_Line_IsValid(a); }
    public static bool ON_Line_GetBoundingBox(ON_Line* a, ON_BoundingBox* b, int c) { VG.Box(b, VG.R(&a->from), c != 0); VG.Box(b, VG.R(&a->to), true); return true; }
    public static bool ON_Line_GetTightBoundingBox(ON_Line* a, ON_BoundingBox* b, int c, ON_Xform* d) { var l = *a; if (d != null) ON_Line_Transform(&l, d); return ON_Line_GetBoundingBox(&l, b, c); }
    /// <summary>
    /// The tolerance c is never read, and the x axis always runs along the line with the y axis
    /// from VG.PerpTo. openNURBS's ON_Line::InPlane uses the tolerance to choose world-aligned axes
    /// when the direction lies in a world coordinate plane, so the two can return different planes
    /// for the same line. A line that fails ON_Line_IsValid, such as one of zero length, returns
    /// false here before the plane is written.
    /// </summary>
    public static bool ON_Line_InPlane(ON_Line* a, ON_Plane* b, double c) { VG.V d = VG.R(&a->to) - VG.R(&a->from); VG.PerpTo(d, out VG.V y); return ON_Line_IsValid(a) && VG.PFrame(b, VG.R(&a->from), d, y); }
    public static double ON_Line_Length(ON_Line* a) => (VG.R(&a->to) - VG.R(&a->from)).L;
    public static double ON_Line_DistanceTo(ON_Line* a, ON_3dPoint b) => (VG.LineAt(a, VG.LineT(a, VG.R(&b))) - VG.R(&b)).L;
    public static double ON_Line_MinimumDistanceTo(ON_Line* a, ON_Line* b) => VG.Min01(t => { var p = VG.LineAt(b, t); return ON_Line_MinimumDistanceTo(a, (ON_3dPoint*)&p); }, out _);
    public static double ON_Line_MinimumDistanceTo(ON_Line* a, ON_3dPoint* b) => (VG.LineAt(a, Math.Max(0, Math.Min(1, VG.LineT(a, VG.R(b))))) - VG.R(b)).L;
    public static double ON_Line_MaximumDistanceTo(ON_Line* a, ON_Line* b) => Math.Max(ON_Line_MaximumDistanceTo(a, &b->from), ON_Line_MaximumDistanceTo(a, &b->to));
    public static double ON_Line_MaximumDistanceTo(ON_Line* a, ON_3dPoint* b) => Math.Max((VG.R(&a->from) - VG.R(b)).L, (VG.R(&a->to) - VG.R(b)).L);
    public static bool ON_Line_IsFartherThan(ON_Line* a, double b, ON_Line* c) => ON_Line_MinimumDistanceTo(a, c) > b;
    public static bool ON_Line_IsFartherThan(ON_Line* a, double b, ON_3dPoint* c) => ON_Line_MinimumDistanceTo(a, c) > b;
    public static void ON_Line_Reverse(ON_Line* a) { var t = a->from; a->from = a->to; a->to = t; }
    public static bool ON_Line_Transform(ON_Line* a, ON_Xform* b) { VG.R(&a->from) = VG.XP(b->m_xform, VG.R(&a->from)); VG.R(&a->to) = VG.XP(b->m_xform, VG.R(&a->to)); return true; }
    public static bool ON_Line_Rotate(ON_Line* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Line_Transform(a, &x); }
    public static bool ON_Line_Rotate(ON_Line* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Line_Transform(a, &x); }
    public static bool ON_Line_Translate(ON_Line* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Line_Transform(a, &x); }
    public static int ON_Line_IntersectSurface(ON_Line* a, ON_Surface* b, NativeIntersectionEvent* c, double d, double e, ON_Interval* f, ON_Interval* g, ON_Interval* h) => VG.LineSurface(a, b, c, d, f, g, h);
    public static void ON_Line_BoundingBox(ON_Line* a, ON_BoundingBox* b) => ON_Line_GetBoundingBox(a, b, 0);
    public static void ON_Line_Direction(ON_Line* a, ON_3dVector* b) => VG.R(b) = VG.R(&a->to) - VG.R(&a->from);
    public static void ON_Line_Tangent(ON_Line* a, ON_3dVector* b) => VG.R(b) = (VG.R(&a->to) - VG.R(&a->from)).U;
    public static void ON_Line_PointAt(ON_Line* a, double b, ON_3dPoint* c) => VG.R(c) = VG.LineAt(a, b);
    public static void ON_Line_ClosestPointTo(ON_Line* a, ON_3dPoint* b, ON_3dPoint* c) => VG.R(c) = VG.LineAt(a, VG.LineT(a, VG.R(b)));
    public static bool ON_Line_ClosestPointTo(ON_Line* a, ON_3dPoint* b, ref double c) { c = VG.LineT(a, VG.R(b)); return (VG.R(&a->to) - VG.R(&a->from)).L > 0; }
    public static ON_4fPoint* ON_4fPoint_New_New4fVectorOf3(ON_3fVector* a) { var r = (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint)); r->x = a->x; r->y = a->y; r->z = a->z; r->w = 0; return r; }
    public static ON_4fPoint* ON_4fPoint_New_New4fVectorOf2(ON_2fVector* a) { var r = (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint)); r->x = a->x; r->y = a->y; r->z = 0; r->w = 0; return r; }
    public static ON_4fPoint* ON_4fPoint_New_New4fPointOf3(ON_3fPoint* a) { var r = (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint)); r->x = a->x; r->y = a->y; r->z = a->z; r->w = 1; return r; }
    public static ON_4fPoint* ON_4fPoint_New_New4fPointOf2(ON_2fPoint* a) { var r = (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint)); r->x = a->x; r->y = a->y; r->z = 0; r->w = 1; return r; }
    public static ON_4fPoint* ON_4fPoint_New(float a, float b, float c, float d) { var r = (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint)); r->x = a; r->y = b; r->z = c; r->w = d; return r; }
    public static ON_4fPoint* ON_4fPoint_New_New0() => (ON_4fPoint*)NativeHeap.New(sizeof(ON_4fPoint));
    public static void ON_4fPoint_Dtor_Delete(ON_4fPoint* a) => NativeHeap.Delete(a);
    public static void ON_4fPoint_op_MulAssign(ON_4fPoint* a, float b) { a->x *= b; a->y *= b; a->z *= b; a->w *= b; }
    public static void ON_4fPoint_op_DivAssign(ON_4fPoint* a, float b) { a->x /= b; a->y /= b; a->z /= b; a->w /= b; }
    public static void ON_4fPoint_op_AddAssign(ON_4fPoint* a, ON_4fPoint* b) { a->x += b->x; a->y += b->y; a->z += b->z; a->w += b->w; }
    public static void ON_4fPoint_op_SubAssign(ON_4fPoint* a, ON_4fPoint* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; a->w -= b->w; }
    public static float ON_4fPoint_MultiplyUU(ON_4fPoint* a, ON_4fPoint* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z + a->w * b->w);
    public static bool ON_4fPoint_op_Eq(ON_4fPoint* a, ON_4fPoint b) => a->x == b.x && a->y == b.y && a->z == b.z && a->w == b.w;
    public static void ON_4fPoint_Set(ON_4fPoint* a, float b, float c, float d, float e) { a->x = b; a->y = c; a->z = d; a->w = e; }
    public static int ON_4fPoint_MaximumCoordinateIndex(ON_4fPoint* a) => VG.MaxI((float*)a, 4);
    public static double ON_4fPoint_MaximumCoordinate(ON_4fPoint* a) => Math.Abs(((float*)a)[VG.MaxI((float*)a, 4)]);
    public static void ON_4fPoint_Zero(ON_4fPoint* a) => *a = default;
    public static bool ON_4fPoint_Normalize(ON_4fPoint* a) => VG.Unitize((float*)a, 4);
    public static void ON_4fPoint_Transform(ON_4fPoint* a, ON_Xform* b) { double* p = stackalloc double[] { a->x, a->y, a->z, a->w }; VG.X4(b->m_xform, p, p); a->x = (float)p[0]; a->y = (float)p[1]; a->z = (float)p[2]; a->w = (float)p[3]; }
    public static uint ON_Color_op_unsigned(ON_Color* a) => a->m_color;
    public static ON_Ellipse* ON_Ellipse_New_EllipseConstruct(ON_Ellipse* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->radius[0] = a->radius[1] = 0; return a; }
    public static ON_Ellipse* ON_Ellipse_New_EllipseConstruct(ON_Ellipse* a, ON_Circle* b) { ON_Ellipse_New_EllipseCreate(a, b); return a; }
    public static ON_Ellipse* ON_Ellipse_New_EllipseConstruct(ON_Ellipse* a, ON_Plane* b, double c, double d) { ON_Ellipse_New_EllipseCreate(a, b, c, d); return a; }
    public static void ON_Ellipse_Dtor(ON_Ellipse* a) { }
    public static bool ON_Ellipse_New_EllipseCreate(ON_Ellipse* a, ON_Circle* b) => ON_Ellipse_New_EllipseCreate(a, &b->plane, b->radius, b->radius);
    public static bool ON_Ellipse_New_EllipseCreate(ON_Ellipse* a, ON_Plane* b, double c, double d) { a->plane = *b; a->radius[0] = c; a->radius[1] = d; return ON_Ellipse_IsValid(a); }
    public static bool ON_Ellipse_IsValid(ON_Ellipse* a) => a->radius[0] > 0 && a->radius[1] > 0 && VG.Ok(a->radius[0]) && VG.Ok(a->radius[1]) && VG.PValid(&a->plane);
    public static bool ON_Ellipse_IsCircle(ON_Ellipse* a) => ON_Ellipse_IsValid(a) && Math.Abs(a->radius[0] - a->radius[1]) <= VG.ZeroTol * Math.Max(a->radius[0], a->radius[1]);
    public static double ON_Ellipse_Radius(ON_Ellipse* a, int b) => a->radius[b <= 0 ? 0 : 1];
    public static ON_3dPoint* ON_Ellipse_Center(ON_Ellipse* a) => &a->plane.origin;
    public static ON_3dVector* ON_Ellipse_Normal(ON_Ellipse* a) => &a->plane.zaxis;
    public static ON_Plane* ON_Ellipse_Plane(ON_Ellipse* a) => &a->plane;
    public static double ON_Ellipse_FocalDistance(ON_Ellipse* a) => Math.Sqrt(Math.Abs(a->radius[0] * a->radius[0] - a->radius[1] * a->radius[1]));
    public static bool ON_Ellipse_GetFoci(ON_Ellipse* a, ON_3dPoint* b, ON_3dPoint* c) { double f = ON_Ellipse_FocalDistance(a); VG.V d = f * (a->radius[0] >= a->radius[1] ? VG.R(&a->plane.xaxis) : VG.R(&a->plane.yaxis)); VG.R(b) = VG.R(&a->plane.origin) + d; VG.R(c) = VG.R(&a->plane.origin) - d; return ON_Ellipse_IsValid(a); }
    public static double ON_Ellipse_EquationAt(ON_Ellipse* a, ON_2dPoint* b) => a->radius[0] != 0 && a->radius[1] != 0 ? b->x * b->x / (a->radius[0] * a->radius[0]) + b->y * b->y / (a->radius[1] * a->radius[1]) - 1 : 0;
    public static bool ON_Ellipse_Rotate(ON_Ellipse* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->plane.origin)); return VG.PXformScaled(&a->plane, x.m_xform, a->radius, 2); }
    public static bool ON_Ellipse_Rotate(ON_Ellipse* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return VG.PXformScaled(&a->plane, x.m_xform, a->radius, 2); }
    public static bool ON_Ellipse_Rotate(ON_Ellipse* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->plane.origin)); return VG.PXformScaled(&a->plane, x.m_xform, a->radius, 2); }
    public static bool ON_Ellipse_Rotate(ON_Ellipse* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return VG.PXformScaled(&a->plane, x.m_xform, a->radius, 2); }
    public static bool ON_Ellipse_Translate(ON_Ellipse* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return VG.PXformScaled(&a->plane, x.m_xform, a->radius, 2); }
    public static int ON_Ellipse_GetNurbForm(ON_Ellipse* a, ON_NurbsCurve* b) => ON_Ellipse_IsValid(a) ? VG.CurveNurbs(b, &a->plane, a->radius[0], a->radius[1], 0, 2 * Math.PI) : 0;
    public static void ON_Ellipse_PointAt(ON_Ellipse* a, double b, ON_3dPoint* c) => VG.R(c) = VG.PAt(&a->plane, a->radius[0] * Math.Cos(b), a->radius[1] * Math.Sin(b));
    public static void ON_Ellipse_DerivativeAt(ON_Ellipse* a, int b, double c, ON_3dVector* d) => VG.R(d) = VG.PAt(&a->plane, a->radius[0] * Math.Cos(c + b * Math.PI / 2), a->radius[1] * Math.Sin(c + b * Math.PI / 2)) - VG.R(&a->plane.origin);
    public static void ON_Ellipse_TangentAt(ON_Ellipse* a, double b, ON_3dVector* c) { ON_Ellipse_DerivativeAt(a, 1, b, c); VG.R(c) = VG.R(c).U; }
    public static void ON_Ellipse_CurvatureAt(ON_Ellipse* a, double b, ON_3dVector* c) { ON_3dVector d1, d2; ON_Ellipse_DerivativeAt(a, 1, b, &d1); ON_Ellipse_DerivativeAt(a, 2, b, &d2); VG.V t = VG.R(&d1), s = VG.R(&d2); double tt = t * t; VG.R(c) = tt > 0 ? (s - ((s * t) / tt) * t) / tt : default; }
    public static void ON_Ellipse_ClosestPointTo(ON_Ellipse* a, ON_3dPoint* b, ON_3dPoint* c) { double t = 0; ON_Ellipse_ClosestPointTo(a, b, ref t); ON_Ellipse_PointAt(a, t, c); }
    public static bool ON_Ellipse_ClosestPointTo(ON_Ellipse* a, ON_3dPoint* b, ref double c) { VG.V p = VG.R(b); Func<double, double> f = t => { ON_3dPoint q; ON_Ellipse_PointAt(a, t, &q); return (VG.R(&q) - p).L; }; double best = 0; for (int i = 1; i < 64; i++) if (f(i * Math.PI / 32) < f(best)) best = i * Math.PI / 32; VG.Min01(u => f(best + (u - 0.5) * Math.PI / 16), out double s); c = best + (s - 0.5) * Math.PI / 16; for (int i = 0; i < 5; i++) { ON_3dPoint q; ON_3dVector d1, d2; ON_Ellipse_PointAt(a, c, &q); ON_Ellipse_DerivativeAt(a, 1, c, &d1); ON_Ellipse_DerivativeAt(a, 2, c, &d2); VG.V w = VG.R(&q) - p; double g = w * VG.R(&d1), h = VG.R(&d1) * VG.R(&d1) + w * VG.R(&d2); if (h > 0) c -= g / h; } c %= 2 * Math.PI; if (c < 0) c += 2 * Math.PI; return ON_Ellipse_IsValid(a); }
    public static void ON_Ellipse_GradientAt(ON_Ellipse* a, ON_2dPoint* b, ON_2dVector* c) { c->x = a->radius[0] != 0 ? 2 * b->x / (a->radius[0] * a->radius[0]) : 0; c->y = a->radius[1] != 0 ? 2 * b->y / (a->radius[1] * a->radius[1]) : 0; }
    public static void ON_Interval_Initialize(ON_Interval* a) { }
    public static void ON_Sphere_Destroy(ON_Sphere* a) { }
    public static ON_Interval* ON_Interval_New(ON_Interval* a) { a->m_t[0] = a->m_t[1] = VG.Unset; return a; }
    public static ON_Interval* ON_Interval_New(ON_Interval* a, double b, double c) { a->m_t[0] = b; a->m_t[1] = c; return a; }
    public static double ON_Interval_get_Item(ON_Interval* a, int b) => a->m_t[b <= 0 ? 0 : 1];
    public static double* ON_Interval_set_Item(ON_Interval* a, int b) => &a->m_t[b <= 0 ? 0 : 1];
    public static bool ON_Interval_op_Eq(ON_Interval* a, ON_Interval* b) => a->m_t[0] == b->m_t[0] && a->m_t[1] == b->m_t[1];
    public static void ON_Interval_Destroy(ON_Interval* a) { a->m_t[0] = a->m_t[1] = VG.Unset; }
    public static void ON_Interval_Set(ON_Interval* a, double b, double c) { a->m_t[0] = b; a->m_t[1] = c; }
    public static double ON_Interval_ParameterAt(ON_Interval* a, double b) => ON_Interval_IsValid(a) ? (1 - b) * a->m_t[0] + b * a->m_t[1] : VG.Unset;
    public static void ON_Interval_ParameterAt(ON_Interval* a, ON_Interval* b, ON_Interval* c) { c->m_t[0] = ON_Interval_ParameterAt(a, b->m_t[0]); c->m_t[1] = ON_Interval_ParameterAt(a, b->m_t[1]); }
    public static double ON_Interval_NormalizedParameterAt(ON_Interval* a, double b) => a->m_t[0] != a->m_t[1] ? (b - a->m_t[0]) / (a->m_t[1] - a->m_t[0]) : b;
    public static void ON_Interval_NormalizedParameterAt(ON_Interval* a, ON_Interval* b, ON_Interval* c) { c->m_t[0] = ON_Interval_NormalizedParameterAt(a, b->m_t[0]); c->m_t[1] = ON_Interval_NormalizedParameterAt(a, b->m_t[1]); }
    public static double ON_Interval_Min(ON_Interval* a) => Math.Min(a->m_t[0], a->m_t[1]);
    public static double ON_Interval_Max(ON_Interval* a) => Math.Max(a->m_t[0], a->m_t[1]);
    public static double ON_Interval_Mid(ON_Interval* a) => 0.5 * (a->m_t[0] + a->m_t[1]);
    public static double ON_Interval_Length(ON_Interval* a) => a->m_t[1] - a->m_t[0];
    public static bool ON_Interval_IsIncreasing(ON_Interval* a) => a->m_t[0] < a->m_t[1] && ON_Interval_IsValid(a);
    public static bool ON_Interval_IsDecreasing(ON_Interval* a) => a->m_t[0] > a->m_t[1] && ON_Interval_IsValid(a);
    public static bool ON_Interval_IsInterval(ON_Interval* a) => a->m_t[0] != a->m_t[1] && ON_Interval_IsValid(a);
    public static bool ON_Interval_IsSingleton(ON_Interval* a) => a->m_t[0] == a->m_t[1] && ON_Interval_IsValid(a);
    public static bool ON_Interval_IsEmptySet(ON_Interval* a) => a->m_t[0] == VG.Unset && a->m_t[1] == VG.Unset;
    public static bool ON_Interval_IsValid(ON_Interval* a) => VG.Ok(a->m_t[0]) && VG.Ok(a->m_t[1]);
    public static bool ON_Interval_MakeIncreasing(ON_Interval* a) { if (ON_Interval_IsDecreasing(a)) ON_Interval_Swap(a); return ON_Interval_IsIncreasing(a); }
    public static int ON_Interval_Compare(ON_Interval* a, ON_Interval* b) => VG.Cmp(a->m_t, b->m_t, 2);
    public static bool ON_Interval_Includes(ON_Interval* a, ON_Interval* b, bool c) => ON_Interval_IsValid(b) && ON_Interval_Includes(a, b->m_t[0], false) && ON_Interval_Includes(a, b->m_t[1], false) && (!c || ON_Interval_Min(a) != ON_Interval_Min(b) || ON_Interval_Max(a) != ON_Interval_Max(b));
    public static bool ON_Interval_Includes(ON_Interval* a, double b, bool c) => ON_Interval_IsValid(a) && VG.Ok(b) && (c ? ON_Interval_Min(a) < b && b < ON_Interval_Max(a) : ON_Interval_Min(a) <= b && b <= ON_Interval_Max(a));
    public static void ON_Interval_Reverse(ON_Interval* a) { double t = a->m_t[0]; a->m_t[0] = -a->m_t[1]; a->m_t[1] = -t; }
    public static void ON_Interval_Swap(ON_Interval* a) { double t = a->m_t[0]; a->m_t[0] = a->m_t[1]; a->m_t[1] = t; }
    public static bool ON_Interval_Intersection(ON_Interval* a, ON_Interval* b) { var t = *a; return ON_Interval_Intersection(a, &t, b); }
    public static bool ON_Interval_Intersection(ON_Interval* a, ON_Interval* b, ON_Interval* c) { if (ON_Interval_IsEmptySet(b) || ON_Interval_IsEmptySet(c)) { ON_Interval_Destroy(a); return false; } double t0 = Math.Max(ON_Interval_Min(b), ON_Interval_Min(c)), t1 = Math.Min(ON_Interval_Max(b), ON_Interval_Max(c)); if (t0 > t1) { ON_Interval_Destroy(a); return false; } ON_Interval_Set(a, t0, t1); return true; }
    public static bool ON_Interval_Union(ON_Interval* a, ON_Interval* b) { var t = *a; return ON_Interval_Union(a, &t, b); }
    public static bool ON_Interval_Union(ON_Interval* a, ON_Interval* b, ON_Interval* c) { if (ON_Interval_IsEmptySet(b)) { *a = *c; return !ON_Interval_IsEmptySet(c); } if (ON_Interval_IsEmptySet(c)) { *a = *b; return true; } ON_Interval_Set(a, Math.Min(ON_Interval_Min(b), ON_Interval_Min(c)), Math.Max(ON_Interval_Max(b), ON_Interval_Max(c))); return true; }
    public static ON_2dVector* ON_2dVector_new1() => (ON_2dVector*)NativeHeap.New(sizeof(ON_2dVector));
    public static ON_2dVector* ON_2dVector_new5(ON_2dVector* a, double b, double c) { a->x = b; a->y = c; return a; }
    public static void ON_2dVector_Dtor_Delete(ON_2dVector* a) => NativeHeap.Delete(a);
    public static ON_2dVector* ON_2dVector_new2(ON_2dVector* a, ON_2dPoint* b) { a->x = b->x; a->y = b->y; return a; }
    public static ON_2dVector* ON_2dVector_new3(ON_2dVector* a, ON_3dVector* b) { a->x = b->x; a->y = b->y; return a; }
    public static ON_2dVector* ON_2dVector_UnitVector(int a) => (ON_2dVector*)(VG.UD + 3 * (a >= 0 && a < 2 ? a : 3));
    public static void ON_2dVector_MulMemberEqu(ON_2dVector* a, double b) { a->x *= b; a->y *= b; }
    public static void ON_2dVector_DivMemberEqu(ON_2dVector* a, double b) { a->x /= b; a->y /= b; }
    public static void ON_2dVector_EquAddMember(ON_2dVector* a, ON_2dVector* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2dVector_EquSubMember(ON_2dVector* a, ON_2dVector* b) { a->x -= b->x; a->y -= b->y; }
    public static double ON_2dVector_DotProduct2(ON_2dVector* a, ON_4dPoint* b) => a->x * b->x + a->y * b->y;
    public static double ON_2dVector_DotProduct2(ON_2dVector* a, ON_2fVector* b) => a->x * b->x + a->y * b->y;
    public static double ON_2dVector_DotProduct2(ON_2dVector* a, ON_2dPoint* b) => a->x * b->x + a->y * b->y;
    public static double ON_2dVector_DotProduct2(ON_2dVector* a, ON_2dVector* b) => a->x * b->x + a->y * b->y;
    public static bool ON_2dVector_EqualEqual2(ON_2dVector* a, ON_2dVector* b) => a->x == b->x && a->y == b->y;
    public static bool ON_2dVector_LessEqual(ON_2dVector* a, ON_2dVector* b) => VG.Cmp((double*)a, (double*)b, 2) <= 0;
    public static bool ON_2dVector_GreaterEqual(ON_2dVector* a, ON_2dVector* b) => VG.Cmp((double*)a, (double*)b, 2) >= 0;
    public static bool ON_2dVector_Less(ON_2dVector* a, ON_2dVector* b) => VG.Cmp((double*)a, (double*)b, 2) < 0;
    public static bool ON_2dVector_Greater(ON_2dVector* a, ON_2dVector* b) => VG.Cmp((double*)a, (double*)b, 2) > 0;
    public static bool ON_2dVector_IsValid(ON_2dVector* a) => VG.Ok(a->x) && VG.Ok(a->y);
    public static void ON_2dVector_Set2(ON_2dVector* a, double b, double c) { a->x = b; a->y = c; }
    public static int ON_2dVector_MaximumCoordinateIndex(ON_2dVector* a) => VG.MaxI((double*)a, 2, true);
    public static double ON_2dVector_MaximumCoordinate(ON_2dVector* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 2, true)]);
    public static int ON_2dVector_MinimumCoordinateIndex(ON_2dVector* a) => VG.MaxI((double*)a, 2, false);
    public static double ON_2dVector_MinimumCoordinate(ON_2dVector* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 2, false)]);
    public static double ON_2dVector_LengthSquared(ON_2dVector* a) => VG.Dot((double*)a, (double*)a, 2);
    public static double ON_2dVector_Length(ON_2dVector* a) => Math.Sqrt(VG.Dot((double*)a, (double*)a, 2));
    public static double ON_2dVector_WedgeProduct(ON_2dVector* a, ON_2dVector* b) => a->x * b->y - a->y * b->x;
    public static int ON_2dVector_IsParallelTo1(ON_2dVector* a, ON_2dVector* b, double c) => VG.Parallel(VG.Dot((double*)a, (double*)b, 2), Math.Sqrt(VG.Dot((double*)a, (double*)a, 2)), Math.Sqrt(VG.Dot((double*)b, (double*)b, 2)), c);
    public static bool ON_2dVector_IsPerpendicularTo1(ON_2dVector* a, ON_2dVector* b, double c) => VG.Perp(VG.Dot((double*)a, (double*)b, 2), Math.Sqrt(VG.Dot((double*)a, (double*)a, 2)), Math.Sqrt(VG.Dot((double*)b, (double*)b, 2)), c);
    public static void ON_2dVector_Zero(ON_2dVector* a) => *a = default;
    public static void ON_2dVector_Reverse(ON_2dVector* a) { a->x = -a->x; a->y = -a->y; }
    public static bool ON_2dVector_Unitize(ON_2dVector* a) => VG.Unitize((double*)a, 2);
    public static bool ON_2dVector_IsTiny1(ON_2dVector* a, double b) => Math.Abs(a->x) <= b && Math.Abs(a->y) <= b;
    public static bool ON_2dVector_IsZero(ON_2dVector* a) => a->x == 0 && a->y == 0;
    public static bool ON_2dVector_PerpendicularTo2(ON_2dVector* a, ON_2dPoint* b, ON_2dPoint* c) { var v = new ON_2dVector { x = c->x - b->x, y = c->y - b->y }; return ON_2dVector_PerpendicularTo1(a, &v); }
    public static bool ON_2dVector_PerpendicularTo1(ON_2dVector* a, ON_2dVector* b) { var v = *b; a->x = -v.y; a->y = v.x; return v.x != 0 || v.y != 0; }
    public static void ON_2dVector_Transform(ON_2dVector* a, ON_Xform* b) { var v = VG.XV(b->m_xform, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static void ON_2dVector_RotateSinCos(ON_2dVector* a, double b, double c) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(0, 0, 1), default); var v = VG.XV(m, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static void ON_2dVector_Rotate(ON_2dVector* a, double b) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(0, 0, 1), default); var v = VG.XV(m, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static bool ON_Arc_New_Create(ON_Arc* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d) { if (!ON_Circle_Create(&a->circle, b, c, d)) return false; ON_Interval_Set(&a->m_angle, 0, VG.Ang(&a->circle.plane, VG.R(d))); return ON_Arc_IsValid(a); }
    public static ON_Arc* ON_Arc_New(ON_Arc* a) { ON_Circle_New(&a->circle); ON_Interval_Set(&a->m_angle, 0, 2 * Math.PI); return a; }
    public static bool ON_Arc_Create2(ON_Arc* a, ON_2dPoint* b, ON_2dVector* c, ON_2dPoint* d) { ON_3dPoint p = new ON_3dPoint { x = b->x, y = b->y }, q = new ON_3dPoint { x = d->x, y = d->y }; ON_3dVector t = new ON_3dVector { x = c->x, y = c->y }; return ON_Arc_New_Create(a, &p, &t, &q); }
    public static bool ON_Arc_Create3(ON_Arc* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) { if (!ON_Circle_Create(&a->circle, b, c, d)) return false; if (VG.Ang(&a->circle.plane, VG.R(c)) > VG.Ang(&a->circle.plane, VG.R(d))) ON_Circle_Reverse(&a->circle); ON_Interval_Set(&a->m_angle, 0, VG.Ang(&a->circle.plane, VG.R(d))); return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Create4(ON_Arc* a, ON_2dPoint* b, ON_2dPoint* c, ON_2dPoint* d) { ON_3dPoint p = new ON_3dPoint { x = b->x, y = b->y }, q = new ON_3dPoint { x = c->x, y = c->y }, r = new ON_3dPoint { x = d->x, y = d->y }; return ON_Arc_Create3(a, &p, &q, &r); }
    public static bool ON_Arc_Create5(ON_Arc* a, ON_Plane* b, ON_3dPoint* c, double d, double e) { ON_Circle_Create(&a->circle, b, c, d); ON_Interval_Set(&a->m_angle, 0, e); return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Create6(ON_Arc* a, ON_3dPoint* b, double c, double d) { ON_Circle_Create(&a->circle, b, c); ON_Interval_Set(&a->m_angle, 0, d); return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Create7(ON_Arc* a, ON_Plane* b, double c, double d) { ON_Circle_Create(&a->circle, b, c); ON_Interval_Set(&a->m_angle, 0, d); return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Create8(ON_Arc* a, ON_Circle* b, ref ON_Interval c) { a->circle = *b; a->m_angle = c; return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Create9(ON_Arc* a, ON_Circle* b, double c) { a->circle = *b; ON_Interval_Set(&a->m_angle, 0, c); return ON_Arc_IsValid(a); }
    public static void ON_Arc_Dump(ON_Arc* a, ON_TextLog* b) { var o = a->circle.plane.origin; var n = a->circle.plane.zaxis; TextLog.Print(b, "Arc: normal = "); TextLog.PrintPoint(b, (double*)&n, 3); TextLog.Print(b, " center = "); TextLog.PrintPoint(b, (double*)&o, 3); TextLog.Print(b, " radius = " + TextLog.G(a->circle.radius) + " angle = [" + TextLog.G(a->m_angle.m_t[0] * 180 / Math.PI) + "," + TextLog.G(a->m_angle.m_t[1] * 180 / Math.PI) + "] degrees\n"); }
    public static bool ON_Arc_IsValid(ON_Arc* a) => ON_Circle_IsValid(&a->circle) && ON_Interval_IsIncreasing(&a->m_angle) && ON_Interval_Length(&a->m_angle) <= 2 * Math.PI + VG.ZeroTol;
    public static bool ON_Arc_GetBoundingBox(ON_Arc* a, ON_BoundingBox* b, int c) { var s = new ON_BoundingBox(); VG.ArcBox(a, &s); if (c != 0 && ON_BoundingBox_IsValid(b)) ON_BoundingBox_Union(b, &s); else *b = s; return ON_Arc_IsValid(a); }
    public static bool ON_Arc_GetTightBoundingBox(ON_Arc* a, ON_BoundingBox* b, int c, ON_Xform* d) { var r = *a; if (d != null) ON_Circle_Transform(&r.circle, d); return ON_Arc_GetBoundingBox(&r, b, c); }
    public static bool ON_Arc_IsCircle(ON_Arc* a) => Math.Abs(ON_Interval_Length(&a->m_angle) - 2 * Math.PI) <= VG.ZeroTol;
    public static double ON_Arc_AngleRadians(ON_Arc* a) => ON_Interval_Length(&a->m_angle);
    public static double ON_Arc_AngleDegrees(ON_Arc* a) => ON_Interval_Length(&a->m_angle) * 180 / Math.PI;
    public static bool ON_Arc_SetAngleRadians(ON_Arc* a, double b) { double t = a->m_angle.m_t[0]; if (b < 0) ON_Interval_Set(&a->m_angle, t + b, t); else ON_Interval_Set(&a->m_angle, t, t + b); return ON_Arc_IsValid(a); }
    public static bool ON_Arc_SetAngleIntervalRadians(ON_Arc* a, ref ON_Interval b) { var i = b; if (!ON_Interval_IsIncreasing(&i) || ON_Interval_Length(&i) > 2 * Math.PI + VG.ZeroTol) return false; a->m_angle = i; return ON_Arc_IsValid(a); }
    public static bool ON_Arc_Trim(ON_Arc* a, ref ON_Interval b) { var i = b; if (!ON_Interval_IsIncreasing(&i) || !ON_Interval_Includes(&a->m_angle, &i, false)) return false; a->m_angle = i; return ON_Arc_IsValid(a); }
    public static bool ON_Arc_SetAngleDegrees(ON_Arc* a, double b) => ON_Arc_SetAngleRadians(a, b * Math.PI / 180);
    public static double ON_Arc_Length(ON_Arc* a) => Math.Abs(ON_Interval_Length(&a->m_angle) * a->circle.radius);
    public static bool ON_Arc_Reverse(ON_Arc* a) { ON_Interval_Reverse(&a->m_angle); return ON_Circle_Reverse(&a->circle); }
    public static int ON_Arc_GetNurbForm(ON_Arc* a, ON_NurbsCurve* b) => ON_Arc_IsValid(a) ? VG.CurveNurbs(b, &a->circle.plane, a->circle.radius, a->circle.radius, a->m_angle.m_t[0], a->m_angle.m_t[1]) : 0;
    public static void ON_Arc_BoundingBox(ON_Arc* a, ON_BoundingBox* b) => ON_Arc_GetBoundingBox(a, b, 0);
    public static void ON_Arc_Domain(ON_Arc* a, ON_Interval* b) => *b = a->m_angle;
    public static void ON_Arc_DomainRadians(ON_Arc* a, ON_Interval* b) => *b = a->m_angle;
    public static void ON_Arc_DomainDegrees(ON_Arc* a, ON_Interval* b) => ON_Interval_Set(b, a->m_angle.m_t[0] * 180 / Math.PI, a->m_angle.m_t[1] * 180 / Math.PI);
    public static void ON_Arc_StartPoint(ON_Arc* a, ON_3dPoint* b) => VG.R(b) = VG.C(&a->circle.plane, a->circle.radius, a->m_angle.m_t[0]);
    public static void ON_Arc_MidPoint(ON_Arc* a, ON_3dPoint* b) => VG.R(b) = VG.C(&a->circle.plane, a->circle.radius, ON_Interval_Mid(&a->m_angle));
    public static void ON_Arc_EndPoint(ON_Arc* a, ON_3dPoint* b) => VG.R(b) = VG.C(&a->circle.plane, a->circle.radius, a->m_angle.m_t[1]);
    public static void ON_Arc_ClosestPointTo(ON_Arc* a, ON_3dPoint* b, ON_3dPoint* c) { double t = 0; ON_Arc_ClosestPointTo(a, b, ref t); VG.R(c) = VG.C(&a->circle.plane, a->circle.radius, t); }
    public static bool ON_Arc_ClosestPointTo(ON_Arc* a, ON_3dPoint* b, ref double c) { double t0 = a->m_angle.m_t[0], t1 = a->m_angle.m_t[1], t = VG.Ang(&a->circle.plane, VG.R(b)); while (t < t0) t += 2 * Math.PI; while (t >= t0 + 2 * Math.PI) t -= 2 * Math.PI; if (t > t1) t = (VG.C(&a->circle.plane, a->circle.radius, t0) - VG.R(b)).L <= (VG.C(&a->circle.plane, a->circle.radius, t1) - VG.R(b)).L ? t0 : t1; c = t; return ON_Arc_IsValid(a); }
    public static bool ON_Arc_GetRadianFromNurbFormParameter(ON_Arc* a, double b, ref double c) { c = VG.N2A(a->m_angle.m_t[0], a->m_angle.m_t[1], b); return ON_Arc_IsValid(a) && ON_Interval_Includes(&a->m_angle, b, false); }
    public static bool ON_Arc_GetNurbFormParameterFromRadian(ON_Arc* a, double b, ref double c) { c = VG.A2N(a->m_angle.m_t[0], a->m_angle.m_t[1], b); return ON_Arc_IsValid(a) && ON_Interval_Includes(&a->m_angle, b, false); }
    public static ON_2fVector* ON_2fVector_New_NewIn2fPointRef(ON_2fPoint* a) { var r = (ON_2fVector*)NativeHeap.New(sizeof(ON_2fVector)); r->x = a->x; r->y = a->y; return r; }
    public static ON_2fVector* ON_2fVector_New_NewIn3fVectorRef(ON_3fVector* a) { var r = (ON_2fVector*)NativeHeap.New(sizeof(ON_2fVector)); r->x = a->x; r->y = a->y; return r; }
    public static ON_2fVector* ON_2fVector_New(float a, float b) { var r = (ON_2fVector*)NativeHeap.New(sizeof(ON_2fVector)); r->x = a; r->y = b; return r; }
    public static ON_2fVector* ON_2fVector_New_New0() => (ON_2fVector*)NativeHeap.New(sizeof(ON_2fVector));
    public static void ON_2fVector_Dtor_Delete(ON_2fVector* a) => NativeHeap.Delete(a);
    public static ON_2fVector* ON_2fVector_back_ON_2fVector_UnitVector(int a) => (ON_2fVector*)(VG.UF + 3 * (a >= 0 && a < 2 ? a : 3));
    public static void ON_2fVector_op_MulAssign(ON_2fVector* a, float b) { a->x *= b; a->y *= b; }
    public static void ON_2fVector_op_DivAssign(ON_2fVector* a, float b) { a->x /= b; a->y /= b; }
    public static void ON_2fVector_op_AddAssign(ON_2fVector* a, ON_2fVector* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2fVector_op_SubAssign(ON_2fVector* a, ON_2fVector* b) { a->x -= b->x; a->y -= b->y; }
    public static float ON_2fVector_MultiplyUOn4fPointRef(ON_2fVector* a, ON_4fPoint* b) => (float)(a->x * b->x + a->y * b->y);
    public static double ON_2fVector_MultiplyUOn2dVectorRef(ON_2fVector* a, ON_2dVector* b) => a->x * b->x + a->y * b->y;
    public static float ON_2fVector_MultiplyUOn2fPointRef(ON_2fVector* a, ON_2fPoint* b) => (float)(a->x * b->x + a->y * b->y);
    public static float ON_2fVector_MultiplyUU(ON_2fVector* a, ON_2fVector* b) => (float)(a->x * b->x + a->y * b->y);
    public static bool ON_2fVector_op_Eq(ON_2fVector* a, ON_2fVector* b) => a->x == b->x && a->y == b->y;
    public static bool ON_2fVector_op_Le(ON_2fVector* a, ON_2fVector* b) => VG.Cmp((float*)a, (float*)b, 2) <= 0;
    public static bool ON_2fVector_op_Ge(ON_2fVector* a, ON_2fVector* b) => VG.Cmp((float*)a, (float*)b, 2) >= 0;
    public static bool ON_2fVector_op_Lt(ON_2fVector* a, ON_2fVector* b) => VG.Cmp((float*)a, (float*)b, 2) < 0;
    public static bool ON_2fVector_op_Gt(ON_2fVector* a, ON_2fVector* b) => VG.Cmp((float*)a, (float*)b, 2) > 0;
    public static void ON_2fVector_Set(ON_2fVector* a, float b, float c) { a->x = b; a->y = c; }
    public static int ON_2fVector_MaximumCoordinateIndex(ON_2fVector* a) => VG.MaxI((float*)a, 2);
    public static double ON_2fVector_MaximumCoordinate(ON_2fVector* a) => Math.Abs(((float*)a)[VG.MaxI((float*)a, 2)]);
    public static double ON_2fVector_LengthSquared(ON_2fVector* a) => VG.Dot((float*)a, (float*)a, 2);
    public static double ON_2fVector_Length(ON_2fVector* a) => Math.Sqrt(VG.Dot((float*)a, (float*)a, 2));
    public static int ON_2fVector_IsParallelTo(ON_2fVector* a, ON_2fVector* b, double c) => VG.Parallel(VG.Dot((float*)a, (float*)b, 2), Math.Sqrt(VG.Dot((float*)a, (float*)a, 2)), Math.Sqrt(VG.Dot((float*)b, (float*)b, 2)), c);
    public static bool ON_2fVector_IsPerpendicularTo(ON_2fVector* a, ON_2fVector* b, double c) => VG.Perp(VG.Dot((float*)a, (float*)b, 2), Math.Sqrt(VG.Dot((float*)a, (float*)a, 2)), Math.Sqrt(VG.Dot((float*)b, (float*)b, 2)), c);
    public static void ON_2fVector_Zero(ON_2fVector* a) => *a = default;
    public static void ON_2fVector_Reverse(ON_2fVector* a) { a->x = -a->x; a->y = -a->y; }
    public static bool ON_2fVector_Unitize(ON_2fVector* a) => VG.Unitize((float*)a, 2);
    public static bool ON_2fVector_IsTiny(ON_2fVector* a, double b) => Math.Abs(a->x) <= b && Math.Abs(a->y) <= b;
    public static bool ON_2fVector_IsZero(ON_2fVector* a) => a->x == 0 && a->y == 0;
    public static bool ON_2fVector_PerpendicularToOn2fPoint(ON_2fVector* a, ON_2fPoint* b, ON_2fPoint* c) { var v = new ON_2fVector { x = c->x - b->x, y = c->y - b->y }; return ON_2fVector_PerpendicularTo(a, &v); }
    public static bool ON_2fVector_PerpendicularTo(ON_2fVector* a, ON_2fVector* b) { var v = *b; a->x = -v.y; a->y = v.x; return v.x != 0 || v.y != 0; }
    public static bool ON_2fVector_Decompose(ON_2fVector* a, ON_2fVector* b, ON_2fVector* c, ref double d, ref double e) { double det = b->x * c->y - b->y * c->x; if (det == 0) return false; d = (a->x * c->y - a->y * c->x) / det; e = (b->x * a->y - b->y * a->x) / det; return true; }
    public static ON_4dPoint* ON_4dPoint_New(ON_4dPoint* a, ON_3dVector* b) { a->x = b->x; a->y = b->y; a->z = b->z; a->w = 0; return a; }
    public static ON_4dPoint* ON_4dPoint_New(ON_4dPoint* a, ON_2dVector* b) { a->x = b->x; a->y = b->y; a->z = 0; a->w = 0; return a; }
    public static ON_4dPoint* ON_4dPoint_New(ON_4dPoint* a, ON_3dPoint* b) { a->x = b->x; a->y = b->y; a->z = b->z; a->w = 1; return a; }
    public static ON_4dPoint* ON_4dPoint_New(ON_4dPoint* a, ON_2dPoint* b) { a->x = b->x; a->y = b->y; a->z = 0; a->w = 1; return a; }
    public static ON_4dPoint* ON_4dPoint_New(ON_4dPoint* a, double b, double c, double d, double e) { a->x = b; a->y = c; a->z = d; a->w = e; return a; }
    public static void ON_4dPoint_op_MulAssign(ON_4dPoint* a, double b) { a->x *= b; a->y *= b; a->z *= b; a->w *= b; }
    public static void ON_4dPoint_op_DivAssign(ON_4dPoint* a, double b) { a->x /= b; a->y /= b; a->z /= b; a->w /= b; }
    public static void ON_4dPoint_op_AddAssign(ON_4dPoint* a, ON_4dPoint* b) { a->x += b->x; a->y += b->y; a->z += b->z; a->w += b->w; }
    public static void ON_4dPoint_op_SubAssign(ON_4dPoint* a, ON_4dPoint* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; a->w -= b->w; }
    public static double ON_4dPoint_op_Mul(ON_4dPoint* a, ON_4dPoint* b) => a->x * b->x + a->y * b->y + a->z * b->z + a->w * b->w;
    public static bool ON_4dPoint_op_Eq(ON_4dPoint* a, ON_4dPoint b) => a->x == b.x && a->y == b.y && a->z == b.z && a->w == b.w;
    public static bool ON_4dPoint_IsValid(ON_4dPoint* a) => VG.Ok(a->x) && VG.Ok(a->y) && VG.Ok(a->z) && VG.Ok(a->w);
    public static void ON_4dPoint_Set(ON_4dPoint* a, double b, double c, double d, double e) { a->x = b; a->y = c; a->z = d; a->w = e; }
    public static int ON_4dPoint_MaximumCoordinateIndex(ON_4dPoint* a) => VG.MaxI((double*)a, 4, true);
    public static double ON_4dPoint_MaximumCoordinate(ON_4dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 4, true)]);
    public static int ON_4dPoint_MinimumCoordinateIndex(ON_4dPoint* a) => VG.MaxI((double*)a, 4, false);
    public static double ON_4dPoint_MinimumCoordinate(ON_4dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 4, false)]);
    public static void ON_4dPoint_Zero(ON_4dPoint* a) => *a = default;
    public static bool ON_4dPoint_Normalize(ON_4dPoint* a) => VG.Unitize((double*)a, 4);
    public static void ON_4dPoint_Transform(ON_4dPoint* a, ON_Xform* b) => VG.X4(b->m_xform, (double*)a, (double*)a);
    public static ON_Sphere* ON_Sphere_New(ON_Sphere* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->radius = 0; return a; }
    public static ON_Sphere* ON_Sphere_New(ON_Sphere* a, ON_3dPoint* b, double c) { ON_Sphere_New_Create(a, b, c); return a; }
    public static void ON_Sphere_Dtor_Delete(ON_Sphere* a) { }
    public static bool ON_Sphere_IsValid(ON_Sphere* a) => a->radius > 0 && VG.Ok(a->radius) && VG.PValid(&a->plane);
    public static bool ON_Sphere_New_Create(ON_Sphere* a, ON_3dPoint* b, double c) { VG.PFrame(&a->plane, VG.R(b), new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->radius = c; return ON_Sphere_IsValid(a); }
    public static double ON_Sphere_Diameter(ON_Sphere* a) => 2 * a->radius;
    public static bool ON_Sphere_Rotate(ON_Sphere* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->plane.origin)); return ON_Sphere_Transform(a, &x); }
    public static bool ON_Sphere_Rotate(ON_Sphere* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Sphere_Transform(a, &x); }
    public static bool ON_Sphere_Rotate(ON_Sphere* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->plane.origin)); return ON_Sphere_Transform(a, &x); }
    public static bool ON_Sphere_Rotate(ON_Sphere* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Sphere_Transform(a, &x); }
    public static bool ON_Sphere_Translate(ON_Sphere* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Sphere_Transform(a, &x); }
    public static bool ON_Sphere_Transform(ON_Sphere* a, ON_Xform* b) => VG.PXformScaled(&a->plane, b->m_xform, &a->radius, 1);
    public static int ON_Sphere_GetNurbForm_s(ON_Sphere* a, ON_NurbsSurface* b) { if (!ON_Sphere_IsValid(a)) return 0; VG.ArcCV(0, 0, a->radius, a->radius, -Math.PI / 2, Math.PI / 2, out var r, out var z, out var w, out var k); return VG.RevNurbs(b, &a->plane, r, z, w, k, 3); }
    public static ON_RevSurface* ON_Sphere_RevSurfaceForm_s(ON_Sphere* a, ON_RevSurface* b) { if (!ON_Sphere_IsValid(a)) return null; ON_BoundingBox bb; ON_Sphere_BoundingBox(a, &bb); return VG.RevForm(b, &a->plane, VG.ArcCurve(VG.R(&a->plane.origin), VG.R(&a->plane.xaxis), VG.R(&a->plane.zaxis), a->radius, -Math.PI / 2, Math.PI / 2), bb); }
    public static void ON_Sphere_LatitudeRadians(ON_Sphere* a, double b, ON_Circle* c) { c->plane = a->plane; VG.R(&c->plane.origin) = VG.PAt(&a->plane, 0, 0, a->radius * Math.Sin(b)); VG.PUpd(&c->plane); c->radius = a->radius * Math.Cos(b); }
    public static void ON_Sphere_LatitudeDegrees(ON_Sphere* a, double b, ON_Circle* c) => ON_Sphere_LatitudeRadians(a, b * Math.PI / 180, c);
    public static void ON_Sphere_LongitudeRadians(ON_Sphere* a, double b, ON_Circle* c) { VG.PFrame(&c->plane, VG.R(&a->plane.origin), Math.Cos(b) * VG.R(&a->plane.xaxis) + Math.Sin(b) * VG.R(&a->plane.yaxis), VG.R(&a->plane.zaxis)); c->radius = a->radius; }
    public static void ON_Sphere_LongitudeDegrees(ON_Sphere* a, double b, ON_Circle* c) => ON_Sphere_LongitudeRadians(a, b * Math.PI / 180, c);
    public static void ON_Sphere_Center(ON_Sphere* a, ON_3dPoint* b) => *b = a->plane.origin;
    public static void ON_Sphere_NorthPole(ON_Sphere* a, ON_3dPoint* b) => VG.R(b) = VG.PAt(&a->plane, 0, 0, a->radius);
    public static void ON_Sphere_SouthPole(ON_Sphere* a, ON_3dPoint* b) => VG.R(b) = VG.PAt(&a->plane, 0, 0, -a->radius);
    public static void ON_Sphere_PointAt(ON_Sphere* a, double b, double c, ON_3dPoint* d) { ON_3dVector n; ON_Sphere_NormalAt(a, b, c, &n); VG.R(d) = VG.R(&a->plane.origin) + a->radius * VG.R(&n); }
    public static void ON_Sphere_NormalAt(ON_Sphere* a, double b, double c, ON_3dVector* d) => VG.R(d) = VG.PAt(&a->plane, Math.Cos(c) * Math.Cos(b), Math.Cos(c) * Math.Sin(b), Math.Sin(c)) - VG.R(&a->plane.origin);
    public static void ON_Sphere_BoundingBox(ON_Sphere* a, ON_BoundingBox* b) { VG.V r = new VG.V(a->radius, a->radius, a->radius); VG.R(&b->m_min) = VG.R(&a->plane.origin) - r; VG.R(&b->m_max) = VG.R(&a->plane.origin) + r; }
    public static void ON_Sphere_ClosestPointTo(ON_Sphere* a, ON_3dPoint* b, ON_3dPoint* c) { double u = 0, v = 0; ON_Sphere_ClosestPointTo(a, b, ref u, ref v); ON_Sphere_PointAt(a, u, v, c); }
    public static bool ON_Sphere_ClosestPointTo(ON_Sphere* a, ON_3dPoint* b, ref double c, ref double d) { VG.V v = VG.R(b) - VG.R(&a->plane.origin); double x = v * VG.R(&a->plane.xaxis), y = v * VG.R(&a->plane.yaxis), z = v * VG.R(&a->plane.zaxis); c = Math.Atan2(y, x); if (c < 0) c += 2 * Math.PI; d = x == 0 && y == 0 && z == 0 ? Math.PI / 2 : Math.Atan2(z, Math.Sqrt(x * x + y * y)); return ON_Sphere_IsValid(a); }
    public static ON_Xform* ON_Xform_New(ON_Xform* a) { VG.Id(a->m_xform); return a; }
    public static ON_Xform* ON_Xform_New(ON_Xform* a, ON_Matrix* b) { VG.Id(a->m_xform, 0); a->m_xform[15] = 0; for (int i = 0; i < Math.Min(4, b->m_row_count); i++) for (int j = 0; j < Math.Min(4, b->m_col_count); j++) a->m_xform[4 * i + j] = VG.E(b, i, j); return a; }
    public static ON_Xform* ON_Xform_New(ON_Xform* a, double b) { VG.Id(a->m_xform, b); return a; }
    public static ON_Xform* ON_Xform_New(ON_Xform* a, int b) { VG.Id(a->m_xform, b); return a; }
    public static ON_Xform* ON_Xform_New(ON_Xform* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e) { VG.Frame(a->m_xform, VG.R(b), VG.R(c), VG.R(d), VG.R(e)); return a; }
    public static bool ON_Xform_IsValid(ON_Xform* a) { for (int i = 0; i < 16; i++) if (!VG.Ok(a->m_xform[i])) return false; return true; }
    public static bool ON_Xform_IsIdentity(ON_Xform* a, int b) => ON_Xform_IsIdentity(a, (double)b);
    public static bool ON_Xform_IsIdentity(ON_Xform* a, double b) { for (int i = 0; i < 16; i++) if (!(Math.Abs(a->m_xform[i] - (i % 5 == 0 ? 1 : 0)) <= b)) return false; return true; }
    public static bool ON_Xform_IsTranslation(ON_Xform* a, double b) { for (int i = 0; i < 16; i++) if (i % 4 != 3 && !(Math.Abs(a->m_xform[i] - (i % 5 == 0 ? 1 : 0)) <= b)) return false; return a->m_xform[15] == 1; }
    public static bool ON_Xform_IsZero(ON_Xform* a) { for (int i = 0; i < 16; i++) if (a->m_xform[i] != 0) return false; return true; }
    public static int ON_Xform_IsSimilarity(ON_Xform* a) { double* m = a->m_xform; if (m[12] != 0 || m[13] != 0 || m[14] != 0 || m[15] != 1) return 0; VG.V x = new VG.V(m[0], m[4], m[8]), y = new VG.V(m[1], m[5], m[9]), z = new VG.V(m[2], m[6], m[10]); double l = x.L, t = VG.Sqrt_Eps * l; if (!(l > 0) || Math.Abs(y.L - l) > t || Math.Abs(z.L - l) > t || Math.Abs(x * y) > t * l || Math.Abs(y * z) > t * l || Math.Abs(z * x) > t * l) return 0; return (x ^ y) * z > 0 ? 1 : -1; }
    public static void ON_Xform_Transpose(ON_Xform* a) { double* m = a->m_xform; for (int i = 0; i < 4; i++) for (int j = i + 1; j < 4; j++) { double t = m[4 * i + j]; m[4 * i + j] = m[4 * j + i]; m[4 * j + i] = t; } }
    /// <summary>
    /// The argument b is ignored and no pivot is reported. openNURBS's ON_Xform::Rank takes an
    /// optional pivot pointer and, when it is not null, writes the smallest pivot through it. The
    /// elimination here also uses a zero tolerance, so only an exactly zero pivot lowers the rank.
    /// </summary>
    public static int ON_Xform_Rank(ON_Xform* a, int b) => VG.Rank(a->m_xform, 4, 4, 0, out _);
    /// <summary>
    /// As with Rank, b is ignored here. openNURBS's ON_Xform::Determinant can also hand back the
    /// smallest pivot through a non-null pointer argument.
    /// </summary>
    public static double ON_Xform_Determinant(ON_Xform* a, int b) { VG.Rank(a->m_xform, 4, 4, 0, out double d); return d; }
    /// <summary>
    /// b is ignored here, and the inverse is computed in place with a zero pivot tolerance.
    /// openNURBS's ON_Xform::Invert can also report the smallest pivot through a non-null pointer
    /// argument.
    /// </summary>
    public static bool ON_Xform_Invert(ON_Xform* a, int b) => VG.Inv(a->m_xform, 4, 0);
    public static double ON_Xform_GetSurfaceNormalXform(ON_Xform* a, ON_Xform* b) { double* l = stackalloc double[9]; for (int i = 0; i < 9; i++) l[i] = a->m_xform[4 * (i / 3) + i % 3]; VG.Rank(l, 3, 3, 0, out double det); VG.Id(b->m_xform); if (det == 0 || !VG.Inv(l, 3, 0)) return 0; for (int i = 0; i < 9; i++) b->m_xform[4 * (i % 3) + i / 3] = l[i]; return det; }
    public static double ON_Xform_GetMappingXforms(ON_Xform* a, ON_Xform* b, ON_Xform* c) { *b = *a; return ON_Xform_GetSurfaceNormalXform(a, c); }
    public static void ON_Xform_ActOnLeft(ON_Xform* a, double b, double c, double d, double e, ON_4dPoint* f) { double* p = stackalloc double[] { b, c, d, e }; VG.X4(a->m_xform, p, (double*)f); }
    public static ON_4dPoint* ON_4dPoint_ActOnLeft(ON_4dPoint* a) => a;
    public static void ON_Xform_ActOnRight(ON_Xform* a, double b, double c, double d, double e, ON_4dPoint* f) { double* p = stackalloc double[] { b, c, d, e }; double* r = (double*)f; for (int j = 0; j < 4; j++) r[j] = p[0] * a->m_xform[j] + p[1] * a->m_xform[4 + j] + p[2] * a->m_xform[8 + j] + p[3] * a->m_xform[12 + j]; }
    public static void ON_Xform_Zero(ON_Xform* a) { VG.Id(a->m_xform, 0); a->m_xform[15] = 0; }
    public static void ON_Xform_Identity(ON_Xform* a) => VG.Id(a->m_xform);
    public static void ON_Xform_Diagonal(ON_Xform* a, double b) => VG.Id(a->m_xform, b);
    public static void ON_Xform_Scale(ON_Xform* a, ON_3dVector* b) => ON_Xform_Scale(a, b->x, b->y, b->z);
    public static void ON_Xform_Scale(ON_Xform* a, ON_3dPoint b, double c) { VG.Id(a->m_xform, c); a->m_xform[3] = (1 - c) * b.x; a->m_xform[7] = (1 - c) * b.y; a->m_xform[11] = (1 - c) * b.z; }
    public static void ON_Xform_Scale(ON_Xform* a, double b, double c, double d) { VG.Id(a->m_xform); a->m_xform[0] = b; a->m_xform[5] = c; a->m_xform[10] = d; }
    public static void ON_Xform_Scale(ON_Xform* a, ON_Plane* b, double c, double d, double e) { double* f = stackalloc double[16], g = stackalloc double[16]; VG.Frame(f, VG.R(&b->origin), VG.R(&b->xaxis), VG.R(&b->yaxis), VG.R(&b->zaxis)); ON_Xform_Scale(a, c, d, e); VG.Mul(f, a->m_xform, a->m_xform); VG.Frame(g, VG.R(&b->origin), VG.R(&b->xaxis), VG.R(&b->yaxis), VG.R(&b->zaxis)); VG.Inv(g, 4, 0); VG.Mul(a->m_xform, g, a->m_xform); }
    public static void ON_Xform_Shear(ON_Xform* a, ON_Plane* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e) { double* g = stackalloc double[16]; VG.Frame(a->m_xform, VG.R(&b->origin), VG.R(c), VG.R(d), VG.R(e)); VG.Frame(g, VG.R(&b->origin), VG.R(&b->xaxis), VG.R(&b->yaxis), VG.R(&b->zaxis)); VG.Inv(g, 4, 0); VG.Mul(a->m_xform, g, a->m_xform); }
    public static void ON_Xform_Translation(ON_Xform* a, ON_3dVector* b) => ON_Xform_Translation(a, b->x, b->y, b->z);
    public static void ON_Xform_Translation(ON_Xform* a, double b, double c, double d) { VG.Id(a->m_xform); a->m_xform[3] = b; a->m_xform[7] = c; a->m_xform[11] = d; }
    public static void ON_Xform_PlanarProjection(ON_Xform* a, ON_Plane* b) { VG.V x = VG.R(&b->xaxis), y = VG.R(&b->yaxis), o = VG.R(&b->origin); VG.Id(a->m_xform); for (int i = 0; i < 3; i++) { for (int j = 0; j < 3; j++) a->m_xform[4 * i + j] = x[i] * x[j] + y[i] * y[j]; a->m_xform[4 * i + 3] = o[i] - (o * x) * x[i] - (o * y) * y[i]; } }
    public static void ON_Xform_Rotation(ON_Xform* a, ON_Plane* b, ON_Plane* c) => ON_Xform_Rotation(a, &b->origin, &b->xaxis, &b->yaxis, &b->zaxis, &c->origin, &c->xaxis, &c->yaxis, &c->zaxis);
    public static void ON_Xform_Rotation(ON_Xform* a, ON_3dVector b, ON_3dVector c, ON_3dPoint d) { VG.V s = VG.R(&b).U, e = VG.R(&c).U, n = s ^ e; double sn = n.L, cs = s * e; if (sn == 0 && cs < 0) { VG.PerpTo(s, out n); sn = 0; } VG.Rot(a->m_xform, sn, cs, n, VG.R(&d)); }
    public static void ON_Xform_Rotation(ON_Xform* a, double b, ON_3dVector c, ON_3dPoint d) => VG.Rot(a->m_xform, Math.Sin(b), Math.Cos(b), VG.R(&c), VG.R(&d));
    public static void ON_Xform_Rotation(ON_Xform* a, double b, double c, ON_3dVector d, ON_3dPoint e) => VG.Rot(a->m_xform, b, c, VG.R(&d), VG.R(&e));
    public static void ON_Xform_Rotation(ON_Xform* a, ON_3dVector* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g) { var o = new ON_3dPoint(); ON_Xform_Rotation(a, &o, b, c, d, &o, e, f, g); }
    public static void ON_Xform_Rotation(ON_Xform* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dPoint* f, ON_3dVector* g, ON_3dVector* h, ON_3dVector* i) { double* g0 = stackalloc double[16]; VG.Frame(a->m_xform, VG.R(f), VG.R(g), VG.R(h), VG.R(i)); VG.Frame(g0, VG.R(b), VG.R(c), VG.R(d), VG.R(e)); ON_Xform_Transpose((ON_Xform*)g0); for (int k = 12; k < 15; k++) g0[k] = 0; VG.V t = VG.R(b); for (int k = 0; k < 3; k++) g0[4 * k + 3] = -(g0[4 * k] * t.x + g0[4 * k + 1] * t.y + g0[4 * k + 2] * t.z); VG.Mul(a->m_xform, g0, a->m_xform); }
    public static void ON_Xform_Mirror(ON_Xform* a, ON_3dPoint b, ON_3dVector c) { VG.V n = VG.R(&c); double nn = n * n; VG.Id(a->m_xform); if (!(nn > 0)) return; double d = 2 * (VG.R(&b) * n) / nn; for (int i = 0; i < 3; i++) { for (int j = 0; j < 3; j++) a->m_xform[4 * i + j] -= 2 * n[i] * n[j] / nn; a->m_xform[4 * i + 3] = d * n[i]; } }
    public static bool ON_Xform_ChangeBasis(ON_Xform* a, ON_Plane* b, ON_Plane* c) => ON_Xform_ChangeBasis(a, &b->origin, &b->xaxis, &b->yaxis, &b->zaxis, &c->origin, &c->xaxis, &c->yaxis, &c->zaxis);
    public static bool ON_Xform_ChangeBasis(ON_Xform* a, ON_3dVector* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g) { var o = new ON_3dPoint(); return ON_Xform_ChangeBasis(a, &o, b, c, d, &o, e, f, g); }
    public static bool ON_Xform_ChangeBasis(ON_Xform* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dPoint* f, ON_3dVector* g, ON_3dVector* h, ON_3dVector* i) { double* f1 = stackalloc double[16]; VG.Frame(f1, VG.R(f), VG.R(g), VG.R(h), VG.R(i)); if (!VG.Inv(f1, 4, 0)) { VG.Id(a->m_xform, 0); a->m_xform[15] = 0; return false; } VG.Frame(a->m_xform, VG.R(b), VG.R(c), VG.R(d), VG.R(e)); VG.Mul(f1, a->m_xform, a->m_xform); return true; }
    public static void ON_Xform_WorldToCamera(ON_Xform* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e) { VG.V o = VG.R(b); VG.Id(a->m_xform); VG.V* r = stackalloc VG.V[] { VG.R(c), VG.R(d), VG.R(e) }; for (int i = 0; i < 3; i++) { a->m_xform[4 * i] = r[i].x; a->m_xform[4 * i + 1] = r[i].y; a->m_xform[4 * i + 2] = r[i].z; a->m_xform[4 * i + 3] = -(r[i] * o); } }
    public static void ON_Xform_CameraToWorld(ON_Xform* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e) => VG.Frame(a->m_xform, VG.R(b), VG.R(c), VG.R(d), VG.R(e));
    public static bool ON_Xform_CameraToClip(ON_Xform* a, int b, double c, double d, double e, double f, double g, double h) { double l = c, r = d, bo = e, t = f, n = g, fa = h; if (r == l || t == bo || fa == n) return false; double* m = a->m_xform; VG.Id(m, 0); if (b != 0) { m[0] = 2 * n / (r - l); m[2] = (r + l) / (r - l); m[5] = 2 * n / (t - bo); m[6] = (t + bo) / (t - bo); m[10] = -(fa + n) / (fa - n); m[11] = -2 * fa * n / (fa - n); m[14] = -1; m[15] = 0; } else { m[0] = 2 / (r - l); m[3] = -(r + l) / (r - l); m[5] = 2 / (t - bo); m[7] = -(t + bo) / (t - bo); m[10] = -2 / (fa - n); m[11] = -(fa + n) / (fa - n); } return true; }
    public static bool ON_Xform_ClipToCamera(ON_Xform* a, int b, double c, double d, double e, double f, double g, double h) => ON_Xform_CameraToClip(a, b, c, d, e, f, g, h) && VG.Inv(a->m_xform, 4, 0);
    public static bool ON_Xform_ClipToScreen(ON_Xform* a, double b, double c, double d, double e, double f, double g) { double* m = a->m_xform; VG.Id(m); m[0] = 0.5 * (c - b); m[3] = 0.5 * (c + b); m[5] = 0.5 * (e - d); m[7] = 0.5 * (e + d); m[10] = 0.5 * (g - f); m[11] = 0.5 * (g + f); return b != c && d != e; }
    public static bool ON_Xform_ScreenToClip(ON_Xform* a, double b, double c, double d, double e, double f, double g) => ON_Xform_ClipToScreen(a, b, c, d, e, f, g) && VG.Inv(a->m_xform, 4, 0);
    public static bool ON_Xform_IntervalChange(ON_Xform* a, int b, ON_Interval c, ON_Interval d) { VG.Id(a->m_xform); if (b < 0 || b > 2 || c.m_t[0] == c.m_t[1]) return false; double s = (d.m_t[1] - d.m_t[0]) / (c.m_t[1] - c.m_t[0]); a->m_xform[5 * b] = s; a->m_xform[4 * b + 3] = d.m_t[0] - s * c.m_t[0]; return true; }
    public static bool ON_Polyline_CreateInscribedPolygon(ON_Polyline* a, ON_Circle* b, int c) => VG.Polygon(a, b, c, 1, 0, 1);
    public static bool ON_Polyline_CreateCircumscribedPolygon(ON_Polyline* a, ON_Circle* b, int c) => c >= 3 && VG.Polygon(a, b, c, 1 / Math.Cos(Math.PI / c), Math.PI / c, 1);
    public static bool ON_Polyline_CreateStarPolygon(ON_Polyline* a, ON_Circle* b, double c, int d) => VG.Polygon(a, b, 2 * d, 1, 0, c / b->radius) && d >= 3;
    public static bool ON_Polyline_IsValid(ON_Polyline* a, double b) { if (a->m_count < 2) return false; for (int i = 1; i < a->m_count; i++) if ((VG.R(&a->m_a[i]) - VG.R(&a->m_a[i - 1])).L <= b) return false; return a->m_count > 2 || (VG.R(&a->m_a[1]) - VG.R(&a->m_a[0])).L > b; }
    public static int ON_Polyline_Clean(ON_Polyline* a, double b) { int n = a->m_count; for (int i = a->m_count - 1; i > 0; i--) if ((VG.R(&a->m_a[i]) - VG.R(&a->m_a[i - 1])).L <= b && a->m_count > 2) NativeArray.Remove(a, 24, i == a->m_count - 1 ? i - 1 : i); return n - a->m_count; }
    public static int ON_Polyline_PointCount(ON_Polyline* a) => a->m_count;
    public static int ON_Polyline_SegmentCount(ON_Polyline* a) => Math.Max(0, a->m_count - 1);
    public static bool ON_Polyline_IsClosed(ON_Polyline* a, double b) { if (a->m_count < 4 || (VG.R(&a->m_a[a->m_count - 1]) - VG.R(&a->m_a[0])).L > b) return false; for (int i = 1; i < a->m_count - 1; i++) if ((VG.R(&a->m_a[i]) - VG.R(&a->m_a[0])).L > b) return true; return false; }
    public static double ON_Polyline_Length(ON_Polyline* a) { double l = 0; for (int i = 1; i < a->m_count; i++) l += (VG.R(&a->m_a[i]) - VG.R(&a->m_a[i - 1])).L; return l; }
    public static void ON_Polyline_SegmentDirection(ON_Polyline* a, int b, ON_3dVector* c) => VG.R(c) = b >= 0 && b < a->m_count - 1 ? VG.R(&a->m_a[b + 1]) - VG.R(&a->m_a[b]) : default;
    public static void ON_Polyline_SegmentTangent(ON_Polyline* a, int b, ON_3dVector* c) { ON_Polyline_SegmentDirection(a, b, c); VG.R(c) = VG.R(c).U; }
    public static void ON_Polyline_PointAt(ON_Polyline* a, double b, ON_3dPoint* c) { int i = VG.Seg(a, b); if (i < 0) { VG.R(c) = default; return; } double t = b - i; VG.R(c) = (1 - t) * VG.R(&a->m_a[i]) + t * VG.R(&a->m_a[i + 1]); }
    public static void ON_Polyline_DerivativeAt(ON_Polyline* a, double b, ON_3dVector* c) => ON_Polyline_SegmentDirection(a, VG.Seg(a, b), c);
    public static void ON_Polyline_TangentAt(ON_Polyline* a, double b, ON_3dVector* c) => ON_Polyline_SegmentTangent(a, VG.Seg(a, b), c);
    public static void ON_Polyline_ClosestPointTo(ON_Polyline* a, ON_3dPoint* b, ON_3dPoint* c) { double t = 0; if (ON_Polyline_ClosestPointTo(a, b, ref t)) ON_Polyline_PointAt(a, t, c); }
    public static bool ON_Polyline_ClosestPointTo(ON_Polyline* a, ON_3dPoint* b, ref double c) => ON_Polyline_ClosestPointTo(a, b, ref c, 0, a->m_count - 1);
    public static bool ON_Polyline_ClosestPointTo(ON_Polyline* a, ON_3dPoint* b, ref double c, int d, int e) { double best = double.MaxValue; bool r = false; for (int i = Math.Max(0, d); i < Math.Min(e, a->m_count - 1); i++) { var l = new ON_Line { from = a->m_a[i], to = a->m_a[i + 1] }; double t = Math.Max(0, Math.Min(1, VG.LineT(&l, VG.R(b)))), dd = (VG.LineAt(&l, t) - VG.R(b)).L; if (dd < best) { best = dd; c = i + t; r = true; } } if (!r && a->m_count == 1 && d <= 0) { c = 0; r = true; } return r; }
    public static ON_3dVector* ON_3dVector_New(ON_3dVector* a, ON_3dPoint* b) { a->x = b->x; a->y = b->y; a->z = b->z; return a; }
    public static ON_3dVector* ON_3dVector_New(ON_3dVector* a, ON_2dVector* b) { a->x = b->x; a->y = b->y; a->z = 0; return a; }
    public static ON_3dVector* ON_3dVector_New(ON_3dVector* a, double b, double c, double d) { a->x = b; a->y = c; a->z = d; return a; }
    public static ON_3dVector* ON_3dVector_UnitVector(int a) => (ON_3dVector*)(VG.UD + 3 * (a >= 0 && a < 3 ? a : 3));
    public static void ON_3dVector_op_MulAssign(ON_3dVector* a, double b) { a->x *= b; a->y *= b; a->z *= b; }
    public static void ON_3dVector_op_DivAssign(ON_3dVector* a, double b) { a->x /= b; a->y /= b; a->z /= b; }
    public static void ON_3dVector_op_AddAssign(ON_3dVector* a, ON_3dVector* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3dVector_op_SubAssign(ON_3dVector* a, ON_3dVector* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static double ON_3dVector_op_Mul(ON_3dVector* a, ON_4dPoint* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static double ON_3dVector_op_Mul(ON_3dVector* a, ON_3fVector* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static double ON_3dVector_op_Mul(ON_3dVector* a, ON_3dPoint* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static double ON_3dVector_op_Mul(ON_3dVector* a, ON_3dVector* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static bool ON_3dVector_op_Eq(ON_3dVector* a, ON_3dVector* b) => a->x == b->x && a->y == b->y && a->z == b->z;
    public static bool ON_3dVector_op_Le(ON_3dVector* a, ON_3dVector* b) => VG.Cmp((double*)a, (double*)b, 3) <= 0;
    public static bool ON_3dVector_op_Ge(ON_3dVector* a, ON_3dVector* b) => VG.Cmp((double*)a, (double*)b, 3) >= 0;
    public static bool ON_3dVector_op_Lt(ON_3dVector* a, ON_3dVector* b) => VG.Cmp((double*)a, (double*)b, 3) < 0;
    public static bool ON_3dVector_op_Gt(ON_3dVector* a, ON_3dVector* b) => VG.Cmp((double*)a, (double*)b, 3) > 0;
    public static bool ON_3dVector_IsValid(ON_3dVector* a) => VG.Ok(a->x) && VG.Ok(a->y) && VG.Ok(a->z);
    public static void ON_3dVector_Set(ON_3dVector* a, double b, double c, double d) { a->x = b; a->y = c; a->z = d; }
    public static int ON_3dVector_MaximumCoordinateIndex(ON_3dVector* a) => VG.MaxI((double*)a, 3, true);
    public static double ON_3dVector_MaximumCoordinate(ON_3dVector* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, true)]);
    public static int ON_3dVector_MinimumCoordinateIndex(ON_3dVector* a) => VG.MaxI((double*)a, 3, false);
    public static double ON_3dVector_MinimumCoordinate(ON_3dVector* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, false)]);
    public static double ON_3dVector_LengthSquared(ON_3dVector* a) => VG.Dot((double*)a, (double*)a, 3);
    public static double ON_3dVector_Length(ON_3dVector* a) => Math.Sqrt(VG.Dot((double*)a, (double*)a, 3));
    public static int ON_3dVector_IsParallelTo(ON_3dVector* a, ON_3dVector* b, double c) => VG.Parallel(VG.Dot((double*)a, (double*)b, 3), Math.Sqrt(VG.Dot((double*)a, (double*)a, 3)), Math.Sqrt(VG.Dot((double*)b, (double*)b, 3)), c);
    public static bool ON_3dVector_IsPerpendicularTo(ON_3dVector* a, ON_3dVector* b, double c) => VG.Perp(VG.Dot((double*)a, (double*)b, 3), Math.Sqrt(VG.Dot((double*)a, (double*)a, 3)), Math.Sqrt(VG.Dot((double*)b, (double*)b, 3)), c);
    public static double ON_3dVector_Fuzz(ON_3dVector* a, double b) => Math.Max(b, Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, true)]) * VG.RelTol);
    public static void ON_3dVector_Zero(ON_3dVector* a) => *a = default;
    public static void ON_3dVector_Reverse(ON_3dVector* a) { a->x = -a->x; a->y = -a->y; a->z = -a->z; }
    public static bool ON_3dVector_Unitize(ON_3dVector* a) => VG.Unitize((double*)a, 3);
    public static double ON_3dVector_LengthAndUnitize(ON_3dVector* a) { double l = Math.Sqrt(VG.Dot((double*)a, (double*)a, 3)); return VG.Unitize((double*)a, 3) ? l : 0; }
    public static bool ON_3dVector_IsTiny(ON_3dVector* a, double b) => Math.Abs(a->x) <= b && Math.Abs(a->y) <= b && Math.Abs(a->z) <= b;
    public static bool ON_3dVector_IsZero(ON_3dVector* a) => a->x == 0 && a->y == 0 && a->z == 0;
    public static bool ON_3dVector_PerpendicularTo(ON_3dVector* a, ON_3dVector* b) => VG.PerpTo(VG.R(b), out VG.R(a));
    public static bool ON_3dVector_PerpendicularTo(ON_3dVector* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) { VG.R(a) = ((VG.R(c) - VG.R(b)) ^ (VG.R(d) - VG.R(b))).U; return VG.R(a).L > 0; }
    public static void ON_3dVector_Transform(ON_3dVector* a, ON_Xform* b) { var v = VG.XV(b->m_xform, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static void ON_3dVector_Rotate(ON_3dVector* a, double b, ON_3dVector* c) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(c->x, c->y, c->z), default); var v = VG.XV(m, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static void ON_3dVector_Rotate(ON_3dVector* a, double b, double c, ON_3dVector* d) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(d->x, d->y, d->z), default); var v = VG.XV(m, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static ON_3fVector* ON_3fVector_New_Construct3fVector(ON_3fVector* a, ON_3dVector* b) { a->x = (float)b->x; a->y = (float)b->y; a->z = (float)b->z; return a; }
    public static ON_3fVector* ON_3fVector_New_Construct3fVector(ON_3fVector* a, ON_3fPoint* b) { a->x = b->x; a->y = b->y; a->z = b->z; return a; }
    public static ON_3fVector* ON_3fVector_New_Construct3fVector(ON_3fVector* a, ON_2fVector* b) { a->x = b->x; a->y = b->y; a->z = 0; return a; }
    public static ON_3fVector* ON_3fVector_New_Construct3fVector(ON_3fVector* a, float b, float c, float d) { a->x = b; a->y = c; a->z = d; return a; }
    public static ON_3fVector* ON_3fVector_UnitVector3f(int a) => (ON_3fVector*)(VG.UF + 3 * (a >= 0 && a < 3 ? a : 3));
    public static void ON_3fVector_op_MulAssign(ON_3fVector* a, float b) { a->x *= b; a->y *= b; a->z *= b; }
    public static void ON_3fVector_op_DivAssign(ON_3fVector* a, float b) { a->x /= b; a->y /= b; a->z /= b; }
    public static void ON_3fVector_op_AddAssign(ON_3fVector* a, ON_3fVector* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3fVector_op_SubAssign(ON_3fVector* a, ON_3fVector* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static float ON_3fVector_DotProduct(ON_3fVector* a, ON_4fPoint* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z);
    public static double ON_3fVector_DotProduct(ON_3fVector* a, ON_3dVector* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static float ON_3fVector_DotProduct(ON_3fVector* a, ON_3fPoint* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z);
    public static float ON_3fVector_DotProduct(ON_3fVector* a, ON_3fVector* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z);
    public static bool ON_3fVector_op_Eq(ON_3fVector* a, ON_3fVector* b) => a->x == b->x && a->y == b->y && a->z == b->z;
    public static bool ON_3fVector_IsLessOrEqual(ON_3fVector* a, ON_3fVector* b) => VG.Cmp((float*)a, (float*)b, 3) <= 0;
    public static bool ON_3fVector_IsGreaterOrEqual(ON_3fVector* a, ON_3fVector* b) => VG.Cmp((float*)a, (float*)b, 3) >= 0;
    public static bool ON_3fVector_op_Lt(ON_3fVector* a, ON_3fVector* b) => VG.Cmp((float*)a, (float*)b, 3) < 0;
    public static bool ON_3fVector_op_Gt(ON_3fVector* a, ON_3fVector* b) => VG.Cmp((float*)a, (float*)b, 3) > 0;
    public static void ON_3fVector_Set(ON_3fVector* a, float b, float c, float d) { a->x = b; a->y = c; a->z = d; }
    public static int ON_3fVector_MaximumCoordinateIndex(ON_3fVector* a) => VG.MaxI((float*)a, 3);
    public static double ON_3fVector_MaximumCoordinate(ON_3fVector* a) => Math.Abs(((float*)a)[VG.MaxI((float*)a, 3)]);
    public static double ON_3fVector_LengthSquared(ON_3fVector* a) => VG.Dot((float*)a, (float*)a, 3);
    public static double ON_3fVector_Length(ON_3fVector* a) => Math.Sqrt(VG.Dot((float*)a, (float*)a, 3));
    public static bool ON_3fVector_IsPerpendicularTo(ON_3fVector* a, ON_3fVector* b, double c) => VG.Perp(VG.Dot((float*)a, (float*)b, 3), Math.Sqrt(VG.Dot((float*)a, (float*)a, 3)), Math.Sqrt(VG.Dot((float*)b, (float*)b, 3)), c);
    public static double ON_3fVector_Fuzz(ON_3fVector* a, double b) => Math.Max(b, Math.Abs(((float*)a)[VG.MaxI((float*)a, 3)]) * VG.RelTol);
    public static void ON_3fVector_Zero(ON_3fVector* a) => *a = default;
    public static void ON_3fVector_Reverse(ON_3fVector* a) { a->x = -a->x; a->y = -a->y; a->z = -a->z; }
    public static bool ON_3fVector_Unitize(ON_3fVector* a) => VG.Unitize((float*)a, 3);
    public static bool ON_3fVector_IsTiny(ON_3fVector* a, double b) => Math.Abs(a->x) <= b && Math.Abs(a->y) <= b && Math.Abs(a->z) <= b;
    public static bool ON_3fVector_IsZero(ON_3fVector* a) => a->x == 0 && a->y == 0 && a->z == 0;
    public static bool ON_3fVector_PerpendicularTo(ON_3fVector* a, ON_3fVector* b) { bool r = VG.PerpTo(new VG.V(b->x, b->y, b->z), out var v); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; return r; }
    public static void ON_3fVector_Rotate(ON_3fVector* a, double b, ON_3fVector* c) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(c->x, c->y, c->z), default); var v = VG.XV(m, new VG.V(a->x, a->y, a->z)); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; }
    public static void ON_3fVector_Rotate(ON_3fVector* a, double b, double c, ON_3fVector* d) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(d->x, d->y, d->z), default); var v = VG.XV(m, new VG.V(a->x, a->y, a->z)); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; }
    public static ON_Cylinder* ON_Cylinder_New(ON_Cylinder* a) { ON_Circle_New(&a->circle); a->height[0] = a->height[1] = 0; return a; }
    public static ON_Cylinder* ON_Cylinder_New(ON_Cylinder* a, ON_Circle* b) { ON_Cylinder_Create(a, b); return a; }
    public static ON_Cylinder* ON_Cylinder_New(ON_Cylinder* a, ON_Circle* b, double c) { ON_Cylinder_Create(a, b, c); return a; }
    public static void ON_Cylinder_Dtor(ON_Cylinder* a) { }
    public static bool ON_Cylinder_Create(ON_Cylinder* a, ON_Circle* b) { a->circle = *b; a->height[0] = a->height[1] = 0; return ON_Cylinder_IsValid(a); }
    public static bool ON_Cylinder_Create(ON_Cylinder* a, ON_Circle* b, double c) { a->circle = *b; a->height[0] = Math.Min(0, c); a->height[1] = Math.Max(0, c); return ON_Cylinder_IsValid(a); }
    public static bool ON_Cylinder_IsValid(ON_Cylinder* a) => ON_Circle_IsValid(&a->circle) && a->height[0] <= a->height[1];
    public static bool ON_Cylinder_IsFinite(ON_Cylinder* a) => a->height[0] != a->height[1];
    public static ON_3dVector* ON_Cylinder_Axis(ON_Cylinder* a) => &a->circle.plane.zaxis;
    public static ON_3dPoint* ON_Cylinder_Center(ON_Cylinder* a) => &a->circle.plane.origin;
    public static double ON_Cylinder_GetHeight(ON_Cylinder* a) => a->height[1] - a->height[0];
    public static bool ON_Cylinder_Rotate(ON_Cylinder* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->circle.plane.origin)); return VG.PXformScaled(&a->circle.plane, x.m_xform, &a->circle.radius, 3); }
    public static bool ON_Cylinder_Rotate(ON_Cylinder* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return VG.PXformScaled(&a->circle.plane, x.m_xform, &a->circle.radius, 3); }
    public static bool ON_Cylinder_Rotate(ON_Cylinder* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->circle.plane.origin)); return VG.PXformScaled(&a->circle.plane, x.m_xform, &a->circle.radius, 3); }
    public static bool ON_Cylinder_Rotate(ON_Cylinder* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return VG.PXformScaled(&a->circle.plane, x.m_xform, &a->circle.radius, 3); }
    public static bool ON_Cylinder_Translate(ON_Cylinder* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return VG.PXformScaled(&a->circle.plane, x.m_xform, &a->circle.radius, 3); }
    public static int ON_Cylinder_GetNurbForm(ON_Cylinder* a, ON_NurbsSurface* b) => ON_Cylinder_IsValid(a) && ON_Cylinder_IsFinite(a) ? VG.RevNurbs(b, &a->circle.plane, new[] { a->circle.radius, a->circle.radius }, new[] { a->height[0], a->height[1] }, new[] { 1.0, 1.0 }, new[] { a->height[0], a->height[1] }, 2) : 0;
    public static ON_RevSurface* ON_Cylinder_RevSurfaceForm(ON_Cylinder* a, ON_RevSurface* b) { if (!ON_Cylinder_IsValid(a) || !ON_Cylinder_IsFinite(a)) return null; ON_Circle c0, c1; ON_Cylinder_CircleAt(a, a->height[0], &c0); ON_Cylinder_CircleAt(a, a->height[1], &c1); ON_BoundingBox bb, b1; ON_Circle_BoundingBox(&c0, &bb); ON_Circle_BoundingBox(&c1, &b1); ON_BoundingBox_Union(&bb, &b1); ON_Line l; ON_Cylinder_LineAt(a, 0, &l); return VG.RevForm(b, &a->circle.plane, VG.LineCurve(VG.R(&l.from), VG.R(&l.to), a->height[0], a->height[1]), bb); }
    public static void ON_Cylinder_CircleAt(ON_Cylinder* a, double b, ON_Circle* c) { *c = a->circle; VG.R(&c->plane.origin) = VG.PAt(&a->circle.plane, 0, 0, b); VG.PUpd(&c->plane); }
    public static void ON_Cylinder_LineAt(ON_Cylinder* a, double b, ON_Line* c) { VG.V p = VG.C(&a->circle.plane, a->circle.radius, b), z = VG.R(&a->circle.plane.zaxis); VG.R(&c->from) = p + a->height[0] * z; VG.R(&c->to) = p + a->height[1] * z; }
    public static void ON_Cylinder_PointAt(ON_Cylinder* a, double b, double c, ON_3dPoint* d) => VG.R(d) = VG.C(&a->circle.plane, a->circle.radius, b) + c * VG.R(&a->circle.plane.zaxis);
    public static void ON_Cylinder_NormalAt(ON_Cylinder* a, double b, double c, ON_3dPoint* d) => VG.R(d) = VG.C(&a->circle.plane, 1, b) - VG.R(&a->circle.plane.origin);
    public static void ON_Cylinder_ClosestPointTo(ON_Cylinder* a, ON_3dPoint* b, ON_3dPoint* c) { double s = 0, t = 0; ON_Cylinder_ClosestPointTo(a, b, ref s, ref t); ON_Cylinder_PointAt(a, s, t, c); }
    public static bool ON_Cylinder_ClosestPointTo(ON_Cylinder* a, ON_3dPoint* b, ref double c, ref double d) { c = VG.Ang(&a->circle.plane, VG.R(b)); d = (VG.R(b) - VG.R(&a->circle.plane.origin)) * VG.R(&a->circle.plane.zaxis); if (ON_Cylinder_IsFinite(a)) d = Math.Max(a->height[0], Math.Min(a->height[1], d)); return ON_Cylinder_IsValid(a); }
    public static ON_Circle* ON_Circle_New(ON_Circle* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->radius = 1; return a; }
    public static ON_Circle* ON_Circle_New(ON_Circle* a, ON_3dPoint* b, double c) { ON_Circle_Create(a, b, c); return a; }
    public static ON_Circle* ON_Circle_New(ON_Circle* a, ON_Plane* b, double c) { ON_Circle_Create(a, b, c); return a; }
    public static ON_Circle* ON_Circle_New(ON_Circle* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) { ON_Circle_Create(a, b, c, d); return a; }
    public static ON_Circle* ON_Circle_New(ON_Circle* a, ON_2dPoint* b, ON_2dPoint* c, ON_2dPoint* d) { ON_Circle_Create(a, b, c, d); return a; }
    public static ON_Circle* ON_Circle_New(ON_Circle* a, ON_Plane* b, ON_3dPoint* c, double d) { ON_Circle_Create(a, b, c, d); return a; }
    public static void ON_Circle_Dtor(ON_Circle* a) { }
    public static bool ON_Circle_Create(ON_Circle* a, ON_3dPoint* b, double c) { VG.PFrame(&a->plane, VG.R(b), new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->radius = c; return ON_Circle_IsValid(a); }
    public static bool ON_Circle_Create(ON_Circle* a, ON_Plane* b, double c) { a->plane = *b; a->radius = c; return ON_Circle_IsValid(a); }
    public static bool ON_Circle_Create(ON_Circle* a, ON_3dPoint* b, ON_3dVector* c, ON_3dPoint* d) { VG.V p = VG.R(b), t = VG.R(c), q = VG.R(d) - p, n = t ^ q, u = (n ^ t).U; double du = q * u; if (!(n.L > 0) || du == 0) return false; VG.V ctr = p + (0.5 * (q * q) / du) * u; a->radius = (p - ctr).L; return VG.PFrame(&a->plane, ctr, p - ctr, t) && ON_Circle_IsValid(a); }
    public static bool ON_Circle_Create(ON_Circle* a, ON_2dPoint* b, ON_2dVector* c, ON_2dPoint* d) { ON_3dPoint p = new ON_3dPoint { x = b->x, y = b->y }, q = new ON_3dPoint { x = d->x, y = d->y }; ON_3dVector t = new ON_3dVector { x = c->x, y = c->y }; return ON_Circle_Create(a, &p, &t, &q); }
    public static bool ON_Circle_Create(ON_Circle* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) => VG.Circle3(a, VG.R(b), VG.R(c), VG.R(d)) && ON_Circle_IsValid(a);
    public static bool ON_Circle_Create(ON_Circle* a, ON_2dPoint* b, ON_2dPoint* c, ON_2dPoint* d) => VG.Circle3(a, new VG.V(b->x, b->y, 0), new VG.V(c->x, c->y, 0), new VG.V(d->x, d->y, 0)) && ON_Circle_IsValid(a);
    public static bool ON_Circle_Create(ON_Circle* a, ON_Plane* b, ON_3dPoint* c, double d) { a->plane = *b; a->plane.origin = *c; VG.PUpd(&a->plane); a->radius = d; return ON_Circle_IsValid(a); }
    public static bool ON_Circle_IsValid(ON_Circle* a) => a->radius > 0 && VG.Ok(a->radius) && VG.PValid(&a->plane);
    public static bool ON_Circle_IsInPlane(ON_Circle* a, ON_Plane* b, double c) { VG.V n = VG.R(&b->zaxis); double d = Math.Abs(ON_Plane_DistanceTo(b, &a->plane.origin)), x = VG.R(&a->plane.xaxis) * n, y = VG.R(&a->plane.yaxis) * n; return d + a->radius * Math.Sqrt(x * x + y * y) <= c; }
    public static double ON_Circle_Diameter(ON_Circle* a) => 2 * a->radius;
    public static double ON_Circle_Circumference(ON_Circle* a) => 2 * Math.PI * Math.Abs(a->radius);
    public static ON_3dPoint* ON_Circle_Center(ON_Circle* a) => &a->plane.origin;
    public static ON_3dVector* ON_Circle_Normal(ON_Circle* a) => &a->plane.zaxis;
    public static bool ON_Circle_GetTightBoundingBox(ON_Circle* a, ON_BoundingBox* b, int c, ON_Xform* d) { var c2 = *a; if (d != null) ON_Circle_Transform(&c2, d); var s = new ON_BoundingBox(); ON_Circle_BoundingBox(&c2, &s); if (c != 0 && ON_BoundingBox_IsValid(b)) ON_BoundingBox_Union(b, &s); else *b = s; return true; }
    public static bool ON_Circle_Transform(ON_Circle* a, ON_Xform* b) => VG.PXformScaled(&a->plane, b->m_xform, &a->radius, 1);
    public static double ON_Circle_EquationAt(ON_Circle* a, ON_2dPoint* b) => a->radius != 0 ? (b->x * b->x + b->y * b->y) / (a->radius * a->radius) - 1 : 0;
    public static bool ON_Circle_Rotate(ON_Circle* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->plane.origin)); return ON_Circle_Transform(a, &x); }
    public static bool ON_Circle_Rotate(ON_Circle* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Circle_Transform(a, &x); }
    public static bool ON_Circle_Rotate(ON_Circle* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->plane.origin)); return ON_Circle_Transform(a, &x); }
    public static bool ON_Circle_Rotate(ON_Circle* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Circle_Transform(a, &x); }
    public static bool ON_Circle_Translate(ON_Circle* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Circle_Transform(a, &x); }
    public static bool ON_Circle_Reverse(ON_Circle* a) { VG.R(&a->plane.yaxis) = -VG.R(&a->plane.yaxis); VG.R(&a->plane.zaxis) = -VG.R(&a->plane.zaxis); return VG.PUpd(&a->plane); }
    public static int ON_Circle_GetNurbForm(ON_Circle* a, ON_NurbsCurve* b) => ON_Circle_IsValid(a) ? VG.CurveNurbs(b, &a->plane, a->radius, a->radius, 0, 2 * Math.PI) : 0;
    public static void ON_Circle_BoundingBox(ON_Circle* a, ON_BoundingBox* b) { VG.V o = VG.R(&a->plane.origin), n = VG.R(&a->plane.zaxis), e = default; for (int i = 0; i < 3; i++) e[i] = a->radius * Math.Sqrt(Math.Max(0, 1 - n[i] * n[i])); VG.R(&b->m_min) = o - e; VG.R(&b->m_max) = o + e; }
    public static void ON_Circle_PointAt(ON_Circle* a, double b, ON_3dPoint* c) => VG.R(c) = VG.C(&a->plane, a->radius, b);
    public static void ON_Circle_DerivativeAt(ON_Circle* a, int b, double c, ON_3dVector* d) => VG.R(d) = VG.C(&a->plane, a->radius, c + b * Math.PI / 2) - VG.R(&a->plane.origin);
    public static void ON_Circle_TangentAt(ON_Circle* a, double b, ON_3dVector* c) => VG.R(c) = VG.C(&a->plane, 1, b + Math.PI / 2) - VG.R(&a->plane.origin);
    public static void ON_Circle_ClosestPointTo(ON_Circle* a, ON_3dPoint* b, ON_3dPoint* c) { double t = 0; ON_Circle_ClosestPointTo(a, b, ref t); VG.R(c) = VG.C(&a->plane, a->radius, t); }
    public static bool ON_Circle_ClosestPointTo(ON_Circle* a, ON_3dPoint* b, ref double c) { c = VG.Ang(&a->plane, VG.R(b)); return ON_Circle_IsValid(a); }
    public static void ON_Circle_GradientAt(ON_Circle* a, ON_2dPoint* b, ON_2dVector* c) { double r2 = a->radius * a->radius; c->x = r2 != 0 ? 2 * b->x / r2 : 0; c->y = r2 != 0 ? 2 * b->y / r2 : 0; }
    public static bool ON_Circle_GetRadianFromNurbFormParameter(ON_Circle* a, double b, ref double c) { c = VG.N2A(0, 2 * Math.PI, b); return ON_Circle_IsValid(a) && b >= 0 && b <= 2 * Math.PI; }
    public static bool ON_Circle_GetNurbFormParameterFromRadian(ON_Circle* a, double b, ref double c) { c = VG.A2N(0, 2 * Math.PI, b); return ON_Circle_IsValid(a) && b >= 0 && b <= 2 * Math.PI; }
    public static ON_Matrix* ON_Matrix_New(ON_Matrix* a) { *a = default; return a; }
    public static ON_Matrix* ON_Matrix_New(ON_Matrix* a, ON_Xform* b) { *a = default; ON_Matrix_Create(a, 4, 4); for (int i = 0; i < 16; i++) VG.Mat(a)[i] = b->m_xform[i]; return a; }
    public static ON_Matrix* ON_Matrix_New(ON_Matrix* a, ON_Matrix* b) { *a = default; ON_Matrix_Create(a, b->m_row_count, b->m_col_count); for (int i = 0; i < b->m_row_count * b->m_col_count; i++) VG.Mat(a)[i] = VG.Mat(b)[i]; a->m_row0 = b->m_row0; a->m_col0 = b->m_col0; return a; }
    public static ON_Matrix* ON_Matrix_New(ON_Matrix* a, int b, int c) { *a = default; ON_Matrix_Create(a, b, c); return a; }
    public static ON_Matrix* ON_Matrix_New(ON_Matrix* a, int b, int c, int d, int e) { *a = default; ON_Matrix_Create(a, b, c, d, e); return a; }
    public static void ON_Matrix_EmergencyDestroy(ON_Matrix* a) => *a = default;
    public static bool ON_Matrix_IsValid(ON_Matrix* a) => a->m_row_count > 0 && a->m_col_count > 0 && a->m_a_h != 0;
    public static int ON_Matrix_IsSquare(ON_Matrix* a) => a->m_row_count > 0 && a->m_row_count == a->m_col_count ? 1 : 0;
    public static int ON_Matrix_RowCount(ON_Matrix* a) => a->m_row_count;
    public static int ON_Matrix_ColCount(ON_Matrix* a) => a->m_col_count;
    public static int ON_Matrix_MinCount(ON_Matrix* a) => Math.Min(a->m_row_count, a->m_col_count);
    public static int ON_Matrix_MaxCount(ON_Matrix* a) => Math.Max(a->m_row_count, a->m_col_count);
    public static void ON_Matrix_RowScale(ON_Matrix* a, int b, double c) { for (int j = 0; j < a->m_col_count; j++) VG.E(a, b - a->m_row0, j) *= c; }
    public static void ON_Matrix_ColScale(ON_Matrix* a, int b, double c) { for (int i = 0; i < a->m_row_count; i++) VG.E(a, i, b - a->m_col0) *= c; }
    public static void ON_Matrix_RowOp(ON_Matrix* a, int b, double c, int d) { for (int j = 0; j < a->m_col_count; j++) VG.E(a, b - a->m_row0, j) += c * VG.E(a, d - a->m_row0, j); }
    public static void ON_Matrix_ColOp(ON_Matrix* a, int b, double c, int d) { for (int i = 0; i < a->m_row_count; i++) VG.E(a, i, b - a->m_col0) += c * VG.E(a, i, d - a->m_col0); }
    public static bool ON_Matrix_Create(ON_Matrix* a, int b, int c) => ON_Matrix_Create(a, 0, b - 1, 0, c - 1);
    public static bool ON_Matrix_Create(ON_Matrix* a, int b, int c, int d, int e) { ON_Matrix_Destroy(a); int r = c - b + 1, n = e - d + 1; if (r <= 0 || n <= 0) return false; a->m_a_h = Handles.Of(NativeHeap.New(8 * r * n)); a->m_row_count = r; a->m_col_count = n; a->m_row0 = b; a->m_col0 = d; return true; }
    public static void ON_Matrix_Destroy(ON_Matrix* a) { if (a->m_a_h != 0) NativeHeap.Delete(VG.Mat(a)); *a = default; }
    public static void ON_Matrix_Zero(ON_Matrix* a) { for (int i = 0; i < a->m_row_count * a->m_col_count; i++) VG.Mat(a)[i] = 0; }
    public static void ON_Matrix_SetDiagonal(ON_Matrix* a, NativeDoubleArray* b) { int n = b->m_count; if (n <= 0) { ON_Matrix_Destroy(a); return; } ON_Matrix_Create(a, n, n); for (int i = 0; i < n; i++) VG.E(a, i, i) = b->m_a[i]; }
    public static void ON_Matrix_SetDiagonal(ON_Matrix* a, double b) { ON_Matrix_Zero(a); for (int i = 0; i < Math.Min(a->m_row_count, a->m_col_count); i++) VG.E(a, i, i) = b; }
    public static bool ON_Matrix_Transpose(ON_Matrix* a) { if (!ON_Matrix_IsValid(a)) return false; int r = a->m_row_count, c = a->m_col_count; double* t = stackalloc double[r * c]; for (int i = 0; i < r * c; i++) t[i] = VG.Mat(a)[i]; a->m_row_count = c; a->m_col_count = r; int o = a->m_row0; a->m_row0 = a->m_col0; a->m_col0 = o; for (int i = 0; i < r; i++) for (int j = 0; j < c; j++) VG.E(a, j, i) = t[i * c + j]; return true; }
    public static bool ON_Matrix_SwapRows(ON_Matrix* a, int b, int c) { b -= a->m_row0; c -= a->m_row0; if (b < 0 || c < 0 || b >= a->m_row_count || c >= a->m_row_count) return false; for (int j = 0; j < a->m_col_count; j++) { double t = VG.E(a, b, j); VG.E(a, b, j) = VG.E(a, c, j); VG.E(a, c, j) = t; } return true; }
    public static bool ON_Matrix_SwapCols(ON_Matrix* a, int b, int c) { b -= a->m_col0; c -= a->m_col0; if (b < 0 || c < 0 || b >= a->m_col_count || c >= a->m_col_count) return false; for (int i = 0; i < a->m_row_count; i++) { double t = VG.E(a, i, b); VG.E(a, i, b) = VG.E(a, i, c); VG.E(a, i, c) = t; } return true; }
    public static bool ON_Matrix_Invert(ON_Matrix* a, double b) => ON_Matrix_IsSquare(a) != 0 && VG.Inv(VG.Mat(a), a->m_row_count, b);
    public static bool ON_Matrix_Multiply(ON_Matrix* a, ON_Matrix* b, ON_Matrix* c) { int r = b->m_row_count, n = b->m_col_count, m = c->m_col_count; if (n != c->m_row_count || !ON_Matrix_IsValid(b) || !ON_Matrix_IsValid(c)) return false; double* t = stackalloc double[r * m]; for (int i = 0; i < r; i++) for (int j = 0; j < m; j++) { double s = 0; for (int k = 0; k < n; k++) s += VG.E(b, i, k) * VG.E(c, k, j); t[i * m + j] = s; } if (a->m_row_count != r || a->m_col_count != m) ON_Matrix_Create(a, r, m); for (int i = 0; i < r * m; i++) VG.Mat(a)[i] = t[i]; return true; }
    public static bool ON_Matrix_Add(ON_Matrix* a, ON_Matrix* b, ON_Matrix* c) { int r = b->m_row_count, m = b->m_col_count; if (r != c->m_row_count || m != c->m_col_count || !ON_Matrix_IsValid(b)) return false; double* t = stackalloc double[r * m]; for (int i = 0; i < r * m; i++) t[i] = VG.Mat(b)[i] + VG.Mat(c)[i]; if (a->m_row_count != r || a->m_col_count != m) ON_Matrix_Create(a, r, m); for (int i = 0; i < r * m; i++) VG.Mat(a)[i] = t[i]; return true; }
    public static bool ON_Matrix_Scale(ON_Matrix* a, double b) { for (int i = 0; i < a->m_row_count * a->m_col_count; i++) VG.Mat(a)[i] *= b; return ON_Matrix_IsValid(a); }
    public static bool ON_Matrix_BackSolve(ON_Matrix* a, double b, int c, ON_3dPoint* d, ON_3dPoint* e) { int n = a->m_col_count; if (n > a->m_row_count || c < a->m_row_count) return false; for (int i = a->m_row_count; i < c; i++) if (VG.R(&d[i]).L > b) return false; for (int i = n - 1; i >= 0; i--) { VG.V x = VG.R(&d[i]); for (int j = i + 1; j < n; j++) x = x - VG.E(a, i, j) * VG.R(&e[j]); VG.R(&e[i]) = x; } return true; }
    public static bool ON_Matrix_BackSolve(ON_Matrix* a, double b, int c, int d, int e, double[] f, int g, out double[] h) { int n = a->m_col_count; h = new double[n * g]; if (n > a->m_row_count || d < a->m_row_count) return false; for (int i = a->m_row_count; i < d; i++) for (int k = 0; k < c; k++) if (Math.Abs(f[i * e + k]) > b) return false; for (int i = n - 1; i >= 0; i--) for (int k = 0; k < c; k++) { double x = f[i * e + k]; for (int j = i + 1; j < n; j++) x -= VG.E(a, i, j) * h[j * g + k]; h[i * g + k] = x; } return true; }
    public static bool ON_Matrix_IsRowOrthoganal(ON_Matrix* a) => VG.Ortho(a, true, false);
    public static bool ON_Matrix_IsRowOrthoNormal(ON_Matrix* a) => VG.Ortho(a, true, true);
    public static bool ON_Matrix_IsColOrthoganal(ON_Matrix* a) => VG.Ortho(a, false, false);
    public static bool ON_Matrix_IsColOrthoNormal(ON_Matrix* a) => VG.Ortho(a, false, true);
    public static double ON_Matrix_get_m(ON_Matrix* a, int b, int c) => VG.E(a, b - a->m_row0, c - a->m_col0);
    public static int ON_DebugWritePoint(ON_3dPoint* a) { System.Diagnostics.Debug.WriteLine($"{a->x} {a->y} {a->z}"); return 1; }
    public static ON_Brep* ON_BrepSphere(ON_Sphere* a, ON_Brep* b) { var s = ON_Sphere_RevSurfaceForm_s(a, null); return s == null ? null : (ON_Brep*)BrepOps.FromSurface(b, (ON_Surface*)s); }
    public static ON_Brep* ON_BrepTorus(ON_Torus* a, ON_Brep* b) { var s = ON_Torus_RevSurfaceForm_s(a, null); return s == null ? null : (ON_Brep*)BrepOps.FromSurface(b, (ON_Surface*)s); }
    public static ON_Brep* ON_BrepCylinder(ON_Cylinder* a, int b, int c, ON_Brep* d) { var s = ON_Cylinder_RevSurfaceForm(a, null); if (s == null) return null; d = (ON_Brep*)BrepOps.FromSurface(d, (ON_Surface*)s); if (b != 0) VG.Cap(d, &a->circle.plane, a->circle.radius, a->height[0], 0, false); if (c != 0) VG.Cap(d, &a->circle.plane, a->circle.radius, a->height[1], 2, true); return d; }
    public static ON_Brep* ON_BrepCone(ON_Cone* a, int b, ON_Brep* c) { var s = ON_Cone_RevSurfaceForm(a, null); if (s == null) return null; c = (ON_Brep*)BrepOps.FromSurface(c, (ON_Surface*)s); if (b != 0) VG.Cap(c, &a->plane, a->radius, a->height, 2, a->height > 0); return c; }
    public static ON_Brep* ON_BrepTrimmedPlane(ON_Plane* a, ON_Curve* b, ON_Brep* c) => VG.TrimmedPlane(a, b, c);
    public static double ON_DotProduct(ON_3dVector* a, ON_3dVector* b) => VG.R(a) * VG.R(b);
    public static double ON_DotProduct(ON_2dVector* a, ON_2dVector* b) => a->x * b->x + a->y * b->y;
    public static float ON_DotProduct(ON_3fVector* a, ON_3fVector* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static float ON_DotProduct(ON_2fVector* a, ON_2fVector* b) => a->x * b->x + a->y * b->y;
    public static double ON_TripleProduct(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c) => (VG.R(a) ^ VG.R(b)) * VG.R(c);
    public static float ON_TripleProduct(ON_3fVector* a, ON_3fVector* b, ON_3fVector* c) => (float)((new VG.V(a->x, a->y, a->z) ^ new VG.V(b->x, b->y, b->z)) * new VG.V(c->x, c->y, c->z));
    public static int ON_Intersect(ON_Sphere* a, ON_Sphere* b, ON_Circle* c) { VG.V c0 = VG.R(&a->plane.origin), c1 = VG.R(&b->plane.origin), n = c1 - c0; double d = n.L, r0 = a->radius, r1 = b->radius; if (d == 0) return r0 == r1 ? 3 : 0; if (d > r0 + r1 || d < Math.Abs(r0 - r1)) return 0; double x = (d * d + r0 * r0 - r1 * r1) / (2 * d); VG.PNormal(&c->plane, c0 + (x / d) * n, n.U); c->radius = Math.Sqrt(Math.Max(0, r0 * r0 - x * x)); return c->radius > 0 ? 2 : 1; }
    public static int ON_Intersect(ON_Plane* a, ON_Sphere* b, ON_Circle* c) { double h = ON_Plane_DistanceTo(a, &b->plane.origin), r = b->radius; c->plane = *a; ON_Plane_ClosestPointTo(a, &b->plane.origin, &c->plane.origin); VG.PUpd(&c->plane); if (Math.Abs(h) > r) { c->radius = 0; return 0; } c->radius = Math.Sqrt(r * r - h * h); return c->radius > VG.ZeroTol * r ? 2 : 1; }
    public static bool ON_Intersect(ON_Plane* a, ON_Plane* b, ON_Line* c) { VG.V d = VG.R(&a->zaxis) ^ VG.R(&b->zaxis); if (!(d.L > VG.ZeroTol)) return false; var p = new ON_Plane(); VG.PNormal(&p, VG.R(&a->origin), d); ON_3dPoint q; if (!ON_Intersect(a, b, &p, &q)) return false; VG.R(&c->from) = VG.R(&q); VG.R(&c->to) = VG.R(&q) + d.U; return true; }
    public static bool ON_Intersect(ON_BoundingBox* a, ON_Line* b, double c, ON_Interval* d) { bool r = VG.Slab(a, VG.R(&b->from), VG.R(&b->to) - VG.R(&b->from), c, out double t0, out double t1); if (r && d != null) ON_Interval_Set(d, t0, t1); return r; }
    public static int ON_Intersect(ON_Line* a, ON_Cylinder* b, ON_3dPoint* c, ON_3dPoint* d) { VG.V z = VG.R(&b->circle.plane.zaxis), o = VG.R(&a->from) - VG.R(&b->circle.plane.origin), u = VG.R(&a->to) - VG.R(&a->from); VG.V op = o - (o * z) * z, up = u - (u * z) * z; double r = b->circle.radius, A = up * up, Bq = 2 * (up * op), C = op * op - r * r, D = Bq * Bq - 4 * A * C; if (!(A > 0)) return C == 0 ? 3 : 0; if (D < 0) return 0; double s = Math.Sqrt(D); VG.R(c) = VG.LineAt(a, (-Bq - s) / (2 * A)); VG.R(d) = VG.LineAt(a, (-Bq + s) / (2 * A)); return s > 0 ? 2 : 1; }
    public static int ON_Intersect(ON_Line* a, ON_Sphere* b, ON_3dPoint* c, ON_3dPoint* d) { VG.V o = VG.R(&a->from), u = VG.R(&a->to) - o, w = o - VG.R(&b->plane.origin); double A = u * u, Bq = 2 * (u * w), C = w * w - b->radius * b->radius, D = Bq * Bq - 4 * A * C; if (!(A > 0) || D < 0) { VG.R(c) = VG.R(d) = VG.LineAt(a, A > 0 ? -(u * w) / A : 0); return 0; } double s = Math.Sqrt(D); VG.R(c) = VG.LineAt(a, (-Bq - s) / (2 * A)); VG.R(d) = VG.LineAt(a, (-Bq + s) / (2 * A)); return s > 0 ? 2 : 1; }
    public static bool ON_Intersect(ON_Plane* a, ON_Plane* b, ON_Plane* c, ON_3dPoint* d) { double* m = stackalloc double[9]; ON_PlaneEquation*[] e = { &a->plane_equation, &b->plane_equation, &c->plane_equation }; for (int i = 0; i < 3; i++) { m[3 * i] = e[i]->x; m[3 * i + 1] = e[i]->y; m[3 * i + 2] = e[i]->z; } if (!VG.Inv(m, 3, VG.ZeroTol)) return false; for (int i = 0; i < 3; i++) VG.R(d)[i] = -(m[3 * i] * e[0]->d + m[3 * i + 1] * e[1]->d + m[3 * i + 2] * e[2]->d); return true; }
    public static int ON_EvNormalPartials(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g) { VG.V n = VG.R(a) ^ VG.R(b), nu = (VG.R(c) ^ VG.R(b)) + (VG.R(a) ^ VG.R(d)), nv = (VG.R(d) ^ VG.R(b)) + (VG.R(a) ^ VG.R(e)); double l = n.L; if (!(l > 0)) { VG.R(f) = VG.R(g) = default; return 0; } VG.V un = n / l; VG.R(f) = (nu - (nu * un) * un) / l; VG.R(g) = (nv - (nv * un) * un) / l; return 1; }
    public static int ON_Pullback3dVector(ON_3dVector* a, double b, ON_3dVector* c, ON_3dVector* d, ON_3dVector* e, ON_3dVector* f, ON_3dVector* g, ON_2dVector* h) { VG.V du = VG.R(c), dv = VG.R(d), v = VG.R(a); if (b != 0) { ON_3dVector ns, nt; ON_EvNormalPartials(c, d, e, f, g, &ns, &nt); du = du + b * VG.R(&ns); dv = dv + b * VG.R(&nt); } double a11 = du * du, a12 = du * dv, a22 = dv * dv, b1 = v * du, b2 = v * dv, det = a11 * a22 - a12 * a12; if (det == 0) { h->x = h->y = 0; return 0; } h->x = (b1 * a22 - b2 * a12) / det; h->y = (a11 * b2 - a12 * b1) / det; return 1; }
    public static int ON_EvCurvature(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c, ON_3dVector* d) { VG.V d1 = VG.R(a), d2 = VG.R(b); double l = d1.L; if (!(l > 0)) { VG.R(c) = VG.R(d) = default; return 0; } VG.V t = d1 / l; VG.R(c) = t; VG.R(d) = (d2 - (d2 * t) * t) / (l * l); return 1; }
    public static ON_NurbsSurface* ON_NurbsSurfaceQuadrilateral(ON_3dPoint* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d, ON_NurbsSurface* e) { if (e == null) e = ON_NurbsSurface_New(); ON_NurbsSurface_New_Create(e, 3, 0, 2, 2, 2, 2); ON_NurbsSurface_SetCV(e, 0, 0, a); ON_NurbsSurface_SetCV(e, 1, 0, b); ON_NurbsSurface_SetCV(e, 1, 1, c); ON_NurbsSurface_SetCV(e, 0, 1, d); for (int i = 0; i < 2; i++) { ON_NurbsSurface_SetKnot(e, i, 0, 0); ON_NurbsSurface_SetKnot(e, i, 1, 1); } return e; }
    public static double ON_WedgeProduct(ON_2dVector* a, ON_2dVector* b) => a->x * b->y - a->y * b->x;
    public static bool ON_IsOrthogonalFrame(ON_2dVector* a, ON_2dVector* b) { double la = Math.Sqrt(a->x * a->x + a->y * a->y), lb = Math.Sqrt(b->x * b->x + b->y * b->y); return la > 0 && lb > 0 && Math.Abs(a->x * b->x + a->y * b->y) <= VG.Sqrt_Eps * la * lb; }
    public static bool ON_IsOrthogonalFrame(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c) { VG.V x = VG.R(a), y = VG.R(b), z = VG.R(c); double lx = x.L, ly = y.L, lz = z.L, t = VG.Sqrt_Eps; return lx > 0 && ly > 0 && lz > 0 && Math.Abs(x * y) <= t * lx * ly && Math.Abs(y * z) <= t * ly * lz && Math.Abs(z * x) <= t * lz * lx; }
    public static bool ON_IsOrthonormalFrame(ON_2dVector* a, ON_2dVector* b) => ON_IsOrthogonalFrame(a, b) && Math.Abs(Math.Sqrt(a->x * a->x + a->y * a->y) - 1) <= VG.Sqrt_Eps && Math.Abs(Math.Sqrt(b->x * b->x + b->y * b->y) - 1) <= VG.Sqrt_Eps;
    public static bool ON_IsOrthonormalFrame(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c) => ON_IsOrthogonalFrame(a, b, c) && Math.Abs(VG.R(a).L - 1) <= VG.Sqrt_Eps && Math.Abs(VG.R(b).L - 1) <= VG.Sqrt_Eps && Math.Abs(VG.R(c).L - 1) <= VG.Sqrt_Eps;
    public static bool ON_IsRightHandFrame(ON_2dVector* a, ON_2dVector* b) => ON_IsOrthonormalFrame(a, b) && a->x * b->y - a->y * b->x > 0;
    public static bool ON_IsRightHandFrame(ON_3dVector* a, ON_3dVector* b, ON_3dVector* c) => ON_IsOrthonormalFrame(a, b, c) && (VG.R(a) ^ VG.R(b)) * VG.R(c) > 0;
    public static ON_Torus* ON_Torus_new_s(ON_Torus* a, ON_Circle* b, double c) { ON_Torus_Create_s(a, b, c); return a; }
    public static ON_Torus* ON_Torus_new_s(ON_Torus* a, ON_Plane* b, double c, double d) { ON_Torus_Create_s(a, b, c, d); return a; }
    public static ON_Torus* ON_Torus_New(ON_Torus* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->major_radius = a->minor_radius = 0; return a; }
    public static void ON_Torus_Dtor_Delete(ON_Torus* a) { }
    /// <summary>
    /// The text log b is never written. openNURBS's ON_Torus::IsValid prints which check failed to
    /// a non-null log: a non-positive minor radius, a major radius not above the minor one, or an
    /// invalid plane. The same three conditions decide the result here.
    /// </summary>
    public static int ON_Torus_IsValid_s(ON_Torus* a, ON_TextLog* b) => a->minor_radius > 0 && a->major_radius > a->minor_radius && VG.PValid(&a->plane) ? 1 : 0;
    public static int ON_Torus_Create_s(ON_Torus* a, ON_Circle* b, double c) => ON_Torus_Create_s(a, &b->plane, b->radius, c);
    public static int ON_Torus_Create_s(ON_Torus* a, ON_Plane* b, double c, double d) { a->plane = *b; a->major_radius = c; a->minor_radius = d; return ON_Torus_IsValid_s(a, null); }
    public static double ON_Torus_MajorRadius(ON_Torus* a) => a->major_radius;
    public static double ON_Torus_MinorRadius(ON_Torus* a) => a->minor_radius;
    public static int ON_Torus_Rotate(ON_Torus* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->plane.origin)); return ON_Torus_Transform(a, &x); }
    public static int ON_Torus_Rotate(ON_Torus* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Torus_Transform(a, &x); }
    public static int ON_Torus_Rotate(ON_Torus* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->plane.origin)); return ON_Torus_Transform(a, &x); }
    public static int ON_Torus_Rotate(ON_Torus* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Torus_Transform(a, &x); }
    public static int ON_Torus_Translate(ON_Torus* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Torus_Transform(a, &x); }
    public static int ON_Torus_Transform(ON_Torus* a, ON_Xform* b) => VG.PXformScaled(&a->plane, b->m_xform, &a->major_radius, 2) ? 1 : 0;
    public static int ON_Torus_GetNurbForm_s(ON_Torus* a, ON_NurbsSurface* b) { if (ON_Torus_IsValid_s(a, null) == 0) return 0; VG.ArcCV(a->major_radius, 0, a->minor_radius, a->minor_radius, 0, 2 * Math.PI, out var r, out var z, out var w, out var k); return VG.RevNurbs(b, &a->plane, r, z, w, k, 3); }
    public static ON_RevSurface* ON_Torus_RevSurfaceForm_s(ON_Torus* a, ON_RevSurface* b) { if (ON_Torus_IsValid_s(a, null) == 0) return null; ON_Circle c; ON_Circle_Create(&c, &a->plane, a->major_radius); ON_BoundingBox bb; ON_Circle_BoundingBox(&c, &bb); VG.V m = new VG.V(a->minor_radius, a->minor_radius, a->minor_radius); VG.R(&bb.m_min) = VG.R(&bb.m_min) - m; VG.R(&bb.m_max) = VG.R(&bb.m_max) + m; return VG.RevForm(b, &a->plane, VG.ArcCurve(VG.PAt(&a->plane, a->major_radius, 0), VG.R(&a->plane.xaxis), VG.R(&a->plane.zaxis), a->minor_radius, 0, 2 * Math.PI), bb); }
    public static ON_2fPoint* ON_2fPoint_New(ON_2fPoint* a, ON_2fVector* b) { a->x = b->x; a->y = b->y; return a; }
    public static ON_2fPoint* ON_2fPoint_New(ON_2fPoint* a, ON_4fPoint* b) { a->x = (b->x / (b->w != 0 ? b->w : 1)); a->y = (b->y / (b->w != 0 ? b->w : 1)); return a; }
    public static ON_2fPoint* ON_2fPoint_New(ON_2fPoint* a, ON_3fPoint* b) { a->x = b->x; a->y = b->y; return a; }
    public static ON_2fPoint* ON_2fPoint_New(ON_2fPoint* a, float b, float c) { a->x = b; a->y = c; return a; }
    public static void ON_2fPoint_op_MulAssign(ON_2fPoint* a, float b) { a->x *= b; a->y *= b; }
    public static void ON_2fPoint_op_DivAssign(ON_2fPoint* a, float b) { a->x /= b; a->y /= b; }
    public static void ON_2fPoint_op_AddAssign(ON_2fPoint* a, ON_2fVector* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2fPoint_op_AddAssign(ON_2fPoint* a, ON_2fPoint* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2fPoint_op_SubAssign(ON_2fPoint* a, ON_2fVector* b) { a->x -= b->x; a->y -= b->y; }
    public static void ON_2fPoint_op_SubAssign(ON_2fPoint* a, ON_2fPoint* b) { a->x -= b->x; a->y -= b->y; }
    public static float ON_2fPoint_op_Mul(ON_2fPoint* a, ON_4fPoint* b) => (float)(a->x * b->x + a->y * b->y + b->w);
    public static float ON_2fPoint_op_Mul(ON_2fPoint* a, ON_2fVector* b) => (float)(a->x * b->x + a->y * b->y);
    public static float ON_2fPoint_op_Mul(ON_2fPoint* a, ON_2fPoint* b) => (float)(a->x * b->x + a->y * b->y);
    public static bool ON_2fPoint_op_Eq(ON_2fPoint* a, ON_2fPoint* b) => a->x == b->x && a->y == b->y;
    public static bool ON_2fPoint_op_Le(ON_2fPoint* a, ON_2fPoint* b) => VG.Cmp((float*)a, (float*)b, 2) <= 0;
    public static bool ON_2fPoint_op_Ge(ON_2fPoint* a, ON_2fPoint* b) => VG.Cmp((float*)a, (float*)b, 2) >= 0;
    public static bool ON_2fPoint_op_Lt(ON_2fPoint* a, ON_2fPoint* b) => VG.Cmp((float*)a, (float*)b, 2) < 0;
    public static bool ON_2fPoint_op_Gt(ON_2fPoint* a, ON_2fPoint* b) => VG.Cmp((float*)a, (float*)b, 2) > 0;
    public static void ON_2fPoint_Set(ON_2fPoint* a, float b, float c) { a->x = b; a->y = c; }
    public static double ON_2fPoint_DistanceTo(ON_2fPoint* a, ON_2fPoint* b) => Math.Sqrt(((double)a->x - b->x) * ((double)a->x - b->x) + ((double)a->y - b->y) * ((double)a->y - b->y));
    public static int ON_2fPoint_MaximumCoordinateIndex(ON_2fPoint* a) => VG.MaxI((float*)a, 2);
    public static double ON_2fPoint_MaximumCoordinate(ON_2fPoint* a) => Math.Abs(((float*)a)[VG.MaxI((float*)a, 2)]);
    public static void ON_2fPoint_Zero(ON_2fPoint* a) => *a = default;
    public static void ON_2fPoint_Transform(ON_2fPoint* a, ON_Xform* b) { var v = VG.XP(b->m_xform, new VG.V(a->x, a->y, 0)); a->x = (float)v.x; a->y = (float)v.y; }
    public static void ON_2fPoint_Rotate(ON_2fPoint* a, double b, ON_2fPoint* c) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(0, 0, 1), new VG.V(c->x, c->y, 0)); var v = VG.XP(m, new VG.V(a->x, a->y, 0)); a->x = (float)v.x; a->y = (float)v.y; }
    public static void ON_2fPoint_Rotate(ON_2fPoint* a, double b, double c, ON_2fPoint* d) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(0, 0, 1), new VG.V(d->x, d->y, 0)); var v = VG.XP(m, new VG.V(a->x, a->y, 0)); a->x = (float)v.x; a->y = (float)v.y; }
    public static bool ON_PlaneEquation_IsValid(ON_PlaneEquation* a) => VG.Ok(a->x) && VG.Ok(a->y) && VG.Ok(a->z) && VG.Ok(a->d) && (a->x != 0 || a->y != 0 || a->z != 0);
    public static bool ON_PlaneEquation_Create(ON_PlaneEquation* a, ON_3dPoint b, ON_3dVector c) { VG.V n = VG.R(&c).U; a->x = n.x; a->y = n.y; a->z = n.z; a->d = -(n * VG.R(&b)); return ON_PlaneEquation_IsValid(a); }
    public static double ON_PlaneEquation_ValueAt(ON_PlaneEquation* a, ON_3dVector b) => a->x * b.x + a->y * b.y + a->z * b.z + a->d;
    public static double ON_PlaneEquation_ValueAt(ON_PlaneEquation* a, ON_4dPoint b) => a->x * b.x + a->y * b.y + a->z * b.z + a->d * b.w;
    public static double ON_PlaneEquation_ValueAt(ON_PlaneEquation* a, ON_3dPoint b) => a->x * b.x + a->y * b.y + a->z * b.z + a->d;
    public static double ON_PlaneEquation_ValueAt(ON_PlaneEquation* a, double b, double c, double d) => a->x * b + a->y * c + a->z * d + a->d;
    public static bool ON_PlaneEquation_Transform(ON_PlaneEquation* a, ON_Xform* b) { var m = *b; if (!VG.Inv(m.m_xform, 4, 0)) return false; double* e = stackalloc double[] { a->x, a->y, a->z, a->d }, r = (double*)a; for (int j = 0; j < 4; j++) r[j] = e[0] * m.m_xform[j] + e[1] * m.m_xform[4 + j] + e[2] * m.m_xform[8 + j] + e[3] * m.m_xform[12 + j]; return ON_PlaneEquation_IsValid(a); }
    public static double ON_PlaneEquation_MinimumValueAt(ON_PlaneEquation* a, ON_BoundingBox* b) { double v = double.MaxValue; for (int i = 0; i < 8; i++) { var p = VG.Corner(b, i & 1, (i >> 1) & 1, i >> 2); v = Math.Min(v, ON_PlaneEquation_ValueAt(a, p.x, p.y, p.z)); } return v; }
    public static double ON_PlaneEquation_MaximumValueAt(ON_PlaneEquation* a, ON_BoundingBox* b) { double v = double.MinValue; for (int i = 0; i < 8; i++) { var p = VG.Corner(b, i & 1, (i >> 1) & 1, i >> 2); v = Math.Max(v, ON_PlaneEquation_ValueAt(a, p.x, p.y, p.z)); } return v; }
    public static void ON_PlaneEquation_ClosestPointTo(ON_PlaneEquation* a, ON_3dPoint* b, ON_3dPoint* c) { VG.V n = new VG.V(a->x, a->y, a->z); double nn = n * n; VG.R(c) = nn > 0 ? VG.R(b) - (ON_PlaneEquation_ValueAt(a, b->x, b->y, b->z) / nn) * n : VG.R(b); }
    public static ON_3fPoint* ON_3fPoint_New(ON_3fPoint* a, ON_3fVector* b) { a->x = b->x; a->y = b->y; a->z = b->z; return a; }
    public static ON_3fPoint* ON_3fPoint_New(ON_3fPoint* a, ON_4fPoint* b) { a->x = (b->x / (b->w != 0 ? b->w : 1)); a->y = (b->y / (b->w != 0 ? b->w : 1)); a->z = (b->z / (b->w != 0 ? b->w : 1)); return a; }
    public static ON_3fPoint* ON_3fPoint_New(ON_3fPoint* a, ON_2fPoint* b) { a->x = b->x; a->y = b->y; a->z = 0; return a; }
    public static ON_3fPoint* ON_3fPoint_New(ON_3fPoint* a, float b, float c, float d) { a->x = b; a->y = c; a->z = d; return a; }
    public static void ON_3fPoint_op_MulAssign(ON_3fPoint* a, float b) { a->x *= b; a->y *= b; a->z *= b; }
    public static void ON_3fPoint_op_DivAssign(ON_3fPoint* a, float b) { a->x /= b; a->y /= b; a->z /= b; }
    public static void ON_3fPoint_op_AddAssign(ON_3fPoint* a, ON_3fVector* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3fPoint_op_AddAssign(ON_3fPoint* a, ON_3fPoint* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3fPoint_op_SubAssign(ON_3fPoint* a, ON_3fVector* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static void ON_3fPoint_op_SubAssign(ON_3fPoint* a, ON_3fPoint* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static float ON_3fPoint_op_Mul(ON_3fPoint* a, ON_4fPoint* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z + b->w);
    public static float ON_3fPoint_op_Mul(ON_3fPoint* a, ON_3fVector* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z);
    public static float ON_3fPoint_op_Mul(ON_3fPoint* a, ON_3fPoint* b) => (float)(a->x * b->x + a->y * b->y + a->z * b->z);
    public static bool ON_3fPoint_op_Eq(ON_3fPoint* a, ON_3fPoint* b) => a->x == b->x && a->y == b->y && a->z == b->z;
    public static bool ON_3fPoint_op_Le(ON_3fPoint* a, ON_3fPoint* b) => VG.Cmp((float*)a, (float*)b, 3) <= 0;
    public static bool ON_3fPoint_op_Ge(ON_3fPoint* a, ON_3fPoint* b) => VG.Cmp((float*)a, (float*)b, 3) >= 0;
    public static bool ON_3fPoint_op_Lt(ON_3fPoint* a, ON_3fPoint* b) => VG.Cmp((float*)a, (float*)b, 3) < 0;
    public static bool ON_3fPoint_op_Gt(ON_3fPoint* a, ON_3fPoint* b) => VG.Cmp((float*)a, (float*)b, 3) > 0;
    public static void ON_3fPoint_Set(ON_3fPoint* a, float b, float c, float d) { a->x = b; a->y = c; a->z = d; }
    public static double ON_3fPoint_DistanceTo(ON_3fPoint* a, ON_3fPoint* b) => Math.Sqrt(((double)a->x - b->x) * ((double)a->x - b->x) + ((double)a->y - b->y) * ((double)a->y - b->y) + ((double)a->z - b->z) * ((double)a->z - b->z));
    public static int ON_3fPoint_MaximumCoordinateIndex(ON_3fPoint* a) => VG.MaxI((float*)a, 3);
    public static double ON_3fPoint_MaximumCoordinate(ON_3fPoint* a) => Math.Abs(((float*)a)[VG.MaxI((float*)a, 3)]);
    public static double ON_3fPoint_Fuzz(ON_3fPoint* a, double b) => Math.Max(b, Math.Abs(((float*)a)[VG.MaxI((float*)a, 3)]) * VG.RelTol);
    public static void ON_3fPoint_Zero(ON_3fPoint* a) => *a = default;
    public static void ON_3fPoint_Transform(ON_3fPoint* a, ON_Xform* b) { var v = VG.XP(b->m_xform, new VG.V(a->x, a->y, a->z)); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; }
    public static void ON_3fPoint_Rotate(ON_3fPoint* a, double b, ON_3fVector* c, ON_3fPoint* d) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(c->x, c->y, c->z), new VG.V(d->x, d->y, d->z)); var v = VG.XP(m, new VG.V(a->x, a->y, a->z)); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; }
    public static void ON_3fPoint_Rotate(ON_3fPoint* a, double b, double c, ON_3fVector* d, ON_3fPoint* e) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(d->x, d->y, d->z), new VG.V(e->x, e->y, e->z)); var v = VG.XP(m, new VG.V(a->x, a->y, a->z)); a->x = (float)v.x; a->y = (float)v.y; a->z = (float)v.z; }
    public static ON_2dPoint* ON_2dPoint_onc_new_On_2dPoint_Point(double a, double b) { var r = (ON_2dPoint*)NativeHeap.New(sizeof(ON_2dPoint)); r->x = a; r->y = b; return r; }
    public static ON_2dPoint* ON_2dVector_onc_new_On_2dPoint_Vector(ON_2dVector* a) { var r = (ON_2dPoint*)NativeHeap.New(sizeof(ON_2dPoint)); r->x = a->x; r->y = a->y; return r; }
    public static ON_2dPoint* ON_4dPoint_onc_new_On_2dPoint_4dPoint(ON_4dPoint* a) { var r = (ON_2dPoint*)NativeHeap.New(sizeof(ON_2dPoint)); r->x = (a->x / (a->w != 0 ? a->w : 1)); r->y = (a->y / (a->w != 0 ? a->w : 1)); return r; }
    public static ON_2dPoint* ON_3dPoint_onc_new_On_2dPoint_3dPoint(ON_3dPoint* a) { var r = (ON_2dPoint*)NativeHeap.New(sizeof(ON_2dPoint)); r->x = a->x; r->y = a->y; return r; }
    public static ON_2dPoint* ON_2dPoint_onc_new_On_2dPoint_x_y(double a, double b) { var r = (ON_2dPoint*)NativeHeap.New(sizeof(ON_2dPoint)); r->x = a; r->y = b; return r; }
    public static void ON_2dPoint_Dtor_Delete(ON_2dPoint* a) => NativeHeap.Delete(a);
    public static double ON_2dPoint_onc_property_get_On2dPoint_x(ON_2dPoint* a) => a->x;
    public static void ON_2dPoint_onc_property_set_On2dPoint_x(ON_2dPoint* a, double b) => a->x = b;
    public static double ON_2dPoint_onc_property_get_On2dPoint_y(ON_2dPoint* a) => a->y;
    public static void ON_2dPoint_onc_property_set_On2dPoint_y(ON_2dPoint* a, double b) => a->y = b;
    public static void ON_2dPoint_op_MulAssign(ON_2dPoint* a, double b) { a->x *= b; a->y *= b; }
    public static void ON_2dPoint_op_DivAssign(ON_2dPoint* a, double b) { a->x /= b; a->y /= b; }
    public static double ON_2dPoint_op_Vector(ON_2dPoint* a, ON_2dVector* b) => a->x * b->x + a->y * b->y;
    public static double ON_2dPoint_op_Point(ON_2dPoint* a, ON_2dPoint* b) => a->x * b->x + a->y * b->y;
    public static double ON_2dPoint_op_4dPoint(ON_2dPoint* a, ON_4dPoint* b) => a->x * b->x + a->y * b->y + b->w;
    public static bool ON_2dPoint_op_Eq(ON_2dPoint* a, ON_2dPoint* b) => a->x == b->x && a->y == b->y;
    public static bool ON_2dPoint_op_Le(ON_2dPoint* a, ON_2dPoint* b) => VG.Cmp((double*)a, (double*)b, 2) <= 0;
    public static bool ON_2dPoint_op_Ge(ON_2dPoint* a, ON_2dPoint* b) => VG.Cmp((double*)a, (double*)b, 2) >= 0;
    public static bool ON_2dPoint_op_Lt(ON_2dPoint* a, ON_2dPoint* b) => VG.Cmp((double*)a, (double*)b, 2) < 0;
    public static bool ON_2dPoint_op_Gt(ON_2dPoint* a, ON_2dPoint* b) => VG.Cmp((double*)a, (double*)b, 2) > 0;
    public static bool ON_2dPoint_IsValid(ON_2dPoint* a) => VG.Ok(a->x) && VG.Ok(a->y);
    public static void ON_2dPoint_Set_x_y(ON_2dPoint* a, double b, double c) { a->x = b; a->y = c; }
    public static double ON_2dPoint_DistanceTo(ON_2dPoint* a, ON_2dPoint* b) => Math.Sqrt((a->x - b->x) * (a->x - b->x) + (a->y - b->y) * (a->y - b->y));
    public static int ON_2dPoint_MaximumCoordinateIndex(ON_2dPoint* a) => VG.MaxI((double*)a, 2, true);
    public static double ON_2dPoint_MaximumCoordinate(ON_2dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 2, true)]);
    public static int ON_2dPoint_MinimumCoordinateIndex(ON_2dPoint* a) => VG.MaxI((double*)a, 2, false);
    public static double ON_2dPoint_MinimumCoordinate(ON_2dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 2, false)]);
    public static void ON_2dPoint_Zero(ON_2dPoint* a) => *a = default;
    public static void ON_2dPoint_Transform(ON_2dPoint* a, ON_Xform* b) { var v = VG.XP(b->m_xform, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static void ON_2dPoint_Rotate_sin_cos_center(ON_2dPoint* a, double b, double c, ON_2dPoint* d) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(0, 0, 1), new VG.V(d->x, d->y, 0)); var v = VG.XP(m, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static void ON_2dPoint_Rotate_angle_center(ON_2dPoint* a, double b, ON_2dPoint* c) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(0, 0, 1), new VG.V(c->x, c->y, 0)); var v = VG.XP(m, new VG.V(a->x, a->y, 0)); a->x = v.x; a->y = v.y; }
    public static ON_3dPoint* ON_3dPoint_New(ON_3dPoint* a, ON_3dVector* b) { a->x = b->x; a->y = b->y; a->z = b->z; return a; }
    public static ON_3dPoint* ON_3dPoint_New(ON_3dPoint* a, ON_4dPoint* b) { a->x = (b->x / (b->w != 0 ? b->w : 1)); a->y = (b->y / (b->w != 0 ? b->w : 1)); a->z = (b->z / (b->w != 0 ? b->w : 1)); return a; }
    public static ON_3dPoint* ON_3dPoint_New(ON_3dPoint* a, ON_2dPoint* b) { a->x = b->x; a->y = b->y; a->z = 0; return a; }
    public static ON_3dPoint* ON_3dPoint_New(ON_3dPoint* a, double b, double c, double d) { a->x = b; a->y = c; a->z = d; return a; }
    public static void ON_3dPoint_op_MulAssign(ON_3dPoint* a, double b) { a->x *= b; a->y *= b; a->z *= b; }
    public static void ON_3dPoint_op_DivAssign(ON_3dPoint* a, double b) { a->x /= b; a->y /= b; a->z /= b; }
    public static void ON_3dPoint_op_AddAssign(ON_3dPoint* a, ON_3dVector* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3dPoint_op_AddAssign(ON_3dPoint* a, ON_3dPoint* b) { a->x += b->x; a->y += b->y; a->z += b->z; }
    public static void ON_3dPoint_op_SubAssign(ON_3dPoint* a, ON_3dVector* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static void ON_3dPoint_op_SubAssign(ON_3dPoint* a, ON_3dPoint* b) { a->x -= b->x; a->y -= b->y; a->z -= b->z; }
    public static double ON_3dPoint_op_Mul(ON_3dPoint* a, ON_4dPoint* b) => a->x * b->x + a->y * b->y + a->z * b->z + b->w;
    public static double ON_3dPoint_op_Mul(ON_3dPoint* a, ON_3dVector* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static double ON_3dPoint_op_Mul(ON_3dPoint* a, ON_3dPoint* b) => a->x * b->x + a->y * b->y + a->z * b->z;
    public static bool ON_3dPoint_op_Eq(ON_3dPoint* a, ON_3dPoint* b) => a->x == b->x && a->y == b->y && a->z == b->z;
    public static bool ON_3dPoint_op_Le(ON_3dPoint* a, ON_3dPoint* b) => VG.Cmp((double*)a, (double*)b, 3) <= 0;
    public static bool ON_3dPoint_op_Ge(ON_3dPoint* a, ON_3dPoint* b) => VG.Cmp((double*)a, (double*)b, 3) >= 0;
    public static bool ON_3dPoint_op_Lt(ON_3dPoint* a, ON_3dPoint* b) => VG.Cmp((double*)a, (double*)b, 3) < 0;
    public static bool ON_3dPoint_op_Gt(ON_3dPoint* a, ON_3dPoint* b) => VG.Cmp((double*)a, (double*)b, 3) > 0;
    public static bool ON_3dPoint_IsValid(ON_3dPoint* a) => VG.Ok(a->x) && VG.Ok(a->y) && VG.Ok(a->z);
    public static void ON_3dPoint_Set(ON_3dPoint* a, double b, double c, double d) { a->x = b; a->y = c; a->z = d; }
    public static double ON_3dPoint_DistanceTo(ON_3dPoint* a, ON_3dPoint* b) => Math.Sqrt((a->x - b->x) * (a->x - b->x) + (a->y - b->y) * (a->y - b->y) + (a->z - b->z) * (a->z - b->z));
    public static int ON_3dPoint_MaximumCoordinateIndex(ON_3dPoint* a) => VG.MaxI((double*)a, 3, true);
    public static double ON_3dPoint_MaximumCoordinate(ON_3dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, true)]);
    public static int ON_3dPoint_MinimumCoordinateIndex(ON_3dPoint* a) => VG.MaxI((double*)a, 3, false);
    public static double ON_3dPoint_MinimumCoordinate(ON_3dPoint* a) => Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, false)]);
    public static double ON_3dPoint_Fuzz(ON_3dPoint* a, double b) => Math.Max(b, Math.Abs(((double*)a)[VG.MaxI((double*)a, 3, true)]) * VG.RelTol);
    public static void ON_3dPoint_Zero(ON_3dPoint* a) => *a = default;
    public static void ON_3dPoint_Transform(ON_3dPoint* a, ON_Xform* b) { var v = VG.XP(b->m_xform, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static void ON_3dPoint_Rotate(ON_3dPoint* a, double b, ON_3dVector* c, ON_3dPoint* d) { var m = stackalloc double[16]; VG.Rot(m, Math.Sin(b), Math.Cos(b), new VG.V(c->x, c->y, c->z), new VG.V(d->x, d->y, d->z)); var v = VG.XP(m, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static void ON_3dPoint_Rotate(ON_3dPoint* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { var m = stackalloc double[16]; VG.Rot(m, b, c, new VG.V(d->x, d->y, d->z), new VG.V(e->x, e->y, e->z)); var v = VG.XP(m, new VG.V(a->x, a->y, a->z)); a->x = v.x; a->y = v.y; a->z = v.z; }
    public static ON_Color* ON_Color_New(ON_Color* a) { a->m_color = 0; return a; }
    public static ON_Color* ON_Color_New(ON_Color* a, uint b) { a->m_color = b; return a; }
    /// <summary>
    /// Each channel is masked to its low byte rather than clamped. For example, a red of 300
    /// becomes 44 here, while the openNURBS ON_Color(r, g, b) constructor goes through SetRGB and
    /// clamps it to 255. Compare the four-argument overload, which calls ON_Color_SetRGBA and does
    /// clamp.
    /// </summary>
    public static ON_Color* ON_Color_New(ON_Color* a, int b, int c, int d) { *(uint*)a = (uint)((b & 0xFF) | (c & 0xFF) << 8 | (d & 0xFF) << 16); return a; }
    public static ON_Color* ON_Color_New(ON_Color* a, int b, int c, int d, int e) { ON_Color_SetRGBA(a, b, c, d, e); return a; }
    public static int ON_Color_op_implicit(ON_Color* a) => (int)(a->m_color & 0xFF);
    public static int ON_Color_Compare(ON_Color* a, ON_Color* b) => a->m_color.CompareTo(b->m_color);
    public static double ON_Color_FractionRed(ON_Color* a) => (a->m_color & 0xFF) / 255.0;
    public static double ON_Color_FractionGreen(ON_Color* a) => ((a->m_color >> 8) & 0xFF) / 255.0;
    public static double ON_Color_FractionBlue(ON_Color* a) => ((a->m_color >> 16) & 0xFF) / 255.0;
    public static double ON_Color_FractionAlpha(ON_Color* a) => (a->m_color >> 24) / 255.0;
    public static void ON_Color_SetRGB(ON_Color* a, int b, int c, int d) => ON_Color_SetRGBA(a, b, c, d, 0);
    public static void ON_Color_SetFractionalRGB(ON_Color* a, double b, double c, double d) => ON_Color_SetFractionalRGBA(a, b, c, d, 0);
    public static void ON_Color_SetAlpha(ON_Color* a, int b) { a->m_color = (a->m_color & 0xFFFFFF) | (uint)Math.Max(0, Math.Min(255, b)) << 24; }
    public static void ON_Color_SetFractionalAlpha(ON_Color* a, double b) => ON_Color_SetAlpha(a, (int)Math.Round(255 * b));
    public static void ON_Color_SetRGBA(ON_Color* a, int b, int c, int d, int e) { int C(int v) => Math.Max(0, Math.Min(255, v)); a->m_color = (uint)(C(b) | C(c) << 8 | C(d) << 16 | C(e) << 24); }
    public static void ON_Color_SetFractionalRGBA(ON_Color* a, double b, double c, double d, double e) => ON_Color_SetRGBA(a, (int)Math.Round(255 * b), (int)Math.Round(255 * c), (int)Math.Round(255 * d), (int)Math.Round(255 * e));
    public static double ON_Color_Hue(ON_Color* a) { double r = ON_Color_FractionRed(a), g = ON_Color_FractionGreen(a), bl = ON_Color_FractionBlue(a), mx = Math.Max(r, Math.Max(g, bl)), d = mx - Math.Min(r, Math.Min(g, bl)); if (d == 0) return 0; double h = mx == r ? (g - bl) / d : mx == g ? 2 + (bl - r) / d : 4 + (r - g) / d; return (h < 0 ? h + 6 : h) * Math.PI / 3; }
    public static double ON_Color_Saturation(ON_Color* a) { double mx = ON_Color_Value(a); return mx > 0 ? (mx - Math.Min(ON_Color_FractionRed(a), Math.Min(ON_Color_FractionGreen(a), ON_Color_FractionBlue(a)))) / mx : 0; }
    public static double ON_Color_Value(ON_Color* a) => Math.Max(ON_Color_FractionRed(a), Math.Max(ON_Color_FractionGreen(a), ON_Color_FractionBlue(a)));
    public static void ON_Color_SetHSV(ON_Color* a, double b, double c, double d) { double h = b / (Math.PI / 3) % 6; if (h < 0) h += 6; int i = (int)h; double f = h - i, p = d * (1 - c), q = d * (1 - c * f), t = d * (1 - c * (1 - f)); double[] rgb = i == 0 ? new[] { d, t, p } : i == 1 ? new[] { q, d, p } : i == 2 ? new[] { p, d, t } : i == 3 ? new[] { p, q, d } : i == 4 ? new[] { t, p, d } : new[] { d, p, q }; ON_Color_SetFractionalRGB(a, rgb[0], rgb[1], rgb[2]); }
    public static ON_Plane* ON_Plane_New(ON_Plane* a) { VG.PFrame(a, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); return a; }
    public static ON_Plane* ON_Plane_New(ON_Plane* a, ON_3dPoint* b, ON_3dVector* c) { ON_Plane_CreateFromNormal(a, b, c); return a; }
    public static ON_Plane* ON_Plane_New(ON_Plane* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) { ON_Plane_CreateFromPoints(a, b, c, d); return a; }
    public static ON_Plane* ON_Plane_New(ON_Plane* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d) { ON_Plane_CreateFromFrame(a, b, c, d); return a; }
    public static void ON_Plane_Dtor_Delete(ON_Plane* a) { }
    public static bool ON_Plane_op_binary_eq(ON_Plane* a, ON_Plane* b) => VG.Cmp((double*)a, (double*)b, 16) == 0;
    public static bool ON_Plane_CreateFromNormal(ON_Plane* a, ON_3dPoint* b, ON_3dVector* c) => VG.PNormal(a, VG.R(b), VG.R(c).U);
    public static bool ON_Plane_CreateFromFrame(ON_Plane* a, ON_3dPoint* b, ON_3dVector* c, ON_3dVector* d) => VG.PFrame(a, VG.R(b), VG.R(c), VG.R(d));
    public static bool ON_Plane_CreateFromPoints(ON_Plane* a, ON_3dPoint* b, ON_3dPoint* c, ON_3dPoint* d) { VG.V p = VG.R(b), x = VG.R(c) - p, n = x ^ (VG.R(d) - p); return n.L > 0 && VG.PFrame(a, p, x, n ^ x); }
    public static bool ON_Plane_IsValid(ON_Plane* a) => VG.PValid(a) && Math.Abs(a->plane_equation.x * a->origin.x + a->plane_equation.y * a->origin.y + a->plane_equation.z * a->origin.z + a->plane_equation.d) <= VG.Sqrt_Eps * (1 + VG.R(&a->origin).L);
    public static ON_3dPoint* ON_Plane_GetOrigin(ON_Plane* a) => &a->origin;
    public static ON_3dVector* ON_Plane_GetXaxis(ON_Plane* a) => &a->xaxis;
    public static ON_3dVector* ON_Plane_GetYaxis(ON_Plane* a) => &a->yaxis;
    public static ON_3dVector* ON_Plane_Normal(ON_Plane* a) => &a->zaxis;
    public static void ON_Plane_SetOrigin(ON_Plane* a, ON_3dPoint* b) { a->origin = *b; VG.PUpd(a); }
    public static double ON_Plane_DistanceTo(ON_Plane* a, ON_3dPoint* b) => (VG.R(b) - VG.R(&a->origin)) * VG.R(&a->zaxis);
    public static bool ON_Plane_UpdateEquation(ON_Plane* a) => VG.PUpd(a);
    public static bool ON_Plane_Transform(ON_Plane* a, ON_Xform* b) => VG.PXform(a, b->m_xform);
    public static bool ON_Plane_Morph(ON_Plane* a, ON_SpaceMorph* b) { ON_3dPoint* p = stackalloc ON_3dPoint[6]; p[0] = a->origin; VG.R(&p[1]) = VG.PAt(a, 1, 0); VG.R(&p[2]) = VG.PAt(a, 0, 1); for (int i = 0; i < 3; i++) ON_SpaceMorph_MorphPoint(b, &p[i], &p[i + 3]); return VG.PFrame(a, VG.R(&p[3]), VG.R(&p[4]) - VG.R(&p[3]), VG.R(&p[5]) - VG.R(&p[3])); }
    public static bool ON_Plane_SwapCoordinates(ON_Plane* a, int b, int c) { if (b < 0 || b > 2 || c < 0 || c > 2) return false; foreach (var p in new VG.V*[] { (VG.V*)&a->origin, (VG.V*)&a->xaxis, (VG.V*)&a->yaxis, (VG.V*)&a->zaxis }) { double t = (*p)[b]; (*p)[b] = (*p)[c]; (*p)[c] = t; } return VG.PUpd(a); }
    public static bool ON_Plane_Rotate(ON_Plane* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->origin)); return ON_Plane_Transform(a, &x); }
    public static bool ON_Plane_Rotate(ON_Plane* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return ON_Plane_Transform(a, &x); }
    public static bool ON_Plane_Rotate(ON_Plane* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->origin)); return ON_Plane_Transform(a, &x); }
    public static bool ON_Plane_Rotate(ON_Plane* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return ON_Plane_Transform(a, &x); }
    public static bool ON_Plane_Translate(ON_Plane* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return ON_Plane_Transform(a, &x); }
    public static bool ON_Plane_Flip(ON_Plane* a) { var t = a->xaxis; a->xaxis = a->yaxis; a->yaxis = t; VG.R(&a->zaxis) = -VG.R(&a->zaxis); return VG.PUpd(a); }
    public static void ON_Plane_PointAt(ON_Plane* a, double b, double c, ON_3dPoint* d) => VG.R(d) = VG.PAt(a, b, c);
    public static void ON_Plane_PointAt(ON_Plane* a, double b, double c, double d, ON_3dPoint* e) => VG.R(e) = VG.PAt(a, b, c, d);
    public static void ON_Plane_IsoLine(ON_Plane* a, int b, double c, ON_Line* d) { VG.R(&d->from) = b == 0 ? VG.PAt(a, 0, c) : VG.PAt(a, c, 0); VG.R(&d->to) = b == 0 ? VG.PAt(a, 1, c) : VG.PAt(a, c, 1); }
    public static bool ON_Plane_GetDistanceToBoundingBox(ON_Plane* a, ON_BoundingBox* b, ref double c, ref double d) { if (!(b->m_min.x <= b->m_max.x)) return false; c = double.MaxValue; d = double.MinValue; for (int i = 0; i < 8; i++) { var p = VG.Corner(b, i & 1, (i >> 1) & 1, i >> 2); double s = ON_Plane_DistanceTo(a, (ON_3dPoint*)&p); c = Math.Min(c, s); d = Math.Max(d, s); } return true; }
    public static void ON_Plane_ClosestPointTo(ON_Plane* a, ON_3dPoint* b, ON_3dPoint* c) => VG.R(c) = VG.R(b) - ON_Plane_DistanceTo(a, b) * VG.R(&a->zaxis);
    public static bool ON_Plane_ClosestPointTo(ON_Plane* a, ON_3dPoint* b, ref double c, ref double d) { VG.V v = VG.R(b) - VG.R(&a->origin); c = v * VG.R(&a->xaxis); d = v * VG.R(&a->yaxis); return true; }
    public static ON_Cone* ON_Cone_New(ON_Cone* a) { VG.PFrame(&a->plane, default, new VG.V(1, 0, 0), new VG.V(0, 1, 0)); a->height = a->radius = 0; return a; }
    public static ON_Cone* ON_Cone_New(ON_Cone* a, ON_Plane* b, double c, double d) { ON_Cone_Create(a, b, c, d); return a; }
    public static void ON_Cone_Dtor(ON_Cone* a) { }
    public static int ON_Cone_Create(ON_Cone* a, ON_Plane* b, double c, double d) { a->plane = *b; a->height = c; a->radius = d; return ON_Cone_IsValid(a); }
    public static int ON_Cone_IsValid(ON_Cone* a) => VG.PValid(&a->plane) && a->height != 0 && a->radius != 0 && VG.Ok(a->height) && VG.Ok(a->radius) ? 1 : 0;
    public static ON_3dPoint* ON_Cone_ApexPoint(ON_Cone* a) => &a->plane.origin;
    public static ON_3dVector* ON_Cone_Axis(ON_Cone* a) => &a->plane.zaxis;
    public static double ON_Cone_AngleInRadians(ON_Cone* a) => a->height == 0 ? (a->radius != 0 ? Math.PI : Math.PI / 2) : Math.Atan(a->radius / a->height);
    public static double ON_Cone_AngleInDegrees(ON_Cone* a) => ON_Cone_AngleInRadians(a) * 180 / Math.PI;
    public static int ON_Cone_Transform(ON_Cone* a, ON_Xform* b) => VG.PXformScaled(&a->plane, b->m_xform, &a->height, 2) ? 1 : 0;
    public static int ON_Cone_Rotate(ON_Cone* a, double b, ON_3dVector* c) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(&a->plane.origin)); return (ON_Cone_Transform(a, &x) != 0 ? 1 : 0); }
    public static int ON_Cone_Rotate(ON_Cone* a, double b, ON_3dVector* c, ON_3dPoint* d) { ON_Xform x; VG.Rot(x.m_xform, Math.Sin(b), Math.Cos(b), VG.R(c), VG.R(d)); return (ON_Cone_Transform(a, &x) != 0 ? 1 : 0); }
    public static int ON_Cone_Rotate(ON_Cone* a, double b, double c, ON_3dVector* d) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(&a->plane.origin)); return (ON_Cone_Transform(a, &x) != 0 ? 1 : 0); }
    public static int ON_Cone_Rotate(ON_Cone* a, double b, double c, ON_3dVector* d, ON_3dPoint* e) { ON_Xform x; VG.Rot(x.m_xform, b, c, VG.R(d), VG.R(e)); return (ON_Cone_Transform(a, &x) != 0 ? 1 : 0); }
    public static int ON_Cone_Translate(ON_Cone* a, ON_3dVector* b) { ON_Xform x; ON_Xform_Translation(&x, b); return (ON_Cone_Transform(a, &x) != 0 ? 1 : 0); }
    public static int ON_Cone_GetNurbForm(ON_Cone* a, ON_NurbsSurface* b) => ON_Cone_IsValid(a) != 0 ? VG.RevNurbs(b, &a->plane, new[] { 0, a->radius }, new[] { 0, a->height }, new[] { 1.0, 1.0 }, new[] { 0, a->height }, 2) : 0;
    public static ON_RevSurface* ON_Cone_RevSurfaceForm(ON_Cone* a, ON_RevSurface* b) { if (ON_Cone_IsValid(a) == 0) return null; ON_Circle c; ON_Cone_CircleAt(a, a->height, &c); ON_BoundingBox bb; ON_Circle_BoundingBox(&c, &bb); VG.Box(&bb, VG.R(&a->plane.origin), true); ON_Line l; ON_Cone_LineAt(a, 0, &l); return VG.RevForm(b, &a->plane, VG.LineCurve(VG.R(&l.from), VG.R(&l.to), Math.Min(0, a->height), Math.Max(0, a->height)), bb); }
    public static void ON_Cone_BasePoint(ON_Cone* a, ON_3dPoint* b) => VG.R(b) = VG.PAt(&a->plane, 0, 0, a->height);
    public static void ON_Cone_PointAt(ON_Cone* a, double b, double c, ON_3dPoint* d) { double r = a->height != 0 ? a->radius / a->height * c : a->radius; VG.R(d) = VG.PAt(&a->plane, r * Math.Cos(b), r * Math.Sin(b), c); }
    public static void ON_Cone_NormalAt(ON_Cone* a, double b, double c, ON_3dVector* d) { double k = a->height != 0 ? a->radius / a->height : 0; VG.R(d) = (VG.PAt(&a->plane, Math.Cos(b), Math.Sin(b), -k) - VG.R(&a->plane.origin)).U; }
    public static void ON_Cone_CircleAt(ON_Cone* a, double b, ON_Circle* c) { c->plane = a->plane; VG.R(&c->plane.origin) = VG.PAt(&a->plane, 0, 0, b); VG.PUpd(&c->plane); c->radius = a->height != 0 ? a->radius / a->height * b : a->radius; }
    public static void ON_Cone_LineAt(ON_Cone* a, double b, ON_Line* c) { c->from = a->plane.origin; ON_Cone_PointAt(a, b, a->height, &c->to); }
    public static void ON_Cone_ClosestPointTo(ON_Cone* a, ON_3dPoint* b, ON_3dPoint* c) { double s = 0, t = 0; ON_Cone_ClosestPointTo(a, b, ref s, ref t); ON_Cone_PointAt(a, s, t, c); }
    public static bool ON_Cone_ClosestPointTo(ON_Cone* a, ON_3dPoint* b, ref double c, ref double d) { c = VG.Ang(&a->plane, VG.R(b)); ON_Line l; ON_Cone_LineAt(a, c, &l); d = Math.Max(0, Math.Min(1, VG.LineT(&l, VG.R(b)))) * a->height; return ON_Cone_IsValid(a) != 0; }
}

/// <summary>Shared math of the value-geometry functions (3d vectors, 4x4 and m x n matrices, planes, circles).</summary>
internal static unsafe class VG
{
    internal const double Unset = Globals.ON_UNSET_VALUE, ZeroTol = 2.3283064365386962890625e-10, Sqrt_Eps = 1.490116119385e-8, RelTol = 2.27373675443232059478759765625e-13;
    internal struct V
    {
        public double x, y, z;
        public V(double x, double y, double z) { this.x = x; this.y = y; this.z = z; }
        public static V operator +(V a, V b) => new V(a.x + b.x, a.y + b.y, a.z + b.z);
        public static V operator -(V a, V b) => new V(a.x - b.x, a.y - b.y, a.z - b.z);
        public static V operator -(V a) => new V(-a.x, -a.y, -a.z);
        public static V operator *(double s, V a) => new V(s * a.x, s * a.y, s * a.z);
        public static V operator *(V a, double s) => s * a;
        public static V operator /(V a, double s) => new V(a.x / s, a.y / s, a.z / s);
        public static double operator *(V a, V b) => a.x * b.x + a.y * b.y + a.z * b.z;
        public static V operator ^(V a, V b) => new V(a.y * b.z - a.z * b.y, a.z * b.x - a.x * b.z, a.x * b.y - a.y * b.x);
        public double L => Math.Sqrt(this * this);
        public V U => L > 0 ? this / L : this;
        public double this[int i] { get => i == 0 ? x : i == 1 ? y : z; set { if (i == 0) x = value; else if (i == 1) y = value; else z = value; } }
    }
    internal static ref V R(void* p) => ref *(V*)p;
    internal static bool Ok(double d) => d != Unset && !double.IsNaN(d) && !double.IsInfinity(d);
    internal static bool Ok(V v) => Ok(v.x) && Ok(v.y) && Ok(v.z);
    internal static int Cmp(double* a, double* b, int n) { for (int i = 0; i < n; i++) if (a[i] != b[i]) return a[i] < b[i] ? -1 : 1; return 0; }
    internal static int Cmp(float* a, float* b, int n) { for (int i = 0; i < n; i++) if (a[i] != b[i]) return a[i] < b[i] ? -1 : 1; return 0; }
    internal static int MaxI(double* a, int n, bool max) { int k = 0; for (int i = 1; i < n; i++) if (max ? Math.Abs(a[i]) > Math.Abs(a[k]) : Math.Abs(a[i]) < Math.Abs(a[k])) k = i; return k; }
    internal static int MaxI(float* a, int n) { int k = 0; for (int i = 1; i < n; i++) if (Math.Abs(a[i]) > Math.Abs(a[k])) k = i; return k; }
    internal static double Dot(double* a, double* b, int n) { double s = 0; for (int i = 0; i < n; i++) s += a[i] * b[i]; return s; }
    internal static double Dot(float* a, float* b, int n) { double s = 0; for (int i = 0; i < n; i++) s += a[i] * b[i]; return s; }
    internal static bool Unitize(double* a, int n) { double l = Math.Sqrt(Dot(a, a, n)); if (!(l > 0) || double.IsInfinity(l)) return false; for (int i = 0; i < n; i++) a[i] /= l; return true; }
    internal static bool Unitize(float* a, int n) { double l = Math.Sqrt(Dot(a, a, n)); if (!(l > 0) || double.IsInfinity(l)) return false; for (int i = 0; i < n; i++) a[i] = (float)(a[i] / l); return true; }
    /// <summary>ON_nVector::IsParallelTo: 1 parallel, -1 anti-parallel, 0 otherwise (or a zero vector).</summary>
    internal static int Parallel(double d, double la, double lb, double tol) { double ll = la * lb; if (!(ll > 0)) return 0; double c = d / ll, ct = Math.Cos(tol); return c >= ct ? 1 : c <= -ct ? -1 : 0; }
    internal static bool Perp(double d, double la, double lb, double tol) { double ll = la * lb; return ll > 0 && Math.Abs(d / ll) <= Math.Sin(tol); }
    /// <summary>ON_3dVector::PerpendicularTo: built from the two largest coordinates of v.</summary>
    internal static bool PerpTo(V v, out V r)
    {
        int i = MaxI((double*)&v, 3, true), j = i == 0 ? (Math.Abs(v.z) > Math.Abs(v.y) ? 2 : 1) : i == 1 ? (Math.Abs(v.z) > Math.Abs(v.x) ? 2 : 0) : (Math.Abs(v.y) > Math.Abs(v.x) ? 1 : 0);
        r = default; r[j] = v[i]; r[i] = -v[j]; return v[i] != 0;
    }
    // 4x4 transforms, row major, acting on column vectors
    internal static V XP(double* m, V p) { double w = m[12] * p.x + m[13] * p.y + m[14] * p.z + m[15]; w = w != 0 ? 1 / w : 1; return new V(w * (m[0] * p.x + m[1] * p.y + m[2] * p.z + m[3]), w * (m[4] * p.x + m[5] * p.y + m[6] * p.z + m[7]), w * (m[8] * p.x + m[9] * p.y + m[10] * p.z + m[11])); }
    internal static V XV(double* m, V v) => new V(m[0] * v.x + m[1] * v.y + m[2] * v.z, m[4] * v.x + m[5] * v.y + m[6] * v.z, m[8] * v.x + m[9] * v.y + m[10] * v.z);
    internal static void X4(double* m, double* p, double* r) { double* t = stackalloc double[4]; for (int i = 0; i < 4; i++) t[i] = m[4 * i] * p[0] + m[4 * i + 1] * p[1] + m[4 * i + 2] * p[2] + m[4 * i + 3] * p[3]; for (int i = 0; i < 4; i++) r[i] = t[i]; }
    internal static void Id(double* m, double d = 1) { for (int i = 0; i < 16; i++) m[i] = 0; m[0] = m[5] = m[10] = d; m[15] = 1; }
    internal static void Mul(double* a, double* b, double* r, int n = 4) { double* t = stackalloc double[n * n]; for (int i = 0; i < n; i++) for (int j = 0; j < n; j++) { double s = 0; for (int k = 0; k < n; k++) s += a[i * n + k] * b[k * n + j]; t[i * n + j] = s; } for (int i = 0; i < n * n; i++) r[i] = t[i]; }
    internal static void Frame(double* m, V o, V x, V y, V z) { Id(m); for (int i = 0; i < 3; i++) { m[4 * i] = x[i]; m[4 * i + 1] = y[i]; m[4 * i + 2] = z[i]; m[4 * i + 3] = o[i]; } }
    internal static void Rot(double* m, double s, double c, V axis, V ctr)
    {
        V n = axis.U; double t = 1 - c; Id(m);
        m[0] = c + t * n.x * n.x; m[1] = t * n.x * n.y - s * n.z; m[2] = t * n.x * n.z + s * n.y;
        m[4] = t * n.x * n.y + s * n.z; m[5] = c + t * n.y * n.y; m[6] = t * n.y * n.z - s * n.x;
        m[8] = t * n.x * n.z - s * n.y; m[9] = t * n.y * n.z + s * n.x; m[10] = c + t * n.z * n.z;
        V r = ctr - XV(m, ctr); m[3] = r.x; m[7] = r.y; m[11] = r.z;
    }
    /// <summary>Row reduction with full pivoting of a copy of the r x c matrix; gives the rank and the determinant (square case).</summary>
    internal static int Rank(double* a, int r, int c, double tol, out double det)
    {
        double* m = stackalloc double[r * c]; for (int i = 0; i < r * c; i++) m[i] = a[i];
        det = 1; int rank = 0;
        for (int k = 0; k < Math.Min(r, c); k++)
        {
            int pi = k, pj = k; for (int i = k; i < r; i++) for (int j = k; j < c; j++) if (Math.Abs(m[i * c + j]) > Math.Abs(m[pi * c + pj])) { pi = i; pj = j; }
            double p = m[pi * c + pj]; if (Math.Abs(p) <= tol) { det = 0; break; }
            if (pi != k) { det = -det; for (int j = 0; j < c; j++) { double t = m[k * c + j]; m[k * c + j] = m[pi * c + j]; m[pi * c + j] = t; } }
            if (pj != k) { det = -det; for (int i = 0; i < r; i++) { double t = m[i * c + k]; m[i * c + k] = m[i * c + pj]; m[i * c + pj] = t; } }
            det *= p; rank++;
            for (int i = k + 1; i < r; i++) { double f = m[i * c + k] / p; for (int j = k; j < c; j++) m[i * c + j] -= f * m[k * c + j]; }
        }
        return rank;
    }
    /// <summary>Gauss-Jordan inverse of the n x n matrix in place; false (matrix unchanged) when a pivot is not above tol.</summary>
    internal static bool Inv(double* a, int n, double tol)
    {
        double* m = stackalloc double[n * 2 * n]; int w = 2 * n;
        for (int i = 0; i < n; i++) for (int j = 0; j < n; j++) { m[i * w + j] = a[i * n + j]; m[i * w + n + j] = i == j ? 1 : 0; }
        for (int k = 0; k < n; k++)
        {
            int p = k; for (int i = k + 1; i < n; i++) if (Math.Abs(m[i * w + k]) > Math.Abs(m[p * w + k])) p = i;
            if (!(Math.Abs(m[p * w + k]) > tol)) return false;
            for (int j = 0; j < w; j++) { double t = m[k * w + j]; m[k * w + j] = m[p * w + j]; m[p * w + j] = t; }
            double d = m[k * w + k]; for (int j = 0; j < w; j++) m[k * w + j] /= d;
            for (int i = 0; i < n; i++) if (i != k) { double f = m[i * w + k]; if (f != 0) for (int j = 0; j < w; j++) m[i * w + j] -= f * m[k * w + j]; }
        }
        for (int i = 0; i < n; i++) for (int j = 0; j < n; j++) a[i * n + j] = m[i * w + n + j];
        return true;
    }
    // planes
    internal static bool PUpd(ON_Plane* p) { V z = R(&p->zaxis); p->plane_equation = new ON_PlaneEquation { x = z.x, y = z.y, z = z.z, d = -(z * R(&p->origin)) }; return Ok(z) && z.L > 0; }
    internal static bool PFrame(ON_Plane* p, V o, V x, V y)
    {
        x = x.U; y = (y - (y * x) * x).U; R(&p->origin) = o; R(&p->xaxis) = x; R(&p->yaxis) = y; R(&p->zaxis) = (x ^ y).U;
        return PUpd(p) && Math.Abs(x.L - 1) < Sqrt_Eps && Math.Abs(y.L - 1) < Sqrt_Eps;
    }
    internal static bool PNormal(ON_Plane* p, V o, V n) { PerpTo(n, out V x); return PFrame(p, o, x, n ^ x); }
    internal static V PAt(ON_Plane* p, double s, double t, double c = 0) => R(&p->origin) + s * R(&p->xaxis) + t * R(&p->yaxis) + c * R(&p->zaxis);
    internal static bool PXform(ON_Plane* p, double* m) { V o = XP(m, R(&p->origin)); return PFrame(p, o, XP(m, PAt(p, 1, 0)) - o, XP(m, PAt(p, 0, 1)) - o); }
    internal static bool PValid(ON_Plane* p)
    {
        V x = R(&p->xaxis), y = R(&p->yaxis), z = R(&p->zaxis); double t = Sqrt_Eps;
        return Ok(R(&p->origin)) && Ok(x) && Ok(y) && Ok(z) && Math.Abs(x.L - 1) < t && Math.Abs(y.L - 1) < t && Math.Abs(z.L - 1) < t && Math.Abs(x * y) < t && Math.Abs(y * z) < t && Math.Abs(z * x) < t && ((x ^ y) - z).L < t;
    }
    /// <summary>Applies xform m to a plane plus its radii (scaled by the transformed x axis length); shared by circle, sphere, torus, cylinder, cone.</summary>
    internal static bool PXformScaled(ON_Plane* p, double* m, double* r, int n)
    {
        V o = XP(m, R(&p->origin)); double s = (XP(m, PAt(p, 1, 0)) - o).L;
        for (int i = 0; i < n; i++) r[i] *= s; return PXform(p, m);
    }
    internal static V C(ON_Plane* p, double r, double t) => PAt(p, r * Math.Cos(t), r * Math.Sin(t));
    internal static double Ang(ON_Plane* p, V q) { V d = q - R(&p->origin); double a = Math.Atan2(d * R(&p->yaxis), d * R(&p->xaxis)); return a < 0 ? a + 2 * Math.PI : a; }
    /// <summary>Circle through three points: plane with origin at the center, x axis toward the first point.</summary>
    internal static bool Circle3(ON_Circle* c, V p, V q, V r)
    {
        V a = q - p, b = r - p, n = a ^ b; double nn = n * n; if (!(nn > 0)) return false;
        V ctr = p + ((a * a) * (b ^ n) + (b * b) * (n ^ a)) / (2 * nn);
        c->radius = (p - ctr).L; return PFrame(&c->plane, ctr, p - ctr, n ^ (p - ctr));
    }
    internal static void Box(ON_BoundingBox* b, V p, bool grow) { if (grow && b->m_min.x <= b->m_max.x) { for (int i = 0; i < 3; i++) { R(&b->m_min)[i] = Math.Min(R(&b->m_min)[i], p[i]); R(&b->m_max)[i] = Math.Max(R(&b->m_max)[i], p[i]); } } else { R(&b->m_min) = p; R(&b->m_max) = p; } }
    internal static void BoxEmpty(ON_BoundingBox* b) { R(&b->m_min) = new V(1, 0, 0); R(&b->m_max) = new V(-1, 0, 0); }
    internal static V Corner(ON_BoundingBox* b, int i, int j, int k) => new V(i == 0 ? b->m_min.x : b->m_max.x, j == 0 ? b->m_min.y : b->m_max.y, k == 0 ? b->m_min.z : b->m_max.z);
    internal static V Clamp(ON_BoundingBox* b, V p) { for (int i = 0; i < 3; i++) p[i] = Math.Max(R(&b->m_min)[i], Math.Min(R(&b->m_max)[i], p[i])); return p; }
    /// <summary>Minimum over t in [0,1] of a convex function (golden section).</summary>
    internal static double Min01(Func<double, double> f, out double t)
    {
        double a = 0, b = 1, g = (Math.Sqrt(5) - 1) / 2;
        for (int i = 0; i < 100; i++) { double c = b - g * (b - a), d = a + g * (b - a); if (f(c) <= f(d)) b = d; else a = c; }
        t = (a + b) / 2; double v = f(t), v0 = f(0), v1 = f(1); if (v0 <= v) { v = v0; t = 0; } if (v1 < v) { v = v1; t = 1; } return v;
    }
    /// <summary>Parameters where the infinite line p + t d meets the box grown by tol (slab method).</summary>
    internal static bool Slab(ON_BoundingBox* b, V p, V d, double tol, out double t0, out double t1)
    {
        t0 = double.NegativeInfinity; t1 = double.PositiveInfinity;
        for (int i = 0; i < 3; i++)
        {
            double lo = R(&b->m_min)[i] - tol, hi = R(&b->m_max)[i] + tol;
            if (d[i] == 0) { if (p[i] < lo || p[i] > hi) return false; continue; }
            double u = (lo - p[i]) / d[i], v = (hi - p[i]) / d[i]; t0 = Math.Max(t0, Math.Min(u, v)); t1 = Math.Min(t1, Math.Max(u, v));
        }
        return t0 <= t1 && b->m_min.x <= b->m_max.x;
    }
    internal static V LineAt(ON_Line* l, double t) => (1 - t) * R(&l->from) + t * R(&l->to);
    internal static double LineT(ON_Line* l, V p) { V d = R(&l->to) - R(&l->from); double dd = d * d; return dd > 0 ? (p - R(&l->from)) * d / dd : 0; }
    internal static readonly double* UD = MkD(); internal static readonly float* UF = MkF();
    static double* MkD() { var p = (double*)NativeHeap.New(96); p[0] = p[4] = p[8] = 1; return p; }
    static float* MkF() { var p = (float*)NativeHeap.New(48); p[0] = p[4] = p[8] = 1; return p; }
    internal static double* Mat(ON_Matrix* m) => Handles.Ptr<double>(m->m_a_h);
    internal static ref double E(ON_Matrix* m, int i, int j) => ref Mat(m)[i * m->m_col_count + j];
    internal static bool Ortho(ON_Matrix* m, bool rows, bool unit)
    {
        int n = rows ? m->m_row_count : m->m_col_count, k = rows ? m->m_col_count : m->m_row_count;
        if (!(n > 0 && k > 0 && m->m_a_h != 0)) return false;
        for (int i = 0; i < n; i++) for (int j = i; j < n; j++)
        {
            double s = 0; for (int l = 0; l < k; l++) s += rows ? E(m, i, l) * E(m, j, l) : E(m, l, i) * E(m, l, j);
            if (i != j ? Math.Abs(s) > Sqrt_Eps : unit ? Math.Abs(s - 1) > Sqrt_Eps : s == 0) return false;
        }
        return true;
    }
    /// <summary>Closed polygon of n vertices on a circle: radius scaled by s, first vertex at angle a0, odd vertices scaled by s2 (star).</summary>
    internal static bool Polygon(ON_Polyline* p, ON_Circle* c, int n, double s, double a0, double s2)
    {
        NativeArray.Empty(p); if (n < 3 || !(c->radius > 0)) return false;
        for (int i = 0; i <= n; i++) { V q = C(&c->plane, c->radius * s * (i % 2 == 1 ? s2 : 1), a0 + 2 * Math.PI * (i % n) / n); NativeArray.Append(p, 24, &q); }
        return true;
    }
    internal static int Seg(ON_Polyline* p, double t) => p->m_count < 2 ? -1 : Math.Max(0, Math.Min(p->m_count - 2, (int)Math.Floor(t)));
    internal static void ArcBox(ON_Arc* a, ON_BoundingBox* b)
    {
        ON_Plane* p = &a->circle.plane; double r = a->circle.radius, t0 = a->m_angle.m_t[0], t1 = a->m_angle.m_t[1];
        Box(b, C(p, r, t0), false); Box(b, C(p, r, t1), true);
        for (int i = 0; i < 3; i++) for (int k = 0; k < 2; k++)
        {
            double t = Math.Atan2(R(&p->yaxis)[i], R(&p->xaxis)[i]) + k * Math.PI;
            while (t < t0) t += 2 * Math.PI; while (t - 2 * Math.PI >= t0) t -= 2 * Math.PI;
            if (t <= t1) Box(b, C(p, r, t), true);
        }
    }
    // NURBS form of arcs: rational quadratic spans of at most a quarter turn; NURBS parameter <-> angle
    static double Local(double u, double d) { double w = Math.Cos(d / 2), x = (1 - u) * (1 - u) + 2 * u * (1 - u) * w + u * u * Math.Cos(d), y = 2 * u * (1 - u) * w * Math.Tan(d / 2) + u * u * Math.Sin(d); return Math.Atan2(y, x); }
    internal static int Spans(double a0, double a1) => Math.Max(1, (int)Math.Ceiling((a1 - a0) / (Math.PI / 2) - 1e-9));
    internal static double N2A(double a0, double a1, double t) { int n = Spans(a0, a1); double d = (a1 - a0) / n; int k = Math.Max(0, Math.Min(n - 1, (int)Math.Floor((t - a0) / d))); return a0 + k * d + Local((t - a0 - k * d) / d, d); }
    internal static double A2N(double a0, double a1, double ang)
    {
        int n = Spans(a0, a1); double d = (a1 - a0) / n; int k = Math.Max(0, Math.Min(n - 1, (int)Math.Floor((ang - a0) / d))); double f = ang - a0 - k * d, lo = 0, hi = 1;
        for (int i = 0; i < 60; i++) { double m = 0.5 * (lo + hi); if (Local(m, d) < f) lo = m; else hi = m; }
        return a0 + (k + 0.5 * (lo + hi)) * d;
    }
    /// <summary>Control points (x, y, weight) and knots of the rational quadratic NURBS of the elliptic arc (cx + r0 cos t, cy + r1 sin t), t in [a0, a1].</summary>
    internal static void ArcCV(double cx, double cy, double r0, double r1, double a0, double a1, out double[] x, out double[] y, out double[] w, out double[] k)
    {
        int n = Spans(a0, a1); double d = (a1 - a0) / n, c = Math.Cos(d / 2);
        x = new double[2 * n + 1]; y = new double[2 * n + 1]; w = new double[2 * n + 1]; k = new double[2 * n + 2];
        for (int i = 0; i <= 2 * n; i++) { double t = a0 + i * d / 2, s = i % 2 == 1 ? c : 1; x[i] = cx + r0 * Math.Cos(t) / s; y[i] = cy + r1 * Math.Sin(t) / s; w[i] = s; }
        for (int i = 0; i < 2 * n + 2; i++) k[i] = a0 + (i / 2) * d;
    }
    internal static int CurveNurbs(ON_NurbsCurve* nc, ON_Plane* p, double r0, double r1, double a0, double a1)
    {
        if (nc == null || !(r0 > 0 && r1 > 0 && a1 > a0)) return 0;
        ArcCV(0, 0, r0, r1, a0, a1, out var x, out var y, out var w, out var k);
        OnNative.ON_NurbsCurve_Create(nc, 3, 1, 3, x.Length);
        for (int i = 0; i < x.Length; i++) { V q = w[i] * PAt(p, x[i], y[i]); var h = new ON_4dPoint { x = q.x, y = q.y, z = q.z, w = w[i] }; OnNative.ON_NurbsCurve_SetCV(nc, i, &h); }
        for (int i = 0; i < k.Length; i++) OnNative.ON_NurbsCurve_SetKnot(nc, i, k[i]);
        return 2;
    }
    /// <summary>NURBS surface of revolution about the plane's z axis: u = full turn, v = the profile (radius rho, height z, weight pw, knots pk, order po).</summary>
    internal static int RevNurbs(ON_NurbsSurface* s, ON_Plane* p, double[] rho, double[] z, double[] pw, double[] pk, int po)
    {
        if (s == null) return 0;
        ArcCV(0, 0, 1, 1, 0, 2 * Math.PI, out var cx, out var cy, out var cw, out var ck);
        OnNative.ON_NurbsSurface_New_Create(s, 3, 1, 3, po, cx.Length, rho.Length);
        for (int i = 0; i < cx.Length; i++) for (int j = 0; j < rho.Length; j++)
        { double wt = cw[i] * pw[j]; V q = wt * PAt(p, rho[j] * cx[i], rho[j] * cy[i], z[j]); var h = new ON_4dPoint { x = q.x, y = q.y, z = q.z, w = wt }; OnNative.ON_NurbsSurface_SetCV(s, i, j, &h); }
        for (int i = 0; i < ck.Length; i++) OnNative.ON_NurbsSurface_SetKnot(s, 0, i, ck[i]);
        for (int i = 0; i < pk.Length; i++) OnNative.ON_NurbsSurface_SetKnot(s, 1, i, pk[i]);
        return 2;
    }
    internal static void* ArcCurve(V o, V x, V y, double r, double a0, double a1)
    {
        Crv.Init();
        var c = (ON_ArcCurve*)ONClass.Init(NativeHeap.New(sizeof(ON_ArcCurve)), "ON_ArcCurve");
        PFrame(&c->m_arc.circle.plane, o, x, y); c->m_arc.circle.radius = r; OnNative.ON_Interval_Set(&c->m_arc.m_angle, a0, a1); c->m_t = c->m_arc.m_angle; c->m_dim = 3; return c;
    }
    internal static void* LineCurve(V p, V q, double t0, double t1)
    {
        Crv.Init();
        var c = (ON_LineCurve*)ONClass.Init(NativeHeap.New(sizeof(ON_LineCurve)), "ON_LineCurve");
        R(&c->m_line.from) = p; R(&c->m_line.to) = q; OnNative.ON_Interval_Set(&c->m_t, t0, t1); c->m_dim = 3; return c;
    }
    /// <summary>ON_RevSurface (new when s is null) turning the profile curve a full turn about the plane's z axis.</summary>
    internal static ON_RevSurface* RevForm(ON_RevSurface* s, ON_Plane* p, void* crv, ON_BoundingBox box)
    {
        Srf.Init();
        if (s == null) s = (ON_RevSurface*)ONClass.Init(NativeHeap.New(sizeof(ON_RevSurface)), "ON_RevSurface");
        else if (s->m_curve_h != 0) ONClass.Delete(Handles.Ptr(s->m_curve_h));
        s->m_curve_h = Handles.Of(crv); s->m_axis.from = p->origin; R(&s->m_axis.to) = R(&p->origin) + R(&p->zaxis);
        OnNative.ON_Interval_Set(&s->m_angle, 0, 2 * Math.PI); s->m_t = s->m_angle; s->m_bTransposed = 0; s->m_bbox = box; return s;
    }
    /// <summary>ON_Line::IntersectSurface: Newton iterations on S(u,v) = L(t) from a grid of starts; appends csx_point events, returns their count.</summary>
    internal static int LineSurface(ON_Line* l, void* srf, NativeXEventArray* x, double tol, ON_Interval* ld, ON_Interval* ud, ON_Interval* vd)
    {
        Srf.Init(); if (!(tol > 0)) tol = 0.001;
        double* d = stackalloc double[4], e = stackalloc double[9]; Srf.Domain(srf, 0, d); Srf.Domain(srf, 1, d + 2);
        if (ud != null) { d[0] = ud->m_t[0]; d[1] = ud->m_t[1]; } if (vd != null) { d[2] = vd->m_t[0]; d[3] = vd->m_t[1]; }
        double t0 = ld != null ? ld->m_t[0] : 0, t1 = ld != null ? ld->m_t[1] : 1; V p0 = R(&l->from), dir = R(&l->to) - p0; int n0 = x->m_count;
        for (int i = 0; i <= 8; i++) for (int j = 0; j <= 8; j++)
        {
            double u = d[0] + (d[1] - d[0]) * i / 8, v = d[2] + (d[3] - d[2]) * j / 8, t = double.NaN; V S = default, F = default;
            for (int k = 0; k < 40; k++)
            {
                if (!Srf.Ev(srf, u, v, 1, 0, e)) break;
                S = *(V*)e; V a1 = *(V*)(e + 3), a2 = *(V*)(e + 6), a3 = -dir;
                if (double.IsNaN(t)) t = dir * dir > 0 ? (S - p0) * dir / (dir * dir) : 0;
                F = S - (p0 + t * dir); if (F.L <= 1e-3 * tol) break;
                double det = a1 * (a2 ^ a3); if (det == 0) break;
                u = Math.Max(d[0], Math.Min(d[1], u - F * (a2 ^ a3) / det)); v = Math.Max(d[2], Math.Min(d[3], v - a1 * (F ^ a3) / det)); t -= a1 * (a2 ^ F) / det;
            }
            if (!(F.L <= tol) || t < t0 - ZeroTol || t > t1 + ZeroTol) continue;
            bool dup = false; for (int k = n0; k < x->m_count; k++) if ((R(&x->m_a[k].m_B0) - S).L <= tol) dup = true;
            if (dup) continue;
            var ev = new ON_X_EVENT { m_type = 3 }; R(&ev.m_A0) = R(&ev.m_A1) = p0 + t * dir; R(&ev.m_B0) = R(&ev.m_B1) = S;
            ev.m_a[0] = ev.m_a[1] = t; ev.m_b[0] = ev.m_b[2] = u; ev.m_b[1] = ev.m_b[3] = v; NativeArray.Append(x, sizeof(ON_X_EVENT), &ev);
        }
        return x->m_count - n0;
    }
    /// <summary>Planar disk face (a surface of revolution of a radial line) closing the circular edge of trim ti of face loop 0; top: normal along +z.</summary>
    internal static void Cap(ON_Brep* b, ON_Plane* p, double r, double h, int ti, bool top)
    {
        ON_BrepTrim* t = BrepOps.Tr(b, ti); int ei = t->m_ei, vr = t->m_vi[0]; V c = PAt(p, 0, 0, h), rim = PAt(p, r, 0, h);
        var pl = *p; R(&pl.origin) = c; PUpd(&pl); var bb = new ON_BoundingBox(); var ci = new ON_Circle { plane = pl, radius = r }; OnNative.ON_Circle_BoundingBox(&ci, &bb);
        var s = RevForm(null, &pl, top ? LineCurve(rim, c, 0, r) : LineCurve(c, rim, 0, r), bb);
        int fi = BrepOps.NewFace(b, BrepOps.AddGeo(b, BrepOps.S, s))->m_face_index;
        BrepOps.SideLoop(b, fi, top ? new[] { vr, vr, -1, -1 } : new[] { -1, -1, vr, vr }, top ? new[] { ei, -1, -2, -3 } : new[] { -2, -1, ei, -3 }, new[] { false, false, !top, false });
    }
    /// <summary>ON_BrepTrimmedPlane: one ON_PlaneSurface face over the boundary's extents, trimmed by the closed boundary (the edge) with a counterclockwise 2d trim.</summary>
    internal static ON_Brep* TrimmedPlane(ON_Plane* p, ON_Curve* crv, ON_Brep* b)
    {
        if (crv == null || !OnNative.ON_Curve_IsClosed(crv)) return null;
        Srf.Init(); var n = Crv.NewNurbs();
        if (Crv.NurbForm(crv, n) <= 0) { ONClass.Delete(n); return null; }
        var t2 = Crv.NewNurbs(); OnNative.ON_NurbsCurve_Create(t2, 2, n->m_is_rat, n->m_order, n->m_cv_count);
        for (int i = 0; i < Crv.KnotCount(n); i++) Crv.Knot(t2)[i] = Crv.Knot(n)[i];
        double area = 0, s0 = double.MaxValue, s1 = double.MinValue, u0 = double.MaxValue, u1 = double.MinValue, ps = 0, pu = 0;
        for (int i = 0; i < n->m_cv_count; i++)
        {
            double* h = Crv.CV(n, i), o = Crv.CV(t2, i); double w = n->m_is_rat != 0 ? h[3] : 1; V q = new V(h[0], h[1], h[2]) / w - R(&p->origin);
            double s = q * R(&p->xaxis), u = q * R(&p->yaxis); o[0] = s * w; o[1] = u * w; if (n->m_is_rat != 0) o[2] = w;
            s0 = Math.Min(s0, s); s1 = Math.Max(s1, s); u0 = Math.Min(u0, u); u1 = Math.Max(u1, u); if (i > 0) area += ps * u - s * pu; ps = s; pu = u;
        }
        ONClass.Delete(n);
        var pl = (ON_PlaneSurface*)ONClass.Init(NativeHeap.New(sizeof(ON_PlaneSurface)), "ON_PlaneSurface"); pl->m_plane = *p;
        double* d = (double*)((byte*)pl + 144); d[0] = d[4] = s0; d[1] = d[5] = s1; d[2] = d[6] = u0; d[3] = d[7] = u1;
        if (b == null) b = BrepOps.New((ON_Brep*)NativeHeap.New(sizeof(ON_Brep))); else BrepOps.Destroy(b);
        int fi = BrepOps.NewFace(b, BrepOps.AddGeo(b, BrepOps.S, pl))->m_face_index;
        ON_3dPoint st; OnNative.ON_Curve_PointAtStart(crv, &st); var v = BrepOps.NewVertex(b, st, 0);
        var e = BrepOps.NewEdge(b, v, v, BrepOps.AddGeo(b, BrepOps.C3, ONClass.Duplicate(crv)), null, 0);
        bool rev = area < 0; if (rev) Crv.Reverse(t2);
        BrepOps.NewTrim(b, e, rev, BrepOps.NewLoop(b, ON_BrepLoop.TYPE.outer, BrepOps.Fc(b, fi)), BrepOps.AddGeo(b, BrepOps.C2, t2));
        return b;
    }
    internal static V UnitV(int n, int i) { V v = default; if (i >= 0 && i < n) v[i] = 1; return v; }
    internal static void* Alloc<T>(T v) where T : unmanaged { T* p = (T*)NativeHeap.New(sizeof(T)); *p = v; return p; }
}

partial struct ON_Matrix
{
    [FieldOffset(4)] public int m_row_count; [FieldOffset(8)] public int m_col_count; [FieldOffset(12)] public int m_a_h; [FieldOffset(16)] public int m_row0; [FieldOffset(20)] public int m_col0;
}
static unsafe partial class OnNative
{
    public static int ON_Color_Green(ON_Color* a) => (int)((a->m_color >> 8) & 0xFF);
    public static int ON_Color_Blue(ON_Color* a) => (int)((a->m_color >> 16) & 0xFF);
    public static int ON_Color_Alpha(ON_Color* a) => (int)(a->m_color >> 24);
    public static void ON_2dPoint_op_AddAssign(ON_2dPoint* a, ON_2dVector* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2dPoint_op_AddAssign(ON_2dPoint* a, ON_2dPoint* b) { a->x += b->x; a->y += b->y; }
    public static void ON_2dPoint_op_SubAssign(ON_2dPoint* a, ON_2dVector* b) { a->x -= b->x; a->y -= b->y; }
    public static void ON_2dPoint_op_SubAssign(ON_2dPoint* a, ON_2dPoint* b) { a->x -= b->x; a->y -= b->y; }
}
