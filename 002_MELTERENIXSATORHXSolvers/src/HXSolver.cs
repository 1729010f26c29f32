/*
 * The base class for heat exchanger solvers holds the state they share and the steps that turn
 * solved tube and segment values into coil-level results. The run entry points (Run,
 * RunIntermediate, CoilResults) and the modelling hooks are empty or return null here, so all
 * solving is left to overrides. The Assign* helpers copy inputs from HXData into fields, set up
 * the shared property object and load the correlations. UpdateRefrigerantIOStates and
 * CalculateAirSideAverages then turn tube, stream and air-grid values into averages.
 * PopulateResults runs SumAggregateProperties, UpdateAggregateProperties and FillOverallResults in
 * that order, and those read the averages, so the averaging has to run first. Methods that need a
 * different property library switch mBriterioProps to REFPROP for a moment and restore the saved
 * library in a finally block.
 */
using System;
using System.Collections;
using System.Diagnostics;
using System.Reflection;
using MELTEREN.Fluids;
using MELTEREN.Units;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{		
	/// <summary>
	/// Base interface class for a heat exchanger solver
	/// </summary>	
	public class HXSolver : IHXSolver, IDisposable
	{		
#region ---- Member Fields -----

		/// <summary>
		/// Progress and cancel callbacks stored by SetUpdateDelegates; nothing in this class
		/// invokes them.
		/// </summary>
		protected MELTEREN.HX.HXUpdateDelegate updateHandle = null;
		protected MELTEREN.HX.HXCancelDelegate cancelHandle = null;	
		
		/// <summary>
		/// Read and written through SegmentType. mTubeType has no public way in, because the
		/// TubeType setter always throws, so only a derived class can assign it.
		/// </summary>
		protected Type mSegmentType = null;
		protected Type mTubeType = null;		
		
		/// <summary>
		/// The constructor sets this switch to Off, so the verbose per-tube trace in
		/// SumAggregateProperties prints nothing until a caller supplies a different switch through
		/// TraceDetails.
		/// </summary>
		private TraceSwitch mTraceDetails = new TraceSwitch("CoilDesignerSolver", "Trace for CoilDesigner");
		
		/// <summary>
		/// Error state written only by SetError. The starting values 0 and "" remain until a
		/// failure is recorded, and AssignHTCDPVFData records one only for the HTC and DP
		/// correlation steps.
		/// </summary>
		private int	mErrorCode = 0;
		private string mErrorMessage = "";

		/// <summary>
		/// The tube list is indexed from 1: every aggregation loop here runs i = 1..Count, and
		/// PopulateResults reads Tubes[1] as its template tube.
		/// </summary>
		protected TubeList mTubes = null;
		protected HXData mHXData = null;
		protected int mTotalTubes = 0;

		protected HXFinData mFinData = null;
		protected object mUserData = null;
		protected BRITERIOProps mBriterioProps = null;		
		protected CAIRITF mDryAirProps = null;		
		protected HXTFMCCorrelations mCorrelations = null;		
		protected HXAirSideData mAirSideData = null;
		protected HXFlowData mFlowData = null;
		protected HXStreams mInletStreams = null;
		protected HXStreams mOutletStreams = null;
		/// <summary>
		/// Exposed read-only through JTA. The base ValidateJTA always returns false whatever this
		/// array holds.
		/// </summary>
		protected int[,] mJTA = null;
		protected int[,,] mJTAProcessed = null;		
		/// <summary>
		/// Air grids indexed [row, segment] from 1. CalculateAirSideAverages reads rows 1..NRows
		/// and segments 1..NSegments, so each array needs at least NRows+1 by NSegments+1 entries.
		/// For Air or CO2 shell fluid, mRHAir[1,1] also becomes the reported outlet RH.
		/// </summary>
		protected double[,] mTAir = null;
		protected double[,] mVAir = null;
		protected double[,] mRHAir = null;

		protected double mAirHTC = 0.0;
		protected double mRTPHTC = 0.0;
		/// <summary>
		/// Iteration limit and residual tolerances. This class never reads them; only the two
		/// residual values below are copied into the overall results by FillOverallResults.
		/// </summary>
		protected int mMaxIter = 100;
		protected double mRefrigerantHydraulicResidualTolerance = 0.0001;
        protected double mSuccessiveAirHTCResidualTolerance = 0.0000001;
        protected double mSuccessiveAirResidual = 0.0;
        protected double mRefrigerantHydraulicResidual = 0.0;
        protected double mHydraulicResidualTolerance = 0.001;
        protected double mSuccessiveAirTolerance = 0.0001;
        protected double mSecondaryHTArea = 0.0;
		protected double mAirHTArea = 0.0;
        /// <summary>
        /// Standard atmospheric pressure in Pa. Every air density, Cp, RH and wet-bulb call in this
        /// class uses it, including the humid-air outlet state, instead of a computed outlet
        /// pressure.
        /// </summary>
        protected double mAirInletPressurePa = 101325.0;
		protected double mRefrigerantHTArea = 0.0;
        protected double mAirInletDryBulbTemperatureK = 0.0;
        protected double mAirInletRelativeHumidity = 0.0;
		protected double mCoilFaceArea = 0.0;
		protected double mTubeVerticalSpacing = 0.0;
		protected double mTubeHorizontalSpacing = 0.0;
		protected double mFinHeight = 0.0;
		protected double mFinDepth = 0.0;
		protected double mMinFreeFlowArea = 0.0;
        protected double mMinAirADP = 0.0;
		/// <summary>
		/// Air-side pressure drop across the coil. FillOverallResults reports it as AvgADP, adds
		/// the system resistances to it for TotalAirDP and passes it on its own to the fan power
		/// calculation. For Air or CO2 it is also subtracted from the air-side pressure to get the
		/// outlet pressure.
		/// </summary>
		protected double mAirADP = 0.0;
		protected double mAvgHTC = 0.0;
		protected double mAvgFinEfficiency = 0.0;
		protected double mAvgRLHTC = 0.0;
        protected double mAvgRTPHTC = 0.0;
        protected double mAvgRVHTC = 0.0;
		protected double mAvgRHTC = 0.0;
		protected double mPercentCoilLiquid = 0.0;
		protected double mPercentCoilTwoPhase = 0.0;
		protected double mPercentCoilVapor = 0.0;
        /// <summary>
        /// Set in FillOverallResults from CalculateAirSideSystemsResistances; stays 0 when that
        /// calculation throws.
        /// </summary>
        protected double mAirSideResistancesSumDP = 0.0;
		/// <summary>
		/// Heat load and charge split into liquid, two-phase and vapour parts. Only
		/// UpdateAggregateProperties writes them, by summing the segment values.
		/// </summary>
		protected double mLoadRLSum = 0.0;
        protected double mLoadRTPSum = 0.0;
        protected double mLoadRVSum = 0.0;
        protected double mChargeRLSum = 0.0;
        protected double mChargeRTPSum = 0.0;
        protected double mChargeRVSum = 0.0;
		/// <summary>
		/// Absolute difference between inlet and outlet saturation temperatures, set at the end of
		/// the outlet pass of UpdateRefrigerantIOStates.
		/// </summary>
		protected double mSaturationTempDrop = 0.0;
        protected double mAvgRefrigerantOutletTemperature = 0.0;
        protected double mAvgRefrigerantOutletPressure = 0.0;
        protected double mAvgRefrigerantOutletEnthalpy = 0.0;
        protected double mAvgRefrigerantOutletQuality = 0.0;
        protected double mAvgRefrigerantInletPressure = 0.0;
        protected double mAvgRefrigerantInletEnthalpy = 0.0;
        protected double mAvgRefrigerantInletQuality = 0.0;
        protected double mAvgAirHTCRe = 0.0;
        protected double mAvgAirDPRe = 0.0;
        protected double mAvgAirfFactor = 0.0;
        protected double mAvgAirjFactor = 0.0;
        protected double mAvgAirOutletTemperature = 0.0;
        /// <summary>
        /// Written by both SumAggregateProperties (total taken from the inlet stream list) and
        /// UpdateRefrigerantIOStates (sum of tube mass flows copied into the inlet streams). The
        /// value reported is whichever of the two ran last.
        /// </summary>
        protected double mTotalRefrigerantMassFlowRate = 0.0;
		/// <summary>
		/// Outlet saturation delta from GetSaturationDelta: positive means superheat, negative
		/// means subcooling, 999.99 marks a supercritical pressure and 0 means inside the 0.001 K
		/// band.
		/// </summary>
		protected double mOverallOutletSaturationDelta = 0.0;
		protected double mAvgEffectiveness = 0.0;
		protected double mAvgTwoPhaseTemperature = 0.0;
        /// <summary>
        /// Mean inlet pressure minus mean outlet pressure over the streams, so a pressure that
        /// falls along the coil gives a positive value.
        /// </summary>
        protected double mRLDP = 0.0;
        protected double mAvgAirOutletRH = 0.0;
        protected double mAvgAirOutletWetBulb = 0.0;
        protected double mAvgAirOutletEnthalpy = 0.0;
		protected double mTotalHTArea = 0.0;
        /// <summary>
        /// Air volume flow summed cell by cell in CalculateAirSideAverages. The standard-condition
        /// flow is that sum scaled by the mean density over the standard density.
        /// </summary>
        protected double mAirVolumeFlowRate = 0.0;
        protected double mAirStdVolumeFlowRate = 0.0;
        /// <summary>
        /// Mass flow summed cell by cell from each cell's own density. mAirInletMassFlowRate below
        /// uses one mean density instead, so the two can differ.
        /// </summary>
        protected double mTotalAirMassFlowRate = 0.0;
        protected double mFinMatlVolume = 0.0;
        protected double mTubeMatlVolume = 0.0;
        protected double mCoilVolume = 0.0;
        protected double mCoilLoadedVolume = 0.0;
		protected double mARI410Ap = 0.0;
		protected double mARI410As = 0.0;
        protected double mBendDP = 0.0;
        protected double mCost = 0.0;
        /// <summary>
        /// Starts as -1 cast to the enum. AssignStreams replaces it only when TubeSideFluid passes
        /// Enum.IsDefined.
        /// </summary>
        protected MELTEREN.Fluids.Refrigerant mTubeFluid = (MELTEREN.Fluids.Refrigerant)(-1);
		/// <summary>
		/// AssignStreams limits the shell fluid to Air, CO2 or HumidAir and throws for anything
		/// else.
		/// </summary>
		protected MELTEREN.Fluids.Refrigerant mShellFluid = Refrigerant.HumidAir;
        protected double mChargeSum = 0.0;
		protected double mHeatLoad = 0.0;
		protected double mLatentHeatLoad = 0.0;
		protected double mSensibleHeatLoad = 0.0;
		protected double mCondensate = 0.0;
        protected double mHXEffectiveness = 0.0;
		protected double mTubeCondensate = 0.0;
        protected bool mConverged = false;
		protected bool mInputsAssigned = false;

        private HXLibraryPaths mLibraryPaths = null;
        /// <summary>
        /// Fin projected length and fin pattern depth, copied from the fin data by AssignFinData.
        /// </summary>
        protected double mxf = 0.0;
        protected double mpd = 0.0;
        /// <summary>
        /// Correlation input sets kept by AssignHTCDPVFData and handed to the matching
        /// HXTFMCCorrelations initialisers.
        /// </summary>
        private HXHTCDPData mHTCData = null;
        private HXHTCDPData mDPData = null;
        private HXHTCDPData mBendDPData = null;
        private HXHTCDPData mVFData = null;
        private HXHTCDPData mHCDPData = null;
        protected double mAvgAirInletV = 0.0;
        protected double mAvgAirInletTemperature = 0.0;
        protected double mAvgAirInletRH = 0.0;
        protected double mAvgAirInletWetBulb = 0.0;
        /// <summary>
        /// Inlet air mass flow, Cp and density from the grid means. PopulateResults uses the mass
        /// flow and Cp for mHXEffectiveness.
        /// </summary>
        protected double mAirInletMassFlowRate = 0.0;
        protected double mAvgAirInletCp = 0.0;
        protected double mAvgAirInletrho = 0.0;
        protected double mAvgRefrigerantSideIndependentHTC = 0.0;
        protected double mAvgRefrigerantSideDependentHTC = 0.0;
        protected double mAvgRefrigerantInletTemperature = 0.0;
		protected double mAvgRefrigerantInletTSat = 0.0;

		protected HXMaterialData mMaterialData = null;
		
        /// <summary>
		/// HX solution results
		/// </summary>
		protected HXCoilResults mCoilResults = new HXCoilResults();
		
#endregion
		
		/// <summary>
		/// Tracing starts switched off for every new solver.
		/// </summary>
		public HXSolver()
		{
			this.TraceDetails.Level = TraceLevel.Off;
		}
		
		
		/// <summary>
		/// Sets the data and does some basic checks. This checking does not involve the Property library.
		/// </summary>
		/// <param name="data"></param>
		public virtual void SetCoilInputs(IHXData data)
		{
        }


		/// <summary>
		/// Does the actual processing of heat exchanger model.
		/// </summary>
		/// <returns></returns>
		public virtual IHXResults CoilResults
		{
			// The base class has no results and returns null; a usable solver must override this.
			get
			{
				return null;
			}
		}		
		
		
		public virtual IHXData CoilInputs
		{
			get
			{
				// Null until something assigns mHXData; the base SetCoilInputs leaves it
				// untouched.
				return this.mHXData;
			}
		}


		public virtual object UserData
		{
			get
			{
				return this.mUserData;
			}

			set
			{
				this.mUserData = value;
			}
		}
		
		
		#region --- synchronous run ---

		/// <summary>
		/// Runs the heat exchanger solver, deriving the classes need to set the actual data
		/// </summary>
		/// <returns></returns>
		public virtual IHXResults Run()
		{
			// Returns null in the base class, so calling Run on a plain HXSolver does nothing.
			return null;
        }

        /// <summary>
        /// Lower level routine that can be used for intermediate computations
        /// </summary>
        /// <returns></returns>
        public virtual HXCoilResultsOverall RunIntermediate()
        {
            // Returns null in the base class.
            return null;
        }
		
		#endregion

		
#region ---- top level functions ----

        
        /// <summary>
		/// Set a trace switch to be tunred on or off.
		/// </summary>
		public TraceSwitch TraceDetails
		{
			get
			{
				return this.mTraceDetails;
			}
			
			set
			{
				// A null value is ignored, so through this property the switch can never become
				// null; only Dispose clears it.
				if (value == null) return;
				
				this.mTraceDetails = value;
			}
		}
		

		/// <summary>
		/// Set the update callback function to obtain progress information.
		/// This is called from HXCoilSolver, and the delegate is kept for
		/// the particular solver.
		/// </summary>
		/// <param name="updateDel"></param>
        public void SetUpdateDelegates( MELTEREN.HX.HXUpdateDelegate updateDel, MELTEREN.HX.HXCancelDelegate cancel )
		{
			// Both callbacks are replaced together, so passing null for either one clears it.
			this.updateHandle = updateDel;
			this.cancelHandle = cancel;
		}


		/// <summary>
		/// Set the Type that will be instantiated as the segment
		/// </summary>
		public Type SegmentType
		{
			get
			{
				return this.mSegmentType;
			}
			
			set
			{
				this.mSegmentType = value;
			}
		}

        /// <summary>
		/// Set the Type that will be instantiated as the tube
		/// </summary>
		public Type TubeType
		{
			get
			{
				return this.mTubeType;
			}
			
			set
			{
                // The setter always throws, whatever the value, so callers cannot choose the tube
                // type for this solver.
                throw new System.InvalidOperationException("Cannot specify user defined Tube type for this solver.");
            }              
        }      

		/// <summary>
		/// Overwrites both values each time, so only the most recent error is kept.
		/// </summary>
		public void SetError(int errorCode, string errorMessage)
		{
			this.mErrorMessage = errorMessage;
			this.mErrorCode = errorCode;
		}


		public string ErrorMessage
		{
			get
			{
				return this.mErrorMessage;
			}
		}


		public int ErrorCode
		{
			get
			{
				return this.mErrorCode;
			}			
		}
		
		
		/// <summary>
		/// Performs all initialization and then calls ProcessSegment for each segment of each tube. Calls ProcessAggregateResults next, and then finally returns
		/// the aggregate coil results
		/// </summary>
		/// <returns></returns>
		protected virtual void CreateHX()
		{						
		} 


		protected TubeList Tubes
		{
			get
			{
				return this.mTubes;
			}
		}


		protected int NTubes
		{
			get
			{
				return this.mTotalTubes;
			}
		}


		protected int NSegs
		{
			get
			{
				// Unlike NRows, NCols and NJunctions, this reads mHXData with no null check, so
				// the inputs must already be assigned.
				return this.mHXData.NSegments;
			}
		}
		
        protected int NRows
        {
            get
            {
                // Returns 0 while no inputs are assigned, so callers can read it before setup.
                if (this.mHXData != null)
                {
                    return this.mHXData.NRows;
                }
                else
                {
                    return 0;
                }
            }
        }

        protected int NCols
        {
            get
            {
                if (this.mHXData != null)
                {
                    return this.mHXData.NColumns;
                }
                else
                {
                    return 0;
                }
            }
        }

        protected int NJunctions
        {
            get
            {
                if (this.mHXData != null)
                {
                    return this.mHXData.TotalJunctions;
                }
                else
                {
                    return 0;
                }
            }
        }

        protected int NInletStreams
		{
			get
			{
				// Needs mInletStreams, which AssignStreams sets.
				return this.mInletStreams.Count;
			}
		}


		protected int NOutletStreams
		{
			get
			{
				return this.mOutletStreams.Count;
			}
		}
		
		
		protected int[,] JTA
		{
			get
			{
				return mJTA;
			}
		}
		
		
		/// <summary>
		/// Sums the tubes' signed HeatLoad over Tubes[1..Count], with no header terms. It also
		/// writes one fixed line to the trace listeners on every call, whatever the switch level.
		/// </summary>
		protected double SumHeatLoad()
		{
			
			Trace.WriteLine("jdoe");
			double sum = 0.0;
			
			for (int i = 1; i <= this.Tubes.Count; i++)
			{
				sum += this.Tubes[i].HeatLoad;
			}
			
			return sum;
		}
		
		
		/// <summary>
		/// Sums tube charge only. SumAggregateProperties also adds the header charge, so the two
		/// totals differ when headers are present.
		/// </summary>
		protected double SumCharge()
		{
			double sum = 0.0;
			
			for (int i = 1; i <= this.Tubes.Count; i++)
			{
				sum += this.Tubes[i].Charge;
			}

			return sum;
		}


		/// <summary>
		/// Zeroes the six totals first, because the fields persist between calls and a repeated
		/// call would otherwise double-count. It then adds each tube's charge, total, sensible and
		/// latent load and both condensate values, adds the header charge, and finally takes the
		/// refrigerant mass flow from the inlet stream list.
		/// </summary>
		protected void SumAggregateProperties()
		{
			this.mChargeSum = 0.0;
            this.mHeatLoad = 0.0;
			this.mSensibleHeatLoad = 0.0;
            this.mLatentHeatLoad = 0.0;
			this.mCondensate = 0.0;
			this.mTubeCondensate = 0.0;

			for (int i = 1; i <= this.Tubes.Count; i++)
			{
				// Writes the per-tube load only at Verbose level, and is skipped when Dispose has
				// cleared the switch.
				if (this.TraceDetails != null)
				{
					System.Diagnostics.Trace.WriteLineIf(this.TraceDetails.TraceVerbose, "Tube-" + i.ToString() + " Load : " + this.Tubes[i].HeatLoad.ToString());
				}
				
				// Flushes on every tube, so trace output up to each tube is written out before the
				// next tube is processed.
				Trace.Flush();
				
				this.mChargeSum += this.Tubes[i].Charge;
				this.mHeatLoad += this.Tubes[i].HeatLoad;
				this.mSensibleHeatLoad += this.Tubes[i].SensibleHeatLoad;
				this.mLatentHeatLoad += this.Tubes[i].LatentHeatLoad;
				this.mCondensate += this.Tubes[i].Condensate;
				this.mTubeCondensate += this.Tubes[i].TubeCondensate;
			}

			// Headers add charge only; their loads and condensate do not enter these totals.
			if (this.mHXData.Headers != null)
			{
				double dHeaderCharge = 0.0;
				foreach (HXHeader head in this.mHXData.Headers)
				{
					dHeaderCharge += head.Charge;
				}
				this.mChargeSum += dHeaderCharge;
			}
			
			// Overwrites any total left by UpdateRefrigerantIOStates; because
			// PopulateOverallResults calls this method, this value is the one that gets reported.
			this.mTotalRefrigerantMassFlowRate = HXStreams.GetTotalMassflowRate(mInletStreams);
		}

        /// <summary>
        /// Calculates the pressure drop of the air side system resistances
        /// </summary>
        protected virtual double CalculateAirSideSystemsResistances()
        {
            // Builds the resistance inputs from the air averages. Multiplying by 2118.8 converts
            // m³/s to cubic feet per minute, and the standard flow is converted the same way for
            // the SCFM field. For example, 1.0 m³/s gives 2118.8.
            AirResistanceInputs resInputs = new AirResistanceInputs();
            resInputs.AirAverageVelocity = this.mAvgAirInletV;
            resInputs.AirDensity = this.mAvgAirInletrho;
            resInputs.AirVolumeFlowRate = this.mAirVolumeFlowRate;
            resInputs.AirVolumeFlowRateCFM = this.mAirVolumeFlowRate * 2118.8;
            resInputs.AirVolumeFlowRateSCFM = this.mAirStdVolumeFlowRate * 2118.8;

            AirResistanceHelper resHelper = new AirResistanceHelper();

            double sumResDP = 0.0;
            // Any exception from the resistance helper is swallowed and counts as 0 Pa, so
            // TotalAirDP then equals the coil's own air pressure drop.
            try
            {
                sumResDP = resHelper.CalculateResistance(this.mHXData, resInputs);
            }
            catch (Exception)
            {
                sumResDP = 0.0;
            }

            return sumResDP;

        }
        
        /// <summary>
        /// Empty in the base class, like the other modelling hooks below; any work they do comes
        /// only from overrides.
        /// </summary>
        protected virtual void CalculateAirHTCDP()
        {
        }
		
		protected virtual void CalculateDimensions()
		{
		}
		
		protected virtual void CalculateBendRadius()
		{
		}

        /// <summary>
        /// Basically, includes the SolveForTubes, CalculateAggregateProperites, ProcessAggregateResults.
        /// </summary>
        /// <returns></returns> 
        protected virtual double SuccessiveRefrigerantSide()
        {
            // we don't have a error to work with. 
            return 0.0;
        }
		
		/// <summary>
		/// Empty in the base class.
		/// </summary>
		protected virtual void SolveRefrigerantHydraulic()
        {                                    
        }

		/// <summary>
		/// Empty in the base class.
		/// </summary>
		protected virtual void InitializeAirSide()
		{
        }


		/// <summary>
		/// Empty in the base class; inlet boundary conditions are not updated here.
		/// </summary>
		protected virtual void UpdateInletBC()
		{
		}


		/// <summary>
		/// Empty in the base class; outlet boundary conditions are not updated here.
		/// </summary>
		protected virtual void UpdateOutletBC()
		{
		}


		protected virtual bool ValidateJTA()
		{
			// Always false in the base class.
			return false;
		}
		
		
		/// <summary>
		/// The checks run in a fixed order. A pressure above Pcrit returns the marker 999.99
		/// whatever T is. Otherwise T more than 0.001 K above Tdew returns +(T - Tdew), and T at
		/// least 0.001 K below Tbubble returns -(Tbubble - T); anything else returns 0. With Tdew =
		/// 280 and Tbubble = 278: T = 285 gives 5, T = 275 gives -3, and T = 279 (between them)
		/// gives 0.
		/// </summary>
		public static double GetSaturationDelta( double P, double T, double Pcrit, double Tdew, double Tbubble )
		{			
			// supercritical
			if(P > Pcrit)
				return 999.99;
				
			// superheat
			if(T - Tdew > 0.001)
				return( T - Tdew );
				
			// subcool
			if((Tbubble - T) >= 0.001)
				return -(Tbubble-T);

			// dew point (approx)
			return 0.0;
		}
		
		/// <summary>
		/// Returns density, Cp, conductivity and viscosity of the shell fluid. Humid air goes
		/// through mDryAirProps.all_TPRH, whose wet-bulb, humidity ratio and enthalpy outputs are
		/// discarded. Air and CO2 go through REFPROP: TransPT first gives the density, which CpTrho
		/// then needs. Any other fluid throws. mDryAirProps and mBriterioProps must exist, so
		/// AssignLibraryPaths has to run first.
		/// </summary>
		protected void GetSecondaryFluid_TransTPRH( MELTEREN.Fluids.Refrigerant secondaryFluid, double T, double P, double RH, ref double rho,
														ref double cp, ref double k, ref double mu )
		{	
			double Tw = 0.0;
			double hr = 0.0;
			double h  = 0.0;
			
			if ( secondaryFluid == Refrigerant.HumidAir )
			{
				this.mDryAirProps.all_TPRH( T, P, RH, UnitSystem.SI, ref Tw, ref hr, ref h, ref cp, ref rho, ref k, ref mu );
			}	
			else if ( secondaryFluid == Refrigerant.Air || secondaryFluid == Refrigerant.CO2 )
			{
				// The library is saved before the switch because mBriterioProps is shared state;
				// the finally block puts it back even when the property call throws.
				LibraryName libSaved = this.mBriterioProps.Library;                
				this.mBriterioProps.Library = LibraryName.REFPROP;

				try
				{
					this.mBriterioProps.TransPT( P, T, ref rho, ref mu, ref k, secondaryFluid );
                    cp = this.mBriterioProps.CpTrho(T, rho, secondaryFluid);
				}
				catch ( Exception ex )
				{
					throw ex;
				}
				finally
				{
					this.mBriterioProps.Library = libSaved;           
				}				
			}
			else
			{
				throw new ApplicationException("This secondary fluid is not yet supported.");
			}
		}
		
		
		/// <summary>
		/// Returns wet bulb, humidity ratio, density and enthalpy. For Air and CO2, RH is ignored
		/// and the wet bulb and humidity ratio are forced to 0 because these fluids carry no
		/// moisture. The third ThermPT output and the humid-air fifth output go into the discarded
		/// local dummy. Unsupported fluids throw.
		/// </summary>
		protected void GetSecondaryFluid_ThermTPRH( MELTEREN.Fluids.Refrigerant secondaryFluid, double T, double P, double RH, ref double Tw, 
														ref double hr, ref double rho, ref double h )
		{
			double dummy = 0.0;
			
			if ( secondaryFluid == Refrigerant.HumidAir )
			{
                this.mDryAirProps.Therm_TPRH(T, P, RH, UnitSystem.SI, ref Tw, ref hr, ref h, ref rho, ref dummy);
			}	
			else if ( secondaryFluid == Refrigerant.Air || secondaryFluid == Refrigerant.CO2 )
			{
				// Same save, switch and restore of the shared library as in the transport-property
				// method.
				LibraryName libSaved = this.mBriterioProps.Library;                
                this.mBriterioProps.Library = LibraryName.REFPROP;

				try
				{
                    this.mBriterioProps.ThermPT(P, T, ref rho, ref h, ref dummy, secondaryFluid);
                    hr = 0.0;
                    Tw = 0.0;
				}
				catch ( Exception ex )
				{
					throw ex;
				}
				finally
				{
					this.mBriterioProps.Library = libSaved;           
				}				
			}
            else
            {
                throw new ApplicationException("This secondary fluid is not yet supported.");
            }
		}

		/// <summary>
		/// Glycols, user refrigerants and humid air have no critical point of their own here, so
		/// they borrow Water's. Every other fluid uses its own. The else branch only repeats the
		/// starting assignment.
		/// </summary>
		protected static void GetCriticalProperties( BRITERIOProps cprops, MELTEREN.Fluids.Refrigerant refrigerant, ref double Pc, ref double Tc, ref double rhoc )
		{			
			MELTEREN.Fluids.Refrigerant crit_refrigerant = refrigerant;
			
			if( BRITERIOProps.IsGlycol(refrigerant) || BRITERIOProps.IsUserRefrigerant(refrigerant) || (refrigerant == MELTEREN.Fluids.Refrigerant.HumidAir))
			{
				crit_refrigerant = MELTEREN.Fluids.Refrigerant.Water;
			}
			else
			{
				crit_refrigerant = refrigerant;
			}

			cprops.CritPTrho( ref Pc, ref Tc, ref rhoc, crit_refrigerant );
		}


		/// <summary>
		/// Fill the missing stream parameters using the HXStreamState propeties along with the T,P and h.
		/// </summary>
		/// <param name="hs"></param>
		/// <param name="P"></param>
		/// <param name="h"></param>
		/// <param name="T"></param>
		/// <param name="q"></param>
		/// <param name="Tsat"></param>
		/// <param name="deltaSaturation"></param>
		public static void FillUnspecifiedStreamParamters( HXStream hs, double P, double h, double T, double q, double Tsat, double deltaSaturation )
		{
			// The state parameter says which values defined the stream, and each case writes the
			// others from the supplied values. SaturatedPx keeps P and quality and writes T, Tsat,
			// delta and h. PressureEnthalpy keeps P and h. SinglePhasePT keeps P and T. Enum
			// values with no case (SaturatedTActualT, for one) leave the stream unchanged, and
			// MixturePTx throws.
			FluidStateParameter FName = hs.StreamState.FluidStateParameter;
			
			switch(FName)
			{										
				case FluidStateParameter.SaturatedPx:
					hs.StreamState.Temperature = T;
					hs.StreamState.SaturationTemperature = Tsat;
					hs.StreamState.SaturationDelta = deltaSaturation;
					hs.StreamState.Enthalpy = h;
					break;
					
				case FluidStateParameter.SaturatedTx:											
					hs.StreamState.Pressure = P;				
					hs.StreamState.SaturationTemperature = Tsat;
					hs.StreamState.SaturationDelta = deltaSaturation;
					hs.StreamState.Enthalpy = h;
					break;
					
				case FluidStateParameter.SaturatedPDelta:
					hs.StreamState.Temperature = T;					
					hs.StreamState.SaturationTemperature = Tsat;
					hs.StreamState.Quality = q;
					hs.StreamState.Enthalpy = h;
					break;
					
				case FluidStateParameter.SaturatedTDelta:
					hs.StreamState.Pressure = P;					
					hs.StreamState.SaturationTemperature = Tsat;
					hs.StreamState.Quality = q;
					hs.StreamState.Enthalpy = h;					
					break;
					
				case FluidStateParameter.SinglePhasePT:
					hs.StreamState.Quality = q;
					hs.StreamState.SaturationTemperature = Tsat;					
					hs.StreamState.SaturationDelta = deltaSaturation;					
					hs.StreamState.Enthalpy = h;
					break;
		
				case FluidStateParameter.MixturePTx:
					throw new ApplicationException("MixturePTx is not yet supported");

				case FluidStateParameter.PressureEnthalpy:
					hs.StreamState.Quality = q;
					hs.StreamState.Temperature = T;
					hs.StreamState.SaturationTemperature = Tsat;
					hs.StreamState.SaturationDelta = deltaSaturation;
					break;
			}
		}

        /// <summary>
        /// Walks every segment of every non-virtual tube. It averages the air HTC, fin
        /// effectiveness and refrigerant HTC over all of those segments, sums the phase-split loads
        /// and charges, and sorts each segment by outlet quality: qOut &lt;= 0 is liquid, qOut
        /// &gt;= 1 is vapour, anything between is two-phase. With 10 segments where 3 are liquid, 5
        /// two-phase and 2 vapour, the percentages come out as 30, 50 and 20.
        /// </summary>
        protected void UpdateAggregateProperties()
        {
            double totalHTC = 0.0;
            double totalEffectiveness = 0.0;
            double totalRHTC = 0.0;
            double totalRLHeatLoad = 0.0;
            double totalRTPHeatLoad = 0.0;
            double totalRVHeatLoad = 0.0;
            double totalRLCharge = 0.0;
            double totalRTPCharge = 0.0;
            double totalRVCharge = 0.0;

            int totalSegments = 0;
            int totalSegmentsOut = 0;
            int totalSegmentsIn = 0;
            int totalSegmentsInBetween = 0;

            double avgRHTCins = 0.0;
            double avgRHTCopen = 0.0;
            double avgRHTCouts = 0.0;
            double totalTOutInBetween = 0.0;
            double thisqOut = 0.0;

            for (int i = 1; i <= mTubes.Count; i++)
            {
                // Virtual tubes are skipped, so they count neither in the averages nor in the
                // segment total that the percentages divide by.
                if (mTubes[i].TubeType != HXTubeEndHeaderType.VirtualTube)
                {
                    for (int j = 1; j <= mTubes[i].Segments.Count; j++)
                    {
                        totalHTC = totalHTC + mTubes[i].Segments[j].AHTC;
                        totalEffectiveness = totalEffectiveness + mTubes[i].Segments[j].FinEffectiveness;
                        totalRHTC = totalRHTC + mTubes[i].Segments[j].RHTC;
                        totalSegments++;

                        thisqOut = mTubes[i].Segments[j].qOut;

                        totalRLHeatLoad = totalRLHeatLoad + mTubes[i].Segments[j].RLHeatLoad;
                        totalRVHeatLoad = totalRVHeatLoad + mTubes[i].Segments[j].RVHeatLoad;
                        totalRTPHeatLoad = totalRTPHeatLoad + mTubes[i].Segments[j].RTPHeatLoad;

                        totalRLCharge = totalRLCharge + mTubes[i].Segments[j].RLCharge;
                        totalRTPCharge = totalRTPCharge + mTubes[i].Segments[j].RTPCharge;
                        totalRVCharge = totalRVCharge + mTubes[i].Segments[j].RVCharge;

                        // The three tests cover the whole range without overlap: exactly 0 counts
                        // as liquid and exactly 1 counts as vapour.
                        if (thisqOut <= 0.0)
                        {
                            avgRHTCins += mTubes[i].Segments[j].RHTC;
                            totalSegmentsIn++;
                        }

                        if (thisqOut >= 1.0)
                        {
                            avgRHTCouts += mTubes[i].Segments[j].RHTC;
                            totalSegmentsOut++;
                        }
                        if ((thisqOut > 0.0) && (thisqOut < 1.0))
                        {
                            avgRHTCopen += mTubes[i].Segments[j].RHTC;
                            // Only two-phase segments add to the temperature sum, so
                            // mAvgTwoPhaseTemperature is a mean of segment outlet temperatures
                            // inside the dome.
                            totalTOutInBetween += mTubes[i].Segments[j].TOut;
                            totalSegmentsInBetween++;
                        }

                    }
                }
            }

            // Plain means per segment, with no weighting by area or heat load.
            this.mAvgHTC = totalHTC / totalSegments;
            this.mAvgEffectiveness = totalEffectiveness / totalSegments;
            this.mAvgRHTC = totalRHTC / totalSegments;

            this.mLoadRLSum = totalRLHeatLoad;
            this.mLoadRVSum = totalRVHeatLoad;
            this.mLoadRTPSum = totalRTPHeatLoad;

            this.mChargeRLSum = totalRLCharge;
            this.mChargeRTPSum = totalRTPCharge;
            this.mChargeRVSum = totalRVCharge;

            if (totalSegmentsIn > 0)
            {
                this.mPercentCoilLiquid = 100.00 * (double)totalSegmentsIn / (double)totalSegments;
                this.mAvgRLHTC = avgRHTCins / (double)totalSegmentsIn;
            }
            else
            {
                this.mPercentCoilLiquid = 0.0;
                this.mAvgRLHTC = 0.0;
            }

            if (totalSegmentsOut > 0)
            {
                this.mAvgRVHTC = avgRHTCouts / (double)totalSegmentsOut;
                this.mPercentCoilVapor = 100.00 * (double)totalSegmentsOut / (double)totalSegments;
            }
            else
            {
                this.mAvgRVHTC = 0.0;
                this.mPercentCoilVapor = 0.0;
            }

            if (totalSegmentsInBetween > 0)
            {
                this.mAvgRTPHTC = avgRHTCopen / (double)totalSegmentsInBetween;
                this.mPercentCoilTwoPhase = 100.00 * (double)totalSegmentsInBetween / (double)totalSegments;
                this.mAvgTwoPhaseTemperature = totalTOutInBetween / (double)totalSegmentsInBetween;
            }
            else
            {
                // mAvgTwoPhaseTemperature is not reset here, so when no segment is two-phase it
                // keeps its previous value.
                this.mAvgRTPHTC = 0.0;
                this.mPercentCoilTwoPhase = 0.0;
            }

        }


        /// <summary>
        /// tubeNumbers holds boxed ints that are used as 1-based tube indices. P is a plain mean
        /// over the listed tubes, while T and h are weighted by mass flow. For tubes of 0.01 and
        /// 0.03 kg/s with hOut of 400000 and 420000 J/kg, h = (4000 + 12600) / 0.04 = 415000 J/kg.
        /// totalMdot returns the summed flow.
        /// </summary>
        public static void GetAverageOutletCondition(TubeList tubes, ArrayList tubeNumbers, ref double P, ref double h, ref double T, ref double totalMdot)
        {
            double totalP = 0.0;
            double totalT = 0.0;
            double totalh = 0.0;
            double totalmdot = 0.0;
            int totalTubes = 0;

            for (int i = 0; i < tubeNumbers.Count; i++)
            {
                totalTubes++;

                IHXTube dummy = tubes[(int)tubeNumbers[i]];
                totalh = totalh + dummy.MassflowRate * dummy.hOut;
                totalT = totalT + dummy.MassflowRate * dummy.TOut;
                totalP = totalP + dummy.POut;
                totalmdot = totalmdot + dummy.MassflowRate;
            }

            P = totalP / totalTubes;
            T = totalT / totalmdot;
            h = totalh / totalmdot;
            totalMdot = totalmdot;
        }


        /// <summary>
		/// Update the traces on each tube based upon calling solver
		/// </summary>
		private void SetTubeTrace()
		{
			// Copies the solver's switch onto the tubes so tube-level tracing follows the solver's
			// level; it does nothing when no tubes exist.
			if (this.mTubes == null) return;
			for (int i = 0; i <= this.mTubes.Count; i++)
			{
				this.mTubes[i].TraceDetails = this.TraceDetails;
			}						
		}

        /// <summary>
        /// The first pass copies tube mass flows into the inlet streams, averages inlet P and T
        /// plainly and h by mass flow, and for saturating fluids fills each stream's missing
        /// fields. The outlet pass copies each outlet tube's state into its stream and sets a
        /// saturation delta. Averages P plainly and T and h by mass flow, then flashes the averaged
        /// P and h. The final part forms mass-weighted air outlet conditions from the last tube
        /// bank. Tubes must already be solved, and the streams and property objects assigned.
        /// </summary>
        protected virtual void UpdateRefrigerantIOStates()
        {
            double Pcrit = 0.0;
            double Tcrit = 0.0;
            double Tdew = 0.0;
            double Tbubble = 0.0;
            double tubePOut = 0.0;
            double tubeTOut = 0.0;

            double inletTotalP = 0.0;
            double outletTotalP = 0.0;
            double inletAverageP = 0.0;
            double outletAverageP = 0.0;
            double outletAverageh = 0.0;
            double inletAverageT = 0.0;
            double outletTotalMdot = 0.0;
            double outletTotalh = 0.0;
            double inletTotalT = 0.0;
            double outletTotalT = 0.0;
            double outletAverageT = 0.0;
            this.mTotalRefrigerantMassFlowRate = 0.0;
            double inletSaturationTemperature = 0.0;
            double outletSaturationTemperature = 0.0;

            // Glycols, user refrigerants and humid air take Water's critical point as the bound,
            // and the code treats them as fluids without a saturation curve.
            if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid) || (mTubeFluid == MELTEREN.Fluids.Refrigerant.HumidAir))
            {
                Pcrit = this.mBriterioProps.Pc(MELTEREN.Fluids.Refrigerant.Water);
                Tcrit = this.mBriterioProps.Tc(MELTEREN.Fluids.Refrigerant.Water);
            }
            else
            {
                Pcrit = this.mBriterioProps.Pc(mTubeFluid);
                Tcrit = this.mBriterioProps.Tc(mTubeFluid);
            }          

            double inletTotalh = 0.0;
            double inletTotalMdot = 0.0;

            foreach (HXStream stream in this.mInletStreams)
            {
                // The stream's mass flow comes from its inlet tube first, so the totals below
                // reflect the solved flow split and not the original stream input.
                stream.StreamState.MassFlowRate = this.Tubes[stream.TubeNumber].MassflowRate;
                inletTotalP = inletTotalP + stream.StreamState.Pressure;
                this.mTotalRefrigerantMassFlowRate = this.mTotalRefrigerantMassFlowRate + stream.StreamState.MassFlowRate;

                inletTotalT = inletTotalT + stream.StreamState.Temperature;

                // Inlet enthalpy is weighted by mass flow, while inlet pressure and temperature
                // are plain means over the streams. The enthalpy is the inlet tube's: a stream
                // given by pressure and temperature gets its own enthalpy only further below.
                inletTotalh = inletTotalh + this.Tubes[stream.TubeNumber].hIn * stream.StreamState.MassFlowRate;
                inletTotalMdot = inletTotalMdot + stream.StreamState.MassFlowRate;

                if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid) || (mTubeFluid == MELTEREN.Fluids.Refrigerant.HumidAir))
                {
                    // Fluids without a saturation curve report their own temperature as the
                    // saturation temperature.
                    stream.StreamState.SaturationTemperature = stream.StreamState.Temperature;
                }
                else
                {
                    double tubePIn = this.Tubes[stream.TubeNumber].PIn;
                    double tubehIn = this.Tubes[stream.TubeNumber].hIn;
                    double tubeTIn = this.Tubes[stream.TubeNumber].TIn;
                    double tubeqIn = this.Tubes[stream.TubeNumber].qIn;
                    double Tsat = 0.0;
                    double subCoolDeg = 0.0;
                    double inletTbubble = 0.0;
                    double inletTdew = 0.0;

                    // Below Pcrit, Tsat follows the inlet quality: qIn >= 1 takes the dew point,
                    // qIn <= 0 takes the bubble point, and inside the dome it takes the tube inlet
                    // temperature. At or above Pcrit it uses Tcrit. inletTdew and inletTbubble
                    // stay 0 in that case, but GetSaturationDelta then returns 999.99 before it
                    // reads them.
                    if (tubePIn < Pcrit)
                    {
                        inletTdew = this.mBriterioProps.Tdew(tubePIn, this.mTubeFluid);
                        inletTbubble = this.mBriterioProps.Tbubble(tubePIn, this.mTubeFluid);

                        if (tubeqIn >= 1.0)
                        {
                            Tsat = inletTdew;
                        }
                        else if (tubeqIn <= 0)
                        {
                            Tsat = inletTbubble;
                        }
                        else
                        {
                            Tsat = tubeTIn;
                        }
                    }
                    else
                    {
                        Tsat = Tcrit;
                    }

                    // Despite the local name, this is the signed saturation delta: positive for
                    // superheat, negative for subcooling.
                    subCoolDeg = GetSaturationDelta(tubePIn, tubeTIn, Pcrit, inletTdew, inletTbubble);
                    FillUnspecifiedStreamParamters(stream, tubePIn, tubehIn, tubeTIn, tubeqIn, Tsat, subCoolDeg);
                }
            }

            // Plain mean over the streams, not weighted by mass flow.
            inletAverageP = inletTotalP / this.mInletStreams.Count;
            mAvgRefrigerantInletEnthalpy = inletTotalh / inletTotalMdot;
            mAvgRefrigerantInletPressure = inletAverageP;

            if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid) || (mTubeFluid == MELTEREN.Fluids.Refrigerant.HumidAir))
            {
                // -1 marks "no quality" for fluids without a saturation curve.
                mAvgRefrigerantInletQuality = -1.0;
            }
            else
            {
                mAvgRefrigerantInletQuality = this.mBriterioProps.xPh(mAvgRefrigerantInletPressure, mAvgRefrigerantInletEnthalpy, mTubeFluid);

                if (mAvgRefrigerantInletPressure < Pcrit)
                {
                    // If the bubble-point call throws below Pcrit, the inlet saturation
                    // temperature falls back to Tcrit.
                    try
                    {
                        this.mAvgRefrigerantInletTSat = this.mBriterioProps.Tbubble(mAvgRefrigerantInletPressure, this.mTubeFluid);
                    }
                    catch (Exception)
                    {
                        this.mAvgRefrigerantInletTSat = Tcrit;
                    }
                }
                else
                {
                    this.mAvgRefrigerantInletTSat = Tcrit;
                }
            }

            inletAverageT = inletTotalT / this.mInletStreams.Count;
            this.mAvgRefrigerantInletTemperature = inletAverageT;

            Refrigerant thisrefriegerant;
            {
                Refrigerant[] tubeFluids = null;
                // When the flow data has more than one refrigerant, each outlet stream looks up
                // its own fluid in this per-tube array by TubeNumber. Otherwise every stream uses
                // mTubeFluid.
                if (this.mHXData.FlowData.RefrigerantCount > 1)
                {
                    tubeFluids = this.mHXData.FlowData.GetTubeSideFluids();
                }

                foreach (HXStream stream in this.mOutletStreams)
                {
                    stream.StreamState.Pressure = this.Tubes[stream.TubeNumber].POut;
                    tubePOut = this.Tubes[stream.TubeNumber].POut;

                    stream.StreamState.MassFlowRate = this.Tubes[stream.TubeNumber].MassflowRate;

                    stream.StreamState.Temperature = this.Tubes[stream.TubeNumber].TOut;
                    tubeTOut = stream.StreamState.Temperature;

                    stream.StreamState.MassFraction = this.Tubes[stream.TubeNumber].XOut;

                    stream.StreamState.Quality = this.Tubes[stream.TubeNumber].qOut;

                    thisrefriegerant = this.mTubeFluid;

                    if (tubeFluids != null)
                    {
                        thisrefriegerant = tubeFluids[stream.TubeNumber];
                    }

                    // Non-saturating outlet fluids pass Water's critical temperature as both dew
                    // and bubble points, so the delta is measured from that temperature. This
                    // branch also overwrites Pcrit and Tdew with Water's values, and later streams
                    // and the outlet averages below use them.
                    if (BRITERIOProps.IsGlycol(thisrefriegerant) || BRITERIOProps.IsUserRefrigerant(thisrefriegerant) || (thisrefriegerant == MELTEREN.Fluids.Refrigerant.HumidAir))
                    {
                        Pcrit = this.mBriterioProps.Pc(MELTEREN.Fluids.Refrigerant.Water);
                        Tdew = this.mBriterioProps.Tc(MELTEREN.Fluids.Refrigerant.Water);
                        stream.StreamState.SaturationDelta = GetSaturationDelta(tubePOut, tubeTOut, Pcrit, Tdew, Tdew);
                    }
                    else
                    {
                        // Below Pcrit the delta is measured from the fluid's own dew and bubble
                        // points at the outlet pressure. Above it, both points are set to Tc, and
                        // GetSaturationDelta returns the 999.99 marker whenever the pressure
                        // exceeds Pcrit.
                        if (tubePOut < Pcrit)
                        {
                            Tdew = this.mBriterioProps.Tdew(tubePOut, thisrefriegerant);
                            Tbubble = this.mBriterioProps.Tbubble(tubePOut, thisrefriegerant);
                        }
                        else
                        {
                            Tdew = this.mBriterioProps.Tc(thisrefriegerant);
                            Tbubble = Tdew;
                        }

                        stream.StreamState.SaturationDelta = GetSaturationDelta(tubePOut, tubeTOut, Pcrit, Tdew, Tbubble);
                        // The stream's saturation temperature is set to the bubble point (Tc when
                        // supercritical), even for a stream that leaves as vapour.
                        stream.StreamState.SaturationTemperature = Tbubble;
                    }

                    outletTotalP = outletTotalP + stream.StreamState.Pressure;

                    outletTotalMdot = outletTotalMdot + stream.StreamState.MassFlowRate;

                    // Outlet h and T are weighted by mass flow and P is not. For outlets of 0.02
                    // kg/s at 300 K and 0.06 kg/s at 310 K, T = (6 + 18.6) / 0.08 = 307.5 K.
                    outletTotalh = outletTotalh + this.Tubes[stream.TubeNumber].hOut * stream.StreamState.MassFlowRate;

                    outletTotalT = outletTotalT + this.Tubes[stream.TubeNumber].TOut * stream.StreamState.MassFlowRate;
                }

                outletAverageP = outletTotalP / this.mOutletStreams.Count;
                outletAverageT = outletTotalT / outletTotalMdot;

                this.mAvgRefrigerantOutletPressure = outletAverageP;
                outletAverageh = outletTotalh / outletTotalMdot;
                this.mAvgRefrigerantOutletEnthalpy = outletAverageh;
                // A mean inlet pressure of 1200000 Pa and a mean outlet pressure of 1150000 Pa
                // give 50000 Pa.
                this.mRLDP = inletAverageP - outletAverageP;

                if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid) || (mTubeFluid == MELTEREN.Fluids.Refrigerant.HumidAir))
                {
                    this.mAvgRefrigerantOutletTemperature = outletAverageT;
                    this.mAvgRefrigerantOutletQuality = -1.0;
                    // For these fluids Tcrit still holds Water's critical temperature, set at the
                    // start of this method under the same condition, so the overall delta is
                    // measured from it.
                    this.mOverallOutletSaturationDelta = GetSaturationDelta(outletAverageP, outletAverageT, Pcrit, Tcrit, Tcrit);
                    outletSaturationTemperature = outletAverageT;
                    inletSaturationTemperature = this.mAvgRefrigerantInletTemperature;
                }
                else
                {
                    double outPh_Temperature = 0.0;
                    double outPh_x = 0.0;
                    double outPh_rho = 0.0;

                    // The outlet temperature and quality come from a PhFlash at the averaged
                    // pressure and enthalpy, not from averaging the stream temperatures, so
                    // streams that mix across phases still give a consistent state.
                    this.mBriterioProps.PhFlash(outletAverageP, outletAverageh, ref outPh_Temperature, ref outPh_rho, ref outPh_x, this.mTubeFluid);
                    this.mAvgRefrigerantOutletTemperature = outPh_Temperature;
                    this.mAvgRefrigerantOutletQuality = outPh_x;

                    // Below Pcrit, both outlet and inlet saturation temperatures use the bubble
                    // point. Above it, the outlet uses the flash temperature and the inlet uses
                    // the mean inlet temperature.
                    if (outletAverageP < Pcrit)
                    {
                        Tdew = this.mBriterioProps.Tdew(outletAverageP, this.mTubeFluid);
                        Tbubble = this.mBriterioProps.Tbubble(outletAverageP, this.mTubeFluid);

                        outletSaturationTemperature = Tbubble;
                    }
                    else
                    {
                        outletSaturationTemperature = outPh_Temperature;
                    }

                    if (this.mAvgRefrigerantInletPressure < Pcrit)
                    {
                        inletSaturationTemperature = this.mBriterioProps.Tbubble(this.mAvgRefrigerantInletPressure, this.mTubeFluid);
                    }
                    else
                    {
                        inletSaturationTemperature = this.mAvgRefrigerantInletTemperature;
                    }

                    this.mOverallOutletSaturationDelta = GetSaturationDelta(outletAverageP, outPh_Temperature, Pcrit, Tdew, Tbubble);
                }

                // The absolute value makes the drop positive whichever end is warmer.
                this.mSaturationTempDrop = System.Math.Abs(inletSaturationTemperature - outletSaturationTemperature);
            }

            // air side outlet conditions are averaged over the last bank of tubes
            int lastBankStartTube = this.mHXData.LastBankStartTube;
            int lastBankEndTube = this.mHXData.LastBankEndTube;

            double totalAirMdot = 0.0;
            double totalAirHR = 0.0;
            double totalAirh = 0.0;

            // The range is inclusive and covers only active tubes. Each segment counts in
            // proportion to its air mass flow.
            for (int i = lastBankStartTube; i <= lastBankEndTube; i++)
            {
                if (this.Tubes[i].IsActive)
                {
                    for (int j = 1; j <= this.Tubes[i].Segments.Count; j++)
                    {
                        totalAirMdot += this.Tubes[i].Segments[j].MassflowRateAir;
                        totalAirHR += this.Tubes[i].Segments[j].MassflowRateAir * this.Tubes[i].Segments[j].HRAirOut;
                        totalAirh += this.Tubes[i].Segments[j].MassflowRateAir * this.Tubes[i].Segments[j].hAirOut;
                    }
                }
            }

            // Humidity ratio and enthalpy are both weighted by air mass flow before the outlet
            // state is built from them.
            double avgAirHR = totalAirHR / totalAirMdot;
            this.mAvgAirOutletEnthalpy = totalAirh / totalAirMdot;

            if (this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.HumidAir)
            {
                // This inverts h = 1.006 t + W (2501 + 1.805 t), with h in kJ/kg dry air and t in
                // °C; dividing by 1000 turns J/kg into kJ/kg. For h = 50000 J/kg and W = 0.01: (50
                // - 25.01) / 1.02405 ≈ 24.40 °C, which is 297.55 K.
                this.mAvgAirOutletTemperature = 273.15 + (this.mAvgAirOutletEnthalpy / 1000.0 - 2501.0 * avgAirHR) / (1.006 + 1.805 * avgAirHR);
                this.mAvgAirOutletRH = this.mDryAirProps.RH_TPW(this.mAvgAirOutletTemperature, mAirInletPressurePa, avgAirHR, UnitSystem.SI);
                this.mAvgAirOutletWetBulb = this.mDryAirProps.Tw_TPRH(this.mAvgAirOutletTemperature, mAirInletPressurePa, this.mAvgAirOutletRH, UnitSystem.SI);
            }
            else if (this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.Air || this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.CO2)
            {
                // For dry Air or CO2, the outlet pressure is the air-side pressure minus the coil
                // pressure drop. RH is copied from the first grid cell, and the wet bulb is set
                // equal to the dry bulb because there is no moisture.
                double airOutletPressure = this.mHXData.AirSideData.Pressure - this.mAirADP;
                this.mAvgAirOutletRH = this.mRHAir[1, 1];

                LibraryName libSaved = this.mBriterioProps.Library;
                this.mBriterioProps.Library = LibraryName.REFPROP;

                try
                {
                    // Same save, switch to REFPROP and restore of the shared library as in the
                    // secondary-fluid methods.
                    this.mAvgAirOutletTemperature = this.mBriterioProps.TPh(airOutletPressure, this.mAvgAirOutletEnthalpy, (Refrigerant)this.mHXData.FlowData.ShellSideFluid);
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    this.mBriterioProps.Library = libSaved;
                }

                this.mAvgAirOutletWetBulb = this.mAvgAirOutletTemperature;
            }
            else
            {
                // Any other shell fluid throws, which matches the restriction AssignStreams
                // enforces.
                throw new ApplicationException("This secondary fluid is not supported.");
            }
        }


        /// <summary>
        /// Averages the inlet air grid. Velocity, temperature and RH are plain means over all rows
        /// × segments cells. Volume flow sums each cell's area × velocity, where area = segment
        /// height × TubeLength / NSegments. With TubeLength 1.0 m, NSegments 10 and a height of
        /// 0.025 m, the cell area is 0.0025 m², and at 2 m/s that cell adds 0.005 m³/s. Mass flow
        /// sums the same product times the cell density.
        /// </summary>
        protected virtual void CalculateAirSideAverages()
        {
            HXAirSideDimensions dim = this.mHXData.AirSideDimensions;
            // This value is recomputed per row inside the loop, so the starting value from
            // VerticalSpacing is never used in the sums.
            double verticalSpacing = dim.VerticalSpacing * dim.TubeLength / dim.NSegments;
            // Heights are indexed by row from 1, matching the grid's row index.
            double[] segmentLength = dim.GetTubeSegmentHeight();

            double totalV = 0.0;
            double totalT = 0.0;
            double totalRH = 0.0;
            double totalVol = 0.0;
            double totalrho = 0.0;

            int totalRows = dim.NRows;
            int totalColumns = dim.NSegments;

            // Switches to REFPROP for the Air and CO2 density calls and restores the saved library
            // in finally.
            LibraryName libSaved = this.mBriterioProps.Library;
            this.mBriterioProps.Library = LibraryName.REFPROP;

            try
            {
                for (int i = 1; i <= totalRows; i++)
                {
                    verticalSpacing = segmentLength[i] * dim.TubeLength / dim.NSegments;

                    for (int j = 1; j <= totalColumns; j++)
                    {
                        totalV = totalV + mVAir[i, j];
                        totalT = totalT + mTAir[i, j];
                        totalRH = totalRH + mRHAir[i, j];
                        totalVol = totalVol + verticalSpacing * mVAir[i, j];

                        double thisrho = 0.0;

                        if (this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.HumidAir)
                        {
                            thisrho = this.mDryAirProps.rho_TPRH(mTAir[i, j], mAirInletPressurePa, mRHAir[i, j], UnitSystem.SI);
                        }
                        else if (this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.Air || this.mHXData.FlowData.ShellSideFluid == (int)Refrigerant.CO2)
                        {
                            thisrho = this.mBriterioProps.rhoPT(mAirInletPressurePa, mTAir[i, j], (Refrigerant)this.mHXData.FlowData.ShellSideFluid);
                        }
                        else
                        {
                            throw new ApplicationException("This secondary fluid is not supported.");
                        }

                        totalrho = totalrho + verticalSpacing * mVAir[i, j] * thisrho;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                this.mBriterioProps.Library = libSaved;
            }

            // The cell count is a double, so the means below use floating-point division.
            double totalC = totalRows * totalColumns;

            this.mAvgAirInletV = totalV / totalC;
            this.mAvgAirInletTemperature = totalT / totalC;
            this.mAvgAirInletRH = totalRH / totalC;
            this.mAirVolumeFlowRate = totalVol;
            this.mTotalAirMassFlowRate = totalrho;
            
            // One density from the averaged temperature and RH, always taken from the humid-air
            // routine whatever the shell fluid. It drives the standard volume flow and the inlet
            // mass flow; mTotalAirMassFlowRate above uses per-cell densities instead.
            double thisrhoCP = this.mDryAirProps.rho_TPRH(this.mAvgAirInletTemperature, mAirInletPressurePa, mAvgAirInletRH, UnitSystem.SI);

            // standard air is at 70F and 14.7psia
            
            this.mAvgAirInletrho = thisrhoCP;
            // Scaled to the standard-air density given in the comment above. For 1.0 m³/s at 1.17
            // kg/m³: 1.17 / 1.19409 ≈ 0.9798 standard m³/s.
            this.mAirStdVolumeFlowRate = this.mAirVolumeFlowRate * thisrhoCP / 1.19409;
            this.mAirInletMassFlowRate = this.mAirVolumeFlowRate * thisrhoCP;
			// Cp at the averaged inlet state. PopulateResults uses it in the effectiveness
			// denominator.
			this.mAvgAirInletCp = this.mDryAirProps.Cp_TPRH( this.mAvgAirInletTemperature, mAirInletPressurePa, mAvgAirInletRH, UnitSystem.SI );			
        }

        /// <summary>
        /// Derives P, T, quality, enthalpy and the bubble and dew temperatures from whichever pair
        /// of values defines the stream state. It throws for SaturatedPx above Pcrit, for
        /// SaturatedPDelta at or above Pcrit, and for MixturePTx. An enum value with no case leaves
        /// every output untouched.
        /// </summary>
        public static void GetInletStreamProperties(HXStreamState streamState, MELTEREN.Fluids.BRITERIOProps briterioProps, MELTEREN.Fluids.Refrigerant refrigerant, ref double P, ref double T, ref double x, ref double h, ref double Tbubble, ref double Tdew)
        {
            double outPh_Temperature = 0.0;
            double outPh_rho = 0.0;
            double outPh_x = 0.0;
            double outFlash_T = 0.0;
            double outFlash_rho = 0.0;
            double outFlash_h = 0.0;
            double outTx_P = 0.0;
            double outTx_mu = 0.0;
            double outTx_k = 0.0;

            double Pcrit = briterioProps.Pc(refrigerant);
            double Tcrit = briterioProps.Tc(refrigerant);
            double Tsat = 0.0;
            double Tv = 0.0;

            FluidStateParameter FName = streamState.FluidStateParameter;
            switch (FName)
            {
                case FluidStateParameter.SaturatedPx:
                    P = streamState.Pressure;
                    x = streamState.Quality;

                    // Quality is only defined up to the critical pressure, so a higher pressure is
                    // rejected before the flash.
                    if (P <= Pcrit)
                    {
                        briterioProps.PxFlash(P, x, ref outFlash_T, ref outFlash_rho, ref outFlash_h, refrigerant);
                    }
                    else
                    {
                        throw new System.ApplicationException("x is not defined for P > Pcrit. Please check your inputs.");
                    }

                    Tdew = briterioProps.Tdew(P, refrigerant);
                    Tbubble = briterioProps.Tbubble(P, refrigerant);

                    h = outFlash_h;
                    T = outFlash_T;
                    break;

                case FluidStateParameter.SaturatedTx:
                    T = streamState.Temperature;
                    x = streamState.Quality;
                    briterioProps.TxFlash(T, x, ref outTx_P, ref outFlash_rho, ref outFlash_h, ref outTx_mu, ref outTx_k, refrigerant);
                    // A saturation temperature fixes both saturation points, so bubble and dew are
                    // both set to T.
                    Tbubble = T;
                    Tdew = T;
                    P = outTx_P;
                    h = outFlash_h;
                    break;

                case FluidStateParameter.PressureEnthalpy:
                    P = streamState.Pressure;
                    h = streamState.Enthalpy;

                    briterioProps.PhFlash(streamState.Pressure, streamState.Enthalpy, ref outPh_Temperature, ref outPh_rho, ref outPh_x, refrigerant);
                    Tdew = briterioProps.Tdew(P, refrigerant);
                    Tbubble = briterioProps.Tbubble(P, refrigerant);
                    T = outPh_Temperature;
                    x = outPh_x;
                    break;

                // A delta <= 0 is measured down from the bubble point with x = 0; a positive delta
                // is measured up from the dew point with x = 1.1, a quality above the
                // saturated-vapour value of 1. T = Tsat + delta, so with Tdew = 280 K and delta 5,
                // T = 285 K. With Tbubble = 278 K and delta -3, T = 275 K.
                case FluidStateParameter.SaturatedPDelta:
                    P = streamState.Pressure;

                    if (P >= Pcrit)
                    {
                        throw new System.ApplicationException("SaturatedPDelta option is not supported for supercritical conditions.");
                    }

                    Tv = streamState.SaturationDelta;
                    Tsat = 0.0;
                    Tdew = briterioProps.Tdew(P, refrigerant);
                    Tbubble = briterioProps.Tbubble(P, refrigerant);

                    if (Tv <= 0)
                    {
                        Tsat = briterioProps.Tbubble(P, refrigerant);
                        x = 0.0;
                    }
                    else
                    {
                        Tsat = briterioProps.Tdew(P, refrigerant);
                        x = 1.1;
                    }

                    T = Tsat + Tv;

                    h = briterioProps.hPT(P, T, refrigerant);
                    break;

                // Same delta rule, but here the saturation temperature is given, so the pressure
                // comes from the bubble or dew curve at Tsat.
                case FluidStateParameter.SaturatedTDelta:
                    Tsat = streamState.SaturationTemperature;
                    Tv = streamState.SaturationDelta;
                    Tbubble = Tsat;
                    Tdew = Tsat;

                    if (Tv <= 0.0)
                    {
                        P = briterioProps.Pbubble(Tsat, refrigerant);
                        x = 0.0;
                    }
                    else
                    {
                        P = briterioProps.Pdew(Tsat, refrigerant);
                        x = 1.1;
                    }

                    T = Tsat + Tv;
                    h = briterioProps.hPT(P, T, refrigerant);
                    break;

                // The -1 and 1.1 qualities here are only provisional: xPh recomputes x from the
                // resulting P and h.
                case FluidStateParameter.SaturatedTActualT:
                    Tsat = streamState.SaturationTemperature;
                    T = streamState.Temperature;
                    Tdew = Tsat;
                    Tbubble = Tsat;

                    if (T < Tsat)
                    {
                        P = briterioProps.Pbubble(Tsat, refrigerant);
                        x = -1.0;
                    }
                    else
                    {
                        P = briterioProps.Pdew(Tsat, refrigerant);
                        x = 1.1;
                    }
                    h = briterioProps.hPT(P, T, refrigerant);
                    x = briterioProps.xPh(P, h, refrigerant);
                    break;

                // Below Pcrit, quality is clamped to 1 above the dew point and 0 below the bubble
                // point, and comes from xPh only inside the dome. Above Pcrit, x = 1 and both
                // saturation points are set to Tcrit.
                case FluidStateParameter.SinglePhasePT:
                    P = streamState.Pressure;
                    T = streamState.Temperature;

                    h = briterioProps.hPT(P, T, refrigerant);

                    if (P < Pcrit)
                    {
                        Tdew = briterioProps.Tdew(P, refrigerant);
                        Tbubble = briterioProps.Tbubble(P, refrigerant);

                        if (T > Tdew)
                        {
                            x = 1.0;
                        }
                        else if (T < Tbubble)
                        {
                            x = 0.0;
                        }
                        else
                        {
                            x = briterioProps.xPh(P, h, refrigerant);
                        }
                    }
                    else
                    {
                        x = 1.0;
                        Tbubble = Tcrit;
                        Tdew = Tcrit;
                    }

                    break;

                case FluidStateParameter.MixturePTx:
                    throw new System.ApplicationException("MixturePTx is not yet supported");
            }
        }

        /// <summary>
        /// Same derivation as the overload above without the bubble and dew outputs. The shared
        /// cases reach the same P, T, x and h, and the SaturatedPDelta case skips the extra dew and
        /// bubble lookups.
        /// </summary>
        public static void GetInletStreamProperties(HXStreamState streamState, MELTEREN.Fluids.BRITERIOProps briterioProps, MELTEREN.Fluids.Refrigerant refrigerant, ref double P, ref double T, ref double x, ref double h)
        {
            double outPh_Temperature = 0.0;
            double outPh_rho = 0.0;
            double outPh_x = 0.0;

            double outFlash_T = 0.0;
            double outFlash_rho = 0.0;
            double outFlash_h = 0.0;

            double outTx_P = 0.0;
            double outTx_mu = 0.0;
            double outTx_k = 0.0;

            double Pcrit = briterioProps.Pc(refrigerant);

            double Tsat = 0.0;
            double Tv = 0.0;

            switch (streamState.FluidStateParameter)
            {
                case FluidStateParameter.SaturatedPx:

                    P = streamState.Pressure;
                    x = streamState.Quality;

                    if (P <= Pcrit)
                    {
                        briterioProps.PxFlash(P, x, ref outFlash_T, ref outFlash_rho, ref outFlash_h, refrigerant);
                    }
                    else
                    {
                        throw new System.ApplicationException("x is not defined for P > Pcrit. Please check your inputs.");
                    }

                    h = outFlash_h;
                    T = outFlash_T;
                    break;

                case FluidStateParameter.SaturatedPDelta:
                    P = streamState.Pressure;

                    if (P >= Pcrit)
                    {
                        throw new System.ApplicationException("SaturatedPDelta option is not supported for supercritical conditions.");
                    }

                    Tv = streamState.SaturationDelta;

                    Tsat = 0.0;

                    if (Tv <= 0.0)
                    {
                        Tsat = briterioProps.Tbubble(P, refrigerant);
                        x = 0.0;
                    }
                    else
                    {
                        Tsat = briterioProps.Tdew(P, refrigerant);
                        x = 1.1;
                    }

                    T = Tsat + Tv;
                    h = briterioProps.hPT(P, T, refrigerant);
                    break;

                case FluidStateParameter.SaturatedTx:
                    T = streamState.Temperature;
                    x = streamState.Quality;
                    briterioProps.TxFlash(T, x, ref outTx_P, ref outFlash_rho, ref outFlash_h, ref outTx_mu, ref outTx_k, refrigerant);
                    P = outTx_P;
                    h = outFlash_h;
                    break;

                case FluidStateParameter.PressureEnthalpy:
                    P = streamState.Pressure;
                    h = streamState.Enthalpy;
                    briterioProps.PhFlash(streamState.Pressure, streamState.Enthalpy, ref outPh_Temperature, ref outPh_rho, ref outPh_x, refrigerant);
                    T = outPh_Temperature;
                    x = outPh_x;
                    break;

                case FluidStateParameter.SaturatedTDelta:
                    Tsat = streamState.SaturationTemperature;
                    Tv = streamState.SaturationDelta;

                    if (Tv <= 0.0)
                    {
                        P = briterioProps.Pbubble(Tsat, refrigerant);
                        x = 0.0;
                    }
                    else
                    {
                        P = briterioProps.Pdew(Tsat, refrigerant);
                        x = 1.1;
                    }
                    T = Tsat + Tv;
                    h = briterioProps.hPT(P, T, refrigerant);
                    break;

                case FluidStateParameter.SaturatedTActualT:
                    Tsat = streamState.SaturationTemperature;
                    T = streamState.Temperature;

                    if (T < Tsat)
                    {
                        P = briterioProps.Pbubble(Tsat, refrigerant);
                        x = -1.0;
                    }
                    else
                    {
                        P = briterioProps.Pdew(Tsat, refrigerant);
                        x = 1.1;
                    }

                    h = briterioProps.hPT(P, T, refrigerant);                    
                    x = briterioProps.xPh(P, h, refrigerant);
                    break;

                case FluidStateParameter.SinglePhasePT:
                    P = streamState.Pressure;
                    T = streamState.Temperature;
                    h = briterioProps.hPT(P, T, refrigerant);

                    if (P < Pcrit)
                    {
                        // Dew and bubble points are kept in locals here, only to clamp the
                        // quality.
                        double Td = briterioProps.Tdew(P, refrigerant);
                        double Tb = briterioProps.Tbubble(P, refrigerant);

                        if (T > Td)
                        {
                            x = 1.0;
                        }
                        else if (T < Tb)
                        {
                            x = 0.0;
                        }
                        else
                        {
                            x = briterioProps.xPh(P, h, refrigerant);
                        }
                    }
                    else
                    {
                        x = 1.0;
                    }
                    break;

                case FluidStateParameter.MixturePTx:
                    throw new System.ApplicationException("MixturePTx is not yet supported");
            }
        }


        /// <summary>
        /// Copies the aggregate fields into the overall results. The total, latent and sensible
        /// loads are reported as absolute values, so the sign convention of the tube loads does not
        /// reach them. The system resistances are calculated at this point, which needs the air
        /// averages to be current. Material masses are volume × density.
        /// </summary>
        protected void FillOverallResults( HXCoilResultsOverall coilResultsOverall )
        {
            coilResultsOverall.HeatLoad = System.Math.Abs(this.mHeatLoad);
            coilResultsOverall.LatentHeatLoad = System.Math.Abs(this.mLatentHeatLoad);
            coilResultsOverall.SensibleHeatLoad = System.Math.Abs(this.mSensibleHeatLoad);
            coilResultsOverall.RefrigerantCharge = this.mChargeSum;
            coilResultsOverall.Condensate = this.mCondensate;
            coilResultsOverall.TubeCondensate = this.mTubeCondensate;
            coilResultsOverall.AvgADP = this.mAirADP;
            coilResultsOverall.AvgAHTC = this.mAvgHTC;
            coilResultsOverall.AvgRLHTC = this.mAvgRLHTC;
            coilResultsOverall.AvgRVHTC = this.mAvgRVHTC;
            coilResultsOverall.AvgRTPHTC = this.mAvgRTPHTC;

            // This is the only place here that calls the resistance calculation; its result feeds
            // both reported DP fields below.
            this.mAirSideResistancesSumDP = CalculateAirSideSystemsResistances();

            coilResultsOverall.AirSystemResistanceDP = this.mAirSideResistancesSumDP;
            coilResultsOverall.TotalAirDP = this.mAirADP + this.mAirSideResistancesSumDP;
            coilResultsOverall.PrimaryHTArea = this.mAirHTArea;
            coilResultsOverall.SecondaryHTArea = this.mSecondaryHTArea;
            coilResultsOverall.TotalHTArea = this.mTotalHTArea;
            coilResultsOverall.RefrigerantHTArea = this.mRefrigerantHTArea;
            coilResultsOverall.AvgFinEfficiency = this.mAvgFinEfficiency;
            coilResultsOverall.AvgFinEffectiveness = this.mAvgEffectiveness;
            coilResultsOverall.AvgSaturationTemperatureDrop = this.mSaturationTempDrop;
            coilResultsOverall.AvgRHTC = this.mAvgRHTC;
            coilResultsOverall.PercentCoilLiquid = this.mPercentCoilLiquid;
            coilResultsOverall.PercentCoilTwoPhase = this.mPercentCoilTwoPhase;
            coilResultsOverall.PercentCoilVapor = this.mPercentCoilVapor;
            coilResultsOverall.CoilFaceArea = this.mCoilFaceArea;
            coilResultsOverall.AvgTwoPhaseTemperature = this.mAvgTwoPhaseTemperature;
            coilResultsOverall.OverallOutletSaturationDelta = this.mOverallOutletSaturationDelta;
            coilResultsOverall.AvgRDP = this.mRLDP;
            coilResultsOverall.RefrigerantMassflowRate = this.mTotalRefrigerantMassFlowRate;
            coilResultsOverall.AirMassFlowRate = this.mTotalAirMassFlowRate;
            coilResultsOverall.AirVolumeFlowRate = this.mAirVolumeFlowRate;
            coilResultsOverall.AirVolumeFlowRateStd = this.mAirStdVolumeFlowRate;
            coilResultsOverall.AvgROutTemperature = this.mAvgRefrigerantOutletTemperature;
            coilResultsOverall.AvgROutEnthalpy = this.mAvgRefrigerantOutletEnthalpy;
            coilResultsOverall.AvgROutPressure = this.mAvgRefrigerantOutletPressure;
            coilResultsOverall.AvgRInPressure = this.mAvgRefrigerantInletPressure;
            coilResultsOverall.AvgRInTemperature = this.mAvgRefrigerantInletTemperature;
            coilResultsOverall.AvgRInEnthalpy = this.mAvgRefrigerantInletEnthalpy;
            coilResultsOverall.AvgRInQuality = this.mAvgRefrigerantInletQuality;
            coilResultsOverall.AvgAOutEnthalpy = this.mAvgAirOutletEnthalpy;
            coilResultsOverall.AvgAOutTemperature = this.mAvgAirOutletTemperature;
            coilResultsOverall.AvgAOutRH = this.mAvgAirOutletRH;
            coilResultsOverall.AvgAOutWetBulb = this.mAvgAirOutletWetBulb;
            coilResultsOverall.TubeMatlVolume = this.mTubeMatlVolume;
            coilResultsOverall.TubeMatlMass = this.mTubeMatlVolume * this.mHXData.MaterialData.TubeMaterialDensity;
            coilResultsOverall.FinMatlVolume = this.mFinMatlVolume;
            coilResultsOverall.FinMatlMass = this.mFinMatlVolume * this.mHXData.MaterialData.FinMaterialDensity;

            // Fan power uses the coil pressure drop alone, not TotalAirDP, and
            // FanPowerCharacteristic multiplies the same pressure drop by the volume flow.
            coilResultsOverall.FanPower = HXAirFlowConfiguration.GetFanPower(this.mAirVolumeFlowRate, this.mAirADP, this.mHXData.AirSideData.FlowConfiguration.FanEfficiency, this.mHXData.AirSideData.FlowConfiguration.FanMotorEfficiency);
            coilResultsOverall.FanPowerCharacteristic = coilResultsOverall.AirVolumeFlowRate * coilResultsOverall.AvgADP;
            coilResultsOverall.AvgROutQuality = this.mAvgRefrigerantOutletQuality;
            coilResultsOverall.ARI410Ap = this.mARI410Ap;
            coilResultsOverall.ARI410As = this.mARI410As;
            coilResultsOverall.CoilDepth = this.mHXData.GetCoilDepth();
            coilResultsOverall.CoilHeight = this.mHXData.GetCoilHeight();
            coilResultsOverall.CoilLength = this.mHXData.GetCoilLength();
            coilResultsOverall.RLHeatLoad = this.mLoadRLSum;
            coilResultsOverall.RTPHeatLoad = this.mLoadRTPSum;
            coilResultsOverall.RVHeatLoad = this.mLoadRVSum;
            coilResultsOverall.RLCharge = this.mChargeRLSum;
            coilResultsOverall.RTPCharge = this.mChargeRTPSum;
            coilResultsOverall.RVCharge = this.mChargeRVSum;
            coilResultsOverall.CoilVolume = mHXData.GetCoilVolume();
            // Heat density and load per face area divide the absolute heat load by the coil volume
            // and by the face area.
            coilResultsOverall.HeatDensity = coilResultsOverall.HeatLoad / coilResultsOverall.CoilVolume;

            // Material cost sums volume × density × price over fins and tubes. A fin volume of
            // 0.001 m³ at 2700 kg/m³ and 3 per kg gives 8.1; a tube volume of 0.0005 m³ at 8900
            // kg/m³ and 9 per kg gives 40.05; the total is 48.15.
            coilResultsOverall.CostSimple = coilResultsOverall.FinMatlVolume * this.mHXData.MaterialData.FinMaterialDensity * this.mHXData.MaterialData.FinMaterialPrice +
                coilResultsOverall.TubeMatlVolume * this.mHXData.MaterialData.TubeMaterialDensity * this.mHXData.MaterialData.TubeMaterialPrice;

            coilResultsOverall.Cost = this.mCost;

            coilResultsOverall.HeatLoadPerUnitFaceArea = coilResultsOverall.HeatLoad / coilResultsOverall.CoilFaceArea;
            coilResultsOverall.AvgAirDPRe = this.mAvgAirDPRe;
            coilResultsOverall.AvgAirHTCRe = this.mAvgAirHTCRe;
            coilResultsOverall.AvgAirfFactor = this.mAvgAirfFactor;
            coilResultsOverall.AvgAirjFactor = this.mAvgAirjFactor;
            coilResultsOverall.RefrigerantHydraulicResidual = this.mRefrigerantHydraulicResidual;
            coilResultsOverall.SuccessiveAirResidual = this.mSuccessiveAirResidual;
            coilResultsOverall.TubeInternalVolume = HXGeometryCalculator.GetTubeInnerVolume(this.mHXData);

            // The area enhancement factor is filled only for tube-fin exchangers.
            if (this.mHXData.HXType == HeatExchangerType.TubeFin)
            {
                coilResultsOverall.AreaEnhancementFactor = HXGeometryCalculator.GetAreaEnhancementFactor(this.mHXData);
            }
        }


        /// <summary>
        /// Totals come first and segment aggregates second, because FillOverallResults reads fields
        /// that both of them write.
        /// </summary>
        protected void PopulateOverallResults( HXCoilResults coilResults )
        {	
			SumAggregateProperties();
			UpdateAggregateProperties();						
			FillOverallResults( coilResults.OverallResults );
        }
		
		
		/// <summary>
		/// Populate the tube level results into the HXCoilResults class
		/// </summary>
		/// <param name="hxResults"></param>
		protected void PopulateResults( HXCoilResults hxResults )
		{
			// Every tube is taken to have as many segments as tube 1, so at least one tube must
			// exist. Arrays get one extra slot so the code can keep 1-based indexing; index 0
			// stays 0.
			int iNTubes = this.Tubes.Count;
			int iNSegs = this.Tubes[1].Segments.Count;
			
			// Sets up the result containers before the overall results are written into them.
			hxResults.InitializeResults( this.Tubes.Count, this.Tubes[1].Segments.Count );
			PopulateOverallResults( hxResults );
			
			double[,] TAirIn  = new double[iNTubes+1,iNSegs+1];
			double[,] TAirOut = new double[iNTubes+1,iNSegs+1];			
			double[,] ROut    = new double[iNTubes+1,iNSegs+1];
			double[,] POut    = new double[iNTubes+1,iNSegs+1];
			double[,] XOut    = new double[iNTubes+1,iNSegs+1];
			double[,] RHOut   = new double[iNTubes+1,iNSegs+1];
			double[,] RHTC    = new double[iNTubes+1,iNSegs+1];
			double[,] Cond    = new double[iNTubes+1,iNSegs+1];			
			double[,] RHAirIn = new double[iNTubes+1,iNSegs+1];
			double[,] mDotAir = new double[iNTubes+1,iNSegs+1];

			double[] tubeLatent = new double[iNTubes+1];
			double[] tubeSensible = new double[iNTubes+1];
			double[] tubeLoad = new double[iNTubes+1];			
			double[] tubemDot = new double[iNTubes+1];
			double[] tubeCond = new double[iNTubes+1];
			double[] tubeRHTC = new double[iNTubes+1];
			double[] tubeAirHTC = new double[iNTubes+1];
			double[] tubeRe = new double[iNTubes+1];
			double[] tubeHTC = new double[iNTubes+1];
			double[] tubeApprT = new double[iNTubes+1];
			double[,] segmentApprT  = new double[iNTubes+1, iNSegs+1];
			
			IHXSegment thisSeg = null;
			IHXTube thisTube = null;			
			
			double sumRHTC = 0.0;
			double sumAHTC = 0.0;
			double sumRe = 0.0;
			double sumApprT = 0.0;

			int [] tubeDirections = new int[iNTubes+1];

			double sumHeatLoad = 0.0;
			
			for (int i = 1; i <= iNTubes; i++)
			{
				thisTube = this.Tubes[i];
				tubeDirections[i] = (int)thisTube.Direction;
				tubemDot[i] = thisTube.MassflowRate;
				tubeLatent[i] = thisTube.LatentHeatLoad;
				tubeSensible[i] = thisTube.SensibleHeatLoad;
				tubeLoad[i] = thisTube.HeatLoad;
				tubeCond[i] = thisTube.Condensate;

				sumRHTC = 0.0;
				sumRe = 0.0;
				sumApprT = 0.0;
				sumAHTC = 0.0;

				
				// This array stores the first segment's refrigerant mass flux, and it is reported
				// as TubeAvgMassFlux.
				tubeRHTC[i] = thisTube.Segments[1].RMassFlux;

				for (int j = 1; j <= iNSegs; j++)
				{
					thisSeg = thisTube.Segments[j];
					
					TAirOut[i,j] = thisSeg.TAirOut;
					TAirIn[i,j] = thisSeg.TAirIn;
					mDotAir[i,j] = thisSeg.MassflowRateAir;
					RHAirIn[i,j] = thisSeg.RHAirIn;					
					RHOut[i,j] = thisSeg.RHAirOut;
					ROut[i,j] = thisSeg.TOut;
					POut[i,j] = thisSeg.POut;
					XOut[i,j] = thisSeg.qOut;
					RHTC[i,j] = thisSeg.RHTC;
					Cond[i,j] = thisSeg.Condensate;
					
					// Adds absolute values so segments of opposite sign do not cancel. Segments of
					// +100 W and -30 W give 130 W here, while the signed total of 70 W is what
					// mHeatLoad and the reported HeatLoad would show.
					sumHeatLoad += System.Math.Abs(thisSeg.HeatLoad);
					// The approach temperature is the gap between the segment's air inlet and
					// refrigerant inlet temperatures, without sign.
					segmentApprT[i,j] = System.Math.Abs(thisSeg.TAirIn - thisSeg.TIn);
					sumRHTC += thisSeg.RHTC;
					sumAHTC += thisSeg.AHTC;
					sumRe += thisSeg.RRe;
					sumApprT += segmentApprT[i,j];
				}
						
				// Tube averages are plain means over the segments.
				tubeHTC[i] = sumRHTC / iNSegs;
				tubeAirHTC[i] = sumAHTC / iNSegs;
				tubeRe[i] = sumRe / iNSegs;
				tubeApprT[i] = sumApprT / iNSegs;
			}
			
			// Effectiveness is |Q| divided by the air capacity rate times the gap between the
			// refrigerant and air inlet temperatures. Q = 5000 W, 1 kg/s, Cp 1006 and a 20 K gap
			// give 5000 / 20120 ≈ 0.2485. It relies on values from CalculateAirSideAverages and
			// UpdateRefrigerantIOStates, and is stored only in the field, not in hxResults.
			this.mHXEffectiveness = System.Math.Abs(this.mHeatLoad) / (this.mAirInletMassFlowRate * this.mAvgAirInletCp * System.Math.Abs(this.mAvgRefrigerantInletTemperature - this.mAvgAirInletTemperature));
			
			hxResults.OverallResults.HeatLoadAbsSum = sumHeatLoad;
			hxResults.ASegmentMassflowRateIn = mDotAir;
			hxResults.ASegmentRHIn = RHAirIn;
			hxResults.RSegmentPressure = POut;
			hxResults.ASegmentRH = RHOut;
			hxResults.ASegmentTemperature = TAirOut;
			hxResults.RSegmentQuality = XOut;
			hxResults.RSegmentTemperature = ROut;
			hxResults.RSegmentHTC = RHTC;
			hxResults.ASegmentTemperatureIn = TAirIn;
			hxResults.RSegmentCondensate = Cond;
			hxResults.RSegmentApproachT = segmentApprT;
			hxResults.TubeLatentLoad = tubeLatent;
			hxResults.TubeMassflowRates = tubemDot;
			hxResults.TubeSensibleLoad = tubeSensible;
			hxResults.TubeTotalHeatLoad = tubeLoad;
			hxResults.TubeAvgHTC = tubeHTC;
			hxResults.TubeAvgAirHTC = tubeAirHTC;
			hxResults.TubeAvgRe = tubeRe;
			hxResults.TubeCondensate = tubeCond;
			hxResults.TubeAvgApproachTemperature = tubeApprT;
			hxResults.TubeAvgMassFlux = tubeRHTC;
			
			// Tube directions are stored as their integer enum values.
			hxResults.SetTubeDirectionValues(tubeDirections);
		}
		
		
		/// <summary>
		/// Assign the geometry and related data for the heat exchanger
		/// </summary>
		/// <param name="hxData"></param>
		protected virtual void AssignGeometryData( HXData hxData )
		{
        }

		
		/// <summary>
		/// Reuses the existing property object or creates one, then initialises it from the library
		/// paths and returns false if that fails. It reads mHXData.SolverParameters and FlowData,
		/// not only the hxData argument, so mHXData must already be set. The library is assigned in
		/// stages, and a later match overrides an earlier one.
		/// </summary>
		protected bool AssignLibraryPaths( HXData hxData )
		{
			this.mLibraryPaths = hxData.LibraryPaths;
			
			if (this.mBriterioProps == null)
			{
				this.mBriterioProps = new MELTEREN.Fluids.BRITERIOProps();
			}

			this.mBriterioProps.ForceSetupCall = true;
            this.mBriterioProps.IgnoreMixingParameterWarning = this.mHXData.SolverParameters.IgnoreBRITERIOPropsMixtureParameterWarning;
            
            if( !this.mBriterioProps.Initialize(this.mLibraryPaths.PropertyLibraryPath, this.mLibraryPaths.PropertyLibraryDataPath ) )
			{
				Trace.WriteLine( "Failed to initialize BRITERIOProps with paths :" + this.mLibraryPaths.PropertyLibraryPath, "\n and \n" + this.mLibraryPaths.PropertyLibraryDataPath );
				return false;
			}						
			
			// set REFPROP mixture details
			if ( this.mHXData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.Mixture )
			{
                // A clone of the mixture is handed over, so the property library works on its own
                // copy.
                if (!this.mBriterioProps.CreateRefpropMixture((MELTEREN.Fluids.FluidMixture)this.mHXData.FlowData.FluidMixture.Clone()))
                {
                    System.Diagnostics.Trace.WriteLine(MELTEREN.IXSATOR.HXSolvers.Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
                    throw new System.ApplicationException(MELTEREN.IXSATOR.HXSolvers.Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
                }
            }

			// set pure refprop fluid file
			if (this.mHXData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserRefprop)
			{
				this.mBriterioProps.RefpropUserFluidFile = this.mHXData.FlowData.UserFluidFilePath;
			}


			// set mixture refprop file
			if (this.mHXData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserRefpropMixture)
			{
				this.mBriterioProps.RefpropUserMixtureFile = this.mHXData.FlowData.UserFluidFilePath;
			}

			
			// The first choice of library comes from ApplicationData; the CoolProp and
			// CoolProp_CtoC checks below can replace it.
			if ( hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.REFPROP )
			{				
				this.mBriterioProps.Library = LibraryName.REFPROP;
			}
			else if ( hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.AIRPROP )
			{				
				this.mBriterioProps.Library = LibraryName.AIRPROP;
			}
			else if ( hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.REFPROP_AQUEOUS )
			{				
				this.mBriterioProps.Library = LibraryName.REFPROP_AQUEOUS;
			}
			
			// If a user defined fluid is going to be used
			if ( hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.CoolProp ||
				 hxData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserCoolProp ||
				 hxData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserCoolPropFile || 
				 hxData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserCoolPropMixture ||
				 hxData.FlowData.TubeSideFluid == (int)MELTEREN.Fluids.Refrigerant.UserCoolPropMixtureFile
				 )
				 {				
					// If CoolProp is selected by library type while the tube fluid is none of the
					// four user CoolProp options, the default case below throws. So this library
					// type needs one of those fluids.
					this.mBriterioProps.Library = LibraryName.CoolProp;
				
					string userFluidFile = "";
					PropertyInputs inputType = PropertyInputs.PTInputs;
					
					switch ((Refrigerant)hxData.FlowData.TubeSideFluid)
					{
						case Refrigerant.UserCoolProp:
							userFluidFile = "";
							inputType = PropertyInputs.PTInputs;
							break;
							
						case Refrigerant.UserCoolPropMixture:
							userFluidFile = "";
							inputType = PropertyInputs.PTxInputs;
							break;
							
						case Refrigerant.UserCoolPropFile:
							userFluidFile = hxData.FlowData.UserFluidFilePath;
							inputType = PropertyInputs.PTInputs;
							break;
							
						case Refrigerant.UserCoolPropMixtureFile:							
							userFluidFile = hxData.FlowData.UserFluidFilePath;
							inputType = PropertyInputs.PTxInputs;
							break;
							
						default:
							throw new System.ApplicationException("Invalid user defined fluid option");
					}
					
					// Failure to load the user fluid library is logged and then thrown, not
					// returned as false like the earlier initialisation failure.
					if (!this.mBriterioProps.InitializeLibrary(hxData.FlowData.UserPropertyLibraryPath, "", inputType, userFluidFile))
					{
						Trace.WriteLine( Resources.ERR_INIT_USER_FLUID_LIBRARY );
						throw new System.ApplicationException( Resources.ERR_INIT_USER_FLUID_LIBRARY );
					}
				}

			
			if ( hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.CoolProp_CtoC )
			{				
				// CoolProp_CtoC ends with the REFPROP library selected.
				this.mBriterioProps.Library = LibraryName.REFPROP;
			}

			this.mBriterioProps.ForceSetupCall = true;
			// A new air-property object is created on every call and replaces the previous one.
			this.mDryAirProps = new MELTEREN.Fluids.CAIRITF();
			
			return true;
		}


		protected void AssignFinData( HXData hxData )
		{
			// Keeps a reference to the fin data and copies two of its values into mxf and mpd.
			this.mFinData = hxData.FinData;
			this.mxf = this.mFinData.FinProjectedLength;
			this.mpd = this.mFinData.FinPatternDepth;
		}


		protected bool AssignHTCDPVFData( HXData hxData )
		{
			// Creates a fresh correlation set for the exchanger type and stops at the first
			// initialiser that fails. Only the HTC and DP failures record error -7229 with the
			// correlation message; the later failures return false and leave ErrorCode as it was.
			// The header DP data is read from mHXData, not from the argument.
			this.mCorrelations = new MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations( hxData.HXType );

            this.mHTCData = hxData.HTCData;
		    this.mDPData = hxData.DPData;
			this.mBendDPData = hxData.BendDPData;
			this.mVFData = hxData.VFData;
			this.mHCDPData = hxData.HCDPData;
			
			// Process dynamic data and send it to correlation 
			if ( !this.mCorrelations.InitializeHTC( this.mHTCData ) )
			{
				SetError( -7229, this.mCorrelations.Message );
				return false;
			}
			
			if ( !this.mCorrelations.InitializeDP( this.mDPData ) )
			{
				SetError( -7229, this.mCorrelations.Message );
				return false;
			}

			if ( !this.mCorrelations.InitializeBendDP( this.mBendDPData ) )
			{
				return false;
			}

			if ( !this.mCorrelations.InitializeVoidFraction( this.mVFData ) )
			{
				return false;
			}

			if (!this.mCorrelations.InitializeAllHeaderDP(this.mHXData.HCDPData, this.mHXData.HDREDPData, this.mHXData.HDRCExitDPData, this.mHXData.HDREEntryDPData))
			{
				return false;
			}
			return true;
		}


		protected virtual void AssignAirSideData( HXData hxData )
		{
        }


		protected bool AssignStreams( HXData hxData )
		{
			// The streams are stored before the fluid checks, so they stay assigned even when the
			// method returns false.
			this.mFlowData = hxData.FlowData;			
			this.mInletStreams = hxData.InletStreams;
			this.mOutletStreams = hxData.OutletStreams;
            
            // An undefined tube or shell fluid code returns false, while a defined shell fluid
            // other than Air, CO2 or HumidAir throws.
            if (Enum.IsDefined(typeof(MELTEREN.Fluids.Refrigerant), (int)mFlowData.TubeSideFluid))
            {
                mTubeFluid = (MELTEREN.Fluids.Refrigerant)mFlowData.TubeSideFluid;
            }
            else
            {
                return false;
            }

			if ( Enum.IsDefined( typeof(MELTEREN.Fluids.Refrigerant), (int)mFlowData.ShellSideFluid ) )
			{
				mShellFluid = (MELTEREN.Fluids.Refrigerant)mFlowData.ShellSideFluid;
			}	
			else
			{
				return false;
			}

			if ( this.mShellFluid != Refrigerant.Air && this.mShellFluid != Refrigerant.CO2 && this.mShellFluid != Refrigerant.HumidAir )
			{
				throw new ApplicationException("This type of secondary fluid is not supported.");
			}
		
			return true;
		}


		protected void AssignMaterialData( HXData hxData )
		{
			// Only stores a reference to the material data; FillOverallResults reads the densities
			// and prices from mHXData.MaterialData.
			this.mMaterialData = hxData.MaterialData;
		}
		
#endregion
		
		#region IDisposable implementation
        /// <summary>
        /// Set only when disposing is true.
        /// </summary>
        bool mDisposed = false;

        public void Dispose()
        {
            // Disposes managed resources, then suppresses finalisation for this object.
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// With disposing true, it disposes and drops the property object and marks the solver
        /// disposed. With false, mDisposed stays false, so a later call runs again. In both cases
        /// the trace switch, inputs and tube references are cleared, so TraceDetails returns null
        /// afterwards.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!this.mDisposed)
            {
                if (disposing)
                {
                    if(this.mBriterioProps != null)
                    {
                        this.mBriterioProps.Dispose();
                        this.mBriterioProps = null;
                    }
                    
                    this.mDisposed = true;
                }

                this.mTraceDetails = null;
                
                this.mHXData = null;

                // Each tube slot is set to null one at a time before the list is cleared and
                // dropped.
                if(this.mTubes != null)
                {
                    for(int i = 1; i <= this.mTubes.Count; i++)
                    {
                        this.mTubes[i] = null;
                    }
                    this.mTubes.Clear();
                    this.mTubes = null;
                }
            }            
        }        
        #endregion
    }
}
