namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a model's user data block and the id of the application that wrote it.
  /// </summary>
  public interface IOnX_Model_UserData
  {
    System.Guid m_uuid { get; }
    IOn3dmGoo m_goo { get; }
  }
}
