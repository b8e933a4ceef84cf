/*
 * Adds a static Destroy to ON_Line that forwards the given pointer to Module1.ON_Line_Destroy.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

[StructLayout(LayoutKind.Explicit, Size = 48), MiscellaneousBits(64),
 DebugInfoInPDB, NativeCppClass]
internal partial struct ON_Line
{
    [SpecialName]
	public unsafe static void Destroy(ON_Line* line)
	{
		Module1.ON_Line_Destroy(line);
	}
}
