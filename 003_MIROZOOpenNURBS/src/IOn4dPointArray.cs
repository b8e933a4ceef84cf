namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of an array of homogeneous double points.
  /// </summary>
  public interface IOn4dPointArray : IArrayOn4dPoint
  {
  }
}
