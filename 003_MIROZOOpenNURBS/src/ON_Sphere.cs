/*
 * Adds a static Destroy to ON_Sphere that forwards the given pointer to Module1.ON_Sphere_Destroy.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

[StructLayout(LayoutKind.Explicit, Size = 136), MiscellaneousBits(64),
 DebugInfoInPDB, NativeCppClass]
internal partial struct ON_Sphere
{
    [SpecialName]
	public unsafe static void Destroy(ON_Sphere* sphere)
	{
		Module1.ON_Sphere_Destroy(sphere);
	}
}
