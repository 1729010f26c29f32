/*
 * Predicts the air-side j-factor of a flat-plate-fin tube bank as a power-law product, so that a
 * nonlinear least-squares fit can tune the coefficient and exponents against measured data. The
 * constructor seeds the parameter collection from DefaultGuessValues. InactiveValues gives the
 * neutral value for each slot, and LSQSolver supplies the solver. PredictedValue reads geometry
 * and air properties from the data point's correlation inputs and forms a Reynolds number on the
 * collar diameter. It then returns the product for whichever parameter values are passed in.
 */
using System;
using BRITERIO = MELTEREN.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    /// <summary>
    /// Uses a parameterized correlation that is fit to data
    /// corlation from PatH by Wang, Chi, Chang
    /// </summary>
    public class WangChiChang_PlainFins_jFactor : INLLSDataFit, ILSDataFit
    {
        /// <summary>
        /// Built once in the constructor from the default guesses; Parameters returns this same
        /// instance, so edits made through it persist on this object.
        /// </summary>
        private NLParameterCollection mParameters;
        public WangChiChang_PlainFins_jFactor()
        {
            mParameters = new NLParameterCollection(this.DefaultGuessValues);
        }
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.j_factor; }
        }
        public string Description
        {
            get { return "Wang, Chi, Chang: Plain Fins"; }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.HorizontalSpacing,
                    ResultsVariablesEnum.VerticalSpacing,
                    ResultsVariablesEnum.Fin_Pitch,
                    ResultsVariablesEnum.Re_D_c_Core,
                    ResultsVariablesEnum.D_h
                };
            }
        }
        public NLParameterCollection Parameters { get { return mParameters; } }
        /// <summary>
        /// Six slots in the order PredictedValue uses them: the leading coefficient, then the
        /// exponents on Reynolds number, column count, pitch/Fp, pitch/dh and pitch/St. A new array
        /// is built on each get.
        /// </summary>
        public double[] DefaultGuessValues
        {
            get
            {
                return new double[]
                {
                    0.086,
                    1,
                    1,
                    1,
                    1,
                    -0.93
                };
            }
        }
        /// <summary>
        /// Neutral values per slot: a coefficient of 1 and exponents of 0 turn each matching factor
        /// into 1, so a slot held at its inactive value drops out of the product.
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
                0 
                };
            }
        }
        /// <summary>
        /// Returns a new solver instance on every get.
        /// </summary>
        public NLLSQ LSQSolver
        {
            get { return new NLLSQMKLTR(); }
        }
        /// <summary>
        /// The count follows the length of DefaultGuessValues (six here), so adding a slot there
        /// changes it.
        /// </summary>
        public int NumberOfParameters
        {
            get { return DefaultGuessValues.Length; }
        }
        public double PredictedValue(DRTResultsTubeFin data, double[] FitPars)
        {
           
            double j_factor, reynolds_h, pitch, N, Fp, Do;
            double FinArea, dh, Row_depth, Amin;

            AirHTCDPInputs airparams = data.CorrelationParameters;
            // Any fin type other than flat plate is rejected with ArgumentException before any
            // arithmetic is done.
            if (airparams.FinType != AirHTCDPInputs.FinTypeEnum.FlatPlate)
                throw new ArgumentException("Correlation supports only flat plate fins");
            //Air-side geometric variables
            N = (double)airparams.Columns;
            int D = airparams.Rows;
            int T = airparams.TotalTubes;
            int S = airparams.Segments;
            double Sl = airparams.TubeHorizontalSpacing;
            double St = airparams.TubeVerticalSpacing;
            // Pitch is fin spacing plus fin thickness, e.g. 1.6 mm + 0.1 mm = 1.7 mm.
            pitch = airparams.FinSpacing + airparams.FinThickness;
            Do = airparams.TubeOD;
            double t = airparams.FinThickness;
            // Collar diameter is the tube OD plus two fin thicknesses, e.g. 9.5 + 2×0.1 = 9.7 mm.
            // It is used as Fp in both the Reynolds number and the pitch/Fp ratio.
            Fp = Do + 2 * t;
            Row_depth = Sl * N;
            Amin = airparams.MinimumFreeFlowArea;
            double Atb = airparams.TubeArea;
            double Afin = airparams.FinArea;
            double Ao1 = Atb + Afin; //total area
            // Hydraulic diameter from the minimum free-flow area, the flow depth (horizontal
            // spacing times columns) and the total tube plus fin area. For example, Amin 0.5,
            // depth 0.05 and area 10 give 4×0.5×0.05/10 = 0.01.
            dh = 4 * Amin * Row_depth / Ao1;
            double rho = airparams.AirDensity;
            double mu = airparams.AirViscosity;
            double cp = airparams.AirSpecificHeat;
            double k = airparams.AirConductivity;
            double V = airparams.AirAvgVelocity;
            FinArea = airparams.FinHeight * airparams.TubeLength;
            double Vmin = FinArea * V / Amin;

            double Vface = data.FrontalVelocity;
            // The Reynolds number uses the data point's frontal velocity rather than the average
            // air velocity read above.
            reynolds_h = rho * Vface * Fp / mu;
            double n1 = 0.042 * N / Math.Log(reynolds_h);
            double n2 = Math.Log(N * Math.Pow((pitch / Fp), 0.41));
            double n3 = 0.076 * Math.Pow((St / dh), 1.42) / Math.Log(reynolds_h);
            double n4 = 0.058 * N / Math.Log(reynolds_h);
            double n5 = Math.Log(reynolds_h / N);
            //this is the general correlation from [3]
            // this corelation is for seven rows of plate fins only; 
            // here I try to generiaze it for any number of rows
            // Plain Fin correlation:
            j_factor = FitPars[0] * Math.Pow(reynolds_h, FitPars[1]) * Math.Pow(N,FitPars[2]) * Math.Pow((pitch / Fp), FitPars[3]) * Math.Pow((pitch / dh), FitPars[4]) * Math.Pow((pitch / St), FitPars[5]);

            // With the default guesses the result is
            // 0.086·Re·N·(pitch/Fp)·(pitch/dh)·(pitch/St)^-0.93. A negative ratio under a
            // non-integer exponent makes Math.Pow return NaN.
            return j_factor;
        }
    }
}
