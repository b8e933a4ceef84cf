/*
 * Read-only view of a polynomial surface whose order and domain are fetched per index.
 */
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS {
	public interface IOnPolynomialSurface {
		int m_dim { get;}
		int m_is_rat { get;}
		int get_m_order(int index1);
		IOn4dPointArray m_cv { get;}

		/// <summary>
		/// IndexerName makes this indexer appear as m_domain to other .NET languages.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerName("m_domain")]
		IOnInterval this[int index1]{ get;}
	}
}
