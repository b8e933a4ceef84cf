/*
 * Read-only contract for a circle given by a plane and a radius. It exposes measurements,
 * evaluation at a parameter t, closest-point queries, bounding boxes, and conversion between the
 * circle and a NURBS curve form. Each bool return is marshaled as a single byte, as its MarshalAs
 * attribute declares.
 */
namespace MIROZO.OpenNURBS {
  using System.Runtime.InteropServices;

  public interface IOnCircle
  {
    IOnPlane plane {get;}
    double radius {get;}

    [return: MarshalAs (UnmanagedType.U1)]
    bool IsValid();

    [return: MarshalAs (UnmanagedType.U1)]
    bool IsInPlane (IOnPlane arg1);


    [return: MarshalAs (UnmanagedType.U1)]
    bool IsInPlane (IOnPlane arg1, double arg2);


    double Diameter();


    double Circumference();


    IOn3dPoint Center();


    IOn3dVector Normal();

    OnBoundingBox BoundingBox();

    /// <summary>
    /// Each overload takes the box by ref so that the call can write into the caller's box. The
    /// longer overloads add an int flag and then a transform.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    bool GetTightBoundingBox( ref OnBoundingBox tight_bbox );


    [return: MarshalAs (UnmanagedType.U1)]
    bool GetTightBoundingBox  
                          ( ref OnBoundingBox tight_bbox, int bGrowBox );


    [return: MarshalAs (UnmanagedType.U1)]
    bool GetTightBoundingBox
            ( ref OnBoundingBox tight_bbox
            , int bGrowBox 
            , IOnXform xform );


    On3dPoint PointAt( double t);


    On3dVector DerivativeAt( int derivative, double t);


    On3dVector TangentAt( double t);


    On3dPoint ClosestPointTo(IOn3dPoint point);
	
    /// <summary>
    /// Unlike the one-argument overload, this overload reports success and writes the parameter
    /// into t instead of returning a point.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    bool ClosestPointTo( IOn3dPoint point,ref double t);


    double EquationAt( IOn2dPoint plane_point);


    On2dVector GradientAt( IOn2dPoint plane_point);


    int GetNurbForm( ref OnNurbsCurve nurbs_curve );


    /// <summary>
    /// This method and the next form a pair that converts a parameter between the NURBS form and
    /// the circle's radian parameter. Each reports success and writes its result through the ref
    /// argument.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    bool GetRadianFromNurbFormParameter( 
            double nurbs_parameter,
            ref double circle_radians_parameter
                                      );

    [return: MarshalAs (UnmanagedType.U1)]
    bool GetNurbFormParameterFromRadian( 
            double circle_radians_parameter,
            ref double nurbs_parameter
                                      );

  }
}
