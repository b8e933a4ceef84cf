/*
 * Leader annotation that adds point lookup by index in 2D and 3D, plus queries for the arrowhead
 * tip and direction.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnLeader2 : IOnAnnotation2
    {
        /// <summary>
        /// Index 0 is the arrow point, while the text pivot and tail use the fixed values 10000 and
        /// 10001 instead of following on from 0.
        /// </summary>
        public enum POINT_INDEX
        {
            arrow_pt_index = 0,
            text_pivot_pt = 10000,
            tail_pt = 10001
        }

        On2dPoint Dim2dPoint(int point_index);

        On3dPoint Dim3dPoint(int point_index);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetArrowHeadDirection(ref On2dVector arrowhead_dir);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetArrowHeadTip(ref On2dPoint arrowhead_tip);
    }
}
