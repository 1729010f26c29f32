/*
 * Enumerates one option, HokeClausingWireFinEfficiency, which takes the default value zero.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
	public enum WTFinEfficiencyCorrelation
	{
		HokeClausingWireFinEfficiency,
	}
}
