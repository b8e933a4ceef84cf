using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// One of a face's two sides as used by region topology; each face has two, selected by
  /// FaceSide(0 or 1).
  /// </summary>
  public interface IOnBrepFaceSide : IOnObject
  {
    /// <summary>
    /// Index in the parent brep region's face side arry.
    /// </summary>
    int m_faceside_index { get; }

    /// <returns>
    /// Parent "faceside to brep" relationship.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// Parent "faceside to region topology" relationship.
    /// </returns>
    OnBrepRegionTopology RegionTopology();

    /// <returns>
    ///  Parent "faceside to region" relationship.
    /// </returns>
    OnBrepRegion Region();

    /// <returns>
    /// Parent "faceside to face" relationship.
    /// </returns>
    OnBrepFace Face();

    /// <returns>
    /// Returns m_srf_dir, or if m_srf_dir == 0; return face Reversed is true ? -1 : +1;
    /// </returns>
    int SurfaceNormalDirection();

    /// <summary>
    /// Index of the region in the parent region topology's Regions array.
    /// </summary>
    int RegionIndex  //< parent region topology index
    { get; }

    /// <summary>
    /// Index of the face in brep.Faces that this side belongs to.
    /// </summary>
    int FaceIndex //< parent brep face index
    { get; }
    /// <summary>
    /// Stored direction of the side; 0 means unset, in which case SurfaceNormalDirection falls back
    /// to the face's Reversed flag.
    /// </summary>
    int m_srf_dir 
    { get; }
  }
}
