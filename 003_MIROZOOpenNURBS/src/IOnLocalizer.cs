namespace MIROZO.OpenNURBS {
  using System;
  using System.Drawing;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_Localizer type functionality.
  /// </summary>
  /// 
  public interface IOnLocalizer
  {
    /// <summary>
    /// Type of object being localized.
    /// </summary>
    TYPE m_type { get; }

    /// <summary>
    /// What m_d, m_P and m_V mean depends on m_type, so read them only together with it.
    /// </summary>
    IOnInterval m_d { get; }
    IOn3dPoint m_P { get; }
    IOn3dVector m_V { get; }

    /// <summary>
    /// Writes the localizer to the archive; false means the write failed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    /// <summary>
    /// Evaluate the localizer.
    /// </summary>
    /// 
    /// <param name="distance">Distance to be evaluated.</param>
    /// 
    /// <returns>
    /// The attenuation factor calculated at the specified distance.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    double Value(double distance);

    /// <summary>
    /// Evaluate the localizer.
    /// </summary>
    /// 
    /// <param name="P">Point to be evaluated.</param>
    /// 
    /// <returns>
    /// The attenuation factor calculated at the specified point.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    double Value(IOn3dPoint P);

    /// <summary>
    /// True when the localizer evaluates to zero over the whole box, which lets callers skip
    /// geometry lying inside it.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsZero(IOnBoundingBox bbox);

    #region enum's
    /// <summary>
    /// Localizer geometry type.
    /// </summary>
    /// 
    public enum TYPE
    {
      /// <summary>
      /// no_type marks a localizer that is not set up.
      /// </summary>
      no_type = 0,
      /// <summary>
      /// The -1 member only widens the enumeration to 32 bits; it is never a real geometry type.
      /// </summary>
      force_32bit_localizer_type = -1,

      /// <summary>
      /// A localizer that works on a distance value rather than on geometry.
      /// </summary>
      distance_type = 6,

      /// <summary>
      /// An ON_Surface
      /// </summary>
      surface_type = 5,

      /// <summary>
      /// An ON_Curve
      /// </summary>
      curve_type = 4,

      /// <summary>
      /// A cylinder.
      /// </summary>
      cylinder_type = 3,

      /// <summary>
      /// A plane.
      /// </summary>
      plane_type = 2,

      /// <summary>
      /// A sphere
      /// </summary>
      sphere_type = 1,
    };
    #endregion
  }
}
