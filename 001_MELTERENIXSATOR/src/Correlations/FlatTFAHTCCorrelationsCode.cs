using System;

using MELTEREN.IXSATOR.Common;

using MELTEREN.IXSATOR.Common.Interfaces;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  A set of methods belonging to a class containing Air HTC correlations for flat tube-and-fin 
    ///  heat exchangers, excluding Granryd correlations.
    /// </summary>
    public class FlatTFAHTCCorrelationsCode
    {
        public FlatTFAHTCCorrelationsCode()
        { }

        ///  The following list contains the implimented correlations, numbered by the hierarchical 
        ///  order in which they should be called.  This should match the TFHTCCorrelationID list 
        ///  defined in Config.xml.
        ///  =================================================================
        ///  	Achaichia & Cowell louvered fin correlation (gen only)   [5]
        ///  ================================================================= 
        public static void AchaichiaCowellLouveredPlateFinsFlatTFHTC(AirHTCDPInputs inputs, double[,] inputVAir, double[,] outputHTC)
        {
            // Arrays are indexed from 1, so inputVAir and outputHTC need at least Rows*Columns+1
            // rows and Segments+1 columns; index 0 is never read or written.
            int nTubes = inputs.Rows * inputs.Columns;
            int nSegments = inputs.Segments;

            int i;
            int j;

            double s = inputs.TubeVerticalSpacing;
            double fp = inputs.FinSpacing;
            double la = inputs.LouverAngle;
            double  lp = inputs.LouverPitch;
            // LouverAngle goes straight into Math.Sin, so it must be in radians; the low-Reynolds
            // branch converts it to degrees.
            double p = lp * System.Math.Sin(la);
            double fa = inputs.FaceArea;
            double ffa = inputs.MinimumFreeFlowArea;

            double rho = inputs.AirDensity;
            double nu = inputs.AirViscosity;
            double cp = inputs.AirSpecificHeat;

            for (i = 1; i <= nTubes; i++)
                for (j = 1; j <= nSegments; j++)
                {
                    double uair = inputVAir[i, j];
                    // Face velocity is scaled up to the velocity at the minimum free-flow area,
                    // e.g. face 1.0, free-flow 0.5, uair 2 gives 4.
                    double vAirMax = fa * uair / ffa;
                    double Gmax = rho * vAirMax;

                    double Re_Lp = lp * Gmax / nu;

                    double jAvg;
                    // Two Reynolds bands are covered: 150 to 3000 uses the main fit and 75 to just
                    // under 150 uses the j30 fit; anything else throws, so the first out-of-range
                    // cell aborts the whole array.
                    if (Re_Lp >= 150 && Re_Lp <= 3000)
                        jAvg = 1.54 * System.Math.Pow(Re_Lp, -0.57) * System.Math.Pow(fp / lp, -0.19) * System.Math.Pow(s / lp, -0.11) * System.Math.Pow(p / lp, 0.15);
                    else if (Re_Lp >= 75 && Re_Lp < 150)
                    {
                        // j30 is divided by la below, so a zero louver angle gives a division by
                        // zero in this band.
                        double laDeg = la * 180.0 / System.Math.PI;
                        double j30 = 0.936 - (243.0 / Re_Lp) - 1.76 * (fp / lp) + 0.995 * laDeg;
                        jAvg = (j30 / laDeg) * 1.554 * System.Math.Pow(Re_Lp, -0.59) * System.Math.Pow(s / lp, -0.09) * System.Math.Pow(fp / lp, -0.04);
                    }
                    else
                        throw new ApplicationException("Air-Side Reynolds number out of valid range for Air HTC correlation.");

                    // The Colburn j is turned into h as j*Gmax*cp with no Prandtl factor here.
                    double hair = jAvg * Gmax * cp;
                    outputHTC[i, j] = hair;
                }
        }

        
    }  //  End class FlatTFAHTCCorrelationsCode
}  //  End MELTEREN.IXSATOR.Correlations namespace
