namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_MaterialRef type functionality.
  /// </summary>
  /// 
  public interface IOnMaterialRef
  {
    /// <summary>
    /// See ON_3dmObjectAttributes.m_material_source
    /// </summary>
    OnEnumerations.object_material_source m_material_source { get; }

    /// <summary>
    /// If the material is supplied by a plugin, the plugin's id is here.
    /// Nil if the plugin is unknown.
    /// </summary>    
    Guid m_plugin_id { get; }

    /// <summary>
    /// Unique id of the front material.
    /// </summary>
    Guid m_material_id { get; }

    /// <summary>
    /// Unique id of the backface material.
    /// </summary> 
    Guid m_material_backface_id { get; }

    /// <summary>
    /// Index of the front material. 
    /// </summary>
    int m_material_index { get; }

    /// <summary>
    /// Index of the backface material. 
    /// </summary>
    int m_material_backface_index { get; }

    /// <summary>
    /// Compares source, ids and indices; 0 means equal.
    /// </summary>
    int Compare(IOnMaterialRef other);

    /// <summary>
    /// Writes the reference to the archive; false means the write failed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive archive);
  }
}
