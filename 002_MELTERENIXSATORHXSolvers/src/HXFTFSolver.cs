using System;
using System.Diagnostics;
using System.Text;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using HX = MELTEREN.HX;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    ///    Implements the Finite Tube fractional step method related calculations
    /// </summary>
    public class HXFTFSolver : HXTFSolver
    {
        private bool mDisposed = false;

        /// <summary>
        ///    Creates an instance of <see cref="HXFTFSolver"/>.
        /// </summary>
        public HXFTFSolver()
            : base()
        {
        }

        #region IDisposable Members

        /// <summary>
        ///    Method to implement resource disposal by subclasses
        /// </summary>
        /// <param name="disposing">
        ///    Flag to signal explicit or non-explicit dispose.
        /// </param>
        protected override void Dispose(bool disposing)
        {
            if (!mDisposed)
            {
               mDisposed = true;
            }

            base.Dispose(disposing);
        }

        #endregion

        #region Method Naming Convention

        /* For <class> <action>, in the presence of mutliple inherited classes, 
         * name methods as <class><action>, in order to use derived-class naming
         * name methods as <action>, for base-class naming            
         * 
         * Required for order dependent, interdependent methods variable naming,
         * and ease of code comparison against spreadsheets
         */
        #endregion

        /// <summary>
        ///    Create the heat exchangers and sets it inputs and also adds the HXS to the Tube list
        /// </summary>
        /// <exception cref="ApplicationException">
        ///    If the fin type is invalid for the selected dehumidification routine.
        /// </exception>
        protected override void CreateHX()
        {
            int totalTubes = 0;

            totalTubes = mHXData.TotalTubes;
            // The tube list is rebuilt only when missing or sized differently from the configured
            // total; otherwise existing tube slots are reused and overwritten below.
            if ((mTubes == null) || Tubes.Count != totalTubes)
            {
                mTubes = new TubeList(mTotalTubes);
            }

            // Segment Inputs passed to HXFTFTube
            HXTubeSegmentInputData mSegData = new HXTubeSegmentInputData();

            mSegData.AirProperties = mDryAirProps;
            mSegData.RefrigerantProperties = mBriterioProps;
            mSegData.Correlations = mCorrelations;
            mSegData.FinContactResistance = mFinData.ContactResistance;
            mSegData.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            mSegData.TubeID = mTFGeometryData.TubeID;
            mSegData.TubeOD = mTFGeometryData.TubeOD;
            mSegData.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            mSegData.TubeLength = mTFGeometryData.TubeLength;
            mSegData.PropertyLibraryName = (LibraryName)mHXData.ApplicationData.PropertyLibraryType;
            mSegData.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
            mSegData.Refrigerant = mTubeFluid;
            mSegData.SecondaryFluid = mShellFluid;

            // Critical properties are fetched once here and copied into every tube through the
            // cloned template.
            double refrigeratePCrit = 0.0f;
            double refrigerateTCrit = 0.0f;
            double refrigerateRhoCrit = 0.0f;
            GetCriticalProperties(mBriterioProps, mTubeFluid
                , ref refrigeratePCrit
                , ref refrigerateTCrit
                , ref refrigerateRhoCrit);

            mSegData.PCrit = refrigeratePCrit;
            mSegData.rhoCrit = refrigerateRhoCrit;
            mSegData.TCrit = refrigerateTCrit;

            mSegData.DehumidificationMethod = (DehumidificationMethod)mHXData.DehumidificationData.DehumidificationMethod;
            mSegData.WaterMassTransferCorrectionFactor = mHXData.DehumidificationData.MassTransferCoefficientFactor;
            mSegData.FinDepth = mHXData.TubeFinGeometryData.TubeHorizontalSpacing;
            mSegData.MicrofinCount = mHXData.TubeFinGeometryData.MicrofinCount;
            mSegData.MicrofinHeight = mHXData.TubeFinGeometryData.MicrofinHeight;
            mSegData.MicrofinPitch = mHXData.TubeFinGeometryData.MicrofinPitch;
            mSegData.MicrofinTipWidth = mHXData.TubeFinGeometryData.MicrofinTipWidth;
            mSegData.MicrofinApexAngle = mHXData.TubeFinGeometryData.MicrofinApexAngle;
            mSegData.MicrofinSpiralAngle = mHXData.TubeFinGeometryData.MicrofinSpiralAngle;
            mSegData.TubeSurfaceType = mHXData.TubeFinGeometryData.TubeSurfaceType;

            // ensure the fin-type/dehum-calc-type combination is valid (otherwise, throw an exception):
            // ensure that the user is not trying to calc uniform wet performancce (using values resulting from Paper Fin) on an Micro-Windowed fin coil :::
            if (mHXData.FinData.FinType == (int)FinType.MicroWindowed
                &&
                (DehumidificationMethod)mHXData.DehumidificationData.DehumidificationMethod == DehumidificationMethod.NoWaterRetention)
            {
                throw new ApplicationException("Invalid fin type for the selected dehumidification routine.");
            }

            // get the list of tube-side fluids in multi-fluid scenarios                
            Refrigerant[] tubeSideFluids = null;
            // With a single refrigerant the array stays null and every tube keeps the template
            // refrigerant.
            if (mHXData.FlowData.RefrigerantCount > 1)
            {
                tubeSideFluids = mHXData.FlowData.GetTubeSideFluids();
            }             

            HXFTFTube currentTube = null;
            for (int i = 1; i <= mTotalTubes; i++)
            {               
                // Each tube gets its own clone so that the per-tube refrigerant set next does not
                // leak into the shared template or into other tubes.
                IHXTFSegmentInputData tubeSegData = (IHXTFSegmentInputData)mSegData.Clone();

                // set tube-specific refrigerant
                if (tubeSideFluids != null)
                {
                    // Indexing is 1-based here, so the tube-side fluid array must hold at least
                    // mNTubes + 1 entries with slot 0 unused.
                    tubeSegData.Refrigerant = tubeSideFluids[i]; 
                }

                currentTube = new HXFTFTube();
                Tubes[i] = currentTube;
                Tubes[i].Index = i;
                // Nicked this call out of HXTFSolver.CreateHX to isolate the types of
                // tube segments from a HXSolver-parent/TFSolver-child perspective.
                Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, SegmentType);

                // Cast to the IHXTFTube data interface for the input data
                // in setin tube inputs.
                currentTube.SetTFTubeInputs(tubeSegData);
                currentTube.TraceDetails = TraceDetails;
                currentTube.TubeType = mHXData.TubeConnections.GetTubeType(i);
                // TwoWayC tubes are marked inactive and one-way; their Energy call only copies air
                // inlet to outlet and carries no refrigerant.
                if (currentTube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    currentTube.Direction = HXTubeDirection.InScreen;
                    currentTube.IsActive = false;
                }
            }
        }

        /// <summary>
        ///    Invokes <see cref="HXSolver.CalculateBendRadius"/>, <see cref="HXSolver.InitializeAirSide"/> 
        ///    <see cref="HXSolver.CalculateAirHTCDP"/> and Sets the <see cref="HXSolver.UpdateInletBC"/>
        ///    and <see cref="HXSolver.UpdateOutletBC"/> to initialize air temp. profile.
        ///    Returns the error code -99 if the JTA is invalid.
        /// </summary>
        /// <returns>
        ///    Appropriate error code if any.
        ///    If none, returns 0.
        /// </returns>
        public override HXCoilResultsOverall RunIntermediate()
        {
            if (mDisposed)
            {
                throw new ObjectDisposedException("HXFTFSolver");
            }

            // create inner Tube and ThermoInfo objects, based on ExchangerData
            HXCoilResultsOverall returnValue = new HXCoilResultsOverall();
            // Tubes are recreated on every intermediate run, so any per-tube state from a previous
            // run is replaced.
            CreateHX();

            // Check for valid JTA
            if (!ValidateJTA() && !(mHXData.SolverParameters.RunDimensionsOnly && mHXData.SolverParameters.BypassJTAValidation))
            {
                returnValue.SetError(-99, "Invalid JTA");
                return returnValue;
            }           

            // Calculate Heat exchanger Dimensions
            CalculateDimensions();               
            CalculateAirSideAverages();
            
            CalculateBendRadius();

            // Water performance
            InitializeAirSide();

            CalculateAirHTCDP();

            // everything above this line should be executed only once for a 
            // particular set of inputs
            
            // call function to calculate initial temperature profile on the air side
            // based on linear interpolation
            UpdateInletBC();
            UpdateOutletBC();

            returnValue.SetError(0, "");
            return returnValue;
        }


        /// <summary>
        /// Runs the complete solver for the DX coil and returns the results.
        /// </summary>
        /// <returns>Returns the HX Results in an interface refference.</returns>
        public override IHXResults Run()
        {
            if (mDisposed)
            {
                throw new ObjectDisposedException("HXFTFSolver");
            }

            HXCoilResults results = new HXCoilResults();
            if (mHXData == null)
            {
                results.SetError(-999, Properties.Resources.ERRMSG_HXDATA_NULL);
                return results;
            }

            double[] paramValue = new double[2];
            string[] paramName = new string[2];
            paramName[0] = "Iteration";
            paramName[1] = "Residual";

            double deltaTAir = 0.0f;

            DateTime startTime = DateTime.Now;

            // Held in a local copy because SolveHeatExchanger may raise the limit during
            // iteration; the raised value is used for the convergence check later.
            int localMaxIterations = mMaxIter;

            try
            {
                paramValue[0] = 0;
                paramValue[1] = 0;
                if (updateHandle != null)
                {
                    updateHandle(paramName, paramValue, null);
                }

                HXCoilResultsOverall intermediateResults = RunIntermediate();
                
                if (!intermediateResults.Success())
                {
                    results.SetError(intermediateResults.ErrorCode, intermediateResults.ErrorMessage);
                    return results;
                }

                // To be able to use the Dimensional calculations only, temporarily
                // turn off the flag that results in bypass
                if (mHXData.SolverParameters.RunDimensionsOnly)
                {
                    // The dimensions-only flag is cleared on the shared solver parameters before
                    // returning, so a later Run on the same data performs a full solve.
                    mHXData.SolverParameters.RunDimensionsOnly = false;
                    PopulateOverallResults(results);
                    return results;
                }

                // do not use the user provided value if not between 0.0001 and 0.01
                if (mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001
                    &&
                    mHXData.SolverParameters.SuccessiveAirTolerance < 0.01)
                {
                    mSuccessiveAirTolerance = mHXData.SolverParameters.SuccessiveAirTolerance;
                }
                else
                {
                    mSuccessiveAirTolerance = .0001;   
                }

                int iter = 0;

                SolveHeatExchanger(ref iter, ref deltaTAir, ref paramValue, paramName, ref localMaxIterations);

                if (mShellFluid == Refrigerant.MoistAir)
                {                    
                    // A second pass is made only for moist air when at least one wet-air
                    // correlation is not user supplied, since the air-side coefficients depend on
                    // where condensate formed.
                    if ((mHXData.DPData.AWetCorrelationType != HX.HXCorrelationTypes.UserSupplied) || (mHXData.HTCData.AWetCorrelationType != HX.HXCorrelationTypes.UserSupplied))
                    {
                        CalculateAirHTCDP();                       

                        if (mHXData.HTCData.AWetCorrelationType != HX.HXCorrelationTypes.UserSupplied)
                        {

                            // set the no condensate regions of the coil to dry values, and prepare for a second iteration
                            for (int tubeI = 1; tubeI <= this.mHXData.TotalTubes; tubeI++)
                            {
                                for (int segI = 1; segI <= this.mHXData.NSegments; segI++)
                                {
                                    // Segments with condensate take the wet heat transfer
                                    // coefficient before the air side is reinitialized and the
                                    // fractional step loop runs again from zero.
                                    if (this.Tubes[tubeI].Segments[segI].Condensate > 0.0)
                                    {
                                        this.Tubes[tubeI].Segments[segI].AHTC = this.Tubes[tubeI].Segments[segI].AWetHTC;
                                    }
                                }
                            }

                            InitializeAirSide();

                            iter = 0;

                            deltaTAir = 0.0;
                            paramValue[0] = 0.0;
                            paramValue[1] = 0.0;
                            // The counter, residual and limit are reset so the second pass reports
                            // and checks its own iterations, not a total of both passes.
                            localMaxIterations = mMaxIter;

                            SolveHeatExchanger(ref iter, ref deltaTAir, ref paramValue, paramName, ref localMaxIterations);
                        }
                    }
                }                

                results.OverallResults.IterationCount = iter;

                // Hitting the limit is only a warning unless ErrorOnOuterIterationLimit is set;
                // otherwise results are still populated from the last iterate.
                if (iter >= localMaxIterations)
                {
                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(
                            TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge within " + localMaxIterations.ToString() + " iterations.");
                    }

                    if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        results.SetError(-999, "HXFTFSolver fraction step iteration did not converge with " + localMaxIterations.ToString() + " iterations.");
                        return results;
                    }
                }

                TimeSpan totalTime = System.DateTime.Now - startTime;
                results.OverallResults.TimeRequired = totalTime.TotalSeconds;

                mAirPreviousExecDeltaT = deltaTAir;

                // Update actual inlet&outlet states for refrigerant streams
                mAirPreviousExecStagnantTubeDeltaT = 0.0;
                UpdateRefrigerantIOStates();

                CalculateUserDefinedCost();

                PopulateResults(results); //performance results are generated here                

                // When the second law check runs and passes, the error state is left as set by
                // PopulateResults; code 1 marks a completed solve whose check failed.
                if (mHXData.SolverParameters.RunSecondLawCheck)
                {
                    string errMessage = "";
                    if (!IsSecondLawObeyed(ref errMessage))
                    {
                        results.SetError(1,
                            "Solver successful, but 2nd Law Check failed.\n" + errMessage);
                    }
                }
                else
                {
                    results.SetError(0, "");
                }
            }
            catch (Fluids.BRITERIOPropsException cex)
            {
                 string errMessage = cex.Message + cex.GetDetailedMessage();
                errMessage += cex.StackTrace != null ? cex.StackTrace : "";                
                Trace.WriteLine(errMessage);
                results.SetError(-8999, cex.GetDetailedMessage());
            }
            catch (ApplicationException ae)
            {
                string exceptionErrMsg = ae.Message + (ae.StackTrace != null ? ae.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + exceptionErrMsg);

                StringBuilder sbErrMsg = new StringBuilder();
                sbErrMsg.Append(ae.Message);
                sbErrMsg.Append(System.Environment.NewLine);
                if (ae.InnerException != null)
                {
                    sbErrMsg.Append(ae.InnerException.Message);
                }
                results.SetError(-7001, sbErrMsg.ToString());
            }
            catch (Exception gex)
            {
                string exceptionErrMsg = gex.Message + (gex.StackTrace != null ? gex.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + exceptionErrMsg);
                results.SetError(-7999, gex.Message);
            }  

            return results;
        }

        /// <summary>
        /// Performs the fractional step iterations over the refrigerant and air sides
        /// until the air residual is within tolerance or the iteration limit is passed.
        /// </summary>
        /// <param name="iterDC">iteration counter</param>
        /// <param name="deltaTAir">residual in air temperature</param>
        /// <param name="paramValue">values reported to the progress callback</param>
        /// <param name="paramName">names reported to the progress callback</param>
        /// <param name="localMaxIterations">iteration limit, raised as needed</param>
        private void SolveHeatExchanger(ref int iterDC, ref double deltaTAir, ref double[] paramValue, string[] paramName, ref int localMaxIterations)
        {
            while (true)
            {
                ++iterDC;

                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + iterDC.ToString());
                }

                // Check if the user wants to break from the iterations.
                if (cancelHandle != null && cancelHandle())
                {
                    // User cancellation is raised as ApplicationException so Run reports it as
                    // -7001 rather than propagating it.
                    throw new ApplicationException("Execution terminated by the user.");
                }

                SuccessiveRefrigerantSide();

                // Check if the user wants to break from the iterations.
                if (cancelHandle != null && cancelHandle())
                {
                    throw new ApplicationException("Execution terminated by the user.");
                }

                deltaTAir = SuccessiveAirSide();

                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + deltaTAir.ToString());
                }

                paramValue[0] = iterDC;
                paramValue[1] = deltaTAir;

                if (updateHandle != null)
                {
                    updateHandle(paramName, paramValue, null);
                }
                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + iterDC.ToString());
                }

                // The limit grows only while it has not passed NMaxIter and fewer than 5
                // iterations remain. Example: NColumns 4, limit 30, iteration 26 gives 30 < 40, so
                // the limit becomes 80; a later raise leaves it above NMaxIter, so it grows at
                // most once per pass.
                if ((localMaxIterations <= mMaxIter) && (localMaxIterations - iterDC < 5))
                {
                    if (localMaxIterations < 10 * mHXData.NColumns)
                    {
                        localMaxIterations = 20 * mHXData.NColumns;
                    }
                    else
                    {
                        localMaxIterations = localMaxIterations + 20;
                    }
                }

                // The loop stops on a residual within tolerance or once the counter passes the
                // limit, so it can run one iteration beyond localMaxIterations.
                if (Math.Abs(deltaTAir) > mSuccessiveAirTolerance && iterDC <= localMaxIterations)
                    continue;
                else
                    break;
            }
        }

        /// <summary>
        /// Successive approximation of refrigerant side
        /// </summary>
        /// <returns>residual in refrigerant temperature</returns>
        protected override double SuccessiveRefrigerantSide()
        {
            return SuccessiveRefrigerantSidePr();
        }

        /// <summary>
        /// Successive approximation of refrigerant side
        /// </summary>
        /// <returns>Always zero.</returns>
        private double SuccessiveRefrigerantSidePr()
        {
            // variable declaration for SI version of this method
            int iteration = 0;

            // Arrays are sized NJunctions + 1 and NTubes + 1 because junctions and tubes are
            // indexed from 1.
            bool[] adJuncVisited = new bool[NJunctions + 1];
            bool[] isJuncVisited = new bool[NJunctions + 1];
            double[] sJuncPOut = new double[NJunctions + 1];

            double[] sJuncTOut = new double[NJunctions + 1];
            bool[] isTubeVisited = new bool[NTubes + 1];
            double[] sJuncHOut = new double[NJunctions + 1];
            double[] sJuncMAvg = new double[NJunctions + 1];

            // Initialize junction visits
            int j = 1;
            for (; j <= NJunctions; j++)
            {
                adJuncVisited[j] = true;
            }

            // Energy the inlet tube(s)
            int i = 0;
            // Inlet tubes are solved first and marked visited, since their inlet states come from
            // the boundary conditions rather than a junction.
            for (; i < NInletStreams; i++)
            {
                Tubes[mInletStreams[i].TubeNumber].Energy();
                isTubeVisited[mInletStreams[i].TubeNumber] = true;
            }

            // Initialize TubeVisits
            for (i = 1; i <= NTubes; i++)
            {
                // TwoWayC tubes are energized but not marked visited; no junction waits on them as
                // an inflow in the shown data.
                if (mTubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[i].Energy();
                }
            }

            bool allJuncVisited;
            do
            {
                // Check if the user wants to break from the iterations.
                if (cancelHandle != null && cancelHandle())
                {
                    throw new ApplicationException("Execution terminated by the user.");
                }

                ++iteration;
                // find if all junctions visited
                for (j = 1; j <= NJunctions; j++)
                {
                    if (!isJuncVisited[j])
                    {
                        //Visit junction if all tubes are visited
                        for (i = 1; i <= NTubes; i++)
                        {
                            //-1 entries are considered as tube number in Vtube
                            if (mJTA[j, i] == -1 && !isTubeVisited[i])
                            {
                                adJuncVisited[j] = false;
                                break;
                            }
                        }

                        if (adJuncVisited[j])
                        {
                            //Avg y's over junction M*X avg for multiple streams
                            double dSumMpOut = 0d;
                            double dSumMOut = 0d;
                            double dSumP = 0d;
                            double dSumM = 0d;
                            double dSumPIn = 0d;
                            double dSumTOut = 0d;

                            for (i = 1; i <= NTubes; i++)
                            {
                                if (mJTA[j, i] == -1)
                                {
                                    // Enthalpy and temperature are mass-weighted, pressure is a
                                    // plain average over inflow tubes. Example: inflows of 0.02
                                    // and 0.03 kg/s at 400 and 420 give 412 for enthalpy.
                                    dSumMpOut += Tubes[i].MassflowRate * Tubes[i].hOut;
                                    dSumMOut += Tubes[i].MassflowRate;
                                    dSumP += Tubes[i].POut;
                                    dSumTOut += Tubes[i].MassflowRate * Tubes[i].TOut;
                                    dSumPIn++;
                                }
                                if (mJTA[j, i] == 1)
                                {
                                    dSumM += 1;
                                }
                            }

                            // A junction with no inflow tube, no outflow tube or zero total inflow
                            // mass rate stops the solve, since the averages would divide by zero.
                            if (dSumPIn == 0.0 || dSumM == 0.0 || dSumMOut == 0.0)
                            {
                                throw new ApplicationException(
                                    "Division by zero in Successive iteration on  Refrigerant side");
                            }

                            sJuncPOut[j] = dSumP / dSumPIn;
                            sJuncHOut[j] = dSumMpOut / dSumMOut;
                            // The total inflow is split equally among outflow tubes, so each of
                            // two outflows from 0.05 kg/s receives 0.025 kg/s.
                            sJuncMAvg[j] = dSumMOut / dSumM;

                            // INTELLIGENT STREAM TEMPERATURE CALCULATION
                            // every junction has only one inlet tube
                            sJuncTOut[j] = dSumTOut / dSumMOut;

                            for (i = 1; i <= NTubes; i++)
                            {
                                if (mJTA[j, i] == 1)
                                {
                                    Tubes[i].PIn = sJuncPOut[j];
                                    Tubes[i].hIn = sJuncHOut[j];
                                    Tubes[i].MassflowRate = sJuncMAvg[j];

                                    Tubes[i].TIn = sJuncTOut[j];
                                    Tubes[i].Energy();
                                    isTubeVisited[i] = true;
                                }
                            } //End of visited if tube forloop
                            isJuncVisited[j] = true;
                        }
                    }

                    // Reset so the next sweep re-tests the junction; the flag holds only within
                    // one junction's check.
                    adJuncVisited[j] = true;
                } //End of visited if junction forloop

                // Check if all junctions are visited

                allJuncVisited = true;
                j = 1;
                for (; j <= NJunctions; j++)
                {
                    if (!isJuncVisited[j])
                    {
                        allJuncVisited = false;
                        break;
                    }
                }

            }
            while ((!allJuncVisited) && iteration <= NJunctions);

            // Global memory management - this was part of the Ansifier and it is a bad
            // habit - does it work efficiently?  Why is this required?
            adJuncVisited = null;
            isJuncVisited = null;
            isTubeVisited = null;
            sJuncPOut = null;
            sJuncHOut = null;
            sJuncTOut = null;
            sJuncMAvg = null;

            // Running out of sweeps with junctions still unsettled is an error; with no junctions
            // the check is skipped.
            if (iteration > NJunctions && NJunctions != 0)
            {
                throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
            }

            return 0.0;
        }
    }
}
