namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a pair of ids, index 0 and 1.
  /// </summary>
  public interface IOnUuidPair
  {
    [System.Runtime.CompilerServices.IndexerName("m_uuid")]
    System.Guid this[int index] { get; }
  }
}
