/*
 * A surface on IOnSurface with indexed curves, a base point vector, a bounding box and a
 * deformability test.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Microsoft.VisualC;


namespace MIROZO.OpenNURBS
{
	public interface IOnSumSurface : IOnSurface {
		/// <summary>
		/// IndexerName exposes this indexer as m_curve.
		/// </summary>
		[IndexerName("m_curve")]
		IOnCurve this	[	int	 index	 ]{get;}

		IOn3dVector m_basepoint {	get; }
		IOnBoundingBox m_bbox {	get;}


		int Dimension();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsDeformable();
	}
}
