/*
 * Adds static helpers to fixed-size value structs, and each helper passes its raw pointers
 * straight to a Module1 call. One initializes an interval in place, one assigns one string to
 * another, and one releases a string.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;
#pragma warning disable 0108

[StructLayout(LayoutKind.Explicit, Size=16), NativeCppClass, DebugInfoInPDB, MiscellaneousBits(64)]
internal unsafe partial struct ON_Interval
{
	[SpecialName]
	public unsafe static void Initialize(ON_Interval* interval)
	{
		Module1.ON_Interval_Initialize(interval);
		return;
	}
}
[StructLayout(LayoutKind.Explicit, Size=4), NativeCppClass, MiscellaneousBits(64), DebugInfoInPDB]
internal unsafe partial struct ON_wString
{
	[SpecialName]
	public unsafe static void Assign(ON_wString* target, ON_wString* source)
	{
		// Both pointers go through unchanged, so callers must supply valid memory.
		Module1.ON_wString_Assign(target, source);
		return;
	}
	[SpecialName]
	public unsafe static void Release(ON_wString* text)
	{
		Module1.ON_wString_Release(text);
		return;
	}
}
