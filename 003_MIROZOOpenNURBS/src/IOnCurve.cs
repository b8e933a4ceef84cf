/*
 * Declares the read-only query surface of a curve: duplication, domain and span lookup, shape
 * tests, continuity checks, point and derivative evaluation, closest-point search, intersection,
 * length and arc-length queries, splitting, NURBS conversion and mass properties. Most operations
 * come as overload ladders in which each longer signature appends one trailing parameter, so
 * callers choose how many tolerances, hints or sub-domains to pass. Results come back either as
 * return values or through ref and out arguments, usually with a bool success flag, and bool
 * results are marshaled as one-byte unmanaged values.
 */
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Extends IOnGeometry, so anything typed as IOnCurve also offers that base contract.
  /// </summary>
  public interface IOnCurve : IOnGeometry
  {
    OnCurve DuplicateCurve();
    /// <summary>
    /// Reads the parameter domain by writing both ends through ref arguments, which the caller must
    /// initialize before the call because C# requires that for ref; Domain below returns the same
    /// kind of information as an OnInterval.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetDomain(ref double t0, ref double t1);
    OnInterval Domain();
    int SpanCount();
    /// <summary>
    /// knots is passed by ref, so an implementation may replace the caller's array with a new one
    /// of another length; read the array back after the call rather than keeping an earlier
    /// reference.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetSpanVector(ref double[] knots);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetSpanVectorIndex(double t, int side, ref int span_vector_index, OnInterval span_domain);
    int Degree();
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetParameterTolerance(double t, ref double tminus, ref double tplus);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsLinear();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsLinear(double tolerance);
    /// <summary>
    /// IsPolyline returns an int rather than a bool, and the longer overloads take ArrayOn3dPoint
    /// and Arraydouble containers passed by value, not by ref.
    /// </summary>
    int IsPolyline();
    int IsPolyline(ArrayOn3dPoint pline_points);
    int IsPolyline(ArrayOn3dPoint pline_points, Arraydouble pline_t);
    /// <summary>
    /// The IsArc and IsEllipse ladders take the plane as the IOnPlane interface and the arc or
    /// ellipse as the concrete OnArc or OnEllipse, and a tolerance can only be given in the
    /// four-argument form.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsArc();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsArc(IOnPlane plane);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsArc(IOnPlane plane, OnArc arc);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsArc(IOnPlane plane, OnArc arc, double tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsEllipse();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsEllipse(IOnPlane plane);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsEllipse(IOnPlane plane, OnEllipse ellipse);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsEllipse(IOnPlane plane, OnEllipse ellipse, double tolerance);
    /// <summary>
    /// IsPlanar takes the concrete OnPlane, unlike IsInPlane just below, which takes IOnPlane;
    /// again the tolerance appears only in the longest overload.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPlanar();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPlanar(OnPlane plane);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPlanar(OnPlane plane, double tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsInPlane(IOnPlane test_plane);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsInPlane(IOnPlane test_plane, double tolerance);
    /// <summary>
    /// IsClosable has no zero-argument form, so tolerance is always required, and min_abs_size and
    /// then min_rel_size are appended in turn.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsClosable(double tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsClosable(double tolerance, double min_abs_size);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsClosable(double tolerance, double min_abs_size, double min_rel_size);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsClosed();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPeriodic();
    /// <summary>
    /// The found parameter comes back through ref t, and longer overloads add ref hint and ref
    /// dtype, which the caller must declare and initialize; the cos-angle and curvature tolerances
    /// can only be passed together with hint and dtype.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance, double curvature_tolerance);
    /// <summary>
    /// IsContinuous grows one tolerance at a time after the ref hint, so passing a curvature
    /// tolerance also requires point, first-derivative, second-derivative and cos-angle tolerances.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance, double curvature_tolerance);
    /// <summary>
    /// PointAt, DerivativeAt, TangentAt and CurvatureAt return their values directly with no
    /// success flag, while the Ev and Evaluate families below report success through a bool result.
    /// </summary>
    On3dPoint PointAt(double t);
    On3dPoint PointAtStart();
    On3dPoint PointAtEnd();
    On3dVector DerivativeAt(double t);
    On3dVector TangentAt(double t);
    On3dVector CurvatureAt(double t);
    /// <summary>
    /// plane is passed by ref, so the implementation may assign the caller's OnPlane variable
    /// itself.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool FrameAt(double t, ref OnPlane plane);
    /// <summary>
    /// The Ev family writes into caller-initialized ref On3dPoint and On3dVector variables and
    /// takes side as a raw int plus an optional ref int hint; point, first and second derivative
    /// each have the same three-step overload ladder.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvPoint(double t, ref On3dPoint point);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvPoint(double t, ref On3dPoint point, int side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvPoint(double t, ref On3dPoint point, int side, ref int hint);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative, int side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative, int side, ref int hint);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative, int side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative, int side, ref int hint);
    /// <summary>
    /// The Evaluate family returns Point3d and Vector3d through out parameters, so an
    /// implementation must assign every output on every path, even when it returns false, and
    /// callers need not initialize them; side here is the typed EvaluateSide enum and there is no
    /// hint argument.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate1stDerivative(double t, out Point3d point, out Vector3d derivative1);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate1stDerivative(double t, out Point3d point, out Vector3d derivative1, EvaluateSide side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate2ndDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate2ndDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2, EvaluateSide side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate3rdDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2, out Vector3d derivative3);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate3rdDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2, out Vector3d derivative3, EvaluateSide side);
    /// <summary>
    /// The deepest evaluation offered here fills the point and four derivatives in one call.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate4thDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2, out Vector3d derivative3, out Vector3d derivative4);
    [return: MarshalAs(UnmanagedType.U1)]
    bool Evaluate4thDerivative(double t, out Point3d point, out Vector3d derivative1,
        out Vector3d derivative2, out Vector3d derivative3, out Vector3d derivative4, EvaluateSide side);
    /// <summary>
    /// EvTangent and EvCurvature follow the same side and hint ladder as EvPoint, with tangent and
    /// kappa as extra ref vectors.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent, int side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent, int side, ref int hint);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa, int side);
    [return: MarshalAs(UnmanagedType.U1)]
    bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa, int side, ref int hint);
    /// <summary>
    /// The found parameter comes back through ref t; longer overloads add maximum_distance and then
    /// an IOnInterval sub_domain, so a sub_domain can only be passed after a distance.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetClosestPoint(IOn3dPoint arg1, ref double t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetClosestPoint(IOn3dPoint arg1, ref double t, double maximum_distance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetClosestPoint(IOn3dPoint arg1, ref double t, double maximum_distance, IOnInterval sub_domain);
    /// <summary>
    /// Unlike GetClosestPoint, this search takes a seed_parameter as its starting point; t is again
    /// the ref output.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter, ref double t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter, ref double t, IOnInterval sub_domain);
    /// <summary>
    /// Intersections return an int and collect events in the ArrayOnX_EVENT passed by ref, so the
    /// implementation may replace the caller's array object; tolerances and domain limits are
    /// appended one by one.
    /// </summary>
    int IntersectSelf(ref ArrayOnX_EVENT x);
    int IntersectSelf(ref ArrayOnX_EVENT x, double intersection_tolerance);
    int IntersectSelf(ref ArrayOnX_EVENT x, double intersection_tolerance, IOnInterval curve_domain);
    int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x);
    int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance);
    int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance);
    int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain);
    int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval curveB_domain);
    /// <summary>
    /// The surface is limited by separate u and v intervals, so a v-domain can only be passed
    /// together with the curve domain and the u-domain.
    /// </summary>
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x);
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance);
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance);
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain);
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain);
    int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain, IOnInterval surfaceB_vdomain);
    /// <summary>
    /// GetLength, IsShort and the arc-length point queries can narrow the work to an IOnInterval
    /// sub_domain, always given as the last argument.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetLength(ref double length);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetLength(ref double length, double fractional_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetLength(ref double length, double fractional_tolerance, IOnInterval sub_domain);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsShort(double tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsShort(double tolerance, IOnInterval sub_domain);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoint(double s, ref double t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoint(double s, ref double t, double fractional_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoint(double s, ref double t, double fractional_tolerance, IOnInterval sub_domain);
    /// <summary>
    /// s is passed by value while t is ref, so the implementation may hand back a new parameter
    /// array in t.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoints(double[] s, ref double[] t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance, double fractional_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance, double fractional_tolerance, IOnInterval sub_domain);
    /// <summary>
    /// Both halves are ref OnCurve, so the implementation may assign the caller's variables
    /// directly.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Split(double t, ref OnCurve left_side, ref OnCurve right_side);
    /// <summary>
    /// GetNurbForm and HasNurbForm return int rather than bool; GetNurbForm writes through a ref
    /// OnNurbsCurve, while NurbsCurve returns one and can optionally receive an existing
    /// OnNurbsCurve as pNurbsCurve.
    /// </summary>
    int GetNurbForm(ref OnNurbsCurve nurbs_curve);
    int GetNurbForm(ref OnNurbsCurve nurbs_curve, double tolerance);
    int GetNurbForm(ref OnNurbsCurve nurbs_curve, double tolerance, IOnInterval subdomain);
    int HasNurbForm();
    OnNurbsCurve NurbsCurve();
    OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve);
    OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve, double tolerance);
    OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve, double tolerance, IOnInterval subdomain);
    /// <summary>
    /// These two are named as inverse conversions between a curve parameter and a NURBS-form
    /// parameter; each reads one double and writes the other through ref.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetCurveParameterFromNurbFormParameter(double nurbs_t, ref double curve_t);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetNurbFormParameterFromCurveParameter(double curve_t, ref double nurbs_t);
    /// <summary>
    /// Besides the return value, each bool flag argument in these ladders is marshaled as a single
    /// unmanaged byte, and rel_tol and then abs_tol come only after all four flags.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol);
    [return: MarshalAs(UnmanagedType.U1)]
    bool LengthMassProperties(ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bLength, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol);
    /// <summary>
    /// Every overload needs a base point and plane normal, followed by the same flag-then-tolerance
    /// ladder as LengthMassProperties.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol);
    [return: MarshalAs(UnmanagedType.U1)]
    bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, [MarshalAs(UnmanagedType.U1)] bool bArea, [MarshalAs(UnmanagedType.U1)] bool bFirstMoments, [MarshalAs(UnmanagedType.U1)] bool bSecondMoments, [MarshalAs(UnmanagedType.U1)] bool bProductMoments, double rel_tol, double abs_tol);
    /// <summary>
    /// The values are set explicitly, so casting gives 1 for from_below and 0 for from_above, and
    /// from_above is also what default(EvaluateSide) yields.
    /// </summary>
    public enum EvaluateSide { from_below = 1, from_above = 0 };
  }
}
