/*
 * Solves a microchannel heat exchanger whose tubes are joined by inlet, intermediate and outlet
 * headers, and finds how refrigerant splits among each header's tubes by matching pressures. Run
 * lists tube pairs and outlet-header pairs that should end at equal pressure, builds a table of
 * split ratios and starts from an even split. SolveHeatExchanger then loops. From its third pass a
 * Newton solve tunes the ratios through Equations, which marches hydraulics from inlet to
 * intermediate to outlet headers; a refrigerant energy march, the pair residual and the air side
 * follow. UpdateInletBC turns the ratios into header and tube flows and fills the inlet-header
 * pressure-drop tables the marches read, so it runs first.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Derives from HXMCSolver and replaces its tube creation, run sequence, refrigerant-side
    /// marches and boundary updates. The split-ratio tables below persist across the outer passes
    /// of one Run and are rebuilt at the start of the next Run.
    /// </summary>
    public class HXMGMCSolver : HXMCSolver
    {
        #region private_members
        /// <summary>
        /// Set by Dispose; Run and RunIntermediate throw ObjectDisposedException once it is true.
        /// </summary>
        private bool mDisposed = false;
        /// <summary>
        /// Recomputed at the start of every Run from the solver option and ConfirmMCSpeedUp. When
        /// true, SuccessiveRefrigerantSide solves one representative tube per inlet group or
        /// junction and copies its results to the others instead of solving each.
        /// </summary>
        private bool mUseMCHXSpeedUp = false;
        /// <summary>
        /// Tube-number pairs that feed the same outlet or intermediate header: the first upstream
        /// tube paired with each other one. Equations and GetTubePairHydraulicResiduals drive the
        /// outlet-pressure difference of every pair toward zero. Example: upstream tubes 4, 5, 6
        /// give pairs (4,5) and (4,6).
        /// </summary>
        private System.Collections.Generic.List<MELTEREN.Utils.Pair<int>> mTubePairs = new System.Collections.Generic.List<MELTEREN.Utils.Pair<int>>();
        /// <summary>
        /// Outlet header numbers paired as the first outlet header with each later one; their final
        /// pressures should match. Their residuals follow the tube-pair residuals in the Newton
        /// vector.
        /// </summary>
        private System.Collections.Generic.List<MELTEREN.Utils.Pair<int>> mOutletHeaderPairs = new System.Collections.Generic.List<MELTEREN.Utils.Pair<int>>();
        private System.Collections.Generic.List<int> MdotPairs = new System.Collections.Generic.List<int>();
        private double[] MdotsforPairs = new double[0];
        /// <summary>
        /// Current flow fraction for every downstream tube of a multi-tube header except the first,
        /// and for every inlet header except the first, the latter keyed by header number plus
        /// 10000. The left-out member of each group takes the remainder, so these fractions are
        /// exactly the Newton unknowns.
        /// </summary>
        private System.Collections.Generic.Dictionary<int, double> mTubeMdotRatio = new System.Collections.Generic.Dictionary<int, double>();
        private System.Collections.Generic.Dictionary<int, double> mEvenTubeMdotRatio = new System.Collections.Generic.Dictionary<int, double>();
        /// <summary>
        /// Snapshot of the even split built in Run; EvenDivideMdot copies it back into
        /// mTubeMdotRatio on the first two outer passes.
        /// </summary>
        private System.Collections.Generic.Dictionary<int, double> mTubeMdotRatioDefault = new System.Collections.Generic.Dictionary<int, double>();
        /// <summary>
        /// Maps each mTubeMdotRatio key to its slot in the Newton unknown array. RunNLSolver
        /// rebuilds it and Equations uses it to write the solver's current guess back into the
        /// ratio table.
        /// </summary>
        private System.Collections.Generic.Dictionary<int, int> mdotArrayIdx = new System.Collections.Generic.Dictionary<int, int>();
        #endregion private_members

        #region constructors
        public HXMGMCSolver() {}
        #endregion constructors
        
        #region protected_members
        /// <summary>
        /// Marks the solver disposed whether or not disposing is true, then hands the call to the
        /// base class.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!this.mDisposed)
            {
                this.mDisposed = true;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds a segment input template from geometry, materials, fluids, correlations,
        /// dehumidification and critical properties, and gives each tube a clone of it. A new
        /// TubeList of mTotalTubes entries is created only when none exists or the current count
        /// differs from NTubesPerBank times NBanks; otherwise the existing list is reused and its
        /// tube objects are replaced.
        /// </summary>
        protected override void CreateHX()
        {
            int n = mHXData.MicrochannelGeometryData.NTubesPerBank * mHXData.MicrochannelGeometryData.NBanks;
            if (mTubes == null || base.Tubes.Count != n)
            {
                mTubes = new TubeList(mTotalTubes);
            }
            HXTubeSegmentInputData segmentInput = new HXTubeSegmentInputData();
            segmentInput.AirProperties = mDryAirProps;
            segmentInput.RefrigerantProperties = mBriterioProps;
            segmentInput.Correlations = mCorrelations;
            segmentInput.FinContactResistance = mFinData.ContactResistance;
            segmentInput.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            segmentInput.PortHeight = mMCGeometryData.PortHeight;
            segmentInput.PortWidth = mMCGeometryData.PortWidth;
            segmentInput.NPorts = mMCGeometryData.PortsPerTube;
            segmentInput.PortType = mMCGeometryData.PortType;
            segmentInput.UsePressureDropApproximation = mHXData.SolverParameters.UsePressureDropApproximation;
            double portDh = 0.0;
            double portArea = 0.0;
            // Resolves port hydraulic diameter and cross-section area from the port type and
            // whichever size fields that type uses, returning both through the ref arguments.
            HXMicrochannelGeometryData.GetPortDhCS((HXMicrochannelPortType)mMCGeometryData.PortType, mMCGeometryData.PortWidth, mMCGeometryData.PortHeight,
                                                   mMCGeometryData.PortDiameter, mMCGeometryData.PortHydraulicDiameter, mMCGeometryData.PortCrossSectionArea,
                                                   ref portDh, ref portArea);
            segmentInput.TubePortHydraulicDiameter = portDh;
            segmentInput.TubePortCrossSectionArea = portArea;
            segmentInput.TubeHeight = mMCGeometryData.TubeHeight;
            segmentInput.TubeWidth = mMCGeometryData.TubeWidth;
            segmentInput.UnfinnedTubeExtension = mMCGeometryData.UnfinnedTubeExtension;
            segmentInput.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            segmentInput.TubeLength = mMCGeometryData.TubeLength;
            segmentInput.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
            segmentInput.Refrigerant = mTubeFluid;
            segmentInput.SecondaryFluid = mShellFluid;
            segmentInput.DehumidificationMethod = (DehumidificationMethod)mHXData.DehumidificationData.DehumidificationMethod;
            segmentInput.WaterMassTransferCorrectionFactor = mHXData.DehumidificationData.MassTransferCoefficientFactor;
            segmentInput.FinDepth = mHXData.FinData.FinDepth;
            double pCrit = 0.0;
            double tCrit = 0.0;
            double rhoCrit = 0.0;
            // Critical pressure, temperature and density of the tube fluid are looked up once and
            // stored on the template, so every tube gets them through its clone.
            HXSolver.GetCriticalProperties(mBriterioProps, mTubeFluid, ref pCrit, ref tCrit, ref rhoCrit);
            segmentInput.PCrit = pCrit;
            segmentInput.TCrit = tCrit;
            segmentInput.rhoCrit = rhoCrit;
            // The template stays on the solver as mTubeSegmentInputData; the tubes receive clones
            // of it, not the template itself.
            mTubeSegmentInputData = segmentInput;
            HXMGMCTube mgTube = null;
            // Tubes are numbered 1 to mTotalTubes. Each is a new HXMGMCTube split into NSegments
            // segments of the configured type, then given its cloned inputs and the solver's user
            // data and trace settings.
            for (int i = 1; i <= mTotalTubes; i++)
            {
                IHXMCSegmentInputData tubeInput = (IHXMCSegmentInputData)segmentInput.Clone();
                Tubes[i] = new HXMGMCTube()
                {
                    Index = i
                };
                Tubes[i].Initialize(mHXData.MicrochannelGeometryData.NSegments, SegmentType);
                mgTube = (HXMGMCTube)Tubes[i];
                mgTube.SetMCTubeInputs(tubeInput);
                mgTube.UserData = UserData;
                mgTube.TraceDetails = TraceDetails;
            }
        }

        /// <summary>
        /// Prepares geometry, air side and boundary conditions without any refrigerant solve and
        /// returns the overall results. Run calls it only after building the ratio tables, because
        /// the UpdateInletBC call inside it reads mTubeMdotRatio to set tube flows.
        /// </summary>
        public override HXCoilResultsOverall RunIntermediate()
        {
            if (mDisposed)
            {
                throw new System.ObjectDisposedException("HXFMCSolver");
            }
            HXCoilResultsOverall or = new HXCoilResultsOverall();
            CreateHX();
            // An invalid JTA stops with error -99 unless both RunDimensionsOnly and
            // BypassJTAValidation are set; either flag alone does not bypass the check.
            if (!ValidateJTA())
            {
                if (!mHXData.SolverParameters.RunDimensionsOnly || !mHXData.SolverParameters.BypassJTAValidation)
                {
                    or.SetError(-99, "Invalid JTA");
                    return or;
                }
            }
            CalculateDimensions();
            // Bend radius is calculated only for flow type 1.
            if (mMCGeometryData.FlowType == 1)
            {
                CalculateBendRadius();
            }
            // Air-side averages, air initialisation and air heat transfer and pressure drop run in
            // this order, and all before the refrigerant inlet and outlet boundary conditions are
            // applied.
            CalculateAirSideAverages();
            InitializeAirSide();
            CalculateAirHTCDP();
            UpdateInletBC();
            UpdateOutletBC();
            or.SetError(0, "");
            FillOverallResults(or);
            return or;
        }

        /// <summary>
        /// Runs the complete solve and reports failures through the result's error code instead of
        /// throwing, except after Dispose. Codes: -99 invalid JTA, -999 outer iteration limit when
        /// that is configured as an error, -8999 fluid property failure, -7001 any
        /// ApplicationException such as cancellation or non-convergence, -7999 any other exception.
        /// </summary>
        public override IHXResults Run()
        {
            if (mDisposed)
            {
                throw new System.ObjectDisposedException("HXMGMCSolver");
            }
            // Tables from an earlier Run are cleared so the Add calls below do not meet keys
            // already present.
            mTubeMdotRatio.Clear();
            mTubePairs.Clear();
            mOutletHeaderPairs.Clear();
            double[] paramValue = new double[3];
            // Progress labels passed to updateHandle, matching paramValue index by index.
            string[] paramName = new string[] { "Iteration", "Residual", "Hydraulic Residual" };
            double deltaTAir = 0.0;
            double hydRes = 0.0;
            HXCoilResults cr = new HXCoilResults();
            System.DateTime dt1 = System.DateTime.Now;
            // The speed-up is used only when it is both requested in the solver parameters and
            // allowed by ConfirmMCSpeedUp.
            mUseMCHXSpeedUp = mHXData.SolverParameters.ImplementMCHXSpeedUp && ConfirmMCSpeedUp();
            try
            {
                //get all outlet headers
                int[] inletheaderlist = new int[mHXData.Headers.Count];
                int cnt = 0;
                // For each outlet or intermediate header with several upstream tubes, pairs its
                // first upstream tube with each of the others; the same pass records every outlet
                // header number in inletheaderlist.
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Outlet || hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    {
                        if (hdr.UpStreamTubes.Count > 1)
                        {
                            for (int i = 1; i < hdr.UpStreamTubes.Count; i++)
                            {
                                mTubePairs.Add(new MELTEREN.Utils.Pair<int>((int)hdr.UpStreamTubes[0], (int)hdr.UpStreamTubes[i]));
                            }
                        }
                    }
                    if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                    {
                        inletheaderlist[cnt] = hdr.HeaderNumber;
                        cnt++;
                    }
                }
                // With two or more outlet headers, the first is paired with each later one so
                // their exit pressures can be equated.
                if (cnt > 1)
                {
                    for (int i = 1; i < cnt; i++)
                    {
                        mOutletHeaderPairs.Add(new MELTEREN.Utils.Pair<int>(inletheaderlist[0], inletheaderlist[i]));
                    }
                }
                //get all inlet headers
                int[] outletheaderlist = new int[mHXData.Headers.Count];
                int ocnt = 0;
                double totalmdot = 0.0;
                double mdottube = 0.0;
                // For each inlet or intermediate header with k > 1 downstream tubes, every
                // downstream tube except the first gets fraction 1/k. Example: k = 4 gives tubes
                // [1], [2] and [3] 0.25 each; the first tube later receives the remaining 0.25.
                // Inlet header numbers are gathered with 10000 added into outletheaderlist so
                // their keys sit apart from tube numbers.
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet || hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    {
                        if (hdr.DownStreamTubes.Count > 1)
                        {
                            totalmdot = 0.0;
                            mdottube = 1.0 / hdr.DownStreamTubes.Count;
                            for (int i = 1; i < hdr.DownStreamTubes.Count; i++)
                            {
                                // A tube listed downstream of two multi-tube headers makes Add
                                // throw ArgumentException, which the general catch reports as
                                // -7999.
                                mTubeMdotRatio.Add((int)hdr.DownStreamTubes[i], mdottube);
                                totalmdot += mdottube;
                            }
                        }
                    }
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        outletheaderlist[ocnt] = hdr.HeaderNumber + 10000;
                        ocnt++;
                    }
                }
                // With n > 1 inlet headers, every inlet header except the first gets 1/n of the
                // total flow, and UpdateInletBC gives the first header the remainder. Example:
                // three inlet headers give keys for the second and third at 1/3 each.
                if (ocnt > 1)
                {
                    mdottube = 1.0 / ocnt;
                    for (int j = 1; j < ocnt; j++)
                    {
                        mTubeMdotRatio.Add(outletheaderlist[j], mdottube);
                    }
                }
                // Snapshot of the even split. EvenDivideMdot restores it on passes 1 and 2, so the
                // first Newton solve, on pass 3, starts from these values.
                mTubeMdotRatioDefault.Clear();
                foreach (int p in mTubeMdotRatio.Keys)
                {
                    mTubeMdotRatioDefault.Add(p, mTubeMdotRatio[p]);
                }
                // Reports iteration 0 before setup begins; paramValue[2] is still zero at this
                // point.
                paramValue[0] = 0.0;
                paramValue[1] = 0.0;
                if (updateHandle != null)
                {
                    updateHandle(paramName, paramValue, null);
                }
                // Must come after the ratio tables are built, since its UpdateInletBC call reads
                // mTubeMdotRatio to set tube flows.
                HXCoilResultsOverall Mininterstage = RunIntermediate();
                if (!Mininterstage.Success())
                {
                    cr.SetError(Mininterstage.ErrorCode, Mininterstage.ErrorMessage);
                    return cr;
                }
                // A dimensions-only run returns overall results without solving and clears the
                // flag, so the next Run on the same data performs the full solve.
                if (mHXData.SolverParameters.RunDimensionsOnly)
                {
                    mHXData.SolverParameters.RunDimensionsOnly = false;
                    this.PopulateOverallResults(cr);
                    return cr;
                }
                // j1 comes back as the number of outer passes made; a count at or above
                // localMaxIterations is treated below as hitting the limit.
                int localMaxIterations = mMaxIter;
                int j1 = 0;
                SolveHeatExchanger(ref j1, ref deltaTAir, ref paramValue, paramName, ref localMaxIterations, ref hydRes);
                // TimeRequired is wall-clock seconds from the start of Run, so setup and
                // RunIntermediate are included.
                System.DateTime dt2 = System.DateTime.Now;
                System.TimeSpan dtSpan = dt2 - dt1;
                cr.OverallResults.TimeRequired = dtSpan.TotalSeconds;
                cr.OverallResults.IterationCount = j1;
                if (j1 >= localMaxIterations)
                {
                    if (TraceDetails != null)
                    {
                        System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning, "HXMGMCSolver.Run : Fractional Step iteration did not converge within " + localMaxIterations.ToString() + " iterations.");
                    }
                    // Unless ErrorOnOuterIterationLimit is set, reaching the limit only traces a
                    // warning and the results are still filled in.
                    if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        cr.SetError(-999, "HXMGMCSolver fraction step iteration did not converge with " + localMaxIterations.ToString() + " iterations.");
                        return cr;
                    }
                }
                // Results come from the tube states left by the last pass: refrigerant inlet and
                // outlet states first, then user cost, then the full result set.
                base.UpdateRefrigerantIOStates();
                base.CalculateUserDefinedCost();
                base.PopulateResults(cr);
                cr.SetError(0, "");
            }
            catch (MELTEREN.Fluids.BRITERIOPropsException ex3)
            {
                // Fluid property failures get code -8999 with the detailed message; this catch is
                // listed first so they do not fall to a later one.
                System.Diagnostics.Trace.WriteLine(ex3.StackTrace);
                cr.SetError(-8999, ex3.GetDetailedMessage());
            }
            catch (System.ApplicationException ex2)
            {
                // Covers the ApplicationException thrown in this class for user cancellation,
                // Newton or outer-loop non-convergence, missing headers and uncalculated tubes.
                // The inner exception's message, when present, is appended on a new line.
                System.Diagnostics.Trace.WriteLine(ex2.StackTrace);
                System.Text.StringBuilder builder = new System.Text.StringBuilder();
                builder.Append(ex2.Message);
                builder.Append(System.Environment.NewLine);
                if (ex2.InnerException != null)
                {
                    builder.Append(ex2.InnerException.Message);
                }
                cr.SetError(-7001, builder.ToString());
            }
            catch (System.Exception ex4)
            {
                // Anything else, such as a missing dictionary key or a duplicate Add, ends here
                // with only its message kept.
                System.Diagnostics.Trace.WriteLine(ex4.Message);
                System.Diagnostics.Trace.WriteLine(ex4.StackTrace);
                cr.SetError(-7999, ex4.Message);
            }
            // The same result object is returned on success and on every caught failure; only its
            // error code differs.
            return cr;
        }

        /// <summary>
        /// Outer fractional-step loop. Passes 1 and 2 keep the even split; from pass 3 each pass
        /// first solves the flow split with Newton. Every pass then runs the refrigerant energy
        /// march, recomputes the pair residual and updates the air side. It stops when both
        /// residuals meet tolerance, throws when the pass count reaches localMaxIterations with the
        /// hydraulic residual still above 0.001, and otherwise ends when the while test fails.
        /// </summary>
        private void SolveHeatExchanger(ref int iterDC, ref double deltaTAir, ref double[] paramValue, string[] paramName, ref int localMaxIterations, ref double hydRes)
        {
            const double HydraulicResidualTolerance = 0.001;
            // Starts far above tolerance so no pass can look converged before a real residual has
            // been computed.
            hydRes = 1.0E6;
            iterDC = 0;
            do
            {
                iterDC = iterDC + 1;
                // On passes 1 and 2 the split stays at the Run defaults, so the first Newton solve
                // sees tube and air states produced by two full refrigerant and air passes.
                if (iterDC <= 2)
                {
                    this.EvenDivideMdot();
                }
                else
                {
                    // The value returned here is replaced after the refrigerant march, so it is
                    // not the one tested for convergence.
                    hydRes = this.SuccessiveHydraulic();
                }

                if (TraceDetails != null)
                {
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXMGMCSolver.Run : Begin Fract Step Iteration - " + iterDC.ToString());
                }
                // Cancellation is checked before and after the refrigerant march and surfaces as
                // an ApplicationException that Run reports as -7001.
                if ((cancelHandle != null) && (cancelHandle()))
                {
                    throw new System.ApplicationException("Execution terminated by the user.");
                }

                // The MicroChannel type uses the header march that applies the split ratios; any
                // other type uses the junction march driven by mJTA, which splits flow evenly.
                if (mHXData.HXType == HeatExchangerType.MicroChannel)
                {
                    UpdateInletBC();
                    this.SuccessiveRefrigerantSide_ParallelFlow();
                }
                else
                {
                    UpdateInletBC();
                    this.SuccessiveRefrigerantSide();
                }

                // The residual tested for convergence is recomputed from the tube states of this
                // energy march.
                hydRes = GetTubePairHydraulicResiduals();
                if ((cancelHandle != null) && (cancelHandle()))
                {
                    throw new System.ApplicationException("Execution terminated by the user.");
                }

                // Returns the air-side change compared against mSuccessiveAirTolerance below.
                deltaTAir = this.SuccessiveAirSide();

                if (TraceDetails != null)
                {
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXMGMCSolver.Run : Successive Air Residual - " + deltaTAir.ToString());
                }
                if (TraceDetails != null)
                {
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXMGMCSolver.Run : Successive Hydraulic Residual - " + hydRes.ToString());
                }
                // Sends pass number, air residual and pair residual to the progress callback in
                // the order of paramName.
                paramValue[0] = iterDC;
                paramValue[1] = deltaTAir;
                paramValue[2] = hydRes;
                if (updateHandle != null)
                {
                    updateHandle(paramName, paramValue, null);
                }
                if (TraceDetails != null)
                {
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXMGMCSolver.Run : End Fract Step Iteration - " + iterDC.ToString());
                }
                // Only the hydraulic residual decides this throw; a pass that reaches the limit
                // with pressures matched but the air side unconverged goes on to the while test
                // instead.
                if (iterDC >= localMaxIterations && hydRes > HydraulicResidualTolerance)
                {
                    throw new System.ApplicationException(string.Format("Failed to converge. res_T/Tol = {0}/{1}, res_Hyd/Tol = {2}/{3}",
                                                          deltaTAir, mSuccessiveAirTolerance, hydRes, HydraulicResidualTolerance));
                }
                // Both tests must hold. Example: deltaTAir = 0.004 with a tolerance of 0.01 and
                // hydRes = 0.0008 ends the loop, while hydRes = 0.002 keeps it running.
                if (System.Math.Abs(deltaTAir) <= mSuccessiveAirTolerance && hydRes <= HydraulicResidualTolerance)
                {
                    break;
                }
            }
            while (iterDC <= localMaxIterations);
        }

        /// <summary>
        /// Replaces the current split with the snapshot taken in Run; the returned 0 is not used by
        /// the caller.
        /// </summary>
        public double EvenDivideMdot()
        {
            mTubeMdotRatio.Clear();
            foreach(int j in mTubeMdotRatioDefault.Keys)
            {
                mTubeMdotRatio.Add(j, mTubeMdotRatioDefault[j]);
            }
            return 0.0;
        }

        /// <summary>
        /// Delegates to the Newton solve and returns the pair residual it computes.
        /// </summary>
        private double SuccessiveHydraulic()
        {
            return RunNLSolver();
        }

        /// <summary>
        /// Packs the current ratios into an array in dictionary key order, remembering each key's
        /// slot in mdotArrayIdx, and lets Newton adjust them until Equations gives zero pressure
        /// differences. The iteration cap is 50, or four per unknown above 50 unknowns; example: 60
        /// unknowns allow 240 iterations. The solution is written back and the residual is computed
        /// from the tube states left by the last Equations call.
        /// </summary>
        private double RunNLSolver()
        {
            // Equations fills one residual per tube pair and per outlet-header pair, tube pairs
            // first.
            int numberOfUnknowns = mTubeMdotRatio.Count;
            double[] mdotArray = new double[numberOfUnknowns];
            mdotArrayIdx.Clear();
            int i = 0;
            foreach (int j in mTubeMdotRatio.Keys)
            {
                mdotArray[i] = mTubeMdotRatio[j];
                mdotArrayIdx.Add(j, i);
                i++;
            }
            MELTEREN.FenreRix.NLSolvers.INLSolver solver = new MELTEREN.FenreRix.NLSolvers.Newton();
            if (mTubeMdotRatio.Count > 50)
            {
                solver.SetMaxIterations(mTubeMdotRatio.Count * 4);
            }
            else
            {
                solver.SetMaxIterations(50);
            }
            MELTEREN.FenreRix.NLSCompResult individualResult = MELTEREN.FenreRix.NLSCompResult.OtherError;
            individualResult = solver.Solve(numberOfUnknowns, mdotArray, Equations);
            // A Newton failure aborts the whole Run through the ApplicationException catch.
            if (individualResult != MELTEREN.FenreRix.NLSCompResult.NormalTerminationOnIteration)
            {
                throw new System.ApplicationException("Hydraulic : NL solver failed to converge");
            }

            // Writes the solved fractions back by key so later marches and UpdateInletBC use them.
            foreach (int j in mdotArrayIdx.Keys)
            {
                mTubeMdotRatio[j] = mdotArray[mdotArrayIdx[j]];
            }

            return GetTubePairHydraulicResiduals();
        }

        /// <summary>
        /// Root-mean-square of the tube-pair and outlet-header-pair pressure differences, each
        /// divided by the coil pressure drop from GetScalingDP. Example: differences 2 and 1 with a
        /// drop of 100 give 0.02 and 0.01, and sqrt((0.0004 + 0.0001) / 2) = 0.0158. It returns 0
        /// when there are no pairs.
        /// </summary>
        private double GetTubePairHydraulicResiduals()
        {
            double resSq = 0.0;
            double r1 = 0.0;
            double r2 = 0.0;
            double r3 = 0.0;

            // If the scaling drop is zero, each ratio becomes infinite or NaN under floating-point
            // division, and the convergence test against 0.001 cannot be met.
            double ScalingDP = GetScalingDP();
            for (int i = 0; i < mTubePairs.Count; i++)
            {
                r1 = System.Math.Abs((Tubes[mTubePairs[i].First].POut - Tubes[mTubePairs[i].Second].POut) / ScalingDP);
                resSq += r1 * r1;
            }
            for (int i = 0; i < mOutletHeaderPairs.Count; i++)
            {
                double p1 = 0.0;
                double p2 = 0.0;
                // Header pressures are found by header number; a number with no matching header
                // leaves its pressure at 0.
                foreach(HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderNumber == mOutletHeaderPairs[i].First)
                    {
                        p1 = hdr.StreamState.Pressure;
                    }
                    if (hdr.HeaderNumber == mOutletHeaderPairs[i].Second)
                    {
                        p2 = hdr.StreamState.Pressure;
                    }
                }
                r3 = System.Math.Abs((p1 - p2) / ScalingDP);
                r2 += r3 * r3;
            }
            // The denominator counts both kinds of pair, so each pair weighs the same in the mean.
            double n = 0.0;
            if (mTubePairs.Count != 0 || mOutletHeaderPairs.Count != 0)
            {
                n = System.Math.Sqrt((resSq + r2) / ((double)mTubePairs.Count + (double)mOutletHeaderPairs.Count));
            }
            return n;
        }

        /// <summary>
        /// Mean inlet-tube inlet pressure minus mean outlet-tube outlet pressure, made positive.
        /// Example: inlet PIn 1000 and 1010 average 1005, outlet POut 900 and 910 average 905,
        /// giving 100.
        /// </summary>
        private double GetScalingDP()
        {
            double P_ilet = 0.0;
            double P_olet = 0.0;

            int numInletTubes = mInletStreams.Count;
            int numOutletTubes = mOutletStreams.Count;

            for (int i = 0; i < numInletTubes; i++)
            {
                P_ilet += Tubes[mInletStreams[i].TubeNumber].PIn;
            }
            for (int i = 0; i < numOutletTubes; i++)
            {
                P_olet += Tubes[mOutletStreams[i].TubeNumber].POut;
            }
            P_ilet = P_ilet / numInletTubes;
            P_olet = P_olet / numOutletTubes;
            return System.Math.Abs(P_ilet - P_olet);
        }

        /// <summary>
        /// Newton residual function. It stores the guess x as the split ratios, rebuilds inlet
        /// conditions, then runs a hydraulic march through inlet headers, inlet tubes, intermediate
        /// headers in upstream order and outlet headers. fvec receives each tube pair's
        /// outlet-pressure difference and then each outlet-header pair's pressure difference. It
        /// always reports NormalTerminationOnIteration; failures surface as exceptions.
        /// </summary>
        private MELTEREN.FenreRix.NLSCompResult Equations(int m, int n, double[] x, double[] fvec)
        {   
            //
            // record the present guess of the mdot ratio
            //
            foreach (int j in mdotArrayIdx.Keys)
            {
                // The guess must be stored before UpdateInletBC so inlet header and tube flows
                // follow the new ratios.
                mTubeMdotRatio[j] = x[mdotArrayIdx[j]];
            }
            //
            // calculate the hydraulic this pass
            //
            UpdateInletBC();
            // UpdateInletBC has just applied the new ratios and refilled the inlet drop tables
            // read below. Every tube is marked uncalculated so intermediate headers wait for
            // upstream tubes solved in this call.
            for (int curTube = 1; curTube <= NTubes; curTube++)
            {
                Tubes[curTube].IsCalculated = false;
            }

            // The per-header tables are filled with Add, so they are cleared on every call to
            // avoid duplicate-key exceptions.
            mHeader_Tube_ContractionDP.Clear();
            mTube_Header_ExpansionDP.Clear();
            mHeaderFrictionDP.Clear();
            mHeaderInletState.Clear();
            mHeaderOutletState.Clear();
            mHeaderOutletFrictionDP.Clear();
            mHeaderExitContractionDP.Clear();
            // One input object and one geometry array are shared by every header in the pass, so
            // any field not set for a header keeps the value left by the previous one.
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcdpIn = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            int[] geometricInputs = new int[4] { 0, 0, 0, 0 };
            double P_in = 0.0;
            double hDP = 0.0;
            // Inlet headers: a zero diameter means no header friction or contraction, so tubes
            // start at the stream pressure. Otherwise the tube inlet pressure is the stream
            // pressure less entry expansion, inlet connecting-tube friction, header friction and
            // header-to-tube contraction. Example: 1000 - 5 - 3 - 2 - 1 = 989.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    mHeaderInletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());

                    hDP = hdr.HeaderDiameter;
                    if (hdr.HeaderDiameter == 0.0)
                    {
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, 0.0);
                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, 0.0);
                        mHeaderOutletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
                        P_in = hdr.StreamState.Pressure;
                    }
                    else
                    {
                        htcdpIn.HeaderID = hDP;
                        htcdpIn.TubeID = hDP;
                        htcdpIn.TubePortHydraulicDiameter = hDP;
                        // The header is treated as a round tube of its diameter: area pi D^2 / 4,
                        // so D = 0.02 gives about 3.14e-4.
                        htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(hDP, 2.0) / 4;
                        geometricInputs[1] = hdr.DownStreamTubes.Count;
                        htcdpIn.Temperature = hdr.StreamState.Temperature;
                        // Both drops come from UpdateInletBC; a header missing from either table
                        // makes the indexer throw.
                        double p1 = hdr.StreamState.Pressure - mHeaderEntryExpansionDP[hdr.HeaderNumber] - mHeaderInletFrictionDP[hdr.HeaderNumber];
                        htcdpIn.Pressure = p1;
                        htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        double Dp = CalculateHeaderDP(geometricInputs, htcdpIn);
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, Dp);
                        // Pressure after header friction; the contraction drop into the tubes is
                        // evaluated at this pressure.
                        htcdpIn.Pressure = p1 - Dp;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        HXStreamState hss = (HXStreamState)hdr.StreamState.Clone();
                        hss.Pressure = htcdpIn.Pressure;
                        mHeaderOutletState.Add(hdr.HeaderNumber, hss);
                        double Dpc = CalculateContractionDP(geometricInputs, htcdpIn);
                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, Dpc);
                        P_in = hss.Pressure - Dpc;
                    }
                    HXStreamState h_Is = new HXStreamState();
                    // Builds a pressure-enthalpy state at the tube inlet pressure so the inlet
                    // temperature and quality can be resolved.
                    h_Is.SetFluidState(FluidStateParameter.PressureEnthalpy, P_in, hdr.StreamState.Enthalpy, 0);
                    double T_in = 0.0;
                    double distortion = 0.0;
                    double P_inCalc = P_in;
                    double hInCalc = hdr.StreamState.Enthalpy;
                    // Glycols and user refrigerants skip property resolution: tubes get the header
                    // temperature, enthalpy 0, and -1 is written as quality.
                    if (!MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
                    {
                        HXSolver.GetInletStreamProperties(h_Is, mBriterioProps, mTubeFluid, ref P_inCalc, ref T_in, ref distortion, ref hInCalc);
                    }
                    else
                    {
                        P_inCalc = P_in;
                        hInCalc = 0.0;
                        T_in = hdr.StreamState.Temperature;
                        distortion = -1.0;                        
                    }
                    // Every tube fed by the header gets the same inlet pressure, enthalpy and
                    // temperature; tubes that are inlet streams also have their stream state
                    // updated, quality included.
                    foreach (int tubeNumber in hdr.DownStreamTubes)
                    {
                        Tubes[tubeNumber].PIn = P_in;
                        Tubes[tubeNumber].hIn = hInCalc;
                        Tubes[tubeNumber].TIn = T_in;
                        if (mInletStreams.Contains(tubeNumber))
                        {
                            HXStreamState streamState = mInletStreams[mInletStreams.IndexOf(tubeNumber)].StreamState;
                            streamState.Pressure = P_in;
                            streamState.Enthalpy = hInCalc;
                            streamState.Temperature = T_in;
                            streamState.Quality = distortion;
                        }
                    }
                }
            }
            // Inlet tubes are solved here with or without the speed-up, because this header march
            // has no copy step and the IsCalculated check further on needs every tube.
            for (int i = 0; i < NInletStreams; i++)
            {
                // Each inlet tube is solved with Hydraulic, not the Energy call of the refrigerant
                // marches, and marked ready for the intermediate headers.
                Tubes[mInletStreams[i].TubeNumber].Hydraulic();
                Tubes[mInletStreams[i].TubeNumber].IsCalculated = true;
            }
            //hydraulic for outlet tubes
            int nUnsolvedTubes = 0;
            // Counts intermediate headers; the loop below decrements the count once per header
            // processed and stops at zero.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                {
                    nUnsolvedTubes++;
                }
            }
            bool AllUpstreamCalculated = false;
            System.Collections.Generic.Dictionary<int, int> tubesDone = new System.Collections.Generic.Dictionary<int, int>();
            // Repeated sweeps over the headers: an intermediate header is processed only once all
            // its upstream tubes are calculated, so headers fed by other intermediate headers wait
            // for a later sweep. The loop ends only when every intermediate header is processed,
            // which requires each one's upstream tubes to be reachable from inlet tubes through
            // other intermediate headers.
            do
            {
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    // tubesDone holds processed header numbers as values, so ContainsValue is the
                    // done test.
                    if (!tubesDone.ContainsValue(hdr.HeaderNumber) && hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    {
                        double h1 = 0.0;
                        double v = 0.0;
                        double sumO = 0.0;
                        double P_sum = 0.0;
                        // Stops at the first uncalculated upstream tube; the flag is true only
                        // when every upstream tube is calculated.
                        foreach (int tubeNumber in hdr.UpStreamTubes)
                        {
                            if (!Tubes[tubeNumber].IsCalculated)
                            {
                                AllUpstreamCalculated = false;
                                break;
                            }
                            else
                            {
                                AllUpstreamCalculated = true;
                            }
                        }
                        if (AllUpstreamCalculated)
                        {
                            // Tube-to-header expansion is averaged over the upstream tubes; with
                            // zero diameter the sum stays 0 and so does the average.
                            double expDP = 0.0;
                            if (hdr.HeaderDiameter > 0)
                            {
                                foreach (int tubeNumber in hdr.UpStreamTubes)
                                {
                                    htcdpIn.Pressure = Tubes[tubeNumber].POut;
                                    htcdpIn.Temperature = Tubes[tubeNumber].TOut;
                                    htcdpIn.Enthalpy = Tubes[tubeNumber].hOut;
                                    expDP += CalculateExpansionDP(geometricInputs, htcdpIn);
                                }
                            }
                            expDP /= hdr.UpStreamTubes.Count;
                            mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, expDP);
                            // Mixes the upstream tubes: enthalpy and temperature are
                            // mass-flow-weighted, pressure is a plain mean. Example: flows 1 and 3
                            // with hOut 400 and 420 give (400 + 1260) / 4 = 415, while POut 900
                            // and 910 give 905.
                            foreach (int tubeNumber in hdr.UpStreamTubes)
                            {
                                h1 += Tubes[tubeNumber].hOut * Tubes[tubeNumber].MassflowRate;
                                P_sum += Tubes[tubeNumber].POut;
                                sumO += Tubes[tubeNumber].TOut * Tubes[tubeNumber].MassflowRate;
                                v += Tubes[tubeNumber].MassflowRate;
                            }
                            P_sum /= hdr.UpStreamTubes.Count;
                            sumO /= v;
                            h1 /= v;
                            // The header takes the mixed state, its pressure lowered by the
                            // averaged expansion loss, and the summed upstream flow.
                            hdr.StreamState.Pressure = P_sum - expDP;
                            hdr.StreamState.Temperature = sumO;
                            hdr.StreamState.Enthalpy = h1;
                            hdr.StreamState.MassFlowRate = v;
                            mHeaderInletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState);
                            geometricInputs[0] = hdr.UpStreamTubes.Count;
                            geometricInputs[1] = hdr.DownStreamTubes.Count;

                            // P_in holds the header diameter here; a zero diameter skips header
                            // friction and contraction, leaving both at 0.
                            P_in = hdr.HeaderDiameter;
                            hDP = 0.0;
                            if (P_in > 0)
                            {
                                htcdpIn.HeaderID = P_in;
                                htcdpIn.TubeID = P_in;
                                htcdpIn.TubePortHydraulicDiameter = P_in;
                                htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(P_in, 2.0) / 4;
                                htcdpIn.Temperature = hdr.StreamState.Temperature;
                                htcdpIn.Pressure = hdr.StreamState.Pressure;
                                htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                                htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                                hDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                            }
                            mHeaderFrictionDP.Add(hdr.HeaderNumber, hDP);
                            HXStreamState inletStreamState = (HXStreamState)hdr.StreamState.Clone();
                            inletStreamState.Pressure = hdr.StreamState.Pressure - hDP;
                            mHeaderOutletState.Add(hdr.HeaderNumber, inletStreamState);
                            htcdpIn.Pressure = inletStreamState.Pressure;
                            htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                            double contractionDP = 0.0;
                            if (P_in > 0)
                            {
                                contractionDP = CalculateContractionDP(geometricInputs, htcdpIn);
                            }
                            mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, contractionDP);
                            // Pressure entering each downstream tube: header pressure less header
                            // friction and contraction.
                            double dummyP = inletStreamState.Pressure - contractionDP;
                            double p_in = 0.0;
                            // Tubes with a ratio take that share of the header flow and are solved
                            // at once; the first downstream tube has no ratio. p_in sums the
                            // assigned flows here, not a pressure.
                            foreach (int tubeNumber in hdr.DownStreamTubes)
                            {
                                if (mTubeMdotRatio.ContainsKey(tubeNumber))
                                {
                                    Tubes[tubeNumber].PIn = dummyP;
                                    Tubes[tubeNumber].TIn = sumO;
                                    Tubes[tubeNumber].hIn = h1;
                                    Tubes[tubeNumber].MassflowRate = mTubeMdotRatio[tubeNumber] * hdr.StreamState.MassFlowRate;

                                    p_in += Tubes[tubeNumber].MassflowRate;
                                    Tubes[tubeNumber].Hydraulic();
                                    Tubes[tubeNumber].IsCalculated = true;
                                }
                            }
                            // The first downstream tube is solved last with the flow left over, so
                            // the header's outflow equals its inflow. Example: header flow 0.04
                            // and three ratio tubes at 0.25 each leave 0.04 - 0.03 = 0.01.
                            Tubes[(int)hdr.DownStreamTubes[0]].PIn = dummyP;
                            Tubes[(int)hdr.DownStreamTubes[0]].TIn = sumO;
                            Tubes[(int)hdr.DownStreamTubes[0]].hIn = h1;
                            Tubes[(int)hdr.DownStreamTubes[0]].MassflowRate = hdr.StreamState.MassFlowRate - p_in;
                            Tubes[(int)hdr.DownStreamTubes[0]].Hydraulic();
                            Tubes[(int)hdr.DownStreamTubes[0]].IsCalculated = true;
                            // The countdown value serves as the key; it is distinct each time
                            // because it drops right after each Add.
                            tubesDone.Add(nUnsolvedTubes, hdr.HeaderNumber);
                            nUnsolvedTubes--;
                        }
                    }
                }
            }
            while (nUnsolvedTubes > 0);
            // Outlet headers are mixed like intermediate ones and lowered by header friction; exit
            // contraction applies only with positive header and connecting-tube diameters, and
            // connecting-tube friction is evaluated at the pressure after that contraction.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    double h1 = 0.0;
                    double v = 0.0;
                    double sumO = 0.0;
                    double P_sum = 0.0;
                    double expDP = 0.0;
                    if (hdr.HeaderDiameter > 0)
                    {
                        foreach (int tubeNumber in hdr.UpStreamTubes)
                        {
                            htcdpIn.Pressure = Tubes[tubeNumber].POut;
                            htcdpIn.Temperature = Tubes[tubeNumber].TOut;
                            htcdpIn.Enthalpy = Tubes[tubeNumber].hOut;
                            expDP += CalculateExpansionDP(geometricInputs, htcdpIn);
                        }
                    }
                    // Averaged over all upstream tubes, including the zero case when the header
                    // diameter is not positive.
                    expDP /= hdr.UpStreamTubes.Count;
                    mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, expDP);
                    foreach (int tubeNumber in hdr.UpStreamTubes)
                    {
                        h1 += Tubes[tubeNumber].hOut * Tubes[tubeNumber].MassflowRate;
                        P_sum += Tubes[tubeNumber].POut;
                        sumO += Tubes[tubeNumber].TOut * Tubes[tubeNumber].MassflowRate;
                        v += Tubes[tubeNumber].MassflowRate;
                    }
                    P_sum /= hdr.UpStreamTubes.Count;
                    sumO /= v;
                    h1 /= v;
                    // Intermediate pressure used only to evaluate header friction; the final value
                    // is rebuilt below.
                    hdr.StreamState.Pressure = P_sum - expDP;
                    hdr.StreamState.Temperature = sumO;
                    hdr.StreamState.Enthalpy = h1;
                    hdr.StreamState.MassFlowRate = v;
                    mHeaderInletState.Add(hdr.HeaderNumber, hdr.StreamState);
                    geometricInputs[0] = hdr.UpStreamTubes.Count;
                    geometricInputs[1] = hdr.DownStreamTubes.Count;
                    P_in = hdr.HeaderDiameter;
                    hDP = 0.0;
                    if (P_in > 0)
                    {
                        htcdpIn.HeaderID = P_in;
                        htcdpIn.TubeID = P_in;
                        htcdpIn.TubePortHydraulicDiameter = P_in;
                        htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(P_in, 2.0) / 4;
                        htcdpIn.Temperature = hdr.StreamState.Temperature;
                        htcdpIn.Pressure = hdr.StreamState.Pressure;
                        htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        hDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                    }
                    mHeaderFrictionDP.Add(hdr.HeaderNumber, hDP);
                    hdr.StreamState.Pressure = hdr.StreamState.Pressure - hDP;
                    HXStreamState inletStreamState = (HXStreamState)hdr.StreamState.Clone();
                    mHeaderOutletState.Add(hdr.HeaderNumber, inletStreamState);
                    double p21 = 0.0;
                    // P_in again holds the header diameter, so exit contraction needs both a
                    // header and a connecting tube.
                    if (P_in > 0 && hdr.ConnectingTubeID > 0)
                    {
                        p21 = CalculateHeaderEntryExitDP(hdr);
                    }
                    mHeaderExitContractionDP.Add(hdr.HeaderNumber, p21);
                    HXStreamState inletStreamStateClone = (HXStreamState)hdr.StreamState.Clone();
                    inletStreamStateClone.Pressure = inletStreamStateClone.Pressure - p21;
                    mHeaderOutletFrictionDP.Add(hdr.HeaderNumber, CalculateHeaderInletOutletConnectingTubeDP(hdr, inletStreamStateClone));
                    // Final outlet-header pressure is the mean upstream tube outlet pressure less
                    // expansion, header friction, exit contraction and connecting-tube friction.
                    // Example: 905 - 2 - 3 - 1 - 4 = 895. This is the value compared across
                    // outlet-header pairs.
                    P_in = P_sum - mTube_Header_ExpansionDP[hdr.HeaderNumber] - mHeaderFrictionDP[hdr.HeaderNumber]
                        - mHeaderExitContractionDP[hdr.HeaderNumber] - mHeaderOutletFrictionDP[hdr.HeaderNumber];
                    hdr.StreamState.Pressure = P_in;
                }
            }
            //
            // check that all tubes are calculated
            //
            for (int curTube = 1; curTube <= NTubes; curTube++)
            {
                // A tube still uncalculated here was not reached through the header network; this
                // throws rather than returning residuals built from tube states of an earlier
                // call.
                if (!Tubes[curTube].IsCalculated)
                {
                    throw new System.ApplicationException("Not calculated, Tube_:" + curTube.ToString());
                }
            }
            // Determine the pressure imbalance of the tube and header pairs
            int count = 0;
            // Tube pairs fill fvec[0] to fvec[mTubePairs.Count - 1] and outlet-header pairs follow
            // at the running count. These are raw pressure differences; only the residual reported
            // to the outer loop is scaled.
            for (int i = 0; i < mTubePairs.Count; i++)
            {
                fvec[i] = Tubes[mTubePairs[i].First].POut - Tubes[mTubePairs[i].Second].POut;
                count++;
            }
            // Header pressures are looked up by number as in GetTubePairHydraulicResiduals, with a
            // missing header reading as 0.
            for (int i = 0; i < mOutletHeaderPairs.Count; i++)
            {
                double p1 = 0.0;
                double p2 = 0.0;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderNumber == mOutletHeaderPairs[i].First)
                    {
                        p1 = hdr.StreamState.Pressure;
                    }
                    if (hdr.HeaderNumber == mOutletHeaderPairs[i].Second)
                    {
                        p2 = hdr.StreamState.Pressure;
                    }
                }
                fvec[count] = p1 - p2;
                count++;
            }
            return MELTEREN.FenreRix.NLSCompResult.NormalTerminationOnIteration;
        }

        /// <summary>
        /// Energy march for the MicroChannel type. It follows the same header order and pressure
        /// bookkeeping as Equations but calls Energy on each tube and produces no residuals. Tubes
        /// behind intermediate headers take their flow from mTubeMdotRatio, so the current ratios
        /// apply, and the inlet drop tables must already be filled by UpdateInletBC. Returns 0,
        /// which the caller ignores.
        /// </summary>
        protected double SuccessiveRefrigerantSide_ParallelFlow()
        {
            int curTube;
            //
            //  Initialize Flow on all tubes
            //
            for (curTube = 1; curTube <= NTubes; curTube++)
            {
                // Every tube starts uncalculated so the intermediate headers wait for upstream
                // tubes solved in this pass.
                Tubes[curTube].IsCalculated = false;
            }
            //
            //  Set up the manifold inlet pressures
            //
            mHeader_Tube_ContractionDP.Clear();
            // All per-header tables are rebuilt each pass with Add, so each is cleared first;
            // results and later drops read the values from this pass.
            mTube_Header_ExpansionDP.Clear();
            mHeaderFrictionDP.Clear();
            mHeaderInletState.Clear();
            mHeaderOutletState.Clear();
            mHeaderOutletFrictionDP.Clear();
            mHeaderExitContractionDP.Clear();
            // Correlation inputs and geometry array are shared across headers, as in Equations.
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcdpIn = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            int[] geometricInputs = new int[4] { 0, 0, 0, 0 };            
            double P_in = 0.0;
            double hDP = 0.0;
            // Inlet headers set tube inlet pressure, enthalpy and temperature exactly as in
            // Equations; tube mass flows were already set by UpdateInletBC.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    mHeaderInletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
                    hDP = hdr.HeaderDiameter;
                    if (hdr.HeaderDiameter == 0.0)
                    {
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, 0.0);
                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, 0.0);
                        mHeaderOutletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
                        P_in = hdr.StreamState.Pressure;
                    }
                    else
                    {
                        htcdpIn.HeaderID = hDP;
                        htcdpIn.TubeID = hDP;
                        htcdpIn.TubePortHydraulicDiameter = hDP;
                        htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(hDP, 2.0) / 4;
                        geometricInputs[1] = hdr.DownStreamTubes.Count;
                        htcdpIn.Temperature = hdr.StreamState.Temperature;
                        double p1 = hdr.StreamState.Pressure - mHeaderEntryExpansionDP[hdr.HeaderNumber] - mHeaderInletFrictionDP[hdr.HeaderNumber];
                        htcdpIn.Pressure = p1;
                        htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        double Dp = CalculateHeaderDP(geometricInputs, htcdpIn);
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, Dp);
                        htcdpIn.Pressure = p1 - Dp;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        HXStreamState hss = (HXStreamState)hdr.StreamState.Clone();
                        hss.Pressure = htcdpIn.Pressure;
                        mHeaderOutletState.Add(hdr.HeaderNumber, hss);
                        double Dpc = CalculateContractionDP(geometricInputs, htcdpIn);

                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, Dpc);
                        P_in = hss.Pressure - Dpc;
                    }
                    HXStreamState h_Is = new HXStreamState();
                    h_Is.SetFluidState(FluidStateParameter.PressureEnthalpy, P_in, hdr.StreamState.Enthalpy, 0);
                    double T_in = 0.0;
                    double distortion = 0.0;
                    double P_inCalc = P_in;
                    double hInCalc = hdr.StreamState.Enthalpy;
                    if (!MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
                    {
                        HXSolver.GetInletStreamProperties(h_Is, mBriterioProps, mTubeFluid, ref P_inCalc, ref T_in, ref distortion, ref hInCalc);
                    }
                    else
                    {
                        P_inCalc = P_in;
                        hInCalc = 0.0;
                        T_in = hdr.StreamState.Temperature;
                        distortion = -1.0;
                    }
                    // Inlet stream states are updated so reported inlet conditions match the
                    // pressure the tubes start at.
                    foreach (int tubeNumber in hdr.DownStreamTubes)
                    {
                        Tubes[tubeNumber].PIn = P_in;
                        Tubes[tubeNumber].hIn = hInCalc;
                        Tubes[tubeNumber].TIn = T_in;
                        if (mInletStreams.Contains(tubeNumber))
                        {
                            HXStreamState streamState = mInletStreams[mInletStreams.IndexOf(tubeNumber)].StreamState;
                            streamState.Pressure = P_in;
                            streamState.Enthalpy = hInCalc;
                            streamState.Temperature = T_in;
                            streamState.Quality = distortion;
                        }
                    }
                }
            }
            
            // Every inlet tube is solved on its own before the intermediate headers, with or
            // without the speed-up, because this header march has no copy step.
            for (curTube = 0; curTube < NInletStreams; curTube++)
            {
                // Energy replaces the Hydraulic call used for inlet tubes in Equations.
                Tubes[mInletStreams[curTube].TubeNumber].Energy();
                Tubes[mInletStreams[curTube].TubeNumber].IsCalculated = true;
            }
            int nUnsolvedTubes = 0;
            // Same intermediate-header countdown as Equations: each header needs all its upstream
            // tubes calculated before it can be mixed.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                {
                    nUnsolvedTubes++;
                }
            }
            bool AllUpstreamCalculated = false;
            System.Collections.Generic.Dictionary<int, int> tubesDone = new System.Collections.Generic.Dictionary<int, int>();
            // get the pressures guesses at the junctions and output manifolds
            do
            {
                // A header is skipped once recorded in tubesDone or while any upstream tube is
                // unsolved.
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (!tubesDone.ContainsValue(hdr.HeaderNumber) && hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    {
                        double h1 = 0.0;
                        double v = 0.0;
                        double sumO = 0.0;
                        double P_sum = 0.0;
                        foreach (int tubeNumber in hdr.UpStreamTubes)
                        {
                            if (!Tubes[tubeNumber].IsCalculated)
                            {
                                AllUpstreamCalculated = false;
                                break;
                            }
                            else
                            {
                                AllUpstreamCalculated = true;
                            }
                        }
                        if (AllUpstreamCalculated)
                        {
                            double expDP = 0.0;
                            if (hdr.HeaderDiameter > 0)
                            {
                                foreach (int tubeNumber in hdr.UpStreamTubes)
                                {                                    
                                    htcdpIn.Pressure = Tubes[tubeNumber].POut;
                                    htcdpIn.Temperature = Tubes[tubeNumber].TOut;
                                    htcdpIn.Enthalpy = Tubes[tubeNumber].hOut;
                                    expDP += CalculateExpansionDP(geometricInputs, htcdpIn);
                                }
                            }
                            expDP /= hdr.UpStreamTubes.Count;
                            mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, expDP);
                            foreach (int tubeNumber in hdr.UpStreamTubes)
                            {
                                h1 += Tubes[tubeNumber].hOut * Tubes[tubeNumber].MassflowRate;
                                P_sum += Tubes[tubeNumber].POut;
                                sumO += Tubes[tubeNumber].TOut * Tubes[tubeNumber].MassflowRate;
                                v += Tubes[tubeNumber].MassflowRate;
                            }
                            P_sum /= hdr.UpStreamTubes.Count;
                            sumO /= v;
                            h1 /= v;
                            hdr.StreamState.Pressure = P_sum - expDP;
                            hdr.StreamState.Temperature = sumO;
                            hdr.StreamState.Enthalpy = h1;
                            hdr.StreamState.MassFlowRate = v;
                            mHeaderInletState.Add(hdr.HeaderNumber, hdr.StreamState);
                            geometricInputs[0] = hdr.UpStreamTubes.Count;
                            geometricInputs[1] = hdr.DownStreamTubes.Count;
                            P_in = hdr.HeaderDiameter;
                            hDP = 0.0;
                            if (P_in > 0)
                            {
                                htcdpIn.HeaderID = P_in;
                                htcdpIn.TubeID = P_in;
                                htcdpIn.TubePortHydraulicDiameter = P_in;
                                htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(P_in, 2.0) / 4;
                                htcdpIn.Temperature = hdr.StreamState.Temperature;
                                htcdpIn.Pressure = hdr.StreamState.Pressure;
                                htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                                htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                                hDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                            }
                            mHeaderFrictionDP.Add(hdr.HeaderNumber, hDP);
                            HXStreamState inletStreamState = (HXStreamState)hdr.StreamState.Clone();
                            inletStreamState.Pressure = hdr.StreamState.Pressure - hDP;
                            mHeaderOutletState.Add(hdr.HeaderNumber, inletStreamState);
                            htcdpIn.Pressure = inletStreamState.Pressure;
                            htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                            double contractionDP = 0.0;
                            if (P_in > 0)
                            {
                                contractionDP = CalculateContractionDP(geometricInputs, htcdpIn);
                            }
                            mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, contractionDP);
                            double dummyP = inletStreamState.Pressure - contractionDP;
                            double p_in = 0.0;
                            // Split by ratio, with the remainder going to the first downstream
                            // tube, as in Equations, then each tube is solved with Energy.
                            foreach (int tubeNumber in hdr.DownStreamTubes)
                            {
                                if (mTubeMdotRatio.ContainsKey(tubeNumber))
                                {
                                    Tubes[tubeNumber].PIn = dummyP;
                                    Tubes[tubeNumber].TIn = sumO;
                                    Tubes[tubeNumber].hIn = h1;
                                    Tubes[tubeNumber].MassflowRate = mTubeMdotRatio[tubeNumber] * hdr.StreamState.MassFlowRate;
                                    p_in += Tubes[tubeNumber].MassflowRate;
                                    Tubes[tubeNumber].Energy();
                                    Tubes[tubeNumber].IsCalculated = true;
                                }
                            }
                            // The first downstream tube takes the header flow less the
                            // ratio-assigned flows, so mass is conserved across the header.
                            Tubes[(int)hdr.DownStreamTubes[0]].PIn = dummyP;
                            Tubes[(int)hdr.DownStreamTubes[0]].TIn = sumO;
                            Tubes[(int)hdr.DownStreamTubes[0]].hIn = h1;
                            Tubes[(int)hdr.DownStreamTubes[0]].MassflowRate = hdr.StreamState.MassFlowRate - p_in;
                            Tubes[(int)hdr.DownStreamTubes[0]].Energy();
                            Tubes[(int)hdr.DownStreamTubes[0]].IsCalculated = true;
                            tubesDone.Add(nUnsolvedTubes, hdr.HeaderNumber);
                            nUnsolvedTubes--;
                        }
                    }
                }
            }
            while (nUnsolvedTubes > 0);
            // Outlet headers go through the same pressure chain as in Equations, so after this
            // march their stream states hold the final exit pressure.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    double h1 = 0.0;
                    double v = 0.0;
                    double sumO = 0.0;
                    double P_sum = 0.0;
                    double expDP = 0.0;
                    if (hdr.HeaderDiameter > 0)
                    {
                        foreach (int tubeNumber in hdr.UpStreamTubes)
                        {
                            htcdpIn.Pressure = Tubes[tubeNumber].POut;
                            htcdpIn.Temperature = Tubes[tubeNumber].TOut;
                            htcdpIn.Enthalpy = Tubes[tubeNumber].hOut;
                            expDP += CalculateExpansionDP(geometricInputs, htcdpIn);
                        }
                    }
                    expDP /= hdr.UpStreamTubes.Count;
                    mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, expDP);
                    foreach (int tubeNumber in hdr.UpStreamTubes)
                    {
                        h1 += Tubes[tubeNumber].hOut * Tubes[tubeNumber].MassflowRate;
                        P_sum += Tubes[tubeNumber].POut;
                        sumO += Tubes[tubeNumber].TOut * Tubes[tubeNumber].MassflowRate;
                        v += Tubes[tubeNumber].MassflowRate;
                    }
                    P_sum /= hdr.UpStreamTubes.Count;
                    sumO /= v;
                    h1 /= v;
                    hdr.StreamState.Pressure = P_sum - expDP;
                    hdr.StreamState.Temperature = sumO;
                    hdr.StreamState.Enthalpy = h1;
                    hdr.StreamState.MassFlowRate = v;
                    mHeaderInletState.Add(hdr.HeaderNumber, hdr.StreamState);
                    geometricInputs[0] = hdr.UpStreamTubes.Count;
                    geometricInputs[1] = hdr.DownStreamTubes.Count;
                    P_in = hdr.HeaderDiameter;
                    hDP = 0.0;
                    if (P_in > 0)
                    {
                        htcdpIn.HeaderID = P_in;
                        htcdpIn.TubeID = P_in;
                        htcdpIn.TubePortHydraulicDiameter = P_in;
                        htcdpIn.TubePortCrossSectionArea = System.Math.PI * System.Math.Pow(P_in, 2.0) / 4;
                        htcdpIn.Temperature = hdr.StreamState.Temperature;
                        htcdpIn.Pressure = hdr.StreamState.Pressure;
                        htcdpIn.Enthalpy = hdr.StreamState.Enthalpy;
                        htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
                        hDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                    }
                    mHeaderFrictionDP.Add(hdr.HeaderNumber, hDP);
                    hdr.StreamState.Pressure = hdr.StreamState.Pressure - hDP;
                    HXStreamState inletStreamState = (HXStreamState)hdr.StreamState.Clone();
                    mHeaderOutletState.Add(hdr.HeaderNumber, inletStreamState);
                    double p21 = 0.0;
                    if (P_in > 0 && hdr.ConnectingTubeID > 0)
                    {
                        p21 = CalculateHeaderEntryExitDP(hdr);
                    }
                    mHeaderExitContractionDP.Add(hdr.HeaderNumber, p21);
                    HXStreamState inletStreamStateClone = (HXStreamState)hdr.StreamState.Clone();
                    inletStreamStateClone.Pressure = inletStreamStateClone.Pressure - p21;
                    mHeaderOutletFrictionDP.Add(hdr.HeaderNumber, CalculateHeaderInletOutletConnectingTubeDP(hdr, inletStreamStateClone));
                    P_in = P_sum - mTube_Header_ExpansionDP[hdr.HeaderNumber] - mHeaderFrictionDP[hdr.HeaderNumber]
                        - mHeaderExitContractionDP[hdr.HeaderNumber] - mHeaderOutletFrictionDP[hdr.HeaderNumber];
                    // The header's stored pressure becomes the fully reduced exit value used in
                    // results and by the outlet-header pairs.
                    hdr.StreamState.Pressure = P_in;
                }
            }
            //
            // check that all tubes are calculated
            //
            for (curTube = 1; curTube <= NTubes; curTube++)
            {
                // Every tube must have been reached by the march; otherwise this throws and Run
                // reports -7001.
                if (!Tubes[curTube].IsCalculated)
                {
                    throw new System.ApplicationException("Not calculated, Tube_:" + curTube.ToString());
                }
            }
            return 0.0;
        }

        /// <summary>
        /// Friction drop in the pipe joining a header to the outside, treated as a round tube of
        /// ConnectingTubeID and ConnectingTubeLength; it returns 0 when either is zero.
        /// </summary>
        protected double CalculateHeaderInletOutletConnectingTubeDP(HXHeader hdr, HXStreamState state)
        {
            double dP = 0.0;
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcdpIn = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            if (hdr.ConnectingTubeID == 0 || hdr.ConnectingTubeLength == 0)
            {
                return 0;
            }
            // A null state, as UpdateInletBC passes, means the header's own stream state supplies
            // the fluid conditions.
            if (state == null)
            {
                state = hdr.StreamState;
            }
            HXSegment.FillPressureDropProperties(htcdpIn, mBriterioProps, mTubeFluid, state.Pressure, state.Enthalpy, state.Temperature);
            // The mass flow always comes from the header, so only pressure, enthalpy and
            // temperature follow the state argument.
            htcdpIn.MassFlowRate = hdr.StreamState.MassFlowRate;
            htcdpIn.ConnectingTubeID = hdr.ConnectingTubeID;
            htcdpIn.HeaderID = hdr.HeaderDiameter;
            htcdpIn.SegmentLength = hdr.ConnectingTubeLength;
            htcdpIn.TubePortHydraulicDiameter = htcdpIn.ConnectingTubeID;
            // Area is pi D^2 / 4; example: ID 0.01 gives 0.0001 * pi * 0.25 = 7.85e-5.
            htcdpIn.TubePortCrossSectionArea = System.Math.Pow(htcdpIn.ConnectingTubeID, 2.0) * System.Math.PI * 0.25;
            // The drop correlation is chosen by phase from the quality filled in by
            // FillPressureDropProperties.
            dP = MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations.GetDPFromPhase(mCorrelations, htcdpIn, htcdpIn.Quality);
            return dP;
        }

        /// <summary>
        /// Junction-based energy march, used when the type is not MicroChannel. It lowers inlet
        /// tube pressures by an inlet header loss, solves the inlet tubes, then sweeps the
        /// junctions of mJTA, mixing each ready junction's inflow and sharing it evenly among its
        /// outflow tubes. For flow type 0, outlet tube pressures are finally lowered by an outlet
        /// header loss. The split ratios are not used. Returns 0.
        /// </summary>
        protected override double SuccessiveRefrigerantSide()
        {
            const int NJ = 0;
            int curTube, j, curJunction;
            // Junction arrays are sized NJunctions + 1 because junctions are indexed from 1.
            bool[] junctionSolved = new bool[NJunctions + 1];
            bool[] junctionDone = new bool[NJunctions + 1];
            bool isOutflow;
            double P_sum, h_sum, v_sum, sumO, nUpstream, nDownstream;
            double[] P_in = new double[NJunctions + 1];
            double[] h_in = new double[NJunctions + 1];
            double[] v_in = new double[NJunctions + 1];
            double[] t_in = new double[NJunctions + 1];
            // junctionSolved starts true and is reset to true after each check, so it only records
            // whether the current check found an uncalculated upstream tube; junctionDone records
            // which junctions have been handled.
            for (curJunction = 1; curJunction <= NJunctions; curJunction++)
            {
                junctionSolved[curJunction] = true;
            }
            // Every tube starts uncalculated so junctions wait for tubes solved in this pass.
            for (curTube = 1; curTube <= NTubes; curTube++)
            {
                Tubes[curTube].IsCalculated = false;
            }
            //    Set up the inlet manifolds
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcdpIn = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            // Slot 1 holds the inlet tube count for the inlet header loss.
            int[] geometricInputs = { 0, NInletStreams, 0, 0 };
            double headerDP = 0.0;
            // Flow type 0: inlet header friction is evaluated at the first inlet tube's state,
            // with total flow taken as that tube's flow times NInletStreams and the diameter of
            // the first inlet header found. Example: 5 inlet tubes at 0.002 give 0.01.
            if (mMCGeometryData.FlowType == 0)
            {
                htcdpIn.Pressure = Tubes[mInletStreams[0].TubeNumber].PIn;
                htcdpIn.Enthalpy = Tubes[mInletStreams[0].TubeNumber].hIn;
                htcdpIn.MassFlowRate = Tubes[mInletStreams[0].TubeNumber].MassflowRate * NInletStreams;
                htcdpIn.Temperature = Tubes[mInletStreams[0].TubeNumber].TIn;
                double inletHeaderDiameter = 0.0;
                bool inletHeadersPresent = false;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        inletHeadersPresent = true;
                        inletHeaderDiameter = hdr.HeaderDiameter;
                        break;
                    }
                }
                // An inlet header is required in this branch; without one this throws and Run
                // reports -7001.
                if (!inletHeadersPresent)
                {
                    throw new System.ApplicationException("No inlet headers present. This model requires inlet headers.");
                }
                htcdpIn.HeaderID = inletHeaderDiameter;
                htcdpIn.TubeID = inletHeaderDiameter;
                htcdpIn.TubePortHydraulicDiameter = inletHeaderDiameter;
                htcdpIn.TubePortCrossSectionArea = System.Math.PI * inletHeaderDiameter * inletHeaderDiameter / 4;
                headerDP = CalculateHeaderDP(geometricInputs, htcdpIn);
            }
            else
            {
                // Other flow types use a contraction loss at the diameter of the last inlet header
                // found, or no loss when that diameter is 0.
                geometricInputs[0] = 0;
                geometricInputs[1] = NInletStreams;
                double inletHeaderDiameter = 0.0;
                bool inletHeadersPresent = false;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        inletHeadersPresent = true;
                        inletHeaderDiameter = hdr.HeaderDiameter;
                    }
                }
                if (!inletHeadersPresent)
                {
                    throw new System.ApplicationException("No inlet headers present. This model requires inlet headers.");
                }
                if (inletHeaderDiameter != 0)
                {
                    htcdpIn.Pressure = Tubes[mInletStreams[0].TubeNumber].PIn;
                    htcdpIn.Enthalpy = Tubes[mInletStreams[0].TubeNumber].hIn;
                    htcdpIn.HeaderID = inletHeaderDiameter;
                    htcdpIn.MassFlowRate = Tubes[mInletStreams[0].TubeNumber].MassflowRate * NInletStreams;
                    headerDP = CalculateContractionDP(geometricInputs, htcdpIn);
                }
                else
                {
                    headerDP = 0;
                }
            }
            //    Solve the tubes passing over the first junction
            int firstTube = 1;
            // firstTube and numOfTubes are positions 1 and NTubesPerBank; with the speed-up these
            // tubes are always solved directly and never copied from another tube.
            int numOfTubes = mHXData.MicrochannelGeometryData.NTubesPerBank;
            if (!mUseMCHXSpeedUp)
            {
                // Each inlet tube is solved with its inlet pressure lowered by headerDP, then the
                // pressure is restored. PIn thus keeps the boundary value for the next pass while
                // Energy saw the reduced one. Example: PIn 1000 and headerDP 4 solve at 996 and
                // leave 1000.
                for (j = NJ; j < NInletStreams; j++)
                {
                    Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn - headerDP;
                    Tubes[mInletStreams[j].TubeNumber].Energy();
                    Tubes[mInletStreams[j].TubeNumber].IsCalculated = true;
                    Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn + headerDP;
                }
            }
            else
            {
                // Speed-up: the end tubes are solved first when they are inlet tubes, then the
                // first remaining inlet tube is solved as the source and every other inlet tube is
                // copied from it.
                if (mInletStreams.Contains(firstTube) && mInletStreams.Contains(numOfTubes))
                {
                    Tubes[firstTube].PIn = Tubes[firstTube].PIn - headerDP;
                    Tubes[firstTube].Energy();
                    Tubes[firstTube].IsCalculated = true;
                    Tubes[firstTube].PIn = Tubes[firstTube].PIn + headerDP;
                    Tubes[numOfTubes].PIn = Tubes[numOfTubes].PIn - headerDP;
                    Tubes[numOfTubes].Energy();
                    Tubes[numOfTubes].IsCalculated = true;
                    Tubes[numOfTubes].PIn = Tubes[numOfTubes].PIn + headerDP;
                }
                else if (mInletStreams.Contains(firstTube))
                {
                    Tubes[firstTube].PIn = Tubes[firstTube].PIn - headerDP;
                    Tubes[firstTube].Energy();
                    Tubes[firstTube].IsCalculated = true;
                    Tubes[firstTube].PIn = Tubes[firstTube].PIn + headerDP;
                }
                else if (mInletStreams.Contains(numOfTubes))
                {
                    Tubes[numOfTubes].PIn = Tubes[numOfTubes].PIn - headerDP;
                    Tubes[numOfTubes].Energy();
                    Tubes[numOfTubes].IsCalculated = true;
                    Tubes[numOfTubes].PIn = Tubes[numOfTubes].PIn + headerDP;
                }
                // Stays -1 when every inlet tube is an end tube; then the copy loop below finds
                // nothing to copy.
                int tubeWithInlet = -1;
                for (j = 0; j < mInletStreams.Count; j++)
                {
                    if (!Tubes[mInletStreams[j].TubeNumber].IsCalculated)
                    {
                        Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn - headerDP;
                        Tubes[mInletStreams[j].TubeNumber].Energy();
                        Tubes[mInletStreams[j].TubeNumber].IsCalculated = true;
                        tubeWithInlet = mInletStreams[j].TubeNumber;
                        Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn + headerDP;
                        break;
                    }
                }
                // Copies go only to inlet tubes that are neither the source nor an end tube.
                for (j = 0; j < NInletStreams; j++)
                {
                    int posIndex = mInletStreams[j].TubeNumber;
                    if (posIndex != tubeWithInlet && posIndex != firstTube && posIndex != numOfTubes)
                    {
                        Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn - headerDP;
                        DuplicateTubesforMCSpeedUp(tubeWithInlet, mInletStreams[j].TubeNumber);
                        Tubes[mInletStreams[j].TubeNumber].IsCalculated = true;
                        Tubes[mInletStreams[j].TubeNumber].PIn = Tubes[mInletStreams[j].TubeNumber].PIn + headerDP;
                    }
                }
            }

            //    Now march forwards through the rest of the tubes solving at the junctions as you go
            if (NJunctions >= 1)
            {
                // curJunction counts sweeps, not a junction. Each sweep handles every junction
                // whose upstream tubes are ready; the march must finish within NJunctions sweeps,
                // or the check after the loop throws.
                curJunction = 0;
                do
                {
                    // Cancellation is checked once per sweep.
                    if ((cancelHandle != null) && (cancelHandle()))
                    {
                        throw new System.ApplicationException("Execution terminated by the user.");
                    }
                    curJunction++;
                    for (j = 1; j <= NJunctions; j++)
                    {
                        if (!junctionDone[j])
                        {
                            for (curTube = 1; curTube <= NTubes; curTube++)
                            {
                                // mJTA[j, tube] == -1 marks a tube flowing into junction j; 1
                                // marks a tube flowing out of it.
                                if (mJTA[j, curTube] == -1)
                                {
                                    if (!Tubes[curTube].IsCalculated)
                                    {
                                        junctionSolved[j] = false;
                                        break;
                                    }
                                }
                            }
                            // Ready junction: upstream tubes are mixed with mass-flow-weighted
                            // enthalpy and temperature and a plain mean pressure.
                            if (junctionSolved[j])
                            {
                                P_sum = 0.0;
                                h_sum = 0.0;
                                v_sum = 0.0;
                                sumO = 0.0;
                                nDownstream = 0.0;
                                nUpstream = 0.0;
                                headerDP = 0.0;
                                // The last upstream and last downstream tube seen are kept to find
                                // the matching intermediate header when there are several banks.
                                int tubeWithJunction1 = 0, tubeWithJunction2 = 0;
                                for (curTube = 1; curTube <= NTubes; curTube++)
                                {
                                    if (mJTA[j, curTube] == -1)
                                    {
                                        tubeWithJunction1 = curTube;
                                        h_sum += Tubes[curTube].MassflowRate * Tubes[curTube].hOut;
                                        v_sum += Tubes[curTube].MassflowRate;
                                        P_sum += Tubes[curTube].POut;
                                        sumO += Tubes[curTube].MassflowRate * Tubes[curTube].TOut;
                                        nUpstream++;
                                        // Integer division; example: NTubesPerBank = 20 and tube
                                        // 25 give 25 / 21 + 1 = 2. Slots 2 and 3 end with the
                                        // values for the last upstream and last downstream tube
                                        // seen.
                                        geometricInputs[2] = curTube / (NTubesPerBank + 1) + 1;
                                    }
                                    if (mJTA[j, curTube] == 1)
                                    {
                                        tubeWithJunction2 = curTube;
                                        nDownstream++;
                                        geometricInputs[3] = curTube / (NTubesPerBank + 1) + 1;
                                    }
                                }
                                // Guards the averages below against a junction with no inflow
                                // tubes, no outflow tubes or zero total flow.
                                if (nUpstream == 0 || nDownstream == 0 || v_sum == 0)
                                {
                                    throw new System.ApplicationException("Division by zero in Successive Refrigerant Iteration");
                                }
                                //calculate junction pressures
                                if (mMCGeometryData.FlowType == 0)
                                {
                                    // Flow type 0 subtracts intermediate header friction from the
                                    // mean pressure. With several banks the header used is the
                                    // intermediate one having the last upstream tube upstream and
                                    // the last downstream tube downstream; with one bank it is the
                                    // first intermediate header.
                                    geometricInputs[0] = (int)nUpstream;
                                    geometricInputs[1] = (int)nDownstream;
                                    htcdpIn.Pressure = P_sum / nUpstream;
                                    htcdpIn.Enthalpy = h_sum / v_sum;
                                    htcdpIn.MassFlowRate = v_sum;
                                    htcdpIn.Temperature = sumO / v_sum;
                                    double headerDia = 0.0;
                                    bool intermediateHeadersPresent = false;
                                    if (NBanks > 1)
                                    {
                                        foreach (HXHeader hdr in mHXData.Headers)
                                        {
                                            if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate && hdr.HasUpStreamTube(tubeWithJunction1) && hdr.HasDownStreamTube(tubeWithJunction2))
                                            {
                                                intermediateHeadersPresent = true;
                                                headerDia = hdr.HeaderDiameter;
                                                break;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        foreach (HXHeader hdr in mHXData.Headers)
                                        {
                                            if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                                            {
                                                intermediateHeadersPresent = true;
                                                headerDia = hdr.HeaderDiameter;
                                                break;
                                            }
                                        }
                                    }
                                    if (!intermediateHeadersPresent)
                                    {
                                        throw new System.ApplicationException("No intermediate headers found. This model requires intermdiate headers.");
                                    }

                                    htcdpIn.HeaderID = headerDia;
                                    htcdpIn.TubePortCrossSectionArea = System.Math.PI * headerDia * headerDia / 4;
                                    headerDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                                    P_in[j] = (P_sum / nUpstream) - headerDP;
                                    h_in[j] = h_sum / v_sum;
                                    // Outflow is split evenly: each downstream tube gets v_sum /
                                    // nDownstream. Example: total 0.03 over 3 tubes gives 0.01
                                    // each.
                                    v_in[j] = v_sum / nDownstream;
                                    t_in[j] = sumO / v_sum;
                                }
                                else
                                {
                                    // Other flow types apply no header loss at the junction.
                                    P_in[j] = P_sum / nUpstream;
                                    h_in[j] = h_sum / v_sum;
                                    v_in[j] = v_sum / nDownstream;
                                    t_in[j] = sumO / v_sum;
                                }
                                // Without the speed-up every downstream tube of the junction is
                                // solved with Energy.
                                if (!mUseMCHXSpeedUp)
                                {
                                    for (curTube = 1; curTube <= NTubes; curTube++)
                                    {
                                        if (mJTA[j, curTube] == 1)
                                        {
                                            Tubes[curTube].PIn = P_in[j];
                                            Tubes[curTube].hIn = h_in[j];
                                            Tubes[curTube].TIn = t_in[j];
                                            Tubes[curTube].MassflowRate = v_in[j];
                                            Tubes[curTube].Energy();
                                            Tubes[curTube].IsCalculated = true;
                                        }
                                    }
                                }
                                else
                                {
                                    // Speed-up: the first downstream tube that is not an end tube
                                    // is solved and becomes the source; later downstream tubes are
                                    // copied from it, except end tubes, which are always solved.
                                    // Inputs are set before copying, but the copy overwrites them
                                    // with the source's, which are the same values at one
                                    // junction.
                                    bool tubeCalculated = false;
                                    int tubewithJunction = 0;
                                    for (curTube = 1; curTube <= NTubes; curTube++)
                                    {
                                        if (mJTA[j, curTube] == 1)
                                        {
                                            if (!tubeCalculated)
                                            {
                                                Tubes[curTube].PIn = P_in[j];
                                                Tubes[curTube].hIn = h_in[j];
                                                Tubes[curTube].TIn = t_in[j];
                                                Tubes[curTube].MassflowRate = v_in[j];
                                                Tubes[curTube].Energy();
                                                Tubes[curTube].IsCalculated = true;
                                                if (curTube != firstTube && curTube != numOfTubes)
                                                {
                                                    tubeCalculated = true;
                                                    tubewithJunction = curTube;
                                                }
                                            }
                                            else
                                            {
                                                Tubes[curTube].PIn = P_in[j];
                                                Tubes[curTube].hIn = h_in[j];
                                                Tubes[curTube].TIn = t_in[j];
                                                Tubes[curTube].MassflowRate = v_in[j];
                                                if (curTube != firstTube && curTube != numOfTubes)
                                                {
                                                    DuplicateTubesforMCSpeedUp(tubewithJunction, curTube);
                                                }
                                                else
                                                {
                                                    Tubes[curTube].Energy();
                                                }
                                                Tubes[curTube].IsCalculated = true;
                                            }
                                        }
                                    }
                                }
                                // A handled junction is never revisited in later sweeps.
                                junctionDone[j] = true;
                            }
                        }
                        // Reset for the next sweep so a junction found not ready is checked again.
                        junctionSolved[j] = true;
                    }
                    // The march ends once every junction is done.
                    isOutflow = true;
                    for (j = 1; j <= NJunctions; j++)
                    {
                        if (!junctionDone[j])
                        {
                            isOutflow = false;
                            break;
                        }
                    }
                } while (!isOutflow && curJunction <= NJunctions);
                // Raised when the sweep count passed NJunctions; Run reports it as -7001.
                if (curJunction > NJunctions)
                {
                    throw new System.ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
                }
            }
            //    Lastly, get the pressure guesses at the outlet manifolds
            sumO = 0.0;
            // Outlet tubes are mixed the same way as at a junction; for flow type 0 the outlet
            // header friction is then subtracted from every outlet tube's POut.
            P_sum = 0.0;
            h_sum = 0.0;
            v_sum = 0.0;
            nUpstream = 0.0;
            for (j = 0; j < NOutletStreams; j++)
            {
                h_sum += Tubes[mOutletStreams[j].TubeNumber].MassflowRate * Tubes[mOutletStreams[j].TubeNumber].hOut;
                sumO += Tubes[mOutletStreams[j].TubeNumber].MassflowRate * Tubes[mOutletStreams[j].TubeNumber].TOut;
                v_sum += Tubes[mOutletStreams[j].TubeNumber].MassflowRate;
                P_sum += Tubes[mOutletStreams[j].TubeNumber].POut;
                nUpstream++;
            }
            // An outlet header is required for flow type 0; the first one found supplies the
            // diameter.
            if (mMCGeometryData.FlowType == 0)
            {
                geometricInputs[0] = (int)nUpstream;
                geometricInputs[1] = 0;
                htcdpIn.Pressure = P_sum / nUpstream;
                htcdpIn.Enthalpy = h_sum / v_sum;
                htcdpIn.Temperature = sumO / v_sum;
                htcdpIn.MassFlowRate = v_sum;
                double outletHeaderDia = 0.0;
                bool outletHeadersPresent = false;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                    {
                        outletHeadersPresent = true;
                        outletHeaderDia = hdr.HeaderDiameter;
                        break;
                    }
                }
                if (!outletHeadersPresent)
                {
                    throw new System.ApplicationException("No outlet header found. This model requires Outlet headers.");
                }
                htcdpIn.HeaderID = outletHeaderDia;
                htcdpIn.TubePortCrossSectionArea = System.Math.PI * outletHeaderDia * outletHeaderDia / 4;
                headerDP = CalculateHeaderDP(geometricInputs, htcdpIn);
                for (j = 0; j < NOutletStreams; j++)
                {
                    Tubes[mOutletStreams[j].TubeNumber].POut = Tubes[mOutletStreams[j].TubeNumber].POut - headerDP;
                }
            }
            // Returns 0, which the caller ignores.
            return 0.0;
        }

        #endregion protected_members
        #region private_methods
        /// <summary>
        /// Allows the speed-up only for one inlet header, one column and uniform face velocity; it
        /// returns false as soon as a second inlet header is counted.
        /// </summary>
        private bool ConfirmMCSpeedUp()
        {
            //no speedup for multiple inlet headers, multicolumn coils or non-uniform air velocity
            int cnt = 0;
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    cnt++;
                }
                if (cnt > 1)
                {
                    return false;
                }
            }
            if (mHXData.NColumns > 1)
            {
                return false;
            }
            if (!TestForUniformVelocity())
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Uniform means every tube and segment velocity lies within 0.1 percent of Velocity[1, 1].
        /// Example: 2.0 there allows 1.998 to 2.002. Tubes and segments are indexed from 1.
        /// </summary>
        private bool TestForUniformVelocity()
        {
            double av1 = mHXData.AirSideData.Velocity[1, 1];
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    if (mHXData.AirSideData.Velocity[i, j] > 1.001 * av1 || mHXData.AirSideData.Velocity[i, j] < 0.999 * av1)
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Applies the split ratios to the inlet boundary. It sets inlet header flows from the
        /// total inlet flow, resolves header inlet states, fills the inlet connecting-tube friction
        /// and entry expansion tables, lowers each inlet stream's pressure by those drops for its
        /// tube, and shares each header's flow among its tubes. Equations and both marches read the
        /// tables filled here.
        /// </summary>
        protected override void UpdateInletBC()
        {
            base.UpdateInletBC();
            int curInStream, hNum;
            double pIn = 0.0, tIn = 0.0, q = 0.0, h = 0.0;
            double frictionDP, p2;
            HXStreamState hzSS;
            HXHeader dummyHeader;
            double hDP, hx;

            mTotalRefrigerantMassFlowRate = 0.0;
            // The total refrigerant flow is taken from the combined inlet stream state on every
            // call.
            mTotalRefrigerantMassFlowRate = mHXData.GetTotalInletStreamState().MassFlowRate;
            double lhsMassFlow = 0.0;
            // Inlet headers with a ratio key (header number plus 10000) get that share of the
            // total. This loop must finish before the next, which gives the remaining flow to
            // headers without a key. Example: total 0.03 and two keyed headers at 1/3 get 0.01
            // each, leaving 0.01.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    if (mTubeMdotRatio.ContainsKey(hdr.HeaderNumber + 10000))
                    {
                        hdr.StreamState.MassFlowRate = mTubeMdotRatio[hdr.HeaderNumber + 10000] * mTotalRefrigerantMassFlowRate;
                        lhsMassFlow += hdr.StreamState.MassFlowRate;
                    }
                }
            }
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    if (!mTubeMdotRatio.ContainsKey(hdr.HeaderNumber + 10000))
                    {
                        hdr.StreamState.MassFlowRate = mTotalRefrigerantMassFlowRate - lhsMassFlow;
                    }
                }
            }
            // Both tables are rebuilt with Add on every call, so they are cleared first.
            mHeaderEntryExpansionDP.Clear();
            mHeaderInletFrictionDP.Clear();
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    // Refrigerant headers have temperature, enthalpy, pressure and quality
                    // resolved from the stream state; glycols and user refrigerants keep
                    // temperature and pressure and get enthalpy 0 and quality -1.
                    if (!MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
                    {
                        HXSolver.GetInletStreamProperties(hdr.StreamState, mBriterioProps, mTubeFluid, ref pIn, ref tIn, ref q, ref h);
                        hdr.StreamState.Temperature = tIn;
                        hdr.StreamState.Enthalpy = h;                            
                        hdr.StreamState.Pressure = pIn;                            
                        hdr.StreamState.Quality = q;
                    }
                    else
                    {
                        hdr.StreamState.Temperature = hdr.StreamState.Temperature;
                        hdr.StreamState.Enthalpy = 0.0;
                        hdr.StreamState.Pressure = hdr.StreamState.Pressure;
                        hdr.StreamState.Quality = -1.0;
                    }
                }
            }
            // Inlet connecting-tube friction is found first; entry expansion is then evaluated on
            // a cloned header whose pressure is lowered by that friction.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    frictionDP = CalculateHeaderInletOutletConnectingTubeDP(hdr, null);
                    mHeaderInletFrictionDP.Add(hdr.HeaderNumber, frictionDP);
                    dummyHeader = (HXHeader)hdr.Clone();
                    dummyHeader.StreamState.Pressure = hdr.StreamState.Pressure - frictionDP;
                    p2 = CalculateHeaderEntryExpansionDP(dummyHeader);
                    mHeaderEntryExpansionDP.Add(hdr.HeaderNumber, p2);
                }
            }
            // Each refrigerant inlet tube's state is resolved at the stream pressure less its
            // header's friction and entry expansion. Example: 1000 with drops 3 and 5 resolves at
            // 992. The lowered state is also written back to the inlet stream.
            if (!MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
            {
                for (curInStream = 0; curInStream < NInletStreams; curInStream++)
                {
                    Tubes[mInletStreams[curInStream].TubeNumber].Direction = mInletStreams[curInStream].Direction;
                    hNum = mHXData.Headers.GetTubeHeader(HXTubeEndHeaderType.Inlet, mInletStreams[curInStream].TubeNumber);
                    // GetTubeHeader gives a negative number when the tube has no inlet header, and
                    // that is rejected.
                    if (hNum < 0)
                    {
                        throw new System.ArgumentException("Invalid header-tube assignment");
                    }
                    hzSS = (HXStreamState)mInletStreams[curInStream].StreamState.Clone();
                    hzSS.Pressure = hzSS.Pressure - (mHeaderInletFrictionDP[hNum] + mHeaderEntryExpansionDP[hNum]);
                    HXSolver.GetInletStreamProperties(hzSS, mBriterioProps, mTubeFluid, ref pIn, ref tIn, ref q, ref h);
                    Tubes[mInletStreams[curInStream].TubeNumber].PIn = pIn;
                    Tubes[mInletStreams[curInStream].TubeNumber].hIn = h;
                    Tubes[mInletStreams[curInStream].TubeNumber].qIn = q;
                    Tubes[mInletStreams[curInStream].TubeNumber].TIn = tIn;
                    mInletStreams[curInStream].StreamState.Pressure = pIn;
                    mInletStreams[curInStream].StreamState.Temperature = tIn;
                    mInletStreams[curInStream].StreamState.Quality = q;
                    mInletStreams[curInStream].StreamState.Enthalpy = h;
                }
            }
            else
            {
                for (curInStream = 0; curInStream < NInletStreams; curInStream++)
                {
                    Tubes[mInletStreams[curInStream].TubeNumber].Direction = mInletStreams[curInStream].Direction;
                    hNum = mHXData.Headers.GetTubeHeader(HXTubeEndHeaderType.Inlet, mInletStreams[curInStream].TubeNumber);
                    if (hNum < 0)
                    {
                        throw new System.ArgumentException("Invalid header-tube assignment");
                    }
                    // Glycols and user refrigerants are lowered by the same two drops but keep
                    // their stream temperature, with enthalpy 0.
                    hDP = mHeaderEntryExpansionDP[hNum] + mHeaderInletFrictionDP[hNum];
                    // Only a SaturatedTx inlet state is accepted for these fluids; any other
                    // throws.
                    if (mInletStreams[curInStream].StreamState.FluidStateParameter == FluidStateParameter.SaturatedTx)
                    {
                        Tubes[mInletStreams[curInStream].TubeNumber].PIn = mInletStreams[curInStream].StreamState.Pressure - hDP;
                        Tubes[mInletStreams[curInStream].TubeNumber].TIn = mInletStreams[curInStream].StreamState.Temperature;
                        Tubes[mInletStreams[curInStream].TubeNumber].hIn = 0.0;
                    }
                    else
                    {
                        throw new System.ApplicationException("Glycols must have inlet state as single phase.");
                    }
                }
            }
            {
                int j;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        hx = 0.0;
                        // A single downstream tube takes the whole header flow. Otherwise tubes
                        // [1] onward take ratio times header flow and tube [0] the remainder, so
                        // every tube but the first needs a key in mTubeMdotRatio, which Run fills
                        // before any call.
                        if (hdr.DownStreamTubes.Count == 1)
                        {
                            Tubes[(int)hdr.DownStreamTubes[0]].MassflowRate = hdr.StreamState.MassFlowRate;
                        }
                        else
                        {
                            for (j = 1; j < hdr.DownStreamTubes.Count; j++)
                            {
                                Tubes[(int)hdr.DownStreamTubes[j]].MassflowRate = mTubeMdotRatio[(int)hdr.DownStreamTubes[j]] * hdr.StreamState.MassFlowRate;
                                hx += Tubes[(int)hdr.DownStreamTubes[j]].MassflowRate;
                            }
                            Tubes[(int)hdr.DownStreamTubes[0]].MassflowRate = hdr.StreamState.MassFlowRate - hx;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// After the base update, each outlet tube's outlet pressure is set from its outlet stream
        /// state.
        /// </summary>
        protected override void UpdateOutletBC()
        {
            base.UpdateOutletBC();
            for (int j = 0; j < NOutletStreams; j++)
            {
                Tubes[mOutletStreams[j].TubeNumber].POut = mOutletStreams[j].StreamState.Pressure;
            }
        }

        /// <summary>
        /// Copies every listed segment field for segments 1 to NSegments, then the listed
        /// tube-level fields, from tube src to tube dest, so dest carries src's results without its
        /// own solve. Only the speed-up path calls it.
        /// </summary>
        private void DuplicateTubesforMCSpeedUp(int src, int dest)
        {
            for (int i = 1; i <= mHXData.NSegments; i++)
            {
                Tubes[dest].Segments[i].DensityIn = Tubes[src].Segments[i].DensityIn;
                Tubes[dest].Segments[i].hAirIn = Tubes[src].Segments[i].hAirIn;
                Tubes[dest].Segments[i].hIn = Tubes[src].Segments[i].hIn;
                Tubes[dest].Segments[i].Index = Tubes[src].Segments[i].Index;
                Tubes[dest].Segments[i].Length = Tubes[src].Segments[i].Length;
                Tubes[dest].Segments[i].OCRIn = Tubes[src].Segments[i].OCRIn;
                Tubes[dest].Segments[i].PIn = Tubes[src].Segments[i].PIn;
                Tubes[dest].Segments[i].qIn = Tubes[src].Segments[i].qIn;
                Tubes[dest].Segments[i].TAirIn = Tubes[src].Segments[i].TAirIn;
                Tubes[dest].Segments[i].TIn = Tubes[src].Segments[i].TIn;
                Tubes[dest].Segments[i].TubeIndex = Tubes[src].Segments[i].TubeIndex;
                Tubes[dest].Segments[i].XIn = Tubes[src].Segments[i].XIn;
                Tubes[dest].Segments[i].Charge = Tubes[src].Segments[i].Charge;
                Tubes[dest].Segments[i].RLCharge = Tubes[src].Segments[i].RLCharge;
                Tubes[dest].Segments[i].RTPCharge = Tubes[src].Segments[i].RTPCharge;
                Tubes[dest].Segments[i].RVCharge = Tubes[src].Segments[i].RVCharge;
                Tubes[dest].Segments[i].RLHeatLoad = Tubes[src].Segments[i].RLHeatLoad;
                Tubes[dest].Segments[i].RTPHeatLoad = Tubes[src].Segments[i].RTPHeatLoad;
                Tubes[dest].Segments[i].RVHeatLoad = Tubes[src].Segments[i].RVHeatLoad;
                Tubes[dest].Segments[i].RLLength = Tubes[src].Segments[i].RLLength;
                Tubes[dest].Segments[i].RTPLength = Tubes[src].Segments[i].RTPLength;
                Tubes[dest].Segments[i].RVLength = Tubes[src].Segments[i].RVLength;
                Tubes[dest].Segments[i].Condensate = Tubes[src].Segments[i].Condensate;
                Tubes[dest].Segments[i].DensityOut = Tubes[src].Segments[i].DensityOut;
                Tubes[dest].Segments[i].hAirOut = Tubes[src].Segments[i].hAirOut;
                Tubes[dest].Segments[i].HeatLoad = Tubes[src].Segments[i].HeatLoad;
                Tubes[dest].Segments[i].hOut = Tubes[src].Segments[i].hOut;
                Tubes[dest].Segments[i].HRAirOut = Tubes[src].Segments[i].HRAirOut;
                Tubes[dest].Segments[i].L1 = Tubes[src].Segments[i].L1;
                Tubes[dest].Segments[i].L2 = Tubes[src].Segments[i].L2;
                Tubes[dest].Segments[i].L3 = Tubes[src].Segments[i].L3;
                Tubes[dest].Segments[i].LatentHeatLoad = Tubes[src].Segments[i].LatentHeatLoad;
                Tubes[dest].Segments[i].NSegmentsHout = Tubes[src].Segments[i].NSegmentsHout;
                Tubes[dest].Segments[i].OCROut = Tubes[src].Segments[i].OCROut;
                Tubes[dest].Segments[i].OverallHTC = Tubes[src].Segments[i].OverallHTC;
                Tubes[dest].Segments[i].PAirOut = Tubes[src].Segments[i].PAirOut;
                Tubes[dest].Segments[i].POut = Tubes[src].Segments[i].POut;
                Tubes[dest].Segments[i].qOut = Tubes[src].Segments[i].qOut;
                Tubes[dest].Segments[i].RHAirOut = Tubes[src].Segments[i].RHAirOut;
                Tubes[dest].Segments[i].RHTC = Tubes[src].Segments[i].RHTC;
                Tubes[dest].Segments[i].RRe = Tubes[src].Segments[i].RRe;
                Tubes[dest].Segments[i].sAirOut = Tubes[src].Segments[i].sAirOut;
                Tubes[dest].Segments[i].SensibleHeatLoad = Tubes[src].Segments[i].SensibleHeatLoad;
                Tubes[dest].Segments[i].TAirOut = Tubes[src].Segments[i].TAirOut;
                Tubes[dest].Segments[i].TOut = Tubes[src].Segments[i].TOut;
                Tubes[dest].Segments[i].TubeCondensate = Tubes[src].Segments[i].TubeCondensate;
                Tubes[dest].Segments[i].TWall = Tubes[src].Segments[i].TWall;
                Tubes[dest].Segments[i].UA = Tubes[src].Segments[i].UA;
                Tubes[dest].Segments[i].XOut = Tubes[src].Segments[i].XOut;
                Tubes[dest].Segments[i].UserData = Tubes[src].Segments[i].UserData;
                Tubes[dest].Segments[i].RMassFlux = Tubes[src].Segments[i].RMassFlux;
            }
            // The tube-level fields include IsCalculated and the inlet and outlet states, so the
            // caller's later IsCalculated = true only confirms what the copy already set.
            Tubes[dest].BendRadius = Tubes[src].BendRadius;
            Tubes[dest].Charge = Tubes[src].Charge;
            Tubes[dest].Col = Tubes[src].Col;
            Tubes[dest].Condensate = Tubes[src].Condensate;
            Tubes[dest].Direction = Tubes[src].Direction;
            Tubes[dest].FlowType = Tubes[src].FlowType;
            Tubes[dest].HeatLoad = Tubes[src].HeatLoad;
            Tubes[dest].hIn = Tubes[src].hIn;
            Tubes[dest].hOut = Tubes[src].hOut;
            Tubes[dest].Index = Tubes[src].Index;
            Tubes[dest].IsActive = Tubes[src].IsActive;
            Tubes[dest].IsCalculated = Tubes[src].IsCalculated;
            Tubes[dest].LatentHeatLoad = Tubes[src].LatentHeatLoad;
            Tubes[dest].Length = Tubes[src].Length;
            Tubes[dest].MassflowRate = Tubes[src].MassflowRate;
            Tubes[dest].OCRIn = Tubes[src].OCRIn;
            Tubes[dest].OCROut = Tubes[src].OCROut;
            Tubes[dest].OverallHTC = Tubes[src].OverallHTC;
            Tubes[dest].PIn = Tubes[src].PIn;
            Tubes[dest].POut = Tubes[src].POut;
            Tubes[dest].qIn = Tubes[src].qIn;
            Tubes[dest].qOut = Tubes[src].qOut;
            Tubes[dest].RHAirIn = Tubes[src].RHAirIn;
            Tubes[dest].RHAirOut = Tubes[src].RHAirOut;
            Tubes[dest].SegmentType = Tubes[src].SegmentType;
            Tubes[dest].SensibleHeatLoad = Tubes[src].SensibleHeatLoad;
            Tubes[dest].ShouldCalculateBendDP = Tubes[src].ShouldCalculateBendDP;
            Tubes[dest].TAirIn = Tubes[src].TAirIn;
            Tubes[dest].TAirOut = Tubes[src].TAirOut;
            Tubes[dest].TIn = Tubes[src].TIn;
            Tubes[dest].TOut = Tubes[src].TOut;
            Tubes[dest].TraceDetails = Tubes[src].TraceDetails;
            Tubes[dest].TubeCondensate = Tubes[src].TubeCondensate;
            Tubes[dest].TubeType = Tubes[src].TubeType;
            Tubes[dest].UserData = Tubes[src].UserData;
            Tubes[dest].XIn = Tubes[src].XIn;
            Tubes[dest].XOut = Tubes[src].XOut;
        }
        #endregion private_methods
    }
}
