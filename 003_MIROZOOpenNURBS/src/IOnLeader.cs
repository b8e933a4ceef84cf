namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a leader annotation.
  /// </summary>
  public interface IOnLeader : IOnAnnotation
  {
  }
}
