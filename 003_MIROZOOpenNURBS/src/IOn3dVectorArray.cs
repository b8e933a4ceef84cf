/*
 * Adds bounding-box extents over a 3D vector array, written into caller-supplied min and max
 * double arrays. Unlike the point arrays, the grow flag is a bool marshalled as one byte.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  [System.Reflection.DefaultMember("Item")]
  public interface IOn3dVectorArray : IArrayOn3dVector
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax);
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax, [MarshalAs(UnmanagedType.U1)]  bool bGrowBow);
  }
}
