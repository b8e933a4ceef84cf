using NurbsArrayEnumerators.OpenNURBS.ValueTypes;

namespace NurbsArrayEnumerators.OpenNURBS
{
  public interface IOnCurveOnSurface : IOnCurve
  {
    /// <summary>
    /// Dimension is declared here even though IOnCurve itself declares no Dimension member.
    /// </summary>
    int Dimension();
  }
}
