/*
 * Read-only dimension and annotation defaults: scale, text height, extension, arrow, center-mark
 * and gap sizes, units, formats and font face name. Write and Dump take their archive or log by
 * reference.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmAnnotationSettings
  {
    double m_dimscale { get; }
    double m_textheight { get; }
    double m_dimexe { get; }
    double m_dimexo { get; }
    double m_arrowlength { get; }
    double m_arrowwidth { get; }
    double m_centermark { get; }
    double m_dimdle { get; }
    double m_dimgap { get; }

    /// <summary>
    /// Only the unit setting is an enumeration; the arrow, angle, length, alignment and resolution
    /// settings after it are plain ints.
    /// </summary>
    OnEnumerations.unit_system m_dimunits { get; }
    int m_arrowtype { get; }
    int m_angularunits { get; }
    int m_lengthformat { get; }
    int m_angleformat { get; }
    int m_textalign { get; }
    int m_resolution { get; }
    string m_facename { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog text_log);
  }
}
