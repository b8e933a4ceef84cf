/*
 * Read-only default grid and snap spacing, line counts and show flags. These are the same spacing
 * and count members IOn3dmConstructionPlane carries, without its plane or name.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmConstructionPlaneGridDefaults
  {
    double m_grid_spacing { get; }
    double m_snap_spacing { get; }

    int m_grid_line_count { get; }
    int m_grid_thick_frequency { get; }

    bool m_bShowGrid { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bShowGridAxes { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bShowWorldAxes { [return: MarshalAs(UnmanagedType.U1)] get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog text_log);
  }

}
