using System.Collections;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOnBrepLoopArray : IEnumerable
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    uint SizeOf();

    /// <summary>
    /// number of elements in the array
    /// </summary>
    int m_count { get; }

    /// <summary>
    /// array capacity
    /// </summary>
    int m_capacity { get; }

    /// <returns>
    /// Number of elements in the array.
    /// </returns>
    int Count();

    /// <returns>
    /// Number of elements that can fit in the current array memory.
    /// </returns>
    int Capacity();

    /// <summary>
    /// sizeof memory used by array elements (does not include 
    /// sizeof of fields in this class).  This is a virtual function.
    /// Do not override this function unless you are absolutely certain 
    /// of the implications.
    /// </summary>
    uint SizeOfArray();

    /// <returns>
    /// A pointer to the first element.
    /// </returns>
    IOnBrepLoop First();

    /// <returns>
    /// A pointer to the last element.
    /// </returns>
    IOnBrepLoop Last();

    IOnBrepLoop this[int index] { get;  }
  }
}
