namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_MappingRef type functionality.
  /// </summary>
  /// 
  public interface IOnMappingRef
  {
    /// <summary>
    /// If the mapping supplied by a plugin, the plugin's id is here.
    /// </summary>    
    Guid m_plugin_id { get; }

    /// <summary>
    /// If a plugin created this parameterization, then this array
    /// has at least one ON_MappingChannel element and the first element
    /// identifies the plugin.  If this array has more than one element,
    /// then the plugin supports multiple mappings.
    /// </summary>  
    IArrayOnMappingChannel m_mapping_channels { get; }

    /// <summary>
    /// Compares plugin id and channels and returns 0 when equal, so it can be used for sorting.
    /// </summary>
    int Compare(IOnMappingRef other);

    /// <summary>
    /// Writes the plugin id and all channels; false means the archive write failed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);

    /// <summary>
    /// Lookup a mapping_channel by mapping_id
    /// </summary>
    /// 
    /// <param name="mapping_id">mapping id to be looked up.</param>
    /// 
    /// <returns>
    /// Returns the mapping channel if the mapping_id is found, otherwise it returns NULL.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    IOnMappingChannel MappingChannel(ref Guid mapping_id);

    /// <summary>
    /// Lookup a mapping_channel by mapping_channel_id
    /// </summary>
    /// 
    /// <param name="mapping_channel_id">
    /// mapping_channel id to be looked up.
    /// </param>
    /// 
    /// <returns>
    /// Returns the mapping channel if the mapping_channel_id is found, otherwise it returns NULL.
    /// </returns>
    /// 
    /// <since>5.0</since>
    /// 
    IOnMappingChannel MappingChannel(int mapping_channel_id);
  }
}
