/*
 * Computes refrigerant pressure changes where flow passes between a header and a connecting tube.
 * Each static method reads density, mass flow rate, header and connecting-tube inside diameters,
 * and quality for two-phase flow, from one RefrigerantHTCDPInputs object. Each one turns both
 * diameters into circular areas and divides mass flow rate by the connecting-tube area to get mass
 * flux. It then scales that flux's dynamic pressure by an area-ratio factor. HXCorrelationEnum
 * attributes tag each method with correlation enum values, and the methods share no state.
 */
using System;

using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class MCRLHeaderExpContDP
    {
        #region Liquid Refrigerant DP Correlations
        #region EntryExpansioneMCRL
        /// <summary>
        /// Tagged under both the liquid and the vapor header entry-expansion enums, so one
        /// single-phase formula serves either phase with whatever density is supplied.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRLHEntryExpansionDPCorrelation), (int)MCRLHEntryExpansionDPCorrelation.ShahSekulicEntryExpansionDP)]
        [HXCorrelationEnum(typeof(MCRVHEntryExpansionDPCorrelation), (int)MCRVHEntryExpansionDPCorrelation.ShahSekulicEntryExpansionDP)]
        public static double ShahSekulicEntryExpansionRLDP(RefrigerantHTCDPInputs inputs)
        {
            double rho = inputs.Density;
            double Gr = inputs.MassFlowRate;
            double D_headertube = inputs.HeaderID;
            double D_connectingtube = inputs.ConnectingTubeID;

            // Areas assume circular sections; a zero header diameter makes Delta infinite, and a
            // zero connecting-tube diameter makes Gc infinite.
            double A_h = 0;
            A_h = Math.Pow(D_headertube / 2, 2) * Math.PI;

            double A_c = 0;
            A_c = Math.Pow(D_connectingtube / 2, 2) * Math.PI;

            double Delta = 0;
            // Delta is connecting-tube area over header area, below 1 when the header is wider.
            Delta = A_c / A_h;

            double Gc = 0;
            Gc = Gr / A_c;

            double Sigma = 0;
            Sigma = (1 - Delta) * (1 - Delta);

            double deltaP_M = 0;
            // The bracket simplifies to 2*Delta*(1-Delta); for Delta = 0.25 it is 0.375, giving
            // -0.375*Gc²/(2*rho), a pressure rise returned as a negative value, while equal areas
            // give zero.
            deltaP_M = -Gc * Gc / (2 * rho) * (1 - Delta * Delta - Sigma);

            return deltaP_M;

        }
        #endregion EntryExpansioneMCRL

        #region ExitContractionMCRL
        /// <summary>
        /// Registered under both the liquid and the vapor header exit-contraction enums, like the
        /// entry method.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRLHExitContractionDPCorrelation), (int)MCRLHExitContractionDPCorrelation.ShahSekulicExitContractionDP)]
        [HXCorrelationEnum(typeof(MCRVHExitContractionDPCorrelation), (int)MCRVHExitContractionDPCorrelation.ShahSekulicExitContractionDP)]
        public static double ShahSekulicExitContractionRLDP(RefrigerantHTCDPInputs inputs)
        {
            double rho = inputs.Density;
            double Gr = inputs.MassFlowRate;
            double D_headertube = inputs.HeaderID;
            double D_connectingtube = inputs.ConnectingTubeID;

            double A_h = 0;
            A_h = Math.Pow(D_headertube / 2, 2) * Math.PI;

            double A_c = 0;
            A_c = Math.Pow(D_connectingtube / 2, 2) * Math.PI;

            double Delta = 0;
            Delta = A_c / A_h;

            double Gc = 0;
            Gc = Gr / A_c;

            double Lamda = 0;
            // Lamda is the loss coefficient, half of one minus the area ratio.
            Lamda = 0.5 * (1 - Delta);

            double deltaP_L = 0;
            // For Delta = 0.25 the bracket is 1 - 0.0625 + 0.375 = 1.3125, so the drop is
            // 1.3125*Gc²/(2*rho); equal areas give zero.
            deltaP_L = Gc * Gc / (2 * rho) * ((1 - Delta * Delta) + Lamda);

            return deltaP_L;

        }
        #endregion ExitContractionMCRL
        #endregion Liquid Refrigerant DP Correlations

        #region Two-Phase Refrigerant DP Correlations
        #region EntryExpansionMCRT
        [HXCorrelationEnum(typeof(MCRTPHEntryExpansionDPCorrelation), (int)MCRTPHEntryExpansionDPCorrelation.ChisolmGenericTPExpansionDP)]
        public static double ChisolmEntryExpansionRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double refrigerantDensityLiquid = refrigerantInputs.LiquidDensity;
            double refrigerantDensityVapor = refrigerantInputs.VaporDensity;
            double refrigerantMassFlowRateOneCircuit = refrigerantInputs.MassFlowRate;
            double headerdforMRTube = refrigerantInputs.HeaderID;
            double connectingdforMRTube = refrigerantInputs.ConnectingTubeID;
            double qualityref = refrigerantInputs.Quality;

            double area1 = 0;
            area1 = System.Math.Pow(headerdforMRTube / 2, 2) * System.Math.PI;

            double area2 = 0;
            area2 = System.Math.Pow(connectingdforMRTube / 2, 2) * System.Math.PI;

            // This ratio is the inverse of Delta in the liquid methods: header area over
            // connecting-tube area.
            double cc_Rexpansion = area1 / area2;

            double kkRexpansion = 0;
            // This equals -2*Delta*(1-Delta), so RR matches the single-phase expansion result
            // computed with liquid density.
            kkRexpansion = -2 * (1 / cc_Rexpansion) * (1 - (1 / cc_Rexpansion));

            double mm = 0;
            mm = (refrigerantMassFlowRateOneCircuit / area2);

            double RR = mm * mm / 2 * (1 / refrigerantDensityLiquid) * kkRexpansion;

            double aaRexpansion = 0;
            aaRexpansion = System.Math.Pow(refrigerantDensityLiquid / refrigerantDensityVapor, 0.25);

            double aaam = 0;
            aaam = System.Math.Pow(aaRexpansion, 0.28);

            // Through the two powers, aaam2 works out to (liquid density / vapor density) raised
            // to -0.07.
            double aaam2 = 1.0 / aaam;

            double kk = 0;
            // kk is the two-phase multiplier: quality 0 gives 1, the liquid-only RR, and quality 1
            // gives the liquid-to-vapor density ratio; quality is not clamped, so values outside 0
            // to 1 extrapolate.
            kk = 1 + ((refrigerantDensityLiquid / refrigerantDensityVapor - 1) * (aaam2 * qualityref * (1 - qualityref) + qualityref * qualityref));

            double deltaP_T = 0;
            deltaP_T = RR * kk;

            return deltaP_T;

        }
        #endregion EntryExpansionMCRT

        #region ExitContractionMCRT
        [HXCorrelationEnum(typeof(MCRTPHExitContractionDPCorrelation), (int)MCRTPHExitContractionDPCorrelation.SchmidtFriedelGenericTPContractionDP)]
        public static double SchmidtFriedelExitContractionRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double deltaP_T = 0;

            double refrigerantDensityLiquid = refrigerantInputs.LiquidDensity;
            double refrigerantDensityVapor = refrigerantInputs.VaporDensity;
            double qualityref = refrigerantInputs.Quality;
            double refrigerantMassFlowRateOneCircuit = refrigerantInputs.MassFlowRate;
            double headerdforMRTube = refrigerantInputs.HeaderID;
            double connectingdforMRTube = refrigerantInputs.ConnectingTubeID;

            double area1 = 0;
            area1 = System.Math.Pow(headerdforMRTube / 2, 2) * System.Math.PI;

            double area2 = 0;
            area2 = System.Math.Pow(connectingdforMRTube / 2, 2) * System.Math.PI;

            // Unlike the expansion method, this ratio is connecting-tube area over header area,
            // the same as Delta.
            double cc_Rcontraction = area2 / area1;

            double mm = 0;
            mm = (refrigerantMassFlowRateOneCircuit / area2);

            double tpm = 0;
            // tpm is the mixture specific volume weighted by quality, standing where 1/rho stands
            // in the liquid method.
            tpm = (qualityref / refrigerantDensityVapor) + ((1 - qualityref) / refrigerantDensityLiquid);

            double A_v = 0;
            // A_v is 1 when the areas are equal and falls as cc_Rcontraction shrinks; at
            // cc_Rcontraction = 0 it is 1 - 1/2.6171, about 0.618.
            A_v = (1 - (1 - cc_Rcontraction) / (((1 - cc_Rcontraction) * 2.08) + 0.5371));
            // With equal areas the bracket is 1 - 1 - 0 = 0, so there is no pressure change; the
            // initial zero of deltaP_T is overwritten here.
            deltaP_T = mm * mm / 2 * tpm * (1 - cc_Rcontraction * cc_Rcontraction * A_v * A_v - 2 * A_v * (1 - A_v));

            return deltaP_T;

        }
        #endregion ExitContractionMCRT
        #endregion Two-Phase Refrigerant DP Correlations

    }
}
