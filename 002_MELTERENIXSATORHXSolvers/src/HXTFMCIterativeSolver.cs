using System;
using System.Collections.Generic;
using System.Diagnostics;

using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Fluids;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.HX;

//////////
//
//  An HX Solver that performs and iterative optimization for massflow to achieve a given output condition :
//  out sat delta, out quality, out enthalpy or out temperature. Given the inputs it runs a solver to calculate a bracket for
//  massflow and use an optizimation algorithm to narrow the range and find a solution.
//
/////////

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Drives a coil solver repeatedly, varying only the tube-side mass flow, until the outlet
    /// state meets one chosen target. Each instance keeps state between runs, so a fresh one is
    /// made for every solve.
    /// </summary>
    public class HXTFMCIterativeSolver
    {
        #region LocalVariables

        // Constraint cases - 1D residuals that we can shoot for 
        protected enum Required1DResidual
        {
            OutSatDelta,
            OutTemperature,
            OutletQuality,
            OutletEnthalpy
        }

        // Required 1D residual
        Required1DResidual mRequired1DResidual;

        // Inputs we need to store
        double mTargetSatDelta;
        /// <summary>
        /// Reference flow. The nonlinear solvers work on a dimensionless scale factor x, and the
        /// trial flow is x times this value.
        /// </summary>
        double mGuessMdot;
        double mTargetQuality;
        double mTargetTemperature;
        double mTargetEnthalpy;

        // HXData and IHXSolver
        HXData mHXData;
        IHXSolver mSolver;
        Type mIHXSolverType;

        // Delegates
        HXCancelDelegate mCancelDelegate;
        HXUpdateDelegate mUpdateDelegate;

        // Store for function evals
        Dictionary<double, double> mFuncEvalStore = new Dictionary<double, double>();

        // BRITERIOProps
        BRITERIOProps mBRITERIOProps;
        // We need this for statistical / debug purposes only
        int mRunCountFailed;
        int mRunCountSuccess;

        // Error Message that is constantly updated with details of the error
        string mCoilErrorMessage;

        // Results
        HXCoilResults mCoilResults;
        
        #endregion

        #region Public Methods - API

        /// <summary>
        /// Solve for target subcooling - assuming you are starting with a cond inlet state. Use this call if solving from an exp inlet state
        /// </summary>
        /// <param name="solver"></param>
        /// <param name="data"></param>
        /// <param name="outletSatDelta"></param>
        /// <param name="massFlowRate"></param>
        /// <returns></returns>
        static public HXTFMCIterativeSolverResults SolveForOutletSatDelta(IHXSolver solver, HXData data, double outletSatDelta,
            ref double massFlowRate)
        {
            // Uses Broyden, 50 iterations and a residual tolerance of 1e-4, with no progress or
            // cancel callbacks.
            return SolveForOutletSatDelta(solver, data, outletSatDelta, ref massFlowRate, HXNLSolver.Broyden, 50, 0.0001, null, null);
        }

        static public HXTFMCIterativeSolverResults SolveForOutletEnthalpy(IHXSolver solver, HXData data, double outletEnthalpy,
            ref double massFlowRate, HXNLSolver nlsolType, int maxIter, double tol, HXUpdateDelegate updateDel, HXCancelDelegate cancelDel)
        {
            HXTFMCIterativeSolverResults iterativeResults = new HXTFMCIterativeSolverResults();

            HXTFMCIterativeSolver iterativeSolver = new HXTFMCIterativeSolver();

            // Once this returns, massFlowRate holds the converged flow only on success. On failure
            // it keeps the caller's guess.
            HXCoilResults coilResults = iterativeSolver.SolveForTargetOutletPr(solver, data, Required1DResidual.OutletEnthalpy, outletEnthalpy, ref massFlowRate, nlsolType, maxIter, tol, updateDel, cancelDel);

            iterativeResults.HXResults = coilResults;

            iterativeResults.RunsFailed = iterativeSolver.mRunCountFailed;

            iterativeResults.RunsSuccess = iterativeSolver.mRunCountSuccess;

            // A cached mass flow is served from the store without running the coil again. So this
            // counts actual coil runs, not residual evaluations.
            iterativeResults.FunctionCalls = iterativeResults.RunsSuccess + iterativeResults.RunsFailed;

            return iterativeResults;
        }

        static public HXTFMCIterativeSolverResults SolveForOutletSatDelta(IHXSolver solver, HXData data, double outletSatDelta,
            ref double massFlowRate, HXNLSolver nlsolType, int maxIter, double tol, HXUpdateDelegate updateDel, HXCancelDelegate cancelDel)
        {
            HXTFMCIterativeSolverResults iterativeResults = new HXTFMCIterativeSolverResults();

            HXTFMCIterativeSolver iterativeSolver = new HXTFMCIterativeSolver();

            // outletSatDelta is signed. A positive value is measured up from the dew point
            // (superheat), and zero or a negative value is measured from the bubble point
            // (subcooling).
            HXCoilResults coilResults = iterativeSolver.SolveForTargetOutletPr(solver, data, Required1DResidual.OutSatDelta, outletSatDelta, ref massFlowRate, nlsolType, maxIter, tol, updateDel, cancelDel);

            iterativeResults.HXResults = coilResults;

            iterativeResults.RunsFailed = iterativeSolver.mRunCountFailed;

            iterativeResults.RunsSuccess = iterativeSolver.mRunCountSuccess;

            iterativeResults.FunctionCalls = iterativeResults.RunsSuccess + iterativeResults.RunsFailed;

            return iterativeResults;
        }

        #endregion

        #region Helper functions

        /// <summary>
        /// Maps the public solver choice to a solver instance. BracketingSolverBrent is not listed
        /// here because it is handled separately by the caller, and it would throw if it reached
        /// this switch.
        /// </summary>
        void AssignNLSolver(HXNLSolver solverType, ref INLSolver solver)
        {
            switch (solverType)
            {
                case HXNLSolver.Broyden:
                    solver = new Broyden();
                    break;
                case HXNLSolver.Dogleg:
                    solver = new Dogleg();
                    break;
                case HXNLSolver.Hybrid:
                    solver = new Hybrid();
                    break;
                case HXNLSolver.LM:
                    solver = new LM();
                    break;
                case HXNLSolver.NewtonRaphson:
                    solver = new Newton();
                    break;
                default:
                    throw new ApplicationException("Invalid non-linear solver type specified.");
            }
        }

        /// <summary>
        /// Shared driver for all target kinds. Its result is always mCoilResults, whose error code
        /// is 0 on success, -99 on a solver or bracket failure, and -999 on an exception.
        /// </summary>
        HXCoilResults SolveForTargetOutletPr(IHXSolver solver, HXData hxData, Required1DResidual reqdTarget, double targetValue,
            ref double guessMDot, HXNLSolver nlsolType, int maxIter, double tol, HXUpdateDelegate updateDel, HXCancelDelegate cancelDel)
        {
            HXCoilResults results = new HXCoilResults();

            mRequired1DResidual = reqdTarget;

            // Stores the target 1 d residual
            switch (mRequired1DResidual)
            {
                // These are mutually exclusive.
                case Required1DResidual.OutletQuality:
                    mTargetQuality = targetValue;
                    break;
                case Required1DResidual.OutSatDelta:
                    mTargetSatDelta = targetValue;
                    break;
                case Required1DResidual.OutTemperature:
                    mTargetTemperature = targetValue;
                    break;
                case Required1DResidual.OutletEnthalpy:
                    mTargetEnthalpy = targetValue;
                    break;
            }

            // initialize
            this.mFuncEvalStore.Clear();
            mUpdateDelegate = updateDel;
            mCancelDelegate = cancelDel;
            mRunCountSuccess = 0;
            mRunCountFailed = 0;
            mCoilResults = new HXCoilResults();
            mHXData = hxData;
            mSolver = solver;
            mIHXSolverType = solver.GetType();
            Stopwatch sw = new Stopwatch();

            // Pre-set so that a return before any successful coil run still reports a clear
            // failure.
            mCoilResults.SetError(-999, "Coil not yet solved.");
            mGuessMdot = guessMDot;
            // The unit scale factor stands for the caller's guess. After a non-Brent solve, x0[0]
            // times mGuessMdot gives the answer.
            double[] x0 = new double[] { 1 };

            try
            {
                // Reset the Coil Error Message
                mCoilErrorMessage = "";

                // Create the solver
                INLSolver nlsolver = null;

                // Store the non linear solver result
                NLSCompResult res = NLSCompResult.OptimalTolF;

                // If we're using the special bracketing search
                if (nlsolType == HXNLSolver.BracketingSolverBrent)
                {
                    // Brent is assumed - There is no other bracketing search available now.
                    //   OK - now we can brent solve for guessMDot. Since brent find radicals we need the scalar
                    //   that the flowrate should be scaled by.
                    double guessMin = 0, guessMax = 0;
                    sw.Start();
                    // First create a measure of a 'bracket' for massflow. This is needed for brent solve below
                    res = GetBracket(mGuessMdot, 10, ref guessMin, ref guessMax);
                    if (res != NLSCompResult.OptimalTolF)
                    {
                        if (res == NLSCompResult.MaxIterations)
                        {

                            string iterationAddendum = "";
                            // The cache still holds every evaluated flow, so the best flow seen
                            // can be reported even though no bracket was found.
                            if (mFuncEvalStore.Count > 0)
                            {
                                // Find the 'smallest' function evaluation result.
                                double minFunctionValue = 1e+15;
                                double minGuessMDot = 0;
                                foreach (double massFlow in mFuncEvalStore.Keys)
                                {
                                    double key = (double)massFlow;
                                    if (Math.Abs(mFuncEvalStore[key]) < minFunctionValue)
                                    {
                                        minFunctionValue = Math.Abs(mFuncEvalStore[key]);
                                        minGuessMDot = key;
                                    }
                                }
                                // Return the best found solution
                                iterationAddendum = " Best guess massflow = " + minGuessMDot.ToString() + "kg/s";
                            }
                            mCoilResults.SetError(-99, "Iterative Solver: Unable to find bracket within specified iterations." + iterationAddendum);
                            return mCoilResults;
                        }
                        else
                        {
                            mCoilResults.SetError(-99, "Iterative Solver: HX Solver failed while solving for bracket.");
                            return mCoilResults;
                        }
                    }
                    NL1DSolvers nls = new NL1DSolvers();
                    // The Brent stage uses its own fixed limits of 50 iterations and 1e-5 on the
                    // residual, and ignores maxIter.
                    nls.SetMaxIterations(50);

                    nls.SetTOLF(0.00001);

                    // Controls the convergence tolerance of MassFlowRate for new TF respectively ... TF is limited.
                    if (tol > 0.01)
                    {
                        // Clamps the caller's tolerance to the range 1e-6 to 0.01, because here it
                        // is applied to the scale factor and not to the residual.
                        tol = 0.01;
                    }
                    else if (tol < 0.000001)
                    {
                        tol = 0.000001;
                    }
                    nls.SetTOLX(tol);

                    // So this defines the guess scalar value -
                    double guess1DPointOne = 0.5 * (guessMin + guessMax) / guessMin;

                    // Assigning 'guessMin' to mGuessMdot - it is the starting point for this scalar
                    // When we initially call 'EvaluateHXFor1DResidual' - Then hXDat's FullCoil mdot is 'correctly' guessMin

                    mGuessMdot = guessMin;
                    // guessMax/guessMin to define the bracket - change EvaluateHXFor1DResidual being called
                    res = nls.SolveBrent(1.0, guessMax / guessMin, ref guess1DPointOne, this.EvaluateHXFor1DResidual); // 1 variable call
                    x0[0] = guess1DPointOne;

                    sw.Stop();
                }
                else
                {
                    // Assign the NL Solver based on the input.
                    AssignNLSolver(nlsolType, ref nlsolver);

                    nlsolver.SetMaxIterations(maxIter);
                    nlsolver.SetTOLF(tol);
                    sw.Start();
                    res = nlsolver.Solve(1, x0, this.EvaluateHXFor1DResidual);
                    sw.Stop();
                }

                if (res != NLSCompResult.OptimalTolF)
                {
                    // Combines the solver status, the last coil error and the last per-evaluation
                    // message.
                    mCoilResults.SetError(-99, res.ToString() + "-" + mCoilResults.ErrorMessage + System.Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }

                // guessMDot is written back only on success. Every failure path above returns
                // first and leaves it untouched.
                guessMDot = x0[0] * mGuessMdot;
                mCoilResults.OverallResults.TimeRequired = sw.Elapsed.TotalSeconds;
                mCoilResults.SetError(0, "");
                return mCoilResults;
            }
            catch (Exception ex)
            {
                string err = "Error in HXIterationSolver.SolveTFSubcooling :";
                err += ex.Message + System.Environment.NewLine + ((ex.StackTrace != null) ? ex.StackTrace : "");
                Trace.WriteLine(err);
                mCoilResults.SetError(-999, ex.Message);
                return mCoilResults;
            }
            finally
            {
                // The property object is disposed at the end of every solve and the field is set
                // to null.
                if (mBRITERIOProps != null)
                {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }

        /// <summary>
        /// Creates a bracket around the mass flow rate - for instance starting with 0.006
        /// </summary>
        /// <returns></returns>
        NLSCompResult GetBracket(double startMdot, int maxRuns, ref double minGuess, ref double maxGuess)
        {
            //* NOTE: We don't update the IHXSolver inputs to new massflow rate later

            // Set the guess massflow rates
            mGuessMdot = startMdot;
            // Create BRITERIOProps to get the start coil quality
            if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData))
            {
                throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
            }
            // we make a sound decision that all sat delta cases 'start' with subcool
            bool supercool = false;

            double satTemp = 0.0;
            double inletEnthalpy = 0.0;
            double Cp = 0;
            double inQuality = 0;

            #region Calculate the Tube Rep Flow Rate per Pass

            HXStreamState state = mHXData.GetTotalInletStreamState();

            // Glycols, single-phase and user fluids have no two-phase state, so the inlet
            // temperature is used as the reference temperature.
            if (BRITERIOProps.IsGlycol((Refrigerant)mHXData.FlowData.TubeSideFluid) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid((Refrigerant)mHXData.FlowData.TubeSideFluid) || BRITERIOProps.IsUserRefrigerant((Refrigerant)mHXData.FlowData.TubeSideFluid))
            {
                satTemp = state.Temperature;
            }
            else
            {
                // Compute the quality of the fluid
                HXSolver.GetInletStreamProperties(state, mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid,
                    ref inQuality, ref satTemp, ref inletEnthalpy, ref Cp);
            }

            #endregion

            // Only one air inlet cell is sampled to decide the mode. Air colder than the
            // saturation temperature means the refrigerant is condensing.
            double airTemp = mHXData.AirSideData.Temperature[1,1];

            // start with supercool if condensing
            supercool = (airTemp < satTemp);

            // The three cases examined here are out sat delta, out quality and out enthalpy
            // Check if you need supercool (Condensing - 1) or subcool (Evaporating - 2)
            // if the required 1d residual is zero, then the answer that gives us close to zero hopefully
            // check if the residual is less than zero - then it is superheat.

            #region NL Solver: First Evaluation

            double[] x = new double[] { 1 };
            double[] fx = new double[1];
            // The first evaluation at the unscaled guess fixes which direction the search goes.
            var result = this.EvaluateHXFor1DResidual(1, 1, x, fx);

            if (result != NLSCompResult.OptimalTolF)
            {
                return result;
            }

            double firstResidual = fx[0]; // by default - we are trying to zero the coil outlet state..... f(x) = sat - x(desired)
            int runCount = 1;
            const double runStep = 0.25;
            double savedResidual = 0;
            double savedGuess = x[0];
            #endregion NL Solver: First Evaluation

            #region Condensing or Evaporating?

            #region Condensing
            // Condensing - we choose a direction based on the sign of the firstResidual - if firstResidual is positive, we'll increase guess, and if negative
            // we will decrease guess - to where the check on residuals is opposite in sign.

            if (supercool)
            {
                var xAdjust = firstResidual > 0;  // if residual is POSITIVE then we INCREASE the guess step by step until the sign changes

                savedResidual = 0;
                var signMatch = true;
                do
                {
                    // The step grows linearly. For example, runs 1 to 3 give x = 1.25, 1.5 and
                    // 1.75, or 0.8, 0.667 and 0.571 when decreasing.
                    x[0] = xAdjust ? (1 + (runCount * runStep)) : 1 / (1 + (runCount * runStep));

                    result = this.EvaluateHXFor1DResidual(1, 1, x, fx);

                    if (result != NLSCompResult.OptimalTolF)
                    {
                        return result;
                    }

                    ++runCount;

                    savedResidual = fx[0];
                    // A true signMatch means the sign has not flipped yet. On a flip the last x
                    // and the first guess form the bracket.
                    signMatch = xAdjust ? savedResidual > 0 : savedResidual < 0;
                    if (!signMatch) // Sign of adjust check concurs with fx[0] - we're out of this loop
                        break;
                }
                while (runCount < maxRuns);
            }
            #endregion Condensing

            #region Evaporating

            else
            {
                // The step direction is the opposite of the condensing case for a residual of the
                // same sign.
                var xAdjust = firstResidual < 0;   // if residual is NEGATIVE then we INCREASE the guess step by step until the sign changes, and vice versa.....

                savedResidual = 0;
                var signMatch = true;
                do
                {
                    x[0] = xAdjust ? (1 + (runCount * runStep)) : 1 / (1 + (runCount * runStep));

                    result = this.EvaluateHXFor1DResidual(1, 1, x, fx);

                    if (result != NLSCompResult.OptimalTolF)
                    {
                        return result;
                    }

                    ++runCount;

                    savedResidual = fx[0];
                    signMatch = xAdjust ? savedResidual < 0 : savedResidual > 0;
                }
                while (signMatch && runCount < maxRuns);
            }

            #endregion Evaporating
            #endregion Condensing or Evaporating?

            // Check if the bracket search ran out of runs
            if (runCount >= maxRuns)
                return NLSCompResult.MaxIterations;

            // The first run is saved off, so lets check...

            // Cond, the first run will be larger (more 'subcooled') than the second. 
            // Evap, the second run will be larger (more 'superheated') than the first. 
            if (savedGuess > x[0])  // unmodified first run > modified second property
            {
                minGuess = x[0] * mGuessMdot;
                maxGuess = savedGuess * mGuessMdot;
            }
            else
            {
                minGuess = savedGuess * mGuessMdot;
                maxGuess = x[0] * mGuessMdot;
            }
            return NLSCompResult.OptimalTolF;
        }

        /// <summary>
        /// Returns false only when the library paths fail to initialise. Setup errors for REFPROP
        /// mixtures or user fluid libraries throw instead.
        /// </summary>
        protected bool CreateBRITERIOProps(HXData hxData)
        {
            // Create one only if it does not exist before.
            if (mBRITERIOProps == null)
            {
                this.mBRITERIOProps = new BRITERIOProps();
            }

            // Forces the property library to run setup again, so the fluid configured below takes
            // effect even on a reused instance.
            this.mBRITERIOProps.ForceSetupCall = true;
            // Use the correct ceeep.ddl or we'll get error on TransPTGlycols().
            if (!this.mBRITERIOProps.Initialize(hxData.LibraryPaths.PropertyLibraryPath, hxData.LibraryPaths.PropertyLibraryDataPath))
            {
                Trace.WriteLine("Failed to initialize BRITERIOProps with paths :" + hxData.LibraryPaths.PropertyLibraryPath, "\n and \n" + hxData.LibraryPaths.PropertyLibraryDataPath);
                return false;
            }
            // The mixture is cloned so that property setup cannot change the caller's
            // FluidMixture.
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.REFPROP && !this.mBRITERIOProps.CreateRefpropMixture((FluidMixture)mHXData.FlowData.FluidMixture.Clone()))
            {
                Trace.WriteLine(Resources.ERR_INIT_REFPROP_MIXTURE);
                throw new ApplicationException(Resources.ERR_INIT_REFPROP_MIXTURE);
            }
            // If this is a user defined refrigerant...Set it up.
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.UserRefrigerant)
            {
                this.mBRITERIOProps.RefpropUserFluidFile = mHXData.FlowData.UserFluidFilePath;
            }

            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.UserMixture)
            {
                this.mBRITERIOProps.RefpropUserMixtureFile = mHXData.FlowData.UserFluidFilePath;
            }

            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.REFPROP)
            {
                this.mBRITERIOProps.Library = LibraryName.REFPROP;
            }
            else if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.ASHRAE)
            {
                this.mBRITERIOProps.Library = LibraryName.ASHRAE;
            }
            else if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.USERDEFINED)
            {
                this.mBRITERIOProps.Library = LibraryName.userDefinedFluids;
            }

            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.MASSCO2 ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.MassPropsPureFluid ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.MassPropsUserFluid ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.MassPropsMixture ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.MassPropsUserMixture
                )
            {
                // MassProps fluids override any library selected above. Pure fluids and user
                // fluids are set up with TP inputs, and mixtures with PH inputs.
                this.mBRITERIOProps.Library = LibraryName.MASSCO2;
                string usrFluidPath = "";
                PropertyInputs tMode = PropertyInputs.PTInputs;
                switch ((Refrigerant)hxData.FlowData.TubeSideFluid)
                {
                    case Refrigerant.MassPropsPureFluid:
                        usrFluidPath = "";
                        tMode = PropertyInputs.PTInputs;
                        break;
                    case Refrigerant.MassPropsMixture:
                        usrFluidPath = "";
                        tMode = PropertyInputs.PTxInputs;
                        break;
                    case Refrigerant.MassPropsUserFluid:
                        usrFluidPath = hxData.FlowData.UserFluidFilePath;
                        tMode = PropertyInputs.PTInputs;
                        break;
                    case Refrigerant.MassPropsUserMixture:
                        usrFluidPath = hxData.FlowData.UserFluidFilePath;
                        tMode = PropertyInputs.PTxInputs;
                        break;
                    default:
                        throw new ApplicationException("Invalid user defined fluid option");
                }

                if (!this.mBRITERIOProps.InitializeLibrary(hxData.FlowData.UserPropertyLibraryPath, "",
                    tMode, usrFluidPath))
                {
                    Trace.WriteLine(Resources.ERR_INIT_USER_FLUID_LIBRARY);
                    throw new ApplicationException(Resources.ERR_INIT_USER_FLUID_LIBRARY);
                }
            }

            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.ESPR)
            {
                // ESPR uses the REFPROP library setting.
                this.mBRITERIOProps.Library = LibraryName.REFPROP;
            }

            this.mBRITERIOProps.ForceSetupCall = true;
            return true;
        }

        /// <summary>
        /// x[0] = HX Input Mass Flow Rate.....
        /// </summary>
        /// <param name="n"></param>
        /// <param name="m"></param>
        /// <param name="x"></param>
        /// <param name="f"></param>
        /// <returns></returns>
        NLSCompResult EvaluateHXFor1DResidual(int n, int m, double[] x, double[] f)
        {
            double newMdot = x[0];
            if (mCancelDelegate != null && mCancelDelegate())
            {
                return NLSCompResult.UserRequestedExit;
            }

            // Brent or Newton steps can propose zero or negative scale factors. These are refused
            // rather than run.
            if (newMdot <= 0)
            {
                // We do not want to see these again, ideally.
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.ExecutionStopped;
            }

            try
            {
                double massFlowRate = newMdot * mGuessMdot;

                // An exact match on the flow reuses the stored residual and skips a coil run.
                if (mFuncEvalStore.ContainsKey(massFlowRate))
                {
                    f[0] = mFuncEvalStore[massFlowRate];
                    return NLSCompResult.OptimalTolF;
                }

                mHXData.SetFullCoilInletMassFlowRate(massFlowRate);

                string errorMessages = "";
                if (!mHXData.CreateJTA(ref errorMessages))
                {
                    mCoilErrorMessage = "Failed to create JTA." + errorMessages;
                    return NLSCompResult.ExecutionFailed;
                }

                // A fresh solver of the caller's type is created for each run, so no internal
                // state carries over between trials.
                mSolver = Activator.CreateInstance(mIHXSolverType) as IHXSolver;

                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.ExecutionStopped;
                }
                mRunCountSuccess++;

                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData))
                {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }

                // Our target 1 D quantity - sat delta, temp, quality

                // Outputs
                double outletPr = mCoilResults.OverallResults.AvgROutPressure;
                double outletEnth = mCoilResults.OverallResults.AvgROutEnthalpy;
                double outletTemp = mCoilResults.OverallResults.AvgROutTemperature;

                // Refrigerant
                Refrigerant refrig = (Refrigerant)mHXData.FlowData.TubeSideFluid;

                // Residual calculated
                double residualEnthOut = 0.0;
                switch (mRequired1DResidual)
                {
                    case Required1DResidual.OutSatDelta:
                        double resetEnth = 0.0;
                        if (mTargetSatDelta > 0)
                        {
                            // The sign of the target chooses the reference point. Positive targets
                            // use the dew temperature (superheat), and all others use the bubble
                            // temperature.
                            resetEnth = mBRITERIOProps.Tdew(outletPr, refrig);
                        }
                        else
                        {
                            resetEnth = mBRITERIOProps.Tbubble(outletPr, refrig);
                        }
                        // Makes use of the (-ve sign included in the mTargetSatDelta) to get the proper sat delta state.
                        residualEnthOut = mBRITERIOProps.hPT(outletPr, resetEnth + mTargetSatDelta, refrig);
                        break;

                    case Required1DResidual.OutletQuality:
                        residualEnthOut = mBRITERIOProps.hPx(outletPr, mTargetQuality, refrig);
                        break;

                    case Required1DResidual.OutTemperature:
                        residualEnthOut = mBRITERIOProps.hPT(outletPr, mTargetTemperature, refrig);
                        break;

                    case Required1DResidual.OutletEnthalpy:
                        residualEnthOut = mTargetEnthalpy;
                        break;

                }

                // Relative enthalpy error, dimensionless, so one tolerance works for any fluid.
                // For example, a target of 250 against an outlet of 245 gives 0.02. A target
                // enthalpy of zero divides by zero.
                f[0] = (residualEnthOut - outletEnth) / (residualEnthOut);

                // Store the value for future use of the func evaluator so that it does not need to evaluate the TFMC
                if (!mFuncEvalStore.ContainsKey(massFlowRate))
                {
                    mFuncEvalStore.Add(massFlowRate, f[0]);
                }

                if (mUpdateDelegate != null)
                {
                    string[] resNames = new string[] { "Guess", "Residual" };
                    double[] resValues = new double[] { newMdot, f[0] };
                    string[] otherOutput = new string[] { "", "" };
                    mUpdateDelegate(resNames, resValues, otherOutput);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", newMdot, f[0]);

                return NLSCompResult.OptimalTolF;
            }
            catch (Exception ex)
            {
                mCoilErrorMessage = ex.Message;
                string err = ex.Message + System.Environment.NewLine + ((ex.StackTrace != null) ? ex.StackTrace : "");
                Trace.WriteLine("HXIterativeSolver.EvaluateHXFor1DResidual Error : " + err);
                return NLSCompResult.ExecutionFailed;
            }
        }

        #endregion
    }
}
