using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Reference to a model object: its geometry, the picked component and the pick point. Wraps an
  /// ON_ObjRef held in place by its owner (an ArrayOnObjRef), which frees it.
  /// </summary>
  public class OnObjRef : IOnObjRef
  {
    internal unsafe ON_ObjRef* m_ptr;
    internal unsafe ON_ObjRef* m_cptr;
    internal object m_pOwnerObject;

    internal unsafe OnObjRef(ON_ObjRef* ptr, object owner)
    {
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    internal unsafe OnObjRef(ON_ObjRef* ptr, bool handleDelete, object owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    public unsafe Guid m_uuid { get { return Module1.CopyFromON_UUID(&m_cptr->m_uuid); } }

    /// <summary>
    /// The referenced geometry, or null; the wrapper is read-only and does not own it.
    /// </summary>
    public unsafe IOnGeometry m_geometry
    {
      get
      {
        ON_Geometry* g = m_cptr->m_geometry;
        return g == null ? null : new OnGeometry(g, (object)this);
      }
    }

    public unsafe IOnGeometry m_parent_geometry
    {
      get
      {
        ON_Geometry* g = m_cptr->m_parent_geometry;
        return g == null ? null : new OnGeometry(g, (object)this);
      }
    }

    public unsafe IOnCOMPONENT_INDEX m_component_index { get { return new OnCOMPONENT_INDEX(&m_cptr->m_component_index, (object)this); } }

    public unsafe int m_geometry_type { get { return m_cptr->m_geometry_type; } }

    public unsafe uint m_runtime_sn { get { return m_cptr->m_runtime_sn; } }

    public unsafe IOn3dPoint m_point { get { return new On3dPoint(&m_cptr->m_point, (object)this); } }

    public unsafe OnEnumerations.osnap_mode m_osnap_mode { get { return (OnEnumerations.osnap_mode)m_cptr->m_osnap_mode; } }

    public unsafe IOnObjRefEvaluationParameter m_evp { get { return new OnObjRefEvaluationParameter(&m_cptr->m_evp, this); } }

    /// <summary>
    /// One record per instance reference on the way to the geometry, each wrapped in place.
    /// </summary>
    public unsafe OnObjRef_IRefID[] m__iref
    {
      get
      {
        NativeArrayHeader* a = (NativeArrayHeader*)&m_cptr->m__iref;
        OnObjRef_IRefID[] rc = new OnObjRef_IRefID[a->m_count];
        for (int i = 0; i < rc.Length; i++)
          rc[i] = new OnObjRef_IRefID((ON_ObjRef_IRefID*)a->m_a + i, this);
        return rc;
      }
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      return Module1.ON_ObjRef_Write(m_cptr, arg1.m_ptr);
    }

    public unsafe int ProxyReferenceCount()
    {
      return Module1.ON_ObjRef_ProxyReferenceCount(m_cptr);
    }
  }
}
