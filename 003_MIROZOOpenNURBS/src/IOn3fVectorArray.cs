/*
 * Bounding-box extents over a float vector array, written into caller-supplied float min and max
 * arrays. The grow flag is an int.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  [System.Reflection.DefaultMember("Item")]
  public interface IOn3fVectorArray : IArrayOn3fVector
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax, int bGrowBox);
  }
}
