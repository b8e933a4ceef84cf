using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    /// <summary>
    /// Block definition: a named set of object ids with its own unit system, held in the file or
    /// linked to another archive.
    /// </summary>
    public interface IOnInstanceDefinition : IOnGeometry
    {
      /// <summary>
      /// all object in the instance definition have a null layer pointer, no attributes,
      /// a black color, and no decorations. Use this pointer to access objects.
      /// does not have to be initialized in managed code
      /// </summary>

        Guid[] m_object_uuid { get;}

        Guid m_uuid { get;}

        string m_name { get;}

        string m_description { get;}

        string m_url { get;}

        string m_url_tag { get;}

        IOnBoundingBox m_bbox { get;}

        IOnUnitSystem m_us { get;}

        /// <summary>
        /// Embedded, linked or both; the source archive fields matter only for the linked kinds.
        /// </summary>
        IDEF_UPDATE_TYPE m_idef_update_type { get;}

        /// <summary>
        /// How deep nested linked definitions are followed when they are updated.
        /// </summary>
        int m_idef_update_depth { get;}

        string m_source_archive { get;}

        /// <summary>
        /// When true, m_source_archive is a path relative to the current file rather than an
        /// absolute one.
        /// </summary>
        bool m_source_bRelativePath { [return: MarshalAs(UnmanagedType.U1)] get;}

        /// <summary>
        /// Checksum of the linked file, used to notice when that file has changed.
        /// </summary>
        IOnCheckSum m_source_archive_checksum { get;}


        string Name();

        string Description();

        string URL();

        string URL_Tag();

        Guid Uuid();

        string SourceArchive();

        OnCheckSum SourceArchiveCheckSum();

        IOnUnitSystem UnitSystem();

        public enum IDEF_UPDATE_TYPE
        {
            static_def = 0,
            embedded_def = 1,
            linked_and_embedded_def = 2,
            linked_def = 3,
            /// <summary>
            /// Value -1 only forces the underlying storage to 32 bits.
            /// </summary>
            force_32bit_idef_update_type = -1,
        }
    }
}
