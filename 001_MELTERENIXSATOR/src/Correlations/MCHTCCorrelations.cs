using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
}
