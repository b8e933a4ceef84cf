namespace MIROZO.OpenNURBS{using ValueTypes;
/// <summary>
/// Type IOnTextEntity2 is a base class for storing
/// information for displaying a text entity.
/// </summary>
public interface IOnTextEntity2 : IOnAnnotation2{
/// <summary>
/// Index into the document font table, not a font id.
/// </summary>
int FontIndex();
}}
