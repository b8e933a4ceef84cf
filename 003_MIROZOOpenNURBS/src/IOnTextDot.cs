#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
/// <summary>
/// IOnTextDot is a class for storing a string of text that is displayed with
/// a tiny dot above its lower left corner.  This is a model geometry class.
/// </summary>
public interface IOnTextDot : IOnGeometry{
/// <summary>
/// Anchor point of the dot in world coordinates.
/// </summary>
IOn3dPoint m_point{get;}
/// <summary>
/// Height in points, not model units.
/// </summary>
int m_height{get;}
string m_text{get;}
string m_fontface{get;}
int m_display{get;}

/// <summary>
/// TextString and FontFace return the same values as m_text and m_fontface.
/// </summary>
string TextString();
string FontFace();
}
}
#pragma warning restore 1591
