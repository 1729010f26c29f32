/*
 * Predicts the air-side j-factor of a slit-fin tube bank as a five-slot power-law product: a
 * coefficient times Re, pitch/Dh, slit aspect ratio and column count, each raised to a fitted
 * exponent. PredictedValue checks the fin type, forms a Reynolds number from peak mass flux
 * through the minimum free-flow area and the collar diameter, and evaluates the product with the
 * supplied parameters. GetDefaultValues computes a per-point parameter array in the same slot
 * order from geometry and Reynolds number.
 */
using System;
using BRITERIO = MELTEREN.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    /// <summary>
    /// Uses  correlation that is fit to data
    /// correlation from PatH by Wang, Lee
    /// </summary>
    public class WangLeeSlitFin_jFactor : INLLSDataFit, ILSDataFit
    {
        /// <summary>
        /// Built once from the default guesses; Parameters exposes this same instance.
        /// </summary>
        private NLParameterCollection mParameters;
        public WangLeeSlitFin_jFactor()
        {
            mParameters = new NLParameterCollection(this.DefaultGuessValues);
        }
        public NLParameterCollection Parameters { get { return mParameters; } }
        /// <summary>
        /// All five default guesses are 1, so the starting prediction is Re·(pitch/Dh)·(Ls/Th)·N.
        /// </summary>
        public double[] DefaultGuessValues
        {
            get
            {
                return new double[]
                {
                    1,
                    1,
                    1,
                    1,
                    1
                };
            }
        }
        /// <summary>
        /// Coefficient 1 and exponents 0, so each inactive slot contributes a factor of 1.
        /// </summary>
        public double[] InactiveValues
        {
            get
            {
                return new double[]
                {
                    1, //const: c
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

            //Fin Geometry parameters
            AirHTCDPInputs airparams = data.CorrelationParameters;
            // Only slit-fin inputs are accepted; any other fin type throws ArgumentException.
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.SlitFin)
                throw new ArgumentException("Invalid inputs for Air HTC correlation.");
            double pitch = airparams.FinSpacing;
            double Do = airparams.TubeOD;
            double fthickness = airparams.FinThickness;
            double delta = 2 * fthickness;
            double Dh = Do + delta;
            double Ls = airparams.SlitWidth;
            double Th = airparams.SlitHeight;
            double Ft = airparams.TubeVerticalSpacing;
            double Fl = airparams.TubeHorizontalSpacing;
            double N = airparams.Columns;
            int T = airparams.TotalTubes;
            int S = airparams.Segments;
            double Afr = airparams.FaceArea;
            double Amin = airparams.MinimumFreeFlowArea;

            //Air side parameters
            double rho = airparams.AirDensity;
            double cp = airparams.AirSpecificHeat;
            double mu = airparams.AirViscosity;
            double k = airparams.AirConductivity;
            double Pr = cp * mu / k;
            // Slit width over slit height; the product raises it to slot 3.
            double Aspect_fin = Ls / Th;

            //Other Variables as calcualted by the original correlation
            double b = 0.0312 / (pitch / Dh);
            double n1 = Ft / Fl;
            double n2 = System.Math.Log(Aspect_fin);
            double n3 = System.Math.Pow(Aspect_fin, 3);

            //air velocities
            double Vface = data.FrontalVelocity;
            // Face velocity scaled by face area over minimum free-flow area; e.g. Afr 0.3, Amin
            // 0.15 and Vface 1.5 give Vmax 3.0.
            double Vmax = Afr * Vface / Amin;
            double Gcmax = rho * Vmax;
            // Reynolds number on the collar diameter, from peak mass flux.
            double Re = Gcmax * Dh / mu;
            double n4 = Math.Sqrt(N / Re);
            double n5 = Math.Log(N / Re);
            double nu = Math.Sqrt(N / Re);
            double Nu = Math.Sqrt(Re);
            double n6 = Math.Log(Re);
            double n7 = Math.Sqrt(Re);
            //j = 1.069 Re^-0.535 (pitch/Dh)^(0.017 Ft/Fl - 0.010N)(Ls/Th + .2646 ln(Ls/Th)
            //+1.0491 (Ls/Th)^3)(0.4115 + 5.576N^0.5 ln(N^0.5)+24.2Nh^0.5(Re^0.5 + N^0.5))(0.3749 + 0.046 Re^0.5 ln Re - 0.0433 Re^0.5)
            double j_factor = FitPars[0] * Math.Pow(Re, FitPars[1]) * Math.Pow((pitch / Dh), FitPars[2]) *
                Math.Pow(Aspect_fin, FitPars[3]) * Math.Pow(N, FitPars[4]);
                        
            // The product in slot order: the coefficient, then the exponents on Re, pitch/Dh,
            // Aspect_fin and N.
            return j_factor;
        }
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.j_factor; }
        }
        public string Description
        {
            get { return "Wang-Lee Slit Fins: j-Factor"; }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.FinSpacing
                };
            }
        }
        /// <summary>
        /// Builds one data point's parameter set from the same geometry and Reynolds number as
        /// PredictedValue, reading slit dimensions without the fin-type check.
        /// </summary>
        public static double[] GetDefaultValues(DRTResultsTubeFin data)
        {
            //Fin Geometry parameters
            AirHTCDPInputs airparams = data.CorrelationParameters;
            double pitch = airparams.FinSpacing;
            double Do = airparams.TubeOD;
            double fthickness = airparams.FinThickness;
            double delta = 2 * fthickness;
            double Dh = Do + delta;
            double Ls = airparams.SlitWidth;
            double Th = airparams.SlitHeight;
            double Ft = airparams.TubeVerticalSpacing;
            double Fl = airparams.TubeHorizontalSpacing;
            double N = airparams.Columns;
            int T = airparams.TotalTubes;
            int S = airparams.Segments;
            double Afr = airparams.FaceArea;
            double Amin = airparams.MinimumFreeFlowArea;

            //Air side parameters
            double rho = airparams.AirDensity;
            double cp = airparams.AirSpecificHeat;
            double mu = airparams.AirViscosity;
            double k = airparams.AirConductivity;
            double Pr = cp * mu / k;
            double Aspect_fin = Ls / Th;

            //Other Variables as calcualted by the original correlation
            double b = 0.0312 / (pitch / Dh);

            //air velocities
            double Vface = data.FrontalVelocity;
            double Vmax = Afr * Vface / Amin;
            double Gcmax = rho * Vmax;
            double Re = Gcmax * Dh / mu;
            // The Re exponent (slot 1); e.g. Ft/Fl 1.2 and N 2 give -0.535 + 0.0204 - 0.0214 =
            // -0.536.
            double e = -0.535 + 0.017 * (Ft / Fl) - 0.0107 * N;
            // The aspect-ratio exponent (slot 3); Math.Log needs Aspect_fin > 0.
            double h = (0.2646 + 1.0491 * Aspect_fin * Math.Log(Aspect_fin)) - 0.216 * Math.Pow(Aspect_fin, 3);
            // The pitch/Dh exponent (slot 2). It takes the square root and logarithm of N/Re, so
            // both N and Re must be positive.
            double i = 0.4115 + 5.5756 * Math.Sqrt(N / Re) * Math.Log(N / Re) + 24.2028 * Math.Sqrt(N / Re);
            // The N exponent (slot 4), built from sqrt(Re) and ln(Re).
            double j = 0.3749 + 0.0046 * Math.Sqrt(Re) * Math.Log(Re) - 0.0433 * Math.Sqrt(Re);
            
            double d = Math.Pow(Re, e);
            double d2 = Math.Pow((pitch / Dh), i);
            double g = Math.Pow(N, j);
            double IlogI = Math.Pow(Ls / Th, h);

            // Slots follow PredictedValue: 1.0691 as the coefficient, then e for Re, i for
            // pitch/Dh, h for Aspect_fin and j for N.
            return new double[]//Slit outside: j 
            {
            1.0691,
            e,
            i,
            h,
            j
            };
        }
    }
}
