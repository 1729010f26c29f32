/*
 * Finds the refrigerant mass flow rate, the inlet pressure or the airflow rate that brings a heat
 * exchanger coil to a target outlet condition, by wrapping repeated coil runs in a non-linear
 * solver. Each public Solve method stores its target, starting guess, coil data and callbacks in
 * instance fields, picks a solver from the FenreRix NLSolvers set, and hands it a private Evaluate
 * callback. That callback scales the solver's normalized unknown by the stored guess, writes it
 * into the shared HXData, runs a coil solver, and returns a relative residual on outlet enthalpy,
 * temperature or pressure. The static Guess methods give starting flow rates from simple air-side
 * energy balances. Because every solve overwrites the shared fields, two overlapping solves on one
 * instance would overwrite each other's targets and results.
 */
using System;
using System.Diagnostics;

using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.Units;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Common;


using MELTEREN.IXSATOR.HXSolvers.Properties;

namespace MELTEREN.IXSATOR.HXSolvers {
    /// <summary>
    /// HXIterativeSolver provides mechanisms specify certian HX solver parameters, such as
    /// saturation outlet temperature and subcooling. It also provides provides routines
    /// that can be used along with HX solvers to solve an HX.
    /// </summary>
    public class HXIterativeSolver 
    {

        /// <summary>
        /// Set by the evaluation callbacks when they reject a guess, fail to build the JTA or catch
        /// an exception. The solve methods append it to the SolverFailed message, after the last
        /// run's own error text.
        /// </summary>
        private string mCoilErrorMessage = "";
        /// <summary>
        /// Started just before each non-linear solve and stopped after it. Its span is copied into
        /// mLastTimeSpan, which LastExecutionTime returns.
        /// </summary>
        private HXTimer mTimer = new HXTimer();
        private TimeSpan mLastTimeSpan = new TimeSpan();

        /// <summary>
        /// Target outlet quality for the ForOutX callbacks, which turn it into a target enthalpy
        /// with hPx at the run's outlet pressure. It stays 1.0 until a quality solve sets it.
        /// </summary>
        private double mTargetOutX = 1.0;

        private double mSolveSubcoolingSuperheatTolerance = 0.000001;

        /// <summary>
        /// Count the coil runs inside the evaluation callbacks that did or did not report success.
        /// The solve methods that use these callbacks reset both to zero first. Bracketing runs
        /// made directly by the NoGuessInput methods are not counted.
        /// </summary>
        private int mRunCountSuccess;
        private int mRunCountFailed;
        /// <summary>
        /// Results of the most recent coil run. The solve methods return this same object, so on
        /// success the caller receives the results of the solver's last evaluation, with the error
        /// reset to NoError.
        /// </summary>
        private HXCoilResults mCoilResults;
        /// <summary>
        /// Holds the caller's HXData reference, not a copy. The callbacks write each trial flow or
        /// inlet condition into it, so after a solve the caller's data holds the last trial's
        /// values.
        /// </summary>
        private HXData mHXData;
        /// <summary>
        /// The coil solver for the current solve. Most callbacks replace it with a new instance on
        /// every evaluation, so no solver state carries over from one trial to the next.
        /// </summary>
        private IHXSolver mSolver;
        /// <summary>
        /// Runtime type of the caller's coil solver. It is recorded so that
        /// EvaluateHXForTargetSatDelta and EvaluateHXForEvaporatorOutlet can use Activator to
        /// create a fresh instance of that type for each trial.
        /// </summary>
        private Type mIHXSolverType;
        /// <summary>
        /// Scale for the solver's flow unknown. The callbacks run the coil at the unknown times
        /// this value, so the solver starts at 1.0 and the answer is read back as yNorm times
        /// mGuessMdot. For example, a guess of 0.05 and a converged yNorm of 1.2 give 0.06.
        /// </summary>
        private double mGuessMdot;
        /// <summary>
        /// Scale for the inlet-pressure unknown of the evaporator solves. It works in the same way
        /// as mGuessMdot, and mNormalValue[0] holds the same number.
        /// </summary>
        private double mGuessPressure;
        /// <summary>
        /// Target outlet temperature for EvaluateTFCoilForOutT and EvaluateMCCoilForOutT.
        /// </summary>
        private double mTargetOutT;
        /// <summary>
        /// Inlet enthalpy that stays fixed while the evaporator-outlet callbacks vary inlet
        /// pressure, and also flow in the two-unknown case. It is set once per solve, either from
        /// the caller's inlet state or from the inEnthalpy argument.
        /// </summary>
        private double mInletEnthalpy;
        /// <summary>
        /// A single props instance is shared across evaluations and created lazily. Most solve
        /// routines dispose it in their finally block and null the field, so later calls create
        /// a fresh instance.
        /// </summary>
        private BRITERIOProps mBRITERIOProps;
        /// <summary>
        /// Optional progress callback that receives parallel arrays of names, values and units
        /// after each successful evaluation. When it is null, reporting is skipped.
        /// </summary>
        private HXUpdateDelegate mUpdateDelegate;
        /// <summary>
        /// Optional cancel check. The single-unknown callbacks call it before anything else and
        /// return UserCancelled when it reports true. The evaporator-outlet callbacks never call
        /// it.
        /// </summary>
        private HXCancelDelegate mCancelDelegate;
        /// <summary>
        /// Counts the calls to the NoGuessInput callbacks during the Brent search, including calls
        /// that are cancelled or rejected. It is reset to zero after bracketing and printed when
        /// the search ends.
        /// </summary>
        private int IterCount;


        /// <summary>
        /// Create a new instance of HXIterativeSolver.
        /// </summary>
        public HXIterativeSolver() {

        }

        /// <summary>
        /// Number of successful coil runs during the last solve.
        /// </summary>
        public int RunCountSuccess {
            get {
                return mRunCountSuccess;
            }
        }

        /// <summary>
        /// Number of failed coil runs during the last solve.
        /// </summary>
        public int RunCountFailed {
            get {
                return mRunCountFailed;
            }
        }

        /// <summary>
        /// Time taken by the last solve.
        /// </summary>
        public TimeSpan LastExecutionTime {
            get {
                return mLastTimeSpan;
            }
        }


        #region Evaluate auxiliary FTF-2D coil and find the required airflow rate to give target airside pressure drop
        /// <summary>
        /// State for SolveAirFlowRate, kept separate from the refrigerant-side fields so that an
        /// airflow search leaves the fields of the other solves untouched. EvaluateCoilAirDP reads
        /// the coil and fan model set here and writes back the latest fan results.
        /// </summary>
        private IHXSolver mFanHXSolver;
        private HXData mFanHXData;
        private RunFanModelDelegate mFanModel;
        private HXCoilResults mFanCoilResults;
        /// <summary>
        /// Fan power from the most recent fan-model call. It is copied to the caller only when the
        /// search succeeds.
        /// </summary>
        private double mFanPower;

        /// <summary>
        /// Residual for the airflow search: the fan-model pressure drop minus the coil's air-side
        /// pressure drop at airflow x[0]. It is zero when fan and coil agree. Only x[0] and f[0]
        /// are used, so n and m are ignored.
        /// </summary>
        private NLSCompResult EvaluateCoilAirDP(int n, int m, double[] x, double[] f)
        {
            // Only the air-side pressure drop is needed, so the coil runs in dimensions-only mode.
            // The flag stays set on the caller's HXData after the search.
            mFanHXData.SolverParameters.RunDimensionsOnly = true;
            // The trial airflow is applied as a fixed value with uniform face velocities. The
            // velocities must be refreshed from the new rate before the coil reads its inputs,
            // which is why UpdateVelocities comes before SetCoilInputs.
            mFanHXData.AirSideData.FlowConfiguration.SetAirFlowRate(
                AirFlowRateType.UseFixedValue, AirVelocityDistribution.UniformVelocities,
                x[0], mFanHXData.AirSideDimensions);
            mFanHXData.AirSideData.UpdateVelocities(mFanHXData.AirSideDimensions);
            mFanHXSolver.SetCoilInputs(mFanHXData);
            mFanCoilResults = (HXCoilResults)mFanHXSolver.Run();
            // A failed coil run gives no usable pressure drop, so it is reported as
            // DangerNaNsEncountered instead of filling in a residual.
            if (!mFanCoilResults.Success())
            {
                return NLSCompResult.DangerNaNsEncountered;
            }
            double DPO = 0;
            double pfan = 0;
            // The external fan model receives the trial airflow and fills in DPO and pfan by
            // reference.
            mFanModel(x[0], ref DPO, ref pfan);
            mFanPower = pfan;
            // The residual is absolute, not normalized like the refrigerant-side ones. For
            // example, a fan value of 120 and a coil drop of 100 give f[0] = 20.
            f[0] = DPO - mFanCoilResults.OverallResults.AvgADP;
            return NLSCompResult.Success;
        }
        #endregion


        #region Creation of BRITERIOProps

        /// <summary>
        /// Create an instance of BRITERIOProps with specified refrigerant mixture.
        /// </summary>
        /// <param name="hxData"></param>
        /// <returns></returns>
        protected bool CreateBRITERIOProps(HXData hxData) {
            // An existing instance is reconfigured rather than replaced. Because several solve
            // methods dispose and null the field in their finally blocks, a later call usually
            // creates a new one here.
            if (mBRITERIOProps == null ) {
                mBRITERIOProps = new BRITERIOProps();
            }
            //Add this due to repeated property call issues.
            mBRITERIOProps.ForceSetupCall = true;

            mBRITERIOProps.IgnoreMixingParameterWarning = true;


            // Set BRITERIO Prop parameters and initialize them.
            if (!mBRITERIOProps.Initialize(hxData.LibraryPaths.PropertyLibraryPath,
                                       hxData.LibraryPaths.PropertyLibraryDataPath)) {

                // An initialization failure returns false rather than throwing. Every caller shown
                // turns the false result into its own ApplicationException.
                Trace.WriteLine("Failed to initialize BRITERIOProps with paths :" + hxData.LibraryPaths.PropertyLibraryPath,
                    "\n and \n" + hxData.LibraryPaths.PropertyLibraryDataPath);

                return false;
            }
            // These refrigerant checks read the mHXData field, not the hxData parameter, so the
            // field must hold this coil's data before the call. Each solve method assigns it
            // before calling here.
            if (mHXData.FlowData.TubeSideFluid == (int) Refrigerant.RefropMixture) {
                // The mixture is passed as the result of Clone() rather than as the FlowData
                // instance itself. A failure is traced and then thrown, not returned as false.
                if (!mBRITERIOProps.CreateRefpropMixture((FluidMixture) mHXData.FlowData.FluidMixture.Clone())) {
                    Trace.WriteLine(Resources.ERR_INIT_REFPROP_MIXTURE);
                    throw new ApplicationException(Resources.ERR_INIT_REFPROP_MIXTURE);
                }
            }

            // User fluid files and user mixture files both take their path from UserFluidFilePath.
            if (mHXData.FlowData.TubeSideFluid == (int) Refrigerant.RefpropUserFluidFile) {
                 mBRITERIOProps.RefpropUserFluidFile = mHXData.FlowData.UserFluidFilePath; 
            }

            if (mHXData.FlowData.TubeSideFluid == (int) Refrigerant.RefpropUserMixtureFile) {
                    mBRITERIOProps.RefpropUserMixtureFile = mHXData.FlowData.UserFluidFilePath;
            }

            // The library selection is made in order. The REFPROP fluid-file library type or a
            // REFPROP user fluid overrides the BRITERIO, CoolProp or CATT choice made just above, and
            // CoolPropWeb then falls back to BRITERIO. Plain REFPROP is the default library.
            if (hxData.ApplicationData.PropertyLibraryType == (int) LibraryName.BRITERIO) {
                mBRITERIOProps.Library = LibraryName.BRITERIO;
            }
            else if (hxData.ApplicationData.PropertyLibraryType == (int) LibraryName.CoolProp) {
                mBRITERIOProps.Library = LibraryName.CoolProp;
            }
            else if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.CATT) {
                mBRITERIOProps.Library = LibraryName.CATT;
            }
            // Choosing the REFPROP fluid-file library, or any of the four REFPROP user-fluid
            // options, sets the Refprop library regardless of the library chosen above, and then
            // loads the user library.
            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.RefpropFluidFile ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.RefpropUserFld ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.RefpropUserDef ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.RefpropUserMix ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.RefpropUserMixture) {
                mBRITERIOProps.Library = LibraryName.Refprop;
                string userFluidFile = "";
                PropertyInputs inVars = PropertyInputs.PTInputs;
                // RefpropUserFld and RefpropUserMix load without a fluid file, while
                // RefpropUserDef and RefpropUserMixture use UserFluidFilePath. The Mix variants
                // use pressure-temperature-composition inputs and the others use
                // pressure-temperature. The default branch is reached only when the fluid-file
                // library type is chosen with a tube-side fluid outside these four, and it throws.
                switch ((Refrigerant)hxData.FlowData.TubeSideFluid) {
                    case Refrigerant.RefpropUserFld:
                        userFluidFile = "";
                        inVars = PropertyInputs.PTInputs;
                        break;
                    case Refrigerant.RefpropUserMix:
                        userFluidFile = "";
                        inVars = PropertyInputs.PTxInputs;
                        break;
                    case Refrigerant.RefpropUserDef:
                        userFluidFile = hxData.FlowData.UserFluidFilePath;
                        inVars = PropertyInputs.PTInputs;
                        break;
                    case Refrigerant.RefpropUserMixture:
                        userFluidFile = hxData.FlowData.UserFluidFilePath;
                        inVars = PropertyInputs.PTxInputs;
                        break;
                    default:
                        throw new ApplicationException("Invalid user defined fluid option");
                }

                // Loads the user library from UserPropertyLibraryPath with an empty data path. A
                // failure is traced and thrown.
                if (!mBRITERIOProps.InitializeLibrary(hxData.FlowData.UserPropertyLibraryPath, "", inVars, userFluidFile))
                {
                    Trace.WriteLine(Resources.ERR_INIT_USER_FLUID_LIBRARY);
                    throw new ApplicationException(Resources.ERR_INIT_USER_FLUID_LIBRARY);
                }
            }
            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.CoolPropWeb) {
                mBRITERIOProps.Library = LibraryName.BRITERIO;
            }
            mBRITERIOProps.ForceSetupCall = true;
            return true;
        }

        #endregion

        #region Function that returns airflow rate guess based on pressure drop (For interlinked models only)

        /// <summary>
        /// This method solves for required airflow with constant airflow rate. This routine calls the 
        /// user-defined external fan model to determine the pressure drop across 
        /// the coil and the power used. The aux model must return the
        /// air pressure drop and fan power for the given airflow rate.
        /// If there is an error, the method returns false and the error is
        /// available in message string.
        /// </summary>
        /// <param name="hxData"></param>
        /// <param name="hxSolver"></param>
        /// <param name="guessAirFlowRate"></param>
        /// <param name="fanPower"> Returns the fan power estimate </param>
        /// <param name="fanModel"></param>
        /// <param name="message"></param>
        /// <returns></returns>

        public bool SolveAirFlowRate(HXData hxData, IHXSolver hxSolver, 
                                     ref double guessAirFlowRate, ref double fanPower, 
                                     RunFanModelDelegate fanModel,
                                     ref string message )
        {
            // The guess is copied into the one-element unknown array. The ref parameters are
            // overwritten only on success.
            double[] x ={guessAirFlowRate};
            try{
                // The coil, the solver and the fan model are kept in fields because
                // EvaluateCoilAirDP must match the fixed solver-callback signature.
                mFanHXData = hxData;
                mFanHXSolver = hxSolver;
                mFanModel = fanModel;
                //Create the air-side solver.
                MELTEREN.FenreRix.NLSolvers.INLSolver solver = null;

                // This search always uses the hybrid method, capped at 50 iterations, with the
                // solver's default tolerances.
                solver = new MELTEREN.FenreRix.NLSolvers.Hybrid();

                solver.SetMaxIterations(50);

                NLSCompResult iterResult = solver.Solve(1, x, EvaluateCoilAirDP );

                if (iterResult != NLSCompResult.Success) 
                {
                    // The failure text joins the solver status with the last fan coil run's error
                    // message.
                    message = iterResult.ToString() + mFanCoilResults.ErrorMessage;
                    return false;
                }
                guessAirFlowRate = x[0];
                fanPower = this.mFanPower;
            }
            catch (System.Exception ex){
                message = ex.Message;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Forward difference Jacobian used by the non-linear solvers.
        /// </summary>
        /// <returns></returns>
        private NLSCompResult Jacobian(int   nVar,
                                                  int   nfuncs,
                                                  double[] x,
                                                  double epsFuncEval,
                                                  double[] fvec,
                                                  FEvaluation funcEval,
                                                  double[,] fdjac)
        {
            // Forward-difference Jacobian: column j is (f(x + h e_j) - f(x)) / h. The step factor
            // actually used is the fixed 0.001 assigned below, so h = 0.001 |x_j|, or 0.001 when
            // x_j is zero. For example, x_j = 1.2 gives h = 0.0012.
            double macheps = Machine.MACHEPS();
            double epsfcn = Math.Sqrt(Math.Max(epsFuncEval, macheps));
            double temp, h;
            double[] fvec1 = new double[nVar];
            NLSCompResult iresult = NLSCompResult.OperationIllegal;
            epsfcn = 0.001;

            // x is perturbed in place and restored after each column. An evaluation that returns
            // FcnUserEvalFailure ends the routine before x[j] is restored.
            for (int j = 0; j < nVar; j++)
            {
                temp = x[j];
                h = epsfcn * Math.Abs(x[j]);
                if (h == 0.0) { h = epsfcn; }
                x[j] = temp + h;
                // Passes nVar for both counts, so the Jacobian is square. Only FcnUserEvalFailure
                // aborts; any other status still fills the column from fvec1.
                iresult = funcEval.Invoke(nVar, nVar, x, fvec1);
                if (iresult == NLSCompResult.FcnUserEvalFailure)
                {
                    return iresult;
                }
                x[j] = temp;
                for (int i = 0; i < nVar; i++)
                {
                    // fvec is the residual the caller already evaluated at the unperturbed x, so
                    // each column costs one extra evaluation.
                    fdjac[i, j] = (fvec1[i] - fvec[i]) / h;
                }
            }
            return NLSCompResult.Success;
        }

        #endregion

        #region Evaluate coil for target outlet saturation temperature for auxiliary FTF-2D

        /// <summary>
        /// Enthalpy at the given pressure and temperature.
        /// </summary>
        private double GetRequiredhForTemperature(BRITERIOProps cprops, Refrigerant refrigerant, double outT, double actualP) {
             double h = cprops.hPT(actualP, outT, refrigerant);
            return h;
        }

        /// <summary>
        /// Target enthalpy for a saturation delta at pressure actualP. A positive delta is measured
        /// above the dew temperature; zero or a negative delta is measured from the bubble
        /// temperature. For example, a dew temperature of 10 with a delta of 5 gives hPT at 15, and
        /// a bubble temperature of 40 with a delta of -3 gives hPT at 37.
        /// </summary>
        private double GetRequiredhForSatDelta(BRITERIOProps cprops, Refrigerant refrigerant, double satdelta, double actualP)
        {
            double satTemp = 0;
            if (satdelta > 0)
            {
                satTemp = cprops.Tdew(actualP, refrigerant);
            }
            else
            {
                satTemp = cprops.Tbubble(actualP, refrigerant);
            }
            double h = cprops.hPT(actualP, satTemp + satdelta, refrigerant);
            return h;
        }

        /// <summary>
        /// This delegate method is called by the hybrid non-linear solver. This routine solves the auxiliary
        /// FTF-2D coil and tries to match teh target outlet saturaiton temperature the coil must discharge at. 
        /// </summary>
        /// <param name="n"></param>
        /// <param name="m"></param>
        /// <param name="x"></param>
        /// <param name="f"></param>
        /// <returns></returns>
        private NLSCompResult EvaluateTFCoilForOutT(int n, int m, double[] x, double[] f) {
            // Residual for a tube-fin target outlet temperature. It runs the coil at x[0] times
            // mGuessMdot and returns the relative gap between the outlet value and the target
            // value at the run's outlet pressure.
            double localMdot = x[0];

            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            // A zero or negative multiplier is rejected before HXData is changed, and the solver
            // receives FcnUserEvalFailure.
            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Sets the total inlet flow over all of the coil's inlet streams to the scaled
                // guess.
                HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, localMdot * mGuessMdot);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating TF Solver.");
                // A new HXFTFSolver is created for every evaluation, so the caller's coil solver
                // is not the one that runs here.
                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFTFSolver();
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating TF Solver Done.");
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                // A failed run is counted and reported as FcnUserEvalFailure. mCoilResults keeps
                // the failed results, whose error message the solve method later appends.
                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: TF Solver Run Complete.");
                // The props are created lazily after the first successful run, because the
                // previous solve's finally block may have disposed and nulled them.
                if (mBRITERIOProps == null) {
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating New BRITERIOProps.");
                    if (!CreateBRITERIOProps(mHXData)) {
                        throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                    }
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating new BRITERIOProps and InitDone.");
                }


                double actP = mCoilResults.OverallResults.AvgROutPressure;

                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;

                double targH = 0.0;
                // Glycols are compared on temperature instead of enthalpy, so actH and targH then
                // hold the outlet and target temperatures. For example, an outlet of 300 against a
                // target of 310 gives a residual of about -0.032.
                if (BRITERIOProps.IsGlycol((Refrigerant)mHXData.FlowData.TubeSideFluid)) {
                    actH = mCoilResults.OverallResults.AvgROutTemperature;
                    targH = mTargetOutT;
                }
                else {
                    // For other fluids the target enthalpy is taken at the outlet pressure this
                    // run produced, so the target moves as the pressure drop changes with flow.
                    targH = mBRITERIOProps.hPT(actP, mTargetOutT, (Refrigerant)mHXData.FlowData.TubeSideFluid);
                }

                // Dividing by the target makes the residual dimensionless, so one TOLF value
                // serves every fluid. For example, actH 250000 and targH 260000 give about
                // -0.0385.
                f[0] = (actH - targH) / targH;

                // Reports the multiplier x[0] rather than the actual flow, together with the
                // residual.
                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0], };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateTFCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }


        /// <summary>
        /// Microchannel version of the outlet-temperature residual. The flow goes to the inlet
        /// headers, a fresh HXFMCSolver is created, and CreateJTA rebuilds the JTA before each run.
        /// </summary>
        private NLSCompResult EvaluateMCCoilForOutT(int n, int m, double[] x, double[] f) {

            double localMdot = x[0];

            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";

                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Sets the total flow over the coil's headers to the scaled guess.
                HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, localMdot * mGuessMdot);

                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFMCSolver();

                string error = "";
                // CreateJTA runs after the new flow is set and before SetCoilInputs. A failure
                // returns DangerNaNsEncountered and adds the builder's error text to
                // mCoilErrorMessage.
                if (!mHXData.CreateJTA(ref error)) {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                // The props are created lazily, and only after a successful run.
                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData)) {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }

                double actPress = mCoilResults.OverallResults.AvgROutPressure;

                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;

                double targH = 0.0;
                // As in the tube-fin version, glycols compare outlet temperature with mTargetOutT,
                // and other fluids compare enthalpy.
                if (BRITERIOProps.IsGlycol((Refrigerant)mHXData.FlowData.TubeSideFluid)) {
                    actH = mCoilResults.OverallResults.AvgROutTemperature;
                    targH = mTargetOutT;
                }
                else {

                    targH = mBRITERIOProps.hPT(actPress, mTargetOutT, (Refrigerant)mHXData.FlowData.TubeSideFluid);
                }
                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateMCCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }

        #endregion

        #region Guess Functions

        /// <summary>
        /// A generic mass flow rate guess routine used to solve for target outlet superheat of evaporator.
        /// Outlet pressure and state must be known. Inlet should be given as enthalpy. Approximate
        /// pressure drop across coil can be specified to improve the mass flow rate guess. 
        /// The guess is returned in the mdot&amp; parameter. GuessPin &amp; mdot returned and Cp used for the same are in SI units.
        /// </summary>
        /// <param name="hxData"></param>
        /// <param name="cprops"></param>
        /// <param name="Pout"></param>
        /// <param name="Superheat"></param>
        /// <param name="hin"></param>
        /// <param name="EstimateTsatDrop"></param>
        /// <param name="GuessPin"></param>
        /// <param name="mdot"></param>
        public static void GuessPinMdot_PoutSuperheatEnthalpy(HXData hxData, BRITERIOProps cprops,
            double Pout, double Superheat, double hin, double EstimateTsatDrop, ref double GuessPin, ref double mdot)
        {
            // Uses the caller's props when given. When cprops is null it creates and initializes
            // its own instance, and the result of Initialize is not checked.
            BRITERIOProps cp = null;
            if (cprops == null)
            {
                cp = new BRITERIOProps();
                cp.Initialize(hxData.LibraryPaths.PropertyLibraryPath, hxData.LibraryPaths.PropertyLibraryDataPath);
            }
            else {
                cp = cprops;
            }

            Refrigerant R = (Refrigerant)hxData.FlowData.TubeSideFluid;

            // Tbubble_out holds the dew temperature at Pout, and Tin holds the outlet temperature,
            // that dew temperature plus Superheat. For example, a dew temperature of 5 and a
            // superheat of 3 give hout at 8.
            double Tbubble_in = 0.0;
            double Tbubble_out = cp.Tdew(Pout, R);
            double Tin = Tbubble_out + Superheat;
            double hout = cp.hPT(Pout, Tin, R);
            // An EstimateTsatDrop of exactly zero places the inlet at Pout. Otherwise the inlet is
            // at the bubble pressure of the dew temperature raised by the drop; for example, 5
            // plus 2 gives Pbubble at 7.
            if (EstimateTsatDrop == 0.0)
            {
                GuessPin = Pout;
            }
            else
            {
                Tbubble_in = Tbubble_out + EstimateTsatDrop;
                GuessPin = cp.Pbubble(Tbubble_in, R);
            }

            //Finding Cp etc.
            CAIRITF Air = new CAIRITF();
            Air.Initialize();
            // Only cell [1,1] of the inlet air temperature and humidity grids is read, and only
            // velocity cell (1,1) further down.
            double Tair_in = hxData.AirSideData.Temperature[1, 1];
            double PHI_in = hxData.AirSideData.RelativeHumidity[1, 1];

            double Pfan_in = hxData.AirSideData.Pressure;
            double hdp = Air.h_TPRH(Tair_in, Pfan_in, PHI_in, UnitSystem.SI);

            // The air outlet temperature is taken as the midpoint between the inlet air
            // temperature and the refrigerant dew temperature.
            double Tair_out = (Tair_in + Tbubble_out)/2.0;
            double hdpout = Air.h_TPRH(Tair_out, Pfan_in, PHI_in, UnitSystem.SI);
            double Cpair = 1009.0;
            // The property call replaces the 1009 starting value.
            Cpair = Air.Cp_TPRH(Tair_in, Pfan_in, PHI_in, UnitSystem.SI);

            double Vface = 0.0;
            Vface = hxData.AirSideData.GetVelocity(1, 1);
            double Omega_in = Air.W_TPRH(Tair_in, Pfan_in, PHI_in, UnitSystem.SI);
            double rho_air_in = Air.rho_TPRH(Tair_in, Pfan_in, PHI_in, UnitSystem.SI);
            double A_total = hxData.AirSideDimensions.CoilFaceArea;

            // Dry-air flow is (1 - humidity ratio) times face velocity times inlet density times
            // face area. For example, 0.99 × 2 × 1.2 × 0.5 gives 1.188.
            double mdot_dry_air = (1.0 - Omega_in) * Vface * rho_air_in * 
                A_total;
            double effectiveness = 0.7;
            // The air-side heat is divided by an effectiveness of 0.7, and the refrigerant flow is
            // q divided by (hin - hout). For example, 1.188 × 1006 × (6 - 25) / 0.7 ≈ -32439; with
            // hin - hout = -160000 the guess is about 0.203.
            double q_air = mdot_dry_air * Cpair * (Tair_out - Tair_in) / effectiveness;
            mdot = q_air / (hin - hout);

        }


        /// <summary>
        /// Guesses the inlet pressure and mass flow rate from the given outlet and inlet fluid states.
        /// </summary>
        /// <param name="hxData"></param>
        /// <param name="OutletState"></param>
        /// <param name="Para1"></param>
        /// <param name="Para2"></param>
        /// <param name="InletState"></param>
        /// <param name="Para3"></param>
        /// <param name="Para4"></param>
        /// <param name="EstimateTsatDrop"></param>
        /// <param name="GuessPin"></param>
        /// <param name="mdot"></param>
        public static void GuessPinMdot_FluidStateParameter(HXData hxData, FluidStateParameter OutletState, 
            double Para1, double Para2, FluidStateParameter InletState, double Para3, double Para4, double EstimateTsatDrop, 
            ref double GuessPin, ref double mdot)
        {
            // Turns the outlet and inlet state descriptions into an outlet pressure, a superheat
            // and an inlet enthalpy, then passes them to the routine above together with its own
            // props, which it disposes afterwards.
            BRITERIOProps cp = new BRITERIOProps();
            cp.Initialize(hxData.LibraryPaths.PropertyLibraryPath, hxData.LibraryPaths.PropertyLibraryDataPath);
            Refrigerant R = (Refrigerant)hxData.FlowData.TubeSideFluid;
            double outP = 0.0;
            double SH = 0.0;
            double hin = 0.0;
            double Pin=0.0;
            double Tin=0.0;
            // SaturatedPDelta takes the pressure and the delta directly. SaturatedTActualT takes a
            // saturation temperature and an actual temperature, so the superheat is their
            // difference; for example, 5 and 12 give 7. SaturatedTDelta takes the saturation
            // temperature and the delta. Temperatures are turned into pressure on the dew curve,
            // and any other state throws.
            switch (OutletState)
            {
                case FluidStateParameter.SaturatedPDelta:
                    outP = Para1;
                    SH = Para2;
                    break;
                case FluidStateParameter.SaturatedTActualT:
                    outP = cp.Pdew(Para1, R);
                    SH = Para2-Para1;
                    break;
                case FluidStateParameter.SaturatedTDelta:
                    outP = cp.Pdew(Para1, R);
                    SH = Para2;
                    break;
                default:
                    throw new ApplicationException("Invalid FluidStateParameter");
            }
            // The temperature-based inlet states find the inlet pressure on the bubble curve.
            // SinglePhasePT reads Para3 as pressure and Para4 as temperature. Pin is used only
            // inside this switch; the routine below receives just the enthalpy.
            switch (InletState)
            {
                case FluidStateParameter.SaturatedTActualT:
                    Pin = cp.Pbubble(Para3, R);
                    hin = cp.hPT(Pin, Para4, R);
                    break;
                case FluidStateParameter.SaturatedTDelta:
                    Pin = cp.Pbubble(Para3, R);
                    hin= cp.hPT(Pin, Para3 + Para4, R);
                    break;
                case FluidStateParameter.SaturatedPx:
                    Pin = Para3;
                    hin =cp.hPx(Pin,Para4,R);
                    break;
                case FluidStateParameter.SinglePhasePT:
                    hin = cp.hPT(Para3,Para4,R);
                    break;
                case FluidStateParameter.SaturatedPDelta:
                    Pin = Para3;
                    Tin = cp.Tbubble(Pin, R);
                    hin = cp.hPT(Pin, Tin + Para4, R);
                    break;
                default:
                    throw new ApplicationException("Invalid FluidStateParameter");
            }

            // Uses the same props instance for the whole guess, then releases it.
            GuessPinMdot_PoutSuperheatEnthalpy(hxData,  cp, outP, SH, hin, EstimateTsatDrop,
                ref GuessPin, ref mdot);
            cp.Dispose();
            cp = null;

        }

        /// <summary>
        /// A generic mass flow rate guess routine used closely agree with the satdelta value.
        /// </summary>
        /// <param name="hxData"></param>
        /// <param name="satDelta"></param>
        /// <param name="estimatedTsatDrop">Airside constraint. If 0, then the value is ignored.</param>
        /// <returns></returns>
        public static double GetMdotGuessForSatDelta(HXData hxData, double satDelta, double estimatedTsatDrop)
        {
            // Estimates the flow for a target saturation delta from the coil's total inlet state.
            // The outlet pressure comes from an optional saturation drop, the outlet enthalpy is
            // taken at Tsat - drop + satDelta, and the heat comes from bringing the air to the
            // mean of its temperature and Tsat - drop.
            double mdotGuess = 0;
            HXStreamState inletState = hxData.GetTotalInletStreamState();
            Refrigerant refrigerant = (Refrigerant)hxData.FlowData.TubeSideFluid;
            double inletPressure = 0;
            double inletTemperature = 0;
            double inletEnthalpy = 0;
            double inletMdot = 0;
            double outletPressureGuess, outletEnthalpyGuess;
            BRITERIOProps cprops = new BRITERIOProps();
            // The props are initialized here and a failure throws. The instance is not disposed in
            // this method.
            if(!cprops.Initialize(hxData.LibraryPaths.PropertyLibraryPath,hxData.LibraryPaths.PropertyLibraryDataPath)) {
                throw new ApplicationException("Failed to initialize BRITERIOProps");
            }
            HXSolver.GetInletStreamProperties(inletState,cprops,
                refrigerant,ref inletPressure,ref inletTemperature,ref inletMdot,ref inletEnthalpy);
            double tSat = cprops.Tsat(inletPressure, refrigerant);
            // A zero or negative drop is clamped to zero, which keeps the outlet at the inlet
            // pressure. For example, Tsat 45, a drop of 2 and a satDelta of -5 give the outlet
            // pressure Psat(43) and the outlet enthalpy at 38.
            if (estimatedTsatDrop <= 0)
            {
                estimatedTsatDrop = 0;
                outletPressureGuess = inletPressure;
            }
            else {
                outletPressureGuess = cprops.Psat(tSat-estimatedTsatDrop,refrigerant);
            }
            double satTemp = tSat - estimatedTsatDrop + satDelta;
            double tbub = tSat - estimatedTsatDrop;
            outletEnthalpyGuess = cprops.hPT(outletPressureGuess, satTemp, refrigerant);

            double airTemp = hxData.AirSideData.GetTemperature(1,1);
            double specHum = hxData.AirSideData.GetMoisture(1,1);

            double Tave = 0.0;
            // The air is taken to leave at the average of its inlet temperature and the outlet
            // saturation temperature tbub.
            Tave= (airTemp + tbub) * 0.5;
            CAIRITF air=new CAIRITF();
            // Air properties use a fixed pressure of 101325 and pass the GetMoisture value as the
            // fourth argument.
            double rho= air.rho_TPRH(airTemp, 101325, specHum, UnitSystem.SI);
            double mass_air =rho * hxData.GetCoilFaceArea()   *hxData.AirSideData.GetVelocity(1,1);
            double h1=air.h_TPRH(airTemp,101325, specHum, UnitSystem.SI);
            double h2=air.h_TPRH(Tave,101325, specHum, UnitSystem.SI);
            double Cpa= air.Cp_TPRH(airTemp,101325, specHum, UnitSystem.SI);
	        double HCIN=mass_air*Cpa*(Tave-airTemp);
            // Abs keeps the guess positive whether the air is heated or cooled. For example, 1.2 ×
            // 1006 × 10 gives 12072, and over an enthalpy change of 150000 the guess is about
            // 0.0805.
            mdotGuess = Math.Abs(HCIN / (outletEnthalpyGuess - inletEnthalpy));

            return mdotGuess;

        }

        /// <summary>
        /// A generic mass flow rate guess routine used closely agree with the desired outlet temperature value.
        /// Note: This routine works only for 1phase fluids. (such as water and glycols).
        /// </summary>
        /// <param name="hxData"></param>
        /// <param name="reqdTout"></param>
        /// <returns></returns>
        public static double GetMdotGuessForOutletTFor1Phase(HXData hxData, double reqdTout) {
            // Only for water or glycol: the fluid flow is the air-side heat divided by Cp times
            // the fluid's temperature change.
            double mdotGuess = 0;
            HXStreamState inletState = hxData.GetTotalInletStreamState();
            Refrigerant refrigerant = (Refrigerant)hxData.FlowData.TubeSideFluid;
            // Any other fluid throws ArgumentException before any property setup.
            if (refrigerant != Refrigerant.Water && !BRITERIOProps.IsGlycol(refrigerant)) {
                throw new ArgumentException("This routine works for 1 phase fluids only such as water and glycols");
            }
            double inletPressure = 0;
            double inletTemperature = 0;
            double inletEnthalpy = 0;
            double inletMdot = 0;
            double reqTempRise=0;
            BRITERIOProps cprops = new BRITERIOProps();
            if (!cprops.Initialize(hxData.LibraryPaths.PropertyLibraryPath, hxData.LibraryPaths.PropertyLibraryDataPath)) {
                throw new ApplicationException("Failed to initialize BRITERIOProps");
            }
            double density = 0.0;
            double enthalpy = 0.0;
            double enthalpyPr = 0.0;
            double CpFluid = 0.0;
            double viscos = 0.0;
            // Water uses the standard inlet property routine and a fixed Cp of 4180. Glycols take
            // the inlet pressure and temperature straight from the stream state and get Cp from
            // TransPTGlycols.
            if (refrigerant == Refrigerant.Water)
            {
                HXSolver.GetInletStreamProperties(inletState, cprops,
                    refrigerant, ref inletPressure, ref inletTemperature, ref inletMdot, ref inletEnthalpy);
                CpFluid = 4180.0;
            }
            else {
                inletPressure = inletState.Pressure;
                inletTemperature = inletState.Temperature;
                cprops.TransPTGlycols(inletPressure, inletTemperature, ref density, ref enthalpy, ref enthalpyPr,
                    ref CpFluid, ref viscos, refrigerant);
            }
            double tempLocal = inletTemperature;
            double tempExit = reqdTout;
                
            
            // The air is taken to reach the mean of its inlet temperature and the fluid's average
            // temperature Tave.
            double Tave = (tempLocal + tempExit) * 0.5;
            // reqTempRise is Cp times (Tout - Tin), an enthalpy change per unit mass rather than a
            // temperature. For example, 4180 × (50 - 40) gives 41800.
            reqTempRise = (tempExit - tempLocal) * CpFluid;
            double airTemp = hxData.AirSideData.GetTemperature(1, 1);
            double specHum = hxData.AirSideData.GetMoisture(1, 1);
            double Tavg = 0.0;
            Tavg = (airTemp + Tave) * 0.5;
            CAIRITF air = new CAIRITF();
            double rho = air.rho_TPRH(airTemp, 101325, specHum, UnitSystem.SI);
            double densAirMV = rho * hxData.GetCoilFaceArea() * hxData.AirSideData.GetVelocity(1, 1);
            double h1 = air.h_TPRH(airTemp, 101325, specHum, UnitSystem.SI);
            double h2 = air.h_TPRH(Tavg, 101325, specHum, UnitSystem.SI);
            double Cpa = air.Cp_TPRH(airTemp, 101325, specHum, UnitSystem.SI);
            double HCAIR = densAirMV * Cpa * (Tavg - airTemp);
            // For example, an air term of 1.2 × 1006 × 12 = 14486 over 41800 gives about 0.347. A
            // required outlet equal to the inlet temperature makes reqTempRise zero, and the
            // double division then gives Infinity or NaN.
            mdotGuess = Math.Abs(HCAIR / reqTempRise);
            return mdotGuess;

        }
        #endregion

        #region Target Subcooling Routines

        /// <summary>
        /// Residual for a tube-fin subcooling or superheat target. It handles the flow as the
        /// outlet-temperature callback does, but takes the target enthalpy from
        /// GetRequiredhForSatDelta with mSatDelta at the run's outlet pressure.
        /// </summary>
        private NLSCompResult EvaluateTFCoil(int n, int m, double[] x, double[] f) {
            double localMdot = x[0];

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Sets the total inlet-stream flow to the multiplier times the stored guess.
                HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, localMdot * mGuessMdot);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating TF Solver.");
                // A new tube-fin solver is created for every trial.
                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFTFSolver();
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating TF Solver Done.");
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                // A failed run is counted, and its results remain in mCoilResults for the error
                // report.
                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: TF Solver Run Complete.");
                // The props are created only after a successful run, and only when the previous
                // solve left the field null.
                if (mBRITERIOProps == null) {
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating New BRITERIOProps.");
                    if (!CreateBRITERIOProps(mHXData)) {
                        throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                    }
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating new BRITERIOProps and InitDone.");
                }

                double actP = mCoilResults.OverallResults.AvgROutPressure;

                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;

                // The target follows the run's own outlet pressure, so only the enthalpy is
                // matched, not the pressure.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid, mSatDelta, actP);

                // For example, actH 240000 against targH 250000 gives -0.04.
                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateTFCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }

        /// <summary>
        /// Solver-independent sat-delta residual used by SolveForTargetSatDelta. For each run it
        /// sets the full-coil inlet flow, rebuilds the JTA, and creates a new instance of
        /// mIHXSolverType through Activator, which needs a public parameterless constructor.
        /// </summary>
        private NLSCompResult EvaluateHXForTargetSatDelta(int n, int m, double[] x, double[] f) {
            double localMdot = x[0];

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Uses SetFullCoilInletMassFlowRate instead of the stream- or header-specific
                // setters used by the other callbacks.
                mHXData.SetFullCoilInletMassFlowRate(localMdot * mGuessMdot);

                string error = "";
                // The JTA is rebuilt after the flow changes and before the new solver reads its
                // inputs.
                if (!mHXData.CreateJTA(ref error)) {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                // A fresh solver of the caller's type is created for each trial.
                mSolver = Activator.CreateInstance(mIHXSolverType) as IHXSolver;
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData)) {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }

                double actPress = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // The target enthalpy is taken at the run's outlet pressure, as in the tube-fin
                // callback.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid, mSatDelta, actPress);
                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateTFCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }

        /// <summary>
        /// Microchannel subcooling residual. It is the only callback that also disposes its
        /// HXFMCSolver in a finally block, so the solver is released on success, on failure and on
        /// exception.
        /// </summary>
        private NLSCompResult EvaluateMCCoil(int n, int m, double[] x, double[] f) {
            double localMdot = x[0];

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Sets the total header inlet flow to the multiplier times the stored guess.
                HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, localMdot * mGuessMdot);

                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFMCSolver();

                string error = "";
                // A JTA failure returns DangerNaNsEncountered before the solver is given any
                // inputs.
                if (!mHXData.CreateJTA(ref error)) {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                // On a failed run the solver is disposed here, and the finally block below runs as
                // well.
                if (!mCoilResults.Success()) {
                    (mSolver as HXFMCSolver).Dispose();
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                // The props are created lazily after the first successful microchannel run.
                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData)) {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }

                double actPress = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // The target comes from mSatDelta at the run's outlet pressure.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid, mSatDelta, actPress);
                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateMCCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
            finally {
                // Runs on every return from the try block. The early cancel and flow checks return
                // before the try and are not covered. mSolver still refers to the disposed
                // instance afterwards.
                if (mSolver != null) {
                    (mSolver as HXFMCSolver).Dispose();
                }
            }
        }

        /// <summary>
        /// Creates the non-linear solver of the given type.
        /// </summary>
        /// <param name="solverType"></param>
        /// <param name="solver"></param>
        private void AssignNLSolver(HXNLSolver solverType, ref INLSolver solver) {
            // Maps the enum to a concrete solver; the secant, modified Newton and direct
            // substitution choices of the CoilDesigner callers use Broyden's (secant) method,
            // Newton and the hybrid method. An unknown value throws, so callers never receive a
            // null solver.
            switch (solverType) {
                // Broyden and Secant map to one implementation, and so do the two pairs below.
                case HXNLSolver.Broyden:
                case HXNLSolver.Secant:
                    solver = new MELTEREN.FenreRix.NLSolvers.Broyden();
                    return;
                case HXNLSolver.Dogleg:
                    solver = new MELTEREN.FenreRix.NLSolvers.Dogleg();
                    return;
                case HXNLSolver.Hybrid:
                case HXNLSolver.DirectSubstitution:
                    solver = new MELTEREN.FenreRix.NLSolvers.Hybrid();
                    return;
                case HXNLSolver.LM:
                    solver = new MELTEREN.FenreRix.NLSolvers.LM();
                    return;
                case HXNLSolver.Newton:
                case HXNLSolver.ModifiedNewton:
                    solver = new MELTEREN.FenreRix.NLSolvers.Newton();
                    return;
                default:
                    throw new ApplicationException("Invalid non-linear solver type specified.");
            }
        }

        /// <summary>
        /// Solves for target subcooling of condenser using an iterative routine
        /// A public wrapper method in HXIterativeSolver.
        /// </summary>
        /// <param name="subcoolingK"></param>
        /// <returns></returns>
        public HXCoilResults SolveTFSubcooling(HXFTFSolver coilSolver, HXData hxData,
                double subcoolingK, ref double guessMdotTotal) {
            // Uses the hybrid method, 50 iterations, and a tolerance of 1e-05 on the normalized
            // residual.
            return SolveTFSubcooling(coilSolver, hxData, subcoolingK, ref guessMdotTotal,
                HXNLSolver.Hybrid, 50, 1e-05);
        }

        #region Evaporator Solver routines


        /// <summary>
        /// Target saturation delta for every sat-delta callback: positive values are measured above
        /// the dew point, and zero or negative values from the bubble point, through
        /// GetRequiredhForSatDelta.
        /// </summary>
        private double mSatDelta;
        private double mInletQuality;
        /// <summary>
        /// Target outlet pressure for the evaporator callbacks. Their pressure residual is
        /// (mOutletPressure - actual) / mOutletPressure.
        /// </summary>
        private double mOutletPressure;

        /// <summary>
        /// Fixed total flow for the pressure-only evaporator solve, summed from the inlet streams
        /// or the inlet headers.
        /// </summary>
        private double mInletMdot;
        /// <summary>
        /// Scales for the evaporator unknowns: index 0 is inlet pressure and index 1 is flow. A
        /// starting point of {1, 1} therefore starts the solve at the caller's guesses.
        /// </summary>
        private double[] mNormalValue;
        /// <summary>
        /// Finds the inlet pressure and the total flow together, so that the outlet reaches
        /// outSatPressure with the delta outSatDelta. The fixed inlet enthalpy is evaluated at
        /// outSatPressure and quality inQuality, not at the guessed inlet pressure. Both ref
        /// guesses are overwritten only on success.
        /// </summary>
        public HXCoilResults SolveForEvaporatorOutlet(HXSolver solver, HXData hxData, double outSatPressure, double outSatDelta,
            double inQuality, ref double guessMDot, ref double guessInP, HXNLSolver nlSolverType,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate)
        {
            //Added to allow multiple runs
            mRunCountSuccess=0;
            // Both counters are reset so that RunCountSuccess and RunCountFailed describe only
            // this solve.
            mRunCountFailed=0;
            mCoilResults = new HXCoilResults();


            HXCoilResults hxCoilResults=null;
            // The guesses become the scales of the normalized unknowns.
            this.mGuessMdot = guessMDot;
            this.mGuessPressure = guessInP;
            this.mInletQuality = inQuality;
            this.mOutletPressure = outSatPressure;
            this.mSatDelta = outSatDelta;
            this.mHXData = hxData;
            this.mSolver = solver;

            // Sanity initializations, should throw exception if not done.
            if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData))
            {
                throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
            }
            HXStreamState inletState = new HXStreamState();
            inletState.SetFluidState(FluidStateParameter.SaturatedPx, outSatPressure, inQuality, 0.0);
            double inletPressure = 0, inletTemperature = 0, inletEnthalpy = 0;
            double inletMdot = 0;
            // GetInletStreamProperties fills pressure, temperature, flow and enthalpy by
            // reference; only the enthalpy is kept.
            HXSolver.GetInletStreamProperties(inletState, mBRITERIOProps, (Refrigerant)this.mHXData.FlowData.TubeSideFluid,
                ref inletPressure, ref inletTemperature, ref inletMdot, ref inletEnthalpy);
            this.mInletEnthalpy = inletEnthalpy;

            this.mNormalValue = new double[] { mGuessPressure, mGuessMdot };

            this.mUpdateDelegate = updateDelegate;
            this.mCancelDelegate = cancelDelegate;
            double[] yNorm = { 1.0, 1.0 };

            HXFTFSolver ftf2DSolver;
            HXFMCSolver fmcSolver;
            HXUMCResSolver mcSolver;
            // A tube-fin coil needs an HXFTFSolver, and a microchannel coil an HXFMCSolver or
            // HXUMCResSolver; a wrong solver throws. Other coil types return an error result
            // without throwing. The check covers only the caller's solver, since the callback
            // builds its own solver from the coil data.
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveForEvaporatorOutlet: Creating HXFTFSolver");
                ftf2DSolver = solver as HXFTFSolver;
                if (ftf2DSolver == null)
                {
                    throw new ApplicationException("Solving for target outlet works only with Fast Solvers.");
                }
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel ||
                     hxData.HXType == HeatExchangerType.MicroChannelSerpentine)
            {
                fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null)
                {
                    mcSolver = solver as HXUMCResSolver;
                    if (mcSolver == null)
                        throw new ApplicationException("Solving for target subcooling/superheat works only with Fast Solvers.");
                
                }
            }
            else {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }
            MELTEREN.FenreRix.NLSolvers.INLSolver solver1 = null;
            AssignNLSolver(nlSolverType, ref solver1);


            // The limits are fixed at 50 iterations and a residual tolerance of 1e-4, whatever the
            // caller passes.
            solver1.SetMaxIterations(50);
            solver1.SetTOLF(1e-4);
            mTimer.Start();
            FDJacobian jacFunction = new FDJacobian(Jacobian);
            NLSCompResult iterResult = NLSCompResult.OperationIllegal;
            // Solve is called without a Jacobian delegate.
            iterResult = solver1.Solve(2, yNorm, EvaluateCoilsForEvaporatorOutlet);
            mTimer.End();
            mLastTimeSpan = mTimer.TimeSpan;

            if (iterResult != NLSCompResult.Success) {
                // mCoilResults is reset before the solve, so if no evaluation ever ran, the
                // fresh instance carries the error.
                mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed, iterResult.ToString() + "-" + mCoilResults.ErrorMessage +
                    Environment.NewLine + mCoilErrorMessage);
                return mCoilResults;
            }
            // yNorm[1] scales the flow and yNorm[0] the pressure. For example, guessInP 800000 and
            // yNorm[0] 0.95 give 760000.
            guessMDot = yNorm[1] * mGuessMdot;
            guessInP = yNorm[0] * mGuessPressure;


            // On success the error on the last run's results is cleared, and those results are
            // returned.
            mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
            return mCoilResults;
        }

        /// <summary>
        /// Solves for target outlet by finding the required guess mass flow rate given
        /// outlet saturation pressure and inlet fluid state.
        /// </summary>
        /// <param name="solver"></param>
        /// <param name="hxData"></param>
        /// <param name="outSatPressure"></param>
        /// <param name="outSatDelta"></param>
        /// <param name="inletState"></param>
        /// <param name="inletP1"></param>
        /// <param name="inletP2"></param>
        /// <param name="guessMDot"></param>
        /// <param name="guessInP"></param>
        /// <param name="nlSolverType"></param>
        /// <param name="updateDelegate"></param>
        /// <param name="cancelDelegate"></param>
        /// <returns></returns>
        public HXCoilResults SolveForEvaporatorOutlet(HXSolver solver, HXData hxData, double outSatPressure, double outSatDelta,
           FluidStateParameter inletState, double inletP1, double inletP2,
            ref double guessMDot, ref double guessInP, HXNLSolver nlSolverType,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate) {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Same two-unknown solve as the overload above, but the inlet state is any
            // FluidStateParameter given by inletP1 and inletP2.
            mRunCountFailed = 0;
            mCoilResults = new HXCoilResults();

                
            HXCoilResults hxCoilResults = null;
            this.mGuessMdot = guessMDot;
            this.mGuessPressure = guessInP;
            this.mOutletPressure = outSatPressure;
            this.mSatDelta = outSatDelta;
            this.mHXData = hxData;
            this.mSolver = solver;

            // Sanity initializations, should throw exception if not done.
            if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData)) {
                throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
            }
            HXStreamState inletStateX = new HXStreamState();
            // Unlike the overload above, the inlet state here does not depend on outSatPressure.
            inletStateX.SetFluidState(inletState, inletP1, inletP2, 0.0);
            double inletPressure = 0, inletTemperature = 0, inletEnthalpy = 0;
            double inletMdot = 0;
            HXSolver.GetInletStreamProperties(inletStateX, mBRITERIOProps, (Refrigerant)this.mHXData.FlowData.TubeSideFluid,
                ref inletPressure, ref inletTemperature, ref inletMdot, ref inletEnthalpy);
            this.mInletEnthalpy = inletEnthalpy;

            // Pressure is index 0 and flow index 1, matching the yNorm order read back below.
            this.mNormalValue = new double[] { mGuessPressure, mGuessMdot };

            this.mUpdateDelegate = updateDelegate;
            this.mCancelDelegate = cancelDelegate;
            double[] yNorm = { 1.0, 1.0 };
            HXFTFSolver ftf2DSolver;
            HXFMCSolver fmcSolver;
            HXUMCResSolver mcSolver;
            // Applies the same solver checks as the quality-inlet overload, with the same
            // throw-or-return split.
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveForEvaporatorOutlet: Creating HXFTFSolver");
                ftf2DSolver = solver as HXFTFSolver;
                if (ftf2DSolver == null)
                {
                    throw new ApplicationException("Solving for target outlet works only with Fast Solvers.");
                }
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel ||
                     hxData.HXType == HeatExchangerType.MicroChannelSerpentine)
            {
                fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null)
                {
                    mcSolver = solver as HXUMCResSolver;
                    if (mcSolver == null)
                        throw new ApplicationException("Solving for target subcooling/superheat works only with Fast Solvers.");

                }
            }
            else
            {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }


            MELTEREN.FenreRix.NLSolvers.INLSolver solver1 = null;
            AssignNLSolver(nlSolverType, ref solver1);

            // The limits are again fixed at 50 iterations and a TOLF of 1e-4.
            solver1.SetMaxIterations(50); solver1.SetTOLF(1e-4);
            mTimer.Start();
            FDJacobian jacFunction = new FDJacobian(Jacobian);
            NLSCompResult iterResult = NLSCompResult.OperationIllegal;
            // The residual callback builds its solver from the coil type, not from the caller's
            // solver.
            iterResult = solver1.Solve(2, yNorm, EvaluateCoilsForEvaporatorOutlet);
            mTimer.End();
            mLastTimeSpan = mTimer.TimeSpan;

            if (iterResult != NLSCompResult.Success) {
                mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed, iterResult.ToString() + "-" + mCoilResults.ErrorMessage +
                    Environment.NewLine + mCoilErrorMessage);
                return mCoilResults;
            }
            // Both refs are written only when the solve succeeds.
            guessMDot = yNorm[1] * mGuessMdot;
            guessInP = yNorm[0] * mGuessPressure;


            mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
            return mCoilResults;
        }
        //Evap HP
        public HXCoilResults SolveForEvaporatorOutlet(IHXSolver solver, HXData hxData, 
            FluidStateParameter outletState, 
            double outletStateParam1, double outletStateParam2,FluidStateParameter inletState, 
            double inletP1, double inletP2,
            ref double guessMDot, ref double guessInP, HXNLSolver nlSolverType,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate)
        {
            // mHXData is assigned first because CreateBRITERIOProps reads it, and the outlet
            // conversion below needs the props.
            this.mHXData = hxData;
            mCoilResults = new HXCoilResults();
            // Sanity initializations, should throw exception if not done.
            if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData))
            {
                throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
            }
            double outputSatPressure;
            double outSatDelta = outletStateParam2;
            // The outlet is given either as a pressure plus a delta, or as a saturation
            // temperature plus a delta turned into pressure on the dew curve. Any other state
            // throws before the run counters are reset.
            switch (outletState) {
                case FluidStateParameter.SaturatedPDelta:
                    outputSatPressure = outletStateParam1;
                    break;
                case FluidStateParameter.SaturatedTDelta:
                    outputSatPressure = mBRITERIOProps.Pdew(outletStateParam1, (Refrigerant)this.mHXData.FlowData.TubeSideFluid);
                    break;
                default:
                    throw new ApplicationException(String.Format(
                        "SolveForOutletSuperheat does not work with specified inlet state: {0}.", outletState));
            }
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            HXCoilResults hxCoilResults = null;
            this.mGuessMdot = guessMDot;
            this.mGuessPressure = guessInP;
            this.mOutletPressure = outputSatPressure;
            this.mSatDelta = outSatDelta;
            this.mHXData = hxData;
            this.mSolver = solver;
            // The solver type is recorded so that EvaluateHXForEvaporatorOutlet can create a new
            // instance of the caller's solver for each trial.
            this.mIHXSolverType =  solver.GetType();
            


            HXStreamState inletStateX = new HXStreamState();
            inletStateX.SetFluidState(inletState, inletP1, inletP2, 0.0);
            double inletPressure = 0, inletTemperature = 0, inletEnthalpy = 0;
            double inletMdot = 0;
            HXSolver.GetInletStreamProperties(inletStateX, mBRITERIOProps, (Refrigerant)this.mHXData.FlowData.TubeSideFluid,
                ref inletPressure, ref inletTemperature, ref inletMdot, ref inletEnthalpy);
            this.mInletEnthalpy = inletEnthalpy;

            this.mNormalValue = new double[] { mGuessPressure, mGuessMdot };

            this.mUpdateDelegate = updateDelegate;
            this.mCancelDelegate = cancelDelegate;
            double[] yNorm = { 1.0, 1.0 };

            //This constrains the solver to solveonly FTF/FMC based solvers.
            if (!(hxData.HXType == HeatExchangerType.TubeFin ||
                hxData.HXType == HeatExchangerType.MicroChannel ||
                hxData.HXType == HeatExchangerType.MicroChannelSerpentine))
            {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }

            MELTEREN.FenreRix.NLSolvers.INLSolver solver1 = null;
            AssignNLSolver(nlSolverType, ref solver1);

            solver1.SetMaxIterations(50); solver1.SetTOLF(1e-4);
            mTimer.Start();
            FDJacobian jacFunction = new FDJacobian(Jacobian);
            NLSCompResult iterResult = NLSCompResult.OperationIllegal;
            // Uses the callback that recreates the caller's solver type, not the one that picks a
            // solver by coil type.
            iterResult = solver1.Solve(2, yNorm, EvaluateHXForEvaporatorOutlet);
            mTimer.End();
            mLastTimeSpan = mTimer.TimeSpan;

            if (iterResult != NLSCompResult.Success) {
                mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed, iterResult.ToString() + "-" + mCoilResults.ErrorMessage +
                    Environment.NewLine + mCoilErrorMessage);
                return mCoilResults;
            }
            // For example, guessMDot 0.05 and yNorm[1] 1.1 give 0.055.
            guessMDot = yNorm[1] * mGuessMdot;
            guessInP = yNorm[0] * mGuessPressure;


            mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
            return mCoilResults;
        }

        //Evap AS
        public HXCoilResults SolveForEvaporatorOutlet(IHXSolver solver, HXData hxData,
           double outSatPressure, double outSatDelta,  FluidStateParameter inletState, double inletP1, double inletP2,
            ref double guessMDot, ref double guessInP, HXNLSolver nlSolverType,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate)
        {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Same as the overload above, except that the outlet is already given as a saturation
            // pressure and delta.
            mRunCountFailed = 0;
            mCoilResults = new HXCoilResults();


            HXCoilResults hxCoilResults = null;
            this.mGuessMdot = guessMDot;
            this.mGuessPressure = guessInP;
            this.mOutletPressure = outSatPressure;
            this.mSatDelta = outSatDelta;
            this.mHXData = hxData;
            this.mSolver = solver;
            // Recorded for the per-trial Activator call in EvaluateHXForEvaporatorOutlet.
            this.mIHXSolverType = solver.GetType();

            // Sanity initializations, should throw exception if not done.
            if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData)) {
                throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
            }
            HXStreamState inletStateX = new HXStreamState();
            inletStateX.SetFluidState(inletState, inletP1, inletP2, 0.0);
            double inletPressure = 0, inletTemperature = 0, inletEnthalpy = 0;
            double inletMdot = 0;
            HXSolver.GetInletStreamProperties(inletStateX, mBRITERIOProps, (Refrigerant)this.mHXData.FlowData.TubeSideFluid,
                ref inletPressure, ref inletTemperature, ref inletMdot, ref inletEnthalpy);
            this.mInletEnthalpy = inletEnthalpy;

            this.mNormalValue = new double[] { mGuessPressure, mGuessMdot };

            this.mUpdateDelegate = updateDelegate;
            this.mCancelDelegate = cancelDelegate;
            double[] yNorm = { 1.0, 1.0 };

            //This constrains the solver to solveonly FTF/FMC based solvers.
            if (!(hxData.HXType == HeatExchangerType.TubeFin ||
                hxData.HXType == HeatExchangerType.MicroChannel ||
                hxData.HXType == HeatExchangerType.MicroChannelSerpentine))
            {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }

            MELTEREN.FenreRix.NLSolvers.INLSolver solver1 = null;
            AssignNLSolver(nlSolverType, ref solver1);

            solver1.SetMaxIterations(50);
            solver1.SetTOLF(1e-4);
            mTimer.Start();
            FDJacobian jacFunction = new FDJacobian(Jacobian);
            NLSCompResult iterResult = NLSCompResult.OperationIllegal;
            // The two unknowns are inlet pressure and flow, scaled by mNormalValue.
            iterResult = solver1.Solve(2, yNorm, EvaluateHXForEvaporatorOutlet);
            mTimer.End();
            mLastTimeSpan = mTimer.TimeSpan;

            if (iterResult != NLSCompResult.Success) {
                mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed, iterResult.ToString() + "-" + mCoilResults.ErrorMessage +
                    Environment.NewLine + mCoilErrorMessage);
                return mCoilResults;
            }
            guessMDot = yNorm[1] * mGuessMdot;
            guessInP = yNorm[0] * mGuessPressure;


            mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
            return mCoilResults;
        }

        /// <summary>
        /// Solves a single unknown, the inlet pressure, with the inlet enthalpy fixed at inEnthalpy
        /// and the flow fixed at the coil's current inlet total, so that the outlet pressure
        /// matches outSatPressure. No saturation delta is involved.
        /// </summary>
        public HXCoilResults SolveForEvaporatorOutletP(HXSolver solver, HXData hxData, double inEnthalpy, double outSatPressure,
            ref double guessInP, HXNLSolver nlSolverType,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate)
        {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            mRunCountFailed = 0;
            mCoilResults = new HXCoilResults();


            HXCoilResults hxCoilResults = null;
            this.mGuessPressure = guessInP;
            this.mInletEnthalpy = inEnthalpy;

            this.mOutletPressure = outSatPressure;
            this.mHXData = hxData;
            this.mSolver = solver;
            // Only the pressure scale is stored, so mNormalValue has one element for this solve.
            this.mNormalValue = new double[] { mGuessPressure };

            this.mUpdateDelegate = updateDelegate;
            this.mCancelDelegate = cancelDelegate;
            double[] yNorm = { 1.0 };

            // A tube-fin coil accepts either an HXFTFSolver or an HXMGTFSolver. Anything else
            // throws.
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveForEvaporatorOutlet: Creating HXFTFSolver");
                HXFTFSolver ftf2DSolver = solver as HXFTFSolver;
                HXMGTFSolver mgtfSolver=null;
                if (ftf2DSolver == null)
                {
                    mgtfSolver = solver as HXMGTFSolver;
                    if (mgtfSolver == null)
                    {
                        throw new ApplicationException("Solving for target outlet works only with Fast Solvers or MGTF Solvers.");
                    }
                }
                
                this.mSolver = solver;
                mInletMdot = 0;
                // The fixed flow is the sum over all inlet streams; for example, 0.02 and 0.03
                // give 0.05.
                for (int i = 0; i < hxData.InletStreams.Count; i++)
                {
                    mInletMdot += hxData.InletStreams[i].StreamState.MassFlowRate;
                }
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel || 
                     hxData.HXType == HeatExchangerType.MicroChannelSerpentine )
            {
                HXFMCSolver fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null)
                {
                    throw new ApplicationException("Solving for target subcooling/superheat works only with Fast Solvers.");
                }

                mInletMdot = 0;
                // Microchannel coils sum only the headers whose type is Inlet.
                foreach (HXHeader inlet in hxData.Headers)
                {
                    if (inlet.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        mInletMdot+=inlet.StreamState.MassFlowRate;
                    }
                }
                
            }
            else {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }


            MELTEREN.FenreRix.NLSolvers.INLSolver solver1 = null;
            AssignNLSolver(nlSolverType, ref solver1);

            solver1.SetMaxIterations(50);
            solver1.SetTOLF(1e-4);
            mTimer.Start();
            FDJacobian jacFunction = new FDJacobian(Jacobian);
            NLSCompResult iterResult = NLSCompResult.OperationIllegal;
            // One unknown, using EvaluateCoilsForEvaporatorOutletP.
            iterResult = solver1.Solve(1, yNorm, EvaluateCoilsForEvaporatorOutletP);
            mTimer.End();
            mLastTimeSpan = mTimer.TimeSpan;

            if (iterResult != NLSCompResult.Success) {
                mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed, iterResult.ToString() + "-" + mCoilResults.ErrorMessage +
                    Environment.NewLine + mCoilErrorMessage);
                return mCoilResults;
            }
            // Only guessInP is updated; the flow is not an unknown here.
            guessInP = yNorm[0] * mGuessPressure;


            mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
            return mCoilResults;
        }


        /// <summary>
        /// Two-residual callback: f[0] is the relative outlet-pressure error and f[1] the relative
        /// enthalpy error, with the target enthalpy taken at the target pressure rather than the
        /// run's outlet pressure. Both are target minus actual, the reverse sign of the
        /// single-unknown callbacks. It neither checks for cancel nor rejects non-positive values.
        /// </summary>
        private NLSCompResult EvaluateHXForEvaporatorOutlet(int n, int m, double[] x, double[] f)
        {
            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.
            double currentP = x[0] * mNormalValue[0];
            double currentMdot = x[1] * mNormalValue[1];

            try
            {
               // Sets the whole coil inlet from pressure and enthalpy, with the enthalpy fixed and
               // the pressure and flow taken from the current unknowns.
               mHXData.SetFullCoilInletCondition(FluidStateParameter.PressureEnthalpy, currentP, mInletEnthalpy, 0.0, currentMdot);
            
                    // A fresh instance of the caller's solver type is created for each trial.
                    mSolver = Activator.CreateInstance(mIHXSolverType) as IHXSolver;

                string error = "";
                if (!mHXData.CreateJTA(ref error))
                {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();
                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;



                if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData))
                {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }


                double actP = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // Using mOutletPressure means the enthalpy target does not drift with the pressure
                // error while both converge.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid,
                    mSatDelta, mOutletPressure);
                // For example, a target of 500000 and an actual 490000 give f[0] = 0.02.
                f[0] = (mOutletPressure - actP) / mOutletPressure;
                f[1] = (targH - actH) / targH;
                if (mUpdateDelegate != null)
                {
                    string[] names = { "Guess P", "Residual", "mdot", "h Residual" };
                    double[] vals = { currentP,f[0], currentMdot,f[1] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Pressure = {1},  P Residual = {2}, h residual = {3}",
                    currentMdot, currentP, f[0], f[1]);
                return NLSCompResult.Success;
            }
            catch (System.Exception x1)
            {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateCoilsForEvaporatorOutlet Error : " + errorDetails);
                // Here exceptions return DangerNaNsEncountered, not the UserDemandsStop used by
                // the single-unknown callbacks.
                return NLSCompResult.DangerNaNsEncountered;
            }

        }

        /// <summary>
        /// Same residuals as EvaluateHXForEvaporatorOutlet, but the solver is chosen from the coil
        /// data instead of the caller's type.
        /// </summary>
        private NLSCompResult EvaluateCoilsForEvaporatorOutlet(int n, int m, double[] x, double[] f)
        {
            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.
            double currentP = x[0] * mNormalValue[0];
            double currentMdot = x[1] * mNormalValue[1];

            try
            {
                 mHXData.SetFullCoilInletCondition(FluidStateParameter.PressureEnthalpy, currentP, mInletEnthalpy, 0.0, currentMdot);
                // Tube-fin coils get an HXFTFSolver. For other coils, an arbitrary tube layout
                // gets HXUMCResSolver and any other layout HXFMCSolver.
                if (mHXData.HXType == HeatExchangerType.TubeFin)
                {
                    mSolver = new HXFTFSolver();
                }
                else 
                {
                    if (mHXData.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.ArbitraryLayout)
                    {
                        mSolver = new HXUMCResSolver();
                    }
                    else
                    {
                        mSolver = new HXFMCSolver();
                    }
                }

                // The JTA is rebuilt after the inlet condition changes and before the solver reads
                // its inputs.
                string error = "";
                if (!mHXData.CreateJTA(ref error))
                {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();
                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;
                if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData))
                {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }
                double actP = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // The target enthalpy is again taken at the target pressure, not at the actual
                // outlet pressure.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid,
                    mSatDelta, mOutletPressure);
                f[0] = (mOutletPressure - actP) / mOutletPressure;
                f[1] = (targH - actH) / targH;
                if (mUpdateDelegate != null)
                {
                    string[] names = { "Guess P", "Residual", "mdot", "h Residual" };
                    double[] vals = { currentP, f[0], currentMdot, f[1] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Pressure = {1},  P Residual = {2}, h residual = {3}",
                    currentMdot, currentP, f[0], f[1]);
                return NLSCompResult.Success;
            }
            catch (System.Exception x1)
            {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateCoilsForEvaporatorOutlet Error : " + errorDetails);
                return NLSCompResult.DangerNaNsEncountered;
            }

        }

        /// <summary>
        /// Variant of the callback above that chooses only between HXFTFSolver and HXFMCSolver by
        /// coil type, without the arbitrary-layout case.
        /// </summary>
        private NLSCompResult EvaluateCoilsForEvaporatorOutletA(int n, int m, double[] x, double[] f) {
            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.
            double currentP = x[0] * mNormalValue[0];
            double currentMdot = x[1] * mNormalValue[1];

            try {
                mHXData.SetFullCoilInletCondition(FluidStateParameter.PressureEnthalpy,currentP,mInletEnthalpy,0.0,currentMdot);
                if (mHXData.HXType == HeatExchangerType.TubeFin) {
                    mSolver = new HXFTFSolver();
                }
                else {
                    mSolver = new HXFMCSolver();
                }

                string error = "";
                if (!mHXData.CreateJTA(ref error)) {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();
                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;
                if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData)) {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }
                double actP = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid,
                    mSatDelta, mOutletPressure);
                f[0] = (mOutletPressure - actP) / mOutletPressure;
                f[1] = (targH - actH) / targH;
                if (mUpdateDelegate != null) {
                    string[] names = { "Guess P", "Residual", "mdot", "h Residual" };
                    double[] vals = { currentP, f[0], currentMdot, f[1] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Pressure = {1},  P Residual = {2}, h residual = {3}",
                    currentMdot, currentP, f[0],f[1]);
                return NLSCompResult.Success;
            }
            catch (System.Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateCoilsForEvaporatorOutletA Error : " + errorDetails);
                return NLSCompResult.DangerNaNsEncountered;
            }

        }

        /// <summary>
        /// Pressure-only residual. The flow stays at mInletMdot and the enthalpy at mInletEnthalpy,
        /// so only the inlet pressure moves between trials.
        /// </summary>
        private NLSCompResult EvaluateCoilsForEvaporatorOutletP(int n, int m, double[] x, double[] f)
        {
            double currentP = x[0] * mNormalValue[0];
            try
            {
                mHXData.SetFullCoilInletCondition(FluidStateParameter.PressureEnthalpy, currentP, mInletEnthalpy, 0.0, mInletMdot);

                string error = "";
                if (!mHXData.CreateJTA(ref error))
                {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                // A new instance of the caller's solver type is created for each trial through
                // Activator and cast to HXSolver.
                HXSolver hxSERIESOneSolver = Activator.CreateInstance(mSolver.GetType()) as HXSolver;


                hxSERIESOneSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)hxSERIESOneSolver.Run();
                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;
                if (mBRITERIOProps == null && !CreateBRITERIOProps(this.mHXData))
                {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }
                double actP = mCoilResults.OverallResults.AvgROutPressure;
                // The sign is target minus actual; for example, 500000 against 510000 gives -0.02.
                f[0] = (mOutletPressure - actP) / mOutletPressure;
                //difference =actual-desired/desired

                if (mUpdateDelegate != null)
                {
                    string[] names = { "Guess P", "Residual", "In-P", "P Residual" };
                    double[] vals = { currentP, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                return NLSCompResult.Success;
            }
            catch (System.Exception x1)
            {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateCoilsForEvaporatorOutletP Error : " + errorDetails);
                return NLSCompResult.DangerNaNsEncountered;
            }
        }

        #endregion



        /// <summary>
        /// Solves for target subcooling of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="subcoolingK"></param>
        /// <returns></returns>
        public HXCoilResults SolveSubcoolingSuperheat(HXSolver solver, HXData hxData, double subcoolingK, ref double guessMdotTotal,HXNLSolver nlSolverType, double solverTolerance,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate) {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Resets the counters and stores the callbacks, then sends the work to the tube-fin or
            // microchannel sat-delta solve by coil type.
            mRunCountFailed = 0;


                
            HXCoilResults hxCoilResults = null;
            mUpdateDelegate = updateDelegate;
            mCancelDelegate = cancelDelegate;

            // The tolerance must lie between 1e-8 and 0.1 inclusive; outside that range an error
            // result is returned and no coil runs. For example, 1e-5 passes and 0.5 is rejected.
            if (solverTolerance < 0.00000001 || solverTolerance > 0.1)
            {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                      "HXIterativeSolver.SolveSubcoolingSuperheat: Invalid value for solver tolerance.");
                return hxCoilResults;
            }

            // A wrong solver returns an error result for a tube-fin coil but throws for a
            // microchannel coil.
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveSubcoolingSuperheat: Creating HXFTFSolver");
                HXFTFSolver ftf2DSolver = solver as HXFTFSolver;
                if (ftf2DSolver == null)
                {
                    hxCoilResults = new HXCoilResults();
                    hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                          "Solving for target subcooling/superheat works only with Fast Solvers.");
                    return hxCoilResults;
                }
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveSubcoolingSuperheat: Creating HXFTFSolver Done. Calling actual routine.");
                // The iteration limit is fixed at 50, and the caller's tolerance is passed
                // through.
                return SolveTFSubcooling(ftf2DSolver, hxData, subcoolingK, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel ||
                     hxData.HXType == HeatExchangerType.MicroChannelSerpentine)
            {
                HXFMCSolver fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null)
                {
                    throw new ApplicationException("Solving for target subcooling/superheat works only with Fast Solvers.");
                }
                return SolveMCSubcooling(fmcSolver, hxData, subcoolingK, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else
            {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target subcooling or superheat is not supported for this coil.");
                return hxCoilResults;
            }
        }



        /// <summary>
        /// Solves for target outlet temperature of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="outletT"></param>
        /// <returns></returns>
        public HXCoilResults SolveTargetOutletTemperature(HXSolver solver, HXData hxData, double outletT, ref double guessMdotTotal, HXNLSolver nlSolverType, double solverTolerance,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate) {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Routes to the tube-fin or microchannel outlet-temperature solve after the same
            // tolerance check as the subcooling dispatcher.
            mRunCountFailed = 0;



            HXCoilResults hxCoilResults = null;
            mUpdateDelegate = updateDelegate;
            mCancelDelegate = cancelDelegate;

            // The same 1e-8 to 0.1 range applies; the error text names SolveSubcoolingSuperheat.
            if (solverTolerance < 0.00000001 || solverTolerance > 0.1) {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                      "HXIterativeSolver.SolveSubcoolingSuperheat: Invalid value for solver tolerance.");
                return hxCoilResults;
            }

            // As in the subcooling dispatcher, a tube-fin coil with a wrong solver gets an error
            // result, while a microchannel coil throws.
            if (hxData.HXType == HeatExchangerType.TubeFin) {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTargetOutletTemperature: Creating HXFTFSolver");
                HXFTFSolver ftf2DSolver = solver as HXFTFSolver;
                if (ftf2DSolver == null) {
                    hxCoilResults = new HXCoilResults();
                    hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                          "Solving for target subcooling/superheat works only with Fast Solvers.");
                    return hxCoilResults;
                }
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTargetOutletTemperature: Creating HXFTFSolver Done. Calling actual routine.");
                return SolveTFTargetOutletTemperature(ftf2DSolver, hxData, outletT, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel ||
                    hxData.HXType == HeatExchangerType.MicroChannelSerpentine) {
                HXFMCSolver fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null) {
                    throw new ApplicationException("Solving for target outlet temperature works only with Fast Solvers.");
                }
                return SolveMCTargetOutletTemperature(fmcSolver, hxData, outletT, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target outlet temperature is not supported for this coil.");
                return hxCoilResults;
            }
        }
        /// <summary>
        /// Solves for target outlet temperature of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="outletT"></param>
        /// <returns></returns>
        public HXCoilResults SolveTFTargetOutletTemperature(HXFTFSolver coilSolver, HXData hxData,
                double outletT, ref double guessMdotTotal,
                 HXNLSolver nlSolverType,int maxIterations,
                double normalizedResidualTol) {
            // One-unknown outlet-temperature solve for tube-fin coils. The unknown is a flow
            // multiplier that starts at 1.0 and is scaled by guessMdotTotal.
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletTemperature: Begin SolveTFTargetOutletTemperature");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            mTargetOutT = outletT;

            // This preset error means a result returned before any successful run reads as
            // unsolved.
            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot = guessMdotTotal;

            double[] yNorm = new double[] { 1.0 } ;
            INLSolver solver = null;

            try {
                mCoilErrorMessage = "";
                
                solver = null;
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletTemperature: Creating Solver");
                AssignNLSolver(nlSolverType,ref solver);

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletTemperature: Creating Solver Done.");
                // The later SetMaxIterations call with maxIterations replaces this value.
                solver.SetMaxIterations(50);
                mTimer.Start();

                solver.SetMaxIterations(maxIterations);
                solver.SetTOLF(normalizedResidualTol);


                // Each evaluation runs a new tube-fin solver; the coilSolver passed in is only
                // stored.
                NLSCompResult iterResult = solver.Solve(1,yNorm,EvaluateTFCoilForOutT);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletTemperature: Solving Done.");

                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                // Only Success is accepted here; any other status, including SolutionConverged,
                // becomes SolverFailed.
                if (iterResult!=NLSCompResult.Success) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage+Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                // For example, a guess of 0.05 and a yNorm of 0.9 return 0.045.
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
                return mCoilResults;
            }
            catch (Exception x)
            {
                string errorDetails = "Error in HXIterationSolver.SolveTFSubcooling :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                // Disposing and nulling the props means the next solve creates and configures a
                // new instance.
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }
        /// <summary>
        /// Solves for target outlet quality of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="outletX"></param>
        /// <returns></returns>
        public HXCoilResults SolveTargetOutletQuality(HXSolver solver, HXData hxData, double outletX, ref double guessMdotTotal, HXNLSolver nlSolverType, double solverTolerance,
            HXUpdateDelegate updateDelegate, HXCancelDelegate cancelDelegate) {
            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Dispatches the quality solve by coil type, with the same tolerance range and solver
            // checks as the other dispatchers.
            mRunCountFailed = 0;



            HXCoilResults hxCoilResults = null;
            mUpdateDelegate = updateDelegate;
            mCancelDelegate = cancelDelegate;

            if (solverTolerance < 0.00000001 || solverTolerance > 0.1) {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                      "HXIterativeSolver.SolveTargetOutletQuality: Invalid value for solver tolerance.");
                return hxCoilResults;
            }

            if (hxData.HXType == HeatExchangerType.TubeFin) {
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTargetOutletQuality: Creating HXFTFSolver");
                HXFTFSolver ftf2DSolver = solver as HXFTFSolver;
                if (ftf2DSolver == null) {
                    hxCoilResults = new HXCoilResults();
                    hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                          "Solving for target outlet quality works only with Fast Solvers.");
                    return hxCoilResults;
                }
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTargetOutletQuality: Creating HXFTFSolver Done. Calling actual routine.");
                // The iteration limit is fixed at 50 for tube-fin coils.
                return SolveTFTargetOutletQuality(ftf2DSolver, hxData, outletX, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel ||
                    hxData.HXType == HeatExchangerType.MicroChannelSerpentine) {
                HXFMCSolver fmcSolver = solver as HXFMCSolver;
                if (fmcSolver == null) {
                    throw new ApplicationException("Solving for target outlet quality works only with Fast Solvers.");
                }
                return SolveMCTargetOutletQuality(fmcSolver, hxData, outletX, ref guessMdotTotal, nlSolverType, 50, solverTolerance);
            }
            else {
                hxCoilResults = new HXCoilResults();
                hxCoilResults.SetError((int)HXResultsErrorOption.OtherError,
                       "Solving for target outlet quality is not supported for this coil.");
                return hxCoilResults;
            }
        }
        /// <summary>
        /// Solves for target outlet quality of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="outletX"></param>
        /// <returns></returns>
        public HXCoilResults SolveTFTargetOutletQuality(HXFTFSolver coilSolver, HXData hxData,
                double outletX, ref double guessMdotTotal,
                 HXNLSolver nlSolverType, int maxIterations,
                double normalizedResidualTol) {
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletQuality: Begin SolveTFTargetOutletQuality");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            // The callback reads this target quality to compute the target enthalpy.
            mTargetOutX = outletX;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot = guessMdotTotal;

            double[] yNorm = new double[] { 1.0 };
            INLSolver solver = null;

            try {
                mCoilErrorMessage = "";

                solver = null;
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletQuality: Creating Solver");
                AssignNLSolver(nlSolverType, ref solver);

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletQuality: Creating Solver Done.");
                solver.SetMaxIterations(50);
                mTimer.Start();

                solver.SetMaxIterations(maxIterations);
                solver.SetTOLF(normalizedResidualTol);


                // Uses the quality residual EvaluateTFCoilForOutX.
                NLSCompResult iterResult = solver.Solve(1, yNorm, EvaluateTFCoilForOutX);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFTargetOutletQuality: Solving Done.");

                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                if (iterResult != NLSCompResult.Success) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
                return mCoilResults;
            }
            catch (Exception x) {
                string errorDetails = "Error in HXIterationSolver.SolveTFTargetOutletQuality :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }

        /// <summary>
        /// Microchannel quality solve. The hybrid method runs without a Jacobian, and the other
        /// methods get the forward-difference Jacobian. Both Success and SolutionConverged count as
        /// success here.
        /// </summary>
        public HXCoilResults SolveMCTargetOutletQuality(HXFMCSolver solver, HXData hxData, double outletX, ref double guessMdotTotal,
            HXNLSolver nlSolverType,
            int maxIterations,
            double normalizedResidualTol) {

            //Added to allow multiple runs
            mRunCountSuccess = 0;
            mRunCountFailed = 0;
            //This routine dumps it control right into a solver -and solves it.
            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = solver;
            mCoilErrorMessage = "";
            mTargetOutX = outletX;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot =  guessMdotTotal;


            double[] yNorm = new double[] { 1.0 }; //Set the starting guess for mdot to 1.


            INLSolver solver1;
            try {
                solver1 = null;
                AssignNLSolver(nlSolverType, ref solver1);
                // maxIterations replaces this 25 below.
                solver1.SetMaxIterations(25);
                mTimer.Start();
                FDJacobian jacFunction = new FDJacobian(Jacobian);
                NLSCompResult iterResult = NLSCompResult.OperationIllegal;

                solver1.SetMaxIterations(maxIterations);
                solver1.SetTOLF(normalizedResidualTol);
                // Only the hybrid method is called without the Jacobian delegate.
                if (nlSolverType == HXNLSolver.Hybrid) {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoilForOutX);
                }
                else {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoilForOutX, jacFunction);
                }
                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                if (iterResult != NLSCompResult.Success &&
                    iterResult != NLSCompResult.SolutionConverged) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }

                // The flow is read back from the converged multiplier.
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");

                return mCoilResults;
            }
            catch (Exception x) {
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                // The props are released whatever the outcome.
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }

        /// <summary>
        /// Tube-fin quality residual: the target enthalpy is hPx at the run's outlet pressure and
        /// mTargetOutX. For example, a quality of 1.0 targets the saturated-vapor enthalpy at that
        /// pressure.
        /// </summary>
        private NLSCompResult EvaluateTFCoilForOutX(int n, int m, double[] x, double[] f) {
            double localMdot = x[0];


            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage
                    = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                // Sets the inlet-stream total to the scaled guess before the new solver reads its
                // inputs.
                HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, localMdot * mGuessMdot);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX: Creating TF Solver.");
                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFTFSolver();
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX: Creating TF Solver Done.");
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX: TF Solver Run Complete.");
                if (mBRITERIOProps == null) {
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX: Creating New BRITERIOProps.");
                    if (!CreateBRITERIOProps(mHXData)) {
                        throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                    }
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX: Creating new BRITERIOProps and InitDone.");
                }
                double actP = mCoilResults.OverallResults.AvgROutPressure;
                
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // Unlike the temperature callbacks, this one has no glycol branch; every fluid is
                // compared on enthalpy.
                double targH = mBRITERIOProps.hPx(actP,mTargetOutX, (Refrigerant)mHXData.FlowData.TubeSideFluid);

                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0], };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateTFCoilForOutX Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }


        /// <summary>
        /// Microchannel quality residual: the flow goes to the headers, the JTA is rebuilt, and a
        /// new HXFMCSolver runs.
        /// </summary>
        private NLSCompResult EvaluateMCCoilForOutX(int n, int m, double[] x, double[] f) {
            double localMdot = x[0];

            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.

            if (mCancelDelegate != null && mCancelDelegate()) {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0) {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";

                return NLSCompResult.FcnUserEvalFailure;
            }

            try {
                HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, localMdot * mGuessMdot);

                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFMCSolver();

                string error = "";
                // A JTA failure returns DangerNaNsEncountered with the builder's error text.
                if (!mHXData.CreateJTA(ref error)) {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success()) {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;

                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData)) {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }

                double actP = mCoilResults.OverallResults.AvgROutPressure;

                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // The target enthalpy comes from the run's outlet pressure and the target quality.
                double targH = mBRITERIOProps.hPx(actP, mTargetOutX, (Refrigerant)mHXData.FlowData.TubeSideFluid);
                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null) {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1) {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateMCCoilForOutX Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }


        /// <summary>
        /// Solves for target subcooling of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="subcoolingK"></param>
        /// <returns></returns>
        public HXCoilResults SolveForTargetSatDelta(IHXSolver coilSolver, HXData hxData,
               double subcoolingK, ref double guessMdotTotal,
                HXNLSolver nlSolverType, int maxIterations,
               double normalizedResidualTol) {
            // Sat-delta solve for any IHXSolver. The solver's type is recorded and a new instance
            // of it is created for each evaluation; the debug text uses the SolveTFSubcooling
            // name.
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Begin SolveTFSubcooling");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            // Required by EvaluateHXForTargetSatDelta, which creates a new instance of this type
            // for each trial.
            this.mIHXSolverType = coilSolver.GetType();
            mSatDelta = subcoolingK;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot = guessMdotTotal;

            double[] yNorm = new double[] { 1.0 } ;
            INLSolver solver = null;

            try {
                mCoilErrorMessage = "";
                
                solver = null;
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Creating Solver");
                AssignNLSolver(nlSolverType,ref solver);

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Creating Solver Done.");
                solver.SetMaxIterations(50);
                mTimer.Start();

                solver.SetMaxIterations(maxIterations);
                solver.SetTOLF(normalizedResidualTol);

                // Uses the solver-independent sat-delta callback.
                NLSCompResult iterResult = solver.Solve(1,yNorm, EvaluateHXForTargetSatDelta);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Solving Done.");

                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                // Only Success is accepted, as in the tube-fin solves.
                if (iterResult!=NLSCompResult.Success) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
                return mCoilResults;
            }
            catch (Exception x)
            {
                string errorDetails = "Error in HXIterationSolver.SolveTFSubcooling :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }


        /// <summary>
        /// The highly inefficient routine to solve the TFC Coil.
        /// </summary>
        /// <param name="subcoolingK"></param>
        /// <param name="guessMdotTotal"></param>
        /// <param name="nlSolverType"></param>
        /// <param name="maxIterations"></param>
        /// <param name="normalizedResidualTol"></param>
        /// <returns></returns>
        public HXCoilResults SolveTFSubcooling_NoGuessInput(HXFTFSolver coilSolver, HXData hxData,
               double subcoolingK, ref double guessMdotTotal,
                HXNLSolver nlSolverType, int maxIterations,
               double normalizedResidualTol)
        {
            // Brackets the flow with direct coil runs and then runs Brent's method between the
            // bracket ends. The input value of guessMdotTotal is not read; it is overwritten only
            // on success.
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Begin SolveTFSubcooling");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            mSatDelta = subcoolingK;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            // The first guess comes from the air-side balance with no saturation drop.
            double mGuessMdot1 = GetMdotGuessForSatDelta(hxData, subcoolingK, 0);
            HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, mGuessMdot1);
            mSolver.SetCoilInputs(mHXData);
            // The bracketing runs use the caller's solver directly and are not added to the run
            // counters.
            mCoilResults = (HXCoilResults)mSolver.Run();

            double mGuessMdot2=mGuessMdot1;
            int i=0;
            // This brackets the root. If the first run overshoots the target delta in magnitude,
            // the flow is raised in 25% steps of the first guess. Otherwise it is lowered by
            // dividing by 1 + 0.25i. For example, a guess of 0.04 becomes 0.05, then 0.06. The
            // loop stops after maxIterations steps or at the first failed run.
            if (Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta) > Math.Abs(subcoolingK))
            {
                do
                {
                    i++;
                    mGuessMdot2 = mGuessMdot1 * (1 + i * 0.25);
                    HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, mGuessMdot2);
                    mSolver.SetCoilInputs(mHXData);
                    mCoilResults = (HXCoilResults)mSolver.Run();
                    Console.WriteLine("GuessValue2 Iter--{0}", i); 
                }
                while( mCoilResults.Success() && i < maxIterations &&
                        Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta)
                        > Math.Abs(subcoolingK) );
            }
            else
            {
                do
                {
                    i++;
                    mGuessMdot2 = mGuessMdot1 / (1 + i * 0.25);
                    HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, mGuessMdot2);
                    mSolver.SetCoilInputs(mHXData);
                    mCoilResults = (HXCoilResults)mSolver.Run();
                    Console.WriteLine("GuessValue2 Iter--{0}", i);
                }

                while (mCoilResults.Success() && i < maxIterations &&
                        Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta)
                        < Math.Abs(subcoolingK));

            }
            Console.WriteLine("Steps to reach guess2--{0}",i);
            // IterCount is reset here so that it counts only the Brent evaluations.
            this.IterCount = 0;

            try
            {
                mCoilErrorMessage = "";

                mTimer.Start();

                double inputGuess = 0.0;
                NL1DSolvers solver= new NL1DSolvers();
                FEvaluation func= new FEvaluation(EvaluateTFCoil_NoGuessInput);

                solver.SetMaxIterations(maxIterations);
                // The x tolerance of 0.01 applies to the multiplier, which is measured in units of
                // left.
                solver.SetTOLX(0.01);
                solver.SetTOLF(normalizedResidualTol);
                double left, right;

                // Orders the bracket so that left is the smaller flow. The Brent unknown is the
                // flow divided by left, so the bracket becomes [1, right/left], and mGuessMdot =
                // left converts back. For example, 0.04 and 0.06 give [1, 1.5] with a start of
                // 1.25.
                if (mGuessMdot1 > mGuessMdot2)
                {
                    left = mGuessMdot2;
                    right = mGuessMdot1;
                }
                else
                {
                    left = mGuessMdot1;
                    right = mGuessMdot2;
                }
                mGuessMdot = left;
                inputGuess = 0.5 * (left + right)/left;
                // A Brent solve that does not converge is reported as a solver failure.
                NLSCompResult brentResult = solver.SolveBrent(1, right/left, ref inputGuess,  EvaluateTFCoil_NoGuessInput);
                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;
                if (brentResult != NLSCompResult.Success &&
                    brentResult != NLSCompResult.SolutionConverged) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        brentResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                // For example, a converged multiplier of 1.3 with left 0.04 gives 0.052.
                guessMdotTotal = inputGuess * mGuessMdot;

                Console.WriteLine("Iter Count--{0}", this.IterCount);
                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");

                return mCoilResults;
            }
            catch (Exception x)
            {
                string errorDetails = "Error in HXIterationSolver.SolveTFSubcooling :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally
            {
                if (mBRITERIOProps != null)
                {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }

        public HXCoilResults SolveMCSubcooling_NoGuessInput(HXFMCSolver coilSolver, HXData hxData,
              double subcoolingK, ref double guessMdotTotal,
               int maxIterations,
              double normalizedResidualTol)
        {
            // Microchannel version of the bracketed Brent solve. It creates a new HXFMCSolver for
            // every bracketing run, uses a tighter x tolerance of 0.001, and starts the timer
            // before bracketing, so the reported time includes those runs.
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveMSubcooling: Begin SolveMCSubcooling");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            mSatDelta = subcoolingK;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");

            // The timer starts here, before the bracketing runs, unlike in the tube-fin version.
            mTimer.Start();

            double mGuessMdot1 = GetMdotGuessForSatDelta(hxData, subcoolingK, 0);
            HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, mGuessMdot1);
            mSolver = new HXFMCSolver();
            mSolver.SetCoilInputs(mHXData);
            mCoilResults = (HXCoilResults)mSolver.Run();

            double mGuessMdot2 = mGuessMdot1;
            int i = 0;
            // Same bracketing rule as the tube-fin version: overshooting the target delta in
            // magnitude raises the flow, and otherwise the flow is lowered.
            if (Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta) > Math.Abs(subcoolingK))
            {
                do
                {
                    i++;
                    mGuessMdot2 = mGuessMdot1 * (1 + i * 0.25);
                    HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, mGuessMdot2);
                    mSolver = new HXFMCSolver();
                    mSolver.SetCoilInputs(mHXData);
                    mCoilResults = (HXCoilResults)mSolver.Run();
                    Console.WriteLine("GuessValue2 Iter--{0}", i);
                }
                while (mCoilResults.Success() && i < maxIterations &&
                        Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta)
                        > Math.Abs(subcoolingK));
            }
            else
            {
                do
                {
                    i++;
                    mGuessMdot2 = mGuessMdot1 / (1 + i * 0.25);
                    HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, mGuessMdot2);
                    mSolver = new HXFMCSolver();
                    mSolver.SetCoilInputs(mHXData);
                    mCoilResults = (HXCoilResults)mSolver.Run();
                    Console.WriteLine("GuessValue2 Iter--{0}", i);
                }

                while (mCoilResults.Success() && i < maxIterations &&
                        Math.Abs(mCoilResults.OverallResults.OverallOutletSaturationDelta)
                        < Math.Abs(subcoolingK));

            }
            Console.WriteLine("Steps to reach guess2--{0}", i);
            this.IterCount = 0;

            try
            {
                mCoilErrorMessage = "";

                double inputGuess = 0.0;
                NL1DSolvers solver = new NL1DSolvers();
                FEvaluation func = new FEvaluation(EvaluateMCCoil_NoGuessInput);

                solver.SetMaxIterations(maxIterations);
                solver.SetTOLX(0.001);
                solver.SetTOLF(normalizedResidualTol);
                double left, right;

                // Orders the bracket and normalizes it by left, as in the tube-fin version.
                if (mGuessMdot1 > mGuessMdot2)
                {
                    left = mGuessMdot2;
                    right = mGuessMdot1;
                }
                else
                {
                    left = mGuessMdot1;
                    right = mGuessMdot2;
                }
                mGuessMdot = left;
                inputGuess = 0.5 * (left + right) / left;
                NLSCompResult brentResult = solver.SolveBrent(1, right / left, ref inputGuess, EvaluateMCCoil_NoGuessInput);
                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;
                if (brentResult != NLSCompResult.Success &&
                    brentResult != NLSCompResult.SolutionConverged) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        brentResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                guessMdotTotal = inputGuess * mGuessMdot;
                Console.WriteLine("Iter Count--{0}", this.IterCount);
                // The total time, including bracketing, is also written into the returned results.
                mCoilResults.OverallResults.TimeRequired = mTimer.TimeSpan.TotalSeconds;

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Solving Done.");

                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");

                return mCoilResults;
            }
            catch (Exception x)
            {
                string errorDetails = "Error in HXIterationSolver.SolveTFSubcooling :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally
            {
                if (mBRITERIOProps != null)
                {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }


        /// <summary>
        /// Brent callback for the microchannel bracketed solve. It counts every call, then works as
        /// EvaluateMCCoil does but without disposing the solver.
        /// </summary>
        private NLSCompResult EvaluateMCCoil_NoGuessInput(int n, int m, double[] x, double[] f)
        {
            IterCount++;
            double localMdot = x[0];

            //This evaluates the residuals, given a mass flux multiplier or guess.
            //Currently, 0th value is used as a guess and since there are no other variables
            //for this FTF model, no others are required. The return is always 0, unless there
            //is an error.

            // See NLSolvers for more info. on the residuals.

            if (mCancelDelegate != null && mCancelDelegate())
            {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0)
            {
                mCoilErrorMessage = "Negative mass flow rate encountered during iteration.";

                return NLSCompResult.FcnUserEvalFailure;
            }

            try
            {
                // The flow is the Brent multiplier times left, stored in mGuessMdot.
                HXHeaders.SetTotalInletMassflowRate(mHXData.Headers, localMdot * mGuessMdot);

                mSolver = new MELTEREN.IXSATOR.HXSolvers.HXFMCSolver();

                string error = "";
                if (!mHXData.CreateJTA(ref error))
                {
                    mCoilErrorMessage = "Failed to create JTA." + error;
                    return NLSCompResult.DangerNaNsEncountered;
                }
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;



                if (mBRITERIOProps == null && !CreateBRITERIOProps(mHXData))
                {
                    throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                }


                double actPress = mCoilResults.OverallResults.AvgROutPressure;
                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;
                // The sat-delta target is taken at the run's outlet pressure.
                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid, mSatDelta, actPress);
                f[0] = (actH - targH) / targH;
                if (mUpdateDelegate != null)
                {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0] };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1)
            {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateMCCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }

        /// <summary>
        /// Brent callback for the tube-fin bracketed solve. Unlike the other tube-fin callbacks, it
        /// reuses mSolver, the caller's solver, instead of creating a new one.
        /// </summary>
        private NLSCompResult EvaluateTFCoil_NoGuessInput(int n, int m, double[] x, double[] f)
        {
            IterCount++;
            double localMdot = x[0];


            if (mCancelDelegate != null && mCancelDelegate())
            {
                return NLSCompResult.UserCancelled;
            }

            if (localMdot <= 0.0)
            {
                mCoilErrorMessage
                    = "Negative mass flow rate encountered during iteration.";
                return NLSCompResult.FcnUserEvalFailure;
            }

            try
            {
                // Sets the inlet-stream total to the multiplier times left.
                HXStreams.SetTotalInletMassflowRate(mHXData.InletStreams, localMdot * mGuessMdot);
                mSolver.SetCoilInputs(mHXData);
                mCoilResults = (HXCoilResults)mSolver.Run();

                if (!mCoilResults.Success())
                {
                    mRunCountFailed++;
                    return NLSCompResult.FcnUserEvalFailure;
                }
                mRunCountSuccess++;
                if (mBRITERIOProps == null)
                {
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating New BRITERIOProps.");
                    if (!CreateBRITERIOProps(mHXData))
                    {
                        throw new ApplicationException("Unable to create and initialize BRITERIOProps in HXIterativeSolver");
                    }
                    System.Diagnostics.Debug.WriteLine("HXIterativeSolver.EvaluateTFCoil: Creating new BRITERIOProps and InitDone.");
                }


                double actP = mCoilResults.OverallResults.AvgROutPressure;

                double actH = mCoilResults.OverallResults.AvgROutEnthalpy;

                double targH = GetRequiredhForSatDelta(mBRITERIOProps, (Refrigerant)mHXData.FlowData.TubeSideFluid, mSatDelta, actP);

                f[0] = (actH - targH) / targH;

                if (mUpdateDelegate != null)
                {
                    string[] names = { "Guess", "Residual" };
                    double[] vals = { localMdot, f[0], };
                    string[] units = { "", "" };
                    mUpdateDelegate(names, vals, units);
                }

                Console.WriteLine("Iteration : Mdot = {0}, Residual = {1}", localMdot, f[0]);
                return NLSCompResult.Success;
            }
            catch (Exception x1)
            {
                mCoilErrorMessage = x1.Message;
                string errorDetails = x1.Message + System.Environment.NewLine + (x1.StackTrace != null ? x1.StackTrace : "");
                System.Diagnostics.Trace.WriteLine("HXIterativeSolver.EvaluateTFCoil Error : " + errorDetails);
                return NLSCompResult.UserDemandsStop;
            }
        }


        /// <summary>
        /// Main tube-fin subcooling solve. A normalized flow multiplier starts at 1.0 and is driven
        /// by EvaluateTFCoil until the outlet enthalpy matches the sat-delta target.
        /// </summary>
        public HXCoilResults SolveTFSubcooling(HXFTFSolver coilSolver, HXData hxData,
                double subcoolingK, ref double guessMdotTotal,
                 HXNLSolver nlSolverType,int maxIterations,
                double normalizedResidualTol) {
            System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Begin SolveTFSubcooling");
            mRunCountSuccess = 0;
            mRunCountFailed = 0;


            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = coilSolver;
            mSatDelta = subcoolingK;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            // The caller's guess scales the unknown, so a poor guess moves the starting point but
            // not the target.
            mGuessMdot = guessMdotTotal;

            double[] yNorm = new double[] { 1.0 } ;
            INLSolver solver = null;

            try {
                mCoilErrorMessage = "";
                
                solver = null;
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Creating Solver");
                AssignNLSolver(nlSolverType,ref solver);

                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Creating Solver Done.");
                solver.SetMaxIterations(50);
                mTimer.Start();

                solver.SetMaxIterations(maxIterations);
                solver.SetTOLF(normalizedResidualTol);


                // Each evaluation creates its own tube-fin solver.
                NLSCompResult iterResult = solver.Solve(1,yNorm,EvaluateTFCoil);
                System.Diagnostics.Debug.WriteLine("HXIterativeSolver.SolveTFSubcooling: Solving Done.");

                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                // Only Success is accepted here, while the microchannel solves also accept
                // SolutionConverged.
                if (iterResult!=NLSCompResult.Success) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage+Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");
                return mCoilResults;
            }
            catch (Exception x)
            {
                string errorDetails = "Error in HXIterationSolver.SolveTFSubcooling :";
                errorDetails += x.Message + System.Environment.NewLine + (x.StackTrace != null ? x.StackTrace : "");
                System.Diagnostics.Trace.WriteLine(errorDetails);
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                // The props are released on every exit, so the next solve starts with a new
                // instance.
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }
        /// <summary>
        /// Solves for target subcooling of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="subcoolingK"></param>
        /// <returns></returns>
        public HXCoilResults SolveTFSubcooling(HXFTFSolver coilSolver, HXData hxData,
                double subcoolingK, ref double guessMdotTotal,
                 HXNLSolver nlSolverType) {
            // Uses 50 iterations and a tolerance of 1e-05 with the caller's method.
            return SolveTFSubcooling(coilSolver, hxData, subcoolingK, ref guessMdotTotal,
                nlSolverType, 50, 1e-05);
            }
        #endregion

        #region Destination Subcooling Solver routines
        //The routines below are used to solve for a HX given subcooling, and does not
        //require condensing pressure. Only the expansion valve and receiver 
        //solvers use this routine.

        public HXCoilResults SolveMCSubcooling(HXFMCSolver coilSolver, HXData hxData,
            double subcoolingK, ref double guessMdotTotal) {
            // Delegates with the hybrid method; that overload then applies 50 iterations and a
            // tolerance of 1e-05.
            return SolveMCSubcooling(coilSolver, hxData, subcoolingK, ref guessMdotTotal, HXNLSolver.Hybrid);
        }

        
        /// <summary>
        /// Microchannel subcooling solve driven by EvaluateMCCoil. The hybrid method runs without a
        /// Jacobian, the other methods get the forward-difference Jacobian, and both Success and
        /// SolutionConverged count as success.
        /// </summary>
        public HXCoilResults SolveMCSubcooling(HXFMCSolver solver, HXData hxData,
            double subcoolingK, ref double guessMdotTotal,
            HXNLSolver nlSolverType,
            int maxIterations,
            double normalizedResidualTol) {

            //Added to allow multiple runs
            mRunCountSuccess = 0;
            mRunCountFailed = 0;
            //This routine dumps it control right into a solver -and solves it.
            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = solver;
            mCoilErrorMessage = "";
            mSatDelta = subcoolingK;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot = guessMdotTotal;


            double[] yNorm = new double[] { 1.0 }; //Set the starting guess for mdot to 1.


            INLSolver solver1;
            try {
                solver1 = null;
                AssignNLSolver(nlSolverType, ref solver1);
                // maxIterations replaces this 25 below.
                solver1.SetMaxIterations(25);
                mTimer.Start();
                FDJacobian jacFunction = new FDJacobian(Jacobian);
                NLSCompResult iterResult = NLSCompResult.OperationIllegal;

                solver1.SetMaxIterations(maxIterations);
                solver1.SetTOLF(normalizedResidualTol);
                // Only the hybrid method is called without the Jacobian delegate.
                if (nlSolverType == HXNLSolver.Hybrid) {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoil);
                }
                else {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoil, jacFunction);
                }
                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                if (iterResult != NLSCompResult.Success &&
                    iterResult != NLSCompResult.SolutionConverged) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }

                // For example, a guess of 0.08 and a yNorm of 1.05 give 0.084.
                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");

                return mCoilResults;
            }
            catch (Exception x) {
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                // This solve also clears mSolver, so no reference to the last disposed
                // microchannel solver remains in the field.
                mSolver = null;
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }
        /// <summary>
        /// Solves for target outlet temperature of condenser using an iterative routine.
        /// presumes that condensing pressure is known.
        /// </summary>
        /// <param name="outletT"></param>
        /// <returns></returns>
        public HXCoilResults SolveMCTargetOutletTemperature(HXFMCSolver solver, HXData hxData,
            double outletT, ref double guessMdotTotal,
            HXNLSolver nlSolverType,
            int maxIterations,
            double normalizedResidualTol) {

            //Added to allow multiple runs
            mRunCountSuccess = 0;
            // Microchannel outlet-temperature solve. It follows the same pattern as
            // SolveMCSubcooling but uses the outlet-temperature callback, which compares glycols
            // on temperature.
            mRunCountFailed = 0;
            //This routine dumps it control right into a solver -and solves it.
            mCoilResults = new HXCoilResults();

            mHXData = hxData;
            mSolver = solver;
            mCoilErrorMessage = "";
            mTargetOutT = outletT;

            mCoilResults.SetError((int)HXResultsErrorOption.OtherError, "Coil not yet solved.");


            mGuessMdot = guessMdotTotal;


            double[] yNorm = new double[] { 1.0 }; //Set the starting guess for mdot to 1.


            INLSolver solver1;
            try {
                solver1 = null;
                AssignNLSolver(nlSolverType, ref solver1);
                solver1.SetMaxIterations(25);
                mTimer.Start();
                FDJacobian jacFunction = new FDJacobian(Jacobian);
                NLSCompResult iterResult = NLSCompResult.OperationIllegal;

                solver1.SetMaxIterations(maxIterations);
                solver1.SetTOLF(normalizedResidualTol);
                // Only the hybrid method is called without the Jacobian delegate.
                if (nlSolverType == HXNLSolver.Hybrid) {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoilForOutT);
                }
                else {
                    iterResult = solver1.Solve(1, yNorm, EvaluateMCCoilForOutT, jacFunction);
                }
                mTimer.End();
                mLastTimeSpan = mTimer.TimeSpan;

                // Both Success and SolutionConverged count as success.
                if (iterResult != NLSCompResult.Success &&
                    iterResult != NLSCompResult.SolutionConverged) {
                    mCoilResults.SetError((int)HXResultsErrorOption.SolverFailed,
                        iterResult.ToString() + "-" + mCoilResults.ErrorMessage + Environment.NewLine + mCoilErrorMessage);
                    return mCoilResults;
                }

                guessMdotTotal = yNorm[0] * mGuessMdot;


                mCoilResults.SetError((int)HXResultsErrorOption.NoError, "");

                return mCoilResults;
            }
            catch (Exception x) {
                mCoilResults.SetError((int)HXResultsErrorOption.OtherError, x.Message);
                return mCoilResults;
            }
            finally {
                if (mBRITERIOProps != null) {
                    mBRITERIOProps.Dispose();
                    mBRITERIOProps = null;
                }
            }
        }

        public HXCoilResults SolveMCSubcooling(HXFMCSolver solver, HXData hxData,
            double subcoolingK, ref double guessMdotTotal,
            HXNLSolver nlSolverType) {

            // Fills in 50 iterations and a tolerance of 1e-05 for the caller's method.
            return SolveMCSubcooling(solver, hxData, subcoolingK,
                ref guessMdotTotal, nlSolverType,
                50, 1e-05);
        }

        


        #endregion

    }
}
