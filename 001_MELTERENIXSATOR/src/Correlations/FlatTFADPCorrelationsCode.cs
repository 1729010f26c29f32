/*
 * Computes core air pressure drop for louvered plate fins on flat tubes. The mass flux at the
 * minimum area comes from face area and face velocity, and a Reynolds number is based on louver
 * pitch. One fitted friction form is used below Re 150 and another from 150 to 3000, and above
 * 3000 the method throws. The chosen factor is then scaled by total area / minimum area and
 * G²/(2ρ).
 */
using System;


namespace MELTEREN.IXSATOR.Correlations
{
	public class FlatTFADPCorrelationsCode
	{
		public FlatTFADPCorrelationsCode()
        {
        }

        #region Achaichia & Cowell Louvered Fins for Flat Tube and Fin
        public static double AchaichiaCowellLouveredPlateFinsFlatTFDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            double S2 = inputs.TubeVerticalSpacing;
            double FS = inputs.FinSpacing;
            double Blar = inputs.LouverAngle;
            double Lh = inputs.LouverPitch;
            // The louver angle goes straight into Math.Sin, so it must be in radians.
            double FV = Lh * Math.Sin(Blar);
            double Ntub = inputs.TubeArea + inputs.FinArea;
            double FAreaF = inputs.FaceArea;
            double SMF = inputs.MinimumFreeFlowArea;
            double Vs_HW = inputs.AirAvgVelocity;
            double VsAir = FAreaF * Vs_HW / SMF;
            double Dens_AirF = inputs.AirDensity;
            double VAIRu = Dens_AirF * VsAir;
            double DensAIR = inputs.AirDensity;
            double ViscosityAIR = inputs.AirViscosity;
            double ReDc = Lh * VAIRu / ViscosityAIR;
            double Re_Fl;
            double ADP_Air;

            // Re of exactly 150 takes this branch rather than the low-Re one.
            if (ReDc >= 150 && ReDc <= 3000)
            {

                Re_Fl = 596 * Math.Pow(ReDc, 0.318 * Math.Log10(ReDc) - 2.25);
                ADP_Air = 0.895 * Math.Pow(Re_Fl, 1.07) * Math.Pow(FS, -0.22) * Math.Pow(Lh, 0.25) * Math.Pow(S2, 0.26) * Math.Pow(FV, 0.33);

            }
            else if (ReDc < 150)
            {
                ADP_Air = 10.4 * Math.Pow(ReDc, -1.17) * Math.Pow(FS, 0.05) * Math.Pow(Lh, 1.24) * Math.Pow(FV, 0.25) * Math.Pow(S2, 0.83);

            }
            else
                throw new System.ApplicationException("Air-Side Reynolds number out of valid range for Air DP correlation.");

            double dPCore = ADP_Air * Ntub * Math.Pow(VAIRu, 2) / (2 * SMF * DensAIR);

            return dPCore;
        }
        #endregion
    }
}
