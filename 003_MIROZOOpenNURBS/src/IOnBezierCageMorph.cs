/*
 * Space morph driven by a Bezier cage, exposing the cage, its world-to-unit-cube transform, point
 * morphing and archive writing.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBezierCageMorph : IOnSpaceMorph
	{
		On3dPoint MorphPoint(IOn3dPoint point);
		IOnXform WorldToUnitCube();
		IOnBezierCage BezierCage();
		[return: MarshalAs(UnmanagedType.U1)]
		bool Write(ref OnBinaryArchive archive);
	};
}
