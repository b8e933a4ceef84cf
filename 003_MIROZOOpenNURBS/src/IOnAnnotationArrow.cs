/*
 * Read-only arrow geometry held as tail and head points, with matching accessors and a Vector
 * query.
 */
namespace MIROZO.OpenNURBS
{
	public interface IOnAnnotationArrow: IOnGeometry
	{
		IOn3dPoint m_tail
		{
			get;
		}
		IOn3dPoint m_head
		{
			get;
		}
		On3dVector Vector();
		On3dPoint Head();
		On3dPoint Tail();
	}
}
