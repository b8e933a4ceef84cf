#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
/// <summary>
/// Type IOnSurfaceCurvature contains Elements for storing surface curvature information
/// </summary>
public interface IOnSurfaceCurvature{
/// <summary>
/// The two principal curvatures; their order is not stated here.
/// </summary>
double PrincipalCurvature1 {get;}
double PrincipalCurvature2 {get;}

/// <summary>
/// Gaussian Curvature = PrincipalCurvature1*PrincipalCurvature2
/// </summary>
/// <returns></returns>
double GaussianCurvature();
/// <summary>
/// Mean Curvature = 0.5*(PrincipalCurvature1 + PrincipalCurvature2)
/// </summary>
/// <returns></returns>
double MeanCurvature();
/// <summary>
/// Radii are reciprocals of the principal curvatures, and are unbounded where a curvature is zero.
/// </summary>
double MinimumRadius();
double MaximumRadius();
}}
#pragma warning restore 1591
