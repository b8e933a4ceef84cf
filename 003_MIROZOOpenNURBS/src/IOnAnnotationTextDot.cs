/*
 * Extends the point contract with a read-only text string attached to the point.
 */
namespace MIROZO.OpenNURBS
{
	public interface IOnAnnotationTextDot: IOnPoint
	{
		string m_text
		{
			get;
		}

	};
}
