/*
 * Adds a static Destroy to ON_CheckSum that passes the given struct pointer to
 * Module1.ON_CheckSum_Destroy.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

[StructLayout(LayoutKind.Explicit, Size = 48), DebugInfoInPDB,
 MiscellaneousBits(64), NativeCppClass]
internal partial struct ON_CheckSum
{
    [SpecialName]
	public unsafe static void Destroy(ON_CheckSum* checkSum)
	{
		Module1.ON_CheckSum_Destroy(checkSum);
	}
}
