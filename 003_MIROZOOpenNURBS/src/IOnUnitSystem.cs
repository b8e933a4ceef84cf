using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a unit system; the custom name and scale apply to custom units.
  /// </summary>
  public interface IOnUnitSystem
  {
    OnEnumerations.unit_system m_unit_system { get; }
    double m_custom_unit_scale { get; }
    string m_custom_unit_name { get; }
    [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
    [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive arg1);
    void Dump(ref OnTextLog arg1);
  }
}
