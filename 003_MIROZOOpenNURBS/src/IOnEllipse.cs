/*
 * Read-only ellipse: a plane and radii reached through an indexer, with validity and circle tests,
 * foci, and points and derivatives at a parameter. It also gives closest points, an implicit
 * equation and gradient at 2D points, and a NURBS form of the ellipse.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnEllipse
    {
        IOnPlane plane {get;}

        /// <summary>
        /// IndexerName makes this indexer visible to other .NET languages as a property named
        /// radius; GetRadius below also takes an axis number.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("radius")]
        double this[int index1] { get;}

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsValid();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsCircle();

        double GetRadius(int axis);

        IOn3dPoint Center();

        IOn3dVector Normal();

        IOnPlane GetPlane();

        double FocalDistance();

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetFoci(ref On3dPoint F1, ref On3dPoint F2);

        On3dPoint PointAt(double t);

        On3dVector DerivativeAt(int derivative, double t);

        On3dVector TangentAt(double t);

        On3dVector CurvatureAt(double t);

        On3dPoint ClosestPointTo(IOn3dPoint arg1);

        /// <summary>
        /// This overload writes the closest parameter into the ref double and returns a one-byte
        /// bool, while the overload above returns the point itself.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool ClosestPointTo(IOn3dPoint arg1, ref double arg2);

        double EquationAt(IOn2dPoint arg1);

        On2dVector GradientAt(IOn2dPoint arg1);

        int GetNurbForm(ref OnNurbsCurve arg1);
    }
}
