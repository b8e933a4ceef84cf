/*
 * Read-only notes text with visibility and HTML flags and a window rectangle, plus validity check,
 * write and dump.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmNotes
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    string m_notes { get;}

    bool m_bVisible { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bHTML { [return: MarshalAs(UnmanagedType.U1)] get;}

    /// <summary>
    /// The four window edges are separate int getters rather than a single rectangle value.
    /// </summary>
    int m_window_left { get;}
    int m_window_top { get;}
    int m_window_right { get;}
    int m_window_bottom { get;}

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
  }
}
