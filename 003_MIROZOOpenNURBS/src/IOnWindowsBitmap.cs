/*
 * Adds to the bitmap view two archive writers, compressed and uncompressed, two palette size
 * queries and a contiguity check; its bool results marshal as one byte.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a device-independent bitmap.
  /// </summary>
  public interface IOnWindowsBitmap : IOnBitmap
  {
    [return: MarshalAs(UnmanagedType.U1)] bool WriteCompressed(ref OnBinaryArchive arg1);
    [return: MarshalAs(UnmanagedType.U1)] bool WriteUncompressed(ref OnBinaryArchive arg1);
    int PaletteColorCount();
    int SizeofPalette();
    [return: MarshalAs(UnmanagedType.U1)] bool IsContiguous();
  }
}
