/*
 * Hatch geometry: its plane, pattern rotation, scale and index, and loops read by index either as
 * loop objects or as 3D curves, plus duplication.
 */
namespace MIROZO.OpenNURBS
{
    public interface IOnHatch : IOnGeometry
    {
        OnHatch DuplicateHatch();

        IOnPlane Plane();

        double PatternRotation();

        double PatternScale();

        int LoopCount();

        IOnHatchLoop Loop(int index);

        OnCurve LoopCurve3d(int index);

        int PatternIndex();
    }
}
