/*
 * Read-only page layout: page number, sheet width and height, four margins and printer name.
 * IsValid can report through an OnTextLog passed by value, while Write takes its archive by
 * reference.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmPageSettings
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid(OnTextLog text_log);

    int m_page_number { get;}

    double m_width_mm { get;}

    double m_height_mm { get;}

    double m_left_margin_mm { get;}

    double m_right_margin_mm { get; }

    double m_top_margin_mm { get; }
      
    double m_bottom_margin_mm { get; }

    string m_printer_name { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);
  }
}
