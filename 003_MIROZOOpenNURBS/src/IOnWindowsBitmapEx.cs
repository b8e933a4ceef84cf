namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a device-independent bitmap with extra data.
  /// </summary>
  public interface IOnWindowsBitmapEx : IOnWindowsBitmap
  {
  }
}
