using System.Collections;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of the brep's face list; the elements are indexed 0 to Count()-1.
  /// </summary>
  public interface IOnBrepFaceArray : IEnumerable
  {
    /// <summary>
    /// Serializes the array into the archive, which is passed by ref.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    /// <summary>
    /// Approximate memory use in bytes, counting this object's own fields as well as the elements.
    /// </summary>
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
    IOnBrepFace First();

    /// <returns>
    /// A pointer to the last element.
    /// </returns>
    IOnBrepFace Last();

    /// <summary>
    /// Gives the face at index; 0 &lt;= index &lt; Count() is required.
    /// </summary>
    IOnBrepFace this[int index] { get;  }
  }
}
