namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a list of id and index pairs.
  /// </summary>
  public interface IOnUuidIndexList
  {
    int Count();
  }
}
