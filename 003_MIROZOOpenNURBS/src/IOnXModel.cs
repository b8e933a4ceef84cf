/*
 * Declares a read-only model with two version numbers, its properties and settings, and one
 * read-only array per table. It also gives the file length and CRC error count, validation, and
 * per-object material and linetype lookups. The rest are text dumps of the whole model, its
 * summary or a single table.
 */
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a 3dm model and its tables.
  /// </summary>
  public interface IOnXModel
  {
    int m_3dm_file_version { get; }
    int m_3dm_opennurbs_version { get; }
    IOn3dmProperties m_properties { get; }
    IOn3dmSettings m_settings { get; }
    /// <summary>
    /// Each table is reached only through a read-only array interface, so callers get no add or
    /// remove members here.
    /// </summary>
    IArrayOnTextureMapping m_mapping_table { get; }
    IArrayOnMaterial m_material_table { get; }
    IArrayOnLinetype m_linetype_table { get; }
    IArrayOnLayer m_layer_table { get; }
    IArrayOnGroup m_group_table { get; }
    IArrayOnFont m_font_table { get; }
    IArrayOnDimStyle m_dimstyle_table { get; }
    IArrayOnXModel_RenderLight m_light_table { get; }
    IArrayOnHatchPattern m_hatch_pattern_table { get; }
    IArrayOnInstanceDefinition m_idef_table { get; }
    IArrayOnXModel_Object m_object_table { get; }
    /// <summary>
    /// The file length is an unsigned 64-bit value.
    /// </summary>
    ulong m_file_length_big { get; }
    int m_crc_error_count { get; }
    bool IsValid();
    bool IsValid(OnTextLog text_log);
    /// <summary>
    /// Material and linetype each have two lookups, by object index or by attributes. Both write
    /// into a caller-supplied object passed by ref.
    /// </summary>
    void GetRenderMaterial(int object_index, ref OnMaterial material);
    void GetRenderMaterial(IOn3dmObjectAttributes attributes, ref OnMaterial material);
    void GetLinetype(int object_index, ref OnLinetype linetype);
    void GetLinetype(IOn3dmObjectAttributes attributes, ref OnLinetype linetype);
    /// <summary>
    /// Every dump writes into the given OnTextLog and returns nothing.
    /// </summary>
    void Dump(OnTextLog arg1);
    void DumpSummary(OnTextLog arg1);
    void DumpBitmapTable(OnTextLog arg1);
    void DumpTextureMappingTable(OnTextLog arg1);
    void DumpMaterialTable(OnTextLog arg1);
    void DumpLinetypeTable(OnTextLog arg1);
    void DumpLayerTable(OnTextLog arg1);
    void DumpLightTable(OnTextLog arg1);
    void DumpGroupTable(OnTextLog arg1);
    void DumpFontTable(OnTextLog arg1);
    void DumpDimStyleTable(OnTextLog arg1);
    void DumpHatchPatternTable(OnTextLog arg1);
    void DumpIDefTable(OnTextLog arg1);
    void DumpObjectTable(OnTextLog arg1);
    void DumpHistoryRecordTable(OnTextLog arg1);
    void DumpUserDataTable(OnTextLog arg1);
  }
}
