using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a list of ids.
  /// </summary>
  public interface IOnUuidList
  {
    int Count();
    System.Guid[] Array();
    [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive archive);
  }
}
