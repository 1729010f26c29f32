/*
 * Sets up and solves a fin-and-tube coil model in which fin conduction couples each tube segment
 * to neighbouring tubes. Run builds one conduction grid per segment and the neighbour lists for
 * conduction and air-side mixing, then calls RunIntermediate to build the tubes and attach
 * RunConduction to every segment. It then alternates two steps until the air-side residual falls
 * within tolerance: a refrigerant pass repeated until the wall temperatures settle, and an
 * air-side pass. The refrigerant pass walks the junction table, finishing inlet tubes first and
 * then each junction once all tubes feeding it are done. Fields grid, Cuts_Array, NayBur and
 * AirNayBur are filled in Run and read later by RunConduction and SuccessiveRefrigerantSidePr, so
 * Run must come first.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Diagnostics;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.HX;
using System.Collections;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFTFGenCondSolver : HXTFGenCondSolver
    {
        /// <summary>
        /// Conduction grids indexed by segment, 0..NSegs; Run fills slots 1..NSegs and
        /// RunConduction reads them after mapping the segment index for tube direction.
        /// </summary>
        private ConductionGridGEN[] grid;

        /// <summary>
        /// Indexed [segment, tube, neighbour tube]; Run sets every entry with indices from 1 to -1,
        /// then sets to 1 each pair found as conduction neighbours. Entries with a zero index stay
        /// 0.
        /// </summary>
        private double[,,] Cuts_Array;
        
        public HXFTFGenCondSolver()
            : base()
        {
            
        }       

        /// <summary>
        /// Builds NTubes tubes from one shared input template. Each tube then receives its own
        /// diameters, its segments, its header type and, when plugged, an inactive state.
        /// </summary>
        protected override void CreateHX()
        {
            int nTubes = this.mHXData.TotalTubes;

            // The list is rebuilt only when it is missing or its count differs from TotalTubes,
            // and the new list is sized by NTubes.
            if ((this.Tubes == null) || (this.Tubes.Count != nTubes))
            {
                this.mTubes = new TubeList(this.NTubes);
            }

            HXTubeSegmentInputData tubeData = new HXTubeSegmentInputData();
            tubeData.AirProperties = this.mDryAirProps;
            tubeData.RefrigerantProperties = this.mBriterioProps;
            tubeData.Correlations = this.mCorrelations;
            
            tubeData.FinContactResistance = this.mFinData.ContactResistance;
            tubeData.FoulingResistance = this.mHXData.MaterialData.FoulingResistance;
            tubeData.TubeID = this.mTFGeometryData.TubeID;
            tubeData.TubeOD = this.mTFGeometryData.TubeOD;
            tubeData.TubeThermalConductivity = this.mHXData.MaterialData.TubeThermalConductivity;
            tubeData.TubeLength = this.mTFGeometryData.TubeLength;
            tubeData.PropertyLibraryName = (LibraryName)this.mHXData.ApplicationData.PropertyLibraryType;
            tubeData.FinThermalConductivity = this.mHXData.MaterialData.FinThermalConductivity;
            tubeData.Refrigerant = this.mTubeFluid;
            tubeData.SecondaryFluid = this.mShellFluid;
            //Critical Properties
            double pcrit = 0;
            double tcrit = 0;
            double rhocrit = 0;
            // Critical properties depend only on the tube fluid, so they are fetched once and
            // stored in the template that every tube copies.
            HXSolver.GetCriticalProperties(this.mBriterioProps, this.mTubeFluid, ref pcrit, ref tcrit, ref rhocrit);
            tubeData.PCrit = pcrit;
            tubeData.rhoCrit = rhocrit;
            tubeData.TCrit = tcrit;
            
            HXFTFGenCondTube Tube = null;
            for (int i = 1; i <= this.NTubes; i++)
            {
                // Per-tube diameters from arrays indexed 1..NTubes replace the single TubeID and
                // TubeOD written to the template above.
                tubeData.TubeID = this.mHXData.TubeFinGeometryData.TubeIDs[i];

                tubeData.TubeOD = this.mHXData.TubeFinGeometryData.TubeODs[i];
                // The clone is taken after this tube's diameters are written, so each tube gets
                // its own input object and not the shared template.
                IHXTFSegmentInputData clonedData = (IHXTFSegmentInputData)tubeData.Clone();
                
                Tube = new HXFTFGenCondTube();
                this.Tubes[i] = Tube;
                this.Tubes[i].Index = i;
                // Initialize must run before SetTFTubeInputs, because segment lengths and inputs
                // are pushed only to segments that already exist.
                this.Tubes[i].Initialize(this.mHXData.TubeFinGeometryData.NSegments, this.SegmentType);
                Tube.SetTFTubeInputs(clonedData);
                Tube.TraceDetails = this.TraceDetails;
                Tube.TubeType = this.mHXData.TubeConnections.GetTubeType(i);

                // A plugged tube is given the InScreen direction and marked inactive, so later
                // steps mirror its segment indices and its Energy call leaves the air unchanged.
                if (Tube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tube.Direction = HXTubeDirection.InScreen;
                    Tube.IsActive = false;
                }
            }

        }     
        
        /// <summary>
        /// Runs the set-up chain in a fixed order: build the tubes, check the junction table, then
        /// compute the dimensions, air-side values and boundary conditions. It then seeds
        /// temperatures and wires the conduction callback into each segment. An invalid junction
        /// table returns error code -99 before anything else runs.
        /// </summary>
        public override HXCoilResultsOverall RunIntermediate()
        {
            HXCoilResultsOverall results = new HXCoilResultsOverall();
            this.CreateHX();
            
            if (!ValidateJTA())
            {
                results.SetError(-99, "Invalid JTA");
                return results;
            }
            this.CalculateDimensions();
            this.CalculateAirSideAverages();
            this.CalculateBendRadius();
            this.InitializeAirSide();
            this.CalculateAirHTCDP();
            this.UpdateInletBC();
            this.UpdateOutletBC();

            // Starting guesses: 300 K for air in and out and 325 K for every segment wall. The
            // refrigerant and conduction iterations then refine them.
            double TubeOuterTemp = 325;
            double AirTemp = 300;
            double TOut = TubeOuterTemp;
            for (int i = 1; i <= this.Tubes.Count; i++)
            {

                for (int j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].TAirIn = AirTemp;
                    Tubes[i].Segments[j].TAirOut = AirTemp;
                    Tubes[i].Segments[j].TWall = TOut;
                    ((HXTFGenCondSegment)Tubes[i].Segments[j]).CondDel = new ConductionDelegate(RunConduction);


                }

            }
            results.SetError(0, "");
            return results;
        }

        /// <summary>
        /// Maps a segment to its conduction grid and solves conduction there. Tubes running
        /// InScreen number their segments in reverse, so with 10 segments, segment 3 uses grid 8.
        /// The two named text files are created empty on every call before CalcHeatConduction
        /// writes to them.
        /// </summary>
        private void RunConduction(int Tube, int Segment, double TWall)
        {
            int s;
            if (Tubes[Tube].Direction == HXTubeDirection.InScreen)
            {
                s = this.mHXData.NSegments - Segment + 1; //adjusted for segment direction
            }
            else
                s = Segment;

            string filename;
            TextWriter tw0;
            string file2;
            TextWriter tw1;
                     
            filename = "Water-3x3-Stag-WallT.txt";
            tw0 = File.CreateText(filename);
            tw0.Close();
            file2 = "ignore.txt";
            tw1 = File.CreateText(file2);
            tw1.Close();
            CalcHeatConduction(grid[s], s, filename, file2, Cuts_Array, Tube);


        }

        /// <summary>
        /// Error codes returned: -999 for missing data or an unsupported configuration, -8999 for
        /// property library failures, -7001 for ApplicationException (which includes a user
        /// cancel), -7999 for any other exception, and 0 on success.
        /// </summary>
        public override IHXResults Run()
        {
            HXCoilResults results = new HXCoilResults();

            if (this.mHXData == null)
            {
                results.SetError(-999, MELTEREN.IXSATOR.HXSolvers.Properties.Resources.ERRMSG_HXDATA_NULL);
                return results;
            }

            double err = 0;
            double[] errResult = new double[2];
            string[] errLabels = new string[] { "Iteration", "Residual" };
            err = 0.0;
            DateTime startTime = DateTime.Now;
            int iterationLimit = this.mMaxIter;

            #region Conduction grid creation

            // The grids are allocated before the try block, so any later call to RunConduction
            // finds every slot filled.
            this.grid = new ConductionGridGEN[this.NSegs + 1];
            for (int j = 0; j <= this.NSegs; j++)
            {
                this.grid[j] = new ConductionGridGEN();
            }
            #endregion
            try
            {
                errResult[0] = 0;
                errResult[1] = 0;
                if (this.updateHandle != null)
                {
                    this.updateHandle(errLabels, errResult, null);
                }

                // RunIntermediate rebuilds the tubes, so it must run before the neighbour lists
                // below, which read tube directions and wall temperatures.
                HXCoilResultsOverall ovrResults = this.RunIntermediate();

                if (!ovrResults.Success())
                {
                    results.SetError(ovrResults.ErrorCode, ovrResults.ErrorMessage);
                    return results;
                }

                // In dimension-only mode the flag is cleared, so the next Run does a full solve,
                // and only the overall results are filled.
                if (this.mHXData.SolverParameters.RunDimensionsOnly)
                {
                    this.mHXData.SolverParameters.RunDimensionsOnly = false;
                    this.PopulateOverallResults(results);
                    return results;
                }

                #region Node variable initializations and Assignments

                // Only values strictly between 0.0001 and 0.01 are accepted; for example, 0.05 or
                // 0 falls back to 0.0001.
                if ((this.mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001) && (this.mHXData.SolverParameters.SuccessiveAirTolerance < 0.01))
                {
                    this.mSuccessiveAirTolerance = this.mHXData.SolverParameters.SuccessiveAirTolerance;
                }
                else
                {
                    this.mSuccessiveAirTolerance = 0.0001;
                }
                #endregion

                #region Grid generation
                // Per-tube neighbour lists: Dj and Di hold conduction neighbours and their
                // distances, and Djp and Dip hold air-side neighbours and their flow fractions.
                List<int>[] Dj = new List<int>[NTubes + 1];
                List<double>[] Di = new List<double>[NTubes + 1];
                List<int>[] Djp = new List<int>[NTubes + 1];
                List<double>[] Dip = new List<double>[NTubes + 1];


                Cuts_Array = new double[NSegs + 1, NTubes + 1, NTubes + 1];
                for (int i = 1; i <= NSegs; i++)
                {
                    for (int j = 1; j <= NTubes; j++)
                    {
                        for (int k = 1; k <= NTubes; k++)
                        {
                            Cuts_Array[i, j, k] = -1;

                        }
                    }
                }
                int configuration = this.mHXData.TubeFinGeometryData.Configuration;
                // Only configurations 0 and 1 are supported; any other value is an error result.
                if ((configuration != 0) && (configuration != 1))
                {
                    results.SetError(-999, "Only the inline and staggered tube configurations are supported.");
                    return results;
                }

                int XLoc = 1;

                for (int i = 1; i <= NSegs; i++)
                {
                    // Every grid is built from the same XLoc of 1. Dj, Di, Djp and Dip are
                    // reassigned on each pass, so the lists from the last segment's grid are the
                    // ones used below.
                    grid[i].CreateGrid(this.mHXData, XLoc, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, configuration, XLoc);
                    grid[i].GetFinSpecs(this.mHXData, this.Tubes, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                    Dj = grid[i].GetNeighbors(this.mHXData, Tubes, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                    Di = grid[i].GetNeighborDist(this.mHXData, Tubes, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                    if (XLoc == 1)
                    {
                        Djp = grid[i].GetAirSideNeighbors(this.mHXData, Tubes, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                        Dip = grid[i].GetAirSideNeighbors_Fractions(this.mHXData, Tubes, this.mHXData.TubeFinGeometryData.XGridPerSegment, this.mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                    }
                }
                ConductionDataGEN ConductionNode;
                AirSideNayburGEN AirSideNode;
                // NayBur[tube, segment] lists conduction links and AirNayBur[tube, segment] lists
                // air-side links; both are indexed from 1, and row and column 0 are unused.
                NayBur = new ArrayList[NTubes + 1, NSegs + 1];
                AirNayBur = new ArrayList[NTubes + 1, NSegs + 1];

                for (int j = 1; j <= NTubes; j++)
                {
                    List<int> DjArray = Dj[j];
                    List<int> DjpArray = Djp[j];
                    List<double> DiArray = Di[j];
                    List<double> DipArray = Dip[j];
                    // The same neighbour tubes and distances are used for every segment of tube j;
                    // only the matching neighbour segment and its wall temperature differ.
                    for (int Seg = 1; Seg <= NSegs; Seg++)
                    {

                        NayBur[j, Seg] = new ArrayList();
                        for (int NayTube = 0; NayTube < DjArray.Count; NayTube++)
                        {
                            ConductionNode = new ConductionDataGEN();
                            Cuts_Array[Seg, j, DjArray[NayTube]] = 1;
                            ConductionNode.Cut = Cuts_Array[Seg, j, DjArray[NayTube]];
                            ConductionNode.NayTube = DjArray[NayTube];
                            ConductionNode.Dist = DiArray[NayTube];
                            ConductionNode.FinTh = mHXData.FinData.FinThickness;
                            // Fins per segment: fin pitch divided by 0.0254 (metres per inch),
                            // times segment length. For example, 14 / 0.0254 ≈ 551 per metre; with
                            // a 1 m tube and 10 segments that is about 55 fins.
                            ConductionNode.NFin = ((mHXData.FinData.FPI / .0254) * mHXData.TubeFinGeometryData.TubeLength / NSegs);
                            ConductionNode.Width = this.mHXData.TubeFinGeometryData.TubeODs[DjArray[NayTube]];
                            // When the two tubes run in opposite directions, segment Seg faces the
                            // neighbour's mirrored segment; with 10 segments, 3 pairs with 8.
                            if (this.Tubes[j].Direction == this.Tubes[DjArray[NayTube]].Direction)
                            {
                                ConductionNode.NaySeg = Seg;
                            }
                            else
                            {
                                ConductionNode.NaySeg = NSegs - Seg + 1;
                            }
                            // Seeds the neighbour wall temperature from the current guess; the
                            // refrigerant pass refreshes it before each tube is solved.
                            ConductionNode.WallT = (Tubes[DjArray[NayTube]]).Segments[ConductionNode.NaySeg].TWall;
                            NayBur[j, Seg].Add(ConductionNode);
                        }

                    }
                    // Air-side links use the same direction mirroring as the conduction links, and
                    // each carries the neighbour's share of the air from Dip.
                    for (int Seg = 1; Seg <= NSegs; Seg++)
                    {
                        AirNayBur[j, Seg] = new ArrayList();
                        for (int NayTube = 0; NayTube < DjpArray.Count; NayTube++)
                        {
                            AirSideNode = new AirSideNayburGEN();
                            AirSideNode.NayTube = DjpArray[NayTube];
                            if (this.Tubes[j].Direction == this.Tubes[DjpArray[NayTube]].Direction)
                            {
                                AirSideNode.NaySeg = Seg;
                            }
                            else
                            {
                                AirSideNode.NaySeg = NSegs - Seg + 1;
                            }
                            AirSideNode.Frac = DipArray[NayTube];
                            AirNayBur[j, Seg].Add(AirSideNode);
                        }


                    }
                }



                // The air side is initialised again after the neighbour lists exist and before the
                // iteration starts.
                this.InitializeAirSide();

                #endregion
                #region finite volume

                int i1 = 0;               

                #endregion

                //Method of replacing the Arraylist coming from grid with FTF conduction class naybur
                for (int i = 1; i <= Tubes.Count; i++)
                {

                    // Hands each segment its conduction neighbour list; the ArrayList objects are
                    // shared, so later WallT updates through NayBur are seen by the segments.
                    for (int j = 1; j <= NSegs; j++)
                    {
                        ((HXTFConductionSegment)Tubes[i].Segments[j]).Naybur = NayBur[i, j];

                    }

                }
                
                // Outer fractional-step loop: one refrigerant-side block, then one air-side pass
                // whose residual decides whether to stop.
                do
                {
                    i1++;
                    Trace.WriteLineIf(this.TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + i1.ToString());

                    //Allow user to cancel the run.
                    if ((this.cancelHandle != null) && this.cancelHandle())
                    {
                        //If the user cancels, for now, we raise an exception.
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    #region Conduction outer iteration
                    // data_seg.txt is truncated to empty at the start of every outer iteration.
                    StreamWriter sw2;
                    sw2 = new StreamWriter("data_seg.txt");
                    sw2.Close();
                    double InitialEnergy, FinalEnergy, ConductionBalance;
                    int itt = 0;


                    // Inner loop: repeat the refrigerant pass until the sum of all wall
                    // temperatures changes by no more than 1 K between passes, or after 51
                    // passes.
                    do
                    {
                        ConductionBalance = 0;
                        InitialEnergy = 0;
                        FinalEnergy = 0;
                        for (int i = 1; i <= NTubes; i++)
                        {
                            for (int j = 1; j <= NSegs; j++)
                            {
                                InitialEnergy = InitialEnergy + (Tubes[i].Segments[j].TWall);
                            }
                        }
                        // One full junction march over all tubes; it updates every segment wall
                        // temperature, which the sums before and after compare.
                        SuccessiveRefrigerantSide();


                        for (int i = 1; i <= NTubes; i++)
                        {
                            for (int j = 1; j <= NSegs; j++)
                            {
                                FinalEnergy = FinalEnergy + (Tubes[i].Segments[j].TWall);
                            }
                        }
                        ConductionBalance = Math.Abs(FinalEnergy - InitialEnergy);
                        itt++;
                    } while ((ConductionBalance > 1.0) && (itt <= 50));

                    #endregion




                    //Allow user to cancel the run.
                    if ((this.cancelHandle != null) && this.cancelHandle())
                    {
                        //If the user cancels, for now, we raise an exception.
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    //Successive Air process
                    err = SuccessiveAirSide();

                    // The residual is reported through updateHandle so a caller can follow
                    // convergence by iteration.
                    Trace.WriteLineIf(this.TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + err.ToString());
                    errResult[0] = i1;
                    errResult[1] = err;
                   
                    if (this.updateHandle != null)
                    {
                        this.updateHandle(errLabels, errResult, null);
                    }

                    Trace.WriteLineIf(this.TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + i1.ToString());
                    // When fewer than 5 iterations remain and the limit has not yet grown past
                    // mMaxIter, the limit is extended. With mMaxIter 10 and 4 columns, at
                    // iteration 6 it becomes 24; with mMaxIter 20, at iteration 16 it becomes 30.
                    // After that the limit is above mMaxIter, so it does not grow again.
                    if ((iterationLimit <= this.mMaxIter) && (iterationLimit - i1 < 5))
                    {
                        if (iterationLimit < 3 * this.mHXData.NColumns *1)
                        {
                            iterationLimit = 6 * this.mHXData.NColumns *1;
                        }
                        else
                        {
                            iterationLimit += 10;
                        }
                    }
                } while (Math.Abs(err) > this.mSuccessiveAirTolerance && i1 <= iterationLimit);

                // Counts outer iterations, including the last one, whether or not the loop
                // converged.
                results.OverallResults.IterationCount = i1;

                // Reaching the limit is only a traced warning unless ErrorOnOuterIterationLimit is
                // set; the message reports mMaxIter, not the extended limit.
                if (i1 >= iterationLimit)
                {
                    Trace.WriteLineIf(this.TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge within " + iterationLimit.ToString() + " iterations.");
                    if (this.mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        results.SetError(-999, "HXFTFSolver fraction step iteration did not converge with " + this.mMaxIter.ToString() + " iterations.");
                        return results;
                    }
                }

                TimeSpan runTime = DateTime.Now - startTime;
                results.OverallResults.TimeRequired = runTime.TotalSeconds;

                // Refrigerant inlet and outlet states are updated before the results are filled
                // in.
                this.UpdateRefrigerantIOStates();
                this.PopulateResults(results);
                results.SetError(0, "");
            }
            catch (MELTEREN.Fluids.BRITERIOPropsException CEx)
            {
                // The full message and stack trace go to the trace output, while the result
                // carries only the detailed message.
                string ErrMessage = CEx.Message + CEx.GetDetailedMessage();
                ErrMessage += CEx.StackTrace!= null ? CEx.StackTrace : "";
                Trace.WriteLine(ErrMessage);
                results.SetError(-8999, CEx.GetDetailedMessage());

            }
            catch (ApplicationException aex)
            {
                // The result message is the exception message plus the inner exception's message,
                // if there is one; the stack trace goes only to the trace output.
                string err1 = aex.Message + (( aex.StackTrace !=null ) ? aex.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + err1);
                StringBuilder sb = new StringBuilder();
                sb.Append(aex.Message);
                sb.Append(Environment.NewLine);

                if (aex.InnerException != null)
                {
                    sb.Append(aex.InnerException.Message);
                }

                results.SetError(-7001, sb.ToString());
            }
            catch (Exception ex)
            {
                string err2 = ex.Message + (( ex.StackTrace != null ) ? ex.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + err2);
                results.SetError(-7999, ex.Message);
            }

            return results;

        }

        /// <summary>
        /// Redirects the base class refrigerant pass to the junction-based version in this class;
        /// the return value is always 0.0.
        /// </summary>
        protected override double SuccessiveRefrigerantSide()
        {
            return this.SuccessiveRefrigerantSidePr();
            
        }
        /// <summary>
        /// Solves tubes in flow order using the junction table mJTA[junction, tube]: -1 marks a
        /// tube feeding the junction and 1 marks a tube leaving it. Inlet-stream tubes are solved
        /// first. Each later sweep resolves every junction whose feeding tubes are all done, mixes
        /// their outlets and solves the leaving tubes. At most NJunctions + 1 sweeps are allowed
        /// before it throws.
        /// </summary>
        private double SuccessiveRefrigerantSidePr()
        {
            int iters = 0;
            bool[] knownJuncPs;
            bool[] completedJuncs;
            bool[] isTubesDone;
            bool allfractionsdone;

            double countUpJuncs, PJuncsMass, refMassflow, massflowCount, refh;
            double tMass;

            double[] hJuncs = new double[this.NJunctions + 1];
            knownJuncPs = new bool[this.NJunctions + 1];
            completedJuncs = new bool[this.NJunctions + 1];
            double[] PJuncs = new double[this.NJunctions + 1];

            isTubesDone = new bool[this.NTubes + 1];

            double[] JuncTs = new double[this.NJunctions + 1];
            double[] JuncMassflows = new double[this.NJunctions + 1];

            for (int i = 1; i <= this.NJunctions; i++)
            {
                knownJuncPs[i] = true;
            }
            // Before each inlet tube is solved, the neighbour wall temperatures in its conduction
            // links are refreshed; for a neighbour running the other way, the value is stored on
            // the link at the mirrored segment index.
            for (int i = 0; i < this.NInletStreams; i++)
            {
                for (int j = 1; j <= NSegs; j++)
                {
                    for (int k = 0; k < NayBur[mInletStreams[i].TubeNumber, j].Count; k++)
                    {
                        if (this.Tubes[mInletStreams[i].TubeNumber].Direction == this.Tubes[((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, j][k]).NayTube].Direction)
                        {
                            ((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, j][k]).WallT = this.Tubes[((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, j][k]).NayTube].Segments[j].TWall;
                        }
                        else if (this.Tubes[mInletStreams[i].TubeNumber].Direction != this.Tubes[((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, j][k]).NayTube].Direction)
                        {
                            ((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, NSegs - j + 1][k]).WallT = this.Tubes[((ConductionDataGEN)NayBur[mInletStreams[i].TubeNumber, j][k]).NayTube].Segments[j].TWall;
                        }
                    }
                }
                Tubes[mInletStreams[i].TubeNumber].Energy();
                isTubesDone[mInletStreams[i].TubeNumber] = true;
            }
            // Plugged tubes are evaluated so that they pass their air through unchanged. They are
            // not marked done, so a junction fed by one can't resolve until a later sweep marks
            // it.
            for (int TubeIndex = 1; TubeIndex <= this.NTubes; TubeIndex++)
            {
                if (this.Tubes[TubeIndex].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[TubeIndex].Energy();
                }
            }

            do
            {
                //Allow user to cancel the run.
                if ((this.cancelHandle != null) && this.cancelHandle())
                {
                    //If the user cancels, for now, we raise an exception.
                    throw new ApplicationException("Execution terminated by the user.");
                }

                iters++;
                for (int i = 1; i <= this.NJunctions; i++)
                {
                    if (!completedJuncs[i])
                    {
                        for (int j = 1; j <= this.NTubes; j++)
                        {
                            // One unfinished feeding tube blocks the junction for this sweep; the
                            // flag is reset to true at the end of the junction check so the next
                            // sweep tests it again.
                            if ((this.mJTA[i, j] == -1) && (!isTubesDone[j]))
                            {
                                knownJuncPs[i] = false;
                                break;
                            }
                        }
                        if (knownJuncPs[i])
                        {
                            refMassflow = 0;
                            refh = 0;
                            PJuncsMass = 0;
                            tMass = 0;
                            countUpJuncs = 0;
                            massflowCount = 0;
                            for (int j = 1; j <= this.NTubes; j++)
                            {
                                if (this.mJTA[i, j] == -1)
                                {
                                    refh = refh + this.Tubes[j].MassflowRate * this.Tubes[j].hOut;
                                    refMassflow += this.Tubes[j].MassflowRate;
                                    PJuncsMass = PJuncsMass + this.Tubes[j].POut;
                                    tMass = tMass + this.Tubes[j].MassflowRate * this.Tubes[j].TOut;
                                    countUpJuncs++;
                                }
                                if (this.mJTA[i, j] == 1)
                                {
                                    massflowCount++;
                                }
                            }
                            #region Error Check
                            // Throws if the junction has no feeding tubes, no leaving tubes or
                            // zero total inflow, since each would divide by zero below.
                            if (countUpJuncs == 0.0 || massflowCount == 0.0 || refMassflow==0)
                            {
                                throw new ApplicationException("Division by zero in Successive iteration on  Refrigerant side");
                            }
                            #endregion
                            // Mixing rules: pressure is the plain mean of the feeding tubes'
                            // outlets; enthalpy and temperature are weighted by mass flow. For
                            // example, 0.01 at h 400 and 0.03 at h 420 give (4 + 12.6) / 0.04 =
                            // 415.
                            PJuncs[i] = PJuncsMass / (countUpJuncs);
                            hJuncs[i] = refh / refMassflow;
                            // Total inflow is split equally among leaving tubes: 0.04 into 2 tubes
                            // gives 0.02 each.
                            JuncMassflows[i] = refMassflow / massflowCount;
                            JuncTs[i] = tMass / refMassflow;

                            for (int j = 1; j <= this.NTubes; j++)
                            {
                                if (this.mJTA[i, j] == 1)
                                {
                                    Tubes[j].PIn = PJuncs[i];
                                    Tubes[j].hIn = hJuncs[i];
                                    Tubes[j].MassflowRate = JuncMassflows[i];
                                    Tubes[j].TIn = JuncTs[i];
                                    // The neighbour wall temperatures are refreshed just before
                                    // Energy, so this tube sees the latest walls of tubes already
                                    // solved in this pass.
                                    for (int Seg = 1; Seg <= NSegs; Seg++)
                                    {
                                        for (int NayBurNodeInt = 0; NayBurNodeInt < NayBur[j, Seg].Count; NayBurNodeInt++)
                                        {
                                            if (this.Tubes[j].Direction == this.Tubes[((ConductionDataGEN)NayBur[j, Seg][NayBurNodeInt]).NayTube].Direction)
                                            {
                                                ((ConductionDataGEN)NayBur[j, Seg][NayBurNodeInt]).WallT = this.Tubes[((ConductionDataGEN)NayBur[j, Seg][NayBurNodeInt]).NayTube].Segments[Seg].TWall;
                                            }
                                            else if (this.Tubes[j].Direction != this.Tubes[((ConductionDataGEN)NayBur[j, Seg][NayBurNodeInt]).NayTube].Direction)
                                            {
                                                ((ConductionDataGEN)NayBur[j, NSegs - Seg + 1][NayBurNodeInt]).WallT = this.Tubes[((ConductionDataGEN)NayBur[j, Seg][NayBurNodeInt]).NayTube].Segments[Seg].TWall;
                                            }
                                        }
                                    }
                                    Tubes[j].Energy();
                                    isTubesDone[j] = true;
                                }
                            }
                            // A completed junction is skipped in later sweeps, so each leaving
                            // tube is solved once per pass.
                            completedJuncs[i] = true;
                        }
                    }
                    knownJuncPs[i] = true;
                }
                allfractionsdone = true;
                for (int i = 1; i <= this.NJunctions; i++)
                {
                    if (!completedJuncs[i])
                    {
                        allfractionsdone = false;
                        break;
                    }
                }
            } while (!allfractionsdone && iters <= this.NJunctions);
            knownJuncPs = null;
            completedJuncs = null;
            isTubesDone = null;
            hJuncs = null;
            PJuncs = null;
            JuncMassflows = null;

            // Unresolved junctions after the sweep limit end the pass with an
            // ApplicationException, which Run reports as error -7001.
            if (!allfractionsdone)
            {
                throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
            }
            
            return 0.0;

        }
    }
}
