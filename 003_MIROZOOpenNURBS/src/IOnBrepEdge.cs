using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Topological edge that acts as a curve proxy for a 3d curve in brep.Curves3d and joins two
  /// vertices.
  /// </summary>
  public interface IOnBrepEdge : IOnCurveProxy
  {
    /// <summary>
    /// Index in the parent brep's edge array.
    /// </summary>
    int m_edge_index { get; }

    /// <summary>
    /// index into brep.Curves3d (0 &lt;= Curve3dIndex &lt; brep.Curves3d.Count()).
    /// </summary>
    int Curve3dIndex { get; }

    // And here are the indices for the two vertices that bound the edge.
    /// <summary>
    /// Indices into brep.Vertices (0 &lt;= vi &lt; brep.Vertices.Count()).
    /// </summary>
    /// <param name="index1">[in] 0 &lt;= index1 &lt; 2.</param>
    [IndexerName("m_vi")]
    int this[int index1] { get;  } 

    /// <summary>
    /// Indices of brep trims that reference this 3d curve, or have
    /// curves that are coincident with this edge.  
    /// </summary>
    /// <remarks>
    /// index into brep.Trims
    /// (0 &lt;= ti &lt; brep.Trims.Count()).
    /// </remarks>
    IArrayint TrimIndices { get; }

    /// <summary>
    /// Tolerance that makes the edge 3d curve and trim 2d curves
    /// match.  Euclidean distance between each of the trim
    /// curves and the edge curve is always &lt;= this tolerance.
    /// </summary>
    double m_tolerance { get; }

    /// <returns>
    /// Parent "edge to brep" relationship.
    /// </returns>
    OnBrep Brep();

    /// <param name="eti">
    /// Identifies the trim to retrieve by alocating a position in the TrimIndices array.
    /// </param>
    /// <returns>
    /// Trim of this edge corresponding to this->TrimIndices[eti].
    /// </returns>
    OnBrepTrim Trim(int eti);

    /// <returns>
    /// Number of trims that are associated with this edge.
    /// </returns>
    int TrimCount();

    /// <param name="evi">
    /// identifies the vertex to retrieve. must be 0 or 1.
    /// </param>
    /// <returns>
    ///  Vertex of this edge corresponding to this->m_vi[evi].
    /// </returns>
    OnBrepVertex Vertex(int evi);

    /// <returns>
    /// Component index of the edge.
    /// </returns>
    OnCOMPONENT_INDEX ComponentIndex();

    /// <summary>
    /// Returns true if this edge is a two-sided edge whose two faces have normal vectors
    /// that have an angle between them that is less than or equal to ON_DEFAULT_ANGLE_TOLERANCE_RADIANS.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSmoothManifoldEdge();

    /// <summary>
    /// Returns true if this edge is a two-sided edge whose two faces have normal vectors
    /// that have an angle between them that is less than or equal to angle_tolerance.
    /// </summary>
    /// <param name="angle_tolerance">
    /// Radians
    /// </param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSmoothManifoldEdge(double angle_tolerance);

    /// <returns>
    /// Index of the edge's 3d curve in the OnBrep's 3d curve array.
    /// </returns>
    int EdgeCurveIndexOf();

    /// <returns>
    /// Pointer to the edge's 3d curve.
    /// </returns> 
    IOnCurve EdgeCurveOf();
  }
}
