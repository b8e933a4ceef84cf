// Part of the replacement of the native openNURBS layer: breps.
using System;
using System.Collections.Generic;
using System.Linq;
using Vec = VG.V;

static unsafe partial class OnNative
{
    public static ON_Brep* ON_BrepRegion_Brep(ON_BrepRegion* a) => ON_BrepRegion_RegionTopology(a) == null ? null : ON_BrepRegionTopology_Brep(ON_BrepRegion_RegionTopology(a));
    public static ON_BrepRegionTopology* ON_BrepRegion_RegionTopology(ON_BrepRegion* a) => Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)a + 96));
    public static ON_BrepFaceSide* ON_BrepRegion_FaceSide(ON_BrepRegion* a, int b) { var r = ON_BrepRegion_RegionTopology(a); int i = BrepOps.Get(&a->m_fsi, b); return r == null || i < 0 || i >= r->m_FS.m_count ? null : r->m_FS.m_a + i; }
    public static bool ON_BrepRegion_IsFinite(ON_BrepRegion* a) => a->m_type == 1;
    public static ON_BoundingBox* ON_BrepRegion_BoundingBox(ON_BrepRegion* a) => &a->m_bbox;
    public static ON_Brep* ON_Brep_New(ON_Brep* a) => BrepOps.New(a);
    public static ON_Brep* ON_Brep_New_Copy(ON_Brep* a) => (ON_Brep*)ONClass.Duplicate(a);
    public static ON_Brep* ON_BrepRegion_RegionBoundaryBrep(ON_BrepRegion* a, ON_Brep* b) => BrepOps.RegionBoundary(a, b);
    /// <summary>
    /// Only the relative tolerance g is passed on to Mass and the absolute tolerance h is ignored.
    /// openNURBS takes that last argument as an absolute tolerance on the result.
    /// </summary>
    public static bool ON_BrepRegion_AreaMassProperties(ON_BrepRegion* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, double g, double h) => BrepOps.Mass(ON_BrepRegion_Brep(a), BrepOps.RegionFaces(a), b, null, false, c, d, e, f, g);
    /// <summary>
    /// The absolute tolerance i is ignored and only h reaches Mass as the relative tolerance.
    /// openNURBS uses the last argument as an absolute tolerance.
    /// </summary>
    public static bool ON_BrepRegion_VolumeMassProperties(ON_BrepRegion* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint g, double h, double i) { ON_Brep* r = BrepOps.RegionBoundary(a, null); if (r == null) return false; bool rc = BrepOps.Mass(r, null, b, &g, true, c, d, e, f, h); ONClass.Delete(r); return rc; }
    public static bool ON_BrepRegion_IsPointInside(ON_BrepRegion* a, ON_3dPoint b, double c, bool d) => a->m_type == 1 ? BrepOps.IsPointInside(ON_BrepRegion_Brep(a), BrepOps.RegionFaces(a), b, c, d) : !BrepOps.IsPointInside(ON_BrepRegion_Brep(a), BrepOps.RegionFaces(a), b, c, !d);
    public static ON_BrepRegion* ON_BrepRegion_Duplicate(ON_BrepRegion* a) => (ON_BrepRegion*)ONClass.Duplicate(a);
    public static ON_BrepFaceArray* ON_BrepFaceArray_New_instance(ON_BrepFaceArray* a) => (ON_BrepFaceArray*)BrepOps.NewArray(a);
    public static void ON_BrepFaceArray_Remove1(ON_BrepFaceArray* a, int b) => BrepOps.Remove(a, BrepOps.F, b);
    public static void ON_BrepFaceArray_Empty(ON_BrepFaceArray* a) => BrepOps.Empty(a, BrepOps.F);
    public static void ON_BrepFaceArray_Reverse(ON_BrepFaceArray* a) => NativeArray.Reverse(a, 176);
    public static void ON_BrepFaceArray_Swap(ON_BrepFaceArray* a, int b, int c) => NativeArray.Swap(a, 176, b, c);
    public static void ON_BrepFaceArray_Zero(ON_BrepFaceArray* a) => NativeArray.Zero(a, 176);
    public static void ON_BrepFaceArray_SetCapacity(ON_BrepFaceArray* a, int b) => BrepOps.SetCapacity(a, BrepOps.F, b);
    public static void ON_BrepFace_op_Assign(ON_BrepFace* a, ON_BrepFace* b) => a->CopyFrom(b);
    public static void ON_BrepFaceArray_MemCopyAppend1(ON_BrepFaceArray* a, ON_BrepFace* b) => BrepOps.Append(a, BrepOps.F, b);
    public static void ON_BrepFaceArray_MemCopyInsert1(ON_BrepFaceArray* a, int b, ON_BrepFace* c) => BrepOps.Insert(a, BrepOps.F, b, c);
    public static int ON_BrepFaceArray_Read(ON_BrepFaceArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepFaceArray), BrepOps.F) ? 1 : 0;
    public static int ON_BrepFaceArray_Write(ON_BrepFaceArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepFaceArray)) ? 1 : 0;
    public static uint ON_BrepFaceArray_SizeOf(ON_BrepFaceArray* a) => BrepOps.SizeOf(a, BrepOps.F);
    public static ON_BrepEdgeArray* ON_BrepEdgeArray_New() => (ON_BrepEdgeArray*)NativeHeap.New(16);
    public static void ON_BrepEdgeArray_ARRAY_Remove(ON_BrepEdgeArray* a, int b) => BrepOps.Remove(a, BrepOps.E, b);
    public static void ON_BrepEdgeArray_ARRAY_Remove(ON_BrepTrimArray* a, int b) => BrepOps.Remove(a, BrepOps.T, b);
    public static void ON_BrepEdgeArray_ARRAY_Empty(ON_BrepEdgeArray* a) => BrepOps.Empty(a, BrepOps.E);
    public static void ON_BrepEdgeArray_ARRAY_Empty(ON_BrepTrimArray* a) => BrepOps.Empty(a, BrepOps.T);
    public static void ON_BrepEdgeArray_ARRAY_Reverse(ON_BrepEdgeArray* a) => NativeArray.Reverse(a, 112);
    public static void ON_BrepEdgeArray_ARRAY_Reverse(ON_BrepTrimArray* a) => NativeArray.Reverse(a, 208);
    public static void ON_BrepEdgeArray_ARRAY_Swap(ON_BrepEdgeArray* a, int b, int c) => NativeArray.Swap(a, 112, b, c);
    public static void ON_BrepEdgeArray_ARRAY_Swap(ON_BrepTrimArray* a, int b, int c) => NativeArray.Swap(a, 208, b, c);
    public static void ON_BrepEdgeArray_ARRAY_Zero(ON_BrepEdgeArray* a) => NativeArray.Zero(a, 112);
    public static void ON_BrepEdgeArray_ARRAY_Zero(ON_BrepTrimArray* a) => NativeArray.Zero(a, 208);
    public static void ON_BrepEdgeArray_ARRAY_ReserveCapacity(ON_BrepEdgeArray* a, int b) => BrepOps.SetCapacity(a, BrepOps.E, b);
    public static void ON_BrepEdgeArray_ARRAY_ReserveCapacity(ON_BrepTrimArray* a, int b) => BrepOps.SetCapacity(a, BrepOps.T, b);
    public static void ON_BrepEdge_CopyFrom(ON_BrepEdge* a, ON_BrepEdge* b) => BrepOps.CopyEl(a, b, BrepOps.E);
    public static void ON_BrepEdgeArrayAppend(ON_BrepEdgeArray* a, ON_BrepEdge* b) => BrepOps.Append(a, BrepOps.E, b);
    public static void ON_BrepEdgeArrayInsertAt(ON_BrepEdgeArray* a, int b, ON_BrepEdge* c) => BrepOps.Insert(a, BrepOps.E, b, c);
    public static int ON_BrepEdgeArray_Read(ON_BrepEdgeArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepEdgeArray), BrepOps.E) ? 1 : 0;
    public static int ON_BrepEdgeArray_Write(ON_BrepEdgeArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepEdgeArray)) ? 1 : 0;
    public static uint ON_BrepEdgeArray_SizeOf(ON_BrepEdgeArray* a) => BrepOps.SizeOf(a, BrepOps.E);
    public static ON_BrepLoopArray* ON_BrepLoopArray_New_instance(ON_BrepLoopArray* a) => (ON_BrepLoopArray*)BrepOps.NewArray(a);
    public static void ON_BrepLoopArray_Remove1(ON_BrepLoopArray* a, int b) => BrepOps.Remove(a, BrepOps.L, b);
    public static void ON_BrepLoopArray_Empty(ON_BrepLoopArray* a) => BrepOps.Empty(a, BrepOps.L);
    public static void ON_BrepLoopArray_Reverse(ON_BrepLoopArray* a) => NativeArray.Reverse(a, 112);
    public static void ON_BrepLoopArray_Swap(ON_BrepLoopArray* a, int b, int c) => NativeArray.Swap(a, 112, b, c);
    public static void ON_BrepLoopArray_Zero(ON_BrepLoopArray* a) => NativeArray.Zero(a, 112);
    public static void ON_BrepLoopArray_SetCapacity(ON_BrepLoopArray* a, int b) => BrepOps.SetCapacity(a, BrepOps.L, b);
    public static void ON_BrepLoop_op_Assign(ON_BrepLoop* a, ON_BrepLoop* b) => a->CopyFrom(b);
    public static void ON_BrepLoopArray_MemCopyAppend1(ON_BrepLoopArray* a, ON_BrepLoop* b) => BrepOps.Append(a, BrepOps.L, b);
    public static void ON_BrepLoopArray_MemCopyInsert1(ON_BrepLoopArray* a, int b, ON_BrepLoop* c) => BrepOps.Insert(a, BrepOps.L, b, c);
    public static int ON_BrepLoopArray_Read(ON_BrepLoopArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepLoopArray), BrepOps.L) ? 1 : 0;
    public static int ON_BrepLoopArray_Write(ON_BrepLoopArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepLoopArray)) ? 1 : 0;
    public static uint ON_BrepLoopArray_SizeOf(ON_BrepLoopArray* a) => BrepOps.SizeOf(a, BrepOps.L);
    public static void ON_BrepEdge_ComponentIndex(ON_BrepEdge* a, ON_COMPONENT_INDEX* b) => ONClass.ComponentIndex(a, (int*)b);
    public static void ON_BrepFace_ComponentIndex(ON_BrepFace* a, ON_COMPONENT_INDEX* b) => ONClass.ComponentIndex(a, (int*)b);
    public static ON_BrepFaceSideArray* ON_BrepFaceSideArray_New(ON_BrepFaceSideArray* a) => (ON_BrepFaceSideArray*)BrepOps.NewArray(a);
    public static void Array_ON_BrepFaceSide_Remove(FaceSideArrayHeader* a, int b) => BrepOps.Remove(a, BrepOps.FSA, b);
    public static void Array_ON_BrepFaceSide_Empty(FaceSideArrayHeader* a) => BrepOps.Empty(a, BrepOps.FSA);
    public static void Array_ON_BrepFaceSide_Reverse(FaceSideArrayHeader* a) => NativeArray.Reverse(a, 48);
    public static void Array_ON_BrepFaceSide_Swap(FaceSideArrayHeader* a, int b, int c) => NativeArray.Swap(a, 48, b, c);
    public static void Array_ON_BrepFaceSide_Zero(FaceSideArrayHeader* a) => NativeArray.Zero(a, 48);
    public static void Array_ON_BrepFaceSide_SetCapacity(FaceSideArrayHeader* a, int b) => BrepOps.SetCapacity(a, BrepOps.FSA, b);
    public static void ON_BrepFaceSide_set_this(ON_BrepFaceSide* a, ON_BrepFaceSide* b) => BrepOps.CopyEl(a, b, BrepOps.FSA);
    public static void Array_ON_BrepFaceSide_Append_const(FaceSideArrayHeader* a, ON_BrepFaceSide* b) => BrepOps.Append(a, BrepOps.FSA, b);
    public static void Array_ON_BrepFaceSide_Insert_const(FaceSideArrayHeader* a, int b, ON_BrepFaceSide* c) => BrepOps.Insert(a, BrepOps.FSA, b, c);
    public static bool ON_BrepFaceSideArray_Read(ON_BrepFaceSideArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepFaceSideArray), BrepOps.FSA);
    public static bool ON_BrepFaceSideArray_Write(ON_BrepFaceSideArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepFaceSideArray));
    public static uint ON_BrepFaceSideArray_SizeOf(ON_BrepFaceSideArray* a) => BrepOps.SizeOf(a, BrepOps.FSA);
    public static void VertexArrayNative_set_Vertices(VertexArrayNative* a, VertexArrayNative* b) => BrepOps.Assign(a, b, BrepOps.V);
    public static void NativeEdgeArray2_set_Edges(NativeEdgeArray2* a, NativeEdgeArray2* b) => BrepOps.Assign(a, b, BrepOps.E);
    public static void NativeTrimArray_set_Trims(NativeTrimArray* a, NativeTrimArray* b) => BrepOps.Assign(a, b, BrepOps.T);
    public static void NativeLoopArray_set_Loops(NativeLoopArray* a, NativeLoopArray* b) => BrepOps.Assign(a, b, BrepOps.L);
    public static bool ON_Brep_IsDuplicate(ON_Brep* a, ON_Brep* b, double c) => BrepOps.IsDuplicate(a, b, c);
    public static void ON_Brep_Destroy(ON_Brep* a) => BrepOps.Destroy(a);
    public static void ON_Brep_EmergencyDestroy(ON_Brep* a) { for (int k = 24; k < 152; k += 16) ((int*)((byte*)a + k))[1] = ((int*)((byte*)a + k))[2] = ((int*)((byte*)a + k))[3] = 0; }
    public static void ON_Brep_DestroyMesh(ON_Brep* a, MIROZO.OpenNURBS.OnEnumerations.mesh_type b, bool c) { for (int i = 0; i < BrepOps.N(a, BrepOps.F); i++) BrepOps.Fc(a, i)->DestroyMesh(b, c); }
    /// <summary>
    /// The absolute tolerance h is ignored here, while openNURBS honours it alongside the relative
    /// tolerance g.
    /// </summary>
    public static bool ON_Brep_AreaMassProperties(ON_Brep* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, double g, double h) => BrepOps.Mass(a, null, b, null, false, c, d, e, f, g);
    /// <summary>
    /// The absolute tolerance i is ignored, while openNURBS uses it alongside the relative
    /// tolerance h.
    /// </summary>
    public static bool ON_Brep_VolumeMassProperties(ON_Brep* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint* g, double h, double i) => BrepOps.Mass(a, null, b, g, true, c, d, e, f, h);
    /// <summary>
    /// As in the pointer overload, the absolute tolerance i is ignored.
    /// </summary>
    public static bool ON_Brep_VolumeMassProperties(ON_Brep* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint g, double h, double i) => BrepOps.Mass(a, null, b, &g, true, c, d, e, f, h);
    public static bool ON_Brep_IsValidTopology(ON_Brep* a, ON_TextLog* b) => BrepOps.IsValidTopology(a, b);
    public static bool ON_Brep_IsValidGeometry(ON_Brep* a, ON_TextLog* b) => BrepOps.IsValidGeometry(a, b);
    public static bool ON_Brep_IsValidTolerancesAndFlags(ON_Brep* a, ON_TextLog* b) => BrepOps.IsValidFlags(a, b);
    public static bool ON_Brep_IsValidForV2(ON_Brep* a) => BrepOps.ValidForV2(a);
    public static bool ON_Brep_IsValidForV2(ON_Brep* a, ON_BrepEdge* b) => BrepOps.ValidForV2(a, b, BrepOps.C3);
    public static bool ON_Brep_IsValidForV2(ON_Brep* a, ON_BrepTrim* b) => BrepOps.ValidForV2(a, b, BrepOps.C2);
    public static bool ON_Brep_MakeValidForV2(ON_Brep* a) => BrepOps.MakeValidForV2(a);
    /// <summary>
    /// The NURBS surface argument c is ignored in this stub, and the face's own surface converts
    /// the trim parameters. openNURBS maps the trims through the surface passed in.
    /// </summary>
    public static void ON_Brep_RebuildTrimsForV2(ON_Brep* a, ON_BrepFace* b, ON_NurbsSurface* c) { if (b != null) BrepOps.RebuildTrimsV2(a, b); }
    /// <summary>
    /// The compact flag c is ignored: SplitFaces compacts the brep whenever any face was split.
    /// openNURBS compacts only when that flag asks for it.
    /// </summary>
    public static bool ON_Brep_SplitKinkyFaces(ON_Brep* a, double b, bool c) => BrepOps.SplitFaces(a, (s, dir) => BrepOps.Kink((void*)s, dir, b));
    public static int ON_Brep_AddTrimCurve(ON_Brep* a, ON_Curve* b) => BrepOps.AddGeo(a, BrepOps.C2, b);
    public static int ON_Brep_AddEdgeCurve(ON_Brep* a, ON_Curve* b) => BrepOps.AddGeo(a, BrepOps.C3, b);
    public static int ON_Brep_AddSurface(ON_Brep* a, ON_Surface* b) => BrepOps.AddGeo(a, BrepOps.S, b);
    public static bool ON_Brep_SetEdgeCurve(ON_Brep* a, ON_BrepEdge* b, int c, ON_Interval* d) => BrepOps.SetCurve(a, b, BrepOps.C3, c, d);
    public static bool ON_Brep_SetTrimCurve(ON_Brep* a, ON_BrepTrim* b, int c, ON_Interval* d) => BrepOps.SetCurve(a, b, BrepOps.C2, c, d);
    public static ON_BrepVertex* ON_Brep_NewVertex(ON_Brep* a) => BrepOps.NewVertex(a, default, BrepOps.Unset);
    public static ON_BrepVertex* ON_Brep_NewVertex(ON_Brep* a, ON_3dPoint b, double c) => BrepOps.NewVertex(a, b, c);
    public static ON_BrepEdge* ON_Brep_NewEdge(ON_Brep* a, int b) => BrepOps.NewEdge(a, null, null, b, null, BrepOps.Unset);
    public static ON_BrepEdge* ON_Brep_NewEdge(ON_Brep* a, ON_BrepVertex* b, ON_BrepVertex* c, int d, ON_Interval* e, double f) => BrepOps.NewEdge(a, b, c, d, e, f);
    public static ON_BrepFace* ON_Brep_NewFace(ON_Brep* a, ON_Surface* b) { if (b == null) return null; int fi = BrepOps.NewFace(a, BrepOps.AddGeo(a, BrepOps.S, ONClass.Duplicate(b)))->m_face_index; BrepOps.NewOuterLoop(a, fi); return BrepOps.Fc(a, fi); }
    public static ON_BrepFace* ON_Brep_NewFace(ON_Brep* a, int b) => BrepOps.NewFace(a, b);
    public static ON_BrepFace* ON_Brep_NewRuledFace(ON_Brep* a, ON_BrepEdge* b, bool c, ON_BrepEdge* d, bool e) { int ea = b == null ? -1 : b->m_edge_index, eb = d == null ? -1 : d->m_edge_index; return BrepOps.Fc(a, BrepOps.RuledFace(a, BrepOps.Ed(a, ea), c, BrepOps.Ed(a, eb), e)); }
    public static ON_BrepFace* ON_Brep_NewConeFace(ON_Brep* a, ON_BrepVertex* b, ON_BrepEdge* c, bool d) => BrepOps.Fc(a, BrepOps.ConeFace(a, b, c, d));
    public static ON_BrepLoop* ON_Brep_NewLoop(ON_Brep* a, ON_BrepLoop.TYPE b) => BrepOps.NewLoop(a, b, null);
    public static ON_BrepLoop* ON_Brep_NewLoop(ON_Brep* a, ON_BrepLoop.TYPE b, ON_BrepFace* c) => BrepOps.NewLoop(a, b, c);
    public static ON_BrepLoop* ON_Brep_NewOuterLoop(ON_Brep* a, int b) => BrepOps.NewOuterLoop(a, b);
    public static ON_BrepTrim* ON_Brep_NewTrim(ON_Brep* a, int b) => BrepOps.NewTrim(a, null, false, null, b);
    public static ON_BrepTrim* ON_Brep_NewTrim(ON_Brep* a, ON_BrepEdge* b, int c, int d) => BrepOps.NewTrim(a, b, c != 0, null, d);
    public static ON_BrepTrim* ON_Brep_NewTrim(ON_Brep* a, int b, ON_BrepLoop* c, int d) => BrepOps.NewTrim(a, null, b != 0, c, d);
    public static ON_BrepTrim* ON_Brep_NewTrim(ON_Brep* a, ON_BrepEdge* b, int c, ON_BrepLoop* d, int e) => BrepOps.NewTrim(a, b, c != 0, d, e);
    public static ON_BrepTrim* ON_Brep_NewSingularTrim(ON_Brep* a, ON_BrepVertex* b, ON_BrepLoop* c, ON_Surface.ISO d, int e) => BrepOps.NewSingularTrim(a, b, c, d, e);
    public static ON_BrepVertex* ON_Brep_NewPointOnFace(ON_Brep* a, ON_BrepFace* b, double c, double d) { ON_3dPoint p; ON_Surface* s = b == null ? null : b->SurfaceOf(); if (s == null) return null; OnNative.ON_Surface_PointAt(s, c, d, &p); int fi = b->m_face_index, vi = BrepOps.NewVertex(a, p, 0)->m_vertex_index; BrepOps.OnFace(a, BrepOps.Fc(a, fi), null, false, -1, BrepOps.Vx(a, vi)); return BrepOps.Vx(a, vi); }
    public static ON_BrepTrim* ON_Brep_NewCurveOnFace(ON_Brep* a, ON_BrepFace* b, ON_BrepEdge* c, int d, int e) => BrepOps.OnFace(a, b, c, d != 0, e, null);
    public static void ON_Brep_Append(ON_Brep* a, ON_Brep* b) => BrepOps.Append(a, b);
    public static void ON_Brep_SetVertices(ON_Brep* a) => BrepOps.SetVertices(a);
    public static bool ON_Brep_SetTrimIsoFlags(ON_Brep* a) { bool rc = true; for (int i = 0; i < BrepOps.N(a, BrepOps.T); i++) if (BrepOps.Tr(a, i)->m_trim_index >= 0) rc &= BrepOps.SetIso(a, BrepOps.Tr(a, i)); return rc; }
    public static bool ON_Brep_SetTrimIsoFlags(ON_Brep* a, ON_BrepTrim* b) => BrepOps.SetIso(a, b);
    public static bool ON_Brep_SetTrimIsoFlags(ON_Brep* a, ON_BrepLoop* b) { bool rc = true; for (int k = 0; k < b->m_ti.m_count; k++) rc &= BrepOps.SetIso(a, b->Trim(k)); return rc; }
    public static bool ON_Brep_SetTrimIsoFlags(ON_Brep* a, ON_BrepFace* b) { bool rc = true; for (int k = 0; k < b->m_li.m_count; k++) rc &= ON_Brep_SetTrimIsoFlags(a, b->Loop(k)); return rc; }
    public static MIROZO.OpenNURBS.IOnBrepTrim.TYPE ON_Brep_TrimType(ON_Brep* a, ON_BrepTrim* b, int c) => BrepOps.TrimType(a, b, c != 0);
    public static bool ON_Brep_SetTrimTypeFlags(ON_Brep* a, int b) { bool rc = true; for (int i = 0; i < BrepOps.N(a, BrepOps.L); i++) if (BrepOps.Lp(a, i)->m_loop_index >= 0) rc &= BrepOps.SetTypeFlags(a, BrepOps.Lp(a, i), b != 0); return rc; }
    public static bool ON_Brep_SetTrimTypeFlags(ON_Brep* a, ON_BrepTrim* b, int c) { b->m_type = (int)BrepOps.TrimType(a, b, c != 0); return b->m_type != 0; }
    public static bool ON_Brep_SetTrimTypeFlags(ON_Brep* a, ON_BrepLoop* b, int c) => BrepOps.SetTypeFlags(a, b, c != 0);
    public static bool ON_Brep_SetTrimTypeFlags(ON_Brep* a, ON_BrepFace* b, int c) { bool rc = true; for (int k = 0; k < b->m_li.m_count; k++) rc &= BrepOps.SetTypeFlags(a, b->Loop(k), c != 0); return rc; }
    public static bool ON_Brep_GetTrim2dStart(ON_Brep* a, int b, ON_2dPoint* c) { double* p = stackalloc double[3]; if (!BrepOps.TrimEnd(a, BrepOps.Tr(a, b), 0, p)) return false; c->x = p[0]; c->y = p[1]; return true; }
    public static bool ON_Brep_GetTrim2dEnd(ON_Brep* a, int b, ON_2dPoint* c) { double* p = stackalloc double[3]; if (!BrepOps.TrimEnd(a, BrepOps.Tr(a, b), 1, p)) return false; c->x = p[0]; c->y = p[1]; return true; }
    public static bool ON_Brep_GetTrim3dStart(ON_Brep* a, int b, ON_3dPoint* c) => BrepOps.TrimEnd3d(a, BrepOps.Tr(a, b), 0, c);
    public static bool ON_Brep_GetTrim3dEnd(ON_Brep* a, int b, ON_3dPoint* c) => BrepOps.TrimEnd3d(a, BrepOps.Tr(a, b), 1, c);
    public static MIROZO.OpenNURBS.IOnBrepLoop.TYPE ON_Brep_ComputeLoopType(ON_Brep* a, ON_BrepLoop* b) => (MIROZO.OpenNURBS.IOnBrepLoop.TYPE)BrepOps.LoopType(a, b);
    public static bool ON_Brep_SetVertexTolerance(ON_Brep* a, ON_BrepVertex* b, int c) => BrepOps.SetVertexTolerance(a, b, c != 0);
    public static bool ON_Brep_SetVertexTolerances(ON_Brep* a, int b) { bool rc = true; for (int i = 0; i < BrepOps.N(a, BrepOps.V); i++) if (BrepOps.Vx(a, i)->m_vertex_index >= 0) rc &= BrepOps.SetVertexTolerance(a, BrepOps.Vx(a, i), b != 0); return rc; }
    public static bool ON_Brep_SetTrimTolerances(ON_Brep* a, int b) { bool rc = true; for (int i = 0; i < BrepOps.N(a, BrepOps.T); i++) if (BrepOps.Tr(a, i)->m_trim_index >= 0) rc &= BrepOps.SetTrimTolerance(a, BrepOps.Tr(a, i), b != 0); return rc; }
    public static bool ON_Brep_SetEdgeTolerances(ON_Brep* a, int b) { bool rc = true; for (int i = 0; i < BrepOps.N(a, BrepOps.E); i++) if (BrepOps.Ed(a, i)->m_edge_index >= 0) rc &= BrepOps.SetEdgeTolerance(a, BrepOps.Ed(a, i), b != 0); return rc; }
    public static void ON_Brep_SetTolerancesBoxesAndFlags(ON_Brep* a, int b, int c, int d, int e, int f, int g, int h, int i) { if (c != 0) ON_Brep_SetVertexTolerances(a, b); if (d != 0) ON_Brep_SetEdgeTolerances(a, b); if (e != 0) ON_Brep_SetTrimTolerances(a, b); if (f != 0) ON_Brep_SetTrimIsoFlags(a); if (g != 0 || h != 0) ON_Brep_SetTrimTypeFlags(a, b); if (i != 0) for (int k = 0; k < BrepOps.N(a, BrepOps.L); k++) BrepOps.Lp(a, k)->TransformTrim(null); }
    public static int ON_Brep_SurfaceUseCount(ON_Brep* a, int b, int c) => BrepOps.UseCount(a, BrepOps.F, 44, b, c);
    public static int ON_Brep_EdgeCurveUseCount(ON_Brep* a, int b, int c) => BrepOps.UseCount(a, BrepOps.E, 68, b, c);
    public static int ON_Brep_TrimCurveUseCount(ON_Brep* a, int b, int c) => BrepOps.UseCount(a, BrepOps.T, 68, b, c);
    public static ON_Curve*[] ON_Brep_Loop3dCurve(ON_Brep* a, ON_BrepLoop* b, bool c) => BrepOps.LoopCurves(a, b, true, c);
    public static ON_Curve* ON_Brep_Loop3dCurve(ON_Brep* a, ON_BrepLoop* b, int c) => BrepOps.Join(BrepOps.LoopCurves(a, b, true, c != 0));
    /// <summary>
    /// The grid covers each face's whole surface domain and disregards its trims and holes. Rhino's
    /// brep mesher meshes only the trimmed region.
    /// </summary>
    public static ON_Mesh*[] ON_Brep_CreateMesh(ON_Brep* a, ON_MeshParameters* b) { var m = new ON_Mesh*[BrepOps.N(a, BrepOps.F)]; for (int i = 0; i < m.Length; i++) m[i] = BrepOps.FaceMesh(a, BrepOps.Fc(a, i), b); return m; }
    public static ON_Mesh*[] ON_Brep_GetMesh(ON_Brep* a, MIROZO.OpenNURBS.OnEnumerations.mesh_type b) { var m = new ON_Mesh*[BrepOps.N(a, BrepOps.F)]; for (int i = 0; i < m.Length; i++) m[i] = BrepOps.Fc(a, i)->Mesh(b); return m; }
    public static ON_Brep*[] ON_Brep_GetConnectedComponents(ON_Brep* a, bool b) { var c = BrepOps.Components(a); var r = new ON_Brep*[c.Count]; for (int i = 0; i < r.Length; i++) r[i] = BrepOps.DropMeshes(BrepOps.SubBrep(a, c[i], null), b); return r; }
    public static ON_Curve* ON_Brep_Loop2dCurve(ON_Brep* a, ON_BrepLoop* b) => BrepOps.Join(BrepOps.LoopCurves(a, b, false, false));
    public static bool ON_Brep_IsSolid(ON_Brep* a) => BrepOps.IsSolid(a);
    public static bool ON_Brep_IsManifold(ON_Brep* a, int* b, IntPtr c) { bool m = BrepOps.IsManifold(a, out bool o, out bool bd); if (b != null) *b = o ? 1 : 0; if (c != IntPtr.Zero) *(int*)c = bd ? 1 : 0; return m; }
    public static bool ON_Brep_IsManifold(ON_Brep* a, ref bool b) => BrepOps.IsManifold(a, out b, out bool _);
    public static bool ON_Brep_IsManifold(ON_Brep* a, ref bool b, ref bool c) => BrepOps.IsManifold(a, out b, out c);
    public static bool ON_Brep_IsPointInside(ON_Brep* a, ON_3dPoint b, double c, bool d) => BrepOps.IsSolid(a) && BrepOps.IsPointInside(a, null, b, c, d);
    public static bool ON_Brep_IsSurface(ON_Brep* a) => BrepOps.N(a, BrepOps.F) == 1 && ON_Brep_FaceIsSurface(a, 0);
    public static bool ON_Brep_FaceIsSurface(ON_Brep* a, int b) => BrepOps.Fc(a, b) != null && BrepOps.Fc(a, b)->m_li.m_count == 1 && ON_Brep_LoopIsSurfaceBoundary(a, BrepOps.Fc(a, b)->m_li.m_a[0]);
    public static bool ON_Brep_LoopIsSurfaceBoundary(ON_Brep* a, int b) { ON_BrepLoop* l = BrepOps.Lp(a, b); if (l == null) return false; for (int k = 0; k < l->m_ti.m_count; k++) if (l->Trim(k)->m_iso < 3 || l->Trim(k)->m_type == 2 && l->Trim(k)->m_ei < 0) return false; return l->m_ti.m_count > 0; }
    public static bool ON_Brep_FlipReversedSurfaces(ON_Brep* a) => BrepOps.FlipReversedSurfaces(a);
    public static bool ON_Brep_SetTrimDomain(ON_Brep* a, int b, ON_Interval* c) { ON_BrepTrim* t = BrepOps.Tr(a, b); if (t == null || c->m_t[0] >= c->m_t[1]) return false; *(ON_Interval*)((byte*)t + 40) = *c; return true; }
    public static bool ON_Brep_SetEdgeDomain(ON_Brep* a, int b, ON_Interval* c) { ON_BrepEdge* e = BrepOps.Ed(a, b); if (e == null || c->m_t[0] >= c->m_t[1]) return false; *(ON_Interval*)((byte*)e + 40) = *c; return true; }
    public static void ON_Brep_Flip(ON_Brep* a) { for (int i = 0; i < BrepOps.N(a, BrepOps.F); i++) ON_Brep_FlipFace(a, BrepOps.Fc(a, i)); }
    public static void ON_Brep_FlipFace(ON_Brep* a, ON_BrepFace* b) => b->m_bRev = !b->m_bRev;
    public static void ON_Brep_FlipLoop(ON_Brep* a, ON_BrepLoop* b) => BrepOps.FlipLoop(a, b);
    public static int ON_Brep_LoopDirection(ON_Brep* a, ON_BrepLoop* b) { double s = BrepOps.Area(a, b); return s > 0 ? 1 : s < 0 ? -1 : 0; }
    public static bool ON_Brep_SortFaceLoops(ON_Brep* a, ON_BrepFace* b) => BrepOps.SortLoops(a, b);
    public static bool ON_Brep_RebuildEdges(ON_Brep* a, ON_BrepFace* b, double c, int d, int e) => b != null && BrepOps.RebuildEdges(a, b, c, d != 0, e != 0);
    /// <summary>
    /// The face-orientation flag e is ignored, so no orientation check is made before joining.
    /// openNURBS JoinEdges checks the faces' orientations when that flag is set.
    /// </summary>
    public static bool ON_Brep_JoinEdges(ON_Brep* a, ON_BrepEdge* b, ON_BrepEdge* c, double d, int e) => BrepOps.JoinEdges(a, b, c, d);
    public static bool ON_Brep_CombineCoincidentVertices(ON_Brep* a, ON_BrepVertex* b, ON_BrepVertex* c) => b != null && c != null && BrepOps.ChangeVertex(a, c->m_vertex_index, b->m_vertex_index, true);
    public static bool ON_Brep_CombineCoincidentEdges(ON_Brep* a, ON_BrepEdge* b, ON_BrepEdge* c) => BrepOps.CombineEdges(a, b, c);
    public static ON_BrepEdge* ON_Brep_CombineContiguousEdges(ON_Brep* a, int b, int c, double d) => BrepOps.Combine(a, b, c, d);
    public static bool ON_Brep_SplitEdge(ON_Brep* a, int b, double c, NativeDoubleArray* d, int e, bool f) { bool rc = BrepOps.SplitEdge(a, b, c, d == null ? null : d->m_a, d == null ? 0 : d->m_count, e); if (rc && f) ON_Brep_SetTolerancesBoxesAndFlags(a, 1, 0, 0, 0, 1, 1, 0, 1); return rc; }
    public static bool ON_Brep_SplitClosedFaces(ON_Brep* a, int b) => BrepOps.SplitFaces(a, (s, dir) => OnNative.ON_Surface_IsClosed((ON_Surface*)s, dir) && Srf.Degree((void*)s, dir) >= b ? (Srf.T((void*)s, dir, 0) + Srf.T((void*)s, dir, 1)) / 2 : double.NaN);
    public static bool ON_Brep_SplitBipolarFaces(ON_Brep* a) => BrepOps.SplitFaces(a, (s, dir) => OnNative.ON_Surface_IsSingular((ON_Surface*)s, dir == 0 ? 3 : 0) && OnNative.ON_Surface_IsSingular((ON_Surface*)s, dir == 0 ? 1 : 2) ? (Srf.T((void*)s, dir, 0) + Srf.T((void*)s, dir, 1)) / 2 : double.NaN);
    public static void ON_Brep_DeleteVertex(ON_Brep* a, ON_BrepVertex* b) => BrepOps.DeleteVertex(a, b);
    public static void ON_Brep_DeleteEdge(ON_Brep* a, ON_BrepEdge* b, int c) => BrepOps.DeleteEdge(a, b, c != 0);
    public static void ON_Brep_DeleteTrim(ON_Brep* a, ON_BrepTrim* b, int c) => BrepOps.DeleteTrim(a, b, c != 0);
    public static void ON_Brep_DeleteLoop(ON_Brep* a, ON_BrepLoop* b, int c) => BrepOps.DeleteLoop(a, b, c != 0);
    public static void ON_Brep_DeleteFace(ON_Brep* a, ON_BrepFace* b, int c) => BrepOps.DeleteFace(a, b, c != 0);
    public static void ON_Brep_DeleteSurface(ON_Brep* a, int b) => BrepOps.DeleteGeo(a, BrepOps.S, b);
    public static void ON_Brep_Delete2dCurve(ON_Brep* a, int b) => BrepOps.DeleteGeo(a, BrepOps.C2, b);
    public static void ON_Brep_Delete3dCurve(ON_Brep* a, int b) => BrepOps.DeleteGeo(a, BrepOps.C3, b);
    public static void ON_Brep_LabelConnectedComponent(ON_Brep* a, int b, int c) => BrepOps.Label(a, b, c);
    public static int ON_Brep_LabelConnectedComponents(ON_Brep* a) => BrepOps.LabelAll(a);
    public static bool ON_Brep_HasRegionTopology(ON_Brep* a) => *(int*)((byte*)a + 152) != 0;
    public static ON_BrepRegionTopology* ON_Brep_RegionTopology(ON_Brep* a) => BrepOps.Topology(a);
    public static void ON_Brep_DestroyRegionTopology(ON_Brep* a) { var r = Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)a + 152)); BrepOps.FreeTopology(r); NativeHeap.Delete(r); *(int*)((byte*)a + 152) = 0; }
    public static ON_Brep* ON_Brep_DuplicateFace(ON_Brep* a, int b, int c) => BrepOps.DropMeshes(BrepOps.SubBrep(a, new[] { b }, null), c != 0);
    public static ON_Brep* ON_Brep_ExtractFace(ON_Brep* a, int b) { ON_Brep* r = BrepOps.SubBrep(a, new[] { b }, null); if (r != null) BrepOps.DeleteFace(a, BrepOps.Fc(a, b), true); return r; }
    /// <summary>
    /// The adjust-ends flag c is ignored in this stub. openNURBS moves the edge curve's ends onto
    /// the edge's vertices when that flag is set.
    /// </summary>
    public static bool ON_Brep_StandardizeEdgeCurve(ON_Brep* a, int b, bool c) => BrepOps.Ed(a, b) != null && BrepOps.Standardize(a, BrepOps.Ed(a, b), BrepOps.C3);
    /// <summary>
    /// The adjust-ends flag b is ignored, as in the single-edge version.
    /// </summary>
    public static void ON_Brep_StandardizeEdgeCurves(ON_Brep* a, bool b) { for (int i = 0; i < BrepOps.N(a, BrepOps.E); i++) if (BrepOps.Ed(a, i)->m_edge_index >= 0) BrepOps.Standardize(a, BrepOps.Ed(a, i), BrepOps.C3); }
    public static bool ON_Brep_StandardizeTrimCurve(ON_Brep* a, int b) => BrepOps.Tr(a, b) != null && BrepOps.Standardize(a, BrepOps.Tr(a, b), BrepOps.C2);
    public static void ON_Brep_StandardizeTrimCurves(ON_Brep* a) { for (int i = 0; i < BrepOps.N(a, BrepOps.T); i++) if (BrepOps.Tr(a, i)->m_trim_index >= 0) BrepOps.Standardize(a, BrepOps.Tr(a, i), BrepOps.C2); }
    public static bool ON_Brep_StandardizeFaceSurface(ON_Brep* a, int b) => BrepOps.StandardizeFace(a, b);
    public static void ON_Brep_StardardizeFaceSurfaces(ON_Brep* a) { for (int i = 0; i < BrepOps.N(a, BrepOps.F); i++) BrepOps.StandardizeFace(a, i); }
    public static void ON_Brep_Standardize(ON_Brep* a) { ON_Brep_StandardizeEdgeCurves(a, true); ON_Brep_StandardizeTrimCurves(a); ON_Brep_StardardizeFaceSurfaces(a); BrepOps.Cull(a, BrepOps.C3, BrepOps.C2, BrepOps.S); }
    public static bool ON_Brep_ShrinkSurface(ON_Brep* a, ON_BrepFace* b, int c) => BrepOps.Shrink(a, b, c);
    public static bool ON_Brep_ShrinkSurfaces(ON_Brep* a) { bool rc = false; for (int i = 0; i < BrepOps.N(a, BrepOps.F); i++) rc |= BrepOps.Fc(a, i)->m_face_index >= 0 && BrepOps.Shrink(a, BrepOps.Fc(a, i), 0); return rc; }
    public static bool ON_Brep_Compact(ON_Brep* a) => BrepOps.Cull(a, BrepOps.F, BrepOps.L, BrepOps.T, BrepOps.E, BrepOps.V, BrepOps.C3, BrepOps.C2, BrepOps.S);
    public static bool ON_Brep_CullUnusedFaces(ON_Brep* a) => BrepOps.Cull(a, BrepOps.F);
    public static bool ON_Brep_CullUnusedLoops(ON_Brep* a) => BrepOps.Cull(a, BrepOps.L);
    public static bool ON_Brep_CullUnusedTrims(ON_Brep* a) => BrepOps.Cull(a, BrepOps.T);
    public static bool ON_Brep_CullUnusedEdges(ON_Brep* a) => BrepOps.Cull(a, BrepOps.E);
    public static bool ON_Brep_CullUnusedVertices(ON_Brep* a) => BrepOps.Cull(a, BrepOps.V);
    public static bool ON_Brep_CullUnused3dCurves(ON_Brep* a) => BrepOps.Cull(a, BrepOps.C3);
    public static bool ON_Brep_CullUnused2dCurves(ON_Brep* a) => BrepOps.Cull(a, BrepOps.C2);
    public static bool ON_Brep_CullUnusedSurfaces(ON_Brep* a) => BrepOps.Cull(a, BrepOps.S);
    public static int ON_Brep_PrevTrim(ON_Brep* a, int b) => BrepOps.NextTrim(a, b, -1);
    public static int ON_Brep_NextTrim(ON_Brep* a, int b) => BrepOps.NextTrim(a, b, 1);
    public static int ON_Brep_PrevEdge(ON_Brep* a, int b, int c, int d) => BrepOps.NextEdge(a, b, c, -1, null);
    public static int ON_Brep_PrevEdge(ON_Brep* a, int b, int c, ref int d) { fixed (int* p = &d) return BrepOps.NextEdge(a, b, c, -1, p); }
    public static int ON_Brep_NextEdge(ON_Brep* a, int b, int c, int d) => BrepOps.NextEdge(a, b, c, 1, null);
    public static int ON_Brep_NextEdge(ON_Brep* a, int b, int c, ref int d) { fixed (int* p = &d) return BrepOps.NextEdge(a, b, c, 1, p); }
    public static ON_Geometry* ON_Brep_BrepComponent(ON_Brep* a, ON_COMPONENT_INDEX b) => (ON_Geometry*)(ON_Brep_Vertex(a, b) != null ? (void*)ON_Brep_Vertex(a, b) : ON_Brep_Edge(a, b) != null ? (void*)ON_Brep_Edge(a, b) : ON_Brep_Trim(a, b) != null ? (void*)ON_Brep_Trim(a, b) : ON_Brep_Loop(a, b) != null ? (void*)ON_Brep_Loop(a, b) : ON_Brep_Face(a, b));
    public static ON_BrepVertex* ON_Brep_Vertex(ON_Brep* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.brep_vertex ? BrepOps.Vx(a, b.m_index) : null;
    public static ON_BrepVertex* ON_Brep_Vertex(ON_Brep* a, int b) => BrepOps.Vx(a, b);
    public static ON_BrepEdge* ON_Brep_Edge(ON_Brep* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.brep_edge ? BrepOps.Ed(a, b.m_index) : null;
    public static ON_BrepEdge* ON_Brep_Edge(ON_Brep* a, int b) => BrepOps.Ed(a, b);
    public static ON_BrepTrim* ON_Brep_Trim(ON_Brep* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.brep_trim ? BrepOps.Tr(a, b.m_index) : null;
    public static ON_BrepTrim* ON_Brep_Trim(ON_Brep* a, int b) => BrepOps.Tr(a, b);
    public static ON_BrepLoop* ON_Brep_Loop(ON_Brep* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.brep_loop ? BrepOps.Lp(a, b.m_index) : null;
    public static ON_BrepLoop* ON_Brep_Loop(ON_Brep* a, int b) => BrepOps.Lp(a, b);
    public static ON_BrepFace* ON_Brep_Face(ON_Brep* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.brep_face ? BrepOps.Fc(a, b.m_index) : null;
    public static ON_BrepFace* ON_Brep_Face(ON_Brep* a, int b) => BrepOps.Fc(a, b);
    public static bool ON_Brep_RemoveSlits(ON_Brep* a) { bool rc = false; for (int i = 0; i < BrepOps.N(a, BrepOps.F); i++) if (BrepOps.Fc(a, i)->m_face_index >= 0) rc |= BrepOps.RemoveSlits(a, BrepOps.Fc(a, i)); return rc; }
    public static bool ON_Brep_RemoveSlits(ON_Brep* a, ON_BrepFace* b) => b != null && BrepOps.RemoveSlits(a, b);
    public static bool ON_Brep_RemoveNesting(ON_Brep* a, bool b, bool c, bool d) { bool rc = false; foreach (int k in new[] { BrepOps.C3, BrepOps.C2 }) { if (k == BrepOps.C3 ? !c : !d) continue; for (int i = 0; i < BrepOps.N(a, k); i++) { var p = (ON_PolyCurve*)ONClass.Cast(BrepOps.Geo(a, k, i), "ON_PolyCurve"); if (p == null) continue; rc |= ON_PolyCurve_RemoveNestingEx(p); if (b && ON_PolyCurve_Count(p) == 1) { *(int*)BrepOps.At(a, k, i) = Handles.Of(ON_PolyCurve_HarvestSegment(p, 0)); ONClass.Delete(p); rc = true; } } } return rc; }
    /// <summary>
    /// The close-trim-gap flag c is ignored, so no trim gaps are closed after the collapse.
    /// openNURBS closes them when that flag is set.
    /// </summary>
    public static bool ON_Brep_CollapseEdge(ON_Brep* a, int b, bool c, int d) { ON_BrepEdge* e = BrepOps.Ed(a, b); if (e == null || e->m_edge_index < 0) return false; int v0 = e->m_vi[0], v1 = e->m_vi[1], v = d >= 0 ? d : v0; BrepOps.DeleteEdge(a, e, false); return BrepOps.ChangeVertex(a, v0, v, true) && BrepOps.ChangeVertex(a, v1, v, true); }
    public static bool ON_Brep_ChangeVertex(ON_Brep* a, int b, int c, bool d) => BrepOps.ChangeVertex(a, b, c, d);
    public static bool ON_Brep_CloseTrimGap(ON_Brep* a, ON_BrepTrim* b, ON_BrepTrim* c) => b != null && c != null && BrepOps.CloseGap(a, b, c);
    public static int ON_Brep_RemoveWireEdges(ON_Brep* a, bool b) => BrepOps.RemoveWireEdges(a, b);
    public static int ON_Brep_RemoveWireVertices(ON_Brep* a) => BrepOps.RemoveWireVertices(a);
    public static void ON_Brep_Clear_vertex_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.V);
    public static void ON_Brep_Clear_edge_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.E);
    public static void ON_Brep_Clear_edge_user_i(ON_Brep* a, int b) { for (int i = 0; i < BrepOps.N(a, BrepOps.E); i++) *(int*)((byte*)BrepOps.Ed(a, i) + 56) = b; }
    public static void ON_Brep_Clear_trim_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.T);
    public static void ON_Brep_Clear_loop_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.L);
    public static void ON_Brep_Clear_face_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.F);
    public static void ON_Brep_Clear_user_i(ON_Brep* a) => BrepOps.ClearUser(a, BrepOps.V, BrepOps.E, BrepOps.T, BrepOps.L, BrepOps.F);
    public static ON_Brep* ON_Brep_Duplicate(ON_Brep* a) => (ON_Brep*)ONClass.Duplicate(a);
    public static bool ON_Brep_SetTrimTolerance(ON_Brep* a, ON_BrepTrim* b) => BrepOps.SetTrimTolerance(a, b, false);
    public static bool ON_Brep_SetTrimTolerance(ON_Brep* a, ON_BrepTrim* b, bool c) => BrepOps.SetTrimTolerance(a, b, c);
    public static bool ON_Brep_SetEdgeTolerance(ON_Brep* a, ON_BrepEdge* b) => BrepOps.SetEdgeTolerance(a, b, false);
    public static bool ON_Brep_SetEdgeTolerance(ON_Brep* a, ON_BrepEdge* b, bool c) => BrepOps.SetEdgeTolerance(a, b, c);
    /// <summary>
    /// This stub returns only +1, -1 or 0, with 0 also when the tessellated volume sums to zero.
    /// openNURBS can also return 2 for a solid whose orientation cannot be determined.
    /// </summary>
    public static int ON_Brep_SolidOrientation(ON_Brep* a) => BrepOps.SolidOrientation(a);
    public static bool ON_Brep_GetTrimParameter(ON_Brep* a, int b, double c, ref double d) { fixed (double* p = &d) return BrepOps.MapParameter(a, b, c, p, true); }
    /// <summary>
    /// The flag e is ignored and the mapping is always linear between domains. openNURBS uses that
    /// argument to decide whether a trim polyline may be built for the evaluation.
    /// </summary>
    public static bool ON_Brep_GetTrimParameter(ON_Brep* a, int b, double c, ref double d, bool e) { fixed (double* p = &d) return BrepOps.MapParameter(a, b, c, p, true); }
    public static bool ON_Brep_GetEdgeParameter(ON_Brep* a, int b, double c, ref double d) { fixed (double* p = &d) return BrepOps.MapParameter(a, b, c, p, false); }
    public static ON_Brep* ON_Brep_SubBrep(ON_Brep* a, int[] b, ON_Brep* c) => BrepOps.SubBrep(a, b, c);
    public static ON_Brep* ON_Brep_DuplicateFaces(ON_Brep* a, int[] b, bool c) => BrepOps.DropMeshes(BrepOps.SubBrep(a, b, null), c);
    public static bool ON_BrepExtrude(ON_Brep* a, ON_Curve* b, bool c) { var t = new System.Collections.Generic.List<int>(); var w = new System.Collections.Generic.List<int>(); for (int i = 0; i < BrepOps.N(a, BrepOps.E); i++) { ON_BrepEdge* e = BrepOps.Ed(a, i); if (e->m_edge_index < 0) continue; if (e->m_ti.m_count == 0) w.Add(i); if (e->m_ti.m_count == 1) t.Add(e->m_ti.m_a[0]); } var f = new System.Collections.Generic.List<int>(); for (int i = 0; c && i < BrepOps.N(a, BrepOps.F); i++) if (BrepOps.Fc(a, i)->m_face_index >= 0) f.Add(i); return BrepOps.Extrude(a, t, f.ToArray(), w.ToArray(), b); }
    public static int ON_BrepExtrudeFace(ON_Brep* a, int b, ON_Curve* c, bool d) { ON_BrepFace* f = BrepOps.Fc(a, b); if (f == null) return 0; var t = new System.Collections.Generic.List<int>(); for (int k = 0; k < f->m_li.m_count; k++) t.AddRange(BrepOps.LoopTrims(a, f->m_li.m_a[k])); return BrepOps.Extrude(a, t, d ? new[] { b } : new int[0], new int[0], c) ? 1 : 0; }
    /// <summary>
    /// The cap flag d is ignored, so the extruded loop is never capped. openNURBS adds caps when
    /// that flag is set.
    /// </summary>
    public static int ON_BrepExtrudeLoop(ON_Brep* a, int b, ON_Curve* c, bool d) => BrepOps.Lp(a, b) != null && BrepOps.Extrude(a, BrepOps.LoopTrims(a, b), new int[0], new int[0], c) ? 1 : 0;
    public static int ON_BrepExtrudeEdge(ON_Brep* a, int b, ON_Curve* c) => BrepOps.Ed(a, b) != null && BrepOps.Extrude(a, new System.Collections.Generic.List<int>(), new int[0], new[] { b }, c) ? 1 : 0;
    public static int ON_BrepExtrudeVertex(ON_Brep* a, int b, ON_Curve* c) { ON_BrepVertex* v = BrepOps.Vx(a, b); if (v == null || c == null) return 0; double* d = stackalloc double[2]; Crv.Domain(c, d); var e = (ON_Curve*)ONClass.Duplicate(c); Vec s = VG.R((double*)&v->point) - Crv.At(c, d[0]), D = Crv.At(c, d[1]) - Crv.At(c, d[0]); double* t = stackalloc double[] { s.x, s.y, s.z }; ONClass.Translate(e, t); ON_3dPoint q = v->point; q.x += D.x; q.y += D.y; q.z += D.z; int w = BrepOps.NewVertex(a, q, 0)->m_vertex_index; BrepOps.NewEdge(a, BrepOps.Vx(a, b), BrepOps.Vx(a, w), BrepOps.AddGeo(a, BrepOps.C3, e), null, 0); return 1; }
    public static int ON_BrepConeFace(ON_Brep* a, int b, ON_3dPoint c) { ON_BrepFace* f = BrepOps.Fc(a, b); if (f == null) return 0; var l = new int[f->m_li.m_count]; for (int k = 0; k < l.Length; k++) l[k] = f->m_li.m_a[k]; return BrepOps.Cone(a, l, c) ? 1 : 0; }
    public static bool ON_BrepConeLoop(ON_Brep* a, int b, ON_3dPoint c) => BrepOps.Lp(a, b) != null && BrepOps.Cone(a, new[] { b }, c);
    public static int ON_BrepConeEdge(ON_Brep* a, int b, ON_3dPoint c) { if (BrepOps.Ed(a, b) == null) return 0; int v = BrepOps.NewVertex(a, c, 0)->m_vertex_index; return BrepOps.ConeFace(a, BrepOps.Vx(a, v), BrepOps.Ed(a, b), false) >= 0 ? 1 : 0; }
    public static ON_Brep* ON_MergeBreps(ON_Brep* a, ON_Brep* b, double c) => a == null || b == null ? null : BrepOps.Merge(a, b, c);
    public static ON_BrepRegionArray* ON_BrepRegionArray_New(ON_BrepRegionArray* a) => (ON_BrepRegionArray*)BrepOps.NewArray(a);
    public static void Array_ON_BrepRegion_Remove(RegionArrayHeader* a, int b) => BrepOps.Remove(a, BrepOps.RA, b);
    public static void Array_ON_BrepRegion_Empty(RegionArrayHeader* a) => BrepOps.Empty(a, BrepOps.RA);
    public static void Array_ON_BrepRegion_Reverse(RegionArrayHeader* a) => NativeArray.Reverse(a, 104);
    public static void Array_ON_BrepRegion_Swap(RegionArrayHeader* a, int b, int c) => NativeArray.Swap(a, 104, b, c);
    public static void Array_ON_BrepRegion_Zero(RegionArrayHeader* a) => NativeArray.Zero(a, 104);
    public static void Array_ON_BrepRegion_SetCapacity(RegionArrayHeader* a, int b) => BrepOps.SetCapacity(a, BrepOps.RA, b);
    public static void ON_BrepRegion_set_this(ON_BrepRegion* a, ON_BrepRegion* b) => BrepOps.CopyEl(a, b, BrepOps.RA);
    public static void Array_ON_BrepRegion_Append_const(RegionArrayHeader* a, ON_BrepRegion* b) => BrepOps.Append(a, BrepOps.RA, b);
    public static void Array_ON_BrepRegion_Insert_const(RegionArrayHeader* a, int b, ON_BrepRegion* c) => BrepOps.Insert(a, BrepOps.RA, b, c);
    public static bool ON_BrepRegionArray_Read(ON_BrepRegionArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepRegionArray), BrepOps.RA);
    public static bool ON_BrepRegionArray_Write(ON_BrepRegionArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepRegionArray));
    public static uint ON_BrepRegionArray_SizeOf(ON_BrepRegionArray* a) => BrepOps.SizeOf(a, BrepOps.RA);
    public static void ON_BrepTrim_ComponentIndex(ON_BrepTrim* a, ON_COMPONENT_INDEX* b) => ONClass.ComponentIndex(a, (int*)b);
    public static ON_BrepTrimArray* ON_BrepTrimArray_New() => (ON_BrepTrimArray*)NativeHeap.New(16);
    public static void ON_BrepTrim_CopyFrom(ON_BrepTrim* a, ON_BrepTrim* b) => BrepOps.CopyEl(a, b, BrepOps.T);
    public static void ON_BrepTrimArrayAppend(ON_BrepTrimArray* a, ON_BrepTrim* b) => BrepOps.Append(a, BrepOps.T, b);
    public static void ON_BrepTrimArrayInsertAt(ON_BrepTrimArray* a, int b, ON_BrepTrim* c) => BrepOps.Insert(a, BrepOps.T, b, c);
    public static int ON_BrepTrimArray_Read(ON_BrepTrimArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepTrimArray), BrepOps.T) ? 1 : 0;
    public static int ON_BrepTrimArray_Write(ON_BrepTrimArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepTrimArray)) ? 1 : 0;
    public static uint ON_BrepTrimArray_SizeOf(ON_BrepTrimArray* a) => BrepOps.SizeOf(a, BrepOps.T);
    public static void ON_BrepVertex_ComponentIndex(ON_BrepVertex* a, ON_COMPONENT_INDEX* b) => ONClass.ComponentIndex(a, (int*)b);
    public static void ON_BrepVertex_Point(ON_BrepVertex* a, ON_3dPoint* b) => *b = a->point;
    public static ON_BrepRegionTopology* ON_BrepRegionTopology_New(ON_BrepRegionTopology* a, ON_BrepRegionTopology* b) { BrepOps.NewArray(&a->m_FS); BrepOps.NewArray(&a->m_R); *(int*)((byte*)a + 32) = 0; if (b != null) { BrepOps.Assign(&a->m_FS, &b->m_FS, BrepOps.FSA); BrepOps.Assign(&a->m_R, &b->m_R, BrepOps.RA); *(int*)((byte*)a + 32) = *(int*)((byte*)b + 32); } return a; }
    public static void ON_BrepRegionTopology_Dtor(ON_BrepRegionTopology* a) => BrepOps.FreeTopology(a);
    public static void FaceSideArrayHeader_set_FaceSides(FaceSideArrayHeader* a, FaceSideArrayHeader* b) => BrepOps.Assign(a, b, BrepOps.FSA);
    public static void RegionArrayHeader_set_Regions(RegionArrayHeader* a, RegionArrayHeader* b) => BrepOps.Assign(a, b, BrepOps.RA);
    public static bool ON_BrepRegionTopology_Create(ON_BrepRegionTopology* a, ON_Brep* b) => b != null && BrepOps.CreateTopology(a, b);
    public static ON_Brep* ON_BrepRegionTopology_Brep(ON_BrepRegionTopology* a) => Handles.Ptr<ON_Brep>(*(int*)((byte*)a + 32));
    public static bool ON_BrepRegionTopology_IsValid(ON_BrepRegionTopology* a, ON_TextLog* b) => BrepOps.IsValidTopology(a, b);
    public static bool ON_BrepRegionTopology_Read(ON_BrepRegionTopology* a, ON_BinaryArchive* b) { if (!BrepOps.ReadArray(&a->m_FS, b, typeof(ON_BrepFaceSideArray), BrepOps.FSA) || !BrepOps.ReadArray(&a->m_R, b, typeof(ON_BrepRegionArray), BrepOps.RA)) return false; for (int i = 0; i < a->m_FS.m_count; i++) *(int*)((byte*)(a->m_FS.m_a + i) + 28) = Handles.Of(a); for (int i = 0; i < a->m_R.m_count; i++) *(int*)((byte*)(a->m_R.m_a + i) + 96) = Handles.Of(a); return true; }
    public static bool ON_BrepRegionTopology_Write(ON_BrepRegionTopology* a, ON_BinaryArchive* b) => Archive.WriteArray(b, &a->m_FS, typeof(ON_BrepFaceSideArray)) && Archive.WriteArray(b, &a->m_R, typeof(ON_BrepRegionArray));
    public static uint ON_BrepRegionTopology_SizeOf(ON_BrepRegionTopology* a) => 20 + BrepOps.SizeOf(&a->m_FS, BrepOps.FSA) + BrepOps.SizeOf(&a->m_R, BrepOps.RA);
    public static ON_BrepVertexArray* ON_BrepVertexArray_New(ON_BrepVertexArray* a) => (ON_BrepVertexArray*)BrepOps.NewArray(a);
    public static void Array_ON_BrepVertex_Remove(VertexArrayNative* a, int b) => BrepOps.Remove(a, BrepOps.V, b);
    public static void Array_ON_BrepVertex_Empty(VertexArrayNative* a) => BrepOps.Empty(a, BrepOps.V);
    public static void Array_ON_BrepVertex_Reverse(VertexArrayNative* a) => NativeArray.Reverse(a, 80);
    public static void Array_ON_BrepVertex_Swap(VertexArrayNative* a, int b, int c) => NativeArray.Swap(a, 80, b, c);
    public static void Array_ON_BrepVertex_Zero(VertexArrayNative* a) => NativeArray.Zero(a, 80);
    public static void Array_ON_BrepVertex_SetCapacity(VertexArrayNative* a, int b) => BrepOps.SetCapacity(a, BrepOps.V, b);
    public static void ON_BrepVertex_set_this(ON_BrepVertex* a, ON_BrepVertex* b) => BrepOps.CopyEl(a, b, BrepOps.V);
    public static void Array_ON_BrepVertex_Append_const(VertexArrayNative* a, ON_BrepVertex* b) => BrepOps.Append(a, BrepOps.V, b);
    public static void Array_ON_BrepVertex_Insert_const(VertexArrayNative* a, int b, ON_BrepVertex* c) => BrepOps.Insert(a, BrepOps.V, b, c);
    public static int ON_BrepVertexArray_Read(ON_BrepVertexArray* a, ON_BinaryArchive* b) => BrepOps.ReadArray(a, b, typeof(ON_BrepVertexArray), BrepOps.V) ? 1 : 0;
    public static int ON_BrepVertexArray_Write(ON_BrepVertexArray* a, ON_BinaryArchive* b) => Archive.WriteArray(b, a, typeof(ON_BrepVertexArray)) ? 1 : 0;
    public static uint ON_BrepVertexArray_SizeOf(ON_BrepVertexArray* a) => BrepOps.SizeOf(a, BrepOps.V);
}

/// <summary>
/// ON_Brep (216): arrays m_C2 +24, m_C3 +40, m_S +56 (handles), m_V +72 (80), m_E +88 (112), m_T +104 (208), m_L +120 (112), m_F +136 (176);
/// +152 region topology handle, +160 m_bbox. Elements hold the brep's handle: edge +104, trim +184, loop +88, face +164.
/// Edge/trim are curve proxies (+16 curve handle, +20 reversed, +24 real domain, +40 domain); a face is a surface proxy (+16 surface handle).
/// </summary>
internal static unsafe partial class BrepOps
{
    internal const int C2 = 24, C3 = 40, S = 56, V = 72, E = 88, T = 104, L = 120, F = 136, EB = 104, TB = 184, LB = 88, FB = 164;
    internal const double Unset = Globals.ON_UNSET_VALUE;

    public static void Init() { }
    static BrepOps()
    {
        Srf.Init();
        ONClass c = ONClass.Get("ON_Brep");
        c.Size = sizeof(ON_Brep);
        c.Set<CtorFn>(p => New((ON_Brep*)p));
        c.Set<CopyFn>((d, s) => Copied((ON_Brep*)d));
        // The dump prints only the component counts. openNURBS ON_Brep::Dump goes on to list the
        // individual components.
        c.Set<DumpFn>((p, log) => TextLog.Print(log, $"ON_Brep:\n  surfaces:  {N(p, S)}\n  3d curve:  {N(p, C3)}\n  2d curves: {N(p, C2)}\n  vertices:  {N(p, V)}\n  edges:     {N(p, E)}\n  trims:     {N(p, T)}\n  loops:     {N(p, L)}\n  faces:     {N(p, F)}\n"));
        c.Set<DestroyFn>(p => Destroy((ON_Brep*)p));
        c.Set<IsValidFn>((p, log) => IsValidTopology((ON_Brep*)p, log) && IsValidGeometry((ON_Brep*)p, log) && IsValidFlags((ON_Brep*)p, log));
        c.Set<TransformFn>((p, x) => Transform((ON_Brep*)p, x));
        c.Set<BBoxFn>((p, min, max) => BBox((ON_Brep*)p, min, max));
        c.Set<TestFn>(p => true, "HasBrepForm");
        c.Set<BrepFormFn>((p, b) => b == null ? ONClass.Duplicate(p) : Assign((ON_Brep*)b, (ON_Brep*)p));
        ONClass s = ONClass.Get("ON_Surface");
        s.Set<TestFn>(p => true, "HasBrepForm");
        s.Set<BrepFormFn>((p, b) => FromSurface((ON_Brep*)b, (ON_Surface*)ONClass.Duplicate(p)));
        int k = 1;
        foreach (int a in new[] { V, E, F, T, L })
        {
            int type = k++, off = Io(a), arr = a;
            ONClass e = ONClass.Get(a == V ? "ON_BrepVertex" : a == E ? "ON_BrepEdge" : a == F ? "ON_BrepFace" : a == T ? "ON_BrepTrim" : "ON_BrepLoop");
            e.Size = Es(a);
            e.Set<ComponentIndexFn>((p, ci) => { ci[0] = type; ci[1] = *(int*)((byte*)p + off); });
            e.Set<CopyFn>((d, src) => CopiedEl((byte*)d, arr));
            e.Set<DestroyFn>(p => FreeEl(arr, (byte*)p));
        }
        foreach (int a in new[] { FSA, RA })
        {
            int arr = a;
            ONClass e = ONClass.Get(a == FSA ? "ON_BrepFaceSide" : "ON_BrepRegion");
            e.Size = Es(a);
            e.Set<CopyFn>((d, src) => CopiedEl((byte*)d, arr));
            e.Set<DestroyFn>(p => FreeEl(arr, (byte*)p));
        }
    }

    internal const int FSA = 200, RA = 201;
    internal static int Es(int a) => a < V ? 4 : a == V ? 80 : a == T ? 208 : a == F ? 176 : a == FSA ? 48 : a == RA ? 104 : 112;
    internal static int N(void* b, int a) => b == null ? 0 : NativeArray.Count((byte*)b + a);
    internal static byte* At(void* b, int a, int i) => b == null || i < 0 || i >= N(b, a) ? null : NativeArray.At((byte*)b + a, Es(a), i);
    internal static void* Geo(void* b, int a, int i) { byte* p = At(b, a, i); return p == null ? null : Handles.Ptr(*(int*)p); }
    internal static ON_BrepVertex* Vx(void* b, int i) => (ON_BrepVertex*)At(b, V, i);
    internal static ON_BrepEdge* Ed(void* b, int i) => (ON_BrepEdge*)At(b, E, i);
    internal static ON_BrepTrim* Tr(void* b, int i) => (ON_BrepTrim*)At(b, T, i);
    internal static ON_BrepLoop* Lp(void* b, int i) => (ON_BrepLoop*)At(b, L, i);
    internal static ON_BrepFace* Fc(void* b, int i) => (ON_BrepFace*)At(b, F, i);
    internal static ON_Brep* Owner(void* el, int off) => el == null ? null : Handles.Ptr<ON_Brep>(*(int*)((byte*)el + off));
    internal static int Get(IntArrayNative* a, int i) => i < 0 || i >= a->m_count ? -1 : a->m_a[i];
    internal static void Add(IntArrayNative* a, int v) => NativeArray.Append(a, 4, &v);
    static void Proxy(void* el, void* geo, int es)
    {
        *(int*)((byte*)el + 16) = Handles.Of(geo);
        if (geo == null || es == 0) return;
        OnNative.ON_Curve_Domain((ON_Curve*)geo, (ON_Interval*)((byte*)el + 24));
        NativeHeap.Copy((byte*)el + 40, (byte*)el + 24, 16);
    }

    static byte* NewEl(ON_Brep* b, int a, string cls, int off)
    {
        int n = N(b, a);
        byte* p = NativeArray.AppendNew((byte*)b + a, Es(a));
        ONClass.Init(p, cls);
        if (off > 0) *(int*)(p + off) = Handles.Of(b);
        *(int*)(p + (a == V ? 48 : a == F ? 24 : a == L ? 12 : 64)) = n;
        Empty((double*)((byte*)b + 160));
        return p;
    }
    internal static void Empty(double* box) => VG.BoxEmpty((ON_BoundingBox*)box);

    public static ON_Brep* New(ON_Brep* b) { ONClass.Init(b, "ON_Brep"); Empty((double*)((byte*)b + 160)); return b; }
    public static int AddGeo(ON_Brep* b, int a, void* g) { if (g == null) return -1; int h = Handles.Of(g); NativeArray.Append((byte*)b + a, 4, &h); return N(b, a) - 1; }

    public static ON_BrepVertex* NewVertex(ON_Brep* b, ON_3dPoint p, double tol)
    {
        var v = (ON_BrepVertex*)NewEl(b, V, "ON_BrepVertex", 0);
        v->point = p; v->m_tolerance = tol;
        return v;
    }

    public static ON_BrepEdge* NewEdge(ON_Brep* b, ON_BrepVertex* v0, ON_BrepVertex* v1, int c3i, ON_Interval* sub, double tol)
    {
        int i0 = v0 == null ? -1 : v0->m_vertex_index, i1 = v1 == null ? -1 : v1->m_vertex_index;
        var e = (ON_BrepEdge*)NewEl(b, E, "ON_BrepEdge", EB);
        e->m_c3i = c3i; e->m_vi[0] = i0; e->m_vi[1] = i1; e->m_tolerance = tol;
        Proxy(e, Geo(b, C3, c3i), 1);
        if (sub != null) { NativeHeap.Copy((byte*)e + 24, sub, 16); NativeHeap.Copy((byte*)e + 40, sub, 16); }
        if (i0 >= 0) Add(&Vx(b, i0)->m_ei, e->m_edge_index);
        if (i1 >= 0) Add(&Vx(b, i1)->m_ei, e->m_edge_index);
        return e;
    }

    public static ON_BrepFace* NewFace(ON_Brep* b, int si)
    {
        var f = (ON_BrepFace*)NewEl(b, F, "ON_BrepFace", FB);
        f->m_si = si;
        void* s = Geo(b, S, si);
        *(int*)((byte*)f + 16) = Handles.Of(s);
        if (s != null) { ONClass.GetBBox(s, (double*)((byte*)f + 72), (double*)((byte*)f + 96), false); OnNative.ON_Surface_Domain((ON_Surface*)s, 0, (ON_Interval*)((byte*)f + 120)); OnNative.ON_Surface_Domain((ON_Surface*)s, 1, (ON_Interval*)((byte*)f + 136)); }
        return f;
    }

    public static ON_BrepLoop* NewLoop(ON_Brep* b, ON_BrepLoop.TYPE t, ON_BrepFace* f)
    {
        int fi = f == null ? -1 : f->m_face_index;
        var l = (ON_BrepLoop*)NewEl(b, L, "ON_BrepLoop", LB);
        l->m_type = t; l->m_fi = fi;
        Empty((double*)&l->m_pbox);
        if (fi >= 0) Add(&Fc(b, fi)->m_li, l->m_loop_index);
        return l;
    }

    public static ON_BrepTrim* NewTrim(ON_Brep* b, ON_BrepEdge* e, bool rev, ON_BrepLoop* l, int c2i)
    {
        int ei = e == null ? -1 : e->m_edge_index, li = l == null ? -1 : l->m_loop_index;
        var t = (ON_BrepTrim*)NewEl(b, T, "ON_BrepTrim", TB);
        t->m_c2i = c2i; t->m_ei = ei; t->m_li = li; t->m_bRev3d = rev; t->m_vi[0] = t->m_vi[1] = -1;
        void* c = Geo(b, C2, c2i);
        Proxy(t, c, 1);
        Empty((double*)&t->m_pbox);
        if (c != null) ONClass.GetBBox(c, (double*)&t->m_pbox, (double*)&t->m_pbox + 3, false);
        if (li >= 0) { Add(&l->m_ti, t->m_trim_index); Grow((double*)&l->m_pbox, (double*)&t->m_pbox); }
        if (ei >= 0)
        {
            t->m_vi[0] = e->m_vi[rev ? 1 : 0]; t->m_vi[1] = e->m_vi[rev ? 0 : 1];
            Add(&e->m_ti, t->m_trim_index);
            SetTypes(b, e);
        }
        return t;
    }

    public static ON_BrepTrim* NewSingularTrim(ON_Brep* b, ON_BrepVertex* v, ON_BrepLoop* l, ON_Surface.ISO iso, int c2i)
    {
        var t = NewTrim(b, null, false, l, c2i);
        t->m_vi[0] = t->m_vi[1] = v == null ? -1 : v->m_vertex_index;
        t->m_type = 4; t->m_iso = (int)iso;
        return t;
    }

    public static int UseCount(ON_Brep* b, int a, int off, int i, int max)
    {
        int n = 0;
        for (int k = 0; k < N(b, a) && (max < 1 || n < max); k++) if (*(int*)(At(b, a, k) + Io(a)) >= 0 && *(int*)(At(b, a, k) + off) == i) n++;
        return n;
    }
    public static int NextTrim(ON_Brep* b, int ti, int step)
    {
        ON_BrepTrim* t = Tr(b, ti); ON_BrepLoop* l = t == null ? null : Lp(b, t->m_li);
        if (l == null) return -1;
        int n = l->m_ti.m_count;
        for (int k = 0; k < n; k++) if (Get(&l->m_ti, k) == ti) return Get(&l->m_ti, (k + step + n) % n);
        return -1;
    }

    static void Grow(double* box, double* add)
    {
        if (add[0] > add[3]) return;
        bool g = box[0] <= box[3];
        for (int i = 0; i < 3; i++) { box[i] = g ? Math.Min(box[i], add[i]) : add[i]; box[i + 3] = g ? Math.Max(box[i + 3], add[i + 3]) : add[i + 3]; }
    }

    /// <summary>Trim types of an edge's trims: boundary (one trim), seam (two in one loop), mated.</summary>
    static void SetTypes(ON_Brep* b, ON_BrepEdge* e)
    {
        int n = e->m_ti.m_count;
        for (int k = 0; k < n; k++)
        {
            ON_BrepTrim* t = Tr(b, Get(&e->m_ti, k));
            if (t == null || t->m_type == 4) continue;
            bool seam = false;
            for (int j = 0; j < n; j++) { ON_BrepTrim* o = Tr(b, Get(&e->m_ti, j)); if (j != k && o != null && o->m_li == t->m_li && t->m_li >= 0) seam = true; }
            t->m_type = n == 1 ? 1 : seam ? 3 : 2;
        }
    }
}

internal static unsafe partial class BrepOps
{
    static ON_Curve* Line2d(double u0, double v0, double u1, double v1) { double* p = stackalloc double[] { u0, v0, 0, u1, v1, 0 }; return (ON_Curve*)Crv.NewLine(p, p + 3, 2); }

    /// <summary>ON_Brep::Create(ON_Surface*): one face on the surface (owned by the brep) with its outer loop.</summary>
    public static void* FromSurface(ON_Brep* b, ON_Surface* s)
    {
        if (s == null) return null;
        if (b == null) b = New((ON_Brep*)NativeHeap.New(sizeof(ON_Brep))); else Destroy(b);
        NewOuterLoop(b, NewFace(b, AddGeo(b, S, s))->m_face_index);
        return b;
    }

    /// <summary>Outer loop of face fi along its surface's domain: sides south, east, north, west; seams where closed, singular trims where a side collapses.</summary>
    public static ON_BrepLoop* NewOuterLoop(ON_Brep* b, int fi)
    {
        ON_BrepFace* f = Fc(b, fi);
        var s = f == null ? null : (ON_Surface*)Geo(b, S, f->m_si);
        if (s == null) return null;
        bool cu = OnNative.ON_Surface_IsClosed(s, 0), cv = OnNative.ON_Surface_IsClosed(s, 1);
        int[] vi = { -1, -1, -1, -1 }, ei = { -1, -1, cv ? -3 : -1, cu ? -3 : -1 };
        for (int k = 0; k < 4; k++) if (OnNative.ON_Surface_IsSingular(s, k)) ei[k] = -2;
        return SideLoop(b, fi, vi, ei, new bool[4]);
    }

    /// <summary>
    /// Outer loop of face fi along its surface's sides south, east, north, west (corners (u0,v0), (u1,v0), (u1,v1), (u0,v1)).
    /// vi: corner vertices (-1: new, or the previous corner's where a side collapses or closes); ei per side: an edge (used with rev),
    /// -1 a new edge on the side's iso curve, -2 a singular trim, -3 the edge of the opposite side (a seam).
    /// </summary>
    public static ON_BrepLoop* SideLoop(ON_Brep* b, int fi, int[] vi, int[] ei, bool[] rev)
    {
        var s = (ON_Surface*)Geo(b, S, Fc(b, fi)->m_si);
        double* d = stackalloc double[4];
        OnNative.ON_Surface_Domain(s, 0, (ON_Interval*)d); OnNative.ON_Surface_Domain(s, 1, (ON_Interval*)(d + 2));
        double[] u = { d[0], d[1], d[1], d[0] }, v = { d[2], d[2], d[3], d[3] };
        for (int k = 0; k < 4; k++)
        {
            if (vi[k] >= 0) continue;
            if (k == 1 && (ei[3] == -3 || ei[0] == -2) || k == 2 && (ei[2] == -3 || ei[1] == -2)) vi[k] = vi[k - 1];
            else if (k == 3 && (ei[3] == -3 || ei[2] == -2)) vi[k] = vi[2];
            else if (k == 3 && (ei[2] == -3 || ei[3] == -2)) vi[k] = vi[0];
            else { ON_3dPoint p; OnNative.ON_Surface_PointAt(s, u[k], v[k], &p); vi[k] = NewVertex(b, p, 0)->m_vertex_index; }
        }
        for (int k = 0; k < 4; k++)
        {
            if (ei[k] == -3) { ei[k] = ei[k - 2]; rev[k] = true; continue; }
            if (ei[k] != -1) continue;
            bool iu = k % 2 == 0;
            int a = k == 1 ? 1 : k == 2 ? 3 : 0, z = k == 0 ? 1 : k == 3 ? 3 : 2;
            int c3 = AddGeo(b, C3, OnNative.ON_Surface_IsoCurve(s, iu ? 0 : 1, iu ? v[k] : u[k]));
            ei[k] = NewEdge(b, Vx(b, vi[a]), Vx(b, vi[z]), c3, null, 0)->m_edge_index;
            rev[k] = k >= 2;
        }
        int li = NewLoop(b, ON_BrepLoop.TYPE.outer, Fc(b, fi))->m_loop_index;
        for (int k = 0; k < 4; k++)
        {
            int n = (k + 1) % 4, c2 = AddGeo(b, C2, Line2d(u[k], v[k], u[n], v[n]));
            var t = ei[k] < 0 ? NewSingularTrim(b, Vx(b, vi[k]), Lp(b, li), (ON_Surface.ISO)(k == 3 ? 3 : k + 4), c2)
                              : NewTrim(b, Ed(b, ei[k]), rev[k], Lp(b, li), c2);
            t->m_iso = k == 3 ? 3 : k + 4;
            t->m_tolerance[0] = t->m_tolerance[1] = 0;
        }
        return Lp(b, li);
    }
}

internal static unsafe partial class BrepOps
{
    static readonly int[] Arrays = { V, E, T, L, F };
    /// <summary>Offset of the index field, of the element's own int arrays and its brep handle, per element array.</summary>
    static int Io(int a) => a == V ? 48 : a == F ? 24 : a == L ? 12 : 64;
    static int Ia(int a) => a == V ? 52 : a == E ? 80 : a == T ? 120 : a == L ? 16 : a == FSA ? -1 : 28;
    static int Bo(int a) => a == E ? EB : a == T ? TB : a == L ? LB : a == F ? FB : 0;

    public static void Destroy(ON_Brep* b)
    {
        foreach (int a in new[] { C2, C3, S }) { for (int i = 0; i < N(b, a); i++) ONClass.Delete(Geo(b, a, i)); NativeArray.Destroy((byte*)b + a); }
        foreach (int a in Arrays)
        {
            for (int i = 0; i < N(b, a); i++) FreeEl(a, At(b, a, i));
            NativeArray.Destroy((byte*)b + a);
        }
        OnNative.ON_Brep_DestroyRegionTopology(b);
        Empty((double*)((byte*)b + 160));
    }
    static void FreeEl(int a, byte* p)
    {
        if (Ia(a) >= 0) NativeArray.Destroy(p + Ia(a));
        if (a == F) for (int k = 0; k < 3; k++) { ONClass.Delete(Handles.Ptr(((int*)(p + 152))[k])); ((int*)(p + 152))[k] = 0; }
    }

    /// <summary>After a bytewise copy: own copies of the arrays, curves, surfaces and meshes; elements point at the new brep and its geometry.</summary>
    static void Copied(ON_Brep* b)
    {
        foreach (int a in new[] { C2, C3, S })
        {
            NativeArray.Unshare((byte*)b + a, 4);
            for (int i = 0; i < N(b, a); i++) *(int*)At(b, a, i) = Crv.Dup(*(int*)At(b, a, i));
        }
        foreach (int a in Arrays)
        {
            NativeArray.Unshare((byte*)b + a, Es(a));
            for (int i = 0; i < N(b, a); i++)
            {
                byte* p = At(b, a, i);
                NativeArray.Unshare(p + Ia(a), a == T ? 32 : 4);
                if (Bo(a) > 0) *(int*)(p + Bo(a)) = Handles.Of(b);
                if (a != V) *(int*)(p + 16) = Handles.Of(Geo(b, a == E ? C3 : a == T ? C2 : S, *(int*)(p + (a == F ? 44 : 68))));
                if (a == F) for (int k = 0; k < 3; k++) ((int*)(p + 152))[k] = Crv.Dup(((int*)(p + 152))[k]);
            }
        }
        *(int*)((byte*)b + 152) = 0;
    }

    static void CopiedEl(byte* p, int a)
    {
        if (Ia(a) >= 0) NativeArray.Unshare(p + Ia(a), a == T ? 32 : 4);
        if (a == F) for (int k = 0; k < 3; k++) ((int*)(p + 152))[k] = Crv.Dup(((int*)(p + 152))[k]);
    }
    /// <summary>operator= of a component: its fields and own copies of its arrays (and a face's meshes).</summary>
    public static void CopyEl(void* d, void* s, int a)
    {
        if (d == s) return;
        FreeEl(a, (byte*)d);
        NativeHeap.Copy(d, s, Es(a));
        ((int*)d)[1] = 0;
        CopiedEl((byte*)d, a);
    }

    /// <summary>Applies a 2d transformation to the trim curves of a loop and their boxes.</summary>
    public static bool TransformTrim(ON_BrepLoop* l, double* x)
    {
        ON_Brep* b = l->Brep();
        bool rc = true;
        Empty((double*)&l->m_pbox);
        for (int k = 0; k < l->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = l->Trim(k);
            void* c = Geo(b, C2, t->m_c2i);
            if (c == null) continue;
            if (x != null) { rc &= ONClass.Transform(c, x); Proxy(t, c, 1); }
            NativeArray.Empty(&t->m_pline);
            ONClass.GetBBox(c, (double*)&t->m_pbox, (double*)&t->m_pbox + 3, false);
            Grow((double*)&l->m_pbox, (double*)&t->m_pbox);
        }
        return rc;
    }

    /// <summary>SetEdgeCurve/SetTrimCurve: the component uses curve i of array a (on the sub-domain when given).</summary>
    public static bool SetCurve(ON_Brep* b, void* el, int a, int i, ON_Interval* sub)
    {
        void* c = Geo(b, a, i);
        if (c == null && i != -1) return false;
        *(int*)((byte*)el + 68) = i;
        Proxy(el, c, 1);
        if (sub != null && c != null) { NativeHeap.Copy((byte*)el + 24, sub, 16); NativeHeap.Copy((byte*)el + 40, sub, 16); }
        return true;
    }

    /// <summary>Reparameterizes the face's surface to udom x vdom and maps its trims along.</summary>
    public static bool SetDomain(ON_BrepFace* f, ON_Interval* ud, ON_Interval* vd)
    {
        ON_Brep* b = f->Brep();
        var s = (ON_Surface*)Geo(b, S, f->m_si);
        double* o = (double*)((byte*)f + 120), u = (double*)ud, v = (double*)vd;
        if (s == null || u[0] >= u[1] || v[0] >= v[1] || UseCount(b, F, 44, f->m_si, 2) > 1) return false;
        double* x = stackalloc double[16];
        x[0] = (u[1] - u[0]) / (o[1] - o[0]); x[3] = u[0] - x[0] * o[0];
        x[5] = (v[1] - v[0]) / (o[3] - o[2]); x[7] = v[0] - x[5] * o[2];
        x[10] = x[15] = 1;
        if (!OnNative.ON_Surface_SetDomain(s, 0, *ud) || !OnNative.ON_Surface_SetDomain(s, 1, *vd)) return false;
        f->TransformTrim((ON_Xform*)x);
        NativeHeap.Copy(o, u, 16); NativeHeap.Copy(o + 2, v, 16);
        return true;
    }

    public static bool ChangeSurface(ON_BrepFace* f, int si)
    {
        ON_Brep* b = f->Brep();
        void* s = Geo(b, S, si);
        if (s == null) return false;
        f->m_si = si;
        *(int*)((byte*)f + 16) = Handles.Of(s);
        Empty((double*)((byte*)f + 72));
        ONClass.GetBBox(s, (double*)((byte*)f + 72), (double*)((byte*)f + 96), false);
        for (int k = 0; k < 2; k++) OnNative.ON_Surface_Domain((ON_Surface*)s, k, (ON_Interval*)((byte*)f + 120 + 16 * k));
        Empty((double*)((byte*)b + 160));
        return true;
    }

    public static void* Assign(ON_Brep* d, ON_Brep* s)
    {
        if (d == s) return d;
        Destroy(d);
        NativeHeap.Copy((byte*)d + 12, (byte*)s + 12, sizeof(ON_Brep) - 12);
        Copied(d);
        return d;
    }

    static bool Transform(ON_Brep* b, double* x)
    {
        bool rc = true;
        foreach (int a in new[] { C2, C3, S }) if (a != C2) for (int i = 0; i < N(b, a); i++) if (Geo(b, a, i) != null) rc &= ONClass.Transform(Geo(b, a, i), x);
        for (int i = 0; i < N(b, V); i++) VG.R(&Vx(b, i)->point) = VG.XP(x, VG.R(&Vx(b, i)->point));
        for (int i = 0; i < N(b, F); i++)
        {
            byte* f = At(b, F, i);
            for (int k = 0; k < 3; k++) if (((int*)(f + 152))[k] != 0) ONClass.Transform(Handles.Ptr(((int*)(f + 152))[k]), x);
            void* s = Geo(b, S, ((ON_BrepFace*)f)->m_si);
            Empty((double*)(f + 72));
            if (s != null) ONClass.GetBBox(s, (double*)(f + 72), (double*)(f + 96), false);
        }
        Empty((double*)((byte*)b + 160));
        return rc;
    }

    /// <summary>Box of the faces' surfaces; of the vertices and edge curves when there are no faces.</summary>
    static bool BBox(ON_Brep* b, double* min, double* max)
    {
        double* box = (double*)((byte*)b + 160);
        if (box[0] > box[3])
        {
            for (int i = 0; i < N(b, F); i++) { void* s = Geo(b, S, Fc(b, i)->m_si); if (Fc(b, i)->m_face_index >= 0 && s != null) ONClass.GetBBox(s, box, box + 3, true); }
            if (N(b, F) == 0)
            {
                for (int i = 0; i < N(b, V); i++) VG.Box((ON_BoundingBox*)box, VG.R(&Vx(b, i)->point), true);
                for (int i = 0; i < N(b, C3); i++) if (Geo(b, C3, i) != null) ONClass.GetBBox(Geo(b, C3, i), box, box + 3, true);
            }
        }
        for (int i = 0; i < 3; i++) { min[i] = box[i]; max[i] = box[i + 3]; }
        return box[0] <= box[3];
    }

    static bool Fail(void* log, string what, int i, string why) { TextLog.Print(log, $"ON_Brep.{what}[{i}] {why}\n"); return false; }
    static bool Has(IntArrayNative* a, int x) { for (int k = 0; k < a->m_count; k++) if (a->m_a[k] == x) return true; return false; }

    public static bool IsValidTopology(ON_Brep* b, void* log)
    {
        int nv = N(b, V), ne = N(b, E), nt = N(b, T), nl = N(b, L), nf = N(b, F);
        for (int i = 0; i < nv; i++)
        {
            ON_BrepVertex* v = Vx(b, i);
            if (v->m_vertex_index == -1) continue;
            if (v->m_vertex_index != i) return Fail(log, "m_V", i, "m_vertex_index is not the array index.");
            for (int k = 0; k < v->m_ei.m_count; k++) { ON_BrepEdge* e = Ed(b, Get(&v->m_ei, k)); if (e == null || e->m_vi[0] != i && e->m_vi[1] != i) return Fail(log, "m_V", i, "m_ei[] names an edge that does not use the vertex."); }
        }
        for (int i = 0; i < ne; i++)
        {
            ON_BrepEdge* e = Ed(b, i);
            if (e->m_edge_index == -1) continue;
            if (e->m_edge_index != i) return Fail(log, "m_E", i, "m_edge_index is not the array index.");
            if (Geo(b, C3, e->m_c3i) == null) return Fail(log, "m_E", i, "m_c3i does not name a 3d curve.");
            for (int k = 0; k < 2; k++) if (Vx(b, e->m_vi[k]) == null || !Has(&Vx(b, e->m_vi[k])->m_ei, i)) return Fail(log, "m_E", i, $"m_vi[{k}] is not a vertex that lists the edge.");
            for (int k = 0; k < e->m_ti.m_count; k++) { ON_BrepTrim* t = Tr(b, Get(&e->m_ti, k)); if (t == null || t->m_ei != i) return Fail(log, "m_E", i, "m_ti[] names a trim of another edge."); }
        }
        for (int i = 0; i < nt; i++)
        {
            ON_BrepTrim* t = Tr(b, i);
            if (t->m_trim_index == -1) continue;
            if (t->m_trim_index != i) return Fail(log, "m_T", i, "m_trim_index is not the array index.");
            if (Geo(b, C2, t->m_c2i) == null) return Fail(log, "m_T", i, "m_c2i does not name a 2d curve.");
            if (Lp(b, t->m_li) == null || !Has(&Lp(b, t->m_li)->m_ti, i)) return Fail(log, "m_T", i, "m_li is not a loop that lists the trim.");
            if (t->m_ei >= 0 && (Ed(b, t->m_ei) == null || !Has(&Ed(b, t->m_ei)->m_ti, i))) return Fail(log, "m_T", i, "m_ei is not an edge that lists the trim.");
            if (t->m_ei < 0 && t->m_type != 4 && t->m_type != 6) return Fail(log, "m_T", i, "has no edge and is not singular.");
        }
        for (int i = 0; i < nl; i++)
        {
            ON_BrepLoop* l = Lp(b, i);
            if (l->m_loop_index == -1) continue;
            if (l->m_loop_index != i) return Fail(log, "m_L", i, "m_loop_index is not the array index.");
            if (Fc(b, l->m_fi) == null || !Has(&Fc(b, l->m_fi)->m_li, i)) return Fail(log, "m_L", i, "m_fi is not a face that lists the loop.");
            int n = l->m_ti.m_count;
            if (n == 0) return Fail(log, "m_L", i, "has no trims.");
            for (int k = 0; k < n; k++)
            {
                ON_BrepTrim* t = Tr(b, Get(&l->m_ti, k)), u = Tr(b, Get(&l->m_ti, (k + 1) % n));
                if (t == null || t->m_li != i) return Fail(log, "m_L", i, "m_ti[] names a trim of another loop.");
                if (u != null && t->m_vi[1] != u->m_vi[0]) return Fail(log, "m_L", i, $"trims m_ti[{k}] and m_ti[{(k + 1) % n}] do not meet at a vertex.");
            }
        }
        for (int i = 0; i < nf; i++)
        {
            ON_BrepFace* f = Fc(b, i);
            if (f->m_face_index == -1) continue;
            if (f->m_face_index != i) return Fail(log, "m_F", i, "m_face_index is not the array index.");
            if (Geo(b, S, f->m_si) == null) return Fail(log, "m_F", i, "m_si does not name a surface.");
            if (f->m_li.m_count == 0) return Fail(log, "m_F", i, "has no loops.");
            for (int k = 0; k < f->m_li.m_count; k++) { ON_BrepLoop* l = Lp(b, Get(&f->m_li, k)); if (l == null || l->m_fi != i) return Fail(log, "m_F", i, "m_li[] names a loop of another face."); if ((k == 0) != (l->m_type == ON_BrepLoop.TYPE.outer)) return Fail(log, "m_F", i, "the outer loop is not m_li[0]."); }
        }
        return true;
    }

    public static bool IsValidGeometry(ON_Brep* b, void* log)
    {
        foreach (int a in new[] { C2, C3, S })
            for (int i = 0; i < N(b, a); i++) if (Geo(b, a, i) != null && !ONClass.IsValid(Geo(b, a, i), log)) return Fail(log, a == C2 ? "m_C2" : a == C3 ? "m_C3" : "m_S", i, "is not valid.");
        for (int i = 0; i < N(b, V); i++) { double* p = (double*)&Vx(b, i)->point; if (Vx(b, i)->m_vertex_index >= 0 && (p[0] == Unset || double.IsNaN(p[0] + p[1] + p[2]))) return Fail(log, "m_V", i, "point is not set."); }
        return true;
    }

    public static bool IsValidFlags(ON_Brep* b, void* log)
    {
        for (int i = 0; i < N(b, T); i++) if (Tr(b, i)->m_trim_index >= 0 && Tr(b, i)->m_type == 0) return Fail(log, "m_T", i, "m_type is unknown.");
        for (int i = 0; i < N(b, L); i++) if (Lp(b, i)->m_loop_index >= 0 && Lp(b, i)->m_type == 0) return Fail(log, "m_L", i, "m_type is unknown.");
        return true;
    }

    /// <summary>Every edge has one or two trims; oriented when each mated pair runs opposite ways through its faces.</summary>
    public static bool IsManifold(ON_Brep* b, out bool oriented, out bool boundary)
    {
        bool man = N(b, F) > 0; oriented = true; boundary = false;
        for (int i = 0; i < N(b, E); i++)
        {
            ON_BrepEdge* e = Ed(b, i);
            if (e->m_edge_index < 0) continue;
            int n = e->m_ti.m_count;
            if (n == 1) boundary = true;
            else if (n == 2)
            {
                ON_BrepTrim* t0 = Tr(b, Get(&e->m_ti, 0)), t1 = Tr(b, Get(&e->m_ti, 1));
                if ((t0->m_bRev3d ^ Fc(b, Lp(b, t0->m_li)->m_fi)->m_bRev) == (t1->m_bRev3d ^ Fc(b, Lp(b, t1->m_li)->m_fi)->m_bRev)) oriented = false;
            }
            else man = false;
        }
        if (!man) oriented = boundary = false;
        return man;
    }
    public static bool IsSolid(ON_Brep* b) => IsManifold(b, out bool o, out bool bd) && o && !bd;

    /// <summary>+1 when a solid's faces point out, -1 when in (sign of the volume its tessellation encloses), 0 when not a solid.</summary>
    public static int SolidOrientation(ON_Brep* b)
    {
        if (!IsSolid(b)) return 0;
        ON_Mesh* m = Tessellate(b);
        double vol = 0;
        for (int i = 0; i < MeshOps.FCount(m); i++)
        {
            int* q = MeshOps.F(m, i);
            for (int t = 0; t < (q[2] == q[3] ? 1 : 2); t++)
            {
                float* p = MeshOps.V(m, q[0]), u = MeshOps.V(m, q[t + 1]), w = MeshOps.V(m, q[t + 2]);
                vol += p[0] * (u[1] * w[2] - u[2] * w[1]) - p[1] * (u[0] * w[2] - u[2] * w[0]) + p[2] * (u[0] * w[1] - u[1] * w[0]);
            }
        }
        ONClass.Delete(m);
        return vol > 0 ? 1 : vol < 0 ? -1 : 0;
    }

    public static void FlipLoop(ON_Brep* b, ON_BrepLoop* l)
    {
        NativeArray.Reverse(&l->m_ti, 4);
        for (int k = 0; k < l->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = Tr(b, Get(&l->m_ti, k));
            int v = t->m_vi[0]; t->m_vi[0] = t->m_vi[1]; t->m_vi[1] = v;
            t->m_bRev3d = !t->m_bRev3d;
            *((byte*)t + 20) ^= 1;
        }
    }
}

/// <summary>The component arrays (ON_ClassArray): elements are copied with their own arrays and released when removed.</summary>
internal static unsafe partial class BrepOps
{
    public static void* NewArray(void* h) { for (int k = 0; k < 4; k++) ((int*)h)[k] = 0; return h; }
    public static void Remove(void* h, int a, int i) { if (i >= 0 && i < NativeArray.Count(h)) { FreeEl(a, NativeArray.At(h, Es(a), i)); NativeArray.Remove(h, Es(a), i); } }
    public static void Empty(void* h, int a) { for (int i = 0; i < NativeArray.Count(h); i++) FreeEl(a, NativeArray.At(h, Es(a), i)); NativeArray.Empty(h); }
    public static void SetCapacity(void* h, int a, int cap) { for (int i = Math.Max(cap, 0); i < NativeArray.Count(h); i++) FreeEl(a, NativeArray.At(h, Es(a), i)); NativeArray.SetCapacity(h, Es(a), cap); }
    public static void Append(void* h, int a, void* x) { byte* t = stackalloc byte[Es(a)]; NativeHeap.Copy(t, x, Es(a)); CopiedEl(t, a); NativeArray.Append(h, Es(a), t); }
    public static void Insert(void* h, int a, int i, void* x) { if (i < 0 || i > NativeArray.Count(h)) return; byte* t = stackalloc byte[Es(a)]; NativeHeap.Copy(t, x, Es(a)); CopiedEl(t, a); NativeArray.Insert(h, Es(a), i, t); }
    public static void Assign(void* d, void* s, int a) { if (d == s) return; Empty(d, a); NativeArray.Copy(d, s, Es(a)); for (int i = 0; i < NativeArray.Count(d); i++) CopiedEl(NativeArray.At(d, Es(a), i), a); }
    public static uint SizeOf(void* h, int a) { uint n = 16 + (uint)(NativeArray.Capacity(h) * Es(a)); for (int i = 0; Ia(a) >= 0 && i < NativeArray.Count(h); i++) n += (uint)NativeArray.SizeOfArray(NativeArray.At(h, Es(a), i) + Ia(a), a == T ? 32 : 4); return n; }
}

/// <summary>Deleting marks a component with index -1 and drops the references to it; Compact removes marked components and renumbers.</summary>
internal static unsafe partial class BrepOps
{
    static void Drop(IntArrayNative* a, int x) { for (int k = a->m_count - 1; k >= 0; k--) if (a->m_a[k] == x) NativeArray.Remove(a, 4, k); }

    public static void DeleteVertex(ON_Brep* b, ON_BrepVertex* v)
    {
        if (v == null || v->m_vertex_index < 0) return;
        int vi = v->m_vertex_index;
        while (v->m_ei.m_count > 0) { int n = v->m_ei.m_count; DeleteEdge(b, Ed(b, v->m_ei.m_a[0]), false); if (v->m_ei.m_count == n) NativeArray.Remove(&v->m_ei, 4, 0); }
        for (int i = 0; i < N(b, T); i++) if (Tr(b, i)->m_ei < 0 && (Tr(b, i)->m_vi[0] == vi || Tr(b, i)->m_vi[1] == vi)) DeleteTrim(b, Tr(b, i), false);
        v->m_vertex_index = -1;
    }

    public static void DeleteEdge(ON_Brep* b, ON_BrepEdge* e, bool vertices)
    {
        if (e == null || e->m_edge_index < 0) return;
        int ei = e->m_edge_index;
        while (e->m_ti.m_count > 0) { int n = e->m_ti.m_count; DeleteTrim(b, Tr(b, e->m_ti.m_a[0]), false); if (e->m_ti.m_count == n) NativeArray.Remove(&e->m_ti, 4, 0); }
        for (int k = 0; k < 2; k++)
        {
            ON_BrepVertex* v = Vx(b, e->m_vi[k]);
            if (v == null) continue;
            Drop(&v->m_ei, ei);
            if (vertices && v->m_ei.m_count == 0) DeleteVertex(b, v);
        }
        e->m_edge_index = e->m_c3i = e->m_vi[0] = e->m_vi[1] = -1;
        *(int*)((byte*)e + 16) = 0;
    }

    public static void DeleteTrim(ON_Brep* b, ON_BrepTrim* t, bool edges)
    {
        if (t == null || t->m_trim_index < 0) return;
        int ti = t->m_trim_index;
        ON_BrepEdge* e = Ed(b, t->m_ei);
        if (e != null) { Drop(&e->m_ti, ti); SetTypes(b, e); if (edges && e->m_ti.m_count == 0) DeleteEdge(b, e, true); }
        ON_BrepLoop* l = Lp(b, t->m_li);
        if (l != null) Drop(&l->m_ti, ti);
        t->m_trim_index = t->m_ei = t->m_li = t->m_c2i = t->m_vi[0] = t->m_vi[1] = -1;
        t->m_type = 0;
        *(int*)((byte*)t + 16) = 0;
    }

    public static void DeleteLoop(ON_Brep* b, ON_BrepLoop* l, bool edges)
    {
        if (l == null || l->m_loop_index < 0) return;
        while (l->m_ti.m_count > 0) DeleteTrim(b, Tr(b, l->m_ti.m_a[0]), edges);
        ON_BrepFace* f = Fc(b, l->m_fi);
        if (f != null) Drop(&f->m_li, l->m_loop_index);
        l->m_loop_index = l->m_fi = -1;
    }

    public static void DeleteFace(ON_Brep* b, ON_BrepFace* f, bool edges)
    {
        if (f == null || f->m_face_index < 0) return;
        while (f->m_li.m_count > 0) DeleteLoop(b, Lp(b, f->m_li.m_a[0]), edges);
        f->m_face_index = f->m_si = -1;
        *(int*)((byte*)f + 16) = 0;
        Empty((double*)((byte*)b + 160));
    }

    /// <summary>Deletes curve/surface i of array a and unhooks the components that use it.</summary>
    public static void DeleteGeo(ON_Brep* b, int a, int i)
    {
        byte* p = At(b, a, i);
        if (p == null) return;
        ONClass.Delete(Handles.Ptr(*(int*)p));
        *(int*)p = 0;
        int ea = a == C2 ? T : a == C3 ? E : F, off = a == S ? 44 : 68;
        for (int k = 0; k < N(b, ea); k++) { byte* c = At(b, ea, k); if (*(int*)(c + off) == i) { *(int*)(c + off) = -1; *(int*)(c + 16) = 0; } }
    }

    static int Re(int x, int[] m) => m == null ? x : x >= 0 && x < m.Length ? m[x] : -1;
    static void Re(IntArrayNative* a, int[] m)
    {
        if (m == null) return;
        int k = 0;
        for (int i = 0; i < a->m_count; i++) { int y = Re(a->m_a[i], m); if (y >= 0) a->m_a[k++] = y; }
        a->m_count = k;
    }

    /// <summary>Removes the components marked deleted (and, for geometry, the unused and null entries) of the arrays in the mask; renumbers references.</summary>
    public static bool Cull(ON_Brep* b, params int[] arrays)
    {
        var maps = new System.Collections.Generic.Dictionary<int, int[]>();
        foreach (int a in arrays)
        {
            int n = N(b, a), k = 0, es = Es(a);
            var m = new int[n];
            bool[] used = null;
            if (a <= S)
            {
                used = new bool[n];
                int ea = a == C2 ? T : a == C3 ? E : F, off = a == S ? 44 : 68;
                for (int j = 0; j < N(b, ea); j++) { byte* c = At(b, ea, j); int x = *(int*)(c + off); if (*(int*)(c + Io(ea)) >= 0 && x >= 0 && x < n) used[x] = true; }
            }
            for (int i = 0; i < n; i++)
            {
                byte* p = At(b, a, i);
                bool keep = used == null ? *(int*)(p + Io(a)) >= 0 : used[i] && *(int*)p != 0;
                if (!keep) { m[i] = -1; if (used == null) FreeEl(a, p); else ONClass.Delete(Handles.Ptr(*(int*)p)); continue; }
                m[i] = k;
                if (k != i) NativeHeap.Copy(At(b, a, k), p, es);
                if (used == null) *(int*)(At(b, a, k) + Io(a)) = k;
                k++;
            }
            ((int*)((byte*)b + a))[2] = k;
            maps[a] = m;
        }
        int[] M(int a) => maps.TryGetValue(a, out int[] m) ? m : null;
        for (int i = 0; i < N(b, V); i++) Re(&Vx(b, i)->m_ei, M(E));
        for (int i = 0; i < N(b, E); i++) { var e = Ed(b, i); e->m_c3i = Re(e->m_c3i, M(C3)); e->m_vi[0] = Re(e->m_vi[0], M(V)); e->m_vi[1] = Re(e->m_vi[1], M(V)); Re(&e->m_ti, M(T)); }
        for (int i = 0; i < N(b, T); i++) { var t = Tr(b, i); t->m_c2i = Re(t->m_c2i, M(C2)); t->m_ei = Re(t->m_ei, M(E)); t->m_li = Re(t->m_li, M(L)); t->m_vi[0] = Re(t->m_vi[0], M(V)); t->m_vi[1] = Re(t->m_vi[1], M(V)); }
        for (int i = 0; i < N(b, L); i++) { var l = Lp(b, i); Re(&l->m_ti, M(T)); l->m_fi = Re(l->m_fi, M(F)); }
        for (int i = 0; i < N(b, F); i++) { var f = Fc(b, i); Re(&f->m_li, M(L)); f->m_si = Re(f->m_si, M(S)); }
        return true;
    }
}

/// <summary>Trim ends, iso and type flags, loop types and tolerances (evaluated through the curves and surfaces).</summary>
internal static unsafe partial class BrepOps
{
    /// <summary>2d point at the start (end = 0) or end of a trim: its curve's point at the proxy domain's end, reversal applied.</summary>
    public static bool TrimEnd(ON_Brep* b, ON_BrepTrim* t, int end, double* p)
    {
        var c = (ON_Curve*)Geo(b, C2, t == null ? -1 : t->m_c2i);
        if (c == null) return false;
        bool rev = *((byte*)t + 20) != 0;
        OnNative.ON_Curve_PointAt(c, ((double*)((byte*)t + 24))[(end == 1) != rev ? 1 : 0], (ON_3dPoint*)p);
        return true;
    }
    public static bool TrimEnd3d(ON_Brep* b, ON_BrepTrim* t, int end, ON_3dPoint* p)
    {
        ON_BrepFace* f = t == null ? null : Fc(b, Lp(b, t->m_li) == null ? -1 : Lp(b, t->m_li)->m_fi);
        double* q = stackalloc double[3];
        if (f == null || f->SurfaceOf() == null || !TrimEnd(b, t, end, q)) return false;
        OnNative.ON_Surface_PointAt(f->SurfaceOf(), q[0], q[1], p);
        return true;
    }

    /// <summary>The loop's 2d polygon: m points a trim (u, v pairs).</summary>
    public static List<double> Poly(ON_Brep* b, ON_BrepLoop* l, int m)
    {
        var pts = new List<double>();
        double* q = stackalloc double[3];
        for (int k = 0; k < l->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = l->Trim(k);
            var c = (ON_Curve*)Geo(b, C2, t->m_c2i);
            if (c == null) continue;
            double* d = (double*)((byte*)t + 24);
            bool rev = *((byte*)t + 20) != 0;
            for (int j = 0; j < m; j++) { OnNative.ON_Curve_PointAt(c, d[0] + (d[1] - d[0]) * (rev ? m - j : j) / m, (ON_3dPoint*)q); pts.Add(q[0]); pts.Add(q[1]); }
        }
        return pts;
    }
    /// <summary>Twice the signed area of the polygon through the loop's trim ends and midpoints (positive: counterclockwise).</summary>
    public static double Area(ON_Brep* b, ON_BrepLoop* l)
    {
        var pts = Poly(b, l, 4);
        double a = 0;
        for (int i = 0, n = pts.Count / 2; i < n; i++) a += pts[2 * i] * pts[(2 * i + 3) % (2 * n)] - pts[(2 * i + 2) % (2 * n)] * pts[2 * i + 1];
        return a;
    }
    public static ON_BrepLoop.TYPE LoopType(ON_Brep* b, ON_BrepLoop* l)
    {
        bool any = false;
        for (int k = 0; k < l->m_ti.m_count; k++) { int type = l->Trim(k)->m_type; if (type == 5) return ON_BrepLoop.TYPE.crvonsrf; if (type == 6) return ON_BrepLoop.TYPE.ptonsrf; any = true; }
        double a = any ? Area(b, l) : 0;
        return a > 0 ? ON_BrepLoop.TYPE.outer : a < 0 ? ON_BrepLoop.TYPE.inner : ON_BrepLoop.TYPE.unknown;
    }

    /// <summary>Iso flag of a trim from its 2d ends and midpoint against its face's domain.</summary>
    public static bool SetIso(ON_Brep* b, ON_BrepTrim* t)
    {
        ON_BrepFace* f = t == null ? null : Fc(b, Lp(b, t->m_li) == null ? -1 : Lp(b, t->m_li)->m_fi);
        var c = (ON_Curve*)Geo(b, C2, t == null ? -1 : t->m_c2i);
        if (f == null || c == null) return false;
        double* p = stackalloc double[9], d = (double*)((byte*)t + 24), dom = (double*)((byte*)f + 120);
        for (int j = 0; j < 3; j++) OnNative.ON_Curve_PointAt(c, d[0] + (d[1] - d[0]) * j / 2, (ON_3dPoint*)(p + 3 * j));
        int iso = 0;
        for (int x = 0; x < 2 && iso == 0; x++)
        {
            double tol = 1e-9 * (Math.Abs(dom[2 * x]) + Math.Abs(dom[2 * x + 1]) + 1);
            if (Math.Abs(p[x] - p[3 + x]) > tol || Math.Abs(p[x] - p[6 + x]) > tol) continue;
            iso = Math.Abs(p[x] - dom[2 * x]) <= tol ? (x == 0 ? 3 : 4) : Math.Abs(p[x] - dom[2 * x + 1]) <= tol ? (x == 0 ? 5 : 6) : x + 1;
        }
        t->m_iso = iso;
        return true;
    }

    public static MIROZO.OpenNURBS.IOnBrepTrim.TYPE TrimType(ON_Brep* b, ON_BrepTrim* t, bool lazy)
    {
        if (t == null) return 0;
        if (lazy && t->m_type != 0) return (MIROZO.OpenNURBS.IOnBrepTrim.TYPE)t->m_type;
        ON_BrepEdge* e = Ed(b, t->m_ei);
        if (e == null) return (MIROZO.OpenNURBS.IOnBrepTrim.TYPE)(t->m_vi[0] >= 0 && t->m_vi[0] == t->m_vi[1] && t->m_iso >= 3 ? 4 : t->m_type);
        int n = e->m_ti.m_count, seam = 0;
        for (int j = 0; j < n; j++) if (Get(&e->m_ti, j) != t->m_trim_index && Tr(b, Get(&e->m_ti, j))->m_li == t->m_li) seam = 1;
        return (MIROZO.OpenNURBS.IOnBrepTrim.TYPE)(n == 1 ? 1 : seam == 1 ? 3 : 2);
    }
    public static bool SetTypeFlags(ON_Brep* b, ON_BrepLoop* l, bool lazy)
    {
        for (int k = 0; k < l->m_ti.m_count; k++) l->Trim(k)->m_type = (int)TrimType(b, l->Trim(k), lazy);
        if (!lazy || l->m_type == 0) l->m_type = LoopType(b, l);
        return l->m_type != 0;
    }

    static double Dist(double* p, double* q) => (VG.R(p) - VG.R(q)).L;
    /// <summary>Vertex tolerance: the largest distance from the vertex to the ends of its edges.</summary>
    public static bool SetVertexTolerance(ON_Brep* b, ON_BrepVertex* v, bool lazy)
    {
        if (lazy && v->m_tolerance != Unset) return true;
        double tol = 0;
        double* p = stackalloc double[3];
        for (int k = 0; k < v->m_ei.m_count; k++)
        {
            ON_BrepEdge* e = Ed(b, Get(&v->m_ei, k));
            var c = (ON_Curve*)Geo(b, C3, e->m_c3i);
            if (c == null) return false;
            for (int j = 0; j < 2; j++) if (e->m_vi[j] == v->m_vertex_index) { OnNative.ON_Curve_PointAt(c, ((double*)((byte*)e + 40))[j], (ON_3dPoint*)p); tol = Math.Max(tol, Dist(p, (double*)&v->point)); }
        }
        v->m_tolerance = tol;
        return true;
    }
    /// <summary>Edge tolerance: the largest distance between the edge and the surface images of its trims, sampled.</summary>
    public static bool SetEdgeTolerance(ON_Brep* b, ON_BrepEdge* e, bool lazy)
    {
        if (lazy && e->m_tolerance != Unset) return true;
        var c = (ON_Curve*)Geo(b, C3, e->m_c3i);
        if (c == null) return false;
        double tol = 0;
        double* p = stackalloc double[3], q = stackalloc double[3], r = stackalloc double[3], d = (double*)((byte*)e + 40);
        for (int k = 0; k < e->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = Tr(b, Get(&e->m_ti, k));
            var tc = (ON_Curve*)Geo(b, C2, t->m_c2i);
            ON_Surface* s = t->m_li < 0 ? null : Lp(b, t->m_li)->SurfaceOf();
            if (tc == null || s == null) continue;
            double* td = (double*)((byte*)t + 24);
            for (int j = 0; j <= 4; j++)
            {
                double f = t->m_bRev3d ? 1 - j / 4.0 : j / 4.0;
                OnNative.ON_Curve_PointAt(c, d[0] + (d[1] - d[0]) * f, (ON_3dPoint*)p);
                OnNative.ON_Curve_PointAt(tc, td[0] + (td[1] - td[0]) * j / 4.0, (ON_3dPoint*)q);
                OnNative.ON_Surface_PointAt(s, q[0], q[1], (ON_3dPoint*)r);
                tol = Math.Max(tol, Dist(p, r));
            }
        }
        e->m_tolerance = tol;
        return true;
    }
    /// <summary>Trim tolerances: the 2d gaps (u, v) to the next trim of its loop.</summary>
    public static bool SetTrimTolerance(ON_Brep* b, ON_BrepTrim* t, bool lazy)
    {
        if (lazy && t->m_tolerance[0] >= 0 && t->m_tolerance[1] >= 0 && t->m_tolerance[0] != Unset) return true;
        double* p = stackalloc double[3], q = stackalloc double[3];
        ON_BrepTrim* n = Tr(b, NextTrim(b, t->m_trim_index, 1));
        if (n == null || !TrimEnd(b, t, 1, p) || !TrimEnd(b, n, 0, q)) return false;
        t->m_tolerance[0] = Math.Abs(p[0] - q[0]); t->m_tolerance[1] = Math.Abs(p[1] - q[1]);
        return true;
    }
}

/// <summary>Loop curves, sub-breps, appending and comparing.</summary>
internal static unsafe partial class BrepOps
{
    /// <summary>Copies of the curves along a loop in trim order: 3d edge curves (reversed where the trim runs against its edge) or 2d trim curves.</summary>
    public static ON_Curve*[] LoopCurves(ON_Brep* b, ON_BrepLoop* l, bool in3d, bool revIfFaceRev)
    {
        var list = new System.Collections.Generic.List<IntPtr>();
        for (int k = 0; l != null && k < l->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = l->Trim(k);
            void* src = in3d ? (Ed(b, t->m_ei) == null ? null : Geo(b, C3, Ed(b, t->m_ei)->m_c3i)) : Geo(b, C2, t->m_c2i);
            if (src == null) continue;
            void* c = ONClass.Duplicate(src);
            if (in3d ? t->m_bRev3d : *((byte*)t + 20) != 0) ONClass.Test(c, "Reverse");
            list.Add((IntPtr)c);
        }
        if (in3d && revIfFaceRev && l != null && l->Face() != null && l->Face()->m_bRev) { list.Reverse(); foreach (IntPtr c in list) ONClass.Test((void*)c, "Reverse"); }
        var a = new ON_Curve*[list.Count];
        for (int i = 0; i < a.Length; i++) a[i] = (ON_Curve*)list[i];
        return a;
    }
    /// <summary>One curve: the single segment, or a polycurve of the segments.</summary>
    public static ON_Curve* Join(ON_Curve*[] a)
    {
        if (a.Length < 2) return a.Length == 1 ? a[0] : null;
        var pc = (ON_PolyCurve*)ONClass.Init(NativeHeap.New(sizeof(ON_PolyCurve)), "ON_PolyCurve");
        foreach (ON_Curve* c in a) OnNative.ON_PolyCurve_Append(pc, c);
        return (ON_Curve*)pc;
    }

    /// <summary>A copy holding only the listed faces and what they use.</summary>
    public static ON_Brep* SubBrep(ON_Brep* b, int[] fi, ON_Brep* into)
    {
        var keep = new bool[N(b, F)];
        foreach (int i in fi) { if (Fc(b, i) == null || Fc(b, i)->m_face_index < 0) return null; keep[i] = true; }
        var d = (ON_Brep*)ONClass.Duplicate(b);
        for (int i = 0; i < keep.Length; i++) if (!keep[i]) DeleteFace(d, Fc(d, i), true);
        OnNative.ON_Brep_Compact(d);
        if (into == null) return d;
        Assign(into, d);
        ONClass.Delete(d);
        return into;
    }
    public static ON_Brep* DropMeshes(ON_Brep* b, bool keep) { if (b != null && !keep) for (int i = 0; i < N(b, F); i++) Fc(b, i)->DestroyMesh(MIROZO.OpenNURBS.OnEnumerations.mesh_type.any_mesh, true); return b; }

    /// <summary>Faces joined through shared edges, each set sorted.</summary>
    public static System.Collections.Generic.List<int[]> Components(ON_Brep* b)
    {
        int n = N(b, F);
        var label = new int[n];
        var res = new System.Collections.Generic.List<int[]>();
        for (int s = 0; s < n; s++)
        {
            if (label[s] != 0 || Fc(b, s)->m_face_index < 0) continue;
            var set = new System.Collections.Generic.List<int>();
            var stack = new System.Collections.Generic.Stack<int>();
            stack.Push(s); label[s] = res.Count + 1;
            while (stack.Count > 0)
            {
                int f = stack.Pop(); set.Add(f);
                for (int k = 0; k < Fc(b, f)->m_li.m_count; k++)
                {
                    ON_BrepLoop* l = Fc(b, f)->Loop(k);
                    for (int j = 0; j < l->m_ti.m_count; j++)
                    {
                        ON_BrepEdge* e = Ed(b, l->Trim(j)->m_ei);
                        for (int m = 0; e != null && m < e->m_ti.m_count; m++)
                        {
                            int g = Lp(b, Tr(b, Get(&e->m_ti, m))->m_li)->m_fi;
                            if (g >= 0 && label[g] == 0) { label[g] = res.Count + 1; stack.Push(g); }
                        }
                    }
                }
            }
            set.Sort();
            res.Add(set.ToArray());
        }
        return res;
    }

    /// <summary>Appends a copy of s to b: its geometry and components, indices shifted.</summary>
    public static void Append(ON_Brep* b, ON_Brep* s)
    {
        var d = (ON_Brep*)ONClass.Duplicate(s);
        int nc2 = N(b, C2), nc3 = N(b, C3), ns = N(b, S), nv = N(b, V), ne = N(b, E), nt = N(b, T), nl = N(b, L), nf = N(b, F);
        int Sh(int x, int o) => x < 0 ? x : x + o;
        void ShA(IntArrayNative* a, int o) { for (int k = 0; k < a->m_count; k++) a->m_a[k] = Sh(a->m_a[k], o); }
        for (int i = 0; i < N(d, V); i++) { var v = Vx(d, i); v->m_vertex_index = Sh(v->m_vertex_index, nv); ShA(&v->m_ei, ne); }
        for (int i = 0; i < N(d, E); i++) { var e = Ed(d, i); e->m_edge_index = Sh(e->m_edge_index, ne); e->m_c3i = Sh(e->m_c3i, nc3); e->m_vi[0] = Sh(e->m_vi[0], nv); e->m_vi[1] = Sh(e->m_vi[1], nv); ShA(&e->m_ti, nt); }
        for (int i = 0; i < N(d, T); i++) { var t = Tr(d, i); t->m_trim_index = Sh(t->m_trim_index, nt); t->m_c2i = Sh(t->m_c2i, nc2); t->m_ei = Sh(t->m_ei, ne); t->m_li = Sh(t->m_li, nl); t->m_vi[0] = Sh(t->m_vi[0], nv); t->m_vi[1] = Sh(t->m_vi[1], nv); }
        for (int i = 0; i < N(d, L); i++) { var l = Lp(d, i); l->m_loop_index = Sh(l->m_loop_index, nl); l->m_fi = Sh(l->m_fi, nf); ShA(&l->m_ti, nt); }
        for (int i = 0; i < N(d, F); i++) { var f = Fc(d, i); f->m_face_index = Sh(f->m_face_index, nf); f->m_si = Sh(f->m_si, ns); ShA(&f->m_li, nl); }
        foreach (int a in new[] { C2, C3, S, V, E, T, L, F })
        {
            int es = Es(a);
            NativeArray.Append((byte*)b + a, es, N(d, a), NativeArray.Items((byte*)d + a));
            for (int i = N(b, a) - N(d, a); a > S && Bo(a) > 0 && i < N(b, a); i++) *(int*)(At(b, a, i) + Bo(a)) = Handles.Of(b);
            NativeArray.Destroy((byte*)d + a);
        }
        NativeHeap.Delete(d);
        Empty((double*)((byte*)b + 160));
    }

    /// <summary>Same topology, and vertices within tol.</summary>
    public static bool IsDuplicate(ON_Brep* b, ON_Brep* o, double tol)
    {
        if (o == null) return false;
        foreach (int a in new[] { V, E, T, L, F }) if (N(b, a) != N(o, a)) return false;
        for (int i = 0; i < N(b, V); i++) if (Dist((double*)&Vx(b, i)->point, (double*)&Vx(o, i)->point) > tol) return false;
        for (int i = 0; i < N(b, E); i++) if (Ed(b, i)->m_vi[0] != Ed(o, i)->m_vi[0] || Ed(b, i)->m_vi[1] != Ed(o, i)->m_vi[1]) return false;
        for (int i = 0; i < N(b, T); i++) if (Tr(b, i)->m_ei != Tr(o, i)->m_ei || Tr(b, i)->m_li != Tr(o, i)->m_li || Tr(b, i)->m_bRev3d != Tr(o, i)->m_bRev3d) return false;
        for (int i = 0; i < N(b, F); i++) if (Fc(b, i)->m_bRev != Fc(o, i)->m_bRev || Fc(b, i)->m_li.m_count != Fc(o, i)->m_li.m_count) return false;
        return true;
    }

    /// <summary>The edge after (step 1) or before (-1) edge ei in the edge list of the vertex at its end endi; *nend = that edge's end at the vertex.</summary>
    public static int NextEdge(ON_Brep* b, int ei, int endi, int step, int* nend)
    {
        ON_BrepEdge* e = Ed(b, ei);
        ON_BrepVertex* v = e == null || endi < 0 || endi > 1 ? null : Vx(b, e->m_vi[endi]);
        if (v == null) return -1;
        int n = v->m_ei.m_count, k = -1;
        for (int j = 0; j < n; j++) if (v->m_ei.m_a[j] == ei) { k = j; if (endi == 0 || e->m_vi[0] != e->m_vi[1]) break; }
        if (k < 0) return -1;
        int r = v->m_ei.m_a[(k + step + n) % n];
        if (nend != null) *nend = Ed(b, r)->m_vi[0] == v->m_vertex_index ? 0 : 1;
        return r;
    }
}

/// <summary>
/// Region topology (36: m_FS +0, m_R +16, +32 brep handle): two face sides per face (m_FS[2fi] with m_srf_dir 1, m_FS[2fi+1] with -1),
/// region 0 the infinite outside, then one finite region inside each closed component. Face side +28 and region +96 hold the topology's handle.
/// </summary>
internal static unsafe partial class BrepOps
{
    public static ON_BrepRegionTopology* Topology(ON_Brep* b)
    {
        var r = Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)b + 152));
        if (r == null) { r = (ON_BrepRegionTopology*)NativeHeap.New(sizeof(ON_BrepRegionTopology)); CreateTopology(r, b); *(int*)((byte*)b + 152) = Handles.Of(r); }
        return r;
    }
    public static void FreeTopology(ON_BrepRegionTopology* r) { if (r == null) return; Empty(&r->m_FS, FSA); NativeArray.Destroy(&r->m_FS); Empty(&r->m_R, RA); NativeArray.Destroy(&r->m_R); }

    static ON_BrepRegion* NewRegion(ON_BrepRegionTopology* r, int type)
    {
        int n = r->m_R.m_count;
        var g = (ON_BrepRegion*)NativeArray.AppendNew(&r->m_R, 104);
        ONClass.Init(g, "ON_BrepRegion");
        g->m_region_index = n; g->m_type = type; *(int*)((byte*)g + 96) = Handles.Of(r);
        Empty((double*)&g->m_bbox);
        return g;
    }

    public static bool CreateTopology(ON_BrepRegionTopology* r, ON_Brep* b)
    {
        FreeTopology(r);
        *(int*)((byte*)r + 32) = Handles.Of(b);
        int nf = N(b, F);
        for (int i = 0; i < 2 * nf; i++)
        {
            var s = (ON_BrepFaceSide*)NativeArray.AppendNew(&r->m_FS, 48);
            ONClass.Init(s, "ON_BrepFaceSide");
            s->m_faceside_index = i; s->m_fi = i / 2; s->m_srf_dir = i % 2 == 0 ? 1 : -1; s->m_ri = 0;
            *(int*)((byte*)s + 28) = Handles.Of(r);
        }
        NewRegion(r, 0);
        foreach (int[] c in Components(b))
        {
            ON_Brep* sub = c.Length == nf ? b : SubBrep(b, c, null);
            int o = SolidOrientation(sub);
            if (sub != b) ONClass.Delete(sub);
            if (o == 0) continue;
            ON_BrepRegion* g = NewRegion(r, 1);
            foreach (int fi in c)
            {
                bool outward = (o > 0) != Fc(b, fi)->m_bRev;
                ((ON_BrepFaceSide*)NativeArray.At(&r->m_FS, 48, 2 * fi + (outward ? 1 : 0)))->m_ri = g->m_region_index;
                Grow((double*)&g->m_bbox, (double*)((byte*)Fc(b, fi) + 72));
            }
        }
        for (int i = 0; i < 2 * nf; i++) { var s = (ON_BrepFaceSide*)NativeArray.At(&r->m_FS, 48, i); Add(&((ON_BrepRegion*)NativeArray.At(&r->m_R, 104, s->m_ri))->m_fsi, i); }
        return true;
    }

    public static bool IsValidTopology(ON_BrepRegionTopology* r, void* log)
    {
        ON_Brep* b = Handles.Ptr<ON_Brep>(*(int*)((byte*)r + 32));
        if (b == null || r->m_FS.m_count != 2 * N(b, F)) { TextLog.Print(log, "ON_BrepRegionTopology: m_FS.Count() is not twice the brep's face count.\n"); return false; }
        for (int i = 0; i < r->m_FS.m_count; i++)
        {
            var s = (ON_BrepFaceSide*)NativeArray.At(&r->m_FS, 48, i);
            if (s->m_faceside_index != i || s->m_fi != i / 2 || s->m_ri < 0 || s->m_ri >= r->m_R.m_count || !Has(&((ON_BrepRegion*)NativeArray.At(&r->m_R, 104, s->m_ri))->m_fsi, i))
            { TextLog.Print(log, $"ON_BrepRegionTopology.m_FS[{i}] is not valid.\n"); return false; }
        }
        return true;
    }

    /// <summary>The region's faces as a brep, each turned so its normal points out of the region.</summary>
    public static ON_Brep* RegionBoundary(ON_BrepRegion* g, ON_Brep* into)
    {
        var r = Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)g + 96));
        ON_Brep* b = r == null ? null : Handles.Ptr<ON_Brep>(*(int*)((byte*)r + 32));
        if (b == null) return null;
        var flip = new System.Collections.Generic.SortedDictionary<int, bool>();
        for (int k = 0; k < g->m_fsi.m_count; k++) { var s = (ON_BrepFaceSide*)NativeArray.At(&r->m_FS, 48, g->m_fsi.m_a[k]); flip[s->m_fi] = s->m_srf_dir > 0; }
        ON_Brep* d = SubBrep(b, new System.Collections.Generic.List<int>(flip.Keys).ToArray(), into);
        int j = 0;
        if (d != null) foreach (bool f in flip.Values) { if (f) Fc(d, j)->m_bRev = !Fc(d, j)->m_bRev; j++; }
        return d;
    }
}

/// <summary>Editing the topology: vertices and edges merged, joined, collapsed; wires removed; curve-on-face and point-on-face loops.</summary>
internal static unsafe partial class BrepOps
{
    public static bool ChangeVertex(ON_Brep* b, int oldi, int newi, bool clearTol)
    {
        ON_BrepVertex* o = Vx(b, oldi), n = Vx(b, newi);
        if (o == null || n == null || o->m_vertex_index < 0 || n->m_vertex_index < 0) return false;
        if (oldi == newi) return true;
        for (int i = 0; i < N(b, E); i++) for (int k = 0; k < 2; k++) if (Ed(b, i)->m_vi[k] == oldi) { Ed(b, i)->m_vi[k] = newi; Add(&n->m_ei, i); if (clearTol) Ed(b, i)->m_tolerance = Unset; }
        for (int i = 0; i < N(b, T); i++) for (int k = 0; k < 2; k++) if (Tr(b, i)->m_vi[k] == oldi) Tr(b, i)->m_vi[k] = newi;
        NativeArray.Empty(&o->m_ei);
        o->m_vertex_index = -1;
        if (clearTol) n->m_tolerance = Unset;
        return true;
    }

    /// <summary>Moves the trims of edge e1 to e0 (same end vertices, either direction) and deletes e1.</summary>
    public static bool CombineEdges(ON_Brep* b, ON_BrepEdge* e0, ON_BrepEdge* e1)
    {
        if (e0 == null || e1 == null || e0 == e1 || e0->m_edge_index < 0 || e1->m_edge_index < 0) return false;
        bool same = e0->m_vi[0] == e1->m_vi[0] && e0->m_vi[1] == e1->m_vi[1], rev = e0->m_vi[0] == e1->m_vi[1] && e0->m_vi[1] == e1->m_vi[0];
        if (!same && !rev) return false;
        while (e1->m_ti.m_count > 0)
        {
            ON_BrepTrim* t = Tr(b, e1->m_ti.m_a[0]);
            NativeArray.Remove(&e1->m_ti, 4, 0);
            t->m_ei = e0->m_edge_index;
            if (!same) t->m_bRev3d = !t->m_bRev3d;
            Add(&e0->m_ti, t->m_trim_index);
        }
        SetTypes(b, e0);
        DeleteEdge(b, e1, false);
        return true;
    }

    /// <summary>JoinEdges: edge o's ends lie within tol of e's ends; o's vertices become e's, then o's trims move to e.</summary>
    public static bool JoinEdges(ON_Brep* b, ON_BrepEdge* e, ON_BrepEdge* o, double tol)
    {
        if (e == null || o == null || e == o) return false;
        double* p = (double*)&Vx(b, e->m_vi[0])->point, q = (double*)&Vx(b, e->m_vi[1])->point, r = (double*)&Vx(b, o->m_vi[0])->point, s = (double*)&Vx(b, o->m_vi[1])->point;
        bool same = Dist(p, r) <= tol && Dist(q, s) <= tol;
        if (!same && !(Dist(p, s) <= tol && Dist(q, r) <= tol)) return false;
        int o0 = o->m_vi[0], o1 = o->m_vi[1], ei = e->m_edge_index;
        ChangeVertex(b, o0, Ed(b, ei)->m_vi[same ? 0 : 1], false);
        ChangeVertex(b, o1, Ed(b, ei)->m_vi[same ? 1 : 0], false);
        return CombineEdges(b, Ed(b, ei), o);
    }

    /// <summary>ON_MergeBreps: a copy of a with a copy of b appended, boundary edges within tol joined.</summary>
    public static ON_Brep* Merge(ON_Brep* a, ON_Brep* o, double tol)
    {
        var m = (ON_Brep*)ONClass.Duplicate(a);
        Append(m, o);
        for (int i = 0; i < N(m, E); i++)
            for (int j = i + 1; j < N(m, E) && Ed(m, i)->m_edge_index >= 0; j++)
                if (Ed(m, j)->m_edge_index >= 0 && Ed(m, i)->m_ti.m_count == 1 && Ed(m, j)->m_ti.m_count == 1) JoinEdges(m, Ed(m, i), Ed(m, j), tol);
        OnNative.ON_Brep_Compact(m);
        return m;
    }

    public static int RemoveWireEdges(ON_Brep* b, bool vertices)
    {
        int n = 0;
        for (int i = 0; i < N(b, E); i++) if (Ed(b, i)->m_edge_index >= 0 && Ed(b, i)->m_ti.m_count == 0) { DeleteEdge(b, Ed(b, i), vertices); n++; }
        return n;
    }
    public static int RemoveWireVertices(ON_Brep* b)
    {
        var used = new bool[N(b, V)];
        for (int i = 0; i < N(b, T); i++) for (int k = 0; k < 2; k++) if (Tr(b, i)->m_vi[k] >= 0 && Tr(b, i)->m_trim_index >= 0) used[Tr(b, i)->m_vi[k]] = true;
        int n = 0;
        for (int i = 0; i < used.Length; i++) if (Vx(b, i)->m_vertex_index >= 0 && Vx(b, i)->m_ei.m_count == 0 && !used[i]) { Vx(b, i)->m_vertex_index = -1; n++; }
        return n;
    }

    /// <summary>NewCurveOnFace / NewPointOnFace: a crvonsrf or ptonsrf loop of the face holding one trim of that type.</summary>
    public static ON_BrepTrim* OnFace(ON_Brep* b, ON_BrepFace* f, ON_BrepEdge* e, bool rev, int c2i, ON_BrepVertex* v)
    {
        if (f == null) return null;
        int fi = f->m_face_index, vi = v == null ? -1 : v->m_vertex_index;
        ON_BrepLoop* l = NewLoop(b, v == null ? ON_BrepLoop.TYPE.crvonsrf : ON_BrepLoop.TYPE.ptonsrf, Fc(b, fi));
        ON_BrepTrim* t = NewTrim(b, e, rev, l, c2i);
        t->m_type = v == null ? 5 : 6;
        if (vi >= 0) t->m_vi[0] = t->m_vi[1] = vi;
        return t;
    }

    /// <summary>SetVertices: edges without vertices get them at their curve's ends (one when closed); trims take their edge's.</summary>
    public static void SetVertices(ON_Brep* b)
    {
        double* p = stackalloc double[3], q = stackalloc double[3];
        for (int i = 0; i < N(b, E); i++)
        {
            ON_BrepEdge* e = Ed(b, i);
            var c = (ON_Curve*)Geo(b, C3, e->m_c3i);
            if (e->m_edge_index < 0 || c == null || e->m_vi[0] >= 0 && e->m_vi[1] >= 0) continue;
            double* d = (double*)((byte*)e + 40);
            OnNative.ON_Curve_PointAt(c, d[0], (ON_3dPoint*)p); OnNative.ON_Curve_PointAt(c, d[1], (ON_3dPoint*)q);
            for (int k = 0; k < 2; k++)
            {
                if (e->m_vi[k] >= 0) continue;
                int v = k == 1 && Dist(p, q) == 0 ? e->m_vi[0] : NewVertex(b, *(ON_3dPoint*)(k == 0 ? p : q), Unset)->m_vertex_index;
                e = Ed(b, i); e->m_vi[k] = v; Add(&Vx(b, v)->m_ei, i);
            }
        }
        for (int i = 0; i < N(b, T); i++) { ON_BrepTrim* t = Tr(b, i); ON_BrepEdge* e = Ed(b, t->m_ei); if (e != null) { t->m_vi[0] = e->m_vi[t->m_bRev3d ? 1 : 0]; t->m_vi[1] = e->m_vi[t->m_bRev3d ? 0 : 1]; } }
    }

    /// <summary>Maps a parameter between an edge and one of its trims (linear between their domains; reversed with m_bRev3d).</summary>
    public static bool MapParameter(ON_Brep* b, int ti, double t, double* r, bool toTrim)
    {
        ON_BrepTrim* tr = Tr(b, ti);
        ON_BrepEdge* e = tr == null ? null : Ed(b, tr->m_ei);
        if (e == null) return false;
        double* de = (double*)((byte*)e + 40), dt = (double*)((byte*)tr + 40), s = toTrim ? de : dt, d = toTrim ? dt : de;
        double f = (t - s[0]) / (s[1] - s[0]);
        if (tr->m_bRev3d) f = 1 - f;
        *r = d[0] + f * (d[1] - d[0]);
        return true;
    }

    public static bool SortLoops(ON_Brep* b, ON_BrepFace* f)
    {
        var l = new System.Collections.Generic.List<int>();
        for (int k = 0; k < f->m_li.m_count; k++) l.Add(f->m_li.m_a[k]);
        int outer = l.FindIndex(i => Lp(b, i)->m_type == ON_BrepLoop.TYPE.outer);
        if (outer < 0 || l.FindLastIndex(i => Lp(b, i)->m_type == ON_BrepLoop.TYPE.outer) != outer) return false;
        int o = l[outer]; l.RemoveAt(outer); l.Insert(0, o);
        for (int k = 0; k < l.Count; k++) f->m_li.m_a[k] = l[k];
        return true;
    }
}

internal static unsafe partial class BrepOps
{
    public static bool Detach(ON_BrepTrim* t, bool start, bool end)
    {
        ON_Brep* b = Owner(t, TB);
        ON_BrepEdge* e = Ed(b, t->m_ei);
        if (e == null) return false;
        Drop(&e->m_ti, t->m_trim_index);
        SetTypes(b, e);
        t->m_ei = -1; t->m_type = 0;
        if (start) t->m_vi[0] = -1;
        if (end) t->m_vi[1] = -1;
        return true;
    }
    public static bool Attach(ON_BrepTrim* t, int ei, bool rev)
    {
        ON_Brep* b = Owner(t, TB);
        ON_BrepEdge* e = Ed(b, ei);
        if (e == null) return false;
        Detach(t, true, true);
        t->m_ei = ei; t->m_bRev3d = rev;
        t->m_vi[0] = e->m_vi[rev ? 1 : 0]; t->m_vi[1] = e->m_vi[rev ? 0 : 1];
        Add(&e->m_ti, t->m_trim_index);
        SetTypes(b, e);
        return true;
    }

    /// <summary>Two trims whose faces' normals agree within the angle at sampled points of the edge.</summary>
    public static bool IsSmooth(ON_Brep* b, ON_BrepEdge* e, double angle)
    {
        if (e->m_ti.m_count != 2) return false;
        double* d = (double*)((byte*)e + 40), uv = stackalloc double[3], n = stackalloc double[6];
        for (int j = 0; j <= 2; j++)
        {
            for (int k = 0; k < 2; k++)
            {
                ON_BrepTrim* t = Tr(b, Get(&e->m_ti, k));
                ON_BrepFace* f = Lp(b, t->m_li)->Face();
                double tt;
                var c = (ON_Curve*)Geo(b, C2, t->m_c2i);
                if (c == null || f->SurfaceOf() == null || !MapParameter(b, t->m_trim_index, d[0] + (d[1] - d[0]) * j / 2, &tt, true)) return false;
                OnNative.ON_Curve_PointAt(c, tt, (ON_3dPoint*)uv);
                OnNative.ON_Surface_NormalAt(f->SurfaceOf(), uv[0], uv[1], (ON_3dVector*)(n + 3 * k));
                if (f->m_bRev) for (int m = 0; m < 3; m++) n[3 * k + m] = -n[3 * k + m];
            }
            double dot = n[0] * n[3] + n[1] * n[4] + n[2] * n[5];
            if (Math.Acos(Math.Max(-1, Math.Min(1, dot))) > angle) return false;
        }
        return true;
    }
}

internal static unsafe partial class BrepOps
{
    /// <summary>A grid mesh of the face's surface over its domain (as many quads as the parameters ask), normals and texture coordinates, turned with m_bRev.</summary>
    public static ON_Mesh* FaceMesh(ON_Brep* b, ON_BrepFace* f, ON_MeshParameters* mp)
    {
        var s = f->SurfaceOf();
        if (s == null || f->m_face_index < 0) return null;
        int[] g = Shapes.GridCounts(s, mp);
        int nu = g[0], nv = g[1];
        double* d = (double*)((byte*)f + 120), p = stackalloc double[3];
        ON_Mesh* m = MeshOps.New((ON_Mesh*)NativeHeap.New(sizeof(ON_Mesh)), nu * nv, (nu + 1) * (nv + 1), true, true);
        for (int j = 0, k = 0; j <= nv; j++)
            for (int i = 0; i <= nu; i++, k++)
            {
                double u = d[0] + (d[1] - d[0]) * i / nu, v = d[2] + (d[3] - d[2]) * j / nv, sg = f->m_bRev ? -1 : 1;
                OnNative.ON_Surface_PointAt(s, u, v, (ON_3dPoint*)p); MeshOps.SetVertex(m, k, p[0], p[1], p[2]);
                OnNative.ON_Surface_NormalAt(s, u, v, (ON_3dVector*)p); MeshOps.SetVertexNormal(m, k, sg * p[0], sg * p[1], sg * p[2]);
                MeshOps.SetTextureCoord(m, k, (double)i / nu, (double)j / nv);
            }
        for (int j = 0, q = 0; j < nv; j++)
            for (int i = 0; i < nu; i++, q++)
            {
                int a = j * (nu + 1) + i, c = a + nu + 2;
                if (f->m_bRev) MeshOps.SetQuad(m, q, a, c - 1, c, a + 1); else MeshOps.SetQuad(m, q, a, a + 1, c, c - 1);
            }
        return m;
    }
}

/// <summary>User ints (m_*_user.i): vertex +40, edge and trim +56, loop and face +8. Standard and V2 forms of the geometry.</summary>
internal static unsafe partial class BrepOps
{
    static int Uo(int a) => a == V ? 40 : a == E || a == T ? 56 : 8;
    public static void ClearUser(ON_Brep* b, params int[] arrays) { foreach (int a in arrays) for (int i = 0; i < N(b, a); i++) *(int*)(At(b, a, i) + Uo(a)) = 0; }

    public static void Label(ON_Brep* b, int fi, int label)
    {
        foreach (int[] c in Components(b))
        {
            if (Array.IndexOf(c, fi) < 0) continue;
            foreach (int f in c)
            {
                *(int*)((byte*)Fc(b, f) + 8) = label;
                for (int k = 0; k < Fc(b, f)->m_li.m_count; k++)
                {
                    ON_BrepLoop* l = Fc(b, f)->Loop(k);
                    *(int*)((byte*)l + 8) = label;
                    for (int j = 0; j < l->m_ti.m_count; j++)
                    {
                        ON_BrepTrim* t = l->Trim(j);
                        *(int*)((byte*)t + 56) = label;
                        if (Ed(b, t->m_ei) != null) *(int*)((byte*)Ed(b, t->m_ei) + 56) = label;
                        for (int m = 0; m < 2; m++) if (Vx(b, t->m_vi[m]) != null) *(int*)((byte*)Vx(b, t->m_vi[m]) + 40) = label;
                    }
                }
            }
        }
    }
    public static int LabelAll(ON_Brep* b)
    {
        ClearUser(b, V, E, T, L, F);
        var c = Components(b);
        for (int i = 0; i < c.Count; i++) Label(b, c[i][0], i + 1);
        return c.Count;
    }

    /// <summary>Gives an edge (a = C3) or trim (a = C2) a curve of its own whose domain is the proxy domain, not reversed.</summary>
    public static bool Standardize(ON_Brep* b, void* el, int a)
    {
        void* c = Geo(b, a, *(int*)((byte*)el + 68));
        if (c == null) return false;
        double* d = (double*)((byte*)el + 40), r = (double*)((byte*)el + 24);
        bool rev = *((byte*)el + 20) != 0;
        if (!rev && d[0] == r[0] && d[1] == r[1] && UseCount(b, a == C3 ? E : T, 68, *(int*)((byte*)el + 68), 2) == 1) return true;
        var nc = OnNative.ON_TrimCurve((ON_Curve*)c, *(ON_Interval*)r);
        if (nc == null) return false;
        if (rev) ONClass.Test(nc, "Reverse");
        Crv.SetDomain(nc, d[0], d[1]);
        *((byte*)el + 20) = 0;
        return SetCurve(b, el, a, AddGeo(b, a, nc), null);
    }
    public static bool StandardizeFace(ON_Brep* b, int fi)
    {
        ON_BrepFace* f = Fc(b, fi);
        if (f == null || f->SurfaceOf() == null) return false;
        if (UseCount(b, F, 44, f->m_si, 2) > 1) f->ChangeSurface(AddGeo(b, S, ONClass.Duplicate(f->SurfaceOf())));
        return true;
    }

    static bool IsNurbs(void* g, bool surface) => g != null && ONClass.Cast(g, surface ? "ON_NurbsSurface" : "ON_NurbsCurve") != null;
    /// <summary>Version 2 files hold NURBS geometry only, each edge and trim using the whole, unreversed curve.</summary>
    public static bool ValidForV2(ON_Brep* b, void* el, int a)
    {
        void* c = Geo(b, a, *(int*)((byte*)el + 68));
        double* d = (double*)((byte*)el + 40), r = (double*)((byte*)el + 24), cd = stackalloc double[2];
        if (!IsNurbs(c, false) || *((byte*)el + 20) != 0) return false;
        Crv.Domain(c, cd);
        return d[0] == cd[0] && d[1] == cd[1] && r[0] == cd[0] && r[1] == cd[1];
    }
    public static bool ValidForV2(ON_Brep* b)
    {
        for (int i = 0; i < N(b, E); i++) if (Ed(b, i)->m_edge_index >= 0 && !ValidForV2(b, Ed(b, i), C3)) return false;
        for (int i = 0; i < N(b, T); i++) if (Tr(b, i)->m_trim_index >= 0 && !ValidForV2(b, Tr(b, i), C2)) return false;
        for (int i = 0; i < N(b, S); i++) if (!IsNurbs(Geo(b, S, i), true)) return false;
        return IsValidTopology(b, null);
    }
    /// <summary>Replaces the geometry by its NURBS form, each edge and trim on a curve of its own.</summary>
    public static bool MakeValidForV2(ON_Brep* b)
    {
        if (ValidForV2(b)) return true;
        foreach (int a in new[] { E, T })
            for (int i = 0; i < N(b, a); i++)
            {
                byte* el = At(b, a, i);
                int ca = a == E ? C3 : C2;
                if (*(int*)(el + Io(a)) < 0 || !Standardize(b, el, ca)) continue;
                void* c = Geo(b, ca, *(int*)(el + 68));
                if (IsNurbs(c, false)) continue;
                var n = OnNative.ON_Curve_NurbsCurve((ON_Curve*)c, null, 0, null);
                if (n != null) SetCurve(b, el, ca, AddGeo(b, ca, n), null);
            }
        for (int i = 0; i < N(b, S); i++)
        {
            void* s = Geo(b, S, i);
            if (s == null || IsNurbs(s, true)) continue;
            var n = OnNative.ON_Surface_NurbsSurface((ON_Surface*)s, null, 0, null, null);
            if (n == null) continue;
            ONClass.Delete(s);
            *(int*)At(b, S, i) = Handles.Of(n);
            for (int k = 0; k < N(b, F); k++) if (Fc(b, k)->m_si == i) *(int*)((byte*)Fc(b, k) + 16) = Handles.Of(n);
        }
        Cull(b, C3, C2);
        return ValidForV2(b);
    }
}

internal static unsafe partial class BrepOps
{
    /// <summary>
    /// All faces as one mesh of triangles: a face's trimmed region (even-odd over its loops' 2d polygons, n points a trim) cut into strips
    /// at every polygon vertex and row of an n x n grid, the strips into its columns, each piece a fan.
    /// </summary>
    public static ON_Mesh* Tessellate(ON_Brep* b, int[] faces = null, int n = 32)
    {
        ON_Mesh* all = MeshOps.New((ON_Mesh*)NativeHeap.New(sizeof(ON_Mesh)), 0, 0, false, false);
        double* p = stackalloc double[3];
        for (int i = 0; i < N(b, F); i++)
        {
            if (faces != null && Array.IndexOf(faces, i) < 0) continue;
            ON_BrepFace* f = Fc(b, i);
            ON_Surface* s = f->SurfaceOf();
            if (s == null || f->m_face_index < 0) continue;
            double* d = (double*)((byte*)f + 120);
            var loops = new List<List<double>>();
            for (int k = 0; k < f->m_li.m_count; k++) if (f->Loop(k)->m_type < ON_BrepLoop.TYPE.crvonsrf) loops.Add(Poly(b, f->Loop(k), n));
            if (loops.Count == 0) loops.Add(new List<double> { d[0], d[2], d[1], d[2], d[1], d[3], d[0], d[3] });
            var lv = loops.SelectMany(l => l.Where((_, k) => k % 2 == 1)).Concat(Enumerable.Range(0, n + 1).Select(j => d[2] + (d[3] - d[2]) * j / n)).Distinct().OrderBy(v => v).ToList();
            for (int j = 0; j + 1 < lv.Count; j++)
            {
                double va = lv[j], vb = lv[j + 1];
                var x = new List<double[]>();
                foreach (var l in loops)
                    for (int k = 0, c = l.Count; k < c; k += 2)
                    {
                        double pu = l[k], pv = l[k + 1], qu = l[(k + 2) % c], qv = l[(k + 3) % c];
                        if (Math.Min(pv, qv) <= va && Math.Max(pv, qv) >= vb) x.Add(new[] { pu + (qu - pu) * (va - pv) / (qv - pv), pu + (qu - pu) * (vb - pv) / (qv - pv) });
                    }
                x.Sort((e, h) => (e[0] + e[1]).CompareTo(h[0] + h[1]));
                for (int k = 0; k + 1 < x.Count; k += 2)
                    for (int c = 0; c < n; c++)
                    {
                        var q = Cut(Cut(new List<double> { x[k][0], va, x[k + 1][0], va, x[k + 1][1], vb, x[k][1], vb }, d[0] + (d[1] - d[0]) * c / n, -1), d[0] + (d[1] - d[0]) * (c + 1) / n, 1);
                        int nv = MeshOps.VCount(all);
                        for (int t = 0; t < q.Count; t += 2) { OnNative.ON_Surface_PointAt(s, q[t], q[t + 1], (ON_3dPoint*)p); MeshOps.SetVertex(all, nv + t / 2, p[0], p[1], p[2]); }
                        for (int t = 2; t < q.Count / 2; t++) MeshOps.SetTriangle(all, MeshOps.FCount(all), nv, nv + (f->m_bRev ? t : t - 1), nv + (f->m_bRev ? t - 1 : t));
                    }
            }
        }
        return all;
    }
    /// <summary>The polygon's part where sg * (u - c) is not positive.</summary>
    static List<double> Cut(List<double> P, double c, double sg)
    {
        var r = new List<double>();
        for (int i = 0, n = P.Count; i < n; i += 2)
        {
            double au = P[i], av = P[i + 1], bu = P[(i + 2) % n], bv = P[(i + 3) % n];
            if (sg * (au - c) <= 0) { r.Add(au); r.Add(av); }
            if (sg * (au - c) <= 0 != sg * (bu - c) <= 0) { r.Add(c); r.Add(av + (bv - av) * (c - au) / (bu - au)); }
        }
        return r;
    }
    /// <summary>
    /// Mass properties of the tessellation on grids of 8, 16, ... 128, extrapolated by Romberg's rule (the chord error falls with even powers
    /// of the grid step) until two successive estimates of the mass agree within rel_tol; their difference is each value's error.
    /// </summary>
    public static bool Mass(ON_Brep* b, int[] faces, ON_MassProperties* mp, ON_3dPoint* bp, bool volume, bool c, bool d, bool e, bool f, double rel_tol)
    {
        double* x = (double*)((byte*)mp + 16);
        double[][] prev = null;
        for (int n = 8, i = 0; n <= 128; n *= 2, i++)
        {
            ON_Mesh* m = Tessellate(b, faces, n);
            bool rc = MeshX.MassProperties(m, mp, bp, volume, c, d, e, f);
            ONClass.Delete(m);
            if (!rc) return false;
            var row = new double[i + 1][];
            for (int j = 0; j <= i; j++) { row[j] = new double[23]; for (int k = 0; k < 23; k++) row[j][k] = j == 0 ? x[2 * k] : row[j - 1][k] + (row[j - 1][k] - prev[j - 1][k]) / (Math.Pow(4, j) - 1); }
            if (i > 0) for (int k = 0; k < 23; k++) { x[2 * k] = row[i][k]; x[2 * k + 1] = Math.Abs(row[i][k] - prev[i - 1][k]); }
            if (i > 0 && x[1] <= rel_tol * Math.Abs(x[0])) break;
            prev = row;
        }
        return true;
    }

    /// <summary>Odd number of crossings of a ray from p with the tessellated faces (within tol of a face counts as inside unless strictly inside is asked).</summary>
    public static bool IsPointInside(ON_Brep* b, int[] faces, ON_3dPoint p, double tol, bool strict)
    {
        ON_Mesh* m = Tessellate(b, faces);
        double* dir = stackalloc double[] { 0.5772, 0.6117, 0.5413 };
        double* e1 = stackalloc double[3], e2 = stackalloc double[3], s = stackalloc double[3], h = stackalloc double[3], n = stackalloc double[3];
        int hits = 0;
        bool near = false;
        for (int i = 0; i < MeshOps.FCount(m); i++)
        {
            int* q = MeshOps.F(m, i);
            for (int t = 0; t < (q[2] == q[3] ? 1 : 2); t++)
            {
                float* A = MeshOps.V(m, q[0]), B = MeshOps.V(m, q[t + 1]), C = MeshOps.V(m, q[t + 2]);
                for (int k = 0; k < 3; k++) { e1[k] = B[k] - A[k]; e2[k] = C[k] - A[k]; s[k] = (&p.x)[k] - A[k]; }
                VG.R(n) = VG.R(e1) ^ VG.R(e2);
                double nl = Math.Sqrt(n[0] * n[0] + n[1] * n[1] + n[2] * n[2]);
                VG.R(h) = VG.R(dir) ^ VG.R(e2);
                double a = e1[0] * h[0] + e1[1] * h[1] + e1[2] * h[2];
                if (nl > 0 && Math.Abs(s[0] * n[0] + s[1] * n[1] + s[2] * n[2]) / nl <= tol && InTriangle(s, e1, e2)) near = true;
                if (Math.Abs(a) < 1e-14) continue;
                double u = (s[0] * h[0] + s[1] * h[1] + s[2] * h[2]) / a;
                VG.R(h) = VG.R(s) ^ VG.R(e1);
                double v = (dir[0] * h[0] + dir[1] * h[1] + dir[2] * h[2]) / a, w = (e2[0] * h[0] + e2[1] * h[1] + e2[2] * h[2]) / a;
                if (u >= 0 && v >= 0 && u + v <= 1 && w > 0) hits++;
            }
        }
        ONClass.Delete(m);
        return near ? !strict : hits % 2 == 1;
    }
    static bool InTriangle(double* s, double* e1, double* e2)
    {
        double d00 = e1[0] * e1[0] + e1[1] * e1[1] + e1[2] * e1[2], d01 = e1[0] * e2[0] + e1[1] * e2[1] + e1[2] * e2[2], d11 = e2[0] * e2[0] + e2[1] * e2[1] + e2[2] * e2[2];
        double d20 = s[0] * e1[0] + s[1] * e1[1] + s[2] * e1[2], d21 = s[0] * e2[0] + s[1] * e2[1] + s[2] * e2[2], den = d00 * d11 - d01 * d01;
        if (den == 0) return false;
        double v = (d11 * d20 - d01 * d21) / den, w = (d00 * d21 - d01 * d20) / den;
        return v >= 0 && w >= 0 && v + w <= 1;
    }
    public static int[] RegionFaces(ON_BrepRegion* g)
    {
        var r = Handles.Ptr<ON_BrepRegionTopology>(*(int*)((byte*)g + 96));
        var f = new int[g->m_fsi.m_count];
        for (int k = 0; k < f.Length; k++) f[k] = ((ON_BrepFaceSide*)NativeArray.At(&r->m_FS, 48, g->m_fsi.m_a[k]))->m_fi;
        return f;
    }
}

internal static unsafe partial class BrepOps
{
    /// <summary>Reads a component array (count, then each element with its own arrays); the pointer slots read back empty.</summary>
    public static bool ReadArray(void* h, void* ar, Type t, int a)
    {
        if (!Archive.ReadArray(ar, h, t)) return false;
        for (int i = 0; i < NativeArray.Count(h); i++)
        {
            byte* p = NativeArray.At(h, Es(a), i);
            if (a == E || a == T || a == F) *(int*)(p + 16) = 0;
            if (Bo(a) > 0) *(int*)(p + Bo(a)) = 0;
            if (a == F) for (int k = 0; k < 3; k++) ((int*)(p + 152))[k] = 0;
            if (a == FSA) *(int*)(p + 28) = 0;
            if (a == RA) *(int*)(p + 96) = 0;
        }
        return true;
    }
}

/// <summary>The 3dm boundary: a brep to and from Rhino3dm's Brep, topology as is, curves and surfaces through the model's converters.</summary>
internal static unsafe partial class BrepOps
{
    public static Rhino.Geometry.Brep ToRhino(ON_Brep* src, Func<IntPtr, Rhino.Geometry.GeometryBase> conv)
    {
        var b = (ON_Brep*)ONClass.Duplicate(src);
        OnNative.ON_Brep_Compact(b);
        var r = new Rhino.Geometry.Brep();
        try
        {
            for (int i = 0; i < N(b, C2); i++) if (!(conv((IntPtr)Geo(b, C2, i)) is Rhino.Geometry.Curve c) || r.AddTrimCurve(c) < 0) return null;
            for (int i = 0; i < N(b, C3); i++) if (!(conv((IntPtr)Geo(b, C3, i)) is Rhino.Geometry.Curve c) || r.AddEdgeCurve(c) < 0) return null;
            for (int i = 0; i < N(b, S); i++) if (!(conv((IntPtr)Geo(b, S, i)) is Rhino.Geometry.Surface s) || r.AddSurface(s) < 0) return null;
            double Tol(double t) => t == Unset ? 0 : t;
            for (int i = 0; i < N(b, V); i++) r.Vertices.Add(*(Rhino.Geometry.Point3d*)&Vx(b, i)->point, Tol(Vx(b, i)->m_tolerance));
            for (int i = 0; i < N(b, E); i++) { var e = Ed(b, i); double* d = (double*)((byte*)e + 24); r.Edges.Add(e->m_vi[0], e->m_vi[1], e->m_c3i, new Rhino.Geometry.Interval(d[0], d[1]), Tol(e->m_tolerance)); }
            for (int i = 0; i < N(b, F); i++) r.Faces.Add(Fc(b, i)->m_si).OrientationIsReversed = Fc(b, i)->m_bRev;
            for (int i = 0; i < N(b, L); i++) r.Loops.Add((Rhino.Geometry.BrepLoopType)Lp(b, i)->m_type, r.Faces[Lp(b, i)->m_fi]);
            for (int i = 0; i < N(b, L); i++)
                for (int k = 0; k < Lp(b, i)->m_ti.m_count; k++)
                {
                    ON_BrepTrim* t = Lp(b, i)->Trim(k);
                    Rhino.Geometry.BrepTrim rt = t->m_ei >= 0 ? r.Trims.Add(r.Edges[t->m_ei], t->m_bRev3d, r.Loops[i], t->m_c2i)
                        : r.Trims.AddSingularTrim(r.Vertices[t->m_vi[0]], r.Loops[i], (Rhino.Geometry.IsoStatus)t->m_iso, t->m_c2i);
                    rt.IsoStatus = (Rhino.Geometry.IsoStatus)t->m_iso;
                    rt.TrimType = (Rhino.Geometry.BrepTrimType)t->m_type;
                    rt.SetTolerances(t->m_tolerance[0], t->m_tolerance[1]);
                }
            return r;
        }
        finally { ONClass.Delete(b); }
    }

    public static ON_Brep* FromRhino(Rhino.Geometry.Brep r, Func<Rhino.Geometry.GeometryBase, IntPtr> conv)
    {
        ON_Brep* b = New((ON_Brep*)NativeHeap.New(sizeof(ON_Brep)));
        foreach (var c in r.Curves2D) { int h = Handles.Of((void*)conv(c)); NativeArray.Append((byte*)b + C2, 4, &h); }
        foreach (var c in r.Curves3D) { int h = Handles.Of((void*)conv(c)); NativeArray.Append((byte*)b + C3, 4, &h); }
        foreach (var s in r.Surfaces) { int h = Handles.Of((void*)conv(s)); NativeArray.Append((byte*)b + S, 4, &h); }
        foreach (var v in r.Vertices) { var p = v.Location; NewVertex(b, *(ON_3dPoint*)&p, Unset); }
        foreach (var e in r.Edges)
        {
            var d = e.Domain;
            var ne = NewEdge(b, Vx(b, e.StartVertex.VertexIndex), Vx(b, e.EndVertex.VertexIndex), e.EdgeCurveIndex, (ON_Interval*)&d, e.Tolerance);
            if (e.ProxyCurveIsReversed) *((byte*)ne + 20) = 1;
        }
        foreach (var f in r.Faces) NewFace(b, f.SurfaceIndex)->m_bRev = f.OrientationIsReversed;
        foreach (var l in r.Loops) NewLoop(b, (ON_BrepLoop.TYPE)l.LoopType, Fc(b, l.Face.FaceIndex));
        foreach (var l in r.Loops)
            foreach (var t in l.Trims)
            {
                ON_BrepTrim* nt = NewTrim(b, t.Edge == null ? null : Ed(b, t.Edge.EdgeIndex), t.IsReversed(), Lp(b, l.LoopIndex), t.TrimCurveIndex);
                nt->m_iso = (int)t.IsoStatus; nt->m_type = (int)t.TrimType;
                if (t.Edge == null) { nt->m_vi[0] = t.StartVertex.VertexIndex; nt->m_vi[1] = t.EndVertex.VertexIndex; }
                t.GetTolerances(out double t0, out double t1);
                nt->m_tolerance[0] = t0; nt->m_tolerance[1] = t1;
            }
        return b;
    }
}

/// <summary>Faces built on their sides: ruled and cone faces, extrusions along a path curve (NURBS surfaces from the NURBS forms of the curves).</summary>
internal static unsafe partial class BrepOps
{
    /// <summary>NURBS form of a curve on [t0,t1], reversed when asked, on the domain [0,1].</summary>
    static ON_NurbsCurve* NurbsOf(void* c, double* dom, bool rev)
    {
        ON_NurbsCurve* n = c == null ? null : OnNative.ON_Curve_NurbsCurve((ON_Curve*)c, null, 0, (ON_Interval*)dom);
        if (n == null) return null;
        if (rev) Crv.Reverse(n);
        Crv.SetDomain(n, 0, 1);
        return n;
    }
    static int Dim(ON_NurbsCurve* c) => c->m_dim + (c->m_is_rat != 0 ? 1 : 0);
    /// <summary>Same degree, rationality and knots (degree raised, knots inserted).</summary>
    static void Compatible(ON_NurbsCurve* a, ON_NurbsCurve* b)
    {
        if (a->m_is_rat != b->m_is_rat) { Crv.MakeRational(a, true); Crv.MakeRational(b, true); }
        int o = Math.Max(a->m_order, b->m_order);
        Crv.IncreaseDegree(a, o - 1); Crv.IncreaseDegree(b, o - 1);
        for (int pass = 0; pass < 2; pass++)
        {
            ON_NurbsCurve* x = pass == 0 ? a : b, y = pass == 0 ? b : a;
            for (int i = o - 1; i < Crv.KnotCount(x) - o + 1; i++)
            {
                double t = Crv.Knot(x)[i];
                int m = 0, my = 0;
                for (int j = 0; j < Crv.KnotCount(x); j++) if (Crv.Knot(x)[j] == t) m++;
                for (int j = 0; j < Crv.KnotCount(y); j++) if (Crv.Knot(y)[j] == t) my++;
                if (m > my) Crv.InsertKnot(y, t, m);
            }
        }
    }
    /// <summary>Surface with rows a (v = 0) and b (v = 1) of compatible curves; b null: the cone to the apex point.</summary>
    static ON_NurbsSurface* Ruled(ON_NurbsCurve* a, ON_NurbsCurve* b, double* apex)
    {
        bool rat = a->m_is_rat != 0;
        ON_NurbsSurface* s = Srf.NewNurbs();
        Srf.Create(s, 3, rat, a->m_order, 2, a->m_cv_count, 2);
        for (int i = 0; i < Crv.KnotCount(a); i++) Srf.Knot(s, 0)[i] = Crv.Knot(a)[i];
        Srf.Knot(s, 1)[0] = 0; Srf.Knot(s, 1)[1] = 1;
        for (int i = 0; i < a->m_cv_count; i++)
        {
            double* p = Crv.CV(a, i), q = Srf.CV(s, i, 1);
            NativeHeap.Copy(Srf.CV(s, i, 0), p, 8 * Dim(a));
            if (b != null) NativeHeap.Copy(q, Crv.CV(b, i), 8 * Dim(a));
            else for (int k = 0; k < Dim(a); k++) q[k] = k < 3 ? apex[k] * (rat ? p[3] : 1) : p[3];
        }
        return s;
    }
    /// <summary>Sum surface a(u) + p(v) - p(v0) of two non-rational curves.</summary>
    static ON_NurbsSurface* Sweep(ON_NurbsCurve* a, ON_NurbsCurve* p)
    {
        if (a->m_is_rat != 0 || p->m_is_rat != 0) return null;
        ON_NurbsSurface* s = Srf.NewNurbs();
        Srf.Create(s, 3, false, a->m_order, p->m_order, a->m_cv_count, p->m_cv_count);
        for (int i = 0; i < Crv.KnotCount(a); i++) Srf.Knot(s, 0)[i] = Crv.Knot(a)[i];
        for (int i = 0; i < Crv.KnotCount(p); i++) Srf.Knot(s, 1)[i] = Crv.Knot(p)[i];
        Vec p0 = Crv.At(p, 0);
        for (int i = 0; i < a->m_cv_count; i++)
            for (int j = 0; j < p->m_cv_count; j++)
                for (int k = 0; k < 3; k++) Srf.CV(s, i, j)[k] = (k < a->m_dim ? Crv.CV(a, i)[k] : 0) + (k < p->m_dim ? Crv.CV(p, j)[k] : 0) - (k == 0 ? p0.x : k == 1 ? p0.y : p0.z);
        return s;
    }
    static int FaceOn(ON_Brep* b, ON_NurbsSurface* s, bool bRev, int[] vi, int[] ei, bool[] rev)
    {
        if (s == null) return -1;
        int fi = NewFace(b, AddGeo(b, S, s))->m_face_index;
        Fc(b, fi)->m_bRev = bRev;
        SideLoop(b, fi, vi, ei, rev);
        return fi;
    }
    static int End(ON_BrepEdge* e, bool rev, int end) => e->m_vi[(end == 1) != rev ? 1 : 0];

    public static int RuledFace(ON_Brep* b, ON_BrepEdge* ea, bool ra, ON_BrepEdge* eb, bool rb)
    {
        if (ea == null || eb == null) return -1;
        ON_NurbsCurve* a = NurbsOf(Geo(b, C3, ea->m_c3i), (double*)((byte*)ea + 24), ra), c = NurbsOf(Geo(b, C3, eb->m_c3i), (double*)((byte*)eb + 24), rb);
        if (a == null || c == null) { ONClass.Delete(a); ONClass.Delete(c); return -1; }
        Compatible(a, c);
        int[] vi = { End(ea, ra, 0), End(ea, ra, 1), End(eb, rb, 1), End(eb, rb, 0) };
        int[] ei = { ea->m_edge_index, vi[1] == vi[2] ? -2 : -1, eb->m_edge_index, vi[3] == vi[0] ? -2 : -1 };
        int fi = FaceOn(b, Ruled(a, c, null), false, vi, ei, new[] { ra, false, !rb, false });
        ONClass.Delete(a); ONClass.Delete(c);
        return fi;
    }

    /// <summary>Cone from edge e (reversed when asked) to vertex v; spokes: edges from a vertex to the apex already made (vertex index, edge index).</summary>
    public static int ConeFace(ON_Brep* b, ON_BrepVertex* v, ON_BrepEdge* e, bool r, System.Collections.Generic.Dictionary<int, int> spokes = null)
    {
        if (v == null || e == null) return -1;
        ON_NurbsCurve* a = NurbsOf(Geo(b, C3, e->m_c3i), (double*)((byte*)e + 24), r);
        if (a == null) return -1;
        int[] vi = { End(e, r, 0), End(e, r, 1), v->m_vertex_index, v->m_vertex_index };
        int[] ei = { e->m_edge_index, vi[1] == vi[2] ? -2 : -1, -2, vi[0] == vi[3] ? -2 : -1 };
        if (spokes != null) { if (ei[1] == -1 && spokes.TryGetValue(vi[1], out int s1)) ei[1] = s1; if (ei[3] == -1 && spokes.TryGetValue(vi[0], out int s0)) ei[3] = s0; }
        var rev = new[] { r, false, false, ei[3] >= 0 };
        int fi = FaceOn(b, Ruled(a, null, (double*)&v->point), false, vi, ei, rev);
        ONClass.Delete(a);
        if (fi >= 0 && spokes != null) { ON_BrepLoop* l = Fc(b, fi)->Loop(0); spokes[vi[1]] = l->Trim(1)->m_ei; spokes[vi[0]] = l->Trim(3)->m_ei; }
        return fi;
    }

    /// <summary>Cones from the trims of loops to the apex (faces turned as their loops' faces), sharing the spokes.</summary>
    public static bool Cone(ON_Brep* b, int[] loops, ON_3dPoint apex)
    {
        int v = NewVertex(b, apex, 0)->m_vertex_index;
        var spokes = new System.Collections.Generic.Dictionary<int, int>();
        foreach (int li in loops)
            for (int k = 0; k < Lp(b, li)->m_ti.m_count; k++)
            {
                ON_BrepTrim* t = Lp(b, li)->Trim(k);
                bool frev = Lp(b, li)->Face() != null && Lp(b, li)->Face()->m_bRev;
                if (t->m_ei >= 0) { int fi = ConeFace(b, Vx(b, v), Ed(b, t->m_ei), !t->m_bRev3d, spokes); if (fi < 0) return false; Fc(b, fi)->m_bRev = frev; }
            }
        if (SolidOrientation(b) < 0) OnNative.ON_Brep_Flip(b);
        return true;
    }

    /// <summary>
    /// Extrusion along path: a path edge up from each vertex of the given trims, a side face on each of their edges (turned as their faces),
    /// and caps: copies of the given faces moved along the path and turned over, on top edges and vertices shared with the sides.
    /// </summary>
    public static bool Extrude(ON_Brep* b, System.Collections.Generic.List<int> trims, int[] caps, int[] wires, ON_Curve* path)
    {
        ON_NurbsCurve* p = NurbsOf(path, null, false);
        if (p == null) return false;
        double* d = stackalloc double[2];
        Crv.Domain(path, d);
        Vec D = Crv.At(path, d[1]) - Crv.At(path, d[0]);
        var top = new System.Collections.Generic.Dictionary<int, int>();
        var up = new System.Collections.Generic.Dictionary<int, int>();
        var topEdge = new System.Collections.Generic.Dictionary<int, int>();
        int Top(int w)
        {
            if (top.TryGetValue(w, out int t)) return t;
            ON_3dPoint q = Vx(b, w)->point; q.x += D.x; q.y += D.y; q.z += D.z;
            return top[w] = NewVertex(b, q, 0)->m_vertex_index;
        }
        int Up(int w)
        {
            if (up.TryGetValue(w, out int u)) return u;
            var c = (ON_Curve*)ONClass.Duplicate(p);
            Vec s = VG.R((double*)&Vx(b, w)->point) - Crv.At(p, 0);
            double* t = stackalloc double[] { s.x, s.y, s.z };
            ONClass.Translate(c, t);
            int tv = Top(w);
            return up[w] = NewEdge(b, Vx(b, w), Vx(b, tv), AddGeo(b, C3, c), null, 0)->m_edge_index;
        }
        bool Side(int ei, bool r, bool frev)
        {
            ON_BrepEdge* e = Ed(b, ei);
            ON_NurbsCurve* a = NurbsOf(Geo(b, C3, e->m_c3i), (double*)((byte*)e + 24), r);
            if (a == null) return false;
            int c0 = End(e, r, 0), c1 = End(e, r, 1), u0 = Up(c0), u1 = Up(c1);
            int[] vi = { c0, c1, Top(c1), Top(c0) }, ee = { ei, u1, -1, u0 };
            int fi = FaceOn(b, Sweep(a, p), frev, vi, ee, new[] { r, false, false, true });
            ONClass.Delete(a);
            if (fi < 0) return false;
            int te = Fc(b, fi)->Loop(0)->Trim(2)->m_ei;
            if (!topEdge.ContainsKey(ei)) topEdge[ei] = te;
            return true;
        }
        bool ok = true;
        foreach (int w in wires) ok &= Side(w, false, false);
        foreach (int ti in trims) { ON_BrepTrim* t = Tr(b, ti); ON_BrepFace* f = Lp(b, t->m_li)->Face(); if (t->m_ei >= 0) ok &= Side(t->m_ei, !t->m_bRev3d, f != null && f->m_bRev); }
        foreach (int fi in caps)
        {
            void* s = ONClass.Duplicate(Geo(b, S, Fc(b, fi)->m_si));
            double* t = stackalloc double[] { D.x, D.y, D.z };
            ONClass.Translate(s, t);
            int nf = NewFace(b, AddGeo(b, S, s))->m_face_index;
            Fc(b, nf)->m_bRev = !Fc(b, fi)->m_bRev;
            for (int k = 0; k < Fc(b, fi)->m_li.m_count; k++)
            {
                int ol = Fc(b, fi)->Loop(k)->m_loop_index, nl = NewLoop(b, Lp(b, ol)->m_type, Fc(b, nf))->m_loop_index;
                for (int j = 0; j < Lp(b, ol)->m_ti.m_count; j++)
                {
                    ON_BrepTrim* o = Lp(b, ol)->Trim(j);
                    int ti = o->m_trim_index, c2 = AddGeo(b, C2, ONClass.Duplicate(Geo(b, C2, o->m_c2i)));
                    if (o->m_ei < 0) { NewSingularTrim(b, Vx(b, Top(o->m_vi[0])), Lp(b, nl), (ON_Surface.ISO)o->m_iso, c2); continue; }
                    if (!topEdge.TryGetValue(o->m_ei, out int te))
                    {
                        ON_BrepEdge* e = Ed(b, o->m_ei);
                        int v0 = Top(e->m_vi[0]), v1 = Top(e->m_vi[1]);
                        var c = ONClass.Duplicate(Geo(b, C3, Ed(b, o->m_ei)->m_c3i));
                        ONClass.Translate(c, t);
                        e = Ed(b, o->m_ei);
                        te = topEdge[o->m_ei] = NewEdge(b, Vx(b, v0), Vx(b, v1), AddGeo(b, C3, c), (ON_Interval*)((byte*)e + 24), 0)->m_edge_index;
                    }
                    ON_BrepTrim* n = NewTrim(b, Ed(b, te), Ed(b, te)->m_vi[0] != Top(Tr(b, ti)->m_vi[0]), Lp(b, nl), c2);
                    n->m_iso = Tr(b, ti)->m_iso;
                }
            }
        }
        ONClass.Delete(p);
        if (SolidOrientation(b) < 0) OnNative.ON_Brep_Flip(b);
        return ok;
    }
    public static System.Collections.Generic.List<int> LoopTrims(ON_Brep* b, int li) { var r = new System.Collections.Generic.List<int>(); for (int k = 0; Lp(b, li) != null && k < Lp(b, li)->m_ti.m_count; k++) r.Add(Lp(b, li)->m_ti.m_a[k]); return r; }
}

/// <summary>Splitting, shrinking and cleaning faces, edges and trims.</summary>
internal static unsafe partial class BrepOps
{
    /// <summary>Replaces a face whose loop is its surface's boundary by the faces on the two pieces of its surface split at t in dir, joined to the brep's boundary edges.</summary>
    public static bool SplitFace(ON_Brep* b, int fi, int dir, double t)
    {
        ON_BrepFace* f = Fc(b, fi);
        ON_Surface* s = f == null ? null : f->SurfaceOf(), s0 = null, s1 = null;
        if (s == null || !OnNative.ON_Brep_FaceIsSurface(b, fi) || !OnNative.ON_Surface_Split(s, dir, t, ref s0, ref s1)) return false;
        bool rev = f->m_bRev;
        DeleteFace(b, f, true);
        int ne = N(b, E);
        foreach (var p in new[] { s0, s1 }) { int nf = NewFace(b, AddGeo(b, S, p))->m_face_index; Fc(b, nf)->m_bRev = rev; NewOuterLoop(b, nf); }
        double tol = 1e-9 * (1 + Dist((double*)((byte*)b + 160), (double*)((byte*)b + 184)));
        for (int i = ne; i < N(b, E); i++)
            for (int j = 0; j < N(b, E) && Ed(b, i)->m_edge_index >= 0; j++)
                if (j != i && Ed(b, j)->m_edge_index >= 0 && Ed(b, j)->m_ti.m_count == 1 && Ed(b, i)->m_ti.m_count == 1 && SameCurve(b, Ed(b, i), Ed(b, j), tol)) JoinEdges(b, Ed(b, j), Ed(b, i), tol);
        RemoveWireVertices(b);
        return true;
    }
    /// <summary>Edges whose ends and midpoints coincide (either way round).</summary>
    static bool SameCurve(ON_Brep* b, ON_BrepEdge* e, ON_BrepEdge* o, double tol)
    {
        double* p = stackalloc double[3], q = stackalloc double[3];
        double* d = (double*)((byte*)e + 24), c = (double*)((byte*)o + 24);
        OnNative.ON_Curve_PointAt((ON_Curve*)Geo(b, C3, e->m_c3i), (d[0] + d[1]) / 2, (ON_3dPoint*)p);
        OnNative.ON_Curve_PointAt((ON_Curve*)Geo(b, C3, o->m_c3i), (c[0] + c[1]) / 2, (ON_3dPoint*)q);
        double* a0 = (double*)&Vx(b, e->m_vi[0])->point, a1 = (double*)&Vx(b, e->m_vi[1])->point, b0 = (double*)&Vx(b, o->m_vi[0])->point, b1 = (double*)&Vx(b, o->m_vi[1])->point;
        return Dist(p, q) <= tol && (Dist(a0, b0) <= tol && Dist(a1, b1) <= tol || Dist(a0, b1) <= tol && Dist(a1, b0) <= tol);
    }

    /// <summary>Parameter of an interior full-multiplicity knot of a NURBS surface in dir where the rows turn by more than angle; NaN if none.</summary>
    public static double Kink(void* s, int dir, double angle)
    {
        var n = (ON_NurbsSurface*)ONClass.Cast(s, "ON_NurbsSurface");
        if (n == null) return double.NaN;
        int o = n->m_order[dir], c = n->m_cv_count[dir], m = n->m_cv_count[1 - dir];
        double* k = Srf.Knot(n, dir);
        for (int j = 1; j + 1 < c; j++)
        {
            double t = k[j + o - 2];
            int mult = 0;
            for (int i = 0; i < Srf.KnotCount(n, dir); i++) if (k[i] == t) mult++;
            if (mult < o - 1 || t <= k[o - 2] || t >= k[c - 1]) continue;
            for (int r = 0; r < m; r++)
            {
                Vec P(int i) => Srf.CVPoint(n, dir == 0 ? i : r, dir == 0 ? r : i);
                Vec u = P(j) - P(j - 1), v = P(j + 1) - P(j);
                if (u.L > 0 && v.L > 0 && Math.Acos(Math.Max(-1, Math.Min(1, (u.x * v.x + u.y * v.y + u.z * v.z) / (u.L * v.L)))) > angle) return t;
            }
        }
        return double.NaN;
    }

    /// <summary>Splits faces until test gives no parameter; false when a face that needs it cannot be split.</summary>
    public static bool SplitFaces(ON_Brep* b, Func<IntPtr, int, double> test)
    {
        bool ok = true, split = false;
        for (int fi = 0; fi < N(b, F); fi++)
            for (int dir = 0; dir < 2 && Fc(b, fi)->m_face_index >= 0; dir++)
            {
                double t = test((IntPtr)Fc(b, fi)->SurfaceOf(), dir);
                if (double.IsNaN(t)) continue;
                if (!SplitFace(b, fi, dir, t)) ok = false; else split = true;
                break;
            }
        if (split) OnNative.ON_Brep_Compact(b);
        return ok;
    }

    /// <summary>Transposes the surface of each reversed face (NURBS form) and mirrors its trims, so that no face is reversed.</summary>
    public static bool FlipReversedSurfaces(ON_Brep* b)
    {
        bool ok = true;
        double* x = stackalloc double[16];
        x[1] = x[4] = x[10] = x[15] = 1;
        for (int fi = 0; fi < N(b, F); fi++)
        {
            ON_BrepFace* f = Fc(b, fi);
            if (f->m_face_index < 0 || !f->m_bRev) continue;
            void* s = f->SurfaceOf();
            var n = (ON_NurbsSurface*)ONClass.Cast(s, "ON_NurbsSurface");
            if (n == null || UseCount(b, F, 44, f->m_si, 2) > 1)
            {
                n = OnNative.ON_Surface_NurbsSurface((ON_Surface*)s, null, 0, null, null);
                if (n == null) { ok = false; continue; }
                f->ChangeSurface(AddGeo(b, S, n));
                f = Fc(b, fi);
            }
            Srf.Transpose(n);
            for (int k = 0; k < f->m_li.m_count; k++)
            {
                ON_BrepLoop* l = f->Loop(k);
                TransformTrim(l, x);
                FlipLoop(b, l);
                for (int j = 0; j < l->m_ti.m_count; j++) { ON_BrepTrim* t = l->Trim(j); int iso = t->m_iso; t->m_iso = iso == 1 || iso == 2 ? 3 - iso : iso >= 3 ? new[] { 4, 3, 6, 5 }[iso - 3] : iso; }
            }
            double* d = (double*)((byte*)f + 120);
            for (int k = 0; k < 2; k++) { double t = d[k]; d[k] = d[k + 2]; d[k + 2] = t; }
            f->m_bRev = false;
        }
        return ok;
    }

    /// <summary>Shrinks a face's surface (split off where its trims' box leaves room), except on the disabled sides (1 west, 2 south, 4 east, 8 north).</summary>
    public static bool Shrink(ON_Brep* b, ON_BrepFace* f, int disable)
    {
        ON_BrepLoop* l = f == null ? null : f->OuterLoop();
        var s = l == null ? null : f->SurfaceOf();
        if (s == null || UseCount(b, F, 44, f->m_si, 2) > 1) return false;
        double* box = (double*)&l->m_pbox, d = (double*)((byte*)f + 120);
        bool rc = false;
        for (int k = 0; k < 4; k++)
        {
            int dir = k % 2 == 0 ? 0 : 1, end = k < 2 ? 0 : 1;
            if ((disable & (k == 0 ? 1 : k == 1 ? 2 : k == 2 ? 4 : 8)) != 0) continue;
            double t = box[end * 3 + dir], tol = 1e-9 * (d[2 * dir + 1] - d[2 * dir]);
            if (!(t > d[2 * dir] + tol && t < d[2 * dir + 1] - tol)) continue;
            ON_Surface* s0 = null, s1 = null;
            if (!OnNative.ON_Surface_Split(s, dir, t, ref s0, ref s1)) continue;
            ONClass.Delete(end == 0 ? s0 : s1);
            ONClass.Delete(s);
            s = end == 0 ? s1 : s0;
            *(int*)At(b, S, f->m_si) = Handles.Of(s);
            f->ChangeSurface(f->m_si);
            rc = true;
        }
        return rc;
    }

    /// <summary>Removes pairs of consecutive trims of a loop that run back and forth along one edge.</summary>
    public static bool RemoveSlits(ON_Brep* b, ON_BrepFace* f)
    {
        bool rc = false;
        for (int k = 0; k < f->m_li.m_count; k++)
        {
            ON_BrepLoop* l = f->Loop(k);
            for (int j = 0; l->m_ti.m_count >= 2 && j < l->m_ti.m_count; j++)
            {
                ON_BrepTrim* t = l->Trim(j), u = l->Trim((j + 1) % l->m_ti.m_count);
                if (t->m_ei < 0 || t->m_ei != u->m_ei || t->m_bRev3d == u->m_bRev3d) continue;
                DeleteTrim(b, u, true); DeleteTrim(b, t, true);
                rc = true; j = -1;
            }
            if (l->m_ti.m_count == 0) { DeleteLoop(b, l, true); k--; }
        }
        return rc;
    }

    /// <summary>Moves the end of t0 and the start of t1 (2d, as NURBS curves of their own) to their midpoint.</summary>
    public static bool CloseGap(ON_Brep* b, ON_BrepTrim* t0, ON_BrepTrim* t1)
    {
        double* p = stackalloc double[3], q = stackalloc double[3];
        if (!TrimEnd(b, t0, 1, p) || !TrimEnd(b, t1, 0, q)) return false;
        if (p[0] == q[0] && p[1] == q[1]) return true;
        for (int k = 0; k < 2; k++)
        {
            ON_BrepTrim* t = k == 0 ? t0 : t1;
            var n = NurbsOf(Geo(b, C2, t->m_c2i), (double*)((byte*)t + 24), *((byte*)t + 20) != 0);
            if (n == null) return false;
            Crv.SetDomain(n, ((double*)((byte*)t + 40))[0], ((double*)((byte*)t + 40))[1]);
            double* cv = Crv.CV(n, k == 0 ? n->m_cv_count - 1 : 0), w = stackalloc double[1];
            *w = n->m_is_rat != 0 ? cv[n->m_dim] : 1;
            for (int j = 0; j < 2; j++) cv[j] = (p[j] + q[j]) / 2 * *w;
            *((byte*)t + 20) = 0;
            SetCurve(b, t, C2, AddGeo(b, C2, n), null);
        }
        return true;
    }

    /// <summary>Splits edge ei at edge_t (a new vertex there, or vertex vi) and each of its trims at its parameter in tt.</summary>
    public static bool SplitEdge(ON_Brep* b, int ei, double et, double* tt, int ntt, int vi)
    {
        ON_BrepEdge* e = Ed(b, ei);
        if (e == null || ntt != e->m_ti.m_count) return false;
        double* d = (double*)((byte*)e + 40), r = (double*)((byte*)e + 24);
        if (!(et > d[0] && et < d[1])) return false;
        double rt = r[0] + (et - d[0]) / (d[1] - d[0]) * (r[1] - r[0]), d1 = d[1], r1 = r[1];
        if (vi < 0) { ON_3dPoint p; OnNative.ON_Curve_PointAt((ON_Curve*)Geo(b, C3, e->m_c3i), rt, &p); vi = NewVertex(b, p, 0)->m_vertex_index; }
        e = Ed(b, ei);
        int end = e->m_vi[1], c3 = e->m_c3i;
        double tol = e->m_tolerance;
        int e2 = NewEdge(b, Vx(b, vi), Vx(b, end), c3, null, tol)->m_edge_index;
        e = Ed(b, ei);
        double* d2 = (double*)((byte*)Ed(b, e2) + 24);
        d2[0] = rt; d2[1] = r1; d2[2] = et; d2[3] = d1;
        ((double*)((byte*)e + 24))[1] = rt; ((double*)((byte*)e + 40))[1] = et;
        Drop(&Vx(b, end)->m_ei, ei);
        if (e->m_vi[0] == end) Add(&Vx(b, end)->m_ei, ei);
        e->m_vi[1] = vi; Add(&Vx(b, vi)->m_ei, ei);
        var trims = new int[ntt];
        for (int k = 0; k < ntt; k++) trims[k] = Get(&e->m_ti, k);
        for (int k = 0; k < ntt; k++)
        {
            ON_BrepTrim* t = Tr(b, trims[k]);
            double* td = (double*)((byte*)t + 40), tr = (double*)((byte*)t + 24);
            double tu = tt[k], ru = tr[0] + (tu - td[0]) / (td[1] - td[0]) * (tr[1] - tr[0]), td1 = td[1], tr1 = tr[1];
            bool rev = t->m_bRev3d;
            int li = t->m_li, c2 = t->m_c2i;
            if (rev) Attach(t, e2, true); else t->m_vi[1] = vi;
            ON_BrepTrim* n = NewTrim(b, Ed(b, rev ? ei : e2), rev, null, c2);
            t = Tr(b, trims[k]);
            n->m_li = li; n->m_iso = t->m_iso; n->m_tolerance[0] = t->m_tolerance[0]; n->m_tolerance[1] = t->m_tolerance[1];
            double* nd = (double*)((byte*)n + 24);
            nd[0] = ru; nd[1] = tr1; nd[2] = tu; nd[3] = td1;
            ((double*)((byte*)t + 24))[1] = ru; ((double*)((byte*)t + 40))[1] = tu;
            ON_BrepLoop* l = Lp(b, li);
            if (l != null) { int at = l->IndexOfTrim(t) + 1, ni = n->m_trim_index; NativeArray.Insert(&l->m_ti, 4, at, &ni); }
        }
        SetTypes(b, Ed(b, ei)); SetTypes(b, Ed(b, e2));
        return true;
    }
}

internal static unsafe partial class BrepOps
{
    /// <summary>Each trim of the face on a NURBS curve of its own whose control points are in the parameters of the surface's NURBS form.</summary>
    public static void RebuildTrimsV2(ON_Brep* b, ON_BrepFace* f)
    {
        ON_Surface* s = f->SurfaceOf();
        for (int k = 0; s != null && k < f->m_li.m_count; k++)
            for (int j = 0; j < f->Loop(k)->m_ti.m_count; j++)
            {
                ON_BrepTrim* t = f->Loop(k)->Trim(j);
                if (!Standardize(b, t, C2)) continue;
                void* c = Geo(b, C2, t->m_c2i);
                var n = (ON_NurbsCurve*)ONClass.Cast(c, "ON_NurbsCurve");
                if (n == null) { n = OnNative.ON_Curve_NurbsCurve((ON_Curve*)c, null, 0, null); if (n == null) continue; SetCurve(b, t, C2, AddGeo(b, C2, n), null); }
                for (int i = 0; i < n->m_cv_count; i++)
                {
                    double* cv = Crv.CV(n, i), w = stackalloc double[3];
                    w[0] = n->m_is_rat != 0 ? cv[n->m_dim] : 1;
                    OnNative.ON_Surface_GetNurbFormParameterFromSurfaceParameter(s, cv[0] / w[0], cv[1] / w[0], ref w[1], ref w[2]);
                    cv[0] = w[1] * w[0]; cv[1] = w[2] * w[0];
                }
            }
    }

    /// <summary>New 3d curves for the face's edges: polylines through the surface images of their trims, refined until within tol.</summary>
    public static bool RebuildEdges(ON_Brep* b, ON_BrepFace* f, double tol, bool shared, bool vertices)
    {
        ON_Surface* s = f->SurfaceOf();
        if (s == null) return false;
        double* p = stackalloc double[3];
        for (int k = 0; k < f->m_li.m_count; k++)
            for (int j = 0; j < f->Loop(k)->m_ti.m_count; j++)
            {
                ON_BrepTrim* t = f->Loop(k)->Trim(j);
                ON_BrepEdge* e = Ed(b, t->m_ei);
                var c2 = (ON_Curve*)Geo(b, C2, t->m_c2i);
                if (e == null || c2 == null || !shared && e->m_ti.m_count > 1) continue;
                double* td = (double*)((byte*)t + 24);
                Vec At(double x) { OnNative.ON_Curve_PointAt(c2, td[0] + (td[1] - td[0]) * (t->m_bRev3d ? 1 - x : x), (ON_3dPoint*)p); return Srf.At(s, p[0], p[1]); }
                int n = 1;
                while (n < 1024) { bool ok = true; for (int i = 0; i < n && ok; i++) ok = ((At((i + 0.5) / n) - (At((double)i / n) + At((i + 1.0) / n)) * 0.5)).L <= tol; if (ok) break; n *= 2; }
                ON_NurbsCurve* c = Crv.NewNurbs(3, false, 2, n + 1);
                double* d = (double*)((byte*)e + 40);
                for (int i = 0; i <= n; i++) { Crv.Knot(c)[i] = d[0] + (d[1] - d[0]) * i / n; VG.R(Crv.CV(c, i)) = At((double)i / n); }
                *((byte*)e + 20) = 0;
                SetCurve(b, e, C3, AddGeo(b, C3, c), null);
                e = Ed(b, t->m_ei);
                if (vertices) { VG.R((double*)&Vx(b, e->m_vi[0])->point) = At(0); VG.R((double*)&Vx(b, e->m_vi[1])->point) = At(1); }
            }
        Cull(b, C3);
        return true;
    }

    /// <summary>Joins two edges that meet at a vertex of no other edge (turning by at most angle there) into one, their trims pairwise likewise.</summary>
    public static ON_BrepEdge* Combine(ON_Brep* b, int i0, int i1, double angle)
    {
        ON_BrepEdge* e0 = Ed(b, i0), e1 = Ed(b, i1);
        if (e0 == null || e1 == null || i0 == i1 || e0->m_ti.m_count != e1->m_ti.m_count) return null;
        int v = e0->m_vi[1] == e1->m_vi[0] || e0->m_vi[1] == e1->m_vi[1] ? e0->m_vi[1] : e0->m_vi[0] == e1->m_vi[0] || e0->m_vi[0] == e1->m_vi[1] ? e0->m_vi[0] : -1;
        if (v < 0 || Vx(b, v)->m_ei.m_count != 2 || e0->m_vi[0] == e0->m_vi[1] || e1->m_vi[0] == e1->m_vi[1]) return null;
        bool r0 = e0->m_vi[0] == v, r1 = e1->m_vi[1] == v;
        ON_NurbsCurve* a = NurbsOf(Geo(b, C3, e0->m_c3i), (double*)((byte*)e0 + 24), r0), c = NurbsOf(Geo(b, C3, e1->m_c3i), (double*)((byte*)e1 + 24), r1);
        if (a == null || c == null) return null;
        Vec ta = Crv.At(a, 1, 1), tc = Crv.At(c, 0, 1);
        double cos = (ta.x * tc.x + ta.y * tc.y + ta.z * tc.z) / (ta.L * tc.L);
        if (!(Math.Acos(Math.Max(-1, Math.Min(1, cos))) <= angle)) { ONClass.Delete(a); ONClass.Delete(c); return null; }
        Crv.SetDomain(c, 1, 2);
        int s0 = e0->m_vi[r0 ? 1 : 0], s1 = e1->m_vi[r1 ? 0 : 1], c3 = AddGeo(b, C3, Join(new[] { (ON_Curve*)a, (ON_Curve*)c }));
        e0 = Ed(b, i0); e1 = Ed(b, i1);
        var pairs = new System.Collections.Generic.List<int[]>();
        for (int k = 0; k < e0->m_ti.m_count; k++)
        {
            ON_BrepTrim* t = Tr(b, Get(&e0->m_ti, k));
            int nx = NextTrim(b, t->m_trim_index, 1), pv = NextTrim(b, t->m_trim_index, -1);
            int o = Tr(b, nx) != null && Tr(b, nx)->m_ei == i1 ? nx : Tr(b, pv) != null && Tr(b, pv)->m_ei == i1 ? pv : -1;
            if (o < 0) return null;
            pairs.Add(o == nx ? new[] { t->m_trim_index, o } : new[] { o, t->m_trim_index });
        }
        var keep = new System.Collections.Generic.List<int>();
        foreach (int[] pr in pairs)
        {
            ON_BrepTrim* t0 = Tr(b, pr[0]), t1 = Tr(b, pr[1]);
            ON_NurbsCurve* x = NurbsOf(Geo(b, C2, t0->m_c2i), (double*)((byte*)t0 + 24), *((byte*)t0 + 20) != 0), y = NurbsOf(Geo(b, C2, t1->m_c2i), (double*)((byte*)t1 + 24), *((byte*)t1 + 20) != 0);
            if (x == null || y == null) return null;
            Crv.SetDomain(y, 1, 2);
            int c2 = AddGeo(b, C2, Join(new[] { (ON_Curve*)x, (ON_Curve*)y }));
            t0 = Tr(b, pr[0]);
            *((byte*)t0 + 20) = 0;
            SetCurve(b, t0, C2, c2, null);
            DeleteTrim(b, Tr(b, pr[1]), false);
            Detach(Tr(b, pr[0]), false, false);
            keep.Add(pr[0]);
        }
        DeleteEdge(b, Ed(b, i1), false);
        e0 = Ed(b, i0);
        Drop(&Vx(b, e0->m_vi[0])->m_ei, i0); Drop(&Vx(b, e0->m_vi[1])->m_ei, i0);
        e0->m_vi[0] = s0; e0->m_vi[1] = s1; Add(&Vx(b, s0)->m_ei, i0); Add(&Vx(b, s1)->m_ei, i0);
        *((byte*)e0 + 20) = 0;
        SetCurve(b, e0, C3, c3, null);
        foreach (int ti in keep) Attach(Tr(b, ti), i0, Tr(b, ti)->m_vi[0] != s0);
        Vx(b, v)->m_vertex_index = -1;
        NativeArray.Empty(&Vx(b, v)->m_ei);
        return Ed(b, i0);
    }
}
