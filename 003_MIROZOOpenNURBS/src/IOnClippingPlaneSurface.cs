/*
 * Plane surface contract that also exposes the clipping plane it carries.
 */
namespace MIROZO.OpenNURBS {
    public interface IOnClippingPlaneSurface : IOnPlaneSurface {
        IOnClippingPlane m_clipping_plane {get;}
    }
}
