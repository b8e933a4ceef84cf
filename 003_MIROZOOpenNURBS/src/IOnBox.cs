using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a box given by a plane frame and three intervals; coordinates are measured
  /// in that plane's axes, not in world axes.
  /// </summary>
  public interface IOnBox
  {
    /// <summary>
    /// Frame whose origin and axes give the coordinate system in which the three intervals are
    /// measured.
    /// </summary>
    IOnPlane plane { get; }
    IOnInterval XInterval { get; }
    IOnInterval YInterval { get; }
    IOnInterval ZInterval { get; }

    /// <summary>
    /// The U1 marshaling makes the native one-byte bool come back as a managed bool; this attribute
    /// is needed on every bool return and parameter that crosses the boundary.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    /// <summary>
    /// Point at the middle of each interval, mapped through the plane; the same as PointAt(0.5,
    /// 0.5, 0.5).
    /// </summary>
    On3dPoint Center();

    /// <summary>
    /// Fills an array with the box's eight corners; the result is false if the box is not valid.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetCorners(out ArrayOn3dPoint corners);

    /// <returns>
    /// An axis aligned bounding box of the box.
    /// </returns>
    OnBoundingBox BoundingBox();

    /// <returns>
    /// (r,s,t) box parameter space point.
    /// </returns>
    /// <param name="r">
    /// weight for x coordinate.
    /// (r=0 -> minimum x value, r=1 -> maximum x value).
    /// </param>
    /// <param name="s">
    /// weight for y coordinate.
    /// (s=0 -> minimum y value, s=1 -> maximum y value).
    /// </param>
    /// <param name="t">
    /// weight for z coordinate.
    /// (t=0 -> minimum z value, t=1 -> maximum z value).
    /// </param>
    On3dPoint PointAt(double r, double s, double t);

    /// <returns>
    /// The point on the box closest to a given 3d test point.
    /// </returns>
    /// <param name="test_point">3d point.</param>
    On3dPoint ClosestPointTo(IOn3dPoint test_point);

    /// <returns>
    /// true if successful; r, s and t receive the box parameters
    /// (0 &lt;= r, s, t &lt;= 1) of the point on the box closest to point,
    /// so that PointAt( r, s, t ) == ClosestPointTo(point).
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool ClosestPointTo(IOn3dPoint point, ref double r, ref double s, ref double t);

    /// <param name="tolerance">
    /// a dimension is active if its range is &gt; tolerance.
    /// </param>
    /// <returns>
    /// Number of active dimension with range &gt; tolerance.
    /// 0: box is a point and provides no direction information.
    /// 1: box is a 3d line segment and provides 1 direction of information.
    /// 2: box is a planar rectangle and provides 2 directions of information.
    /// 3: box is full dimensional and provides 3 directions of information.
    /// </returns>
    int IsDegenerate(double tolerance);

    /// <returns>
    /// Volume of the 3d box.
    /// </returns>
    double Volume();


    /// <returns>
    /// Area of the 2d box.
    /// </returns>
    double Area();
  }
}
