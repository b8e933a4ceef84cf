namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a cage morph.
  /// </summary>
  public interface IOnCageMorph : IOnSpaceMorph
  {
  }
}
