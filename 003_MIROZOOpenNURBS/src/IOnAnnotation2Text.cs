/*
 * Exposes an annotation text's layout rectangle as a read-only System.Drawing.Rectangle.
 */
using System.Drawing;

namespace MIROZO.OpenNURBS
{
	public interface IOnAnnotation2Text
	{
		System.Drawing.Rectangle m_rect
		{
			get;
		}
	}
}
