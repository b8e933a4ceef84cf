/*
 * Read-only render setup: output image size, dpi and unit system, ambient light, background style,
 * colors and bitmap, and flags that choose which object kinds and effects are rendered. It also
 * holds antialias and shadow-map parameters. Each bool getter is marshalled as a single byte.
 * Write and Dump take their archive or log by reference.
 */
using System.Runtime.InteropServices;
using System.Drawing;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmRenderSettings
  {
    /// <summary>
    /// Width, height, dpi and unit system follow this flag as separate values.
    /// </summary>
    bool m_bCustomImageSize { [return: MarshalAs(UnmanagedType.U1)] get; }

    int m_image_width { get; }

    int m_image_height { get; }

    double m_image_dpi { get; }

    OnEnumerations.unit_system m_image_us { get; }

    IOnColor m_ambient_light { get; }

    int m_background_style { get; }

    IOnColor m_background_color { get; }

    /// <summary>
    /// This is a System.Drawing.Color, while the ambient and background colors are IOnColor, so the
    /// two cannot be compared directly.
    /// </summary>
    Color m_background_bottom_color { get; }

    /// <summary>
    /// The m_bUses...Attr flags form a block of their own, apart from the m_bRender... flags
    /// further down.
    /// </summary>
    bool m_bUsesAmbientAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesBackgroundAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesBackfaceAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesPointsAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesCurvesAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesIsoparmsAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesMeshEdgesAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesAnnotationAttr { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bUsesHiddenLightsAttr { [return: MarshalAs(UnmanagedType.U1)] get;}

    string m_background_bitmap_filename { get;}

    bool m_bUseHiddenLights { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bDepthCue { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bFlatShade { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderBackfaces { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderPoints { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderCurves { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderIsoparams { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderMeshEdges { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bRenderAnnotation { [return: MarshalAs(UnmanagedType.U1)] get;}

    /// <summary>
    /// Antialias and shadow-map styles are plain ints, not enumerations, so the type system does
    /// not limit their values.
    /// </summary>
    int m_antialias_style { get;}

    int m_shadowmap_style { get;}

    int m_shadowmap_width { get;}

    int m_shadowmap_height { get;}

    double m_shadowmap_offset { get;}

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog text_log);
  }
}
