namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a model object and its attributes.
  /// </summary>
  public interface IOnXModel_Object
  {
    bool m_bDeleteObject { get; }
    IOnObject m_object { get; }
    IOn3dmObjectAttributes m_attributes { get; }
    void Dump(OnTextLog text_log);
  }
}
