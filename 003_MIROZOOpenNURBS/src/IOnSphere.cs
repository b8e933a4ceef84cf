/*
 * Describes a sphere by plane and radius, giving latitude and longitude circles in radians or
 * degrees, poles, points and normals by angle, closest-point queries, and NURBS or
 * revolution-surface forms.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS {
	public interface IOnSphere {
		IOnPlane plane {get;}
		double radius {get;}

		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsValid();
		OnCircle LatitudeRadians(double latitude_radians);
		OnCircle LatitudeDegrees(double latitude_degrees);
		OnCircle LongitudeRadians(double longitude_radians);
		OnCircle LongitudeDegrees(double longitude_degrees);
		On3dPoint Center();
		On3dPoint NorthPole();
		On3dPoint SouthPole();
		double Diameter();
		On3dPoint PointAt(double longitude_radians, double latitude_radians);
		On3dVector NormalAt(double longitude_radians, double latitude_radians);
		OnBoundingBox BoundingBox();
		On3dPoint ClosestPointTo(IOn3dPoint test_point);
		/// <summary>
		/// This overload hands back angles through ref arguments instead of a point.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		             bool ClosestPointTo(IOn3dPoint test_point, ref double longitude_radians, ref double latitude_radians);
		int GetNurbForm(ref OnNurbsSurface arg1);
		OnRevSurface RevSurfaceForm();
		OnRevSurface RevSurfaceForm(OnRevSurface srf);
	}
}
