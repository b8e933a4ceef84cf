/*
 * A read-only construction plane: its plane, grid and snap spacing, line counts, depth-buffer flag
 * and name.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmConstructionPlane
  {
    IOnPlane m_plane { get; }

    double m_grid_spacing   { get; }
    double m_snap_spacing   { get; }

    int m_grid_line_count { get; }
    int m_grid_thick_frequency { get; }

    /// <summary>
    /// MarshalAs on the getter's return makes this bool cross interop as one byte, like the bool
    /// method results.
    /// </summary>
    bool m_bDepthBuffer { [return: MarshalAs(UnmanagedType.U1)] get; }

    string m_name { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog text_log);
  }

}
