/*
 * Describes a surface built from a curve, an axis line and an angle interval on top of IOnSurface,
 * with a second domain, a transposed flag, a bounding box and tests for spherical, cylindrical or
 * conical shape.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;
using System.Runtime.CompilerServices;



namespace MIROZO.OpenNURBS
{
	public interface IOnRevSurface : IOnSurface {
		IOnCurve m_curve {get;}
		IOnLine m_axis {get;}
		IOnInterval m_angle {get;}
		IOnInterval Domain2 {get;}
		/// <summary>
		/// The getter's bool is marked to marshal as one byte, like the method results below.
		/// </summary>
		bool m_bTransposed { 
			[return: MarshalAs(UnmanagedType.U1)]
		get;}
		IOnBoundingBox m_bbox {get;}


		int Dimension();

		/// <summary>
		/// Each shape test comes in three overloads: no argument, a shape object, and that object
		/// plus a tolerance.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsSpherical();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsSpherical(OnSphere sphere);
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsSpherical(OnSphere sphere, double tolerance);

		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsCylindrical();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsCylindrical(OnCylinder cylinder);
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsCylindrical(OnCylinder cylinder, double tolerance);

		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsConical();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsConical(OnCone cone);
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsConical(OnCone cone, double tolerance);
	}
}
