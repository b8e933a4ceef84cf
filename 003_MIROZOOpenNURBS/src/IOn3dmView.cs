/*
 * A read-only description of one saved view: viewport, clipping planes, projection lock, name,
 * display mode, window position, view type, page settings, construction plane, grid and axis
 * flags, and trace and wallpaper images. Several members return other IOn3dm interfaces, so a view
 * is read as a tree of read-only objects.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmView
  {
    IOnViewport m_vp { get; }

    IArrayOnClippingPlaneInfo m_clipping_planes { get;}
   
    bool m_bLockedProjection { [return: MarshalAs(UnmanagedType.U1)] get;}

    string m_name { get;}

    Guid m_display_mode_id { get;}

    OnEnumerations.display_mode m_display_mode { get;}

    IOn3dmViewPosition m_position { get;}

    OnEnumerations.view_type m_view_type { get;}

    IOn3dmPageSettings m_page_settings { get;}

    IOn3dmConstructionPlane m_cplane { get;}

    bool m_bShowConstructionGrid { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bShowConstructionAxes { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bShowWorldAxes { [return: MarshalAs(UnmanagedType.U1)] get;}

    IOn3dmViewTraceImage m_trace_image { get;}

    IOn3dmWallpaperImage m_wallpaper_image { get;}


    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    void Dump(ref OnTextLog text_log);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    /// <summary>
    /// This IsValid takes its log by value, while Dump takes one by reference.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid(OnTextLog text_log);
  }

}
