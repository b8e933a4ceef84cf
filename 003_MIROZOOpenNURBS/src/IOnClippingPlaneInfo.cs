/*
 * Read-only contract for compact clipping plane data: a plane equation, the plane's id and an
 * enabled flag.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    public interface IOnClippingPlaneInfo {
        IOnPlaneEquation m_plane_equation {get;}
        System.Guid m_plane_id {get; }

        bool m_bEnabled {
            [return: MarshalAs (UnmanagedType.U1)]
            get;
        }
  }
}
