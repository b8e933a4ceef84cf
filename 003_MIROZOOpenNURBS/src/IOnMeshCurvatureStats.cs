/*
 * Exposes read-only mesh curvature statistics for one curvature style, including counts, mode,
 * average, m_adev and range, and writes them to a binary archive.
 */
namespace MIROZO.OpenNURBS {
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_MeshCurvatureStats type functionality.
  /// </summary>
  /// 
  public interface IOnMeshCurvatureStats
  {
    OnEnumerations.curvature_style m_style { get; }
    double m_infinity { get; }

    int m_count_infinite { get; }
    int m_count { get; }

    double m_mode { get; }
    double m_average { get; }
    double m_adev { get; }
    IOnInterval m_range { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);
  }
}
