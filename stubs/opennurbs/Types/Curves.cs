// Part of the replacement of the native openNURBS layer: curve and surface types (32-bit layouts).
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_Curve { }
/// <summary>+16 handle of the real curve, +20 m_bReversed, +24 real curve domain, +40 this domain.</summary>
[StructLayout(LayoutKind.Explicit, Size = 64)] internal partial struct ON_CurveProxy { }
/// <summary>+16, +20, +24: handles of the 2d curve, the 3d curve and the surface.</summary>
[StructLayout(LayoutKind.Explicit, Size = 28)] internal partial struct ON_CurveOnSurface { }
/// <summary>+16 segment curves (ON_CurveArray), +32 segment parameters (double array).</summary>
[StructLayout(LayoutKind.Explicit, Size = 48)] internal partial struct ON_PolyCurve { }
[StructLayout(LayoutKind.Explicit, Size = 88)]
internal partial struct ON_LineCurve { [FieldOffset(16)] public ON_Line m_line; [FieldOffset(64)] public ON_Interval m_t; [FieldOffset(80)] public int m_dim; }
[StructLayout(LayoutKind.Explicit, Size = 192)]
internal partial struct ON_ArcCurve { [FieldOffset(16)] public ON_Arc m_arc; [FieldOffset(168)] public ON_Interval m_t; [FieldOffset(184)] public int m_dim; }
[StructLayout(LayoutKind.Explicit, Size = 52)]
internal partial struct ON_PolylineCurve { [FieldOffset(16)] public ON_Polyline m_pline; [FieldOffset(32)] public NativeDoubleArray m_t; [FieldOffset(48)] public int m_dim; }
/// <summary>+36 and +48: handles of the knot and CV buffers.</summary>
[StructLayout(LayoutKind.Explicit, Size = 52)]
internal partial struct ON_NurbsCurve
{
    [FieldOffset(16)] public int m_dim; [FieldOffset(20)] public int m_is_rat; [FieldOffset(24)] public int m_order; [FieldOffset(28)] public int m_cv_count;
    [FieldOffset(32)] public int m_knot_capacity; [FieldOffset(40)] public int m_cv_stride; [FieldOffset(44)] public int m_cv_capacity;
}
/// <summary>+16: handle of the CV buffer.</summary>
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal partial struct ON_BezierCurve
{
    [FieldOffset(0)] public int m_dim; [FieldOffset(4)] public int m_is_rat; [FieldOffset(8)] public int m_order; [FieldOffset(12)] public int m_cv_stride; [FieldOffset(20)] public int m_cv_capacity;
}
[StructLayout(LayoutKind.Explicit, Size = 48)]
internal partial struct ON_PolynomialCurve
{
    [FieldOffset(0)] public int m_dim; [FieldOffset(4)] public int m_is_rat; [FieldOffset(8)] public int m_order; [FieldOffset(12)] public ON_4dPointArray m_cv; [FieldOffset(32)] public ON_Interval m_domain;
}

[StructLayout(LayoutKind.Explicit, Size = 16)]
internal partial struct ON_Surface
{
    public enum ISO { not_iso = 0, x_iso = 1, y_iso = 2, W_iso = 3, S_iso = 4, E_iso = 5, N_iso = 6, iso_count = 7 }
}
/// <summary>+16 handle of the real surface, +20 m_bTransposed.</summary>
[StructLayout(LayoutKind.Explicit, Size = 24)] internal partial struct ON_SurfaceProxy { }
/// <summary>An interface: nothing but its vtable.</summary>
[StructLayout(LayoutKind.Explicit, Size = 4)] internal partial struct ON_TensorProduct { }
/// <summary>+48 and +68: handles of the knot buffers m_knot[2] and the CV buffer.</summary>
[StructLayout(LayoutKind.Explicit, Size = 72)]
internal unsafe partial struct ON_NurbsSurface
{
    [FieldOffset(16)] public int m_dim; [FieldOffset(20)] public int m_is_rat; [FieldOffset(24)] public fixed int m_order[2]; [FieldOffset(32)] public fixed int m_cv_count[2];
    [FieldOffset(40)] public fixed int m_knot_capacity[2]; [FieldOffset(56)] public fixed int m_cv_stride[2]; [FieldOffset(64)] public int m_cv_capacity;
}
/// <summary>+24: handle of the CV buffer.</summary>
[StructLayout(LayoutKind.Explicit, Size = 32)]
internal unsafe partial struct ON_BezierSurface
{
    [FieldOffset(0)] public int m_dim; [FieldOffset(4)] public int m_is_rat; [FieldOffset(8)] public fixed int m_order[2]; [FieldOffset(16)] public fixed int m_cv_stride[2]; [FieldOffset(28)] public int m_cv_capacity;
}
[StructLayout(LayoutKind.Explicit, Size = 64)]
internal unsafe partial struct ON_PolynomialSurface
{
    [FieldOffset(0)] public int m_dim; [FieldOffset(4)] public int m_is_rat; [FieldOffset(8)] public fixed int m_order[2]; [FieldOffset(16)] public ON_4dPointArray m_cv;
    /// <summary>ON_Interval[2] at +32.</summary>
    public ON_Interval* m_domain { get { fixed (ON_PolynomialSurface* p = &this) return (ON_Interval*)((byte*)p + 32); } }
}
/// <summary>+144 m_domain[2], +176 m_extents[2].</summary>
[StructLayout(LayoutKind.Explicit, Size = 208)] internal partial struct ON_PlaneSurface { [FieldOffset(16)] public ON_Plane m_plane; }
[StructLayout(LayoutKind.Explicit, Size = 384)] internal partial struct ON_ClippingPlaneSurface { [FieldOffset(16)] public ON_Plane m_plane; [FieldOffset(208)] public ON_ClippingPlane m_clipping_plane; }
[StructLayout(LayoutKind.Explicit, Size = 160)]
internal partial struct ON_RevSurface
{
    [FieldOffset(16)] public int m_curve_h; [FieldOffset(24)] public ON_Line m_axis; [FieldOffset(72)] public ON_Interval m_angle; [FieldOffset(88)] public ON_Interval m_t;
    [FieldOffset(104)] public int m_bTransposed; [FieldOffset(112)] public ON_BoundingBox m_bbox;
}
[StructLayout(LayoutKind.Explicit, Size = 96)]
internal unsafe partial struct ON_SumSurface { [FieldOffset(16)] public fixed int m_curve_h[2]; [FieldOffset(24)] public ON_3dVector m_basepoint; [FieldOffset(48)] public ON_BoundingBox m_bbox; }
[StructLayout(LayoutKind.Explicit, Size = 112)] internal partial struct ON_OffsetSurface { }
[StructLayout(LayoutKind.Explicit, Size = 80)] internal partial struct ON_OffsetSurfaceFunction { }
[StructLayout(LayoutKind.Explicit, Size = 40)]
internal partial struct ON_OffsetSurfaceValue { [FieldOffset(8)] public double m_t; [FieldOffset(16)] public double m_distance; [FieldOffset(24)] public double m_radius; [FieldOffset(32)] public int m_index; }
