/*
 * Read-only creator, last editor and revision count, with a validity check, write and dump.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmRevisionHistory
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    string m_sCreatedBy { get; }

    string m_sLastEditedBy { get; }

    int m_revision_count { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
  }
}
