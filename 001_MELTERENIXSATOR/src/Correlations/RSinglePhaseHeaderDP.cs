/*
 * Gives the single-phase pressure change for flow contracting from a header into a tube, from
 * tube-port mass flux and the tube-to-header area ratio.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class RSinglePhaseHeaderDP
    {
        public RSinglePhaseHeaderDP()
        {
        }
        public static double YinBullardHrnjak1PhaseContractionDP(
            RefrigerantHTCDPInputs inputs)
        {
            double ID = inputs.TubeID;
            double HeadID = inputs.HeaderID;
            double mFlow = inputs.MassFlowRate;
            double density = inputs.Density;
            double Atube = inputs.TubePortCrossSectionArea;
            double Ahead = CorrelationUtilities.GetCrossSectionArea(HeadID);

            double sigma = Atube / Ahead;
            double G = mFlow / Atube;

            // G²/(2ρ)·(1.45 − σ²); σ = 0.5 gives 1.2·G²/(2ρ).
            double deltaP = Math.Pow(G, 2.0) / (2 * density) * (1.45 - Math.Pow(sigma, 2.0));

            return deltaP;
        }
    }
}
