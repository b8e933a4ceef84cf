/*
 * Declares the bounding-box and closest-point queries that a 3D point array adds to the indexed
 * access it inherits from IArrayOn3dPoint. Each bool result crosses interop as a single byte. The
 * box overloads hand their result back in one of two ways: as an OnBoundingBox passed by
 * reference, or through two caller-supplied double arrays.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// DefaultMember("Item") makes the Item indexer the member that reflection invokes by default.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public interface IOn3dPointArray : IArrayOn3dPoint
  {
    OnBoundingBox BoundingBox();

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBoundingBox(ref OnBoundingBox bbox);

    /// <summary>
    /// bGrowBox is an int here rather than a bool, unlike the grow flag on IOn3dVectorArray.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax, int bGrowBox);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index, double maximum_distance);
  }
}
