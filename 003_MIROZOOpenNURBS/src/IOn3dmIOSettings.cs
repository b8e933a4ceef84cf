/*
 * Read-only texture-bitmap saving flag and instance-definition link-update setting, with an
 * archive write.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmIOSettings
  {
    bool m_bSaveTextureBitmapsInFile { [return: MarshalAs(UnmanagedType.U1)] get; }

    int m_idef_link_update { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);
  }
}
