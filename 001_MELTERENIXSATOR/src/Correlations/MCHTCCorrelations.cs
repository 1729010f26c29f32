using MELTEREN.HX;
using MELTEREN.CEEEHXTFCommon.Correlations;

namespace MELTEREN.IXSATOR.Correlations
{
}
