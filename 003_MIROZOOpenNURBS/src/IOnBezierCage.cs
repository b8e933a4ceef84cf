/*
 * Read-only view of a three-direction Bezier control cage. It exposes dimension, rationality and
 * capacity fields, per-direction order and stride, evaluation at (r, s, t), and control-vertex
 * access by three indices.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBezierCage
	{
		int m_dim
		{
			get;
		}
		bool m_is_rat
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get;
		}
		/// <summary>
		/// C# has no named indexed properties, so the per-direction order is read by calling
		/// get_m_order(index) directly; SpecialName only sets a metadata flag.
		/// </summary>
		[SpecialName]
		int get_m_order(int index1);
		/// <summary>
		/// This single indexer is published under the metadata name m_cv_stride, so in C# the
		/// stride for a direction is read as cage[index].
		/// </summary>
		[IndexerName("m_cv_stride")]
		int this[int index1]
		{
			get;
		}
		int m_cv_capacity
		{
			get;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsValid();
		void Dump(ref OnTextLog text_log);
		int Dimension();
		[return: MarshalAs(UnmanagedType.U1)]
		bool Write(ref OnBinaryArchive archive);
		OnInterval Domain(int arg1);
		On3dPoint PointAt(IOn3dPoint rst);
		On3dPoint PointAt(double r, double s, double t);
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsRational();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsSingular(int side);
		int CVSize();
		int Order(int dir);
		int Degree(int dir);
		OnEnumerations.point_style CVStyle();
		double Weight(int i, int j, int k);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int i, int j, int k, ref On4dPoint arg4);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetCV(int i, int j, int k, ref On3dPoint arg4);
	}
}
