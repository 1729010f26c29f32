/*
 * Solves a flat fin tube coil by building one tube object per row and column position, then
 * alternating a refrigerant-side pass and an air-side pass until the air temperature change falls
 * within tolerance. RunIntermediate does the one-time setup: it builds the tubes, checks the
 * junction table, computes dimensions and air-side coefficients, and loads the inlet and outlet
 * boundary states. Run calls RunIntermediate once and then loops. Each refrigerant pass runs the
 * inlet tubes, then resolves each junction as soon as all the tubes feeding it are done, and
 * finally applies the outlet header drop. Progress and cancellation go through the shared
 * updateHandle and cancelHandle callbacks.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// HXFFTSolver can be used to solve all cases involving flat fin tube coils.
	/// </summary>
	public class HXFFTSolver : HXFTSolver
	{
		/// <summary>
		/// Set once by Dispose; RunIntermediate and Run check it and throw ObjectDisposedException
		/// after disposal.
		/// </summary>
		bool mDisposed = false;
		/// <summary>
		/// Creates a new object having default values for data members.
		/// </summary>
		public HXFFTSolver()
		{
		}

		/// <summary>
		/// Dispose Code.
		/// </summary>
		/// <param name="disposing">Whether this function is being called by destructor or the Dispose method.</param>
		protected override void Dispose(bool disposing)
		{
			// Disposing twice is harmless here because the flag only ever moves to true, and the
			// base Dispose runs on every call.
			if(!mDisposed)
			{
				mDisposed = true;
			}

			// Call the Parent dispose method.
			base.Dispose(disposing);

			//
			// Do not dereference anything here.
			//
		}

		/// <summary>
		/// This function is used to create and initialize all structures required for performing the heat exchanger calculation.
		/// </summary>
		protected override void CreateHX()
		{
			// The list is rebuilt only when it is missing or its count differs from rows times
			// columns (for example 4 rows × 3 columns = 12), so repeated runs reuse the same list.
			int totalTubes = ((HXTubeFinGeometryData) mHXData.FlatTubeGeometryData).NRows * ((HXTubeFinGeometryData) mHXData.FlatTubeGeometryData).NColumns;
			if (mTubes == null || Tubes.Count != totalTubes) 
			{
				mTubes = new TubeList(NTubes);
			}

			// A single input object is built and passed to every tube, so all tubes share these
			// property, correlation and geometry references.
			HXTubeSegmentInputData ti = new HXTubeSegmentInputData();
			ti.AirProperties = mDryAirProps;
			ti.RefrigerantProperties = mBriterioProps;
			ti.Correlations = mCorrelations;
			ti.FinContactResistance = mFinData.ContactResistance;
			ti.FoulingResistance = mHXData.MaterialData.FoulingResistance;

			ti.TubeInnerHeight = ((HXTubeFinGeometryData)mFTGeometryData).TubeInnerHeight;
			ti.TubeInnerWidth = ((HXTubeFinGeometryData)mFTGeometryData).TubeInnerWidth;
			// This is the rectangular-port hydraulic diameter 4A/P written as 2hw/(h+w); for h = 1
			// and w = 3 it gives 6/4 = 1.5.
			ti.TubePortHydraulicDiameter = 2d * ti.TubeInnerHeight * ti.TubeInnerWidth / (ti.TubeInnerHeight + ti.TubeInnerWidth);
			ti.TubeThickness = ((HXTubeFinGeometryData)mFTGeometryData).TubeThickness;
			ti.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
			ti.TubeLength = ((HXTubeFinGeometryData)mFTGeometryData).TubeLength;
			ti.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
			ti.PropertyLibraryName = (MELTEREN.Fluids.LibraryName)mHXData.ApplicationData.PropertyLibraryType;

			ti.Refrigerant = mTubeFluid;
			double pcrit = 0d, tcrit = 0d, rhocrit = 0d;
			// Critical pressure, temperature and density are looked up once for the tube fluid and
			// copied into the shared input object.
			GetCriticalProperties(mBriterioProps, mTubeFluid, ref pcrit, ref tcrit, ref rhocrit);
			ti.PCrit = pcrit;
			ti.TCrit = tcrit;
			ti.rhoCrit = rhocrit;

			HXFFTTube fttube = null;
			// Tube indices are 1-based, matching the junction table columns and the loops in
			// SuccessiveRefrigerantSide.
			for (int count = 1; count <= NTubes; count++) 
			{
				mTubes[count] = new HXFFTTube();

				mTubes[count].Index  = count;
				// Initialize must run before SetFTTubeInputs, because SetSegmentData returns
				// without doing anything when the tube has no segments yet.
				mTubes[count].Initialize(((HXTubeFinGeometryData)mHXData.FlatTubeGeometryData).NSegments, SegmentType);

				fttube = (HXFFTTube) (mTubes[count]);
				fttube.SetFTTubeInputs(ti);
				fttube.TraceDetails = TraceDetails;
			}
		}

		/// <summary>
		/// This is the top level function to perform all steps required to run the heat exchanger.
		/// </summary>
		public override HXCoilResultsOverall RunIntermediate()
		{
			if (mDisposed)
				throw(new System.ObjectDisposedException("HXFFTSolver"));

			HXCoilResultsOverall lResults = new HXCoilResultsOverall();
			// The tubes must exist before ValidateJTA and the dimension steps read them.
			CreateHX();

			// An invalid junction table stops setup here with code -99, so none of the later steps
			// run.
			if(!ValidateJTA())
			{
				lResults.SetError(-99, "Invalid JTA");
				return lResults;
			}

			CalculateDimensions();
			// The bend radius is needed only for serpentine flow, where each tube adds a 180° bend
			// drop after its last segment.
			if(mFTGeometryData.FlowType == (int)MCFlowType.Serpentine) {
				CalculateBendRadius();
			}
			InitializeAirSide();
			CalculateAirHTCDP();
			// The inlet states written here are the starting point of every refrigerant-side pass.
			UpdateInletBC();
			UpdateOutletBC();
			
			lResults.SetError(0, string.Empty);
			FillOverallResults(lResults);
			return lResults;
		}

		/// <summary>
		/// This routine overloads the Run function of the base class to call it from the HX Progress form.
		/// </summary>
		/// <returns>The interface returned should be typecast into either a HXCoilResultsOverall or a HXCoilResults object.</returns>
		public override IHXResults Run()
		{
			if (mDisposed)
				throw(new System.ObjectDisposedException("HXFFTSolver"));

			// The two progress values line up with the two headings: the iteration count and the
			// latest air delta T.
			double[] prog = new double[2];
			string[] headings = {"Iteration", "Air Delta T"};
			double deltaT = 0d;
			HXCoilResults lResults = new HXCoilResults();
			System.DateTime tStart = System.DateTime.Now; 

			try
			{
				prog[0]= 0d;
				prog[1]= 0d;
				if(updateHandle != null)
					updateHandle(headings, prog, null);

				// Setup runs inside the try block, so exceptions thrown during setup are turned
				// into the error codes below.
				HXCoilResultsOverall tmpResults = RunIntermediate();
				if(!tmpResults.Success())
				{
					lResults.SetError(tmpResults.ErrorCode, tmpResults.ErrorMessage);
					return lResults;
				}

				int iterations = 0;
				
				// The do-while always makes at least one pass. It stops once |deltaT| is within
				// mSuccessiveAirTolerance or the pass count exceeds mMaxIter; with mMaxIter = 50
				// there are at most 51 passes.
				do 
				{
					iterations ++;

					// A cancel request throws ApplicationException, which the second catch turns
					// into error -7001 with the user message.
					if(cancelHandle != null)
						if(cancelHandle() == true)
							throw(new System.ApplicationException("Execution terminated by the user."));
						
					SuccessiveRefrigerantSide();

					if(cancelHandle != null)
						if(cancelHandle() == true)
							throw(new System.ApplicationException("Execution terminated by the user."));
		
					deltaT = SuccessiveAirSide();

					prog[0] = iterations;
					prog[1] = deltaT;
					if(updateHandle != null)
						updateHandle(headings, prog, null);
				} while(System.Math.Abs(deltaT) > mSuccessiveAirTolerance && iterations <= mMaxIter);

				// The elapsed time covers setup and every iteration, because tStart is taken
				// before RunIntermediate.
				System.TimeSpan modelSolutionTime = System.DateTime.Now - tStart;
				lResults.OverallResults.TimeRequired = modelSolutionTime.TotalSeconds;

				// The tube inlet and outlet states are brought up to date before PopulateResults
				// copies them into the results.
				UpdateRefrigerantIOStates();
				PopulateResults(lResults);
				lResults.SetError(0, string.Empty);
			}
			catch(MELTEREN.Fluids.BRITERIOPropsException lException)
			{
				// Property-library failures get code -8999 and the library's detailed message.
				System.Diagnostics.Trace.WriteLine(lException.StackTrace);
				lResults.SetError(-8999, lException.GetDetailedMessage());
			}
			catch(System.ApplicationException lException1)
			{
				System.Diagnostics.Trace.WriteLine(lException1.StackTrace);
				// The error text is the exception message, a new line, and the inner exception's
				// message when there is one.
				System.Text.StringBuilder sb = new System.Text.StringBuilder();
				sb.Append(lException1.Message);
				sb.Append(System.Environment.NewLine);
				if(lException1.InnerException != null)
					sb.Append(lException1.InnerException.Message);
				lResults.SetError(-7001, sb.ToString());
			}
			catch(System.Exception lException2)
			{
				System.Diagnostics.Trace.WriteLine(lException2.StackTrace);
				// Any other exception gets code -7999.
				lResults.SetError(-7999, lException2.Message);
			}

			return lResults;
		}

		/// <summary>
		/// Performs the refrigerant side solution in the heat exchanger.
		/// </summary>
		/// <returns>Returns 0.0 as there is no error estimate.</returns>
		protected override double SuccessiveRefrigerantSide()
		{
			int iterations, i, j;
			// The junction arrays are sized NJunctions+1 so that junctions can be indexed from 1,
			// leaving index 0 unused.
			bool[] couldProceed =  new bool[NJunctions+1];
			bool[] proceed =  new bool[NJunctions+1];
			bool notComplete;
			double nOutTubes, nInTubes, hOut, maSum, pOut, tOut;
			double[] pinTube =  new double[NJunctions+1];
			double[] hinTube = new double[NJunctions+1];
			double[] tinTube = new double[NJunctions+1];
			double[] maTube = new double[NJunctions+1];

			// couldProceed starts true for each junction; proceed starts false by default, so no
			// junction counts as resolved yet.
			for(j=1; j<=NJunctions; j++)
				couldProceed[j] = true;

			// Clearing the flags forces every tube to be recomputed on each outer pass.
			for(j=1; j<=NTubes; j++)
				Tubes[j].IsCalculated = false;

			// First calculate the header pressure drop
			Correlations.RefrigerantHTCDPInputs hdrData = new Correlations.RefrigerantHTCDPInputs();

			int[] nHdrBranches = new int[4];
			double deltaPHeader = 0d;
			
			// For the inlet header, branch slot 0 holds the number of incoming branches (none) and
			// slot 1 the number of outgoing branches (one per inlet stream).
			nHdrBranches[0] =  0;
			nHdrBranches[1] = NInletStreams;
			
			// The inlet header state is taken from the first inlet stream, and its mass flow is
			// scaled by the number of inlet streams, so the inlet streams are assumed to be alike.
			hdrData.Pressure = mTubes[mInletStreams[0].TubeNumber].PIn;
			hdrData.Enthalpy = mTubes[mInletStreams[0].TubeNumber].hIn;
			hdrData.Temperature = mTubes[mInletStreams[0].TubeNumber].TIn;
			hdrData.MassFlowRate = mTubes[mInletStreams[0].TubeNumber].MassflowRate * NInletStreams;
			double headerID = 0d;
			bool foundInHeader = false;
			// There is no break here, so if more than one inlet header exists, the diameter of the
			// last one wins.
			foreach(HXHeader h in mHXData.Headers)
			{
				if(h.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					foundInHeader = true;
					headerID = h.HeaderDiameter;
				}
			}
			hdrData.HeaderID = headerID;
			// The header is treated as a round pipe. Its diameter is used as the hydraulic
			// diameter and its area is π/4·D²; for D = 0.02 the area is about 3.14e-4.
			hdrData.TubePortHydraulicDiameter = hdrData.HeaderID;
			hdrData.TubePortCrossSectionArea = (System.Math.PI / 4d) * hdrData.HeaderID * hdrData.HeaderID;
				
			// Parallel flow requires an inlet header and uses the header drop; other flow types
			// use the contraction drop and do not check for a header.
			if(mFTGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
			{
				if(!foundInHeader)
					throw new System.ApplicationException("No inlet headers present. This model requires inlet headers.");
				deltaPHeader = CalculateHeaderDP(nHdrBranches, hdrData);
			}
			else
			{
				deltaPHeader = CalculateContractionDP(nHdrBranches, hdrData);
			}

			// PIn is lowered by the header drop only while Energy runs, then restored. This keeps
			// the stored inlet at the boundary value, so the drop is not subtracted again on the
			// next outer pass.
			for(i=0; i<NInletStreams; i++)
			{
				Tubes[mInletStreams[i].TubeNumber].PIn -= deltaPHeader;
			
				Tubes[mInletStreams[i].TubeNumber].Energy();
				Tubes[mInletStreams[i].TubeNumber].IsCalculated = true;
			
				Tubes[mInletStreams[i].TubeNumber].PIn += deltaPHeader;
			}

			if(NJunctions >= 1)
			{
				iterations = 0;
				do 
				{ 
					if(cancelHandle != null)
						if(cancelHandle() == true)
							throw(new System.ApplicationException("Execution terminated by the user."));

					iterations++; 
					
					// Each pass resolves every pending junction whose feeding tubes are all
					// calculated. Tubes computed in one pass can unlock downstream junctions in
					// the next.
					for(j=1; j<=NJunctions; j++) 
					{
						if(!proceed[j]) 
						{  // 	If this junction is now complete, no need to check it again
							for(i=1; i<=NTubes; i++) 
							{
								// In the junction table, -1 marks a tube that feeds junction j and
								// 1 marks a tube that leaves it. One uncalculated feeder is enough
								// to postpone the junction.
								if(mJTA[j,i] == -1 && !Tubes[i].IsCalculated) 
								{
									couldProceed[j] = false;
									break;
								}
							}
	
							if(couldProceed[j]) 
							{
								hOut = 0d; 
								maSum = 0d; 
								pOut = 0d; 
								tOut = 0d;
								nOutTubes = 0d; 
								nInTubes = 0d; 
								deltaPHeader = 0d;

								int in1 = 0, out1 = 0;

								for(i=1; i<=NTubes; i++) 
								{ // Outlet mixing. Conserve enthalpy.
									if(mJTA[j, i] ==  -1) 
									{
										in1 = i;
										
										// Enthalpy and temperature are mass-weighted, while
										// pressure is a plain average. For example, 0.01 kg/s at h
										// = 400 and 0.03 kg/s at h = 420 mix to 16.6/0.04 = 415,
										// and pressures of 1000 and 1020 average to 1010.
										hOut = hOut + Tubes[i].MassflowRate * Tubes[i].hOut; 
										maSum = maSum + Tubes[i].MassflowRate; 
										pOut = pOut + Tubes[i].POut;
										tOut = tOut + Tubes[i].MassflowRate * Tubes[i].TOut;

										nInTubes = nInTubes + 1;

										// Integer division maps a tube index to a branch number;
										// with NRows = 4, tube 7 gives 7/5+1 = 2. The last
										// matching tube sets the value.
										nHdrBranches[2] = i/(NRows + 1) + 1;
									}
									
									if(mJTA[j , i] ==  1) 
									{
										out1 = i;

										nOutTubes = nOutTubes + 1;
										nHdrBranches[3] = i/(NRows + 1) + 1;
									}
								}

								// Each of these counts is a divisor below, so a junction with no
								// feeders, no outlets or zero mass flow raises an error instead.
								if(nInTubes == 0d || nOutTubes == 0d || maSum == 0d)
									throw(new System.ApplicationException("Division by zero in Successive Refrigerant Iteration"));

								if(mFTGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
								{
									nHdrBranches[0] = (int) nInTubes;
									nHdrBranches[1] = (int) nOutTubes;

									hdrData.Pressure = pOut/nInTubes;
									hdrData.Temperature = tOut/maSum;
									hdrData.Enthalpy = hOut/maSum;
									hdrData.MassFlowRate = maSum;
									headerID = 0d;
									foundInHeader = false;

									// With several columns, the header is the intermediate one
									// whose upstream and downstream tubes include the last feeder
									// (in1) and the last outlet tube (out1). With one column, the
									// first intermediate header is used.
									if(NCols > 1)
									{
										foreach(HXHeader h in mHXData.Headers)
										{
											if(h.HeaderType == HXTubeEndHeaderType.Intermediate)
											{
												if(h.HasUpStreamTube(in1) && h.HasDownStreamTube(out1))
												{
													foundInHeader = true;
													headerID = h.HeaderDiameter; 
													break;
												}
											}
										}
									}
									else 
									{
										foreach(HXHeader h in mHXData.Headers)
										{
											if(h.HeaderType == HXTubeEndHeaderType.Intermediate)
											{
												foundInHeader = true;
												headerID = h.HeaderDiameter;
												break;
											}
										}
									}
										
									if(!foundInHeader)
										throw new System.ApplicationException("No inlet headers present. This model requires inlet headers.");
									
									hdrData.HeaderID = headerID;
									hdrData.TubePortHydraulicDiameter = hdrData.HeaderID;
									hdrData.TubePortCrossSectionArea = (System.Math.PI / 4d) * hdrData.HeaderID * hdrData.HeaderID;
									deltaPHeader = CalculateHeaderDP( nHdrBranches, hdrData);
								
									// The mass is split equally among the outlet tubes; for
									// example, 0.04 kg/s into 4 tubes gives 0.01 kg/s each. Only
									// parallel flow subtracts a header drop.
									pinTube[j] = pOut/nInTubes - deltaPHeader; 
									hinTube[j] = hOut/maSum;
									tinTube[j] = tOut/maSum;
									maTube[j] = maSum/nOutTubes;
								}
								else
								{
									pinTube[j] = pOut/nInTubes; 
									hinTube[j] = hOut/maSum; 
									tinTube[j] = tOut/maSum;
									maTube[j] = maSum/nOutTubes;
								}

								for(i=1; i<=NTubes; i++) 
								{ // Inlet distribution. Equate conditions to all tubes.
									if(mJTA[j, i] == 1) 
									{
										Tubes[i].PIn = pinTube[j];
										Tubes[i].hIn = hinTube[j];
										Tubes[i].TIn = tinTube[j];
										Tubes[i].MassflowRate = maTube[j];
			
										// Marking these tubes as calculated is what lets junctions
										// further downstream proceed.
										Tubes[i].Energy();
										Tubes[i].IsCalculated = true;
									}
								}

								// A resolved junction is skipped on all later passes.
								proceed[j] = true;
							}
						}
						// This reset runs for every junction, so a junction that was blocked is
						// tested again on the next pass.
						couldProceed[j] = true;
					}

					// notComplete ends up true only when every junction has proceed set; otherwise
					// the do-while continues.
					notComplete  = true;
					for(j=1; j<=NJunctions; j++) 
					{ // See if all junctions have been calculated
						if(!proceed[j]) 
						{
							notComplete  = false;
							break;
						}
					}
				} while(!notComplete && iterations <= NJunctions) ; // Critical Line - Convergence of center tube iteration at a fluid node.

				// The run raises once the pass count exceeds NJunctions.
				if(iterations > NJunctions) 
					throw(new System.ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration"));
			}

			hOut = 0d; 
			tOut = 0d; 
			maSum = 0d; 
			pOut = 0d; 
			nOutTubes = 0d;
			nInTubes = 0d; 
			deltaPHeader = 0d;

			// The outlet streams are mixed the same way as at a junction: mass-weighted enthalpy
			// and temperature, and averaged pressure.
			for(i=0; i<NOutletStreams; i++)
			{ // Outlet mixing. Conserve enthalpy.
				hOut = hOut + Tubes[mOutletStreams[i].TubeNumber].MassflowRate * Tubes[mOutletStreams[i].TubeNumber].hOut;
				tOut = tOut + Tubes[mOutletStreams[i].TubeNumber].MassflowRate * Tubes[mOutletStreams[i].TubeNumber].TOut;
				maSum = maSum + Tubes[mOutletStreams[i].TubeNumber].MassflowRate;
				pOut = pOut + Tubes[mOutletStreams[i].TubeNumber].POut;
				nInTubes = nInTubes + 1;
			}
			
			// Only parallel flow applies an outlet header drop, counting the outlet streams as
			// incoming branches and none as outgoing. It uses the first outlet header found.
			if(mFTGeometryData.FlowType == (int)MCFlowType.ParallelFlow)
			{
				nHdrBranches[0] = (int) nInTubes;
				nHdrBranches[1] = 0;
			
				hdrData.Pressure = pOut/nInTubes;
				hdrData.Enthalpy = hOut/maSum;
				hdrData.Temperature = tOut/maSum;
				hdrData.MassFlowRate = maSum;
				headerID = 0d;
				foundInHeader = false;

				foreach(HXHeader h in mHXData.Headers)
				{
					if(h.HeaderType == HXTubeEndHeaderType.Outlet)
					{
						foundInHeader = true;
						headerID = h.HeaderDiameter;
						break;
					}
				}
				
				if(!foundInHeader)
					throw new System.ApplicationException("No inlet headers present. This model requires inlet headers.");
					
				hdrData.HeaderID = headerID;
				deltaPHeader = CalculateHeaderDP(nHdrBranches, hdrData);
				for(i=0; i<NOutletStreams; i++)
				{
					// The outlet drop is subtracted from each outlet tube's stored POut.
					Tubes[mOutletStreams[i].TubeNumber].POut = Tubes[mOutletStreams[i].TubeNumber].POut - deltaPHeader;
				}
			}

			// The return value is always 0 because this pass has no error estimate.
			return 0d;
		}

		/// <summary>
		/// This function intializes the refrigerant side inlet boundary conditions.
		/// </summary>
		protected override void UpdateInletBC()
		{
			base.UpdateInletBC ();

			double pIn = 0d, tIn = 0d, qIn = 0d, hIn = 0d;

			// For air, nothing beyond the base boundary setup is done.
			if(mTubeFluid == MELTEREN.Fluids.Refrigerant.Air)
				return;
			else if(MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid)) 
			{
				for(int i=0; i<NInletStreams; i++)
				{
					Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
					Tubes[mInletStreams[i].TubeNumber].Direction	   = mInletStreams[i].Direction;

					// Glycols and user refrigerants must have a pressure-and-temperature inlet
					// state; hIn is set to zero and any other state kind throws.
					if(mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT) 
					{
						Tubes[mInletStreams[i].TubeNumber].PIn = mInletStreams[i].StreamState.Pressure;
						Tubes[mInletStreams[i].TubeNumber].TIn = mInletStreams[i].StreamState.Temperature;
						Tubes[mInletStreams[i].TubeNumber].hIn = 0d;
					}
					else
						throw(new System.ApplicationException("Glycols must have inlet state as single phase."));
				}
				return;
			}

			for(int i=0; i<NInletStreams; i++)
			{
				Tubes[mInletStreams[i].TubeNumber].MassflowRate	= mInletStreams[i].StreamState.MassFlowRate;
				Tubes[mInletStreams[i].TubeNumber].Direction 	= mInletStreams[i].Direction;

				// The stream state is resolved into pressure, temperature, quality and enthalpy,
				// which are returned through the ref arguments.
				GetInletStreamProperties( mInletStreams[i].StreamState, mBriterioProps, mTubeFluid, ref pIn, ref tIn, ref qIn, ref hIn);
				
				Tubes[mInletStreams[i].TubeNumber].PIn = pIn;
				Tubes[mInletStreams[i].TubeNumber].hIn = hIn;
				Tubes[mInletStreams[i].TubeNumber].qIn = qIn;

				// The resolved temperature and pressure are written back to the stream, and the
				// tube outlet is seeded with the inlet pressure and enthalpy.
				mInletStreams[i].StreamState.Temperature = tIn;
				mInletStreams[i].StreamState.Pressure = pIn;
				Tubes[mInletStreams[i].TubeNumber].POut = pIn;
				Tubes[mInletStreams[i].TubeNumber].hOut = hIn;
			}
		}

		// Update the outlet boundary conditions
		/// <summary>
		/// This function intializes the refrigerant side outlet boundary conditions.
		/// </summary>
		protected override void UpdateOutletBC()
		{
			base.UpdateOutletBC ();

			for(int i=0;i<NOutletStreams;i++)
			{
				// Each outlet tube's POut is set from its stream's pressure after the base setup.
				Tubes[mOutletStreams[i].TubeNumber].POut = mOutletStreams[i].StreamState.Pressure;
			}
		}
	}
}
