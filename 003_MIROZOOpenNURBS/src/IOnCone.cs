/*
 * Read-only contract for a cone given by a plane, a height and a radius. Points, normals, circles
 * and lines are taken at a radial parameter, a height parameter or both. The cone converts to a
 * NURBS surface or to a revolution surface form.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
  public interface IOnCone {
    IOnPlane plane {get;}
    double height {get;}
    double radius {get;}

    [return: MarshalAs (UnmanagedType.U1)]
    bool IsValid();


    On3dPoint BasePoint();


    IOn3dPoint ApexPoint();


    IOn3dVector Axis();


    double AngleInRadians();

    double AngleInDegrees();

    On3dPoint PointAt(double radial_parameter, double height_parameter);
    On3dVector NormalAt(double radial_parameter, double height_parameter);
    OnCircle CircleAt(double height_parameter);
    OnLine LineAt(double radial_parameter);
    On3dPoint ClosestPointTo(IOn3dPoint arg1);



    /// <summary>
    /// Unlike the one-argument overload, this overload reports success and writes both parameters
    /// by ref instead of returning the point.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    bool ClosestPointTo(
             IOn3dPoint point       
            ,ref double radial_parameter 
            ,ref double height_parameter
    );


    [return: MarshalAs (UnmanagedType.U1)]  
    bool GetNurbForm( ref OnNurbsSurface arg1);

    OnRevSurface RevSurfaceForm();
    OnRevSurface RevSurfaceForm(OnRevSurface srf);

  }
}
