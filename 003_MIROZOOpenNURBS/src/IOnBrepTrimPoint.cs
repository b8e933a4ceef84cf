/*
 * Read-only sample of a trim's parameter-space polyline, pairing trim and edge parameters.
 */
namespace MIROZO.OpenNURBS
{
  public interface IOnBrepTrimPoint
  {
    IOn2dPoint Uv { get; }
    double TrimParameter { get; }
    double EdgeParameter { get; }
  }
}
