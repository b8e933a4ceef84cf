namespace MIROZO.OpenNURBS{using ValueTypes;
/// <summary>
/// IOnTextEntity is a class for retrieving text display
/// information.
/// </summary>
public interface IOnTextEntity : IOnAnnotation{
/// <summary>
/// Gets the font name.
/// </summary>
/// <returns></returns>
string FaceName();
/// <summary>
/// Gets the font weight.
/// </summary>
/// <returns></returns>
int FontWeight();
/// <summary>
/// Gets the text height.
/// </summary>
/// <returns></returns>
double Height();
}
}
