/*
 * Enumerates two options, LeeYunWireFinHTC (0) and HokeClausingWireFinHTC (1).
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum WTAHTCCorrelations
    {
        LeeYunWireFinHTC,
        HokeClausingWireFinHTC,
    }
}
