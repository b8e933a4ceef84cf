// Part of the replacement of the native openNURBS layer: meshes.
using System;
using System.Collections.Generic;
using System.Linq;

static unsafe partial class OnNative
{
    public static ON_MeshTopology* ON_MeshVertexRef_MeshTopology(ON_MeshVertexRef* a) => MeshX.Topology(a->m_mesh);
    public static ON_MeshTopologyVertex* ON_MeshVertexRef_MeshTopologyVertex(ON_MeshVertexRef* a) => MeshX.TopVertexOf(a);
    public static ON_MeshVertexRef* ON_MeshVertexRef_Duplicate(ON_MeshVertexRef* a) => (ON_MeshVertexRef*)ONClass.Duplicate(a);
    public static void ON_MeshVertexRef_Point(ON_MeshVertexRef* a, ON_3dPoint* b) => MeshX.RefPoint(a, b);
    public static ON_MeshTopology* ON_MeshFaceRef_MeshTopology(ON_MeshFaceRef* a) => MeshX.Topology(a->m_mesh);
    public static ON_MeshFace* ON_MeshFaceRef_MeshFace(ON_MeshFaceRef* a) => MeshX.InRange(a->m_mesh_fi, MeshX.FCount(a->m_mesh)) ? (ON_MeshFace*)MeshOps.F(a->m_mesh, a->m_mesh_fi) : null;
    public static ON_MeshTopologyFace* ON_MeshFaceRef_MeshTopologyFace(ON_MeshFaceRef* a) => MeshX.InRange(a->m_mesh_fi, MeshX.FCount(a->m_mesh)) ? (ON_MeshTopologyFace*)NativeArray.At(&MeshX.Topology(a->m_mesh)->m_topf, 20, a->m_mesh_fi) : null;
    public static ON_MeshFaceRef* ON_MeshFaceRef_Duplicate(ON_MeshFaceRef* a) => (ON_MeshFaceRef*)ONClass.Duplicate(a);
    public static ON_MeshTopology* ON_MeshTopology_New(ON_MeshTopology* a) => a;
    public static void ON_MeshTopology_Dtor(ON_MeshTopology* a) => MeshX.FreeTop(a);
    public static bool ON_MeshTopology_IsValid(ON_MeshTopology* a) => MeshX.TopIsValid(a);
    public static void ON_MeshTopology_Dump(ON_MeshTopology* a, ON_TextLog* b) => MeshX.TopDump(a, b);
    public static int ON_MeshTopology_TopVertexCount(ON_MeshTopology* a) => NativeArray.Count(&a->m_topv);
    public static int ON_MeshTopology_TopEdgeCount(ON_MeshTopology* a) => NativeArray.Count(&a->m_tope);
    public static int ON_MeshTopology_TopFaceCount(ON_MeshTopology* a) => NativeArray.Count(&a->m_topf);
    public static int ON_MeshTopology_TopEdge(ON_MeshTopology* a, int b, int c) => MeshX.TopEdge(a, b, c);
    /// <summary>
    /// Enumerable.All stops at the first vertex whose edges form no single fan, so the vertices
    /// after it stay unsorted. openNURBS sorts every vertex and only then returns false.
    /// </summary>
    public static bool ON_MeshTopology_SortVertexEdges(ON_MeshTopology* a) => Enumerable.Range(0, NativeArray.Count(&a->m_topv)).All(i => MeshX.SortVertexEdges(a, i));
    public static bool ON_MeshTopology_SortVertexEdges(ON_MeshTopology* a, int b) => MeshX.SortVertexEdges(a, b);
    public static bool ON_MeshTopology_TopVertexIsHidden(ON_MeshTopology* a, int b) => MeshX.TopVertexIsHidden(a, b);
    public static bool ON_MeshTopology_TopEdgeIsHidden(ON_MeshTopology* a, int b) => MeshX.InRange(b, NativeArray.Count(&a->m_tope)) && (MeshX.TopVertexIsHidden(a, MeshX.Edge(a, b)[0]) || MeshX.TopVertexIsHidden(a, MeshX.Edge(a, b)[1]));
    public static bool ON_MeshTopology_TopFaceIsHidden(ON_MeshTopology* a, int b) => ON_Mesh_FaceIsHidden(MeshX.MeshOf(a), b);
    public static ON_MeshVertexRef* ON_MeshTopology_VertexRef(ON_MeshTopology* a, int b) => MeshX.InRange(b, NativeArray.Count(&a->m_topv)) ? MeshX.NewVertexRef(MeshX.MeshOf(a), MeshX.TopV(a, b)->m_v_count == 1 ? MeshX.Ints(MeshX.TopV(a, b), 3)[0] : -1, b) : null;
    public static ON_MeshVertexRef* ON_MeshTopology_VertexRef(ON_MeshTopology* a, ON_COMPONENT_INDEX* b) => b != null && b->m_type == ON_COMPONENT_INDEX.TYPE.meshtop_vertex ? ON_MeshTopology_VertexRef(a, b->m_index) : null;
    public static ON_MeshEdgeRef* ON_MeshTopology_EdgeRef(ON_MeshTopology* a, int b) => MeshX.InRange(b, NativeArray.Count(&a->m_tope)) ? MeshX.NewRef<ON_MeshEdgeRef>("ON_MeshEdgeRef", MeshX.MeshOf(a), b) : null;
    public static ON_MeshEdgeRef* ON_MeshTopology_EdgeRef(ON_MeshTopology* a, ON_COMPONENT_INDEX* b) => b != null && b->m_type == ON_COMPONENT_INDEX.TYPE.meshtop_edge ? ON_MeshTopology_EdgeRef(a, b->m_index) : null;
    public static ON_MeshFaceRef* ON_MeshTopology_FaceRef(ON_MeshTopology* a, int b) => ON_Mesh_FaceRef(MeshX.MeshOf(a), b);
    public static ON_MeshFaceRef* ON_MeshTopology_FaceRef(ON_MeshTopology* a, ON_COMPONENT_INDEX* b) => ON_Mesh_FaceRef(MeshX.MeshOf(a), b);
    public static void ON_MeshTopology_TopVertexPoint(ON_MeshTopology* a, int b, ON_3fPoint* c) => *c = *(ON_3fPoint*)MeshOps.V(MeshX.MeshOf(a), MeshX.Ints(MeshX.TopV(a, b), 3)[0]);
    public static void ON_MeshTopology_TopEdgeLine(ON_MeshTopology* a, int b, ON_Line* c) => MeshX.EdgeLine(a, b, c);
    public static bool ON_MeshTopology_GetTopFaceVertices(ON_MeshTopology* a, int b, int[] c) => MeshX.GetTopFaceVertices(a, b, c);
    public static ON_MeshParameters* ON_MeshParameters_New(ON_MeshParameters* a) => MeshX.DefaultParams(a);
    public static void ON_MeshParameters_Dtor(ON_MeshParameters* a) { }
    public static double ON_MeshParameters_Tolerance(double a, double b) => MeshX.Tolerance(a, b);
    public static bool ON_MeshParameters_op_Eq(ON_MeshParameters* a, ON_Mesh* b) => a != null && b != null && MeshX.Params(b) != null && ON_MeshParameters_Compare(a, MeshX.Params(b)) == 0;
    public static bool ON_MeshParameters_op_Eq(ON_MeshParameters* a, ON_MeshParameters* b) => a != null && b != null && ON_MeshParameters_Compare(a, b) == 0;
    public static void ON_MeshParameters_Dump(ON_MeshParameters* a, ON_TextLog* b) => MeshX.DumpParams(a, b);
    public static void ON_MeshParameters_Default(ON_MeshParameters* a) => MeshX.DefaultParams(a);
    public static void ON_MeshParameters_Set(ON_MeshParameters* a, double b, double c) => MeshX.SetParams(a, b, c);
    public static void ON_MeshParameters_JaggedAndFasterMeshParameters(ON_MeshParameters* a) => MeshX.Preset(a, 0);
    public static void ON_MeshParameters_SmoothAndSlowerMeshParameters(ON_MeshParameters* a) => MeshX.Preset(a, 1);
    public static void ON_MeshParameters_DefaultAnalysisMeshParameters(ON_MeshParameters* a) => MeshX.Preset(a, 2);
    public static int ON_MeshParameters_Compare(ON_MeshParameters* a, ON_MeshParameters* b) => MeshX.CompareParams(a, b);
    /// <summary>
    /// Writes the structure's raw bytes, and Read below copies them back. openNURBS writes
    /// ON_MeshParameters as a versioned chunk, field by field.
    /// </summary>
    public static bool ON_MeshParameters_Write(ON_MeshParameters* a, ON_BinaryArchive* b) => Archive.W(b, a, sizeof(ON_MeshParameters));
    public static bool ON_MeshParameters_Read(ON_MeshParameters* a, ON_BinaryArchive* b) => Archive.R(b, a, sizeof(ON_MeshParameters));
    public static ON_Brep* ON_BrepFromMesh(ON_MeshTopology* a, int b, ON_Brep* c) => MeshX.BrepFromMesh(a, b != 0, c);
    public static ON_MeshTopology* ON_MeshEdgeRef_MeshTopology(ON_MeshEdgeRef* a) => MeshX.Topology(a->m_mesh);
    public static ON_MeshTopologyEdge* ON_MeshEdgeRef_MeshTopologyEdge(ON_MeshEdgeRef* a) => a->m_mesh.h == 0 || !MeshX.InRange(a->m_top_ei, NativeArray.Count(&MeshX.Topology(a->m_mesh)->m_tope)) ? null : (ON_MeshTopologyEdge*)MeshX.Edge(MeshX.Topology(a->m_mesh), a->m_top_ei);
    public static ON_MeshEdgeRef* ON_MeshEdgeRef_Duplicate(ON_MeshEdgeRef* a) => (ON_MeshEdgeRef*)ONClass.Duplicate(a);
    public static void ON_MeshEdgeRef_Line(ON_MeshEdgeRef* a, ON_Line* b) => MeshX.EdgeLine(MeshX.Topology(a->m_mesh), a->m_top_ei, b);
    public static void ON_Mesh_set_m_V(ON_3fPointArray* a, ON_3fPointArray* b) => NativeArray.Copy(a, b, 12);
    public static void ON_Mesh_set_m_N(ON_3fVectorArray* a, ON_3fVectorArray* b) => NativeArray.Copy(a, b, 12);
    public static void ON_Mesh_set_m_FN(ON_3fVectorArray* a, ON_3fVectorArray* b) => NativeArray.Copy(a, b, 12);
    public static void ON_Mesh_set_m_T(ON_2fPointArray* a, ON_2fPointArray* b) => NativeArray.Copy(a, b, 8);
    public static void ON_Mesh_set_m_TC(NativeTextureCoordinatesArray* a, NativeTextureCoordinatesArray* b) => MeshX.CopyTCs(a, b);
    public static void ON_Mesh_set_m_S(ON_2dPointArray* a, ON_2dPointArray* b) => NativeArray.Copy(a, b, 16);
    public static void ON_Mesh_Destroy(ON_Mesh* a) { MeshOps.Arrays(a, (x, es) => NativeArray.Destroy(x)); MeshX.Destroyed(a); }
    public static void ON_Mesh_EmergencyDestroy(ON_Mesh* a) => MeshX.EmergencyDestroy(a);
    /// <summary>
    /// Does nothing in this stub. openNURBS's ON_Mesh::DestroyTree deletes the mesh's cached face
    /// tree.
    /// </summary>
    public static void ON_Mesh_DestroyTree(ON_Mesh* a, bool b) { }
    public static ON_Geometry* ON_Mesh_MeshComponent(ON_Mesh* a, ON_COMPONENT_INDEX b) => b.m_type == ON_COMPONENT_INDEX.TYPE.meshtop_vertex ? (ON_Geometry*)ON_MeshTopology_VertexRef(MeshX.Topology(a), &b) : b.m_type == ON_COMPONENT_INDEX.TYPE.meshtop_edge ? (ON_Geometry*)ON_Mesh_EdgeRef(a, &b) : b.m_type == ON_COMPONENT_INDEX.TYPE.mesh_face ? (ON_Geometry*)ON_Mesh_FaceRef(a, &b) : (ON_Geometry*)ON_Mesh_VertexRef(a, &b);
    public static bool ON_Mesh_HasFaceNormals(ON_Mesh* a) => MeshX.FCount(a) > 0 && NativeArray.Count(&a->m_FN) == MeshX.FCount(a);
    public static bool ON_Mesh_HasSurfaceParameters(ON_Mesh* a) => MeshX.PerV(a, &a->m_S);
    public static bool ON_Mesh_HasPrincipalCurvatures(ON_Mesh* a) => MeshX.PerV(a, &a->m_K);
    public static bool ON_Mesh_HasVertexColors(ON_Mesh* a) => MeshX.PerV(a, &a->m_C);
    public static int ON_Mesh_HiddenVertexCount(ON_Mesh* a) => MeshX.PerV(a, &a->m_H) ? a->m_hidden_count : 0;
    public static bool ON_Mesh_GetCurvatureStats(ON_Mesh* a, MIROZO.OpenNURBS.OnEnumerations.curvature_style b, ON_MeshCurvatureStats* c) => MeshX.CurvatureStats(a, (int)b, c);
    /// <summary>
    /// These five Invalidate calls are empty in this stub. openNURBS clears the matching cached
    /// bounding box or curvature statistics so that they are recomputed on the next request.
    /// </summary>
    public static void ON_Mesh_InvalidateVertexBoundingBox(ON_Mesh* a) { }
    public static void ON_Mesh_InvalidateVertexNormalBoundingBox(ON_Mesh* a) { }
    public static void ON_Mesh_InvalidateTextureCoordinateBoundingBox(ON_Mesh* a) { }
    public static void ON_Mesh_InvalidateCurvatureStats(ON_Mesh* a) { }
    public static void ON_Mesh_InvalidateBoundingBoxes(ON_Mesh* a) { }
    public static void ON_Mesh_Flip(ON_Mesh* a) { ON_Mesh_FlipFaceOrientation(a); ON_Mesh_FlipFaceNormals(a); ON_Mesh_FlipVertexNormals(a); MeshX.Negate(&a->m_K, 2, 8); }
    public static void ON_Mesh_FlipVertexNormals(ON_Mesh* a) => MeshX.Negate(&a->m_N, 3, 4);
    public static void ON_Mesh_FlipFaceNormals(ON_Mesh* a) => MeshX.Negate(&a->m_FN, 3, 4);
    public static void ON_Mesh_FlipFaceOrientation(ON_Mesh* a) { for (int i = 0; i < MeshX.FCount(a); i++) ON_MeshFace_Flip((ON_MeshFace*)MeshOps.F(a, i)); }
    public static void ON_Mesh_SetMeshParameters(ON_Mesh* a, ON_MeshParameters* b) => MeshX.SetMeshParameters(a, b);
    public static ON_MeshParameters* ON_Mesh_MeshParameters(ON_Mesh* a) => MeshX.Params(a);
    public static void ON_Mesh_DeleteMeshParameters(ON_Mesh* a) => MeshX.SetMeshParameters(a, null);
    public static bool ON_Mesh_UnitizeVertexNormals(ON_Mesh* a) => MeshX.UnitizeAll(&a->m_N) && MeshOps.HasVertexNormals(a);
    public static bool ON_Mesh_UnitizeFaceNormals(ON_Mesh* a) => MeshX.UnitizeAll(&a->m_FN) && ON_Mesh_HasFaceNormals(a);
    public static bool ON_Mesh_CountQuads(ON_Mesh* a) => Enumerable.Range(0, MeshX.FCount(a)).All(i => MeshOps.FaceValid(MeshOps.F(a, i), MeshX.VCount(a)));
    public static bool ON_Mesh_ConvertQuadsToTriangles(ON_Mesh* a) => MeshX.QuadsToTriangles(a);
    public static bool ON_Mesh_ComputeFaceNormal(ON_Mesh* a, int b) => MeshX.ComputeFaceNormal(a, b);
    public static int ON_Mesh_CullDegenerateFaces(ON_Mesh* a) => MeshOps.CullDegenerateFaces(a);
    public static int ON_Mesh_CullUnusedVertices(ON_Mesh* a) => MeshX.CullUnusedVertices(a);
    public static bool ON_Mesh_Compact(ON_Mesh* a) => MeshX.Compact(a);
    public static bool ON_Mesh_NormalizeTextureCoordinates(ON_Mesh* a) => MeshX.NormalizeTCs(a);
    public static bool ON_Mesh_TransposeTextureCoordinates(ON_Mesh* a) => MeshOps.HasTextureCoordinates(a) && PointList.Swap(&a->m_T, 2, true, 0, 1);
    public static bool ON_Mesh_TransposeSurfaceParameters(ON_Mesh* a) => MeshX.TransposeSrf(a);
    public static bool ON_Mesh_ReverseSurfaceParameters(ON_Mesh* a, int b) => MeshX.ReverseSrf(a, b);
    public static bool ON_Mesh_SetTextureCoordinates(ON_Mesh* a, ON_TextureMapping* b, ON_Xform* c, bool d) => MeshX.SetTCs(a, b, c, d);
    public static bool ON_Mesh_HasCachedTextureCoordinates(ON_Mesh* a) => Enumerable.Range(0, NativeArray.Count(&a->m_TC)).Any(i => MeshX.TCValid(a, MeshX.TC(a, i)));
    public static ON_TextureCoordinates* ON_Mesh_SetCachedTextureCoordinates(ON_Mesh* a, ON_TextureMapping* b, ON_Xform* c, bool d) => MeshX.SetCachedTCs(a, b, c, d);
    public static bool ON_Mesh_EvaluateMeshGeometry(ON_Mesh* a, ON_Surface* b) => MeshX.Evaluate(a, b);
    public static bool ON_Mesh_CombineCoincidentVertices(ON_Mesh* a, ON_3fVector b, double c) => MeshX.CombineCoincident(a, b, c);
    public static bool ON_Mesh_CombineIdenticalVertices(ON_Mesh* a, bool b, bool c) => MeshX.CombineIdentical(a, b, c);
    public static void ON_Mesh_Append(ON_Mesh* a, ON_Mesh* b) => MeshX.Append(a, b);
    public static void ON_Mesh_SetClosed(ON_Mesh* a, int b) => MeshX.SetClosed(a, b);
    public static bool ON_Mesh_IsClosed(ON_Mesh* a) => MeshX.IsClosed(a);
    public static bool ON_Mesh_IsManifold(ON_Mesh* a, bool b, int c, void* d) => MeshX.IsManifold(a, b, out _, out _);
    public static bool ON_Mesh_IsManifold(ON_Mesh* a, bool b, ref bool c) => MeshX.IsManifold(a, b, out c, out _);
    public static bool ON_Mesh_IsManifold(ON_Mesh* a, bool b, ref bool c, ref bool d) => MeshX.IsManifold(a, b, out c, out d);
    public static double ON_Mesh_Area(ON_Mesh* a, int b) => MeshX.Mass(a, null, false).m_mass;
    public static double ON_Mesh_Area(ON_Mesh* a, ref double b) => MeshX.Mass(a, null, false, ref b).m_mass;
    public static bool ON_Mesh_AreaMassProperties(ON_Mesh* a, ON_MassProperties* b, bool c, bool d, bool e, bool f) => MeshX.MassProperties(a, b, null, false, c, d, e, f);
    public static double ON_Mesh_Volume(ON_Mesh* a, ON_3dPoint* b, int c) => MeshX.Mass(a, b, true).m_mass;
    public static double ON_Mesh_Volume(ON_Mesh* a, ON_3dPoint b, int c) => MeshX.Mass(a, &b, true).m_mass;
    public static double ON_Mesh_Volume(ON_Mesh* a, ON_3dPoint* b, ref double c) => MeshX.Mass(a, b, true, ref c).m_mass;
    public static bool ON_Mesh_VolumeMassProperties(ON_Mesh* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint* g) => MeshX.MassProperties(a, b, g, true, c, d, e, f);
    public static bool ON_Mesh_VolumeMassProperties(ON_Mesh* a, ON_MassProperties* b, bool c, bool d, bool e, bool f, ON_3dPoint g) => MeshX.MassProperties(a, b, &g, true, c, d, e, f);
    public static bool ON_Mesh_CollapseEdge(ON_Mesh* a, int b) => MeshX.CollapseEdge(a, b);
    public static bool ON_Mesh_IsSwappableEdge(ON_Mesh* a, int b) => MeshX.SwapEdge(a, b, false);
    public static bool ON_Mesh_SwapEdge(ON_Mesh* a, int b) => MeshX.SwapEdge(a, b, true);
    public static bool ON_Mesh_DeleteFace(ON_Mesh* a, int b) => MeshX.DeleteFace(a, b);
    public static void ON_Mesh_DestroyHiddenVertexArray(ON_Mesh* a) { NativeArray.Destroy(&a->m_H); a->m_hidden_count = 0; }
    public static void ON_Mesh_SetVertexHiddenFlag(ON_Mesh* a, int b, bool c) => MeshX.SetHidden(a, b, c);
    public static bool ON_Mesh_VertexIsHidden(ON_Mesh* a, int b) => MeshX.PerV(a, &a->m_H) && MeshX.InRange(b, MeshX.VCount(a)) && NativeArray.Items(&a->m_H)[b] != 0;
    public static bool ON_Mesh_FaceIsHidden(ON_Mesh* a, int b) => MeshX.InRange(b, MeshX.FCount(a)) && Enumerable.Range(0, 4).Any(k => ON_Mesh_VertexIsHidden(a, MeshOps.F(a, b)[k]));
    public static ON_MeshTopology* ON_Mesh_Topology(ON_Mesh* a) => MeshX.Topology(a);
    public static void ON_Mesh_DestroyTopology(ON_Mesh* a) => MeshX.FreeTop(MeshX.Top(a));
    public static ON_MeshPartition* ON_Mesh_CreatePartition(ON_Mesh* a, int b, int c) => MeshX.CreatePartition(a, b, c);
    public static ON_MeshPartition* ON_Mesh_Partition(ON_Mesh* a) => NativeArray.Count(&MeshX.Part(a)->m_part) > 0 ? MeshX.Part(a) : null;
    public static void ON_Mesh_DestroyPartition(ON_Mesh* a) => MeshX.DestroyPartition(a);
    public static bool ON_Mesh_HasPackedTextureRegion(ON_Mesh* a) => MeshX.HasPackedTextureRegion(a);
    public static ON_Mesh* ON_Mesh_Duplicate(ON_Mesh* a) => (ON_Mesh*)ONClass.Duplicate(a);
    public static ON_MeshVertexRef* ON_Mesh_VertexRef(ON_Mesh* a, int b) => MeshX.InRange(b, MeshX.VCount(a)) ? MeshX.NewVertexRef(a, b, MeshX.Ints(&MeshX.Topology(a)->m_topv_map, 1)[b]) : null;
    public static ON_MeshVertexRef* ON_Mesh_VertexRef(ON_Mesh* a, ON_COMPONENT_INDEX* b) => b == null ? null : b->m_type == ON_COMPONENT_INDEX.TYPE.mesh_vertex ? ON_Mesh_VertexRef(a, b->m_index) : ON_MeshTopology_VertexRef(MeshX.Topology(a), b);
    public static ON_MeshEdgeRef* ON_Mesh_EdgeRef(ON_Mesh* a, int b) => ON_MeshTopology_EdgeRef(MeshX.Topology(a), b);
    public static ON_MeshEdgeRef* ON_Mesh_EdgeRef(ON_Mesh* a, ON_COMPONENT_INDEX* b) => ON_MeshTopology_EdgeRef(MeshX.Topology(a), b);
    public static ON_MeshFaceRef* ON_Mesh_FaceRef(ON_Mesh* a, int b) => MeshX.InRange(b, MeshX.FCount(a)) ? MeshX.NewRef<ON_MeshFaceRef>("ON_MeshFaceRef", a, b) : null;
    public static ON_MeshFaceRef* ON_Mesh_FaceRef(ON_Mesh* a, ON_COMPONENT_INDEX* b) => b != null && b->m_type == ON_COMPONENT_INDEX.TYPE.mesh_face ? ON_Mesh_FaceRef(a, b->m_index) : null;
    public static ON_TextureCoordinates* ON_Mesh_CachedTextureCoordinates(ON_Mesh* a, ref Guid b) => MeshX.CachedTCs(a, b);
    public static void ON_Mesh_AreaCentroid(ON_Mesh* a, ON_3dPoint* b) => MeshX.Centroid(MeshX.Mass(a, null, false), b);
    public static void ON_Mesh_AreaCentroid(ON_Mesh* a, ref double b, ON_3dPoint* c) => b = MeshX.Centroid(MeshX.Mass(a, null, false), c);
    public static void ON_Mesh_VolumeCentroid(ON_Mesh* a, ON_3dPoint* b) => MeshX.Centroid(MeshX.Mass(a, null, true), b);
    public static void ON_Mesh_VolumeCentroid(ON_Mesh* a, ON_3dPoint* b, ON_3dPoint* c) => MeshX.Centroid(MeshX.Mass(a, b, true), c);
    public static void ON_Mesh_VolumeCentroid(ON_Mesh* a, ON_3dPoint* b, ref double c, ON_3dPoint* d) => c = MeshX.Centroid(MeshX.Mass(a, b, true), d);
    public static ON_TextureCoordinates* ON_TextureCoordinates_New(ON_TextureCoordinates* a) => a;
    public static ON_TextureCoordinates* ON_TextureCoordinates_New(ON_TextureCoordinates* a, ON_TextureCoordinates* b) => MeshX.CopyTC(a, b);
    public static void ON_TextureCoordinates_OnCleanUp(ON_TextureCoordinates* a) => NativeArray.Destroy(&a->m_T);
    public static ON_MeshCurvatureStats* ON_MeshCurvatureStats_New(ON_MeshCurvatureStats* a) => MeshX.ResetStats(a);
    public static ON_MeshCurvatureStats* ON_MeshCurvatureStats_New(ON_MeshCurvatureStats* a, ON_MeshCurvatureStats* b) => MeshX.CopyStats(a, b);
    public static void ON_MeshCurvatureStats_Dtor(ON_MeshCurvatureStats* a) { }
    public static void ON_MeshCurvatureStats_Destroy(ON_MeshCurvatureStats* a) => MeshX.ResetStats(a);
    public static void ON_MeshCurvatureStats_EmergencyDestroy(ON_MeshCurvatureStats* a) => MeshX.ResetStats(a);
    /// <summary>
    /// Writes the structure's raw bytes, and Read below copies them back. openNURBS writes
    /// curvature statistics as a versioned sequence of fields.
    /// </summary>
    public static bool ON_MeshCurvatureStats_Write(ON_MeshCurvatureStats* a, ON_BinaryArchive* b) => Archive.W(b, a, sizeof(ON_MeshCurvatureStats));
    public static bool ON_MeshCurvatureStats_Read(ON_MeshCurvatureStats* a, ON_BinaryArchive* b) => Archive.R(b, a, sizeof(ON_MeshCurvatureStats));
    public static double ON_SurfaceCurvature_GaussianCurvature(ON_SurfaceCurvature* a) => a->k1 * a->k2;
    public static double ON_SurfaceCurvature_MeanCurvature(ON_SurfaceCurvature* a) => (a->k1 + a->k2) / 2;
    public static double ON_SurfaceCurvature_MinimumRadius(ON_SurfaceCurvature* a) => MeshX.Radius(Math.Max(Math.Abs(a->k1), Math.Abs(a->k2)));
    public static double ON_SurfaceCurvature_MaximumRadius(ON_SurfaceCurvature* a) => MeshX.Radius(a->k1 * a->k2 <= 0 ? 0 : Math.Min(Math.Abs(a->k1), Math.Abs(a->k2)));
    public static bool ON_MeshFace_IsValid(ON_MeshFace* a, int b) => MeshOps.FaceValid((int*)a, b);
    public static void ON_MeshFace_Flip(ON_MeshFace* a) => MeshX.FlipFace((int*)a);
    public static ON_MeshPartition* ON_MeshPartition_New(ON_MeshPartition* a) => a;
    public static ON_MeshPartition* ON_MeshPartition_New(ON_MeshPartition* a, ON_MeshPartition* b) => MeshX.CopyPartition(a, b);
    public static void ON_MeshPartition_Dtor(ON_MeshPartition* a) => NativeArray.Destroy(&a->m_part);
    public static bool ON_MeshTopologyFace_IsTriangle(ON_MeshTopologyFace* a) => ON_MeshTopologyFace_IsValid(a) && a->vi2 == a->vi3;
    public static bool ON_MeshTopologyFace_IsQuad(ON_MeshTopologyFace* a) => ON_MeshTopologyFace_IsValid(a) && a->vi2 != a->vi3;
    public static bool ON_MeshTopologyFace_IsValid(ON_MeshTopologyFace* a) => a->vi0 >= 0 && a->vi1 >= 0 && a->vi2 >= 0 && a->vi3 >= 0 && a->vi0 != a->vi1 && a->vi1 != a->vi2 && a->vi2 != a->vi0 && (a->vi2 == a->vi3 || (a->vi3 != a->vi0 && a->vi3 != a->vi1));
}

/// <summary>
/// Meshes: the replacement's own block of ON_Mesh from +576: ON_MeshTopology (76 bytes), ON_MeshPartition at +652, +676 handle of its
/// ON_MeshParameters, +680 closed state set by SetClosed (0 unknown, 1 closed, 2 open) for the data hashed at +688, +684 hash of m_V/m_F the
/// topology was built from (a changed mesh rebuilds it). Topology records hold handles of int buffers (vertex +4 m_topei, +12 m_vi; edge +12 m_topfi).
/// </summary>
internal static unsafe class MeshX
{
    internal static int VCount(ON_Mesh* m) => m == null ? 0 : MeshOps.VCount(m);
    internal static int FCount(ON_Mesh* m) => m == null ? 0 : MeshOps.FCount(m);
    internal static bool InRange(int i, int n) => i >= 0 && i < n;
    internal static bool PerV(ON_Mesh* m, void* a) => VCount(m) > 0 && NativeArray.Count(a) == VCount(m);
    static int* Slot(ON_Mesh* m, int off) => (int*)((byte*)m + off);
    internal static ON_MeshTopology* Top(ON_Mesh* m) => (ON_MeshTopology*)((byte*)m + 576);
    internal static ON_MeshPartition* Part(ON_Mesh* m) => (ON_MeshPartition*)((byte*)m + 652);
    internal static ON_Mesh* MeshOf(ON_MeshTopology* t) => t == null ? null : Handles.Ptr<ON_Mesh>(*(int*)t);
    internal static int* Ints(void* rec, int slot) => Handles.Ptr<int>(((int*)rec)[slot]);
    internal static int[] IntArray(void* rec, int slot, int n) { var r = new int[n]; for (int i = 0; i < n; i++) r[i] = Ints(rec, slot)[i]; return r; }
    internal static ON_MeshTopologyVertex* TopV(ON_MeshTopology* t, int v) => (ON_MeshTopologyVertex*)NativeArray.At(&t->m_topv, 16, v);
    internal static int* Edge(ON_MeshTopology* t, int e) => (int*)NativeArray.At(&t->m_tope, 16, e);
    static int* TopF(ON_MeshTopology* t, int f) => (int*)NativeArray.At(&t->m_topf, 20, f);
    static float* TopPoint(ON_MeshTopology* t, int v) => MeshOps.V(MeshOf(t), Ints(TopV(t, v), 3)[0]);

    internal static void Copied(ON_Mesh* m)
    {
        ON_MeshParameters* p = Params(m);
        for (int k = 576; k < 692; k++) ((byte*)m)[k] = 0;
        SetMeshParameters(m, p);
        NativeArray.Unshare(&m->m_K, 16);
        NativeArray.Unshare(&m->m_TC, 176);
        for (int i = 0; i < NativeArray.Count(&m->m_TC); i++) NativeArray.Unshare(&TC(m, i)->m_T, 12);
    }
    internal static void Destroyed(ON_Mesh* m)
    {
        FreeTop(Top(m));
        DestroyPartition(m);
        SetMeshParameters(m, null);
        NativeArray.Destroy(&m->m_K);
        for (int i = 0; i < NativeArray.Count(&m->m_TC); i++) NativeArray.Destroy(&TC(m, i)->m_T);
        NativeArray.Destroy(&m->m_TC);
        *Slot(m, 680) = *Slot(m, 684) = *Slot(m, 688) = m->m_hidden_count = 0;
    }
    /// <summary>Forgets every buffer without freeing it.</summary>
    internal static void EmergencyDestroy(ON_Mesh* m)
    {
        MeshOps.Arrays(m, (a, es) => { ((int*)a)[1] = ((int*)a)[2] = ((int*)a)[3] = 0; });
        ((int*)&m->m_K)[1] = ((int*)&m->m_K)[2] = ((int*)&m->m_TC)[1] = ((int*)&m->m_TC)[2] = 0;
        for (int k = 576; k < 692; k++) ((byte*)m)[k] = 0;
    }

    static int Hash(ON_Mesh* m)
    {
        uint h = 2166136261;
        foreach (var (a, n) in new[] { ((IntPtr)NativeArray.Items(&m->m_V), VCount(m) * 12), ((IntPtr)NativeArray.Items(&m->m_F), FCount(m) * 16) })
            for (int k = 0; k < n; k++) h = (h ^ ((byte*)a)[k]) * 16777619;
        return (int)(h ^ (uint)VCount(m)) | 1;
    }

    static T* Fill<T>(void* a, int n) where T : unmanaged
    {
        NativeArray.Destroy(a);
        NativeArray.SetCapacity(a, sizeof(T), n);
        ((int*)a)[2] = n;
        return (T*)NativeArray.Items(a);
    }
    static int IntBuf(List<int> l)
    {
        if (l.Count == 0) return 0;
        int* p = (int*)NativeHeap.New(4 * l.Count);
        for (int i = 0; i < l.Count; i++) p[i] = l[i];
        return Handles.Of(p);
    }
    static void FreeInts(void* rec, int slot) { if (((int*)rec)[slot] != 0) NativeHeap.Delete(Ints(rec, slot)); ((int*)rec)[slot] = 0; }

    internal static void FreeTop(ON_MeshTopology* t)
    {
        for (int i = 0; i < NativeArray.Count(&t->m_topv); i++) { FreeInts(TopV(t, i), 1); FreeInts(TopV(t, i), 3); }
        for (int i = 0; i < NativeArray.Count(&t->m_tope); i++) FreeInts(Edge(t, i), 3);
        NativeArray.Destroy(&t->m_topv_map); NativeArray.Destroy(&t->m_topv); NativeArray.Destroy(&t->m_tope); NativeArray.Destroy(&t->m_topf);
        *(int*)t = 0;
    }

    /// <summary>
    /// ON_Mesh::Topology: mesh vertices at one location share a topological vertex; an edge joins two topological vertices
    /// (m_topvi in the order first met) and lists its faces; face k-th side is edge m_topei[k], m_reve[k] = 1 when it runs the other way.
    /// </summary>
    internal static ON_MeshTopology* Topology(ON_Mesh* m)
    {
        if (m == null) return null;
        ON_MeshTopology* t = Top(m);
        int hash = Hash(m);
        if (*(int*)t != 0 && *Slot(m, 684) == hash) return t;
        FreeTop(t);
        *(int*)t = Handles.Of(m);
        *Slot(m, 684) = hash;
        int nv = VCount(m), nf = FCount(m);
        var ids = new Dictionary<(float, float, float), int>();
        var vl = new List<List<int>>();
        int* map = Fill<int>(&t->m_topv_map, nv);
        for (int i = 0; i < nv; i++)
        {
            float* p = MeshOps.V(m, i);
            if (!ids.TryGetValue((p[0], p[1], p[2]), out int v)) { ids[(p[0], p[1], p[2])] = v = vl.Count; vl.Add(new List<int>()); }
            map[i] = v;
            vl[v].Add(i);
        }
        var edges = new Dictionary<long, int>();
        var ev = new List<int[]>();
        var ef = new List<List<int>>();
        ON_MeshTopologyFace* tf = Fill<ON_MeshTopologyFace>(&t->m_topf, nf);
        for (int fi = 0; fi < nf; fi++)
        {
            int* f = MeshOps.F(m, fi), te = (int*)(tf + fi);
            sbyte* re = (sbyte*)(te + 4);
            for (int k = 0; k < 4; k++) te[k] = -1;
            if (!Enumerable.Range(0, 4).All(k => InRange(f[k], nv))) continue;
            int n = f[2] == f[3] ? 3 : 4;
            for (int k = 0; k < n; k++)
            {
                int a = map[f[k]], b = map[f[(k + 1) % n]];
                long key = ((long)Math.Min(a, b) << 32) | (uint)Math.Max(a, b);
                if (!edges.TryGetValue(key, out int e)) { edges[key] = e = ev.Count; ev.Add(new[] { a, b }); ef.Add(new List<int>()); }
                ef[e].Add(fi);
                te[k] = e;
                re[k] = (sbyte)(ev[e][0] == a ? 0 : 1);
            }
            if (n == 3) { te[3] = te[2]; re[3] = re[2]; }
        }
        var ve = vl.Select(_ => new List<int>()).ToList();
        int* tv = (int*)Fill<ON_MeshTopologyEdge>(&t->m_tope, ev.Count);
        for (int e = 0; e < ev.Count; e++, tv += 4)
        {
            ve[ev[e][0]].Add(e);
            if (ev[e][1] != ev[e][0]) ve[ev[e][1]].Add(e);
            tv[0] = ev[e][0]; tv[1] = ev[e][1]; tv[2] = ef[e].Count; tv[3] = IntBuf(ef[e]);
        }
        tv = (int*)Fill<ON_MeshTopologyVertex>(&t->m_topv, vl.Count);
        for (int v = 0; v < vl.Count; v++, tv += 4) { tv[0] = ve[v].Count; tv[1] = IntBuf(ve[v]); tv[2] = vl[v].Count; tv[3] = IntBuf(vl[v]); }
        return t;
    }

    internal static bool TopIsValid(ON_MeshTopology* t)
    {
        ON_Mesh* m = MeshOf(t);
        int nv = NativeArray.Count(&t->m_topv), ne = NativeArray.Count(&t->m_tope);
        if (m == null || NativeArray.Count(&t->m_topv_map) != VCount(m) || NativeArray.Count(&t->m_topf) != FCount(m)) return false;
        int* map = Ints(&t->m_topv_map, 1);
        for (int i = 0; i < VCount(m); i++)
            if (!InRange(map[i], nv) || !Enumerable.Range(0, TopV(t, map[i])->m_v_count).Any(k => Ints(TopV(t, map[i]), 3)[k] == i)) return false;
        for (int f = 0; f < FCount(m); f++)
            for (int k = 0; k < 4; k++)
            {
                int e = TopF(t, f)[k];
                if (e == -1 && !MeshOps.FaceValid(MeshOps.F(m, f), VCount(m))) continue;
                if (!InRange(e, ne) || !Enumerable.Range(0, Edge(t, e)[2]).Any(j => Ints(Edge(t, e), 3)[j] == f)) return false;
            }
        return true;
    }

    internal static void TopDump(ON_MeshTopology* t, ON_TextLog* log)
    {
        TextLog.Print(log, $"ON_MeshTopology: {NativeArray.Count(&t->m_topv)} vertices, {NativeArray.Count(&t->m_tope)} edges, {NativeArray.Count(&t->m_topf)} faces\n");
        for (int e = 0; e < NativeArray.Count(&t->m_tope); e++)
        {
            int* r = Edge(t, e);
            TextLog.Print(log, $"edge {e}: vertices {r[0]} {r[1]}, faces {string.Join(" ", Enumerable.Range(0, r[2]).Select(k => Ints(Edge(t, e), 3)[k]))}\n");
        }
    }

    internal static int TopEdge(ON_MeshTopology* t, int a, int b)
    {
        if (!InRange(a, NativeArray.Count(&t->m_topv)) || !InRange(b, NativeArray.Count(&t->m_topv))) return -1;
        for (int k = 0; k < TopV(t, a)->m_tope_count; k++)
        {
            int e = Ints(TopV(t, a), 1)[k];
            if ((Edge(t, e)[0] == a && Edge(t, e)[1] == b) || (Edge(t, e)[0] == b && Edge(t, e)[1] == a)) return e;
        }
        return -1;
    }

    /// <summary>Orders a vertex's edges so that neighbours share a face, starting at a boundary edge if there is one; false when they form no single fan.</summary>
    internal static bool SortVertexEdges(ON_MeshTopology* t, int v)
    {
        if (!InRange(v, NativeArray.Count(&t->m_topv))) return false;
        int n = TopV(t, v)->m_tope_count;
        int* es = Ints(TopV(t, v), 1);
        if (n < 2) return true;
        var left = new List<int>();
        for (int i = 0; i < n; i++) left.Add(es[i]);
        int cur = left.FirstOrDefault(e => Edge(t, e)[2] == 1 && e >= 0), pf = -1;
        if (Edge(t, cur)[2] != 1) cur = es[0];
        var order = new List<int> { cur };
        left.Remove(cur);
        while (left.Count > 0)
        {
            int next = -1;
            for (int j = 0; j < Edge(t, cur)[2] && next < 0; j++)
            {
                int f = Ints(Edge(t, cur), 3)[j];
                if (f == pf) continue;
                for (int k = 0; k < 4 && next < 0; k++) if (TopF(t, f)[k] != cur && left.Contains(TopF(t, f)[k])) { next = TopF(t, f)[k]; pf = f; }
            }
            if (next < 0) return false;
            order.Add(next); left.Remove(next); cur = next;
        }
        for (int i = 0; i < n; i++) es[i] = order[i];
        return true;
    }

    internal static bool TopVertexIsHidden(ON_MeshTopology* t, int v)
    {
        ON_Mesh* m = MeshOf(t);
        if (!InRange(v, NativeArray.Count(&t->m_topv)) || !PerV(m, &m->m_H)) return false;
        for (int k = 0; k < TopV(t, v)->m_v_count; k++) if (NativeArray.Items(&m->m_H)[Ints(TopV(t, v), 3)[k]] == 0) return false;
        return true;
    }

    internal static void EdgeLine(ON_MeshTopology* t, int e, ON_Line* l)
    {
        if (t == null || !InRange(e, NativeArray.Count(&t->m_tope))) return;
        float* a = TopPoint(t, Edge(t, e)[0]), b = TopPoint(t, Edge(t, e)[1]);
        l->from.x = a[0]; l->from.y = a[1]; l->from.z = a[2]; l->to.x = b[0]; l->to.y = b[1]; l->to.z = b[2];
    }

    internal static bool GetTopFaceVertices(ON_MeshTopology* t, int f, int[] c)
    {
        ON_Mesh* m = MeshOf(t);
        if (c == null || c.Length < 4 || !InRange(f, FCount(m)) || TopF(t, f)[0] < 0) return false;
        for (int k = 0; k < 4; k++) c[k] = Ints(&t->m_topv_map, 1)[MeshOps.F(m, f)[k]];
        return true;
    }

    internal static T* NewRef<T>(string cls, ON_Mesh* m, int i) where T : unmanaged
    {
        T* r = (T*)NativeHeap.New(sizeof(T));
        ONClass.Init(r, cls);
        ((int*)r)[3] = Handles.Of(m);
        ((int*)r)[4] = i;
        return r;
    }
    internal static ON_MeshVertexRef* NewVertexRef(ON_Mesh* m, int vi, int topvi) { var r = NewRef<ON_MeshVertexRef>("ON_MeshVertexRef", m, vi); r->m_top_vi = topvi; return r; }
    internal static ON_MeshTopologyVertex* TopVertexOf(ON_MeshVertexRef* r)
    {
        ON_MeshTopology* t = Topology(r->m_mesh);
        if (t == null) return null;
        int v = r->m_top_vi >= 0 ? r->m_top_vi : InRange(r->m_mesh_vi, VCount(r->m_mesh)) ? Ints(&t->m_topv_map, 1)[r->m_mesh_vi] : -1;
        return InRange(v, NativeArray.Count(&t->m_topv)) ? TopV(t, v) : null;
    }
    internal static void RefPoint(ON_MeshVertexRef* r, ON_3dPoint* p)
    {
        ON_Mesh* m = r->m_mesh;
        ON_MeshTopologyVertex* tv = r->m_mesh_vi < 0 ? TopVertexOf(r) : null;
        int vi = tv != null ? Ints(tv, 3)[0] : r->m_mesh_vi;
        if (!InRange(vi, VCount(m))) { p->x = p->y = p->z = Globals.ON_UNSET_VALUE; return; }
        p->x = MeshOps.V(m, vi)[0]; p->y = MeshOps.V(m, vi)[1]; p->z = MeshOps.V(m, vi)[2];
    }

    static ON_3dPoint Pt(float* p) => new ON_3dPoint { x = p[0], y = p[1], z = p[2] };
    static ON_Curve* Line(ON_3dPoint p, ON_3dPoint q, int dim)
    {
        var c = (ON_LineCurve*)VG.LineCurve(VG.R(&p), VG.R(&q), 0, 1); c->m_dim = dim;
        return (ON_Curve*)c;
    }
    /// <summary>
    /// ON_BrepFromMesh: a face per mesh face on a bilinear patch with corners at (0,0) (1,0) (1,1) (0,1); vertices and edges follow the
    /// topology, so neighbours share them. A triangle a-b-c is trimmed from the patch a, b, b+c-a, c, or (not trimmed) is the patch
    /// a, b, c, c whose top side is singular.
    /// </summary>
    internal static ON_Brep* BrepFromMesh(ON_MeshTopology* t, bool trimmed, ON_Brep* brep)
    {
        ON_Mesh* m = MeshOf(t);
        if (m == null || FCount(m) == 0) return null;
        if (brep == null) brep = OnNative.ON_Brep_New((ON_Brep*)NativeHeap.New(sizeof(ON_Brep)));
        int nv = NativeArray.Count(&t->m_topv), ne = NativeArray.Count(&t->m_tope);
        int[] bv = new int[nv], be = new int[ne];
        for (int v = 0; v < nv; v++) bv[v] = OnNative.ON_Brep_NewVertex(brep, Pt(TopPoint(t, v)), 0)->m_vertex_index;
        for (int e = 0; e < ne; e++)
        {
            int a = Edge(t, e)[0], b = Edge(t, e)[1];
            int c3 = OnNative.ON_Brep_AddEdgeCurve(brep, Line(Pt(TopPoint(t, a)), Pt(TopPoint(t, b)), 3));
            be[e] = OnNative.ON_Brep_NewEdge(brep, OnNative.ON_Brep_Vertex(brep, bv[a]), OnNative.ON_Brep_Vertex(brep, bv[b]), c3, null, 0)->m_edge_index;
        }
        for (int fi = 0; fi < FCount(m); fi++)
        {
            int* f = MeshOps.F(m, fi), te = TopF(t, fi);
            if (!MeshOps.FaceValid(f, VCount(m))) continue;
            bool tri = f[2] == f[3], cut = tri && trimmed;
            var cv = new[] { Pt(MeshOps.V(m, f[0])), Pt(MeshOps.V(m, f[1])), Pt(MeshOps.V(m, f[2])), Pt(MeshOps.V(m, f[3])) };
            if (cut) { cv[3] = cv[2]; cv[2] = new ON_3dPoint { x = cv[1].x + cv[3].x - cv[0].x, y = cv[1].y + cv[3].y - cv[0].y, z = cv[1].z + cv[3].z - cv[0].z }; }
            ON_NurbsSurface* srf = OnNative.ON_NurbsSurface_New(3, 0, 2, 2, 2, 2);
            for (int k = 0; k < 4; k++) { ON_3dPoint p = cv[k]; OnNative.ON_NurbsSurface_SetCV(srf, k == 1 || k == 2 ? 1 : 0, k >= 2 ? 1 : 0, &p); }
            for (int k = 0; k < 4; k++) OnNative.ON_NurbsSurface_SetKnot(srf, k / 2, k % 2, k % 2);
            int face = OnNative.ON_Brep_NewFace(brep, OnNative.ON_Brep_AddSurface(brep, (ON_Surface*)srf))->m_face_index;
            ON_BrepLoop* loop = OnNative.ON_Brep_NewLoop(brep, ON_BrepLoop.TYPE.outer, OnNative.ON_Brep_Face(brep, face));
            double[] uv = cut ? new double[] { 0, 0, 1, 0, 0, 1 } : new double[] { 0, 0, 1, 0, 1, 1, 0, 1 };
            int n = uv.Length / 2;
            for (int k = 0; k < n; k++)
            {
                int j = (k + 1) % n;
                int c2 = OnNative.ON_Brep_AddTrimCurve(brep, Line(new ON_3dPoint { x = uv[2 * k], y = uv[2 * k + 1] }, new ON_3dPoint { x = uv[2 * j], y = uv[2 * j + 1] }, 2));
                int side = tri && !cut && k == 3 ? 2 : k;
                if (tri && !cut && k == 2) OnNative.ON_Brep_NewSingularTrim(brep, OnNative.ON_Brep_Vertex(brep, bv[Ints(&t->m_topv_map, 1)[f[2]]]), loop, ON_Surface.ISO.N_iso, c2);
                else OnNative.ON_Brep_NewTrim(brep, OnNative.ON_Brep_Edge(brep, be[te[side]]), ((sbyte*)(te + 4))[side], loop, c2);
            }
        }
        OnNative.ON_Brep_SetTolerancesBoxesAndFlags(brep, 0, 1, 1, 1, 1, 1, 1, 1);
        return brep;
    }

    // mesh parameters
    internal static ON_MeshParameters* Params(ON_Mesh* m) => Handles.Ptr<ON_MeshParameters>(*Slot(m, 676));
    internal static void SetMeshParameters(ON_Mesh* m, ON_MeshParameters* p)
    {
        ON_MeshParameters* q = Params(m);
        if (q != null) NativeHeap.Delete(q);
        *Slot(m, 676) = 0;
        if (p == null) return;
        q = (ON_MeshParameters*)NativeHeap.New(sizeof(ON_MeshParameters));
        *q = *p;
        *Slot(m, 676) = Handles.Of(q);
    }
    const double Deg = Math.PI / 180;
    internal static ON_MeshParameters* DefaultParams(ON_MeshParameters* p)
    {
        *p = default;
        p->m_bRefine = true; p->m_texture_range = 2; p->m_min_edge_length = 1e-4; p->m_grid_aspect_ratio = 6;
        p->m_grid_angle = p->m_refine_angle = 20 * Deg; p->m_grid_amplification = 1;
        return p;
    }
    /// <summary>0 jagged and faster, 1 smooth and slower, 2 default analysis.</summary>
    internal static void Preset(ON_MeshParameters* p, int kind)
    {
        DefaultParams(p);
        p->m_grid_min_count = 16;
        if (kind == 0) { p->m_bSimplePlanes = true; p->m_bRefine = false; p->m_grid_aspect_ratio = 0; p->m_grid_angle = p->m_refine_angle = 0; }
        else { p->m_relative_tolerance = Tolerance(0.5, 1); p->m_bComputeCurvature = kind == 2; }
        if (kind == 1) p->m_grid_angle = p->m_refine_angle = 15 * Deg;
    }
    /// <summary>Density 0 gives a tolerance of a tenth of the size, density 1 of 5e-5 of it.</summary>
    internal static double Tolerance(double density, double size) => size * 0.1 * Math.Pow(5e-4, Math.Max(0, Math.Min(1, density)));
    internal static void SetParams(ON_MeshParameters* p, double density, double min_edge_length)
    {
        DefaultParams(p);
        density = Math.Max(0, Math.Min(1, density));
        p->m_bCustomSettings = true;
        p->m_relative_tolerance = Tolerance(density, 1);
        p->m_min_edge_length = min_edge_length;
        p->m_grid_angle = p->m_refine_angle = (20 - 15 * density) * Deg;
    }
    static readonly string[] ParamNames = ("m_bCustomSettings,m_bComputeCurvature,m_bSimplePlanes,m_bRefine,m_bJaggedSeams,m_texture_range,m_tolerance,"
        + "m_relative_tolerance,m_min_tolerance,m_min_edge_length,m_max_edge_length,m_grid_aspect_ratio,m_grid_min_count,m_grid_max_count,m_grid_angle,"
        + "m_grid_amplification,m_refine_angle,m_face_type").Split(',');
    static double[] Fields(ON_MeshParameters* p) => new double[] { p->m_bCustomSettings ? 1 : 0, p->m_bComputeCurvature ? 1 : 0, p->m_bSimplePlanes ? 1 : 0,
        p->m_bRefine ? 1 : 0, p->m_bJaggedSeams ? 1 : 0, p->m_texture_range, p->m_tolerance, p->m_relative_tolerance, p->m_min_tolerance, p->m_min_edge_length,
        p->m_max_edge_length, p->m_grid_aspect_ratio, p->m_grid_min_count, p->m_grid_max_count, p->m_grid_angle, p->m_grid_amplification, p->m_refine_angle, p->m_face_type };
    internal static int CompareParams(ON_MeshParameters* a, ON_MeshParameters* b)
    {
        double[] x = Fields(a), y = Fields(b);
        for (int i = 0; i < x.Length; i++) if (x[i] != y[i]) return x[i] < y[i] ? -1 : 1;
        return 0;
    }
    internal static void DumpParams(ON_MeshParameters* p, ON_TextLog* log)
    {
        double[] x = Fields(p);
        for (int i = 0; i < x.Length; i++) TextLog.Print(log, ParamNames[i] + " = " + TextLog.G(x[i]) + "\n");
    }

    // texture coordinates
    internal static ON_TextureCoordinates* TC(ON_Mesh* m, int i) => (ON_TextureCoordinates*)NativeArray.At(&m->m_TC, 176, i);
    internal static bool TCValid(ON_Mesh* m, ON_TextureCoordinates* tc) => tc->m_dim > 0 && PerV(m, &tc->m_T);
    internal static ON_TextureCoordinates* CopyTC(ON_TextureCoordinates* a, ON_TextureCoordinates* b) { *a = *b; NativeArray.Unshare(&a->m_T, 12); return a; }
    internal static void CopyTCs(NativeTextureCoordinatesArray* a, NativeTextureCoordinatesArray* b)
    {
        for (int i = 0; i < NativeArray.Count(a); i++) NativeArray.Destroy(&((ON_TextureCoordinates*)NativeArray.At(a, 176, i))->m_T);
        NativeArray.Copy(a, b, 176);
        for (int i = 0; i < NativeArray.Count(a); i++) NativeArray.Unshare(&((ON_TextureCoordinates*)NativeArray.At(a, 176, i))->m_T, 12);
    }
    internal static ON_TextureCoordinates* CachedTCs(ON_Mesh* m, Guid id, bool valid = true)
    {
        for (int i = 0; i < NativeArray.Count(&m->m_TC); i++)
            if (*(Guid*)&TC(m, i)->m_tag == id && (!valid || TCValid(m, TC(m, i)))) return TC(m, i);
        return null;
    }
    internal static bool SetTCs(ON_Mesh* m, ON_TextureMapping* map, ON_Xform* xf, bool lazy)
    {
        if (!OnNative.ON_TextureMapping_GetTextureCoordinates(map, m, (NativePoint2fArray*)&m->m_T, xf, lazy, null)) return false;
        OnNative.ON_MappingTag_Set(&m->m_Ttag, map);
        return true;
    }
    internal static ON_TextureCoordinates* SetCachedTCs(ON_Mesh* m, ON_TextureMapping* map, ON_Xform* xf, bool lazy)
    {
        ON_TextureCoordinates* tc = CachedTCs(m, *(Guid*)&map->m_mapping_id, false);
        if (tc == null) tc = (ON_TextureCoordinates*)NativeArray.AppendNew(&m->m_TC, 176);
        if (!OnNative.ON_TextureMapping_GetTextureCoordinates(map, m, &tc->m_T, xf, lazy, null)) return null;
        OnNative.ON_MappingTag_Set(&tc->m_tag, map);
        tc->m_dim = 2;
        for (int i = 0; i < NativeArray.Count(&tc->m_T); i++) if (((float*)NativeArray.At(&tc->m_T, 12, i))[2] != 0) tc->m_dim = 3;
        return tc;
    }
    internal static bool NormalizeTCs(ON_Mesh* m)
    {
        if (!MeshOps.HasTextureCoordinates(m)) return false;
        float* t = (float*)NativeArray.Items(&m->m_T);
        for (int d = 0; d < 2; d++)
        {
            float lo = float.MaxValue, hi = float.MinValue;
            for (int i = 0; i < VCount(m); i++) { lo = Math.Min(lo, t[2 * i + d]); hi = Math.Max(hi, t[2 * i + d]); }
            if (hi > lo) for (int i = 0; i < VCount(m); i++) t[2 * i + d] = (t[2 * i + d] - lo) / (hi - lo);
        }
        return true;
    }
    internal static bool TransposeSrf(ON_Mesh* m)
    {
        if (!PerV(m, &m->m_S)) return false;
        PointList.Swap(&m->m_S, 2, false, 0, 1);
        ON_Interval* d = m->m_srf_domain;
        ON_Interval x = d[0]; d[0] = d[1]; d[1] = x;
        double s = m->m_srf_scale[0]; m->m_srf_scale[0] = m->m_srf_scale[1]; m->m_srf_scale[1] = s;
        return true;
    }
    internal static bool ReverseSrf(ON_Mesh* m, int dir)
    {
        if (dir < 0 || dir > 1 || !PerV(m, &m->m_S)) return false;
        double* s = (double*)NativeArray.Items(&m->m_S);
        double a = m->m_srf_domain[dir].m_t[0], b = m->m_srf_domain[dir].m_t[1];
        if (!(a < b)) { a = double.MaxValue; b = double.MinValue; for (int i = 0; i < VCount(m); i++) { a = Math.Min(a, s[2 * i + dir]); b = Math.Max(b, s[2 * i + dir]); } }
        for (int i = 0; i < VCount(m); i++) s[2 * i + dir] = a + b - s[2 * i + dir];
        return true;
    }
    internal static bool HasPackedTextureRegion(ON_Mesh* m)
    {
        ON_Interval* d = m->m_packed_tex_domain;
        for (int k = 0; k < 2; k++) if (!(0 <= d[k].m_t[0] && d[k].m_t[0] < d[k].m_t[1] && d[k].m_t[1] <= 1)) return false;
        return !(d[0].m_t[0] == 0 && d[0].m_t[1] == 1 && d[1].m_t[0] == 0 && d[1].m_t[1] == 1);
    }
    internal static bool Evaluate(ON_Mesh* m, ON_Surface* srf)
    {
        if (!PerV(m, &m->m_S)) return false;
        bool normals = MeshOps.HasVertexNormals(m);
        ON_3dPoint P; ON_3dVector N;
        for (int i = 0; i < VCount(m); i++)
        {
            double* s = (double*)NativeArray.At(&m->m_S, 16, i);
            if (OnNative.ON_Surface_EvNormal(srf, s[0], s[1], &P, &N, 0, 0) == 0) return false;
            MeshOps.SetVertex(m, i, P.x, P.y, P.z);
            if (normals) MeshOps.SetVertexNormal(m, i, N.x, N.y, N.z);
        }
        return true;
    }

    // edits
    internal static void Negate(void* a, int comps, int cb)
    {
        for (int i = 0; i < NativeArray.Count(a) * comps; i++)
            if (cb == 4) ((float*)NativeArray.Items(a))[i] *= -1; else ((double*)NativeArray.Items(a))[i] *= -1;
    }
    internal static bool UnitizeAll(void* a)
    {
        double* r = stackalloc double[3];
        for (int i = 0; i < NativeArray.Count(a); i++)
        {
            float* n = (float*)NativeArray.At(a, 12, i);
            for (int k = 0; k < 3; k++) r[k] = n[k];
            if (VG.Unitize(r, 3)) for (int k = 0; k < 3; k++) n[k] = (float)r[k];
        }
        return true;
    }
    internal static void FlipFace(int* f)
    {
        if (f[2] == f[3]) { int t = f[1]; f[1] = f[2]; f[2] = f[3] = t; }
        else { int t = f[1]; f[1] = f[3]; f[3] = t; }
    }
    static double Dist2(float* a, float* b) => (a[0] - b[0]) * (a[0] - b[0]) + (a[1] - b[1]) * (a[1] - b[1]) + (a[2] - b[2]) * (a[2] - b[2]);
    /// <summary>Each quad becomes two triangles split along its shorter diagonal; the second triangle goes to the end of m_F.</summary>
    internal static bool QuadsToTriangles(ON_Mesh* m)
    {
        int nf = FCount(m);
        bool fn = NativeArray.Count(&m->m_FN) == nf;
        for (int i = 0; i < nf; i++)
        {
            int* f = MeshOps.F(m, i);
            if (f[2] == f[3] || !MeshOps.FaceValid(f, VCount(m))) continue;
            int a = f[0], b = f[1], c = f[2], d = f[3];
            bool ac = Dist2(MeshOps.V(m, a), MeshOps.V(m, c)) <= Dist2(MeshOps.V(m, b), MeshOps.V(m, d));
            if (ac) { f[3] = c; MeshOps.SetTriangle(m, FCount(m), a, c, d); }
            else { f[2] = f[3] = d; MeshOps.SetTriangle(m, FCount(m), b, c, d); }
        }
        if (fn) MeshOps.ComputeFaceNormals(m);
        return true;
    }
    internal static bool ComputeFaceNormal(ON_Mesh* m, int fi)
    {
        if (!InRange(fi, FCount(m))) return false;
        MeshOps.Grow(&m->m_FN, 12, FCount(m));
        double* r = stackalloc double[3];
        MeshOps.FaceNormal(m, MeshOps.F(m, fi), r);
        bool ok = VG.Unitize(r, 3);
        float* n = (float*)NativeArray.At(&m->m_FN, 12, fi);
        for (int k = 0; k < 3; k++) n[k] = (float)r[k];
        return ok;
    }
    static List<IntPtr> VertexArrays(ON_Mesh* m)
    {
        var l = new List<IntPtr> { (IntPtr)(&m->m_V), (IntPtr)(&m->m_N), (IntPtr)(&m->m_T), (IntPtr)(&m->m_S), (IntPtr)(&m->m_K), (IntPtr)(&m->m_C), (IntPtr)(&m->m_H) };
        for (int i = 0; i < NativeArray.Count(&m->m_TC); i++) l.Add((IntPtr)(&TC(m, i)->m_T));
        return l;
    }
    static readonly int[] VertexSizes = { 12, 12, 8, 16, 16, 4, 1 };
    /// <summary>Vertex i becomes vertex ni[i] (ni numbers first occurrences in increasing order): per-vertex arrays are packed, faces renumbered.</summary>
    static void KeepVertices(ON_Mesh* m, int[] ni, int count)
    {
        int nv = VCount(m);
        var first = new int[count];
        for (int i = nv - 1; i >= 0; i--) if (ni[i] >= 0) first[ni[i]] = i;
        var arrays = VertexArrays(m);
        for (int j = 0; j < arrays.Count; j++)
        {
            void* a = (void*)arrays[j];
            int es = j < VertexSizes.Length ? VertexSizes[j] : 12;
            if (NativeArray.Count(a) != nv) continue;
            for (int i = 0; i < count; i++) if (first[i] != i) NativeHeap.Copy(NativeArray.At(a, es, i), NativeArray.At(a, es, first[i]), es);
            ((int*)a)[2] = count;
        }
        for (int fi = 0; fi < FCount(m); fi++) for (int k = 0; k < 4; k++) if (InRange(MeshOps.F(m, fi)[k], nv)) MeshOps.F(m, fi)[k] = ni[MeshOps.F(m, fi)[k]];
        if (PerV(m, &m->m_H)) m->m_hidden_count = Enumerable.Range(0, count).Count(i => NativeArray.Items(&m->m_H)[i] != 0);
    }
    internal static int CullUnusedVertices(ON_Mesh* m)
    {
        int nv = VCount(m), n = 0;
        var ni = new int[nv];
        for (int i = 0; i < nv; i++) ni[i] = -1;
        for (int fi = 0; fi < FCount(m); fi++) for (int k = 0; k < 4; k++) if (InRange(MeshOps.F(m, fi)[k], nv)) ni[MeshOps.F(m, fi)[k]] = 0;
        for (int i = 0; i < nv; i++) if (ni[i] == 0) ni[i] = n++;
        if (n < nv) KeepVertices(m, ni, n);
        return nv - n;
    }
    internal static bool Compact(ON_Mesh* m)
    {
        MeshOps.CullDegenerateFaces(m);
        CullUnusedVertices(m);
        var arrays = VertexArrays(m);
        for (int j = 0; j < arrays.Count; j++) NativeArray.Shrink((void*)arrays[j], j < VertexSizes.Length ? VertexSizes[j] : 12);
        NativeArray.Shrink(&m->m_F, 16);
        NativeArray.Shrink(&m->m_FN, 12);
        return MeshOps.IsValid(m);
    }
    static int Root(int[] rep, int i) { while (rep[i] != i) i = rep[i] = rep[rep[i]]; return i; }
    static bool Merge(ON_Mesh* m, int[] rep)
    {
        int nv = VCount(m), n = 0;
        var ni = new int[nv];
        for (int i = 0; i < nv; i++) ni[i] = Root(rep, i) == i ? n++ : ni[Root(rep, i)];
        if (n == nv) return false;
        KeepVertices(m, ni, n);
        return true;
    }
    /// <summary>Joins vertices whose coordinates differ by at most the tolerance and whose normals (if any) differ by at most the angle.</summary>
    internal static bool CombineCoincident(ON_Mesh* m, ON_3fVector tol, double cos_angle)
    {
        int nv = VCount(m);
        bool normals = MeshOps.HasVertexNormals(m);
        var rep = Enumerable.Range(0, nv).ToArray();
        var xs = new float[nv];
        for (int i = 0; i < nv; i++) xs[i] = MeshOps.V(m, i)[0];
        var order = Enumerable.Range(0, nv).ToArray();
        Array.Sort(xs, order);
        for (int a = 0; a < nv; a++)
            for (int b = a + 1; b < nv && xs[b] - xs[a] <= tol.x; b++)
            {
                int i = order[a], j = order[b];
                float* p = MeshOps.V(m, i), q = MeshOps.V(m, j);
                if (Math.Abs(p[1] - q[1]) > tol.y || Math.Abs(p[2] - q[2]) > tol.z) continue;
                if (normals)
                {
                    float* n = (float*)NativeArray.At(&m->m_N, 12, i), o = (float*)NativeArray.At(&m->m_N, 12, j);
                    if (n[0] * o[0] + n[1] * o[1] + n[2] * o[2] < cos_angle) continue;
                }
                int r = Root(rep, i), s = Root(rep, j);
                rep[Math.Max(r, s)] = Math.Min(r, s);
            }
        return Merge(m, rep);
    }
    static string Key(void* a, int es, int i) { var s = ""; for (int k = 0; k < es / 4; k++) s += ((float*)NativeArray.At(a, es, i))[k].ToString("R") + ","; return s; }
    internal static bool CombineIdentical(ON_Mesh* m, bool ignore_normals, bool ignore_tcs)
    {
        int nv = VCount(m);
        bool n = !ignore_normals && MeshOps.HasVertexNormals(m), t = !ignore_tcs && MeshOps.HasTextureCoordinates(m);
        var seen = new Dictionary<string, int>();
        var rep = new int[nv];
        for (int i = 0; i < nv; i++)
        {
            string k = Key(&m->m_V, 12, i) + (n ? Key(&m->m_N, 12, i) : "") + (t ? Key(&m->m_T, 8, i) : "");
            if (!seen.TryGetValue(k, out rep[i])) seen[k] = rep[i] = i;
        }
        return Merge(m, rep);
    }
    /// <summary>Appends the vertices and faces of o; a per-vertex or per-face array that only one of the two meshes has is dropped.</summary>
    internal static void Append(ON_Mesh* m, ON_Mesh* o)
    {
        int nv0 = VCount(m), nv1 = VCount(o), nf0 = FCount(m), nf1 = FCount(o);
        if (o == null || nv1 == 0) return;
        List<IntPtr> A = VertexArrays(m), B = VertexArrays(o);
        for (int j = 0; j < VertexSizes.Length; j++)
        {
            void* a = (void*)A[j], b = (void*)B[j];
            if (NativeArray.Count(a) == nv0 && NativeArray.Count(b) == nv1) NativeArray.Append(a, VertexSizes[j], nv1, NativeArray.Items(b));
            else NativeArray.Destroy(a);
        }
        if (NativeArray.Count(&m->m_FN) == nf0 && NativeArray.Count(&o->m_FN) == nf1) NativeArray.Append(&m->m_FN, 12, nf1, NativeArray.Items(&o->m_FN));
        else NativeArray.Destroy(&m->m_FN);
        for (int i = 0; i < nf1; i++) { int* f = MeshOps.F(o, i); MeshOps.SetQuad(m, nf0 + i, f[0] + nv0, f[1] + nv0, f[2] + nv0, f[3] + nv0); }
        m->m_hidden_count = PerV(m, &m->m_H) ? m->m_hidden_count + o->m_hidden_count : 0;
    }
    internal static bool DeleteFace(ON_Mesh* m, int fi)
    {
        if (!InRange(fi, FCount(m))) return false;
        if (NativeArray.Count(&m->m_FN) == FCount(m)) NativeArray.Remove(&m->m_FN, 12, fi);
        NativeArray.Remove(&m->m_F, 16, fi);
        return true;
    }
    internal static void SetHidden(ON_Mesh* m, int vi, bool hidden)
    {
        if (!InRange(vi, VCount(m)) || (!hidden && !PerV(m, &m->m_H))) return;
        MeshOps.PerVertex(m, &m->m_H, 1);
        byte* h = NativeArray.Items(&m->m_H);
        m->m_hidden_count += (hidden ? 1 : 0) - h[vi];
        h[vi] = (byte)(hidden ? 1 : 0);
    }
    /// <summary>The edge's two ends meet at its midpoint; faces that lose a side are removed, then unused vertices.</summary>
    internal static bool CollapseEdge(ON_Mesh* m, int e)
    {
        ON_MeshTopology* t = Topology(m);
        if (!InRange(e, NativeArray.Count(&t->m_tope)) || Edge(t, e)[0] == Edge(t, e)[1]) return false;
        ON_MeshTopologyVertex* a = TopV(t, Edge(t, e)[0]), b = TopV(t, Edge(t, e)[1]);
        int keep = Ints(a, 3)[0];
        var gone = new HashSet<int>(Enumerable.Range(0, b->m_v_count).Select(k => Ints(b, 3)[k]));
        var moved = Enumerable.Range(0, a->m_v_count).Select(k => Ints(a, 3)[k]).Concat(gone).ToList();
        float* p = MeshOps.V(m, keep), q = MeshOps.V(m, gone.First());
        double x = (p[0] + q[0]) / 2.0, y = (p[1] + q[1]) / 2.0, z = (p[2] + q[2]) / 2.0;
        foreach (int v in moved) MeshOps.SetVertex(m, v, x, y, z);
        for (int fi = 0; fi < FCount(m); fi++) for (int k = 0; k < 4; k++) if (gone.Contains(MeshOps.F(m, fi)[k])) MeshOps.F(m, fi)[k] = keep;
        MeshOps.CullDegenerateFaces(m);
        CullUnusedVertices(m);
        return true;
    }
    /// <summary>Triangles (p,q,r) and (q,p,s) on edge p-q become (p,s,r) and (s,q,r), when both are triangles of one orientation and r-s is no edge yet.</summary>
    internal static bool SwapEdge(ON_Mesh* m, int e, bool swap)
    {
        ON_MeshTopology* t = Topology(m);
        if (!InRange(e, NativeArray.Count(&t->m_tope)) || Edge(t, e)[2] != 2) return false;
        int f1 = Ints(Edge(t, e), 3)[0], f2 = Ints(Edge(t, e), 3)[1];
        int* A = MeshOps.F(m, f1), B = MeshOps.F(m, f2), map = Ints(&t->m_topv_map, 1);
        if (f1 == f2 || A[2] != A[3] || B[2] != B[3]) return false;
        int k = Array.IndexOf(new[] { TopF(t, f1)[0], TopF(t, f1)[1], TopF(t, f1)[2] }, e), j = Array.IndexOf(new[] { TopF(t, f2)[0], TopF(t, f2)[1], TopF(t, f2)[2] }, e);
        int p = A[k], q = A[(k + 1) % 3], r = A[(k + 2) % 3], s = B[(j + 2) % 3];
        if (map[B[j]] != map[q] || map[r] == map[s] || TopEdge(t, map[r], map[s]) >= 0) return false;
        if (!swap) return true;
        A[0] = p; A[1] = s; A[2] = A[3] = r;
        B[0] = s; B[1] = q; B[2] = B[3] = r;
        if (NativeArray.Count(&m->m_FN) == FCount(m)) { ComputeFaceNormal(m, f1); ComputeFaceNormal(m, f2); }
        return true;
    }

    // closed, manifold
    /// <summary>Uses of each undirected edge (by mesh or topological vertex): [0] faces, [1] sum of directions (+1 / -1).</summary>
    static Dictionary<long, int[]> EdgeUse(ON_Mesh* m, bool top)
    {
        int* map = top ? Ints(&Topology(m)->m_topv_map, 1) : null;
        var d = new Dictionary<long, int[]>();
        for (int fi = 0; fi < FCount(m); fi++)
        {
            int* f = MeshOps.F(m, fi);
            if (!MeshOps.FaceValid(f, VCount(m))) continue;
            int n = f[2] == f[3] ? 3 : 4;
            for (int k = 0; k < n; k++)
            {
                int a = f[k], b = f[(k + 1) % n];
                if (map != null) { a = map[a]; b = map[b]; }
                if (a == b) continue;
                long key = ((long)Math.Min(a, b) << 32) | (uint)Math.Max(a, b);
                if (!d.TryGetValue(key, out int[] u)) d[key] = u = new int[2];
                u[0]++; u[1] += a < b ? 1 : -1;
            }
        }
        return d;
    }
    internal static bool IsManifold(ON_Mesh* m, bool top, out bool oriented, out bool boundary)
    {
        var d = EdgeUse(m, top);
        oriented = d.Values.All(u => u[0] != 2 || u[1] == 0);
        boundary = d.Values.Any(u => u[0] == 1);
        return FCount(m) > 0 && d.Values.All(u => u[0] <= 2);
    }
    internal static void SetClosed(ON_Mesh* m, int closed) { *Slot(m, 680) = closed == 1 ? 1 : closed == 0 ? 2 : 0; *Slot(m, 688) = Hash(m); }
    /// <summary>Closed: every edge (between distinct locations) has two or more faces.</summary>
    internal static bool IsClosed(ON_Mesh* m)
    {
        if (*Slot(m, 680) != 0 && *Slot(m, 688) == Hash(m)) return *Slot(m, 680) == 1;
        return FCount(m) > 0 && EdgeUse(m, true).Values.All(u => u[0] >= 2);
    }

    // area, volume, mass properties
    internal static ON_MassProperties Mass(ON_Mesh* m, ON_3dPoint* basePoint, bool volume) { double e = 0; return Mass(m, basePoint, volume, ref e); }
    /// <summary>
    /// Sums over triangles (quads split 0-1-2, 0-2-3) or over tetrahedra from the base point (by default the middle of the bounding box):
    /// mass, first moments and second moments, with the world and centroid-centred ("ccs") second moments.
    /// </summary>
    internal static ON_MassProperties Mass(ON_Mesh* m, ON_3dPoint* basePoint, bool volume, ref double err)
    {
        var r = new ON_MassProperties { m_mass_type = volume ? 3 : 2 };
        double* b = stackalloc double[3], F = stackalloc double[3], S = stackalloc double[9], q = stackalloc double[9], s = stackalloc double[3];
        double* u = stackalloc double[3], v = stackalloc double[3], c = stackalloc double[3];
        int* idx = stackalloc int[3];
        double M = 0;
        err = 0;
        if (basePoint != null && basePoint->x != Globals.ON_UNSET_VALUE) { b[0] = basePoint->x; b[1] = basePoint->y; b[2] = basePoint->z; }
        else if (volume && VCount(m) > 0) for (int k = 0; k < 3; k++)
            {
                float lo = float.MaxValue, hi = float.MinValue;
                for (int i = 0; i < VCount(m); i++) { lo = Math.Min(lo, MeshOps.V(m, i)[k]); hi = Math.Max(hi, MeshOps.V(m, i)[k]); }
                b[k] = (lo + hi) / 2.0;
            }
        for (int fi = 0; fi < FCount(m); fi++)
        {
            int* f = MeshOps.F(m, fi);
            if (!MeshOps.FaceValid(f, VCount(m))) continue;
            for (int tri = 0; tri < (f[2] == f[3] ? 1 : 2); tri++)
            {
                idx[0] = f[0]; idx[1] = f[1 + tri]; idx[2] = f[2 + tri];
                for (int j = 0; j < 3; j++) for (int k = 0; k < 3; k++) q[3 * j + k] = MeshOps.V(m, idx[j])[k] - b[k];
                double w;
                if (volume) { VG.R(c) = VG.R(q + 3) ^ VG.R(q + 6); w = (q[0] * c[0] + q[1] * c[1] + q[2] * c[2]) / 6; }
                else
                {
                    for (int k = 0; k < 3; k++) { u[k] = q[3 + k] - q[k]; v[k] = q[6 + k] - q[k]; }
                    VG.R(c) = VG.R(u) ^ VG.R(v);
                    w = Math.Sqrt(c[0] * c[0] + c[1] * c[1] + c[2] * c[2]) / 2;
                }
                M += w;
                err += Math.Abs(w) * 3 * 1.2e-7;
                for (int k = 0; k < 3; k++) { s[k] = q[k] + q[3 + k] + q[6 + k]; F[k] += w * s[k] / (volume ? 4 : 3); }
                for (int i = 0; i < 3; i++) for (int k = 0; k < 3; k++)
                        S[3 * i + k] += w / (volume ? 20 : 12) * (q[i] * q[k] + q[3 + i] * q[3 + k] + q[6 + i] * q[6 + k] + s[i] * s[k]);
            }
        }
        global::Mass.Moments(&r, M, F, S, b);
        r.m_mass_err = err;
        return r;
    }
    internal static bool MassProperties(ON_Mesh* m, ON_MassProperties* mp, ON_3dPoint* basePoint, bool volume, bool mass, bool first, bool second, bool product)
    {
        if (FCount(m) == 0 || mp == null) return false;
        global::Mass.Store(mp, Mass(m, basePoint, volume), mass, first, second, product);
        return true;
    }
    internal static double Centroid(ON_MassProperties r, ON_3dPoint* p) { p->x = r.m_x0; p->y = r.m_y0; p->z = r.m_z0; return r.m_mass; }

    // partition
    /// <summary>Runs of consecutive faces whose vertex index span and triangle count (a quad counts 2) stay within the limits; null when one face alone exceeds them.</summary>
    internal static ON_MeshPartition* CreatePartition(ON_Mesh* m, int max_vertices, int max_triangles)
    {
        DestroyPartition(m);
        int nf = FCount(m);
        if (nf == 0 || max_vertices < 3 || max_triangles < 1) return null;
        ON_MeshPartition* p = Part(m);
        for (int i = 0; i < nf;)
        {
            int s = i, lo = int.MaxValue, hi = -1, tris = 0;
            for (; i < nf; i++)
            {
                int* f = MeshOps.F(m, i);
                int a = Math.Min(lo, Math.Min(Math.Min(f[0], f[1]), Math.Min(f[2], f[3]))), b = Math.Max(hi, Math.Max(Math.Max(f[0], f[1]), Math.Max(f[2], f[3])));
                int n = f[2] == f[3] ? 1 : 2;
                if (b - a + 1 > max_vertices || tris + n > max_triangles) break;
                lo = a; hi = b; tris += n;
            }
            if (i == s) { DestroyPartition(m); return null; }
            int* q = (int*)NativeArray.AppendNew(&p->m_part, 24);
            q[0] = lo; q[1] = hi + 1; q[2] = s; q[3] = i; q[4] = hi + 1 - lo; q[5] = tris;
        }
        p->m_partition_max_vertex_count = max_vertices;
        p->m_partition_max_triangle_count = max_triangles;
        return p;
    }
    internal static void DestroyPartition(ON_Mesh* m) { NativeArray.Destroy(&Part(m)->m_part); Part(m)->m_partition_max_vertex_count = Part(m)->m_partition_max_triangle_count = 0; }
    internal static ON_MeshPartition* CopyPartition(ON_MeshPartition* a, ON_MeshPartition* b) { *a = *b; NativeArray.Unshare(&a->m_part, 24); return a; }

    // curvature
    internal static ON_MeshCurvatureStats* ResetStats(ON_MeshCurvatureStats* a)
    {
        *a = default;
        a->m_mode = a->m_average = a->m_adev = a->m_range.m_t[0] = a->m_range.m_t[1] = Globals.ON_UNSET_VALUE;
        return a;
    }
    internal static ON_MeshCurvatureStats* CopyStats(ON_MeshCurvatureStats* a, ON_MeshCurvatureStats* b) { *a = *b; return a; }
    internal static double Radius(double k) => k > 0 ? 1 / k : 1e300;
    /// <summary>
    /// Statistics of one curvature per vertex (1 gaussian k1*k2, 2 |mean|, 3 min |k|, 4 max |k|) from m_K; values at or over 1e20 count as
    /// infinite. The mode is the middle of the fullest of 20 equal bins over the range.
    /// </summary>
    internal static bool CurvatureStats(ON_Mesh* m, int style, ON_MeshCurvatureStats* st)
    {
        if (st == null || style < 1 || style > 4 || !PerV(m, &m->m_K)) return false;
        ResetStats(st);
        st->m_style = style;
        st->m_infinity = 1e20;
        var x = new List<double>();
        for (int i = 0; i < VCount(m); i++)
        {
            double* k = (double*)NativeArray.At(&m->m_K, 16, i);
            double a = Math.Abs(k[0]), b = Math.Abs(k[1]);
            double c = style == 1 ? k[0] * k[1] : style == 2 ? Math.Abs(k[0] + k[1]) / 2 : style == 3 ? Math.Min(a, b) : Math.Max(a, b);
            if (double.IsNaN(c) || Math.Abs(c) >= st->m_infinity) st->m_count_infinite++; else x.Add(c);
        }
        st->m_count = x.Count;
        if (x.Count == 0) return true;
        double avg = x.Average(), lo = x.Min(), hi = x.Max(), w = (hi - lo) / 20;
        st->m_average = avg;
        st->m_adev = x.Average(c => Math.Abs(c - avg));
        st->m_range.m_t[0] = lo; st->m_range.m_t[1] = hi;
        var bins = new int[20];
        foreach (double c in x) bins[w > 0 ? Math.Min(19, (int)((c - lo) / w)) : 0]++;
        st->m_mode = lo + (Array.IndexOf(bins, bins.Max()) + 0.5) * w;
        return true;
    }
}
