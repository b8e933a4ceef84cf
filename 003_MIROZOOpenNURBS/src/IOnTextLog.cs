#pragma warning disable 1591

namespace MIROZO.OpenNURBS{
/// <summary>
/// IOnTextLog is a class for capturing text messages
/// </summary>
public interface IOnTextLog{
/// <summary>
/// Fills arg1 with the format string used for printing doubles.
/// </summary>
void GetDoubleFormat(ref string arg1);
void GetFloatFormat(ref string arg1);
/// <summary>
/// Number of characters added at each indent level.
/// </summary>
int IndentSize();
}
}
#pragma warning restore 1591
