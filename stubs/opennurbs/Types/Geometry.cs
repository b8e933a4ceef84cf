// Part of the replacement of the native openNURBS layer: value geometry types (32-bit layouts).
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_2dPoint { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_2dVector { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; }
[StructLayout(LayoutKind.Explicit, Size = 8)] internal partial struct ON_2fPoint { [FieldOffset(0)] public float x; [FieldOffset(4)] public float y; }
[StructLayout(LayoutKind.Explicit, Size = 8)] internal partial struct ON_2fVector { [FieldOffset(0)] public float x; [FieldOffset(4)] public float y; }
[StructLayout(LayoutKind.Explicit, Size = 24)] internal partial struct ON_3dPoint { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; [FieldOffset(16)] public double z; }
[StructLayout(LayoutKind.Explicit, Size = 24)] internal partial struct ON_3dVector { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; [FieldOffset(16)] public double z; }
[StructLayout(LayoutKind.Explicit, Size = 12)] internal partial struct ON_3fPoint { [FieldOffset(0)] public float x; [FieldOffset(4)] public float y; [FieldOffset(8)] public float z; }
[StructLayout(LayoutKind.Explicit, Size = 12)] internal partial struct ON_3fVector { [FieldOffset(0)] public float x; [FieldOffset(4)] public float y; [FieldOffset(8)] public float z; }
[StructLayout(LayoutKind.Explicit, Size = 32)] internal partial struct ON_4dPoint { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; [FieldOffset(16)] public double z; [FieldOffset(24)] public double w; }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_4fPoint { [FieldOffset(0)] public float x; [FieldOffset(4)] public float y; [FieldOffset(8)] public float z; [FieldOffset(12)] public float w; }
[StructLayout(LayoutKind.Explicit, Size = 48)] internal partial struct ON_3dRay { [FieldOffset(0)] public ON_3dPoint m_P; [FieldOffset(24)] public ON_3dVector m_V; }
unsafe partial struct ON_Interval { [FieldOffset(0)] public fixed double m_t[2]; }
partial struct ON_Line { [FieldOffset(0)] public ON_3dPoint from; [FieldOffset(24)] public ON_3dPoint to; }
partial struct ON_BoundingBox { [FieldOffset(0)] public ON_3dPoint m_min; [FieldOffset(24)] public ON_3dPoint m_max; }
[StructLayout(LayoutKind.Explicit, Size = 128)] internal unsafe partial struct ON_Xform { [FieldOffset(0)] public fixed double m_xform[16]; }
/// <summary>ON_Color: 0xAABBGGRR (red in the low byte).</summary>
[StructLayout(LayoutKind.Explicit, Size = 4)]
internal partial struct ON_Color
{
    [FieldOffset(0)] public uint m_color;
    public uint ToUInt32() => m_color;
}
[StructLayout(LayoutKind.Explicit, Size = 32)]
internal partial struct ON_PlaneEquation { [FieldOffset(0)] public double x; [FieldOffset(8)] public double y; [FieldOffset(16)] public double z; [FieldOffset(24)] public double d; }
[StructLayout(LayoutKind.Explicit, Size = 128)]
internal partial struct ON_Plane
{
    [FieldOffset(0)] public ON_3dPoint origin; [FieldOffset(24)] public ON_3dVector xaxis; [FieldOffset(48)] public ON_3dVector yaxis;
    [FieldOffset(72)] public ON_3dVector zaxis; [FieldOffset(96)] public ON_PlaneEquation plane_equation;
}
[StructLayout(LayoutKind.Explicit, Size = 136)] internal partial struct ON_Circle { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public double radius; }
[StructLayout(LayoutKind.Explicit, Size = 152)] internal partial struct ON_Arc { [FieldOffset(0)] public ON_Circle circle; [FieldOffset(136)] public ON_Interval m_angle; }
[StructLayout(LayoutKind.Explicit, Size = 144)] internal unsafe partial struct ON_Ellipse { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public fixed double radius[2]; }
partial struct ON_Sphere { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public double radius; }
[StructLayout(LayoutKind.Explicit, Size = 152)] internal unsafe partial struct ON_Cylinder { [FieldOffset(0)] public ON_Circle circle; [FieldOffset(136)] public fixed double height[2]; }
[StructLayout(LayoutKind.Explicit, Size = 144)] internal partial struct ON_Cone { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public double height; [FieldOffset(136)] public double radius; }
[StructLayout(LayoutKind.Explicit, Size = 144)] internal partial struct ON_Torus { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public double major_radius; [FieldOffset(136)] public double minor_radius; }
[StructLayout(LayoutKind.Explicit, Size = 176)]
internal partial struct ON_Box { [FieldOffset(0)] public ON_Plane plane; [FieldOffset(128)] public ON_Interval dx; [FieldOffset(144)] public ON_Interval dy; [FieldOffset(160)] public ON_Interval dz; }
[StructLayout(LayoutKind.Explicit, Size = 48)] internal partial struct ON_Matrix { }
