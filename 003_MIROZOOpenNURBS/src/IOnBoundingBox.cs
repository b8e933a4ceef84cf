/*
 * Read-only contract for a box held as min and max corner points. It covers corner and center
 * queries, validity and degeneracy tests, and point containment. It also measures distance to
 * planes, lines, boxes and points, and finds closest and far points, line intersection, inclusion,
 * volume and area.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBoundingBox
	{
		IOn3dPoint m_min
		{
			get;
		}
		IOn3dPoint m_max
		{
			get;
		}
		int IsVisible(IOnXform bbox2c);
		On3dPoint Min();
		On3dPoint Max();
		On3dVector Diagonal();
		On3dPoint Center();
		On3dPoint Corner(int x_index, int y_index, int z_index);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCorners(ref On3dPointArray box_corners);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsValid();
		int IsDegenerate();
		int IsDegenerate(double tolerance);
		double Tolerance();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsPointIn(IOn3dPoint test_point);
		/// <summary>
		/// bool parameters such as bStrictlyIn and bProperSubSet are also marshaled as one byte,
		/// matching the return convention.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsPointIn(IOn3dPoint test_point, [MarshalAs(UnmanagedType.U1)] bool bStrictlyIn);
		On3dPoint ClosestPoint(IOn3dPoint test_point);
		/// <summary>
		/// MinimumDistanceTo, MaximumDistanceTo and IsFartherThan each accept the same five kinds
		/// of argument: plane equation, plane, line, box and point.
		/// </summary>
		double MinimumDistanceTo(IOnPlaneEquation plane_equation);
		double MinimumDistanceTo(IOnPlane plane);
		double MinimumDistanceTo(IOnLine line);
		double MinimumDistanceTo(IOnBoundingBox other);
		double MinimumDistanceTo(IOn3dPoint P);
		double MaximumDistanceTo(IOnPlaneEquation plane_equation);
		double MaximumDistanceTo(IOnPlane plane);
		double MaximumDistanceTo(IOnLine line);
		double MaximumDistanceTo(IOnBoundingBox other);
		double MaximumDistanceTo(IOn3dPoint P);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsFartherThan(double d, IOnBoundingBox other);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsFartherThan(double d, IOnPlaneEquation plane_equation);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsFartherThan(double d, IOnPlane plane);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsFartherThan(double d, IOnLine line);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsFartherThan(double d, IOn3dPoint P);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOnBoundingBox arg1, ref On3dPoint arg2, ref On3dPoint arg3);
		/// <summary>
		/// Unlike the box-to-box overload, this one returns an int and writes the box point and two
		/// line parameters t0 and t1 through ref.
		/// </summary>
		int GetClosestPoint(IOnLine line, ref On3dPoint box_point, ref double t0, ref double t1);
		On3dPoint FarPoint(IOn3dPoint test_point);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetFarPoint(IOnBoundingBox arg1, ref On3dPoint arg2, ref On3dPoint arg3);
		/// <summary>
		/// The overloads add ref t0 and then ref t1, so the caller chooses how many line parameters
		/// to receive.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool Intersection(IOnLine line);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Intersection(IOnLine line, ref double t0);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Intersection(IOnLine line, ref double t0, ref double t1);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Includes(IOnBoundingBox other);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Includes(IOnBoundingBox other, [MarshalAs(UnmanagedType.U1)] bool bProperSubSet);
		double Volume();
		double Area();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsDisjoint(IOnBoundingBox other_bbox);
	}
}
