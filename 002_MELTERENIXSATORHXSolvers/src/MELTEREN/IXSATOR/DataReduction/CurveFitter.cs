/*
 * Fits a correlation to an array of reduced tube-fin test points and reports how well it matches.
 * The constructor stores the fit and the data through SetupSolver. FitData checks that there are
 * enough points, then sends ISLSCurve fits to LLSSolve and all other fits to NLLSSolve. It then
 * caches relative errors, their magnitudes, residuals and the RMS error, all computed from the
 * resulting mCurvePars. Every error is relative, (predicted − observed) / observed, with the
 * observation picked by the fit's FittedQuantity. For nonlinear fits mCurvePars holds only the
 * active parameters, and GetPredictedValue and FitParameterResults expand them again using the
 * stored guesses.
 */
using System;
using System.Collections.Generic;

using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.FenreRix;


namespace MELTEREN.IXSATOR.DataReduction
{
    public class CurveFitter
    {
        #region Public Members
        #region Constructors
        /// <summary>
        /// Does no solving; FitData must be called before the statistics or FitParameterResults
        /// mean anything.
        /// </summary>
        public CurveFitter(ILSDataFit curve, DRTResultsTubeFin[] data)
        {
            SetupSolver(curve, data);
        }
        #endregion
        #region Data Display
        /// <summary>
        /// Counts every parameter of the correlation, active or not; 0 only when no correlation is
        /// set.
        /// </summary>
        public int NumberOfFitParameters
        {
            get
            {
                if (mCorrelation != null)
                    return mCorrelation.NumberOfParameters;
                else
                    return 0;
            }
        }
        public string QuantityName
        {
            get
            {
                // Casts mCorrelation to ILSDataFit, so any fit set through SetCorrelation must
                // also implement that interface for this to succeed.
                return GetFittedQuantityName((ILSDataFit)mCorrelation);
            }
        }
        public string FitDescription
        {
            get
            {
                return ((ILSDataFit)mCorrelation).Description;
            }
        }
        public double[] ObservedValues
        {
            get
            {
                // A new array is built on every call, so callers such as LLSSolve may overwrite it
                // without touching the stored data points.
                double[] result = new double[mReducedData.Length];
                for (int i = 0; i < mReducedData.Length; i++)
                    result[i] = GetObservedValue((ILSDataFit)mCorrelation, mReducedData[i]);
                return result;
            }
        }
        public static double GetObservedValue(ILSDataFit fitDefinition, DRTResultsTubeFin datapoint)
        {
            // Any quantity other than f_factor, including ones with no case here, reads j_factor.
            switch (fitDefinition.FittedQuantity)
            {
                case DataFittingQuantityEnum.f_factor:
                    return datapoint.f_factor;                    
                case DataFittingQuantityEnum.j_factor:
                    return datapoint.j_factor;
                default:
                    return datapoint.j_factor;
            }
        }
        public double[] FitParameterResults
        {
            get
            {
                // Walks all parameters in order, taking the next solved value for each active slot
                // and the guess for each held slot. Example: states [true, false, true], guesses
                // [g0, g1, g2] and mCurvePars [p, q] give [p, g1, q].
                if (mCorrelation is INLLSDataFit)
                {
                    double[] result = new double[mCorrelation.NumberOfParameters];
                    INLLSDataFit nFit = mCorrelation as INLLSDataFit;
                    int nCurveParsIndex = 0;
                    for (int i = 0; i < nFit.NumberOfParameters; i++)
                    {
                        if (nFit.Parameters.ParameterStates[i])
                        {
                            result[i] = mCurvePars[nCurveParsIndex];
                            nCurveParsIndex++;
                        }
                        else
                            result[i] = nFit.Parameters.Guesses[i];
                    }
                    return result;
                }
                else
                    return mCurvePars;
            }
        }
        #endregion     
        #region Solve Methods
        /// <summary>
        /// Populates the needed properties
        /// </summary>
        public void FitData()
        {
            // Built up front with the full parameter count; the linear branch throws it unchanged.
            String errorMessage = "Not enough data points to solve for given correlation.";
            errorMessage += "\n ";
            errorMessage += ((ILSDataFit)mCorrelation).Description;
            errorMessage += ": " + QuantityName;
            errorMessage += " requires " + mCorrelation.NumberOfParameters.ToString();
            errorMessage += " data points.\n";
            errorMessage += "Only " + mReducedData.Length.ToString() + " were specified";

            // A fit needs at least as many points as unknowns. Linear fits throw here, while
            // nonlinear fits are checked against their active count, so 5 parameters with 2 active
            // and 3 points pass.
            if (mCorrelation.NumberOfParameters > mReducedData.Length)
            {
                if (mCorrelation is INLLSDataFit)
                {
                    INLLSDataFit nllsCorrelation = mCorrelation as INLLSDataFit;
                    if (nllsCorrelation.Parameters.NActiveParameters > mReducedData.Length)
                    {
                        // Rebuilt to quote the active count, which is the number actually solved
                        // for.
                        errorMessage = "Not enough data points to solve for given correlation.";
                        errorMessage += "\n ";
                        errorMessage += ((ILSDataFit)mCorrelation).Description;
                        errorMessage += ": " + QuantityName;
                        errorMessage += " requires " + nllsCorrelation.Parameters.NActiveParameters.ToString();
                        errorMessage += " data points.\n";
                        errorMessage += "Only " + mReducedData.Length.ToString() + " were specified";
                        if (mCorrelation.NumberOfParameters > mReducedData.Length)
                            throw new Exception(errorMessage);                                
                    }
                }
                else
                    throw new Exception(errorMessage);
            }
 
            // Both branches leave mCurvePars set. The statistics below read it, so they must
            // come after the solve.
            if (mCorrelation is ISLSCurve) // It is a Linear Least Squares Fit 
                this.LLSSolve();
            else // Non-Linear Least Squares fit
                this.NLLSSolve();
            // Each of these recomputes errors from mCurvePars; the cached arrays stay null until
            // this point.
            m_errors = GetErrors();
            m_AbsErrors = GetAbsErrors();
            m_residuals = GetResiduals();
            mRMSError = GetRMSError();
        }
        private void NLLSSolve()
        {
            INLLSDataFit mCorrelation_NLLS = mCorrelation as INLLSDataFit;
            // Starts from the active guesses only, so the vector handed to the solver has
            // NActiveParameters entries.
            mCurvePars = (double[])mCorrelation_NLLS.Parameters.ActiveParameterGuesses.Clone();
            mCorrelation_NLLS.Parameters.ActiveParameterGuesses.CopyTo(mCurvePars, 0);
            // When the correlation's solver is an NLLSQMKLTR, a fresh instance with its own
            // iteration limit and tolerance is used in place of the correlation's. In both
            // branches mCurvePars is passed as the start point and read afterwards as the fitted
            // active values.
            if (mCorrelation_NLLS.LSQSolver is NLLSQMKLTR)
            {
                NLLSQMKLTR solver = new NLLSQMKLTR();
                        solver.MaxIterations = 100000;
                        solver.TOLF = 0.01;
                        solver.Solve(mCorrelation_NLLS.Parameters.NActiveParameters, mReducedData.Length, mCurvePars, new FEvaluation(this.FETarget));
            }
            else
                mCorrelation_NLLS.LSQSolver.Solve(mReducedData.Length, mCorrelation_NLLS.Parameters.NActiveParameters, mCurvePars, new FEvaluation(this.FETarget));
        }
        /// <summary>
        /// Builds a design matrix with one row of basis values per data point and solves it by least
        /// squares (SolveGELSS). The solution comes back in the front of the outputs array. Only the
        /// first independent variable is used.
        /// </summary>
        private void LLSSolve()
        {
            ISLSCurve mCorr_LSC = mCorrelation as ISLSCurve;
            CEEEBLAS lsSolve = new CEEEBLAS();

            BasisFunctions basis = mCorr_LSC.BFDelegate;
            ILSDataFit lsfit = mCorrelation as ILSDataFit;

            // Holds one independent value per point, always taken from the first entry of
            // Variables.
            double[] var = new double[mReducedData.Length];
            double[] outputs = new double[mReducedData.Length];

            // A starts as a single zero row. The first point overwrites it and each later point
            // appends a row, so A ends with one row per data point.
            double[,] A = (double[,])BRITERIOMatrix.CreateMatrix(1, mCorr_LSC.NumberOfParameters, 0.0);
            ResultsVariablesEnum[] vars = lsfit.Variables;
            // Log-transformed fits regress ln y on the basis; with the power-law basis [1, ln x]
            // this is ln y = ln c0 + c1 ln x.
            if (mCorr_LSC.LogTransform)
            {
                for (int i = 0; i < mReducedData.Length; i++)
                {
                    var[i] = GetVariableValue(vars[0], mReducedData[i]);

                    double[] cur_row = mCorr_LSC.BFDelegate(var[i]);
                    if (i == 0)
                        BRITERIOMatrix.CopyRow(A, cur_row, i);
                    else
                        A = BRITERIOMatrix.AppendRow(A, cur_row);
                }
                outputs = ObservedValues;

                // Observed values must be positive here: zero yields negative infinity and
                // negatives yield NaN.
                for (int i = 0; i < outputs.Length; i++)
                    outputs[i] = Math.Log(outputs[i]);


                lsSolve.SolveGELSS(mReducedData.Length, mCorr_LSC.NumberOfParameters, A, outputs);

                // Only the intercept is converted back from log space; the exponent stays as
                // solved. Example: [ln 0.2, −0.5] becomes [0.2, −0.5].
                outputs[0] = Math.Exp(outputs[0]);

                mCurvePars = new double[mCorr_LSC.NumberOfParameters];
                Array.Copy(outputs, 0, mCurvePars, 0, mCorr_LSC.NumberOfParameters);
            }
            else
            {
                for (int i = 0; i < mReducedData.Length; i++)
                {
                    var[i] = GetVariableValue(vars[0], mReducedData[i]);

                    double[] cur_row = mCorr_LSC.BFDelegate(var[i]);
                    if (i == 0)
                        BRITERIOMatrix.CopyRow(A, cur_row, i);
                    else
                        A = BRITERIOMatrix.AppendRow(A, cur_row);
                }
                outputs = ObservedValues;

                // Without the transform the solved basis weights are the coefficients directly,
                // e.g. [a0, a1] for a two-term power series.
                lsSolve.SolveGELSS(mReducedData.Length, mCorr_LSC.NumberOfParameters, A, outputs);

                mCurvePars = new double[mCorr_LSC.NumberOfParameters];
                Array.Copy(outputs, 0, mCurvePars, 0, mCorr_LSC.NumberOfParameters);


            }
        }
        private double[] GetResiduals()
        {
            // Divides each absolute relative error by that point's observed value: error 0.1 with
            // observed 0.01 gives 10. ObservedValues is rebuilt on every loop pass.
            double[] absError = this.GetAbsErrors();
            double[] result = new double[absError.Length];
            for (int i = 0; i < absError.Length; i++)
                result[i] = absError[i] / this.ObservedValues[i];
            return result;
        }
        private double[] GetAbsErrors()
        {
            // Magnitudes of GetErrors, in data order.
            double[] errors = this.GetErrors();
            double[] absErrors = new double[errors.Length];
            
            for (int i = 0; i < errors.Length; i++)
                absErrors[i] = Math.Abs(errors[i]);
            return absErrors;
        }
        public static string GetFittedQuantityName(ILSDataFit fit)
        {
            // Quantities without a case fall back to the enum name.
            switch (fit.FittedQuantity)
            {
                case DataFittingQuantityEnum.f_factor:
                    return "f-factor";                    
                case DataFittingQuantityEnum.j_factor:
                    return "j-factor";
                default:
                    return fit.FittedQuantity.ToString();
            }
        }
        public static double[] GetVariableValues(ILSDataFit lsfit, DRTResultsTubeFin datapoint)
        {            
            // One value per entry of the fit's Variables, in the same order.
            double[] result = new double[lsfit.Variables.Length];            
            for(int i=0;i<lsfit.Variables.Length;i++)
                result[i] = GetVariableValue(lsfit.Variables[i], datapoint);
            return result;
        }
        public static double GetVariableValue(ResultsVariablesEnum var, DRTResultsTubeFin datapoint)
        {
            // Maps a results enum to the matching data field; any value without a case returns
            // Re_OD_Core.
            switch (var)
            {
                case ResultsVariablesEnum.Re_D_c_Core:
                    return datapoint.Re_D_c_Core;                    
                case ResultsVariablesEnum.Re_D_c_Front:
                    return datapoint.Re_D_c_Front;
                case ResultsVariablesEnum.Re_D_h_Core:
                    return datapoint.Re_D_h_Core;
                case ResultsVariablesEnum.Re_D_h_Front:
                    return datapoint.Re_D_h_Front;
                case ResultsVariablesEnum.Re_OD_Core:
                    return datapoint.Re_OD_Core;
                case ResultsVariablesEnum.Re_OD_Front:
                    return datapoint.Re_OD_Front;
                case ResultsVariablesEnum.HorizontalSpacing:
                    return datapoint.HorizontalSpacing;
                case ResultsVariablesEnum.VerticalSpacing:
                    return datapoint.VerticalSpacing;
                case ResultsVariablesEnum.TubeDiameter:
                    return datapoint.TubeOD;
                case ResultsVariablesEnum.FinThickness:
                    return datapoint.FinThickness;
                case ResultsVariablesEnum.Fin_Pitch:
                    return datapoint.FinPitch;
                default:
                    return datapoint.Re_OD_Core;
            }
        }
        public static double GetVariableValue(LSFitBasisVariableEnum var, DRTResultsTubeFin data)
        {
            // Overload for basis-variable enums; values without a case return Re_D_h_Core.
            switch (var)
            {
                case LSFitBasisVariableEnum.Re_HydraulicD_CoreVelocity: 
                    return data.Re_D_h_Core;
                case LSFitBasisVariableEnum.Re_HydraulicD_FrontalVelocity: 
                    return data.Re_D_h_Front;
                case LSFitBasisVariableEnum.Re_TubeCollarD_CoreVelocity: 
                    return data.Re_D_c_Core;
                case LSFitBasisVariableEnum.Re_TubeCollarD_FrontalVelocity: 
                    return data.Re_D_c_Front;
                case LSFitBasisVariableEnum.Re_TubeOD_CoreVelocity: 
                    return data.Re_OD_Core;
                case LSFitBasisVariableEnum.Re_TubeOD_FrontalVelocity: 
                    return data.Re_OD_Front;
                case LSFitBasisVariableEnum.Re_Lp_Core: 
                    return data.Re_Lp_Core;
                case LSFitBasisVariableEnum.Re_Lp_Frontal: 
                    return data.Re_Lp_Front;
                default:
                    return data.Re_D_h_Core;
            }
        }
        public static string GetVariableDescription(LSFitBasisVariableEnum var)
        {
            // Display text for each basis variable; values without a case give "Unknown".
            switch (var)
            {
                case LSFitBasisVariableEnum.Re_HydraulicD_CoreVelocity: 
                    return "Reynolds Number: Hydraulic D., Core Velocity";
                case LSFitBasisVariableEnum.Re_HydraulicD_FrontalVelocity:                    
                    return "Reynolds Number: Hydraulic D., Frontal Velocity";
                case LSFitBasisVariableEnum.Re_TubeCollarD_CoreVelocity:                    
                    return "Reynolds Number: Fin Collar D., Core Velocity";
                case LSFitBasisVariableEnum.Re_TubeCollarD_FrontalVelocity:                    
                    return "Reynolds Number: Fin Collar D., Frontal Velocity";
                case LSFitBasisVariableEnum.Re_TubeOD_CoreVelocity:
                    return "Reynolds Number: Tube Outer D., Core Velocity";
                case LSFitBasisVariableEnum.Re_TubeOD_FrontalVelocity:
                    return "Reynolds Number: Tube Outer D., Frontal Velocity";
                case LSFitBasisVariableEnum.Re_Lp_Core:
                    return "Reynolds Number: Louver Pitch, Core Velocity";
                case LSFitBasisVariableEnum.Re_Lp_Frontal:
                    return "Reynolds Number: Louver Pitch, Frontal Velocity";
                default:
                    return "Unknown";
            }
        }
        /// <summary>
        /// Square root of the mean of the squared relative errors.
        /// </summary>
        private double GetRMSError()
        {
            // Example: errors [0.1, −0.1, 0] give √(0.02 / 3) ≈ 0.0816. An empty data set gives 0
            // / 0, which is NaN.
            double[] error = this.GetErrors();
            double sumErr = 0;
            for (int i = 0; i < error.Length; i++)
                sumErr += Math.Pow(error[i], 2.0);
            return Math.Sqrt(sumErr / error.Length);
        }
        private double[] GetErrors()
        {
            // Uses the current mCurvePars and mCorrelation, so results change if either changes
            // after FitData.
            double[] errors = new double[mReducedData.Length];
            for (int i = 0; i < mReducedData.Length; i++)
                errors[i] = GetError(mCorrelation as ILSDataFit, mReducedData[i], mCurvePars);
            return errors;
        }
        private double[] GetErrors(ILSDataFit fit, DRTResultsTubeFin[] obs, double[] FitPars)
        {
            // Same as GetErrors, but for any fit, data set and parameter vector passed in.
            double[] errors = new double[obs.Length];
            for (int i = 0; i < obs.Length; i++)
                errors[i] = GetError(fit, obs[i], FitPars);
            return errors;
        }
        public static double GetError(ILSDataFit fit, DRTResultsTubeFin data, double[] fitPars)
        {
            double predicted = GetPredictedValue(data, fit as IDataFit, fitPars);
            double observed = GetObservedValue(fit, data);

            // Example: predicted 0.011 against observed 0.010 gives 0.1. A zero observation gives
            // infinity or NaN.
            return (predicted - observed) / observed;
        }
        /// <summary>
        /// For a nonlinear fit, fitPars holds only the active values, in parameter order; each
        /// inactive slot takes its guess.
        /// </summary>
        public static double GetPredictedValue(DRTResultsTubeFin datapoint, IDataFit fit, double[] fitPars)
        {
            double[] pars = new double[fit.NumberOfParameters];
            if (fit is INLLSDataFit)
            {
                INLLSDataFit nFit = fit as INLLSDataFit;
                // The queue hands out active values in order. Dequeue throws if fitPars has fewer
                // values than there are active states, and extra values are ignored.
                Queue<double> fitPar_temp = new Queue<double>(fitPars);
                for (int i = 0; i < pars.Length; i++)
                {
                    if (nFit.Parameters.ParameterStates[i])
                        pars[i] = fitPar_temp.Dequeue();
                    else
                        pars[i] = nFit.Parameters.Guesses[i];
                }                
            }
            else
                pars = fitPars;
            // Linear fits pass fitPars through unchanged.
            return fit.PredictedValue(datapoint, pars);
        }

        #endregion                     

        


        #endregion
        #region Protected Members



        #region Solver Function
        /// <summary>
        /// Solver callback. It fills one relative error per data point from the trial active
        /// parameters. nV and nF are not read, so residuals must have room for every point.
        /// </summary>
        private NLSCompResult FETarget(int nV, int nF, double[] pars, double[] residuals)
        {
            for (int i = 0; i < mReducedData.Length; i++)
                residuals[i] = GetError(mCorrelation as ILSDataFit, mReducedData[i], pars);
            return NLSCompResult.BasicDone;
        }
        #endregion
        #region Data and Solution Members
        /// <summary>
        /// Public and replaceable through SetCorrelation; members cast it to ILSDataFit, ISLSCurve
        /// or INLLSDataFit as needed.
        /// </summary>
        public IDataFit mCorrelation;
        private DRTResultsTubeFin[] mReducedData;
        /// <summary>
        /// Solved parameters: every coefficient for linear fits, only the active ones for nonlinear
        /// fits.
        /// </summary>
        private double[] mCurvePars;
        double[] m_errors = null;
        double[] m_AbsErrors = null;
        double[] m_residuals = null;
        /// <summary>
        /// Stays −1 until FitData computes it.
        /// </summary>
        double mRMSError = -1.0;
        #endregion
        #region Protected Methods

        /// <summary>
        /// Sets the correlation to fit and the data to fit it to
        /// </summary>
        public void SetupSolver(ILSDataFit curve, DRTResultsTubeFin[] data)
        {
            // The curve must implement both ILSDataFit and IDataFit; otherwise a
            // MissingMethodException naming its type is thrown.
            if (!(curve is IDataFit))
                throw new MissingMethodException(curve.GetType().ToString(), typeof(IDataFit).ToString());
            mCorrelation = (IDataFit)curve;            
            mReducedData = data;
        }
        #endregion

        #region Piece-wise Access Methods
        public double[] Errors
        {
            get
            {
                // Null until FitData runs.
                return m_errors;
            }
        }
        public double[] AbsErrors
        {
            get
            {
                return m_AbsErrors;
            }
        }
        public double[] Residuals
        {
            get
            {
                return m_residuals;
            }
        }
        public double RMSError
        {
            get
            {
                // Recomputed from mCurvePars on each read rather than returned from the value
                // FitData cached.
                double[] error = this.GetErrors();
                double sumErr = 0;
                for (int i = 0; i < error.Length; i++)
                    sumErr += Math.Pow(error[i], 2.0);
                return Math.Sqrt(sumErr / error.Length);
            }
        }
        #endregion

        public void SetCorrelation(IDataFit NewFit)
        {
            // Replaces the fit without resetting mCurvePars or the cached statistics; run FitData
            // again before reading them.
            mCorrelation = NewFit;
        }



        #endregion
    }
}
