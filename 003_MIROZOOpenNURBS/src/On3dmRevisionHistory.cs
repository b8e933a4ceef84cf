namespace MIROZO.OpenNURBS
{
/// <summary>
/// On3dmRevisionHistory: wraps the ON_3dmRevisionHistory held in place inside its owner, which frees it.
/// </summary>
public unsafe class On3dmRevisionHistory : IOn3dmRevisionHistory
{
  internal ON_3dmRevisionHistory* m_ptr;        // non const pointer(can be null)
  internal ON_3dmRevisionHistory* m_cptr;       // ALWAYS a valid const pointer
  internal object m_pOwnerObject;               // Keep a reference to owner object around

  internal On3dmRevisionHistory(ON_3dmRevisionHistory* ptr, object owner)
  {
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }

  internal On3dmRevisionHistory(ON_3dmRevisionHistory* ptr, bool handleDelete, object owner)
  {
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }

  public string m_sCreatedBy {
    get { return new string(TMethodsMarshal.ON_wString_op_array_get(&m_cptr->m_sCreatedBy)); }
  }

  public string m_sLastEditedBy {
    get { return new string(TMethodsMarshal.ON_wString_op_array_get(&m_cptr->m_sLastEditedBy)); }
  }

  public int m_revision_count {
    get { return m_cptr->m_revision_count; }
  }

  public bool IsValid()
  {
    return 1 == TMethodsMarshal.ON_3dmRevisionHistory_IsValid(m_cptr);
  }

  public bool Write(ref OnBinaryArchive arg1)
  {
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    return 1 == TMethodsMarshal.ON_3dmRevisionHistory_Write(m_cptr, pArg1);
  }

  public void Dump(ref OnTextLog arg1)
  {
    ON_TextLog* pArg1 = arg1.m_ptr;
    TMethodsMarshal.ON_3dmRevisionHistory_Dump(m_cptr, pArg1);
  }
}
}
