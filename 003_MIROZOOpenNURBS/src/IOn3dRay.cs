/*
 * A read-only ray made of a point m_P and a vector m_V, both exposed through getters only.
 */
namespace MIROZO.OpenNURBS
{
  public interface IOn3dRay
  {
    IOn3dPoint m_P { get; }

    IOn3dVector m_V { get; }
  }
}
