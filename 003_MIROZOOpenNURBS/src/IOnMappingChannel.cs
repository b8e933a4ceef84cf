namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_MappingChannel type functionality.
  /// </summary>
  /// 
  public interface IOnMappingChannel
  {
    /// <summary>
    /// If the system that created the mapping supports multiple types
    /// of mappings, then <c>m_mapping_id</c> identifies the type of mapping.
    /// </summary>
    Guid m_mapping_id { get; }

    /// <summary>
    /// If the system that created m_mapping_id supports multiple mappings,
    /// <c>m_mapping_index</c> identifies which mapping supplied this 
    /// surface parameterization.
    /// </summary>
    int m_mapping_index { get; }

    /// <summary>
    /// Usually the zero based m_mapping_channels[] index.
    /// </summary>
    int m_mapping_channel_id { get; }

    /// <summary>
    /// Transformation applied to the object's coordinates before mapping.
    /// <para>
    /// <code>
    ///  1) Input = object's 3d local coordinates.
    ///  Mapping coordintes = m_object_xform*input
    /// </code>
    /// </para>
    /// </summary>   
    IOnXform m_object_xform { get; }

    /// <summary>
    /// Works like a comparer: 0 when equal, and a sign that gives a fixed ordering otherwise.
    /// </summary>
    int Compare(IOnMappingChannel other);

    /// <summary>
    /// Writes the channel to the archive; false means the write failed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);
  }
}
