//========================================================================================      
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Every code is a static read-only property of type uint rather than a const, so each getter
  /// recomputes its value on every read. Declaration order therefore does not matter when one code
  /// is built from another. Because these are not constant expressions, they cannot be used
  /// directly as case labels in a C# switch; compare with == or use a when guard instead. No
  /// instance is needed to read any of them.
  /// </summary>
  public abstract class TypeCodes
  {

    /// <summary>
    /// The value 1 sets none of the category bits defined below, so a bitwise AND with any of those
    /// flags gives zero.
    /// </summary>
    public static uint TC_COMMENTBLOCK {get {return 1;}}
    /// <summary>
    /// 0x7FFF fills the low 15 bits and stops just under the TC_CRC bit (0x8000). TC_ENDOFFILE_GOO
    /// is one less, 0x7FFE.
    /// </summary>
    public static uint TC_ENDOFFILE {get {return 0x00007FFF;}}
    public static uint TC_ENDOFFILE_GOO {get {return 0x00007FFE;}}
    /// <summary>
    /// Each property from here through TC_SHORT returns a single set bit. TC_LEGACY_GEOMETRY is bit
    /// 16, TC_OPENNURBS_OBJECT is bit 17, TC_GEOMETRY is bit 20, and so on up to TC_SHORT at bit
    /// 31. Composite codes below OR one or more of these with a small low-order number, so (code
    /// &amp; flag) != 0 tells which category a code carries.
    /// </summary>
    public static uint TC_LEGACY_GEOMETRY {get {return 0x00010000;}}     
    public static uint TC_OPENNURBS_OBJECT {get {return 0x00020000;}}    
    public static uint TC_GEOMETRY {get {return 0x00100000;}}          
    public static uint TC_ANNOTATION {get {return 0x00200000;}}        
    public static uint TC_DISPLAY {get {return 0x00400000;}}           
    public static uint TC_RENDER {get {return 0x00800000;}}            
    public static uint TC_INTERFACE {get {return 0x02000000;}}         
    public static uint TC_TOLERANCE {get {return 0x08000000;}}         
    public static uint TC_TABLE {get {return 0x10000000;}}             
    public static uint TC_TABLEREC {get {return 0x20000000;}}          
    public static uint TC_USER {get {return (0x40000000);}}            
    /// <summary>
    /// This is the top bit, so any code that includes it is 0x80000000 or greater. Such a code does
    /// not fit in a positive int, and an unchecked cast to int turns it negative.
    /// </summary>
    public static uint TC_SHORT {get {return (0x80000000);}}           
    /// <summary>
    /// Unlike the category flags, this bit lies in the low 16 bits, so the sub-numbers ORed with it
    /// must stay at or below 0x7FFF to leave the bit unambiguous.
    /// </summary>
    public static uint TC_CRC {get {return 0x00008000;}}               
    /// <summary>
    /// 0x40000000 | 0x8000 gives 0x40008000.
    /// </summary>
    public static uint TC_ANONYMOUS_CHUNK {get {return (TC_USER|0x00008000);}}

    /// <summary>
    /// Table codes are TC_TABLE ORed with a decimal index. For example, 16 is 0x10, so
    /// TC_MATERIAL_TABLE is 0x10000010, and 25 is 0x19, so TC_FONT_TABLE is 0x10000019.
    /// </summary>
    public static uint TC_MATERIAL_TABLE {get {return (TC_TABLE | 16);}}
    public static uint TC_LAYER_TABLE {get {return (TC_TABLE | 17);}}
    public static uint TC_LIGHT_TABLE {get {return (TC_TABLE | 18);}}
    public static uint TC_OBJECT_TABLE {get {return (TC_TABLE | 19);}}
    public static uint TC_PROPERTIES_TABLE {get {return (TC_TABLE | 20);}}
    public static uint TC_SETTINGS_TABLE {get {return (TC_TABLE | 21);}}
    public static uint TC_BITMAP_TABLE {get {return (TC_TABLE | 22);}}
    public static uint TC_USER_TABLE {get {return (TC_TABLE | 23);}}
    public static uint TC_GROUP_TABLE {get {return (TC_TABLE | 24);}}
    public static uint TC_FONT_TABLE {get {return (TC_TABLE | 25);}}
    /// <summary>
    /// The index jumps from 25 to 32 (0x20), so TC_DIMSTYLE_TABLE is 0x10000020 and the run
    /// continues to 38 (0x26).
    /// </summary>
    public static uint TC_DIMSTYLE_TABLE {get {return (TC_TABLE | 32);}}
    public static uint TC_INSTANCE_DEFINITION_TABLE {get {return (TC_TABLE | 33);}}
    public static uint TC_HATCHPATTERN_TABLE {get {return (TC_TABLE | 34);}}
    public static uint TC_LINETYPE_TABLE {get {return (TC_TABLE | 35);}}
    public static uint TC_OBSOLETE_LAYERSET_TABLE {get {return (TC_TABLE | 36);}}
    public static uint TC_TEXTURE_MAPPING_TABLE {get {return (TC_TABLE | 37);}}
    public static uint TC_HISTORYRECORD_TABLE {get {return (TC_TABLE | 38);}}

    /// <summary>
    /// All 32 bits are set, so every flag test such as (code &amp; TC_TABLE) != 0 is also true for
    /// this value. Check for it by equality before testing flags. The literal is already a uint, so
    /// the cast leaves the value unchanged.
    /// </summary>
    public static uint TC_ENDOFTABLE {get {return (unchecked((uint)0xFFFFFFFF));}}

    /// <summary>
    /// Properties records combine TC_TABLEREC, TC_CRC and a sub-number. For example, 0x20000000 |
    /// 0x8000 | 0x21 gives 0x20008021.
    /// </summary>
    public static uint TC_PROPERTIES_REVISIONHISTORY {get {return (TC_TABLEREC | TC_CRC | 0x21);}}
    public static uint TC_PROPERTIES_NOTES {get {return (TC_TABLEREC | TC_CRC | 0x22);}}
    public static uint TC_PROPERTIES_PREVIEWIMAGE {get {return (TC_TABLEREC | TC_CRC | 0x23);}}
    public static uint TC_PROPERTIES_APPLICATION {get {return (TC_TABLEREC | TC_CRC | 0x24);}}
    public static uint TC_PROPERTIES_COMPRESSED_PREVIEWIMAGE {get {return (TC_TABLEREC | TC_CRC | 0x25);}}
    /// <summary>
    /// This record carries TC_SHORT instead of TC_CRC, giving 0x20000000 | 0x80000000 | 0x26 =
    /// 0xA0000026.
    /// </summary>
    public static uint TC_PROPERTIES_OPENNURBS_VERSION {get {return (TC_TABLEREC | TC_SHORT | 0x26);}}

    /// <summary>
    /// The sub-number 0x135 continues the 0x131–0x134 run that appears further down. Listing order
    /// has no effect on the values.
    /// </summary>
    public static uint TC_SETTINGS_PLUGINLIST {get {return (TC_TABLEREC | TC_CRC | 0x135);}}
    public static uint TC_SETTINGS_UNITSANDTOLS {get {return (TC_TABLEREC | TC_CRC | 0x31);}}
    public static uint TC_SETTINGS_RENDERMESH {get {return (TC_TABLEREC | TC_CRC | 0x32);}}
    public static uint TC_SETTINGS_ANALYSISMESH {get {return (TC_TABLEREC | TC_CRC | 0x33);}}
    public static uint TC_SETTINGS_ANNOTATION {get {return (TC_TABLEREC | TC_CRC | 0x34);}}
    public static uint TC_SETTINGS_NAMED_CPLANE_LIST {get {return (TC_TABLEREC | TC_CRC | 0x35);}}
    public static uint TC_SETTINGS_NAMED_VIEW_LIST {get {return (TC_TABLEREC | TC_CRC | 0x36);}}
    public static uint TC_SETTINGS_VIEW_LIST {get {return (TC_TABLEREC | TC_CRC | 0x37);}}
    /// <summary>
    /// The settings codes built with TC_SHORT (here and at 0x3C, 0x132 and 0x133) have bit 31 set
    /// instead of bit 15. For example, this one is 0xA0000038.
    /// </summary>
    public static uint TC_SETTINGS_CURRENT_LAYER_INDEX {get {return (TC_TABLEREC | TC_SHORT | 0x38);}}
    public static uint TC_SETTINGS_CURRENT_MATERIAL_INDEX {get {return (TC_TABLEREC | TC_CRC | 0x39);}}
    public static uint TC_SETTINGS_CURRENT_COLOR {get {return (TC_TABLEREC | TC_CRC | 0x3A);}}
    public static uint TC_SETTINGS__NEVER__USE__THIS {get {return (TC_TABLEREC | TC_CRC | 0x3E);}}
    public static uint TC_SETTINGS_CURRENT_WIRE_DENSITY {get {return (TC_TABLEREC | TC_SHORT | 0x3C);}}
    public static uint TC_SETTINGS_RENDER {get {return (TC_TABLEREC | TC_CRC | 0x3D);}}
    public static uint TC_SETTINGS_GRID_DEFAULTS {get {return (TC_TABLEREC | TC_CRC | 0x3F);}}
    public static uint TC_SETTINGS_MODEL_URL {get {return (TC_TABLEREC | TC_CRC | 0x131);}}
    public static uint TC_SETTINGS_CURRENT_FONT_INDEX {get {return (TC_TABLEREC | TC_SHORT | 0x132);}}
    public static uint TC_SETTINGS_CURRENT_DIMSTYLE_INDEX {get {return (TC_TABLEREC | TC_SHORT | 0x133);}}
    public static uint TC_SETTINGS_ATTRIBUTES {get {return (TC_TABLEREC | TC_CRC | 0x134);}}

    /// <summary>
    /// The view codes share the low byte 0x3B and differ in the next hex digit: 0x3B, 0x13B, 0x23B,
    /// up to 0xD3B. TC_VIEW_WALLPAPER_V3 is the exception, using 0x74B. TC_VIEW_RECORD itself is
    /// 0x2000803B.
    /// </summary>
    public static uint TC_VIEW_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x3B);}}
    public static uint TC_VIEW_CPLANE {get {return (TC_TABLEREC | TC_CRC | 0x13B);}}
    public static uint TC_VIEW_VIEWPORT {get {return (TC_TABLEREC | TC_CRC | 0x23B);}}
    public static uint TC_VIEW_SHOWCONGRID {get {return (TC_TABLEREC | TC_SHORT | 0x33B);}}
    public static uint TC_VIEW_SHOWCONAXES {get {return (TC_TABLEREC | TC_SHORT | 0x43B);}}
    public static uint TC_VIEW_SHOWWORLDAXES {get {return (TC_TABLEREC | TC_SHORT | 0x53B);}}
    public static uint TC_VIEW_TRACEIMAGE {get {return (TC_TABLEREC | TC_CRC | 0x63B);}}
    public static uint TC_VIEW_WALLPAPER {get {return (TC_TABLEREC | TC_CRC | 0x73B);}}
    public static uint TC_VIEW_WALLPAPER_V3 {get {return (TC_TABLEREC | TC_CRC | 0x74B);}}
    public static uint TC_VIEW_TARGET {get {return (TC_TABLEREC | TC_CRC | 0x83B);}}
    public static uint TC_VIEW_DISPLAYMODE {get {return (TC_TABLEREC | TC_SHORT | 0x93B);}}
    public static uint TC_VIEW_NAME {get {return (TC_TABLEREC | TC_CRC | 0xA3B);}}
    public static uint TC_VIEW_POSITION {get {return (TC_TABLEREC | TC_CRC | 0xB3B);}}
    public static uint TC_VIEW_ATTRIBUTES {get {return (TC_TABLEREC | TC_CRC | 0xC3B);}}
    public static uint TC_VIEW_VIEWPORT_USERDATA {get {return (TC_TABLEREC | TC_CRC | 0xD3B);}}


    /// <summary>
    /// 0x20000000 | 0x8000 | 0x90 gives 0x20008090.
    /// </summary>
    public static uint TC_BITMAP_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x90);}}

    public static uint TC_MATERIAL_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x40);}}

    public static uint TC_LAYER_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x50);}}

    public static uint TC_LIGHT_RECORD { get { return (TC_TABLEREC | TC_CRC | 0x60); } }

    /// <summary>
    /// The light record sub-codes use TC_INTERFACE rather than TC_TABLEREC. This one is 0x02000000
    /// | 0x8000 | 0x61 = 0x02008061.
    /// </summary>
    public static uint TC_LIGHT_RECORD_ATTRIBUTES { get { return (TC_INTERFACE | TC_CRC | 0x61); } }
    /// <summary>
    /// No TC_CRC bit is set here, so the value is 0x02000062.
    /// </summary>
    public static uint TC_LIGHT_RECORD_ATTRIBUTES_USERDATA { get { return (TC_INTERFACE | 0x62); } }
    /// <summary>
    /// 0x02000000 | 0x80000000 | 0x6F gives 0x8200006F.
    /// </summary>
    public static uint TC_LIGHT_RECORD_END { get { return (TC_INTERFACE | TC_SHORT | 0x6F); } }

    /// <summary>
    /// 0x20000000 | 0x8000 | 0x80 gives 0x20008080.
    /// </summary>
    public static uint TC_USER_TABLE_UUID { get { return (TC_TABLEREC | TC_CRC | 0x80); } }  

    /// <summary>
    /// Unlike its neighbours, this record omits TC_CRC, so the value is 0x20000081.
    /// </summary>
    public static uint TC_USER_RECORD { get { return (TC_TABLEREC | 0x81); } }

    /// <summary>
    /// These low numbers (0x73–0x7B) overlap the object record sub-numbers below, but the base
    /// flags keep the full values apart. TC_GROUP_RECORD is 0x20008073, while
    /// TC_OBJECT_RECORD_ATTRIBUTES_USERDATA is 0x02000073.
    /// </summary>
    public static uint TC_GROUP_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x73);}}
    public static uint TC_FONT_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x74);}}
    public static uint TC_DIMSTYLE_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x75);}}
    public static uint TC_INSTANCE_DEFINITION_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x76);}}
    public static uint TC_HATCHPATTERN_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x77);}}
    public static uint TC_LINETYPE_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x78);}}
    public static uint TC_OBSOLETE_LAYERSET_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x79);}}
    public static uint TC_TEXTURE_MAPPING_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x7A);}}
    public static uint TC_HISTORYRECORD_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x7B);}}

    /// <summary>
    /// The object record itself is a TC_TABLEREC code (0x20008070), but its sub-codes on the
    /// following lines are built on TC_INTERFACE.
    /// </summary>
    public static uint TC_OBJECT_RECORD {get {return (TC_TABLEREC | TC_CRC | 0x70);}}
    /// <summary>
    /// 0x80000000 | 0x02000000 | 0x71 gives 0x82000071. TC_OBJECT_RECORD_END follows the same
    /// pattern and is 0x8200007F.
    /// </summary>
    public static uint TC_OBJECT_RECORD_TYPE { get { return (TC_INTERFACE | TC_SHORT | 0x71); } }
    public static uint TC_OBJECT_RECORD_ATTRIBUTES { get { return (TC_INTERFACE | TC_CRC | 0x72); } }
    public static uint TC_OBJECT_RECORD_ATTRIBUTES_USERDATA { get { return (TC_INTERFACE | 0x73); } }
    public static uint TC_OBJECT_RECORD_HISTORY { get { return (TC_INTERFACE | TC_CRC | 0x74); } }
    public static uint TC_OBJECT_RECORD_HISTORY_HEADER { get { return (TC_INTERFACE | TC_CRC | 0x75); } }
    public static uint TC_OBJECT_RECORD_HISTORY_DATA { get { return (TC_INTERFACE | TC_CRC | 0x76); } }
    public static uint TC_OBJECT_RECORD_END {get {return (TC_INTERFACE | TC_SHORT | 0x7F);}}

    /// <summary>
    /// The class codes use sub-numbers near the 15-bit ceiling, 0x7FF9–0x7FFF. This one is
    /// 0x00020000 | 0x7FFA = 0x00027FFA.
    /// </summary>
    public static uint TC_OPENNURBS_CLASS {get {return (TC_OPENNURBS_OBJECT | 0x7FFA);}}
    public static uint TC_OPENNURBS_CLASS_UUID { get { return (TC_OPENNURBS_OBJECT | TC_CRC | 0x7FFB); } }
    public static uint TC_OPENNURBS_CLASS_DATA { get { return (TC_OPENNURBS_OBJECT | TC_CRC | 0x7FFC); } }
    public static uint TC_OPENNURBS_CLASS_USERDATA { get { return (TC_OPENNURBS_OBJECT | 0x7FFD); } }
    public static uint TC_OPENNURBS_CLASS_USERDATA_HEADER {get {return (TC_OPENNURBS_OBJECT | TC_CRC | 0x7FF9);}}
    /// <summary>
    /// 0x80000000 | 0x00020000 | 0x7FFF gives 0x80027FFF. This differs from TC_RHINOIO_OBJECT_END
    /// (0x0002FFFF) only in having TC_SHORT set instead of TC_CRC.
    /// </summary>
    public static uint TC_OPENNURBS_CLASS_END {get {return (TC_OPENNURBS_OBJECT | TC_SHORT | 0x7FFF);}}

    /// <summary>
    /// The annotation codes are 0x00200000 ORed with 1 or with 4 through 8. For example, this one
    /// is 0x00200001 and TC_RADIAL_DIMENSION is 0x00200008.
    /// </summary>
    public static uint TC_ANNOTATION_SETTINGS {get {return (TC_ANNOTATION | 1);}}
    public static uint TC_TEXT_BLOCK {get {return (TC_ANNOTATION | 4);}}
    public static uint TC_ANNOTATION_LEADER {get {return (TC_ANNOTATION | 5);}}
    public static uint TC_LINEAR_DIMENSION {get {return (TC_ANNOTATION | 6);}} 
    public static uint TC_ANGULAR_DIMENSION {get {return (TC_ANNOTATION | 7);}}  
    public static uint TC_RADIAL_DIMENSION {get {return (TC_ANNOTATION | 8);}}

    /// <summary>
    /// The low numbers 8, 9 and 11 give 0x00020008, 0x00020009 and 0x0002000B.
    /// </summary>
    public static uint TC_RHINOIO_OBJECT_NURBS_CURVE {get {return (TC_OPENNURBS_OBJECT | 8);}}
    public static uint TC_RHINOIO_OBJECT_NURBS_SURFACE {get {return (TC_OPENNURBS_OBJECT | 9);}}
    public static uint TC_RHINOIO_OBJECT_BREP {get {return (TC_OPENNURBS_OBJECT | 11);}}
    /// <summary>
    /// 0x00020000 | 0x8000 | 0x7FFE gives 0x0002FFFE, and the END code on the next line is
    /// 0x0002FFFF.
    /// </summary>
    public static uint TC_RHINOIO_OBJECT_DATA {get {return (TC_OPENNURBS_OBJECT | TC_CRC | 0x7FFE);}}
    public static uint TC_RHINOIO_OBJECT_END {get {return (TC_OPENNURBS_OBJECT | TC_CRC | 0x7FFF);}}

    /// <summary>
    /// The legacy codes run from 0x00010001 to 0x0001000A.
    /// </summary>
    public static uint TC_LEGACY_ASM {get {return (TC_LEGACY_GEOMETRY | 0x0001);}}
    public static uint TC_LEGACY_PRT {get {return (TC_LEGACY_GEOMETRY | 0x0002);}}
    public static uint TC_LEGACY_SHL {get {return (TC_LEGACY_GEOMETRY | 0x0003);}}
    public static uint TC_LEGACY_FAC {get {return (TC_LEGACY_GEOMETRY | 0x0004);}}
    public static uint TC_LEGACY_BND {get {return (TC_LEGACY_GEOMETRY | 0x0005);}}
    public static uint TC_LEGACY_TRM {get {return (TC_LEGACY_GEOMETRY | 0x0006);}}
    public static uint TC_LEGACY_SRF {get {return (TC_LEGACY_GEOMETRY | 0x0007);}}
    public static uint TC_LEGACY_CRV {get {return (TC_LEGACY_GEOMETRY | 0x0008);}}
    public static uint TC_LEGACY_SPL {get {return (TC_LEGACY_GEOMETRY | 0x0009);}}
    public static uint TC_LEGACY_PNT {get {return (TC_LEGACY_GEOMETRY | 0x000A);}}

    /// <summary>
    /// 0x100 is bit 8, which sits above the legacy sub-numbers 1–0x0A, so ORing it in never changes
    /// their low nibble.
    /// </summary>
    public static uint TC_STUFF {get {return (0x100);}}
    /// <summary>
    /// TC_LEGACY_ASM already includes the TC_LEGACY_GEOMETRY bit, so ORing TC_LEGACY_GEOMETRY again
    /// leaves the result at 0x00010001 | 0x100 = 0x00010101. The other STUFF codes follow the same
    /// pattern up to 0x0001010A.
    /// </summary>
    public static uint TC_LEGACY_ASMSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_ASM|TC_STUFF);}}
    public static uint TC_LEGACY_PRTSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_PRT|TC_STUFF);}}
    public static uint TC_LEGACY_SHLSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_SHL|TC_STUFF);}}
    public static uint TC_LEGACY_FACSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_FAC|TC_STUFF);}}
    public static uint TC_LEGACY_BNDSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_BND|TC_STUFF);}}
    public static uint TC_LEGACY_TRMSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_TRM|TC_STUFF);}}
    public static uint TC_LEGACY_SRFSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_SRF|TC_STUFF);}}
    public static uint TC_LEGACY_CRVSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_CRV|TC_STUFF);}}
    public static uint TC_LEGACY_SPLSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_SPL|TC_STUFF);}}
    public static uint TC_LEGACY_PNTSTUFF {get {return (TC_LEGACY_GEOMETRY|TC_LEGACY_PNT|TC_STUFF);}}
    /// <summary>
    /// 0x00100000 | 1 gives 0x00100001, while the spotlight on the next line is built on TC_RENDER
    /// instead, giving 0x00800001.
    /// </summary>
    public static uint TC_RH_POINT {get {return (TC_GEOMETRY | 0x0001);}}
    public static uint TC_RH_SPOTLIGHT {get {return (TC_RENDER | 0x0001);}}      
    /// <summary>
    /// The mesh codes span 0x00100011 to 0x00100018, skipping 0x16.
    /// </summary>
    public static uint TC_OLD_RH_TRIMESH {get {return (TC_GEOMETRY | 0x0011);}}
    public static uint TC_OLD_MESH_VERTEX_NORMALS {get {return (TC_GEOMETRY | 0x0012);}}
    public static uint TC_OLD_MESH_UV {get {return (TC_GEOMETRY | 0x0013);}}
    public static uint TC_OLD_FULLMESH {get {return (TC_GEOMETRY | 0x0014);}}
    public static uint TC_MESH_OBJECT {get {return (TC_GEOMETRY | 0x0015);}}
    public static uint TC_COMPRESSED_MESH_GEOMETRY {get {return (TC_GEOMETRY | 0x0017);}}       
    public static uint TC_ANALYSIS_MESH {get {return (TC_GEOMETRY | 0x0018);}}    

    /// <summary>
    /// These literals do not reference the named flags, but they equal TC_INTERFACE | n. Those
    /// beginning 0x82 also include TC_SHORT; for example, TC_SHOWGRID is 0x80000000 | 0x02000000 |
    /// 7. If a base flag value is ever changed, these literals must be edited by hand to stay in
    /// step.
    /// </summary>
    public static uint TC_NAME {get {return 0x02000001;}}
    public static uint TC_VIEW {get {return 0x02000002;}}
    public static uint TC_CPLANE {get {return 0x02000003;}}              
    public static uint TC_NAMED_CPLANE {get {return 0x02000004;}}
    public static uint TC_NAMED_VIEW {get {return 0x02000005;}}
    public static uint TC_VIEWPORT {get {return 0x02000006;}}
    public static uint TC_SHOWGRID {get {return 0x82000007;}}
    public static uint TC_SHOWGRIDAXES {get {return 0x82000008;}}
    public static uint TC_SHOWWORLDAXES {get {return 0x82000009;}}
    public static uint TC_VIEWPORT_POSITION {get {return 0x0200000A;}}
    public static uint TC_VIEWPORT_TRACEINFO {get {return 0x0200000B;}}
    public static uint TC_SNAPSIZE {get {return 0x0200000C;}}
    public static uint TC_NEAR_CLIP_PLANE {get {return 0x0200000D;}}
    public static uint TC_HIDE_TRACE { get { return 0x0200000E; } }
    public static uint TC_NOTES {get {return 0x0200000F;}}
    public static uint TC_UNIT_AND_TOLERANCES {get {return 0x02000010;}}
    public static uint TC_MAXIMIZED_VIEWPORT {get {return 0x82000011;}}
    public static uint TC_VIEWPORT_WALLPAPER {get {return 0x02000012;}}
    public static uint TC_SUMMARY {get {return 0x02000013;}}
    public static uint TC_BITMAPPREVIEW {get {return 0x02000014;}}
    public static uint TC_VIEWPORT_DISPLAY_MODE {get {return 0x82000015;}}

    /// <summary>
    /// Decoded into flags: 0x90000001 is TC_SHORT | TC_TABLE | 1, 0xA0000001 is TC_SHORT |
    /// TC_TABLEREC | 1, 0x40000001 is TC_USER | 1, and 0x80400001 is TC_SHORT | TC_DISPLAY | 1.
    /// </summary>
    public static uint TC_LAYERTABLE {get {return 0x90000001;}}
    public static uint TC_LAYERREF {get {return 0xA0000001;}}
    public static uint TC_XDATA {get {return 0x40000001;}}
    public static uint TC_RGB {get {return 0x80400001;}}
    /// <summary>
    /// 0x00400000 | 2 gives 0x00400002. TC_RENDER_MATERIAL_ID below is built the same way and is
    /// 0x00400007.
    /// </summary>
    public static uint TC_TEXTUREMAP {get {return (TC_DISPLAY | 0x0002);}}
    public static uint TC_BUMPMAP {get {return (TC_DISPLAY | 0x0003);}}
    public static uint TC_TRANSPARENCY {get {return 0x80400004;}}
    public static uint TC_DISP_AM_RESOLUTION {get {return 0x80400005;}}
    public static uint TC_RGBDISPLAY {get {return 0x80400006;}}
    public static uint TC_RENDER_MATERIAL_ID {get {return (TC_DISPLAY | 0x0007);}}

    /// <summary>
    /// In the layer group, literals of the form 0x004000nn are TC_DISPLAY | n, and those of the
    /// form 0x804000nn add TC_SHORT. They are not declared in value order; for example,
    /// TC_LAYERVISIBLE (0x12) is declared after 0x16–0x18.
    /// </summary>
    public static uint TC_LAYER {get {return 0x00400010;}}
    public static uint TC_LAYER_OBSELETE_1 {get {return 0x80400013;}}
    public static uint TC_LAYER_OBSELETE_2 {get {return 0x80400014;}}
    public static uint TC_LAYER_OBSELETE_3 {get {return 0x80400015;}}

    public static uint TC_LAYERON {get {return 0x80400016;}}
    public static uint TC_LAYERTHAWED {get {return 0x80400017;}}
    public static uint TC_LAYERLOCKED {get {return 0x80400018;}}
    public static uint TC_LAYERVISIBLE {get {return 0x80400012;}}

    public static uint TC_LAYERPICKABLE {get {return 0x80400030;}}
    public static uint TC_LAYERSNAPABLE {get {return 0x80400031;}}

    public static uint TC_LAYERRENDERABLE {get {return 0x80400032;}}

    public static uint TC_LAYERSTATE {get {return 0x80400033;}}

    public static uint TC_LAYERINDEX {get {return 0x80400034;}}

    public static uint TC_LAYERMATERIALINDEX {get {return 0x80400035;}}

    /// <summary>
    /// TC_RENDERMESHPARAMS and TC_DISP_MAXLENGTH (0x00400020 and 0x00400023) have no TC_SHORT bit.
    /// Their neighbours TC_DISP_CPLINES and TC_CURRENTLAYER (0x80400022 and 0x80400025) do.
    /// </summary>
    public static uint TC_RENDERMESHPARAMS {get {return 0x00400020;}}
    public static uint TC_DISP_CPLINES {get {return 0x80400022;}}
    public static uint TC_DISP_MAXLENGTH {get {return 0x00400023;}}
    public static uint TC_CURRENTLAYER {get {return 0x80400025;}}
    public static uint TC_LAYERNAME {get {return 0x00400011;}}
    /// <summary>
    /// 0x08000000 | 1 gives 0x08000001, and the angle code on the next line is 0x08000002.
    /// </summary>
    public static uint TC_LEGACY_TOL_FIT {get {return (TC_TOLERANCE | 1);}}
    public static uint TC_LEGACY_TOL_ANGLE {get {return (TC_TOLERANCE | 2);}}

    /// <summary>
    /// The dictionary codes are built on TC_USER. This one is 0x40000000 | 0x8000 | 0x10 =
    /// 0x40008010, while TC_DICTIONARY_END carries TC_SHORT instead of TC_CRC and is 0xC0000013.
    /// </summary>
    public static uint TC_DICTIONARY { get { return (TC_USER | TC_CRC | 0x0010); } }
    public static uint TC_DICTIONARY_ID { get { return (TC_USER | TC_CRC | 0x0011); } }
    public static uint TC_DICTIONARY_ENTRY { get { return (TC_USER | TC_CRC | 0x0012); } }
    public static uint TC_DICTIONARY_END { get { return (TC_USER | TC_SHORT | 0x0013); } }

    /// <summary>
    /// Since the class is abstract, this constructor can run only as part of constructing a derived
    /// class. None of the codes depend on an instance.
    /// </summary>
    public TypeCodes()
    {
    }
  }
}
