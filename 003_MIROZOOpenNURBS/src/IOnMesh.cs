namespace MIROZO.OpenNURBS {
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Interface for ONX_API ON_Mesh type functionality.
    /// 
    /// More specifically,
    /// OnMesh is a class used to store and manipulate polygon meshes.
    /// 
    /// An OnMesh object can contain a mix of triangle and quad faces. 
    /// You can use the IsTriangle(), IsQuad(), 
    /// IsValid() method of OnMeshFace to detect the face metrics.
    /// </summary>
    /// 
    public interface IOnMesh : IOnGeometry
    {
        /// <summary>
        /// m_V holds the vertex positions; m_F holds faces whose indices point into m_V, so m_V
        /// must not shrink while faces still use it.
        /// </summary>
        IOn3fPointArray m_V { get; }
        IArrayOnMeshFace m_F { get; }
        /// <summary>
        /// Vertex normals; when present, there is one for each entry in m_V.
        /// </summary>
        IOn3fVectorArray m_N { get; }

        /// <summary>
        /// Face normals.  
        /// </summary>
        IOn3fVectorArray m_FN { get; }

        /// <summary>
        /// Mapping tag of the texture coordinates in m_T.
        /// </summary>
        IOnMappingTag m_Ttag { get; }
        IOnInterval get_m_srf_domain(int index1);

        /// <summary>
        /// Texture coordinates, one for each vertex; m_Ttag records which mapping made them.
        /// </summary>
        IOn2fPointArray m_T { get; }

        /// <summary>
        /// Cached texture coordinate sets, looked up by mapping id through
        /// CachedTextureCoordinates.
        /// </summary>
        IArrayOnTextureCoordinates m_TC { get; }
      
        /// <summary>
        /// Surface evaluation parameters for each vertex, tested by HasSurfaceParameters.
        /// </summary>
        IOn2dPointArray m_S { get; }
        
        /// <summary>
        /// Returns the index element.
        /// </summary>
        double get_m_srf_scale(int index1);

        /// <summary>
        /// Returns the index element.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_packed_tex_domain")]
        IOnInterval this[int index1] { get; }

        /// <summary>
        /// True when the packed texture region is rotated; it is read with the m_packed_tex_domain
        /// indexer.
        /// </summary>
        bool m_packed_tex_rotate { [return: MarshalAs(UnmanagedType.U1)]get; }

        /// <summary>
        /// Principal curvatures at the vertices.
        /// </summary>
        IArrayOnSurfaceCurvature m_K { get; }

        /// <summary>
        /// Mapping tag of the vertex colors in m_C.
        /// </summary> 
        IOnMappingTag m_Ctag { get; }

        /// <summary>
        /// If the i-th element of m_C is set, then it is a color for the
        /// i-th vertex and it is used when the mesh or object it
        /// belongs to is displayed using shading.  If m_C.Count() 
        /// is less than the vertex count, the default object color is used.
        /// </summary>  
        IArrayOnColor m_C { get; }

        /// <summary>
        /// Hidden flags of the vertices.
        /// </summary>
        IArraybool m_H { get; }

        /// <summary>
        /// Number of hidden vertices.  
        /// </summary>
        int m_hidden_count { get; }

        /// <summary>
        /// If a model component, like ON_3dmObject, is managing this object, 
        /// then m_parent is set to point to the manager.
        /// </summary>
        IOnObject m_parent { get; }

        /// <summary>
        /// Builds a reference to one vertex; the reference goes stale once this mesh changes.
        /// </summary>
        OnMeshVertexRef VertexRef(int mesh_V_index);
        OnMeshVertexRef VertexRef(IOnCOMPONENT_INDEX ci);

        /// <summary>
        /// There is a tope_index in MeshTopologyEdge that 
        /// points at the edge in the mesh (mesh::m_top.m_tope_edge[]).
        /// </summary>
        OnMeshEdgeRef EdgeRef(int tope_index);

        /// <summary>
        /// The COMPONENT_INDEX form of EdgeRef, with the same tope_index meaning.
        /// </summary>
        OnMeshEdgeRef EdgeRef(IOnCOMPONENT_INDEX ci);

        /// <summary>
        /// Builds a reference to one face, indexed into m_F; the reference goes stale when the mesh
        /// changes.
        /// </summary>
        OnMeshFaceRef FaceRef(int mesh_F_index);

        /// <summary>
        /// Builds the face reference from a component index.
        /// </summary>
        OnMeshFaceRef FaceRef(IOnCOMPONENT_INDEX ci);

        /// <summary>
        /// Returns a vertex, edge or face reference, according to the kind stored in ci.
        /// </summary>
        OnGeometry MeshComponent(IOnCOMPONENT_INDEX ci);


        /// <summary>
        /// Get the total number of vertices in this mesh
        /// </summary>
        /// 
        /// <returns>
        /// The number of vertices.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        int VertexCount();

        /// <summary>
        /// Get the total number of faces in this mesh
        /// </summary>
        /// <returns>
        /// The number of mesh faces.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        int FaceCount();

        /// <summary>
        /// Facetype counts from the mesh.
        /// </summary>
        /// 
        /// <since>5.0</since> 
        int QuadCount();

        /// <summary>
        /// Facetype counts from the mesh.
        /// </summary>
        /// 
        /// <since>5.0</since> 
        int TriangleCount();

        /// <summary>
        /// Test a mesh to see if it has vertex normals.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_N[] has more than zero values.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasVertexNormals();

        /// <summary>
        /// Test a mesh to see if it has face normals.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_FN[] has more than zero values.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasFaceNormals();

        /// <summary>
        /// Test a mesh to see if it has texture coordinates.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_T[] has more than zero values.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasTextureCoordinates();

        /// <summary>
        /// Test a mesh to see if it has surface evaluation parameters.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_S[] has more than zero values.
        /// </returns>
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasSurfaceParameters();

        /// <summary>
        /// Test a mesh to see if it has principal curvature evaluations.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_K[] has more than zero values.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasPrincipalCurvatures();

        /// <summary>
        /// Test a mesh to see if it has vertex colors.
        /// </summary>
        /// 
        /// <returns>
        /// true if m_C[] has more than zero values.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasVertexColors();

        /// <summary>
        /// Gives m_hidden_count, the number of true entries in m_H.
        /// </summary>
        int HiddenVertexCount();

        /// <summary>
        /// Statistics on curvature at at the vertices.
        /// </summary>
        /// 
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetCurvatureStats(OnEnumerations.curvature_style arg1, ref OnMeshCurvatureStats arg2);

        /// <summary>
        /// Get a copy of the IOnMeshParameters class.
        /// </summary>
        /// 
        /// <returns>
        /// A copy of the object if the object had a mesh parameters class.
        /// </returns>
        /// 
        /// <since>5.0</since>
        IOnMeshParameters MeshParameters();

        /// <summary>
        /// True when m_TC holds at least one cached set.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasCachedTextureCoordinates();

        /// <summary>
        /// Finds the cached coordinates for the mapping id given.
        /// </summary>
        IOnTextureCoordinates CachedTextureCoordinates(ref Guid mapping_id);

        /// <summary>
        /// Determine if the mesh has no naked edges.
        /// </summary>
        /// 
        /// <returns>
        /// true if there are no naked edges.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsClosed();

        /// <summary>
        /// With bTopologicalTest, vertices are matched by topology rather than by position; the ref
        /// outputs also report whether the mesh is oriented and whether it has a boundary.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsManifold([MarshalAs(UnmanagedType.U1)] bool bTopologicalTest);
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsManifold([MarshalAs(UnmanagedType.U1)] bool bTopologicalTest, ref bool pbIsOriented);
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsManifold([MarshalAs(UnmanagedType.U1)] bool bTopologicalTest, ref bool pbIsOriented, ref bool pbHasBoundary);

        /// <summary>
        /// Returns the area of the mesh.
        /// </summary>
        /// 
        /// <returns>
        /// the area.
        /// </returns>
        double Area();

        /// <summary>
        /// Returns the area of the mesh.
        /// </summary>
        /// 
        /// <param name="error_estimate">
        /// In error_estimate is filled in, it is set to an estimate
        /// of the absolute error in the area calculation.
        /// </param>
        /// 
        /// <returns>
        /// the area.
        /// </returns>
        /// 
        /// <since>5.0</since> 
        double Area(ref double error_estimate);

        /// <summary>
        /// The overload that takes area also returns the area worked out on the way, which saves a
        /// second pass.
        /// </summary>
        On3dPoint AreaCentroid();
        On3dPoint AreaCentroid(ref double area);

        /// <summary>
        /// The bool flags choose which groups of values are computed; leaving groups out saves
        /// time, and the matching m_bValid flags show which ones were filled.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool AreaMassProperties(ref OnMassProperties mp);
        [return: MarshalAs(UnmanagedType.U1)]
        bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea);
        [return: MarshalAs(UnmanagedType.U1)]
        bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);
        [return: MarshalAs(UnmanagedType.U1)]
        bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);
        [return: MarshalAs(UnmanagedType.U1)]
        bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);

        /// <summary>
        /// Meaningful only for a closed mesh; base_point moves the origin of the calculation to
        /// reduce round-off when far from the world origin.
        /// </summary>
        double Volume();
        double Volume(IOn3dPoint base_point);
        double Volume(IOn3dPoint base_point, ref double error_estimate);
        /// <summary>
        /// The overloads that take base_point and volume reuse that base point and also return the
        /// volume.
        /// </summary>
        On3dPoint VolumeCentroid();
        On3dPoint VolumeCentroid(IOn3dPoint base_point);
        On3dPoint VolumeCentroid(IOn3dPoint base_point, ref double volume);

        /// <summary>
        /// The same flags as AreaMassProperties; the last overload also takes a base point to
        /// reduce round-off.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp);
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume);
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);
        [return: MarshalAs(UnmanagedType.U1)]
        bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, IOn3dPoint base_point);

        /// <summary>
        /// Determine if a mesh vertex is hidden.  
        /// </summary>
        /// <param name="meshvi">index of the vertex</param>
        /// <returns>
        /// true if the vertex is hidden.
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        bool VertexIsHidden(int meshvi);

        /// <summary>
        /// Determine if a mesh face is hidden.  
        /// </summary>
        /// 
        /// <param name="meshfi">index of the face</param>
        /// 
        /// <returns>
        /// true if the face is hidden.
        /// </returns>
        /// 
        /// <since>5.0</since>
        [return: MarshalAs(UnmanagedType.U1)]
        bool FaceIsHidden(int meshfi);

        /// <summary>
        /// Topology is built from m_V and m_F, so it reflects the mesh only as long as those do not
        /// change.
        /// </summary>
        IOnMeshTopology Topology();
        /// <summary>
        /// Splits the mesh into smaller parts, for example for display.
        /// </summary>
        IOnMeshPartition Partition();

        /// <summary>
        /// True when the texture coordinates are packed into the m_packed_tex_domain region.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool HasPackedTextureRegion();
    }
}
