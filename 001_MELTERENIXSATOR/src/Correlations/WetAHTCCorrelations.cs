/*
 * Computes air-side heat transfer coefficients for wet finned-tube surfaces, with one static
 * method each for herringbone wavy, louvered and plain fins. Each method first throws
 * ArgumentException if FinType does not match it. It then derives geometry once: fin pitch, the
 * fin count along the tube length, the face area, and a minimum free-flow area chosen by tube
 * configuration. Next it walks inputVAir from index 1 in both dimensions, turns each face velocity
 * into a gap velocity and a Reynolds number, and writes a coefficient into the same cell of
 * outputHTC. Row 0 and column 0 are neither read nor written, and outputHTC must be at least as
 * large as inputVAir.
 */
namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Air-side heat transfer coefficient correlations for heat exchangers under wet surface conditions.
    /// </summary>
    public class WetAHTCCorrelations
    {
        /// <summary>
        /// Not allowed.
        /// </summary>
        WetAHTCCorrelations() { }
        #region Lin Hwang Wang Herringbone Wavy



        /// <summary>
        /// Computes the heat transfer coefficient for the air-side in wet surface conditions. Correlation developed by Lin, Hwang and Wang 1999.
        /// </summary>
        /// <param name="inputs">Air heat transfer coefficient correlation information.</param>
        /// <param name="inputVAir">Vector containing array of face airflow velocities.</param>
        /// <param name="outputHTC">Vector containing output heat transfer coefficients.</param>
        public static void WetLinHwangWangHerringboneWavyAHTC(AirHTCDPInputs inputs, double[,] inputVAir,
                                                              double[,] outputHTC, double[,] Condensate)
        {

            if (inputs.FinType != (int)FinType.HerringBoneWavy)
            {
                throw new System.ArgumentException("Invalid inputs for Wet Air HTC correlation.");
            }

            double reynolds, projLength, vAir, pitch, velocity;
            double finSpacing, finThickness, p1, p2, hDynamic, hStatic, kAir, rhoAir, cpAir, viscAir;
            double dPatternDepth, finProjectedLength, wCollar, AfTot, Gc, Ga, nTubes;
            int rows, cols, nTube, configuration, finType, segments, nHBCircuits;
            double FPGT;
            // Horizontal spacing times columns. It is used as the flow length in the hydraulic
            // diameter below.
            wCollar = inputs.TubeHorizontalSpacing * inputs.Columns;
            cols = inputs.Columns;
            FPGT = inputs.TubeOD;
            // nTubes holds the tube length until it is reassigned after the flow areas are
            // computed.
            nTubes = inputs.TubeLength;
            rows = inputs.Rows;
            cols = inputs.Columns;
            p1 = inputs.TubeVerticalSpacing;
            p2 = inputs.TubeHorizontalSpacing;
            configuration = inputs.TubeConfiguration;
            finType = inputs.FinType;
            segments = inputs.Segments;
            nTube = inputs.TotalTubes;
            finSpacing = inputs.FinSpacing;
            finThickness = inputs.FinThickness;
            // Fin pitch is spacing plus thickness.
            pitch = finSpacing + finThickness;
            projLength = inputs.FinHeight;
            AfTot = inputs.FinArea;
            // Fin count along the tube, truncated toward zero. Example: length 500 and pitch 1.8
            // give 277.
            nHBCircuits = (int)(nTubes / pitch);
            // Outer surface of one tube, π·OD·length.
            hDynamic = 3.141592653589793 * FPGT * nTubes;
            // Face area, fin height times tube length. Its ratio to Gc below turns face velocity
            // into velocity through the narrowest gap.
            hStatic = projLength * nTubes;
            double bVertical;
            double bHor;
            double bVert;
            double bHorizontal;
            // Configuration 0 uses only the gap between tubes in a column. Any other value also
            // checks the doubled diagonal gap of a staggered layout and keeps the smaller area. In
            // both cases fin count times thickness is removed from each gap.
            if (configuration == 0)
            {
                Ga = (float)rows * nTubes * (p1 - FPGT);
                Gc = Ga - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
            }
            else
            {
                bVert = (float)rows * nTubes * (p1 - FPGT);
                bVertical = bVert - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
                // Example of the diagonal gap: p1 = 25, p2 = 22 and OD = 9.5 give 2·(25.30 - 9.5)
                // ≈ 31.6 against a vertical gap of 15.5, so the vertical area is kept.
                bHor = 2d * (float)rows * nTubes * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                bHorizontal = bHor - 2d * (float)rows * (float)nHBCircuits * finThickness * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                Gc = System.Math.Min(bVertical, bHorizontal);
                Ga = System.Math.Min(bVert, bHor);
            }
            // Becomes the total tube outer area only here, because the areas above need nTubes to
            // still be the tube length.
            nTubes = nTube * hDynamic;
            kAir = inputs.AirConductivity;
            rhoAir = inputs.AirDensity;
            cpAir = inputs.AirSpecificHeat;
            viscAir = inputs.AirViscosity;
            // Hydraulic diameter, 4·Amin·L over the tube area plus the fin area.
            double Dh = 4 * Gc * wCollar / (nTubes + AfTot);
            dPatternDepth = inputs.FinPatternDepth;
            finProjectedLength = inputs.FinProjectedLength;
            double betaValues = dPatternDepth / finProjectedLength;
            // Corrugation angle in degrees. A depth equal to the projected length gives 45. A zero
            // angle makes the angle^0.47028 term, and the htc, zero.
            double angle = System.Math.Atan(betaValues) * 180 / System.Math.PI;
            int rowLen = inputVAir.GetLength(0) - 1;
            int colLen = inputVAir.GetLength(1) - 1;
            // The loops start at 1, so index 0 of each dimension is skipped.
            for (int i = 1; i <= rowLen; i++)
            {
                for (int j = 1; j <= colLen; j++)
                {
                    vAir = inputVAir[i, j];
                    // Gap velocity is face area times face velocity over the minimum free-flow
                    // area.
                    velocity = hStatic * vAir / Gc;
                    reynolds = rhoAir * velocity * Dh / viscAir;
                    // Nusselt-type group from Reynolds, fin spacing over Dh, the angle and
                    // AvgRelativeHumidity. A relative humidity of zero zeroes it.
                    double value1 = (0.02656 * System.Math.Pow(reynolds, 0.92333)) * System.Math.Pow(finSpacing / Dh, 2.5906) *
                                    System.Math.Pow(angle, 0.47028) * System.Math.Pow(inputs.AvgRelativeHumidity, 0.07773);
                    double htc = value1 * inputs.AirConductivity / Dh;  //Corrections based on APD_EvapCondUnit_Model.xls
                    outputHTC[i, j] = (htc);

                }
            }

        }
        #endregion


        #region Wang Lin Lee Louver Wet
        /// <summary>
        /// Computes the heat transfer coefficient for the air-side in wet surface conditions. Correlation developed by Wang,Lin,Lee 1997.
        /// </summary>
        /// <param name="inputs">Air heat transfer coefficient correlation information.</param>
        /// <param name="inputVAir">Vector containing array of face airflow velocities.</param>
        /// <param name="outputHTC">Vector containing output heat transfer coefficients.</param>
        public static void WetWangLinLeeLouverAHTC(AirHTCDPInputs inputs, double[,] inputVAir,
                                                              double[,] outputHTC, double[,] Condensate)
        {
            if (inputs.FinType != (int)FinType.Louvered)
            {
                throw new System.ArgumentException("Invalid inputs for Wet Air HTC correlation.");
            }

            double hDynamic, hStatic, reynolds, prandtl, vAir, pitch, velocity, LouverPitch, alpha;
            double dPatternDepth, projLength, AfTot, p1, p2;
            double tubeWidth, FPGT, finThickness;
            double GC, GA, kAir, rhoAir, cpAir, viscAir, nTubes;
            int nHBCircuits, rows, cols, nTube, configuration, finType, segments;
            LouverPitch = inputs.LouverPitch;
            // Louver angle in radians. Only tan(alpha), which equals LouverHeight/LouverPitch, is
            // used below.
            alpha = System.Math.Atan(inputs.LouverHeight / LouverPitch);
            FPGT = inputs.TubeOD;
            nTubes = inputs.TubeLength;
            rows = inputs.Rows;
            cols = inputs.Columns;
            p1 = inputs.TubeVerticalSpacing;
            p2 = inputs.TubeHorizontalSpacing;
            configuration = inputs.TubeConfiguration;
            finType = inputs.FinType;
            segments = inputs.Segments;
            // OD plus two fin thicknesses. It is the length scale of the Reynolds number and the
            // pitch ratios.
            tubeWidth = FPGT + 2 * inputs.FinThickness;
            nTube = inputs.TotalTubes;
            double ta;
            ta = inputs.FinSpacing;
            finThickness = inputs.FinThickness;
            pitch = ta + finThickness;
            projLength = inputs.FinHeight;
            AfTot = inputs.FinArea;
            dPatternDepth = inputs.FinPatternDepth;
            nHBCircuits = (int)(nTubes / pitch);
            hDynamic = 3.141592653589793 * FPGT * nTubes;
            hStatic = projLength * nTubes;
            double bVertical;
            double bHor;
            double bVert;
            double bHorizontal;

            // Same minimum-area choice as in the herringbone method. Here nTubes stays the tube
            // length throughout.
            if (configuration == 0)
            {
                GA = (float)rows * nTubes * (p1 - FPGT);
                GC = GA - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
            }
            else
            {
                bVert = (float)rows * nTubes * (p1 - FPGT);
                bVertical = bVert - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
                bHor = 2d * (float)rows * nTubes * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                bHorizontal = bHor - 2d * (float)rows * (float)nHBCircuits * finThickness * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                GC = System.Math.Min(bVertical, bHorizontal);
                GA = System.Math.Min(bVert, bHor);
            }
            kAir = inputs.AirConductivity;
            rhoAir = inputs.AirDensity;
            cpAir = inputs.AirSpecificHeat;
            viscAir = inputs.AirViscosity;
            int rowLen = inputVAir.GetLength(0) - 1;
            int colLen = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= rowLen; i++)
            {
                for (int k = 1; k <= colLen; k++)
                {
                    vAir = inputVAir[i, k];
                    // Gap velocity is face area times face velocity over the minimum free-flow
                    // area.
                    velocity = hStatic * vAir / GC;
                    reynolds = rhoAir * velocity * tubeWidth / viscAir;

                    // Reynolds exponent, set by the fin pitch to diameter ratio, p2/p1 and the
                    // column count. More columns move it toward -0.0236.
                    double value1 = -0.023634 - 1.2475 * System.Math.Pow((pitch / tubeWidth), 0.65) * System.Math.Pow(p2 / p1, 0.2) * System.Math.Pow(cols, -0.18);
                    double value2 = 0.856 * System.Math.Exp(System.Math.Tan(alpha));
                    // The p2/p1 exponent grows with ln(Re), so the geometry term changes with
                    // flow.
                    double value3 = 0.25 * System.Math.Log(reynolds);
                    // value4 serves as a Colburn j factor, since the htc below is
                    // j·ρV·cp/Pr^(2/3). A LouverPitch below twice the fin pitch keeps the log term
                    // positive. Exactly twice gives an htc of 0, and more gives NaN.
                    double value4 = 9.717 * System.Math.Pow(reynolds, value1) *
                                    System.Math.Pow(pitch / tubeWidth, value2) * System.Math.Pow(p2 / p1, value3) *
                                    System.Math.Pow(System.Math.Log(3 - LouverPitch / pitch), 0.07162) * System.Math.Pow(cols, -0.543);
                    prandtl = cpAir * viscAir / kAir;

                    // ρ·V is the mass velocity through the minimum area.
                    double dummy1 = rhoAir * velocity;
                    double dummy2 = value4 / System.Math.Pow(prandtl, 0.6666666666666666);
                    double dummy3 = dummy2 * dummy1 * cpAir;
                    outputHTC[i, k] = (dummy3);
                }
            }


        }
        #endregion

        #region  Wet Wang Lin Lee Plain AHTC
        /// <summary>
        /// Computes the heat transfer coefficient for the air-side in wet surface conditions. Correlation developed by Wang,Lin,Lee 1996.
        /// </summary>
        /// <param name="inputs">Air heat transfer coefficient correlation information.</param>
        /// <param name="inputVAir">Vector containing array of face airflow velocities.</param>
        /// <param name="outputHTC">Vector containing output heat transfer coefficients.</param>
        public static void WetWangLinLeePlainAHTC(AirHTCDPInputs inputs, double[,] inputVAir,
                                                              double[,] outputHTC, double[,] Condensate)
        {
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid inputs for Wet Air HTC correlation.");
            }
            double hDynamic, hStatic, reynolds, prandtl, vAir, pitch, velocity;
            double dPatternDepth, projLength, AfTot, p1, p2;
            double tubeWidth, FPGT, p12, finThickness;

            double GC, GA, kAir, rhoAir, cpAir, viscAir, nTubes;
            int nHBCircuits, rows, cols, nTube, configuration, finType, segments;
            FPGT = inputs.TubeOD;
            nTubes = inputs.TubeLength;
            rows = inputs.Rows;
            cols = inputs.Columns;
            p1 = inputs.TubeVerticalSpacing;
            p2 = inputs.TubeHorizontalSpacing;
            // Ratio of horizontal to vertical spacing, used as a base in the exponent and in the j
            // factor.
            p12 = p2 / p1;
            configuration = inputs.TubeConfiguration;
            finType = inputs.FinType;
            segments = inputs.Segments;
            tubeWidth = FPGT + 2 * inputs.FinThickness;
            nTube = inputs.TotalTubes;
            double ta;
            ta = inputs.FinSpacing;
            finThickness = inputs.FinThickness;
            pitch = ta + finThickness;
            projLength = inputs.FinHeight;
            AfTot = inputs.FinArea;
            dPatternDepth = inputs.FinPatternDepth;
            // Fin count along the tube, truncated toward zero.
            nHBCircuits = (int)(nTubes / pitch);
            hDynamic = 3.141592653589793 * FPGT * nTubes;
            hStatic = projLength * nTubes;
            double bVertical;
            double bHor;
            double bVert;
            double bHorizontal;

            // Same minimum-area choice by configuration as in the other two methods.
            if (configuration == 0)
            {
                GA = (float)rows * nTubes * (p1 - FPGT);
                GC = GA - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
            }
            else
            {
                bVert = (float)rows * nTubes * (p1 - FPGT);
                bVertical = bVert - (float)rows * (float)nHBCircuits * finThickness * (p1 - FPGT);
                bHor = 2d * (float)rows * nTubes * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                bHorizontal = bHor - 2d * (float)rows * (float)nHBCircuits * finThickness * (System.Math.Sqrt(((p1 * p1) / 4d) + (p2 * p2)) - FPGT);
                GC = System.Math.Min(bVertical, bHorizontal);
                GA = System.Math.Min(bVert, bHor);
            }
            nTubes = nTube * hDynamic;
            kAir = inputs.AirConductivity;
            rhoAir = inputs.AirDensity;
            cpAir = inputs.AirSpecificHeat;
            viscAir = inputs.AirViscosity;
            int rowLen = inputVAir.GetLength(0) - 1;
            int colLen = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= rowLen; i++)
            {
                for (int k = 1; k <= colLen; k++)
                {
                    vAir = inputVAir[i, k];
                    // Gap velocity from face area, face velocity and minimum free-flow area.
                    velocity = hStatic * vAir / GC;
                    reynolds = rhoAir * velocity * tubeWidth / viscAir;
                    // Reynolds exponent. A larger fin pitch relative to the diameter makes it more
                    // negative.
                    double value1 = 0.3745 - 1.554 * System.Math.Pow(pitch / tubeWidth, 0.24) * System.Math.Pow(p12, 0.12) * System.Math.Pow(cols, -0.19);
                    double value2 = 19.36 * System.Math.Pow(reynolds, value1) *
                                    System.Math.Pow(pitch / tubeWidth, 1.352) * System.Math.Pow(p12, 0.6795) *
                                    System.Math.Pow(cols, -1.291); //Numerator of HTC
                    // The htc below is j·ρV·cp/Pr^(2/3). Example: j = 0.01, ρV = 3, cp = 1006 and
                    // Pr = 0.71 give 0.01·3·1006/0.796 ≈ 37.9.
                    prandtl = cpAir * viscAir / kAir;

                    double dummy1 = rhoAir * velocity;
                    double dummy2 = value2 / System.Math.Pow(prandtl, 0.6666666666666666);
                    double dummy3 = dummy2 * dummy1 * cpAir;
                    outputHTC[i, k] = (dummy3);
                }
            }


            #endregion
        }
    }
}
