namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a torus: the major circle lies in plane, around its origin.
  /// </summary>
  public interface IOnTorus
  {
    IOnPlane plane { get; }
    double major_radius { get; }
    double minor_radius { get; }
    bool IsValid();
    bool IsValid(OnTextLog text_log);
    double MajorRadius();
    double MinorRadius();
    int GetNurbForm(ref OnNurbsSurface arg1);
    OnRevSurface RevSurfaceForm();
    OnRevSurface RevSurfaceForm(OnRevSurface srf);
  }
}
