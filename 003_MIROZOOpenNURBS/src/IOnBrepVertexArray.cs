/*
 * Read-only contract over a collection of brep vertices that can be enumerated, indexed, counted,
 * sized in bytes and written to a binary archive.
 */
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {
public interface IOnBrepVertexArray : System.Collections.IEnumerable 
{
  [return: MarshalAs(UnmanagedType.U1)]
  bool Write(ref OnBinaryArchive archive);

  uint SizeOf(); 

  int m_count {get;}
  int m_capacity {get;}
  int Count();
  int Capacity();
  uint SizeOfArray();

  IOnBrepVertex First();
  IOnBrepVertex Last();

  IOnBrepVertex this [int index] {get;}

}
}
