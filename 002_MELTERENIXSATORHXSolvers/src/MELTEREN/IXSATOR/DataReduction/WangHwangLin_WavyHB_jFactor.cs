/*
 * Predicts the air-side j-factor of a wavy-herringbone fin tube bank as a seven-slot power-law
 * product with a fitted coefficient and exponents. PredictedValue derives the frontal and minimum
 * free-flow areas for inline or staggered tubes and the peak velocity through the narrowest
 * passage. From these it forms a collar-diameter Reynolds number and an area-based length Ao5,
 * then raises each ratio to its supplied parameter. GetDefaultConstants repeats those steps for
 * one data point and returns a parameter array in the same slot order. In that array the Reynolds
 * and Dh/Ao5 exponents are evaluated from geometry, and the rest stay at fixed values.
 */
using System;
using BRITERIO = MELTEREN.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    /// <summary>
    /// Uses a parameterized correlation that is fit from data
    /// correlation from PatH by Wang, Hwang, Lin
    /// </summary>
    public class WangHwangLin_WavyHB_jFactor : INLLSDataFit, ILSDataFit
    {
        /// <summary>
        /// Created in the constructor from the default guesses; Parameters exposes this one
        /// instance.
        /// </summary>
        private NLParameterCollection mParameters;
        public WangHwangLin_WavyHB_jFactor()
        {
            mParameters = new NLParameterCollection(this.DefaultGuessValues);
        }
        public NLParameterCollection Parameters { get { return mParameters; } }
        /// <summary>
        /// Slots: the coefficient, then the exponents on Rec, Dh/Ao5, pitch/St, Sl/Dh, beta and N.
        /// The last four equal the fixed values returned by GetDefaultConstants.
        /// </summary>
        public double[] DefaultGuessValues
        {
            get
            {
                return new double[]
                {
                    0.0646,
                    1,
                    1,
                    -1.03,
                    0.432,
                    -0.692,
                    -0.737
                };
            }
        }
        /// <summary>
        /// Neutral values: coefficient 1 and exponents 0, so each inactive slot contributes a
        /// factor of 1.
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

            //Fin Geometry parameters
            AirHTCDPInputs airparams = data.CorrelationParameters;
            // Rejects any fin type other than wavy herringbone with ArgumentException.
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.WavyHB)
                throw new ArgumentException("Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");
            double Do = airparams.TubeOD;
            double H = airparams.TubeLength;
            int D = airparams.Rows;
            int N = airparams.Columns;
            double St = airparams.TubeVerticalSpacing;
            double Sl = airparams.TubeHorizontalSpacing;
            int T = airparams.TubeConfiguration; //0==inline,1==staggered
            var fin_type = airparams.FinType;
            int S = airparams.Segments;
            int NT = airparams.TotalTubes;
            double pitch = airparams.FinSpacing;
            double fthickness = airparams.FinThickness;
            double hf = airparams.FinHeight;
            double Afin = airparams.FinArea;
            double lsh = airparams.FinPatternDepth;
            double ll = airparams.FinProjectedLength;
            // Ratio of fin pattern depth to projected length. It appears both as a base and inside
            // exponent expressions, so ll must be non-zero.
            double beta = lsh / ll;
            double delta = 2 * fthickness;
            double Dh = Do + delta;
            
            //Other constants
            double Fpi = pitch + fthickness;
            // Number of fins along the tube, truncated; e.g. H 0.5 and Fpi 0.0021 give 238.1, so
            // 238.
            int G = (int)(H / Fpi);
            double Ao = Math.PI * Do * H;
            // Frontal area is fin height times tube length, not rows times St as in the
            // friction-factor class.
            double A2 = hf * H;
            double A3;
            double Ao1;
            // Configuration 0 is inline; any other value is handled as staggered.
            if (T == 0)
            {
                Ao1 = D * H * (St - Do);
                A3 = Ao1 - D * G * fthickness * (St - Do);
            }
            else
            {
                double Ao2 = D * H * (St - Do);
                double Ao3 = 2 * D * H * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                Ao1 = Ao2 - D * G * fthickness * (St - Do);
                double Ao4 = Ao3 - 2 * D * G * fthickness * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                // At this point Ao1 still holds the transverse passage minus fin edges, so A3
                // takes the smaller of that and its diagonal counterpart. Ao1 is then reassigned
                // to the smaller gross passage, so these two lines must stay in this order.
                A3 = Math.Min(Ao1, Ao4);//Minimum
                Ao1 = Math.Min(Ao2, Ao3); //Minimum
            }

            //air side parameters
            double K = airparams.AirConductivity;
            double rho = airparams.AirDensity;
            double cp = airparams.AirSpecificHeat;
            double mu = airparams.AirViscosity;
            double V = data.FrontalVelocity;
            double Pr = cp * mu / K;
            double Vel = V;
            // Peak velocity through the narrowest passage; e.g. A2 0.2 m², V 2 m/s and A3 0.1 m²
            // give 4 m/s.
            double Vmax = A2 * Vel / A3;
            // This Reynolds number uses Vmax derived from the data point's frontal velocity, not
            // the average air velocity in the inputs.
            double Rec = rho * Vmax * Dh / mu;

            //other correlation parameters
            double Ao5 = 4 * A3 * N * Sl / (airparams.TubeArea + Afin);

            double a = -0.0545 - 0.0538 * beta - 0.302 * Math.Pow(N, -0.24) * Math.Pow((pitch / Sl), -1.3) * Math.Pow((Sl / St), 0.379) * Math.Pow((Sl / Ao5), -1.35) * Math.Pow(beta, -0.256);
            double b = -1.29 * Math.Pow((Sl / St), (1.77 - 9.43 * beta)) * Math.Pow((Dh / Ao5), (0.229 - 1.43 * beta)) * Math.Pow(N, (-0.166 - 1.08 * beta * Math.Pow((pitch / St), (-0.174 * Math.Log(0.5 * N)))));

            double j = 0.0646 * Math.Pow(Rec, a) * Math.Pow(Dh / Ao5, b) * Math.Pow(pitch / St, -1.03) *
                Math.Pow(Sl / Dh, 0.432) * Math.Pow(beta, -0.692) * Math.Pow(N, -0.737);
            // Parameters are applied in slot order: the exponent on Rec is slot 1, on Dh/Ao5 slot
            // 2, and so on through slot 6 on N.
            j = FitPars[0] * Math.Pow(Rec, FitPars[1]) * Math.Pow(Dh / Ao5, FitPars[2]) *
                Math.Pow(pitch / St, FitPars[3]) * Math.Pow(Sl / Dh, FitPars[4]) * Math.Pow(beta, FitPars[5]) * Math.Pow(N, FitPars[6]);

            return j;
        }
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.j_factor; }
        }
        public string Description
        {
            get { return "Wang, Hwang, Lin. Wavy-Herringbone: j-Factor"; }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.Re_OD_Core
                };
            }
        }
        /// <summary>
        /// Returns a parameter set for one data point in PredictedValue's slot order. It recomputes
        /// the same geometry, velocity and Reynolds number and applies the same fin-type check.
        /// </summary>
        public static double[] GetDefaultConstants(DRTResultsTubeFin data)
        {
            //Fin Geometry parameters
            AirHTCDPInputs airparams = data.CorrelationParameters;
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.WavyHB)
                throw new ArgumentException("Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");
            double Do = airparams.TubeOD;
            double H = airparams.TubeLength;
            int D = airparams.Rows;
            int N = airparams.Columns;
            double St = airparams.TubeVerticalSpacing;
            double Sl = airparams.TubeHorizontalSpacing;
            int T = airparams.TubeConfiguration; //0==inline,1==staggered
            var fin_type = airparams.FinType;
            int S = airparams.Segments;
            int NT = airparams.TotalTubes;
            double pitch = airparams.FinSpacing;
            double fthickness = airparams.FinThickness;
            double hf = airparams.FinHeight;
            double Afin = airparams.FinArea;
            double lsh = airparams.FinPatternDepth;
            double ll = airparams.FinProjectedLength;
            double beta = lsh / ll;
            double delta = 2 * fthickness;
            double Dh = Do + delta;

            //Other constants
            double Fpi = pitch + fthickness;
            int G = (int)(H / Fpi);
            double Ao = Math.PI * Do * H;
            double A2 = hf * H;
            double A3;
            double Ao1;
            if (T == 0)
            {
                Ao1 = D * H * (St - Do);
                A3 = Ao1 - D * G * fthickness * (St - Do);
            }
            else
            {
                double Ao2 = D * H * (St - Do);
                double Ao3 = 2 * D * H * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                Ao1 = Ao2 - D * G * fthickness * (St - Do);
                double Ao4 = Ao3 - 2 * D * G * fthickness * (Math.Sqrt(St * St / 4 + Sl * Sl) - Do);
                A3 = Math.Min(Ao1, Ao4);//Minimum
                Ao1 = Math.Min(Ao2, Ao3); //Minimum
            }

            //air side parameters
            double K = airparams.AirConductivity;
            double rho = airparams.AirDensity;
            double cp = airparams.AirSpecificHeat;
            double mu = airparams.AirViscosity;
            double V = data.FrontalVelocity;
            double Pr = cp * mu / K;
            double Vel = V;
            double Vmax = A2 * Vel / A3;
            double Rec = rho * Vmax * Dh / mu;

            //other correlation parameters
            double Ao5 = 4 * A3 * N * Sl / (airparams.TubeArea + Afin);

            //new params:
            double a = -0.0545 - 0.0538 * beta - 0.302 * Math.Pow(N, -0.24) * Math.Pow((pitch / Sl), -1.3) * Math.Pow((Sl / St), 0.379) * Math.Pow((Sl / Ao5), -1.35) * Math.Pow(beta, -0.256);
            // This is the slot 2 exponent. Its factors on Sl/St, Dh/Ao5 and N carry exponents that
            // vary with beta. Math.Log(0.5 * N) is 0 for N = 2, which turns the pitch/St factor
            // into 1.
            double b = -1.29 * Math.Pow((Sl / St), (1.77 - 9.43 * beta)) * Math.Pow((Dh / Ao5), (0.229 - 1.43 * beta)) * Math.Pow(N, (-0.166 - 1.08 * beta)) * Math.Pow((pitch / St), (-0.174 * Math.Log(0.5 * N)));
            double a2 = Math.Pow(Rec, a);
            double b2 = Math.Pow(Dh / Ao5, b);
            double c = Math.Pow(pitch / St, -1.03);//fixed
            double d = Math.Pow(Sl / Dh, 0.432);//fixed
            double e = Math.Pow(beta, -0.692);//fixed
            double f = Math.Pow(N, -0.737);//fixed
            // Slots 1 and 2 carry the computed a and b; the coefficient and slots 3 to 6 repeat
            // the DefaultGuessValues constants.
            return new double[]
            {
                0.0646, //constant c
                a, //rec ampl
                b, //hydraulic diameter ampl
                -1.03, //pitch spacing ampl
                0.432,//Sl/Dh
                -0.692,//beta
                -0.737//N
            };
        }
    }
}
