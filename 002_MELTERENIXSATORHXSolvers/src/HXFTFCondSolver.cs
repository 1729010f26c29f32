/*
 * Solves a tube-and-fin condenser coil in which neighbouring tubes exchange heat by conduction
 * through shared fins. Run builds one ConductionGrid per segment and derives, for every tube
 * segment, a list of neighbour records (ConductionData) that it hands to the segments. It then
 * alternates a refrigerant pass, repeated until the summed wall temperatures settle, with an air
 * pass, until the air residual meets the tolerance. The refrigerant pass walks the junction-tube
 * array mJTA: it mixes the outflows of the feeding tubes at each junction and marches the tubes
 * that junction feeds, refreshing neighbour wall temperatures first. Segments reach the fin
 * conduction model through the RunConduction delegate attached in RunIntermediate, which reads the
 * grid and cut arrays that Run fills.
 */
using System;
using System.Collections.Generic;

namespace MELTEREN.IXSATOR.HXSolvers
{
  public class HXFTFCondSolver : HXTFCondSolver
  {
		/// <summary>
		/// One conduction grid per segment, used at indices 1..NSegs; slot 0 is allocated in Run
		/// but never has CreateGrid called on it.
		/// </summary>
		private ConductionGrid[] grid;
		/// <summary>
		/// Indexed [segment, tube, neighbour tube]: -1 means no link and 1 means a neighbour pair
		/// found for that tube; each NayData.Cut copies this value.
		/// </summary>
		private double[,,] Cuts_Array;
 
    public HXFTFCondSolver() { }
	
    /// <summary>
    /// Builds the tube list by filling one input record with fluid, property, correlation and
    /// material data, then cloning it per tube so each tube keeps its own diameters.
    /// </summary>
    protected override void CreateHX()
    {
        int nTubes = mHXData.TotalTubes;
        // The list is rebuilt only when it is absent or its size differs from the configured tube
        // count; otherwise it is reused and its entries replaced below.
        if (mTubes == null || Tubes.Count != nTubes) 
            mTubes = new TubeList(mTotalTubes);

        HXTubeSegmentInputData data = new HXTubeSegmentInputData();
        data.AirProperties = mDryAirProps;
        data.RefrigerantProperties = mBriterioProps;
        data.Correlations = mCorrelations;
        data.FinContactResistance = mFinData.ContactResistance;
        data.FoulingResistance = mHXData.MaterialData.FoulingResistance;

        data.TubeID = mTFGeometryData.TubeID;
        data.TubeOD = mTFGeometryData.TubeOD;
        data.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
        data.TubeLength = mTFGeometryData.TubeLength;

        data.PropertyLibraryName = (Fluids.LibraryName)mHXData.ApplicationData.PropertyLibraryType;
        data.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;

        // Critical Properties
        data.Refrigerant = mTubeFluid;
        data.SecondaryFluid = mShellFluid;

        double PCrit = 0;
        double TCrit = 0;
        double rhoCrit = 0;
        // The critical point of the tube fluid is looked up once and copied into every tube's
        // input.
        HXSolver.GetCriticalProperties(mBriterioProps, mTubeFluid, ref PCrit, ref TCrit, ref rhoCrit);
        data.PCrit = PCrit;
        data.rhoCrit = rhoCrit;
        data.TCrit = TCrit;

		HXFTFCondTube tube = null;
        for (int i = 1; i <= mTotalTubes; i++)
        {
            // Per-tube diameters overwrite the geometry-wide values set above before the clone is
            // taken, so each clone holds that tube's own ID and OD; the arrays are read from index
            // 1.
            data.TubeID = mHXData.TubeFinGeometryData.TubeIDs[i];
            data.TubeOD = mHXData.TubeFinGeometryData.TubeODs[i];
            IHXTFSegmentInputData TfTubeData = (IHXTFSegmentInputData)data.Clone();

            tube = new HXFTFCondTube();
            Tubes[i] = tube;
            Tubes[i].Index = i;
            // Segments must exist before SetTFTubeInputs, which only pushes data into segments
            // when they are present.
            Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, SegmentType);                    // Initialize tube
            tube.SetTFTubeInputs(TfTubeData);
            tube.TraceDetails = TraceDetails;
            tube.TubeType = mHXData.TubeConnections.GetTubeType(i);
            // Plugged tubes are set InScreen and inactive; InScreen also reverses their segment
            // numbering in RunConduction and in the neighbour mapping.
            if (tube.TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                tube.Direction = HXTubeDirection.InScreen;
                tube.IsActive = false;
            }
        }
    }
		
    /// <summary>
    /// Prepares the coil before iterating: builds tubes, checks the junction-tube array (error -99
    /// if invalid), computes geometry, air-side data and boundary conditions, then seeds every
    /// segment.
    /// </summary>
    public override HXCoilResultsOverall RunIntermediate()
    {
        HXCoilResultsOverall results = new HXCoilResultsOverall();

        CreateHX();

        if (!ValidateJTA())
        {
            results.SetError(-99, "Invalid JTA");
            return results;
        }

        CalculateDimensions();
        CalculateAirSideAverages();
        CalculateBendRadius();
        InitializeAirSide();

        CalculateAirHTCDP();
        UpdateInletBC();
        UpdateOutletBC();

        // Initial guess: each segment's air inlet and wall temperature start at the first row's
        // air temperature for that segment, and the air outlet starts at 300.
        double TAirOut = 300;
        for (int c = 1; c <= Tubes.Count; c++)
        {
            // Each segment also gets RunConduction as its conduction callback, so it can trigger
            // the fin model for its own tube and segment.
            for (int s = 1; s <= NSegs; s++)
            {
                Tubes[c].Segments[s].TAirIn = mTAir[1, s];
                Tubes[c].Segments[s].TAirOut = TAirOut;
                Tubes[c].Segments[s].TWall = mTAir[1, s];
				
                ((HXFTFCondSegment)Tubes[c].Segments[s]).CondDel = new ConductionDelegate(RunConduction);
            }
        }

        results.SetError(0, "");
        return results;
    }

    /// <summary>
    /// Callback from a segment: maps its segment number to a grid index and runs the
    /// heat-conduction solve on that grid with the shared cut array.
    /// </summary>
    private void RunConduction(int Tube, int Segment, double TWall)
    {
		int SegInd;
		// InScreen tubes number segments in reverse; e.g. with 10 segments, segment 2 maps to grid
		// 9. Other tubes map one to one.
		if (Tubes[Tube].Direction == HXTubeDirection.InScreen)
		{	
			SegInd = (mHXData.NSegments - Segment) + 1;
		}
		else
		{
			SegInd = Segment;
		}
		
		// Both files are created empty, or truncated, on every call before their names are passed
		// to CalcHeatConduction.
		string FileName = "COND-WallT.txt";
		System.IO.TextWriter File = System.IO.File.CreateText(FileName);
		File.Close();

		string OutFile = "ignore.txt";
		System.IO.TextWriter Out = System.IO.File.CreateText(OutFile);
		Out.Close();
		
		CalcHeatConduction(grid[SegInd], SegInd, FileName, OutFile, Cuts_Array, Tube);
    }
		
    /// <summary>
    /// Entry point that reports failures through an error code rather than throwing: property
    /// errors map to -8999, ApplicationException (including user cancel) to -7001, and any other
    /// exception to -7999.
    /// </summary>
    public override IHXResults Run()
    {
        HXCoilResults results = new HXCoilResults();

        #region Check Inputs
        if (mHXData == null)
        {
            results.SetError(-999, IXSATOR.HXSolvers.Properties.Resources.ERRMSG_HXDATA_NULL);
            return results;
        }
        #endregion

        double[] progressdata = new double[2];
        string [] headers = {"Iteration", "Residual"};
        double residual = 0;
		
		DateTime Start_Time = DateTime.Now;
		
        int nMaxIter = mMaxIter;
        // Grids are allocated before RunIntermediate, so the array exists once segments hold the
        // RunConduction callback; their geometry is filled in further down.
        grid = new ConductionGrid[NSegs + 1];
        for (int i = 0; i <= NSegs; i++)
        {
            grid[i] = new ConductionGrid();
        }
       
        try
        {
            progressdata[0] = 0;
            progressdata[1] = 0;
            // Reports iteration 0 with a zero residual before any work is done.
            if (updateHandle != null) updateHandle(headers, progressdata, null);

            HXCoilResultsOverall resultsIntermediate = RunIntermediate();
            if (!resultsIntermediate.Success())
            {
                results.SetError(resultsIntermediate.ErrorCode, resultsIntermediate.ErrorMessage);
                return results;
            }

            // For a dimension-only request the flag is cleared, so the next Run solves fully, and
            // only overall results are populated.
            if (mHXData.SolverParameters.RunDimensionsOnly)
            {
                mHXData.SolverParameters.RunDimensionsOnly = false;
                PopulateOverallResults(results);
                return results;
            }

            #region Set the convergence tolerance
            // Tolerances outside the open range (0.0001, 0.01) fall back to 0.0001; e.g. 0.05
            // becomes 0.0001.
            if (mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001 && mHXData.SolverParameters.SuccessiveAirTolerance < 0.01)
                mSuccessiveAirTolerance = mHXData.SolverParameters.SuccessiveAirTolerance;
            else
                mSuccessiveAirTolerance = 0.0001;
            #endregion
			
			#region Initialize the Geometry and Adjacency Matrices
			List<int>[] NaytubesArr = new List<int>[NTubes + 1];
			List<double>[] DistArr = new List<double>[NTubes + 1];
				
			// Every used entry starts at -1 (no link); index 0 in each dimension stays at zero and
			// is never read here.
			Cuts_Array = new double[NSegs + 1, NTubes + 1, NTubes + 1];
			for (int s = 1; s <= NSegs; s++)
			{
				for (int t1 = 1; t1 <= NTubes; t1++)
				{
					for (int t2 = 1; t2 <= NTubes; t2++)
					{
						Cuts_Array[s, t1, t2] = -1;
					}
				}
			}
			
			int GridConfig = mHXData.TubeFinGeometryData.Configuration;
			// Only grid configurations 0 and 1 are handled; any other value is an error result.
			if (GridConfig != 0 && GridConfig != 1) 
			{
				results.SetError(-999, "Only the inline and staggered tube configurations are supported.");
				return results;
			}
			else
			{
				// SegNm stays 0 for every CreateGrid call.
				int SegNm = 0;
				for (int seg = 1; seg <= NSegs; seg++)
				{
					grid[seg].CreateGrid(mHXData, 1, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, GridConfig, SegNm);
					grid[seg].GetFinSpecs(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
					// NaytubesArr and DistArr are overwritten on each pass, so the lists from the
					// last segment's grid are the ones applied to all segments below.
					NaytubesArr = grid[seg].GetNeighbors(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
					DistArr = grid[seg].GetNeighborDist(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
				}
			}

			// NayBur[tube, segment] holds one ConductionData per neighbour tube, in the same
			// neighbour order for every segment; the refrigerant pass relies on that order when it
			// mirrors segments.
			NayBur = new System.Collections.ArrayList[NTubes + 1, NSegs + 1];	
			for (int tubeiter = 1; tubeiter <= NTubes; tubeiter++)
			{
				List<int> Naytubes = NaytubesArr[tubeiter];
				List<double> Dist = DistArr[tubeiter];
					
				for (int seg = 1; seg <= NSegs; seg++)
				{
					NayBur[tubeiter, seg] = new System.Collections.ArrayList();
						
					for (int i = 0; i < Naytubes.Count; i++)
					{
						ConductionData NayData = new ConductionData();
							
						Cuts_Array[seg, tubeiter, Naytubes[i]] = 1;
						
						NayData.Cut = Cuts_Array[seg, tubeiter, Naytubes[i]];
						NayData.NayTube = Naytubes[i];
						NayData.Dist = Dist[i];
						NayData.FinTh = mHXData.FinData.FinThickness;
						// Fins per segment: FPI divided by 0.0254 (metres per inch), times tube
						// length over segment count. E.g. FPI 14, length 1 and 10 segments gives
						// 14 / 0.0254 ≈ 551.2, × 0.1 ≈ 55.1.
						NayData.NFin = mHXData.FinData.FPI / 0.0254 * mHXData.TubeFinGeometryData.TubeLength / NSegs;
						NayData.Width = mHXData.TubeFinGeometryData.TubeODs[Naytubes[i]];
							
						// Tubes flowing the same way share segment numbering, while opposite
						// directions mirror it; e.g. with 10 segments, segment 3 faces neighbour
						// segment 8.
						if (Tubes[tubeiter].Direction == Tubes[Naytubes[i]].Direction)
						{
							NayData.NaySeg = seg;
						}
						else
						{
							NayData.NaySeg = NSegs - seg + 1;
						}
						// The neighbour wall temperature is seeded from the value set in
						// RunIntermediate.
						NayData.WallT = Tubes[Naytubes[i]].Segments[NayData.NaySeg].TWall;
							
						// Adjacency Matrix
						NayBur[tubeiter, seg].Add(NayData);
					}
				}
					
			}
			
			// Hands each tube segment the neighbour list built for its tube and segment.
			for (int i = 1; i <= Tubes.Count; i++)
			{
				for (int j = 1; j <= NSegs; j++)
				{
					((HXTFConductionSegment) Tubes[i].Segments[j]).Naybur = NayBur[i, j];
				}
			}
			#endregion

            #region Fractional Step Type Iteration
            // Outer fractional-step loop: refrigerant side first, then air side, until the air
            // residual is within tolerance or the iteration count passes nMaxIter.
            var iter = 0;
            do
            {
                iter++;
                System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + iter.ToString());
                #region Check for user cancel
                if (cancelHandle != null && cancelHandle())
                    throw new System.ApplicationException("Execution terminated by the user.");
                #endregion

                // data_seg.txt is created or truncated at the start of every outer iteration.
                System.IO.TextWriter File = new System.IO.StreamWriter("data_seg.txt");
                File.Close();

                double resid = 10;
                double TOld = 0;
                double TNew = 0;
                int itt = 0;
				
                // Inner loop repeats the refrigerant pass until the mean absolute change of the
                // summed wall temperatures is at or below 0.01 K per segment, or after 51 passes.
                do
                {
                    resid = 0;
                    TOld = 0;
                    TNew = 0;
                    for (int j = 1; j <= NTubes; j++)
                    {
                        for (int k = 1; k <= NSegs; k++)
                        {
                            TOld += Tubes[j].Segments[k].TWall;
                        }
                    }
					
                    SuccessiveRefrigerantSide();
					
					for (int j = 1; j <= NTubes; j++)
                    {
                        for (int k = 1; k <= NSegs; k++)
                        {
                            TNew += Tubes[j].Segments[k].TWall;
                        }
                    }
					
					// E.g. 10 tubes × 10 segments with a summed change of 0.5 gives 0.005, which
					// ends the loop. Because whole sums are compared, rises and falls in different
					// segments cancel.
					resid = Math.Abs(TNew - TOld)/(mHXData.NSegments * mHXData.TotalTubes);
                    itt++;
                } while((resid > 0.01) && (itt <= 50));

                #region Check for user cancel
                if (cancelHandle != null && cancelHandle())
                    throw new System.ApplicationException("Execution terminated by the user.");
                #endregion

                // The air pass returns the residual that the outer loop tests and the progress
                // handler reports.
                residual = SuccessiveAirSide();
                System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + residual.ToString());

                progressdata[0] = (double)iter;
                progressdata[1] = residual;
                if(updateHandle != null) updateHandle(headers, progressdata, null);

                System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + iter.ToString());

                // When fewer than five iterations remain and the limit is not yet above mMaxIter,
                // the limit is raised: to 6 × NColumns if it is below 3 × NColumns, else by 10.
                // E.g. mMaxIter 20 and NColumns 4: at iteration 16 the limit becomes 30, and since
                // 30 exceeds 20 it is not raised again.
                if (nMaxIter <= mMaxIter && nMaxIter - iter < 5)
                {
                    if (nMaxIter < 3 * mHXData.NColumns) nMaxIter = 6 * mHXData.NColumns;
                    else nMaxIter += 10;
                }
            }
            while (System.Math.Abs(residual) > mSuccessiveAirTolerance && iter <= nMaxIter);
            #endregion
            #region Check for convergence
            results.OverallResults.IterationCount = iter;
            // Reaching nMaxIter counts as non-convergence. It becomes an error result only when
            // ErrorOnOuterIterationLimit is set; otherwise a warning is traced and results are
            // still filled.
            if (iter >= nMaxIter)
            {
                System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge within " + nMaxIter.ToString() + " iterations.");
                if (mHXData.SolverParameters.ErrorOnOuterIterationLimit)
                {
                    results.SetError(-999, "HXFTFSolver fraction step iteration did not converge with " + mMaxIter.ToString() + " iterations.");
                    return results;
                }
            }
			#endregion

            TimeSpan elapsedTime = System.DateTime.Now - Start_Time;
            results.OverallResults.TimeRequired = elapsedTime.TotalSeconds;

            // Refrigerant inlet and outlet states are updated before PopulateResults runs.
            UpdateRefrigerantIOStates();
            PopulateResults(results);
            results.SetError(0, "");
        }
        catch (Fluids.BRITERIOPropsException ex)
        {
            string msg;
            msg = ex.Message + ex.GetDetailedMessage();
            msg += ex.StackTrace != null ? ex.StackTrace : "";
            System.Diagnostics.Trace.WriteLine(msg);
            results.SetError(-8999, ex.GetDetailedMessage());
        }
        catch (System.ApplicationException apEx)
        {
            string msg = apEx.Message + (apEx.StackTrace != null ? apEx.StackTrace : "");
            System.Diagnostics.Trace.WriteLine("Error in HXFTFSolver.Run : " + msg);
            System.Text.StringBuilder sbErr = new System.Text.StringBuilder();
            sbErr.Append(apEx.Message);
            sbErr.Append(System.Environment.NewLine);
            // The inner exception message, if any, is appended after a line break.
            if (apEx.InnerException != null)
                sbErr.Append(apEx.InnerException.Message);
            results.SetError(-7001, sbErr.ToString());
        }
        catch (System.Exception ex)
        {
            string msg = ex.Message + (ex.StackTrace != null ? ex.StackTrace : "");
            System.Diagnostics.Trace.WriteLine("Error in HXFTFSolver.Run : " + msg);
            results.SetError(-7999, ex.Message);
        }
		
        return results;
    }

	/// <summary>
	/// Routes the base class's refrigerant pass to this class's junction-by-junction version.
	/// </summary>
	protected override double SuccessiveRefrigerantSide()
	{
		return SuccessiveRefrigerantSidePr();
	}

	/// <summary>
	/// Marches refrigerant in flow order: inlet-stream tubes and plugged tubes first, then each
	/// junction once all tubes feeding it (mJTA -1) are solved, mixing their outflows and starting
	/// the tubes it feeds (mJTA 1). It returns 0 on completion and throws if junctions remain
	/// unsolved.
	/// </summary>
	private double SuccessiveRefrigerantSidePr()
    {
        bool[] active;
        bool[] done;
        bool finished;
        double pSum, mSum, qSum, xSum, nout;
        double hTot;

        active = new bool[NJunctions + 1];
        done = new bool[NJunctions + 1];
        var p = new double[NJunctions + 1];
        var tubeReady = new bool[NTubes + 1];
        var m = new double[NJunctions + 1];
        var h = new double[NJunctions + 1];
		
        var T = new double[NJunctions + 1];

        // A junction is skipped only in a pass where one of its feeding tubes is not yet ready.
        for (int j = 1; j <= NJunctions; j++) active[j] = true;
        
        #region Solve Proceeding Tubes
        #region Inlet Heads
        for (int k = 0; k < NInletStreams; k++)
        {
            for (int i = 1; i <= NSegs; i++)
            {
                for (int j = 0; j < NayBur[mInletStreams[k].TubeNumber, i].Count; j++)
                {
                    // Before marching, each neighbour record's WallT is refreshed from the
                    // neighbour's latest wall temperatures. With equal directions, record j of
                    // segment i takes neighbour segment i. With opposite directions, that value
                    // goes into record j of mirrored segment NSegs - i + 1, matching the NaySeg
                    // mapping built in Run.
                    if (Tubes[mInletStreams[k].TubeNumber].Direction == Tubes[((ConductionData)NayBur[mInletStreams[k].TubeNumber, i][j]).NayTube].Direction)
                    {
                        ((ConductionData)NayBur[mInletStreams[k].TubeNumber, i][j]).WallT = Tubes[((ConductionData)NayBur[mInletStreams[k].TubeNumber, i][j]).NayTube].Segments[i].TWall;
                    }
                    else if (Tubes[mInletStreams[k].TubeNumber].Direction != Tubes[((ConductionData)NayBur[mInletStreams[k].TubeNumber, i][j]).NayTube].Direction)
                    {
                        ((ConductionData)NayBur[mInletStreams[k].TubeNumber, NSegs - i + 1][j]).WallT = Tubes[((ConductionData)NayBur[mInletStreams[k].TubeNumber, i][j]).NayTube].Segments[i].TWall;
                    }
                }
            }

            Tubes[mInletStreams[k].TubeNumber].Energy();
            tubeReady[mInletStreams[k].TubeNumber] = true;
        }
        #endregion

        #region Headers at the end of the first tube
        for (int i = 1; i <= NTubes; i++)
        {
            // Plugged tubes are marched once so that their air outlet equals the inlet and their
            // loads are zero.
            if (mTubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused) Tubes[i].Energy();
        }
        #endregion
        #endregion

        #region Plug-Flow Iteration
        // Each pass visits every unfinished junction; the loop ends when all are done or after
        // NJunctions + 1 passes.
        int iter = 0;
        do
        {
            #region Check for user cancel
            if (cancelHandle != null && cancelHandle())
                throw new System.ApplicationException("Execution terminated by the user.");
            #endregion

            iter++;

            for (int i = 1; i <= NJunctions; i++)
            {
                if (done[i]) continue;

                // First see if all junction tubes are done, if not, master junction is skipped
                for (int j = 1; j <= NTubes; j ++)
                {
                    if (mJTA[i, j] == -1)
                        if (!tubeReady[j])
                        {
                            active[i] = false;
                            break;
                        }
                }
				
                #region Mixing of the outcoming fluids and Setting up the inlet condition for other tubes or inlet stream in the sum tube.
                if (active[i])
                {
                    #region Accumulate Junction Data
                    mSum = xSum = nout = 0;
                    qSum = 0;
                    pSum = 0;
                    hTot = 0;

                    for (int j = 1; j <= NTubes; j++)
                    {
                        // master junction treatment
                        if (mJTA[i, j] == -1)
                        {
                            qSum = qSum + Tubes[j].MassflowRate * Tubes[j].hOut;
                            mSum = mSum + Tubes[j].MassflowRate; 
                            pSum = pSum + Tubes[j].POut;
                            hTot = hTot + Tubes[j].MassflowRate * Tubes[j].TOut;
                            nout = nout + 1.0;
                        }
                        // slave junction treatment
                        if (mJTA[i, j] == 1)
                        {
                            xSum = xSum + 1.0;
                        }
                    }
                    #endregion
					
                    // No feeding tube, no receiving tube or zero total flow would divide by zero,
                    // so the pass stops with an ApplicationException.
                    if (nout == 0 || xSum == 0 || mSum == 0) throw new System.ApplicationException("Division by zero in Successive iteration on  Refrigerant side");

                    // Pressure is a plain average, enthalpy and temperature are mass-flow
                    // weighted, and the total flow is split equally among receiving tubes. E.g.
                    // two feeding tubes of 0.01 each with h 250 and 270 give h 260 and a total of
                    // 0.02; three receiving tubes then get about 0.00667 each.
                    p[i] = pSum / nout;
                    h[i] = qSum / mSum;
                    m[i] = mSum / xSum;
                    T[i] = hTot / mSum;
                    #region Update Tubes after Mixing
                    // The flag is false, so receiving tubes are found by scanning mJTA row i in
                    // the else branch.
                    bool bUseProcessedJTA = false;
                    if (bUseProcessedJTA && mJTAProcessed == null)
                        mJTAProcessed = mHXData.GetProcessedJTA(mJTA);

                    if (bUseProcessedJTA)
                    {
                        int a = mJTAProcessed[i, 0, 0];
                        for (int j = 1; j <= a; j++)
                        {
                            int tubenumber = mJTAProcessed[i, 0, j];
                            Tubes[tubenumber].PIn = p[i];
                            Tubes[tubenumber].hIn = h[i];
                            Tubes[tubenumber].MassflowRate = m[i];
                            Tubes[tubenumber].TIn = T[i];

                            Tubes[tubenumber].Energy();
                            tubeReady[tubenumber] = true;
                        }
                    }
                    else
                    {
                        for (int j = 1; j <= NTubes; j++)
                        {
                            // A receiving tube gets its inlet state from the mix and its neighbour
                            // wall temperatures refreshed as for inlet tubes. It is then marched
                            // and marked ready, so later junctions it feeds can proceed.
                            if (mJTA[i, j] == 1)
                            {
                                Tubes[j].PIn = p[i];
                                Tubes[j].hIn = h[i];
                                Tubes[j].MassflowRate = m[i];
                                Tubes[j].TIn = T[i];
								
                                for (int q = 1; q <= NSegs; q++)
                                {
									for (int t = 0; t < NayBur[j,q].Count; t++)
									{
										if (Tubes[j].Direction == Tubes[((ConductionData)NayBur[j,q][t]).NayTube].Direction)
										{
											((ConductionData)NayBur[j,q][t]).WallT = Tubes[((ConductionData)NayBur[j,q][t]).NayTube].Segments[q].TWall;
										}
										else if (Tubes[j].Direction != Tubes[((ConductionData)NayBur[j,q][t]).NayTube].Direction)
										{
											((ConductionData)NayBur[j, NSegs - q + 1][t]).WallT = Tubes[((ConductionData)NayBur[j,q][t]).NayTube].Segments[q].TWall;
										}
									}
								}
								
                                Tubes[j].Energy();
                                tubeReady[j] = true;
                            }
                        }
                    }
                    #endregion
                    // done stops a junction from being mixed again in later passes.
                    done[i] = true;
                }
                #endregion

                // Reset so that a junction skipped in this pass is checked again in the next one.
                active[i] = true;
            }

            finished = true;
            for (int i = 1; i <= NJunctions; i++)
                if (!done[i])
                {
                    finished = false;
                    break;
                }
        } while (finished == false && iter <= NJunctions);
        #endregion
		
        active = done = null;
        p = m = h = null;
        tubeReady = null;

        // Any junction still not done after the pass limit is an error.
        if (!finished)
            throw new System.ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");

        return 0;
    }
  }
}
