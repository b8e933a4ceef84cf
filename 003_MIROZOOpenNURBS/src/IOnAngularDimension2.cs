/*
 * An angular dimension annotation that exposes angle and radius both as properties and as methods.
 * It also offers point lookups by index in 2D and 3D, arc retrieval, a style index, and
 * arc-segment layout around a text rectangle.
 */
using System.Drawing;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOnAngularDimension2 : IOnAnnotation2
  {
    /// <summary>
    /// The enum holds two ranges. Values 0 to 3 index stored points, with dim_pt_count giving their
    /// count of 4. Values 10000 to 10004 name further points. Dim2dPoint and Dim3dPoint take an
    /// int, so these values need a cast.
    /// </summary>
    public enum POINT_INDEX : int
    {
      text_pivot_pt =10000,
      arcstart_pt =10001,
      arcend_pt =10002,
      arcmid_pt =10003,
      arccenter_pt =10004,
      dim_pt_count =4,
      arc_pt_index =3,
      end_pt_index =2,
      start_pt_index =1,
      userpositionedtext_pt_index =0,
    };

    double m_angle { get;}

    double m_radius { get;}

    On2dPoint Dim2dPoint(int point_index);

    On3dPoint Dim3dPoint(int point_index);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetArc(ref OnArc arc);

    double Angle();

    double Radius();

    int StyleIndex();

    /// <summary>
    /// Rectangle here is System.Drawing's. Besides the int result, values can come back only
    /// through the elements of a and through bInside. bInside is passed by reference without the
    /// one-byte MarshalAs the other bools carry.
    /// </summary>
    int GetDimensionArcSegments(
      Rectangle gdi_text_rect,
      int gdi_height_of_I,
      IOnXform gdi_to_world,
      IOnDimStyle dimstyle,
      double dimscale,
      IOnViewport vp,
      double[] a,
      ref bool bInside);
  }
}
