using System;
using System.Collections.Generic;
using System.IO;
using System.Diagnostics;

using MELTEREN.Units;
using MELTEREN.Geometry;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR;

using MELTEREN.IXSATOR.Correlations;

using MELTEREN.HX;

namespace MELTEREN.IXSATOR.HXSolvers {

	/// <summary>
	/// HXUMCSolverBase solves the flow in micorchannel coil.
	/// </summary>
	public class HXUMCSolverBase : HXSolver {

		/// <summary>
		/// See MCSegment.mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mHeaderDP = new Dictionary<int, double>();
		/// <summary>
		/// For every header this holds the inlet state.
		/// </summary>
		protected Dictionary<int, HXStreamState> mHeaderInletState = new Dictionary<int, HXStreamState>();
		/// <summary>
		/// For every header this holds the outlet state.
		/// </summary>
		protected Dictionary<int, HXStreamState> mHeaderOutletState = new Dictionary<int, HXStreamState>();

		/// <summary>
		/// See mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mHeaderFrictionDP = new Dictionary<int, double>();

		/// <summary>
		/// Same as mHeaderDP
		/// See mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mTube_Header_ExpansionDP = new Dictionary<int, double>();
		/// <summary>
		/// Same as mHeaderDP
		/// See mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mHeader_Tube_ContractionDP = new Dictionary<int, double>();
		/// <summary>
		/// Same as mHeaderDP
		/// See mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mHeaderEntryExpansionDP = new Dictionary<int, double>();
		/// <summary>
		/// Same as mHeaderDP
		/// See mHeaderDP
		/// </summary>
		protected Dictionary<int, double> mHeaderExitContractionDP = new Dictionary<int, double>();

		/// <summary>
		/// This dictionary stores the inlet header friction dp for each header
		/// and is updated every coil iteration.
		/// </summary>
		protected Dictionary<int, double> mHeaderInletFrictionDP = new Dictionary<int, double>();

		/// <summary>
		/// This dictionary stores the outlet header friction dp for each header
		/// and is updated every coil iteration.
		/// </summary>
		protected Dictionary<int, double> mHeaderOutletFrictionDP = new Dictionary<int, double>();

		/// <summary>
		/// This contains trace switch for CoilDesigner solver.
		/// </summary>
		private TraceSwitch mTraceDetails = new TraceSwitch("CoilDesignerSolver", "Trace for CoilDesigner");

		/// <summary>
		/// Contains error description resulting from a failure.
		/// </summary>
		private string mErrorMessage = "";
		/// <summary>
		/// Contains internally assigned error code.
		/// </summary>
		int mErrorCode;
		/// <summary>
		/// Contains the secondary fluid. Refer HXFluids.Fluid 
		/// </summary>
		protected Refrigerant mSecondaryFluid = Refrigerant.HeatXchangerPlaceHolder;
		/// <summary>
		/// Maximum Iterations for primary circuit calculations.
		/// </summary>
		protected int gj = 50;
		/// <summary>
		/// Un-used.
		/// </summary>
		protected double gk = 0.0001;
		/// <summary>
		/// Convergence tolerance used to check the residual air enthalpy 
		/// </summary>
		protected double mhRefResidual = 0.0000001;

		/// <summary>
		/// Refrigerant flowing inside the tubes.
		/// </summary>
		protected Refrigerant mRefrigerant;

		/// <summary>
		/// Inlet air relative humidity on the top side of every tube segment.
		/// </summary>
		protected double[,] mTopRHAir;
		/// <summary>
		/// Inlet air relative humidity on the bottom side of every tube segment.
		/// </summary>
		protected double[,] mBottomRHAir;
		/// <summary>
		/// Inlet air temperature on the top side of every tube segment.
		/// </summary>
		protected double[,] mTopTAir;
		/// <summary>
		/// Inlet air temperature on the bottom side of every tube segment.
		/// </summary>
		protected double[,] mBottomTAir;
		/// <summary>
		/// Inlet air velocity on the top side of every tube segment.
		/// </summary>
		protected double[,] mTopVAir;
		/// <summary>
		/// Inlet air velocity on the bottom side of every tube segment.
		/// </summary>
		protected double[,] mBottomVAir;
		/// <summary>
		/// Air side data of the coil.
		/// </summary>
		protected HXAirSideData mAirSideData;
		/// <summary>
		/// Inlet air pressure on the top side.
		/// </summary>
		protected double mTopAirInletPressurePa;
		/// <summary>
		/// Inlet air pressure on the bottom side.
		/// </summary>
		protected double mBottomAirInletPressurePa;
		/// <summary>
		/// Total number of ports in all tubes.
		/// </summary>
		protected int mTotalPort;
		/// <summary>
		/// Maximum number of ports in one tube segment.
		/// </summary>
		protected int mMaxPort;

		/// <summary>
		/// Updated when the successive substitution for energy balance 
		/// is completed.
		/// </summary>
		protected double mResidualAirFinal;
		/// <summary>
		/// Updated when the successive substitution for hydraulic equation
		/// is completed.
		/// </summary>
		protected double mResidualRefHydraulicFinal;

		// public members and variables

		/// <summary>
		/// Contains the Junction to Tube Array to be used while analysing the circuitry.
		/// </summary>
		protected int[,] mJTA;
		/// <summary>
		/// This contains list of tubes the cross the given point
		/// </summary>
		protected Dictionary<int, Dictionary<int, double>> mAirupsTube;
		/// <summary>
		/// This contains list of tubes the cross the given point
		/// </summary>
		protected Dictionary<int, Dictionary<int, double>> mAirdownsTube;
		/// <summary>
		/// This contains tubes in contact for heat conduction
		/// </summary>
		protected Dictionary<int, int> mConductionTopTube;
		/// <summary>
		/// This contains the tubes in contact for heat conduction.
		/// </summary>
		protected Dictionary<int, int> mConductionBottomTube;
		/// <summary>
		/// the number of banks
		/// </summary>
		protected int mNbanks;
		/// <summary>
		/// the number of tubes per bank
		/// </summary>
		protected Dictionary<int, int> mNtubesPerBank;
		/// <summary>
		/// This contains list of tubes the cross the given point
		/// </summary>
		protected Dictionary<int, double> mHorizontalSpacing;
		/// <summary>
		/// This contains list of tubes the cross the given point
		/// </summary>
		protected Dictionary<int, Dictionary<int, double>> mBankFinDepth;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFinRatioBottom;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFinRatioTop;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mMinFlowAreaTop;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mMinFlowAreaBottom;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mApTop;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mApBottom;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mAi;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFinAreaTop;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFinAreaBottom;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFaceAreaTop;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double[,,] mFaceAreaBottom;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double mSt;
		/// <summary>
		/// this contains finratios, geometry varaibles
		/// </summary>
		protected double mSl;
		/// <summary>
		/// Set to True when the inputs are set using SetCoilInputs
		/// </summary>
		protected bool mIsReadyToRun;
		/// <summary>
		/// Total air side fin area in the microchannel coil
		/// </summary>
		protected double mFinArea;
		/// <summary>
		/// Total refrigerant side tube area in the microchannel coil
		/// </summary>
		protected double mTubeArea;
		/// <summary>
		/// Total height of all fins in the bank of tubes.
		/// </summary>
		protected double mFinHeight;
		/// <summary>
		/// Total width of all fins in the bank of tubes.
		/// </summary>
		protected double mFinWidth;
		/// <summary>
		/// The coil frontal area available such that all air
		/// passes through this area.
		/// </summary>
		protected double mFaceArea;
		/// <summary>
		/// There are potentially multiple minimum free flow-areas
		/// as the air that goes through the tubes has less flow area than
		/// the air that goes through the fins.
		/// This is the minimum of all of them.
		/// </summary>
		protected double mMinFreeFlowArea;
		/// <summary>
		/// Coil overall air side pressure drop.
		/// </summary>
		protected double mAirDP;
		/// <summary>
		/// Coil overall air side heat transfer coefficient.
		/// </summary>
		protected double mAvgAirHTC;
		/// <summary>
		/// Coil overall average fin efficiency. The average
		/// is taken from every fin surface that has refrigerant
		/// on the other side.
		/// Refer MCFin.FinEfficiency
		/// </summary>
		protected double mAvgFinEfficiency;

		/// <summary>
		/// Average HTC of regions in any state : liquid, two-phase and vapor
		/// </summary>
		protected double mAvgRLHTC, mAvgRTPHTC, mAvgRVHTC, mAvgRHTC;
		/// <summary>
		/// Percentage length liquid-phase, two-phase, vapor-phase are respectively.
		/// </summary>
		protected double mLiquidLength, mTwophaseLength, mVaporLength;
		/// <summary>
		/// Heat Transfer in various phase regions.
		/// </summary>
		protected double mRLHeatLoad, mRTPHeatLoad, mRVHeatLoad;
		/// <summary>
		/// Refrigerant charge in various phase regions
		/// </summary>
		protected double mRLCharge, mRTPCharge, mRVCharge;
		/// <summary>
		/// average refrigerant saturation temperature drop.
		/// </summary>
		protected double mAvgRefSatTemperatureDrop;
		/// <summary>
		/// average refrigerant exit temperature.
		/// </summary>
		protected double mAvgRefrigerantOutT;
		/// <summary>
		/// Average refrigerant exit pressure.
		/// </summary>
		protected double mAvgRefrigerantOutP;
		/// <summary>
		/// Average refrigerant exit enthalpy.
		/// </summary>
		protected double mAvgRefrigerantOuth;
		/// <summary>
		/// Average refrigerant exit quality.
		/// </summary>
		protected double mAvgRefrigerantOutx;
		/// <summary>
		/// Refrigerant avg inlet pressure
		/// </summary>
		protected double mAvgRefrigerantInletP;
		/// <summary>
		/// Refrigerant avg inlet enthalpy
		/// </summary>
		protected double mAvgRefrigerantInh;
		/// <summary>
		/// Refrigerant avg inlet quality
		/// </summary>
		protected double mAvgRefrigerantInx;
		/// <summary>
		/// Refrigerant HT coefficient avg air side
		/// </summary>
		protected double mAvgAirHTCRe;
		/// <summary>
		/// Refrigerant avg air side reynolds number
		/// </summary>
		protected double mAvgAirDPRe;
		/// <summary>
		/// average f Factor
		/// </summary>
		protected double mAvgAirfFactor;
		/// <summary>
		/// avg j factor
		/// </summary>
		protected double mAvgAirjFactor;
		///<summary>
		///Air Avg outlet temperature
		///</summary>
		protected double mAvgAirOutT;
		///<summary>
		///Total refrigerant mass flow rates
		///</summary>
		protected double mTotalInletRefrigerantFlow;
		///<summary>
		///Average of outlet saturation delta temperatures
		///</summary>
		protected double mOverallOutletSatDelta;

		///<summary>
		///Average fin effectiveness
		///</summary>
		protected double mAvgFinEffectiveness;
		///<summary>
		///Average two-phase refrigerant temperature
		///</summary>
		protected double mAvgTwoPhaseTemperature;
		///<summary>
		///Average refrigerant pressure drop
		///</summary>
		protected double mAvgRDP;
		///<summary>
		///Air avg outlet relative humidity
		///</summary>
		protected double mAvgAirOutRH;
		///<summary>
		///Air avg outlet wet bulb temperature
		///</summary>
		protected double mAvgAirOutWB;
		///<summary>
		///Air avg outlet enthalpy
		///</summary>
		protected double mAvgAirOuth;
		///<summary>
		///Total HX Area
		///</summary>
		protected double mTotalArea;
		///<summary>
		///Air volume flow rate
		///</summary>
		protected double mAirVolumeFlow;
		///<summary>
		///Air std flow rate AHRI conditions
		///</summary>
		protected double mAirStdVolumeFlow;
		///<summary>
		///Air mass flow rate
		///</summary>
		protected double mAirMassFlowRate;
		///<summary>
		///Fin matl volume
		///</summary>
		protected double mFinMatlVolume;
		///<summary>
		///Tube matl volume
		///</summary>
		protected double mTubeMatlVolume;

		///<summary>
		///Bend matl volume
		///</summary>
		protected double mBendMatlVolume;
		/// <summary>
		/// Ratio of secondary area to fin area
		/// </summary>
		protected double mFinAreaToSheetArea;
		/// <summary>
		/// The hx data items calculated for AHRI air conditions
		/// </summary>
		protected double mARIAp, mARIAs;

		/// <summary>
		/// Estimated Coil Cost
		/// </summary>
		protected double mCoilCostSimple;

		/// <summary>
		/// User Defined Coil Cost.
		/// </summary>
		protected double mCoilCostUser;
		/// <summary>
		/// Cumulative refrigerant charge
		/// </summary>
		protected double mSumCharge;
		/// <summary>
		/// Cumulative heat load summed over all tubes.
		/// </summary>
		protected double mSumHeatLoad;
		/// <summary>
		/// Cumulative latent load summed over all tubes.
		/// </summary>
		protected double mSumLatentLoad;
		/// <summary>
		/// Cumulative Sensible heat load summed over all tubes.
		/// </summary>
		protected double mSumSensibleHeatLoad;
		/// <summary>
		/// Cumulative Condensate produced summed over all tubes.
		/// </summary>
		protected double mSumCondensate;
		/// <summary>
		/// Overall effectiveness of coil
		/// </summary>
		protected double mOverallEffectiveness;

		/// <summary>
		/// Cumulative tube condensate produced summed over all tubes.
		/// </summary>
		protected double mSumTubeCondensate;
		#region inlet condition variables.

		/// <summary>
		/// Average air velocity computed by averaging 
		/// air velocity over all segments.
		/// </summary>
		protected double mAvgAirV;
		/// <summary>
		/// Average air temperature computed by averaging 
		/// air temperature over all segments.
		/// </summary>
		protected double mAvgAirT;
		/// <summary>
		/// Average air RH computed by averaging 
		/// air RH over all segments.
		/// </summary>
		protected double mAvgAirRH;
		#endregion
		#region optimization
		/// <summary>
		/// Coil Volume.
		/// </summary>
		protected double mVolume;
		/// <summary>
		/// Air side mass flow.
		/// </summary>
		protected double mAvgAirInletMassflow;
		/// <summary>
		/// Air side cp
		/// </summary>
		protected double mAvgAirInletCp;
		/// <summary>
		/// Refrigerant mass flow per tube.
		/// </summary>
		protected double mAvgRefrigerantInletMdot;
		/// <summary>
		/// Refrigerant specific heat per tube.
		/// </summary>
		protected double mAvgRefrigerantInletCp;
		/// <summary>
		/// Refrigerant inlet temperature
		/// </summary>
		protected double mAvgRefrigerantInletT;
		/// <summary>
		/// Critical pressure of refrigerant
		/// </summary>
		protected double mPCrit;
		/// <summary>
		/// Critical temperature of refrigerant
		/// </summary>
		protected double mTCrit;
		/// <summary>
		/// Critical density of refrigerant.
		/// </summary>
		protected double mrhoCrit;

		/// <summary>
		/// See HXSolverBase.mInletStreams
		/// </summary>
		protected HXStreams mInletStreams;

		/// <summary>
		/// See HXSolverBase.mOutletStreams.
		/// </summary>
		protected HXStreams mOutletStreams;

		/// <summary>
		/// See HXSolverBase.mFlowData
		/// </summary>
		protected HXFlowData mFlowData;

		#endregion
		/// <summary>
		/// Correlation input sets kept from the last AssignHTCDPVFData call.
		/// </summary>
		private HXHTCDPData mHTCData;

		private HXHTCDPData mDPData;

		private HXHTCDPData mBendDPData;

		private HXHTCDPData mVFData;

		private HXHTCDPData mHCDPData;

		/// <summary>
		/// Microchannel geometry data.
		/// </summary>
		protected HXMicrochannelGeometryData mMCGeometryData;

		/// <summary>
		/// Library paths for CEEEPROPS.
		/// </summary>
		private HXLibraryPaths mLibraryPaths;

		/// <summary>
		/// Delegate used to report progress.
		/// </summary>
		protected HXUpdateDelegate mUpdateDelegate;

		/// <summary>
		/// Delegate used to check for cancellation.
		/// </summary>
		protected HXCancelDelegate mCancelDelegate;

		/// <summary>
		/// Tube collection.
		/// </summary>
		protected TubeList mTubes;

		/// <summary>
		/// Coil input data.
		/// </summary>
		protected HXData mHXData;

		/// <summary>
		/// Number of tubes.
		/// </summary>
		protected int mTubeCount;

		/// <summary>
		/// Fin data.
		/// </summary>
		protected HXFinData mFinData;

		/// <summary>
		/// User data attached to the solver.
		/// </summary>
		protected object mUserData;

		/// <summary>
		/// Refrigerant property library.
		/// </summary>
		protected BRITERIOProps mBRITERIOProps;

		/// <summary>
		/// Air property library.
		/// </summary>
		protected CAIRITF mAirProps;

		/// <summary>
		/// Correlations used by the solver.
		/// </summary>
		protected HXTFMCCorrelations mCorrelations;

		/// <summary>
		/// The list of all the tubes in the microchannel coil.
		/// </summary>
		protected readonly List<IHXUMCTube> Tubes = new List<IHXUMCTube>();

		public HXUMCSolverBase()
		{
		}

		#region properties

		/// <summary>
		/// Valid only after AssignStreams has run, because mInletStreams is null before then.
		/// </summary>
		protected int NInletStreams
		{
			get
			{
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
		/// <summary>
		/// Returns 0 before SetCoilInputs has assigned mHXData.
		/// </summary>
		protected int NJunctions
		{
			get
			{
				if (mHXData != null)
				{
					return mHXData.TotalJunctions;
				}
				return 0;
			}
		}

		/// <summary>
		/// Requires mHXData to be set.
		/// </summary>
		protected int NTubes
		{
			get
			{
				return this.mHXData.TotalTubes;
			}
		}

		protected int NSegs
		{
			get
			{
				return this.mHXData.NSegments;
			}
		}
		/// <summary>
		/// To be used to specify custom segment instances.
		/// </summary>
		protected Type mSegmentType = null;

		/// <summary>
		/// To be used to specify custom tube instances.
		/// </summary>
		protected Type mTubeType = null;

		/// <summary>
		/// Assigns the flow data, the streams and the fluids.
		/// </summary>
		/// <param name="hxData"></param>
        protected virtual bool AssignStreams(HXData hxData)
        {
            // The streams are assigned before the fluid checks, so they stay set even when this
            // returns false.
            mFlowData = hxData.FlowData;
            mInletStreams = hxData.InletStreams;
            mOutletStreams = hxData.OutletStreams;

            // Refrigerant going inside the tube.
            if (Enum.IsDefined(typeof(Refrigerant), mFlowData.TubeSideFluid))
                mRefrigerant = (Refrigerant)(mFlowData.TubeSideFluid);
            else
                return false;
            // Secondary fluid coming in at the fin
            if (Enum.IsDefined(typeof(Refrigerant), mFlowData.ShellSideFluid))
                mSecondaryFluid = (Refrigerant)(mFlowData.ShellSideFluid);
            else
                return false;

            // Only air, IrOilFilledSAECheck and the placeholder are accepted on the fin side.
            // Another defined fluid throws, while an undefined value returns false.
            if (mSecondaryFluid != Refrigerant.HumidAir && mSecondaryFluid != Refrigerant.IrOilFilledSAECheck
                && mSecondaryFluid != Refrigerant.HeatXchangerPlaceHolder)
            {
                throw new ApplicationException("This type of secondary fluid is not supported.");
            }

            return true;
        }

		/// <summary>
		/// Assigns the inlet air conditions of every tube segment.
		/// </summary>
		/// <param name="hxData"></param>
        protected override void AssignAirSideData(HXData hxData)
        {
            // This reads mHXData.TotalTubes, so mHXData must be assigned before this is called.
            mAirSideData = hxData.AirSideData;

            // Arrays are sized one larger in each dimension so tubes and segments index from 1.
            // Row and column 0 stay unused.
            int m = mHXData.TotalTubes;
            int n = mHXData.NSegments;

            mTopVAir = new double[m + 1, n + 1];
            mTopTAir = new double[m + 1, n + 1];
            mTopRHAir = new double[m + 1, n + 1];
            mBottomVAir = new double[m + 1, n + 1];
            mBottomTAir = new double[m + 1, n + 1];
            mBottomRHAir = new double[m + 1, n + 1];

            // The top and bottom arrays are filled by the same getters, so both sides start
            // identical.
            hxData.AirSideData.GetAirVelocity(this.mTopVAir);
            hxData.AirSideData.GetAirTemperature(this.mTopTAir);
            hxData.AirSideData.GetAirMoisture(this.mTopRHAir);

            hxData.AirSideData.GetAirVelocity(mBottomVAir);
            hxData.AirSideData.GetAirTemperature(mBottomTAir);
            hxData.AirSideData.GetAirMoisture(mBottomRHAir);

            // A zero entry in any air profile counts as unspecified and takes the value at [1, 1].
            // A profile given only at its first entry therefore becomes uniform, and a true zero
            // velocity, temperature or RH cannot be expressed.
            for (int r = 1; r <= NTubes; r++)
            {
                for (int c = 1; c <= n; c++)
                {
                    if (mTopVAir[r, c] == 0.0)
                        mTopVAir[r, c] = mTopVAir[1, 1];
                    if (mTopTAir[r, c] == 0.0)
                        mTopTAir[r, c] = mTopTAir[1, 1];
                    if (mTopRHAir[r, c] == 0.0)
                        mTopRHAir[r, c] = mTopRHAir[1, 1];
                    if (mBottomVAir[r, c] == 0.0)
                        mBottomVAir[r, c] = mBottomVAir[1, 1];
                    if (mBottomTAir[r, c] == 0.0)
                        mBottomTAir[r, c] = mBottomTAir[1, 1];
                    if (mBottomRHAir[r, c] == 0.0)
                        mBottomRHAir[r, c] = mBottomRHAir[1, 1];
                }
            }

            // Both sides share the single air side pressure.
            mTopAirInletPressurePa = hxData.AirSideData.Pressure;
            mBottomAirInletPressurePa = hxData.AirSideData.Pressure;
        }

        /// <summary>
        /// Initializes the heat transfer, pressure drop and void fraction correlations.
        /// </summary>
		protected bool AssignHTCDPVFData(HXData hxData)
		{
			// A new correlations object replaces the previous one on every call.
			mCorrelations = new HXTFMCCorrelations(hxData.HXType);
			mHTCData = hxData.HTCData;
			mDPData = hxData.DPData;
			mBendDPData = hxData.BendDPData;
			mVFData = hxData.VFData;
			mHCDPData = hxData.HCDPData;
			
			// The HTC and DP failures record error code -7229 with the correlation's message. The
			// later failures return false without calling SetError, so ErrorMessage keeps its
			// earlier text.
			if (!mCorrelations.InitializeHTC(mHTCData))
			{
				SetError(-7229, mCorrelations.Message);
				return false;
			}
			if (!mCorrelations.InitializeDP(mDPData))
			{
                SetError(-7229, mCorrelations.Message);
				return false;
			}
			if (!mCorrelations.InitializeBendDP(mBendDPData))
			{
				return false;
			}
			if (!mCorrelations.InitializeVoidFraction(mVFData))
			{
				return false;
			}
			// The header DP data is read from mHXData rather than the hxData argument.
			// SetCoilInputs passes the same object for both.
			if (!mCorrelations.InitializeAllHeaderDP(
                mHXData.HCDPData, mHXData.HDREDPData, mHXData.HDRCExitDPData, mHXData.HDREEntryDPData))
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Assigns the microchannel geometry data and the JTA.
		/// </summary>
		/// <param name="hxData"></param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // The geometry is cloned, so later edits to the input geometry do not reach
            // mMCGeometryData. Code that reads mHXData.MicrochannelGeometryData directly still
            // sees those edits.
            mMCGeometryData = (HXMicrochannelGeometryData)hxData.MicrochannelGeometryData.Clone();

            // mSt and mSl are taken once, from the clone.
            mSt = mMCGeometryData.TubeVerticalSpacing;
            mSl = mMCGeometryData.BankHorizontalSpacing;

            mJTA = hxData.JTA;
        }

		/// <summary>
		/// Initializes the property libraries.
		/// </summary>
		/// <param name="hxData"></param>
        protected bool AssignLibraryPaths(HXData hxData)
        {
            mLibraryPaths = hxData.LibraryPaths;


            // An existing property library object is reused, so a second SetCoilInputs
            // re-initialises it in place.
            if (mBRITERIOProps == null)
                mBRITERIOProps = new BRITERIOProps();

            mBRITERIOProps.ForceSetupCall = true;
            mBRITERIOProps.IgnoreMixingParameterWarning = mHXData.SolverParameters.IgnoreBRITERIOPropsMixtureParameterWarning;

            if (!mBRITERIOProps.Initialize(mLibraryPaths.PropertyLibraryPath,
                        mLibraryPaths.PropertyLibraryDataPath))
            {
                Trace.WriteLine("Failed to initialize BRITERIOProps with paths :" + mLibraryPaths.PropertyLibraryPath,
                        "\n and \n" + mLibraryPaths.PropertyLibraryDataPath);
                return false;
            }
            // A REFPROP mixture that fails to build throws instead of returning false.
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.Refprop7Mix &&
                    !mBRITERIOProps.CreateRefpropMixture((MELTEREN.Fluids.FluidMixture)mHXData.FlowData.FluidMixture.Clone()))
            {
                Trace.WriteLine(Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
                throw new ApplicationException(Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
            }

            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.Refprop9User)
            {
                mBRITERIOProps.RefpropUserFluidFile = mHXData.FlowData.UserFluidFilePath;
            }
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.Refprop9UserMix)
            {
                mBRITERIOProps.RefpropUserMixtureFile = mHXData.FlowData.UserFluidFilePath;
            }

            // Library types 1, 2 and 7 pick MATLAB, REFPROP and CUSTOM. Any other value leaves the
            // library as it was before this call.
            if (hxData.ApplicationData.PropertyLibraryType == 1)
                mBRITERIOProps.Library = LibraryName.MATLAB;
            else if (hxData.ApplicationData.PropertyLibraryType == 2)
                mBRITERIOProps.Library = LibraryName.REFPROP;
            else if (hxData.ApplicationData.PropertyLibraryType == 7)
                mBRITERIOProps.Library = LibraryName.CUSTOM;

            // User specified: use MATLAB CoolPak   //////////////////////
            if (hxData.ApplicationData.PropertyLibraryType == 3 ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.UserGasMATLAB ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.UserGasCustom ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.UserFluidMATLAB ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.UserFluidCustom)
            {
                // Library type 3, or any user-defined tube fluid, switches to USERDEFINED and
                // overrides the choice made above.
                mBRITERIOProps.Library = LibraryName.USERDEFINED;
                string fluidFile = "";
                PropertyInputs pInputs = PropertyInputs.PTInputs;

                // Library type 3 with a fluid that is not user-defined reaches the default case
                // and throws.
                switch ((Refrigerant)hxData.FlowData.TubeSideFluid)
                {
                    case Refrigerant.UserGasMATLAB:
                        // User gases have no fluid file. The MATLAB variants take T-P inputs and
                        // the custom variants take P-h inputs.
                        fluidFile = "";
                        pInputs = PropertyInputs.PTInputs;
                        break;

                    case Refrigerant.UserGasCustom:
                        fluidFile = "";
                        pInputs = PropertyInputs.PTxInputs;
                        break;

                    case Refrigerant.UserFluidMATLAB:
                        fluidFile = hxData.FlowData.UserFluidFilePath;
                        pInputs = PropertyInputs.PTInputs;
                        break;

                    case Refrigerant.UserFluidCustom:
                        fluidFile = hxData.FlowData.UserFluidFilePath;
                        pInputs = PropertyInputs.PTxInputs;
                        break;
                    default:
                        throw new ApplicationException("Invalid user defined fluid option");
                }


                if (!mBRITERIOProps.InitializeLibrary(hxData.FlowData.UserPropertyLibraryPath, "", pInputs, fluidFile))
                {
                    Trace.WriteLine(Properties.Resources.ERR_INIT_USER_FLUID_LIBRARY);
                    throw new ApplicationException(Properties.Resources.ERR_INIT_USER_FLUID_LIBRARY);
                }

            }

            // Type 4 is applied after the user-defined block, so it ends with MATLAB even for a
            // user fluid.
            if (hxData.ApplicationData.PropertyLibraryType == 4)
                mBRITERIOProps.Library = LibraryName.MATLAB;

            // The setup call is forced again after the library may have changed above.
            mBRITERIOProps.ForceSetupCall = true;
            mAirProps = new CAIRITF();

            return true;
        }

		#endregion

		#region IDisposable Members
		/// <summary>
		/// True if the class is disposed otherwise false.
		/// </summary>
		bool mDisposed;

		/// <summary>
		/// Dispose the current object.
		/// </summary>
		/// <param name="disposing"></param>
		protected override void Dispose(bool disposing)
		{
			// Only a disposing call marks the object disposed. A call with false clears the
			// references but can still be followed by Dispose(true).
			if (!mDisposed)
			{
				if (disposing)
				{
					if (mBRITERIOProps != null)
					{
						mBRITERIOProps.Dispose();
						mBRITERIOProps = null;
					}
					mDisposed = true;
				}

				// After this, TraceDetails returns null.
				mTraceDetails = null;
				mHXData = null;

				if (mTubes != null)
                {
                    for (int i = 1; i <= mTubes.Count; i++)
                    {
                        mTubes[i] = null;
                    }
					mTubes.Clear();
					mTubes = null;
				}
			}
		}

		/// <summary>
		/// Dispose the current object.
		/// </summary>

		public void Dispose()
		{
			// Finalisation is suppressed after a full dispose, so the cleanup does not run again.
			this.Dispose(true);
			// Take yourself off the Finalization queue
			// to prevent finalization code for this object
			// from executing a second time.
			GC.SuppressFinalize(this);
		}

		#endregion


		#region overriden_methods



		/// <summary>
		/// Passes the segment and port inputs to every tube.
		/// </summary>
		public virtual void SetPortInputsData()
		{
            // Critical properties are looked up once per call and copied into every port.
            double Pcrit = 0.0, Tcrit = 0.0, rhocrit = 0.0;

            GetCriticalProperties(mBRITERIOProps, mRefrigerant, ref Pcrit, ref Tcrit, ref rhocrit);
            mPCrit = Pcrit;
            mTCrit = Tcrit;
            mrhoCrit = rhocrit;

			for (int i = 1; i <= mHXData.TotalTubes; i++)
			{
				for (int j = 1; j <= Tubes[i].NSegments; j++)
				{
					// Segment inputs carry only fluids, properties and correlations. Geometry goes
					// to the ports.
					HXUMCSegmentInputData inputs = new HXUMCSegmentInputData();
					inputs.AirProperties = mAirProps;
					inputs.Refrigerant = this.mRefrigerant;
                    inputs.SecondaryFluid = this.mSecondaryFluid;
					inputs.RefrigerantProperties = mBRITERIOProps;
					inputs.Correlations = this.mCorrelations;
					inputs.EnablePortAirPropagation = mHXData.SolverParameters.EnablePortAirPropagation;
					Tubes[i].Segments[j].SetSegmentInputs(inputs);

                    // Ports run from 1 to Count - 1. The last index here must equal
                    // tubeinfo.NPorts for the end-port choice to match CalculateDimensions.
                    for (int k = 1; k < Tubes[i].Segments[j].Ports.Count; k++)
					{
                        MCTubeInfo tubeinfo = mHXData.TubesInfo[i] as MCTubeInfo;
						HXUMCSegmentInputData pinputs = new HXUMCSegmentInputData();
                        
                        pinputs.TubeInfo = tubeinfo;

						pinputs.AirProperties = mAirProps;
                        pinputs.Refrigerant = mRefrigerant;
                        pinputs.SecondaryFluid = this.mSecondaryFluid;
						pinputs.RefrigerantProperties = mBRITERIOProps;
						pinputs.Correlations = mCorrelations;
						
						pinputs.TopAreaPrimary = mApTop[i, j, k];
						pinputs.TopAreaSecondary = mFinAreaTop[i, j, k];
						pinputs.TopFinRatio = mFinRatioTop[i, j, k];
						pinputs.BottomAreaPrimary = mApBottom[i, j, k];
						pinputs.BottomAreaSecondary = mFinAreaBottom[i, j, k];
						pinputs.BottomFinRatio = mFinRatioBottom[i, j, k];
	                    
						pinputs.AreaInternal = mAi[i, j, k];
						
						// Each port gets the segment length, for example 0.5 m over 10 segments
						// gives 0.05 m.
						pinputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength / mHXData.NSegments;

						
						pinputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
						pinputs.FoulingResistance = mHXData.MaterialData.FoulingResistance;
						pinputs.FinContactResistance = mHXData.FinData.ContactResistance;

						pinputs.TubeSurfaceRoughness = mHXData.MaterialData.TubeSurfaceRoughess;

						// Fin pitch and thickness are written straight onto the port's inlet air
						// states, not passed through pinputs.
						Tubes[i].Segments[j].Ports[k].AirTopIn.FPI = tubeinfo.TopFin.FPI;
						Tubes[i].Segments[j].Ports[k].AirTopIn.FinThickness = tubeinfo.TopFin.FinThickness;
						Tubes[i].Segments[j].Ports[k].AirBottomIn.FPI = tubeinfo.BottomFin.FPI;
						Tubes[i].Segments[j].Ports[k].AirBottomIn.FinThickness = tubeinfo.BottomFin.FinThickness;

						pinputs.PCrit = mPCrit;
						pinputs.TCrit = mTCrit;
						pinputs.rhoCrit = mrhoCrit;

						// The first port uses LeftPort and the last used port uses RightPort, each
						// falling back to a clone of IntermediatePort. All inner ports share the
						// one IntermediatePort instance.
						if (k == 1)
							pinputs.PortInfo = tubeinfo.LeftPort != null? tubeinfo.LeftPort: (MCPortInfo)tubeinfo.IntermediatePort.Clone();

						else if (k == Tubes[i].Segments[j].Ports.Count - 1)
							pinputs.PortInfo = tubeinfo.RightPort != null ? tubeinfo.RightPort : (MCPortInfo)tubeinfo.IntermediatePort.Clone();
						else
							pinputs.PortInfo = tubeinfo.IntermediatePort;

						// Port flow area and hydraulic diameter come from the chosen port info, so
						// the choice above decides both.
						pinputs.TubePortCrossSectionArea = pinputs.PortInfo.CalculatedPortCS;
						pinputs.TubePortHydraulicDiameter = pinputs.PortInfo.CalculatedPortDh;

						Tubes[i].Segments[j].Ports[k].SetPortInputs(pinputs);
						
					}
				}
			}
		}
        public override void SetCoilInputs(IHXData data)
        {
            // The ready flag is cleared first, so any exception below leaves the solver marked not
            // ready.
            mIsReadyToRun = false;
            this.mHXData = (HXData)data;
            // mHXData must be set first, because AssignAirSideData and the later steps read it as
            // well as their argument.
            AssignAirSideData(this.mHXData);
            AssignStreams(this.mHXData);

            AssignGeometryData(this.mHXData);

            // A library failure throws with the configured paths, and correlation failures throw
            // with ErrorMessage. Neither returns quietly.
            if (!AssignLibraryPaths(this.mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with Paths =\n" +
                        this.mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path =\n" +
                        this.mHXData.LibraryPaths.PropertyLibraryDataPath);
            }

            if (!AssignHTCDPVFData(this.mHXData))
            {
                throw new ApplicationException("Error in initializing correlations." + Environment.NewLine + ErrorMessage);
            }
            // The flag is set only after every step has completed.
            this.mIsReadyToRun = true;
        }

        public override IHXResults CoilResults
        {
            get
            {
                // The base class returns no results. Derived solvers supply CoilResults, Run and
                // RunIntermediate.
                return null;
            }
        }

        public override IHXData CoilInputs
        {
            get
            {
                return this.mHXData;
            }
        }

        /// <summary>
        /// Returns the user data set by user.
        /// </summary>
        public override object UserData
        {
            get
            {
                return mUserData;
            }
            set
            {
                mUserData = value;
            }
        }

        /// <summary>
        /// Run the coil Calculations.
        /// </summary>
        /// <returns></returns>
        public override IHXResults Run()
        {
            return null;
        }

        /// <summary>
        /// Run the coil inner iterations till convergence of energy or hydraulic balance Whichever comes first.
        /// This is done to be able to feed load-converged intermediate designs to optimizer.
        /// </summary>
        /// <returns></returns>
        public override HXCoilResultsOverall RunIntermediate()
        {
            return null;
        }
		/// <summary>
		/// Specifies the type of tracing to perform.
		/// </summary>
		public TraceSwitch TraceDetails
		{
			get
			{
				return mTraceDetails;
			}
			set
			{
				// null is ignored, so only Dispose can clear the switch. SumAggregateProperties
				// checks for that case.
				if (value == null)
					return;
				mTraceDetails = value;
			}
		}

		/// <summary>
		/// You can specify your delegates to be used by CoilDesignerIterationSolver. This is like the method delegate.
		/// </summary>
		/// <param name="updateDel"></param>
		/// <param name="cancel"></param>
        public void SetUpdateDelegates(HXUpdateDelegate updateDel, HXCancelDelegate cancel)
		{
			this.mUpdateDelegate = updateDel;
			this.mCancelDelegate = cancel;
		}

		/// <summary>
		/// see mSegmentType
		/// </summary>
		public Type SegmentType
		{
			get
			{
				return mSegmentType;
			}
			set
			{
				mSegmentType = value;
			}
		}

		/// <summary>
		/// see mTubeType
		/// </summary>		
		public Type TubeType
		{
			get
			{
				return mTubeType;
			}
			set
			{
				// Custom tube types are always refused, so mTubeType stays as set here or in
				// derived code.
				throw new InvalidOperationException("Cannot specify user defined Tube type for this solver.");
			}
		}

		/// <summary>
		/// Sets the error information for Coil calculation.
		/// </summary>
		/// <param name="errorCode"></param>
		/// <param name="errorMessage"></param>
		public void SetError(int errorCode, string errorMessage)
		{
			mErrorMessage = errorMessage;
			mErrorCode = errorCode;
		}

		/// <summary>
		/// see ErrorMessage.
		/// </summary>
		public string ErrorMessage
		{
			get
			{
				return mErrorMessage;
			}
		}

		/// <summary>
		/// see mErrorCode
		/// </summary>
		public int ErrorCode
		{
			get
			{
				return this.mErrorCode;
			}
		}


		/// <summary>
		/// The base class builds nothing. Derived solvers create the tubes.
		/// </summary>
		protected override void CreateHX()
		{
			// leave in base
		}

		#endregion

		#region SolverMethods

		/// <summary>
		/// Calculate critical properties of refrigerant.
		/// </summary>
		/// <param name="cprops"></param>
		/// <param name="refrigerant"></param>
		/// <param name="Pc"></param>
		/// <param name="Tc"></param>
		/// <param name="rhoc"></param>
		protected virtual void GetCriticalProperties(BRITERIOProps cprops, Refrigerant refrigerant, ref double Pc, ref double Tc, ref double rhoc)
		{
			Refrigerant newRefrigerant = refrigerant;
			// Glycols, user fluids and the placeholder take R13's critical values.
			// UpdateRefrigerantIOStates uses the same mapping, so the two must stay in step.
			if (BRITERIOProps.IsGlycol(refrigerant) || BRITERIOProps.IsUserRefrigerant(refrigerant) ||
				refrigerant == Refrigerant.HeatXchangerPlaceHolder)
				newRefrigerant = Refrigerant.R13;
			else
				newRefrigerant = refrigerant;
			cprops.CritPTrho(ref Pc, ref Tc, ref rhoc, newRefrigerant);
		}


		/// <summary>
		/// SuccessiveRefrigerantEnergy
		/// </summary>
		/// <returns></returns>
		protected virtual double SuccessiveRefrigerantEnergy()
		{
			// Base versions return a zero residual, and derived solvers supply the real sweeps.
			return 0.0;
		}

		/// <summary>
		/// SuccessiveAirSide
		/// </summary>
		/// <returns></returns>
		protected virtual double SuccessiveAirSide()
		{
			return 0.0;
		}

		/// <summary>
		/// SuccessiveRefrigerantHydraulic
		/// </summary>
		/// <returns></returns>
		protected virtual double SuccessiveRefrigerantHydraulic()
		{
			return 0.0;
		}


		protected override void UpdateInletBC()
		{
			// leave in base
		}

		protected override void UpdateOutletBC()
		{
			// we dont want to do anything in base.
		}

		#endregion

		#region JTAMethods

		#region PeformPreIterationCalculations

		

		/// <summary>
		/// Validate the JTA.
		/// </summary>
		/// <returns></returns>
		protected override bool ValidateJTA()
		{
			int i, j, k;
			double l;
			bool[] validate;

			// set the tube flow type
			for (i = 1; i <= mHXData.TotalTubes; i++)
			{
				// The flow type is set on every tube before the JTA is checked, so it is applied
				// even when validation then returns false.
				Tubes[i].FlowType = (MCFlowType)mHXData.MicrochannelGeometryData.FlowType;
			}

			// if JTA has not been created... we need to because everyone relies on it
			if ((mJTA == null) || (mJTA.GetLength(0) == 0))
				return false;

			// With no junctions, all JTA consistency checks are skipped and only the inlet stream
			// directions are applied.
			if (mHXData.TotalJunctions >= 1)
			{

				// Verification and validation for JTA
				validate = new bool[mHXData.TotalTubes + 1];
				for (i = 1; i <= mHXData.TotalTubes; i++)
				{
					validate[i] = false;
				}

				// verify all inlet streams are consistent with JTA
				for (i = 1; i <= mHXData.TotalTubes; i++)
				{
					for (j = 1; j <= mInletStreams.Count; j++)
					{
						// Stream tube numbers are 1-based, while the stream collections are
						// 0-based, hence the j - 1.
						if (i == mInletStreams[j - 1].TubeNumber)
						{
							l = 0;
							for (k = 1; k <= mHXData.TotalJunctions; k++)
							{
								if (mJTA[k, i] == -1)
									l = l + 1;
							}

							// An inlet-stream tube must appear as -1 at exactly one junction,
							// unless the same tube number also appears among the outlet streams.
							// In that case the count is not enforced.
							if ((l != 1) && (!mOutletStreams.Contains(i)))
								throw new ApplicationException("Invalid JTA : Inlet streams scan.");
							else
							{
								validate[i] = true;
							} // end-if-else ncountout != 1
						} // end-if mTubeinlet[j] = tube[i]
					} // end-for j=1 to mNTubeinlet
					for (j = 1; j <= mOutletStreams.Count; j++)
					{
						if (i == mOutletStreams[j - 1].TubeNumber)
						{
							l = 0;
							for (k = 1; k <= mHXData.TotalJunctions; k++)
							{
								if (mJTA[k, i] == 1)
									l = l + 1;
							}
							// An outlet-stream tube must appear as +1 at exactly one junction. As
							// with inlets, a tube that is also an inlet stream is exempt.
							if ((l != 1) && (!mInletStreams.Contains(i)))
								throw new ApplicationException("Invalid JTA. Outlet streams scan.");
							else
							{
								validate[i] = true;
							}
						} // end if outlets
					} // end for j=1 to mNTubeinlet
				} // end for i = 1 to tubes

				// Tubes that are not stream ends need exactly one -1 and exactly one +1 across all
				// junctions. A tube with two outlets or no inlet throws here.
				for (i = 1; i <= mHXData.TotalTubes; i++)
				{
					// verify all tubes have 1 inlet (-1) and 1 outlet (1)
					if (!validate[i])
					{
						double inlet = 0, outlet = 0;
						for (k = 1; k <= mHXData.TotalJunctions; k++)
						{
							if (mJTA[k, i] == -1)
								inlet = inlet + 1;
							if (mJTA[k, i] == 1)
								outlet = outlet + 1;
						}

						if (inlet != 1 || outlet != 1)
							throw new ApplicationException("Invalid JTA. Second Scan");
						else
						{
							validate[i] = true;
						} // end - else
					} // end valid[i]
				} // end for i

				// verify that each junction has at least 1 (-1) and 1 (+1)
				for (k = 1; k <= mHXData.TotalJunctions; k++)
				{
					// Each junction needs at least one -1 tube and one +1 tube, so that
					// TrackTubeDirection always has a source direction to hand on.
					double inlet = 0, outlet = 0;
					for (i = 1; i <= mHXData.TotalTubes; i++)
					{
						if (mJTA[k, i] == -1)
							inlet = inlet + 1;
						if (mJTA[k, i] == 1)
							outlet = outlet + 1;
					}

					if (inlet < 1 || outlet < 1)
						throw new ApplicationException("Invalid JTA");
				} // end junction validation
			} // end if

			// Inlet stream directions must be written before TrackTubeDirection, which only
			// propagates directions outward from tubes that already have one.
			foreach (HXStream stream in mHXData.InletStreams)
			{
				Tubes[stream.TubeNumber].Direction = stream.Direction;
			}

			TrackTubeDirection();

			return true;
		}

		/// <summary>
		/// Traces the direction of each tube. Determined as a result of the JTA.
		/// </summary>
		protected virtual void TrackTubeDirection()
		{
			// direction of the tube ( which way upstream) ++ means same as your normal direction, -- means opposite
			int i, k, l;
			// direction keeps its value from one junction to the next. A junction with no -1 entry
			// would reuse the previous junction's direction, and ValidateJTA rejects such a
			// junction whenever junctions exist.
			int direction = 0;		
			
			if (mHXData.TotalJunctions >= 1)
			{
				int loopVar = 0;
				do
				{
					// The pass limit is TotalTubes + 1. Circuitry that never reaches some tube
					// exits the loop with loopVar above TotalTubes and throws.
					loopVar++;

					// now estimate the direction of each tube Note that inlet state is always {0, inlet} and outlet is {outlet, 0}, this allows us to track
					for (k = 1; k <= mHXData.TotalJunctions; k++)
					{
						for (i = 1; i <= mHXData.TotalTubes; i++)
						{
							// When a junction has several -1 tubes, the last one in tube order
							// sets the direction that is handed to the outlet tubes.
							if (mJTA[k, i] == -1) // inlet
								direction = (int)Tubes[i].Direction;
						}

						for (i = 1; i <= mHXData.TotalTubes; i++)
						{
							// A +1 tube is overwritten on every pass. Its final direction comes
							// from the last junction, in junction order, that lists it as +1.
							if (mJTA[k, i] == 1)
								Tubes[i].Direction = (HXTubeDirection)(-direction);		// outlet tube direction is opposite of the inlet tube
						}
					}

					// if we have successfully filled all values, then l should equal mNTubes
					l = 0;
					// Unset tubes count as zero here. The sum reaches TotalTubes only when every
					// tube holds a direction of magnitude one, which the negation above keeps once
					// the inlet directions are seeded.
					for (i = 1; i <= mHXData.TotalTubes; i++)
					{
						l = l + (Math.Abs((int)Tubes[i].Direction));
					}
				}
				while (l < mHXData.TotalTubes && loopVar <= mHXData.TotalTubes);
				// until l == tubes.Count, or we have exceeded our total count of tubes

				// if we have exceeded our total count, we have an infinite loop
				if (loopVar > mHXData.TotalTubes)
					throw new ApplicationException("Error tracking tube direction");
			}
		}
        #endregion
        #endregion


        #region IterationMethods

        /// <summary>
		/// This method provides the initial estimate for the air side variables to the points 
        /// corresponding to both tube1 and segment 1
		/// </summary>
		protected override void InitializeAirSide()
		{
            int i, j, k;
            // for every PAIR there is one heat transfer port
            double[,] mdotdryair = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            // The work arrays are sized from list capacity. The indexes below run to TotalTubes
            // and NSegments.
            double[,] HRair = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] hsinair = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] mdotdryairbottom = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] HRairbottom = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] hsinairbottom = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];

			int ii, jj;
			// humidity is only used for the default secondary fluid.

			if (mSecondaryFluid != Refrigerant.HeatXchangerPlaceHolder)
			{
				// For every fin-side fluid except the placeholder, inlet RH is forced to zero
				// everywhere, so the psychrometric calls see dry air. This also overrides the
				// filling done in AssignAirSideData.
				for (ii = 0; ii < Tubes.Count; ii++)
				{
					for (jj = 0; jj < Tubes[1].Segments.Count; jj++)
					{
						mTopRHAir[ii, jj] = 0.0;
						mBottomRHAir[ii, jj] = 0.0;
					}
				}
			}

            for (i = 1; i <= mHXData.TotalTubes; i++)
            {

                for (j = 1; j <= mHXData.NSegments; j++)
                {

					MCTubeInfo tinfo;
					int nports;

					// getting the number of ports.
					tinfo = mHXData.TubesInfo[i] as MCTubeInfo;
					nports = tinfo.NPorts;

					// Only the pressure is set in this first pass. The full inlet state is written
					// per port further down.
					for (k = 1; k <= nports; k++)
					{
                        Tubes[i].Segments[j].Ports[k].AirTopIn.P = mTopAirInletPressurePa;
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.P = mBottomAirInletPressurePa;
                    }
                }
            }

            double RHinair, TBinair;
            double ws = 0, HR = 0, hinair = 0, rho = 0, cp = 0;
            double RHinairbottom, TBinairbottom;
            double wsbottom = 0, HRbottom = 0, hinairbottom = 0, rhobottom = 0, cpbottom = 0;

            for (i = 1; i <= NTubes; i++)
            {
				MCTubeInfo tinfo = mHXData.TubesInfo[i] as MCTubeInfo;

                for (j = 1; j <= mHXData.NSegments; j++)
                {
                    RHinair = mTopRHAir[i, j];
                    TBinair = mTopTAir[i, j];
                    mAirProps.Therm_TPRH(TBinair, mTopAirInletPressurePa, RHinair, UnitSystem.SI,
                        ref ws, ref HR, ref hinair, ref rho, ref cp);

                    hsinair[i, j] = hinair;
                    HRair[i, j] = HR;
                    // Dry-air flow per segment is face velocity × moist density × tube length ×
                    // (that side's fin height + half the tube height) ÷ segments ÷ (1 + HR). With
                    // 2 m/s, 1.2 kg/m³, 0.5 m, a height of 0.009 m, 10 segments and HR = 0.01,
                    // this gives 0.00108 / 1.01 = 0.00107 kg/s.
                    mdotdryair[i, j] = 1.0 / (1.0 + HRair[i, j]) * mTopVAir[i, j] * rho
                        * mHXData.MicrochannelGeometryData.TubeLength * (tinfo.TopFin.FinHeight + tinfo.TubeHeight / 2.0) / Tubes[i].NSegments;

                    // air properties
                    RHinairbottom = mBottomRHAir[i, j];
                    TBinairbottom = mBottomTAir[i, j];

                    mAirProps.Therm_TPRH(TBinairbottom, mBottomAirInletPressurePa, RHinairbottom, UnitSystem.SI,
                        ref wsbottom, ref HRbottom, ref hinairbottom, ref rhobottom, ref cpbottom);

                    hsinairbottom[i, j] = hinairbottom;
                    HRairbottom[i, j] = HRbottom;
                    mdotdryairbottom[i, j] = 1.0 / (1.0 + HRairbottom[i, j]) * mBottomVAir[i, j] * rhobottom
                        * mHXData.MicrochannelGeometryData.TubeLength * (tinfo.BottomFin.FinHeight + tinfo.TubeHeight / 2.0) / Tubes[i].NSegments;
                }
            }
            for (i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (j = 1; j <= mHXData.NSegments; j++)
                {
                    // Air inputs are indexed by position along the coil. Segments are numbered
                    // along the refrigerant flow, so a Negative tube takes the air of position j
                    // on segment NSegments - j + 1, for example position 1 on segment 10 out of
                    // 10.
                    int jActual;

                    // assign cascading values here
                    if (Tubes[i].Direction == HXTubeDirection.OutScreen)
                        jActual = j;
                    else
                        jActual = ((int)mHXData.NSegments) - j + 1;

					// Every port of a segment starts with the same inlet air as the segment's
					// first column. Direction must already be set by ValidateJTA before this runs.
					for (k = 1; k <= Tubes[i].Segments[jActual].Ports.Count - 1; k++)
					{
                        // The moist-air flow is rebuilt as dry flow × (1 + HR).
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.MassFlowRateAir
                            = (1.0 + HRair[i, j]) / 1.0 * mdotdryair[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.MassFlowRateAirDry = mdotdryair[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.HR = HRair[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.h = hsinair[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.VAir = mTopVAir[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.T = mTopTAir[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.P = mTopAirInletPressurePa;
                        Tubes[i].Segments[jActual].Ports[k].AirTopIn.RH = mTopRHAir[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.MassFlowRateAir
                            = (1.0 + HRairbottom[i, j]) / 1.0 * mdotdryairbottom[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.MassFlowRateAirDry = mdotdryairbottom[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.HR = HRairbottom[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.h = hsinairbottom[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.VAir = mBottomVAir[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.T = mBottomTAir[i, j];
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.P = mBottomAirInletPressurePa;
                        Tubes[i].Segments[jActual].Ports[k].AirBottomIn.RH = mBottomRHAir[i, j];
                    }
                }
            }
        }

        /// <summary>
		/// This method calculates the heat transfer coefficient for the air side and the fin efficiency
		/// </summary>
		protected virtual void CalculateAirHTC()
		{
            double[,] res=null;
            double[,] vel=null;
            double[,] finres=null;

			double[,] res2 = null;
			double[,] vel2 = null;
			double[,] finres2 = null;

            double totalAirHTCRe = 0.0;
            double totalAirHTCRe2 = 0.0;
			
			int total_ports = 0;
			
            for (int i = 1, isEnd = mHXData.TotalTubes; i <= isEnd; i++)
            {
                
				MCTubeInfo tinfo = mHXData.TubesInfo[i] as MCTubeInfo;

                for (int j = 1; j <= Tubes[i].NSegments; j++)
                {
					for (int k = 1; k < Tubes[i].Segments[j].Ports.Count; k++)
					{
						AirHTCDPInputs airHTCDPInputs = new AirHTCDPInputs();
						airHTCDPInputs.AirTemperature = Tubes[i].Segments[j].Ports[k].AirTopIn.T;
                        airHTCDPInputs.AirConductivity = mAirProps.k_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);
                        airHTCDPInputs.AirDensity = mAirProps.rho_TPRH(airHTCDPInputs.AirTemperature,
                                Tubes[i].Segments[j].Ports[k].AirTopIn.P, Tubes[i].Segments[j].Ports[k].AirTopIn.RH, UnitSystem.SI);
                        airHTCDPInputs.AirSpecificHeat = mAirProps.Cp_TPRH(airHTCDPInputs.AirTemperature,
                                Tubes[i].Segments[j].Ports[k].AirTopIn.P, Tubes[i].Segments[j].Ports[k].AirTopIn.RH, UnitSystem.SI);
                        airHTCDPInputs.AirViscosity = mAirProps.mu_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);

						airHTCDPInputs.HXType = 1; // MCHeatExchanger = 1
						airHTCDPInputs.Rows = mNtubesPerBank[i];
						airHTCDPInputs.Columns = mNbanks;
						airHTCDPInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;

						// new members that must be filled in...
						airHTCDPInputs.TubeHeight = tinfo.TubeHeight;
						airHTCDPInputs.TubeWidth = tinfo.TubeWidth;
						airHTCDPInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
						// Each side's fin height reaches from the tube to the midline between two
						// tubes, so the tube pitch is twice that height plus the tube height.
						airHTCDPInputs.TubeVerticalSpacing = 2 * tinfo.TopFin.FinHeight + tinfo.TubeHeight;
						airHTCDPInputs.BankHorizontalSpacing =mHorizontalSpacing[i];

						airHTCDPInputs.TotalTubes = mHXData.TotalTubes;

						airHTCDPInputs.FinType = (int)tinfo.TopFin.FinType;
						// The fin pitch is 0.0254 / FPI metres, less the fin thickness. FPI 20
						// with a 0.0001 m fin gives 0.00127 - 0.0001 = 0.00117 m.
						airHTCDPInputs.FinSpacing = (1.0 / (double)tinfo.TopFin.FPI * 0.0254) - tinfo.TopFin.FinThickness;
						airHTCDPInputs.FinThickness = tinfo.TopFin.FinThickness;
						// The air correlations receive the full fin height between tubes, which is
						// twice the side height. The fin efficiency inputs below receive the side
						// height itself.
						airHTCDPInputs.FinHeight = tinfo.TopFin.FinHeight * 2;
						airHTCDPInputs.FinDepth = tinfo.TopFin.FinDepth;
						airHTCDPInputs.LouverAngle = tinfo.TopFin.FinData.LouverAngle;
						airHTCDPInputs.LouverHeight = tinfo.TopFin.FinData.LouverHeight;
						airHTCDPInputs.LouverPitch = tinfo.TopFin.FinData.LouverPitch;
						airHTCDPInputs.LouverLength = tinfo.TopFin.FinData.LouverLength;
						airHTCDPInputs.LouverSquareVFlatWidth = tinfo.TopFin.FinData.LouverSquareVFlatWidth;
						airHTCDPInputs.LouverCount = tinfo.TopFin.FinData.LouverCount;
						airHTCDPInputs.LouverSquareVHalfAngle = tinfo.TopFin.FinData.LouverSquareVHalfAngle;
						airHTCDPInputs.LouverSquareVInsideRadius = tinfo.TopFin.FinData.LouverSquareVInsideRadius;
						airHTCDPInputs.LouverSquareVUseEdges = tinfo.TopFin.FinData.LouverSquareVUseEdges;
						airHTCDPInputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
						// Square-V louvers longer than the full fin height are rejected. The check
						// is skipped for flat tubes.
						if (tinfo.TopFin.FinType == FinType.LouverSquareV && airHTCDPInputs.LouverLength > airHTCDPInputs.FinHeight && airHTCDPInputs.FinHeight > 0.0)
						{
							throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
						}

						// fill in areas... per tube value given total...
						airHTCDPInputs.TubeArea = 2 * mApTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count-1);
						airHTCDPInputs.FinArea = 2*mFinAreaTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						// Minimum flow area and face area are not multiplied by the port count,
						// which matches CalculateDimensions counting them from port 1 only.
						airHTCDPInputs.MinimumFreeFlowArea = 2 * mMinFlowAreaTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments; // lesser of the two
						airHTCDPInputs.FaceArea = 2 * mFaceAreaTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments;
						airHTCDPInputs.AirAvgVelocity = Tubes[i].Segments[j].Ports[k].AirTopIn.VAir;

						// initialize to 1 row and 1 col...
						res = new double[2, 2]; //need a extra row/col since index starts at 1. 
						// The correlations read row 1, column 1, so the 2 × 2 arrays leave index 0
						// unused.
						vel = new double[2, 2]; //needed, since correlation.GetHTCDP uses vel[1,1].
						
						vel[1, 1] = Tubes[i].Segments[j].Ports[k].AirTopIn.VAir;

						// A zero fin height means a flat tube. The correlation is skipped and a
						// fixed coefficient of 20 is used.
						if (airHTCDPInputs.FinHeight == 0.0)// flat tube
							res[1, 1] = 20.0;
						else
							mCorrelations.GetAirHTC(airHTCDPInputs, vel, res);
						// A zero, negative or NaN coefficient stops the run, because it would
						// later divide or cancel the air-side resistance.
						if (res[1, 1] <= 0.0 || Double.IsNaN(res[1, 1]))
							throw new ApplicationException(MELTEREN.IXSATOR.HXSolvers.Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
						// compute HTC
						
						Tubes[i].Segments[j].Ports[k].AirTopIn.AHTC = (res[1, 1]);
						Tubes[i].Segments[j].Ports[k].AirTopIn.ARe = airHTCDPInputs.CalculatedRe;
						totalAirHTCRe += airHTCDPInputs.CalculatedRe;


						AirHTCDPInputs airHTCDPInputs2 = new AirHTCDPInputs();
						airHTCDPInputs2.AirTemperature = Tubes[i].Segments[j].Ports[k].AirBottomIn.T;
						airHTCDPInputs2.AirConductivity = mAirProps.k_T(airHTCDPInputs2.AirTemperature, UnitSystem.SI);
						airHTCDPInputs2.AirDensity = mAirProps.rho_TPRH(airHTCDPInputs2.AirTemperature,
								Tubes[i].Segments[j].Ports[k].AirBottomIn.P, Tubes[i].Segments[j].Ports[k].AirBottomIn.RH, UnitSystem.SI);
						airHTCDPInputs2.AirSpecificHeat = mAirProps.Cp_TPRH(airHTCDPInputs2.AirTemperature,
								Tubes[i].Segments[j].Ports[k].AirBottomIn.P, Tubes[i].Segments[j].Ports[k].AirBottomIn.RH, UnitSystem.SI);
						airHTCDPInputs2.AirViscosity = mAirProps.mu_T(airHTCDPInputs2.AirTemperature, UnitSystem.SI);

						airHTCDPInputs2.HXType = 1; // MCHeatExchanger = 1
						airHTCDPInputs2.Rows = mNtubesPerBank[i];
						airHTCDPInputs2.Columns = mNbanks;
						airHTCDPInputs2.Segments = mHXData.MicrochannelGeometryData.NSegments;

						// new members that must be filled in...
						airHTCDPInputs2.TubeHeight = tinfo.TubeHeight;
						airHTCDPInputs2.TubeWidth = tinfo.TubeWidth;
						airHTCDPInputs2.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
						airHTCDPInputs2.TubeVerticalSpacing = 2 * tinfo.BottomFin.FinHeight + tinfo.TubeHeight;
						airHTCDPInputs2.BankHorizontalSpacing = mHorizontalSpacing[i];

						airHTCDPInputs2.TotalTubes = mHXData.TotalTubes;

						airHTCDPInputs2.FinType = (int)tinfo.BottomFin.FinType;
						airHTCDPInputs2.FinSpacing = (1.0 / (double)tinfo.BottomFin.FPI * 0.0254) - tinfo.BottomFin.FinThickness;
						airHTCDPInputs2.FinThickness = tinfo.BottomFin.FinThickness;
						airHTCDPInputs2.FinHeight = tinfo.BottomFin.FinHeight * 2;
						airHTCDPInputs2.FinDepth = tinfo.BottomFin.FinDepth;
						airHTCDPInputs2.LouverAngle = tinfo.BottomFin.FinData.LouverAngle;
						airHTCDPInputs2.LouverHeight = tinfo.BottomFin.FinData.LouverHeight;
						airHTCDPInputs2.LouverPitch = tinfo.BottomFin.FinData.LouverPitch;
						airHTCDPInputs2.LouverLength = tinfo.BottomFin.FinData.LouverLength;
						airHTCDPInputs2.LouverSquareVFlatWidth = tinfo.BottomFin.FinData.LouverSquareVFlatWidth;
						airHTCDPInputs2.LouverCount = tinfo.BottomFin.FinData.LouverCount;
						airHTCDPInputs2.LouverSquareVHalfAngle = tinfo.BottomFin.FinData.LouverSquareVHalfAngle;
						airHTCDPInputs2.LouverSquareVInsideRadius = tinfo.BottomFin.FinData.LouverSquareVInsideRadius;
						airHTCDPInputs2.LouverSquareVUseEdges = tinfo.BottomFin.FinData.LouverSquareVUseEdges;
						airHTCDPInputs2.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
						if (tinfo.BottomFin.FinType == FinType.LouverSquareV && airHTCDPInputs2.LouverLength > airHTCDPInputs2.FinHeight && airHTCDPInputs2.FinHeight > 0.0)
						{
							throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
						}

						// fill in areas... per tube value given total...
						airHTCDPInputs2.TubeArea = 2 * mApBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						airHTCDPInputs2.FinArea = 2 * mFinAreaBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						airHTCDPInputs2.MinimumFreeFlowArea = 2 * mMinFlowAreaBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments; // lesser of the two
						airHTCDPInputs2.FaceArea = 2 * mFaceAreaBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments;
						airHTCDPInputs2.AirAvgVelocity = Tubes[i].Segments[j].Ports[k].AirBottomIn.VAir;

						// initialize to 1 row and 1 col...
						res2 = new double[2, 2]; //need a extra row/col since index starts at 1. 
						vel2 = new double[2, 2]; //needed, since correlation.GetHTCDP uses vel[1,1].

						vel2[1, 1] = Tubes[i].Segments[j].Ports[k].AirBottomIn.VAir;

						if (airHTCDPInputs2.FinHeight == 0.0)// flat tube
							res2[1, 1] = 20.0;
						else
							mCorrelations.GetAirHTC(airHTCDPInputs2, vel2, res2);
						if (res2[1, 1] <= 0.0 || Double.IsNaN(res2[1, 1]))
							throw new ApplicationException(MELTEREN.IXSATOR.HXSolvers.Properties.Resources.ERRMSG_ZERONAN_AIRHTC);

						// compute HTC

						Tubes[i].Segments[j].Ports[k].AirBottomIn.AHTC = (res2[1, 1]);
						Tubes[i].Segments[j].Ports[k].AirBottomIn.ARe = airHTCDPInputs2.CalculatedRe;
						totalAirHTCRe2 += airHTCDPInputs2.CalculatedRe;

						/////////////////////////////////////////////////////////////////////////
						//// Fin efficiency

						FinEfficiencyInputs feinput = new FinEfficiencyInputs();

						// populate input values for fin efficiency
						feinput.Rows = mNtubesPerBank[i];
						feinput.Columns = mNbanks;
						feinput.Segments = mHXData.MicrochannelGeometryData.NSegments;
						feinput.TubeHeight = tinfo.TubeHeight;
						feinput.TubeWidth = tinfo.TubeWidth;
						feinput.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
						feinput.TubeArea = 2 * mApTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						feinput.TubeVerticalSpacing = 2 * tinfo.TopFin.FinHeight + tinfo.TubeHeight;

						//TopFin info.
						feinput.FinHeight = tinfo.TopFin.FinHeight;
						feinput.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
						feinput.FinSpacing = (1.0 / (double)tinfo.TopFin.FPI * 0.0254) - tinfo.TopFin.FinThickness;
						feinput.FinThickness = tinfo.TopFin.FinThickness;
						feinput.FinArea = 2 * mFinAreaTop[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						feinput.FinType = (int)tinfo.TopFin.FinType;
						feinput.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
						feinput.FinDepth = tinfo.TopFin.FinDepth;
						feinput.Refrigerant = (int)mRefrigerant;
						feinput.HXType = 1;// MCHeatExchanger=1

						// The fin efficiency correlation is re-initialised for each side of each
						// port, since the top and bottom fins can have different data.
						if (!this.mCorrelations.InitializeFinEfficiency(tinfo.TopFin.FinData))  // custom fin
							throw new ApplicationException("Failed to initialize fin efficiency correlation");

						//finres is 2d which is ok
						finres = new double[2, 2]; //need a extra row/col since index starts at 1. 
						// The efficiency correlation takes the air coefficient just computed, so
						// res must be filled first. Flat tubes get an efficiency of 1.
						if (feinput.FinHeight == 0.0)
							finres[1,1] = 1.0; // flat tube
						else
							mCorrelations.GetFinEfficiency(feinput, res, finres);

						// store for energy balance calculation
						Tubes[i].Segments[j].Ports[k].AirTopIn.FinEffectiveness = finres[1, 1];

						FinEfficiencyInputs feinput2 = new FinEfficiencyInputs();

						// populate input values for fin efficiency
						feinput2.Rows = mNtubesPerBank[i];
						feinput2.Columns = mNbanks;
						feinput2.Segments = mHXData.MicrochannelGeometryData.NSegments;
						feinput2.TubeHeight = tinfo.TubeHeight;
						feinput2.TubeWidth = tinfo.TubeWidth;
						feinput2.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
						feinput2.TubeArea = 2 * mApBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						feinput2.TubeVerticalSpacing = 2 * tinfo.BottomFin.FinHeight + tinfo.TubeHeight;

						//BottomFin info.
						feinput2.FinHeight = tinfo.BottomFin.FinHeight;
						feinput2.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
						feinput2.FinSpacing = (1.0 / (double)tinfo.BottomFin.FPI * 0.0254) - tinfo.BottomFin.FinThickness;
						feinput2.FinThickness = tinfo.BottomFin.FinThickness;
						feinput2.FinArea = 2 * mFinAreaBottom[i, j, k] * mHXData.TotalTubes * Tubes[i].NSegments * ((double)Tubes[i].Segments[j].Ports.Count - 1);
						feinput2.FinType = (int)tinfo.BottomFin.FinType;
						feinput2.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
						feinput2.FinDepth = tinfo.BottomFin.FinDepth;
						feinput2.Refrigerant = (int)mRefrigerant;
						feinput2.HXType = 1;// MCHeatExchanger=1

						// The bottom fin efficiency uses the bottom coefficient in res2.
						if (!this.mCorrelations.InitializeFinEfficiency(tinfo.BottomFin.FinData))  // custom fin
							throw new ApplicationException("Failed to initialize fin efficiency correlation");

						//finres is 2d which is ok
						finres2 = new double[2, 2]; //need a extra row/col since index starts at 1. 
						if (feinput2.FinHeight == 0.0)
							finres2[1, 1] = 1.0; // flat tube
						else
							mCorrelations.GetFinEfficiency(feinput2, res2, finres2);

						// store for energy balance calculation
						Tubes[i].Segments[j].Ports[k].AirBottomIn.FinEffectiveness = finres2[1, 1];

						total_ports ++;
					}
				} // end of segments 
			} // end of tubes 

			// The mean Reynolds number covers both sides of every port, hence the 2 × total_ports.
			// With no ports, the division gives NaN.
			mAvgAirHTCRe = (totalAirHTCRe + totalAirHTCRe2) / (2 * total_ports);

        }

		/// <summary>
		/// Calculates air side pressure drop.
		/// </summary>
		protected virtual void CalculateAirDP()
		{
			// some temporary values
			int moderef_tube = 1;	// void fraction mode tube
			double magnitude_fin_depth = 0, dp = 0, re = 0, adp = 0, Are = 0;

			MCTubeInfo tinfo;

			bool IsTop;
			// Each fin depth group is treated as one bank. Its pressure drop comes from the single
			// tube with the deepest fin.
			foreach(int j in mBankFinDepth.Keys)
			{
				// get maximum bank fin depth
				magnitude_fin_depth = 0;
				foreach (int k in mBankFinDepth[j].Keys)
				{
					// The strict comparison keeps the first tube found when depths tie.
					if (mBankFinDepth[j][k] > magnitude_fin_depth)
					{
						moderef_tube = k;
						magnitude_fin_depth = mBankFinDepth[j][k];
					}
				}

				tinfo = mHXData.TubesInfo[moderef_tube] as MCTubeInfo;

				// The side used for the pressure drop is the one with the deeper fin. Ties go to
				// the higher FPI, then to the taller fin, and a full tie goes to the top side.
				IsTop = false;
				if (tinfo.TopFin.FinDepth > tinfo.BottomFin.FinDepth)
					IsTop = true;

				else if (tinfo.TopFin.FinDepth == tinfo.BottomFin.FinDepth)
				{
					if (tinfo.TopFin.FPI > tinfo.BottomFin.FPI)
						IsTop = true;
					else if (tinfo.TopFin.FPI == tinfo.BottomFin.FPI)
					{
						if (tinfo.TopFin.FinHeight >= tinfo.BottomFin.FinHeight)
							IsTop = true;
						else
							IsTop = false;
					}
					else
						IsTop = false;
				}
				else
					IsTop = false;
				
				if(IsTop)
				{
					// temperature is 1,1 position only... no other place though, create new object!
					AirHTCDPInputs airHTCDPInputs = new AirHTCDPInputs();
					// The air state is taken from segment 1 of the representative tube only.
					airHTCDPInputs.AirTemperature = mTopTAir[moderef_tube, 1];
					airHTCDPInputs.AirConductivity = mAirProps.k_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);
					airHTCDPInputs.AirDensity = mAirProps.rho_TPRH(airHTCDPInputs.AirTemperature, mTopAirInletPressurePa, mTopRHAir[moderef_tube, 1], UnitSystem.SI);
					airHTCDPInputs.AirSpecificHeat = mAirProps.Cp_TPRH(airHTCDPInputs.AirTemperature, mTopAirInletPressurePa, mTopRHAir[moderef_tube, 1], UnitSystem.SI);
					airHTCDPInputs.AirViscosity = mAirProps.mu_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);

					airHTCDPInputs.HXType = 1; // MCHeatExchanger = 1
					// The bank is passed as its tube count in rows by one column.
					airHTCDPInputs.Rows = mBankFinDepth[j].Count;
					airHTCDPInputs.Columns = 1; // always 1 bank.
					airHTCDPInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;

					// new members that must be filled in...
					airHTCDPInputs.TubeHeight = tinfo.TubeHeight;
					airHTCDPInputs.TubeWidth = tinfo.TubeWidth;
					airHTCDPInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
					airHTCDPInputs.TubeVerticalSpacing = 2 * tinfo.TopFin.FinHeight + tinfo.TubeHeight;
					airHTCDPInputs.BankHorizontalSpacing = mHorizontalSpacing[moderef_tube];

					airHTCDPInputs.TotalTubes = mHXData.TotalTubes;

					airHTCDPInputs.FinType = (int)tinfo.TopFin.FinType;
					airHTCDPInputs.FinSpacing = (1.0 / (double)tinfo.TopFin.FPI * 0.0254) - tinfo.TopFin.FinThickness;
					airHTCDPInputs.FinThickness = tinfo.TopFin.FinThickness;
					airHTCDPInputs.FinHeight = tinfo.TopFin.FinHeight*2;
					airHTCDPInputs.FinDepth = tinfo.TopFin.FinDepth;
					airHTCDPInputs.LouverAngle = tinfo.TopFin.FinData.LouverAngle;
					airHTCDPInputs.LouverHeight = tinfo.TopFin.FinData.LouverHeight;
					airHTCDPInputs.LouverPitch = tinfo.TopFin.FinData.LouverPitch;
					airHTCDPInputs.LouverLength = tinfo.TopFin.FinData.LouverLength;
					airHTCDPInputs.LouverSquareVFlatWidth = tinfo.TopFin.FinData.LouverSquareVFlatWidth;
					airHTCDPInputs.LouverCount = tinfo.TopFin.FinData.LouverCount;
					airHTCDPInputs.LouverSquareVHalfAngle = tinfo.TopFin.FinData.LouverSquareVHalfAngle;
					airHTCDPInputs.LouverSquareVInsideRadius = tinfo.TopFin.FinData.LouverSquareVInsideRadius;
					airHTCDPInputs.LouverSquareVUseEdges = tinfo.TopFin.FinData.LouverSquareVUseEdges;
					airHTCDPInputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
					if (tinfo.TopFin.FinType == FinType.LouverSquareV && airHTCDPInputs.LouverLength > airHTCDPInputs.FinHeight && airHTCDPInputs.FinHeight > 0.0)
					{
						throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
					}

					// fill in areas... per tube value given total...
					double TubeArea = 0, FinArea = 0, MinimumFreeFlowArea = 0, FaceArea = 0;
					// These areas are summed over both sides, every tube in the bank, every
					// segment and every used port. CalculateAirHTC doubles a single side instead.
					foreach (int k in mBankFinDepth[j].Keys)
					{
						for (int seg = 1; seg <= NSegs; seg++)
						{
							for (int port = 1; port <= Tubes[k].Segments[seg].Ports.Count-1; port++)
							{
								TubeArea += mApTop[k, seg, port] + mApBottom[k, seg, port];
								FinArea += mFinAreaTop[k, seg, port] + mFinAreaBottom[k, seg, port];
							}
							// Minimum flow area and face area are taken from port 1 only, once per
							// segment.
							MinimumFreeFlowArea += mMinFlowAreaTop[k, seg, 1] + mMinFlowAreaBottom[k, seg, 1];
							FaceArea += mFaceAreaTop[k, seg, 1] + mFaceAreaBottom[k, seg, 1];
						}
					}
					airHTCDPInputs.TubeArea = TubeArea;
					airHTCDPInputs.FinArea = FinArea;
					airHTCDPInputs.MinimumFreeFlowArea = MinimumFreeFlowArea;
					airHTCDPInputs.FaceArea = FaceArea;
					airHTCDPInputs.AirAvgVelocity = mTopVAir[moderef_tube, 1];

					// initialize to 1 row and 1 col...
					double[,] vel = new double[2, 2]; //needed, since correlation.GetDP uses vel[1,1].

					vel[1, 1] = mTopVAir[moderef_tube, 1];
					dp = mCorrelations.GetAirDP(airHTCDPInputs, vel);
					re = airHTCDPInputs.CalculatedRe;
					// Bank pressure drops are added together, while Reynolds numbers are averaged
					// over the banks afterwards. With no groups, mAirDP is 0 and the mean Reynolds
					// number is NaN.
					adp = adp + dp;
					Are = Are + re;
				}
				else
				{
					// temperature is 1,1 position only... no other place though, create new object!
					AirHTCDPInputs airHTCDPInputs = new AirHTCDPInputs();
					airHTCDPInputs.AirTemperature = mBottomTAir[moderef_tube, 1];
					airHTCDPInputs.AirConductivity = mAirProps.k_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);
					airHTCDPInputs.AirDensity = mAirProps.rho_TPRH(airHTCDPInputs.AirTemperature, mBottomAirInletPressurePa, mBottomRHAir[moderef_tube, 1], UnitSystem.SI);
					airHTCDPInputs.AirSpecificHeat = mAirProps.Cp_TPRH(airHTCDPInputs.AirTemperature, mBottomAirInletPressurePa, mBottomRHAir[moderef_tube, 1], UnitSystem.SI);
					airHTCDPInputs.AirViscosity = mAirProps.mu_T(airHTCDPInputs.AirTemperature, UnitSystem.SI);

					airHTCDPInputs.HXType = 1; // MCHeatExchanger = 1
					airHTCDPInputs.Rows = mBankFinDepth[j].Count;
					airHTCDPInputs.Columns = 1; // always 1 bank.
					airHTCDPInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;

					// new members that must be filled in...
					airHTCDPInputs.TubeHeight = tinfo.TubeHeight;
					airHTCDPInputs.TubeWidth = tinfo.TubeWidth;
					airHTCDPInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
					airHTCDPInputs.TubeVerticalSpacing = 2 * tinfo.BottomFin.FinHeight + tinfo.TubeHeight;
					airHTCDPInputs.BankHorizontalSpacing = mHorizontalSpacing[moderef_tube];

					airHTCDPInputs.TotalTubes = mHXData.TotalTubes;

					airHTCDPInputs.FinType = (int)tinfo.BottomFin.FinType;
					airHTCDPInputs.FinSpacing = (1.0 / (double)tinfo.BottomFin.FPI * 0.0254) - tinfo.BottomFin.FinThickness;
					airHTCDPInputs.FinThickness = tinfo.BottomFin.FinThickness;
					airHTCDPInputs.FinHeight = tinfo.BottomFin.FinHeight*2;
					airHTCDPInputs.FinDepth = tinfo.BottomFin.FinDepth;
					airHTCDPInputs.LouverAngle = tinfo.BottomFin.FinData.LouverAngle;
					airHTCDPInputs.LouverHeight = tinfo.BottomFin.FinData.LouverHeight;
					airHTCDPInputs.LouverPitch = tinfo.BottomFin.FinData.LouverPitch;
					airHTCDPInputs.LouverLength = tinfo.BottomFin.FinData.LouverLength;
					airHTCDPInputs.LouverSquareVFlatWidth = tinfo.BottomFin.FinData.LouverSquareVFlatWidth;
					airHTCDPInputs.LouverCount = tinfo.BottomFin.FinData.LouverCount;
					airHTCDPInputs.LouverSquareVHalfAngle = tinfo.BottomFin.FinData.LouverSquareVHalfAngle;
					airHTCDPInputs.LouverSquareVInsideRadius = tinfo.BottomFin.FinData.LouverSquareVInsideRadius;
					airHTCDPInputs.LouverSquareVUseEdges = tinfo.BottomFin.FinData.LouverSquareVUseEdges;
					airHTCDPInputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
					if (tinfo.BottomFin.FinType == FinType.LouverSquareV && airHTCDPInputs.LouverLength > airHTCDPInputs.FinHeight && airHTCDPInputs.FinHeight > 0.0)
					{
						throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
					}

					// fill in areas... per tube value given total...
					double TubeArea = 0, FinArea = 0, MinimumFreeFlowArea = 0, FaceArea = 0;
					foreach (int k in mBankFinDepth[j].Keys)
					{
						for (int seg = 1; seg <= NSegs; seg++)
						{
							for (int port = 1; port <= Tubes[k].Segments[seg].Ports.Count - 1; port++)
							{
								TubeArea += mApTop[k, seg, port] + mApBottom[k, seg, port];
								FinArea += mFinAreaTop[k, seg, port] + mFinAreaBottom[k, seg, port];
							}
							MinimumFreeFlowArea += mMinFlowAreaTop[k, seg, 1] + mMinFlowAreaBottom[k, seg, 1];
							FaceArea += mFaceAreaTop[k, seg, 1] + mFaceAreaBottom[k, seg, 1];
						}
					}
					airHTCDPInputs.TubeArea = TubeArea;
					airHTCDPInputs.FinArea = FinArea;
					airHTCDPInputs.MinimumFreeFlowArea = MinimumFreeFlowArea;
					airHTCDPInputs.FaceArea = FaceArea;
					airHTCDPInputs.AirAvgVelocity = mBottomVAir[moderef_tube, 1];

					// initialize to 1 row and 1 col...
					double[,] vel = new double[2, 2]; //needed, since correlation.GetDP uses vel[1,1].

					vel[1, 1] = mBottomVAir[moderef_tube, 1];
					dp = mCorrelations.GetAirDP(airHTCDPInputs, vel);
					re = airHTCDPInputs.CalculatedRe;
					adp = adp + dp;
					Are = Are + re;
				}

			}

			// convert overall DP (tensor) into iteration info we need...
			Are = Are / (double)mBankFinDepth.Count;


			mAirDP = adp;
			mAvgAirDPRe = Are;
		}
		#endregion

		#region CalculateFromIterationMethods

        /// <summary>
        /// Calculates the geometry of every tube at every port - Ai, ApTop, ApBottom, FRTop, FR Bot, MinFlowTop, MinFlowBottom, FinATop, FinABot, FaceTop, FaceBot -
        /// together with the neighbouring tubes, the banks and the overall coil areas.
        /// </summary>
        protected override void CalculateDimensions()
        {
            HXData inData = mHXData;
            // fill in the area values per tube required
            int i, j, k, dum=0, dum2=0;

            int total_ports = 0;		// total ports in all tubes
            int ports = 0;				// max ports in one tube segment

            // Ports.Count - 1 is the number of ports used in a segment. Every loop over ports in
            // this class runs from 1 to Count - 1.
            for (i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (j = 1; j <= mHXData.NSegments; j++)
                {
                    total_ports = total_ports + Tubes[i].Segments[j].Ports.Count - 1;
                    if ((Tubes[i].Segments[j].Ports.Count - 1) > ports)
                        ports = Tubes[i].Segments[j].Ports.Count - 1;

                }
            }

			mTotalPort = total_ports;
			mMaxPort = ports;

            k = inData.TotalTubes;
            j = (int)NSegs;

            // 1-space for every tube
            double[] ycorner = new double[NTubes * 2 + 1];
            // ycorner holds the upper bound and ycorner1 the lower bound of each band. The odd
            // band runs from the top of the top fin down to the tube centre. The even band runs
            // from the centre down to the bottom of the bottom fin.
            double[] ycorner1 = new double[NTubes * 2 + 1];
            double[] yp = new double[NTubes + 1];
            double[] xl = new double[NTubes + 1];
            double[] xr = new double[NTubes + 1];
            double[] xp = new double[NTubes + 1];
            // Create a set of Ports to identify connecting Tubes at Ports along the Tube
            mAirupsTube = new Dictionary<int, Dictionary<int, double>>();
            mAirdownsTube = new Dictionary<int, Dictionary<int, double>>();
            int p;

            //one pass for all floats are needed to search connecting tubes at ports of any tubes

            for (p = 1; p <= inData.TotalTubes; p++)
            {
				MCTubeInfo tube = mHXData.TubesInfo[p] as MCTubeInfo;
                // With centre Y 0.02, tube height 0.002 and top fin height 0.008, the top band
                // spans 0.02 to 0.029. A bottom fin height of 0.008 gives a bottom band from 0.011
                // to 0.02.
                ycorner[p * 2 - 1] = tube.CenterLocation.Y + 0.5 * tube.TubeHeight + tube.TopFin.FinHeight;
                ycorner1[p * 2 - 1] = tube.CenterLocation.Y;
                ycorner[p * 2 ] = tube.CenterLocation.Y;
                ycorner1[p * 2 ] = tube.CenterLocation.Y - 0.5 * tube.TubeHeight - tube.BottomFin.FinHeight;
                yp[p] = tube.CenterLocation.Y;
                xp[p] = tube.CenterLocation.X;
                xl[p] = tube.CenterLocation.X - tube.TubeWidth / 2.0;
                xr[p] = tube.CenterLocation.X + tube.TubeWidth / 2.0;
            }


            double floatabove = 0;
			// Each tube owns two bands, numbered 2p-1 and 2p. For each band, this finds the bands
			// of other tubes that overlap it vertically. Bands whose tube centre lies at a smaller
			// X are recorded as upstream, those at a larger X as downstream. Tubes at exactly the
			// same X are recorded in neither.
			for (p = 1; p <= inData.TotalTubes * 2; p++)
			{
				MCTubeInfo tube1;
				if (p % 2 == 0)
					tube1 = mHXData.TubesInfo[p / 2] as MCTubeInfo;
				else
					tube1 = mHXData.TubesInfo[(p + 1) / 2] as MCTubeInfo;

				Dictionary<int, double> airups = new Dictionary<int, double>();
				Dictionary<int, double> airdowns = new Dictionary<int, double>();

                for (int m = 1; m <= inData.TotalTubes * 2; m++)
                {
					MCTubeInfo tube2;
					if (m % 2 == 0)
						tube2 = mHXData.TubesInfo[m / 2] as MCTubeInfo;
					else
						tube2 = mHXData.TubesInfo[(m + 1) / 2] as MCTubeInfo;


					if (tube1.TubeNumber != tube2.TubeNumber)
					{
						// Bands that only touch at an edge are not counted as overlapping. The
						// third clause catches band p lying entirely inside band m.
						if (ycorner[m] <= ycorner[p] && ycorner[m] > ycorner1[p] ||
							ycorner1[m] < ycorner[p] && ycorner1[m] >= ycorner1[p] ||
							ycorner[p] <= ycorner[m] && ycorner1[p] >= ycorner1[m])
						{
							// floatabove is the share of band p's height that band m covers. It is
							// 1 when m spans all of p.
							floatabove = 0.0;
							if (tube2.CenterLocation.X < tube1.CenterLocation.X)
							{
								if (ycorner[p] <= ycorner[m] && ycorner1[p] >= ycorner1[m])
								{
									floatabove = 1.0;
								}
								else if (ycorner[m] < ycorner[p] && ycorner[m] > ycorner1[p] && ycorner1[m] < ycorner1[p])
								{
									// Case where band m reaches into p from below. The covered
									// share is m's top minus p's bottom, over p's height.
									floatabove = (ycorner[m] - ycorner1[p]) / (ycorner[p] - ycorner1[p]);
								}
								else if (ycorner1[m] < ycorner[p] && ycorner1[m] >= ycorner1[p] && ycorner[m] > ycorner[p])
								{
									// Case where band m reaches into p from above. With p from
									// 0.02 to 0.029 and m from 0.024 to 0.033, the share is (0.029
									// - 0.024) / 0.009 = 0.556.
									floatabove = (ycorner[p] - ycorner1[m]) / (ycorner[p] - ycorner1[p]);
								}
								else
								{
									// Case where band m lies wholly inside p. The share is m's
									// height over p's height.
									floatabove = (ycorner[m] - ycorner1[m]) / (ycorner[p] - ycorner1[p]);
								}
								airups.Add(m, floatabove);
							}

							if (tube2.CenterLocation.X > tube1.CenterLocation.X)
							{
								if (ycorner[p] <= ycorner[m] && ycorner1[p] >= ycorner1[m])
								{
									floatabove = 1.0;
								}
								else if (ycorner[m] < ycorner[p] && ycorner[m] > ycorner1[p] && ycorner1[m] < ycorner1[p])
								{
									floatabove = (ycorner[m] - ycorner1[p]) / (ycorner[p] - ycorner1[p]);
								}
								else if (ycorner1[m] < ycorner[p] && ycorner1[m] >= ycorner1[p] && ycorner[m] > ycorner[p])
								{
									floatabove = (ycorner[p] - ycorner1[m]) / (ycorner[p] - ycorner1[p]);
								}
								else
								{
									floatabove = (ycorner[m] - ycorner1[m]) / (ycorner[p] - ycorner1[p]);
								}
								airdowns.Add(m, floatabove);
							}
						} // end if
					} // end if
                } // end for m=1 to float nTubes*2
                // Only bands that have at least one neighbour get a key. Later code treats a
                // missing key as a band fully open to the air on that side.
                if (airups.Count != 0)
                    mAirupsTube.Add(p, airups); // end if
                if (airdowns.Count != 0)
                    mAirdownsTube.Add(p, airdowns); // end if

            } 

            /////finding tubes that are above and below the tube/////
            mConductionTopTube = new Dictionary<int, int>();
            mConductionBottomTube = new Dictionary<int, int>();

            for (int m = 1; m <= inData.TotalTubes; m++)
            {
                // Starting gaps of plus and minus 1e6 let the first qualifying tube always replace
                // them.
                double Zabove = 1e6, Zbelow = -1e6; // arbitrary large number
                dum = 0; dum2 = 0;
                for (int n = 1; n <= inData.TotalTubes; n++)
                {
                    if (n != m)
                    {
                        // The nearest tube above, and separately the nearest tube below, is kept,
                        // but only among tubes whose centre X falls strictly inside this tube's
                        // width. A key maps to 0 when there is no such tube.
                        if (yp[n] - yp[m] > 0 && yp[n] - yp[m] < Zabove)
                        // if in between we get smaller dif than conection above or below
                        {
                            // if x position is the same (wall to wall lenght of two tubes
                            if (xp[n] > xl[m] && xp[n] < xr[m])
                            {
                                dum = n;
                                Zabove = yp[n] - yp[m];
                            }
                        }
                        if (yp[n] - yp[m] < 0 && yp[n] - yp[m] > Zbelow)
                        {
                            if (xp[n] > xl[m] && xp[n] < xr[m])
                            {
                                dum2 = n;
                                Zbelow = yp[n] - yp[m];
                            }
                        }
                    }
                }
                mConductionTopTube.Add(m, dum);
                mConductionBottomTube.Add(m, dum2);

            }

            /////calculating horizontal space between the tubes////

            mHorizontalSpacing = new Dictionary<int, double>();
            mNtubesPerBank = new Dictionary<int, int>();

            int numtubes = 0;
            int temp = 0;
            double hor = 0;

            for (i = 1; i <= NTubes; i++)
            {
                // hor is not reset per tube. A tube whose only neighbours share its column keeps
                // the spacing found for the tube before it.
                temp = 1;
                double z = 1e6;

                for (int l = 1; l <= NTubes; l++)
                {
                    if (l != i)
                    {
                        // Tubes whose centre X lies inside this tube's width count toward its
                        // bank, including the tube itself. Every other tube competes for the
                        // nearest centre distance, and that tube's horizontal offset becomes the
                        // spacing.
                        if (xp[l] < xr[i] && xp[l] > xl[i])
                        {
                            temp++;
                        }
                        else
                        {
                            double zz = Math.Sqrt(Math.Pow(xp[l] - xp[i], 2) + Math.Pow(yp[l] - yp[i], 2));
                            if (zz < z)
                            {
                                z = zz;
                                hor = Math.Abs(xp[l] - xp[i]);
                            }
                        }
                    }
                }
                mHorizontalSpacing.Add(i, hor);
                mNtubesPerBank.Add(i, temp);
                // The bank count is the largest TotalTubes divided by tubes-per-bank, using
                // integer division. 20 tubes with 10 per column gives 2 banks, and 19 tubes with 9
                // per column also gives 2. A tube alone in its column gives TotalTubes banks.
                int jj = NTubes / temp;
                if (jj > numtubes)
                    numtubes = jj;
            }

            mNbanks = numtubes;  // Number of banks equals max number of tubes in a row

			// With a single bank, no tube has a horizontal neighbour. The spacing is therefore
			// replaced by each tube's own width before any correlation reads it.
			if (mNbanks == 1)
            {
                mHorizontalSpacing.Clear();
                for (int l = 1; l <= NTubes; l++)
                {
					MCTubeInfo tube = mHXData.TubesInfo[l] as MCTubeInfo;
					mHorizontalSpacing.Add(l,tube.TubeWidth);
                }
            }

            ////calculating max fin depths for each column of tubes////

            mBankFinDepth = new Dictionary<int, Dictionary<int, double>>();

            // Fin depth groups: the first tube not yet grouped opens a group with key h, numbered
            // from 1. The group takes in every ungrouped tube whose centre X lies within the first
            // tube's width, or whose width contains the first tube's centre. Grouping is measured
            // against the first tube only.
            int h = 0;
            for (p = 1; p <= NTubes; p++)
            {
                bool IsPresent = false;
                foreach (int jj in mBankFinDepth.Keys)
                {
                    if (mBankFinDepth[jj].ContainsKey(p))
                    {
                        IsPresent = true;
                    }
                }
                if (!IsPresent)
                {
                    h = h + 1;
					MCTubeInfo tube = mHXData.TubesInfo[p] as MCTubeInfo;
                    Dictionary<int, double> t1 = new Dictionary<int, double>();

                    // Each tube is stored with the larger of its top and bottom fin depth.
                    // CalculateAirDP uses these values to pick the deepest tube of a bank.
                    if (tube.TopFin.FinDepth >= tube.BottomFin.FinDepth)
                        t1.Add(p, tube.TopFin.FinDepth);
                    else
                        t1.Add(p, tube.BottomFin.FinDepth);

                    for (int q = 1; q <= NTubes; q++)
                    {
                        if (q != p)
                        {
                            bool IsPresent1 = false;
                            foreach (int jj in mBankFinDepth.Keys)
                            {
                                if (mBankFinDepth[jj].ContainsKey(q))
                                {
                                    IsPresent1 = true;
                                }
                            }
                            if (!IsPresent1)
                            {
                                if (xp[q] < xr[p] && xp[q] > xl[p] || xp[p] < xr[q] && xp[p] > xl[q])
                                {
									MCTubeInfo tube1 = mHXData.TubesInfo[q] as MCTubeInfo;
									if (tube1.TopFin.FinDepth >= tube1.BottomFin.FinDepth)
										t1.Add(q, tube1.TopFin.FinDepth);
									else
										t1.Add(q, tube1.BottomFin.FinDepth);
                                }
                            }
                        }
                    }
                    mBankFinDepth.Add(h, t1);
                }
            }

            ///////Calculating geometry values for every tube at every port////
            mFinRatioBottom = new double[k + 1, j + 1, ports + 1];
            // All per-port geometry arrays are 1-based and sized by the largest port count of any
            // segment, so tubes with fewer ports leave trailing zeros.
            mFinRatioTop = new double[k + 1, j + 1, ports + 1];
            mMinFlowAreaTop = new double[k + 1, j + 1, ports + 1];
            mMinFlowAreaBottom = new double[k + 1, j + 1, ports + 1];
            mApTop = new double[k + 1, j + 1, ports + 1];
            mApBottom = new double[k + 1, j + 1, ports + 1];
            mAi = new double[k + 1, j + 1, ports + 1];
            mFinAreaTop = new double[k + 1, j + 1, ports + 1];
            mFinAreaBottom = new double[k + 1, j + 1, ports + 1];
            mFaceAreaTop = new double[k + 1, j + 1, ports + 1];
            mFaceAreaBottom = new double[k + 1, j + 1, ports + 1];

            double inAi = 0, inApTop = 0, inApBottom = 0, inFRTop = 0, inFRBot = 0, inMinFlowTop = 0, inMinFlowBot = 0;
            double inFinATop = 0, inFinABot = 0, inFaceTop = 0, inFaceBot = 0, inTubeMatlVolume = 0, inFinMatlVolume = 0;
            double finArea = 0, tubeArea = 0, totalArea = 0, faceArea = 0, minFreeFlowArea = 0;
            double tubeMatlVolume = 0, finMatlVolume = 0;
            double sumAirV = 0, sumAirT = 0, sumAirRH = 0, airVolumeFlow = 0;
            int nAirInlets = 0;

			// This covers TubesInfo entries 1 to Count - 1. That matches the other loops only when
			// TubesInfo holds an unused entry at index 0.
			for (int n = 1; n < this.mHXData.TubesInfo.Count; n++)
			{
				MCTubeInfo tube = this.mHXData.TubesInfo[n] as MCTubeInfo;

				int ports_count = tube.NPorts;

				for (int m = 1; m <= j; m++)
				{
					bool temp_bool = false;

					for (int o = 1; o <= ports_count; o++)
					{
						// get port for dimensionality

						MCPortInfo port;

						// The first port uses LeftPort and the port numbered NPorts uses
						// RightPort, with IntermediatePort used in between. A null end port falls
						// back to IntermediatePort. With a single port, only LeftPort is used.
						if (o == 1)
							port = tube.LeftPort;
						else if (o == ports_count)
							port = tube.RightPort;
						else
							port = tube.IntermediatePort;

						// temp_bool marks end ports, so the geometry calculator can treat the
						// outer ports differently from the inner ones.
						if (o == 1 || o == ports_count)
							temp_bool = true;
						else
							temp_bool = false;

						// to be filled or get values...
						if (port == null)
							port = tube.IntermediatePort;

						// The segment length here comes from each tube's own TubeLength.
						// SetPortInputsData divides the coil-wide
						// MicrochannelGeometryData.TubeLength instead.
						double SegmentLength = tube.TubeLength / NSegs;

						HXGeometryCalculator.GetUMCTubeGeometry(tube, port, SegmentLength, temp_bool,
                            ref inAi, ref inApTop, ref inApBottom, ref inFRTop, ref inFRBot, ref inMinFlowTop, ref inMinFlowBot,
                            ref inFinATop, ref inFinABot, ref inFaceTop, ref inFaceBot, ref inTubeMatlVolume, ref inFinMatlVolume);

						// Ratio of fin surface area to entire surface area (in both (air and refrigerant) sides )
						mFinRatioTop[n, m, o] = inFRTop;
						mFinRatioBottom[n, m, o] = inFRBot;


						mMinFlowAreaTop[n, m, o] = inMinFlowTop;
						mMinFlowAreaBottom[n, m, o] = inMinFlowBot;
						// refrigerant side area (in both (air and refrigerant) sides )
						mApTop[n, m, o] = inApTop;
						mApBottom[n, m, o] = inApBottom;


						// flow area on the inside of the tube i.e refrigerant side
						mAi[n, m, o] = inAi;
						// fin surface area on the outside of the tubes (in both (air and refrigerant) sides )
						mFinAreaTop[n, m, o] = inFinATop;
						mFinAreaBottom[n, m, o] = inFinABot;
						// frontal area (in both (air and refrigerant) sides )
						mFaceAreaTop[n, m, o] = inFaceTop;
						mFaceAreaBottom[n, m, o] = inFaceBot;

						tubeArea = tubeArea + mApTop[n, m, o] + mApBottom[n, m, o];
						// The total area adds each side's primary area scaled by that side's fin
						// ratio. The tube area and fin area totals are unscaled sums.
						totalArea = totalArea + mApTop[n, m, o] * mFinRatioTop[n, m, o] + mApBottom[n, m, o] * mFinRatioBottom[n, m, o];
						finArea = finArea + mFinAreaTop[n, m, o] + mFinAreaBottom[n, m, o];

						finMatlVolume += inFinMatlVolume;
						tubeMatlVolume += inTubeMatlVolume;

						// air inlet faces are taken from the first port
						if (o == 1)
						{
							// Only port 1 contributes to the air inlet totals, so each side of
							// each segment counts once. The covered share is the sum of the
							// upstream overlaps of that band.
							double coveredTop = 0, coveredBottom = 0;
							if (mAirupsTube.ContainsKey(n * 2 - 1))
							{
								foreach (int key in mAirupsTube[n * 2 - 1].Keys)
								{
									coveredTop += mAirupsTube[n * 2 - 1][key];
								}
							}
							if (mAirupsTube.ContainsKey(n * 2))
							{
								foreach (int key in mAirupsTube[n * 2].Keys)
								{
									coveredBottom += mAirupsTube[n * 2][key];
								}
							}
							// A side whose upstream coverage stays below the tolerance counts as a
							// coil inlet. Only the uncovered share of its face area, free flow
							// area and volume flow is added. For example, coverage of 0.556 adds
							// 44.4 percent of the face area.
							if (coveredTop <= 0.99999)
							{
								sumAirV += mTopVAir[n, m];
								sumAirT += mTopTAir[n, m];
								sumAirRH += mTopRHAir[n, m];
								nAirInlets++;
								// The V, T and RH sums are plain counts over inlet sides and are
								// not weighted by area. mAvgAirV, mAvgAirT and mAvgAirRH are
								// therefore simple means.
								faceArea += mFaceAreaTop[n, m, o] * (1 - coveredTop);
								minFreeFlowArea += mMinFlowAreaTop[n, m, o] * (1 - coveredTop);
								airVolumeFlow += mFaceAreaTop[n, m, o] * (1 - coveredTop) * mTopVAir[n, m];
							}
							if (coveredBottom <= 0.99999)
							{
								sumAirV += mBottomVAir[n, m];
								sumAirT += mBottomTAir[n, m];
								sumAirRH += mBottomRHAir[n, m];
								nAirInlets++;
								faceArea += mFaceAreaBottom[n, m, o] * (1 - coveredBottom);
								minFreeFlowArea += mMinFlowAreaBottom[n, m, o] * (1 - coveredBottom);
								airVolumeFlow += mFaceAreaBottom[n, m, o] * (1 - coveredBottom) * mBottomVAir[n, m];
							}
						} // end o==1
					}
				}
			}

			// With no uncovered inlet side, nAirInlets is zero and all three averages become NaN.
			mAvgAirV = sumAirV / nAirInlets;
			mAvgAirT = sumAirT / nAirInlets;
			mAvgAirRH = sumAirRH / nAirInlets;
			mAirVolumeFlow = airVolumeFlow;
			mMinFreeFlowArea = minFreeFlowArea;
			mFaceArea = faceArea;
			mFinArea = finArea;
			mTubeArea = tubeArea;
			mTotalArea = totalArea;
			mTubeMatlVolume = tubeMatlVolume;
			mFinMatlVolume = finMatlVolume;

			// Density is taken at 101325 Pa and the mean inlet T and RH, not at the air side
			// pressure. Mass flow and standard flow both use this density.
			double airDensity = mAirProps.rho_TPRH(mAvgAirT, 101325.0, mAvgAirRH, UnitSystem.SI);
			// Volume flow times density gives mass flow, and dividing by the fixed 1.19409 turns
			// it back into a standard volume flow.
			mAirStdVolumeFlow = mAirVolumeFlow * airDensity / 1.19409;
			mAirMassFlowRate = mAirVolumeFlow * airDensity;
		}

		#endregion

		#region sum overall results
		protected void SumAggregateProperties()
		{
			mSumCharge = 0.0;
			mSumHeatLoad = 0.0;
			mSumSensibleHeatLoad = 0.0;
			mSumLatentLoad = 0.0;
			mSumCondensate = 0.0;
			mSumTubeCondensate = 0.0;

			// Tubes is indexed from 1, so the loop stops at Count - 1.
			for (int i = 1; i <= Tubes.Count-1; i++)
			{
                if (TraceDetails != null)
                    Trace.WriteLineIf(TraceDetails.TraceVerbose, "Tube-" + i.ToString() + " Load : " + Tubes[i].HeatLoad.ToString());
                // The trace is flushed for every tube, even when verbose tracing is off.
                Trace.Flush();
				mSumCharge = mSumCharge + Tubes[i].Charge;
				mSumHeatLoad = mSumHeatLoad + Tubes[i].HeatLoad;
				mSumSensibleHeatLoad = mSumSensibleHeatLoad + Tubes[i].SensibleHeatLoad;
				mSumLatentLoad = mSumLatentLoad + Tubes[i].LatentHeatLoad;
				mSumCondensate = mSumCondensate + Tubes[i].Condensate;
				mSumTubeCondensate = mSumTubeCondensate + Tubes[i].TubeCondensate;
			} // end for i

			// total headers
			if (mHXData.Headers != null)
			{
				// Header charge is added only when headers exist. A coil without headers reports
				// tube charge alone.
				double headerCharge = 0;
				foreach (HXHeader header in mHXData.Headers)
				{
					headerCharge += header.Charge;
				}
				mSumCharge += headerCharge;
			}

			// The total inlet flow is recomputed from the streams and replaces the value left by
			// UpdateRefrigerantIOStates.
			mTotalInletRefrigerantFlow = HXStreams.GetTotalMassflowRate(this.mInletStreams);
		}
		

		/// <summary>
		/// This method populated overall value variables
		/// </summary>
		protected void FillOverallResults(HXCoilResultsOverall coilResultsOverall)
		{
			// Loads are reported as magnitudes, so heating and cooling coils both show positive
			// values.
			coilResultsOverall.HeatLoad = Math.Abs(mSumHeatLoad);
			coilResultsOverall.LatentHeatLoad = Math.Abs(mSumLatentLoad);
			coilResultsOverall.SensibleHeatLoad = Math.Abs(mSumSensibleHeatLoad);
			coilResultsOverall.RefrigerantCharge = mSumCharge;
			coilResultsOverall.Condensate = mSumCondensate;
			coilResultsOverall.TubeCondensate = mSumTubeCondensate;
			coilResultsOverall.AvgADP = mAirDP;
			coilResultsOverall.AvgAHTC = mAvgAirHTC;
			coilResultsOverall.AvgRLHTC = mAvgRLHTC;
			coilResultsOverall.AvgRVHTC = mAvgRVHTC;
			coilResultsOverall.AvgRTPHTC = mAvgRTPHTC;
			
			coilResultsOverall.PrimaryHTArea = mTubeArea;
			coilResultsOverall.SecondaryHTArea = mFinArea;
			coilResultsOverall.TotalHTArea = mTotalArea;

			coilResultsOverall.AvgFinEfficiency = mAvgFinEfficiency;
            coilResultsOverall.AvgFinEffectiveness = mAvgFinEffectiveness;

			coilResultsOverall.AvgSaturationTemperatureDrop = mAvgRefSatTemperatureDrop;

			coilResultsOverall.AvgRHTC = mAvgRHTC;
			coilResultsOverall.PercentCoilLiquid = mLiquidLength;
			coilResultsOverall.PercentCoilTwoPhase = mTwophaseLength;
			coilResultsOverall.PercentCoilVapor = mVaporLength;
			coilResultsOverall.CoilFaceArea = this.mFaceArea;
			coilResultsOverall.AvgTwoPhaseTemperature = mAvgTwoPhaseTemperature;
			coilResultsOverall.OverallOutletSaturationDelta = mOverallOutletSatDelta;

			coilResultsOverall.AvgRDP = mAvgRDP;
			coilResultsOverall.RefrigerantMassflowRate = mTotalInletRefrigerantFlow;
			coilResultsOverall.AirMassFlowRate = mAirMassFlowRate;
			coilResultsOverall.AirVolumeFlowRate = mAirVolumeFlow;
			coilResultsOverall.AirVolumeFlowRateStd = mAirStdVolumeFlow;

			coilResultsOverall.AvgROutTemperature = mAvgRefrigerantOutT;
			coilResultsOverall.AvgROutEnthalpy = mAvgRefrigerantOuth;
			coilResultsOverall.AvgROutPressure = mAvgRefrigerantOutP;
			
			coilResultsOverall.AvgRInPressure = mAvgRefrigerantInletP;
			coilResultsOverall.AvgRInTemperature = mAvgRefrigerantInletT;
			coilResultsOverall.AvgRInEnthalpy = mAvgRefrigerantInh;
			coilResultsOverall.AvgRInQuality = mAvgRefrigerantInx;

			coilResultsOverall.AvgAOutEnthalpy = mAvgAirOuth;
			coilResultsOverall.AvgAOutTemperature = mAvgAirOutT;
			coilResultsOverall.AvgAOutRH = mAvgAirOutRH;
			coilResultsOverall.AvgAOutWetBulb = mAvgAirOutWB;

			coilResultsOverall.TubeMatlVolume = mTubeMatlVolume;
			coilResultsOverall.TubeMatlMass = mTubeMatlVolume * mHXData.MaterialData.TubeMaterialDensity;
			coilResultsOverall.FinMatlVolume = mFinMatlVolume;
			coilResultsOverall.FinMatlMass = mFinMatlVolume * mHXData.MaterialData.FinMaterialDensity;

			coilResultsOverall.FanPower = HXAirFlowConfiguration.GetFanPower(mAirVolumeFlow, mAirDP, 
                    mHXData.AirSideData.FlowConfiguration.FanEfficiency,
                    mHXData.AirSideData.FlowConfiguration.FanMotorEfficiency);
            // This is volume flow times pressure drop. 1 m³/s across 100 Pa gives 100 W.
            coilResultsOverall.FanPowerCharacteristic = coilResultsOverall.AirVolumeFlowRate * coilResultsOverall.AvgADP;
			coilResultsOverall.AvgROutQuality = mAvgRefrigerantOutx;
			coilResultsOverall.ARI410Ap = mARIAp;
            coilResultsOverall.ARI410As = mARIAs;
			
			coilResultsOverall.CoilDepth = mHXData.GetCoilDepth();
			coilResultsOverall.CoilHeight = mHXData.GetCoilHeight();
			coilResultsOverall.CoilLength = mHXData.GetCoilLength();
			
			coilResultsOverall.RLHeatLoad = mRLHeatLoad;
			coilResultsOverall.RTPHeatLoad = mRTPHeatLoad;
			coilResultsOverall.RVHeatLoad = mRVHeatLoad;

			coilResultsOverall.RLCharge = mRLCharge;
			coilResultsOverall.RTPCharge = mRTPCharge;
			coilResultsOverall.RVCharge = mRVCharge;

			coilResultsOverall.CoilVolume = mHXData.GetCoilVolume();

			// A zero coil volume or face area makes these ratios infinite or NaN.
			coilResultsOverall.HeatDensity = coilResultsOverall.HeatLoad / coilResultsOverall.CoilVolume;
			coilResultsOverall.CostSimple = coilResultsOverall.FinMatlVolume * mHXData.MaterialData.FinMaterialDensity * mHXData.MaterialData.FinMaterialPrice +
					  coilResultsOverall.TubeMatlVolume * mHXData.MaterialData.TubeMaterialDensity * mHXData.MaterialData.TubeMaterialPrice;
			// Cost takes the user-supplied value, while CostSimple is computed from material mass
			// and price.
			coilResultsOverall.Cost = mCoilCostUser;

			coilResultsOverall.HeatLoadPerUnitFaceArea = coilResultsOverall.HeatLoad / coilResultsOverall.CoilFaceArea;
			coilResultsOverall.AvgAirDPRe = mAvgAirDPRe;
			coilResultsOverall.AvgAirHTCRe = mAvgAirHTCRe;
			coilResultsOverall.AvgAirfFactor = mAvgAirfFactor;
			coilResultsOverall.AvgAirjFactor = mAvgAirjFactor;

            coilResultsOverall.RefrigerantHydraulicResidual = mResidualRefHydraulicFinal;
            coilResultsOverall.SuccessiveAirResidual = mResidualAirFinal;
		}
		#endregion

		#region SolverResultMethods

		/// <summary>
        /// This method populates overall values and populates hxResults
		/// </summary>
		protected void PopulateOverallResults(HXCoilResults coilResults)
		{
            // populate output variables
            SumAggregateProperties();

            // This order matters: SumAggregateProperties and UpdateAggregateProperties both fill
            // fields that FillOverallResults reads.
            UpdateAggregateProperties();

			FillOverallResults(coilResults.OverallResults);
        }

		/// <summary>
		/// Populates the overall, segment and tube results.
		/// </summary>
		/// <param name="hxResults"></param>
		protected void PopulateResults(HXCoilResults hxResults)
		{
			// Initialize results
			int numTubes = mHXData.TotalTubes;
			// The segment count is taken from tube 1, so all tubes are assumed to have the same
			// count.
			int numSegments = Tubes[1].NSegments;

			hxResults.InitializeResults(numTubes, numSegments);

			// Now populate stuff
			// Overall results
			PopulateOverallResults(hxResults);

			// Segment Data...
			double[,] ASegTemp = new double[numTubes + 1, numSegments + 1];
			double[,] ASegTempIn = new double[numTubes + 1, numSegments + 1];
			double[,] ASegRH = new double[numTubes + 1, numSegments + 1];
			double[,] RSegTemp = new double[numTubes + 1, numSegments + 1];
			double[,] RSegPress = new double[numTubes + 1, numSegments + 1];
			double[,] RSegQ = new double[numTubes + 1, numSegments + 1];
			double[,] RSegHTC = new double[numTubes + 1, numSegments + 1];
			double[,] RSegCond = new double[numTubes + 1, numSegments + 1];

			// Tube Data...
			double[] TubeMassflow = new double[numTubes + 1];
			double[] TubeLatentLoad = new double[numTubes + 1];
			double[] TubeSensLoad = new double[numTubes + 1];
			double[] TubeTotalHeatLoad = new double[numTubes + 1];
			double[] TubeCondensate = new double[numTubes + 1];
			double[] TubeAvgHTC = new double[numTubes + 1];
			double[] TubeAvgAirHTC = new double[numTubes + 1];
			double[] TubeAvgRe = new double[numTubes + 1];
			double[] TubeAvgMassFlux = new double[numTubes + 1];
			double[] TubeAvgApp = new double[numTubes + 1];
			double[,] RSegApproach = new double[numTubes + 1, numSegments + 1];

			IHXUMCSegment seg = null;
			IHXUMCTube tube = null;

			double tempRInHTC = 0;
			double tempRInRe = 0;
			double tempAHTC = 0;
			double tempRInLMTD = 0;

			int[] tubeDirections = new int[numTubes + 1];
			// get data, fill in various arrays
			for (int i = 1; i <= numTubes; i++)
			{
				tube = this.Tubes[i];

				tubeDirections[i] = (int)tube.Direction;
				TubeMassflow[i] = tube.MassflowRate;
				TubeLatentLoad[i] = tube.LatentHeatLoad;
				TubeSensLoad[i] = tube.SensibleHeatLoad;
				TubeTotalHeatLoad[i] = tube.HeatLoad;
				TubeCondensate[i] = tube.Condensate;

				tempRInHTC = 0;
				tempRInRe = 0;
				tempRInLMTD = 0;
				tempAHTC = 0;

				// TubeAvgMassFlux holds the sum of the port mass fluxes of segment 1.
				for (int k = 1; k <= tube.Segments[1].Ports.Count-1; k++)
				{
					TubeAvgMassFlux[i] += tube.Segments[1].Ports[k].RMassFlux;
				}
				
				// over all segments
				for (int j = 1; j <= numSegments; j++)
				{
					seg = tube.Segments[j];
					// The last port index is taken from segment 1 and applied to every segment.
					int lastPort = this.Tubes[i].Segments[1].Ports.Count-1;
					// Segment air temperatures are the mean of the top and bottom sides. The
					// outlet uses the last port and the inlet uses port 1.
					ASegTemp[i, j] = 0.5 * (seg.Ports[lastPort].AirTopOut.T + seg.Ports[lastPort].AirBottomOut.T);
					ASegTempIn[i, j] = 0.5 * (seg.Ports[1].AirTopIn.T + seg.Ports[1].AirBottomIn.T);
					ASegRH[i, j] = 0.5 * (seg.Ports[lastPort].AirTopOut.RH + seg.Ports[lastPort].AirBottomOut.RH);
					RSegTemp[i, j] = seg.ROutlet.T;
					RSegPress[i, j] = seg.ROutlet.P;
					RSegQ[i, j] = seg.ROutlet.q;
					RSegHTC[i, j] = seg.RHTC;
					RSegCond[i, j] = seg.Condensate;

					RSegApproach[i, j] = Math.Abs(ASegTempIn[i, j] - seg.RInlet.T);			// approach is difference b/w inlet air temperature and inlet fluid temperature

					tempRInHTC = tempRInHTC + seg.RHTC;
					tempAHTC = tempAHTC + seg.AHTC;
					tempRInRe = tempRInRe + seg.RRe;
					tempRInLMTD = tempRInLMTD + RSegApproach[i, j];
				} // end segments

				TubeAvgHTC[i] = tempRInHTC / (double)numSegments;
				TubeAvgAirHTC[i] = tempAHTC / (double)numSegments;
				TubeAvgRe[i] = tempRInRe / (double)numSegments;
				TubeAvgApp[i] = tempRInLMTD / (double)numSegments;
			} // end tubes

			// The denominator is air mass flow × cp × the absolute difference between the mean
			// refrigerant inlet temperature and the mean air temperature. Equal temperatures give
			// an infinite or NaN effectiveness.
			double UUdenom = mAvgAirInletMassflow * mAvgAirInletCp * Math.Abs(mAvgRefrigerantInletT - mAvgAirT);
			mOverallEffectiveness = Math.Abs(mSumHeatLoad) / UUdenom;

			// store info
			hxResults.RSegmentPressure = RSegPress;
			hxResults.ASegmentRH = ASegRH;
			hxResults.ASegmentTemperature = ASegTemp;
			hxResults.RSegmentQuality = RSegQ;
			hxResults.RSegmentTemperature = RSegTemp;
			hxResults.RSegmentHTC = RSegHTC;
			hxResults.ASegmentTemperatureIn = ASegTempIn;
			hxResults.RSegmentCondensate = RSegCond;
			hxResults.RSegmentApproachT = RSegApproach;

			// tube data
			hxResults.TubeLatentLoad = TubeLatentLoad;
			hxResults.TubeMassflowRates = TubeMassflow;
			hxResults.TubeSensibleLoad = TubeSensLoad;
			hxResults.TubeTotalHeatLoad = TubeTotalHeatLoad;
			hxResults.TubeAvgHTC = TubeAvgHTC;
			hxResults.TubeAvgAirHTC = TubeAvgAirHTC;
			hxResults.TubeAvgRe = TubeAvgRe;
			hxResults.TubeCondensate = TubeCondensate;
			hxResults.TubeAvgApproachTemperature = TubeAvgApp;
			hxResults.TubeAvgMassFlux = TubeAvgMassFlux;
			hxResults.SetTubeDirectionValues(tubeDirections);
		}

		/// <summary>
		/// Averages the port values into the overall heat transfer coefficients,
		/// phase lengths, phase heat loads and phase charges.
		/// </summary>
		protected void UpdateAggregateProperties()
		{
			double sumAHTC = 0, sumRLHTC = 0, sumRTPHTC = 0, sumRVHTC = 0, sumRHTC = 0;
			double sumRLHeatLoad = 0, sumRTPHeatLoad = 0, sumRVHeatLoad = 0;
			double sumRLCharge = 0, sumRTPCharge = 0, sumRVCharge = 0;
			double sumFinEffectiveness = 0;
			double sumTwoPhaseTemperature = 0;
			double quality = 0;
			int nPorts = 0, nLiquid = 0, nTwoPhase = 0, nVapor = 0;

			for (int i = 1; i <= mHXData.TotalTubes; i++)
			{
				// Dummy tubes are left out of every average and phase split.
				if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
					continue;

				for (int j = 1; j <= Tubes[i].NSegments; j++)
				{
					for (int k = 1; k <= Tubes[i].Segments[j].Ports.Count - 1; k++)
					{
						sumAHTC += Tubes[i].Segments[j].Ports[k].AirBottomIn.AHTC;
						sumAHTC += Tubes[i].Segments[j].Ports[k].AirTopIn.AHTC;
						sumFinEffectiveness += Tubes[i].Segments[j].Ports[k].AirBottomIn.FinEffectiveness;
						sumFinEffectiveness += Tubes[i].Segments[j].Ports[k].AirTopIn.FinEffectiveness;
						sumRHTC += Tubes[i].Segments[j].Ports[k].RHTC;
						nPorts++;

						// Each port is classed by its inlet quality: ≤ 0 liquid, ≥ 1 vapour,
						// otherwise two-phase. Heat load and charge are summed for all ports
						// whatever the class.
						quality = Tubes[i].Segments[j].Ports[k].RInlet.q;

						sumRLHeatLoad += Tubes[i].Segments[j].Ports[k].RLHeatLoad;
						sumRVHeatLoad += Tubes[i].Segments[j].Ports[k].RVHeatLoad;
						sumRTPHeatLoad += Tubes[i].Segments[j].Ports[k].RTPHeatLoad;
						sumRLCharge += Tubes[i].Segments[j].Ports[k].RLCharge;
						sumRTPCharge += Tubes[i].Segments[j].Ports[k].RTPCharge;
						sumRVCharge += Tubes[i].Segments[j].Ports[k].RVCharge;

						if (quality <= 0)
						{
							sumRLHTC += Tubes[i].Segments[j].Ports[k].RHTC;
							nLiquid++;
						}
						if (quality >= 1)
						{
							sumRVHTC += Tubes[i].Segments[j].Ports[k].RHTC;
							nVapor++;
						}
						if (quality > 0 && quality < 1)
						{
							sumRTPHTC += Tubes[i].Segments[j].Ports[k].RHTC;
							sumTwoPhaseTemperature += Tubes[i].Segments[j].Ports[k].ROutlet.T;
							nTwoPhase++;
						}
					}
				}
			}

			// Each port has a top and a bottom side, hence the division by 2. With no ports, these
			// averages are NaN.
			mAvgAirHTC = sumAHTC / nPorts / 2.0;
			mAvgFinEffectiveness = sumFinEffectiveness / nPorts / 2.0;
			mAvgRHTC = sumRHTC / nPorts;

			mRLHeatLoad = sumRLHeatLoad;
			mRVHeatLoad = sumRVHeatLoad;
			mRTPHeatLoad = sumRTPHeatLoad;
			mRLCharge = sumRLCharge;
			mRTPCharge = sumRTPCharge;
			mRVCharge = sumRVCharge;

			if (nLiquid > 0)
			{
				// Phase lengths are port-count percentages, not measured lengths. 30 liquid ports
				// out of 120 give 25 percent.
				mLiquidLength = 100.0 * nLiquid / nPorts;
				mAvgRLHTC = sumRLHTC / nLiquid;
			}
			else
			{
				mLiquidLength = 0.0;
				mAvgRLHTC = 0.0;
			}

			if (nVapor > 0)
			{
				mAvgRVHTC = sumRVHTC / nVapor;
				mVaporLength = 100.0 * nVapor / nPorts;
			}
			else
			{
				mAvgRVHTC = 0.0;
				mVaporLength = 0.0;
			}

			if (nTwoPhase > 0)
			{
				mAvgRTPHTC = sumRTPHTC / nTwoPhase;
				mTwophaseLength = 100.0 * nTwoPhase / nPorts;
				mAvgTwoPhaseTemperature = sumTwoPhaseTemperature / nTwoPhase;
			}
			else
			{
				// With no two-phase ports, mAvgTwoPhaseTemperature keeps its earlier value.
				mAvgRTPHTC = 0.0;
				mTwophaseLength = 0.0;
			}
		}

		#endregion


		#region solveroverrides

        /// <summary>
        /// Update the refrigerant properties into the result variables.
        /// </summary>
        protected override void UpdateRefrigerantIOStates()
        {
			double RPinitial = 0, RTinitial = 0, RSatVapinitial = 0, RSatLiqinitial = 0;
			double RPfINau = 0, RPfoutI = 0, RPfoutT = 0, RPfoutSat = 0, RPfoutSatVap = 0, RPfoutSatLiq = 0;
			double Rhoutinitial = 0, Rxinitial = 0;
			double sumTMdotOut = 0, avgTout = 0;
			double TsatIn = 0, TsatOut = 0;

			mTotalInletRefrigerantFlow = 0;
			
            // Glycols, user fluids and the placeholder use R13's critical pressure and
            // temperature, the same mapping GetCriticalProperties applies.
            if (BRITERIOProps.IsGlycol(mRefrigerant) ||
                    BRITERIOProps.IsUserRefrigerant(mRefrigerant) || mRefrigerant == Refrigerant.HeatXchangerPlaceHolder)
            {
                RPinitial = mBRITERIOProps.Pc(Refrigerant.R13);
                RTinitial = mBRITERIOProps.Tc(Refrigerant.R13);
            }
            else
            {
                RPinitial = mBRITERIOProps.Pc(mRefrigerant);
                RTinitial = mBRITERIOProps.Tc(mRefrigerant);
            }

			double hS = 0, tM = 0;
			double hSS = 0, tMM = 0;
			foreach (HXStream stream in this.mInletStreams)
			{
				if (BRITERIOProps.IsGlycol(mRefrigerant) ||
                    BRITERIOProps.IsUserRefrigerant(mRefrigerant) || 
                    mRefrigerant == Refrigerant.HeatXchangerPlaceHolder)
				{
					// For those fluids, the saturation temperature of an inlet stream is simply
					// its temperature.
					stream.StreamState.SaturationTemperature = stream.StreamState.Temperature;
				}
				else
				{
					double P = this.Tubes[stream.TubeNumber].RInlet.P;
					double H = this.Tubes[stream.TubeNumber].RInlet.h;
					double T = this.Tubes[stream.TubeNumber].RInlet.T;
					double q = this.Tubes[stream.TubeNumber].RInlet.q;

                    double Tsat = 0.0D;
                    double Tbubble = 0.0D;
                    double Tdew    = 0.0D;
                    double deltaTsat = 0.0D;

					// Below the critical pressure, Tsat is the dew point for quality ≥ 1, the
					// bubble point for quality ≤ 0, and the stream temperature in between. At or
					// above the critical pressure, Tsat is the critical temperature and Tdew and
					// Tbubble stay at 0.
					if (P < RPinitial)
                    {
                        Tdew = mBRITERIOProps.Tdew(P, mRefrigerant);
                        Tbubble = mBRITERIOProps.Tbubble(P, mRefrigerant);
						if (q >= 1) Tsat = Tdew;
						else if (q <= 0) Tsat = Tbubble;
						else Tsat = T;
					}
					else Tsat = RTinitial;

                    deltaTsat = GetSaturationDelta(P, T, RPinitial, Tdew, Tbubble);
                        
					FillUnspecifiedStreamParamters(stream, P, H, T, q, Tsat, deltaTsat);
						
				}
				stream.StreamState.MassFlowRate = this.Tubes[stream.TubeNumber].MassflowRate;
				
				// Inlet pressure and temperature are plain means over the streams. Enthalpy is
				// mass-weighted through hSS and tMM.
				RPfINau = RPfINau + stream.StreamState.Pressure;
				mTotalInletRefrigerantFlow = mTotalInletRefrigerantFlow + stream.StreamState.MassFlowRate;
				tM = tM + stream.StreamState.Temperature;
				
                hSS = hSS + (stream.StreamState.Enthalpy * stream.StreamState.MassFlowRate);
				tMM = tMM + stream.StreamState.MassFlowRate;

			} // end for int i = 0 to nTUbeinlet
			RPfoutSatVap = RPfINau / (double)this.mInletStreams.Count;
			hS = hSS / tMM;
			mAvgRefrigerantInh = hS;
			mAvgRefrigerantInletP = RPfoutSatVap;
            // Inlet quality is flashed from the averaged pressure and enthalpy, not averaged from
            // the streams.
            mAvgRefrigerantInx = mBRITERIOProps.xPh(mAvgRefrigerantInletP, mAvgRefrigerantInh, mRefrigerant);

			RPfoutSat = tM / (double)mInletStreams.Count;
			mAvgRefrigerantInletT = RPfoutSat;


            Refrigerant[] tubeSideRefrigerants = null;

            // With several tube-side fluids, each outlet stream takes the fluid indexed by its
            // tube number.
            if (mHXData.FlowData.RefrigerantCount > 1)
                tubeSideRefrigerants = mHXData.FlowData.GetTubeSideFluids();

            Refrigerant thisRefrigerant;

			foreach (HXStream stream in this.mOutletStreams)
			{
				stream.StreamState.Pressure = this.Tubes[stream.TubeNumber].ROutlet.P;
				RPfoutI = this.Tubes[stream.TubeNumber].ROutlet.P;
				stream.StreamState.MassFlowRate = this.Tubes[stream.TubeNumber].MassflowRate;
                stream.StreamState.Temperature = this.Tubes[stream.TubeNumber].ROutlet.T;
                RPfoutT = stream.StreamState.Temperature;

                stream.StreamState.MassFraction = this.Tubes[stream.TubeNumber].ROutlet.X;
                stream.StreamState.Quality = this.Tubes[stream.TubeNumber].ROutlet.q;

                if (tubeSideRefrigerants != null)
                    thisRefrigerant = tubeSideRefrigerants[stream.TubeNumber];
                else
                    thisRefrigerant = mRefrigerant;

                if (BRITERIOProps.IsGlycol(thisRefrigerant) || 
                    BRITERIOProps.IsUserRefrigerant(thisRefrigerant) ||
                    thisRefrigerant == Refrigerant.HeatXchangerPlaceHolder)
                {
                    // For these fluids, RPinitial is replaced by R13's critical pressure. The
                    // replaced value carries over to later streams and to the comparisons after
                    // the loop.
                    RPinitial = mBRITERIOProps.Pc(Refrigerant.R13);
                    RSatVapinitial = mBRITERIOProps.Tc(Refrigerant.R13);
                    stream.StreamState.SaturationDelta = GetSaturationDelta(RPfoutI, RPfoutT, RPinitial, RSatVapinitial, RSatVapinitial);
				}
				else
				{
					// Below the critical pressure the dew and bubble temperatures are used, above
					// it the critical temperature.
					if (RPfoutI < RPinitial)
					{
						RSatVapinitial = mBRITERIOProps.Tdew(RPfoutI, thisRefrigerant);
						RSatLiqinitial = mBRITERIOProps.Tbubble(RPfoutI, thisRefrigerant);
					}
					else
					{
						RSatVapinitial = mBRITERIOProps.Tc(thisRefrigerant);
						RSatLiqinitial = RSatVapinitial;
					}

					stream.StreamState.SaturationDelta = GetSaturationDelta(RPfoutI, RPfoutT, RPinitial, RSatVapinitial, RSatLiqinitial);

					// The reported saturation temperature of an outlet stream is the bubble point.
					stream.StreamState.SaturationTemperature = RSatLiqinitial;
				}

				RPfoutSatLiq = RPfoutSatLiq + stream.StreamState.Pressure; 

				Rxinitial = Rxinitial + stream.StreamState.MassFlowRate; 
				Rhoutinitial = Rhoutinitial + this.Tubes[stream.TubeNumber].ROutlet.h * stream.StreamState.MassFlowRate;
				sumTMdotOut = sumTMdotOut + this.Tubes[stream.TubeNumber].ROutlet.T * stream.StreamState.MassFlowRate;
			}

			// Outlet pressure is a plain mean over streams. Temperature and enthalpy are
			// mass-weighted by the stream flows summed in Rxinitial.
			double press = RPfoutSatLiq / (double)this.mOutletStreams.Count;				    //Pressure at outlet
			avgTout = sumTMdotOut / Rxinitial;													//Temperature
			mAvgRefrigerantOutP = press;
			double h = Rhoutinitial / Rxinitial;												//Enthalpy
			this.mAvgRefrigerantOuth = h;
			// The stream-based pressure drop is the mean inlet pressure minus the mean outlet
			// pressure.
			mAvgRDP = RPfoutSatVap - press;

            double Tflash, qflash, rhoflash;
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
                mRefrigerant == Refrigerant.HeatXchangerPlaceHolder)
            {
                mAvgRefrigerantOutT = avgTout;
                mAvgRefrigerantOutx = -1;
                mOverallOutletSatDelta = GetSaturationDelta(press, avgTout, RPinitial, RTinitial, RTinitial);
                TsatOut = avgTout; // fluid...
                TsatIn = mAvgRefrigerantInletT; // fluid...
			}
			else
			{
				Tflash = 0; qflash = 0; rhoflash = 0;
                mBRITERIOProps.PhFlash(press, h, ref Tflash, ref rhoflash, ref qflash, mRefrigerant);
				mAvgRefrigerantOutT = Tflash;
				mAvgRefrigerantOutx = qflash;
                TsatOut = Tflash;

                // Below the critical pressure, the outlet saturation temperature is the bubble
                // point at the mean outlet pressure. Otherwise the flashed temperature is used.
                if (press < RPinitial)
                {
                    RSatVapinitial = mBRITERIOProps.Tdew(press, mRefrigerant);
                    RSatLiqinitial = mBRITERIOProps.Tbubble(press, mRefrigerant);

                    TsatOut = RSatLiqinitial; // saturation liquid temp..
                }
                else TsatOut = Tflash;

				if (this.mAvgRefrigerantInletP < RPinitial)
                    TsatIn = mBRITERIOProps.Tbubble(this.mAvgRefrigerantInletP, mRefrigerant);
				else TsatIn = this.mAvgRefrigerantInletT;

                mOverallOutletSatDelta = GetSaturationDelta(press, Tflash, RPinitial, RSatVapinitial, RSatLiqinitial);
			}

            // The absolute value keeps the saturation drop positive for both heating and cooling
            // coils.
            mAvgRefSatTemperatureDrop = Math.Abs(TsatIn - TsatOut);

            // air leaving the coil: sides without a downstream tube, or the part of a side not covered by one
            double sumHRMdotAir = 0, sumMdotAir = 0, sumhMdotAir = 0;
            for (int tb = 1; tb <= NTubes; tb++)
            {
                if (!Tubes[tb].IsActive)
                    continue;

                // When either band of a tube has no downstream neighbour, the fully open bands are
                // summed whole. The partly covered check below then adds the uncovered share of
                // any band that has downstream neighbours.
                if (!mAirdownsTube.ContainsKey(tb * 2 - 1) || !mAirdownsTube.ContainsKey(tb * 2))
                {
                    for (int sg = 1; sg <= Tubes[tb].NSegments; sg++)
                    {
                        int lastPort = Tubes[tb].Segments[1].Ports.Count - 1;
                        if (!mAirdownsTube.ContainsKey(tb * 2 - 1))
                        {
                            sumMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir;
                            sumHRMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirTopOut.HR;
                            sumhMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirTopOut.h;
                        }
                        if (!mAirdownsTube.ContainsKey(tb * 2))
                        {
                            sumMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir;
                            sumHRMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirBottomOut.HR;
                            sumhMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirBottomOut.h;
                        }
                    }
                    if (!mAirdownsTube.ContainsKey(tb * 2 - 1) && !mAirdownsTube.ContainsKey(tb * 2))
                        continue;
                }

                double covered = 0;
                if (mAirdownsTube.ContainsKey(tb * 2 - 1))
                {
                    foreach (int key in mAirdownsTube[tb * 2 - 1].Keys)
                    {
                        covered += mAirdownsTube[tb * 2 - 1][key];
                    }
                    // A partly covered band adds only its uncovered share. Coverage of 0.6 weights
                    // that side's flow by 0.4.
                    if (covered < 0.999999)
                    {
                        for (int sg = 1; sg <= Tubes[tb].NSegments; sg++)
                        {
                            int lastPort = Tubes[tb].Segments[1].Ports.Count - 1;
                            sumMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir * (1 - covered);
                            sumHRMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirTopOut.HR * (1 - covered);
                            sumhMdotAir += Tubes[tb].Segments[sg].Ports[1].AirTopIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirTopOut.h * (1 - covered);
                        }
                    }
                }
                if (mAirdownsTube.ContainsKey(tb * 2))
                {
                    covered = 0;
                    foreach (int key in mAirdownsTube[tb * 2].Keys)
                    {
                        covered += mAirdownsTube[tb * 2][key];
                    }
                    if (covered < 0.999999)
                    {
                        for (int sg = 1; sg <= Tubes[tb].NSegments; sg++)
                        {
                            int lastPort = Tubes[tb].Segments[1].Ports.Count - 1;
                            sumMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir * (1 - covered);
                            sumHRMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirBottomOut.HR * (1 - covered);
                            sumhMdotAir += Tubes[tb].Segments[sg].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[tb].Segments[sg].Ports[lastPort].AirBottomOut.h * (1 - covered);
                        }
                    }
                }
            }

            // If no band qualifies, sumMdotAir is zero and both averages are NaN.
            double avgAirOutHR = sumHRMdotAir / sumMdotAir;
            mAvgAirOuth = sumhMdotAir / sumMdotAir;

            if (mHXData.FlowData.ShellSideFluid == (int)Refrigerant.HeatXchangerPlaceHolder)
            {
                // This inverts h = 1.006 t + w (2501 + 1.805 t) in kJ/kg. With h = 50000 J/kg and
                // w = 0.01, t = (50 - 25.01) / 1.02405 = 24.40 °C, or 297.55 K.
                mAvgAirOutT = 273.15 + (mAvgAirOuth / 1000.0 - 2501.0 * avgAirOutHR) / (1.006 + 1.805 * avgAirOutHR);
                mAvgAirOutRH = mAirProps.RH_TPW(mAvgAirOutT, mHXData.AirSideData.Pressure, avgAirOutHR, UnitSystem.SI);
                mAvgAirOutWB = mAirProps.Tw_TPRH(mAvgAirOutT, mHXData.AirSideData.Pressure, mAvgAirOutRH, UnitSystem.SI);
            }
            else if (mHXData.FlowData.ShellSideFluid == (int)Refrigerant.Air ||
                mHXData.FlowData.ShellSideFluid == (int)Refrigerant.IrOilFilledSAECheck)
            {
                // Outlet air pressure is the inlet pressure less the coil air pressure drop.
                double airOutP = mHXData.AirSideData.Pressure - mAirDP;
                // For these fin-side fluids, the outlet RH is copied from the inlet RH of tube 1,
                // segment 1, port 1, and the wet bulb below is set equal to the dry bulb.
                mAvgAirOutRH = Tubes[1].Segments[1].Ports[1].AirTopIn.RH;
                // The property library is switched to MATLAB only for the TPh call. The finally
                // block restores the previous library even when TPh throws.
                LibraryName library = mBRITERIOProps.Library;
                mBRITERIOProps.Library = LibraryName.MATLAB;
                try
                {
                    mAvgAirOutT = mBRITERIOProps.TPh(airOutP, mAvgAirOuth, (Refrigerant)mHXData.FlowData.ShellSideFluid);
                }
                finally
                {
                    mBRITERIOProps.Library = library;
                }
                mAvgAirOutWB = mAvgAirOutT;
            }
            else
            {
                throw new ApplicationException("This secondary fluid is not supported.");
            }

            // refrigerant averages taken over the inlet and outlet headers
            int nOutletHeaders = 0, nInletHeaders = 0;
            // The header-based averages that follow overwrite the inlet enthalpy, inlet pressure,
            // outlet pressure, outlet enthalpy, pressure drop, outlet temperature and quality
            // computed from the streams above. The inlet quality and inlet temperature stay
            // stream-based.
            double sumPOutHdr = 0, sumHMdotOutHdr = 0, sumMdotOutHdr = 0, sumTOutHdr = 0;
            double sumPInHdr = 0, sumHMdotInHdr = 0, sumMdotInHdr = 0;
            // Unlike SumAggregateProperties, this loop requires mHXData.Headers to be non-null.
            foreach (HXHeader header in mHXData.Headers)
            {
                if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    nInletHeaders++;
                    sumPInHdr += header.StreamState.Pressure;
                    sumHMdotInHdr += header.StreamState.Enthalpy * header.StreamState.MassFlowRate;
                    sumMdotInHdr += header.StreamState.MassFlowRate;
                }
                else if (header.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    nOutletHeaders++;
                    sumPOutHdr += header.StreamState.Pressure;
                    sumHMdotOutHdr += header.StreamState.Enthalpy * header.StreamState.MassFlowRate;
                    sumMdotOutHdr += header.StreamState.MassFlowRate;
                    sumTOutHdr += header.StreamState.Temperature;
                }
            }

            // Enthalpies are mass-weighted, and pressures are plain means over headers. No inlet
            // header, or no outlet header, gives NaN.
            mAvgRefrigerantInh = sumHMdotInHdr / sumMdotInHdr;
            mAvgRefrigerantInletP = sumPInHdr / nInletHeaders;
            mAvgRefrigerantOutP = sumPOutHdr / nOutletHeaders;
            mAvgRefrigerantOuth = sumHMdotOutHdr / sumMdotOutHdr;
            // Example: a mean inlet header pressure of 1500 kPa and outlet of 1480 kPa give
            // mAvgRDP = 20 kPa.
            mAvgRDP = mAvgRefrigerantInletP - mAvgRefrigerantOutP;

            // Glycols and user fluids take the plain mean of the outlet header temperatures and
            // report quality -1. Other fluids are flashed at the mean outlet pressure and
            // enthalpy.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                mAvgRefrigerantOutT = sumTOutHdr / nOutletHeaders;
                mAvgRefrigerantOutx = -1;
            }
            else
            {
                double Thdr = 0, rhohdr = 0, qhdr = 0, rhomhdr = 0;
                HXFluidPropertiesHelper.PhFlash(mBRITERIOProps, mAvgRefrigerantOutP, mAvgRefrigerantOuth,
                    ref Thdr, ref rhohdr, ref qhdr, ref rhomhdr, mRefrigerant);
                mAvgRefrigerantOutT = Thdr;
                mAvgRefrigerantOutx = qhdr;
            }

            // Header charge is computed last, from the tube outlet states. SumAggregateProperties
            // adds header.Charge, so it picks up these values only if it runs after this method.
            CalculateAllHeadersCharge();
        }

        /// <summary>
        /// Calculates the entry expansion or exit contraction pressure drop of a header.
        /// </summary>
		protected double CalculateHeaderEntryExitDP(HXHeader hdr)
		{
            double Hentrydp = 0;
            double Hexitdp = 0;
            double Hexpansiondp = 0;

            RefrigerantHTCDPInputs inputs = new RefrigerantHTCDPInputs();
            // A header with no connecting tube ID, or a zero diameter, has no entry or exit loss.
            // The zero-ID branches below are reached only after this check.
            if (hdr.ConnectingTubeID == 0 || (hdr.HeaderDiameter == 0) )
                return 0;

            HXSegment.FillPressureDropProperties(inputs,
                mBRITERIOProps, mRefrigerant, hdr.StreamState.Pressure, hdr.StreamState.Enthalpy,
                hdr.StreamState.Temperature);

            inputs.MassFlowRate = hdr.StreamState.MassFlowRate;
            inputs.ConnectingTubeID = hdr.ConnectingTubeID;
            inputs.HeaderID = hdr.HeaderDiameter;

            // Inlet headers get the entry expansion loss and outlet headers the exit contraction
            // loss. Any other header type gives zero.
            if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
            {
                if (hdr.ConnectingTubeID == 0)
                {
                    Hentrydp = 0.0;
                    Hexpansiondp = 0.0;
                    
                }
                else
                    Hexpansiondp = HXTFMCCorrelations.GetHeaderEntryExpansionDP(mCorrelations, inputs, inputs.Quality);
            }
            else if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
            {
                if (hdr.ConnectingTubeID == 0)
                {
                    Hentrydp = 0.0;
                    Hexitdp = 0.0;
                }
                else
                    Hexitdp = HXTFMCCorrelations.GetHeaderExitContractionDP(mCorrelations, inputs, inputs.Quality);
            }
            else
            {
                Hentrydp = 0.0;
                Hexitdp = 0.0;
                Hexpansiondp = 0.0;
            }

            return Hentrydp + Hexitdp + Hexpansiondp;
		}

		protected double CalculateHeaderEntryExpansionDP(HXHeader hdr)
		{
			// Both wrappers call the same method, so the header type, not which wrapper is called,
			// decides which loss is returned.
			return CalculateHeaderEntryExitDP(hdr);
		}

		protected double CalculateHeaderExitContractionDP(HXHeader hdr)
		{
            return CalculateHeaderEntryExitDP(hdr);
		}

        protected virtual double CalculateExpansionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            return 0;
        }

        /// <summary>
        /// Calculates the frictional pressure drop along a header.
        /// </summary>
		protected virtual double CalculateHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            if (HeaderDPInputs.HeaderID <= 0)
                return 0;

            // inHeaderData holds the upstream tube count, the downstream tube count and the header
            // number, in that order.
            int Nup = inHeaderData[0];
            int Ndown = inHeaderData[1];
            // The midpoint tube is (n + 1) / 2 in integer division, so 5 tubes give 3 and 4 tubes
            // give 2.
            int MidUpstreamTube = (Nup+1)/2;
            int MidDownStreamTube = (Ndown+1)/2;
            double pressure = HeaderDPInputs.Pressure;
            double pressure0 = pressure;
            // The header is treated as a round pipe of diameter HeaderID. D = 0.02 m gives an area
            // of π·0.25·0.0004 = 3.14e-4 m². These fields of the caller's inputs are overwritten.
            HeaderDPInputs.TubeID = HeaderDPInputs.HeaderID;
            HeaderDPInputs.TubePortHydraulicDiameter = HeaderDPInputs.TubeID;
            HeaderDPInputs.TubePortCrossSectionArea = Math.PI * 0.25 * HeaderDPInputs.TubeID * HeaderDPInputs.TubeID;

            // get current header
            HXHeader currentHeader = new HXHeader();
            // If several headers share the number, the last one wins. If none matches, the default
            // HXHeader built above is used.
            foreach (HXHeader header in this.mHXData.Headers)
            {
                if (header.HeaderNumber == inHeaderData[2])
                {
                    currentHeader = (HXHeader)header.Clone();
                }
            }

            // get deltax based on segment length approach.
            double maxZ = 0;
            // SegmentLength is the span of tube centre heights. The starting values 0 and 1000
            // assume centre Y values within that range. Tubes at Y 0.01 to 0.19 give 0.18.
            double minZ = 1000;

            // Outlet headers measure over their upstream tubes and inlet headers over their
            // downstream tubes. Intermediate headers set their own lengths in
            // CalculateIntermediateHeaderDP.
            if (currentHeader.HeaderType == HXTubeEndHeaderType.Outlet)
            {
                foreach(int tube in currentHeader.UpStreamTubes)
                {
					MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                    if (tinfo.CenterLocation.Y > maxZ)
                        maxZ = tinfo.CenterLocation.Y;
                    if (tinfo.CenterLocation.Y < minZ)
                        minZ = tinfo.CenterLocation.Y;
                }
            }
            if(currentHeader.HeaderType == HXTubeEndHeaderType.Inlet)
            {
                foreach(int tube in currentHeader.DownStreamTubes)
                {
					MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                    if (tinfo.CenterLocation.Y > maxZ)
                        maxZ = tinfo.CenterLocation.Y;
                    if (tinfo.CenterLocation.Y < minZ)
                        minZ = tinfo.CenterLocation.Y;
                }
            }

            HeaderDPInputs.SegmentLength = maxZ - minZ;

            // No upstream tubes means an inlet header, and no downstream tubes means an outlet
            // header. Both present means an intermediate header.
            if (Nup == 0)
            {
                pressure0 -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, MidDownStreamTube, Ndown);
            }
            else if (Ndown == 0)
            {
                pressure0 -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, Nup);
            }
            else
            {
                pressure0 -= CalculateIntermediateHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, MidDownStreamTube, Nup, Ndown);
            }

            // The return value is the total pressure drop along the header, positive when pressure
            // falls.
            return pressure - pressure0;
		}

        private double CalculateInletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs,
                        int MidDownstreamTube, int Ndown)
        {
            double pressure0;
            double deltaDP = 0;

            double Gdot = HeaderDPInputs.MassFlowRate;

            // Flow is split evenly among the downstream tubes.
            double Gdotpertube = Gdot / Ndown;

            double pressure = HeaderDPInputs.Pressure;
            pressure0 = HeaderDPInputs.Pressure;

            // The march runs from the header entry to the midpoint tube, dropping one tube's share
            // after each step. With 0.1 kg/s, 10 tubes and a midpoint of 5, the steps carry 0.1,
            // 0.09, 0.08, 0.07 and 0.06 kg/s.
            for (int p = 0; p < MidDownstreamTube; p++)
            {
                HeaderDPInputs.MassFlowRate = Gdot;
                HeaderDPInputs.Pressure = pressure0;
                pressure0 -= CalculateCommonHeaderDP(HeaderDPInputs);
                // Each step re-evaluates properties at the pressure reached so far. Every step
                // uses the SegmentLength set by the caller.
                Gdot = Gdot - Gdotpertube;
            }

            deltaDP = pressure - pressure0;

            return deltaDP;
        }

        private double CalculateCommonHeaderDP(RefrigerantHTCDPInputs headerDPInputs)
        {
            double dp = 0.0;
            double P0 = 0, T0 = 0, q0 = 0, rhoL = 0, rhoG = 0, h = 0;
            P0 = headerDPInputs.Pressure;
            T0 = headerDPInputs.Temperature;
            h = headerDPInputs.Enthalpy;

            // Single-phase fluids outside REFPROP skip the flash. Quality -1 sends them down the
            // liquid branch at the input temperature.
            if (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(this.mRefrigerant))
            {
                q0 = -1;
                T0 = headerDPInputs.Temperature;
            }
            else
            {
                double rhom = 0.0;
                HXFluidPropertiesHelper.PhFlash(this.mBRITERIOProps, P0, h,
                    ref T0, ref rhoG, ref q0, ref rhom, this.mRefrigerant);
            }

            // Quality ≤ 0 uses the liquid correlation and ≥ 1 the vapour correlation. Anything in
            // between uses the two-phase correlation, with saturated properties at the current
            // pressure.
            if (q0 <= 0.0)
            {
                if (BRITERIOProps.IsGlycol(this.mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(this.mRefrigerant))
                {
                    double cpmix = 0, mul = 0, kl = 0, sigma = 0;
                    HXFluidPropertiesHelper.CalculatePTProperties(this.mBRITERIOProps, this.mRefrigerant,
                        P0, T0, ref q0, ref rhoL, ref cpmix, ref mul, ref kl, ref sigma);

                    headerDPInputs.Density = rhoL;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = mul;
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                else
                {
                    headerDPInputs.Density = rhoG;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = mBRITERIOProps.muPT(P0, T0, mRefrigerant);
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                dp = mCorrelations.GetRLHeaderDP(headerDPInputs);
            }
            else if (q0 >= 1.0)
            {
                headerDPInputs.Density = rhoG;
                headerDPInputs.VaporDensity = headerDPInputs.Density;
                headerDPInputs.Viscosity = mBRITERIOProps.muPT(P0, T0, mRefrigerant);
                headerDPInputs.VaporViscosity = headerDPInputs.Viscosity;
                dp = mCorrelations.GetRVHeaderDP(headerDPInputs);
            }
            else
            {
                headerDPInputs.Quality = q0;
                headerDPInputs.Density = rhoG;

                double Tsat = 0.0;
                double qsat = 0.0;
                double rhofP = 0.0;
                double mufP = 0.0;
                double rhogP = 0.0;
                double mugP = 0.0;

                // Saturated liquid and vapour density and viscosity come from separate library
                // calls at P0. Tsat and qsat are not used afterwards.
                mBRITERIOProps.TransfP(P0, ref Tsat, ref rhofP, ref mufP, ref qsat, mRefrigerant);
                headerDPInputs.LiquidDensity = rhofP;
                headerDPInputs.LiquidViscosity = mufP;
                mBRITERIOProps.TransgP(P0, ref Tsat, ref rhogP, ref mugP, ref qsat, mRefrigerant);
                headerDPInputs.VaporDensity = rhogP;
                headerDPInputs.VaporViscosity = mugP;

                headerDPInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(T0, headerDPInputs.LiquidDensity, mRefrigerant);
                dp = mCorrelations.GetRTPHeaderDP(headerDPInputs);
            }

            // A NaN or infinite drop from any correlation stops the run instead of spreading into
            // the header pressures.
            if (double.IsNaN(dp)  || double.IsInfinity(dp) )
            {
                throw new ApplicationException("HXMCSolver.CalculateCommonHeaderDP: NaN or Infinity dp returned from correlation.");
            }

            return dp;
        }

        private double CalculateOutletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs,
                    int MidUpstreamTube, int Nup)
        {
            double deltaDP;
            double pressure = HeaderDPInputs.Pressure;
            double pressure0 = 0;
            double gdot = HeaderDPInputs.MassFlowRate;
            double Gdotpertube = gdot/Nup;
            pressure0 = HeaderDPInputs.Pressure;
            gdot = 0;
            //Using Gdot as radio of Gdot/Nup as inlet has maximum flow rate.
            Gdotpertube = HeaderDPInputs.MassFlowRate/Nup;
            // Flow builds up one tube share at a time. Friction is counted only from the midpoint
            // tube onward. With 10 tubes, a midpoint of 5 and 0.1 kg/s, 6 steps run at 0.05
            // through 0.1 kg/s.
            for (int p = 1; p <= Nup; p++)
            {
                gdot += Gdotpertube;
                // MassFlowRate and Pressure are left on the inputs at their last-step values.
                // CalculateIntermediateHeaderDP relies on that state for its next step.
                if (p >= MidUpstreamTube)
                {
                    HeaderDPInputs.MassFlowRate = gdot;
                    HeaderDPInputs.Pressure = pressure0;
                    pressure0 -= CalculateCommonHeaderDP(HeaderDPInputs);
                }
            }
            deltaDP = pressure - pressure0;
            return deltaDP;
        }

        private double CalculateIntermediateHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs,
                    int MidUpstreamTube, int MidDownStreamTube, int Nup, int Ndown)
        {
            double pressure0;
            double deltaDP;

            double pressure = HeaderDPInputs.Pressure;
            pressure0 = HeaderDPInputs.Pressure;

            // get current header
            HXHeader currentHeader = new HXHeader();
            foreach (HXHeader header in this.mHXData.Headers)
            {
                if (header.HeaderNumber == inHeaderData[2])
                {
                    currentHeader = (HXHeader)header.Clone();
                }
            }

            // get deltax based on segment length approach.
            double maxZ = 0;
            // An intermediate header is modelled in three parts, in order: outlet-style collection
            // over the upstream tubes, an optional horizontal run, then inlet-style distribution
            // over the downstream tubes.
            double minZ = 1000;

            foreach (int tube in currentHeader.UpStreamTubes)
            {
				MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (tinfo.CenterLocation.Y > maxZ)
                    maxZ = tinfo.CenterLocation.Y;
                if (tinfo.CenterLocation.Y < minZ)
                {
                    minZ = tinfo.CenterLocation.Y;
                }
            }
            HeaderDPInputs.SegmentLength = maxZ - minZ;

            pressure0 -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, Nup);

            // get the minimum values
            double minX = 10000;
            double minX1 = 0;
            double maxTubeWidth = 0;
            foreach (int tube in currentHeader.UpStreamTubes)
            {
				MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (tinfo.CenterLocation.X > minX1)
                    minX1 = tinfo.CenterLocation.X;
                if (tinfo.CenterLocation.X < minX)
                    minX = tinfo.CenterLocation.X;
                if (tinfo.TubeWidth > maxTubeWidth)
                    maxTubeWidth = tinfo.TubeWidth;
            }

            foreach (int tube in currentHeader.DownStreamTubes)
            {
				MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (tinfo.CenterLocation.X > minX1)
                    minX1 = tinfo.CenterLocation.X;
                if (tinfo.CenterLocation.X < minX)
                    minX = tinfo.CenterLocation.X;
                if (tinfo.TubeWidth > maxTubeWidth)
                    maxTubeWidth = tinfo.TubeWidth;
            }
            // A horizontal run is added only when the X spread reaches the widest tube. Centres at
            // 0.0 and 0.03 with width 0.02 add one step of length 0.03 at the full flow left by
            // the collection part.
            if ((minX1 - minX) >= maxTubeWidth)
            {
                HeaderDPInputs.SegmentLength = minX1 - minX;
				HeaderDPInputs.Pressure = pressure0;
                pressure0 -= CalculateCommonHeaderDP(HeaderDPInputs);
            }

            maxZ = 0;
            minZ = 1000;
            // calculate  the inlet dp at the second positions
            foreach (int tube in currentHeader.DownStreamTubes)
            {
				MCTubeInfo tinfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (tinfo.CenterLocation.Y > maxZ)
                    maxZ = tinfo.CenterLocation.Y;
                if (tinfo.CenterLocation.Y < minZ)
                {
                    minZ = tinfo.CenterLocation.Y;
                }
            }
            HeaderDPInputs.SegmentLength = maxZ - minZ;
            // The distribution part starts from the MassFlowRate left on the inputs by the earlier
            // parts.
            pressure0 -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, MidDownStreamTube, Ndown);

            deltaDP = pressure - pressure0;

            return deltaDP;
        }

        /// <summary>
        /// Calculates the contraction pressure drop from a header into its tubes.
        /// </summary>
		protected virtual double CalculateContractionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            int Ndown = inHeaderData[1];
            double gdot = HeaderDPInputs.MassFlowRate;
            // mass flow is divided by header size to obtain tube mass flow.
			double mdotpertube = gdot/ Ndown;
			
            // Every downstream tube is assumed to carry the same flow, the header flow divided by
            // Ndown. Ndown of zero makes the flow infinite.
            return CalculateContractionDP(inHeaderData, HeaderDPInputs, Ndown, mdotpertube);
        }

        private double CalculateContractionDP(int[] inHeaderData,
            RefrigerantHTCDPInputs HeaderDPInputs, int Ndown, double mdotpertube)
        {

            double deltaDP;
            double enthalpy, T0 = 0, q0 = 0;
            double pressure1;
            double pressure0;

            enthalpy = HeaderDPInputs.Enthalpy;
            pressure0 = HeaderDPInputs.Pressure;
            pressure1 = HeaderDPInputs.Pressure;

            // The port geometry comes from the IntermediatePort of the tube named by
            // HeaderDPInputs.TubeNumber, which the caller must set.
            MCTubeInfo tubeinfo = mHXData.TubesInfo[HeaderDPInputs.TubeNumber] as MCTubeInfo;

            HeaderDPInputs.TubePortCrossSectionArea = tubeinfo.IntermediatePort.CalculatedPortCS;
            HeaderDPInputs.TubePortHydraulicDiameter = tubeinfo.IntermediatePort.CalculatedPortDh; // make sure rectengular is being calculated correctly

            // Flow is split again across the ports of one tube. 0.1 kg/s, 10 tubes and 20 ports
            // give 0.0005 kg/s per port.
            HeaderDPInputs.MassFlowRate = mdotpertube / tubeinfo.NPorts;

            double rhoL = 0.0, rhoV = 0.0;
            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(this.mRefrigerant))
            {
                q0 = -1;
                T0 = HeaderDPInputs.Temperature;
            }
            else
            {
                double rhom = 0.0;

                HXFluidPropertiesHelper.PhFlash(this.mBRITERIOProps, pressure1, enthalpy,
                    ref T0, ref rhoV, ref q0, ref rhom, this.mRefrigerant);
            }

            if (q0 <= 0.0)
            {
                if (BRITERIOProps.IsGlycol(this.mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(this.mRefrigerant))
                {
                    double cpmix = 0, mul = 0, kl = 0, sigma = 0;
                    HXFluidPropertiesHelper.CalculatePTProperties(this.mBRITERIOProps, this.mRefrigerant,
                        pressure1, T0, ref q0, ref rhoL, ref cpmix, ref mul, ref kl, ref sigma);
                    
                    HeaderDPInputs.Density = rhoL;
                    HeaderDPInputs.LiquidDensity = rhoL;
                }
                else
                {
                    HeaderDPInputs.LiquidDensity = rhoV;
                    HeaderDPInputs.Density = HeaderDPInputs.LiquidDensity;
                }
                pressure1 -= mCorrelations.GetRLHeaderContractionDP(HeaderDPInputs);
            }
            else if (q0 >= 1)
            {
                HeaderDPInputs.VaporDensity = rhoV;
                HeaderDPInputs.Density = HeaderDPInputs.VaporDensity;
                pressure1 -= mCorrelations.GetRVHeaderContractionDP(HeaderDPInputs);
            }
            else
            {
                HeaderDPInputs.Quality = q0;
                // Two-phase contraction uses saturated densities at the header pressure.
                HeaderDPInputs.LiquidDensity = this.mBRITERIOProps.rhofP(pressure1, this.mRefrigerant);
                HeaderDPInputs.VaporDensity = this.mBRITERIOProps.rhogP(pressure1, this.mRefrigerant);

                pressure1 -= mCorrelations.GetRTPHeaderContractionDP(HeaderDPInputs);
            }

            // The loss is returned as a positive drop.
            deltaDP = pressure0 - pressure1;
            return deltaDP;
        }

        private void CalculateAllHeadersCharge()
        {
            double headerFlowRate;//header mass flow rate
            double headerenth;
            double headerPsum;
            double headeravgP;
            double headeravgh;
            double headerVolume;
            double headerD;
            double headerT;

            foreach (HXHeader header in this.mHXData.Headers)
            {
                headerFlowRate = 0;
				headerenth = 0;
				headerPsum = 0;
				headeravgP = 0;
				headeravgh = 0;
				headerVolume = 0;
				headerD = 0;
                headerT = 0;

                headerD = header.HeaderDiameter;
                // A header without a diameter uses the coil tube width as its diameter for the
                // charge volume.
                if (headerD == 0) 
                {
                    headerD = this.mHXData.MicrochannelGeometryData.TubeWidth;
                }

                // Volume is the circle area times the number of connected tubes times the tube
                // vertical spacing. D = 0.02, 10 tubes and a spacing of 0.01 give 3.14e-4 × 10 ×
                // 0.01 = 3.14e-5 m³.
                headerVolume = Math.PI * 0.25 * headerD * headerD
                    * ((double)header.UpStreamTubes.Count + (double)header.DownStreamTubes.Count) * this.mHXData.MicrochannelGeometryData.TubeVerticalSpacing;

                // mass flow weighted average pressure, enthalpy and temperature of the connected tubes.
                if (header.UpStreamTubes.Count == 0) //inlet headers
                {
					// Headers with no upstream tubes average the inlet states of their downstream
					// tubes. All other headers use their upstream tubes. P, h and T are weighted
					// by tube mass flow, and zero total flow gives NaN.
					for (int i = 0; i < header.DownStreamTubes.Count; i++)
					{
						headerFlowRate += Tubes[(int)header.DownStreamTubes[i]].MassflowRate;
						headerenth += Tubes[(int)header.DownStreamTubes[i]].MassflowRate * Tubes[(int)header.DownStreamTubes[i]].RInlet.h;
						headerPsum += Tubes[(int)header.DownStreamTubes[i]].RInlet.P * Tubes[(int)header.DownStreamTubes[i]].MassflowRate;
						headerT += Tubes[(int)header.DownStreamTubes[i]].MassflowRate * Tubes[(int)header.DownStreamTubes[i]].RInlet.T;
					}

                    headeravgP = headerPsum / headerFlowRate;
                    headeravgh = headerenth / headerFlowRate;
                    headerT /= headerFlowRate;
                }
                else
                {
                    headerT = 0;
                    for (int i = 0; i < header.UpStreamTubes.Count; i++)
                    {
						headerFlowRate += Tubes[(int)header.UpStreamTubes[i]].MassflowRate;
						headerenth += Tubes[(int)header.UpStreamTubes[i]].MassflowRate * Tubes[(int)header.UpStreamTubes[i]].ROutlet.h;
						headerPsum += Tubes[(int)header.UpStreamTubes[i]].ROutlet.P * Tubes[(int)header.UpStreamTubes[i]].MassflowRate;
						headerT += Tubes[(int)header.UpStreamTubes[i]].MassflowRate * Tubes[(int)header.UpStreamTubes[i]].ROutlet.T;
					}

                    headeravgP = headerPsum / headerFlowRate;
                    headeravgh = headerenth / headerFlowRate;
                    headerT /= headerFlowRate;
                }

                // Glycols and user fluids are charged at the liquid density found at the averaged
                // pressure and temperature.
                if (BRITERIOProps.IsGlycol(this.mRefrigerant) ||
                    BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                {
                    double quality = 0, rhoL = 0, cpmix = 0, mul = 0, kl = 0, sigma = 0;
                    HXFluidPropertiesHelper.CalculatePTProperties(this.mBRITERIOProps, this.mRefrigerant, headeravgP,
                        headerT, ref quality, ref rhoL, ref cpmix, ref mul, ref kl, ref sigma);

                    header.Charge = headerVolume * rhoL;
                }
                else
                {
                    header.Charge = CalculateHeaderCharge(headeravgP, headeravgh, headerFlowRate, headerVolume, headerD);
                }
            }
        }
        private double CalculateHeaderCharge(double headeravgP, double headeravgh, double headermfr, double headerVol, double headerD)
        {
            double rhol = 0;
            double T = 0;
            double rhog = 0;
            double rhoBulk = 0;
            double quality = 0;

            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(this.mRefrigerant))
            {
                quality = -1;
            }
            else
            {
                HXFluidPropertiesHelper.PhFlash(this.mBRITERIOProps, headeravgP, headeravgh,
                    ref T, ref rhog, ref quality, ref rhol, this.mRefrigerant);
            }
            VoidFractionInputs inputs = new VoidFractionInputs();

            // Air and single-phase states take the flashed density times the volume. The value
            // returned is a mass, not a density.
            if (mRefrigerant == Refrigerant.Air)
            {
                rhoBulk = rhog * headerVol;
            }
            else if (quality >= 1.0 || quality <= 0)  // gaseous or liquid phase
            {
                rhoBulk = rhog * headerVol;
            }
            else
            {
                // For two-phase headers, charge is (1 - α)·ρL·V + α·ρV·V. With α = 0.8, ρL = 1100,
                // ρV = 50 and V = 3.14e-5 m³, this gives (220 + 40) × 3.14e-5 = 0.0082 kg.
                inputs.TubeID = headerD;
                inputs.MassFlowRate = headermfr;
                inputs.Quality = quality;
                HXSegment.FillTwoPhaseVFProperties(this.mBRITERIOProps, this.mRefrigerant, headeravgP, inputs);
                double voidfraction = mCorrelations.GetVoidFraction(inputs);
                double rhoWater = (1 - voidfraction) * inputs.LiquidDensity * headerVol;
                double rhoSteam = voidfraction * inputs.VaporDensity * headerVol;

                rhoBulk = rhoWater + rhoSteam;
            }
            return rhoBulk;
        }

        #endregion

        #region LH_Testing

        StreamWriter sw2;

        /// <summary>
		/// Opens the energy balance log file and writes its header line.
		/// </summary>
		public void LHtesting20110505()
        {
            // Each call opens a new log file whose name includes the time of day. The folder must
            // already exist.
            this.sw2 = new StreamWriter(string.Format(@"C:\temp\201106010AllPORTS_energybalance-{0}.txt", 
                DateTime.Now.ToString("HHmmss")));
            string header = string.Format("Q_ref\tQ_air\tDifference\timbalance\ttube\tseg\tport");
            sw2.WriteLine(header);
        }

        /// <summary>
		/// Closes the energy balance log file.
		/// </summary>
		public void LHDispose()
		{
            // This must follow LHtesting20110505, because sw2 is null otherwise.
            this.sw2.Close();

            this.sw2 = null;
        }

		/// <summary>
		///	Writes the refrigerant and air side heat load of every port to the energy balance log file.
		/// </summary>
		public void energybalancecheck()
        {
            // The log is opened and closed within this one call.
            this.LHtesting20110505();
			int i, j, k;
            for (i = 1; i <= this.NTubes ; i++)
            { 
                
				for (j = 1; j <= this.NSegs; j++)
				{
					for (k = 1; k <= this.Tubes[i].Segments[j].Ports.Count-1; k++)
					{
						// air
						double Q = (this.Tubes[i].Segments[j].Ports[k].AirTopIn.h - this.Tubes[i].Segments[j].Ports[k].AirTopOut.h) * this.Tubes[i].Segments[j].Ports[k].AirTopIn.MassFlowRateAir;
						// The air-side load is inlet minus outlet enthalpy times the moist-air
						// flow, per side. The refrigerant load is outlet minus inlet enthalpy
						// times the port flow.
						double Q2 = (this.Tubes[i].Segments[j].Ports[k].AirBottomIn.h - this.Tubes[i].Segments[j].Ports[k].AirBottomOut.h) * this.Tubes[i].Segments[j].Ports[k].AirBottomIn.MassFlowRateAir;
						double Qair = Q + Q2;

						// refrigerant
						double Qref = (this.Tubes[i].Segments[j].Ports[k].ROutlet.h - this.Tubes[i].Segments[j].Ports[k].RInlet.h) * this.Tubes[i].Segments[j].Ports[k].MassflowRate;

						// difference
						double Qdiff = Qref - Qair;

						// The imbalance is relative to the mean of the two loads. Qref 100 W and
						// Qair 98 W give 2 / 99 = 0.0202. Zero loads write NaN or infinity.
						double div = 0.5 * (Qair + Qref);
						// imbalance
						double Qimbalance = Qdiff / div;
						string line = "{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}";
						string linefull = string.Format(line, Qref, Qair, Qdiff, Qimbalance, i, j, k);
	
						this.sw2.WriteLine(linefull);
					} // end for ports
				} // end for segments
			} // end for tubes

			this.LHDispose();
		}
		#endregion
	}
}
