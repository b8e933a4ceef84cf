// Part of the replacement of the native openNURBS layer: mesh types (32-bit layouts).
global using old_managed_ON_Mesh = ON_Mesh;
using System.Runtime.InteropServices;

/// <summary>ON_Mesh: the fields the wrapper names; +576 on is the replacement's own (topology, partition, caches).</summary>
[StructLayout(LayoutKind.Explicit, Size = 760)]
internal unsafe partial struct ON_Mesh
{
    [FieldOffset(12)] public ON_3fPointArray m_V; [FieldOffset(28)] public MeshFaceNative m_F; [FieldOffset(44)] public ON_3fVectorArray m_N;
    [FieldOffset(60)] public ON_3fVectorArray m_FN; [FieldOffset(80)] public ON_MappingTag m_Ttag; [FieldOffset(232)] public ON_2fPointArray m_T;
    [FieldOffset(248)] public NativeTextureCoordinatesArray m_TC; [FieldOffset(264)] public ON_2dPointArray m_S; [FieldOffset(312)] public fixed double m_srf_scale[2];
    [FieldOffset(360)] public bool m_packed_tex_rotate; [FieldOffset(364)] public NativeSurfaceCurvatureArray m_K; [FieldOffset(384)] public ON_MappingTag m_Ctag;
    [FieldOffset(536)] public NativeColorArray m_C; [FieldOffset(552)] public NativeBoolArray m_H; [FieldOffset(568)] public int m_hidden_count;
    [FieldOffset(572)] public Ptr32<ON_Object> m_parent;
    /// <summary>ON_Interval[2] at +280 and +328.</summary>
    public ON_Interval* m_srf_domain { get { fixed (ON_Mesh* p = &this) return (ON_Interval*)((byte*)p + 280); } }
    public ON_Interval* m_packed_tex_domain { get { fixed (ON_Mesh* p = &this) return (ON_Interval*)((byte*)p + 328); } }
}
[StructLayout(LayoutKind.Explicit, Size = 20)] internal partial struct ON_MeshEdgeRef { [FieldOffset(12)] public Ptr32<ON_Mesh> m_mesh; [FieldOffset(16)] public int m_top_ei; }
[StructLayout(LayoutKind.Explicit, Size = 20)] internal partial struct ON_MeshFaceRef { [FieldOffset(12)] public Ptr32<ON_Mesh> m_mesh; [FieldOffset(16)] public int m_mesh_fi; }
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal partial struct ON_MeshVertexRef { [FieldOffset(12)] public Ptr32<ON_Mesh> m_mesh; [FieldOffset(16)] public int m_mesh_vi; [FieldOffset(20)] public int m_top_vi; }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_MeshFace { [FieldOffset(0)] public fixed int vi[4]; }
[StructLayout(LayoutKind.Explicit, Size = 64)]
internal partial struct ON_MeshCurvatureStats
{
    [FieldOffset(0)] public int m_style; [FieldOffset(8)] public double m_infinity; [FieldOffset(16)] public int m_count_infinite; [FieldOffset(20)] public int m_count;
    [FieldOffset(24)] public double m_mode; [FieldOffset(32)] public double m_average; [FieldOffset(40)] public double m_adev; [FieldOffset(48)] public ON_Interval m_range;
}
[StructLayout(LayoutKind.Explicit, Size = 104)]
internal partial struct ON_MeshParameters
{
    [FieldOffset(0)] public bool m_bCustomSettings; [FieldOffset(1)] public bool m_bComputeCurvature; [FieldOffset(2)] public bool m_bSimplePlanes;
    [FieldOffset(3)] public bool m_bRefine; [FieldOffset(4)] public bool m_bJaggedSeams; [FieldOffset(8)] public int m_texture_range;
    [FieldOffset(16)] public double m_tolerance; [FieldOffset(24)] public double m_relative_tolerance; [FieldOffset(32)] public double m_min_tolerance;
    [FieldOffset(40)] public double m_min_edge_length; [FieldOffset(48)] public double m_max_edge_length; [FieldOffset(56)] public double m_grid_aspect_ratio;
    [FieldOffset(64)] public int m_grid_min_count; [FieldOffset(68)] public int m_grid_max_count; [FieldOffset(72)] public double m_grid_angle;
    [FieldOffset(80)] public double m_grid_amplification; [FieldOffset(88)] public double m_refine_angle; [FieldOffset(96)] public int m_face_type;
}
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal unsafe partial struct ON_MeshPart { [FieldOffset(0)] public fixed int vi[2]; [FieldOffset(8)] public fixed int fi[2]; [FieldOffset(16)] public int vertex_count; [FieldOffset(20)] public int triangle_count; }
[StructLayout(LayoutKind.Explicit, Size = 24)]
internal partial struct ON_MeshPartition { [FieldOffset(0)] public int m_partition_max_vertex_count; [FieldOffset(4)] public int m_partition_max_triangle_count; [FieldOffset(8)] public MeshPartNative m_part; }
/// <summary>+0 handle of the mesh.</summary>
[StructLayout(LayoutKind.Explicit, Size = 76)]
internal partial struct ON_MeshTopology
{
    [FieldOffset(4)] public IntArrayNative m_topv_map; [FieldOffset(20)] public NativeMeshTopologyVertexArray m_topv;
    [FieldOffset(36)] public NativeEdgeArray m_tope; [FieldOffset(52)] public NativeFaceArray m_topf;
}
/// <summary>+4 and +12: handles of the int buffers m_topei and m_vi.</summary>
[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_MeshTopologyVertex { [FieldOffset(0)] public int m_tope_count; [FieldOffset(8)] public int m_v_count; }
/// <summary>+12: handle of the int buffer m_topfi.</summary>
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_MeshTopologyEdge { [FieldOffset(0)] public fixed int m_topvi[2]; [FieldOffset(8)] public int m_topf_count; }
/// <summary>m_topei[4] (vi0..vi3) and m_reve[4] (sides0..sides3).</summary>
[StructLayout(LayoutKind.Explicit, Size = 20)]
internal partial struct ON_MeshTopologyFace
{
    [FieldOffset(0)] public int vi0; [FieldOffset(4)] public int vi1; [FieldOffset(8)] public int vi2; [FieldOffset(12)] public int vi3;
    [FieldOffset(16)] public sbyte sides0; [FieldOffset(17)] public sbyte sides1; [FieldOffset(18)] public sbyte sides2; [FieldOffset(19)] public sbyte sides3;
}
[StructLayout(LayoutKind.Explicit, Size = 16)] internal partial struct ON_SurfaceCurvature { [FieldOffset(0)] public double k1; [FieldOffset(8)] public double k2; }
[StructLayout(LayoutKind.Explicit, Size = 176)]
internal partial struct ON_TextureCoordinates { [FieldOffset(0)] public ON_MappingTag m_tag; [FieldOffset(152)] public int m_dim; [FieldOffset(156)] public NativePoint3fArray m_T; }
