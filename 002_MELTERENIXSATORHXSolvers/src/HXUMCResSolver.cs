/*
 * Models a microchannel heat exchanger as 1-based tubes, segments and ports, and solves it by
 * alternating refrigerant and air passes. Run first calls RunIntermediate, which rebuilds the tube
 * grid, sets up the air side and applies the inlet and outlet boundary conditions. Each outer
 * iteration then runs SuccessiveRefrigerantEnergyPr, wrapped in an inner conduction loop when
 * conduction is enabled, and then SuccessiveAirSidePr. The air pass feeds air leaving upstream
 * tubes into downstream ones and returns the air enthalpy residual. Header pressure drops and
 * states live in dictionaries that every refrigerant pass clears and refills, and UpdateInletBC
 * must run before that pass reads the entry drops it stores.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Diagnostics;
using System.IO;
using MELTEREN.IXSATOR.Correlations;   

namespace MELTEREN.IXSATOR.HXSolvers 
{
    /// <summary>
    /// Solver for the microchannel coil. The public and protected overrides only forward to private
    /// implementations, so all the work is in the Pr methods below.
    /// </summary>
    public class HXUMCResSolver : HXUMCResSolverBase 
    {
        StreamWriter sw = null;
        StreamWriter sw2 = null;
        /// <summary>
        /// Air residual tolerance. RunPr replaces this default with
        /// SolverParameters.SuccessiveAirTolerance before the outer loop starts.
        /// </summary>
        protected double mTAirRes = 0.00001;
        /// <summary>
        /// Outer iteration cap. RunPr replaces it with MaxOuterIterations, truncated to int.
        /// Because the loop test is iterations &lt;= mIterDCMax, up to mIterDCMax + 1 outer passes
        /// can run.
        /// </summary>
        protected int mIterDCMax = 200;
        /// <summary>
        /// Set by Dispose. RunPr and RunIntermediatePr check it and throw ObjectDisposedException
        /// once it is true.
        /// </summary>
        bool mDisposed = false;
        /// <summary>
        /// When true, SuccessiveRefrigerantEnergyPr does not call Energy on the inlet-stream tubes
        /// or on the tubes fed by virtual headers. Those tubes are also not marked IsCalculated in
        /// that case.
        /// </summary>
        protected bool mUseMCHXSpeedUp = false;
                
        public HXUMCResSolver()  {}

        /// <summary>
        /// Only records that disposal happened. Every call, including repeated ones, still reaches
        /// base.Dispose with the same flag.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!mDisposed)
            {
                mDisposed = true;
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Rebuilds Tubes from scratch, so each call to RunIntermediate discards the tube state of
        /// any earlier run. Slot 0 holds a dummy tube so that list index i matches tube number i
        /// and mHXData.TubesInfo[i].
        /// </summary>
        protected override void CreateHX() 
        {
            HXUMCResSegmentInputData baseData = new HXUMCResSegmentInputData();
            baseData.RefrigerantProperties = mBRITERIOProps;
            baseData.AirProperties = mAirProps;
            baseData.Correlations = mCorrelations;
            // Critical properties are looked up once for the refrigerant and copied into every
            // tube's input data through the clone below.
            double pCrit = 0, TCrit = 0, rhoCrit = 0;
            GetCriticalProperties(mBRITERIOProps, mRefrigerant, ref pCrit, ref TCrit, ref rhoCrit);
            baseData.PCrit = pCrit;
            baseData.TCrit = TCrit;
            baseData.rhoCrit = rhoCrit;
            int nTubes = mHXData.TotalTubes;  
            Tubes.Clear();
            Tubes.Add(new HXUMCResTube()); // this is a dummy tube, 0-th thube not used
            MCTubeInfo gtGeometry = new MCTubeInfo();
            HXUMCResTube tube = null;
            for (int i = 1; i <= nTubes; i++) 
            {
                tube = new HXUMCResTube();
                tube.Index = i;
                tube.Initialize(mHXData.MicrochannelGeometryData.NSegments, typeof(HXUMCResSegment));
                // Each tube gets its own clone of baseData. Without it, assigning TubeInfo would
                // overwrite the shared object and every tube would end up with the last tube's
                // geometry.
                HXUMCResSegmentInputData temp = (HXUMCResSegmentInputData) baseData.Clone();
                temp.TubeInfo = mHXData.TubesInfo[i] as MCTubeInfo;
                tube.SetTubeInputs(temp);
                Tubes.Add(tube);
                // Tubes[i] is the tube just added, because slot 0 is the dummy. Each segment gets
                // NPorts + 1 ports, for example 11 ports when NPorts is 10. Port 0 is never read,
                // since every port loop in this class runs from 1 to Count - 1.
                for (int j = 1; j <= Tubes[i].NSegments; j++ )
                {
                    for (int n = 0; n <= temp.TubeInfo.NPorts; n++)
                    {
                        HXUMCResPort port = new HXUMCResPort();
                        Tubes[i].Segments[j].Ports.Add(port);
                    }
                }
                // Copies the solver's TraceDetails setting onto each tube.
                Tubes[i].TraceDetails = TraceDetails;
            }
        }

        public override IHXResults Run() 
        {
            return RunPr();
        }

        public override HXCoilResultsOverall RunIntermediate() 
        {
            return RunIntermediatePr();
        }

        protected override double SuccessiveAirSide() {
            return SuccessiveAirSidePr();
        }

        protected override double SuccessiveRefrigerantEnergy()
        {
            return SuccessiveRefrigerantEnergyPr();
        }

        /// <summary>
        /// SuccessiveRefrigerantHydraulicPr always returns 0, so this override has no effect on
        /// convergence.
        /// </summary>
        protected override double SuccessiveRefrigerantHydraulic()
        {
            return SuccessiveRefrigerantHydraulicPr();
        }

        /// <summary>
        /// Full solve. It runs the setup in RunIntermediate, then the outer refrigerant/air loop,
        /// then fills the results. Exceptions raised inside the try block are turned into error
        /// codes on the returned results instead of being rethrown.
        /// </summary>
        private IHXResults RunPr()
        {
            // This check sits outside the try block, so the ObjectDisposedException reaches the
            // caller instead of becoming an error code.
            if (mDisposed)
                throw new ObjectDisposedException("HXUMCSolver");

            // Progress buffer passed to mUpdateDelegate. Slot 0 is the iteration count and slot 1
            // is the latest air residual, matching the order of resultsVariableNames.
            double[] results = new double[2];
            string[] resultsVariableNames = { "Iteration", 
										      "Air h Residual"};
               

            // Starts at 0.0, so on the first outer iteration the test against mTAirRes * 100 below
            // always passes.
            double resAir = 0.0;
            HXCoilResults actualResults = new HXCoilResults();
            DateTime start = DateTime.Now;
                        
            try
            {
                // Sends an initial report of zeros before setup runs, so a listener receives data
                // even if setup fails.
                results[0] = 0; results[1] = 0;
                if (mUpdateDelegate != null)
                {
                    mUpdateDelegate(resultsVariableNames, results, null);
                }

                // Setup failures, such as an invalid JTA, come back as an error on the overall
                // result and are copied into the returned results without running the loop.
                HXCoilResultsOverall overallResult = RunIntermediate();
                if (!overallResult.Success())
                {
                    actualResults.SetError(overallResult.ErrorCode, overallResult.ErrorMessage);
                    return actualResults;
                }

                // In dimensions-only mode the flag is reset to false, so the next Run on the same
                // data performs a full solve. Only the overall results are populated in this mode.
                if (mHXData.SolverParameters.RunDimensionsOnly)
                {
                    mHXData.SolverParameters.RunDimensionsOnly = false;
                    PopulateOverallResults(actualResults);
                    return actualResults;
                }
                                
                //read the problem specific user specified convergence parameters
                mTAirRes = mHXData.SolverParameters.SuccessiveAirTolerance;
                // The cast truncates a fractional value; for example, 150.7 becomes 150.
                mIterDCMax = (int)mHXData.SolverParameters.MaxOuterIterations;
                int iterations = 0;
                while (true)
                {
                    iterations++;
                    // Cancellation is checked before the refrigerant pass and again before the air
                    // pass. The ApplicationException thrown here is caught below and reported with
                    // code -7001.
                    if (mCancelDelegate != null && mCancelDelegate())
                    {
                        throw new ApplicationException("Execution terminated by the user.");
                    }
                    // With conduction enabled, the refrigerant energy pass is repeated inside an
                    // inner loop until temperatures and conduction heat flows settle. Which
                    // conduction paths are active depends on the outer iteration count and the air
                    // residual.
                    if (mHXData.SolverParameters.EnableConduction)
                    {
                        double tol = 0.001;
                        int iter_conduction = 0;
                        if (!mHXData.SolverParameters.EnablePortAirPropagation)
                        {
                            if ((Math.Abs(resAir) < mTAirRes * 100.0) || (iterations > mMaxPort))//if the air residual is smaller than 100* tolerance, then we can assume that we are going to stop and turn conduction on; if we have had enough (mMaxPort) iterations, we can turn conduction on too. 
                            {
                                // Conduction turns on only after the second iteration. With a
                                // tolerance of 1e-5, the threshold is 1e-3; on iteration 1, resAir
                                // is 0 and passes the threshold, but iterations is not greater
                                // than 2, so every path stays off.
                                if (iterations > 2)
                                {
                                    // Only fin and LN conduction are switched on here. WE
                                    // conduction is only ever switched off in this method.
                                    TurnOnFinConduction();
                                    TurnOnLNConduction();
                                    Console.WriteLine("Conduction On");
                                }
                                else
                                {
                                    TurnOffWEConduction();
                                    TurnOffFinConduction();
                                    TurnOffLNConduction();
                                }
                            }
                            else //for the un-converaged loop, we only need supply air to each port through air-air. 
                            {
                                TurnOffWEConduction();
                                TurnOffFinConduction();
                                TurnOffLNConduction();
                            }
                        }
                        else
                        {
                            // With port air propagation enabled, fin and LN conduction switch on
                            // from the second outer iteration regardless of the air residual.
                            if (iterations > 1)
                            {
                                TurnOnFinConduction();
                                TurnOnLNConduction();
                                Console.WriteLine("Conduction On");
                            }
                            else
                            {
                                TurnOffWEConduction();
                                TurnOffFinConduction();
                                TurnOffLNConduction();
                            }
                        }

                        // All seven residuals are compared with tol after each inner pass.
                        // Resetting them here keeps values from the previous outer iteration out
                        // of the test.
                        double residualT_N = 0;
                        double residualT_S = 0;
                        double residualT_Wall = 0;
                        double residualQFin = 0;
                        double residualQWE = 0;
                        double residualQLN = 0;
                        double residualEnergyBalance = 0;

                        // Arrays are indexed from 1 in each dimension, hence the +1. Each
                        // segment's highest used port index, Ports.Count - 1, must not exceed
                        // mMaxPort, or the snapshot loop goes out of range.
                        double[, ,] Loop_T_out_N = new double[NTubes + 1, NSegs + 1, mMaxPort + 1];
                        double[, ,] Loop_T_out_S = new double[NTubes + 1, NSegs + 1, mMaxPort + 1];
                        double[, ,] Loop_T_Wall_inner = new double[NTubes + 1, NSegs + 1, mMaxPort + 1];

                        // Each inner pass snapshots every port's T_N, T_S and TWallinner, runs one
                        // refrigerant energy pass, and measures how far those values moved. The
                        // conduction heat sums are then checked as well.
                        do
                        {
                            //save T_out in last inner loop
                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        Loop_T_out_N[Tube, Segment, Port] = Tubes[Tube].Segments[Segment].Ports[Port].T_N;
                                        Loop_T_out_S[Tube, Segment, Port] = Tubes[Tube].Segments[Segment].Ports[Port].T_S;
                                        Loop_T_Wall_inner[Tube, Segment, Port] = Tubes[Tube].Segments[Segment].Ports[Port].TWallinner;
                                    }
                                }
                            }
                            // This call recalculates every tube and replaces the port temperatures
                            // saved in the snapshot just above.
                            SuccessiveRefrigerantEnergy();

                            double SumErrorTout_N = 0;
                            double SumErrorTout_S = 0;
                            double SumErrorTwall_inner = 0;

                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        // Each sum adds up the absolute difference of every
                                        // port.
                                        SumErrorTout_N += Math.Abs(Loop_T_out_N[Tube, Segment, Port] - Tubes[Tube].Segments[Segment].Ports[Port].T_N);
                                        SumErrorTout_S += Math.Abs(Loop_T_out_S[Tube, Segment, Port] - Tubes[Tube].Segments[Segment].Ports[Port].T_S);
                                        SumErrorTwall_inner += Math.Abs(Loop_T_Wall_inner[Tube, Segment, Port] - Tubes[Tube].Segments[Segment].Ports[Port].TWallinner);

                                    }
                                }
                            }
                            // Each temperature residual is the mean absolute change per port. For
                            // example, a total change of 0.5 K over 500 ports gives 0.001, which
                            // equals tol; because the test uses >, that counts as converged.
                            residualT_N = SumErrorTout_N / mTotalPort;
                            residualT_S = SumErrorTout_S / mTotalPort;
                            residualT_Wall = SumErrorTwall_inner / mTotalPort;

                            double sumQfinTop = 0; double sumQfinBottom = 0; 
                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        sumQfinTop += Tubes[Tube].Segments[Segment].Ports[Port].QFinTop;
                                        sumQfinBottom += Tubes[Tube].Segments[Segment].Ports[Port].QFinBottom;
                                    }
                                }
                            }
                            // Fin heat leaving through the top and bottom is expected to cancel.
                            // The residual is the absolute value of the net sum, averaged over
                            // mTotalPort.
                            residualQFin = Math.Abs(sumQfinTop + sumQfinBottom) / mTotalPort;

                            double sumQ_W = 0;
                            double sumQ_E = 0;
                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        sumQ_E += Tubes[Tube].Segments[Segment].Ports[Port].Q_E;
                                        sumQ_W += Tubes[Tube].Segments[Segment].Ports[Port].Q_W;
                                    }
                                }
                            }
                            // Same cancellation test for the west and east conduction flows.
                            residualQWE = Math.Abs(sumQ_W + sumQ_E) / mTotalPort;

                            double sumQ_next = 0.0;
                            double sumQ_last = 0.0;
                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        sumQ_last += Tubes[Tube].Segments[Segment].Ports[Port].Q_last;
                                        sumQ_next += Tubes[Tube].Segments[Segment].Ports[Port].Q_next;
                                    }
                                }
                            }
                            // Same cancellation test for the last and next conduction flows.
                            residualQLN = Math.Abs(sumQ_last + sumQ_next) / mTotalPort;

                            double sumQAirFin = 0.0;
                            double sumHeatLoad = 0.0;
                            for (int Tube = 1; Tube <= mHXData.TotalTubes; Tube++)
                            {
                                for (int Segment = 1; Segment <= mHXData.NSegments; Segment++)
                                {
                                    for (int Port = 1; Port <= Tubes[Tube].Segments[Segment].Ports.Count - 1; Port++)
                                    {
                                        sumQAirFin += Tubes[Tube].Segments[Segment].Ports[Port].QAirFin;
                                        sumHeatLoad += Tubes[Tube].Segments[Segment].Ports[Port].HeatLoad;
                                    }
                                }
                            }
                            // Mean per-port mismatch between the air-side fin heat and the
                            // refrigerant heat load.
                            residualEnergyBalance = Math.Abs(sumQAirFin - sumHeatLoad) / mTotalPort;

                            // Runs after the residuals are measured, so it works on the port
                            // values from this inner pass before the next pass starts.
                            PrepareConductionData();

                            iter_conduction++;
                            Console.WriteLine("sumQfinTop={0:N6}, sumQfinBottom={1:N6}", sumQfinTop, sumQfinBottom);
                            Console.WriteLine("sumQ_W={0:N6}, sumQ_E={1:N6}", sumQ_W, sumQ_E);
                            Console.WriteLine("sumQ_next={0:N6}, sumQ_last={1:N6}", sumQ_next, sumQ_last);
                            Console.WriteLine("InterInner={0}, ResidualQfin={1:N6}, ResidualQ_WE={2:N6}, ResidualQ_LN={3:N6}, Residual_EnergyB={4:N6}", iter_conduction, residualQFin, residualQWE, residualQLN, residualEnergyBalance);
                            // The inner loop exits only when none of the seven residuals exceeds
                            // tol.
                            if (!(residualEnergyBalance > tol || residualQLN > tol || residualQWE > tol || residualQFin > tol || residualT_S > tol || residualT_N > tol || residualT_Wall > tol))
                            {
                                break;
                            }

                        } while (iter_conduction <= 200); 
                    }
                    else
                    {
                        // Without conduction, each outer iteration makes a single refrigerant
                        // energy pass.
                        SuccessiveRefrigerantEnergy();
                    }
                    
                    if (mCancelDelegate != null && mCancelDelegate())
                    {
                        throw new ApplicationException("Execution terminated by the user.");
                    }
                    // Calls the private implementation directly rather than the virtual
                    // SuccessiveAirSide. It returns the normalised change in port inlet air
                    // enthalpy.
                    resAir = SuccessiveAirSidePr();

                    Trace.WriteLine("HXUMCSolver.Run : Successive Air Residual - " + resAir.ToString());
                    Trace.WriteLine("Iter - " + iterations.ToString());
                    DateTime now = DateTime.Now;
                    TimeSpan tspan = now - start;
                    Trace.WriteLine("TimeSpan - " + tspan.ToString());
                    
                    // Air heat transfer coefficients are recomputed from the inlet air states just
                    // updated by the air pass.
                    CalculateAirHTC();  
             
                    results[0] = iterations; results[1] = resAir;
                    if (mUpdateDelegate != null)
                    {
                        mUpdateDelegate(resultsVariableNames, results, null);
                    }
                    // The loop repeats while the residual is above tolerance and the cap is not
                    // exceeded. Once either condition fails, it exits at once without conduction,
                    // but with conduction it exits only from iteration 2 on, so a first iteration
                    // that happens to converge still gets a second one.
                    if ((Math.Abs(resAir) > mTAirRes) && (iterations <= mIterDCMax))
                    {
                        continue;
                    }
                    else if(!mHXData.SolverParameters.EnableConduction) //if solved true refrigerant energy and converged, then we get out. 
                    {
                        break;
                    }
                    else if (mHXData.SolverParameters.EnableConduction && iterations >=2) //if solved conduction energy at the begining, we need to some iterations to correct theair loop BC. 
                    {
                        break;
                    }
                }                   
                // Timing covers the setup in RunIntermediate as well as all outer iterations.
                DateTime end = DateTime.Now;
                TimeSpan diff = end - start;
                actualResults.OverallResults.TimeRequired = diff.TotalSeconds;
                actualResults.OverallResults.IterationCount = iterations;
                mResidualAirFinal = resAir;
                // Outlet states are updated from the tubes before PopulateResults copies them into
                // the results.
                UpdateRefrigerantIOStates();
                PopulateResults(actualResults);
                // Code 0 with an empty message marks the run as successful.
                actualResults.SetError(0, "");
            }
            catch (Fluids.BRITERIOPropsException ep)
            {
                Trace.WriteLine(ep.StackTrace);
                actualResults.SetError(-8999, ep.GetDetailedMessage());
            }
            catch (ApplicationException ea)
            {
                Trace.WriteLine(ea.StackTrace);
                StringBuilder msg = new StringBuilder();
                msg.Append(ea.Message);
                msg.Append(Environment.NewLine);
                // An inner exception's message is appended on a second line after the outer
                // message.
                if (ea.InnerException != null)
                    msg.Append(ea.InnerException.Message);
                actualResults.SetError(-7001, msg.ToString());
            }
            catch (Exception e)
            {
                Trace.WriteLine(e.Message);
                Trace.WriteLine(e.StackTrace);
                actualResults.SetError(-7999, e.Message);

            }
            return actualResults;
        }          

        /// <summary>
        /// Setup sequence shared by Run and RunIntermediate. It rebuilds the tubes, validates the
        /// JTA, sizes the coil, prepares the air side, conduction data and port inputs, computes
        /// the air HTC and pressure drop, and applies the boundary conditions.
        /// </summary>
        private HXCoilResultsOverall RunIntermediatePr()
        {
            if (mDisposed)
                throw new ObjectDisposedException("HXFMCSolver");

            HXCoilResultsOverall results = new HXCoilResultsOverall();
            CreateHX();
            if (!ValidateJTA())
            {
                // An invalid JTA fails setup unless RunDimensionsOnly and BypassJTAValidation are
                // both true.
                if (!mHXData.SolverParameters.RunDimensionsOnly || 
                    !mHXData.SolverParameters.BypassJTAValidation)
                {
                    results.SetError(-99, "Invalid JTA");
                    return results;
                }
            }
            CalculateDimensions(); 
            InitializeAirSide();
            // Conduction data is prepared only when conduction is enabled, matching the only
            // branch of RunPr that calls PrepareConductionData and the conduction switches.
            if (mHXData.SolverParameters.EnableConduction)
            {
                InitializeConductionData();
            }
            SetPortInputsData();            
            CalculateAirHTC();             
            CalculateAirDP();              
            // UpdateInletBC fills mHeaderEntryExpansionDP and mHeaderInletFrictionDP.
            // SuccessiveRefrigerantEnergyPr reads both for inlet headers with a nonzero diameter,
            // so it must run after this.
            UpdateInletBC();
            UpdateOutletBC();
            FillOverallResults(results);
            return results;
        }

        /// <summary>
        /// Sets the first port of each tube face from the air leaving the tubes upstream of it. It
        /// then chains each later port to the outlet of the previous port, and sums the absolute
        /// enthalpy changes as it goes.
        /// </summary>
        private double SuccessiveAirSidePr() 
        {
            // Counts one entry per tube and segment, not per port. This count is used as the
            // divisor for both residuals.
            int totalPort = NTubes * NSegs;
            double sqrResidualHTop = 0;
            double sumResidualHTop = 0;
            double oldHTop = 0;            
            // The reference enthalpies are read before any update. They scale the summed changes
            // into relative residuals.
            double totalHAirTop = Tubes[1].Segments[1].Ports[1].AirTopIn.h; 

            double sqrResidualHBottom = 0;
            double sumResidualHBottom = 0;
            double oldHBottom = 0; 
            double totalHAirBottom = Tubes[1].Segments[1].Ports[1].AirBottomIn.h; 
                        
            mAirProps.Initialize();
            int relatedSegNum = 0;            
            // Face IDs encode tube and side: tube t's top face is 2t - 1 and its bottom face is
            // 2t. mAirupsTube[face][upstreamFace] is the share of face area fed by that upstream
            // face, and mAirdownsTube[upstreamFace][face] is the share of the upstream flow sent
            // to this face. A face with no entry in mAirupsTube keeps its previous first-port
            // inlet.
            for (int OTube = 1; OTube <= NTubes; OTube ++) //BC on Top Tubes
            {
                if (mAirupsTube.ContainsKey(OTube * 2 - 1))
                {
                    for (int currSeg = 1; currSeg <= NSegs; currSeg++)
                    {
                        double TopInDryMassFlux = 0.0;
                        double TopInWetMassFlux = 0.0;
                        double TopInenthalpy = 0.0;
                        double TopfaceAreaProportion = 0.0;
                        foreach(int OTubeIDNumber in mAirupsTube[OTube * 2 - 1].Keys)
                        {
                            int ITube = 0;
                            bool IsTop = false;
                            // Decodes an upstream face ID. For example, ID 5 is an odd number and
                            // gives tube 3's top face, while ID 6 gives tube 3's bottom face.
                            if ((OTubeIDNumber % 2) == 0)
                            {
                                ITube = OTubeIDNumber / 2;
                                IsTop = false;
                            }
                            else
                            {
                                ITube = (OTubeIDNumber + 1) / 2;
                                IsTop = true;
                            }
                            int flowI = (int)Tubes[OTube].Direction;
                            int flowJ = (int)Tubes[ITube].Direction;
                            // Tubes whose Direction values multiply to -1 run in opposite
                            // directions, so their segments line up in reverse order. With NSegs =
                            // 10, segment 3 here reads segment 8 upstream.
                            if ((flowI * flowJ) == -1)
                            {
                                relatedSegNum = NSegs - currSeg + 1;
                            }
                            else
                            {
                                relatedSegNum = currSeg;
                            }
                            // The air leaving a segment is taken from its last port. Its inlet
                            // mass flow is scaled by the split fraction, and its outlet enthalpy
                            // weights the enthalpy flow.
                            int LastPortNumberI = Tubes[ITube].Segments[relatedSegNum].Ports.Count - 1;
                            if (IsTop == true)
                            {
                                TopInWetMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1];
                                TopInDryMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAirDry * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1];
                                TopInenthalpy += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1] * Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopOut.h;
                            }
                            else
                            {
                                TopInWetMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1];
                                TopInDryMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAirDry * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1];
                                TopInenthalpy += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2 - 1] * Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomOut.h;
                            }
                            TopfaceAreaProportion += mAirupsTube[OTube * 2 - 1][OTubeIDNumber];
                        }
                        // Face area not covered by upstream tubes receives fresh inlet air. For
                        // example, an upstream share of 0.6 means 40% of the face area takes air
                        // at the stored velocity, temperature and relative humidity. The 0.999999
                        // threshold treats sums that round to just below 1 as fully covered.
                        if (TopfaceAreaProportion < 0.999999)
                        {
                            double TopInHR = mAirProps.W_TPRH(mTopTAir[OTube, currSeg], mTopAirInletPressurePa, mTopRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            double TopInrho = mAirProps.rho_TPRH(mTopTAir[OTube, currSeg], mTopAirInletPressurePa, mTopRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            double TopInh = mAirProps.h_TPRH(mTopTAir[OTube, currSeg], mTopAirInletPressurePa, mTopRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            TopInWetMassFlux += mTopVAir[OTube, currSeg] * TopInrho * mFaceAreaTop[OTube, currSeg, 1] * (1- TopfaceAreaProportion);
                            // Dry air flow is the moist air flow divided by (1 + humidity ratio
                            // W).
                            TopInDryMassFlux += 1 / (1 + TopInHR) * mTopVAir[OTube, currSeg] * TopInrho * mFaceAreaTop[OTube, currSeg, 1] * (1 - TopfaceAreaProportion);
                            TopInenthalpy += TopInh * mTopVAir[OTube, currSeg] * TopInrho * mFaceAreaTop[OTube, currSeg, 1] * (1 - TopfaceAreaProportion);
                        }
                        oldHTop = Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.h;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.MassFlowRateAir = TopInWetMassFlux;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.MassFlowRateAirDry = TopInDryMassFlux;
                        // The mixed humidity ratio is the vapour flow over the dry air flow. The
                        // mixed enthalpy is the enthalpy flow over the moist air flow.
                        Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.HR = (TopInWetMassFlux - TopInDryMassFlux) / TopInDryMassFlux;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.h = TopInenthalpy / TopInWetMassFlux;                                     
                        // Only the change in first-port inlet enthalpy adds to the residual here.
                        // Later ports add to it in the chaining loop below.
                        sumResidualHTop += Math.Abs(Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.h - oldHTop);
                    }
                }

                // Same mixing for the bottom face. It uses the bottom inlet air data and face
                // area, and adds into the bottom residual.
                if (mAirupsTube.ContainsKey(OTube * 2))
                {
                    for (int currSeg = 1; currSeg <= NSegs; currSeg++)
                    {
                        double BottomInDryMassFlux = 0.0;
                        double BottomInWetMassFlux = 0.0;
                        double BottomInenthalpy = 0.0;
                        double BottomfaceAreaProportion = 0.0;
                        foreach (int OTubeIDNumber in mAirupsTube[OTube * 2].Keys)
                        {
                            int ITube = 0;
                            bool IsTop= false ;
                            if ((OTubeIDNumber % 2) == 0)
                            {
                                ITube = OTubeIDNumber / 2;
                                IsTop = false;
                            }
                            else 
                            {
                                ITube = (OTubeIDNumber + 1) / 2;
                                IsTop = true;
                            }
                            int flowI = (int)Tubes[OTube].Direction;
                            int flowJ = (int)Tubes[ITube].Direction;
                            if ((flowI*flowJ) == -1)
                            {
                                relatedSegNum = NSegs - currSeg + 1;
                            }
                            else
                            {
                                relatedSegNum = currSeg;
                            }
                            int LastPortNumberI = Tubes[ITube].Segments[relatedSegNum].Ports.Count - 1;
                            if (IsTop == true)
                            {
                                BottomInWetMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2];
                                BottomInDryMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAirDry * mAirdownsTube[OTubeIDNumber][OTube * 2];
                                BottomInenthalpy += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2] * Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirTopOut.h;
                            }
                            else
                            {
                                BottomInWetMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2];
                                BottomInDryMassFlux += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAirDry * mAirdownsTube[OTubeIDNumber][OTube * 2];
                                BottomInenthalpy += Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomIn.MassFlowRateAir * mAirdownsTube[OTubeIDNumber][OTube * 2] * Tubes[ITube].Segments[relatedSegNum].Ports[LastPortNumberI].AirBottomOut.h;
                            }
                            BottomfaceAreaProportion += mAirupsTube[OTube * 2][OTubeIDNumber];
                        }                        
                        if (BottomfaceAreaProportion < 0.999999)
                        {
                            double BottomInHR = mAirProps.W_TPRH(mBottomTAir[OTube, currSeg], mBottomAirInletPressurePa, mBottomRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            double BottomInrho = mAirProps.rho_TPRH(mBottomTAir[OTube, currSeg], mBottomAirInletPressurePa, mBottomRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            double BottomInh = mAirProps.h_TPRH(mBottomTAir[OTube, currSeg], mBottomAirInletPressurePa, mBottomRHAir[OTube, currSeg], Units.UnitSystem.SI);
                            BottomInWetMassFlux += mBottomVAir[OTube, currSeg] * BottomInrho * mFaceAreaBottom[OTube, currSeg, 1] * (1- BottomfaceAreaProportion);
                            BottomInDryMassFlux += 1 / (1 + BottomInHR) * mBottomVAir[OTube, currSeg] * BottomInrho * mFaceAreaBottom[OTube, currSeg, 1] * (1 - BottomfaceAreaProportion);
                            BottomInenthalpy += BottomInh * mBottomVAir[OTube, currSeg] * BottomInrho * mFaceAreaBottom[OTube, currSeg, 1] * (1 - BottomfaceAreaProportion);
                        }
                        oldHBottom = Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.h;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.MassFlowRateAir = BottomInWetMassFlux;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.MassFlowRateAirDry = BottomInDryMassFlux;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.HR = (BottomInWetMassFlux - BottomInDryMassFlux) / BottomInDryMassFlux;
                        Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.h = BottomInenthalpy / BottomInWetMassFlux;                        
                        sumResidualHBottom += Math.Abs(Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.h - oldHBottom);
                    }
                }                
            }

            // Within each segment, port k's inlet air takes the outlet air of port k - 1. The
            // residual adds the gap before the overwrite, so the sum is zero once the chain no
            // longer changes.
            for (int OTube = 1; OTube <= mHXData.TotalTubes; OTube++)
            {
                for (int currSeg = 1; currSeg <= mHXData.NSegments; currSeg++)
                {
                    for (int currPort = 2; currPort <= Tubes[OTube].Segments[currSeg].Ports.Count - 1; currPort++)
                    {
                        sumResidualHTop += Math.Abs(Tubes[OTube].Segments[currSeg].Ports[currPort].AirTopIn.h - Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirTopOut.h);
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirTopIn.T = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirTopOut.T;
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirTopIn.HR = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirTopOut.HR;
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirTopIn.h = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirTopOut.h;
                        // Dry air flow is carried from port 1 to every port in the segment. For
                        // example, HR 0.01 at a dry flow of 0.02 kg/s gives a moist flow of 0.0202
                        // kg/s.
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirTopIn.MassFlowRateAir = (Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirTopOut.HR + 1) / 1 * Tubes[OTube].Segments[currSeg].Ports[1].AirTopIn.MassFlowRateAirDry;


                        sumResidualHBottom += Math.Abs(Tubes[OTube].Segments[currSeg].Ports[currPort].AirBottomIn.h - Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirBottomOut.h);
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirBottomIn.T = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirBottomOut.T;
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirBottomIn.HR = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirBottomOut.HR;
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirBottomIn.h = Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirBottomOut.h;
                        Tubes[OTube].Segments[currSeg].Ports[currPort].AirBottomIn.MassFlowRateAir = (Tubes[OTube].Segments[currSeg].Ports[currPort - 1].AirBottomOut.HR + 1) / 1 * Tubes[OTube].Segments[currSeg].Ports[1].AirBottomIn.MassFlowRateAirDry;

                    }
                }
            }
            
            // Example: a summed change of 50 J/kg, a reference enthalpy of 40000 J/kg and 100
            // tube-segment entries give a top residual of 1.25e-5. The returned value is the top
            // residual plus the bottom residual.
            sqrResidualHTop = sumResidualHTop / totalHAirTop / totalPort;   
            sqrResidualHBottom = sumResidualHBottom / totalHAirBottom / totalPort;  
            double totalResidual = sqrResidualHTop + sqrResidualHBottom;    
                       
            return totalResidual;
        }

        /// <summary>
        /// Moves the refrigerant from the inlet headers through the tubes. Virtual-tube headers mix
        /// their upstream tubes and feed their downstream tubes, and outlet headers mix their
        /// upstream tubes and apply the final pressure drops.
        /// </summary>
        private double SuccessiveRefrigerantEnergyPr()
        {
            int nTubes =  NTubes;
            for (int i = 1; i <= nTubes; i++)
            {
                // Every tube is marked uncalculated, so the header pass below waits until each
                // upstream tube has been solved again in this pass.
                Tubes[i].IsCalculated = false;
            }
            // These dictionaries are filled with Dictionary.Add, which throws on a duplicate key.
            // They must be cleared on every pass before headers are processed again.
            mHeader_Tube_ContractionDP.Clear();
            mTube_Header_ExpansionDP.Clear();
            mHeaderFrictionDP.Clear();
            mHeaderInletState.Clear();
            mHeaderOutletState.Clear();
            mHeaderOutletFrictionDP.Clear();
            mHeaderExitContractionDP.Clear();
            RefrigerantHTCDPInputs tempDataRef = new RefrigerantHTCDPInputs();
            int[] tubeData = { 0, 0, 0, 0 };  //no of upsream tubes, no of downstream tubes, header index, nBranchesAlongHeader           
            double D = 0, f = 0;
            int NTubesInNextRow = 0; 
            double Pinlet  = 0;  
            foreach (HXHeader hdr in mHXData.Headers)
            {
                // An inlet header with zero diameter has no header or contraction drop, and its
                // tubes start at the header stream pressure.
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    NTubesInNextRow++;
                    mHeaderInletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
                    D = hdr.HeaderDiameter;                    
                    if (hdr.HeaderDiameter == 0)
                    {
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, 0);
                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, 0);
                        mHeaderOutletState.Add(hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
                        Pinlet = hdr.StreamState.Pressure;
                    }
                    else
                    {
                        // A nonzero-diameter header is treated as a round pipe of diameter D. For
                        // D = 0.01 m, the area is about 7.854e-5 m². Its pressure starts below the
                        // stream pressure by the entry expansion and connecting-tube drops that
                        // UpdateInletBC stored.
                        tempDataRef.HeaderID = D;
                        tempDataRef.TubeID = D;
                        tempDataRef.TubePortHydraulicDiameter = D;
                        tempDataRef.TubePortCrossSectionArea = (Math.PI / 4) * D * D;
                        tubeData[1] = hdr.DownStreamTubes.Count;
                        tempDataRef.Temperature = hdr.StreamState.Temperature;
                        double pressure = hdr.StreamState.Pressure - mHeaderEntryExpansionDP[hdr.HeaderNumber] - mHeaderInletFrictionDP[hdr.HeaderNumber];
                        tempDataRef.Pressure = pressure;
                        tempDataRef.Enthalpy = hdr.StreamState.Enthalpy;
                        tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
                        tempDataRef.TubeNumber = (int)hdr.DownStreamTubes[0];
                        tubeData[2] = hdr.HeaderNumber;
                        double headerDP = CalculateHeaderDP(tubeData, tempDataRef);                      
                        mHeaderFrictionDP.Add(hdr.HeaderNumber, headerDP);                        
                        // Pressure falls in order: header friction, then contraction into the
                        // tubes. Pinlet is the pressure left after both.
                        tempDataRef.Pressure = pressure - headerDP;
                        tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
                        HXStreamState outlet = (HXStreamState) hdr.StreamState.Clone();
                        outlet.Pressure = tempDataRef.Pressure;
                        mHeaderOutletState.Add(hdr.HeaderNumber, outlet);
                        tempDataRef.TubeNumber = (int)hdr.DownStreamTubes[0];
                        double contractionDP = CalculateContractionDP(tubeData, tempDataRef); 
                        mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, contractionDP);                        
                        Pinlet = outlet.Pressure - contractionDP;                        
                    }                   
                    HXStreamState st = new HXStreamState();
                    // Values are derived from pressure and enthalpy at Pinlet. The second ref
                    // slot, vapDens, is in the same position as the temperature that UpdateInletBC
                    // reads, and it is stored below as the tube inlet temperature.
                    st.SetFluidState(FluidStateParameter.PressureEnthalpy, Pinlet, hdr.StreamState.Enthalpy, 0);
                    double vapDens = 0, q = 0, pressure1 = Pinlet, enthalpy = hdr.StreamState.Enthalpy;
                    if (!(Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
                    {
                        HXSolver.GetInletStreamProperties(st, mBRITERIOProps, mRefrigerant, ref pressure1, ref vapDens, ref q, ref enthalpy);

                    }
                    else
                    {
                        // Glycol and user-defined fluids skip the property call. Enthalpy is set
                        // to 0, the header temperature is carried over, and quality -1 marks the
                        // state as single phase.
                        pressure1 = Pinlet;
                        enthalpy = 0;
                        vapDens = hdr.StreamState.Temperature;
                        q = -1.0;
                    }                                         
                    foreach (int downTubeID in hdr.DownStreamTubes)
                    {
                        Tubes[downTubeID].RInlet.P = Pinlet;
                        Tubes[downTubeID].RInlet.h = enthalpy;
                        Tubes[downTubeID].RInlet.T = vapDens;
                        // When a downstream tube is also an inlet stream, that stream's state is
                        // updated too, so it matches the tube's inlet conditions.
                        if (mInletStreams.Contains(downTubeID))
                        {
                            st = mInletStreams[mInletStreams.IndexOf(downTubeID)].StreamState;
                            st.Pressure = Pinlet;
                            st.Enthalpy = enthalpy;
                            st.Temperature = vapDens;
                            st.Quality = q;
                        }
                    }                    
                }
            }

            if (!mUseMCHXSpeedUp)
            {
                // Inlet-stream tubes are solved first, since virtual headers can only mix tubes
                // already marked calculated.
                for (int i = 0; i < NInletStreams; ++i)
                {
                    Tubes[mInletStreams[i].TubeNumber].Energy();
                    Tubes[mInletStreams[i].TubeNumber].IsCalculated = true;
                }
            }

            // count starts at the number of virtual-tube headers. It is used both as the stop test
            // and as a unique key for calculatedHeaderNumbers, since it falls by one per processed
            // header.
            int count = 0;
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.VirtualTube)
                {
                    count++;
                }
            }
           
            // The loop goes over headers repeatedly and processes each one only after all its
            // upstream tubes are calculated. count falls by one per processed header, and the loop
            // ends at zero, or after a pass that processes no header.
            bool calculated = false;
            // Maps a count value to a header number. ContainsValue is how the loop skips headers
            // that are already processed.
            Dictionary<int, int> calculatedHeaderNumbers = new Dictionary<int, int>();           
            while (true)
            {
                int calculatedBefore = calculatedHeaderNumbers.Count;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (!calculatedHeaderNumbers.ContainsValue(hdr.HeaderNumber))
                    {
                        if (hdr.HeaderType == HXTubeEndHeaderType.VirtualTube)
                        {
                            double h = 0, T = 0, P = 0, totalMassFlow = 0;
                            // A header is ready only if every upstream tube is marked calculated.
                            // The first one that is not stops the check.
                            foreach (int tubeID in hdr.UpStreamTubes)
                            {
                                if (Tubes[tubeID].IsCalculated == false)
                                {
                                    calculated = false;
                                    break;
                                }
                                calculated = true; 
                                
                            }
                            if (calculated == true)
                            {
                                double deltaP = 0.0;
                                // The expansion drop is averaged over upstream tubes. If the
                                // diameter is not positive, the sum stays 0, so the average is 0.
                                if (hdr.HeaderDiameter > 0)
                                {
                                    foreach (int upTubeID in hdr.UpStreamTubes)
                                    {
                                        tempDataRef.Pressure = Tubes[upTubeID].ROutlet.P;
                                        tempDataRef.Temperature = Tubes[upTubeID].ROutlet.T;
                                        tempDataRef.Enthalpy = Tubes[upTubeID].ROutlet.h;
                                        deltaP += CalculateExpansionDP(tubeData, tempDataRef);
                                    }
                                }
                                deltaP /= hdr.UpStreamTubes.Count;                                
                                mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, deltaP);                               
                                // Enthalpy and temperature are mass-flow weighted, while pressure
                                // is a plain mean. For example, 0.01 kg/s at 400 kJ/kg mixed with
                                // 0.03 kg/s at 420 kJ/kg gives 415 kJ/kg.
                                foreach (int utID in hdr.UpStreamTubes)
                                {                                    
                                    h += Tubes[utID].ROutlet.h * Tubes[utID].MassflowRate;
                                    P += Tubes[utID].ROutlet.P;
                                    T += Tubes[utID].ROutlet.T * Tubes[utID].MassflowRate;
                                    totalMassFlow += Tubes[utID].MassflowRate;                                    
                                }
                                
                                P /= hdr.UpStreamTubes.Count;
                                T /= totalMassFlow;
                                h /= totalMassFlow;
                                hdr.StreamState.Pressure = P - deltaP;
                                hdr.StreamState.Temperature = T;
                                hdr.StreamState.Enthalpy = h;
                                hdr.StreamState.MassFlowRate = totalMassFlow;
                                mHeaderInletState.Add(hdr.HeaderNumber, hdr.StreamState);
                                tubeData[0] = hdr.UpStreamTubes.Count;
                                tubeData[1] = hdr.DownStreamTubes.Count;
                                D = hdr.HeaderDiameter;
                                double headerDP = 0;
                                if (D > 0)
                                {
                                    tempDataRef.HeaderID = D;
                                    tempDataRef.TubeID = D;
                                    tempDataRef.TubePortHydraulicDiameter = D;
                                    tempDataRef.TubePortCrossSectionArea = (Math.PI / 4) * D * D;
                                    tempDataRef.Temperature = hdr.StreamState.Temperature;
                                    tempDataRef.Pressure = hdr.StreamState.Pressure;
                                    tempDataRef.Enthalpy = hdr.StreamState.Enthalpy;
                                    tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
                                    tempDataRef.TubeNumber = (int)hdr.DownStreamTubes[0];
                                    tubeData[2] = hdr.HeaderNumber;                                    
                                    // Only virtual headers add the user-specified friction drop,
                                    // and only when D is positive.
                                    headerDP = CalculateHeaderDP(tubeData, tempDataRef) + hdr.UserSpecifiedFrictionDP;
                                }
                                mHeaderFrictionDP.Add(hdr.HeaderNumber, headerDP);                                
                                HXStreamState outlet = (HXStreamState)hdr.StreamState.Clone();
                                outlet.Pressure = hdr.StreamState.Pressure - headerDP;                                
                                mHeaderOutletState.Add(hdr.HeaderNumber, outlet);
                                tempDataRef.Pressure = outlet.Pressure;
                                tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
                                tempDataRef.TubeNumber = (int)hdr.DownStreamTubes[0];
                                double contractionDP = 0;
                                if (D > 0)
                                {
                                    contractionDP = CalculateContractionDP(tubeData, tempDataRef);
                                }
                                mHeader_Tube_ContractionDP.Add(hdr.HeaderNumber, contractionDP);
                                double delP = outlet.Pressure - contractionDP;
                                double massFlowrate = 0;
                                // Mixed flow is split equally among the downstream tubes. For
                                // example, 0.04 kg/s over 4 tubes gives 0.01 kg/s each.
                                massFlowrate = totalMassFlow / hdr.DownStreamTubes.Count;                                
                                if (!mUseMCHXSpeedUp)//under fast speed mode (mUseMCHXSpeedUp = true), downstream tubes are not calculated until convergence of whole solution
                                {
                                    foreach (int dtID in hdr.DownStreamTubes)
                                    {
                                        Tubes[dtID].RInlet.P = delP;
                                        Tubes[dtID].RInlet.T = T;
                                        Tubes[dtID].RInlet.h = h;
                                        Tubes[dtID].MassflowRate = massFlowrate;
                                        Tubes[dtID].Energy();
                                        Tubes[dtID].IsCalculated = true;
                                    }
                                }                               
                                calculatedHeaderNumbers.Add(count, hdr.HeaderNumber);
                                count--;
                            }
                        }
                    }                    
                }
                if (count == 0) break;               
                // No header could be mixed in this pass, so further passes cannot progress.
                if (calculatedHeaderNumbers.Count == calculatedBefore) break;
            }

            // Outlet headers mix their upstream tubes as virtual headers do. They then apply
            // header friction, an exit contraction and the outlet connecting-tube drop, in that
            // order.
            foreach (HXHeader hdr in mHXData.Headers)
            {                
                if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    double H = 0, T = 0, P = 0, TotalMassFlow = 0;                    
                    double deltaP = 0.0;                    
                    if (hdr.HeaderDiameter > 0)
                    {
                        foreach (int upTubeID in hdr.UpStreamTubes)
                        {
                            tempDataRef.Pressure = Tubes[upTubeID].ROutlet.P;
                            tempDataRef.Temperature = Tubes[upTubeID].ROutlet.T;
                            tempDataRef.Enthalpy = Tubes[upTubeID].ROutlet.h;
                            deltaP += CalculateExpansionDP(tubeData, tempDataRef);
                        }
                    }
                    deltaP /= hdr.UpStreamTubes.Count;
                    
                    mTube_Header_ExpansionDP.Add(hdr.HeaderNumber, deltaP);
                    foreach (int utID in hdr.UpStreamTubes)
                    {
                        H += Tubes[utID].ROutlet.h * Tubes[utID].MassflowRate;
                        P += Tubes[utID].ROutlet.P;
                        T += Tubes[utID].ROutlet.T * Tubes[utID].MassflowRate;
                        TotalMassFlow += Tubes[utID].MassflowRate;
                    }
                   
                    P /= hdr.UpStreamTubes.Count;
                    T /= TotalMassFlow;
                    H /= TotalMassFlow;
                    hdr.StreamState.Pressure = P - deltaP;
                    hdr.StreamState.Temperature = T;
                    hdr.StreamState.Enthalpy = H;
                    hdr.StreamState.MassFlowRate = TotalMassFlow;
                    mHeaderInletState.Add(hdr.HeaderNumber, hdr.StreamState);
                    tubeData[0] = hdr.UpStreamTubes.Count;
                    tubeData[1] = hdr.DownStreamTubes.Count;
                    D = hdr.HeaderDiameter;
                    double headerDP = 0;
                    if (D > 0)
                    {
                        tempDataRef.HeaderID = D;
                        tempDataRef.TubeID = D;
                        tempDataRef.TubePortHydraulicDiameter = D;
                        tempDataRef.TubePortCrossSectionArea = (Math.PI / 4) * D * D;
                        tempDataRef.Temperature = hdr.StreamState.Temperature;
                        tempDataRef.Pressure = hdr.StreamState.Pressure;
                        tempDataRef.Enthalpy = hdr.StreamState.Enthalpy;
                        tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
                        // The first upstream tube supplies the tube number here, while inlet and
                        // virtual headers use their first downstream tube.
                        tempDataRef.TubeNumber = (int)hdr.UpStreamTubes[0];
                        tubeData[2] = hdr.HeaderNumber;
                        headerDP = CalculateHeaderDP(tubeData, tempDataRef);
                    }
                    mHeaderFrictionDP.Add(hdr.HeaderNumber, headerDP);
                    hdr.StreamState.Pressure = hdr.StreamState.Pressure - headerDP;
                    HXStreamState st = (HXStreamState)hdr.StreamState.Clone();
                    mHeaderOutletState.Add(hdr.HeaderNumber, st);
                    double exitContractionDP = 0;
                    // An exit contraction is applied only when the header has a positive diameter
                    // and a connecting tube.
                    if ((D > 0) && (hdr.ConnectingTubeID > 0))
                    {
                        exitContractionDP = CalculateHeaderEntryExitDP(hdr);
                    }
                    mHeaderExitContractionDP.Add(hdr.HeaderNumber, exitContractionDP);
                    HXStreamState T5 = (HXStreamState)hdr.StreamState.Clone();
                    T5.Pressure = T5.Pressure - exitContractionDP;
                    // The connecting-tube drop is evaluated at the pressure after the exit
                    // contraction.
                    mHeaderOutletFrictionDP.Add(hdr.HeaderNumber, CalculateHeaderInletOutletConnectingTubeDP(hdr, T5));
                    // The final pressure subtracts all four stored drops from the mean upstream
                    // pressure. For example, 1,000,000 Pa minus 500, 2000, 300 and 1200 Pa gives
                    // 996,000 Pa.
                    f = P - mTube_Header_ExpansionDP[hdr.HeaderNumber] - mHeaderFrictionDP[hdr.HeaderNumber] - mHeaderExitContractionDP[hdr.HeaderNumber] - mHeaderOutletFrictionDP[hdr.HeaderNumber];
                    hdr.StreamState.Pressure = f;
                }               
            }

            // Any tube still uncalculated raises an ApplicationException, which RunPr reports as
            // error -7001. The returned 0 is not an energy residual.
            for (int i = 1; i <= nTubes; i++)
            {
                if (Tubes[i].IsCalculated == false)
                {
                    throw new ApplicationException("Not calculated, Tube_:" + i.ToString());
                }
            }
            
            return 0.00;
        }

        private double SuccessiveRefrigerantHydraulicPr() 
        {           
            return 0;
        }

        /// <summary>
        /// Fills each inlet header's full state and computes its connecting-tube friction and entry
        /// expansion drops. It then sets the inlet state of every tube fed by that header, with
        /// those drops already subtracted.
        /// </summary>
        protected override void UpdateInletBC() 
        {
            base.UpdateInletBC();
            int ctr;
            double p = 0, t = 0, q=0, v = 0;
            mHeaderEntryExpansionDP.Clear();
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    // Real refrigerants get temperature, enthalpy, pressure and quality from the
                    // property call. Glycol and user-defined fluids keep their temperature and
                    // pressure, with enthalpy 0 and quality -1.
                    if (!(Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
                    {
                        HXSolver.GetInletStreamProperties(hdr.StreamState, mBRITERIOProps, mRefrigerant, ref p, ref t, ref q, ref v);
                        hdr.StreamState.Temperature = t;
                        hdr.StreamState.Enthalpy = v;
                        hdr.StreamState.Pressure = p;
                        hdr.StreamState.Quality = q;                        
                    }
                    else
                    {
                        hdr.StreamState.Temperature = hdr.StreamState.Temperature;
                        hdr.StreamState.Enthalpy = 0;
                        hdr.StreamState.Pressure = hdr.StreamState.Pressure;
                        hdr.StreamState.Quality = -1.0;                        
                    }
                }                
            }
            
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    // With a null state, the connecting-tube drop uses the header's own stream
                    // state. Entry expansion is then evaluated on a clone at the reduced pressure,
                    // leaving the header's pressure unchanged.
                    double headerDP = CalculateHeaderInletOutletConnectingTubeDP(hdr, null);
                    mHeaderInletFrictionDP.Add(hdr.HeaderNumber, headerDP);                    
                    HXHeader temp = (HXHeader)hdr.Clone();
                    temp.StreamState.Pressure = hdr.StreamState.Pressure - headerDP;
                    double deltaP = CalculateHeaderEntryExpansionDP(temp);
                    mHeaderEntryExpansionDP.Add(hdr.HeaderNumber, deltaP);
                }               
            }
            ctr = 0;
            if (!(Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
            {
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        HXStreamState state = (HXStreamState)hdr.StreamState.Clone();
                        // The header state is cloned before the two drops are subtracted, so
                        // hdr.StreamState keeps the pressure before the drops.
                        state.Pressure -= (mHeaderInletFrictionDP[hdr.HeaderNumber] + mHeaderEntryExpansionDP[hdr.HeaderNumber]);
                        HXSolver.GetInletStreamProperties(state, mBRITERIOProps, mRefrigerant, ref p, ref t, ref q, ref v);
                        foreach (int tubeNum in hdr.DownStreamTubes)
                        {
                            Tubes[tubeNum].RInlet.P = p;
                            Tubes[tubeNum].RInlet.h = v;
                            Tubes[tubeNum].RInlet.q = q;
                            Tubes[tubeNum].RInlet.T = t;                           
                        }
                    }
                }                
                // Each inlet stream then takes the tube's mass flow and direction, and its state
                // is overwritten with the tube's inlet state after the drops.
                for (int i = 0; i < NInletStreams; ++i)
                {
                    Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                    Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;
                    mInletStreams[i].StreamState.Pressure = Tubes[mInletStreams[i].TubeNumber].RInlet.P;
                    mInletStreams[i].StreamState.Temperature = Tubes[mInletStreams[i].TubeNumber].RInlet.T;
                    mInletStreams[i].StreamState.Quality = Tubes[mInletStreams[i].TubeNumber].RInlet.q;
                    mInletStreams[i].StreamState.Enthalpy = Tubes[mInletStreams[i].TubeNumber].RInlet.h;
                }
            }
            else
            {
                for (int i = 0; i < NInletStreams; ++i)
                {
                    Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                    Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;
                    // Glycol inlets look up their header through GetTubeHeader. A negative result
                    // means the tube has no inlet header and raises ArgumentException.
                    ctr = mHXData.Headers.GetTubeHeader(HXTubeEndHeaderType.Inlet, mInletStreams[i].TubeNumber);
                    if (ctr < 0)
                    {
                        throw new ArgumentException("Invalid header-tube assignment");
                    }
                    double f = mHeaderEntryExpansionDP[ctr] + mHeaderInletFrictionDP[ctr];
                    // Glycol inlets must be given as single-phase pressure and temperature. The
                    // tube inlet pressure is reduced by both header drops, and enthalpy is set to
                    // 0.
                    if (mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
                    {
                        Tubes[mInletStreams[i].TubeNumber].RInlet.P = mInletStreams[i].StreamState.Pressure - f;
                        Tubes[mInletStreams[i].TubeNumber].RInlet.T = mInletStreams[i].StreamState.Temperature;
                        Tubes[mInletStreams[i].TubeNumber].RInlet.h = 0;
                    }
                    else
                    {
                        throw new ApplicationException("Glycols must have inlet state as single phase.");
                    }
                }
            }
        }

        /// <summary>
        /// Only the outlet pressure of each outlet tube is set from its outlet stream.
        /// </summary>
        protected override void UpdateOutletBC() 
        {
            for (int i = 0; i < NOutletStreams; ++i)
            {
                Tubes[mOutletStreams[i].TubeNumber].ROutlet.P = mOutletStreams[i].StreamState.Pressure;
            }
        }        

        /// <summary>
        /// Pressure drop in the connecting tube of an inlet or outlet header, treated as a round
        /// pipe. It returns 0 when the tube diameter or length is 0.
        /// </summary>
        protected double CalculateHeaderInletOutletConnectingTubeDP(HXHeader hdr, HXStreamState state)
        {
            double deltaP = 0;
            RefrigerantHTCDPInputs tempDataRef = new RefrigerantHTCDPInputs();
            if (hdr.ConnectingTubeID == 0 || hdr.ConnectingTubeLength == 0)
            {
                return 0;
            }
            if (state == null)
            {
                state = hdr.StreamState;
            }

            // Fluid properties come from the given state's pressure, enthalpy and temperature, but
            // the mass flow always comes from the header's own stream.
            HXSegment.FillPressureDropProperties(tempDataRef, mBRITERIOProps, mRefrigerant, state.Pressure, state.Enthalpy, state.Temperature);
            tempDataRef.MassFlowRate = hdr.StreamState.MassFlowRate;
            tempDataRef.ConnectingTubeID = hdr.ConnectingTubeID;
            tempDataRef.HeaderID = hdr.HeaderDiameter;
            tempDataRef.SegmentLength = hdr.ConnectingTubeLength;
            tempDataRef.TubePortHydraulicDiameter = tempDataRef.ConnectingTubeID;
            // The flow area is π d² / 4. For a connecting tube diameter of 0.008 m, that is about
            // 5.027e-5 m².
            tempDataRef.TubePortCrossSectionArea = Math.Pow(tempDataRef.ConnectingTubeID, 2.0) * Math.PI * 0.25;
            // The phase used for the correlation is chosen from the quality that
            // FillPressureDropProperties stored.
            deltaP = HXTFMCCorrelations.GetDPFromPhase(mCorrelations, tempDataRef, tempDataRef.Quality);
            return deltaP;
        }
    }
}
