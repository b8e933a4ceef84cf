/*
 * Adds a static Destroy to ON_BoundingBox that passes the given struct pointer to
 * Module1.ON_BoundingBox_Destroy.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

[StructLayout(LayoutKind.Explicit, Size = 48), NativeCppClass,
 MiscellaneousBits(64), DebugInfoInPDB]
internal partial struct ON_BoundingBox
{
    [SpecialName]
	public unsafe static void Destroy(ON_BoundingBox* box)
	{
		Module1.ON_BoundingBox_Destroy(box);
	}
}
