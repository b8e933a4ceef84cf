/*
 * Read-only arc queries layered on IOnCircle: validity, bounding boxes, angle and domain in
 * radians or degrees, start, middle and end points, closest point, length, and conversion to and
 * from NURBS form. The GetBoundingBox and GetTightBoundingBox overloads first add a trailing grow
 * flag and then a transform. The box is passed by ref so the implementation can write it back.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnArc : IOnCircle
	{
		void Dump(ref OnTextLog dump);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsValid();
		OnBoundingBox BoundingBox();
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetBoundingBox(ref OnBoundingBox bbox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsCircle();
		double AngleRadians();
		double AngleDegrees();
		OnInterval Domain();
		OnInterval DomainRadians();
		OnInterval DomainDegrees();
		On3dPoint StartPoint();
		On3dPoint MidPoint();
		On3dPoint EndPoint();
		On3dPoint ClosestPointTo(IOn3dPoint test_point);
		[return: MarshalAs(UnmanagedType.U1)]
		bool ClosestPointTo(IOn3dPoint test_point, ref double t);
		double Length();
		/// <summary>
		/// Unlike the bool-returning queries around it, GetNurbForm returns an int; the converted
		/// curve is written into the ref argument.
		/// </summary>
		int GetNurbForm(ref OnNurbsCurve nurbs_curve);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetRadianFromNurbFormParameter(double nurbs_parameter, ref double arc_radians_parameter);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetNurbFormParameterFromRadian(double arc_radians_parameter, ref double nurbs_parameter);
	}
}
