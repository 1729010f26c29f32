using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Text;

using MELTEREN.Utils;
using MELTEREN.Fluids;

using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.HX;
using MELTEREN.FenreRix;
using System.Linq;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Multipath graphical tube-fin solver.
    /// </summary>
    /// <remarks>
    /// This class can be used to solve coils with an arbitrary number of tubes per pass. 
    /// The number of the tubes can be different for the different passes.
    /// </remarks>
    public class HXMGTFSolver : HXTFSolver
    {

        #region private data
        /// <summary>Flag to track if Dispose has already been called.</summary>
        bool mDisposed;
        /// <summary>Up stream of junction, since it is single pass.</summary>
        int[] mupStream;
        /// <summary>Down triream of junction, since it is single pass.</summary>
        int[] mdownStream;
        /// <summary>Dictionary of junction - tubes thst has refrigerant flowing upstream.</summary>
        Dictionary<int, List<int>> mupsTube;
        /// <summary>Dictionary of junction - tubes thst has refrigerant flowing downstream.</summary>
        Dictionary<int, List<int>> mdownsTube;
        /// <summary>
        /// Down-triream tube that has respective pressure drop. Can be only one for each pair of pressure drop tubes.
        /// Index 0 is always -1, 1 is for the first pair of tubes, and so on.
        /// </summary>
        int[] TDown = new int[0];
        /// <summary>Pressure drop tube pair List in order to solve for the mdot. Pairs are in the form of first - second, where the first and second share the same mDown.</summary>
        List<Pair<int>> mTubePairs = new List<Pair<int>>();
        /// <summary>List of Mdots for each pair of tubes. Value of downstream tube, since downsstream tube exits, where as upsstream tube may or may not exist.</summary>
        List<int> MdotPairs = new List<int>();
        /// <summary>Array of Mdots that can be used to solve for the mdot that makes pressure drop the same for the respective tube pairs.</summary>
        double[] MdotsforPairs = new double[0];
        /// <summary>Ratio of the total mdot going into the tubes. Mdot of each tube is calculated by multiplying the ratio with the total mdot. </summary>
        Dictionary<int, double> mTubeMdotRatio = new Dictionary<int, double>();
        /// <summary>Initial condition of the mTubeMdotRatio. We want to reset the mTubeMdotRatio as initial state during every iteration. </summary>
        Dictionary<int, double> mTubeMdotRatioDefault = new Dictionary<int, double>();
        /// <summary>Index of the array of the mdot ratio used during non-linear solving. </summary>
        Dictionary<int, int> mdotArrayIdx = new Dictionary<int, int>();
        #endregion

        #region constructors and finalizers
        /// <summary>Creates an instance of this class.</summary>
        public HXMGTFSolver()
        {
        }
        #endregion

        #region methods
        #region protected methods
        /// <summary>Disposes of unmanaged resources.</summary>
        /// <param name="disposing"><b>True</b> if the calling method is Dispose().</param>
        protected override void Dispose(bool disposing)
        {
            if (!mDisposed)
            {
                mDisposed = true;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the tubes of the heat exchanger.
        /// </summary>
        protected override void CreateHX()
        {
            int totalTubes = mHXData.TotalTubes;

            // Tubes are rebuilt only when the count changes. Every tube is recreated by the loop
            // below either way.
            if (mTubes == null || this.Tubes.Count != totalTubes)
            {
                mTubes = new TubeList(this.mTotalTubes);
            }

            HXTubeSegmentInputData connectionTubeData = new HXTubeSegmentInputData();
            connectionTubeData.AirProperties = mDryAirProps;
            connectionTubeData.RefrigerantProperties = mBriterioProps;

            connectionTubeData.Correlations = mCorrelations;

            connectionTubeData.FinContactResistance = mFinData.ContactResistance;
            connectionTubeData.FoulingResistance = mHXData.MaterialData.FoulingResistance;

            connectionTubeData.TubeID = mTFGeometryData.TubeID;
            connectionTubeData.TubeOD = mTFGeometryData.TubeOD;
            connectionTubeData.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            connectionTubeData.TubeLength = mTFGeometryData.TubeLength;

            connectionTubeData.PropertyLibraryName = ((MELTEREN.Fluids.LibraryName)mHXData.ApplicationData.PropertyLibraryType);
            connectionTubeData.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
            connectionTubeData.Refrigerant = mTubeFluid;
            connectionTubeData.SecondaryFluid = mShellFluid;

            double PCrit = 0.0;
            double TCrit = 0.0;
            double rhoCrit = 0.0;
            HXSolver.GetCriticalProperties(mBriterioProps, mTubeFluid, ref PCrit, ref TCrit, ref rhoCrit);
            connectionTubeData.PCrit = PCrit;
            connectionTubeData.rhoCrit = rhoCrit;
            connectionTubeData.TCrit = TCrit;

            connectionTubeData.DehumidificationMethod = ((MELTEREN.IXSATOR.DehumidificationMethod)(mHXData.DehumidificationData.DehumidificationMethod));
            connectionTubeData.WaterMassTransferCorrectionFactor = mHXData.DehumidificationData.MassTransferCoefficientFactor;
            connectionTubeData.FinDepth = this.mHXData.TubeFinGeometryData.TubeHorizontalSpacing;

            connectionTubeData.UsePressureDropApproximation = mHXData.SolverParameters.UsePressureDropApproximation;

            connectionTubeData.MicrofinCount = mHXData.TubeFinGeometryData.MicrofinCount;
            connectionTubeData.MicrofinHeight = mHXData.TubeFinGeometryData.MicrofinHeight;
            connectionTubeData.MicrofinPitch = mHXData.TubeFinGeometryData.MicrofinPitch;
            connectionTubeData.MicrofinTipWidth = mHXData.TubeFinGeometryData.MicrofinTipWidth;
            connectionTubeData.MicrofinApexAngle = mHXData.TubeFinGeometryData.MicrofinApexAngle;
            connectionTubeData.MicrofinSpiralAngle = mHXData.TubeFinGeometryData.MicrofinSpiralAngle;
            connectionTubeData.TubeSurfaceType = mHXData.TubeFinGeometryData.TubeSurfaceType;

            // A smooth fin cannot be used with NTU2 dehumidification, so this combination is
            // rejected before any tube is built.
            if (mHXData.FinData.FinType == (int)FinType.MicroWindowed && mHXData.DehumidificationData.DehumidificationMethod == (int)DehumidificationMethod.NoWaterRetention)
            {
                throw new ApplicationException("Invalid fin type for the selected dehumidification routine.");
            }

            // Mixture tube side refrigerant:
            Refrigerant[] sideFluids = null;
            if (mHXData.FlowData.RefrigerantCount > 1)
            {
                sideFluids = mHXData.FlowData.GetTubeSideFluids();
            }

            HXMGTFTube newTube = null;
            for (int i = 1; i <= this.mTotalTubes; i++)
            {
                // Each tube gets its own copy of the input data, so setting one tube's refrigerant
                // for a mixture does not change the others.
                IHXTFSegmentInputData segmentInputData = (IHXTFSegmentInputData)connectionTubeData.Clone();

                if (sideFluids != null)
                {
                    segmentInputData.Refrigerant = sideFluids[i];
                }

                newTube = new HXMGTFTube();
                Tubes[i] = newTube;
                this.Tubes[i].Index = i;

                this.Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, SegmentType);
                newTube.SetTFTubeInputs(segmentInputData);
                newTube.TraceDetails = TraceDetails;

                newTube.TubeType = mHXData.TubeConnections.GetTubeType(i);

                // Inactive tubes are set to input direction with no flow path, and the sweeps
                // treat them as sources that are already solved.
                if (newTube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    newTube.Direction = HXTubeDirection.InScreen;
                    newTube.IsActive = false;
                }
            }
        }

        /// <summary>
        /// This runs the solver with the pass in the state except for the calculation. This also calculate the dimensional stuff, checks JTA, etc.
        /// </summary>
        /// <returns>Overall results of running the solver without calculation</returns>
        public override HXCoilResultsOverall RunIntermediate()
        {
            if (mDisposed)
            {
                throw new ObjectDisposedException("HXMGTFSolver");
            }

            HXCoilResultsOverall results = new HXCoilResultsOverall();
            CreateHX();

            // An invalid JTA is allowed only when dimensions-only and bypass are both set. The JTA
            // must be valid for a real solve.
            if (!ValidateJTA())
            {
                // Allow JTA to be invalid only if both the 'RunDimensionsOnly' and 'BypassJTAValidation' parameters are set.
                if (!mHXData.SolverParameters.RunDimensionsOnly || !mHXData.SolverParameters.BypassJTAValidation)
                {
                    results.SetError(-99, "Invalid JTA");
                    return results;
                }
            }

            CalculateDimensions();
            CalculateAirSideAverages();
            CalculateBendRadius();

            InitializeAirSide();
            CalculateAirHTCDP();
            // It is important to calculate air-side properties before the inlet conditions as in the 
            // case of dehumidification routines, inlet conditions depend upon the air-side.
            UpdateInletBC();
            UpdateOutletBC();

            results.SetError(0, "");
            return results;
        }

        /// <summary>
        /// Runs the solver on the input conditions.
        /// </summary>
        /// <returns>Results object containing details such as errors from solver.</returns>
        public override IHXResults Run()
        {
            return RunPr();
        }

        /// <summary>
        /// Runs the multipath solver.
        /// </summary>
        /// <returns>Solver result</returns>
        IHXResults RunPr()
        {
            if (mDisposed)
            {
                throw new ObjectDisposedException("HXMGTFSolver");
            }

            HXCoilResults results = new HXCoilResults();
            if (mHXData == null)
            {
                results.SetError(-999, Properties.Resources.ERRMSG_HXDATA_NULL);
                return results;
            }

            double[] parameterValue = { 0.0, 0.0, 0.0 };
            string[] parameterName = { "Iteration", "Residual", "Hydraulic Residual" };
            double deltaTAir = 0.0;     // Separate value for air energy residual in case output method converts the default return.
            double hydRes = 0;
            DateTime startTime = DateTime.Now;

            mMaxIter = 75;
            int localMaxIterations = mMaxIter;
            mTubeMdotRatio.Clear();
            mTubeMdotRatioDefault.Clear();
            mTubePairs.Clear();

            try
            {
                parameterValue[0] = 0.0;
                parameterValue[1] = 0.0;

                // Pass iteration 0 info to the delegate
                if (this.updateHandle != null)
                {
                    this.updateHandle(parameterName, parameterValue, null);
                }

                HXCoilResultsOverall rIntermediate = RunIntermediate();
                if (!rIntermediate.Success())
                {
                    results.SetError(rIntermediate.ErrorCode, rIntermediate.ErrorMessage);
                    return results;
                }

                // A dimensions-only run clears the flag before returning, so the next call on this
                // instance does the full solve.
                if (mHXData.SolverParameters.RunDimensionsOnly)
                {
                    mHXData.SolverParameters.RunDimensionsOnly = false;
                    PopulateOverallResults(results);
                    return results;
                }

                // First get the processed JTA.
                GetProcessedJTA(JTA, out mupStream, out mdownStream, out mupsTube, out mdownsTube);

                // Populate the list of tube pairs.
                foreach (int j in mupsTube.Keys)
                {
                    // Every extra tube leaving a junction is paired with the lowest-numbered tube
                    // there. For example, tubes {4,7,9} give the pairs (4,7) and (4,9). Parallel
                    // branches are balanced by making each pair's outlet pressure equal.
                    if (mupsTube[j].Count > 1)
                    {
                        for (int i = 1; i < mupsTube[j].Count; i++)
                        {
                            mTubePairs.Add(new Pair<int>(mupsTube[j][0], mupsTube[j][i]));
                        }
                    }
                }
                // Outlet streams are also paired with outlet 0, so parallel exits end at the same
                // pressure.
                if (mHXData.OutletStreams.Count > 1)
                {
                    for (int i = 1; i < mHXData.OutletStreams.Count; i++)
                    {
                        mTubePairs.Add(new Pair<int>(mHXData.OutletStreams[0].TubeNumber, mHXData.OutletStreams[i].TubeNumber));
                    }
                }

                double mdotDivider = 0;     // Variable to measure the sum of all the mdot.
                double perTubeMdot = 0;     // Divide total mdot with the total number of tubes.
                // Inlets 1..n-1 start with an equal share of 1/n. Inlet 0 is left out, because it
                // takes the remainder later.
                if (mHXData.InletStreams.Count > 1)
                {
                    perTubeMdot = 1 / (double)mHXData.InletStreams.Count;
                    for (int i = 1; i < mHXData.InletStreams.Count; i++)
                    {
                        mTubeMdotRatio.Add(mHXData.InletStreams[i].TubeNumber, perTubeMdot);
                        mdotDivider += perTubeMdot;
                    }
                }
                // At each split, every tube except the first sorted tube starts at 1/count of the
                // junction's flow. A tube already added as an inlet would make Add throw on a
                // duplicate key.
                foreach (int mDownTube in mdownsTube.Keys)
                {
                    if (mdownsTube[mDownTube].Count > 1)
                    {
                        mdotDivider = 0;
                        perTubeMdot = 1 / (double)mdownsTube[mDownTube].Count;
                        for (int i = 1; i < mdownsTube[mDownTube].Count; i++)
                        {
                            mTubeMdotRatio.Add(mdownsTube[mDownTube][i], perTubeMdot);
                            mdotDivider += perTubeMdot;
                        }
                    }
                }

                // This is for the reset. We want to reset the values during every iteration.
                mTubeMdotRatioDefault.Clear();
                foreach (int key in mTubeMdotRatio.Keys)
                {
                    mTubeMdotRatioDefault.Add(key, mTubeMdotRatio[key]);
                }

                // TDown is created empty and is never resized here, so this loop normally does
                // nothing. MdotsforPairs has the same length.
                for (int i = 0; i < TDown.Length; i++)
                {
                    MdotsforPairs[i] = MdotPairs[i];
                }

                // A user tolerance is used only when it lies strictly between 0.0001 and 0.01. Any
                // other value falls back to 0.0001.
                if (mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001 && mHXData.SolverParameters.SuccessiveAirTolerance < 0.01)
                {
                    mSuccessiveAirTolerance = mHXData.SolverParameters.SuccessiveAirTolerance;
                }
                else
                {
                    mSuccessiveAirTolerance = 0.0001;
                }

                int iterDC = 0;
                SolveHeatExchanger(ref iterDC, ref deltaTAir, ref parameterValue, parameterName, ref localMaxIterations, ref hydRes);

                // For a CO2 secondary fluid with a user-given wet air HTC, segments carrying
                // condensate take the wet HTC. The whole solve is then repeated from zero
                // iterations with that value.
                if (mShellFluid == Refrigerant.CarbonDioxide)
                {
                    if (mHXData.DPData.AWetCorrelationType != HXCorrelationTypes.NoReport_InputWithValue ||
                        mHXData.HTCData.AWetCorrelationType != HXCorrelationTypes.NoReport_InputWithValue)
                    {
                        // Overwrite air side htc with user defined inputs...
                        CalculateAirHTCDP();

                        if (mHXData.HTCData.AWetCorrelationType != HXCorrelationTypes.NoReport_InputWithValue)
                        {
                            for (int i = 1; i <= mHXData.TotalTubes; i++)
                            {
                                for (int j = 1; j <= mHXData.NSegments; j++)
                                {
                                    if (Tubes[i].Segments[j].Condensate > 0)
                                    {
                                        Tubes[i].Segments[j].AHTC = Tubes[i].Segments[j].AWetHTC;
                                    }
                                }
                            }

                            InitializeAirSide();

                            // Rerun the solver with the updated/overwritten input properties.
                            iterDC = 0;
                            deltaTAir = 0.0;
                            parameterValue[0] = 0.0;
                            parameterValue[1] = 0.0;
                            localMaxIterations = mMaxIter;
                            SolveHeatExchanger(ref iterDC, ref deltaTAir, ref parameterValue, parameterName, ref localMaxIterations, ref hydRes);
                        }
                    }
                }

                if (deltaTAir > mSuccessiveAirTolerance && TraceDetails != null)
                {
                    Trace.WriteLine(string.Format("HGMGTFSolver.Run: Energy solver did not converge. Res/Tol = {0}/{1}", deltaTAir, mSuccessiveAirTolerance));
                }
                if (hydRes > mHydraulicResidualTolerance && TraceDetails != null)
                {
                    Trace.WriteLine(string.Format("HGMGTFSolver.Run: Hydraulic solver did not converge. Res/Tol = {0}/{1}", hydRes, mHydraulicResidualTolerance));
                }

                results.OverallResults.IterationCount = iterDC;
                // Exceeding the iteration limit is a hard error only when
                // ErrorOnOuterIterationLimit is set. Otherwise the unconverged results are still
                // filled in.
                if (iterDC >= localMaxIterations)
                {
                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge within " + localMaxIterations.ToString() + " iterations.");
                    }

                    if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        results.SetError(-999, "HXMGTFSolver fraction step iteration did not converge with " + localMaxIterations.ToString() + " iterations.");
                        return results;
                    }
                }

                TimeSpan t = DateTime.Now - startTime;
                results.OverallResults.TimeRequired = t.TotalSeconds;

                mSuccessiveAirResidual = deltaTAir;
                mRefrigerantHydraulicResidual = hydRes;
                UpdateRefrigerantIOStates();
                CalculateUserDefinedCost();
                PopulateResults(results);

                if (mHXData.SolverParameters.RunSecondLawCheck)
                {
                    string sMsg = "";
                    if (!IsSecondLawObeyed(ref sMsg))
                    {
                        results.SetError(1, "Solver successful, but 2nd Law Check failed.\n" + sMsg);
                    }
                }
                else
                {
                    results.SetError(0, "");
                }
            }
            catch (BRITERIOPropsException exProps)
            {
                string strMsg = exProps.Message + exProps.GetDetailedMessage();
                strMsg += exProps.StackTrace == null ? "" : exProps.StackTrace;
                Trace.WriteLine(strMsg);
                results.SetError(-8999, exProps.GetDetailedMessage());
            }
            catch (ApplicationException exApp)
            {
                string strMsg = exApp.Message + (exApp.StackTrace == null ? "" : exApp.StackTrace);
                System.Diagnostics.Trace.WriteLine("Error in HXMGTFSolver.Run : " + strMsg);
                StringBuilder sb = new StringBuilder();
                sb.Append(exApp.Message);
                sb.Append(Environment.NewLine);
                if (exApp.InnerException != null)
                {
                    sb.Append(exApp.InnerException.Message);
                }
                results.SetError(-7001, sb.ToString());
            }
            catch (Exception ex)
            {
                string strMsg = ex.Message + (ex.StackTrace == null ? "" : ex.StackTrace);
                System.Diagnostics.Trace.WriteLine("Error in HXMGTFSolver.Run : " + strMsg);
                results.SetError(-7999, ex.Message);
            }

            return results;
        }

        /// <summary>Overall solve routine of the MG HX. Iteratively solves the air-side and refrigerant-side energy equations.</summary>
        /// <param name="iterDC">Number of iterations performed to solve the equations.</param>
        /// <param name="deltaTAir">Air-side energy-balance residual.</param>
        /// <param name="paramValue">Progress values reported after each iteration.</param>
        /// <param name="paramName">Names of the reported progress values.</param>
        /// <param name="localMaxIterations">Not used by this method.</param>
        /// <param name="hydRes">Hydraulic residual.</param>
        void SolveHeatExchanger(ref int iterDC, ref double deltaTAir, ref double[] paramValue, string[] paramName, ref int localMaxIterations, ref double hydRes)
        {
            // The hydraulic tolerance is fixed at 0.001 for this solver. It is also stored so that
            // Run can report non-convergence against the same value.
            const double hydraulicResidualTolerance = 0.001;
            hydRes = 1e6;
            this.mHydraulicResidualTolerance = hydraulicResidualTolerance;

            mTotalRefrigerantMassFlowRate = 0.0;
            mTotalRefrigerantMassFlowRate = mHXData.GetTotalInletStreamState().MassFlowRate;

            // Fractional Step Loop Start     
            iterDC = 0;
            do
            {
                iterDC += 1;
                //Solve for Hydraulic Residual
                if (iterDC <= 2)
                {
                    EvenDivideMdot();
                }
                else
                {
                    hydRes = SuccessiveHydraulic();
                }
                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + iterDC.ToString());
                }

                if (this.cancelHandle != null && this.cancelHandle())
                {
                    throw new ApplicationException("Execution terminated by the user.");
                }

                SuccessiveRefrigerantSide();
                // The residual is recomputed after the energy pass, so the convergence test uses
                // pressures from the current energy solution and not from the hydraulic-only
                // solve.
                hydRes = GetTubePairHydraulicResiduals();

                if (this.cancelHandle != null && this.cancelHandle())
                {
                    throw new ApplicationException("Execution terminated by the user.");
                }

                //Solve for Energy Residual
                deltaTAir = SuccessiveAirSide();

                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + deltaTAir.ToString());
                }

                paramValue[0] = iterDC;
                paramValue[1] = deltaTAir;
                paramValue[2] = hydRes;

                if (this.updateHandle != null)
                {
                    this.updateHandle(paramName, paramValue, null);
                }

                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + iterDC.ToString());
                }

                var tubePairScaledMAE = GetTubePairHydraulicResidualScaledMAE();

                // Both the energy residual and the hydraulic residual must be within tolerance to
                // stop. Otherwise the loop runs while iterDC is at most mMaxIterationsOuter, which
                // allows one pass beyond that limit.
                if (Math.Abs(deltaTAir) <= mSuccessiveAirTolerance && hydRes <= hydraulicResidualTolerance)
                {
                    break;
                }
            } while (iterDC <= mMaxIter);
        }

        /// <summary>Successive refrigerant-side solution routine. Calculates the energy balances equation based on temperature exchanged with the air.
        ///  Calculates the Mdot for each tube based on the Mdot ratio.
        ///  Distribute the refrigerant flows into each tube. Upstream tube refrigerant inlet condition overrides downstream tubes. Rank of each tube is defined by the sequence of
        /// tubes in their respective junction.
        /// </summary>
        /// <returns>Always zero.</returns>
        protected override double SuccessiveRefrigerantSide()
        {
            return SuccessiveRefrigerantSidePr();
        }

        /// <summary>Successive refrigerant-side solution routine. Calculates the energy balances equation based on temperature exchanged with the air.
        ///  Calculates the Mdot for each tube based on the Mdot ratio.
        ///  Distribute the refrigerant flows into each tube. Upstream tube refrigerant inlet condition overrides downstream tubes. Rank of each tube is defined by the sequence of
        /// tubes in their respective junction.
        /// </summary>
        /// <returns>Always zero.</returns>
        double SuccessiveRefrigerantSidePr()
        {
            // Neither calculatedJunctions nor calculatedTubes is read in this method. The sweep
            // order depends only on visitedTubes.
            bool[] calculatedJunctions = new bool[NJunctions + 1];

            for (int i = 1; i <= NJunctions; i++)
            {
                calculatedJunctions[i] = true;
            }


            // 1 indicates we've calculated the tube at 1 index.
            bool[] calculatedTubes = new bool[mHXData.TotalTubes + 1];

            // Mark the solved inlet tube as true.
            bool[] visitedTubes = new bool[mHXData.TotalTubes + 1];

            if (mHXData.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
            {
                UpdateInletWithDistributor();
            }

            // Go over the inlet tubes. Take the input ratio from the mTubesMdotRatio map. mRatioSum is the sum of the ratio of the inlet tube.
            // mRatioSum will be used to assign the massflowrate for the tube that has now inlet.
            double ratio = 0.0;
            double mRatioSum = 0.0;
            for (int i = 1; i < mHXData.InletStreams.Count; i++)
            {
                int inletTube = mHXData.InletStreams[i].TubeNumber;
                ratio = mTubeMdotRatio[inletTube];
                mRatioSum += ratio;
                Tubes[inletTube].MassflowRate = ratio * mTotalRefrigerantMassFlowRate;
                Tubes[inletTube].Energy();
                visitedTubes[inletTube] = true;
                calculatedTubes[inletTube] = true;
            }

            // Set all bypass tubes with massflowrate 0 as inlet tube. Has to call Energy() function so that the result will be set in the tube as Inlet type.
            for (int i = 1; i <= NTubes; i++)
            {
                if (mTubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[i].Energy();
                    visitedTubes[i] = true;
                }
            }

            // Inlet 0 takes the remainder of the total mass flow. If the other ratios add to more
            // than 1, this flow becomes negative.
            Tubes[mHXData.InletStreams[0].TubeNumber].MassflowRate = (1 - mRatioSum) * mTotalRefrigerantMassFlowRate;
            Tubes[mHXData.InletStreams[0].TubeNumber].Energy();
            calculatedTubes[mHXData.InletStreams[0].TubeNumber] = true;
            visitedTubes[mHXData.InletStreams[0].TubeNumber] = true;

            int tubesCount = mHXData.TotalTubes;
            for (int K = 1; K <= tubesCount; K++)
            {
                // For the tube rank 1, the massflow rate would already be set since that has to be inlet tube. So directly go to the upstream of the tube rank 2.
                for (int i = 1; i <= tubesCount; i++)
                {
                    if (!visitedTubes[i])
                    {
                        // Find all the tubes that has mupStream tube as it's downstream tube.
                        List<int> upTube = mupsTube[mupStream[i]];
                        if (IsAllTrue(upTube, visitedTubes))
                        {
                            double sumMdot = 0.0;
                            double sumOfH = 0.0;
                            double sumOfP = 0.0;
                            foreach (int t in upTube)
                            {
                                sumMdot += Tubes[t].MassflowRate;
                                sumOfH += Tubes[t].hOut * Tubes[t].MassflowRate;
                                sumOfP += Tubes[t].POut;
                            }

                            // If the downstream has more than 1 tubes, that means one or more tubes don't have any entering refrigerant.
                            // mTubesMap.ContainsKey(i) will be false if the tube i has no refrigerant coming in.
                            if (mdownsTube[mupStream[i]].Count > 1)
                            {
                                // A tube with no stored ratio is the reference tube at its split.
                                // It gets 1 minus the ratios of its siblings, so the shares at
                                // that junction add to 1.
                                if (!mTubeMdotRatio.ContainsKey(i))
                                {
                                    double remainingRatio = 0;
                                    var t = mdownsTube[mupStream[i]];
                                    foreach (var solvedTube in t)
                                    {
                                        if (solvedTube != i)
                                        {
                                            remainingRatio += mTubeMdotRatio[solvedTube];
                                        }
                                    }
                                    Tubes[i].MassflowRate = sumMdot * (1 - remainingRatio);
                                }
                                else
                                {
                                    Tubes[i].MassflowRate = sumMdot * mTubeMdotRatio[i];
                                }
                            }
                            else
                            {
                                Tubes[i].MassflowRate = sumMdot;
                            }
                            Tubes[i].hIn = sumOfH / sumMdot;
                            Tubes[i].PIn = sumOfP / upTube.Count;
                            Tubes[i].Energy();
                            visitedTubes[i] = true;
                        }
                    }
                }
            }
            return 0.0;
        }

        /// <summary>Successive hydraulic solution routine. Takes the result from the junction and sum the massflow calculate the h and P for the next multipath section inlet properties.  </summary>
        /// <returns>Hydraulic solution residual.</returns>
        double SuccessiveHydraulic()
        {
            return RunNLSolver();
        }

        /// <summary>
        /// Even divide Mdot between multiple downstream tubes. Only activate during the first iteration.
        /// </summary>
        /// <returns>0 All the time.</returns>
        public double EvenDivideMdot()
        {
            double[] upstreamMdot = new double[NJunctions + 1];
            for (int i = 1; i <= NJunctions; i++)
            {
                for (int j=1;j<=NTubes;j++)
                {
                    // JTA -1 marks a tube that feeds junction i. Its mass flow is summed here,
                    // using whatever flow the tube already holds.
                    if (JTA[i, j] == -1)
                    {
                        upstreamMdot[i] += Tubes[j].MassflowRate;
                    }
                }
            }

            for (int i = 1; i <= NJunctions; i++)
            {
                for (int j = 1; j <= NTubes; j++)
                {
                    if (JTA[i, j] == 1)
                    {
                        // Every tube leaving junction i gets an equal share. For example, 0.6 kg/s
                        // into a junction with three outgoing tubes gives 0.2 kg/s each.
                        Tubes[j].MassflowRate = upstreamMdot[i] / mdownsTube[i].Count;
                    }
                }
            }

            return 0.0;
        }

        /// <summary>Updates inlet boundary conditions using a distributor as inlet geometry.</summary>
        void UpdateInletWithDistributor()
        {
            // The distributor update needs ratios and their indexes. Before the first Broyden
            // call, mdotArrayIdx is empty, so the method returns without changing the inlets.
            if (mTubeMdotRatio.Count == 0 || mdotArrayIdx.Count == 0d)
            {
                return;
            }

            double P = 0.0;
            double T = 0.0;
            double Q = 0.0;
            double h = 0.0;

            var capillaryDP = new HXTFMCCorrelations(HeatExchangerType.TubeFin);
            if (!capillaryDP.InitializeDP(mFlowData.CapillaryDPData))
            {
                throw new ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");
            }

            // Process the inlet stream state and store the wellknown values to the combined p t q h to save the property call later
            HXSolver.GetInletStreamProperties(mFlowData.DistributorInletStream.StreamState, mBriterioProps, mTubeFluid, ref P, ref T, ref Q, ref h);
            mFlowData.DistributorInletStream.StreamState.Pressure = P;
            mFlowData.DistributorInletStream.StreamState.Temperature = T;
            mFlowData.DistributorInletStream.StreamState.Quality = Q;

            RefrigerantHTCDPInputs htcdpInputs = new RefrigerantHTCDPInputs();
            htcdpInputs.HXType = (int)HeatExchangerType.TubeFin;
            htcdpInputs.ThermalConductivity = this.mMaterialData.TubeThermalConductivity;
            htcdpInputs.Quality = Q;
            htcdpInputs.Refrigerant = (int)this.mTubeFluid;
            htcdpInputs.Pressure = P;
            htcdpInputs.Temperature = T;

            RefrigerantHTCDPDelegate hdpCalculationDelegate = null;
            // Every branch of the distributor uses the enthalpy at the distributor inlet. Only the
            // pressure drops, by each capillary's own pressure drop.
            double dhIn = h;
            // Quality at or below 0 selects the liquid pressure-drop correlation, and quality at
            // or above 1 selects the vapour correlation. Anything between uses the two-phase
            // correlation, based on the distributor inlet state only.
            if (Q <= 0.0)
            {
                HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, P, T, Q, htcdpInputs);
                hdpCalculationDelegate = capillaryDP.GetRLDP;
            }
            else if (Q >= 1.0)
            {
                HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, P, T, Q, htcdpInputs);
                hdpCalculationDelegate = capillaryDP.GetRVDP;
            }
            else
            {
                HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mTubeFluid, P, htcdpInputs);
                hdpCalculationDelegate = capillaryDP.GetRTPDP;
            }


            double ratioSum = 0.0;
            int tubeNo = 0;
            double ratio = 0.0;
            double dP = 0.0;
            double newP = 0.0;
            for (int i = 1; i < NInletStreams; i++)
            {
                tubeNo = mHXData.InletStreams[i].TubeNumber;
                ratio = mTubeMdotRatio[tubeNo];
                ratioSum += ratio;
                Tubes[tubeNo].MassflowRate = ratio * mTotalRefrigerantMassFlowRate;

                htcdpInputs.MassFlowRate = Tubes[tubeNo].MassflowRate;

                Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;
                htcdpInputs.SegmentLength = mInletStreams[i].ConnectingTubeLength;
                htcdpInputs.TubeID = mInletStreams[i].ConnectingTubeID;
                htcdpInputs.TubePortHydraulicDiameter = htcdpInputs.TubeID;
                htcdpInputs.TubePortCrossSectionArea = Math.PI * htcdpInputs.TubeID * htcdpInputs.TubeID * 0.25;

                dP = hdpCalculationDelegate(htcdpInputs);
                if (double.IsNaN(dP) || double.IsInfinity(dP))
                {
                    throw new ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");
                }

                newP = mFlowData.DistributorInletStream.StreamState.Pressure - dP;
                // The branch state is rebuilt from the new pressure and the inlet enthalpy. Outlet
                // values are set equal to the inlet values so that downstream code reading POut
                // and hOut sees the branch state.
                mInletStreams[i].StreamState.SetFluidState(FluidStateParameter.Quality, newP, dhIn, 0.0);

                HXSolver.GetInletStreamProperties(mInletStreams[i].StreamState, mBriterioProps, mTubeFluid, ref P, ref T, ref Q, ref h);
                Tubes[mInletStreams[i].TubeNumber].PIn = P;
                Tubes[mInletStreams[i].TubeNumber].hIn = h;
                Tubes[mInletStreams[i].TubeNumber].qIn = Q;
                mInletStreams[i].StreamState.Temperature = T;
                mInletStreams[i].StreamState.Pressure = P;
                Tubes[mInletStreams[i].TubeNumber].POut = P;
                Tubes[mInletStreams[i].TubeNumber].hOut = h;
            }

            // Inlet 0 gets the remaining fraction of the flow, just as in the refrigerant sweep.
            tubeNo = mHXData.InletStreams[0].TubeNumber;
            Tubes[tubeNo].MassflowRate = (1 - ratioSum) * mTotalRefrigerantMassFlowRate;

            htcdpInputs.MassFlowRate = Tubes[tubeNo].MassflowRate;

            Tubes[mInletStreams[0].TubeNumber].Direction = mInletStreams[0].Direction;
            htcdpInputs.SegmentLength = mInletStreams[0].ConnectingTubeLength;
            htcdpInputs.TubeID = mInletStreams[0].ConnectingTubeID;
            htcdpInputs.TubePortHydraulicDiameter = htcdpInputs.TubeID;
            htcdpInputs.TubePortCrossSectionArea = Math.PI * htcdpInputs.TubeID * htcdpInputs.TubeID * 0.25;

            dP = hdpCalculationDelegate(htcdpInputs);
            if (double.IsNaN(dP) || double.IsInfinity(dP))
            {
                throw new ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");
            }

            newP = mFlowData.DistributorInletStream.StreamState.Pressure - dP;
            mInletStreams[0].StreamState.SetFluidState(FluidStateParameter.Quality, newP, dhIn, 0.0);
            HXSolver.GetInletStreamProperties(mInletStreams[0].StreamState, mBriterioProps, mTubeFluid, ref P, ref T, ref Q, ref h);
            Tubes[mInletStreams[0].TubeNumber].PIn = P;
            Tubes[mInletStreams[0].TubeNumber].hIn = h;
            Tubes[mInletStreams[0].TubeNumber].qIn = Q;
            mInletStreams[0].StreamState.Temperature = T;
            mInletStreams[0].StreamState.Pressure = P;
            Tubes[mInletStreams[0].TubeNumber].POut = P;
            Tubes[mInletStreams[0].TubeNumber].hOut = h;

        }

        /// <summary>Calculates the hydraulic residual.</summary>
        /// <returns>Calculated quarred summed hydraulic residual.</returns>
        double GetTubePairHydraulicResiduals()
        {
            // No residual when there are no tube pairs.
            if (mTubePairs.Count == 0) { return 0.0; }

            double hydRes = 0;
            double hydResSingle = 0.0;
            double dP = GetScalingDP();

            for (int i = 0; i < mTubePairs.Count; i++)
            {
                // The residual is a root-mean-square of the pair pressure differences, each
                // divided by the overall pressure drop. For example, pair differences of 1 and 3
                // kPa over a 100 kPa drop give sqrt((0.0001+0.0009)/2) ≈ 0.022.
                hydResSingle = Math.Abs((Tubes[mTubePairs[i].First].POut - Tubes[mTubePairs[i].Second].POut) / dP);
                hydRes += hydResSingle * hydResSingle;
            }
            return Math.Sqrt(hydRes / mTubePairs.Count);
        }


        double GetTubePairHydraulicResidualScaledMAE()
        {
            // No residual when there are no tube pairs.
            if (mTubePairs.Count == 0) { return 0.0; }

            double maxResidual = 0.0d;
            double dP = GetScalingDP();

            for (int i = 0; i < mTubePairs.Count; i++)
            {
                // This returns the largest pair difference divided by the overall pressure drop,
                // rather than the RMS value.
                maxResidual = Math.Max(maxResidual, Math.Abs(Tubes[mTubePairs[i].First].POut - Tubes[mTubePairs[i].Second].POut));
            }
            return maxResidual / dP;
        }

        /// <summary>Solves the non linear solver to calculate the mdot with which the relative tubes provide the same pressure drop.</summary>
        /// <returns>Hydraulic solution residual.</returns>
        double RunNLSolver()
        {
            // There is one unknown for each entry in mTubeMdotRatio. The dictionary's enumeration
            // order sets where each tube's ratio sits in x. mdotArrayIdx records that mapping so
            // Equations can read it back.
            int numberEq = mTubeMdotRatio.Count;
            double[] x = new double[numberEq];


            mdotArrayIdx.Clear();

            int tempI = 0;
            foreach (int key in mTubeMdotRatio.Keys)
            {
                x[tempI] = mTubeMdotRatio[key];
                mdotArrayIdx.Add(key, tempI);
                tempI++;
            }


            // This is a fresh Broyden solver on every outer iteration, limited to 50 steps. Any
            // result other than Complete throws, and that ends the whole Run through the
            // ApplicationException handler.
            INLSolver mNLBroyden = new Broyden();
            mNLBroyden.SetMaxIterations(50);
            NLSCompResult Value = NLSCompResult.BreakDownNonFatal;
            Value = mNLBroyden.Solve(numberEq, x, Equations);

            if (Value != NLSCompResult.Complete)
            {
                throw new ApplicationException("Hydraulic : NL solver failed to converge");
            }

            // The converged ratios are copied back so the energy sweep in the same outer iteration
            // uses the balanced split.
            foreach (int key in mdotArrayIdx.Keys)
            {
                mTubeMdotRatio[key] = x[mdotArrayIdx[key]];
            }
            return GetTubePairHydraulicResiduals();
        }

        /// <summary>
        /// The scale is the pressure drop from the first inlet tube to the first outlet tube. If
        /// the two are equal, the hydraulic residuals divide by zero and give infinity or NaN.
        /// </summary>
        double GetScalingDP()
        {
            return Math.Abs(Tubes[mInletStreams[0].TubeNumber].PIn - Tubes[mOutletStreams[0].TubeNumber].POut);
        }

        NLSCompResult CalcDerivative(int m, int n, double[] x, double something, double[] fvec, FEvaluation feval, double[,] jac)
        {
            double[] newfvec = (double[])fvec.Clone();
            double[] newX = (double[])x.Clone();
            double deltax = 0.00001;
            newX[0] = newX[0] + deltax;
            feval(m, n, newX, newfvec);

            jac[0, 0] = (newfvec[0] - fvec[0]) / deltax;

            return NLSCompResult.Complete;
        }

        /// <summary>
        /// Residual function for Broyden. fvec[i] is the outlet-pressure difference of tube pair i.
        /// Each unknown x is a flow ratio, with its position given by mdotArrayIdx. The first inlet
        /// tube and the reference tube of each split are not unknowns: they take 1 minus the sum of
        /// the others, so the ratios at every split always add to 1.
        /// </summary>
        NLSCompResult Equations(int m, int n, double[] x, double[] fvec)
        {
            bool[] visitedTubes = new bool[mHXData.TotalTubes + 1];
            bool[] calculatedTubes = new bool[mHXData.TotalTubes + 1];

            // Reset all the tube ratios
            foreach (int key in mdotArrayIdx.Keys)
            {
                mTubeMdotRatio[key] = x[mdotArrayIdx[key]];
            }

            if (mHXData.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
            {
                UpdateInletWithDistributor();
            }

            // Go over the inlet tubes. Take the input ratio from the mTubesMdotRatio map. mRatioSum is the sum of the ratio of the inlet tube.
            // mRatioSum will be used to assign the massflowrate for the tube that has now inlet.
            double ratio = 0.0;
            double mRatioSum = 0.0;
            // Inlet tubes 1..n-1 take their share of the total inlet mass flow straight from x.
            // For example, with three inlets at x = 0.3 and 0.3, inlet 0 gets 0.4 of the total.
            for (int i = 1; i < mHXData.InletStreams.Count; i++)
            {
                int inletTube = mHXData.InletStreams[i].TubeNumber;
                ratio = x[mdotArrayIdx[inletTube]];
                mRatioSum += ratio;
                Tubes[inletTube].MassflowRate = ratio * mTotalRefrigerantMassFlowRate;
                Tubes[inletTube].Hydraulic();
                visitedTubes[inletTube] = true;
                calculatedTubes[inletTube] = true;
            }

            Tubes[mHXData.InletStreams[0].TubeNumber].MassflowRate = (1 - mRatioSum) * mTotalRefrigerantMassFlowRate;
            Tubes[mHXData.InletStreams[0].TubeNumber].Hydraulic();
            calculatedTubes[mHXData.InletStreams[0].TubeNumber] = true;
            visitedTubes[mHXData.InletStreams[0].TubeNumber] = true;

            int tubesCount = mHXData.TotalTubes;
            // This is a topological sweep repeated up to tubesCount times. A tube is solved only
            // once every tube feeding its upstream junction has been visited, so one sweep per
            // level is enough for any chain up to the tube count. Tubes that are never reached
            // keep their state from the previous pass.
            for (int K = 1; K <= tubesCount; K++)
            {
                // For the tube rank 1, the massflow rate would already be set since that has to be inlet tube. So directly go to the upstream of the tube rank 2.
                for (int i = 1; i <= tubesCount; i++)
                {
                    // Inactive tubes are skipped here. This method never marks them visited, so a
                    // junction fed by an inactive tube would never satisfy IsAllTrue in this
                    // sweep.
                    if (!visitedTubes[i] && Tubes[i].TubeType != HXTubeEndHeaderType.PluggedUnused)
                    {
                        // Find all the tubes that has mupStream tube as it's downstream tube.
                        List<int> upTube = mupsTube[mupStream[i]];
                        if (IsAllTrue(upTube, visitedTubes))
                        {
                            double sumMdot = 0.0;
                            double sumOfH = 0.0;
                            double sumOfP = 0.0;
                            foreach (int t in upTube)
                            {
                                sumMdot += Tubes[t].MassflowRate;
                                sumOfH += Tubes[t].hOut * Tubes[t].MassflowRate;
                                sumOfP += Tubes[t].POut;
                            }

                            // If the downstream has more than 1 tubes, that means one or more tubes don't have any entering refrigerant.
                            // mTubesMap.ContainsKey(i) will be false if the tube i has no refrigerant coming in.
                            if (mdownsTube[mupStream[i]].Count > 1)
                            {
                                // Tubes without an index are the reference tube at a split, and
                                // take what the siblings leave. For example, with siblings at 0.25
                                // and 0.35, the reference tube gets 0.4 of sumMdot.
                                if (!mdotArrayIdx.ContainsKey(i))
                                {
                                    double remainingRatio = 0;
                                    var t = mdownsTube[mupStream[i]];
                                    foreach (var solvedTube in t)
                                    {
                                        if (solvedTube != i)
                                        {
                                            remainingRatio += x[mdotArrayIdx[solvedTube]];
                                        }
                                    }
                                    Tubes[i].MassflowRate = sumMdot * (1 - remainingRatio);
                                }
                                else
                                {
                                    Tubes[i].MassflowRate = sumMdot * x[mdotArrayIdx[i]];
                                }
                            }
                            else
                            {
                                Tubes[i].MassflowRate = sumMdot;
                            }
                            // Inlet enthalpy is the mass-weighted mix of the feeding tubes' outlet
                            // enthalpies. Inlet pressure is their plain average. If sumMdot is
                            // zero, hIn becomes NaN.
                            Tubes[i].hIn = sumOfH / sumMdot;
                            Tubes[i].PIn = sumOfP / upTube.Count;
                            Tubes[i].Hydraulic();
                            visitedTubes[i] = true;
                        }
                    }
                }
            }

            // The scaling pressure drop and maxResidual are computed here but not used in the
            // returned fvec. The residuals stay in absolute pressure units.
            var tempDP = GetScalingDP();
            double maxResidual = 0.0;

            // fvec has one entry for each tube pair, and Broyden is given one unknown for each
            // mdot ratio. The two counts must match for the system to be square.
            for (int i = 0; i < mTubePairs.Count; i++)
            {
                fvec[i] = Tubes[mTubePairs[i].First].POut - Tubes[mTubePairs[i].Second].POut;
                maxResidual = Math.Max(maxResidual, Math.Abs(fvec[i]));
            }

            return NLSCompResult.Complete;
        }

        /// <summary>
        /// Returns true when every listed tube is flagged, and also when the list is empty.
        /// </summary>
        bool IsAllTrue(List<int> list, bool[] array)
        {
            foreach (int i in list)
            {
                if (array[i] == false)
                {
                    return false;
                }
            }
            return true;
        }


        /// <summary>
        /// Builds the junction maps from the JTA, indexed from 1 on both axes. Row 0 and column 0
        /// are skipped. An entry of 1 means the tube leaves the junction, so it is in downTube and
        /// upStream[tube] is that junction. An entry of -1 means the tube enters the junction, so
        /// it is in upsTube and downStream[tube] is that junction. Each tube keeps only the last
        /// junction found for each role. Returns false with empty outputs when jta is null, and
        /// false when any exception is thrown.
        /// </summary>
        static bool GetProcessedJTA(int[,] jta, out int[] upStream, out int[] downStream, out Dictionary<int, List<int>> upsTube, out Dictionary<int, List<int>> downTube)
        {
            upStream = new int[0];
            downStream = new int[0];
            upsTube = new Dictionary<int, List<int>>();
            downTube = new Dictionary<int, List<int>>();

            if (jta == null)
            {
                return false;
            }

            try
            {
                int junctionCount = jta.GetLength(0) - 1;
                int tubeCount = jta.GetLength(1) - 1;

                upStream = new int[tubeCount + 1];
                downStream = new int[tubeCount + 1];
                upsTube = new Dictionary<int, List<int>>();
                downTube = new Dictionary<int, List<int>>();

                for (int i = 1; i <= junctionCount; i++)
                {
                    if (!upsTube.ContainsKey(i))
                    {
                        upsTube.Add(i, new List<int>());
                        downTube.Add(i, new List<int>());
                    }
                    for (int j = 1; j <= tubeCount; j++)
                    {
                        if (jta[i, j] == 1)
                        {
                            upStream[j] = i;
                            downTube[i].Add(j);
                        }
                        else if (jta[i, j] == -1)
                        {
                            downStream[j] = i;
                            upsTube[i].Add(j);
                        }
                    }
                }
                // Sorting fixes the order of the tubes at each junction. Element 0 of each list
                // becomes the reference tube for pairing and for the remainder-ratio rule in the
                // refrigerant and hydraulic sweeps.
                for (int i = 1; i <= junctionCount; i++)
                {
                    upsTube[i].Sort();
                    downTube[i].Sort();
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
        #endregion
        #endregion
    }
}
