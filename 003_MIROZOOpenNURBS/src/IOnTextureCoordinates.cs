#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
/// <summary>
/// TextureCoordinates class contains Elements for storing texture coordinate information
/// </summary>
public interface IOnTextureCoordinates {
/// <summary>
/// Mapping that made these coordinates, used to tell whether they are stale.
/// </summary>
IOnMappingTag m_tag{get;}
/// <summary>
/// Number of components in each of the m_T points that are used, 2 or 3.
/// </summary>
int m_dim{get;}
IArrayOn3fPoint m_T{get;}
}}
#pragma warning restore 1591
