/*
 * Read-only contract for a two-direction Bezier surface. It covers raw fields, per-direction order
 * and stride, bounding box, evaluation at (s, t), control-vertex access by two indices, splitting,
 * isocurve extraction, a singularity test and closest-point search.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBezierSurface
	{
		int m_dim
		{
			get;
		}
		int m_is_rat
		{
			get;
		}
		/// <summary>
		/// As on IOnBezierCage, per-direction order is read by calling get_m_order(index1), and the
		/// indexer published as m_cv_stride gives the stride for a direction.
		/// </summary>
		[SpecialName]
		int get_m_order(int index1);
		[IndexerName("m_cv_stride")]
		int this[int index1]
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
		bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);
		OnBoundingBox BoundingBox();
		/// <summary>
		/// Domain, Order and Degree each take a direction argument, so each parameter direction is
		/// queried separately.
		/// </summary>
		OnInterval Domain(int arg1);
		On3dPoint PointAt(double s, double t);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetNurbForm(ref OnNurbsSurface arg1);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsRational();
		int CVSize();
		int Order(int dir);
		int Degree(int dir);
		OnEnumerations.point_style CVStyle();
		double Weight(int arg1, int arg2);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int arg1, int arg2, ref On4dPoint arg3);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int arg1, int arg2, ref On3dPoint arg3);
		[return: MarshalAs(UnmanagedType.U1)]
		bool Split(int arg1, double t, ref OnBezierSurface arg3, ref OnBezierSurface arg4);
		OnBezierCurve IsoCurve(int dir, double c);
		OnBezierCurve IsoCurve(int dir, double c, OnBezierCurve iso);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsSingular(int side);
		// Returns:
		//    true:  success
		//    False: failure
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t);
		/// <summary>
		/// Overloads add maximum_distance, then sub_domain0, then sub_domain1; s and t are passed
		/// by ref so the implementation can write them back.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sub_domain0);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetClosestPoint(IOn3dPoint P, ref double s, ref double t, double maximum_distance, IOnInterval sub_domain0, IOnInterval sub_domain1);
		// Returns:
		//    true:  success
		//    False: failure
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t);
		/// <summary>
		/// Like the first overload, but with sub_domain0 and then sub_domain1 added after the
		/// seeds.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t, IOnInterval sub_domain0);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetLocalClosestPoint(IOn3dPoint P, double s_seed, double t_seed, ref double s, ref double t, IOnInterval sub_domain0, IOnInterval sub_domain1);
	}
}
