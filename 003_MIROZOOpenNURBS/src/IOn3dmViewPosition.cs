/*
 * Window edges as doubles, a maximized flag, and a floating-viewport value exposed as a raw byte
 * rather than a bool, with an archive write.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmViewPosition
  {
    double m_wnd_left { get; }
    double m_wnd_right { get; }
    double m_wnd_top { get;}
    double m_wnd_bottom { get;}

    bool m_bMaximized { [return: MarshalAs(UnmanagedType.U1)] get;}

    byte m_floating_viewport { get;}

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);
  }
}
