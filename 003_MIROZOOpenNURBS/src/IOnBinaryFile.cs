namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a archive on a file.
  /// </summary>
  public interface IOnBinaryFile : IOnBinaryArchive
  {
  }
}
