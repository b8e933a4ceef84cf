// Part of the replacement of the native openNURBS layer: annotation, text, point and hatch types (32-bit layouts).
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 184)]
internal partial struct ON_Annotation
{
    [FieldOffset(12)] public int m_type; [FieldOffset(16)] public int m_textdisplaymode; [FieldOffset(24)] public ON_Plane m_plane; [FieldOffset(152)] public NativeOn2dPointArray m_points;
    [FieldOffset(168)] public ON_wString m_usertext; [FieldOffset(172)] public ON_wString m_defaulttext; [FieldOffset(176)] public bool m_userpositionedtext;
}
[StructLayout(LayoutKind.Explicit, Size = 184)] internal partial struct ON_LinearDimension { }
[StructLayout(LayoutKind.Explicit, Size = 184)] internal partial struct ON_RadialDimension { }
[StructLayout(LayoutKind.Explicit, Size = 184)] internal partial struct ON_Leader { }
[StructLayout(LayoutKind.Explicit, Size = 200)] internal partial struct ON_AngularDimension { [FieldOffset(184)] public double m_angle; [FieldOffset(192)] public double m_radius; }
[StructLayout(LayoutKind.Explicit, Size = 200)] internal partial struct ON_TextEntity { [FieldOffset(184)] public ON_wString m_facename; [FieldOffset(188)] public int m_fontweight; [FieldOffset(192)] public double m_height; }
/// <summary>The text (an ON_wString) and its rectangle: left, top, right, bottom.</summary>
[StructLayout(LayoutKind.Explicit, Size = 20)] internal unsafe partial struct ON_Annotation2Text { [FieldOffset(4)] public fixed int m_rect[4]; }
[StructLayout(LayoutKind.Explicit, Size = 216)]
internal partial struct ON_Annotation2
{
    [FieldOffset(12)] public int m_type; [FieldOffset(16)] public int m_textdisplaymode; [FieldOffset(24)] public ON_Plane m_plane; [FieldOffset(152)] public ON_2dPointArray m_points;
    [FieldOffset(168)] public ON_Annotation2Text m_usertext; [FieldOffset(188)] public bool m_userpositionedtext; [FieldOffset(192)] public int m_index;
    [FieldOffset(200)] public double m_textheight; [FieldOffset(208)] public int m_justification;
}
[StructLayout(LayoutKind.Explicit, Size = 216)] internal partial struct ON_LinearDimension2 { }
[StructLayout(LayoutKind.Explicit, Size = 216)] internal partial struct ON_RadialDimension2 { }
[StructLayout(LayoutKind.Explicit, Size = 216)] internal partial struct ON_Leader2 { }
[StructLayout(LayoutKind.Explicit, Size = 216)] internal partial struct ON_TextEntity2 { }
[StructLayout(LayoutKind.Explicit, Size = 232)] internal partial struct ON_AngularDimension2 { [FieldOffset(216)] public double m_angle; [FieldOffset(224)] public double m_radius; }
[StructLayout(LayoutKind.Explicit, Size = 240)] internal unsafe partial struct ON_OrdinateDimension2 { [FieldOffset(216)] public int m_direction; [FieldOffset(224)] public fixed double m_kink_offset[2]; }
[StructLayout(LayoutKind.Explicit, Size = 64)] internal partial struct ON_AnnotationArrow { [FieldOffset(16)] public ON_3dPoint m_tail; [FieldOffset(40)] public ON_3dPoint m_head; }
[StructLayout(LayoutKind.Explicit, Size = 40)] internal partial struct ON_Point { [FieldOffset(16)] public ON_3dPoint point; }
[StructLayout(LayoutKind.Explicit, Size = 48)] internal partial struct ON_AnnotationTextDot { [FieldOffset(16)] public ON_3dPoint point; [FieldOffset(40)] public ON_wString m_text; }
[StructLayout(LayoutKind.Explicit, Size = 56)]
internal partial struct ON_TextDot
{
    [FieldOffset(16)] public ON_3dPoint m_point; [FieldOffset(40)] public int m_height; [FieldOffset(44)] public ON_wString m_text; [FieldOffset(48)] public ON_wString m_fontface; [FieldOffset(52)] public int m_display;
}
[StructLayout(LayoutKind.Explicit, Size = 184)] internal partial struct ON_Hatch { }
/// <summary>+4 handle of the 2d curve.</summary>
[StructLayout(LayoutKind.Explicit, Size = 8)]
internal partial struct ON_HatchLoop
{
    public enum eLoopType { ltOuter = 0, ltInner = 1 }
    [FieldOffset(0)] public eLoopType m_type;
}
