/*
 * Exposes only a count of summands.
 */
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS
{
	public interface IOnSum {
		int SummandCount();
	}
}
