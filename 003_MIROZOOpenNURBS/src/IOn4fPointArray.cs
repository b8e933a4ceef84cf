namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of an array of homogeneous float points.
  /// </summary>
  public interface IOn4fPointArray : IArrayOn4fPoint
  {
  }
}
