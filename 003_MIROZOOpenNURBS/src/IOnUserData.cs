namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of user data attached to an object.
  /// </summary>
  public interface IOnUserData
  {
    OnObject Owner { get; }
    OnUserData Next();
    bool IsUnknownUserData { get; }
    System.Guid UserdataUuid { get; }
    System.Guid ApplicationUuid { get; }
    uint UserdataCopycount { get; }
    ValueTypes.Xform UserdataXform { get; }
  }
}
