/*
 * A read-only trace image laid on a plane, with a width, height and bitmap file name and
 * gray-scale, hidden and filtered flags. Equality with another trace image comes through
 * IEquatable.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmViewTraceImage : IEquatable<IOn3dmViewTraceImage>
  {
    IOnPlane m_plane { get; }

    double m_width { get;}
    double m_height { get; }
    string m_bitmap_filename { get; }

    bool m_bGrayScale { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bHidden { [return: MarshalAs(UnmanagedType.U1)] get; }

    bool m_bFiltered { [return: MarshalAs(UnmanagedType.U1)] get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3dmViewTraceImage other);
  }
}
