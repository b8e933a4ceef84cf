/*
 * Declares read access to a linear dimension annotation: its points by index in 2d or 3d, its
 * style index, and dimension line segments computed from GDI text layout.
 */
namespace MIROZO.OpenNURBS {
  using System.Drawing;

  /// <summary>
  /// Interface for ON_API ON_LinearDimension2 functionality.
  /// </summary>
  /// 
  public interface IOnLinearDimension2 : IOnAnnotation2
  {
    On2dPoint Dim2dPoint(int point_index);
    On3dPoint Dim3dPoint(int point_index);

    int StyleIndex();

    int GetDimensionLineSegments(
                      Rectangle gdi_text_rect,
                      int gdi_height_of_I,
                      IOnXform gdi_to_world,
                      IOnDimStyle dimstyle,
                      double dimscale,
                      IOnViewport vp,
                      double[] a,
                      ref bool bInside);


    #region enum's

    /// <summary>
    /// Indices 0 through 4 name the stored points, and dim_pt_count equals their count, 5;
    /// text_pivot_pt and dim_mid_pt lie outside that range.
    /// </summary>
    public enum POINT_INDEX
    {
      dim_mid_pt = 10001,
      text_pivot_pt = 10000,
      dim_pt_count = 5,
      userpositionedtext_pt_index = 4,
      arrow1_pt_index = 3,
      ext1_pt_index = 2,
      arrow0_pt_index = 1,
      ext0_pt_index = 0,
    }

    #endregion
  }
}
