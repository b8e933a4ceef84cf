/*
 * Declares read-only queries on a viewport. These cover camera and frustum validity, the
 * projection kind, the camera frame and extents, the six frustum bounds and planes, and the near
 * and far rectangles. It also has coordinate-system transforms and screen-to-world helpers. Every
 * bool result is marked to marshal as a one-byte value.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a viewing frustum and its camera.
  /// </summary>
  public interface IOnViewport : IOnGeometry
  {
    [return: MarshalAs(UnmanagedType.U1)] bool IsValidCamera();
    [return: MarshalAs(UnmanagedType.U1)] bool IsValidFrustum();
    OnEnumerations.view_projection Projection();
    /// <summary>
    /// The four outputs are out parameters, so the method must assign each before it returns
    /// normally, even when it returns false. The other outputs in this interface are ref, and the
    /// caller must assign them first.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetCameraFrame(out On3dPoint camera_location, out On3dVector camera_x, out On3dVector camera_y, out On3dVector camera_z);
    /// <summary>
    /// Four overloads: a center and radius or a world box, each with or without bGrowBox, which is
    /// an int rather than a bool.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetCameraExtents(ref On3dPoint center, double radius, ref OnBoundingBox cambox);
    [return: MarshalAs(UnmanagedType.U1)] bool GetCameraExtents(ref On3dPoint center, double radius, ref OnBoundingBox cambox, int bGrowBox);
    [return: MarshalAs(UnmanagedType.U1)] bool GetCameraExtents(IOnBoundingBox worldbbox, ref OnBoundingBox cambbox);
    [return: MarshalAs(UnmanagedType.U1)] bool GetCameraExtents(IOnBoundingBox worldbbox, ref OnBoundingBox cambbox, int bGrowBox);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumCenter(ref On3dPoint center);
    /// <summary>
    /// The six frustum bounds come back as plain doubles with no success flag, unlike the plane
    /// getters below.
    /// </summary>
    double FrustumLeft();
    double FrustumRight();
    double FrustumBottom();
    double FrustumTop();
    double FrustumNear();
    double FrustumFar();
    /// <summary>
    /// Each plane getter writes into one caller-supplied OnPlane by ref and reports success through
    /// its bool.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetNearPlane(ref OnPlane near_plane);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFarPlane(ref OnPlane far_plane);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumLeftPlane(ref OnPlane left_plane);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumRightPlane(ref OnPlane right_plane);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumBottomPlane(ref OnPlane bottom_plane);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumTopPlane(ref OnPlane top_plane);
    /// <summary>
    /// Both rectangle getters fill four corners in the order left-bottom, right-bottom, left-top,
    /// right-top.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetNearRect(ref On3dPoint left_bottom, ref On3dPoint right_bottom, ref On3dPoint left_top, ref On3dPoint right_top);
    [return: MarshalAs(UnmanagedType.U1)] bool GetFarRect(ref On3dPoint left_bottom, ref On3dPoint right_bottom, ref On3dPoint left_top, ref On3dPoint right_top);
    /// <summary>
    /// srcCS and destCS pick two systems from OnEnumerations.coordinate_system, and the result goes
    /// into matrix.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetXform(OnEnumerations.coordinate_system srcCS, OnEnumerations.coordinate_system destCS, ref OnXform matrix);
    /// <summary>
    /// screenx and screeny are doubles here, while GetDollyCameraVector below takes integer screen
    /// coordinates.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] bool GetFrustumLine(double screenx, double screeny, ref OnLine world_line);
    [return: MarshalAs(UnmanagedType.U1)] bool GetDollyCameraVector(int screen_x0, int screen_y0, int screen_x1, int screen_y1, double proj_plane_dist, ref On3dVector dolly_vector);
    [return: MarshalAs(UnmanagedType.U1)] bool ClipModXformIsIdentity();
    double PerspectiveMinNearOverFar();
    double PerspectiveMinNearDist();
  }
}
