/*
 * Solves a finned microchannel heat exchanger by building one HXFMCTube per tube and then
 * alternating a refrigerant-side pass with an air-side pass until the air residual is within
 * tolerance. Run calls RunIntermediate, which rebuilds the tubes with CreateHX, checks the
 * junction data and prepares the air side and the inlet and outlet boundary states. The
 * refrigerant pass follows the flow from the inlet headers, through intermediate headers or
 * junctions, to the outlet headers. At each header it mixes the upstream tube outlets, splits the
 * flow among the downstream tubes and subtracts header pressure drops. UpdateInletBC fills
 * per-header loss collections that the parallel-flow pass reads, so the boundary update must run
 * first. An optional speed-up computes one representative tube and copies its results onto tubes
 * that would see the same inputs.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;

using MELTEREN.IXSATOR.Correlations;

using MELTEREN.Fluids;


namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// Summary description for HXFMCSolver.
	/// </summary>
	public class HXFMCSolver : HXMCSolver
	{
		/// <summary>
		/// Set once the first time Dispose runs. Run and RunIntermediate check it and throw
		/// ObjectDisposedException when it is set, so a disposed solver cannot start a new
		/// simulation.
		/// </summary>
		private bool mDisposed = false;
		/// <summary>
		/// Recomputed at the start of every Run. It is true only when the solver parameters ask for
		/// the speed-up and ConfirmMCSpeedUp accepts the geometry and air distribution. Both
		/// refrigerant passes read it to choose between calling Energy on every tube and copying
		/// results from a sample tube.
		/// </summary>
		private bool mUseMCHXSpeedUp;
		/// <summary>
		///  Default Constructor.
		/// </summary>
		public HXFMCSolver(): base()
		{
		}
		/// <summary>
		/// Frees up any resources the object holds.
		/// </summary>
		/// <param name="disposing"> </param>
		/// <remarks>
		/// This method must be overriden by all derived classes.  In the overriden method
		/// the derived class must follow three rules.
		/// <list type="1">
		/// <item> <b>1</b> &nbsp;&nbsp;If the derived class holds any managed
		/// or unmanaged references, the method must release those references by
		/// calling their Dispose() or Close() or whatever method they provide.
		/// </item>
		/// <item> <b>2</b> &nbsp;&nbsp;It must check the instance level flag <see cref="TSDTXBase.DisposedFlag"/>
		/// so that references are released only when the free up has not already been done.
		/// </item>
		/// <item> <b>3</b> &nbsp;&nbsp;After releasing all references, at the end of processing,
		/// it must call the Dispose method of the base class so that it gets a chance to free up
		/// its own resources.  Further, this call must happen regardless of whether the
		/// derived class object has already been freed up or not.
		/// </item>
		/// </list>
		/// </remarks>
		protected override void Dispose(bool disposing)
		{
			// The flag keeps this level's cleanup to one pass, even if Dispose is called more than
			// once.
			if (!(this.mDisposed))
			{
				//There are no managed references to release so there is nothing to do at this level
				this.mDisposed = true;
			}

			// The base class is called on every Dispose call, whether or not this level already
			// ran, so the base can release its own resources on its own terms.
			base.Dispose (disposing);
		}

		/// <summary>
		/// CreateHX -instantiates the HX object
		/// </summary>
		protected override void CreateHX()
		{
			// The expected tube count is tubes per bank times banks. For example, 20 tubes per
			// bank in 2 banks gives 40 tubes.
			int NTubes = this.mHXData.MicrochannelGeometryData.NTubesPerBank * this.mHXData.MicrochannelGeometryData.NBanks;

			// The tube list is rebuilt when it is missing or its count differs from the expected
			// count; otherwise the existing list is reused. Its capacity comes from mTotalTubes,
			// which is also the upper bound of the creation loop below.
			if (mTubes == null || this.Tubes.Count != NTubes)
				this.mTubes = new TubeList (this.mTotalTubes);

			// A single template of segment inputs is filled once here. It carries fluid property
			// objects, correlations, fin and material resistances, port and tube geometry,
			// dehumidification settings and critical properties, and every tube later gets a Clone
			// of it.
			HXTubeSegmentInputData mData = new HXTubeSegmentInputData();

			mData.AirProperties = this.mDryAirProps;
			mData.RefrigerantProperties = this.mBriterioProps;
			mData.Correlations = this.mCorrelations;
			mData.FinContactResistance = this.mHXData.FinData.ContactResistance;
			mData.FoulingResistance = this.mHXData.MaterialData.FoulingResistance;
			mData.PortHeight = this.mMCGeometryData.PortHeight;
			mData.PortWidth = this.mMCGeometryData.PortWidth;
			mData.NPorts = this.mMCGeometryData.PortsPerTube;
			mData.PortType = this.mMCGeometryData.PortType;
			double port_dh = 0.0;
			double port_cs = 0.0;
			// The port hydraulic diameter and cross-section area are produced by GetPortDhCS
			// through the two ref locals. It works from the port type and from whichever of width,
			// height, diameter, hydraulic diameter and area apply to that type, and the results
			// are copied into the template just below.
			HXMicrochannelGeometryData.GetPortDhCS((HXMicrochannelPortType) mMCGeometryData.PortType, mMCGeometryData.PortWidth, mMCGeometryData.PortHeight,
				mMCGeometryData.PortDiameter, mMCGeometryData.PortHydraulicDiameter, mMCGeometryData.PortCrossSectionArea, ref port_dh, ref port_cs);
			mData.TubePortHydraulicDiameter = port_dh;
			mData.TubePortCrossSectionArea = port_cs;
			mData.TubeHeight = mMCGeometryData.TubeHeight;
			mData.TubeWidth = mMCGeometryData.TubeWidth;
			mData.UnfinnedTubeExtension = mMCGeometryData.UnfinnedTubeExtension;
			mData.TubeThermalConductivity = this.mHXData.MaterialData.TubeThermalConductivity;
			mData.TubeLength = mMCGeometryData.TubeLength;
			mData.FinThermalConductivity = this.mHXData.MaterialData.FinThermalConductivity;
			mData.Refrigerant = this.mTubeFluid;
			mData.SecondaryFluid = this.mShellFluid;
			mData.DehumidificationMethod = (DehumidificationMethod) this.mHXData.DehumidificationData.DehumidificationMethod;
			mData.WaterMassTransferCorrectionFactor = this.mHXData.DehumidificationData.MassTransferCoefficientFactor;
			mData.FinDepth = this.mHXData.FinData.FinDepth; //Used in the evaporator conductance calc
			double p_crit = 0.0; // in kPa
			double T_crit = 0.0; //in C
			double rho_crit = 0.0; //kg/m3
			// Critical pressure, temperature and density are looked up once for the tube fluid and
			// stored in the template. This keeps each segment from repeating the lookup.
			HXSolver.GetCriticalProperties(mBriterioProps, mTubeFluid, ref p_crit, ref T_crit, ref rho_crit);
			mData.PCrit = p_crit;
			mData.TCrit = T_crit;
			mData.rhoCrit = rho_crit;
			// The template is also kept on the solver as mTubeSegmentInputData, so it stays
			// reachable after the tubes have taken their own clones.
			this.mTubeSegmentInputData = mData;

			HXFMCTube mTube = null;

			// Tubes are indexed from 1 to mTotalTubes inclusive; index 0 is never filled here.
			// Each tube is newly constructed, so no state from an earlier run is carried over.
			for (int index = 1; index <= mTotalTubes; index++)
			{
				// Every tube gets its own clone of the template, so a change a tube makes to its
				// inputs stays in that tube.
				IHXMCSegmentInputData data = (IHXMCSegmentInputData) mData.Clone();

				this.Tubes[index] = new HXFMCTube();
				this.Tubes[index].Index = index;
				this.Tubes[index].Initialize(this.mHXData.MicrochannelGeometryData.NSegments, SegmentType);
				mTube = (HXFMCTube) this.Tubes[index];
				mTube.SetMCTubeInputs(data);
				mTube.UserData = this.UserData;
				mTube.TraceDetails = this.TraceDetails;
				// The tube type, such as inlet, intermediate or plugged, comes from the tube
				// connection data. SuccessiveRefrigerantSide later uses it to run Energy on
				// plugged unused tubes that no junction feeds.
				mTube.TubeType = mHXData.TubeConnections.GetTubeType(index);
			}
		}
	

		/// <summary>
		/// Runs the HX Simulation but does everything upto, but excluding, the iterations.
		/// </summary>
		/// <remarks>
		/// It is primarily intended for use in the design of experiments calculation mode.
		/// Whenever the AV data structure is not valid, the calculations are aborted by returning
		/// an appropriate error code.  Any code calling this method must check the Success property
		/// of the returned results object.
		/// </remarks>
		/// <returns>The results of the simulation.</returns>
		/// <exception cref="ObjectDisposedException">Thrown when object has been disposed
		/// but a method was still called.</exception>
		public override HXCoilResultsOverall RunIntermediate()
		{
			// RunIntermediate is also called by Run, so this check covers both entry points.
			if (mDisposed)
				throw new System.ObjectDisposedException("HXFMCSolver");

			HXCoilResultsOverall mResults = new HXCoilResultsOverall();

			// Tubes are recreated on every run so that inputs taken from mHXData and the current states
			// are copied into each tube before any calculation.
			this.CreateHX();

			//Bounds Check for valid JTA Data
			if (!this.ValidateJTA())
			{
				// A failed JTA validation is ignored only when both RunDimensionsOnly and
				// BypassJTAValidation are set. In every other case the method returns at once with
				// error code -99, before any dimensions or boundary states are computed.
				if (!(this.mHXData.SolverParameters.RunDimensionsOnly && this.mHXData.SolverParameters.BypassJTAValidation))
				{
					mResults.SetError(-99, "Invalid JTA");
					return mResults;
				}
			}

			// The order of the steps below matters. Dimensions come first, then bend radii
			// (serpentine flow only), then air-side averages, air initialization and air heat
			// transfer and pressure drop. The inlet and outlet boundary conditions come last,
			// because UpdateInletBC fills the header loss collections that the refrigerant pass
			// reads.
			this.CalculateDimensions();

			// Bend radii only matter where tubes are joined by bends. Parallel-flow geometries
			// skip this step.
			if(mMCGeometryData.FlowType == (int)MCFlowType.Serpentine)
				this.CalculateBendRadius();

			this.CalculateAirSideAverages();
			this.InitializeAirSide();
			this.CalculateAirHTCDP();
			this.UpdateInletBC();
			this.UpdateOutletBC();

			//if we reach here, then everything's fine
			mResults.SetError(0, "");

			//Copy results
			this.FillOverallResults(mResults);

			return mResults;
		}

		/// <summary>
		/// Runs the HX Simulation.
		/// </summary>
		/// <remarks>
		/// Whenever the AV data structure is not valid, the calculations are aborted by returning
		/// an appropriate error code.  Any code calling this method must check the Success property
		/// of the returned results object.
		/// </remarks>
		/// <returns>The results of the HX simulation.</returns>
		/// <exception cref="ObjectDisposedException">Thrown when object has been disposed
		/// but a method was still called.</exception>
		public override IHXResults Run()
		{
			if (mDisposed)
				throw new System.ObjectDisposedException("HXFMCSolver");

			double[] vals = new double[2];
			string[] headers = {"Iteration", "Air h Residual"};
			double airResidual = 0.0;
			HXCoilResults mResults = new HXCoilResults();
			// The start time is taken before RunIntermediate, so the TimeRequired reported later
			// includes tube creation and boundary setup as well as the iterations.
			DateTime startTime = DateTime.Now;

			// The speed-up decision is made once per Run and does not change while the iterations
			// run.
			this.mUseMCHXSpeedUp = this.mHXData.SolverParameters.ImplementMCHXSpeedUp && ConfirmMCSpeedUp();

			try
			{
				vals[0] = 0;
				vals[1] = 0;

				// The progress callback first gets iteration 0 with a zero residual, then one row
				// per outer iteration, using the two column headers above.
				if(this.updateHandle != null)
					this.updateHandle(headers, vals, null);
					
				// Any error from the setup stage is copied into the coil results and returned
				// without iterating.
				HXCoilResultsOverall res = this.RunIntermediate();

				if (!res.Success())
				{
					mResults.SetError(res.ErrorCode, res.ErrorMessage);
					return mResults;
				}

				// A dimensions-only request stops after the setup stage. The flag is cleared here,
				// so the next Run on the same data performs the full iteration unless the caller
				// sets the flag again.
				if (mHXData.SolverParameters.RunDimensionsOnly)
				{
					mHXData.SolverParameters.RunDimensionsOnly = false;
					this.PopulateOverallResults (mResults);
					return mResults;
				}

				int iterCnt = 0;

				// Each pass solves the refrigerant side over all tubes and then the air side,
				// which returns the residual. The loop goes on while the absolute residual exceeds
				// mSuccessiveAirTolerance and iterCnt is at most mMaxIter. With mMaxIter = 50, at
				// most 51 passes run.
				do
				{
					iterCnt ++;

					// Cancellation is checked before and after the refrigerant pass. It is raised
					// as an ApplicationException, which the handler below turns into error code
					// -7001 with the message "Execution terminated by the user."
					if (this.cancelHandle != null && this.cancelHandle ())
						throw new System.ApplicationException ("Execution terminated by the user.");

					// Microchannel exchangers use the header-based pass. Other exchanger types use
					// the junction-table pass that walks mJTA.
					if (this.mHXData.HXType == HeatExchangerType.MicroChannel)
						this.SuccessiveRefrigerantSide_ParallelFlow();
					else
						this.SuccessiveRefrigerantSide();

					//Check for user interruption
					if (this.cancelHandle != null && this.cancelHandle ())
						throw new System.ApplicationException ("Execution terminated by the user.");

					// The air-side pass uses the tube states just produced by the refrigerant
					// pass. Its residual drives the loop condition and is reported to the progress
					// callback.
					airResidual = this.SuccessiveAirSide();

					vals[0] = iterCnt;
					vals[1] = airResidual;

					if (this.updateHandle != null)
						this.updateHandle(headers, vals, null);

				} while ((Math.Abs(airResidual) > this.mSuccessiveAirTolerance) && iterCnt <= this.mMaxIter);

				DateTime endTime = DateTime.Now;
				TimeSpan ts = endTime - startTime;

				// Elapsed wall-clock seconds and the final iteration count are stored even when
				// the loop stopped on the iteration limit rather than on tolerance.
				mResults.OverallResults.TimeRequired = ts.TotalSeconds;
				mResults.OverallResults.IterationCount = iterCnt;

				// After the iterations end, the refrigerant outlet states and the user-defined
				// cost are computed before the results are read out, so PopulateResults sees the
				// final values.
				this.UpdateRefrigerantIOStates();
				this.CalculateUserDefinedCost();
				//Read out the results;
				this.PopulateResults(mResults);

				mResults.SetError(0, "");

			}
			catch(MELTEREN.Fluids.BRITERIOPropsException ex)
			{
				// Property-library failures map to error code -8999 and carry the library's
				// detailed message. User cancellation and the solver's own consistency failures
				// map to -7001, and any other exception maps to -7999.
				Trace.WriteLine(ex.StackTrace);
				mResults.SetError(-8999, ex.GetDetailedMessage());
			}
			catch(ApplicationException ex)
			{
				// The message joins the exception text, a newline and, when there is one, the
				// inner exception's text, so a wrapped cause is not lost.
				Trace.WriteLine (ex.StackTrace);
                System.Text.StringBuilder msg = new System.Text.StringBuilder();
                msg.Append(ex.Message);
                msg.Append(Environment.NewLine);
                if (ex.InnerException != null)
                    msg.Append(ex.InnerException.Message);

				mResults.SetError(-7001, msg.ToString());
			}
			catch(Exception ex)
			{
				Trace.WriteLine (ex.Message);
				Trace.WriteLine (ex.StackTrace);
				mResults.SetError(-7999, ex.Message);
			}
			return mResults;
		}


		/// <summary>
		/// Calculates the refrigerant states at each tube.  These are outputs of
		/// the calculations.
		/// </summary>
		/// <returns>Zero</returns>
		/// <remarks>
		/// In this method, refrigerant side pressure drop and heat transfer is calculated.
		/// </remarks>
		/// <exception cref="ArgumentException">Thrown when a tube index is asked for which
		/// is not valid.</exception>
		/// <exception cref="ApplicationException">Thrown when stream state is found invalid.
		/// </exception>

		protected double SuccessiveRefrigerantSide_ParallelFlow()
		{
			// Index is declared at method scope because it is reused by several loops that follow.
			int index = 0;
			double DP_InletHeader = 0.0;

			//Reset the IsCalculated flags
			for (index = 1; index <= this.NTubes; index++ )
			{
				this.Tubes[index].IsCalculated = false;
			}

			// Tube 1 and tube NTubesPerBank are treated as end tubes by the speed-up. They are
			// always computed with Energy and are never used as a copy source or target.
			int index1 = 1; 
			int index2 = this.mHXData.MicrochannelGeometryData.NTubesPerBank; 
			
			// These per-header collections are cleared on every call so that the Add calls below,
			// one per header number, start from empty collections on each refrigerant pass.
			this.mHeader_Tube_ContractionDP.Clear ();
			this.mTube_Header_ExpansionDP.Clear ();
			this.mHeaderFrictionDP.Clear ();
			this.mHeaderInletState.Clear ();
			this.mHeaderOutletState.Clear ();
			this.mHeaderOutletFrictionDP.Clear ();
			this.mHeaderExitContractionDP.Clear();

			// hydroData and headerData are shared by every header in this method. Any field not
			// set for the current header keeps the value written for the previous one.
			RefrigerantHTCDPInputs hydroData = new RefrigerantHTCDPInputs ();
			int [] headerData = new int [4];
			headerData[0] = 0;

			double HeaderID = 0.0;

			int nInletConnectedTubes = 0;
			double DP_InletHeaderIncremental = 0;
			//Figure out which Tubes have a tubeside inlet feed.

			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				// For each inlet header, the pressure the tubes see is the stream pressure minus
				// the entry expansion and connecting-tube losses from UpdateInletBC, then minus
				// header friction, then minus the header-to-tube contraction. For example, 1500 −
				// 2 − 3 = 1495; minus 4 gives 1491; minus 1 gives 1490 at the tube inlets.
				if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					nInletConnectedTubes = nInletConnectedTubes + 1;
					this.mHeaderInletState.Add (hdr.HeaderNumber, (HXStreamState)hdr.StreamState.Clone());
					HeaderID = hdr.HeaderDiameter; //Using only Inlet Header Diameter at the moment.

					// A header with zero diameter adds no losses: friction and contraction are
					// stored as zero, the outlet state is an unchanged clone, and the tubes get
					// the header stream pressure directly.
					if (hdr.HeaderDiameter == 0)
					{
						this.mHeaderFrictionDP.Add (hdr.HeaderNumber, 0);
						this.mHeader_Tube_ContractionDP.Add (hdr.HeaderNumber, 0);
						this.mHeaderOutletState.Add (hdr.HeaderNumber, (HXStreamState) hdr.StreamState.Clone());
						DP_InletHeaderIncremental = hdr.StreamState.Pressure;
						
					}
					else
					{
						// The header is modelled as a round duct whose diameter serves as both
						// tube ID and hydraulic diameter, and its area is π·D²/4. For D = 0.02
						// this gives about 3.14e-4.
						hydroData.HeaderID = HeaderID;
						hydroData.TubeID = HeaderID;
						hydroData.TubePortHydraulicDiameter = HeaderID;
						hydroData.TubePortCrossSectionArea = HeaderID *HeaderID *Math.PI /4;
						headerData[1] = hdr.DownStreamTubes.Count;
						hydroData.Temperature = hdr.StreamState.Temperature;
						// The two losses looked up here are the values stored by UpdateInletBC. If
						// that method has not run for this header number, the lookup has nothing
						// to find.
						double newP = hdr.StreamState.Pressure - this.mHeaderEntryExpansionDP[hdr.HeaderNumber] - this.mHeaderInletFrictionDP[hdr.HeaderNumber];
						hydroData.Pressure = newP;
						hydroData.Enthalpy = hdr.StreamState.Enthalpy;
						hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;
						// headerData[0] is 0, which marks no upstream tubes; headerData[1] is the
						// number of tubes fed by this header. Both are passed to the friction and
						// contraction calculations.
						double PressureDrop = CalculateHeaderDP(headerData, hydroData);
						this.mHeaderFrictionDP.Add (hdr.HeaderNumber, PressureDrop);
						hydroData.Pressure = newP - PressureDrop;
						hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;
						HXStreamState outletState = (HXStreamState) hdr.StreamState.Clone();
						outletState.Pressure = hydroData.Pressure;
						this.mHeaderOutletState.Add (hdr.HeaderNumber, outletState);
						double contr = CalculateContractionDP (headerData, hydroData);
						this.mHeader_Tube_ContractionDP.Add (hdr.HeaderNumber, contr);
						DP_InletHeaderIncremental = outletState.Pressure - contr;
					}
					
					//Set tube inlet state
                    HXStreamState mInletState = new HXStreamState();
                    // The tube inlet state is resolved from pressure and enthalpy. For
                    // refrigerants GetInletStreamProperties returns the matching temperature and
                    // quality; glycols and user refrigerants instead keep the header temperature,
                    // set enthalpy to 0 and mark the quality as −1 for liquid.
                    mInletState.SetFluidState(FluidStateParameter.PressureEnthalpy, DP_InletHeaderIncremental, hdr.StreamState.Enthalpy, 0.0);
					double tIn = 0.0, X = 0.0, P = DP_InletHeaderIncremental, h = hdr.StreamState.Enthalpy;
					if (!BRITERIOProps.IsGlycol(mTubeFluid) && !BRITERIOProps.IsUserRefrigerant(mTubeFluid))
					{
                        HXSolver .GetInletStreamProperties(mInletState, this.mBriterioProps, mTubeFluid, ref P, ref tIn, ref X, ref h);
                    }
					else
					{
						P = DP_InletHeaderIncremental;
						h = 0.0;
						tIn = hdr.StreamState.Temperature;
						X = -1; //Liquid
					}
					
					// Every tube fed by this header gets the same inlet pressure, enthalpy and
					// temperature. If the tube is also an inlet stream, that stream's state is
					// updated too, so the stream state and the tube stay in agreement.
					foreach (int tubeIndex in hdr.DownStreamTubes)
					{
						this.Tubes[tubeIndex].PIn = DP_InletHeaderIncremental;
						this.Tubes[tubeIndex].hIn = h;
						this.Tubes[tubeIndex].TIn = tIn;
						if (this.mInletStreams.Contains(tubeIndex))
						{
							mInletState = this.mInletStreams[this.mInletStreams.IndexOf(tubeIndex)].StreamState;
							mInletState.Pressure = DP_InletHeaderIncremental;
							mInletState.Enthalpy = h;
							mInletState.Temperature = tIn;
							mInletState.Quality = X;
						}
					}

				}
			}


			

			//Just Calculate the Inlet Tubes First.  This is a basic backlook.
            if (!this.mUseMCHXSpeedUp)
            {
                // Without the speed-up, every inlet-stream tube is solved with Energy and marked
                // calculated before any downstream header is considered.
                for (index = 0; index < this.NInletStreams; index++)
                {
                    this.Tubes[this.mInletStreams[index].TubeNumber].Energy();
                    this.Tubes[this.mInletStreams[index].TubeNumber].IsCalculated = true;
                }
            }
            else //FT MC HX Speedup - both inlet headers are connected to 1st tube - just calculate the 1st tube
            {
                // With the speed-up, the end tubes that are inlet streams are solved directly.
                // Next, the first inlet tube not yet calculated is solved and recorded in
                // CalculatedTube. The remaining inlet tubes are then filled by copying it, which
                // assumes they all see identical inputs.
                if (this.mInletStreams.Contains(index1) && this.mInletStreams.Contains(index2))
                {
                    this.Tubes[index1].Energy();
                    this.Tubes[index1].IsCalculated = true;
                    this.Tubes[index2].Energy();
                    this.Tubes[index2].IsCalculated = true;
                }
                else if (this.mInletStreams.Contains(index1))
                {
                    this.Tubes[index1].Energy();
                    this.Tubes[index1].IsCalculated = true;
                }
                else if (this.mInletStreams.Contains(index2))
                {
                    this.Tubes[index2].Energy();
                    this.Tubes[index2].IsCalculated = true;
                }
                // CalculatedTube stays −1 only when every inlet tube is already calculated. That
                // happens only when all inlet tubes are end tubes, and the copy loop below skips
                // end tubes, so it then copies nothing.
                int CalculatedTube = -1;
                for (int i = 0; i < this.mInletStreams.Count; i++)
                {
                    if (!this.Tubes[this.mInletStreams[i].TubeNumber].IsCalculated)
                    {
                        this.Tubes[this.mInletStreams[i].TubeNumber].Energy();
                        this.Tubes[this.mInletStreams[i].TubeNumber].IsCalculated = true;
                        CalculatedTube = this.mInletStreams[i].TubeNumber;
                        break;
                    }
                }
                // DuplicateTubesforMCSpeedUp also copies PIn, Index and TubeType from the sample.
                // A copied tube therefore reports the sample's values for these, not the ones
                // assigned from its header above.
                for (index = 0; index < this.NInletStreams; index++)
                {
                    int canonicalIndex = this.mInletStreams[index].TubeNumber;
                    if ((canonicalIndex != CalculatedTube) && (canonicalIndex != index1) && ((canonicalIndex != index2)))
                    {
                        DuplicateTubesforMCSpeedUp(CalculatedTube, this.mInletStreams[index].TubeNumber);
                        this.Tubes[this.mInletStreams[index].TubeNumber].IsCalculated = true;
                    }
                }
            }
			
			//Now recieving flow is quite tedious, but we'll do it in sequence
			//First the Uhdrs - Anywhere from 0 to n
			int nInterHdrs = 0;
			// The number of intermediate headers is both the stop condition of the loop below and
			// the countdown key used when recording a finished header.
			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
					nInterHdrs = nInterHdrs + 1;
			}

			bool FlowFullyDevelopped = false;

			// The keys are the countdown values and the values are header numbers. ContainsValue
			// is used to skip headers that have already been solved, so each intermediate header
			// is solved exactly once.
			Dictionary<int ,int> calculatedTubeHeaders = new Dictionary<int,int> ();
			
			// Intermediate headers can only be solved once all their upstream tubes are
			// calculated, so the headers are swept repeatedly. Each sweep solves whichever headers
			// have become ready, and the loop ends when the countdown reaches zero.
			do // Loop for Upstream Tubes
			{
				foreach (HXHeader hdr in this.mHXData.Headers)
				{
					if (!calculatedTubeHeaders.ContainsValue(hdr.HeaderNumber) && (hdr.HeaderType == HXTubeEndHeaderType.Intermediate))
					{
						double totalHout = 0.0;
						double totalTIn = 0.0;
						double totalMassflow = 0.0;
						double totalPIn = 0.0;
						
						foreach (int tubeIndex in hdr.UpStreamTubes)
						{
							
							// Flow counts as fully developed only when every upstream tube of this
							// header is calculated. The first uncalculated tube clears the flag
							// and ends the check.
							if(!this.Tubes[tubeIndex].IsCalculated) //If One of the Tubes is not unfinished then exit loop.
							{
								FlowFullyDevelopped = false;
								break;
							}
							else
							{
								FlowFullyDevelopped = true;
							}
						}

						if(FlowFullyDevelopped)
						{
							// The tube-to-header expansion loss is averaged over the upstream
							// tubes, each evaluated at its own outlet state. When the header
							// diameter is zero, the sum stays zero and the average is zero.
							double Hdrexpansion = 0;
                            if (hdr.HeaderDiameter > 0.0)
							{
								foreach (int tubeIndex in hdr.UpStreamTubes)
								{
                                    hydroData.Pressure = this.Tubes[tubeIndex].POut;
                                    hydroData.Temperature = this.Tubes[tubeIndex].TOut;
                                    hydroData.Enthalpy = this.Tubes[tubeIndex].hOut;

                                    Hdrexpansion += CalculateExpansionDP(headerData, hydroData);
								}
							}

							Hdrexpansion = Hdrexpansion / hdr.UpStreamTubes.Count;
							this.mTube_Header_ExpansionDP.Add(hdr.HeaderNumber , Hdrexpansion);
							

							// The header inlet state mixes the upstream tubes. Temperature and
							// enthalpy are weighted by mass flow, and pressure is a plain mean.
							// For example, tubes at 0.01 and 0.03 with enthalpies 250 and 270 mix
							// to (2.5 + 8.1) / 0.04 = 265.
							foreach (int tubeIndex in hdr.UpStreamTubes)
							{
								totalHout += (this.Tubes[tubeIndex].hOut * this.Tubes[tubeIndex].MassflowRate);
								totalPIn += (this.Tubes[tubeIndex].POut);
								totalTIn += (this.Tubes[tubeIndex].TOut * this.Tubes[tubeIndex].MassflowRate);
								totalMassflow += this.Tubes[tubeIndex].MassflowRate;
							}

							totalPIn = totalPIn / hdr.UpStreamTubes.Count;
							totalTIn /= totalMassflow;
							totalHout /= totalMassflow;

							// The header pressure is the mean tube outlet pressure minus the
							// averaged expansion loss. The header stream state itself is changed
							// here, and it is also recorded as this header's inlet state.
							hdr.StreamState.Pressure =  totalPIn - Hdrexpansion;
							hdr.StreamState.Temperature = totalTIn;
							hdr.StreamState.Enthalpy = totalHout;
							hdr.StreamState.MassFlowRate = totalMassflow;
							this.mHeaderInletState.Add (hdr.HeaderNumber, hdr.StreamState);

							// From here on, headerData describes this header: the number of
							// upstream and downstream tubes used by the friction and contraction
							// calculations.
							headerData[0] = hdr.UpStreamTubes.Count;
							headerData[1] = hdr.DownStreamTubes.Count;

							HeaderID = hdr.HeaderDiameter;
							double HdrDP = 0;
							if (HeaderID > 0.0)
							{
								hydroData.HeaderID = HeaderID;
								hydroData.TubeID = HeaderID;
								hydroData.TubePortHydraulicDiameter = HeaderID;
								hydroData.TubePortCrossSectionArea = HeaderID *HeaderID *Math.PI /4;
								hydroData.Temperature = hdr.StreamState.Temperature;
								hydroData.Pressure = hdr.StreamState.Pressure;
								hydroData.Enthalpy = hdr.StreamState.Enthalpy;
								hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;

								HdrDP = CalculateHeaderDP(headerData, hydroData);
							}
							this.mHeaderFrictionDP.Add (hdr.HeaderNumber, HdrDP);

							// The header outlet state is a clone of the inlet state with header
							// friction taken off. The contraction into the downstream tubes is
							// then taken off that, which gives the tubes' inlet pressure.
							HXStreamState outletState = (HXStreamState) hdr.StreamState.Clone();
							outletState.Pressure = hdr.StreamState.Pressure - HdrDP;
							this.mHeaderOutletState.Add (hdr.HeaderNumber, outletState);
							hydroData.Pressure = outletState.Pressure;
							hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;
							double contr = 0.0;
							if (HeaderID > 0.0)
							{
								contr = CalculateContractionDP (headerData, hydroData);
							}
							this.mHeader_Tube_ContractionDP.Add (hdr.HeaderNumber, contr);
							
							// update mass flow rate
							double peressure = outletState.Pressure - contr;
							double hin = totalHout;
							double tIn = totalTIn;
							double massflow = 0;
							// The mixed flow is split equally among the downstream tubes. For
							// example, 0.04 split over 4 tubes gives 0.01 each.
							massflow =  totalMassflow / hdr.DownStreamTubes.Count;
							if(!this.mUseMCHXSpeedUp)
							{
								foreach (int tubeIndex in hdr.DownStreamTubes)
								{
									this.Tubes[tubeIndex].PIn = peressure;
									this.Tubes[tubeIndex].TIn = tIn;
									this.Tubes[tubeIndex].hIn = hin;
									this.Tubes[tubeIndex].MassflowRate = massflow;
									this.Tubes[tubeIndex].Energy();
									this.Tubes[tubeIndex].IsCalculated = true;
								}
							}
							else //MC HX Speedup
							{
								// With the speed-up, downstream tubes are solved with Energy until
								// the first tube that is not an end tube is solved. That tube, nk,
								// becomes the sample. Later tubes that are not end tubes copy nk,
								// and end tubes are still solved with Energy.
								bool j = false;
								int nk = 0;
								foreach (int tubeIndex in hdr.DownStreamTubes)
								{
									if (j == false)
									{
										this.Tubes[tubeIndex].PIn = peressure;
										this.Tubes[tubeIndex].hIn = hin;
										this.Tubes[tubeIndex].TIn = tIn;
										this.Tubes[tubeIndex].MassflowRate = massflow;
										this.Tubes[tubeIndex].Energy();
										this.Tubes[tubeIndex].IsCalculated = true;
										//Set the sample tube (row) if it is not the header tubes
										if ((tubeIndex != index1) && (tubeIndex != index2))
										{
											j = true;
											nk = tubeIndex;
										}
									}
									else
									{
										this.Tubes[tubeIndex].PIn = peressure;
										this.Tubes[tubeIndex].hIn = hin;
										this.Tubes[tubeIndex].TIn = tIn;
										this.Tubes[tubeIndex].MassflowRate = massflow;
										if ((tubeIndex != index1) && (tubeIndex != index2))
										{
											DuplicateTubesforMCSpeedUp (nk,tubeIndex);
										}
										else
										{
											this.Tubes[tubeIndex].Energy();
										}

										this.Tubes[tubeIndex].IsCalculated = true;
									}
								}
							}

							// The header is recorded under the current countdown value, and the
							// countdown drops by one. When it reaches zero the sweep loop stops.
							calculatedTubeHeaders.Add (nInterHdrs,hdr.HeaderNumber);
							nInterHdrs = nInterHdrs - 1;
						}
					}
				}
			} while (nInterHdrs > 0);

			//Finally Let the counter flow recieve the air to complete tube computation.
			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				// Outlet headers take their state from all upstream tubes in the same way as
				// intermediate headers. They feed no tubes, so only their own pressure losses are
				// computed.
				if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
				{
					//Set flow 
					double totalHout = 0.0;
					double totalTIn = 0.0;
					double totalMassflow = 0.0;
					double totalPIn = 0.0;
					
					foreach (int tubeIndex in hdr.UpStreamTubes)
					{
						totalHout += (this.Tubes[tubeIndex].hOut * this.Tubes[tubeIndex].MassflowRate);
						totalPIn += (this.Tubes[tubeIndex].POut);
						totalTIn += (this.Tubes[tubeIndex].TOut * this.Tubes[tubeIndex].MassflowRate);
						totalMassflow += this.Tubes[tubeIndex].MassflowRate;
					}

					// The expansion loss reuses hydroData and headerData as the previous header
					// left them, apart from the pressure, temperature and enthalpy set for each
					// upstream tube.
					double Hdrexpansion = 0;
                    if (hdr.HeaderDiameter > 0.0)
					{
						foreach (int tubeIndex in hdr.UpStreamTubes)
						{
                            hydroData.Pressure = this.Tubes[tubeIndex].POut;
                            hydroData.Temperature = this.Tubes[tubeIndex].TOut;
                            hydroData.Enthalpy = this.Tubes[tubeIndex].hOut;

                            Hdrexpansion += CalculateExpansionDP(headerData, hydroData);
						}
					}

					Hdrexpansion = Hdrexpansion / hdr.UpStreamTubes.Count;
					this.mTube_Header_ExpansionDP.Add(hdr.HeaderNumber , Hdrexpansion);
				
					totalPIn = totalPIn / hdr.UpStreamTubes.Count;
					totalTIn /= totalMassflow;
					totalHout /= totalMassflow;

					hdr.StreamState.Pressure =  totalPIn - Hdrexpansion;
					hdr.StreamState.Temperature = totalTIn;
					hdr.StreamState.Enthalpy = totalHout;
					hdr.StreamState.MassFlowRate = totalMassflow;
					this.mHeaderInletState.Add (hdr.HeaderNumber, hdr.StreamState);

					
					// The tube counts are set before the header friction call, so that call sees
					// this header's upstream and downstream tube counts.
					headerData[0] = hdr.UpStreamTubes.Count;
					headerData[1] = hdr.DownStreamTubes.Count;
					
					HeaderID = hdr.HeaderDiameter;

					double HdrDP = 0;
					if (HeaderID > 0.0)
					{
						hydroData.HeaderID = HeaderID;
						hydroData.TubeID = HeaderID;
						hydroData.TubePortHydraulicDiameter = HeaderID;
						hydroData.TubePortCrossSectionArea = HeaderID *HeaderID *Math.PI /4;
						hydroData.Temperature = hdr.StreamState.Temperature;
						hydroData.Pressure = hdr.StreamState.Pressure;
						hydroData.Enthalpy = hdr.StreamState.Enthalpy;
						hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;

						HdrDP = CalculateHeaderDP(headerData, hydroData);
					}
					this.mHeaderFrictionDP.Add (hdr.HeaderNumber, HdrDP);
					// The header stream pressure is lowered by friction before it is cloned into
					// the outlet state, so the recorded outlet state already includes that loss.
					hdr.StreamState.Pressure = hdr.StreamState.Pressure - HdrDP;

					HXStreamState outletState = (HXStreamState) hdr.StreamState.Clone();
					this.mHeaderOutletState.Add (hdr.HeaderNumber, outletState);


					// The exit contraction into the connecting pipe is computed only when both the
					// header diameter and the connecting tube diameter are positive; otherwise it
					// is stored as zero.
					double ExitContraction = 0;
					if (HeaderID > 0.0) //DP / bend to/from tubes are defaults until the inlet/outlet header is defined.
					{
                        if (hdr.ConnectingTubeID > 0.0) ExitContraction = CalculateHeaderEntryExitDP(hdr);
					}
					this.mHeaderExitContractionDP.Add (hdr.HeaderNumber, ExitContraction);

					// The connecting-pipe friction is evaluated at the header state after the exit
					// contraction has been taken off.
					HXStreamState mIntermediateState = (HXStreamState) hdr.StreamState.Clone();
					mIntermediateState.Pressure = mIntermediateState.Pressure - ExitContraction;
					this.mHeaderOutletFrictionDP.Add (hdr.HeaderNumber, CalculateHeaderInletOutletConnectingTubeDP(hdr, mIntermediateState));

					// The final header pressure subtracts every stored loss from the mean tube
					// outlet pressure. For example, 1400 − 1 (expansion) − 2 (friction) − 0.5
					// (contraction) − 3 (connecting pipe) = 1393.5.
					DP_InletHeader = totalPIn - this.mTube_Header_ExpansionDP[hdr.HeaderNumber] - this.mHeaderFrictionDP[hdr.HeaderNumber] - this.mHeaderExitContractionDP[hdr.HeaderNumber] - this.mHeaderOutletFrictionDP[hdr.HeaderNumber];
					hdr.StreamState.Pressure = DP_InletHeader;
				}
			}


			// Every tube must have been marked calculated by this point. A missing one raises an
			// ApplicationException naming the tube, which Run reports with error code −7001.
			for (index = 1; index <= this.NTubes; index++)
			{
				if(!this.Tubes[index].IsCalculated)
					throw new ApplicationException("Not calculated, Tube_:" + index.ToString());
			}



			return 0;
		}


        /// <summary>
        /// Returns the friction pressure drop in the pipe that connects an inlet or outlet header
        /// to the rest of the circuit. It is zero when the pipe has no diameter or no length. Fluid
        /// properties are taken from the given state, or from the header's own stream state when
        /// the state is null.
        /// </summary>
        protected double CalculateHeaderInletOutletConnectingTubeDP(HXHeader hdr , HXStreamState state)
        {
            double totalPressureDrop_Header = 0.0;
            RefrigerantHTCDPInputs hydroData = new RefrigerantHTCDPInputs();
            if (hdr.ConnectingTubeID == 0.0 || hdr.ConnectingTubeLength == 0.0) return 0; //No Connecting pipe, so no DP.
            if (state == null) state = hdr.StreamState;
            // Properties are evaluated at the given state's pressure, enthalpy and temperature,
            // but the mass flow below always comes from the header's own stream state.
            HXSegment.FillPressureDropProperties(hydroData, mBriterioProps,mTubeFluid, state.Pressure, state.Enthalpy,state.Temperature);

        
            hydroData.MassFlowRate = hdr.StreamState.MassFlowRate;
            hydroData.ConnectingTubeID = hdr.ConnectingTubeID;
            hydroData.HeaderID = hdr.HeaderDiameter;
            hydroData.SegmentLength = hdr.ConnectingTubeLength;
            hydroData.TubePortHydraulicDiameter = hydroData.ConnectingTubeID;
            // The pipe is treated as a round duct, so the area is π·D²/4. For D = 0.01 this gives
            // about 7.85e-5.
            hydroData.TubePortCrossSectionArea = Math.Pow(hydroData.ConnectingTubeID, 2) * Math.PI * 0.25;

            // hydroData.Quality, passed here, is the only quality value the correlation receives.
            totalPressureDrop_Header = HXTFMCCorrelations.GetDPFromPhase(this.mCorrelations, hydroData, hydroData.Quality);

            return totalPressureDrop_Header;

        }

		/// <summary>
		/// Calculates the refrigerant states at each tube.  These are outputs of
		/// the calculations.
		/// </summary>
		/// <returns>Zero</returns>
		/// <remarks>
		/// In this method, refrigerant side pressure drop and heat transfer is calculated.
		/// </remarks>
		/// <exception cref="ArgumentException">Thrown when a tube index is asked for which
		/// is not valid.</exception>
		/// <exception cref="ApplicationException">Thrown when stream state is found invalid.
		/// </exception>
		protected override double SuccessiveRefrigerantSide()
		{
			int i, l;
			// These arrays are indexed 1 to NJunctions, so element 0 is unused. headerPress[l]
			// means "all upstream tubes of junction l are calculated" and is re-checked on every
			// pass.
			bool[] headerPress = new bool[this.NJunctions + 1];
			bool[] junctionCalculated = new bool[this.NJunctions + 1];
			bool allDone;
			double pressIncremental, hIncremental, tubeMassflow, currMassflow, tIncremental;
			double[] pressureIncremental = new double[this.NJunctions + 1];
			double[] hinIncremental = new double[this.NJunctions + 1];
			double[] massFlowIncremental = new double[this.NJunctions + 1];
			double[] tIncremental1 = new double[this.NJunctions + 1];

			for (l = 1; l <= this.NJunctions; l++ )
			{
				junctionCalculated[l] = false;
				headerPress[l] = true;
			}

			//Reset the IsCalculated flags
			for (i = 1; i <= this.NTubes; i++ )
			{
				this.Tubes[i].IsCalculated = false;
			}

			RefrigerantHTCDPInputs hydroData = new RefrigerantHTCDPInputs ();
			int [] headerData = new int [4];

			double DP_InletHeader = 0.0;

			// For parallel flow, the inlet header friction uses the first inlet tube's state, and
			// the header flow is that tube's mass flow times the number of inlet streams. For
			// example, 0.005 × 8 = 0.04. The diameter comes from the first inlet header found.
			if(this.mMCGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
			{
				headerData[0] = 0;
				headerData[1] = this.NInletStreams;
				hydroData.Temperature = this.Tubes[this.mInletStreams[0].TubeNumber].TIn;
				hydroData.Pressure = this.Tubes[this.mInletStreams[0].TubeNumber].PIn;
				hydroData.Enthalpy = this.Tubes[this.mInletStreams[0].TubeNumber].hIn;
				// The product assumes that every inlet stream carries the same mass flow as the
				// first one.
				hydroData.MassFlowRate = this.Tubes[this.mInletStreams[0].TubeNumber].MassflowRate * this.NInletStreams;
            
                
				double HeaderID = 0.0;
				bool calculated = false;
				foreach (HXHeader hdr in this.mHXData.Headers)
				{
					if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
					{
						calculated = true;
						HeaderID = hdr.HeaderDiameter;
						break;
					}
				}

                if (!calculated)
                    throw new ApplicationException("No inlet headers present. This model requires inlet headers.");

				hydroData.HeaderID = HeaderID;
				hydroData.TubeID = HeaderID;
				hydroData.TubePortHydraulicDiameter = HeaderID;
				hydroData.TubePortCrossSectionArea = HeaderID *HeaderID *Math.PI /4;

				DP_InletHeader = CalculateHeaderDP(headerData, hydroData);
			}
			else
			{
				headerData[0] = 0;
				headerData[1] = this.NInletStreams;
				double HeaderID = 0.0;
				bool calculated = false;
				// For other flow types the loop keeps going, so the diameter of the last inlet
				// header listed is used. A zero diameter means no inlet contraction loss.
				foreach (HXHeader hdr in this.mHXData.Headers)
				{
					if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
					{
						calculated = true;
						HeaderID = hdr.HeaderDiameter;
					}
				}

                if (!calculated)
                    throw new ApplicationException("No inlet headers present. This model requires inlet headers.");

				if (HeaderID != 0.0)
				{
					hydroData.Pressure = this.Tubes[this.mInletStreams[0].TubeNumber].PIn;
					hydroData.Enthalpy = this.Tubes[this.mInletStreams[0].TubeNumber].hIn;
					hydroData.HeaderID = HeaderID;
					hydroData.MassFlowRate = this.Tubes[this.mInletStreams[0].TubeNumber].MassflowRate * this.NInletStreams;
					DP_InletHeader = CalculateContractionDP(headerData, hydroData);
				}
				else
				{
					DP_InletHeader = 0;
				}
			}

			int index1 = 1;
			int index2 = this.mHXData.MicrochannelGeometryData.NTubesPerBank;

			//Just Calculate the Inlet Tubes First.  This is a basic backlook.
            if (!this.mUseMCHXSpeedUp)
            {
                // PIn is lowered by the inlet header loss only while Energy runs and is then
                // restored. Run calls this method on every outer iteration, while UpdateInletBC
                // sets PIn only once, so restoring it keeps the loss from being taken off again on
                // each iteration.
                for (i = 0; i < this.NInletStreams; i++)
                {
                    this.Tubes[this.mInletStreams[i].TubeNumber].PIn = this.Tubes[this.mInletStreams[i].TubeNumber].PIn - DP_InletHeader;
                    this.Tubes[this.mInletStreams[i].TubeNumber].Energy();
                    this.Tubes[this.mInletStreams[i].TubeNumber].IsCalculated = true;
                    this.Tubes[this.mInletStreams[i].TubeNumber].PIn = this.Tubes[this.mInletStreams[i].TubeNumber].PIn + DP_InletHeader;
                }
            }
            else //FT MC HX Speedup - both inlet headers are connected to 1st tube - just calculate the 1st tube
            {
                // This is the same speed-up selection as in the parallel-flow pass: end tubes that
                // are inlet streams are solved, then one more inlet tube is solved as the sample,
                // and the rest are copied from it. Here each solved or copied tube also gets the
                // temporary PIn adjustment.
                if (this.mInletStreams.Contains(index1) && this.mInletStreams.Contains(index2))
                {
                    this.Tubes[index1].PIn = this.Tubes[index1].PIn - DP_InletHeader;
                    this.Tubes[index1].Energy();
                    this.Tubes[index1].IsCalculated = true;
                    this.Tubes[index1].PIn = this.Tubes[index1].PIn + DP_InletHeader;
                    this.Tubes[index2].PIn = this.Tubes[index2].PIn - DP_InletHeader;
                    this.Tubes[index2].Energy();
                    this.Tubes[index2].IsCalculated = true;
                    this.Tubes[index2].PIn = this.Tubes[index2].PIn + DP_InletHeader;
                }
                else if (this.mInletStreams.Contains(index1))
                {
                    this.Tubes[index1].PIn = this.Tubes[index1].PIn - DP_InletHeader;
                    this.Tubes[index1].Energy();
                    this.Tubes[index1].IsCalculated = true;
                    this.Tubes[index1].PIn = this.Tubes[index1].PIn + DP_InletHeader;
                }
                else if (this.mInletStreams.Contains(index2))
                {
                    this.Tubes[index2].PIn = this.Tubes[index2].PIn - DP_InletHeader;
                    this.Tubes[index2].Energy();
                    this.Tubes[index2].IsCalculated = true;
                    this.Tubes[index2].PIn = this.Tubes[index2].PIn + DP_InletHeader;
                }
                int CalculatedTube = -1;
                for (int i1 = 0; i1 < this.mInletStreams.Count; i1++)
                {
                    if (!this.Tubes[this.mInletStreams[i1].TubeNumber].IsCalculated)
                    {
                        this.Tubes[this.mInletStreams[i1].TubeNumber].PIn = this.Tubes[this.mInletStreams[i1].TubeNumber].PIn - DP_InletHeader;
                        this.Tubes[this.mInletStreams[i1].TubeNumber].Energy();
                        this.Tubes[this.mInletStreams[i1].TubeNumber].IsCalculated = true;
                        CalculatedTube = this.mInletStreams[i1].TubeNumber;
                        this.Tubes[this.mInletStreams[i1].TubeNumber].PIn = this.Tubes[this.mInletStreams[i1].TubeNumber].PIn + DP_InletHeader;
                        break;
                    }
                }
                for (i = 0; i < this.NInletStreams; i++)
                {
                    int canonicalIndex = this.mInletStreams[i].TubeNumber;
                    if ((canonicalIndex != CalculatedTube) && (canonicalIndex != index1) && ((canonicalIndex != index2)))
                    {
                        this.Tubes[this.mInletStreams[i].TubeNumber].PIn = this.Tubes[this.mInletStreams[i].TubeNumber].PIn - DP_InletHeader;
                        DuplicateTubesforMCSpeedUp(CalculatedTube, this.mInletStreams[i].TubeNumber);
                        this.Tubes[this.mInletStreams[i].TubeNumber].IsCalculated = true;
                        this.Tubes[this.mInletStreams[i].TubeNumber].PIn = this.Tubes[this.mInletStreams[i].TubeNumber].PIn + DP_InletHeader;
                    }
                }
            }
			
			// Plugged unused tubes are run through Energy but are not marked calculated here. No
			// junction is expected to list them as upstream tubes.
			for (i = 1; i <= NTubes; i++)
			{
				if (this.mTubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
				{
					this.Tubes[i].Energy ();
				}
			}

			//
			//Heat Transfer calcs in all the other tubes
			if (this.NJunctions >= 1)
			{
				// Each pass solves every junction whose upstream tubes (mJTA = −1) are all
				// calculated, and solving it calculates its downstream tubes (mJTA = 1). The loop
				// ends when every junction is done or once the pass count exceeds NJunctions, and
				// a count above NJunctions raises an ApplicationException.
				int nIterCnt = 0;

				do
				{
					if (this.cancelHandle != null && this.cancelHandle ())
						throw new System.ApplicationException ("Execution terminated by the user.");

					nIterCnt++;

					for (l = 1; l <= this.NJunctions; l++)
					{
						if(!junctionCalculated[l])
						{
							// One uncalculated upstream tube is enough to postpone junction l to a
							// later pass.
							for (i = 1; i <= this.NTubes; i++)
							{
								if((this.mJTA[l, i] == -1) && !this.Tubes[i].IsCalculated)
								{
									headerPress[l] = false;
									break;
								}
							}

							if (headerPress[l])
							{
								//Calculate flow into header
								double hout = 0.0, tIn = 0.0, tIn2 = 0.0, nDown = 0.0, massflow = 0.0, DP_AverageHeader = 0.0;
								double pressureining = 0.0;
								int upTube = 0, downTube = 0;
								pressureining = 0.0;
								// The scan collects the mass-weighted enthalpy and temperature,
								// the total flow, the summed outlet pressures and the count of
								// upstream tubes, and also counts the downstream tubes. upTube and
								// downTube end up as the last matching tube of each kind.
								for (i = 1; i <= this.NTubes; i++)
								{   //Face Up, Flow Down
									if(this.mJTA[l, i] == -1)
									{
										upTube = i;
										hout = hout + (this.Tubes[i].MassflowRate * this.Tubes[i].hOut);
										massflow = massflow + this.Tubes[i].MassflowRate;
										pressureining = pressureining + this.Tubes[i].POut;
										tIn = tIn + (this.Tubes[i].MassflowRate * this.Tubes[i].TOut);
										tIn2++;
										// Integer division gives the bank number. With
										// NTubesPerBank = 10, tube 5 gives 5/11 + 1 = 1 and tube
										// 15 gives 15/11 + 1 = 2. The last upstream tube in the
										// scan decides the value.
										headerData[2] = i / (this.NTubesPerBank + 1) + 1; // Number of Banks
									}
									//Face DOwn, Flow Up
									if(this.mJTA[l, i] == 1)
									{
										downTube = i;
										nDown = nDown + 1.0;
										headerData[3] = i / (this.NTubesPerBank + 1) + 1; //Number of Banks
									}
								}
								// A junction with no upstream tubes, no downstream tubes or zero
								// total flow stops the pass with an ApplicationException, instead
								// of producing NaN or infinite inlet states.
								if ((tIn2 == 0.0) || (nDown == 0.0) || (massflow == 0.0))
									throw new ApplicationException("Division by zero in Successive Refrigerant Iteration");

								// Only parallel flow takes an intermediate header friction loss
								// off the mixed pressure. Other flow types pass on the mean
								// upstream outlet pressure unchanged.
								if (this.mMCGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
								{
									headerData[0] = (int) tIn2;
									headerData[1] = (int) nDown;
									hydroData.Pressure = pressureining / tIn2;
									hydroData.Enthalpy = hout /  massflow;
									hydroData.MassFlowRate = massflow;
									hydroData.Temperature = tIn / massflow;

									double HeaderID = 0.0;
									bool calculated = false;
									// With more than one bank, the header used is the intermediate
									// header that lists both upTube upstream and downTube
									// downstream. With a single bank, the first intermediate
									// header found is used.
									if (this.NBanks > 1)
									{
										foreach (HXHeader hdr in this.mHXData.Headers)
										{
											if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
											{
												if(hdr.HasUpStreamTube (upTube) && hdr.HasDownStreamTube (downTube))
												{
													calculated = true;
													HeaderID = hdr.HeaderDiameter;
													break;
												}
											}	
										}
									}
									else
									{
										foreach (HXHeader hdr in this.mHXData.Headers)
										{
											if (hdr.HeaderType == HXTubeEndHeaderType.Intermediate)
											{
													calculated = true;
													HeaderID = hdr.HeaderDiameter;
													break;
											}	
										}
									}
									if (!calculated)
										throw new ApplicationException("No intermediate headers found. This model requires intermdiate headers.");

									hydroData.HeaderID = HeaderID;
									hydroData.TubePortCrossSectionArea = Math.PI * HeaderID * HeaderID  / 4.0;
									DP_AverageHeader = CalculateHeaderDP(headerData, hydroData);
									// The downstream inlet pressure is the mean upstream outlet
									// pressure minus header friction. The flow is split evenly,
									// for example 0.03 over 3 tubes gives 0.01 each.
									pressIncremental = pressureining / tIn2 - DP_AverageHeader;
									hIncremental = hout /  massflow;
									currMassflow = massflow / nDown;
									tIncremental = tIn / massflow;
								}
								else
								{
									pressIncremental = pressureining / tIn2;
									hIncremental = hout /  massflow;
									currMassflow = massflow / nDown;
									tIncremental = tIn / massflow;
								}
								//Store the conditions passed on to the downstream tubes of the header
								pressureIncremental[l] = pressIncremental;
								// These stored per-junction inlet values are not read again inside
								// this method.
								hinIncremental[l] = hIncremental;
								massFlowIncremental[l] = currMassflow;
								tIncremental1[l] = tIncremental;
							
                                
								// Without the speed-up, every downstream tube of the junction gets
								// the same inlet state and is solved with Energy.
								if (!this.mUseMCHXSpeedUp)
								{
									for (i = 1; i <= NTubes; i++)
									{
										if(this.mJTA[l, i] == 1) //Flow Coming Down here
										{
											this.Tubes[i].PIn = pressIncremental;
											this.Tubes[i].hIn = hIncremental;
											this.Tubes[i].TIn = tIncremental;
											this.Tubes[i].MassflowRate = currMassflow;
											this.Tubes[i].Energy();
											this.Tubes[i].IsCalculated = true;
										}
									}
								}
								else //MC HX Speedup
								{
									// With the speed-up, the first downstream tube that is not an
									// end tube becomes the sample nk. Later tubes that are not end
									// tubes copy it, and end tubes are always solved with Energy.
									bool j = false;
									int nk = 0;
									for (i = 1; i <= NTubes; i++)
									{
										if(this.mJTA[l, i] == 1) //Flow Coming Down here
										{
											if (j == false)
											{
												this.Tubes[i].PIn = pressIncremental;
												this.Tubes[i].hIn = hIncremental;
												this.Tubes[i].TIn = tIncremental;
												this.Tubes[i].MassflowRate = currMassflow;
												this.Tubes[i].Energy();
												this.Tubes[i].IsCalculated = true;
												//Set the sample tube (row) if it is not the header tubes
												if ((i != index1) && (i != index2))
												{
													j = true;
													nk = i;
												}
											}
											else
											{
												this.Tubes[i].PIn = pressIncremental;
												this.Tubes[i].hIn = hIncremental;
												this.Tubes[i].TIn = tIncremental;
												this.Tubes[i].MassflowRate = currMassflow;
												if ((i != index1) && (i != index2))
												{
													DuplicateTubesforMCSpeedUp (nk,i);
												}
												else
												{
													this.Tubes[i].Energy();
												}
												this.Tubes[i].IsCalculated = true;
											}
										}
									}
								}
								// Once solved, a junction is skipped on later passes, so its
								// downstream tubes are not recomputed within this call.
								junctionCalculated[l] = true;
							}
						}
						// Resetting the flag lets the readiness check start fresh for this
						// junction on the next pass.
						headerPress[l] = true;
					}

					allDone = true;

					for (l = 1; l <= this.NJunctions; l++)
					{
						if(!junctionCalculated[l])
						{
							allDone = false;
							break;
						}
					}
				}
				while(!allDone && nIterCnt <= this.NJunctions);

				// Reaching this limit means some junction never had all of its upstream tubes
				// calculated within NJunctions + 1 passes.
				if (nIterCnt > this.NJunctions)
					throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
			}

			//Calculate Overall pressure and exit conditions
			tIncremental = 0.0;
			hIncremental = 0.0;
			tubeMassflow = 0.0;
			pressIncremental = 0.0;
			currMassflow = 0.0;
			DP_InletHeader = 0.0;

			// The variables are reused here. currMassflow counts the outlet streams, and
			// pressIncremental sums their outlet pressures for a plain mean.
			for (i = 0; i < this.NOutletStreams; i++)
			{
				hIncremental += (this.Tubes[this.mOutletStreams[i].TubeNumber].MassflowRate * this.Tubes[this.mOutletStreams[i].TubeNumber].hOut);
				tIncremental += (this.Tubes[this.mOutletStreams[i].TubeNumber].MassflowRate * this.Tubes[this.mOutletStreams[i].TubeNumber].TOut);
				tubeMassflow += this.Tubes[this.mOutletStreams[i].TubeNumber].MassflowRate;
				pressIncremental += this.Tubes[this.mOutletStreams[i].TubeNumber].POut;
				currMassflow++;
			}

			// Only parallel flow applies an outlet header friction. It uses the mean outlet
			// pressure and the mass-weighted enthalpy and temperature, with the diameter of the
			// first outlet header found.
			if (this.mMCGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
			{
				//Increment header info
				headerData[0] = (int) currMassflow;
				headerData[1] = 0;
				hydroData.Pressure = pressIncremental / currMassflow;
				hydroData.Enthalpy = hIncremental / tubeMassflow;
				hydroData.Temperature = tIncremental / tubeMassflow;
				hydroData.MassFlowRate = tubeMassflow;

				double HeaderID = 0.0;
				bool calculated = false;
				foreach (HXHeader hdr in this.mHXData.Headers)
				{
					if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
					{
						calculated = true;
						HeaderID = hdr.HeaderDiameter;
						break;
					}
				}
                
                if (!calculated)
                    throw new ApplicationException("No outlet header found. This model requires Outlet headers.");

				hydroData.HeaderID = HeaderID;
				hydroData.TubePortCrossSectionArea = Math.PI * HeaderID * HeaderID  / 4.0;
				DP_InletHeader = CalculateHeaderDP(headerData, hydroData);

				// The outlet header loss is taken off every outlet tube's POut. This changes the
				// tube's stored outlet pressure, not a copy.
				for (i = 0; i < this.NOutletStreams; i++)
				{
					this.Tubes[this.mOutletStreams[i].TubeNumber].POut = this.Tubes[this.mOutletStreams[i].TubeNumber].POut -DP_InletHeader;
				}
			}
			
			return 0;
		}

		/// <summary>
		/// Checks if both Inlet Headers are connected to the same single tube.  If so
        /// the speed up mechanism cannot be employed.
		/// <remarks>
		/// This is called from the Run() method.
        /// </remarks>
		/// </summary>
        
        private bool ConfirmMCSpeedUp()
        {
            // Any second inlet header rules out the speed-up. Multiple columns and a non-uniform
            // air velocity also rule it out, because tubes could then see different inputs.
            int headerCount = 0;
            foreach (HXHeader hdr in this.mHXData.Headers)
            {
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					headerCount += 1;
                    if (headerCount > 1)
                        return false;
				}
					 
				}
            if (this.mHXData.NColumns > 1) return false;
            if(!TestForUniformVelocity())return false;
            return true;
        }

        /// <summary>
        /// Returns whether the air flow has the same distribution.
        /// </summary>
        /// <returns>Bool</returns>

        private bool TestForUniformVelocity()
        {
            // Every tube and segment velocity is compared with the first entry, Velocity[1,1]. For
            // v00 = 2.0, every value must lie within 1.998 to 2.002.
            double v00 = this.mHXData.AirSideData.Velocity[1,1];
            for (int i =1; i <= this.mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= this.mHXData.NSegments; j++)
                {
                    if ((this.mHXData.AirSideData.Velocity[i, j] > 1.001 * v00) || (this.mHXData.AirSideData.Velocity[i, j] < 0.999 * v00))
                        return false;
                }
            }
            return true;
        }
		
		/// <summary>
		/// Updates the inlet stream and sets the inlet conditions.
		/// </summary>
		/// <remarks>
		/// This is redefined for NON-DEHUMIDIFYING MICROCHANNEL AIR SIDE calculations.
		/// </remarks>

		protected override void UpdateInletBC()
		{
			// The base class sets the common boundary states first. This override then recomputes
			// the inlet header states and header losses and sets the tube inlets.
			base.UpdateInletBC ();

			int i;

			double P = 0, tIn = 0, X = 0, h = 0, TSat = 0, QlSat = 0;
			double HdrExpansion = 0.0;
			// These two collections hold one entry per inlet header number. The parallel-flow pass
			// reads them later, so they are cleared and rebuilt each time the boundary is set.
			this.mHeaderEntryExpansionDP.Clear ();
			this.mHeaderInletFrictionDP.Clear ();

			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					// For refrigerants, the header state is resolved to a consistent temperature,
					// enthalpy, pressure and quality. The saturation temperature is QlSat when the
					// inlet is at or below zero quality, and TSat otherwise.
					if (!BRITERIOProps.IsGlycol(mTubeFluid) && !BRITERIOProps.IsUserRefrigerant(mTubeFluid))
					{
						HXSolver.GetInletStreamProperties(hdr.StreamState, mBriterioProps, mTubeFluid, ref P, ref tIn, ref X, ref h, ref QlSat, ref TSat);
						hdr.StreamState.Temperature = tIn;
						hdr.StreamState.Enthalpy = h;
						hdr.StreamState.Pressure = P;
						hdr.StreamState.Quality = X;
						if ( X <= 0 )
							hdr.StreamState.SaturationTemperature = QlSat;
						else
							hdr.StreamState.SaturationTemperature = TSat;
					}
					else
					{
						// Glycols and user refrigerants keep their given temperature and pressure,
						// and are marked with zero enthalpy and quality −1.
						hdr.StreamState.Temperature = hdr.StreamState.Temperature; //This is an extra step, but let's be clear what we're doing.
						hdr.StreamState.Enthalpy = 0;
						hdr.StreamState.Pressure = hdr.StreamState.Pressure;
						hdr.StreamState.Quality = -1;
					}
				}
			}

			double HDP;
			HXHeader hdr1;
			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					// The connecting-pipe loss is computed at the header's own state. The entry
					// expansion is then evaluated on a cloned header whose pressure already has
					// that loss removed, so the header itself keeps its pressure.
					HDP = CalculateHeaderInletOutletConnectingTubeDP(hdr, null);
					this.mHeaderInletFrictionDP.Add (hdr.HeaderNumber, HDP);
					hdr1 = (HXHeader) hdr.Clone();
					hdr1.StreamState.Pressure = hdr.StreamState.Pressure - HDP;
					HdrExpansion =  CalculateHeaderEntryExpansionDP(hdr1);
					this.mHeaderEntryExpansionDP.Add (hdr.HeaderNumber, HdrExpansion);
				}
			}

			int nInletConnectedTubes = 0;
			if (!BRITERIOProps.IsGlycol(mTubeFluid) && !BRITERIOProps.IsUserRefrigerant(mTubeFluid))
			{
                foreach (HXHeader hdr in this.mHXData.Headers)
				{
					if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
					{
						// The tube inlet state is the header state lowered by both inlet losses
						// and resolved again. For example, 1500 − (3 + 2) = 1495 before property
						// resolution, and that result is given to every tube the header feeds.
						HXStreamState state = (HXStreamState) hdr.StreamState.Clone();
						state.Pressure = state.Pressure - (this.mHeaderInletFrictionDP[hdr.HeaderNumber] + this.mHeaderEntryExpansionDP[hdr.HeaderNumber]);

						HXSolver.GetInletStreamProperties(state, mBriterioProps, mTubeFluid, ref P, ref tIn, ref X, ref h);            
						//Within each header, set inlet condition for each tube.
						foreach (int i1 in hdr.DownStreamTubes)
						{
							this.Tubes[i1].PIn = P;
							this.Tubes[i1].hIn = h;
							this.Tubes[i1].qIn = X;
							this.Tubes[i1].TIn = tIn;
						}
					}
				}
				
                // Each inlet stream supplies its tube's mass flow and direction. The stream state
                // is then overwritten from the tube, so it reports the pressure after the losses
                // and the resolved properties.
                for (i = 0; i < this.NInletStreams; i++)
				{
					{
						this.Tubes[this.mInletStreams[i].TubeNumber].MassflowRate = this.mInletStreams[i].StreamState.MassFlowRate;
						this.Tubes[this.mInletStreams[i].TubeNumber].Direction = this.mInletStreams[i].Direction;
						this.mInletStreams[i].StreamState.Pressure = this.Tubes[this.mInletStreams[i].TubeNumber].PIn;
						this.mInletStreams[i].StreamState.Temperature = this.Tubes[this.mInletStreams[i].TubeNumber].TIn;
						this.mInletStreams[i].StreamState.Quality = this.Tubes[this.mInletStreams[i].TubeNumber].qIn;
						this.mInletStreams[i].StreamState.Enthalpy = this.Tubes[this.mInletStreams[i].TubeNumber].hIn;
					}
				}
			}
			else
			{
				for (i = 0; i < this.NInletStreams; i++)
				{
					{
						this.Tubes[this.mInletStreams[i].TubeNumber].MassflowRate = this.mInletStreams[i].StreamState.MassFlowRate;
						this.Tubes[this.mInletStreams[i].TubeNumber].Direction = this.mInletStreams[i].Direction;
						// Glycol inlets look up the header that feeds their tube and subtract that
						// header's losses from the stream pressure. A negative lookup result means
						// the tube has no inlet header and raises an ArgumentException.
						if ((nInletConnectedTubes = mHXData.Headers.GetTubeHeader (HXTubeEndHeaderType.Inlet, this.mInletStreams[i].TubeNumber)) < 0)
							throw new System.ArgumentException ("Invalid header-tube assignment");

						double HeaderDP;
						HeaderDP = this.mHeaderEntryExpansionDP[nInletConnectedTubes] + this.mHeaderInletFrictionDP[nInletConnectedTubes];
						// Only a single-phase pressure–temperature inlet is accepted for glycols.
						// Enthalpy is left at 0, and any other inlet state raises an
						// ApplicationException.
						if (this.mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
						{
							this.Tubes[this.mInletStreams[i].TubeNumber].PIn = this.mInletStreams[i].StreamState.Pressure - HeaderDP;
							this.Tubes[this.mInletStreams[i].TubeNumber].TIn = this.mInletStreams[i].StreamState.Temperature;
							this.Tubes[this.mInletStreams[i].TubeNumber].hIn = 0.0;
						}
						else
						{
							throw new ApplicationException("Glycols must have inlet state as single phase.");
						}
					}
				}
			}
		}

		/// <summary>
		/// Sets the outlet pressures.
		/// </summary>
		protected override void UpdateOutletBC()
		{
			// After the base update, each outlet tube's POut is set to its outlet stream pressure.
			base.UpdateOutletBC ();

			for (int i = 0; i < this.NOutletStreams; i++)
			{
				Tubes[mOutletStreams[i].TubeNumber].POut = mOutletStreams[i].StreamState.Pressure;
			}
		}

		/// <summary>
		/// Copies every segment and tube field from a solved tube onto another tube, so a tube that
		/// would see identical inputs under the speed-up is filled without running Energy(). Both
		/// tubes must already hold at least mHXData.NSegments segments. Index, Col, TubeType and the
		/// PIn/POut values are copied as well, so afterwards the destination reports the source's
		/// identity and pressures, and any inlet pressure set on it just before the call is
		/// replaced.
		/// </summary>
		private void DuplicateTubesforMCSpeedUp(int src, int dest)
		{
			// Segments are copied for indices 1 to mHXData.NSegments, field by field, so the
			// destination's segment objects are kept and only their values are replaced.
			int n = this.mHXData.NSegments;
			for (int i = 1; i <= n; i++)
			{
				this.Tubes[dest].Segments[i].DensityIn = this.Tubes[src].Segments[i].DensityIn;
				this.Tubes[dest].Segments[i].hAirIn = this.Tubes[src].Segments[i].hAirIn;
				this.Tubes[dest].Segments[i].hIn = this.Tubes[src].Segments[i].hIn;
				this.Tubes[dest].Segments[i].Index = this.Tubes[src].Segments[i].Index;
				this.Tubes[dest].Segments[i].Length = this.Tubes[src].Segments[i].Length;
				this.Tubes[dest].Segments[i].OCRIn = this.Tubes[src].Segments[i].OCRIn;
				this.Tubes[dest].Segments[i].PIn = this.Tubes[src].Segments[i].PIn;
				this.Tubes[dest].Segments[i].qIn = this.Tubes[src].Segments[i].qIn;
				this.Tubes[dest].Segments[i].TAirIn = this.Tubes[src].Segments[i].TAirIn;
				this.Tubes[dest].Segments[i].TIn = this.Tubes[src].Segments[i].TIn;
				this.Tubes[dest].Segments[i].TubeIndex = this.Tubes[src].Segments[i].TubeIndex;
				this.Tubes[dest].Segments[i].XIn = this.Tubes[src].Segments[i].XIn;
				this.Tubes[dest].Segments[i].Charge = this.Tubes[src].Segments[i].Charge;
				this.Tubes[dest].Segments[i].RLCharge = this.Tubes[src].Segments[i].RLCharge;
				this.Tubes[dest].Segments[i].RTPCharge = this.Tubes[src].Segments[i].RTPCharge;
				this.Tubes[dest].Segments[i].RVCharge = this.Tubes[src].Segments[i].RVCharge;
				this.Tubes[dest].Segments[i].RLHeatLoad = this.Tubes[src].Segments[i].RLHeatLoad;
				this.Tubes[dest].Segments[i].RTPHeatLoad = this.Tubes[src].Segments[i].RTPHeatLoad;
				this.Tubes[dest].Segments[i].RVHeatLoad = this.Tubes[src].Segments[i].RVHeatLoad;
				this.Tubes[dest].Segments[i].RLLength = this.Tubes[src].Segments[i].RLLength;
				this.Tubes[dest].Segments[i].RTPLength = this.Tubes[src].Segments[i].RTPLength;
				this.Tubes[dest].Segments[i].RVLength = this.Tubes[src].Segments[i].RVLength;
				this.Tubes[dest].Segments[i].Condensate = this.Tubes[src].Segments[i].Condensate;
				this.Tubes[dest].Segments[i].DensityOut = this.Tubes[src].Segments[i].DensityOut;
				this.Tubes[dest].Segments[i].hAirOut = this.Tubes[src].Segments[i].hAirOut;
				this.Tubes[dest].Segments[i].HeatLoad = this.Tubes[src].Segments[i].HeatLoad;
				this.Tubes[dest].Segments[i].hOut = this.Tubes[src].Segments[i].hOut;
				this.Tubes[dest].Segments[i].HRAirOut = this.Tubes[src].Segments[i].HRAirOut;
				this.Tubes[dest].Segments[i].L1 = this.Tubes[src].Segments[i].L1;
				this.Tubes[dest].Segments[i].L2 = this.Tubes[src].Segments[i].L2;
				this.Tubes[dest].Segments[i].L3 = this.Tubes[src].Segments[i].L3;
				this.Tubes[dest].Segments[i].LatentHeatLoad = this.Tubes[src].Segments[i].LatentHeatLoad;
				this.Tubes[dest].Segments[i].NSegmentsHout = this.Tubes[src].Segments[i].NSegmentsHout;
				this.Tubes[dest].Segments[i].OCROut = this.Tubes[src].Segments[i].OCROut;
				this.Tubes[dest].Segments[i].OverallHTC = this.Tubes[src].Segments[i].OverallHTC;
				this.Tubes[dest].Segments[i].PAirOut = this.Tubes[src].Segments[i].PAirOut;
				this.Tubes[dest].Segments[i].POut = this.Tubes[src].Segments[i].POut;
				this.Tubes[dest].Segments[i].qOut = this.Tubes[src].Segments[i].qOut;
				this.Tubes[dest].Segments[i].RHAirOut = this.Tubes[src].Segments[i].RHAirOut;
				this.Tubes[dest].Segments[i].RHTC = this.Tubes[src].Segments[i].RHTC;
				this.Tubes[dest].Segments[i].RRe = this.Tubes[src].Segments[i].RRe;
				this.Tubes[dest].Segments[i].sAirOut = this.Tubes[src].Segments[i].sAirOut;
				this.Tubes[dest].Segments[i].SensibleHeatLoad = this.Tubes[src].Segments[i].SensibleHeatLoad;
				this.Tubes[dest].Segments[i].TAirOut = this.Tubes[src].Segments[i].TAirOut;
				this.Tubes[dest].Segments[i].TOut = this.Tubes[src].Segments[i].TOut;
				this.Tubes[dest].Segments[i].TubeCondensate = this.Tubes[src].Segments[i].TubeCondensate;
				this.Tubes[dest].Segments[i].TWall = this.Tubes[src].Segments[i].TWall;
				this.Tubes[dest].Segments[i].UA = this.Tubes[src].Segments[i].UA;
				this.Tubes[dest].Segments[i].XOut = this.Tubes[src].Segments[i].XOut;
				this.Tubes[dest].Segments[i].UserData = this.Tubes[src].Segments[i].UserData;
				this.Tubes[dest].Segments[i].RMassFlux = this.Tubes[src].Segments[i].RMassFlux;
			}
			//general stuff
			
			this.Tubes[dest].BendRadius = this.Tubes[src].BendRadius;
			// The tube-level copy includes the IsCalculated and TraceDetails values and the inlet
			// and outlet states. Callers set IsCalculated themselves right after the copy.
			this.Tubes[dest].Charge = this.Tubes[src].Charge;
			this.Tubes[dest].Col = this.Tubes[src].Col;
			this.Tubes[dest].Condensate = this.Tubes[src].Condensate;
			this.Tubes[dest].Direction = this.Tubes[src].Direction;
			this.Tubes[dest].FlowType = this.Tubes[src].FlowType;
			this.Tubes[dest].HeatLoad = this.Tubes[src].HeatLoad;
			this.Tubes[dest].hIn = this.Tubes[src].hIn;
			this.Tubes[dest].hOut = this.Tubes[src].hOut;
			this.Tubes[dest].Index = this.Tubes[src].Index;
			this.Tubes[dest].IsActive = this.Tubes[src].IsActive;
			this.Tubes[dest].IsCalculated = this.Tubes[src].IsCalculated;
			this.Tubes[dest].LatentHeatLoad = this.Tubes[src].LatentHeatLoad;
			this.Tubes[dest].Length = this.Tubes[src].Length;
			this.Tubes[dest].MassflowRate = this.Tubes[src].MassflowRate;
			this.Tubes[dest].OCRIn = this.Tubes[src].OCRIn;
			this.Tubes[dest].OCROut = this.Tubes[src].OCROut;
			this.Tubes[dest].OverallHTC = this.Tubes[src].OverallHTC;
			this.Tubes[dest].PIn = this.Tubes[src].PIn;
			this.Tubes[dest].POut = this.Tubes[src].POut;
			this.Tubes[dest].qIn = this.Tubes[src].qIn;
			this.Tubes[dest].qOut = this.Tubes[src].qOut;
			this.Tubes[dest].RHAirIn = this.Tubes[src].RHAirIn;
			this.Tubes[dest].RHAirOut = this.Tubes[src].RHAirOut;
			this.Tubes[dest].SegmentType = this.Tubes[src].SegmentType;
			this.Tubes[dest].SensibleHeatLoad = this.Tubes[src].SensibleHeatLoad;
			this.Tubes[dest].ShouldCalculateBendDP = this.Tubes[src].ShouldCalculateBendDP;
			this.Tubes[dest].TAirIn = this.Tubes[src].TAirIn;
			this.Tubes[dest].TAirOut = this.Tubes[src].TAirOut;
			this.Tubes[dest].TIn = this.Tubes[src].TIn;
			this.Tubes[dest].TOut = this.Tubes[src].TOut;
			this.Tubes[dest].TraceDetails = this.Tubes[src].TraceDetails;
			this.Tubes[dest].TubeCondensate = this.Tubes[src].TubeCondensate;
			this.Tubes[dest].TubeType = this.Tubes[src].TubeType;
			this.Tubes[dest].UserData = this.Tubes[src].UserData;
			this.Tubes[dest].XIn = this.Tubes[src].XIn;
			this.Tubes[dest].XOut = this.Tubes[src].XOut;
			return;
		}

	}
}
