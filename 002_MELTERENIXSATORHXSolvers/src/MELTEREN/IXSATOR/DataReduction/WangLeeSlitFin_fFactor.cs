/*
 * Predicts the air-side friction factor of a slit-fin tube bank as a seven-slot power-law product
 * with a fitted coefficient and exponents. PredictedValue takes geometry and air properties from
 * the data point's correlation inputs and forms a Reynolds number from peak mass flux and collar
 * diameter. It then raises Re, pitch/Dh, vertical/horizontal spacing, slit aspect ratio, column
 * count and slit count to the supplied parameters. GetCorrelationConstants repeats the calculation
 * for one data point and returns the evaluated exponents in the same slot order.
 */
using System;
using BRITERIO = MELTEREN.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    /// <summary>
    /// Uses a parameterized correlation that is fit to data
    /// correlation from PatH by Wang, Lee
    /// </summary>
    public class WangLeeSlitFin_fFactor : INLLSDataFit, ILSDataFit
    {
        /// <summary>
        /// Built once from the default guesses; Parameters returns this instance.
        /// </summary>
        private NLParameterCollection mParameters;
        public WangLeeSlitFin_fFactor()
        {
            mParameters = new NLParameterCollection(this.DefaultGuessValues);
        }
        public NLParameterCollection Parameters { get { return mParameters; } }
        /// <summary>
        /// The coefficient followed by six exponents, on Re, pitch/Dh, Ft/Fl, alpha, N and slit
        /// count.
        /// </summary>
        public double[] DefaultGuessValues
        {
            get
            {
                return new double[]
                {
                    1.201,
                    1,
                    1,
                    1,
                    1,
                    1,
                    1
                };
            }
        }
        /// <summary>
        /// Coefficient 1 and exponents 0 make every factor 1, so an inactive slot leaves the
        /// product unchanged.
        /// </summary>
        public double[] InactiveValues
        {
            get
            {
                return new double[]
                {
                    1, //const: c
                    0, //Re: p  
                    0,//fin spacing: q 
                    0,//vert spacing: r
                    0,//: s
                    0,//: t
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
            // Only slit-fin inputs are accepted; any other fin type throws ArgumentException.
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.SlitFin)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");

            //Fin Geometry parameters
            double pitch = airparams.FinSpacing;
            double Do = airparams.TubeOD;
            double fthickness = airparams.FinThickness;
            double delta = 2 * fthickness;
            // Collar diameter: tube OD plus twice the fin thickness.
            double Dh = Do + delta;
            double N_slits = airparams.SlitCount;
            double Ls = airparams.SlitWidth;
            double Th = airparams.SlitHeight;
            double Ft = airparams.TubeVerticalSpacing;
            double Fl = airparams.TubeHorizontalSpacing;
            double N = airparams.Columns;
            double Afr = airparams.FaceArea;
            double Amin = airparams.MinimumFreeFlowArea;
            double Atb = airparams.TubeArea;
            double Afin = airparams.FinArea;

            //Air side parameters
            double rho = airparams.AirDensity;
            double mu = airparams.AirViscosity;
            double Vface = airparams.AirAvgVelocity;

            // Peak velocity scales the face velocity by face area over minimum free-flow area;
            // e.g. 1.0 m² face, 0.5 m² minimum and 2 m/s give 4 m/s.
            double Vmax = Afr * Vface / Amin;
            double Gcmax = rho * Vmax;
            // Peak mass flux times collar diameter, divided by viscosity.
            double Re = Gcmax* Dh/mu;

            // Slit aspect ratio; a slit height of zero makes it infinite.
            double alpha = Ls / Th;

            //Other Variables as calcualted by the original correlation
            double e = Math.Exp(-N_slits);
            double ln_pitch_Dh = Math.Log(pitch/Dh);

            //Pressure Drop Correlation
            double a = -.1401 + (0.2567 * ln_pitch_Dh) + 4.399 * e;
            double b = -0.383 + (0.7998 * ln_pitch_Dh) + 5.1772 / N_slits;
            double c = -1.7266 - 0.1102 * Math.Log(Re) - 1.4501 * (pitch / Dh);
            // Math.Log(alpha) sits in a denominator, so alpha must be positive and not 1; alpha =
            // 1 divides by zero.
            double d = 0.4034 - 0.199 * (alpha / Math.Log(alpha)) + 0.4208 * (Math.Log(alpha) / Math.Pow(alpha, 2));
            // The 1/log(N) term needs N ≠ 1, so a single column makes e2 infinite; N = 4 gives
            // -0.2881/1.386 ≈ -0.208 for that term.
            double e2 = -9.0566 + 0.6199 * Math.Log(Re) + 32.8057 / Math.Log(Re) - 0.2881 / Math.Log(N) + 0.9583 / Math.Pow(N, 1.5);
            double f = -1.4994 + 1.209 * (Ft / Fl) + 1.4601 / N_slits;

            double f_factor = 1.201 *
                (Math.Pow(Re, a) * Math.Pow((pitch / Dh), b) * Math.Pow((Ft / Fl), c)) *
                (Math.Pow(alpha, d) * Math.Pow(N, e2) * Math.Pow(N_slits, f));

            // The returned value uses only the supplied parameters. Each slot is the exponent on
            // its ratio, in the same order as GetCorrelationConstants returns them.
            f_factor = FitPars[0] * Math.Pow(Re, FitPars[1]) * Math.Pow(pitch / Dh, FitPars[2]) * 
                Math.Pow(Ft / Fl, FitPars[3])*Math.Pow(alpha, FitPars[4])*Math.Pow(N, FitPars[5])*Math.Pow(N_slits,FitPars[6]);

            return f_factor;
        }
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.f_factor; }
        }
        public string Description
        {
            get { return "Wang, Lee: Slit Fins"; }
        } 
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.Re_D_c_Core,
                    ResultsVariablesEnum.FinSpacing, 
                    ResultsVariablesEnum.HorizontalSpacing, 
                    ResultsVariablesEnum.VerticalSpacing
                };
            }
        }
        /// <summary>
        /// Uses the same fin-type check, geometry and Reynolds number as PredictedValue, but
        /// returns per-point exponents instead of a prediction.
        /// </summary>
        public static double[] GetCorrelationConstants(DRTResultsTubeFin data)
        {
            //Fin Geometry parameters
            AirHTCDPInputs airparams = data.CorrelationParameters;
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.SlitFin)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");
            double pitch = airparams.FinSpacing;
            double Do = airparams.TubeOD;
            double fthickness = airparams.FinThickness;
            double delta = 2 * fthickness;
            double Dh = Do + delta;
            double N_slits = airparams.SlitCount;
            double Ls = airparams.SlitWidth;
            double Th = airparams.SlitHeight;
            double Ft = airparams.TubeVerticalSpacing;
            double Fl = airparams.TubeHorizontalSpacing;
            double N = airparams.Columns;
            double Afr = airparams.FaceArea;
            double Amin = airparams.MinimumFreeFlowArea;
            double Atb = airparams.TubeArea;
            double Afin = airparams.FinArea;

            //Air side parameters
            double rho = airparams.AirDensity;
            double mu = airparams.AirViscosity;
            double Vface = airparams.AirAvgVelocity;
            double Vmax = Afr * Vface/ Amin;
            double Gcmax = rho * Vmax;
            double Re = Gcmax * Dh / mu;

            double alpha = Ls / Th;

            //Other Variables as calcualted by the original correlation
            double e = Math.Exp(-N_slits);
            double ln_pitch_Dh = Math.Log(pitch / Dh);

            //Pressure Drop Correlation
            double a = -.1401 + (0.2567 * ln_pitch_Dh) + 4.399 * e;
            double b = -0.383 + (0.7998 * ln_pitch_Dh) + 5.1772 / N_slits;
            double c = -1.7266 - 0.1102 * Math.Log(Re) - 1.4501 * (pitch / Dh);
            double d = 0.4034 - 0.199 * (alpha / Math.Log(alpha)) + 0.4208 * (Math.Log(alpha) / Math.Pow(alpha, 2));
            double e2 = -9.0566 + 0.6199 * Math.Log(Re) + 32.8057 / Math.Log(Re) - 0.2881 / Math.Log(N) + 0.9583 / Math.Pow(N, 1.5);
            double f = -1.4994 + 1.209 * (Ft / Fl) + 1.4601 / N_slits;

            // Slot 0 is the fixed coefficient 1.201, equal to the default guess. Slots 1 to 6 are
            // the geometry- and Re-dependent exponents for Re, pitch/Dh, Ft/Fl, alpha, N and slit
            // count.
            return new double[]
            {
                1.201,//c
                a, //Re constant
                b, //fin spacing constant
                c, //vert spacing constant
                d, //aspectratio
                e2, //N
                f //Nslits
            };
        }
    }
}
