/*
 * Groups a model's revision history, notes, preview bitmap and application info as read-only
 * sub-objects, with an archive write and a text-log dump.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmProperties
  {
    IOn3dmRevisionHistory m_RevisionHistory { get;}

    IOn3dmNotes m_Notes { get;}

    IOnWindowsBitmap m_PreviewImage { get;}
    
    IOn3dmApplication m_Application { get;}


    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
  }
}
