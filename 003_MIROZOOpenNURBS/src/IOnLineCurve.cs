namespace MIROZO.OpenNURBS {
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface definition for documenting [m_line, Domain, Dimension3] as a whole.
  /// </summary>
  /// 
  public interface IOnLineCurve : IOnCurve
  {
    /// <summary>
    /// Line the IOnCurve definition will be derived from.
    /// </summary>
    IOnLine m_line { get; }

    /// <summary>
    /// Domain of the m_line defintion on which the IOnCurve definition.
    /// </summary>
    IOnInterval Domain { get; }

    /// <summary>
    /// Dim setting for the IOnCurve class.
    /// </summary>
    int Dimension3 { get; }

    /// <summary>
    /// IOnCurve::Dimension
    /// </summary>
    /// <returns>Geoemrty dimension (2 or 3).</returns>
    int Dimension();

    /// <summary>
    /// ON_LineCurve::IsDeformable test
    /// </summary>
    /// <returns>
    /// Returns true if the curve can be deformed 
    /// by setting control point locations.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsDeformable();

    /// <summary>
    /// ON_LineCurve::IsMorphable test
    /// </summary>
    /// <returns>
    /// Returns true if it is OK to change the number of
    /// control points and control point spacing.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsMorphable();

    /// <summary>
    /// ON_LineCurve::IsShort
    /// </summary>
    /// <param name="tolerance">tolerance in object's units</param>
    /// <returns>
    /// True if the XYZ control points of the curve fit in a 
    /// sphere of the given tolerance.
    /// onfalse if the control point set is too spread out.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsShort(double tolerance);

    /// <summary>
    /// ON_LineCurve::IsShort
    /// </summary>
    /// <param name="tolerance">tolerance in object's units</param>
    /// <param name="sub_domain">interval of interest</param>
    /// <returns>
    /// True if the XYZ control points of the curve fit in a 
    /// sphere of the given tolerance.
    /// onfalse if the control point set is too spread out.
    /// </returns>
    /// <since>5.0</since> 
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsShort(double tolerance, IOnInterval sub_domain);
  }
}
