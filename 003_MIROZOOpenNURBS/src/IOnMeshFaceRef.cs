namespace MIROZO.OpenNURBS {
  /// <summary>
  /// During modeling operations, it is often convenient to have a reference
  /// to a particular mesh component. Mesh references become obsolete anytime
  /// components that make up the referenced mesh become obsolete.
  /// </summary>
  /// 
  public interface IOnMeshFaceRef : IOnGeometry
  {
    /// <summary>
    /// Runtime reference to generating ON_mesh
    /// </summary>
    IOnMesh m_mesh { get; }

    /// <summary>
    /// face index in the attached ON_mesh
    /// </summary>
    int m_mesh_fi { get; }

    /// <summary>
    /// new hides the member of IOnGeometry; it returns the topology of m_mesh.
    /// </summary>
    new IOnMeshTopology MeshTopology();

    /// <summary>
    /// The face at index m_mesh_fi in m_mesh.m_F.
    /// </summary>
    IOnMeshFace MeshFace();

    /// <summary>
    /// The topology face that matches m_mesh_fi.
    /// </summary>
    IOnMeshTopologyFace MeshTopologyFace();
  }
}
