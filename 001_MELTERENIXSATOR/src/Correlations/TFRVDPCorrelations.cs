/*
 * Enumerates five friction correlation choices, each with a display label. None sets an explicit
 * value, so they are numbered 0 through 4 in declaration order.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFRVDPCorrelations
    {
        [FriendlyName("Blasius")]
        BlasiusTypeRVDP,
        [FriendlyName("Churchill")]
        ChurchillRVDP,
        [FriendlyName("Schlager-Bergles Microfin")]
        SchalgerBerglesMicrofinTFRVDP,
        [FriendlyName("Goto et al., Herringbone Microfin, R410A")]
        GotoEtAlHerringbone2001RVDP,
        [FriendlyName("Carnavos Microfin")]
        CarnavosMicrofinRVDP,
    }
}
