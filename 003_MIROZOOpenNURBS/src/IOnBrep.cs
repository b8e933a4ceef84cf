using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Brep: boundary representation of a model.
  /// Each component must be valid in order for the entire Brep to be valid.
  /// </summary>
  public interface IOnBrep : IOnGeometry
  {
    /// <summary>
    /// 2d trimming curves
    /// </summary>
    IOnCurveArray Curves2d { get; }

    /// <summary>
    /// 3d curves
    /// </summary>
    IOnCurveArray Curves3d { get; }

    /// <summary>
    /// surfaces
    /// </summary>
    IOnSurfaceArray Surfaces { get; }

    /// <summary>
    /// vertices
    /// </summary>
    IOnBrepVertexArray Vertices { get; }

    /// <summary>
    /// 3d curve and vertex topology
    /// </summary>
    IOnBrepEdgeArray Edges { get; }

    /// <summary>
    /// 2d curve topology
    /// </summary>
    IOnBrepTrimArray Trims { get; }

    /// <summary>
    /// 2d domain and pcurve loop topology
    /// </summary>
    IOnBrepLoopArray Loops { get; }

    /// <summary>
    /// surface and loop topology
    /// </summary>
    IOnBrepFaceArray Faces { get; }

    /// <summary>
    /// If this brep is a duplicate of other brep, return true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsDuplicate(IOnBrep other);

    /// <summary>
    /// If this brep is a duplicate of other brep, return true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsDuplicate(IOnBrep other, double tolerance);

    /// <summary>
    /// Create a mesh that approximates the surface using
    /// the specifed meshing parameters.
    /// </summary>
    /// <param name="mp">
    /// [In] meshing parameters.
    /// </param>
    /// <param name="mesh_list">
    /// [In/Out] receives the meshes of the brep faces.
    /// </param>
    /// <returns>
    /// Number of meshes.
    /// </returns>
    int CreateMesh(IOnMeshParameters mp, ref OnMesh[] mesh_list);

    /// <summary>
    /// GetMesh返回已经存在的网格
    /// </summary>
    int GetMesh(OnEnumerations.mesh_type mesh_type, ref IOnMesh[] meshes);

    /// <summary> AreaMassProperties 【计算面积和一阶矩】</summary>
    /// <param name="mp">Information about surfaces' mass poperties.</param>
    /// <returns>true if successful.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp);

    /// <param name="bArea">compute area</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea);

    /// <param name="bFirstMoments">compute first moment.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);

    /// <param name="bSecondMoments">compute second moment.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);

    /// <param name="bProductMoments">compute product moment</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);

    /// <param name="rel_tol">relative tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol);

    /// <param name="abs_tol">absolute tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol);

    /// <summary>VolumeMassProperties calcu volume</summary>
    /// <param name="mp">2 most common moments are volume and the mass.If mass = sita *vQ.  (sita is the density)</param>
    /// <returns>true if success.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp);

    /// <param name="bVolume">volume or mass</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume);

    /// <param name="bFirstMoments">compute first moments.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);

    /// <param name="bSecondMoments">compute second moments (a.k.a Mass_MOI[])</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);

    /// <param name="bProductMoments">compute product moments.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);

    /// <param name="base_point">used for first and second moments.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point);

    /// <param name="rel_tol">relative tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol);

    /// <param name="abs_tol">absolute tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point, double rel_tol, double abs_tol);

    /// <summary>
    /// Tests the brep's topology information.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidTopology();

    /// <summary>
    /// Tests the brep's topology information.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidTopology(OnTextLog text_log);

    /// <summary>
    /// Tests the brep's geometry information.
    /// </summary>
    /// <returns>
    /// true if the geometry is valid.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidGeometry();

    /// <summary>
    /// Tests the brep's geometry information.
    /// </summary>
    /// <returns>
    /// true if the geometry is valid.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidGeometry(OnTextLog text_log);

    /// <summary>
    /// Tests the brep's tolerances and flags.
    /// </summary>
    /// <returns>
    /// true if the tolerances and flags are valid.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidTolerancesAndFlags();

    /// <summary>
    /// Tests the brep's tolerances and flags.
    /// </summary>
    /// <returns>
    /// true if the tolerances and flags are valid.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidTolerancesAndFlags(OnTextLog text_log);

    /// <summary>
    /// You do not need to call this function unless you are testing specialized geometry code.
    /// Use ON_Brep::IsValid() to determine if a model is well formed.
    /// </summary>
    /// <param name="edge">
    /// edge to test.
    /// </param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidForV2(IOnBrepEdge edge);

    /// <param name="trim">trim to test.</param>
    /// <returns>
    /// This test makes sure the ON_BrepTrim.m_type is proper.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidForV2(IOnBrepTrim trim);

    /// <summary>
    /// Whole-brep form of the V2 check that runs the edge and trim tests on every component.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValidForV2();

    /// <returns>
    /// This determines the information required to propery set the ON_BrepTrim.m_type value.
    /// </returns>
    IOnBrepTrim.TYPE TrimType(IOnBrepTrim trim);

    /// <param name="bLazy">
    /// if bLazy is true and the value is known, then cached information        
    /// is returned instead of being computed.
    /// </param>
    /// <returns>
    /// This determines the information required to propery set the ON_BrepTrim.m_type value.
    /// </returns>
    IOnBrepTrim.TYPE TrimType(IOnBrepTrim trim, [MarshalAs(UnmanagedType.U1)] bool bLazy);

    /// <summary>
    /// Writes the 2d start point of Trims[trim_index] into arg2; the result is false if the index
    /// is out of range.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrim2dStart(int trim_index, ref On2dPoint arg2);

    /// <summary>
    /// Writes the 2d end point of Trims[trim_index] into arg2; the result is false if the index is
    /// out of range.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrim2dEnd(int trim_index, ref On2dPoint arg2);

    /// <summary>
    /// Writes the 3d start point of the trim, evaluated on its face surface, into arg2.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrim3dStart(int trim_index, ref On3dPoint arg2);

    /// <summary>
    /// Writes the 3d end point of the trim, evaluated on its face surface, into arg2.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrim3dEnd(int trim_index, ref On3dPoint arg2);

    /// <summary>
    /// Works out the loop's type from its trims; see IOnBrepLoop.TYPE for the possible values.
    /// </summary>
    IOnBrepLoop.TYPE ComputeLoopType(IOnBrepLoop loop);

    /// <summary>
    /// Takes the vertex by ref so that the computed tolerance is written back to the caller's
    /// vertex value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetVertexTolerance(ref OnBrepVertex vertex);

    /// <summary>
    /// When bLazy is true, a tolerance that is already known is kept rather than recomputed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetVertexTolerance(ref OnBrepVertex vertex, [MarshalAs(UnmanagedType.U1)] bool bLazy);

    /// <summary>
    /// Takes the trim by ref so that the computed trim tolerances are written back to the caller's
    /// value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetTrimTolerance(ref OnBrepTrim trim);

    /// <summary>
    /// When bLazy is true, tolerances that are already known are kept rather than recomputed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetTrimTolerance(ref OnBrepTrim trim, [MarshalAs(UnmanagedType.U1)] bool bLazy);

    /// <summary>
    /// Takes the edge by ref so that the computed edge tolerance is written back to the caller's
    /// value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetEdgeTolerance(ref OnBrepEdge edge);

    /// <summary>
    /// When bLazy is true, a tolerance that is already known is kept rather than recomputed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SetEdgeTolerance(ref OnBrepEdge edge, [MarshalAs(UnmanagedType.U1)] bool bLazy);

    /// <returns>number of faces using the surface.</returns>
    int SurfaceUseCount(int surface_index);

    /// <returns>number of faces using the surface.</returns>
    int SurfaceUseCount(int surface_index, int max_count);

    /// <returns>returns # of ON_BrepEdges using the 3d curve being queried.</returns>
    int EdgeCurveUseCount(int c3_index);

    /// <returns>returns # of ON_BrepEdges using the 3d curve being queried.</returns>
    int EdgeCurveUseCount(int c3_index, int max_count);

    /// <returns>returns # of ON_BrepTrims using the 2d curve being queried.</returns>
    int TrimCurveUseCount(int c2_index);

    /// <returns>returns # of ON_BrepTrims using the 2d curve being queried.</returns>
    int TrimCurveUseCount(int c2_index, int max_count);

    /// <summary>
    /// Evaluate the curves that make up the 3d points of the 2d loop. 
    /// </summary>
    /// <param name="loop">
    /// The loop to evaluate.
    /// </param>
    /// <param name="curve_list">
    /// Receives the 3d curves that make up the loop.
    /// </param>
    int Loop3dCurve(IOnBrepLoop loop, ref OnCurve[] curve_list);

    /// <summary>
    /// Evaluate the curves that make up the 3d points of the 2d loop. 
    /// </summary>
    /// <param name="loop">
    /// The loop to evaluate.
    /// </param>
    /// <param name="curve_list">
    /// Receives the 3d curves that make up the loop.
    /// </param>
    int Loop3dCurve(IOnBrepLoop loop, ref OnCurve[] curve_list, [MarshalAs(UnmanagedType.U1)] bool bRevCurveIfFaceRevIsTrue);

    /// <summary>
    /// Get a 3d curve that traces the loop. 
    /// </summary>                
    OnCurve Loop3dCurve(IOnBrepLoop loop);

    /// <summary>
    /// Get a 3d curve that traces the loop. 
    /// </summary>                
    OnCurve Loop3dCurve(IOnBrepLoop loop, [MarshalAs(UnmanagedType.U1)] bool bRevCurveIfFaceRevIsTrue);

    /// <returns>
    /// Get a 2d curve that traces the loop.
    /// </returns>
    OnCurve Loop2dCurve(IOnBrepLoop loop);

    /// <summary>
    /// Determines if the face normals point inward or outward.
    /// </summary>
    /// <returns>
    ///  1: face normals point outward,
    /// -1: face normals point inward,
    ///  0: unable to determine orientation of surface normals.
    /// </returns>
    int SolidOrientation();

    /// <summary>
    /// Tests whether the brep is a solid.
    /// </summary>
    /// <returns>
    /// true if the brep is a solid; 
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSolid();

    /// <returns>
    /// true if the brep is two-manifold topology;  
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsManifold();

    /// <returns>true if the brep is two-manifold topology; </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsManifold(ref bool pbIsOriented);

    /// <returns>true if the brep is two-manifold topology.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsManifold(ref bool pbIsOriented, ref bool pbHasBoundary);

    /// <summary>
    /// IsPointInside determines if a 3d point is inside a solid, but
    /// IsPointInside only works on solids (Brep.IsSolid() == true)
    /// and surface normals are assumed to be correct; please make 
    /// sure Brep.SolidOrientation() returns 1 or -1 when the brep
    /// bounds something.
    /// </summary>
    /// <param name="P">3d point to test</param>
    /// <param name="tolerance">
    /// tiny value used to insure ray doesn't hit boundary at a singularity.
    /// 0 or negative means "fully bullet proof - 100% guarenteed to work". 
    /// (default = 1.0e-10)
    /// </param>
    /// <param name="bStrictlyInside">
    /// if true, return value is true if P is inside.  If false, then
    /// any closed set type of point on the brep boundary (singularity, 
    /// edge, vertex or face) is considered to be inside.
    /// </param>
    /// <returns>true if P is inside.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPointInside(IOn3dPoint P, double tolerance, [MarshalAs(UnmanagedType.U1)] bool bStrictlyInside);

    /// <returns>true if the brep is a single surface.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSurface();

    /// <summary>
    /// Check if the face happens to define a surface.
    /// </summary>
    /// <param name="face_index">index of the face to check</param>
    /// <returns>
    /// true if the face is a surface.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool FaceIsSurface(int face_index);

    /// <returns>
    /// true if the loop is the outer boundary of a surface brep.  
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool LoopIsSurfaceBoundary(int loop_index);

    /// <returns> 
    /// 0 >> loop is not an outer loop;                  
    /// 1 >> loop is a counter-clockwise outer loop;     
    /// -1 >> loop is a clockwise outer loop.            
    /// </returns>
    int LoopDirection(IOnBrepLoop loop);

    /// <summary>
    /// Arrange loops in a face so that the outer loop (if any)
    /// is Loops[face.LoopIndices[0]], and the inner loops (if any) follow.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool SortFaceLoops(ref OnBrepFace face);

    /// <summary>
    /// Convert a parameter value on the edge's underlying curve to
    /// the corresponding parameter of the trim.
    /// </summary>
    /// <param name="trim_index">Trim to evaluate.</param>
    /// <param name="edge_t">edge parameter.</param>
    /// <param name="trim_t">receives the trim parameter.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrimParameter(int trim_index, double edge_t, ref double trim_t);

    /// <summary>
    /// Convert a parameter value on the edge's underlying curve to
    /// the corresponding parameter of the trim.
    /// </summary>
    /// <param name="trim_index">Trim to evaluate.</param>
    /// <param name="edge_t">edge parameter.</param>
    /// <param name="trim_t">receives the trim parameter.</param>
    /// <param name="bOkToBuildTrimPline">true to build a polyline curve for use in the search.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTrimParameter(int trim_index, double edge_t, ref double trim_t, [MarshalAs(UnmanagedType.U1)] bool bOkToBuildTrimPline);

    /// <summary>
    /// A trim must reference an edge.  This returns that information.
    /// </summary>
    /// <param name="trim_index">A trim to evaluate.</param>
    /// <param name="trim_t">The parameter value to locate.</param>
    /// <param name="edge_t">The produced parameter.</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetEdgeParameter(int trim_index, double trim_t, ref double edge_t);

    /// <summary>
    /// Get ON_Brep models for each connected component.
    /// </summary>
    int GetConnectedComponents(ref OnBrep[] components, [MarshalAs(UnmanagedType.U1)] bool bDuplicateMeshes);

    /// <summary>
    /// Builds a brep from the faces listed in sub_fi; sub_brep is passed in as the object that
    /// receives the result.
    /// </summary>
    OnBrep SubBrep(int[] sub_fi, OnBrep sub_brep);

    /// <summary>
    /// Test to see if the brep has valid region topology.
    /// </summary>
    /// <returns>true if region topology is not empty and final.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool HasRegionTopology();

    /// <returns>m_region_topology</returns>
    IOnBrepRegionTopology RegionTopology();

    /// <summary>
    /// Duplicates a single brep face as a new one-face brep.
    /// </summary>
    /// <param name="face_index">index of the face to duplicate</param>
    /// <param name="bDuplicateMeshes">if true, any meshes on the face are duplicated on the new brep</param>
    /// <returns>A new Brep instance if successful, null on failure.</returns>
    OnBrep DuplicateFace(int face_index, [MarshalAs(UnmanagedType.U1)]bool bDuplicateMeshes);

    /// <summary>
    /// Duplicates the faces with the given indices into one brep.
    /// </summary>
    /// <param name="face_index">an array of index of faces to duplicate</param>
    /// <param name="bDuplicateMeshes">if true, any meshes on the faces are duplicated on the new brep</param>
    /// <returns>A new Brep instance if successful, null on failure.</returns>
    OnBrep DuplicateFaces(int[] face_index, [MarshalAs(UnmanagedType.U1)]bool bDuplicateMeshes);

    /// <summary>
    /// Finds the index of the previous trim in the loop.
    /// </summary>
    /// <param name="index">The index of the trim to query; 0 &lt;= index &lt; Trims.Count() is required.</param>
    int PrevTrim(int index);

    /// <summary>
    /// Finds the index of the next trim in the loop.
    /// </summary>
    /// <param name="index">The index of the trim to query; 0 &lt;= index &lt; Trims.Count() is required.</param>
    int NextTrim(int index);

    /// <summary>
    /// Index of neighboring edge.
    /// </summary>
    /// <param name="current_edge_index">this->Edges[current_edge_index]</param>
    /// <param name="endi">
    /// (0/1) this->Edges[current_edge_index].Vertex(endi)
    /// identifies the vertex whose neighbor to will be searched for.
    /// </param>
    int PrevEdge(int current_edge_index, int endi);

    /// <summary>
    /// Index of neighboring edge.
    /// </summary>
    /// <param name="current_edge_index">this->Edges[current_edge_index]</param>
    /// <param name="endi">
    /// (0/1) this->Edges[current_edge_index].Vertex(endi)
    /// identifies the vertex whose neighbor to will be searched for.
    /// </param>
    /// <param name="prev_endi">
    /// receives value (0/1) that identifies which end of the returned edge.
    /// </param>
    int PrevEdge(int current_edge_index, int endi, ref int prev_endi);

    /// <summary>
    /// Index of neighboring edge.
    /// </summary>
    /// <param name="current_edge_index">this->Edges[current_edge_index]</param>
    /// <param name="endi">
    /// (0/1) this->Edges[current_edge_index].Vertex(endi)
    /// identifies the vertex whose neighbor to will be searched for.
    /// </param>
    int NextEdge(int current_edge_index, int endi);

    /// <summary>
    /// Index of neighboring edge.
    /// </summary>
    /// <param name="current_edge_index">this->Edges[current_edge_index]</param>
    /// <param name="endi">
    /// (0/1) this->Edges[current_edge_index].Vertex(endi) 
    /// identifies the vertex whose neighbor to will be searched for.
    /// </param>
    /// <param name="next_endi">
    /// Receives value (0/1) that identifies which end of the returned edge.
    /// </param>
    int NextEdge(int current_edge_index, int endi, ref int next_endi);

    /// <param name="component_index">type and index of component.</param>
    /// <returns>
    /// The brep component identified by the component index.  The component
    /// pointer will be null if the component_index is not valid.
    /// </returns>
    IOnGeometry BrepComponent(IOnCOMPONENT_INDEX component_index);

    /// <param name="vertex_index">
    /// type and index of vertex to retrieve.
    /// </param>
    /// <returns>
    /// Vertex definition.  If the type or index of the input is not valid
    /// then an invalid ON_BrepVertex is returned.
    /// </returns>
    OnBrepVertex Vertex(IOnCOMPONENT_INDEX vertex_index);

    /// <param name="vertex_index">
    /// Index of vertex to retrieve.
    /// </param>
    /// <returns>
    /// Vertex definition.  If the index is not valid
    /// then an invalid ON_BrepVertex is returned.
    /// </returns>
    OnBrepVertex Vertex(int vertex_index);

    /// <param name="edge_index">
    /// Type and index of edge to retrieve.
    /// </param>
    /// <returns>
    /// Edge definition. If the type or index of the input is not valid,
    /// then an invalid ON_BrepEdge is returned.
    /// </returns>
    OnBrepEdge Edge(IOnCOMPONENT_INDEX edge_index);

    /// <param name="edge_index">
    /// index of edge to retrieve.
    /// </param>
    /// <returns>
    /// Edge definition. If the index is not valid,
    /// then an invalid ON_BrepEdge is returned.
    /// </returns>
    OnBrepEdge Edge(int edge_index);

    /// <param name="trim_index">
    /// Type and index of trim to retrieve.
    /// </param>
    /// <returns>
    /// Trim definition. If the type or index of the input is not valid,
    /// then an invalid ON_BrepTrim is returned.
    /// </returns>
    OnBrepTrim Trim(IOnCOMPONENT_INDEX trim_index);

    /// <param name="trim_index">
    /// Index of trim to retrieve.
    /// </param>
    /// <returns>
    /// Trim definition. If the index is not valid,
    /// then an invalid ON_BrepTrim is returned.
    /// </returns>
    OnBrepTrim Trim(int trim_index);

    /// <param name="loop_index">
    /// Type and index of loop to retrieve.
    /// </param>
    /// <returns>
    /// Loop definition. If the type or index of the 
    /// input is not valid, then an invalid ON_BrepLoop is returned.
    /// </returns>
    OnBrepLoop Loop(IOnCOMPONENT_INDEX loop_index);

    /// <param name="loop_index">
    /// Index of loop to retrieve.
    /// </param>
    /// <returns>
    /// Loop definition. If the type or index of the 
    /// input is not valid, then an invalid ON_BrepLoop is returned.
    /// </returns>
    OnBrepLoop Loop(int loop_index);

    /// <param name="face_index">
    /// Type and index of face to retrieve.
    /// </param>
    /// <returns>
    /// Face definition. If the type or index of the 
    /// input is not valid, then an invalid ON_BrepFace is returned.
    /// </returns>
    OnBrepFace Face(IOnCOMPONENT_INDEX face_index);

    /// <param name="face_index">
    /// Index of face to retrieve.
    /// </param>
    /// <returns>
    /// Face definition. If the index 
    /// is not valid, then an invalid ON_BrepFace is returned.
    /// </returns>
    OnBrepFace Face(int face_index);
  }
}
