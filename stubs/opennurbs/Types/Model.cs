// Part of the replacement of the native openNURBS layer: 3dm model, archive, settings and table types (32-bit layouts).
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 200)] internal unsafe partial struct CNativeUserData { }
[StructLayout(LayoutKind.Explicit, Size = 192)] internal unsafe partial struct ONX_Model_Object
{
    [FieldOffset(4)] public int m_object_h; [FieldOffset(8)] public ON_3dmObjectAttributes m_attributes;
}
[StructLayout(LayoutKind.Explicit, Size = 400)] internal unsafe partial struct ONX_Model_RenderLight
{
    [FieldOffset(224)] public ON_3dmObjectAttributes m_attributes;
}
[StructLayout(LayoutKind.Explicit, Size = 40)] internal unsafe partial struct ONX_Model_UserData
{
    [FieldOffset(16)] public ON_3dmGoo m_goo;
}
[StructLayout(LayoutKind.Explicit, Size = 28)] internal unsafe partial struct ON_3DM_CHUNK
{
    /// <summary>
    /// Typecodes are unsigned in openNURBS, but this stub reads them through a signed int, so any
    /// typecode with its high bit set shows up here as a negative number; compare such values as
    /// uint or through their bit patterns.
    /// </summary>
    [FieldOffset(4)] public int m_typecode; [FieldOffset(8)] public int m_value; [FieldOffset(12)] public int m_do_length;
    [FieldOffset(16)] public ushort m_do_crc16; [FieldOffset(18)] public ushort m_crc16; [FieldOffset(20)] public int m_do_crc32;
    [FieldOffset(24)] public int m_crc32;
}
[StructLayout(LayoutKind.Explicit, Size = 104)] internal unsafe partial struct ON_3dmAnnotationSettings
{
    [FieldOffset(0)] public double m_dimscale; [FieldOffset(8)] public double m_textheight; [FieldOffset(16)] public double m_dimexe;
    [FieldOffset(24)] public double m_dimexo; [FieldOffset(32)] public double m_arrowlength; [FieldOffset(40)] public double m_arrowwidth;
    [FieldOffset(48)] public double m_centermark; [FieldOffset(56)] public double m_dimdle; [FieldOffset(64)] public double m_dimgap;
    [FieldOffset(72)] public int m_dimunits; [FieldOffset(76)] public int m_arrowtype; [FieldOffset(80)] public int m_angularunits;
    [FieldOffset(84)] public int m_lengthformat; [FieldOffset(88)] public int m_angleformat; [FieldOffset(92)] public int m_textalign;
    [FieldOffset(96)] public int m_resolution; [FieldOffset(100)] public ON_wString m_facename;
}
[StructLayout(LayoutKind.Explicit, Size = 12)] internal unsafe partial struct ON_3dmApplication
{
    [FieldOffset(0)] public ON_wString m_application_name; [FieldOffset(4)] public ON_wString m_application_URL;
    [FieldOffset(8)] public ON_wString m_application_details;
}
[StructLayout(LayoutKind.Explicit, Size = 40)] internal unsafe partial struct ON_3dmConstructionPlaneGridDefaults
{
    [FieldOffset(8)] public double m_snap_spacing; [FieldOffset(16)] public int m_grid_line_count; [FieldOffset(20)] public int m_grid_thick_frequency;
    [FieldOffset(24)] public int m_bShowGrid; [FieldOffset(28)] public int m_bShowGridAxes; [FieldOffset(32)] public int m_bShowWorldAxes;
}
[StructLayout(LayoutKind.Explicit, Size = 20)] internal unsafe partial struct ON_3dmGoo { [FieldOffset(4)] public int m_value; }
[StructLayout(LayoutKind.Explicit, Size = 8)] internal unsafe partial struct ON_3dmIOSettings
{
    [FieldOffset(0)] public bool m_bSaveTextureBitmapsInFile; [FieldOffset(4)] public int m_idef_link_update;
}
[StructLayout(LayoutKind.Explicit, Size = 28)] internal unsafe partial struct ON_3dmNotes
{
    [FieldOffset(0)] public ON_wString m_notes; [FieldOffset(4)] public int m_bVisible; [FieldOffset(8)] public int m_bHTML;
    [FieldOffset(12)] public int m_window_left; [FieldOffset(16)] public int m_window_top; [FieldOffset(20)] public int m_window_right;
    [FieldOffset(24)] public int m_window_bottom;
}
[StructLayout(LayoutKind.Explicit, Size = 176)] internal unsafe partial struct ON_3dmObjectAttributes
{
    /// <summary>
    /// This stub maps only some members of ON_3dmObjectAttributes. openNURBS also keeps group
    /// membership and display material references in this class, and this stub gives those bytes no
    /// name, so they can be reached only by raw offset.
    /// </summary>
    [FieldOffset(12)] public _GUID m_uuid; [FieldOffset(28)] public ON_wString m_name; [FieldOffset(32)] public ON_wString m_url;
    [FieldOffset(36)] public int m_layer_index; [FieldOffset(40)] public int m_linetype_index; [FieldOffset(44)] public int m_material_index;
    [FieldOffset(48)] public ON_ObjectRenderingAttributes m_rendering_attributes; [FieldOffset(84)] public ON_Color m_color;
    [FieldOffset(88)] public ON_Color m_plot_color; [FieldOffset(96)] public double m_plot_weight_mm;
    [FieldOffset(104)] public int m_object_decoration; [FieldOffset(108)] public int m_wire_density; [FieldOffset(112)] public _GUID m_viewport_id;
    [FieldOffset(128)] public int m_space;
}
[StructLayout(LayoutKind.Explicit, Size = 60)] internal unsafe partial struct ON_3dmPageSettings
{
    [FieldOffset(8)] public double m_width_mm; [FieldOffset(16)] public double m_height_mm; [FieldOffset(24)] public double m_left_margin_mm;
    [FieldOffset(32)] public double m_right_margin_mm; [FieldOffset(40)] public double m_top_margin_mm;
    [FieldOffset(48)] public double m_bottom_margin_mm; [FieldOffset(56)] public ON_wString m_printer_name;
}
[StructLayout(LayoutKind.Explicit, Size = 176)] internal unsafe partial struct ON_3dmProperties
{
    [FieldOffset(0)] public ON_3dmRevisionHistory m_RevisionHistory; [FieldOffset(84)] public ON_3dmNotes m_Notes; [FieldOffset(112)] public ON_WindowsBitmap m_PreviewImage;
    [FieldOffset(164)] public ON_3dmApplication m_Application;
}
[StructLayout(LayoutKind.Explicit, Size = 120)] internal unsafe partial struct ON_3dmRenderSettings
{
    [FieldOffset(4)] public int m_image_width; [FieldOffset(8)] public int m_image_height; [FieldOffset(16)] public double m_image_dpi;
    [FieldOffset(24)] public int m_image_us; [FieldOffset(28)] public ON_Color m_ambient_light; [FieldOffset(32)] public int m_background_style;
    [FieldOffset(36)] public ON_Color m_background_color; [FieldOffset(40)] public ON_wString m_background_bitmap_filename;
    [FieldOffset(44)] public int m_bUseHiddenLights; [FieldOffset(48)] public int m_bDepthCue; [FieldOffset(52)] public int m_bFlatShade;
    [FieldOffset(56)] public int m_bRenderBackfaces; [FieldOffset(60)] public int m_bRenderPoints; [FieldOffset(64)] public int m_bRenderCurves;
    [FieldOffset(68)] public int m_bRenderIsoparams; [FieldOffset(72)] public int m_bRenderMeshEdges; [FieldOffset(76)] public int m_bRenderAnnotation;
    [FieldOffset(80)] public int m_antialias_style; [FieldOffset(84)] public int m_shadowmap_style; [FieldOffset(88)] public int m_shadowmap_width;
    [FieldOffset(92)] public int m_shadowmap_height; [FieldOffset(96)] public double m_shadowmap_offset;
    [FieldOffset(104)] public ON_Color m_background_bottom_color; [FieldOffset(108)] public bool m_bUsesAmbientAttr;
    [FieldOffset(109)] public bool m_bUsesBackgroundAttr; [FieldOffset(110)] public bool m_bUsesBackfaceAttr;
    [FieldOffset(111)] public bool m_bUsesPointsAttr; [FieldOffset(112)] public bool m_bUsesCurvesAttr;
    [FieldOffset(113)] public bool m_bUsesIsoparmsAttr; [FieldOffset(114)] public bool m_bUsesMeshEdgesAttr;
    [FieldOffset(115)] public bool m_bUsesAnnotationAttr; [FieldOffset(116)] public bool m_bUsesHiddenLightsAttr;
}
/// <summary>+8 and +44 hold the creation and last-edit times (struct tm, 36 bytes each).</summary>
[StructLayout(LayoutKind.Explicit, Size = 84)] internal unsafe partial struct ON_3dmRevisionHistory
{
    [FieldOffset(0)] public ON_wString m_sCreatedBy; [FieldOffset(4)] public ON_wString m_sLastEditedBy; [FieldOffset(80)] public int m_revision_count;
}
[StructLayout(LayoutKind.Explicit, Size = 1000)] internal unsafe partial struct ON_3dmSettings
{
    [FieldOffset(0)] public ON_wString m_model_URL; [FieldOffset(8)] public ON_3dPoint m_model_basepoint; [FieldOffset(32)] public ON_EarthAnchorPoint m_earth_anchor_point;
    [FieldOffset(168)] public ON_3dmUnitsAndTolerances m_ModelUnitsAndTolerances; [FieldOffset(224)] public ON_3dmUnitsAndTolerances m_PageUnitsAndTolerances;
    [FieldOffset(280)] public ON_MeshParameters m_RenderMeshSettings; [FieldOffset(384)] public ON_MeshParameters m_CustomRenderMeshSettings;
    [FieldOffset(488)] public ON_MeshParameters m_AnalysisMeshSettings; [FieldOffset(592)] public ON_3dmAnnotationSettings m_AnnotationSettings;
    [FieldOffset(696)] public ConstructionPlaneNative m_named_cplanes; [FieldOffset(712)] public Native3dmViewArray m_named_views; [FieldOffset(728)] public Native3dmViewArray m_views;
    [FieldOffset(744)] public _GUID m_active_view_id; [FieldOffset(760)] public int m_current_layer_index; [FieldOffset(764)] public int m_current_material_index;
    [FieldOffset(768)] public int m_current_material_source; [FieldOffset(772)] public ON_Color m_current_color; [FieldOffset(776)] public int m_current_color_source;
    [FieldOffset(780)] public ON_Color m_current_plot_color; [FieldOffset(784)] public int m_current_plot_color_source; [FieldOffset(788)] public int m_current_linetype_index;
    [FieldOffset(792)] public int m_current_linetype_source; [FieldOffset(796)] public int m_current_font_index; [FieldOffset(800)] public int m_current_dimstyle_index;
    [FieldOffset(804)] public int m_current_wire_density; [FieldOffset(808)] public double m_linetype_display_scale; [FieldOffset(816)] public ON_3dmRenderSettings m_RenderSettings;
    [FieldOffset(936)] public ON_3dmConstructionPlaneGridDefaults m_GridDefaults; [FieldOffset(976)] public NativeArrayHeader m_plugin_list; [FieldOffset(992)] public ON_3dmIOSettings m_IO_settings;
}
[StructLayout(LayoutKind.Explicit, Size = 56)] internal unsafe partial struct ON_3dmUnitsAndTolerances
{
    [FieldOffset(0)] public ON_UnitSystem m_unit_system;    [FieldOffset(24)] public double m_absolute_tolerance; [FieldOffset(32)] public double m_angle_tolerance;
    [FieldOffset(40)] public double m_relative_tolerance; [FieldOffset(48)] public int m_distance_display_mode;
    [FieldOffset(52)] public int m_distance_display_precision;
}
/// <summary>Archives: +0 archive mode, +4 the FILE* handle, +8 3dm version (the 3dm area's). The model: +32 fourteen table headers.</summary>
[StructLayout(LayoutKind.Explicit, Size = 64)] internal unsafe partial struct ON_BinaryArchive { }
[StructLayout(LayoutKind.Explicit, Size = 64)] internal unsafe partial struct ON_BinaryFile { }
[StructLayout(LayoutKind.Explicit, Size = 256)] internal unsafe partial struct ONX_Model { }
[StructLayout(LayoutKind.Explicit, Size = 40)] internal unsafe partial struct ON_Bitmap
{
    [FieldOffset(12)] public _GUID m_bitmap_id; [FieldOffset(28)] public int m_bitmap_index; [FieldOffset(32)] public ON_wString m_bitmap_name;
    [FieldOffset(36)] public ON_wString m_bitmap_filename;
}
[StructLayout(LayoutKind.Explicit, Size = 208)] internal unsafe partial struct ON_DimStyle
{
    public enum eArrowType { solidtriangle = 0, dot = 1, tick = 2, shorttriangle = 3, arrow = 4, rectangle = 5 }
    public enum eField
    {
        fn_name, fn_index, fn_extextension, fn_extoffset, fn_arrowsize, fn_centermark, fn_textgap, fn_textheight, fn_textalign, fn_arrowtype,
        fn_angularunits, fn_lengthformat, fn_angleformat, fn_angleresolution, fn_lengthresolution, fn_fontindex, fn_lengthfactor, fn_bAlternate,
        fn_alternate_lengthfactor, fn_alternate_lengthformat, fn_alternate_lengthresolution, fn_alternate_angleformat, fn_alternate_angleresolution,
        fn_prefix, fn_suffix, fn_alternate_prefix, fn_alternate_suffix, fn_dimextension, fn_leaderarrowsize, fn_leaderarrowtype,
        fn_suppressextension1, fn_suppressextension2, fn_last
    }
    [FieldOffset(12)] public ON_wString m_dimstyle_name; [FieldOffset(16)] public int m_dimstyle_index; [FieldOffset(20)] public _GUID m_dimstyle_id;
    [FieldOffset(40)] public double m_extextension; [FieldOffset(48)] public double m_extoffset; [FieldOffset(56)] public double m_arrowsize;
    [FieldOffset(64)] public double m_centermark; [FieldOffset(72)] public double m_textgap; [FieldOffset(80)] public double m_textheight;
    [FieldOffset(88)] public int m_textalign; [FieldOffset(92)] public int m_arrowtype; [FieldOffset(96)] public int m_angularunits;
    [FieldOffset(100)] public int m_lengthformat; [FieldOffset(104)] public int m_angleformat; [FieldOffset(108)] public int m_angleresolution;
    [FieldOffset(112)] public int m_lengthresolution; [FieldOffset(116)] public int m_fontindex; [FieldOffset(120)] public double m_lengthfactor;
    [FieldOffset(128)] public bool m_bAlternate; [FieldOffset(136)] public double m_alternate_lengthfactor;
    [FieldOffset(144)] public int m_alternate_lengthformat; [FieldOffset(148)] public int m_alternate_lengthresolution;
    [FieldOffset(152)] public int m_alternate_angleformat; [FieldOffset(156)] public int m_alternate_angleresolution;
    [FieldOffset(160)] public ON_wString m_prefix; [FieldOffset(164)] public ON_wString m_suffix;
    [FieldOffset(168)] public ON_wString m_alternate_prefix; [FieldOffset(172)] public ON_wString m_alternate_suffix;
    [FieldOffset(176)] public int m_valid; [FieldOffset(184)] public double m_dimextension; [FieldOffset(192)] public double m_leaderarrowsize;
    [FieldOffset(200)] public int m_leaderarrowtype; [FieldOffset(204)] public bool m_bSuppressExtension1;
    [FieldOffset(205)] public bool m_bSuppressExtension2;
}
[StructLayout(LayoutKind.Explicit, Size = 32)] internal unsafe partial struct ON_DisplayMaterialRef
{
    [FieldOffset(16)] public _GUID m_display_material_id;
}
[StructLayout(LayoutKind.Explicit, Size = 136)] internal unsafe partial struct ON_EarthAnchorPoint
{
    [FieldOffset(0)] public double m_earth_basepoint_latitude; [FieldOffset(8)] public double m_earth_basepoint_longitude;
    [FieldOffset(16)] public double m_earth_basepoint_elevation; [FieldOffset(24)] public int m_earth_basepoint_elevation_zero;
    [FieldOffset(32)] public ON_3dPoint m_model_basepoint; [FieldOffset(56)] public ON_3dVector m_model_north;
    [FieldOffset(80)] public ON_3dVector m_model_east; [FieldOffset(104)] public _GUID m_id; [FieldOffset(120)] public ON_wString m_name;
    [FieldOffset(124)] public ON_wString m_description; [FieldOffset(128)] public ON_wString m_url; [FieldOffset(132)] public ON_wString m_url_tag;
}
[StructLayout(LayoutKind.Explicit, Size = 56)] internal unsafe partial struct ON_EmbeddedBitmap
{
    [FieldOffset(44)] public int m_sizeof_buffer; [FieldOffset(48)] public int m_free_buffer; [FieldOffset(52)] public int m_biffer_crc32;
}
[StructLayout(LayoutKind.Explicit, Size = 52)] internal unsafe partial struct ON_Font
{
    [FieldOffset(12)] public ON_wString m_font_name; [FieldOffset(16)] public int m_font_weight; [FieldOffset(20)] public bool m_font_italic;
    [FieldOffset(24)] public double m_linefeed_ratio; [FieldOffset(32)] public int m_font_index; [FieldOffset(36)] public _GUID m_font_id;
}
[StructLayout(LayoutKind.Explicit, Size = 36)] internal unsafe partial struct ON_Group { [FieldOffset(12)] public ON_wString m_name; [FieldOffset(16)] public int m_index; [FieldOffset(20)] public _GUID m_uuid; }
[StructLayout(LayoutKind.Explicit, Size = 56)] internal unsafe partial struct ON_HatchLine
{
    [FieldOffset(0)] public double m_angle; [FieldOffset(8)] public ON_2dPoint m_base; [FieldOffset(24)] public ON_2dVector m_offset;
    [FieldOffset(40)] public NativeDoubleArray m_dashes;
}
[StructLayout(LayoutKind.Explicit, Size = 60)] internal unsafe partial struct ON_HatchPattern
{
    public enum eFillType { ftSolid = 0, ftLines = 1, ftGradient = 2, ftLast = 3 }
    [FieldOffset(12)] public int m_hatchpattern_index; [FieldOffset(16)] public ON_wString m_hatchpattern_name;
    [FieldOffset(20)] public _GUID m_hatchpattern_id; [FieldOffset(36)] public int m_type; [FieldOffset(40)] public ON_wString m_description;
    [FieldOffset(44)] public NativeHatchLineArray m_lines;
}
/// <summary>+52 m_antecedents, +76 m_descendants (ON_UuidList), +100 m_value (array of value handles), +116 m_bValuesSorted.</summary>
[StructLayout(LayoutKind.Explicit, Size = 120)] internal unsafe partial struct ON_HistoryRecord
{
    [FieldOffset(12)] public _GUID m_command_id; [FieldOffset(28)] public int m_version; [FieldOffset(32)] public int m_record_type;
    [FieldOffset(36)] public _GUID m_record_id;
}
[StructLayout(LayoutKind.Explicit, Size = 104)] internal unsafe partial struct ON_Layer
{
    [FieldOffset(12)] public int m_layer_index; [FieldOffset(16)] public _GUID m_layer_id; [FieldOffset(32)] public _GUID m_parent_layer_id; [FieldOffset(48)] public int m_iges_level;
    /// <summary>
    /// In this stub, ON_RenderingAttributes declares no fields, so this member is 16 bytes with no
    /// names. In openNURBS the class holds the layer's array of material references, and this stub
    /// gives no typed access to it.
    /// </summary>
    [FieldOffset(52)] public int m_material_index; [FieldOffset(56)] public ON_RenderingAttributes m_rendering_attributes; [FieldOffset(72)] public int m_linetype_index;
    [FieldOffset(76)] public ON_Color m_color; [FieldOffset(80)] public ON_Color m_plot_color; [FieldOffset(88)] public double m_plot_weight_mm; [FieldOffset(96)] public ON_wString m_name;
    [FieldOffset(100)] public bool m_bVisible; [FieldOffset(101)] public bool m_bLocked; [FieldOffset(102)] public bool m_bExpanded;
}
[StructLayout(LayoutKind.Explicit, Size = 224)] internal unsafe partial struct ON_Light
{
    [FieldOffset(12)] public int m_light_index; [FieldOffset(16)] public _GUID m_light_id; [FieldOffset(32)] public ON_wString m_light_name;
    [FieldOffset(36)] public int m_bOn; [FieldOffset(40)] public int m_style; [FieldOffset(44)] public ON_Color m_ambient;
    [FieldOffset(48)] public ON_Color m_diffuse; [FieldOffset(52)] public ON_Color m_specular; [FieldOffset(56)] public ON_3dVector m_direction;
    [FieldOffset(80)] public ON_3dPoint m_location; [FieldOffset(104)] public ON_3dVector m_length; [FieldOffset(128)] public ON_3dVector m_width;
    [FieldOffset(152)] public double m_intensity; [FieldOffset(160)] public double m_watts; [FieldOffset(168)] public double m_spot_angle;
    [FieldOffset(176)] public double m_spot_exponent; [FieldOffset(184)] public double m_hotspot; [FieldOffset(192)] public ON_3dVector m_attenuation;
    [FieldOffset(216)] public double m_shadow_intensity;
}
/// <summary>+36 m_segments (ON_LinetypeSegment array header).</summary>
[StructLayout(LayoutKind.Explicit, Size = 52)] internal unsafe partial struct ON_Linetype { [FieldOffset(12)] public int m_linetype_index; [FieldOffset(16)] public _GUID m_linetype_id; [FieldOffset(32)] public ON_wString m_linetype_name; }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_LinetypeSegment
{
    public enum eSegType { stLine = 0, stSpace = 1 }
    [FieldOffset(0)] public double m_length; [FieldOffset(8)] public int m_seg_type;
}
[StructLayout(LayoutKind.Explicit, Size = 152)] internal unsafe partial struct ON_MappingChannel
{
    [FieldOffset(16)] public int m_mapping_index; [FieldOffset(20)] public int m_mapping_channel_id; [FieldOffset(24)] public ON_Xform m_object_xform;
}
[StructLayout(LayoutKind.Explicit, Size = 32)] internal unsafe partial struct ON_MappingRef
{
    [FieldOffset(16)] public NativeMappingChannelArray m_mapping_channels;
}
[StructLayout(LayoutKind.Explicit, Size = 152)] internal unsafe partial struct ON_MappingTag
{
    [FieldOffset(16)] public int m_mapping_type; [FieldOffset(20)] public uint m_mapping_crc; [FieldOffset(24)] public ON_Xform m_mesh_xform;
}
[StructLayout(LayoutKind.Explicit, Size = 152)] internal unsafe partial struct ON_Material
{
    [FieldOffset(12)] public _GUID m_material_id; [FieldOffset(28)] public int m_material_index; [FieldOffset(32)] public ON_wString m_material_name;
    [FieldOffset(36)] public ON_wString m_flamingo_library; [FieldOffset(40)] public ON_Color m_ambient; [FieldOffset(44)] public ON_Color m_diffuse;
    [FieldOffset(48)] public ON_Color m_emission; [FieldOffset(52)] public ON_Color m_specular; [FieldOffset(56)] public ON_Color m_reflection;
    [FieldOffset(60)] public ON_Color m_transparent; [FieldOffset(64)] public double m_index_of_refraction; [FieldOffset(72)] public double m_reflectivity;
    [FieldOffset(80)] public double m_shine; [FieldOffset(88)] public double m_transparency; [FieldOffset(96)] public bool m_bShared;
    [FieldOffset(100)] public NativeTextureArray m_textures; [FieldOffset(116)] public NativeUuidIndexArray m_material_channel; [FieldOffset(132)] public _GUID m_plugin_id;
}
[StructLayout(LayoutKind.Explicit, Size = 60)] internal unsafe partial struct ON_MaterialRef
{
    [FieldOffset(16)] public _GUID m_material_id; [FieldOffset(32)] public _GUID m_material_backface_id;
    [FieldOffset(48)] public byte m_material_source; [FieldOffset(52)] public int m_material_index;
    [FieldOffset(56)] public int m_material_backface_index;
}
[StructLayout(LayoutKind.Explicit, Size = 36)] internal unsafe partial struct ON_ObjectRenderingAttributes
{
    [FieldOffset(16)] public MappingRefNative m_mappings; [FieldOffset(32)] public bool m_bCastsShadows;
    [FieldOffset(33)] public bool m_bReceivesShadows; [FieldOffset(34)] public bool m_bReserved1; [FieldOffset(35)] public bool m_bReserved2;
}
[StructLayout(LayoutKind.Explicit, Size = 76)] internal unsafe partial struct ON_PlugInRef
{
    [FieldOffset(16)] public int m_plugin_type; [FieldOffset(20)] public int m_plugin_platform; [FieldOffset(24)] public int m_plugin_sdk_version;
    [FieldOffset(28)] public int m_plugin_sdk_service_release; [FieldOffset(32)] public ON_wString m_plugin_name;
    [FieldOffset(36)] public ON_wString m_plugin_version; [FieldOffset(40)] public ON_wString m_plugin_filename;
    [FieldOffset(44)] public ON_wString m_developer_organization; [FieldOffset(48)] public ON_wString m_developer_address;
    [FieldOffset(52)] public ON_wString m_developer_country; [FieldOffset(56)] public ON_wString m_developer_phone;
    [FieldOffset(60)] public ON_wString m_developer_email; [FieldOffset(64)] public ON_wString m_developer_website;
    [FieldOffset(68)] public ON_wString m_developer_updateurl; [FieldOffset(72)] public ON_wString m_developer_fax;
}
[StructLayout(LayoutKind.Explicit, Size = 64)] internal unsafe partial struct ON_Read3dmBufferArchive { }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_RenderingAttributes { }
[StructLayout(LayoutKind.Explicit, Size = 216)]
internal partial struct ON_InstanceDefinition
{
    [FieldOffset(12)] public _GUID m_uuid; [FieldOffset(28)] public ON_UuidList m_object_uuid; [FieldOffset(52)] public ON_wString m_name; [FieldOffset(56)] public ON_wString m_description;
    [FieldOffset(60)] public ON_wString m_url; [FieldOffset(64)] public ON_wString m_url_tag; [FieldOffset(72)] public ON_BoundingBox m_bbox; [FieldOffset(120)] public ON_UnitSystem m_us;
    [FieldOffset(144)] public int m_idef_update_type; [FieldOffset(148)] public int m_idef_update_depth; [FieldOffset(152)] public ON_wString m_source_archive;
    [FieldOffset(160)] public ON_CheckSum m_source_archive_checksum; [FieldOffset(208)] public bool m_source_bRelativePath;
}
[StructLayout(LayoutKind.Explicit, Size = 344)] internal unsafe partial struct ON_Texture
{
    [FieldOffset(12)] public _GUID m_texture_id; [FieldOffset(28)] public int m_mapping_channel_id; [FieldOffset(32)] public ON_wString m_filename;
    [FieldOffset(36)] public bool m_filename_bRelativePath; [FieldOffset(37)] public bool m_bOn; [FieldOffset(40)] public int m_type; [FieldOffset(44)] public int m_mode;
    [FieldOffset(48)] public int m_minfilter; [FieldOffset(52)] public int m_magfilter; [FieldOffset(56)] public int m_wrapu; [FieldOffset(60)] public int m_wrapv;
    [FieldOffset(64)] public int m_wrapw; [FieldOffset(68)] public bool m_bApply_uvw; [FieldOffset(72)] public ON_Xform m_uvw; [FieldOffset(200)] public ON_Color m_border_color;
    [FieldOffset(204)] public ON_Color m_transparent_color; [FieldOffset(208)] public _GUID m_transparency_texture_id; [FieldOffset(224)] public ON_Interval m_bump_scale;
    [FieldOffset(240)] public double m_blend_constant_A; [FieldOffset(248)] public fixed double m_blend_A[4]; [FieldOffset(280)] public ON_Color m_blend_constant_RGB;
    [FieldOffset(288)] public fixed double m_blend_RGB[4]; [FieldOffset(320)] public int m_blend_order; [FieldOffset(324)] public _GUID m_runtime_ptr_id;
}
[StructLayout(LayoutKind.Explicit, Size = 24)] internal unsafe partial struct ON_UnitSystem
{
    [FieldOffset(0)] public int m_unit_system; [FieldOffset(8)] public double m_custom_unit_scale; [FieldOffset(16)] public ON_wString m_custom_unit_name;
}
[StructLayout(LayoutKind.Explicit, Size = 184)] internal unsafe partial struct ON_UserData
{
    [FieldOffset(12)] public _GUID m_userdata_uuid; [FieldOffset(28)] public _GUID m_application_uuid; [FieldOffset(44)] public int m_userdata_copycount; [FieldOffset(48)] public ON_Xform m_userdata_xform;
}
[StructLayout(LayoutKind.Explicit, Size = 52)] internal unsafe partial struct ON_WindowsBitmap { }
[StructLayout(LayoutKind.Explicit, Size = 52)] internal unsafe partial struct ON_WindowsBitmapEx { }
