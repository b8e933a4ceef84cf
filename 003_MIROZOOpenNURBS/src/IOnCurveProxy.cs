/*
 * Describes a curve standing in for another curve, exposing that curve, its domain, a reversal
 * flag and two-way parameter conversion.
 */
using MIROZO.OpenNURBS.ValueTypes;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOnCurveProxy : IOnCurve
  {
    IOnCurve ProxyCurve();
    OnInterval ProxyCurveDomain();
    [return: MarshalAs(UnmanagedType.U1)]
    bool ProxyCurveIsReversed();
    double RealCurveParameter(double t);
    double ThisCurveParameter(double real_curve_parameter);
    int Dimension();
  }
}
