/*
 * Exposes a detail view's page-to-model ratio, view and NURBS boundary curve as read-only
 * properties.
 */
using MIROZO.OpenNURBS.ValueTypes;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  public interface IOnDetailView : IOnGeometry
  {
    double m_page_per_model_ratio { get; }
    IOn3dmView m_view { get; }
    IOnNurbsCurve m_boundary { get; }
  }
}
