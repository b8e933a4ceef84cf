namespace MIROZO.OpenNURBS {
  /// <summary>
  /// During modeling operations, it is often convenient to have a reference
  /// to a particular mesh component. Mesh references become obsolete anytime
  /// components that make up the referenced mesh become obsolete.
  /// </summary>
  /// 
  public interface IOnMeshEdgeRef : IOnGeometry
  {
    /// <summary>
    /// Runtime reference to generating ON_mesh
    /// </summary>
    IOnMesh m_mesh { get; }

    /// <summary>
    /// edge index in the attached mesh
    /// </summary>
    int m_top_ei { get; }

    /// <summary>
    /// new hides the member of IOnGeometry; it returns the topology of m_mesh.
    /// </summary>
    new IOnMeshTopology MeshTopology();

    /// <summary>
    /// The segment between the two vertices of the topology edge.
    /// </summary>
    OnLine Line();

    /// <summary>
    /// The edge in the mesh topology chosen by m_top_ei.
    /// </summary>
    IOnMeshTopologyEdge MeshTopologyEdge();
  }
}
