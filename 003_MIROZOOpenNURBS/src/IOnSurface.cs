#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
/// <summary>
/// Read-only view of a parametric surface; directions are 0 for the first parameter and 1 for the
/// second throughout.
/// </summary>
public interface IOnSurface : IOnGeometry
{
/// <summary>
/// Values are cast to and from the kernel's integer codes, so the numbers must stay fixed.
/// </summary>
public enum ISO{
not_iso    = 0,  // not an isoparametric curve on this surface
x_iso      = 1,
y_iso      = 2,
W_iso      = 3,  // left edge
S_iso      = 4,  // bottom edge
E_iso      = 5,  // right edge
N_iso      = 6,  // top edge
/// <summary>
/// Count of the values above, not a real iso kind; keep it last and equal to the number of entries
/// before it.
/// </summary>
iso_count  = 7   // number of values in the ISO enumeration
};

/// <summary>
/// Picks which side of a parameter to evaluate from, which matters at seams and knots where
/// one-sided limits differ.
/// </summary>
public enum EvaluateQuadrant{
NE_quadrant = 0,
NW_quadrant = 1,
SW_quadrant = 2,
SE_quadrant = 3
};

/// <summary>
/// Returns a copy of this surface.
/// </summary>
/// <returns>A copy of the surface.</returns>
OnSurface DuplicateSurface ();
/// <summary>
/// Creates a triangular mesh from the surface.
/// </summary>
/// <param name="mp">Various mesh parameters.</param>
/// <returns>The surface's mesh.</returns>
OnMesh CreateMesh(IOnMeshParameters mp);
/// <summary>
/// Creates a triangular mesh from the surface.
/// </summary>
/// <param name="mp">Various mesh parameters.</param>
/// <param name="mesh">If null a new mesh is created and added to the heap; otherwise the created mesh is appended onto this argument.</param>
/// <returns>The surface's mesh.</returns>
OnMesh CreateMesh(IOnMeshParameters mp,OnMesh mesh);

/// <param name="dir">number 0 or 1, the direction of the surface</param>
/// <param name="t0">double, the starting parameter</param>
/// <param name="t1">double, the ending parameter</param>
/// <returns>bool, true on success</returns>
bool GetDomain(int dir,ref double t0,ref double t1);
/// <summary>
/// Same interval that GetDomain reports, as an interval value for direction 0 or 1.
/// </summary>
OnInterval Domain(int dir);
/// <param name="width">double, the width</param>
/// <param name="height">double, the height</param>
/// <returns>bool, true on success</returns>
bool GetSurfaceSize(ref double width,ref double height);
/// <summary>
/// Number of nonempty spans in the given direction; the span vector from GetSpanVector has one more
/// entry than this.
/// </summary>
int SpanCount(int dir);
/// <param name="dir">The direction, 0 or 1.</param>
/// <param name="span_vector">The span vector.</param>
/// <returns>True on success, and false on failure.</returns>
bool GetSpanVector(int dir,out double[] span_vector);
/// <param name="dir">The direction.</param>
/// <param name="t">The parameter.</param>
/// <param name="span_vector_index">The span index.</param>
/// <returns>True on success, and false on failure.</returns>
bool GetSpanVectorIndex(int dir,double t,int side,ref int span_vector_index,out OnInterval span_interval);
/// <summary>
/// Polynomial degree in the given direction.
/// </summary>
int Degree(int dir);
/// <param name="dir">The direction.</param>
/// <param name="t">a parameter in the surface's domain</param>
/// <returns>True on success, and false on failure.</returns>
bool GetParameterTolerance(int dir,double t,ref double tminus,ref double tplus);
/// <summary>
/// Tells whether the bounding box lies along one parameter line or one edge of the domain.
/// </summary>
ISO IsIsoparametric(IOnBoundingBox bbox);
ISO IsIsoparametric(IOnCurve curve);
/// <summary>
/// Tests only the part of the curve inside curve_domain.
/// </summary>
ISO IsIsoparametric(IOnCurve curve,IOnInterval curve_domain);
/// <returns>True on success, and false on failure</returns>
bool IsPlanar();
/// <returns>True on success, and false on failure</returns>
bool IsPlanar(OnPlane plane);
/// <param name="tolerance">Tolerance.</param>
/// <returns>True on success, and false on failure</returns>
bool IsPlanar(OnPlane plane,double tolerance);
/// <summary>
/// Returns null when the surface is not a sphere within tolerance; the overload without tolerance
/// uses the kernel default.
/// </summary>
OnSphere IsSphere();
OnSphere IsSphere(double tolerance);
/// <summary>
/// Returns null when the surface is not a cylinder within tolerance.
/// </summary>
OnCylinder IsCylinder();
OnCylinder IsCylinder(double tolerance);
/// <summary>
/// Returns null when the surface is not a cone within tolerance.
/// </summary>
OnCone IsCone();
OnCone IsCone(double tolerance);
/// <summary>
/// Returns null when the surface is not a torus within tolerance.
/// </summary>
OnTorus IsTorus();
OnTorus IsTorus(double tolerance);
/// <summary>
/// dir is 0 or 1; a closed surface meets itself along the opposite edges in that direction.
/// </summary>
bool IsClosed(int dir);
/// <param name="dir">0 tests in first parameter direction, 1 tests in second parameter direction</param>
/// <returns>True on success, and false on failure.</returns>
bool IsPeriodic(int dir);
/// <summary>
/// side counts the edges in the order south, east, north, west, from 0 to 3; true when that edge
/// shrinks to a point.
/// </summary>
bool IsSingular(int side);
/// <returns>True on success, and false on failure</returns>
bool IsAtSingularity(double s,double t);
/// <returns>True on success, and false on failure</returns>
bool IsAtSingularity(double s,double t,bool bExact);
/// <summary>
/// Returns 0 when the point is not on a seam, otherwise a code that tells which parameter direction
/// the seam lies in.
/// </summary>
int IsAtSeam(double s,double t);
/// <param name="dir">The direction.</param>
/// <param name="c">0 checks c^0 continuity, 1 checks c^1, 2 checks c^2</param>
/// <param name="t">The parameter.</param>
/// <returns>True on success or false if no discontinuity was found.</returns>
bool GetNextDiscontinuity(int dir,OnEnumerations.continuity c,double t0,double t1,ref double t);
/// <param name="c">0 checks for C^0 continuity, 1 checks C^1 continuity, 2 checks C^2 continuity</param>
/// <param name="t">The parameter.</param>
bool GetNextDiscontinuity(int dir,OnEnumerations.continuity c,double t0,double t1,ref double t,ref int hint);
/// <param name="c">0 checks for C^0 continuity, 1 checks C^1 continuity, 2 checks C^2 continuity</param>
/// <param name="t0">start number</param>
/// <param name="t1">end number</param>
/// <param name="t">The parameter.</param>
bool GetNextDiscontinuity(int dir,OnEnumerations.continuity c,double t0,double t1,ref double t,ref int hint,ref int dtype);
/// <param name="dir">The direction.</param>
/// <param name="c">0 checks for C^0 continuity, 1 checks C^1 continuity, 2 checks C^2 continuity.</param>
/// <param name="t0">The start number.</param>
/// <param name="t1">The end number.</param>
/// <param name="t">The parameter.</param>
bool GetNextDiscontinuity(int dir,OnEnumerations.continuity c,double t0,double t1,ref double t,ref int hint,ref int dtype,double cos_angle_tolerance);
/// <param name="dir">The direction.</param>
/// <param name="c">0 checks for C^0 continuity, 1 checks C^1 continuity, 2 checks C^2 continuity.</param>
/// <param name="t0">The start number.</param>
/// <param name="t1">The end number.</param>
/// <param name="t">The parameter</param>
bool GetNextDiscontinuity(int dir,OnEnumerations.continuity c,double t0,double t1,ref double t,ref int hint,ref int dtype,double cos_angle_tolerance,double curvature_tolerance);
/// <param name="c">0 checks for C^0 continuity, 1 checks C^1 continuity, 2 checks C^2 continuity</param>
/// <returns>True on success, and false on failure</returns>
bool IsContinuous(OnEnumerations.continuity c,double s,double t);
/// <summary>
/// Passing the same hint from call to call speeds up span lookup during repeated evaluation nearby.
/// </summary>
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint);
/// <summary>
/// Each added overload adds one tolerance; the shorter ones use the kernel defaults for the rest.
/// </summary>
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint,double point_tolerance);
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint,double point_tolerance,double d1_tolerance);
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint,double point_tolerance,double d1_tolerance,double d2_tolerance);
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint,double point_tolerance,double d1_tolerance,double d2_tolerance,double cos_angle_tolerance);
bool IsContinuous(OnEnumerations.continuity c,double s,double t,ref int hint,double point_tolerance,double d1_tolerance,double d2_tolerance,double cos_angle_tolerance,double curvature_tolerance);
/// <summary>
/// Evaluates surface at u,v.
/// </summary>
/// <param name="arg1">double</param>
/// <param name="arg2">double</param>
/// <returns>On3dPoint</returns>
On3dPoint PointAt(double arg1,double arg2);
/// <summary>
/// Evaluates surface at u,v.
/// </summary>
/// <param name="arg1">double</param>
/// <param name="arg2">double</param>
/// <returns>On3dVector</returns>
On3dVector NormalAt(double arg1,double arg2);
/// <summary>
/// Fills an oriented plane at (u,v), with its origin at the surface point and its z axis along the
/// normal.
/// </summary>
bool FrameAt(double u,double v,ref OnPlane frame);
/// <summary>
/// EvPoint and the EvXXX overloads that follow return false when evaluation fails, and then the ref
/// outputs are not meaningful.
/// </summary>
bool EvPoint(double u,double v,ref On3dPoint point);
/// <summary>
/// quadrant takes the EvaluateQuadrant values as an int, 0 to 3.
/// </summary>
bool EvPoint(double u,double v,ref On3dPoint point,int quadrant);
/// <summary>
/// du and dv are the first partial derivatives at (u,v).
/// </summary>
bool Ev1Der(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv);
bool Ev1Der(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv,int quadrant);
/// <summary>
/// duv is the mixed partial derivative.
/// </summary>
bool Ev2Der(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv,ref On3dVector duu,ref On3dVector duv,ref On3dVector dvv);
bool Ev2Der(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv,ref On3dVector duu,ref On3dVector duv,ref On3dVector dvv,int quadrant);
/// <returns>True on success, and false on failure</returns>
bool Evaluate1stDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv);

/// <param name="quadrant">The quadrant to evaluate in.</param>
/// <returns>True on success, and false on failure</returns>
bool Evaluate1stDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv,EvaluateQuadrant quadrant);

/// <returns>True on success, and false on failure</returns>
bool Evaluate2ndDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv);

/// <param name="quadrant">The quadrant to evaluate in.</param>
/// <returns>True on success, and false on failure</returns>
bool Evaluate2ndDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv,EvaluateQuadrant quadrant);

/// <returns>True on success, and false on failure</returns>
bool Evaluate3rdDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duuu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duuv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duvv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvvv);

/// <param name="quadrant">The quadrant to evaluate in.</param>
/// <returns>True on success, and false on failure</returns>
bool Evaluate3rdDerivative(double u,double v,out MIROZO.OpenNURBS.ValueTypes.Point3d point,out MIROZO.OpenNURBS.ValueTypes.Vector3d du,out MIROZO.OpenNURBS.ValueTypes.Vector3d dv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duuu,out MIROZO.OpenNURBS.ValueTypes.Vector3d duuv,out MIROZO.OpenNURBS.ValueTypes.Vector3d duvv,out MIROZO.OpenNURBS.ValueTypes.Vector3d dvvv,EvaluateQuadrant quadrant);

/// <summary>
/// normal is a unit vector; it can fail at singular points where du and dv are parallel.
/// </summary>
bool EvNormal(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv,ref On3dVector normal);
bool EvNormal(double u,double v,ref On3dPoint point,ref On3dVector du,ref On3dVector dv,ref On3dVector normal,int quadrant);
bool EvNormal(double u,double v,ref On3dVector normal);
bool EvNormal(double u,double v,ref On3dVector normal,int quadrant);
bool EvNormal(double u,double v,ref On3dPoint point,ref On3dVector normal);
bool EvNormal(double u,double v,ref On3dPoint point,ref On3dVector normal,int quadrant);
/// <summary>
/// dir selects which parameter stays fixed at c; returns null if c is outside the domain.
/// </summary>
OnCurve IsoCurve(int dir,double c);
/// <summary>
/// Maps a 2d curve in parameter space onto the surface, giving a 3d curve within tolerance.
/// </summary>
OnCurve Pushup(IOnCurve curve_2d,double tolerance);
OnCurve Pushup(IOnCurve curve_2d,double tolerance,IOnInterval curve_2d_subdomain);
/// <summary>
/// Projects a 3d curve into parameter space; start_uv and end_uv seed the ends, which is needed on
/// closed surfaces.
/// </summary>
OnCurve Pullback(IOnCurve curve_3d,double tolerance);
OnCurve Pullback(IOnCurve curve_3d,double tolerance,IOnInterval curve_3d_subdomain);
OnCurve Pullback(IOnCurve curve_3d,double tolerance,IOnInterval curve_3d_subdomain,IOn3dPoint start_uv);
OnCurve Pullback(IOnCurve curve_3d,double tolerance,IOnInterval curve_3d_subdomain,IOn3dPoint start_uv,IOn3dPoint end_uv);
/// <param name="dir">0 for north-south isocurve, 1 for east-west isocurve</param>
/// <param name="c">The parameter on the srf's domain</param>
/// <returns>True on success, and false on failure</returns>
bool Split(int dir,double c,ref OnSurface west_or_south_side,ref OnSurface east_or_north_side);
/// <summary>
/// s and t receive the parameters of the closest point; returns false when no point is found.
/// </summary>
bool GetClosestPoint(IOn3dPoint P,ref double s,ref double t);
/// <summary>
/// A positive maximum_distance limits the search, and the call fails when nothing lies within that
/// distance.
/// </summary>
bool GetClosestPoint(IOn3dPoint P,ref double s,ref double t,double maximum_distance);
bool GetClosestPoint(IOn3dPoint P,ref double s,ref double t,double maximum_distance,IOnInterval sdomain);
bool GetClosestPoint(IOn3dPoint P,ref double s,ref double t,double maximum_distance,IOnInterval sdomain,IOnInterval tdomain);
/// <summary>
/// Starts from the seed parameters and finds a nearby local minimum, which may not be the global
/// one.
/// </summary>
bool GetLocalClosestPoint(IOn3dPoint test_point,double seed_parameter_s,double seed_parameter_t,
						 ref double s,ref double t);
bool GetLocalClosestPoint(IOn3dPoint test_point,
						  double seed_parameter_s,double seed_parameter_t,
						 ref double s,ref double t,
						 IOnInterval sdomain);
bool GetLocalClosestPoint(IOn3dPoint test_point,
						  double seed_parameter_s,double seed_parameter_t,
						 ref double s,ref double t,IOnInterval sdomain,IOnInterval tdomain);
/// <param name="offset_distance">The offset distance.</param>
/// <returns>The <see cref="OnSurface"/>.</returns>
OnSurface Offset(double offset_distance,double tolerance);
/// <param name="max_deviation">Maximum distance between the offset and the ideal offset.</param>
/// <returns>The <see cref="OnSurface"/>.</returns>
OnSurface Offset(double offset_distance,double tolerance,ref double max_deviation);
/// <summary>
/// Returns 0 on failure, 1 when the NURBS form has the same parameters as this surface, and 2 when
/// the parameterization differs.
/// </summary>
int GetNurbForm(ref OnNurbsSurface nurbs_surface);
int GetNurbForm(ref OnNurbsSurface nurbs_surface,double tolerance);
/// <summary>
/// Uses the same 0, 1, 2 codes as GetNurbForm, without building the surface.
/// </summary>
int HasNurbForm();
/// <summary>
/// Passing an existing surface fills and returns it; with no argument or null a new surface is
/// allocated.
/// </summary>
OnNurbsSurface NurbsSurface();
OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface);
OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface,double tolerance);
OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface,double tolerance,IOnInterval s_subdomain);
OnNurbsSurface NurbsSurface(OnNurbsSurface pNurbsSurface,double tolerance,IOnInterval s_subdomain,IOnInterval t_subdomain);
/// <summary>
/// Needed only when GetNurbForm returns 2, since the parameters then differ between the two forms.
/// </summary>
bool GetSurfaceParameterFromNurbFormParameter(double nurbs_s, double nurbs_t, ref double surface_s, ref double surface_t);
bool GetNurbFormParameterFromSurfaceParameter(double surface_s,double surface_t,ref double nurbs_s,ref double nurbs_t);
/// <param name="mp">A place to put the surface's mass properties.</param>
bool AreaMassProperties(ref OnMassProperties mp);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea,bool bFirstMoments);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea,bool bFirstMoments,bool bSecondMoments);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
/// <param name="bProductMoments">If true, the calculate mass properties include product moments.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea,bool bFirstMoments,bool bSecondMoments,bool bProductMoments);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
/// <param name="bProductMoments">If true, the calculate mass properties include product moments.</param>
/// <param name="rel_tol">Relative error.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea,bool bFirstMoments,bool bSecondMoments,bool bProductMoments,double rel_tol);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bArea">If true, the calculate mass properties include area.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
/// <param name="bProductMoments">If true, the calculate mass properties include product moments.</param>
/// <param name="rel_tol">Relative error.</param>
/// <param name="abs_tol">Absolute error.</param>
bool AreaMassProperties(ref OnMassProperties mp,bool bArea,bool bFirstMoments,bool bSecondMoments,bool bProductMoments,double rel_tol,double abs_tol);
/// <param name="mp">A place to put the surface's mass properties.</param>
bool VolumeMassProperties(ref OnMassProperties mp);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculate mass properties include volume.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculate mass properties include volume.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculate mass properties include volume.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments,bool bSecondMoments);
/// <param name="mp">A place to put the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculate mass properties include volume.</param>
/// <param name="bFirstMoments">If true, the calculate mass properties include moments.</param>
/// <param name="bSecondMoments">If true, the calculate mass properties include second moments.</param>
/// <param name="bProductMoments">If true, the calculate mass properties include product moments.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments,bool bSecondMoments,bool bProductMoments);
/// <param name="mp">A place to put the "area" of the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculated mass properties contain the surface volume.</param>
/// <param name="bFirstMoments">If true, the calculated mass properties contain first moments.</param>
/// <param name="bSecondMoments">If true, the calculated mass properties contain second moments.</param>
/// <param name="bProductMoments">If true, the calculated mass properties include product moments.</param>
/// <param name="base_point">The base point the moments are calculated at.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments,bool bSecondMoments,bool bProductMoments,IOn3dPoint base_point);
/// <param name="mp">A place to put the "area" of the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculated mass properties contain the surface volume.</param>
/// <param name="bFirstMoments">If true, the calculated mass properties contain first moments.</param>
/// <param name="bSecondMoments">If true, the calculated mass properties contain second moments.</param>
/// <param name="bProductMoments">If true, the calculated mass properties include product moments.</param>
/// <param name="base_point">The base point the moments are calculated at.</param>
/// <param name="rel_tol">Relative error.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments,bool bSecondMoments,bool bProductMoments,IOn3dPoint base_point,double rel_tol);
/// <param name="mp">A place to put the "area" of the surface's mass properties.</param>
/// <param name="bVolume">If true, the calculated mass properties contain the surface volume.</param>
/// <param name="bFirstMoments">If true, the calculated mass properties contain first moments.</param>
/// <param name="bSecondMoments">If true, the calculated mass properties contain second moments.</param>
/// <param name="bProductMoments">If true, the calculated mass properties include product moments.</param>
/// <param name="base_point">The base point the moments are calculated at.</param>
/// <param name="rel_tol">Relative error.</param>
/// <param name="abs_tol">Absolute error.</param>
bool VolumeMassProperties(ref OnMassProperties mp,bool bVolume,bool bFirstMoments,bool bSecondMoments,bool bProductMoments,IOn3dPoint base_point,double rel_tol,double abs_tol);
}
}
#pragma warning restore 1591
