namespace MIROZO.OpenNURBS {
  using System;
  using System.Drawing;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_Line type functionality.
  /// </summary>
  /// 
  public interface IOnLine
  {
    /// <summary>
    /// Reference to "From" point.
    /// </summary>
    IOn3dPoint from { get; }

    /// <summary>
    /// Reference to "To" point.
    /// </summary>
    IOn3dPoint to { get; }

    /// <summary>
    /// ON_Line::IsValid checks the from and to points for validity.
    /// </summary>
    /// 
    /// <returns>
    /// false if "from" or "to" point are not valid or are too far from the world origin.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    /// <summary>
    /// Creates the smallest 3d ON_BoundingBox containing the object.
    /// </summary>
    /// 
    /// <returns>Bounding box.</returns>
    /// 
    /// <since>5.0</since> 
    /// 
    OnBoundingBox BoundingBox();

    /// <summary>
    /// Get bsounding box that encloses the point set.
    /// </summary>
    /// <param name="bbox">returned bounding box enclosing points.</param>
    /// 
    /// <returns>
    /// Returns a tight bounding box that may have zero edge lengths.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBoundingBox(ref OnBoundingBox bbox);

    /// <summary>
    /// Get bsounding box that encloses the point set.
    /// </summary>
    /// <param name="bbox">returned bounding box enclosing points.</param>
    /// <param name="bGrowBox">
    /// If the input bGrowBox value is nonzero and box has a valid
    /// boundbing box intiailized, then the union of the bounding
    /// box of the points is calculated with box to create a larger box.
    /// </param>
    /// 
    /// <returns>
    /// Returns a tight bounding box that may have zero edge lengths.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);

    /// <summary>
    /// Get an accurate bounding box of the 3d curve's control polygon.
    /// This bounding box may be larger than the true bounding box.
    /// </summary>
    /// <param name="tight_bbox">bounding box</param>
    /// 
    /// <returns>
    /// True if successful.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox);

    /// <summary>
    /// Get an accurate bounding box of the 3d curve's control polygon.
    /// This bounding box may be larger than the true bounding box.
    /// </summary>
    /// <param name="tight_bbox">bounding box</param>
    /// <param name="bGrowBox">
    /// true means grow existing bounding box
    /// </param>
    /// 
    /// <returns>
    /// True if successful.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox);

    /// <summary>
    /// Get an accurate bounding box of the 3d curve's control polygon.
    /// This bounding box may be larger than the true bounding box.
    /// </summary>
    /// <param name="tight_bbox">bounding box</param>
    /// <param name="bGrowBox">
    /// true means grow existing bounding box
    /// </param>
    /// <param name="xform">
    /// if not nullptr, returns tight bounding box of transformed control polygon
    /// </param>
    /// 
    /// <returns>
    /// True if successful.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform);

    /// <summary>
    /// ON_Line::InPlane test to see if all the points lie in a 
    /// provided plane. (Default tolerance used)
    /// </summary>
    /// <param name="plane">Comparison plane.</param>
    /// 
    /// <returns>
    /// true if all the points lie in the provided ON_Plane.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool InPlane(ref OnPlane plane);

    /// <summary>
    /// ON_Line::InPlane tests to see if all the points lie in a
    /// provided plane.
    /// </summary>
    /// <param name="plane">Comparison plane.</param>
    /// <param name="tolerance">Comparison tolerance.</param>
    /// 
    /// <returns>
    /// true if all the points lie in the provided ON_Plane.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    [return: MarshalAs(UnmanagedType.U1)]
    bool InPlane(ref OnPlane plane, double tolerance);

    /// <summary>
    /// ON_Line::Length
    /// </summary>
    /// <returns>Length of the line.</returns>
    /// <since>5.0</since> 
    double Length();

    /// <summary>
    /// ON_Line::Return the vector from the start of the line to the end.
    /// Equal to line.to-line.from.
    /// </summary>
    /// <returns>direction of line.</returns>
    /// <since>5.0</since> 
    On3dVector Direction();

    /// <summary>
    /// ON_Line::Returns unit tangent on line.
    /// </summary>
    /// 
    /// <returns>
    /// If line.from is not equal to line.to, then returns
    /// line.Direction/line.Direction or the unit vector.
    /// If line.from is equal to line.to, then returns the
    /// zero vector.
    /// </returns>
    /// 
    /// <since>5.0</since> 
    On3dVector Tangent();

    /// <summary>
    /// Evaluate the line.
    /// 
    /// The line is parameterized over [0,1] with
    /// L(0) = from point and L(1) = to point.
    /// </summary>
    /// <param name="t">
    /// Evaluation parameter.
    /// If t = 0.0, this operator returns the from point.
    /// If t = 1.0, this operator returns the to point.
    /// </param>
    /// 
    /// <returns>Evaluation point.</returns>
    /// 
    /// <since>5.0</since> 
    On3dPoint PointAt(double t);

    /// <summary>
    /// ON_Line::ClosestPointTo
    /// </summary>
    /// 
    /// <returns>
    /// closest point on the line.  Always returns a value.
    /// </returns>
    /// 
    /// <since>5.0</since> 
    On3dPoint ClosestPointTo(IOn3dPoint test_point);

    /// <summary>
    /// ON_Line::ClosestPointTo
    /// </summary>
    /// <param name="test_point">3d test point</param>
    /// <param name="t">
    /// The point on the 3d line L(t) closest to testpoint is returned.
    /// If there are several closest points, then one with minimum |t| is returned.
    /// </param>
    /// <returns>
    /// True if successful.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool ClosestPointTo(IOn3dPoint test_point, ref double t);

    /// <summary>
    /// ON_Line::Distance to testpoint
    /// </summary>
    /// 
    /// <returns>Point to line distance.</returns>
    /// 
    /// <since>5.0</since> 
    double DistanceTo(IOn3dPoint test_point);

    /// <summary>
    /// ON_Line::MinimumDistanceTo
    /// </summary>
    /// <returns>Minimum distance between line and L.</returns>
    /// <since>5.0</since> 
    double MinimumDistanceTo(IOnLine L);

    /// <summary>
    /// ON_Line::MinimumDistanceTo
    /// </summary>
    /// <param name="P">Test point.</param>
    /// <returns>Minimum distance between line and P.</returns>
    /// <since>5.0</since> 
    double MinimumDistanceTo(IOn3dPoint P);

    /// <summary>
    /// ON_Line::MaximumDistanceTo
    /// 
    /// The maximum distance from a point on this line
    /// to a point on L.
    /// </summary>
    /// <returns>
    /// The maximum distance.  If the maximum distance could not be found, then -1 is returned.
    /// </returns>
    /// <since>5.0</since> 
    double MaximumDistanceTo(IOnLine L);

    /// <summary>
    /// ON_Line::MaximumDistanceTo
    /// 
    /// The maximum distance from a point on this line
    /// to the point P. 
    /// </summary>
    /// 
    /// <param name="P">test point.</param>
    ///
    /// <returns>
    /// The maximum distance.  If the maximum distance could not be found
    /// then -1 is returned.
    /// </returns>
    /// 
    /// <since>5.0</since> 
    double MaximumDistanceTo(IOn3dPoint P);

    /// <summary>
    /// ON_Line::IsFartherThan
    /// <para>
    /// Use this function to determine if the distance from this
    /// to P is > d.  This function short circuits when possible and
    /// is much faster than Maximum Distance for these situations.
    /// </para>
    /// </summary>
    /// <param name="d">Distance tolerance.</param>
    /// <param name="L">test ON_Line.</param>
    /// 
    /// <returns>
    /// true if MaximumDistanceTo(L) > d.
    /// </returns>
    /// 
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsFartherThan(double d, IOnLine L);

    /// <summary>
    /// ON_Line::IsFartherThan
    /// <para>
    /// Use this function to determine if the distance from this to P is > d.
    /// This function short circuits when possible and is much faster 
    /// than Maximum Distance for these situations.
    /// </para>
    /// </summary>
    /// <param name="d">distance tolerance</param>
    /// <param name="P">test point</param>
    /// <returns>
    /// true if MaximumDistanceTo(P) > d.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsFartherThan(double d, IOn3dPoint P);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// <param name="intersection_tolerance">A gap between points less than this is considered small.</param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// <param name="intersection_tolerance">A gap between points less than this is considered small.</param>
    /// <param name="overlap_tolerance">
    /// A gap between points less than this is considered small and the curves are considered overlapping.
    /// </param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// <param name="intersection_tolerance">A gap between points less than this is considered small.</param>
    /// <param name="overlap_tolerance">
    /// A gap between points less than this is considered small and the curves are considered overlapping.
    /// </param>
    /// <param name="line_domain">subdomain of line_domain to use for tersection calculation 
    /// (overrides domain passed in constructor.</param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance,
                         IOnInterval line_domain);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// <param name="intersection_tolerance">A gap between points less than this is considered small.</param>
    /// <param name="overlap_tolerance">
    /// A gap between points less than this is considered small and the curves are considered overlapping.
    /// </param>
    /// <param name="line_domain">
    /// subdomain of line_domain to use for tersection calculation 
    /// (overrides domain passed in constructor.
    /// </param>
    /// <param name="surfaceB_udomain">
    /// If bRestrictToSubdomains = true, then the calculation will be restricted to the 
    /// specified sub-domains
    /// </param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance,
                         IOnInterval line_domain, IOnInterval surfaceB_udomain);

    /// <summary>
    /// ON_Line::IntersectSurface - Intersect this line with an ON_Surface
    /// </summary>
    /// <param name="surfaceB">The other surface.</param>
    /// <param name="x">ON_X events returned here.</param>
    /// <param name="intersection_tolerance">A gap between points less than this is considered small.</param>
    /// <param name="overlap_tolerance">
    /// A gap between points less than this is considered small 
    /// and the curves are considered overlapping.
    /// </param>
    /// <param name="line_domain">
    /// subdomain of line_domain to use for tersection calculation 
    /// (overrides domain passed in constructor.
    /// </param>
    /// <param name="surfaceB_udomain">
    /// If bRestrictToSubdomains = true, then the calculation will be 
    /// restricted to the specified sub-domains
    /// </param>
    /// <param name="surfaceB_vdomain">
    /// If bRestrictToSubdomains = true, then the calculation will be 
    /// restricted to the specified sub-domains
    /// </param>
    /// 
    /// <returns>-1 (error), 0 (no intersections), 1 (intersection exists).</returns>
    /// 
    /// <since>5.0</since> 
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance,
                         IOnInterval line_domain, IOnInterval surfaceB_udomain, IOnInterval surfaceB_vdomain);
  }
}
