namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a radial dimension.
  /// </summary>
  public interface IOnRadialDimension : IOnAnnotation
  {
  }
}
