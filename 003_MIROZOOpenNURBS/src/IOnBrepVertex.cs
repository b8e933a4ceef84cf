using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Topological vertex that acts as a point and is shared by the edges listed in EdgeIndices.
  /// </summary>
  public interface IOnBrepVertex : IOnPoint
  {
    /// <summary>
    /// Index in the parent brep's vertex array.
    /// </summary>
    int m_vertex_index { get; }

    /// <summary>
    /// Indices of brep edges that start or end at this vertex.
    /// </summary>
    /// <remarks>
    /// index into brep.Edges (0 &lt;= ei &lt; brep.Edges.Count()).
    /// </remarks>
    IArrayint EdgeIndices { get; }

    /// <summary>
    /// Tolerance for the 3d location.
    /// </summary>
    double m_tolerance { get; }

    /// <returns>
    /// Component index of the vertex.
    /// </returns>
    OnCOMPONENT_INDEX ComponentIndex();

    /// <summary>
    /// 3d location of the vertex.
    /// </summary>
    On3dPoint Point();

    /// <returns>
    /// Vertex location tolerance.
    /// </returns>
    double Tolerance();

    /// <returns>
    /// Number of edges that start or end at this vertex.
    /// </returns>
    int EdgeCount();
  }
}
