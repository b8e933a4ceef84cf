/*
 * Adds an int Dimension query to the curve-on-surface interface, which builds on IOnCurve.
 */
using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
  public partial interface IOnCurveOnSurface : IOnCurve
  {
    int Dimension();
  }
}
