/*
 * Declares a radial dimension annotation on IOnAnnotation2, with points fetched by POINT_INDEX
 * value in 2d or 3d and arrowhead queries that write into ref arguments.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS
{
	public interface IOnRadialDimension2 : IOnAnnotation2 {
		On2dPoint Dim2dPoint(int point_index);
		On3dPoint Dim3dPoint(int point_index);
		int StyleIndex();

		/// <summary>
		/// dim_pt_count equals the number of indexed points before it, while text_pivot_pt is set
		/// apart at 10000.
		/// </summary>
		public enum POINT_INDEX {
		  center_pt_index = 0, // center point
		  arrow_pt_index = 1,
		  tail_pt_index = 2,
		  knee_pt_index = 3,
		  dim_pt_count = 4,

		 text_pivot_pt =10000
		}

		[return: MarshalAs(UnmanagedType.U1)]
		             bool GetArrowHeadDirection( ref On2dVector arrowhead_dir);
		[return: MarshalAs(UnmanagedType.U1)]
		             bool GetArrowHeadTip( ref On2dPoint arrowhead_tip);
	}
}
