/*
 * Predicts the air-side friction factor of a wavy-herringbone fin tube bank as a seven-slot
 * power-law product whose coefficient and exponents are fitted to data. PredictedValue first
 * rebuilds the flow geometry from the data point's correlation inputs. That covers the frontal and
 * minimum free-flow areas for inline or staggered tubes, an area-based length A4, the collar
 * diameter and a Reynolds number. It then multiplies the ratios, each raised to its supplied
 * parameter. The static GetFitConstants repeats the same geometry and returns a per-point
 * parameter array in the same slot order, with four of the exponents evaluated from geometry and
 * Reynolds number.
 */
using System;
using BRITERIO = MELTEREN.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    /// <summary>
    /// Uses  correlation that is fit to data
    /// correlation from PatH by Wang, Hwang, Lin
    /// </summary>
    /* equation from table 11, McQuiston

     * Correlation f (Wavy-HB, single column)
     * Correlation range:
     * 
     * Re 2000-50,000
     * 0.025 <= Sl/Do <= 0.13389
     * 0.45 <= Fc >=0.71 <- assuming fins same thickness/material conductivity
     * 0.5 <= Do/Dh >= .937
     * 0.66 <= St/Do >= 2.11
     * 0.365 <= Fs/Do >= 0.045
     * 1 <= N >= 12
     * 0.024 <= lsh/pitch >=0.156
     * 0.216>= lsh/Fl >= 1.56
     * 0.122 <= lsh/Do >=0.90
     */
    public class WangHwangLin_WavyHB_fFactor : INLLSDataFit, ILSDataFit
    {
        /// <summary>
        /// Built once from the default guesses in the constructor and handed out by Parameters, so
        /// edits made through the property stay on this instance.
        /// </summary>
        private NLParameterCollection mParameters;
        public WangHwangLin_WavyHB_fFactor()
        {
            mParameters = new NLParameterCollection(this.DefaultGuessValues);
        }
        public NLParameterCollection Parameters { get { return mParameters; } }
        /// <summary>
        /// Slot order matches PredictedValue: the coefficient, then the exponents on Rec, beta/lp,
        /// pitch/Sl, Sl/Dh, Dh/A4 and Sl/St.
        /// </summary>
        public double[] DefaultGuessValues
        {
            get
            {
                return new double[]
                {
                    0.228,
                    1,
                    1,
                    1,
                    1,
                    0.383,
                    -0.247 //in the denominator
                };
            }
        }
        /// <summary>
        /// A coefficient of 1 and exponents of 0 turn each factor into 1, so a slot at its inactive
        /// value has no effect on the prediction.
        /// </summary>
        public double[] InactiveValues
        {
            get
            {
                return new double[]
                {
                    1,
                    0,
                    0,
                    0,
                    0,
                    0,
                    0
                };
            }
        }

        public NLLSQ LSQSolver
        {
            get { return new NLLSQMKLTR(); }
        }

        public int NumberOfParameters
        {
            get { return DefaultGuessValues.Length; }
        }
        public double PredictedValue(DRTResultsTubeFin data, double[] FitPars)
        {
            AirHTCDPInputs airparams = data.CorrelationParameters;
            // Only wavy-herringbone inputs are accepted; any other fin type throws before any
            // geometry is computed.
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.WavyHB)
                throw new ArgumentException("Invalid inputs for Air DP correlation. Correlation supports wavy herringbone fin only.");
            double Do = airparams.TubeOD;
            double H = airparams.TubeLength;
            int D = airparams.Rows;
            int N = airparams.Columns;
            double St = airparams.TubeVerticalSpacing;
            double Sl = airparams.TubeHorizontalSpacing;
            int T = airparams.TubeConfiguration; //0==inline,1==staggered
            var fin_type = airparams.FinType;
            int S = airparams.Segments;
            double pitch = airparams.FinSpacing;
            double fthickness = airparams.FinThickness;
            double beta = airparams.FinPatternDepth;
            double lp = airparams.FinProjectedLength;
            double Fpi = pitch + fthickness; //=2fs
            // Fin count along the tube; the double quotient is truncated toward zero. For example,
            // H = 1.0 and Fpi = 0.0018 give 555.6, so G = 555.
            int G = (int)(H / Fpi);
            double Ao1, A2, A3;
            // Configuration 0 is inline, and every other value takes the staggered branch. Inline:
            // A2 is the frontal area, Ao1 removes the tube shadow, and A3 further removes the
            // edges of G fins across each St - Do gap.
            if (T == 0)
            {
                A2 = (float)D * St * H;// A1 = St * H (1)
                Ao1 = (float)D * H * (St - Do);// A3 = A1 - Adt = St * H - Do * H(2)
                A3 = Ao1 - G * (float)D * fthickness * (St - Do);//A3 = A3 - Ac = A1 - Ado - Ac
            }
            else//staggered
            {
                A2 = (float)D * St * H;
                double Ao2 = (float)D * H * (St - Do);
                double Ao3 = Ao2 - G * (float)D * fthickness * (St - Do);
                // Staggered layouts add a diagonal gap between neighbouring rows, sqrt(St²/4 +
                // Sl²) - Do, counted twice. For example, St 25.4 mm, Sl 22 mm and Do 10 mm give
                // sqrt(161.29 + 484) - 10 ≈ 15.4 mm per gap.
                double Ao4 = 2 * (float)D * H * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                double Ao5 = Ao4 - 2 * (float)D * G * fthickness * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                // The narrower of the transverse and diagonal passages limits the flow, so both
                // the fin-reduced area and the gross area take the minimum.
                A3 = Math.Min(Ao3, Ao5);
                Ao1 = Math.Min(Ao2, Ao4);
            }
            double V = airparams.AirAvgVelocity;
            // Four times the minimum flow area times the flow depth (N·Sl), divided by the total
            // tube plus fin area: a hydraulic-diameter-type length. A total area of zero divides
            // by zero.
            double A4 = 4 * A3 * N * Sl / (airparams.TubeArea + airparams.FinArea);//base + finuntreated areas

            double density = airparams.AirDensity; //kg/m3
            double mu = airparams.AirViscosity;
            double k = airparams.AirConductivity;
            double cp = airparams.AirSpecificHeat;
            // Collar diameter: tube OD plus two fin thicknesses.
            double Dh = Do + 2 * fthickness;

            // The Reynolds number here uses the average air velocity from the inputs, not the
            // frontal velocity or Vmax.
            double Rec = density * V * Dh / mu;
            double Vmax = A2 * V / A3;
            double aspect = beta / lp;
            // Each ratio is raised to its parameter in slot order. The aspect ratio is pattern
            // depth over projected length, so a projected length of zero makes it infinite.
            double f = FitPars[0] * Math.Pow(Rec, FitPars[1]) *
                Math.Pow(aspect, FitPars[2]) * Math.Pow(pitch / Sl, FitPars[3]) *
                Math.Pow(Sl / Dh, FitPars[4]) * Math.Pow(Dh / A4, FitPars[5])*
                Math.Pow(Sl / St, FitPars[6]);

            return f;
        }
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.f_factor; }
        }
        public string Description
        {
            get { return "Wang, Hwang, Lin: Wavy-Herringbone"; }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.Re_OD_Core, 
                    ResultsVariablesEnum.VerticalSpacing, 
                    ResultsVariablesEnum.FinSpacing, 
                    ResultsVariablesEnum.HorizontalSpacing 
                };
            }
        }
        /// <summary>
        /// Returns a parameter set for one data point in PredictedValue's slot order. It applies
        /// the same fin-type check and the same area and Reynolds calculations as PredictedValue.
        /// </summary>
        public static double[] GetFitConstants(DRTResultsTubeFin data)
        {
            AirHTCDPInputs airparams = data.CorrelationParameters;
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.WavyHB)
                throw new ArgumentException("Invalid inputs for Air DP correlation. Correlation supports wavy herringbone fin only.");
            double Do = airparams.TubeOD;
            double H = airparams.TubeLength;
            int D = airparams.Rows;
            int N = airparams.Columns;
            double St = airparams.TubeVerticalSpacing;
            double Sl = airparams.TubeHorizontalSpacing;
            int T = airparams.TubeConfiguration; //0==inline,1==staggered
            var fin_type = airparams.FinType;
            int S = airparams.Segments;
            double V = airparams.AirAvgVelocity;
            double pitch = airparams.FinSpacing;
            double fthickness = airparams.FinThickness;
            double beta = airparams.FinPatternDepth;
            double lp = airparams.FinProjectedLength;
            double Fpi = pitch + fthickness; //=2fs
            int G = (int)(H / Fpi);
            double Ao1, A2, A3;
            if (T == 0)
            {
                A2 = (float)D * St * H;// A1 = St * H (1)
                Ao1 = (float)D * H * (St - Do);// A3 = A1 - Adt = St * H - Do * H(2)
                A3 = Ao1 - G * (float)D * fthickness * (St - Do);//A3 = A3 - Ac = A1 - Ado - Ac
            }
            else//staggered
            {
                A2 = (float)D * St * H;
                double Ao2 = (float)D * H * (St - Do);
                double Ao3 = Ao2 - G * (float)D * fthickness * (St - Do);
                double Ao4 = 2 * (float)D * H * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                double Ao5 = Ao4 - 2 * (float)D * G * fthickness * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                A3 = Math.Min(Ao3, Ao5);
                Ao1 = Math.Min(Ao2, Ao4);
            }
            double A4 = 4 * A3 * N * Sl / (airparams.TubeArea + airparams.FinArea);//base + finuntreated areas

            double density = airparams.AirDensity; //kg/m3
            double mu = airparams.AirViscosity;
            double k = airparams.AirConductivity;
            double cp = airparams.AirSpecificHeat;
            double Dh = Do + 2 * fthickness;

            double Rec = density * V * Dh / mu;
            double Vmax = A2 * V / A3;
            double aspect = beta / lp;
            // Goes into slot 1, the Rec exponent. It depends on pitch/Sl, aspect, Sl/St, St/A4 and
            // column count, and the exponents on St/A4 and N themselves scale with aspect.
            double a = -.141 * Math.Pow(pitch / Sl, 0.0512) * Math.Pow(aspect, -.472) *
                Math.Pow(Sl / St, .35) * Math.Pow(St / A4, (.449 * aspect)) *
                Math.Pow(N, (-.049 + .237 * aspect));

            // Goes into slot 2, the aspect exponent. Raising Math.Log(Rec) to -0.0923 needs Rec >
            // 1: a negative logarithm under a fractional power gives NaN, and Rec = 1 gives
            // infinity.
            double b = -.562 * Math.Pow(Math.Log(Rec), -0.0923) * Math.Pow(N, 0.013);

            // Goes into slot 3, the pitch/Sl exponent, and grows slowly with Rec and St/Dh.
            double c = .302 * Math.Pow(Rec, .03) * Math.Pow((St / Dh), .026);


            // Goes into slot 4, the Sl/Dh exponent, and is linear in aspect; e.g. aspect 0.2 gives
            // -0.306 + 0.726 = 0.42.
            double d = -0.306 + 3.63 * (beta / lp);
            // The coefficient and the last two exponents equal the DefaultGuessValues constants;
            // only slots 1 to 4 vary with the data point.
            return new double[]
            {
                0.228, //constant

                a, //recantecedent
                b, //beta/lp
                c, //pitch spacing ampl
                d, //Sl/Dh
                0.383, //Dh/A4
                -0.247 //in the denominator
            };
        }
    }
}
