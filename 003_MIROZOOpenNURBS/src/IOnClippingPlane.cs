/*
 * Read-only contract for a clipping plane. It holds its plane, the ids of related viewports, its
 * own id and an enabled flag, can be written to an archive, and converts to OnClippingPlaneInfo.
 */
namespace MIROZO.OpenNURBS {
    using System;
    using System.Runtime.InteropServices;

    public interface IOnClippingPlane {
        IOnPlane m_plane {get;}
        System.Guid[] m_viewport_ids {get;}
        System.Guid     m_plane_id {get;}

        bool m_bEnabled {
            [return: MarshalAs (UnmanagedType.U1)]
            get;
        }

        [return: MarshalAs (UnmanagedType.U1)]
        bool Write (ref OnBinaryArchive arg1);


        OnClippingPlaneInfo ClippingPlaneInfo(); 
    }
}
