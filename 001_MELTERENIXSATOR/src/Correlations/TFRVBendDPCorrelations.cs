/*
 * Declares a single-member enumeration whose only option, Ito, has value zero.
 */
namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFRVBendDPCorrelations
    {
        Ito
    }
}
