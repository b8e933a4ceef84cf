namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a model light and its attributes.
  /// </summary>
  public interface IOnXModel_RenderLight
  {
    IOnLight m_light { get; }
    IOn3dmObjectAttributes m_attributes { get; }
  }
}
