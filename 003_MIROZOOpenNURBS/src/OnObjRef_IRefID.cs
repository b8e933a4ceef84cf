/*
 * Reads one native ON_ObjRef_IRefID record in place through m_cptr. Each Guid property copies the
 * native UUID out through Module1, so the returned value does not follow later changes to the
 * record. The transforms, component index and evaluation parameters instead come back as wrappers
 * that point into the record, with this object as their owner.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// One instance-reference record of an OnObjRef, wrapped in place and read-only.
  /// </summary>
  public class OnObjRef_IRefID : IOnObjRef_IRefID
  {
    internal unsafe ON_ObjRef_IRefID* m_cptr;
    internal object m_pOwnerObject;

    internal unsafe OnObjRef_IRefID(ON_ObjRef_IRefID* ptr, object owner)
    {
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    public unsafe Guid m_iref_uuid { get { return Module1.CopyFromON_UUID(&m_cptr->m_iref_uuid); } }

    public unsafe IOnXform m_iref_xform { get { return new OnXform(&m_cptr->m_iref_xform, (object)this); } }

    public unsafe Guid m_idef_uuid { get { return Module1.CopyFromON_UUID(&m_cptr->m_idef_uuid); } }

    public unsafe int m_idef_geometry_index { get { return m_cptr->m_idef_geometry_index; } }

    public unsafe IOnXform m_geometry_xform { get { return new OnXform(&m_cptr->m_geometry_xform, (object)this); } }

    public unsafe IOnCOMPONENT_INDEX m_component_index { get { return new OnCOMPONENT_INDEX(&m_cptr->m_component_index, (object)this); } }

    /// <summary>
    /// The nested wrapper's intervals name it as their owner, and it names this record wrapper in
    /// turn.
    /// </summary>
    public unsafe IOnObjRefEvaluationParameter m_evp { get { return new OnObjRefEvaluationParameter(&m_cptr->m_evp, this); } }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      return Module1.ON_ObjRef_IRefID_Write(m_cptr, arg1.m_ptr);
    }
  }
}
