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
    public ON_Brep* Brep() { fixed (ON_BrepLoop* p = &this) return BrepOps.Owner(p, BrepOps.LB); }
    public ON_BrepFace* Face() => BrepOps.Fc(Brep(), m_fi);
    public ON_BrepTrim* Trim(int lti) { fixed (IntArrayNative* t = &m_ti) return BrepOps.Tr(Brep(), BrepOps.Get(t, lti)); }
    public void CopyFrom(ON_BrepLoop* src) { fixed (ON_BrepLoop* p = &this) BrepOps.CopyEl(p, src, BrepOps.L); }
    public int TrimCount() => m_ti.m_count;
    public int IndexOfTrim(ON_BrepTrim* trim) { for (int k = 0; trim != null && k < m_ti.m_count; k++) if (m_ti.m_a[k] == trim->m_trim_index) return k; return -1; }
    public int SurfaceIndexOf() => Face() == null ? -1 : Face()->m_si;
    public ON_Surface* SurfaceOf() => (ON_Surface*)BrepOps.Geo(Brep(), BrepOps.S, SurfaceIndexOf());
    public bool TransformTrim(ON_Xform* xform) { fixed (ON_BrepLoop* p = &this) return BrepOps.TransformTrim(p, (double*)xform); }
    public ON_BrepLoop* Duplicate() { fixed (ON_BrepLoop* p = &this) return (ON_BrepLoop*)ONClass.Duplicate(p); }
}
/// <summary>ON_SurfaceProxy (24 bytes), then the face; +72 m_bbox, +120 m_domain[2], +152.. mesh handles, +164 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 176)]
internal unsafe partial struct ON_BrepFace
{
    [FieldOffset(24)] public int m_face_index; [FieldOffset(28)] public IntArrayNative m_li; [FieldOffset(44)] public int m_si; [FieldOffset(48)] public bool m_bRev;
    [FieldOffset(52)] public int m_face_material_channel; [FieldOffset(56)] public _GUID m_uuid;
    public ON_Brep* Brep() { fixed (ON_BrepFace* p = &this) return BrepOps.Owner(p, BrepOps.FB); }
    public void CopyFrom(ON_BrepFace* src) { fixed (ON_BrepFace* p = &this) BrepOps.CopyEl(p, src, BrepOps.F); }
    public ON_BrepLoop* Loop(int fli) { fixed (IntArrayNative* l = &m_li) return BrepOps.Lp(Brep(), BrepOps.Get(l, fli)); }
    public int LoopCount() => m_li.m_count;
    public ON_BrepLoop* OuterLoop() { for (int k = 0; k < m_li.m_count; k++) if (Loop(k)->m_type == ON_BrepLoop.TYPE.outer) return Loop(k); return null; }
    public ON_BrepFaceSide* FaceSide(int dir) { ON_Brep* b = Brep(); return b == null || m_face_index < 0 ? null : BrepOps.Topology(b)->m_FS.m_a + 2 * m_face_index + (dir == 1 ? 0 : 1); }
    public bool SetDomain(ON_Interval udom, ON_Interval vdom) { fixed (ON_BrepFace* p = &this) return BrepOps.SetDomain(p, &udom, &vdom); }
    public bool SetMesh(mesh_type mt, ON_Mesh* mesh) { int* m = MeshSlot(mt); if (m == null) return false; if (*m != Handles.Of(mesh)) ONClass.Delete(Handles.Ptr(*m)); *m = Handles.Of(mesh); return true; }
    public ON_Mesh* Mesh(mesh_type mt) { int* m = MeshSlot(mt); if (m != null) return Handles.Ptr<ON_Mesh>(*m); for (int k = 1; k <= 3; k++) if (Mesh((mesh_type)k) != null) return Mesh((mesh_type)k); return null; }
    /// <summary>The render, analysis or preview mesh slot (+152..+160); null for the other types.</summary>
    int* MeshSlot(mesh_type mt) { fixed (ON_BrepFace* p = &this) return mt >= mesh_type.render_mesh && mt <= mesh_type.preview_mesh ? (int*)((byte*)p + 148) + (int)mt : null; }
    public void DestroyMesh(mesh_type mt, bool bDeleteMesh) { for (int k = 1; k <= 3; k++) if (mt == (mesh_type)k || MeshSlot(mt) == null) { int* m = MeshSlot((mesh_type)k); if (bDeleteMesh) ONClass.Delete(Handles.Ptr(*m)); *m = 0; } }
    /// <summary>
    /// Every loop is transformed even after an earlier loop fails, and the result is false if any
    /// loop failed. openNURBS instead returns false at the first failing loop, so the loops after
    /// it keep their old trims there.
    /// </summary>
    public bool TransformTrim(ON_Xform* xform) { bool rc = true; for (int k = 0; k < m_li.m_count; k++) rc &= Loop(k)->TransformTrim(xform); return rc; }
    public bool ChangeSurface(int si) { fixed (ON_BrepFace* p = &this) return BrepOps.ChangeSurface(p, si); }
    public int SurfaceIndexOf() => m_si;
    public ON_Surface* SurfaceOf() => (ON_Surface*)BrepOps.Geo(Brep(), BrepOps.S, m_si);
    public ON_BrepFace* Duplicate() { fixed (ON_BrepFace* p = &this) return (ON_BrepFace*)ONClass.Duplicate(p); }
}
/// <summary>+28 handle of the region topology.</summary>
[StructLayout(LayoutKind.Explicit, Size = 48)]
internal unsafe partial struct ON_BrepFaceSide
{
    [FieldOffset(12)] public int m_faceside_index; [FieldOffset(16)] public int m_ri; [FieldOffset(20)] public int m_fi; [FieldOffset(24)] public int m_srf_dir;
    public ON_Brep* Brep() => RegionTopology() == null ? null : Handles.Ptr<ON_Brep>(*(int*)((byte*)RegionTopology() + 32));
    public ON_BrepRegionTopology* RegionTopology() { fixed (ON_BrepFaceSide* p = &this) return Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)p + 28)); }
    public ON_BrepRegion* Region() => RegionTopology() == null || m_ri < 0 || m_ri >= RegionTopology()->m_R.m_count ? null : RegionTopology()->m_R.m_a + m_ri;
    public ON_BrepFace* Face() => BrepOps.Fc(Brep(), m_fi);
    public int SurfaceNormalDirection() => m_srf_dir;
    public ON_BrepFaceSide* Duplicate() { fixed (ON_BrepFaceSide* p = &this) return (ON_BrepFaceSide*)ONClass.Duplicate(p); }
}
[StructLayout(LayoutKind.Explicit, Size = 104)]
internal partial struct ON_BrepRegion { [FieldOffset(24)] public int m_region_index; [FieldOffset(28)] public IntArrayNative m_fsi; [FieldOffset(44)] public int m_type; [FieldOffset(48)] public ON_BoundingBox m_bbox; }
/// <summary>+32 handle of the brep.</summary>
[StructLayout(LayoutKind.Explicit, Size = 36)] internal partial struct ON_BrepRegionTopology { [FieldOffset(0)] public ON_BrepFaceSideArray m_FS; [FieldOffset(16)] public ON_BrepRegionArray m_R; }
