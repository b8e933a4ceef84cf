/*
 * Reads a native ON_ObjRefEvaluationParameter through a pointer, field by field, without copying
 * the block. Intervals and the component index come back as new wrappers that point into the same
 * block, with this wrapper passed as their owner. Write hands the raw pointers to Module1.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// The evaluation parameters of an object reference (OnObjRef.m_evp), wrapped in place and read-only.
  /// </summary>
  public class OnObjRefEvaluationParameter : IOnObjRefEvaluationParameter
  {
    internal unsafe ON_ObjRefEvaluationParameter* m_cptr;
    internal object m_pOwnerObject;

    internal unsafe OnObjRefEvaluationParameter(ON_ObjRefEvaluationParameter* ptr, object owner)
    {
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    public unsafe int m_t_type { get { return m_cptr->m_t_type; } }

    /// <summary>
    /// m_t holds 4 parameters and m_s 3 intervals; other indexes throw.
    /// </summary>
    public unsafe double get_m_t(int index1)
    {
      if (index1 < 0 || index1 >= 4)
        throw new System.IndexOutOfRangeException();
      return m_cptr->m_t[index1];
    }

    [System.Runtime.CompilerServices.IndexerName("m_s")]
    public unsafe IOnInterval this[int index1]
    {
      get
      {
        if (index1 < 0 || index1 >= 3)
          throw new System.IndexOutOfRangeException();
        // Pointer arithmetic steps by whole intervals, so index 2 points at the third interval of
        // m_s.
        return new OnInterval(&m_cptr->m_s + index1, (object)this);
      }
    }

    public unsafe IOnCOMPONENT_INDEX m_t_ci { get { return new OnCOMPONENT_INDEX(&m_cptr->m_t_ci, (object)this); } }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      // Only arg1's m_ptr is read; the ref parameter is never reassigned.
      return Module1.ON_ObjRefEvaluationParameter_Write(m_cptr, arg1.m_ptr);
    }
  }
}
