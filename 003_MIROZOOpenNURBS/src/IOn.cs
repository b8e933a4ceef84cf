namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// The shared enumerations under the name callers use (IOn.archive_mode, IOn.object_material_source, ...).
  /// </summary>
  public interface IOn : OnEnumerations
  {
  }
}
