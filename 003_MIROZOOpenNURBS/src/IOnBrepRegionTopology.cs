using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Divides space into regions bounded by face sides; the view is read-only and is reached through
  /// IOnBrep.RegionTopology().
  /// </summary>
  public interface IOnBrepRegionTopology
  {
    /// <summary>
    /// Each brep face gives two entries here, one for each side.
    /// </summary>
    IOnBrepFaceSideArray FaceSides { get; }

    /// <summary>
    /// Regions whose FaceSideIndices point into FaceSides.
    /// </summary>
    IOnBrepRegionArray Regions { get; }

    /// <returns>
    /// Parent brep.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// True if the region topology is valid.
    /// Do not use unless you are testing topology creation tools.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    /// <returns>
    /// True if the region topology is valid.
    /// </returns>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid(OnTextLog text_log);

    /// <summary>
    /// Serializes the region topology into the archive, which is passed by ref.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    /// <returns>
    /// Approximate size of memory (in bytes) used by this region topology.
    /// </returns>
    uint SizeOf();
  }
}
