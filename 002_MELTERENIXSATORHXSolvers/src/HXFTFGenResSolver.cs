/*
 * Sets up and runs a finite-difference tube-fin heat-exchanger simulation in which tubes exchange
 * heat through shared fins. CreateHX builds one HXFTFGenResTube per tube from a shared
 * segment-input template. RunIntermediate validates the junction-tube array, computes dimensions
 * and air-side values, and seeds every segment at one uniform temperature. Run then builds
 * per-segment conduction grids and turns their neighbor lists into the NayBur and AirNayBur
 * tables. It alternates a refrigerant pass, repeated until the summed wall temperature settles,
 * with an air-side pass, until the air residual falls below tolerance. SuccessiveRefrigerantSidePr
 * walks the junctions, solving a tube only once every tube feeding its junction is solved, and
 * mixes their outlet states into the next tubes' inlets.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Text;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// FTFGenResSolver solves Generalized Fin-Tube Fiunite difference model of a
    /// gernelaized Tube Fin Heat Exchanger. 
    /// </summary>
    public class HXFTFGenResSolver : HXTFGenResSolver
    {
        #region Constructors
        public HXFTFGenResSolver ()
        {
        }
        #endregion

        #region Protected Methods
        /// <summary>
        /// Rebuilds the tube list only when it is missing or its count differs from TotalTubes. It
        /// then fills every slot 1..mTotalTubes with a new tube, so each call replaces all existing
        /// tube objects.
        /// </summary>
        protected override void CreateHX()
        {
            int nTubes = this.mHXData.TotalTubes;

            if (this.mTubes == null || this.Tubes.Count != nTubes)
                this.mTubes = new TubeList (this.mTotalTubes);
            // Set the individual tube segment inputs
            HXTubeSegmentInputData segInputs = new HXTubeSegmentInputData ();
            // One input template is filled here and reused for every tube; the per-tube diameters
            // are written into it inside the loop below.
            segInputs.AirProperties = this.mDryAirProps;
            segInputs.RefrigerantProperties = this.mBriterioProps;
            segInputs.Correlations = this.mCorrelations;
            segInputs.FinContactResistance = this.mFinData.ContactResistance;
            segInputs.FoulingResistance = this.mHXData.MaterialData.FoulingResistance;
            segInputs.TubeID = this.mTFGeometryData.TubeID;
            segInputs.TubeOD = this.mTFGeometryData.TubeOD;
            segInputs.TubeThermalConductivity = this.mHXData.MaterialData.TubeThermalConductivity;
            segInputs.TubeLength = this.mTFGeometryData.TubeLength;
            segInputs.PropertyLibraryName = (LibraryName) this.mHXData.ApplicationData.PropertyLibraryType;
            segInputs.FinThermalConductivity = this.mHXData.MaterialData.FinThermalConductivity;
            segInputs.Refrigerant = this.mTubeFluid;
            segInputs.SecondaryFluid = this.mShellFluid;
            // Calculate critical conditions of the refrigerant.-- needed for Asymptotic
            // correlation of 2 phase refrigerant flow inside Tubes
            double pCrit, TCrit, rhoCrit;
            // Zeroed so the ref arguments are definitely assigned before the call, as C# requires.
            pCrit = TCrit = rhoCrit = 0.0;
            GetCriticalProperties (this.mBriterioProps, this.mTubeFluid, 
                ref pCrit, ref TCrit, ref rhoCrit);

            segInputs.PCrit = pCrit;
            segInputs.rhoCrit = rhoCrit;
            segInputs.TCrit = TCrit;
            HXFTFGenResTube tube = null;
            for (int iTube = 1; iTube <= this.mTotalTubes; iTube++)
            {
                // Diameter arrays are indexed from 1 by tube number, matching the loop, and
                // overwrite the template's TubeID and TubeOD set above.
                segInputs.TubeID = this.mHXData.TubeFinGeometryData.TubeIDs [iTube];
                segInputs.TubeOD = this.mHXData.TubeFinGeometryData.TubeODs [iTube];

                // The clone is taken after this tube's diameters are written, so the tube's inputs
                // carry its own ID and OD while the template moves on to the next tube.
                IHXTFSegmentInputData inputs = (IHXTFSegmentInputData) segInputs.Clone ();
                tube = new HXFTFGenResTube ();

                this.mTubes [iTube] = tube;
                // Index is set before Initialize because HXFTFGenResTube.Initialize copies it into
                // each segment's TubeIndex.
                this.mTubes [iTube].Index = iTube;
                this.mTubes [iTube].Initialize (this.mHXData.TubeFinGeometryData.NSegments,
                    this.SegmentType);
                // Must follow Initialize: SetTFTubeInputs sets segment lengths and inputs only on
                // segments that already exist, and returns early when there are none.
                tube.SetTFTubeInputs (inputs);
                tube.TraceDetails = this.TraceDetails;
                tube.TubeType = this.mHXData.TubeConnections.GetTubeType (iTube);
                // Plugged, unused tubes are fixed to InScreen and deactivated; their Energy call
                // later passes air through unchanged.
                if(tube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    tube.Direction = HXTubeDirection.InScreen;
                    tube.IsActive = false;
                }
            }
        }

		/// <summary>
		/// Builds the exchanger and prepares everything that does not depend on iteration. An
		/// invalid JTA yields error -99 before any dimensions are computed, and success is reported
		/// with code 0.
		/// </summary>
		public override HXCoilResultsOverall RunIntermediate()
		{
			HXCoilResultsOverall results = new HXCoilResultsOverall();
            this.CreateHX();

			// Perform checks first
			if (!ValidateJTA())
			{
				results.SetError(-99, "Invalid JTA");
				return results;
			}

			// Calculate basic dimensions
			CalculateDimensions();

			// Calculate Air side parameter values up-front
			CalculateAirSideAverages();

			// Calculate Bend Radius
			CalculateBendRadius();

			// Initialize Air Side Thermal values
			InitializeAirSide();

			// Calculate Air side HTC and DP
			CalculateAirHTCDP();
			
			// Update Refrigerant Side Inlet's boundary condition
			UpdateInletBC();

			// Update Refrigerant Side Outlet's boundary condition
			UpdateOutletBC();

			int iE = mInletStreams[0].TubeNumber;

			int nSeries = this.JTA.GetLength(0);

			// Every segment of every tube starts with the same 280 value for air-in, air-out and
			// wall temperature, giving the solver a uniform initial field.
			double TRefAvg = 280;
			double TAirIn = 280;

			double TWall = TRefAvg;

			for (int ir = 1; ir <= mTubes.Count; ir++)
			{
				for (int ic = 1; ic <= this.NSegs; ic++)
				{
					this.mTubes[ir].Segments[ic].TAirIn = TAirIn;
					this.mTubes[ir].Segments[ic].TAirOut = TAirIn;
					this.mTubes[ir].Segments[ic].TWall = TWall;
					this.mTubes[ir].Segments[ic].NSegmentsHout = this.NSegs;
				}
			}
			results.SetError(0, "");
			return results;
		}
		
		/// <summary>
		/// Run the Simulation Code
		/// </summary>
		public override IHXResults Run()
		{
            // Create the results
            HXCoilResults results = new HXCoilResults();
            // Returns error -999 at once if no exchanger data is set. Later failures are caught
            // below and turned into error codes: -8999 for fluid property errors, -7001 for
            // ApplicationException (user cancel included) and -7999 for anything else.
            if (this.mHXData == null)
            {
                results.SetError(-999, Resources.ERRMSG_HXDATA_NULL);
                return results;
            }

            double[] xAxis = new double[2];
            string[] series = { "Iteration", "Residual" };
            double Error = 0.0;
            double Residual = 0.0;
            DateTime Start = System.DateTime.Now;
            int maxIterations = this.mMaxIter;

            // Grids are used by segment number 1..NSegs; entry 0 is created but the loops below
            // never read it.
            ConductionGridGEN[] ConductionGrid = new ConductionGridGEN[this.NSegs + 1];

            for (int i = 0; i <= this.NSegs; i++)
            {
                ConductionGrid[i] = new ConductionGridGEN();
            }
            try
            {
                xAxis[0] = 0.0;
                xAxis[1] = 0.0;

                // Reports an initial (0, 0) point to the progress callback, if one is set.
                this.updateHandle?.Invoke(series, xAxis, null);

                // Run the first iteration to make sure we are OK.
                HXCoilResultsOverall overall = RunIntermediate();
                // RunIntermediate rebuilds all tubes, so earlier tube state is discarded. Its
                // error code and message are passed straight through to the result.
                if (!overall.Success())
                {
                    results.SetError(overall.ErrorCode, overall.ErrorMessage);
                    return results;
                }

                // Check if we are instructed to only perform the dimensions
                if (this.mHXData.SolverParameters.RunDimensionsOnly)
                {
                    // Set this to false so that the full simulation is run on next call
                    this.mHXData.SolverParameters.RunDimensionsOnly = false;

                    // Only overall results are filled. The flag was cleared just above, so the
                    // next call runs the whole simulation.
                    PopulateOverallResults(results);
                    return results;
                }

                // taking as 1 percentage in the allowed iteration tolerance form Input data.
                if (this.mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001
                    && this.mHXData.SolverParameters.SuccessiveAirTolerance < 0.01)
                {
                    // The input tolerance is used only when it lies strictly between 0.0001 and
                    // 0.01. Anything else, for example 0.05 or 0, falls back to 0.0001.
                    this.mSuccessiveAirTolerance = this.mHXData.SolverParameters.SuccessiveAirTolerance;
                }
                else
                {
                    this.mSuccessiveAirTolerance = 0.0001;
                }

                //Temporary objects
                List<int>[] MaxNayburEachTube = new List<int>[NTubes + 1];
                List<double>[] MaxNayeburDist = new List<double>[NTubes + 1];

                List<int>[] airMaxNeighbors = new List<int>[NTubes + 1];
                List<double>[] airMaxNeighborFracs = new List<double>[NTubes + 1];

                List<double>[] MaxNayeburDistFrac = new List<double>[NTubes + 1];
                // Fraction table indexed [segment, tube, neighbor tube]; -1 marks pairs that are
                // not fin neighbors, and each listed neighbor is set to 0 below.
                double[,,] AirNaySegFrac = new double[NSegs + 1, NTubes + 1, NTubes + 1];

                for (int iseg = 1; iseg <= NSegs; iseg++)
                {
                    for (int i = 1; i <= NTubes; i++)
                    {
                        for (int j = 1; j <= NTubes; j++)
                        {
                            AirNaySegFrac[iseg, i, j] = -1.0;
                        }
                    }
                }

                // Only configurations 0 and 1 are supported; any other value is an error result.
                int FPIType = mHXData.TubeFinGeometryData.Configuration;
                if (FPIType != 0 && FPIType != 1)
                {
                    results.SetError(-999, "Only the inline and staggered tube configurations are supported.");
                    return results;
                }
                int columnCount = 1; // for OneColumntoOutlet

                for (int iseg = 1; iseg <= NSegs; iseg++)
                {
                    // Each segment gets its own conduction grid, built from the fin geometry and
                    // the X/Y grid resolution per segment.
                    ConductionGrid[iseg].CreateGrid(mHXData, 1, mHXData.TubeFinGeometryData.XGridPerSegment,
                        mHXData.TubeFinGeometryData.YGridPerSegment, FPIType, columnCount);
                    ConductionGrid[iseg].GetFinSpecs(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment,
                        mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);

                    //To get Adjacent effect
                    MaxNayburEachTube = ConductionGrid[iseg].GetNeighbors(mHXData, mTubes,
                        mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                        NSegs);
                    // Each pass of this loop reassigns the neighbor lists, so the data used below
                    // comes from the grid of the last segment, NSegs.
                    MaxNayeburDist = ConductionGrid[iseg].GetNeighborDist(mHXData, mTubes,
                        mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                        NSegs);
                    MaxNayeburDistFrac = ConductionGrid[iseg].GetNeighborFractions(mHXData, mTubes,
                        mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                        NSegs);
                    //To get airside adjacent effect
                    if (columnCount == 1)
                    {
                        // Air-side neighbors are fetched only for the single-column case, which
                        // columnCount fixes at 1.
                        airMaxNeighbors = ConductionGrid[iseg].GetAirSideNeighbors(mHXData, mTubes,
                            mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                            NSegs);
                        airMaxNeighborFracs = ConductionGrid[iseg].GetAirSideNeighbors_Fractions(mHXData, mTubes,
                            mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                            NSegs);
                    }

                }
                // fin pitch
                for (int tube = 1; tube <= this.Tubes.Count; tube++)
                {
                    // loop through all segments
                    for (int segment = 1; segment <= NSegs; segment++)
                    {
                        // OutScreen tubes read fin pitch in segment order, and tubes running the
                        // other way read it mirrored. For example, with NSegs = 10, segment 3
                        // takes FPIs[tube, 8].
                        if (this.Tubes[tube].Direction == HXTubeDirection.OutScreen)
                        {
                            this.Tubes[tube].Segments[segment].FPI = this.mHXData.FinData.FPIs[tube, segment];
                        }
                        else
                        {
                            this.Tubes[tube].Segments[segment].FPI = this.mHXData.FinData.FPIs[tube, (NSegs - segment + 1)];
                        }
                    }
                }
                // Both tables are indexed [tube, segment] from 1 and hold ConductionDataGEN and
                // AirSideNayburGEN entries respectively.
                this.NayBur = new ArrayList[NTubes + 1, NSegs + 1];
                this.AirNayBur = new ArrayList[NTubes + 1, NSegs + 1];
                for (int Tube = 1; Tube <= NTubes; Tube++)
                {
                    // Entry i of the neighbor, distance and fraction lists is read together as one
                    // neighbor, so these lists must share order and length.
                    List<int> MaxFin = MaxNayburEachTube[Tube];
                    List<int> airMaxFin = airMaxNeighbors[Tube];
                    List<double> MaxDist = MaxNayeburDist[Tube];
                    List<double> airMaxDist = airMaxNeighborFracs[Tube];
                    List<double> MaxDistFrac = MaxNayeburDistFrac[Tube];

                    for (int Segment = 1; Segment <= NSegs; Segment++)
                    {
                        NayBur[Tube, Segment] = new ArrayList();
                        for (int i = 0; i < MaxFin.Count; i++)
                        {
                            ConductionDataGEN Nayburs = new ConductionDataGEN();
                            // Cut is always 0 for listed neighbors, because the fraction is set to
                            // 0 just before it is read.
                            AirNaySegFrac[Segment, Tube, MaxFin[i]] = 0;
                            Nayburs.Cut = AirNaySegFrac[Segment, Tube, MaxFin[i]];
                            Nayburs.NayTube = MaxFin[i];
                            Nayburs.Dist = MaxDist[i];
                            Nayburs.FinTh = mHXData.FinData.FinThickness;
                            Nayburs.Width = mHXData.TubeFinGeometryData.TubeODs[MaxFin[i]];

                            // A neighbor running in the same direction is matched segment for
                            // segment, and an opposite one is mirrored. For example, with NSegs =
                            // 10, segment 3 pairs with neighbor segment 8.
                            if (this.Tubes[Tube].Direction == this.Tubes[MaxFin[i]].Direction)
                            {
                                Nayburs.NaySeg = Segment;
                            }
                            else
                            {
                                Nayburs.NaySeg = NSegs - Segment + 1;
                            }
                            // WallT starts from the neighbor's current wall temperature (280 after
                            // RunIntermediate) and is refreshed during the refrigerant passes.
                            Nayburs.WallT = this.Tubes[MaxFin[i]].Segments[Nayburs.NaySeg].TWall;
                            // Dividing the per-inch pitch by 0.0254 gives fins per metre, and
                            // multiplying by tube length over NSegs gives the neighbor segment's
                            // fin count. Example: FPI 14, length 1, NSegs 10 gives about 55.1
                            // fins.
                            Nayburs.NFin = ((this.Tubes[MaxFin[i]].Segments[Nayburs.NaySeg].FPI / 0.0254) * mHXData.TubeFinGeometryData.TubeLength) / NSegs;
                            Nayburs.NayFrac = MaxDistFrac[i];
                            NayBur[Tube, Segment].Add(Nayburs);
                        }
                    }
                    // Air-side neighbors use the same direction mirroring but carry only a tube, a
                    // segment and a fraction.
                    for (int airSegment = 1; airSegment <= NSegs; airSegment++)
                    {
                        this.AirNayBur[Tube, airSegment] = new ArrayList();
                        for (int i = 0; i < airMaxFin.Count; i++)
                        {
                            AirSideNayburGEN AirNayburs = new AirSideNayburGEN();
                            AirNayburs.NayTube = airMaxFin[i];
                            if (this.Tubes[Tube].Direction == this.Tubes[airMaxFin[i]].Direction)
                            {
                                AirNayburs.NaySeg = airSegment;
                            }
                            else
                            {
                                AirNayburs.NaySeg = NSegs - airSegment + 1;
                            }
                            AirNayburs.Frac = airMaxDist[i];
                            AirNayBur[Tube, airSegment].Add(AirNayburs);
                        }
                    }
                }
                // The air side is reinitialized after the neighbor tables are built and before the
                // first refrigerant pass.
                InitializeAirSide();
                int iIteration = 0;

                // Each conduction segment gets its own tube's neighbor list. The cast throws if a
                // segment is not an HXTFConductionSegment, and Run then reports -7999.
                for (int tube = 1; tube <= this.Tubes.Count; tube++)
                {
                    // loop through all segments
                    for (int segment = 1; segment <= NSegs; segment++)
                    {
                        ((HXTFConductionSegment)this.Tubes[tube].Segments[segment]).Naybur = NayBur[tube, segment];
                    }
                }
            
                // Each outer iteration runs one converged refrigerant-side solve followed by one
                // air-side pass.
                do
                {
                    iIteration++;
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + iIteration.ToString());

                    //reset the solver status form the calling object.
                    if (cancelHandle != null && cancelHandle())
                    {
                        // Cancel is raised as ApplicationException, so the catch below reports it
                        // as -7001.
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    // Creates or empties data_seg.txt in the working directory on every outer
                    // iteration; nothing is written to it here.
                    TextWriter WRIN = new StreamWriter("data_seg.txt");
                    WRIN.Close();

                    double Oldtw = 0.0;
                    double NewTotwall = 0.0;
                    int TotIterationCount = 0;
                    // Reruns the refrigerant pass until the sum of all wall temperatures changes
                    // by at most 1e-3, or until 51 passes have run.
                    do
                    {
                        Error = 0.0;
                        Oldtw = 0.0;
                        NewTotwall = 0.0;
                        // Solve for Wall Temperature
                        for (int Tube = 1; Tube <= NTubes; Tube++)
                        {
                            for (int Segment = 1; Segment <= NSegs; Segment++)
                            {
                                //stores Oldwall temperatures
                                Oldtw += Tubes[Tube].Segments[Segment].TWall;
                            }
                        }

                        SuccessiveRefrigerantSide();

                        for (int Tube = 1; Tube <= NTubes; Tube++)
                        {
                            for (int Segment = 1; Segment <= NSegs; Segment++)
                            {
                                //Stores New Twalls
                                NewTotwall += Tubes[Tube].Segments[Segment].TWall;
                            }
                        }
                        // Error compares totals rather than per-segment values, so opposite
                        // changes in different segments can offset each other.
                        Error = System.Math.Abs(NewTotwall - Oldtw);
                        TotIterationCount++;
                    } while (Error > 1.0e-3 && (TotIterationCount <= 50));
                    //reset the solver status form the calling object.
                    if (cancelHandle != null && cancelHandle())
                    {
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    // SuccessiveAirSide returns the residual that drives the outer convergence
                    // test.
                    Residual = SuccessiveAirSide();
                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + Residual.ToString());
                    
                    // call the visualization on a delegate
                    xAxis[0] = iIteration;
                    xAxis[1] = Residual;

                    if (this.updateHandle != null)
                        this.updateHandle(series, xAxis, null);

                    Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + iIteration.ToString());

                    // dynamically alter the max iterations, if needed (for grid independance)
                    if (maxIterations <= this.mMaxIter && (maxIterations - iIteration) < 5)
                    {
                        // With fewer than 5 iterations left and the limit not yet above mMaxIter,
                        // the limit is raised to 6 × NColumns if it is below 3 × NColumns,
                        // otherwise by 10. Example: mMaxIter 10 with NColumns 4 becomes 24 at
                        // iteration 6, and mMaxIter 20 becomes 30 at iteration 16.
                        if (maxIterations < 3 * mHXData.NColumns)
                            maxIterations = 6 * mHXData.NColumns;
                        else
                            maxIterations += 10;
                    }

                    // loop while we are not within the tolerance range
                } while (System.Math.Abs(Residual) > mSuccessiveAirTolerance && iIteration <= maxIterations);

                // good point to set the iteration count to in consideration
                // of results
                results.OverallResults.IterationCount = iIteration;

                // check if we converged!
                if (iIteration >= maxIterations)
                {
                    // Reaching the limit is logged as a warning. It becomes error -999 only when
                    // ErrorOnOuterIterationLimit is set; otherwise results are still populated.
                    Trace.WriteLineIf(TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge within " + maxIterations.ToString() + " iterations.");

                    // error if necessary
                    if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                    {
                        results.SetError(-999, "HXFTFSolver fraction step iteration did not converge with " + mMaxIter.ToString() + " iterations.");
                        return results;
                    }
                }

                // Calculate CPU Time required for the simulation
                TimeSpan SimTime = System.DateTime.Now - Start;
                // Wall-clock seconds since Run started, setup included.
                results.OverallResults.TimeRequired = SimTime.TotalSeconds;

                // update tube inlet state
                this.UpdateRefrigerantIOStates();

                // Populate results
                this.PopulateResults(results);
                results.SetError(0, "");
            }

            // fluids error
            catch (MELTEREN.Fluids.BRITERIOPropsException ex)
            {
                // Fluid property failures log message, details and stack trace, but keep only the
                // detailed message in the result.
                string sError = ex.Message + ex.GetDetailedMessage();
                sError += ((ex.StackTrace != null) ? ex.StackTrace : "");
                Trace.WriteLine(sError);
                results.SetError(-8999, ex.GetDetailedMessage());
            }

            // app error
            catch (ApplicationException ex)
            {
                string sError = ex.Message + ((ex.StackTrace != null) ? ex.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + sError);

                // The result message is the exception message, a newline, then the inner
                // exception's message if there is one.
                StringBuilder sb = new StringBuilder();
                sb.Append(ex.Message);
                sb.Append(System.Environment.NewLine);
                if (ex.InnerException != null)
                    sb.Append(ex.InnerException.Message);

                results.SetError(-7001, sb.ToString());
            }

            // other significant error
            catch (Exception ex)
            {
                string sError = ex.Message + ((ex.StackTrace != null) ? ex.StackTrace : "");
                Trace.WriteLine("Error in HXFTFSolver.Run : " + sError);
                results.SetError(-7999, ex.Message);
            }
            return results;
        }

        /// <summary>
        /// Refrigerant pass used by the inner loop of Run; the value it returns is always 0 and Run
        /// ignores it.
        /// </summary>
        protected override double SuccessiveRefrigerantSide()
        {
            return (SuccessiveRefrigerantSidePr());
        }
        #endregion

        #region Private Methods
        /// <summary>
        /// Inlet-stream tubes are solved first. Then, for each junction whose feeding tubes (JTA
        /// -1) are all solved, their outlets are mixed into the inlets of its fed tubes (JTA 1),
        /// which are solved in turn. Throws ApplicationException if any junction is still unsolved
        /// after NJunctions + 1 passes.
        /// </summary>
        private double SuccessiveRefrigerantSidePr()
        {
            int iter, Tube, J;
            bool[] isflag;
            bool[] jflag;
            bool[] isTubeCalculated;
            bool isCheck;
            double m, p, InRefPressure, InRefOutAvgEnthalpy;
            double InTubeMassFlow, InRefOutAvgTemperature;
            double[] PIn1;
            double[] hIn1;
            double[] mIn1;
            double[] TIn1;

            // Per-junction arrays are indexed 1..NJunctions, and isTubeCalculated is indexed by
            // tube number.
            double[] InRefPressure1 = new double[NJunctions + 1];
            isflag = new bool[NJunctions + 1];
            jflag = new bool[NJunctions + 1];
            isTubeCalculated = new bool[NTubes + 1];
            PIn1 = new double[NJunctions + 1];
            hIn1 = new double[NJunctions + 1];
            mIn1 = new double[NJunctions + 1];
            TIn1 = new double[NJunctions + 1];
            #region Initialization
            // isflag starts true and is reset to true after each junction check, so it is false
            // only for the junction being examined.
            for (J = 1; J <= NJunctions; J++)
                isflag[J] = true;
            // Inlet-stream tubes take their inlet state from the boundary conditions, so they are
            // solved first without junction mixing.
            for (Tube = 0; Tube < NInletStreams; Tube++)
            {
                for (int tubeCn = 1; tubeCn <= NSegs; tubeCn++)
                {
                    for (int Q = 0; Q < NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn].Count; Q++)
                    {
                        // Refreshes neighbor wall temperatures. For an opposite-direction neighbor
                        // the write goes to entry Q of the mirrored segment's list, whose NaySeg
                        // is tubeCn. For example, with NSegs 10 and tubeCn 3, segment 8's entry
                        // gets the neighbor's segment-3 wall temperature.
                        if (Tubes[this.mInletStreams[Tube].TubeNumber].Direction == Tubes[((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn][Q]).NayTube].Direction)
                        {
                            ((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn][Q]).WallT = Tubes[((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn][Q]).NayTube].Segments[tubeCn].TWall;
                        }
                        else if (Tubes[this.mInletStreams[Tube].TubeNumber].Direction != Tubes[((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn][Q]).NayTube].Direction)
                        {
                            ((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, NSegs - tubeCn + 1][Q]).WallT = Tubes[((ConductionDataGEN)NayBur[this.mInletStreams[Tube].TubeNumber, tubeCn][Q]).NayTube].Segments[tubeCn].TWall;
                        }
                    }
                }
                // Energy marches the tube's segments and sets its outlet state, which downstream
                // junctions read.
                this.Tubes[this.mInletStreams[Tube].TubeNumber].Energy();
                isTubeCalculated[this.mInletStreams[Tube].TubeNumber] = true;
            }

            for (Tube = 1; Tube <= NTubes; Tube++)
            {
                // Plugged tubes only pass air through unchanged and are not marked as calculated.
                if (this.mTubes[Tube].TubeType == (HXTubeEndHeaderType.PluggedUnused))
                {
                    this.Tubes[Tube].Energy();
                }
            }
            #endregion
            // iter limits the sweep to NJunctions + 1 passes over all junctions.
            iter = 0;
            do
            {
                if (cancelHandle != null && cancelHandle())
                {
                    throw new ApplicationException("Execution terminated by the user.");
                }
                iter++;
                // Junctions are scanned in order, so one solved early in a pass can make a later
                // one ready within the same pass.
                for (J = 1; J <= NJunctions; J++)
                {
                    if (!jflag[J])
                    {
                        for (Tube = 1; Tube <= NTubes; Tube++)
                        {
                            // A junction is ready only if every tube feeding it (JTA -1) has been
                            // solved.
                            if (this.mJTA[J, Tube] == -1)
                            {
                                if (!isTubeCalculated[Tube])
                                {
                                    isflag[J] = false;
                                    break;
                                }
                            }
                        }
                        if (isflag[J])
                        {
                            m = 0.0; p = 0.0;
                            InRefPressure = 0.0; InRefOutAvgEnthalpy = 0.0;

                            InTubeMassFlow = 0.0; InRefOutAvgTemperature = 0.0;
                            for (Tube = 1; Tube <= NTubes; Tube++)
                            {
                                if (this.mJTA[J, Tube] == -1)
                                {
                                    // Outlet enthalpy and temperature are mass-flow weighted,
                                    // while pressure is a plain mean over the m feeding tubes.
                                    InRefOutAvgEnthalpy += this.Tubes[Tube].MassflowRate * this.Tubes[Tube].hOut;
                                    InTubeMassFlow += this.Tubes[Tube].MassflowRate;
                                    InRefPressure += this.Tubes[Tube].POut;
                                    InRefOutAvgTemperature += this.Tubes[Tube].MassflowRate * this.Tubes[Tube].TOut;
                                    m++;
                                }
                                if (this.mJTA[J, Tube] == 1)
                                {
                                    p++;
                                }
                            }

                            // No feeding tubes, no fed tubes or zero total feed flow would divide
                            // by zero, so the pass stops with an ApplicationException.
                            if (m == 0.0 || p == 0.0 || InTubeMassFlow == 0.0)
                            {
                                throw new ApplicationException("Division by zero in Successive iteration on  Refrigerant side");
                            }

                            InRefPressure1[J] = InRefPressure / m;
                            hIn1[J] = InRefOutAvgEnthalpy / InTubeMassFlow;
                            // Mixed flow is split equally among the p fed tubes. Example: feeds of
                            // 0.01 at h 400 and 0.03 at h 420 give h = 16.6 / 0.04 = 415 and, with
                            // two fed tubes, 0.02 each.
                            mIn1[J] = InTubeMassFlow / p;
                            TIn1[J] = InRefOutAvgTemperature / InTubeMassFlow;

                            bool symmetricModel = false;

                            if (symmetricModel == true && mJTAProcessed == null)
                            {
                                mJTAProcessed = this.mHXData.GetProcessedJTA(mJTA);
                            }
                            // symmetric model
                            if (symmetricModel == true)
                            {
                                int tubes = mJTAProcessed[J, 0, 0];
                                for (int t = 1; t <= tubes; t++)
                                {
                                    int tube = mJTAProcessed[J, 0, t];
                                    Tubes[tube].PIn = InRefPressure1[J];
                                    Tubes[tube].hIn = hIn1[J];
                                    Tubes[tube].MassflowRate = mIn1[J];
                                    Tubes[tube].TIn = TIn1[J];
                                    Tubes[tube].Energy();

                                    isTubeCalculated[tube] = true;
                                }
                            }
                            else
                            {
                                // Each fed tube gets the mixed inlet state and fresh neighbor wall
                                // temperatures, mirrored as above, and is then solved.
                                for (Tube = 1; Tube <= NTubes; Tube++)
                                {
                                    if (this.mJTA[J, Tube] == 1)
                                    {
                                        this.Tubes[Tube].PIn = InRefPressure1[J];
                                        this.Tubes[Tube].hIn = hIn1[J];
                                        this.Tubes[Tube].MassflowRate = mIn1[J];
                                        this.Tubes[Tube].TIn = TIn1[J];
                                        for (int Segment = 1; Segment <= NSegs; Segment++)
                                        {
                                            for (int NaySegment = 0; NaySegment < NayBur[Tube, Segment].Count; NaySegment++)
                                            {
                                                if (Tubes[Tube].Direction == Tubes[((ConductionDataGEN)NayBur[Tube, Segment][NaySegment]).NayTube].Direction)
                                                {
                                                    ((ConductionDataGEN)NayBur[Tube, Segment][NaySegment]).WallT = Tubes[((ConductionDataGEN)NayBur[Tube, Segment][NaySegment]).NayTube].Segments[Segment].TWall;
                                                }
                                                else if (Tubes[Tube].Direction != Tubes[((ConductionDataGEN)NayBur[Tube, Segment][NaySegment]).NayTube].Direction)
                                                {
                                                    ((ConductionDataGEN)NayBur[Tube, NSegs - Segment + 1][NaySegment]).WallT = Tubes[((ConductionDataGEN)NayBur[Tube, Segment][NaySegment]).NayTube].Segments[Segment].TWall;
                                                }
                                            }
                                        }
                                        Tubes[Tube].Energy();
                                        isTubeCalculated[Tube] = true;
                                    }
                                }
                            }
                            // Marks the junction finished so later passes skip it.
                            jflag[J] = true;
                        }
                    }
                    isflag[J] = true;
                }
                isCheck = true;
                for (J = 1; J <= NJunctions; J++)
                {
                    if (!jflag[J])
                    {
                        isCheck = false;
                        break;
                    }
                }
            }
            while (!isCheck && (iter <= NJunctions));

            isflag = null;
            jflag = null;
            isTubeCalculated = null;
            InRefPressure1 = null;
            hIn1 = null;
            mIn1 = null;
            TIn1 = null;

            // An unsolved junction throws here, and Run reports it as -7001.
            if (!isCheck)
            {
                throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
            }
            return (0);
        }
        #endregion
    }
}
