/*
 * Enumerates fourteen correlation choices, many of them named for CO2 methods, numbered 0 through
 * 13 by declaration order. Unlike the sibling enums, no member carries a FriendlyName label.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFRVHTCCorrelations
    {
        DittusBoelterRVHTC,
        GnielinskiRVHTC,
        YoonKimSuperCritCO2HTC,
        SchalgerBerglesMicrofinTFRVHTC,
        KrasnoshchekovKuraevaProtopopovCO2HTC,
        BaskovKuraevaProtopopovCO2HTC,
        PetrovPopovCO2HTC,
        PitlaCO2HTC,
        FangCO2HTC,
        LiaoZhaoCO2HTC,
        HuaiCO2HTC,
        SonParkCO2HTC,
        DittusBoelterTurbulentRVHTC,
        CarnavosMicrofinRVHTC
    }
}
