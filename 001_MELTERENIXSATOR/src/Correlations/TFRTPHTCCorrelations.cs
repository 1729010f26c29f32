/*
 * Enumerates the two-phase heat transfer correlations a caller can select, each labelled through
 * FriendlyName with its evaporation or condensation use. Unlike the pressure-drop enum, every
 * member here has a label. Values are implicit apart from two explicit anchors, so reordering
 * members changes the numbers they stand for.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFRTPHTCCorrelations
    {
        [FriendlyName("Evap: Kandlikar")]
        Kandlikar,
        [FriendlyName("Evap: Jung-Radermacher")]
        JungRadermacher,
        [FriendlyName("Evap: Shah")]
        ShahEvap,
        [FriendlyName("Evap: Gungor-Winterton")]
        GungorWinterton,
        [FriendlyName("Cond: Dobson")]
        Dobson,
        [FriendlyName("Cond: Shah")]
        ShahCond,
        [FriendlyName("Cond: Travis")]
        Traviss,
        [FriendlyName("Evap: Thome et al., Flow Map, 2005")]
        ThomeTPEvapFlowPatternMap2005HTC,
        [FriendlyName("Evap: Cheng-Thome CO2 Flow Map, 2006")]
        ChengThomeTPCO2EvapFlowPatternMap2006HTC,
        [FriendlyName("Evap: Schlager-Bergles Microfin")]
        SchalgerBerglesMicrofinTFRTPHTC,
        [FriendlyName("Evap: Steiner, VDI Atlas")]
        SteinerVDIAtlasEvapRTPHTC,
        [FriendlyName("Evap: Kelly et al. NH3 Smooth Tube")]
        KellyEtAlNH3SmoothEvapHTC2002,

        /// <summary>
        /// The Wieland block uses explicit values 11201 to 11206, paired as evaporation then
        /// condensation for each of S2AD, C2AD and C3AD. The matching block in the pressure-drop
        /// enum uses 12201 to 12206, so the two enums do not share these numbers.
        /// </summary>
        [FriendlyName("Evap: Wieland Cuprofin S2AD")]
        WielandCuprofinS2ADEvapHTC = 11201,
        [FriendlyName("Cond: Wieland Cuprofin S2AD")]
        WielandCuprofinS2ADCondHTC = 11202,

        [FriendlyName("Evap: Wieland Cuprofin C2AD")]
        WielandCuprofinC2ADEvapHTC = 11203,
        [FriendlyName("Cond: Wieland Cuprofin C2AD")]
        WielandCuprofinC2ADCondHTC = 11204,

        [FriendlyName("Evap: Wieland Cuprofin C3AD")]
        WielandCuprofinC3ADEvapHTC = 11205,
        [FriendlyName("Cond: Wieland Cuprofin C3AD")]
        WielandCuprofinC3ADCondHTC = 11206,
        /// <summary>
        /// Setting 12 restarts numbering right after KellyEtAlNH3SmoothEvapHTC2002 (11), so the
        /// members below run from 13 to 18, ending with FangCO2Evap at 18.
        /// </summary>
        [FriendlyName("Cond: Cavallini et al.")]
        CavalliniCondensation = 12,
        [FriendlyName("Evap: Cheng-Thome CO2 Flow Map, 2008")]
        ChengThomeTPCO2EvapFlowPatternMap2008HTC,
        [FriendlyName("Cond: Shah, 2009")]
        ShahCond2009HTC,
        [FriendlyName("Cond: Shah, 2013")]
        ShahCond2013HTC,
        [FriendlyName("Cond: Koyama et al. Microfin, 2006")]
        KoyamaMicroFinCond2006HTC,
        [FriendlyName("Cond: Koyama et al. Microfin CO2, 2008")]
        KoyamaMicroFinCO2Cond2008HTC,
        [FriendlyName("Evap: Fang CO2, 2013")]
        FangCO2Evap,
    }
}
