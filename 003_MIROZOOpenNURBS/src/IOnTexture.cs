/*
 * Read-only view of one texture's settings: ids, file name, on state, type, mode, filters,
 * per-axis wrap, uvw transform, colors, bump scale and blend values. Nested enums give the value
 * sets for the typed members, and a mapping-channel enum sits beside them.
 */
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
using ValueTypes;
/// <summary>
/// IOnTexture is a class for storing settings and parameters associated with
/// a texture.
/// </summary>
public interface IOnTexture : IOnObject{
System.Guid m_texture_id{get;}
int m_mapping_channel_id{get;}
string m_filename{get;}
bool m_filename_bRelativePath{get;}
bool m_bOn{get;}
TYPE m_type{get;}
MODE m_mode{get;}
FILTER m_minfilter{get;}
FILTER m_magfilter{get;}
WRAP m_wrapu{get;}
WRAP m_wrapv{get;}
WRAP m_wrapw{get;}
bool m_bApply_uvw{get;}
IOnXform m_uvw{get;}
IOnColor m_border_color{get;}
IOnColor m_transparent_color{get;}
System.Guid m_transparency_texture_id{get;}
IOnInterval m_bump_scale{get;}
double m_blend_constant_A{get;}
/// <summary>
/// The A blend values are read by index through this method, and the RGB ones through the indexer
/// below.
/// </summary>
double get_m_blend_A(int index1);
IOnColor m_blend_constant_RGB{get;}
/// <summary>
/// IndexerName names the compiled indexer property m_blend_RGB instead of Item, so languages
/// without indexers see it under that name.
/// </summary>
[System.Runtime.CompilerServices.IndexerName("m_blend_RGB")]
double this[int index1] {get;}
int m_blend_order{get;}

System.Guid m_runtime_ptr_id{get;}
/// <summary>
/// Compares this texture with another texture.
/// </summary>
/// <param name="other"></param>
/// <returns></returns>
int Compare(IOnTexture other);
bool IsTiled(int dir,ref double count,ref double offset);
public enum FILTER{
force_32bit_texture_filter = -1,
nearest_filter = 0,
linear_filter = 1,
};
public enum MAPPING_CHANNEL{
tc_channel = 0,
default_channel = 1,
emap_channel = -1,
srfp_channel = -2,
};
public enum MODE{
force_32bit_texture_mode = -1,
no_texture_mode = 0,
modulate_texture = 1,
decal_texture = 2,
blend_texture = 3,
};
public enum TYPE{
force_32bit_texture_type = -1,
no_texture_type = 0,
bitmap_texture = 1,
bump_texture = 2,
transparency_texture = 3,
emap_texture = 86  /* V */
};
public enum WRAP{
force_32bit_texture_wrap = -1,
repeat_wrap = 0,
clamp_wrap = 1
}
};
}
#pragma warning restore 1591
