/*
 * Read-only application name, URL and details, with a validity check, an archive write and a
 * text-log dump. The bool results cross interop as one byte.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmApplication
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    string m_application_name { get;}
    string m_application_URL  { get;}
    string m_application_details  { get;}

    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
  }

}
