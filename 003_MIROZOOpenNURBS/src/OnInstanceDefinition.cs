/*
 * Exposes a native instance definition to managed code as a read-only view. Every getter reads
 * through m_cptr, and strings and GUIDs are copied into new managed values. The bounding box, unit
 * system and checksum come back as wrappers over memory inside the definition, with this object as
 * owner. Most of the plain methods, such as Name and UnitSystem, only forward to the matching
 * properties.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Block definition: a named set of object ids with its own unit system, held in the file or
  /// linked to another archive.
  /// </summary>
  unsafe public partial class OnInstanceDefinition : OnGeometry, IOnInstanceDefinition
  {
    /// <summary>
    /// m_ptr is null on a read-only wrapper.
    /// </summary>
    internal ON_InstanceDefinition* m_ptr;
    internal ON_InstanceDefinition* m_cptr;

    /// <summary>
    /// Allocates raw native memory with Module1.@new and constructs the definition in it, then
    /// passes handleDelete true so this wrapper owns the result.
    /// </summary>
    public OnInstanceDefinition() : this(Module1.ON_InstanceDefinition_New((ON_InstanceDefinition*)Module1.@new((uint)sizeof(ON_InstanceDefinition))), true, null) { }

    internal OnInstanceDefinition(ON_InstanceDefinition* ptr, object owner) : base((ON_Geometry*)ptr, owner)
    {
      m_cptr = ptr;
    }

    internal OnInstanceDefinition(ON_InstanceDefinition* ptr, bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    public Guid[] m_object_uuid
    {
      get
      {
        ON_UuidList* list = &m_cptr->m_object_uuid;
        // The array is sized from the native count, then filled by copying that many consecutive
        // GUIDs from the start of the list's storage; a count of zero yields an empty array and no
        // reads.
        Guid[] rc = new Guid[Module1.ON_UuidList_Count(list)];
        _GUID* uuid = Module1.ON_UuidList_get_m_viewport_ids(list);
        for (int i = 0; i < rc.Length; i++)
          rc[i] = Module1.CopyFromON_UUID(uuid + i);
        return rc;
      }
    }

    public Guid m_uuid { get { return Module1.CopyFromON_UUID(&m_cptr->m_uuid); } }

    public string m_name { get { return new string(Module1.ON_wString_Array(&m_cptr->m_name)); } }

    public string m_description { get { return new string(Module1.ON_wString_Array(&m_cptr->m_description)); } }

    public string m_url { get { return new string(Module1.ON_wString_Array(&m_cptr->m_url)); } }

    public string m_url_tag { get { return new string(Module1.ON_wString_Array(&m_cptr->m_url_tag)); } }

    /// <summary>
    /// Each access builds a new wrapper aliasing m_bbox inside the native definition, not a copy;
    /// passing this as owner keeps the definition alive while the view is used.
    /// </summary>
    public IOnBoundingBox m_bbox { get { return new OnBoundingBox(&m_cptr->m_bbox, (object)this); } }

    public IOnUnitSystem m_us { get { return new OnUnitSystem(&m_cptr->m_us, (object)this); } }

    public IOnInstanceDefinition.IDEF_UPDATE_TYPE m_idef_update_type
    {
      get { return (IOnInstanceDefinition.IDEF_UPDATE_TYPE)m_cptr->m_idef_update_type; }
    }

    public int m_idef_update_depth { get { return m_cptr->m_idef_update_depth; } }

    public string m_source_archive { get { return new string(Module1.ON_wString_Array(&m_cptr->m_source_archive)); } }

    public bool m_source_bRelativePath { [return: MarshalAs(UnmanagedType.U1)] get { return m_cptr->m_source_bRelativePath; } }

    /// <summary>
    /// Delegates to SourceArchiveCheckSum, so it too returns a view into native memory rather than
    /// a copy.
    /// </summary>
    public IOnCheckSum m_source_archive_checksum { get { return SourceArchiveCheckSum(); } }

    public string Name()
    {
      return m_name;
    }

    public string Description()
    {
      return m_description;
    }

    public string URL()
    {
      return m_url;
    }

    public string URL_Tag()
    {
      return m_url_tag;
    }

    public Guid Uuid()
    {
      return m_uuid;
    }

    public string SourceArchive()
    {
      return m_source_archive;
    }

    public OnCheckSum SourceArchiveCheckSum()
    {
      return new OnCheckSum(&m_cptr->m_source_archive_checksum, (object)this);
    }

    public IOnUnitSystem UnitSystem()
    {
      return m_us;
    }

    override protected void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      // The pointers are cleared first on explicit disposal; base disposal always follows.
      if (disposing)
      {
        m_ptr = null;
        m_cptr = null;
      }
      base.Dispose(disposing);
    }
  }
}
