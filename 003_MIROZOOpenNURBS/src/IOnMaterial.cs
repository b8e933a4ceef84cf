namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_Material type functionality.
  /// </summary>
  /// 
  public interface IOnMaterial : IOnObject
  {
    /// <summary>
    /// Unique id of the material.
    /// </summary>
    Guid m_material_id { get; }

    /// <summary>
    /// Index of the material.
    /// </summary>
    int m_material_index { get; }

    /// <summary>
    /// Name Identifier to ease material lookup between materials and layers.
    /// </summary>
    string m_material_name { get; }

    /// <summary>
    /// Lighting colours; they are read together with m_shine, m_transparency and m_reflectivity
    /// when shading.
    /// </summary>
    IOnColor m_ambient { get; }

    IOnColor m_diffuse { get; }

    IOnColor m_emission { get; }

    IOnColor m_specular { get; }

    IOnColor m_reflection { get; }

    /// <summary>
    /// Colour used for transparency; how much is seen through is set by m_transparency.
    /// </summary>
    IOnColor m_transparent { get; }

    /// <summary>
    /// Name of the Flamingo library the material belongs to.
    /// </summary>    
    string m_flamingo_library { get; }

    /// <summary>
    /// Index of refraction of the material.
    /// </summary>    
    double m_index_of_refraction { get; }

    /// <summary>
    /// Generally between 0.0 and 1.0 to control reflectance.
    /// </summary>
    double m_reflectivity { get; }

    /// <summary>
    /// The shine value is from 0.0 to ON_Material::MaxShineValue.
    /// </summary>
    double m_shine { get; }

    /// <summary>
    /// Generally between 0.0 and 1.0
    /// </summary>
    double m_transparency { get; }

    /// <summary>
    /// Marks a material shared between several objects, so editing it changes all of them.
    /// </summary>
    bool m_bShared { [return: MarshalAs(UnmanagedType.U1)]get; }

    /// <summary>
    /// The textures in the order FindTexture searches them; i0 starts the search at a later index.
    /// </summary>
    IArrayOnTexture m_textures { get; }

    /// <summary>
    /// A material channel that is an uuid-indexed collection of values.
    /// </summary>
    IArrayOnUuidIndex m_material_channel { get; }

    /// <summary>
    /// If the material was supplied by a plugin, the plugin's id is here.
    /// Nil if the plug-in is unknown.
    /// </summary>    
    Guid m_plugin_id { get; }

    /// <summary>
    /// Returns 0 when the materials are equal and a sign for ordering otherwise.
    /// </summary>
    int Compare(IOnMaterial other);

    /// <summary>
    /// Get shine.  
    /// </summary>
    /// 
    /// <returns>
    /// The shine value.
    /// </returns>
    double Shine();

    /// <summary>
    /// Gives m_transparency, which usually lies between 0.0 and 1.0.
    /// </summary>
    double Transparency();

    /// <summary>
    /// Returns the index into m_textures of the first texture that matches, or a negative value
    /// when none does.
    /// </summary>
    int FindTexture(string filename, IOnTexture.TYPE type);
    /// <summary>
    /// Starts the search at index i0, so calling it again with the last match + 1 finds the next
    /// one.
    /// </summary>
    int FindTexture(string filename, IOnTexture.TYPE type, int i0);
    /// <summary>
    /// Finds a texture by id in place of by filename and type.
    /// </summary>
    int FindTexture(Guid texture_id);

  }
}
