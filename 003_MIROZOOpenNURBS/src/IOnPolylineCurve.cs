/*
 * Declares a read-only contract for a polyline curve on top of IOnCurve, giving its polyline,
 * domain, dimension and shape queries; each bool result is marked to marshal as one byte.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS {
	public interface IOnPolylineCurve : IOnCurve {
		IOnPolyline m_pline { get;}
		IArraydouble Domain { get;}
		int Dimension5 { get;}
                int Dimension();


		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsDeformable();
		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsMorphable();

		[return: MarshalAs(UnmanagedType.U1)]
		             bool IsShort(double tolerance);
		
                /// <summary>
                /// This overload restricts the shortness test to the given sub_domain interval.
                /// </summary>
                [return: MarshalAs(UnmanagedType.U1)]
		             bool IsShort(double tolerance,IOnInterval sub_domain);

		/// <summary>
		/// index goes by ref so the search can write a position back; bEnableSnap is also
		/// marshalled as one byte.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		             bool ParameterSearch(double t, ref int index, [MarshalAs(UnmanagedType.U1)] bool bEnableSnap);
                int PointCount();
                  
		
	}
}
