/*
 * A read-only wallpaper bitmap file name with gray-scale and hidden flags, an archive write and
 * IEquatable equality. Unlike a trace image it has no plane or size.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmWallpaperImage : IEquatable<IOn3dmWallpaperImage>
  {

    string m_bitmap_filename { get; }

    bool m_bGrayScale { [return: MarshalAs(UnmanagedType.U1)] get;}

    bool m_bHidden { [return: MarshalAs(UnmanagedType.U1)] get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3dmWallpaperImage other);
  }
}
