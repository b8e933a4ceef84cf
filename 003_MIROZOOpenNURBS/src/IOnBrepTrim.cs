using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Parameter-space curve on a face surface that acts as a curve proxy for
  /// brep.Curves2d[Curve2dIndex] and maps to an edge unless EdgeIndex is -1.
  /// </summary>
  public interface IOnBrepTrim : IOnCurveProxy
  {
    /// <summary>
    /// Index in the parent brep's trim array.
    /// </summary>
    int m_trim_index { get; }

    // This is the parameter space curve that is the geometry of the BrepTrim.
    /// <summary>
    /// index into brep.Curves2d (0 &lt;= Curve2dIndex &lt; brep.Curves2d.Count()).
    /// </summary>
    int Curve2dIndex { get; }

    // If this is not -1 then it is the index of the corresponding brep edge
    // index into brep.Edges (0 <= ei < brep.Edges.Count()).
    // This trim is monotone mapped to the corresponding edge and
    // and shares the same domain.
    int EdgeIndex { get; }

    /// <summary>
    /// Getter for the trim's two vertex indices; index1 must be 0 or 1.
    /// </summary>
    [SpecialName]
    int get_m_vi(int index1);

    /// <summary>
    /// If true, the trim's orientation is reversed with respect to the
    /// the orientation of the edge that underlies the trim.
    /// </summary>
    bool Reversed3d
    { [return: MarshalAs(UnmanagedType.U1)] get;}

    /// <summary>
    /// Topological classification of the trim; see TYPE below.
    /// </summary>
    IOnBrepTrim.TYPE m_type { get; }

    /// <summary>
    /// Which iso direction or side of the surface domain the 2d curve lies on, if any.
    /// </summary>
    IOnSurface.ISO Isoparametric { get; }

    /// <summary>
    /// Index of the loop the trim belongs to.
    /// </summary>
    int LoopIndex { get; }

    /// <summary>
    /// Tolerance that makes the trim 2d curve and edge 3d curve match.
    /// The Euclidean distance between the 3d curve evaluated using this 
    /// trim's surface parameterization is always &lt;= this tolerance of 
    /// the edge 3d curve evaluated at the corresponding edge curve's parameter.
    /// </summary>
    [IndexerName("m_tolerance")]
    double this[int index1] { get; }

    /// <summary>
    /// If not null, then this trim has a parameter space polyline proxy.
    /// </summary>
    IArrayOnBrepTrimPoint m_pline { get; }

    /// <summary>
    /// Bounding box in parameter space.
    /// </summary>
    IOnBoundingBox m_pbox { get; }

    /// <returns>
    /// Pointer to brep that owns trim.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// Pointer to loop trim belongs to.
    /// </returns>
    OnBrepLoop Loop();

    /// <returns>
    /// Pointer to brep face containing this trim.
    /// </returns>
    OnBrepFace Face();

    /// <returns>
    /// Pointer to brep edge the trim is refers to (EdgeIndex).
    /// </returns>
    OnBrepEdge Edge();

    /// <param name="tvi">
    /// tvi Identifsies the vertex to retrieve.  0 or 1.
    /// </param>
    /// <returns>
    /// Pointer to one of the Trim's two vertices.
    /// </returns>
    OnBrepVertex Vertex(int tvi);

    /// <returns>
    /// Component index of the trim.
    /// </returns>
    OnCOMPONENT_INDEX ComponentIndex();

    /// <returns>
    /// Pointer to 2d trim curve.
    /// </returns>
    IOnCurve TrimCurveOf();


    /// <returns>
    /// Pointer to 3d edge curve.
    /// </returns>
    IOnCurve EdgeCurveOf();



    /// <returns>
    /// Pointer to surface containing the trim.
    /// </returns>
    IOnSurface SurfaceOf();

    /// <returns>
    /// Index of the trim's 2d curve in the OnBrep's 2d curve arrary.
    /// </returns>
    int TrimCurveIndexOf();

    /// <returns>
    /// Index of the trim's 3d edge curve.
    /// </returns>
    int EdgeCurveIndexOf();

    /// <returns>
    /// index of this trim's surface.
    /// </returns>
    int SurfaceIndexOf();

    /// <returns>
    /// Index of the face that contains this trim.
    /// </returns>
    int FaceIndexOf();

    /// <returns>
    /// true if this->m_type == ON_BrepTrim::slit
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSlit();

    /// <summary>
    /// true if this->m_type == ON_BrepTrim::seam    
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsSeam();

    /// <summary>
    /// Topological type of a trim.
    /// </summary>
    public enum TYPE : int
    {
      /// <summary>
      /// Present only to keep the enum at 32 bits across the native boundary; it is never a real
      /// trim type.
      /// </summary>
      force_32_bit_trim_type = -1,

      /// <summary>
      /// Number of defined type values, not a type itself.
      /// </summary>
      trim_type_count = 8,

      /// <summary>
      /// A trim that runs along a slit cut into the face.
      /// </summary>
      slit = 7,

      /// <summary>
      /// A trim that stands for a single point on the surface.
      /// </summary>
      ptonsrf = 6,

      /// <summary>
      /// A trim that stands for a curve on the surface rather than a boundary.
      /// </summary>
      crvonsrf = 5,

      /// <summary>
      /// A singular trim is used to represent a vertex in the parameter space of a surface.
      /// </summary>
      singular = 4,

      /// <summary>
      /// One of the two trims of a face that meet along a closed surface's seam and share one edge.
      /// </summary>
      seam = 3,

      /// <summary>
      /// A trim whose edge is shared with a trim of another face.
      /// </summary>
      mated = 2,

      boundary = 1,            //  The trim's 3d edge has valance 1.  
      // A valance 1 edge is not shared by another part of the brep.

      unknown = 0              // No information is know about the trim or the status bits have not been set.

    };
  }
}
