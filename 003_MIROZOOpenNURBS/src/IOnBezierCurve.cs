/*
 * Read-only contract for a Bezier curve: raw fields, bounding boxes, evaluation at a parameter,
 * control-vertex access, splitting, closest-point search and intersections with other Bezier
 * curves and surfaces. Evaluation comes in two styles. PointAt, DerivativeAt, TangentAt and
 * CurvatureAt return a value, while the Ev methods fill ref point and vector arguments and return
 * a bool. Most searches are overload chains in which each step adds one trailing tolerance or
 * interval argument.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBezierCurve
	{
		int m_dim
		{
			get;
		}
		/// <summary>
		/// m_is_rat is an int here, whereas IOnBezierCage exposes the same field as a bool, so code
		/// moving between the two types must convert.
		/// </summary>
		int m_is_rat
		{
			get;
		}
		int m_order
		{
			get;
		}
		/// <summary>
		/// A curve has a single stride value, unlike the per-direction indexed stride on the cage
		/// and surface types.
		/// </summary>
		int m_cv_stride
		{
			get;
		}
		int m_cv_capacity
		{
			get;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsValid();
		void Dump(ref OnTextLog arg1);
		int Dimension();
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetBoundingBox(ref OnBoundingBox bbox);
		/// <summary>
		/// bGrowBox is an int, not a bool, so it crosses interop as a 32-bit integer rather than
		/// the one-byte form used for bool results.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);
		/// <summary>
		/// BoundingBox returns the box by value, while GetBoundingBox writes into a caller-supplied
		/// ref box.
		/// </summary>
		OnBoundingBox BoundingBox();
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform);
		OnInterval Domain();
		On3dPoint PointAt(double t);
		On3dVector DerivativeAt(double t);
		On3dVector TangentAt(double t);
		On3dVector CurvatureAt(double t);
		/// <summary>
		/// EvPoint, Ev1Der and Ev2Der each add one more ref output, so Ev2Der fills the point plus
		/// the first and second derivatives in one call.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool EvPoint(double t, ref On3dPoint point);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative);
		/// <summary>
		/// EvTangent returns the point together with the tangent, and EvCurvature adds the
		/// curvature vector kappa.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent);
		[return: MarshalAs(UnmanagedType.U1)]
		bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetNurbForm(ref OnNurbsCurve nurbs_curve);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsRational();
		int CVSize();
		int CVCount();
		int Order();
		int Degree();
		OnEnumerations.point_style CVStyle();
		double Weight(int cv_index);
		/// <summary>
		/// GetCV has a four-coordinate and a three-coordinate overload selected by the ref
		/// argument's type; Weight(cv_index) reads the weight separately.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int cv_index, ref On4dPoint point);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int cv_index, ref On3dPoint point);
		/// <summary>
		/// Split cuts at one parameter t and writes the two pieces into the ref left_side and
		/// right_side curves.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool Split(double t, ref OnBezierCurve left_side, ref OnBezierCurve right_side);
		double ControlPolygonLength();
		/// <summary>
		/// Overloads add maximum_distance and then sub_domain; t is passed by ref so the found
		/// parameter can be written back. GetLocalClosestPoint also takes a seed_parameter.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double t);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double t, double maximum_distance);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double t, double maximum_distance, IOnInterval sub_domain);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalClosestPoint(IOn3dPoint P, double seed_parameter, ref double t);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalClosestPoint(IOn3dPoint P, double seed_parameter, ref double t, IOnInterval sub_domain);
		/// <summary>
		/// Starts from a seed parameter on each curve and writes the pair to this_t and other_t.
		/// Later overloads restrict this curve's domain first, then the other curve's.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t, IOnInterval this_domain);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t, IOnInterval this_domain, IOnInterval other_domain);
		/// <summary>
		/// Both return an int and fill the ref ArrayOnX_EVENT list. The IntersectCurve chain adds,
		/// in order, intersection tolerance, overlap tolerance, A's domain and B's domain.
		/// </summary>
		int IntersectSelf(ref ArrayOnX_EVENT x);
		int IntersectSelf(ref ArrayOnX_EVENT x, double intersection_tolerance);
		int IntersectCurve(IOnBezierCurve bezierB, ref ArrayOnX_EVENT x);
		int IntersectCurve(IOnBezierCurve bezierB, ref ArrayOnX_EVENT x, double intersection_tolerance);
		int IntersectCurve(IOnBezierCurve bezierB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance);
		int IntersectCurve(IOnBezierCurve bezierB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval bezierA_domain);
		int IntersectCurve(IOnBezierCurve bezierB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval bezierA_domain, IOnInterval bezierB_domain);
		/// <summary>
		/// Seeds t on the curve and u, v on the surface and writes all three back; later overloads
		/// restrict t, then u, then v.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain, IOnInterval udomain);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain, IOnInterval udomain, IOnInterval vdomain);
		/// <summary>
		/// Mirrors IntersectCurve, except the last two intervals restrict the surface's u and v
		/// domains.
		/// </summary>
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x);
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x, double intersection_tolerance);
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance);
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval bezierA_domain);
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval bezierA_domain, IOnInterval bezsrfB_udomain);
		int IntersectSurface(IOnBezierSurface bezsrfB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval bezierA_domain, IOnInterval bezsrfB_udomain, IOnInterval bezsrfB_vdomain);
	}
}
