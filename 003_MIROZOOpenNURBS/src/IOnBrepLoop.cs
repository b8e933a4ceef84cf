using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Closed chain of trims on one face, listed in order through TrimIndices.
  /// </summary>
  public interface IOnBrepLoop : IOnGeometry
  {
    /// <summary>
    /// Index in the parent brep's loop array.
    /// </summary>
    int m_loop_index { get; }

    /// <summary>
    /// Indices of the loop's trims in brep.Trims.
    /// </summary>
    IArrayint TrimIndices { get; }

    /// <summary>
    /// Classification of the loop; see TYPE below.
    /// </summary>
    IOnBrepLoop.TYPE m_type { get; }

    /// <summary>
    /// Index of the face (in brep.Faces) this loop belongs to.
    /// </summary>
    int FaceIndex { get;  }

    /// <summary>
    /// (not saved in file) 2d bounding box if available.
    /// </summary>
    IOnBoundingBox m_pbox { get;  }

    /// <returns>
    /// Parent "loop to brep" relationship.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// Parent "loop to face" relationship.
    /// </returns>
    OnBrepFace Face();

    /// <param name="lti">
    /// Identifies the trim to retrieve by alocating a position in the loop.TrimIndices array.
    /// 0 &lt;= lti &lt; loop.TrimIndices.Count() is required.
    /// </param>
    /// <returns>
    /// The ON_BrepTrim referenced by the input.
    /// </returns>
    OnBrepTrim Trim(int lti);

    /// <returns>
    /// Number of trims that are associated with this loop.
    /// </returns>
    int TrimCount();

    /// <param name="trim">
    /// A pointer to the trim to query.
    /// </param>
    /// <returns>
    ///  Index of the trim in the the loop.TrimIndices array.
    /// returns -1 if trim is not a member of this loop.
    /// </returns>
    int IndexOfTrim(IOnBrepTrim trim);

    /// <returns>
    /// Index of the loop's underlying surface.
    /// </returns>
    int SurfaceIndexOf();

    /// <returns>
    /// Pointer to the loop's underlying surface.
    /// </returns>
    IOnSurface SurfaceOf();

    /// <summary>
    /// A topological classification of the loop's location on its surface.
    /// loop.<see cref="IOnBrepLoop.m_type"/>
    /// </summary>
    public enum TYPE : int
    {
      /// <summary>
      /// Number of defined type values, not a type itself; real types run from 0 to 5.
      /// </summary>
      type_count = 6,

      /// <summary>
      /// A loop that stands for a single point on the surface.
      /// </summary>
      ptonsrf = 5,

      /// <summary>
      /// A loop that stands for a curve on the surface rather than a boundary.
      /// </summary>
      crvonsrf = 4,

      /// <summary>
      /// A loop whose trims run along a slit cut into the face.
      /// </summary>
      slit = 3,

      inner = 2,   // inner boundary

      outer = 1,   // outer boundary

      unknown = 0  // no information available

    };

  }
}
