/*
 * Declares the read-only view of one intersection event. It gives the event's kind, per-side
 * points, parameters, directions and nodes read by index, and validation against the intersected
 * curves or surface. It also tests whether the event is a point or overlap, and curve-curve or
 * curve-surface.
 */
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of one curve-curve or curve-surface intersection event; the enum values are
  /// the native ones.
  /// </summary>
  public interface IOnX_EVENT
  {
    /// <summary>
    /// no_x_event is 0 and each later member adds 1, so csx_overlap is 4; the same holds for
    /// DIRECTION.
    /// </summary>
    public enum TYPE { no_x_event, ccx_point, ccx_overlap, csx_point, csx_overlap }
    public enum DIRECTION { no_x_dir, at_end_dir, from_above_dir, from_below_dir, from_on_dir }

    TYPE m_type { get; }
    IOn3dPoint get_m_pointA(int index1);
    IOn3dPoint get_m_pointB(int index1);
    double get_m_a(int index1);
    double get_m_b(int index1);
    DIRECTION get_m_dirA(int index1);
    DIRECTION get_m_dirB(int index1);
    double get_m_nodeA_t(int index1);
    /// <summary>
    /// IndexerName makes this indexer appear as m_nodeB_t to other .NET languages. In C# the B node
    /// is read as this[i], while the A node uses get_m_nodeA_t(i).
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("m_nodeB_t")]
    double this[int index1] { get; }
    uint m_x_eventsn { get; }
    void Dump(ref OnTextLog text_log);
    bool IsValid(OnTextLog text_log, double intersection_tolerance, double overlap_tolerance, IOnCurve curveA, IOnInterval curveA_domain, IOnCurve curveB, IOnInterval curveB_domain, IOnSurface surfaceB, IOnInterval surfaceB_domain0, IOnInterval surfaceB_domain1);
    bool IsPointEvent();
    bool IsOverlapEvent();
    bool IsCCXEvent();
    bool IsCSXEvent();
  }
}
