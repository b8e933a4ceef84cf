/*
 * Exposes a polynomial curve's dimension, rational flag, order, control points and domain, all
 * read-only.
 */
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS {
	public interface IOnPolynomialCurve {
		int m_dim { get;}
		int m_is_rat { get;}
		int m_order { get;}
		IOn4dPointArray m_cv { get;}
		IOnInterval m_domain { get;}
	}
}
