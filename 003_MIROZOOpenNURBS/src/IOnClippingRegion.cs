/*
 * Read-only contract for a clipping region built from a transform and an indexed set of clip plane
 * equations. It tests points, point arrays and bounding boxes against the view frustum, against
 * the clip planes or against both. It can also transform points.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    public interface IOnClippingRegion {

        IOnXform  m_xform {get;}

        int m_clip_plane_count {get; }

        /// <summary>
        /// IndexerName makes this indexer appear to other .NET languages under the name
        /// m_clip_plane.
        /// </summary>
        [IndexerName ("m_clip_plane")]
        IOnPlaneEquation this [int index] {get;}

        int InViewFrustum( IArrayOn4dPoint p );

        int InViewFrustum( IArrayOn3dPoint p );

        int InViewFrustum( IArrayOn3fPoint p );

        int InViewFrustum( IOnBoundingBox bbox );

        int InViewFrustum( IOn3dPoint P );

        int InClipPlaneRegion( IArrayOn4dPoint p );

        int InClipPlaneRegion( IArrayOn3dPoint p );

        int InClipPlaneRegion( IArrayOn3fPoint p );

        int InClipPlaneRegion( IOnBoundingBox bbox );

        int InClipPlaneRegion( IOn3dPoint P );

        int IsVisible( IArrayOn4dPoint p );

        int IsVisible( IArrayOn3dPoint p );

        int IsVisible( IArrayOn3fPoint p );

        int IsVisible( IOnBoundingBox bbox );

        int IsVisible( IOn3dPoint P );

        /// <summary>
        /// Each overload writes its result through the ref argument and returns a uint. The 4d
        /// overload produces a 4d point, and the other two produce 3d points.
        /// </summary>
        uint TransformPoint( IOn3fPoint P, ref On3dPoint Q);
        uint TransformPoint( IOn3dPoint P, ref On3dPoint Q);
        uint TransformPoint( IOn4dPoint P, ref On4dPoint Q);

        [return: MarshalAs (UnmanagedType.U1)]
        bool GetLineClipPlaneParamters( IOn4dPoint P0, 
                                       IOn4dPoint P1, 
                                       ref double t0, 
                                       ref double t1
          );

    }
}
