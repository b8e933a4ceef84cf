namespace MIROZO.OpenNURBS {
  /// <summary>
  /// Interface for ONX_API ON_LinetypeSegment type functionality.
  /// </summary>
  /// 
  public interface IOnLinetypeSegment : System.IDisposable
  {
    System.IntPtr InternalPointer { get; }
    /// <summary>
    /// The length of the segment.
    /// </summary>
    double m_length { get; }

    /// <summary>
    /// Where there is a dash (LINE segment) or a gap (SPACE segment).
    /// </summary>
    eSegType m_seg_type { get; }

    /// <summary>
    /// Writes a readable description of the segment to the text log given by reference.
    /// </summary>
    void Dump(ref OnTextLog  arg1);
    #region enum's
    /// <summary>
    /// Used to signify if there is a gap (SPACE segment) or 
    /// a dash (LINE segment) in the line.
    /// </summary>
    /// 
    public enum eSegType
    {
      /// <summary>
      /// The values match the native enumeration, so stLine must stay 0 and stSpace 1 whenever
      /// segments are stored or written.
      /// </summary>
      stSpace = 1,
      stLine = 0,
    };
    #endregion
  }
}
