/*
 * Read-only unit system, absolute, angle and relative tolerances, and distance display mode and
 * precision, with write and dump.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmUnitsAndTolerances
  {
    IOnUnitSystem m_unit_system { get; }
    double m_absolute_tolerance { get; }
    double m_angle_tolerance { get; }
    double m_relative_tolerance { get; }

    OnEnumerations.distance_display_mode m_distance_display_mode { get; }
    int m_distance_display_precision { get; }
    
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
    /// <summary>
    /// Returns a double for the given unit_system enumeration.
    /// </summary>
    double Scale(OnEnumerations.unit_system arg1);
  }
}
