// Part of the replacement of the native openNURBS layer: brep types (32-bit layouts); the component methods are the brep area's.
using System;
using System.Runtime.InteropServices;
using mesh_type = MIROZO.OpenNURBS.OnEnumerations.mesh_type;

/// <summary>+152 handle of the region topology, +160 m_bbox.</summary>
[StructLayout(LayoutKind.Explicit, Size = 216)]
internal partial struct ON_Brep
{
    [FieldOffset(24)] public ON_CurveArray m_C2; [FieldOffset(40)] public ON_CurveArray m_C3; [FieldOffset(56)] public ON_SurfaceArray m_S; [FieldOffset(72)] public ON_BrepVertexArray m_V;
    [FieldOffset(88)] public ON_BrepEdgeArray m_E; [FieldOffset(104)] public ON_BrepTrimArray m_T; [FieldOffset(120)] public ON_BrepLoopArray m_L; [FieldOffset(136)] public ON_BrepFaceArray m_F;
}
[StructLayout(LayoutKind.Explicit, Size = 80)]
internal partial struct ON_BrepVertex { [FieldOffset(16)] public ON_3dPoint point; [FieldOffset(48)] public int m_vertex_index; [FieldOffset(52)] public IntArrayNative m_ei; [FieldOffset(72)] public double m_tolerance; }
/// <summary>ON_CurveProxy (64 bytes), then the edge; +104 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 112)]
internal unsafe partial struct ON_BrepEdge
{
    [FieldOffset(64)] public int m_edge_index; [FieldOffset(68)] public int m_c3i; [FieldOffset(72)] public fixed int m_vi[2]; [FieldOffset(80)] public IntArrayNative m_ti; [FieldOffset(96)] public double m_tolerance;
}
[StructLayout(LayoutKind.Explicit, Size = 208)]
internal unsafe partial struct ON_BrepTrim
{
    [FieldOffset(64)] public int m_trim_index; [FieldOffset(68)] public int m_c2i; [FieldOffset(72)] public int m_ei; [FieldOffset(76)] public fixed int m_vi[2]; [FieldOffset(84)] public bool m_bRev3d;
    [FieldOffset(88)] public int m_type; [FieldOffset(92)] public int m_iso; [FieldOffset(96)] public int m_li; [FieldOffset(104)] public fixed double m_tolerance[2];
    [FieldOffset(120)] public NativeTrimPointArray m_pline; [FieldOffset(136)] public ON_BoundingBox m_pbox;
}
[StructLayout(LayoutKind.Explicit, Size = 32)] internal partial struct ON_BrepTrimPoint { [FieldOffset(0)] public ON_2dPoint m_p; [FieldOffset(16)] public double m_t; [FieldOffset(24)] public double m_e; }
/// <summary>+88 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 112)]
internal unsafe partial struct ON_BrepLoop
{
    public enum TYPE { unknown = 0, outer = 1, inner = 2, slit = 3, crvonsrf = 4, ptonsrf = 5, type_count = 6 }
    [FieldOffset(12)] public int m_loop_index; [FieldOffset(16)] public IntArrayNative m_ti; [FieldOffset(32)] public TYPE m_type; [FieldOffset(36)] public int m_fi; [FieldOffset(40)] public ON_BoundingBox m_pbox;
    public ON_Brep* Brep() => throw new NotImplementedException();
    public ON_BrepFace* Face() => throw new NotImplementedException();
    public ON_BrepTrim* Trim(int lti) => throw new NotImplementedException();
    public void CopyFrom(ON_BrepLoop* src) => throw new NotImplementedException();
    public int TrimCount() => throw new NotImplementedException();
    public int IndexOfTrim(ON_BrepTrim* trim) => throw new NotImplementedException();
    public int SurfaceIndexOf() => throw new NotImplementedException();
    public ON_Surface* SurfaceOf() => throw new NotImplementedException();
    public bool TransformTrim(ON_Xform* xform) => throw new NotImplementedException();
    public ON_BrepLoop* Duplicate() => throw new NotImplementedException();
}
/// <summary>ON_SurfaceProxy (24 bytes), then the face; +72 m_bbox, +120 m_domain[2], +152.. mesh handles, +164 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 176)]
internal unsafe partial struct ON_BrepFace
{
    [FieldOffset(24)] public int m_face_index; [FieldOffset(28)] public IntArrayNative m_li; [FieldOffset(44)] public int m_si; [FieldOffset(48)] public bool m_bRev;
    [FieldOffset(52)] public int m_face_material_channel; [FieldOffset(56)] public _GUID m_uuid;
    public ON_Brep* Brep() => throw new NotImplementedException();
    public void CopyFrom(ON_BrepFace* src) => throw new NotImplementedException();
    public ON_BrepLoop* Loop(int fli) => throw new NotImplementedException();
    public int LoopCount() => throw new NotImplementedException();
    public ON_BrepLoop* OuterLoop() => throw new NotImplementedException();
    public ON_BrepFaceSide* FaceSide(int dir) => throw new NotImplementedException();
    public bool SetDomain(ON_Interval udom, ON_Interval vdom) => throw new NotImplementedException();
    public bool SetMesh(mesh_type mt, ON_Mesh* mesh) => throw new NotImplementedException();
    public ON_Mesh* Mesh(mesh_type mt) => throw new NotImplementedException();
    public void DestroyMesh(mesh_type mt, bool bDeleteMesh) => throw new NotImplementedException();
    public bool TransformTrim(ON_Xform* xform) => throw new NotImplementedException();
    public bool ChangeSurface(int si) => throw new NotImplementedException();
    public int SurfaceIndexOf() => throw new NotImplementedException();
    public ON_Surface* SurfaceOf() => throw new NotImplementedException();
    public ON_BrepFace* Duplicate() => throw new NotImplementedException();
}
/// <summary>+28 handle of the region topology.</summary>
[StructLayout(LayoutKind.Explicit, Size = 48)]
internal unsafe partial struct ON_BrepFaceSide
{
    [FieldOffset(12)] public int m_faceside_index; [FieldOffset(16)] public int m_ri; [FieldOffset(20)] public int m_fi; [FieldOffset(24)] public int m_srf_dir;
    public ON_Brep* Brep() => throw new NotImplementedException();
    public ON_BrepRegionTopology* RegionTopology() => throw new NotImplementedException();
    public ON_BrepRegion* Region() => throw new NotImplementedException();
    public ON_BrepFace* Face() => throw new NotImplementedException();
    public int SurfaceNormalDirection() => throw new NotImplementedException();
    public ON_BrepFaceSide* Duplicate() => throw new NotImplementedException();
}
[StructLayout(LayoutKind.Explicit, Size = 104)]
internal partial struct ON_BrepRegion { [FieldOffset(24)] public int m_region_index; [FieldOffset(28)] public IntArrayNative m_fsi; [FieldOffset(44)] public int m_type; [FieldOffset(48)] public ON_BoundingBox m_bbox; }
/// <summary>+32 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 36)] internal partial struct ON_BrepRegionTopology { [FieldOffset(0)] public ON_BrepFaceSideArray m_FS; [FieldOffset(16)] public ON_BrepRegionArray m_R; }
