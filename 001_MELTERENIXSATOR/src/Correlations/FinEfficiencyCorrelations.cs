using System;



namespace MELTEREN.IXSATOR.Correlations
{
    public class FinEfficiencyCorrelations
    {
        #region Constructors

        /// <summary>
        /// Private default constructor.
        /// </summary>
        private FinEfficiencyCorrelations()
        {
        }

        #endregion

        /// <summary>
        /// J.J. Hoke. wire fin efficiency.
        /// </summary>
        /// <param name="inFin">Inputs to fin efficiency.</param>
        /// <param name="inHTCAir">HTC correlation output.</param>
        /// <param name="outFinEff">Output fin efficiency.</param>
        public static void HokeClausingWireFinEff(FinEfficiencyInputs inFin, double[,] inHTCAir, double[,] outFinEff)
        {
            int lat, long1;
            double k, tubeSpacing, tubeOD, finThickness, finArea, tubeArea, wholeA;
            double nf = 0;

            k = inFin.FinThermalConductivity;
            tubeSpacing = inFin.TubeHorizontalSpacing;
            tubeOD = inFin.TubeOD;
            finThickness = inFin.FinThickness;
            finArea = inFin.FinArea;
            tubeArea = inFin.TubeArea;
            wholeA = finArea + tubeArea;

            // Loops start at index 1, so row and column 0 of the arrays are never read or written.
            for (lat = 1; lat < inHTCAir.GetLength(0); lat++)
            {
                for (long1 = 1; long1 < inHTCAir.GetLength(1); long1++)
                {
                    double h = inHTCAir[lat, long1];

                    // Fin parameter uses the horizontal tube spacing as fin length; a zero
                    // coefficient makes m zero, where tanh(m)/m takes its limit of 1.
                    double m = tubeSpacing * System.Math.Sqrt(h / (k * finThickness));

                    double tanhmDOmD = (m == 0.0) ? 1.0 : System.Math.Tanh(m) / m;

                    // Tube area is counted at full efficiency.
                    nf = (tubeArea + (tanhmDOmD * finArea)) / wholeA;

                    outFinEff[lat, long1] = nf;
                } // End of loop through number of longitudinal
            } // End of loop through number of latitudinal 
        }
        /// <summary>
        /// Klaus Schmidt Fin Efficiency
        /// </summary>
        /// <param name="inFin">Inputs to fin efficiency.</param>
        /// <param name="inHTCAir">HTC correlation output.</param>
        /// <param name="outFinEffectivness">Output fin efficiency.</param>
        public static void SchmidtFinEfficiency(FinEfficiencyInputs inFin, double[,] inHTCAir, double[,] outFinEffectivness)
        {
            double h, a, x, m, q, finHTC;
            long k;
            long K2;
            double D, tubeOD, k1, n, finDalp;
            double tubeHorizontalSpace, finThickness, finArea, tubeArea;
            double totalArea, finEfficiency;
            double j = 0.0;
            double i = 0.0;
            double V0 = 0.0;

            tubeOD = inFin.TubeOD;
            k1 = inFin.FinThermalConductivity;
            finDalp = inFin.TubeVerticalSpacing;
            tubeHorizontalSpace = inFin.TubeHorizontalSpacing;
            finThickness = inFin.FinThickness;
            finArea = inFin.FinArea;
            tubeArea = inFin.TubeArea;
            totalArea = finArea + tubeArea;

            h = tubeOD / 2.0;


            if (inFin.TubeConfiguration == 0)
            {//Checking inline or staggard tube arrangement
                // Inline uses half the horizontal spacing; staggered uses half the diagonal pitch,
                // each with its own empirical pair j and i.
                a = 0.5 * tubeHorizontalSpace;
                x = 0.5 * finDalp;
                j = 1.28;
                i = 0.2;

            }
            else
            {
                x = 0.5 * finDalp;
                a = 0.5 * Math.Sqrt(0.5 * finDalp * (0.5 * finDalp) + tubeHorizontalSpace * tubeHorizontalSpace);
                j = 1.27;
                i = 0.3;

            }
            m = a / x;               //rectangle parameters of fin element

            //Equivalent Radius
            D = j * h * (x / h) * Math.Pow((m - i), 0.5);

            // A zero or NaN radius is only traced, not rejected, so later values carry NaN through
            // to the output.
            if ((D == 0) || (double.IsNaN(D)))
            {
                System.Diagnostics.Trace.WriteLine("FinEfficiencyCorrelations.SchmidtFinEfficiency: NaN or 0 encountered for EquiRadius");
            }

            V0 = D / h;

            // Schmidt correction from the radius ratio; V0 equal to 1 gives q = 0, where tanh(x)/x
            // takes its limit of 1.
            q = (V0 - 1) * (1 + 0.35 * System.Math.Log(V0));
            for (k = 1; k < inHTCAir.GetLength(0); k++)
            {
                for (K2 = 1; K2 < inHTCAir.GetLength(1); K2++)
                {
                    finHTC = inHTCAir[k, K2];

                    n = Math.Pow((2 * finHTC / (k1 * finThickness)), 0.5); // value of real fin parameter m (per Schmidt)
                    double x1 = n * h * q;

                    // finDalp is reused here for the single-fin efficiency, overwriting the
                    // vertical spacing it held before the loop.
                    finDalp = (x1 == 0.0) ? 1.0 : Math.Tanh(x1) / x1;              //fin effectness


                    finEfficiency = (tubeArea + finDalp * finArea) / (totalArea); //fin surface effectness

                    outFinEffectivness[k, K2] = finEfficiency;
                }
            }
        }

        /// <summary>
        /// ARI 410 Wavy Fin Efficiency
        /// </summary>
        /// <param name="inFin">Structure containing necessary FinEfficiency parameters.</param>
        /// <param name="inHTCAir">HTCs for each air side row/col element(i.e. circuit wise).</param>
        /// <param name="outFinEff">Output fin efficiency.</param>
        public static void ARI410FinEfficiency(FinEfficiencyInputs inFin, double[,] inHTCAir, double[,] outFinEff)
        {
            // Configurations 0, 1 and 2 are accepted; any other value throws before any output is
            // written.
            if (inFin.TubeConfiguration != 0 && inFin.TubeConfiguration != 1 && inFin.TubeConfiguration != 2)
            {
                throw new ArgumentException("ARI410 Fin Efficiency correlation is only valid for inline and staggered configurations.");
            }
            double tubeDiam, finThickness, D;
            double tubeLength, totalTube, R2, R1circum, rc, finLength;
            double tubeVertSpace, tubeHorizontalSpace;
            int finRow;
            int finCol;
            double xi;
            double totalArea2;

            tubeDiam = inFin.TubeOD;

            finThickness = inFin.FinThickness;
            D = inFin.FinThermalConductivity;
            tubeLength = inFin.TubeLength;
            totalTube = inFin.Columns * inFin.Rows;
            R2 = totalTube;

            tubeVertSpace = inFin.Rows * inFin.TubeVerticalSpacing;
            tubeHorizontalSpace = inFin.Columns * inFin.TubeHorizontalSpacing;
            // Equivalent outer radius from giving each tube an equal share of the face area; for
            // example 4 tubes in a 0.1 by 0.1 face gives about 0.0282.
            R1circum = Math.Sqrt(((tubeVertSpace * tubeHorizontalSpace) / Math.PI) / totalTube);  //per tube equal area
            double s1, Fd;
            double Af1, Af2;

            double FP = inFin.FinSpacing + inFin.FinThickness;
            xi = inFin.TubeLength / FP;

            // The collar type sets the fin root radius and the spacing s1 used in the area terms;
            // unknown values fall back to no collar.
            switch (inFin.FinCollarType)
            {
                case (int)FinCollarType.NoCollar:
                    rc = tubeDiam / 2.0;
                    s1 = inFin.FinThickness;
                    break;
                case (int)FinCollarType.CollarsTouching:
                    rc = (tubeDiam + 2.0 * finThickness) / 2.0;
                    s1 = inFin.FinSpacing;
                    break;
                case (int)FinCollarType.CollarsNotTouching:
                    rc = (tubeDiam + finThickness) / 2.0;
                    s1 = inFin.FinSpacing / 2.0;  //Assumes equal space between fins and the tube collar
                    break;
                default: //shouldn't happen anyway, but just set to NoCollar case
                    rc = tubeDiam / 2.0;
                    s1 = finThickness;
                    break;
            }
            finLength = R1circum - rc;
            // R2 equals totalTube, so the third term is always zero here.
            Af2 = tubeVertSpace * tubeHorizontalSpace * 1000000.0 / 500000.0 - // calculate the fin section circumscribed by a rectangular area
                  totalTube * 1000000.0 * (tubeDiam + 2.0 * finThickness) * (tubeDiam + 2.0 * finThickness) / 636688.0 +
                 (tubeDiam + 2.0 * finThickness) * (totalTube - R2) * s1 * 1000000.0 / 318344.0;
            Af2 *= xi;
            Af1 = (R2 * tubeDiam * tubeLength * 1000000.0 - R2 * xi * finThickness * 1000000.0 * (tubeDiam - 2.0 * s1)) / 318344.0;
        
            totalArea2 = Af1 + Af2;

            for (finRow = 1; finRow < inHTCAir.GetLength(0); finRow++)
            {
                for (finCol = 1; finCol < inHTCAir.GetLength(1); finCol++)
                {
                    // Parameter for an annular fin of length R1circum - rc; mV and rV divide it by
                    // and then rescale with the radius ratio.
                    double x3 = finLength * Math.Sqrt(2.0 * inHTCAir[finRow, finCol] / (D * finThickness));
                    double mV = x3 / (R1circum / rc - 1);
                    double rV = mV * (R1circum / rc);
                    double I1mVOI0mV = CorrelationUtilities.BesselI1(mV);
                    double I0mV = CorrelationUtilities.BesselI0(mV);
                    double K0mV = CorrelationUtilities.BesselK0(mV);
                    double K1mV = CorrelationUtilities.BesselK1(mV);
                    double I1rVOI0rV = CorrelationUtilities.BesselI1(rV);
                    double K1rV = CorrelationUtilities.BesselK1(rV);
                    double OI1rVK0rV = I1rVOI0rV / K1rV;
                    // Annular fin efficiency as a product of the radius factor and the Bessel
                    // ratio; both divide by mV, so a zero coefficient takes the limit of 1.
                    double fnToneMLower = 2 / (mV * (1 - rV / mV * (rV / mV)));
                    double fnToneMUpper = (I1mVOI0mV - OI1rVK0rV * K1mV) / (I0mV + OI1rVK0rV * K0mV);
                    Fd = (mV == 0.0) ? 1.0 : fnToneMLower * fnToneMUpper;
                    // Surface efficiency weights the annular fin efficiency by fin area and leaves
                    // the bare tube area at full efficiency.
                    double IndeedAf2 = (Fd * Af2 + Af1) / totalArea2;

                    outFinEff[finRow, finCol] = IndeedAf2;
                }
            }
        }
    }
}
