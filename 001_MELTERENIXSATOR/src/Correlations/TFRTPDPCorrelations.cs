/*
 * Enumerates the two-phase pressure-drop correlations a caller can select, with FriendlyName
 * attributes giving display labels that mark evaporation or condensation use. Members take
 * implicit values apart from two explicit anchors, so the stored numbers depend on declaration
 * order.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFRTPDPCorrelations
    {
        [FriendlyName("Homogeneous Model")]
        HomogeneousRTPDP,

        [FriendlyName("Lockhart-Martinelli")]
        LockhartMartinelliRTPDP,

        [FriendlyName("Friedel")]
        FriedelRTPDP,

        [FriendlyName("Evap: Jung-Radermacher")]
        JungRadermacherRTPDP,

        [FriendlyName("Evap: Müller-Steinhagen-Heck")]
        MullerSteinhagenHeckRTPDP,

        [FriendlyName("Evap: Grönnerud")]
        GronnerudRTPDP,

        [FriendlyName("Evap: Thome et al. Flow Map 2005")]
        ThomeTPEvapFlowPatternMap2005DP,

        [FriendlyName("Evap: Schlager-Bergles Microfin")]
        SchalgerBerglesMicrofinTFRTPDP,

        /// <summary>
        /// These six take explicit values 12201 to 12206, outside the 0 to 11 range of the other
        /// members, and carry no FriendlyName label.
        /// </summary>
        WielandCuprofinS2ADEvapDP = 12201,
        WielandCuprofinS2ADCondDP = 12202,

        WielandCuprofinC2ADEvapDP = 12203,
        WielandCuprofinC2ADCondDP = 12204,

        WielandCuprofinC3ADEvapDP = 12205,
        WielandCuprofinC3ADCondDP = 12206,

        /// <summary>
        /// The explicit 8 resumes numbering right after SchalgerBerglesMicrofinTFRTPDP (7). Without
        /// it this member would be 12207; with it, the three members after it are 9, 10 and 11.
        /// </summary>
        [FriendlyName("Evap: Cheng-Thome et al. CO2 Flow Map, 2008")]
        ChengThomeTPCO2EvapFlowPatternMap2008DP = 8,

        [FriendlyName("Mishima & Hibiki, 1996")]
        MishimaHibikiDP,

        [FriendlyName("Cond: Koyama et al. Microfin, 2006")]
        KoyamaMicroFinCond2006DP,

        [FriendlyName("Cond: Koyama et al. Microfin CO2, 2008")]
        KoyamaMicroFinCO2Cond2008DP
    }
}
