namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_Linetype type functionality.
  /// 
  /// An ON_Linetype consists of a name id string, a arrary of dash / dot lengths, and a default width of the line when drawn as a curve. 
  /// </summary>
  /// 
  public interface IOnLinetype : IOnObject
  {
    /// <summary>
    /// an index for model component.
    /// </summary>
    int m_linetype_index { get; }    

    /// <summary>
    /// An id for this Linetype.
    /// </summary>
    Guid m_linetype_id { get; }

    /// <summary>
    /// A name for this linetype (ie, Dashed, Dotted, and so on.)
    /// </summary>
    string m_linetype_name { get; }

    #region methods

    /// <summary>
    /// Reads the same name that m_linetype_name exposes.
    /// </summary>
    string LinetypeName();

    /// <summary>
    /// A Linetype needs an index.
    /// </summary>
    /// 
    /// <returns>The index.</returns>
    /// 
    /// <since>5.0</since>
    /// 
    int LinetypeIndex();

    /// <summary>
    /// Length of one repeat of the dash pattern, taken over the segments.
    /// </summary>
    double PatternLength();

    /// <summary>
    /// Segment accepts indices from 0 to SegmentCount() - 1.
    /// </summary>
    int SegmentCount();

    /// <summary>
    /// Returns a copy, so changing the result leaves the linetype as it was.
    /// </summary>
    OnLinetypeSegment Segment(int index);

    /// <summary>
    /// Gives the whole ordered list of dashes and gaps that makes up one repeat of the pattern.
    /// </summary>
    IArrayOnLinetypeSegment Segments();

    #endregion
  }
}
