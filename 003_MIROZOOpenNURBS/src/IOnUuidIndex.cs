namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of an id paired with an index.
  /// </summary>
  public interface IOnUuidIndex
  {
    System.Guid Id { get; }
    int Index { get; }
  }
}
