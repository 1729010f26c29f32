/*
 * Solves a wire-on-tube coil by alternating a refrigerant-side pass through the tube circuit with
 * an air-side update until the air-side residual settles. Run calls RunIntermediate first, which
 * rebuilds the tubes through CreateHX, validates the junction-tube assignment and prepares
 * geometry, air-side coefficients and boundary conditions. Run then loops over
 * SuccessiveRefrigerantSide and SuccessiveAirSide. SuccessiveRefrigerantSide moves states through
 * junctions using mJTA, where -1 marks a tube entering a junction and 1 a tube leaving it. Apart
 * from use after disposal, failures inside Run are caught and returned as error codes on the
 * results.
 */
using System;
using System.Diagnostics;
using System.Text;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.Common;
using MELTEREN.Fluids;
using MELTEREN.FenreRix;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFWTSolver : HXWTSolver
    {
        /// <summary>
        /// Set when disposal starts; after that RunIntermediate and Run throw
        /// ObjectDisposedException.
        /// </summary>
        bool mDisposed = false;
        public HXFWTSolver() : base() { }

        /// <summary>
        /// The flag is set before base cleanup runs, so it is already true during base.Dispose;
        /// repeated calls still reach base.Dispose.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!mDisposed)
            {
                // do this first so things like event handlers can
                // check on the status of the object
                mDisposed = true;
            }

            base.Dispose(disposing);
        }

        protected override void CreateHX()
        {
            int nTubes = mHXData.TotalTubes;
            // The list is reallocated only when it is absent or its count differs from the coil
            // data, but the loop below overwrites every slot, so each call replaces all tube
            // objects.
            if (Tubes == null || Tubes.Count != nTubes)
                mTubes = new TubeList(mTotalTubes);

            // Holds the inputs common to every tube; it is filled once and each tube receives the
            // result of Clone rather than the template itself.
            HXTubeSegmentInputData TWDataTemplate = new HXTubeSegmentInputData();

            TWDataTemplate.AirProperties = mDryAirProps;
            TWDataTemplate.RefrigerantProperties = mBriterioProps;
            TWDataTemplate.Correlations = mCorrelations;
            TWDataTemplate.FinContactResistance = mFinData.ContactResistance;
            TWDataTemplate.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            TWDataTemplate.TubeID = ((HXTubeFinGeometryData)mTWGeometryData).TubeID;
            TWDataTemplate.TubeOD = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            TWDataTemplate.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            TWDataTemplate.TubeLength = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            TWDataTemplate.NRows = ((HXTubeFinGeometryData)mTWGeometryData).NRows;
            TWDataTemplate.WireDiameter = mFinData.WireDiameter;
            TWDataTemplate.WireSpacing = mFinData.FinSpacing;
            TWDataTemplate.TubeVerticalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing;
            TWDataTemplate.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
            TWDataTemplate.Refrigerant = mTubeFluid;

            // Critical pressure, temperature and density are looked up once for the tube fluid and
            // stored on the template, so every clone carries them.
            double PCrit = 0.0, TCrit = 0.0, rhoCrit = 0.0;
            GetCriticalProperties(mBriterioProps, mTubeFluid, ref PCrit, ref TCrit, ref rhoCrit);
            TWDataTemplate.PCrit = PCrit;
            TWDataTemplate.rhoCrit = rhoCrit;
            TWDataTemplate.TCrit = TCrit;

            HXFWTTube newTube = null;
            for (int i = 1; i <= mTotalTubes; i++)
            {
                IHXWTSegmentInputData TWInData = (IHXWTSegmentInputData)TWDataTemplate.Clone();

                newTube = new HXFWTTube();

                // Index is set before Initialize because HXFWTTube.Initialize copies it into each
                // segment's TubeIndex.
                Tubes[i] = newTube;
                Tubes[i].Index = i;
                // Initialize must create the segments before SetTWTubeInputs, which returns early
                // when there are none; swapping the two calls would leave segments without length
                // or input data.
                Tubes[i].Initialize(((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).NSegments, SegmentType);
                newTube.SetTWTubeInputs(TWInData);
                newTube.TraceDetails = TraceDetails;
                newTube.TubeType = mHXData.TubeConnections.GetTubeType(i);
                // Plugged unused tubes stay in the list but are marked inactive with InScreen
                // direction; their Energy passes the air through unchanged.
                if(newTube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    newTube.Direction = HXTubeDirection.InScreen;
                    newTube.IsActive = false;
                }
            }
        }

        /// <summary>
        /// Prepares everything the iteration needs without iterating, calling the dimension,
        /// air-side, bend radius and boundary condition steps in the order shown. Returns code 0 on
        /// success and -99 when the junction-tube assignment is invalid.
        /// </summary>
        public override HXCoilResultsOverall RunIntermediate()
        {
            if (mDisposed)
                throw new System.ObjectDisposedException("HXFWTSolver");

            HXCoilResultsOverall results = new HXCoilResultsOverall();
            CreateHX();

            // validate JTA first
            if (!ValidateJTA())
            {
                // Allow a dimensions only run to bypass JTA validation
                if (!mHXData.SolverParameters.RunDimensionsOnly || !mHXData.SolverParameters.BypassJTAValidation)
                {
                    // Validation can be skipped only when RunDimensionsOnly and
                    // BypassJTAValidation are both true; if either is false, an invalid assignment
                    // ends the run here.
                    results.SetError(-99, "Invalid JTA");
                    return results;
                }
            }

            CalculateDimensions();
            CalculateAirSideAverages();
            CalculateBendRadius();
            InitializeAirSide();
            CalculateAirHTCDP();

            UpdateInletBC();
            UpdateOutletBC();

            // Sucessful Return
            results.SetError(0, "");
            return results;
        }

        public override IHXResults Run()
        {
            if (mDisposed)
                throw new System.ObjectDisposedException("HXFWTSolver");

            // Returns -999 at once when no coil data is set; later failures come back as -8999
            // (property library), -7001 (ApplicationException, including cancellation) or -7999
            // (anything else).
            HXCoilResults results = new HXCoilResults();
            if (mHXData == null)
            {
                results.SetError(-999, "No HXData object specified for solver.");
                return results;
            }

            // The two slots match updateVariables by position: the iteration number and the latest
            // air residual. Both start at zero and are reported once before any work is done.
            double[] updatedData = new double[2];
            string[] updateVariables = new string[] { "Iteration", "Air Delta T" };

            // initialize iteration record keeping variables
            System.DateTime startTime = DateTime.Now;

            try
            {
                updatedData[0] = 0.0;
                updatedData[1] = 0.0;
                if (updateHandle != null)
                    updateHandle(updateVariables, updatedData, null);

                HXCoilResultsOverall resultsInt = RunIntermediate();
                if (!resultsInt.Success())
                {
                    results.SetError(resultsInt.ErrorCode, resultsInt.ErrorMessage);
                    return results;
                }

                // A dimensions-only request is consumed here: the flag is cleared so the next Run
                // on the same data does the full solve, and only the overall results are filled.
                if (mHXData.SolverParameters.RunDimensionsOnly)
                {
                    mHXData.SolverParameters.RunDimensionsOnly = false;
                    PopulateOverallResults(results);
                    return results;
                }

                // The configured tolerance is accepted only when it lies strictly between 0.0001
                // and 0.01; anything else, for example 0.05 or 0.00005, falls back to 0.0001.
                if (mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001 && mHXData.SolverParameters.SuccessiveAirTolerance < 0.01)
                    mSuccessiveAirTolerance = mHXData.SolverParameters.SuccessiveAirTolerance;
                else
                    mSuccessiveAirTolerance = 0.0001;

                int iter = 0;

                // This value is never tested, because the do-while assigns the residual before its
                // exit check.
                double successiveAirResidual = 0.1;

                //================   Begin Fractional Step 
                do
                {
                    iter = iter + 1;

                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTWSolver.Run : Begin Fract Step Iteration - " + iter.ToString());

                    // A true return from cancelHandle throws ApplicationException, which the catch
                    // below turns into error -7001 carrying the cancellation message.
                    if (cancelHandle != null)
                        if (cancelHandle())
                            throw new ApplicationException("Execution terminated by the user.");

                    //================Refrigerant Step
                    SuccessiveRefrigerantSide();

                    if (cancelHandle != null)
                        if (cancelHandle())
                            throw new ApplicationException("Execution terminated by the user.");

                    //================Air Side Step
                    successiveAirResidual = SuccessiveAirSide();
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTWSolver.Run : Successive Air Residual - " + successiveAirResidual.ToString());

                    updatedData[0] = (double)iter;
                    updatedData[1] = successiveAirResidual;

                    if (updateHandle != null)
                        updateHandle(updateVariables, updatedData, null);

                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTWSolver.Run : End Fract Step Iteration - " + iter.ToString());
                } while (System.Math.Abs(successiveAirResidual) > mSuccessiveAirTolerance && iter <= mMaxIter);

                // The loop stops once |residual| <= tolerance or iter exceeds mMaxIter, so at most
                // mMaxIter + 1 passes run; with mMaxIter = 50, a run that never converges ends
                // with iter = 51.
                results.OverallResults.IterationCount = iter;
                // The test is iter >= mMaxIter, so it also holds when the tolerance was met on
                // pass mMaxIter itself. An error is returned only if ErrorOnOuterIterationLimit is
                // set; otherwise results are still filled.
                if (iter >= mMaxIter)
                {
                    Trace.WriteLineIf(TraceDetails.TraceWarning, "HXFTWSolver.Run : Fractional Step iteration did not converge.");
                    if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        results.SetError(-999, "HXFTWSolver fraction step iteration did not converge.");
                        return results;
                    }
                }

                // compute time elapsed
                TimeSpan elapsedTime = DateTime.Now - startTime;
                // Elapsed time runs from before the first progress report to here and is recorded
                // only on this path.
                results.OverallResults.TimeRequired = elapsedTime.TotalSeconds;

                // Refrigerant inlet and outlet states are refreshed before PopulateResults uses
                // them.
                UpdateRefrigerantIOStates();
                PopulateResults(results);

                results.SetError(0, "");
            }
            catch (BRITERIOPropsException propsEx)
            {
                // Property-library failures are handled ahead of the general clauses, since the
                // first matching catch wins. The detailed message becomes error -8999, and the
                // full text with stack trace goes to the trace log.
                string sMessage = propsEx.Message + propsEx.GetDetailedMessage();
                sMessage += propsEx.StackTrace != null ? propsEx.StackTrace : "";
                Trace.WriteLine(sMessage);
                results.SetError(-8999, propsEx.GetDetailedMessage());
            }
            catch (ApplicationException ex)
            {
                // Covers cancellation and the division-by-zero, iteration-limit and bend-pressure
                // errors thrown as ApplicationException. The returned message joins the exception
                // message and, when present, the inner exception message on a new line.
                string sMessage = ex.Message + (ex.StackTrace != null ? ex.StackTrace : "");
                Trace.WriteLine("Error in HXFTWSolver.Run : " + sMessage);
                StringBuilder sb = new StringBuilder();
                sb.Append(ex.Message);
                sb.Append(Environment.NewLine);
                if (ex.InnerException != null)
                    sb.Append(ex.InnerException.Message);

                results.SetError(-7001, sb.ToString());
            }
            catch (Exception ex)
            {
                // Any other exception becomes -7999, carrying only its message.
                string sMessage = ex.Message + (ex.StackTrace != null ? ex.StackTrace : "");
                Trace.WriteLine("Error in HXFTWSolver.Run : " + sMessage);
                results.SetError(-7999, ex.Message);
            }
            return results;

        }

        /// <summary>
        /// Moves refrigerant state from the inlet tubes through the circuit one junction at a time.
        /// A junction is solved only after every tube feeding it (mJTA = -1) has been calculated.
        /// It then mixes those outlets, sets the inlet of each tube it feeds (mJTA = 1) and runs
        /// Energy on that tube. Always returns 0.0; failures are thrown as ApplicationException.
        /// </summary>
        protected override double SuccessiveRefrigerantSide()
        {
            int i;
            int it, k;
            // Arrays hold N + 1 entries because junctions and tubes are numbered from 1; index 0
            // is unused.
            bool[] junctionReady = new bool[NJunctions + 1];
            bool[] junctionComplete = new bool[NJunctions + 1];
            double[] P = new double[NJunctions + 1];
            double PPrev;
            double[] h = new double[NJunctions + 1];
            double[] T = new double[NJunctions + 1];
            double[] m = new double[NJunctions + 1];
            bool[] tubeCalculated = new bool[NTubes + 1];
            double mTot;
            int tubeCount;
            double PTot;
            bool finished;

            // junctionReady starts true and is reset to true after each visit, so every pass tests
            // readiness afresh.
            for (i = 1; i <= NJunctions; i++)
                junctionReady[i] = true;

            // Inlet-stream tubes are solved first from the inlet states they already hold, then
            // marked calculated so the junctions they feed can become ready.
            for (k = 0; k < NInletStreams; k++)
            {
                Tubes[mInletStreams[k].TubeNumber].Energy();
                tubeCalculated[mInletStreams[k].TubeNumber] = true;
            }
            // Plugged tubes run Energy so their segments pass the air through, but they are not
            // marked as calculated.
            for (k = 1; k <= NTubes; k++)
            {
                if (Tubes[k].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[k].Energy();
                }
            }


            it = 0;
            do
            {
                if (this.cancelHandle != null)
                    if (cancelHandle())
                        throw new System.ApplicationException("Execution terminated by the user.");
                it++;

                // Go through junctions and see if all the inputs are ready.  Any that are
                // newly ready calculate its outputs and send them on.
                for (i = 1; i <= NJunctions; i++)
                {
                    if (!junctionComplete[i])
                    {
                        // Any feeding tube that is not yet calculated makes the junction wait for
                        // a later pass.
                        for (k = 1; k <= NTubes; k++)
                        {
                            if (mJTA[i, k] == -1 && !tubeCalculated[k])
                            {
                                junctionReady[i] = false;
                                break;
                            }
                        }
                        if (junctionReady[i])
                        {
                            int countOut;
                            PPrev = 0.0;
                            mTot = 0.0;
                            PTot = 0.0;
                            double TTot = 0.0;
                            tubeCount = 0;
                            countOut = 0;
                            // Over the feeding tubes, TTot sums mass flow times outlet enthalpy,
                            // PPrev sums mass flow times outlet temperature and PTot sums outlet
                            // pressures; countOut counts the tubes leaving the junction.
                            for (k = 1; k <= NTubes; k++)
                            {
                                if (mJTA[i, k] == -1)
                                {
                                    TTot += Tubes[k].MassflowRate * Tubes[k].hOut;
                                    mTot += Tubes[k].MassflowRate;
                                    PTot += Tubes[k].POut;
                                    PPrev += Tubes[k].MassflowRate * Tubes[k].TOut;
                                    tubeCount++;
                                }
                                if (mJTA[i, k] == 1)
                                    countOut++;
                            }

                            // A junction with no feeding tube, no leaving tube or zero total flow
                            // cannot be mixed or split, so the refrigerant step is aborted.
                            if (tubeCount == 0 || countOut == 0 || mTot == 0.0)
                                throw new ApplicationException("Division by zero in Successive iteration on  Refrigerant side");

                            // Pressure is a plain mean, enthalpy and temperature are
                            // mass-weighted, and flow is split evenly among leaving tubes.
                            // Example: feeds of 0.01 kg/s at 400 kJ/kg and 500 kPa, and 0.03 kg/s
                            // at 420 kJ/kg and 490 kPa, give h = 16.6/0.04 = 415 and P = 495; two
                            // leaving tubes then get 0.02 kg/s each.
                            P[i] = PTot / (double)tubeCount;
                            h[i] = TTot / mTot;
                            m[i] = mTot / (double)countOut;
                            T[i] = PPrev / mTot;

                            // Leaving tubes are solved at once, so a higher-numbered junction they
                            // feed can complete in the same pass; a lower-numbered one waits for
                            // the next pass.
                            for (k = 1; k <= NTubes; k++)
                            {
                                if (mJTA[i, k] == 1)
                                {
                                    Tubes[k].PIn = P[i];
                                    Tubes[k].hIn = h[i];
                                    Tubes[k].MassflowRate = m[i];
                                    Tubes[k].TIn = T[i];
                                    Tubes[k].Energy();
                                    tubeCalculated[k] = true;
                                }
                            }
                            junctionComplete[i] = true;
                        }
                    }
                    junctionReady[i] = true;
                }
                // See if all junctions are finished.
                finished = true;
                for (i = 1; i <= NJunctions; i++)
                {
                    if (!junctionComplete[i])
                    {
                        finished = false;
                        break;
                    }
                }
            } while (!finished && it <= NJunctions);

            junctionReady = null;
            junctionComplete = null;
            tubeCalculated = null;
            P = null;
            h = null;
            T = null;
            m = null;

            // Passes are capped at NJunctions + 1; if any junction is still waiting then, for
            // example on a feed that is never calculated, the step fails here.
            if (!finished)
                throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");

            return 0.0;
        }
    }
}
