/*
 * Declares a space morph that maps 3d and 4d points and vectors, evaluates first derivatives, and
 * reports a tolerance, identity over a box, and preview and structure flags.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS
{
	public interface IOnSpaceMorph {
		On4dPoint MorphPoint(IOn4dPoint point);
		On3dPoint MorphPoint(IOn3dPoint point);
		/// <summary>
		/// The mapped point and three derivative vectors for the rst input come back through ref
		/// arguments.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		             bool Ev1Der(IOn3dPoint rst, ref On3dPoint xyz, 
                             ref On3dVector Dr, ref On3dVector Ds, ref On3dVector Dt);
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsIdentity(IOnBoundingBox bbox);

                On3dVector MorphVector(IOn3dPoint tail_point, IOn3dVector vector);
		double Tolerance(); 
		[return: MarshalAs(UnmanagedType.U1)]
		             bool QuickPreview();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool PreserveStructure();
	}
}
