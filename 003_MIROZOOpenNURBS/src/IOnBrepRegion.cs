using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// A volume of space bounded by face sides; it need not be finite, so check IsFinite before using
  /// the volume or bounding box.
  /// </summary>
  public interface IOnBrepRegion : IOnObject
  {
    /// <summary>
    /// Index of this region in the region topology's Regions array.
    /// </summary>
    int m_region_index { get; }

    /// <returns>
    /// Parent "region to brep" relationship.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// Parent "region to region topology" relationship.
    /// </returns>
    OnBrepRegionTopology RegionTopology();

    /// <param name="rfsi">rfsi = index of face side in the region's FaceSideIndices array.</param>
    OnBrepFaceSide FaceSide(int rfsi);

    /// <returns>
    /// Return true if the region is closed or has an outer bounding box.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsFinite();

    /// <summary>
    /// Bounding box of the region; it is only meaningful when IsFinite() returns true.
    /// </summary>
    IOnBoundingBox BoundingBox();

    /// <summary>
    /// Indices into the parent region topology's FaceSides array.
    /// </summary>
    IArrayint FaceSideIndices
    { get; }

    /// <summary>
    /// Region classification code kept as a raw int.
    /// </summary>
    int m_type
    { get; }

    /// <summary>
    /// Stored bounding box of the region.
    /// </summary>
    IOnBoundingBox m_bbox
    { get; }


    /// <summary>
    /// Create a brep respresentation of this region without interior face sides and a closed outer polysurface.
    /// </summary>
    /// <param name="brep">is destroyed and overwritten by brep representation</param>
    /// <returns>  A brep or null on failure.</returns>
    OnBrep RegionBoundaryBrep(OnBrep brep);

    /// <param name="bArea">compute area</param>
    /// <param name="bFirstMoments">compute first moments.</param>
    /// <param name="bSecondMoments">compute second moments.</param>
    /// <param name="bProductMoments">compute product moments.</param>
    /// <param name="rel_tol">relative tolerance</param>
    /// <param name="abs_tol">absolute tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol);    

    /// <param name="bVolume">volume or mass</param>
    /// <param name="bFirstMoments">compute first moments.</param>
    /// <param name="bSecondMoments">compute second moments (a.k.a Mass_MOI[])</param>
    /// <param name="bProductMoments">compute product moments.</param>
    /// <param name="base_point">used for first and second moments.</param>
    /// <param name="rel_tol">relative tolerance</param>
    /// <param name="abs_tol">absolute tolerance</param>
    [return: MarshalAs(UnmanagedType.U1)]
    bool VolumeMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bVolume, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, On3dPoint base_point, double rel_tol, double abs_tol);

    /// <summary>
    /// 判断一个三维点是否位内部.
    /// Region need not be finite.
    /// </summary>
    /// <param name="P">3d point to test</param>
    /// <param name="tolerance">
    /// tiny value used to insure ray doesn't hit boundary at a singularity.
    /// 0 or negative means "fully bullet proof - 100% guarenteed to work". 
    /// (default = 1.0e-10)
    /// </param>
    /// <param name="bStrictlyInside">
    /// if true, return value is true if P is inside.  If false, then
    /// any closed set type of point on the region boundary (singularity, 
    /// edge, vertex or face) is considered to be inside.
    /// </param>
    /// <returns>true if P is inside.</returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPointInside(IOn3dPoint P, double tolerance, [MarshalAs(UnmanagedType.U1)] bool bStrictlyInside);
  }
}
