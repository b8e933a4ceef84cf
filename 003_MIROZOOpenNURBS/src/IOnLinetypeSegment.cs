namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Class ON_LinetypeSegment
  /// Public
  /// </summary>
  public partial interface IOnLinetypeSegment : System.IDisposable
  {
    /// <summary>
    /// Native internal ON_LinetypeSegment pointer
    /// </summary>
    System.IntPtr InternalPointer { get; }

    /// <summary>
    /// Property, get
    /// </summary>
    double m_length { get; }
    /// <summary>Property, get/set</summary>
    IOnLinetypeSegment.eSegType m_seg_type { get; set; }
    /// <summary>
    /// Dump()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(CRhinoTextLog)(OnTextLog)(ref)</param>
    /// <returns>(void)</returns>
    void Dump( ref OnTextLog arg1 );
  }
}
