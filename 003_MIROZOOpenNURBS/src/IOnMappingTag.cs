namespace MIROZO.OpenNURBS {
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Interface for ONX_API ON_MappingTag type functionality.
    /// </summary>
    /// 
    public interface IOnMappingTag
    {
        /// <summary>
        /// If the system that created the mapping supports multiple types
        /// of mappings, then m_mapping_id identifies the type of mapping.
        /// </summary>
        Guid m_mapping_id { get; }

        /// <summary>
        /// At the time the tag was created, mesh[m_vi[]] = the mesh texture
        /// coordiantes.  The mesh[] array could be mesh.m_T[], an array
        /// of m_C[], m_N[[, or any other mesh related array of values
        /// that might be displayed in a shading mode.  The crc 
        /// is a reliable check that the tag really does apply to the mesh.
        /// </summary>
        uint m_mapping_crc { get; }

        /// <summary>
        /// Transformation of the mesh at the time the tag was created.
        /// </summary>
        IOnXform m_mesh_xform { get; }

        /// <summary>
        /// Type of the texture mapping that made the tagged values.
        /// </summary>
        IOnTextureMapping.TYPE m_mapping_type { get; }

        /// <summary>
        /// Writes the tag to the archive; false means the write failed.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool Write(ref OnBinaryArchive arg1);
        /// <summary>
        /// Writes a readable form of the tag to the text log.
        /// </summary>
        void Dump(ref OnTextLog arg1);
        /// <summary>
        /// The shorter overloads compare on fewer of id, CRC and transform, depending on which
        /// flags are passed.
        /// </summary>
        int Compare(IOnMappingTag other);
        /// <summary>
        /// A false bCompareId leaves m_mapping_id out of the comparison.
        /// </summary>
        int Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId);
        /// <summary>
        /// A false bCompareCRC leaves m_mapping_crc out, so tags that differ only in their values
        /// still compare equal.
        /// </summary>
        int Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId, [MarshalAs(UnmanagedType.U1)] bool bCompareCRC);
        /// <summary>
        /// A false bCompareXform leaves m_mesh_xform out, for tags whose mesh has moved since the
        /// tag was made.
        /// </summary>
        int Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId, [MarshalAs(UnmanagedType.U1)] bool bCompareCRC, [MarshalAs(UnmanagedType.U1)] bool bCompareXform);

        /// <summary>
        /// Determine if the mapping tag is set.
        /// </summary>
        /// 
        /// <returns>true if mapping tag is set.</returns>
        /// 
        /// <since>5.0</since>
        /// 
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsSet();

        /// <summary>
        /// This function returns true if and only if mesh texture coordinates
        /// are/could be managed as standard parameter texture mapping.
        /// </summary>
        /// 
        /// <returns>true if the tag is the default surface parameter mapping.</returns>
        /// 
        /// <since>5.0</since>
        /// 
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsDefaultSurfaceParameterMapping();
    }
}
