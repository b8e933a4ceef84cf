/*
 * Curve contract wrapping an arc, exposing the arc, its domain and its dimension as properties,
 * plus radius, angle and shortness tests.
 */
using System.Runtime.InteropServices;


namespace MIROZO.OpenNURBS
{
	public interface IOnArcCurve : IOnCurve
	{
		IOnArc Arc
		{
			get;
		}
		IOnInterval Domain
		{
			get;
		}
		int Dimension2
		{
			get;
		}
		int Dimension();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsShort(double tolerance);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsShort(double tolerance, IOnInterval sub_domain);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsCircle();
		double Radius();
		double AngleRadians();
		double AngleDegrees();
	}
}
