/*
 * An annotation that adds angle and radius queries.
 */
namespace MIROZO.OpenNURBS
{
  public interface IOnAngularDimension : IOnAnnotation
  {
    double Angle();

    double Radius();
  }
}
