/*
 * Solves a microchannel heat exchanger by alternating refrigerant and air passes until the
 * air-side inlet enthalpies settle. CreateHX and RunIntermediate build the tubes, segments and
 * ports, set geometry and air-side inputs, and fix the refrigerant boundary states. Run then
 * repeats one refrigerant energy pass and one air redistribution pass until the air residual is
 * under tolerance or the iteration cap is passed. The energy pass walks the headers in flow order:
 * inlet headers feed tubes, intermediate headers mix upstream tube outlets and feed downstream
 * tubes, and outlet headers mix the last tubes. Header pressure-drop dictionaries are rebuilt on
 * every pass, and the entry losses come from UpdateInletBC, which must run first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using System.Diagnostics;

using MELTEREN.IXSATOR.Common;

using MELTEREN.Units;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Tube, segment and port lists are 1-based, so index 0 of Tubes and of each segment's Ports is
    /// filler that the solve loops do not read.
    /// </summary>
    public class HXUMCSolver : HXUMCSolverBase
    {
        #region Fields (4) 

        /// <summary>
        /// Set once by Dispose; the Run paths check it and throw ObjectDisposedException once it is
        /// set.
        /// </summary>
        bool mDisposed = false;
        /// <summary>
        /// When true, the energy pass resolves header pressures and mixing but does not call Energy
        /// on any tube.
        /// </summary>
        protected bool mUseMCHXSpeedUp = false;
        /// <summary>
        /// Air enthalpy residual tolerance for the outer loop; RunPr overwrites it from
        /// SolverParameters.SuccessiveAirTolerance before iterating.
        /// </summary>
        protected double mTAirRes = 0.00001;
        /// <summary>
        /// Outer iteration cap; RunPr overwrites it from SolverParameters.MaxOuterIterations.
        /// </summary>
        protected int mIterDCMax = 100;

        #endregion Fields 

        #region Constructors (1) 

        public HXUMCSolver()
        {
        }

        #endregion Constructors 

        #region Methods (12) 

        // Public and Protected Methods (7) 

        protected override void Dispose(Boolean disposing)
		{
			// The flag is set only on the first call, and the base Dispose runs on every call.
			if (!(this.mDisposed))
			{
				this.mDisposed = true;
			}
			base.Dispose(disposing);
		}

        /// <summary>
        /// Rebuilds the whole tube structure from mHXData, dropping any tubes from an earlier run,
        /// so it must come before anything that indexes Tubes.
        /// </summary>
        protected override void CreateHX()
        {
            // Template carrying the fluid property objects, correlations and critical point; each
            // tube gets its own clone, so per-tube TubeInfo does not leak between tubes.
            HXUMCSegmentInputData hxSegInput = new HXUMCSegmentInputData();

			hxSegInput.RefrigerantProperties = this.mBRITERIOProps;
			hxSegInput.AirProperties = this.mAirProps;
			hxSegInput.Correlations = this.mCorrelations;

            double pCrit = 0;
            double tCrit = 0;
            double rhoCrit = 0;

            // Critical properties are looked up once and shared by every tube through the
            // template.
            GetCriticalProperties(this.mBRITERIOProps, this.mRefrigerant, ref pCrit, ref tCrit, ref rhoCrit);

            hxSegInput.PCrit = pCrit;
            hxSegInput.TCrit = tCrit;
            hxSegInput.rhoCrit = rhoCrit;

            int totalTubes = this.mHXData.TotalTubes;

            // Clearing first means repeated RunIntermediate calls do not append a second set of
            // tubes.
            Tubes.Clear();

            Tubes.Add(new HXUMCTube());  // just to offset the tube numbers with the array index numbers.

			MCTubeInfo tubeInfo = new MCTubeInfo();

            HXUMCTube localTube = null;

            // Tube i sits at Tubes[i] because the filler was added first; with TotalTubes = 3 the
            // list ends up with 4 entries.
            for (int i = 1; i <= totalTubes; i++)
            {
                localTube = new HXUMCTube();
                localTube.Index = i;
				// Creates NSegments segments of type HXUMCSegment, and the loop below addresses
				// them as 1..NSegments.
				localTube.Initialize(this.mHXData.MicrochannelGeometryData.NSegments, typeof(HXUMCSegment));

                //  Clone hxSegInput - new instance
                HXUMCSegmentInputData segInput = (HXUMCSegmentInputData)hxSegInput.Clone();
				// Each TubesInfo entry must be an MCTubeInfo; otherwise the as-cast yields null
				// and the NPorts read below fails.
				segInput.TubeInfo = this.mHXData.TubesInfo[i] as MCTubeInfo;

                localTube.SetTubeInputs(segInput);

                Tubes.Add(localTube);

                // Adds NPorts + 1 ports per segment: index 0 is filler, and ports 1..NPorts are
                // the ones the air pass reads in sequence.
                for (int j = 1; j <= Tubes[i].NSegments; j++)
                {
					for (int k = 0; k <= segInput.TubeInfo.NPorts; k++)
                    {
                        HXUMCPort port = new HXUMCPort();
                        Tubes[i].Segments[j].Ports.Add(port);
                    }
                }

				// Every tube inherits the solver's tracing setting.
				Tubes[i].TraceDetails = this.TraceDetails;
            }
        }

        /// <summary>
        /// The public entry points forward to private implementations; RunPr's loop calls the
        /// virtual SuccessiveRefrigerantEnergy but calls SuccessiveAirSidePr directly, so an
        /// override of SuccessiveAirSide does not change Run.
        /// </summary>
        public override IHXResults Run()
        {
            return RunPr();
        }

        public override HXCoilResultsOverall RunIntermediate()
        {
            return RunIntermediatePr();
        }

        protected override double SuccessiveAirSide()
        {
            return SuccessiveAirSidePr();
        }

        protected override double SuccessiveRefrigerantEnergy()
        {
            return SuccessiveRefrigerantEnergyPr();
        }

        protected override double SuccessiveRefrigerantHydraulic()
        {
            return SuccessiveRefrigerantHydraulicPr();
        }

        // Private Methods (5) 

        private IHXResults RunPr()
        {
            // Runs the setup, then the outer loop, and reports failures through the returned
            // results' error code rather than throwing, except for the disposed check here, which
            // is outside the try.
            if (this.mDisposed)
            {
                throw new ObjectDisposedException("HXUMCSolver");
            }

			double[] valsReturned = new double[2]; //For the UI              
			String[] header = { "Iteration", "Air h Residual" }; //For the UI

            double totalError = 0.0;

            HXCoilResults hxResultsPrev = new HXCoilResults();

			DateTime startTime = DateTime.Now;

            try
            {
                // Reports iteration 0 with a zero residual before setup, so a listening UI gets
                // the header row at once.
                valsReturned[0] = 0;
                valsReturned[1] = 0;
			    if (this.mUpdateDelegate != null)
			    {
				    this.mUpdateDelegate(header, valsReturned, null);
			    }

                // Setup failures, such as an invalid JTA, come back as an error code and are
                // passed straight through.
                HXCoilResultsOverall hxResultsOverall = RunIntermediate();

                if (!hxResultsOverall.Success())
                {
                    hxResultsPrev.SetError(hxResultsOverall.ErrorCode, hxResultsOverall.ErrorMessage);
                    return hxResultsPrev;
                }

                // Dimension-only runs stop after setup, and the flag is reset, so the next Run on
                // this solver does a full solve.
                if (this.mHXData.SolverParameters.RunDimensionsOnly)
                {
                    this.mHXData.SolverParameters.RunDimensionsOnly = false;
                    PopulateOverallResults(hxResultsPrev);
                    return hxResultsPrev;
                }

                this.mTAirRes = this.mHXData.SolverParameters.SuccessiveAirTolerance;
                this.mIterDCMax = this.mHXData.SolverParameters.MaxOuterIterations;

                // The do-while always runs once and continues while the residual exceeds tolerance
                // and iterDC <= max; with a max of 100, iteration 100 passes the check, so at most
                // 101 iterations run.
                int iterDC = 0;
                do
                {
                    iterDC++;

                    // Cancellation is checked before each of the two passes, and the
                    // ApplicationException it throws ends up as error -7001 below.
                    if (this.mCancelDelegate != null && this.mCancelDelegate())
                    {
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    SuccessiveRefrigerantEnergy();

                    if (this.mCancelDelegate != null && this.mCancelDelegate())
                    {
                        throw new ApplicationException("Execution terminated by the user.");
                    }

                    // The residual is the normalized sum of absolute air inlet enthalpy changes,
                    // so convergence means the air states stopped moving between passes.
                    totalError = SuccessiveAirSidePr();
                    Trace.WriteLine("HXUMCSolver.Run : Successive Air Residual - " + totalError.ToString());
                    Trace.WriteLine("Iter - " + iterDC.ToString());

					System.DateTime now = System.DateTime.Now;
					TimeSpan lzDurn = now - startTime;
					Trace.WriteLine("TimeSpan - " + lzDurn.ToString());

                    // Recomputed on every iteration, after the air inlet states were updated by
                    // the pass above.
                    CalculateAirHTC();

                    // The progress callback receives the same header names each time, with the
                    // latest iteration number and residual.
                    valsReturned[0] = iterDC;
                    valsReturned[1] = totalError;
					if (this.mUpdateDelegate != null)
					{
						this.mUpdateDelegate(header, valsReturned, null);
					}

				} while (Math.Abs(totalError) > this.mTAirRes && iterDC <= this.mIterDCMax);

				DateTime stopTime = DateTime.Now;
				TimeSpan duration = stopTime - startTime;

                // Timing covers setup plus all iterations, because startTime was taken before
                // RunIntermediate.
                hxResultsPrev.OverallResults.TimeRequired = duration.TotalSeconds;
                hxResultsPrev.OverallResults.IterationCount = iterDC;
				this.mResidualAirFinal = totalError;
                // Refrigerant inlet and outlet states are refreshed after the loop, before the
                // results are filled.
                UpdateRefrigerantIOStates();

                PopulateResults(hxResultsPrev);

                // Clears the error state only when the loop and result filling completed without
                // throwing.
                hxResultsPrev.SetError(0, "");
            }
            catch (MELTEREN.Fluids.BRITERIOPropsException ex)
            {
                Trace.WriteLine(ex.StackTrace);

                // Fluid-property failures map to -8999, and the library's detailed message is
                // kept.
                hxResultsPrev.SetError(-8999, ex.GetDetailedMessage());
            }
            catch (ApplicationException ex)
			{
				Trace.WriteLine(ex.StackTrace);
                
				StringBuilder lzErr = new StringBuilder();
				lzErr.Append(ex.Message);
				lzErr.Append(Environment.NewLine);
				if (ex.InnerException != null)
				   lzErr.Append(ex.InnerException.Message);

                // ApplicationException covers user cancellation and the uncalculated-tube check in
                // the energy pass; the inner exception message, if any, goes on a second line.
                hxResultsPrev.SetError(-7001, lzErr.ToString());
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.Message);
                Trace.WriteLine(ex.StackTrace);

                // Every other exception maps to -7999 with only its message.
                hxResultsPrev.SetError(-7999, ex.Message);
            }

            return hxResultsPrev;
        }

        private HXCoilResultsOverall RunIntermediatePr()
        {
            // Builds the exchanger and prepares both sides for iteration; the order matters
            // because the air and port steps need the tubes from CreateHX and the dimensions from
            // CalculateDimensions.
            if (this.mDisposed)
            {
                throw new ObjectDisposedException("HXFMCSolver");
            }

            HXCoilResultsOverall hxResultsOverall = new HXCoilResultsOverall();

            // Rebuilds the tubes on every call, discarding any earlier state.
            this.CreateHX();  // dimensions.

            if (!this.ValidateJTA())
            {
                // An invalid JTA is tolerated only when both RunDimensionsOnly and
                // BypassJTAValidation are true; for example, RunDimensionsOnly = true with
                // BypassJTAValidation = false still returns -99.
                if (!this.mHXData.SolverParameters.RunDimensionsOnly  || !this.mHXData.SolverParameters.BypassJTAValidation)
                {
                    hxResultsOverall.SetError(-99, "Invalid JTA");
                    return hxResultsOverall;
                }
            }

            this.CalculateDimensions();

            this.InitializeAirSide();

            this.SetPortInputsData();

            this.CalculateAirHTC();
            this.CalculateAirDP();

            // UpdateInletBC fills the header entry-loss dictionaries that
            // SuccessiveRefrigerantEnergyPr reads, so it must run before any energy pass.
            this.UpdateInletBC();
            this.UpdateOutletBC();
                     
            // The overall results are filled with setup values even though no iteration has run
            // yet.
            this.FillOverallResults(hxResultsOverall);

            return hxResultsOverall;
        }

        /// <summary>
        /// Recomputes the air entering each tube face from the air leaving upstream faces plus any
        /// share of the free stream, then chains the air through each segment's ports, and returns
        /// the normalized total change in inlet enthalpy.
        /// </summary>
        private double SuccessiveAirSidePr()
        {
            #region Local data 

            double sumA;  //Sum up the portions of the flow for both the lower and upper half of the duct
            double sumB;
            double sumC;
            double sumD;

            double inlet_State_Air_W;
            double inlet_State_Air_H;
            double inlet_State_Air_RHO;

            int current_seg;

            double inlet_State_new_h;
            // total_h collects top-face changes and total_h_new bottom-face changes; each is
            // normalized separately before they are summed.
            double total_h = 0.0;
            double total_h_old = 0.0;
            double total_h_new = 0.0;

            #endregion
            
            try
            {

            #region MassFlowRate Balance

            mAirProps.Initialize(); //This is here because the new class for the CoolProp type updates has the wet and dry bulb temp in it and so it needs an estimate otherwise you get a garbage "First Guess".

            // Face ids pair with tubes: id 2i-1 is the top face of tube i and id 2i the bottom
            // face; for tube 3 these are 5 and 6.
            for (int i = 1; i <= this.NTubes; ++i)
            {
                // Faces with no entry in mAirupsTube are not touched here and keep their current
                // inlet air.
                if (this.mAirupsTube.ContainsKey(i * 2 - 1))
                {
                    for (int j = 1; j <= this.NSegs; ++j)
                    {
                        sumA = 0.0;
                        sumB = 0.0;
                        sumC = 0.0;
                        sumD = 0.0;

                        // Each upstream face ii contributes its mass flow times the fraction
                        // mAirdownsTube[ii][target] that it sends to this face.
                        foreach (int ii in this.mAirupsTube[i * 2 - 1].Keys)
                        {
                            int owner_Tube = 0;
                            bool bottomPort = false;

                            // An odd id maps to the top stream of tube (ii+1)/2 and an even id to
                            // the bottom stream of tube ii/2; for example, ii = 5 gives tube 3 top
                            // and ii = 6 gives tube 3 bottom.
                            if (ii % 2 == 0)
                            {
                                owner_Tube = ii / 2;
                                bottomPort = false;
                            }
                            else
                            {
                                owner_Tube = (ii + 1) / 2;
                                bottomPort = true;
                            }


                            // Tubes flowing the same way line up segment for segment; opposite
                            // tubes are mirrored, so with NSegs = 10 segment 3 reads upstream
                            // segment 8.
                            if ((int)this.Tubes[i].Direction * (int)this.Tubes[owner_Tube].Direction == 1)
                                current_seg = j;
                            else
                                current_seg = this.NSegs - j + 1;

                            // The last port of the upstream segment is the one whose air leaves
                            // that face.
                            int k = Tubes[owner_Tube].Segments[current_seg].Ports.Count - 1;
                            {
                                if (bottomPort)
                                {
                                    // sumA is moist-air mass flow, sumB dry-air mass flow, and
                                    // sumC enthalpy flow using the upstream outlet enthalpy.
                                    sumA = sumA + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2 - 1];

                                    sumB = sumB + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAirDry
                                        * this.mAirdownsTube[ii][i * 2 - 1];

                                    sumC = sumC + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2 - 1] * Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopOut.h;
                                }
                                else
                                {
                                    sumA = sumA + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2 - 1];

                                    sumB = sumB + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAirDry
                                        * this.mAirdownsTube[ii][i * 2 - 1];

                                    sumC = sumC + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2 - 1] * Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomOut.h;
                                }

                            }

                            // sumD is the fraction of this face already fed by upstream faces.
                            sumD = sumD + this.mAirupsTube[i * 2 - 1][ii];
                        }

                        // Any unfed fraction comes from the top inlet air of this tube and
                        // segment; at a sumD of 0.25, 75 percent of the free-stream flow through
                        // the face area is added.
                        if (sumD < 1.0)
                        {
                            inlet_State_Air_W = this.mAirProps.W_TPRH(this.mTopTAir[i, j], this.mTopAirInletPressurePa, this.mTopRHAir[i, j], UnitSystem.SI);
                            inlet_State_Air_RHO = this.mAirProps.rho_TPRH(this.mTopTAir[i, j], this.mTopAirInletPressurePa, this.mTopRHAir[i, j], UnitSystem.SI);
                            inlet_State_Air_H = this.mAirProps.h_TPRH(this.mTopTAir[i, j], this.mTopAirInletPressurePa, this.mTopRHAir[i, j], UnitSystem.SI);

							sumA = sumA + this.mTopVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaTop[i, j, 1] * (1 - sumD);
							// Dry flow is moist flow divided by 1 + W, the humidity ratio from
							// temperature, pressure and relative humidity.
							sumB = sumB + 1 / (1 + inlet_State_Air_W) * this.mTopVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaTop[i, j, 1] * (1 - sumD);
							sumC = sumC + inlet_State_Air_H * this.mTopVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaTop[i, j, 1] * (1 - sumD);
                        }

                        // The previous inlet enthalpy is kept so the change can be added to the
                        // residual.
                        inlet_State_new_h = Tubes[i].Segments[j].Ports[1].AirTopIn.h;

                        Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir = sumA;
                        Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAirDry = sumB;
                        // Humidity ratio is recovered from the mixed flows; for example, sumA =
                        // 1.01 and sumB = 1.00 give HR = 0.01. A zero dry flow would make these
                        // divisions undefined.
                        Tubes[i].Segments[j].Ports[1].AirTopIn.HR = (sumA - sumB) / sumB;
                        Tubes[i].Segments[j].Ports[1].AirTopIn.h = sumC / sumA;

                        // Only the first port's inlet changes here; later ports are updated by the
                        // chaining loop below.
                        total_h += Math.Abs(Tubes[i].Segments[j].Ports[1].AirTopIn.h - inlet_State_new_h);
                    }
                }

                // Same mixing for the bottom face, using bottom free-stream conditions and the
                // bottom face areas.
                if (this.mAirupsTube.ContainsKey(i * 2))
                {
                    for (int j = 1; j <= this.NSegs; ++j)
                    {
                        sumA = 0.0;
                        sumB = 0.0;
                        sumC = 0.0;
                        sumD = 0.0;

                        foreach (int ii in this.mAirupsTube[i * 2].Keys)
                        {
                            int owner_Tube = 0;
                            bool bottomPort = false;

                            if (ii % 2 == 0)
                            {
                                owner_Tube = ii / 2;
                                bottomPort = false;
                            }
                            else
                            {
                                owner_Tube = (ii + 1) / 2;
                                bottomPort = true;
                            }

                            if ((int)this.Tubes[i].Direction * (int)this.Tubes[owner_Tube].Direction == 1)
                                current_seg = j;
                            else
                                current_seg = this.NSegs - j + 1;

                            int k = Tubes[owner_Tube].Segments[current_seg].Ports.Count - 1;
                            {
                                if (bottomPort)
                                {
                                    sumA = sumA + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2];

                                    sumB = sumB + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAirDry
                                        * this.mAirdownsTube[ii][i * 2];

                                    sumC = sumC + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2] * Tubes[owner_Tube].Segments[current_seg].Ports[k].AirTopOut.h;
                                }
                                else
                                {
                                    sumA = sumA + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2];

                                    sumB = sumB + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAirDry
                                        * this.mAirdownsTube[ii][i * 2];

                                    sumC = sumC + Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomIn.MassFlowRateAir
                                        * this.mAirdownsTube[ii][i * 2] * Tubes[owner_Tube].Segments[current_seg].Ports[k].AirBottomOut.h;
                                }

                                sumD = sumD + this.mAirupsTube[i * 2][ii];

                            }
                        }

                        // The free-stream share for the bottom face uses mBottomTAir,
                        // mBottomRHAir, mBottomVAir and the bottom inlet pressure.
                        if (sumD < 1.0)
                        {
							inlet_State_Air_W = this.mAirProps.W_TPRH(this.mBottomTAir[i, j], this.mBottomAirInletPressurePa, this.mBottomRHAir[i, j], UnitSystem.SI);
							inlet_State_Air_RHO = this.mAirProps.rho_TPRH(this.mBottomTAir[i, j], this.mBottomAirInletPressurePa, this.mBottomRHAir[i, j], UnitSystem.SI);
							inlet_State_Air_H = this.mAirProps.h_TPRH(this.mBottomTAir[i, j], this.mBottomAirInletPressurePa, this.mBottomRHAir[i, j], UnitSystem.SI);

							sumA = sumA + this.mBottomVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaBottom[i, j, 1] * (1 - sumD);
							sumB = sumB + 1 / (1 + inlet_State_Air_W) * this.mBottomVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaBottom[i, j, 1] * (1 - sumD);
							sumC = sumC + inlet_State_Air_H * this.mBottomVAir[i, j] * inlet_State_Air_RHO * this.mFaceAreaBottom[i, j, 1] * (1 - sumD);
                        }

                        inlet_State_new_h = Tubes[i].Segments[j].Ports[1].AirBottomIn.h;

                        Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir = sumA;
                        Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAirDry = sumB;
                        Tubes[i].Segments[j].Ports[1].AirBottomIn.HR = (sumA - sumB) / sumB;
                        Tubes[i].Segments[j].Ports[1].AirBottomIn.h = sumC / sumA;

                        // Bottom-face changes go to total_h_new, kept apart from the top-face
                        // total.
                        total_h_new += Math.Abs(Tubes[i].Segments[j].Ports[1].AirBottomIn.h - inlet_State_new_h);
                    }
                }
            }

            // Air passes through the ports in order, so each port from 2 on takes the outlet state
            // of the port before it.
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= (int)mHXData.NSegments; j++)
                {
                    for (int k = 2; k <= Tubes[i].Segments[j].Ports.Count - 1; k++)
                    {
                        // The change is measured before the copy, so it is the gap between the old
                        // inlet enthalpy and the upstream port outlet.
                        total_h += Math.Abs(Tubes[i].Segments[j].Ports[k].AirTopIn.h - Tubes[i].Segments[j].Ports[k - 1].AirTopOut.h);
                        Tubes[i].Segments[j].Ports[k].AirTopIn.T = Tubes[i].Segments[j].Ports[k - 1].AirTopOut.T;
                        Tubes[i].Segments[j].Ports[k].AirTopIn.HR = Tubes[i].Segments[j].Ports[k - 1].AirTopOut.HR;
                        Tubes[i].Segments[j].Ports[k].AirTopIn.h = Tubes[i].Segments[j].Ports[k - 1].AirTopOut.h;

                        //Update MassFlowRateAir at port inlet. 
                        Tubes[i].Segments[j].Ports[k].AirTopIn.MassFlowRateAir =
                            ((Tubes[i].Segments[j].Ports[k - 1].AirTopOut.HR + 1.0) / 1.0) *
                            Tubes[i].Segments[j].Ports[k].AirTopIn.MassFlowRateAirDry;

                        // Same chaining for the bottom stream, with its change added to the bottom
                        // total.
                        total_h_new += Math.Abs(Tubes[i].Segments[j].Ports[k].AirBottomIn.h - Tubes[i].Segments[j].Ports[k - 1].AirBottomOut.h);
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.T = Tubes[i].Segments[j].Ports[k - 1].AirBottomOut.T;
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.HR = Tubes[i].Segments[j].Ports[k - 1].AirBottomOut.HR;
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.h = Tubes[i].Segments[j].Ports[k - 1].AirBottomOut.h;

                        //Update MassFlowRateAir at port inlet. 
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.MassFlowRateAir =
                            ((Tubes[i].Segments[j].Ports[k - 1].AirBottomOut.HR + 1.0) / 1.0) *
                            Tubes[i].Segments[j].Ports[k].AirBottomIn.MassFlowRateAirDry;
                    }
                }
            }

            // Both totals are divided by tube 1, segment 1, port 1 inlet enthalpy times
            // mTotalPort, so that enthalpy must be nonzero; with a sum of 500 J/kg, h = 50,000 and
            // 10 ports, the top part is 0.001.
            total_h_old = Tubes[1].Segments[1].Ports[1].AirTopIn.h;
            total_h /= (total_h_old * this.mTotalPort);

            total_h_old = Tubes[1].Segments[1].Ports[1].AirBottomIn.h;
            total_h_new /= (total_h_old * this.mTotalPort);

            // Both branches return the same sum; RunPr compares its absolute value with the
            // tolerance.
            if (total_h_new + total_h == 0)
                return 0.0;
            else
                return total_h + total_h_new;
            #endregion
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// One refrigerant pass: set inlet-header states and tube inlet pressures, compute the
        /// inlet tubes, resolve intermediate headers as their upstream tubes finish, mix outlet
        /// headers, and then require that every tube was calculated. The return value is always
        /// 0.0.
        /// </summary>
        private double SuccessiveRefrigerantEnergyPr()
        {
            // Every tube starts uncalculated, so intermediate headers wait for tubes computed in
            // this pass.
            for (int i = 1; i <= this.NTubes; ++i)
                this.Tubes[i].IsCalculated = false;

            int totalPorts = this.mHXData.MicrochannelGeometryData.NTubesPerBank;

            // The header dictionaries are filled with Add, so they are cleared first; a second Add
            // for the same header number would throw.
            this.mHeader_Tube_ContractionDP.Clear();
            this.mTube_Header_ExpansionDP.Clear();
            this.mHeaderFrictionDP.Clear();
            this.mHeaderInletState.Clear();
            this.mHeaderOutletState.Clear();
            this.mHeaderOutletFrictionDP.Clear();
            this.mHeaderExitContractionDP.Clear();

            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs pdInputs = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();

            int[] flags = new int[]
			{
				0, 0, 0, 0
			};  // 0 - # Upstream tubes, 1 - # Downstgream tubes, 2 - Header #, 3 - Header Type: 0 - Inlet, 1 - Intermediate, 2 - exit.

            double hdrID = 0.0;
            int inletHdrCount = 0;

			double initialPressure = 0.0;

			#region 
			//+ Set up Initial Conditions on Refrigerant side based on inlet headers

			foreach (HXHeader lzHdr in this.mHXData.Headers)
			{
				// Only inlet headers set initial conditions; other header types are handled after
				// the tubes that feed them.
				if (lzHdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					inletHdrCount = inletHdrCount + 1;

                    // A clone, so the recorded inlet state does not change when the header stream
                    // is later modified.
                    this.mHeaderInletState.Add(lzHdr.HeaderNumber, (HXStreamState)lzHdr.StreamState.Clone());

					hdrID = lzHdr.HeaderDiameter;

                    // A zero diameter means no header losses: the tubes get the header pressure
                    // unchanged.
                    if (lzHdr.HeaderDiameter == 0.0)
                    {
						this.mHeaderFrictionDP.Add(lzHdr.HeaderNumber, 0.0);
						this.mHeader_Tube_ContractionDP.Add(lzHdr.HeaderNumber, 0.0);
						this.mHeaderOutletState.Add(lzHdr.HeaderNumber, (HXStreamState)lzHdr.StreamState.Clone());
						initialPressure = lzHdr.StreamState.Pressure;
                    }
                    else
                    {
                        // The header is treated as a single circular passage of its own diameter
                        // for the friction correlation.
                        pdInputs.HeaderID = hdrID;
                        pdInputs.TubeID = hdrID;
                        pdInputs.TubePortHydraulicDiameter = hdrID;  // Important to note that it is actually Tube_ port D, but for header-tube connection the value of Tube_ port D is same of Header Diameter.
                        pdInputs.TubePortCrossSectionArea = Math.PI * 0.25 * hdrID * hdrID;

                        flags[1] = lzHdr.DownStreamTubes.Count;
                        pdInputs.Temperature = lzHdr.StreamState.Temperature;
						// Starts from the header pressure less the entry expansion and
						// connecting-tube friction from UpdateInletBC; both dictionaries need this
						// header number or the lookup throws.
						double pressure = lzHdr.StreamState.Pressure - this.mHeaderEntryExpansionDP[lzHdr.HeaderNumber] - this.mHeaderInletFrictionDP[lzHdr.HeaderNumber];
						pdInputs.Pressure = pressure;

                        pdInputs.Enthalpy = lzHdr.StreamState.Enthalpy;
                        pdInputs.MassFlowRate = lzHdr.StreamState.MassFlowRate;
						pdInputs.TubeNumber = (int)lzHdr.DownStreamTubes[0]; // First Tube_

                        flags[2] = lzHdr.HeaderNumber;
                        // flags[0] is still 0 here because only intermediate and outlet headers
                        // set it, and those come later in this pass.
                        double dP = CalculateHeaderDP(flags, pdInputs);

						this.mHeaderFrictionDP.Add(lzHdr.HeaderNumber, dP);

						// Pressure chain example: 1,500,000 Pa less 1,000 expansion and 2,000
						// inlet friction is 1,497,000; less 500 header friction gives 1,496,500 at
						// the header outlet.
						pdInputs.Pressure = pressure - dP;
                        pdInputs.MassFlowRate = lzHdr.StreamState.MassFlowRate;

                        // outlet states
						HXStreamState lzHdrState = (HXStreamState)lzHdr.StreamState.Clone();
						lzHdrState.Pressure = pdInputs.Pressure;
						this.mHeaderOutletState.Add(lzHdr.HeaderNumber, lzHdrState);

                        // Also Calculate dP for the contraction that takes place at the outgoing tube ends.
                        pdInputs.TubeNumber = (int)lzHdr.DownStreamTubes[0];
                        // Contraction from the header into its tubes, keyed by the first
                        // downstream tube.
                        double dPContraction = CalculateContractionDP(flags, pdInputs);
						this.mHeader_Tube_ContractionDP.Add(lzHdr.HeaderNumber, dPContraction);

						// Continuing the example, a 300 Pa contraction gives 1,496,200 Pa at the
						// tube inlets.
						initialPressure = lzHdrState.Pressure - dPContraction;
                    }

					HXStreamState lzState = new HXStreamState();
					// Refrigerants resolve temperature and quality from pressure and enthalpy;
					// glycols and user fluids keep the header temperature, use enthalpy 0 and
					// quality -1.
					lzState.SetFluidState(FluidStateParameter.PressureEnthalpy, initialPressure, lzHdr.StreamState.Enthalpy, 0.0);

                    double T = 0.0;
                    double q = 0.0;
					double p = initialPressure;
					double H = lzHdr.StreamState.Enthalpy;

					if (!BRITERIOProps.IsGlycol(this.mRefrigerant) && !BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                        GetInletStreamProperties(lzState, this.mBRITERIOProps, this.mRefrigerant, ref p, ref T, ref q, ref H);
                    else
					{
						p = initialPressure;
						H = 0.0;
						T = lzHdr.StreamState.Temperature;
						q = -1.0;
					}

                    // Every tube fed by this header gets the same inlet pressure, enthalpy and
                    // temperature.
                    foreach (int tubeNumber in lzHdr.DownStreamTubes)
                    {
                        this.Tubes[tubeNumber].RInlet.P = initialPressure;
                        this.Tubes[tubeNumber].RInlet.h = H;
                        this.Tubes[tubeNumber].RInlet.T = T;

						// When the tube also has an inlet-stream entry, that entry's StreamState
						// receives the same pressure, enthalpy, temperature and quality.
						if (this.mInletStreams.Contains(tubeNumber))
						{
							lzState = this.mInletStreams[this.mInletStreams.IndexOf(tubeNumber)].StreamState;
							lzState.Pressure = initialPressure;
							lzState.Enthalpy = H;
							lzState.Temperature = T;
							lzState.Quality = q;
						}
                    }
                }
            }

			#endregion

            // Only tubes with an inlet stream are computed here; all other tubes wait for their
            // intermediate header.
            if (!this.mUseMCHXSpeedUp)
            {
				for (int i = 0; i < this.NInletStreams; ++i)
				{
					Tubes[this.mInletStreams[i].TubeNumber].Energy();
					Tubes[this.mInletStreams[i].TubeNumber].IsCalculated = true;
				}
			}

            // Counts intermediate headers, despite the name; the resolve loop below counts it down
            // to zero.
            int outletHdrCount = 0;

            foreach (HXHeader lzHdr in this.mHXData.Headers)
            {
                if (lzHdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    outletHdrCount++;
            }

            // allCalculated is not reset per header, so each intermediate header needs at least
            // one upstream tube for the check below to hold.
            bool allCalculated = false;
            Dictionary<int, int> processedHeaders = new Dictionary<int, int>();

            // Make sure all tube are calculated.
            for (; ; )
            {
                // Processed headers are recorded by value, so ContainsValue skips them in later
                // passes.
                int processedBefore = processedHeaders.Count;
                foreach (HXHeader lzHdr in this.mHXData.Headers)
                {
                    if (processedHeaders.ContainsValue(lzHdr.HeaderNumber))
                        continue;
                    if (lzHdr.HeaderType == HXTubeEndHeaderType.Intermediate)
                    {
						double hEnthalpy = 0.0;
						double hTemperature = 0.0;
						double hPressure = 0.0;
						double hMassFlowRate = 0.0;
                        double dP = 0.0;

                        // Check whether all upstream Tubes are calculated.
                        foreach (int tubeNumber in lzHdr.UpStreamTubes)
                        {
                            // A header waits while any upstream tube is uncalculated; the tubes it
                            // feeds become ready only after it is resolved.
                            if (!this.Tubes[tubeNumber].IsCalculated)
                            {
                                allCalculated = false;
                                break;
                            }

                            allCalculated = true;
                        }

                        if (allCalculated)
                        {
							double expansionDP = 0.0;
							// Expansion into the header is computed per upstream tube from its
							// outlet state and averaged; with a zero diameter the average is 0.
							if (lzHdr.HeaderDiameter > 0.0)
							{
								foreach (int tubeNumber in lzHdr.UpStreamTubes)
								{
									pdInputs.Pressure = this.Tubes[tubeNumber].ROutlet.P;
									pdInputs.Temperature = this.Tubes[tubeNumber].ROutlet.T;
									pdInputs.Enthalpy = this.Tubes[tubeNumber].ROutlet.h;
									expansionDP += CalculateExpansionDP(flags, pdInputs);
								}
							}

							expansionDP = expansionDP / (double)lzHdr.UpStreamTubes.Count;
							this.mTube_Header_ExpansionDP.Add(lzHdr.HeaderNumber, expansionDP);

							// Temperature and enthalpy are mass-flow weighted, while pressure is a
							// plain mean; for example, 0.01 kg/s at 400,000 and 0.03 kg/s at
							// 420,000 J/kg mix to 415,000 J/kg.
							foreach (int tubeNumber in lzHdr.UpStreamTubes)
                            {
                                hEnthalpy += this.Tubes[tubeNumber].ROutlet.h * this.Tubes[tubeNumber].MassflowRate;
                                hPressure += this.Tubes[tubeNumber].ROutlet.P;
                                hTemperature += this.Tubes[tubeNumber].ROutlet.T * this.Tubes[tubeNumber].MassflowRate;
                                hMassFlowRate += this.Tubes[tubeNumber].MassflowRate;
                            }

                            // Dividing by the upstream count and the total flow requires at least
                            // one upstream tube with nonzero flow.
                            hPressure = hPressure / (double)lzHdr.UpStreamTubes.Count;

                            /* Special Calculations based on upstream tube properties.
                        
                             */

                            hTemperature = hTemperature / hMassFlowRate;
                            hEnthalpy = hEnthalpy / hMassFlowRate;

							// The header inlet pressure is the mean tube outlet pressure less the
							// averaged expansion.
							lzHdr.StreamState.Pressure = hPressure - expansionDP;
                            lzHdr.StreamState.Temperature = hTemperature;
                            lzHdr.StreamState.Enthalpy = hEnthalpy;
                            lzHdr.StreamState.MassFlowRate = hMassFlowRate;
                            this.mHeaderInletState.Add(lzHdr.HeaderNumber, lzHdr.StreamState); // Header Inlet State
                            

                            // The tube counts tell the header correlation how many tubes join and
                            // leave this header.
                            flags[0] = lzHdr.UpStreamTubes.Count;
                            flags[1] = lzHdr.DownStreamTubes.Count;
                            double diameter = lzHdr.HeaderDiameter;
							dP = 0.0;

							if (diameter > 0.0)
							{
								pdInputs.HeaderID = diameter;
								pdInputs.TubeID = diameter;
								pdInputs.TubePortHydraulicDiameter = diameter;
								pdInputs.TubePortCrossSectionArea = Math.PI * 0.25 * diameter * diameter;
								pdInputs.Temperature = lzHdr.StreamState.Temperature;
								pdInputs.Pressure = lzHdr.StreamState.Pressure;
								pdInputs.Enthalpy = lzHdr.StreamState.Enthalpy;
								pdInputs.MassFlowRate = lzHdr.StreamState.MassFlowRate;
								pdInputs.TubeNumber = (int)lzHdr.DownStreamTubes[0]; // First Tube_

								flags[2] = lzHdr.HeaderNumber;
								// Any user-specified friction is added only when the header has a
								// diameter; otherwise dP stays 0.
								dP = CalculateHeaderDP(flags, pdInputs) + lzHdr.UserSpecifiedFrictionDP;
							}

							this.mHeaderFrictionDP.Add(lzHdr.HeaderNumber, dP);

							// The clone keeps the header inlet state unchanged while the outlet
							// copy carries the reduced pressure.
							HXStreamState lzHdrState = (HXStreamState)lzHdr.StreamState.Clone();
							lzHdrState.Pressure = lzHdr.StreamState.Pressure - dP;
							this.mHeaderOutletState.Add(lzHdr.HeaderNumber, lzHdrState);

							pdInputs.Pressure = lzHdrState.Pressure;
							pdInputs.MassFlowRate = lzHdr.StreamState.MassFlowRate;
							pdInputs.TubeNumber = (int)lzHdr.DownStreamTubes[0];

							double dPContractionHeaderTube = 0.0;
							if (diameter > 0.0)
							{
								dPContractionHeaderTube = CalculateContractionDP(flags, pdInputs);
							}

							this.mHeader_Tube_ContractionDP.Add(lzHdr.HeaderNumber, dPContractionHeaderTube);

							double tubeInletPressure = lzHdrState.Pressure - dPContractionHeaderTube;
							// Flow is split evenly across downstream tubes; 0.04 kg/s into 4 tubes
							// gives 0.01 kg/s each.
							double tubeMassFlowRate = hMassFlowRate / (double)lzHdr.DownStreamTubes.Count;

							// Calculate the downstream tubes from the mixed header state.
							if (!this.mUseMCHXSpeedUp)
							{
								// Each downstream tube is computed right away, so in the same
								// sweep a later header fed by it can already resolve.
								foreach (int tubeNumber in lzHdr.DownStreamTubes)
								{
									this.Tubes[tubeNumber].RInlet.P = tubeInletPressure;
									this.Tubes[tubeNumber].RInlet.T = hTemperature;
									this.Tubes[tubeNumber].RInlet.h = hEnthalpy;
									this.Tubes[tubeNumber].MassflowRate = tubeMassFlowRate;
									this.Tubes[tubeNumber].Energy();
									this.Tubes[tubeNumber].IsCalculated = true;
								}
							}

                            // The countdown key gives each processed header a unique key, and
                            // reaching zero means every intermediate header is done.
                            processedHeaders.Add(outletHdrCount--, lzHdr.HeaderNumber);
						}
					}
                }

                // Ends when all intermediate headers are resolved, or when a whole sweep resolves
                // none, since later sweeps could not progress either.
                if (outletHdrCount <= 0)
                    break;

                // No header could be mixed in this pass, so further passes cannot progress.
                if (processedHeaders.Count == processedBefore)
                    break;

            }//Outer For;

            // ------------------->>>>>>>>>>>>>>>>>>>>>> Calculate Outlet header Energy

            foreach (HXHeader lzHdr in this.mHXData.Headers)
            {
                // Outlet headers mix their upstream tubes as above, but feed no tubes; their
                // pressure ends at the connecting tube exit.
                if (lzHdr.HeaderType == HXTubeEndHeaderType.Outlet)
                {
					double hEnthalpy = 0.0;
					double hTemperature = 0.0;
					double hPressure = 0.0;
					double hMassFlowRate = 0.0;

					#region Outlet Header For!!!!
					// Averaged tube-to-header expansion, 0 when the header has no diameter.
					double expansionDP = 0.0;
                    if(lzHdr.HeaderDiameter > 0.0)
					{
						foreach (int tubeNumber in lzHdr.UpStreamTubes)
						{
							pdInputs.Pressure = this.Tubes[tubeNumber].ROutlet.P; 
							pdInputs.Temperature = this.Tubes[tubeNumber].ROutlet.T;
							pdInputs.Enthalpy = this.Tubes[tubeNumber].ROutlet.h;
							expansionDP += CalculateExpansionDP(flags, pdInputs);

						}
					}

					expansionDP = expansionDP / (double)lzHdr.UpStreamTubes.Count;
					this.mTube_Header_ExpansionDP.Add(lzHdr.HeaderNumber, expansionDP);

					foreach (int tubeNumber in lzHdr.UpStreamTubes)
					{						
						hEnthalpy += this.Tubes[tubeNumber].ROutlet.h * this.Tubes[tubeNumber].MassflowRate;
						hPressure += this.Tubes[tubeNumber].ROutlet.P;
						hTemperature += this.Tubes[tubeNumber].ROutlet.T * this.Tubes[tubeNumber].MassflowRate;
						hMassFlowRate += this.Tubes[tubeNumber].MassflowRate;
					}

					// Mean of the upstream tube outlet pressures; it is reused below as the base
					// of the final exit pressure.
					hPressure = hPressure / (double)lzHdr.UpStreamTubes.Count;

					/* Special Calculations based on upstream tube properties.
						
					 */

					hTemperature = hTemperature / hMassFlowRate;
					hEnthalpy = hEnthalpy / hMassFlowRate;

					lzHdr.StreamState.Pressure = hPressure - expansionDP;			
					lzHdr.StreamState.Temperature = hTemperature;
					lzHdr.StreamState.Enthalpy = hEnthalpy;
					lzHdr.StreamState.MassFlowRate = hMassFlowRate;
					this.mHeaderInletState.Add(lzHdr.HeaderNumber, lzHdr.StreamState); // Header Inlet State
					
					

					flags[0] = lzHdr.UpStreamTubes.Count;
					flags[1] = lzHdr.DownStreamTubes.Count;
					double diameter = lzHdr.HeaderDiameter;
					double deltaP = 0.0;

					if (diameter > 0.0)
					{
						pdInputs.HeaderID = diameter;
						pdInputs.TubeID = diameter;
						pdInputs.TubePortHydraulicDiameter = diameter;
						pdInputs.TubePortCrossSectionArea = Math.PI * 0.25 * diameter * diameter;
						pdInputs.Temperature = lzHdr.StreamState.Temperature;
						pdInputs.Pressure = lzHdr.StreamState.Pressure;
						pdInputs.Enthalpy = lzHdr.StreamState.Enthalpy;
						pdInputs.MassFlowRate = lzHdr.StreamState.MassFlowRate;
						// Outlet headers key the correlation on the first upstream tube, since
						// they have no downstream tubes.
						pdInputs.TubeNumber = (int)lzHdr.UpStreamTubes[0]; // First Tube_

						flags[2] = lzHdr.HeaderNumber;
						deltaP = CalculateHeaderDP(flags, pdInputs);
					}
					
					this.mHeaderFrictionDP.Add(lzHdr.HeaderNumber, deltaP);

					// The header stream pressure now carries both the expansion and the friction
					// drop.
					lzHdr.StreamState.Pressure = lzHdr.StreamState.Pressure - deltaP;

					HXStreamState lzHdrState = (HXStreamState)lzHdr.StreamState.Clone();
					this.mHeaderOutletState.Add(lzHdr.HeaderNumber, lzHdrState);

                    // Calculate dP loss due to area-change between Exit hdr. and connecting tube.
					double dPHeaderinletToTube = 0.0;

					// The exit contraction needs both the header and connecting-tube diameters;
					// otherwise it is 0.
					if (diameter > 0.0 && lzHdr.ConnectingTubeID > 0.0)
					{
						dPHeaderinletToTube = CalculateHeaderEntryExitDP(lzHdr);
					}

					this.mHeaderExitContractionDP.Add(lzHdr.HeaderNumber, dPHeaderinletToTube);

					HXStreamState headerState = (HXStreamState)lzHdr.StreamState.Clone();

					headerState.Pressure = headerState.Pressure - dPHeaderinletToTube;
					// Connecting-tube friction is evaluated at the pressure after the exit
					// contraction.
					this.mHeaderOutletFrictionDP.Add(lzHdr.HeaderNumber, CalculateHeaderInletOutletConnectingTubeDP(lzHdr, headerState));

					// The final exit pressure subtracts all four losses from the mean tube outlet
					// pressure; 1,400,000 less 200, 300, 100 and 400 gives 1,399,000 Pa.
					hPressure = hPressure - this.mTube_Header_ExpansionDP[lzHdr.HeaderNumber] - this.mHeaderFrictionDP[lzHdr.HeaderNumber] - this.mHeaderExitContractionDP[lzHdr.HeaderNumber] - this.mHeaderOutletFrictionDP[lzHdr.HeaderNumber];

					lzHdr.StreamState.Pressure = hPressure;
					#endregion
				}
			}

            // Error check.
            for (int i = 1; i <= this.NTubes; ++i)
            {
                // Any tube missed by the header walk ends the run; RunPr reports it as error
                // -7001.
                if (!this.Tubes[i].IsCalculated)
                    throw new ApplicationException("Not calculated, Tube_:" + i.ToString());
            }

            // The constant return does not feed convergence; RunPr uses only the air residual.
            return 0.0;
        }

        private double SuccessiveRefrigerantHydraulicPr()
        {
            double totalError = 0.0;

            return totalError;
        }

        #endregion Methods 

		/// <summary>
		/// Fixes the refrigerant inlet states: resolves inlet-header states, computes
		/// connecting-tube friction and entry expansion per inlet header, then sets each inlet
		/// tube's flow, direction and inlet state.
		/// </summary>
		protected override void UpdateInletBC()
		{
			base.UpdateInletBC();

			int i;

			bool isGlycol = MELTEREN.Fluids.BRITERIOProps.IsGlycol(this.mRefrigerant);
			bool isUserRefrigerant = MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(this.mRefrigerant);

			double pressure = 0.0;
			double temperature = 0.0;
			double quality = 0.0;
			double enthalpy = 0.0;

			// Rebuilt on each call, because the energy pass reads it by header number.
			this.mHeaderEntryExpansionDP.Clear();

			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
					// Refrigerants get their full state from the given stream state.
					if (!isGlycol && !isUserRefrigerant)
					{
						GetInletStreamProperties(hdr.StreamState, this.mBRITERIOProps, this.mRefrigerant, ref pressure, ref temperature, ref quality, ref enthalpy);
						hdr.StreamState.Temperature = temperature;
						hdr.StreamState.Enthalpy = enthalpy;
						hdr.StreamState.Pressure = pressure;
						hdr.StreamState.Quality = quality;
					}
					else
					{
						// Glycols and user fluids keep their given temperature and pressure, with
						// enthalpy 0 and quality -1 as markers.
						hdr.StreamState.Temperature = hdr.StreamState.Temperature;
						hdr.StreamState.Enthalpy = 0.0;
						hdr.StreamState.Pressure = hdr.StreamState.Pressure;
						hdr.StreamState.Quality = -1.0;
					}
				}
			}

			//------------ Header Inlet/Exit Loss calculations - String major dependencies issues.
            double dP;

			foreach (HXHeader hdr in this.mHXData.Headers)
			{
				if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
				{
                    #region inlet friction dp

                    // Calculate dP loss due to area-change between hdr. and connecting tube.
                    dP = CalculateHeaderInletOutletConnectingTubeDP(hdr, null);
                    this.mHeaderInletFrictionDP.Add(hdr.HeaderNumber, dP);
                    #endregion

                    #region expansion dp
                    // Expansion into the header is computed on a clone at the pressure left after
                    // the connecting-tube friction, so the header's own state is not changed.
                    HXHeader lzHdr = (HXHeader)hdr.Clone();
					lzHdr.StreamState.Pressure = hdr.StreamState.Pressure - dP;
					double expansionDP = CalculateHeaderEntryExpansionDP(lzHdr);
					this.mHeaderEntryExpansionDP.Add(hdr.HeaderNumber, expansionDP);
                    #endregion
                }
			}

			int headerNumber = 0;

			if (!isGlycol && !isUserRefrigerant)
			{
				// The tubes' inlet pressure here includes only the entry losses; for tubes
				// downstream of an inlet header, the energy pass later sets a pressure that also
				// subtracts header friction and contraction.
				for (i = 0; i < this.NInletStreams; ++i)
				{
					this.Tubes[this.mInletStreams[i].TubeNumber].MassflowRate = this.mInletStreams[i].StreamState.MassFlowRate;
					this.Tubes[this.mInletStreams[i].TubeNumber].Direction = this.mInletStreams[i].Direction;

					// A tube with no inlet header gives a negative header number, which stops the
					// setup.
					if ((headerNumber = this.mHXData.Headers.GetTubeHeader(HXTubeEndHeaderType.Inlet, this.mInletStreams[i].TubeNumber)) < 0)
					{
						throw new ArgumentException("Invalid header-tube assignment");
					}

					HXStreamState state = (HXStreamState)this.mInletStreams[i].StreamState.Clone();
					// The clone is reduced by both entry losses before the properties are
					// resolved, leaving the stream's original pressure for the lookup.
					state.Pressure = state.Pressure - (this.mHeaderInletFrictionDP[headerNumber] + this.mHeaderEntryExpansionDP[headerNumber]);
					GetInletStreamProperties(state, this.mBRITERIOProps, this.mRefrigerant,
									ref pressure, ref temperature, ref quality, ref enthalpy);

					this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.P = pressure;
					this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.h = enthalpy;
					this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.q = quality;
					this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.T = temperature;

					// The resolved state is written back to the inlet stream, so later reads see
					// the post-loss pressure.
					this.mInletStreams[i].StreamState.Pressure = pressure;
					this.mInletStreams[i].StreamState.Temperature = temperature;
					this.mInletStreams[i].StreamState.Quality = quality;
					this.mInletStreams[i].StreamState.Enthalpy = enthalpy;
				}
			}
			else
			{
				for (i = 0; i < this.NInletStreams; ++i)
				{
					this.Tubes[this.mInletStreams[i].TubeNumber].MassflowRate = this.mInletStreams[i].StreamState.MassFlowRate;
					this.Tubes[this.mInletStreams[i].TubeNumber].Direction = this.mInletStreams[i].Direction;

					if ((headerNumber = this.mHXData.Headers.GetTubeHeader(HXTubeEndHeaderType.Inlet, this.mInletStreams[i].TubeNumber)) < 0)
					{
						throw new ArgumentException("Invalid header-tube assignment");
					}

					// The same two entry losses apply, but glycol properties are not resolved
					// here.
					double deltaP = this.mHeaderEntryExpansionDP[headerNumber] + this.mHeaderInletFrictionDP[headerNumber];

					// Only a single-phase pressure-temperature state is accepted; the pressure
					// drops by the losses, the temperature is kept, and the enthalpy is 0.
					if (this.mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
					{
						this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.P = this.mInletStreams[i].StreamState.Pressure -deltaP;
						this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.T = this.mInletStreams[i].StreamState.Temperature;
						this.Tubes[this.mInletStreams[i].TubeNumber].RInlet.h = 0;
					}
					else
					{
						throw new ApplicationException("Glycols must have inlet state as single phase.");
					}
				}
			}
		}

        /// <summary>
        /// Fixes each outlet-stream tube's outlet pressure to the given stream pressure.
        /// </summary>
        protected override void UpdateOutletBC()
        {
            for (int i = 0; i < this.NOutletStreams; ++i)
                this.Tubes[this.mOutletStreams[i].TubeNumber].ROutlet.P = this.mOutletStreams[i].StreamState.Pressure;
        }

        /// <summary>
        /// Friction in the tube connecting a header to the outside, using the header state unless a
        /// state is passed in.
        /// </summary>
        protected double CalculateHeaderInletOutletConnectingTubeDP(HXHeader hdr, HXStreamState state)
        {
			double deltaP = 0.0;

			// A zero connecting-tube diameter or length means no connecting tube, so there is no
			// loss.
			if (hdr.ConnectingTubeID == 0.0 || hdr.ConnectingTubeLength == 0.0)
				return 0.0;

			MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs pdInputs = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();

			if (state == null)
				state = hdr.StreamState;

			// Properties come from the given state's pressure, enthalpy and temperature.
			HXSegment.FillPressureDropProperties(pdInputs, this.mBRITERIOProps, this.mRefrigerant, state.Pressure, state.Enthalpy, state.Temperature);

			// Mass flow always comes from the header stream, even when another state was passed
			// in.
			pdInputs.MassFlowRate = hdr.StreamState.MassFlowRate;
			pdInputs.ConnectingTubeID = hdr.ConnectingTubeID;
			pdInputs.HeaderID = hdr.HeaderDiameter;
			pdInputs.SegmentLength = hdr.ConnectingTubeLength;

			pdInputs.TubePortHydraulicDiameter = pdInputs.ConnectingTubeID;
			// The connecting tube is one circular passage; an ID of 0.01 m gives an area of
			// 7.854e-5 m².
			pdInputs.TubePortCrossSectionArea = Math.Pow(pdInputs.ConnectingTubeID, 2.0) * Math.PI * 0.25;

			// The correlation is chosen by the quality held in the inputs after they were filled
			// from the state.
			deltaP = MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations.GetDPFromPhase(mCorrelations, pdInputs, pdInputs.Quality);

            return deltaP;
        }

    }
}
