// Part of the replacement of the native openNURBS layer: morph, texture mapping, viewport, mass property and other types (32-bit layouts).
using System;
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 24)] internal partial struct ON_SpaceMorph { [FieldOffset(8)] public double m_tolerance; [FieldOffset(16)] public bool m_bQuickPreview; [FieldOffset(17)] public bool m_bPreserveStructure; }
[StructLayout(LayoutKind.Explicit, Size = 32)] internal partial struct CNativeSpaceMorph { }
/// <summary>+24 handle of the morph control.</summary>
[StructLayout(LayoutKind.Explicit, Size = 32)] internal partial struct ON_CageMorph { }
/// <summary>+24 m_xyz2rst, +152 the Bezier cage, +192 m_bValid.</summary>
[StructLayout(LayoutKind.Explicit, Size = 200)] internal partial struct ON_BezierCageMorph { }
/// <summary>+36: handle of the CV buffer.</summary>
[StructLayout(LayoutKind.Explicit, Size = 40)]
internal unsafe partial struct ON_BezierCage
{
    [FieldOffset(0)] public int m_dim; [FieldOffset(4)] public bool m_is_rat; [FieldOffset(8)] public fixed int m_order[3]; [FieldOffset(20)] public fixed int m_cv_stride[3]; [FieldOffset(32)] public int m_cv_capacity;
}
/// <summary>+56 and +84: handles of the knot buffers m_knot[3] and the CV buffer.</summary>
[StructLayout(LayoutKind.Explicit, Size = 88)]
internal unsafe partial struct ON_NurbsCage
{
    [FieldOffset(12)] public int m_dim; [FieldOffset(16)] public bool m_is_rat; [FieldOffset(20)] public fixed int m_order[3]; [FieldOffset(32)] public fixed int m_cv_count[3];
    [FieldOffset(44)] public fixed int m_knot_capacity[3]; [FieldOffset(68)] public fixed int m_cv_stride[3]; [FieldOffset(80)] public int m_cv_capacity;
}
[StructLayout(LayoutKind.Explicit, Size = 584)]
internal partial struct ON_MorphControl
{
    [FieldOffset(12)] public int m_varient; [FieldOffset(16)] public ON_NurbsCurve m_nurbs_curve0; [FieldOffset(68)] public ON_NurbsCurve m_nurbs_curve;
    [FieldOffset(136)] public ON_NurbsSurface m_nurbs_surface0; [FieldOffset(208)] public ON_NurbsSurface m_nurbs_surface; [FieldOffset(312)] public ON_Xform m_nurbs_cage0;
    [FieldOffset(440)] public ON_NurbsCage m_nurbs_cage; [FieldOffset(568)] public double m_sporh_tolerance; [FieldOffset(576)] public bool m_sporh_bQuickPreview;
    [FieldOffset(577)] public bool m_sporh_bPreserveStructure;
}
[StructLayout(LayoutKind.Explicit, Size = 80)]
internal partial struct ON_Localizer { [FieldOffset(0)] public int m_type; [FieldOffset(8)] public ON_Interval m_d; [FieldOffset(24)] public ON_3dPoint m_P; [FieldOffset(48)] public ON_3dVector m_V; }
[StructLayout(LayoutKind.Explicit, Size = 448)]
internal partial struct ON_TextureMapping
{
    [FieldOffset(12)] public _GUID m_mapping_id; [FieldOffset(28)] public int m_mapping_index; [FieldOffset(32)] public ON_wString m_mapping_name; [FieldOffset(36)] public int m_type;
    [FieldOffset(40)] public int m_projection; [FieldOffset(44)] public int m_texture_space; [FieldOffset(48)] public bool m_bCapped; [FieldOffset(56)] public ON_Xform m_Pxyz;
    [FieldOffset(184)] public ON_Xform m_Nxyz; [FieldOffset(312)] public ON_Xform m_uvw;
}

[StructLayout(LayoutKind.Explicit, Size = 552)]
internal partial struct ON_Viewport
{
    [FieldOffset(12)] public bool m_bValidCamera; [FieldOffset(13)] public bool m_bValidFrustum; [FieldOffset(14)] public bool m_bValidPort; [FieldOffset(16)] public int m_projection;
    [FieldOffset(24)] public ON_3dPoint m_CamLoc; [FieldOffset(48)] public ON_3dVector m_CamDir; [FieldOffset(72)] public ON_3dVector m_CamUp; [FieldOffset(96)] public ON_3dVector m_CamX;
    [FieldOffset(120)] public ON_3dVector m_CamY; [FieldOffset(144)] public ON_3dVector m_CamZ; [FieldOffset(168)] public double m_frus_left; [FieldOffset(176)] public double m_frus_right;
    [FieldOffset(184)] public double m_frus_bottom; [FieldOffset(192)] public double m_frus_top; [FieldOffset(200)] public double m_frus_near; [FieldOffset(208)] public double m_frus_far;
    [FieldOffset(216)] public int m_port_left; [FieldOffset(220)] public int m_port_right; [FieldOffset(224)] public int m_port_bottom; [FieldOffset(228)] public int m_port_top;
    [FieldOffset(232)] public int m_port_near; [FieldOffset(236)] public int m_port_far; [FieldOffset(240)] public ON_Xform m_clip_mods; [FieldOffset(368)] public ON_Xform m_clip_mods_inverse;
    [FieldOffset(496)] public ON_3dPoint m_target_point; [FieldOffset(520)] public _GUID m_viewport_id; [FieldOffset(536)] public double m_PerspectiveMinNearOverFar;
    [FieldOffset(544)] public double m_PerspectiveMinNearDist;
}
[StructLayout(LayoutKind.Explicit, Size = 160)]
internal partial struct ON_3dmConstructionPlane
{
    [FieldOffset(0)] public ON_Plane m_plane; [FieldOffset(128)] public double m_grid_spacing; [FieldOffset(136)] public double m_snap_spacing; [FieldOffset(144)] public int m_grid_line_count;
    [FieldOffset(148)] public int m_grid_thick_frequency; [FieldOffset(152)] public bool m_bDepthBuffer; [FieldOffset(156)] public ON_wString m_name;
}
[StructLayout(LayoutKind.Explicit, Size = 40)]
internal partial struct ON_3dmViewPosition
{
    [FieldOffset(0)] public int m_bMaximized; [FieldOffset(4)] public byte m_floating_viewport; [FieldOffset(8)] public double m_wnd_left; [FieldOffset(16)] public double m_wnd_right;
    [FieldOffset(24)] public double m_wnd_top; [FieldOffset(32)] public double m_wnd_bottom;
}
[StructLayout(LayoutKind.Explicit, Size = 152)]
internal partial struct ON_3dmViewTraceImage
{
    [FieldOffset(0)] public ON_Plane m_plane; [FieldOffset(128)] public double m_width; [FieldOffset(136)] public double m_height; [FieldOffset(144)] public ON_wString m_bitmap_filename;
    [FieldOffset(148)] public bool m_bGrayScale; [FieldOffset(149)] public bool m_bHidden; [FieldOffset(150)] public bool m_bFiltered;
}
[StructLayout(LayoutKind.Explicit, Size = 8)]
internal partial struct ON_3dmWallpaperImage { [FieldOffset(0)] public ON_wString m_bitmap_filename; [FieldOffset(4)] public byte m_bGrayScale; [FieldOffset(5)] public byte m_bHidden; }
[StructLayout(LayoutKind.Explicit, Size = 1064)]
internal partial struct ON_3dmView
{
    [FieldOffset(0)] public ON_Viewport m_vp; [FieldOffset(552)] public NativeClippingPlane m_clipping_planes; [FieldOffset(568)] public bool m_bLockedProjection;
    [FieldOffset(600)] public ON_wString m_name; [FieldOffset(604)] public _GUID m_display_mode_id; [FieldOffset(620)] public int m_display_mode;
    [FieldOffset(624)] public ON_3dmViewPosition m_position; [FieldOffset(664)] public int m_view_type; [FieldOffset(672)] public ON_3dmPageSettings m_page_settings;
    [FieldOffset(736)] public ON_3dmConstructionPlane m_cplane; [FieldOffset(896)] public bool m_bShowConstructionGrid; [FieldOffset(897)] public bool m_bShowConstructionAxes;
    [FieldOffset(898)] public bool m_bShowWorldAxes; [FieldOffset(904)] public ON_3dmViewTraceImage m_trace_image; [FieldOffset(1056)] public ON_3dmWallpaperImage m_wallpaper_image;
}
[StructLayout(LayoutKind.Explicit, Size = 176)]
internal partial struct ON_ClippingPlane
{
    [FieldOffset(0)] public ON_Plane m_plane; [FieldOffset(128)] public ON_UuidList m_viewport_ids; [FieldOffset(152)] public _GUID m_plane_id; [FieldOffset(168)] public bool m_bEnabled;
}
[StructLayout(LayoutKind.Explicit, Size = 56)]
internal partial struct ON_ClippingPlaneInfo { [FieldOffset(0)] public ON_PlaneEquation m_plane_equation; [FieldOffset(32)] public _GUID m_plane_id; [FieldOffset(48)] public bool m_bEnabled; }
/// <summary>+136 m_clip_plane[16] (ON_PlaneEquation).</summary>
[StructLayout(LayoutKind.Explicit, Size = 648)] internal partial struct ON_ClippingRegion { [FieldOffset(0)] public ON_Xform m_xform; [FieldOffset(128)] public int m_clip_plane_count; }
[StructLayout(LayoutKind.Explicit, Size = 1144)]
internal partial struct ON_DetailView { [FieldOffset(16)] public double m_page_per_model_ratio; [FieldOffset(24)] public ON_3dmView m_view; [FieldOffset(1088)] public ON_NurbsCurve m_boundary; }

/// <summary>ON_Evaluator: +0 vtable.</summary>
[StructLayout(LayoutKind.Explicit, Size = 44)]
internal partial struct ON_Evaluator
{
    [FieldOffset(4)] public int m_parameter_count; [FieldOffset(8)] public int m_value_count; [FieldOffset(12)] public NativeInterval m_domain; [FieldOffset(28)] public NativeBoolArray m_bPeriodicParameter;
}
[StructLayout(LayoutKind.Explicit, Size = 384)] internal partial struct ON_MassProperties
{
    [FieldOffset(0)] public int m_mass_type; [FieldOffset(4)] public int m__reserved; [FieldOffset(8)] public bool m_bValidMass; [FieldOffset(9)] public bool m_bValidCentroid;
    [FieldOffset(10)] public bool m_bValidFirstMoments; [FieldOffset(11)] public bool m_bValidSecondMoments;
    [FieldOffset(12)] public bool m_bValidProductMoments; [FieldOffset(13)] public bool m__bReserved1; [FieldOffset(14)] public bool m__bReserved2;
    [FieldOffset(15)] public bool m__bReserved3; [FieldOffset(16)] public double m_mass; [FieldOffset(24)] public double m_mass_err;
    [FieldOffset(32)] public double m_x0; [FieldOffset(40)] public double m_x0_err; [FieldOffset(48)] public double m_y0;
    [FieldOffset(56)] public double m_y0_err; [FieldOffset(64)] public double m_z0; [FieldOffset(72)] public double m_z0_err;
    [FieldOffset(80)] public double m_world_x; [FieldOffset(88)] public double m_world_x_err; [FieldOffset(96)] public double m_world_y;
    [FieldOffset(104)] public double m_world_y_err; [FieldOffset(112)] public double m_world_z; [FieldOffset(120)] public double m_world_z_err;
    [FieldOffset(128)] public double m_world_xx; [FieldOffset(136)] public double m_world_xx_err; [FieldOffset(144)] public double m_world_yy;
    [FieldOffset(152)] public double m_world_yy_err; [FieldOffset(160)] public double m_world_zz; [FieldOffset(168)] public double m_world_zz_err;
    [FieldOffset(176)] public double m_world_xy; [FieldOffset(184)] public double m_world_xy_err; [FieldOffset(192)] public double m_world_yz;
    [FieldOffset(200)] public double m_world_yz_err; [FieldOffset(208)] public double m_world_zx; [FieldOffset(216)] public double m_world_zx_err;
    [FieldOffset(224)] public double m_ccs_xx; [FieldOffset(232)] public double m_ccs_xx_err; [FieldOffset(240)] public double m_ccs_yy;
    [FieldOffset(248)] public double m_ccs_yy_err; [FieldOffset(256)] public double m_ccs_zz; [FieldOffset(264)] public double m_ccs_zz_err;
    [FieldOffset(272)] public double m_ccs_xy; [FieldOffset(280)] public double m_ccs_xy_err; [FieldOffset(288)] public double m_ccs_yz;
    [FieldOffset(296)] public double m_ccs_yz_err; [FieldOffset(304)] public double m_ccs_zx; [FieldOffset(312)] public double m_ccs_zx_err;
    [FieldOffset(320)] public double m__reserved1; [FieldOffset(328)] public double m__reserved2; [FieldOffset(336)] public double m__reserved3;
    [FieldOffset(344)] public double m__reserved4; [FieldOffset(352)] public double m__reserved5; [FieldOffset(360)] public double m__reserved6;
    [FieldOffset(368)] public double m__reserved7; [FieldOffset(376)] public double m__reserved8;
}
[StructLayout(LayoutKind.Explicit, Size = 256)]
internal unsafe partial struct ON_X_EVENT
{
    [FieldOffset(0)] public int m_type; [FieldOffset(16)] public ON_3dPoint m_A0; [FieldOffset(40)] public ON_3dPoint m_A1; [FieldOffset(64)] public ON_3dPoint m_B0;
    [FieldOffset(88)] public ON_3dPoint m_B1; [FieldOffset(112)] public fixed double m_a[2]; [FieldOffset(128)] public fixed double m_b[4]; [FieldOffset(160)] public fixed int m_dirA[2];
    [FieldOffset(168)] public fixed int m_dirB[2]; [FieldOffset(176)] public fixed double m_nodeA_t[2]; [FieldOffset(192)] public fixed double m_nodeB_t[2]; [FieldOffset(208)] public int m_x_eventsn;
}

[StructLayout(LayoutKind.Explicit, Size = 8)]
internal partial struct ON_COMPONENT_INDEX
{
    public enum TYPE : uint
    {
        invalid_type = 0, brep_vertex = 1, brep_edge = 2, brep_face = 3, brep_trim = 4, brep_loop = 5, mesh_vertex = 11, meshtop_vertex = 12, meshtop_edge = 13,
        mesh_face = 14, idef_part = 21, polycurve_segment = 31, pointcloud_point = 41, group_member = 51, dim_linear_point = 100, dim_radial_point = 101,
        dim_angular_point = 102, dim_ordinate_point = 103, dim_text_point = 104, no_type = 0xFFFFFFFF
    }
    [FieldOffset(0)] public TYPE m_type; [FieldOffset(4)] public int m_index;
}
/// <summary>+184, +188 handles of the proxy objects, +192 their reference count.</summary>
[StructLayout(LayoutKind.Explicit, Size = 200)]
internal unsafe partial struct ON_ObjRef
{
    [FieldOffset(0)] public _GUID m_uuid; [FieldOffset(16)] public Ptr32<ON_Geometry> m_geometry; [FieldOffset(20)] public Ptr32<ON_Geometry> m_parent_geometry;
    [FieldOffset(24)] public ON_COMPONENT_INDEX m_component_index; [FieldOffset(32)] public int m_geometry_type; [FieldOffset(36)] public uint m_runtime_sn;
    [FieldOffset(40)] public ON_3dPoint m_point; [FieldOffset(64)] public int m_osnap_mode; [FieldOffset(72)] public ON_ObjRefEvaluationParameter m_evp;
    [FieldOffset(168)] public NativeArrayHeader m__iref;
}
/// <summary>m_s: ON_Interval[3].</summary>
[StructLayout(LayoutKind.Explicit, Size = 96)]
internal unsafe partial struct ON_ObjRefEvaluationParameter
{
    [FieldOffset(0)] public int m_t_type; [FieldOffset(8)] public fixed double m_t[4]; [FieldOffset(40)] public ON_Interval m_s; [FieldOffset(88)] public ON_COMPONENT_INDEX m_t_ci;
}
[StructLayout(LayoutKind.Explicit, Size = 400)]
internal partial struct ON_ObjRef_IRefID
{
    [FieldOffset(0)] public _GUID m_iref_uuid; [FieldOffset(16)] public ON_Xform m_iref_xform; [FieldOffset(144)] public _GUID m_idef_uuid; [FieldOffset(160)] public int m_idef_geometry_index;
    [FieldOffset(168)] public ON_Xform m_geometry_xform; [FieldOffset(296)] public ON_COMPONENT_INDEX m_component_index; [FieldOffset(304)] public ON_ObjRefEvaluationParameter m_evp;
}
[StructLayout(LayoutKind.Explicit, Size = 264)]
internal partial struct ON_PointCloud
{
    [FieldOffset(12)] public ON_3dPointArray m_P; [FieldOffset(28)] public NativeVector3dArray m_N; [FieldOffset(44)] public NativeColorArray m_C; [FieldOffset(60)] public NativeBoolArray m_H;
    [FieldOffset(76)] public int m_hidden_count; [FieldOffset(80)] public ON_Plane m_plane; [FieldOffset(208)] public ON_BoundingBox m_bbox; [FieldOffset(256)] public uint m_flags;
}
/// <summary>Methods belong to the misc area.</summary>
[StructLayout(LayoutKind.Explicit, Size = 40)]
internal unsafe partial struct ON_PointGrid
{
    [FieldOffset(12)] public fixed int m_point_count[2]; [FieldOffset(20)] public int m_point_stride0; [FieldOffset(24)] public ON_3dPointArray m_point;
    public void Initialize() { m_point_count[0] = m_point_count[1] = m_point_stride0 = 0; m_point = default; }
    public int Create(int point_count0, int point_count1)
    {
        if (point_count0 < 1 || point_count1 < 1) return 0;
        Destroy(); m_point_count[0] = point_count0; m_point_count[1] = point_count1; m_point_stride0 = point_count1;
        fixed (ON_3dPointArray* a = &m_point) { NativeArray.SetCapacity(a, 24, point_count0 * point_count1); NativeArray.Zero(a, 24); a->m_count = point_count0 * point_count1; }
        return 1;
    }
    public void Destroy() { fixed (ON_3dPointArray* a = &m_point) NativeArray.Destroy(a); Initialize(); }
    public void EmergencyDestroy() => Initialize();
    public int Reverse(int dir)
    {
        if (dir < 0 || dir > 1 || m_point.m_a == null) return 0;
        int n0 = m_point_count[0], n1 = m_point_count[1];
        for (int i = 0; i < n0; i++) for (int j = 0; j < n1; j++)
        {
            int k = i * m_point_stride0 + j, m = dir == 0 ? (n0 - 1 - i) * m_point_stride0 + j : i * m_point_stride0 + n1 - 1 - j;
            if (k < m) { ON_3dPoint t = m_point.m_a[k]; m_point.m_a[k] = m_point.m_a[m]; m_point.m_a[m] = t; }
        }
        return 1;
    }
    public int Transpose()
    {
        if (m_point.m_a == null) return 0;
        int n0 = m_point_count[0], n1 = m_point_count[1]; var t = new ON_3dPoint[n0 * n1];
        for (int i = 0; i < n0; i++) for (int j = 0; j < n1; j++) t[j * n0 + i] = m_point.m_a[i * m_point_stride0 + j];
        for (int k = 0; k < t.Length; k++) m_point.m_a[k] = t[k];
        m_point_count[0] = n1; m_point_count[1] = n0; m_point_stride0 = n0;
        return 1;
    }
}
