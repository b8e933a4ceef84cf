/*
 * Read-only contract for a stored checksum record that holds a size, a time and indexed crc
 * values. It can check a file given by name or by handle, optionally skipping the time check, and
 * it can be written to a binary archive.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
  public interface IOnCheckSum {
    uint m_size {get;}
    long m_time{get;}

    /// <summary>
    /// IndexerName makes this indexer appear to other .NET languages under the name m_crc instead
    /// of the default Item.
    /// </summary>
    [IndexerName ("m_crc")]
    uint this [int index1]  {get;}

    [return: MarshalAs (UnmanagedType.U1)]
    bool IsSet();

    [return: MarshalAs (UnmanagedType.U1)]
    bool CheckFile (string filename);

    [return: MarshalAs (UnmanagedType.U1)]
    bool CheckFile (string filename, 
      [MarshalAs (UnmanagedType.U1)]
      bool bSkipTimeCheck );

    [return: MarshalAs (UnmanagedType.U1)]
    bool CheckFile (OnFileHandle fp);

    [return: MarshalAs (UnmanagedType.U1)]
    bool CheckFile (OnFileHandle fp,
      [MarshalAs (UnmanagedType.U1)]
      bool bSkipTimeCheck );

    [return: MarshalAs (UnmanagedType.U1)]
    bool Write (ref OnBinaryArchive arg1);
  } 
}
