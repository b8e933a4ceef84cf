/*
 * Describes read-only access to a cylinder made of a circle and a height indexer, with validity
 * checks, point, normal, circle and line evaluation, closest-point search and NURBS or
 * revolution-surface conversion.
 */
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  public interface IOnCylinder 
  {
    IOnCircle circle { get; }
    /// <summary>
    /// IndexerName makes this indexer appear in metadata as "height" instead of the default "Item",
    /// so other .NET languages see it under that name.
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("height")]
    double this[int index1] { get; }
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsFinite();
    IOn3dVector Axis();
    IOn3dPoint Center();
    double GetHeight();
    OnCircle CircleAt(double linear_parameter);
    OnLine LineAt(double angular_parameter);
    On3dPoint PointAt(double arg1, double arg2);
    On3dPoint NormalAt(double arg1, double arg2);
    On3dPoint ClosestPointTo(IOn3dPoint arg1);
    /// <summary>
    /// This overload returns a bool and writes two parameters through ref instead of returning a
    /// point.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool ClosestPointTo(IOn3dPoint arg1, ref double arg2, ref double arg3);
    int GetNurbForm(ref OnNurbsSurface arg1);
    OnRevSurface RevSurfaceForm();
    OnRevSurface RevSurfaceForm(OnRevSurface srf);
  }
}
