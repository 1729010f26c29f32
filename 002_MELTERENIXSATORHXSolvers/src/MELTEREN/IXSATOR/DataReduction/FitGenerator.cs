/*
 * Defines the correlations that CurveFitter fits to reduced tube-fin data. PowerSeriesFit and
 * PowerLawFit are linear least-squares curves. Each supplies a basis-function delegate, a
 * log-transform flag and a predictor, and its f-factor and j-factor subclasses add the fitted
 * quantity, description and independent variable through ILSDataFit. KimYounWebbFit is a nonlinear
 * five-parameter j-factor correlation with a parameter collection and solver, and CurveFitter
 * sends it down the nonlinear path because it is not an ISLSCurve. In the linear classes, the
 * variable the predictor reads matches the first Variables entry that LLSSolve reads, so the fit
 * and its predictions use the same data field.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.DataReduction
{
    #region Power Series
    /// <summary>
    /// Polynomial in one variable, y = a0 + a1·x + …, with NTerms coefficients; the default of 2
    /// terms is a straight line.
    /// </summary>
    public class PowerSeriesFit : ISLSCurve, IDataFit
    {
            
        #region Public Parameter
        
        public LSFitBasisVariableEnum IndependentVariable
        {
            get { return mIndependentVariable; }
            set { mIndependentVariable = value; }
        }
        LSFitBasisVariableEnum mIndependentVariable = LSFitBasisVariableEnum.Re_HydraulicD_CoreVelocity;
        
        /// <summary>
        /// Number of basis terms, and so also the number of fit parameters.
        /// </summary>
        int mNumberOfTerms = 2;
        #endregion
        /// <summary>
        /// Default Constructor
        /// </summary>
        public PowerSeriesFit() { }
        /// <summary>
        /// Constructor with setting the number of terms
        /// </summary>
        /// <param name="nterms"></param>
        public PowerSeriesFit(int nterms)
        {
            // The count is not checked; a negative value makes BFTarget throw when it allocates
            // the basis.
            mNumberOfTerms = nterms;
        }
        /// <summary>
        /// Sets the number of terms
        /// </summary>
        public int NTerms
        {
            get
            {
                return mNumberOfTerms;
            }
            set
            {
                mNumberOfTerms = value;
            }
        }
        #region Fitting Functions

        static double PolynomialRegression(double[] coeffs, double x)
        {
            // Sums coeffs[i]·x^i; for example [1, 2] at x = 3 gives 7.
            double y = 0;
            for (int i = 0; i < coeffs.Length; i++)
                y += coeffs[i] * Math.Pow(x, i);
            return y;
        }
        static double PowerLaw(double c1, double c2, double x)
        {
            // c1·x^c2; for example 2·4^0.5 = 4.
            return c1 * Math.Pow(x, c2);
        }
        private double[] BFTarget(double x)
        {
            // Returns the powers x^0 through x^(NTerms−1), so NTerms = 3 and x = 2 give [1, 2, 4].
            // The loop index becomes the double exponent by way of its text form.
            double[] result = new double[NTerms];
            for (int i = 0; i < NTerms; i++)
                result[i] = Math.Pow(x, Double.Parse(i.ToString()));
            return result;
        }
        public BasisFunctions BFDelegate
        {
            get
            {
                // A new delegate bound to this instance is made on each read, so it follows later
                // NTerms changes.
                BasisFunctions result = new BasisFunctions(this.BFTarget);
                return result;
            }
        }
        public bool LogTransform
        {
            get
            {
                // Power series are fitted to the raw observations, so LLSSolve takes its
                // untransformed branch.
                return false;
            }
        }
        public double PredictedValue(DRTResultsTubeFin data, double[] FitPars)
        {
            // Reads the first Variables entry through ILSDataFit. The cast needs a subclass that
            // implements the interface, and an explicit implementation is used when one exists.
            // LLSSolve reads the same entry, so fit and prediction use one variable.
            double var = CurveFitter.GetVariableValue(((ILSDataFit)this).Variables[0], data);
            ISLSCurve mCorrelation = this as ISLSCurve;
            if (FitPars.Length != mCorrelation.NumberOfParameters)
                throw new Exception("Number of specified parameters differs from the number of parameters in the fit");
            
            BasisFunctions BF = mCorrelation.BFDelegate;
            double[] meq = BF(var);
            // The prediction is the basis row dotted with the coefficients: [0.5, 0.01] at x = 100
            // gives 0.5 + 1 = 1.5.
            return MELTEREN.FenreRix.BRITERIOMatrix.ProductDot(meq, FitPars);
        }

        #endregion
        #region ISLSCurve Interface
        #endregion

        #region IDataFit members

        public int NumberOfParameters { get { return NTerms; } }
        #endregion
    }

    #region f-factor
    /// <summary>
    /// Fits the f-factor with a power series in the tube-OD core-velocity Reynolds number.
    /// </summary>
    public class PowerSeries_fFactor : PowerSeriesFit, ILSDataFit
    {
        #region ILSDataFit members
        public DataFittingQuantityEnum FittedQuantity
        {
            get
            {
                return DataFittingQuantityEnum.f_factor;
            }
        }
        public string Description
        {
            get
            {
                return "Power Series";
            }

        }
        /// <summary>
        /// The solver reads Variables, so the fit always uses the tube OD, core-velocity Reynolds
        /// number, and PredictedValue evaluates the basis on the same variable.
        /// </summary>
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                List<ResultsVariablesEnum> vars = new List<ResultsVariablesEnum>();
                vars.Add(ResultsVariablesEnum.Re_OD_Core);
                return vars.ToArray();
            }
        }
        #endregion
        /// <summary>
        /// When the object is used through ILSDataFit, as CurveFitter does, these explicit members
        /// take precedence over the public ones. Through the interface the description reads "Power
        /// Series: f-Factor", while direct access gives "Power Series".
        /// </summary>
        DataFittingQuantityEnum ILSDataFit.FittedQuantity
        {
            get { return DataFittingQuantityEnum.f_factor; }
        }
        string ILSDataFit.Description
        {
            get { return "Power Series: f-Factor"; }
        }
        ResultsVariablesEnum[] ILSDataFit.Variables
        {
            get
            {
                ResultsVariablesEnum[] result = new ResultsVariablesEnum[1];
                result[0] = ResultsVariablesEnum.Re_OD_Core;
                return result;
            }
        }
    }
    #endregion
    #region j-factor
    /// <summary>
    /// j-factor counterpart of PowerSeries_fFactor, with the same variable and the same split
    /// between public and explicit members.
    /// </summary>
    public class PowerSeries_jFactor : PowerSeriesFit, ILSDataFit
    {
        #region ILSDataFit members
        public DataFittingQuantityEnum FittedQuantity
        {
            get
            {
                return DataFittingQuantityEnum.j_factor;
            }
        }
        public string Description
        {
            get
            {
                return "Power Series";
            }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                List<ResultsVariablesEnum> vars = new List<ResultsVariablesEnum>();
                vars.Add(ResultsVariablesEnum.Re_OD_Core);
                return vars.ToArray();
            }
        }
        #endregion		
        /// <summary>
        /// Used whenever CurveFitter reads the quantity through the interface, including
        /// GetObservedValue choosing j_factor.
        /// </summary>
        DataFittingQuantityEnum ILSDataFit.FittedQuantity
        {
            get { return DataFittingQuantityEnum.j_factor; }
        }
        string ILSDataFit.Description
        {
            get { return "Power Series: j-factor"; }
        }
        ResultsVariablesEnum[] ILSDataFit.Variables
        {
            get
            {
                ResultsVariablesEnum[] result = new ResultsVariablesEnum[1];
                result[0] = ResultsVariablesEnum.Re_OD_Core;
                return result;
            }
        }
    }
    #endregion
    #endregion
    #region PowerLaw
    /// <summary>
    /// Two-parameter law y = c0·x^c1, fitted linearly by taking logs of both sides.
    /// </summary>
    public class PowerLawFit : ISLSCurve, IDataFit
    {
        #region Properties
        /// <summary>
        /// Returns the variable name from the results structure that
        /// matches the variable name in the basis variable structure.
        /// </summary>
        public ResultsVariablesEnum IndependentVariable
        {
            get
            {
                return mIndependentVariable;
            }
        }
        /// <summary>
        /// mIndependentVariable is changed only by the BasisVariable setter, which maps the basis
        /// enum to its results-enum counterpart.
        /// </summary>
        private LSFitBasisVariableEnum mBasisVariable = LSFitBasisVariableEnum.Re_HydraulicD_FrontalVelocity;
        private ResultsVariablesEnum mIndependentVariable = ResultsVariablesEnum.Re_D_h_Core;
        /// <summary>
        /// Gets/Sets the basis variable and keeps the two variables in synch.
        /// </summary>
        public LSFitBasisVariableEnum BasisVariable
        {
            get
            {
                return mBasisVariable;
            }
            set
            {
                mBasisVariable = value;
                switch (mBasisVariable)
                {
                    case LSFitBasisVariableEnum.Re_HydraulicD_CoreVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_D_h_Core;
                        break;
                    case LSFitBasisVariableEnum.Re_HydraulicD_FrontalVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_D_h_Front;
                        break;
                    case LSFitBasisVariableEnum.Re_TubeCollarD_CoreVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_D_c_Core;
                        break;
                    case LSFitBasisVariableEnum.Re_TubeCollarD_FrontalVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_D_c_Front;
                        break;
                    case LSFitBasisVariableEnum.Re_TubeOD_CoreVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_OD_Core;
                        break;
                    case LSFitBasisVariableEnum.Re_TubeOD_FrontalVelocity:
                        mIndependentVariable = ResultsVariablesEnum.Re_OD_Front;
                        break;
                    case LSFitBasisVariableEnum.Re_Lp_Core:
                        mIndependentVariable = ResultsVariablesEnum.Re_Lp_Core;
                        break;
                    case LSFitBasisVariableEnum.Re_Lp_Frontal:
                        mIndependentVariable = ResultsVariablesEnum.Re_Lp_Front;
                        break;
                    // Any basis value without a case maps to the hydraulic-diameter frontal
                    // Reynolds number.
                    default:
                        mIndependentVariable = ResultsVariablesEnum.Re_D_h_Front;
                        break;
                }
            }
        }
        #endregion
        #region Interface Methods
        /// <summary>
        /// The basis [1, ln x] pairs with LogTransform = true, so regressing ln y on it yields ln
        /// c0 and c1. x must be positive: ln 0 is negative infinity and a negative x gives NaN.
        /// </summary>
        private double[] BFTarget(double x)
        {
            double[] basis = new double[2];
            basis[0] = 1;
            basis[1] = Math.Log(x);
            return basis;
        }
        /// <summary>
        /// Basis function for the regression of power series curves
        /// </summary>
        public BasisFunctions BFDelegate
        {
            get { return new BasisFunctions(this.BFTarget); }
        }
        /// <summary>
        /// X & Y data are both transformed for a power law fit
        /// </summary>
        public bool LogTransform
        {
            get { return true; }
        }
        public int NumberOfParameters
        {
            // Always two: the prefactor c0 and the exponent c1.
            get { return 2; }
        }
        /// <summary>
        /// Calculates the predicted output value for a specified input data set
        /// </summary>
        public double PredictedValue(DRTResultsTubeFin data, double[] FitPars)
        {
            
            // FitPars are expected in their final form, with c0 already exponentiated by LLSSolve.
            if (FitPars.Length != 2)
                throw new Exception("Number of fit parameters must be 2 for a power law fit");
            double input = CurveFitter.GetVariableValue(this.IndependentVariable, data);
            // Example: FitPars [0.2, −0.5] with input 400 give 0.2 · 0.05 = 0.01.
            return FitPars[0] * Math.Pow(input, FitPars[1]);
        }
        #endregion
    }
    #region f-Factor
    /// <summary>
    /// f-factor power law; its variable comes from BasisVariable.
    /// </summary>
    public class PowerLaw_fFactor : PowerLawFit, ILSDataFit
    {
        #region ILSDataFit members
        public DataFittingQuantityEnum FittedQuantity
        {
            get
            {
                return DataFittingQuantityEnum.f_factor;
            }
        }
        public string Description
        {
            get
            {
                return "Power Law";
            }
        }
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                ResultsVariablesEnum[] result = new ResultsVariablesEnum[1];
                // Returns the variable chosen by BasisVariable, so LLSSolve and PredictedValue
                // read the same data field.
                result[0] = this.IndependentVariable;
                return result;
            }
        }
        #endregion
    }
    #endregion
    #region j-Factor
    /// <summary>
    /// j-factor power law, otherwise the same as PowerLaw_fFactor.
    /// </summary>
    public class PowerLaw_jFactor : PowerLawFit, ILSDataFit
    {
        #region ILSDataFit members
        public DataFittingQuantityEnum FittedQuantity
        {
            get
            {
                return DataFittingQuantityEnum.j_factor;
            }
        }
        public string Description
        {
            get
            {
                return "Power Law";
            }
        }
        /// <summary>
        /// Returns the array of independent variable used in the correlation
        /// </summary>
        public ResultsVariablesEnum[] Variables
        {
            get
            {
                ResultsVariablesEnum[] result = new ResultsVariablesEnum[1];
                result[0] = this.IndependentVariable;
                return result;
            }
        }
        #endregion
    }
    #endregion
    #endregion
    #region KimYounWebb
    /// <summary>
    /// Nonlinear five-parameter correlation for flat plate fins: j = c0 Re^c1 (Pt/Pl)^c2 (Fs/Do)^c3
    /// (Pt/Do)^c4. Individual parameters can be held at their guesses.
    /// </summary>
    public class KimYounWebbFit : INLLSDataFit, IDataFit, ILSDataFit
    {
        #region ILSDataFit members
        public DataFittingQuantityEnum FittedQuantity
        {
            get { return DataFittingQuantityEnum.j_factor; }
        }
        public string Description
        {
            get { return "Kim, Youn, Webb: Plain Fins"; }
        }
        public ResultsVariablesEnum[] Variables
        {
            // Five entries. PredictedValue below builds its inputs from CorrelationParameters and
            // does not read this list.
            get
            {
                return new ResultsVariablesEnum[]
                {
                    ResultsVariablesEnum.Re_OD_Core,
                    ResultsVariablesEnum.VerticalSpacing,
                    ResultsVariablesEnum.HorizontalSpacing,
                    ResultsVariablesEnum.FinSpacing,
                    ResultsVariablesEnum.TubeDiameter
                };
            }
        }
        #endregion
        /// <summary>
        /// Constructor: Initialize class members
        /// </summary>
        public KimYounWebbFit()
        {
            // DefaultGuessValues is virtual, so an override in a derived class supplies the
            // initial guesses even when called from this constructor.
            mParameters = new NLParameterCollection(this.DefaultGuessValues);            
        }

        #region Fit Parameters
        NLParameterCollection mParameters;
        /// <summary>
        /// Correlation parameters
        /// </summary>
        public NLParameterCollection Parameters
        {
            get { return mParameters; }
        }
        /// <summary>
        /// Default guess values for fit parameters.
        /// </summary>
        public virtual double[] DefaultGuessValues
        {
            get
            {
                // Order: prefactor c0, then the exponents for Re, Pt/Pl, Fs/Do and Pt/Do, as
                // PredictedValue uses them.
                return new double[] { 0.163, -0.369, 0.106, 0.0138, 0.13};
            }
        }
        /// <summary>
        /// Default value to replace inactive parameters with.
        /// </summary>
        public double[] InactiveValues
        {
            get
            {
                // Prefactor 1 and all exponents 0; with these values every power factor equals 1.
                double[] mValues = new double[5];
                mValues[0] = 1.0;
                return mValues;
            }
        }
        #endregion
        #region 
        /// <summary>
        /// LSQSolver returns only this NLLSQMKLTR instance, so CurveFitter.NLLSSolve takes its
        /// first branch for this class.
        /// </summary>
        MELTEREN.FenreRix.NLSolvers.NLLSQMKLTR mSolverMKLTR = new MELTEREN.FenreRix.NLSolvers.NLLSQMKLTR();
        MELTEREN.FenreRix.NLSolvers.NLLSQLM mSolverLM = new MELTEREN.FenreRix.NLSolvers.NLLSQLM();
        MELTEREN.FenreRix.NLSolvers.NLLSQDogleg mSolverDogleg = new MELTEREN.FenreRix.NLSolvers.NLLSQDogleg();
        MELTEREN.FenreRix.NLSolvers.NLLSQ mSolverBasic = new MELTEREN.FenreRix.NLSolvers.NLLSQ();
        public NLLSQ LSQSolver
        {
            get
            {
                return mSolverMKLTR;
            }
        }

        public int NumberOfParameters
        {
            // Follows the length of the guesses, 5 here; a new array is built on each read.
            get { return this.DefaultGuessValues.Length; }
        }
        #endregion
        #region ICorrelation members
        /// <summary>
        /// Calculates the predicted output of the correlation
        /// </summary>
        public virtual double PredictedValue(DRTResultsTubeFin data, double[] FitPars)
        {
            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs airHTCSet;
            airHTCSet = data.CorrelationParameters;

            // FinType 0 is the only accepted value; any other throws before anything is computed.
            if (airHTCSet.FinType != 0) //Only valid for flat plate fins
                throw new ArgumentException("Correlation only valid for flat plate fins");
            double Tube_OD, Fin_Thickness, Tube_PitchNormal, Tube_PitchParallel;
            int Tubes_Per_Row;
            double Tube_Length;
            int Rows, Columns;
            int j_config, fintype, segments;
            double Fin_Spacing;
            double Fin_Height, Fin_Area, Fin_Pattern_Depth, Fin_Projected_Area_Proxy;
            int total_tubes_in_sample;


            Tube_Length = airHTCSet.TubeLength;
            Tube_OD = airHTCSet.TubeOD;
            Rows = airHTCSet.Rows;
            Columns = airHTCSet.Columns;
            Tube_PitchNormal = airHTCSet.TubeVerticalSpacing;
            Tube_PitchParallel = airHTCSet.TubeHorizontalSpacing;
            j_config = airHTCSet.TubeConfiguration;
            fintype = airHTCSet.FinType;
            segments = airHTCSet.Segments;
            total_tubes_in_sample = airHTCSet.TotalTubes;
            Fin_Spacing = airHTCSet.FinSpacing;
            Fin_Thickness = airHTCSet.FinThickness;
            Fin_Height = airHTCSet.FinHeight;
            Fin_Area = airHTCSet.FinArea;
            Fin_Pattern_Depth = airHTCSet.FinPatternDepth;
            Fin_Projected_Area_Proxy = airHTCSet.FinProjectedLength;

            //  Calculate Fins per unit height - FPUH
            int FPUH = (int)(Tube_Length / (Fin_Spacing + Fin_Thickness));

            //  Calculate useful area of tube
            double Ap = Math.PI * Tube_OD * Tube_Length;

            //  Calculate useful area of a single fin
            // assume the fin surface area * fins_per_height = effective surface area
            double FinSurfaceEffectiveArea = Fin_Height * Tube_Length;

            //  Calculate total fin surface area
            double total_fin_surface = Fin_Area;

            //  Calculate minimum free flow air area at maximum section normal to air flowing 
            // through the sample, in square meters
            double Amin, A1, A2;
            // For j_config 0 the free area is the gap across the flow, Rows·L·(Pt − Do), less fin
            // blockage Rows·FPUH·t·(Pt − Do). FPUH is L / (Fs + t) truncated to an integer: 0.5 /
            // 0.0021 gives 238.
            if (j_config == 0)
            {
                A1 = Rows * Tube_Length * (Tube_PitchNormal - Tube_OD);
                Amin = A1 - Rows * FPUH * Fin_Thickness * (Tube_PitchNormal - Tube_OD);
            }
            else
            {
                // Other configurations also weigh the gap along the diagonal pitch √(Pt²/4 + Pl²),
                // counted twice, and Amin takes the smaller of the blocked areas. With Pt = 0.025,
                // Pl = 0.02165 and Do = 0.0095 the diagonal pitch is 0.025, so each gap is 0.0155
                // and the frontal area is the minimum.
                A1 = Rows * Tube_Length * (Tube_PitchNormal - Tube_OD);
                double A1i = A1 - Rows * FPUH * Fin_Thickness * (Tube_PitchNormal - Tube_OD);
                double A2i = 2 * Rows * Tube_Length * (Math.Sqrt(Tube_PitchNormal * Tube_PitchNormal / 4.0 + Tube_PitchParallel * Tube_PitchParallel) - Tube_OD);
                A2 = A2i - 2 * Rows * FPUH * Fin_Thickness * (Math.Sqrt(Tube_PitchNormal * Tube_PitchNormal / 4.0 + Tube_PitchParallel * Tube_PitchParallel) - Tube_OD);
                Amin = Math.Min(A1i, A2);
                A1 = Math.Min(A1, A2i);
            }

            //  Calculate air properties and Reynolds number
            double Re_D, a, k, mu, rho, Cp, L;
            k = airHTCSet.AirConductivity;
            rho = airHTCSet.AirDensity;
            Cp = airHTCSet.AirSpecificHeat;
            mu = airHTCSet.AirViscosity;

            double Fin_Length_parallel_air = Fin_Height;
            double Aff_normal_area = Fin_Length_parallel_air * Tube_Length;
            double frontal_velocity = data.FrontalVelocity;
            // Frontal velocity is scaled by Fin_Height·L over Amin, and Re_D is based on the tube
            // OD: ρ = 1.2, Vc = 3, Do = 0.0095 and μ = 1.8e-5 give Re ≈ 1900. Re is computed here
            // from geometry and air properties, not read from the data's Reynolds fields.
            double core_velocity = Aff_normal_area * frontal_velocity / Amin;
            Re_D = rho * core_velocity * Tube_OD / mu;

            double h, j;
            double result = 1.0;

            // All five FitPars are needed in order; CurveFitter fills held parameters from their
            // guesses before calling. With the default guesses, Re 1900, Pt/Pl 1.155, Fs/Do 0.189
            // and Pt/Do 2.63, the result is about 0.0113.
            result = FitPars[0] * Math.Pow(Re_D, FitPars[1]) * Math.Pow(Tube_PitchNormal / Tube_PitchParallel, FitPars[2]) * Math.Pow(Fin_Spacing / Tube_OD, FitPars[3]) * Math.Pow(Tube_PitchNormal / Tube_OD, FitPars[4]);

            return result;
        }
        #endregion
    }
    #endregion
}
