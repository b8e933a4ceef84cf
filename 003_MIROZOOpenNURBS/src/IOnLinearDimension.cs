namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a linear dimension.
  /// </summary>
  public interface IOnLinearDimension : IOnAnnotation
  {
  }
}
