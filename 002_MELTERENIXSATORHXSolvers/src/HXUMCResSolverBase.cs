/*
 * Holds the shared state of a microchannel heat exchanger solver resolved down to individual
 * ports, and the setup steps that fill that state from an HXData input. The assign methods copy
 * streams, inlet air profiles, geometry, correlation choices and property-library settings into
 * protected fields that the other parts of the class read. Air profile arrays are indexed [tube,
 * segment] and geometry arrays [tube, segment, port], all from 1 with slot 0 unused.
 * AssignAirSideData and AssignHTCDPVFData read mHXData, so mHXData must be set before they run, as
 * SetCoilInputs does. Dispose releases the property library and drops the tube list. The residual
 * hooks and boundary condition overrides here do nothing or return zero until a derived solver
 * overrides them.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using MELTEREN.HX;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Base solver class for microchannel heat exchangers resolved down to the port level.
    /// </summary>
    public partial class HXUMCResSolverBase : HXSolver
    {
        /// <summary>
        /// Tube side fluid. AssignStreams casts it from the flow data only after finding that the
        /// integer is a defined Refrigerant member. Every property and correlation call in the
        /// solver passes it.
        /// </summary>
        protected Refrigerant mRefrigerant;
        /// <summary>
        /// Inlet relative humidity of the air channel above each tube, indexed [tube, segment].
        /// InitializeAirSide clears it when the shell side fluid is not air, so the psychrometric
        /// calls then get zero humidity.
        /// </summary>
        protected double[,] mTopRHAir;
        protected double[,] mBottomRHAir;
        /// <summary>
        /// Inlet air temperature above each tube, indexed [tube, segment]. AssignAirSideData fills
        /// entries left at zero by the input with the [1, 1] value.
        /// </summary>
        protected double[,] mTopTAir;
        protected double[,] mBottomTAir;
        /// <summary>
        /// Face velocity of the air above each tube, indexed [tube, segment]. It sets the channel
        /// mass flow in InitializeAirSide and the correlation velocity in CalculateAirHTC.
        /// </summary>
        protected double[,] mTopVAir;
        protected double[,] mBottomVAir;
        protected HXAirSideData mAirSideData;
        /// <summary>
        /// Both inlet pressures are set from the single air side pressure. InitializeAirSide copies
        /// them onto the top and bottom air inlet state of every port.
        /// </summary>
        protected double mTopAirInletPressurePa;
        protected double mBottomAirInletPressurePa;
        /// <summary>
        /// Per-port geometry from HXGeometryCalculator.GetUMCTubeGeometry, indexed [tube, segment,
        /// port]. The arrays are sized by the largest port count, so a tube with fewer ports keeps
        /// zeros past its last port.
        /// </summary>
        protected double[,,] mFinRatioBottom;
        protected double[,,] mFinRatioTop;
        protected double[,,] mMinFlowAreaTop;
        protected double[,,] mMinFlowAreaBottom;
        /// <summary>
        /// Primary area above and below each port. SetPortInputsData passes it as TopAreaPrimary
        /// and BottomAreaPrimary, and CalculateDimensions sums it into mTubeArea.
        /// </summary>
        protected double[,,] mApTop;
        protected double[,,] mApBottom;
        /// <summary>
        /// Passed to each port as AreaInternal. CalculateDimensions adds twice each value into
        /// mRefrigerantHTArea.
        /// </summary>
        protected double[,,] mAi;
        protected double[,,] mFinAreaTop;
        protected double[,,] mFinAreaBottom;
        protected double[,,] mFaceAreaTop;
        protected double[,,] mFaceAreaBottom;
        /// <summary>
        /// Sum and maximum of the per-segment port counts, found in CalculateDimensions. The
        /// maximum sizes the port dimension of all the geometry arrays.
        /// </summary>
        protected int mTotalPort;
        protected int mMaxPort;
        /// <summary>
        /// Tube vertical spacing taken from the cloned geometry data. mSl below takes the bank
        /// horizontal spacing the same way.
        /// </summary>
        protected double mSt;
        protected double mSl;
        /// <summary>
        /// Set false at the start of SetCoilInputs and true only after every assign step has
        /// succeeded.
        /// </summary>
        protected bool mIsReadyToRun;
        /// <summary>
        /// Coil totals summed over all ports in CalculateDimensions: fin area here, and primary
        /// tube area in mTubeArea.
        /// </summary>
        protected double mFinArea;
        protected double mTubeArea;
        protected double mFinHeight;
        protected double mFinWidth;
        /// <summary>
        /// Face area seen by the coil inlet air only. It sums the port 1 face areas of each
        /// channel, each scaled by the part of the channel not covered by an upstream tube.
        /// </summary>
        protected double mFaceArea;
        protected double mMinFreeFlowArea;
        /// <summary>
        /// Air side pressure drop of the whole coil: the sum of the bank drops from CalculateAirDP.
        /// </summary>
        protected double mAirDP;
        protected double mAvgAirHTC;
        protected double mAvgFinEfficiency;
        protected double mAvgRLHTC;
        protected double mAvgRTPHTC;
        protected double mAvgRVHTC;
        protected double mAvgRHTC;
        /// <summary>
        /// Percentage of ports whose inlet quality is zero or below, from
        /// UpdateAggregateProperties. The two-phase and vapor fields below use the same port count
        /// rule.
        /// </summary>
        protected double mLiquidLength;
        protected double mTwophaseLength;
        protected double mVaporLength;
        /// <summary>
        /// Heat loads per phase, summed over ports in UpdateAggregateProperties. The charge fields
        /// below are summed the same way.
        /// </summary>
        protected double mRLHeatLoad;
        protected double mRTPHeatLoad;
        protected double mRVHeatLoad;
        protected double mRLCharge;
        protected double mRTPCharge;
        protected double mRVCharge;
        /// <summary>
        /// Absolute difference between bubble point temperatures at the averaged inlet and outlet
        /// pressures, from UpdateRefrigerantIOStates. Above the critical pressure, actual
        /// temperatures stand in for the bubble points.
        /// </summary>
        protected double mAvgRefSatTemperatureDrop;
        protected double mAvgRefrigerantOutT;
        protected double mAvgRefrigerantOutP;
        protected double mAvgRefrigerantOuth;
        protected double mAvgRefrigerantOutx;
        protected double mAvgRefrigerantInletP;
        protected double mAvgRefrigerantInh;
        protected double mAvgRefrigerantInx;
        protected double mAvgAirHTCRe;
        protected double mAvgAirDPRe;
        protected double mAvgAirfFactor;
        protected double mAvgAirjFactor;
        protected double mAvgAirOutT;
        /// <summary>
        /// Total refrigerant inlet flow. UpdateRefrigerantIOStates sums it over the inlet streams,
        /// and SumAggregateProperties recomputes it from the streams.
        /// </summary>
        protected double mTotalInletRefrigerantFlow;
        protected double mOverallOutletSatDelta;
        protected double mAvgFinEffectiveness;
        protected double mAvgTwoPhaseTemperature;
        protected double mAvgRDP;
        protected double mAvgAirOutRH;
        protected double mAvgAirOutWB;
        protected double mAvgAirOuth;
        /// <summary>
        /// Sum over ports of primary area times fin ratio, top and bottom, set in
        /// CalculateDimensions and reported as the total heat transfer area.
        /// </summary>
        protected double mTotalArea;
        /// <summary>
        /// Inlet air volume flow through the exposed face area. The standard volume flow and the
        /// mass flow below are derived from it with one density evaluated at 101325 Pa.
        /// </summary>
        protected double mAirVolumeFlow;
        protected double mAirStdVolumeFlow;
        protected double mAirMassFlowRate;
        protected double mFinMatlVolume;
        protected double mTubeMatlVolume;
        protected double mBendMatlVolume;
        protected double mFinAreaToSheetArea;
        protected double mARIAp;
        protected double mARIAs;
        protected double mCoilCostSimple;
        protected double mCoilCostUser;
        /// <summary>
        /// Tube charges plus every header's charge, summed in SumAggregateProperties. The other
        /// sums here total the tube values in the same loop.
        /// </summary>
        protected double mSumCharge;
        protected double mSumHeatLoad;
        protected double mSumLatentLoad;
        protected double mSumSensibleHeatLoad;
        protected double mSumCondensate;
        protected double mOverallEffectiveness;
        protected double mSumTubeCondensate;
        protected double mAvgAirV;
        protected double mAvgAirT;
        protected double mAvgAirRH;
        protected double mVolume;
        protected double mAvgAirInletMassflow;
        protected double mAvgAirInletCp;
        protected double mAvgRefrigerantInletMdot;
        protected double mAvgRefrigerantInletCp;
        protected double mAvgRefrigerantInletT;
        /// <summary>
        /// Critical point found once in SetPortInputsData and copied into the inputs of every port.
        /// </summary>
        protected double mPCrit;
        protected double mTCrit;
        protected double mrhoCrit;
        /// <summary>
        /// Correlation selections copied from HXData in AssignHTCDPVFData before the matching
        /// initialization calls on mCorrelations.
        /// </summary>
        private HXHTCDPData mHTCData;
        private HXHTCDPData mDPData;
        private HXHTCDPData mBendDPData;
        private HXHTCDPData mVFData;
        private HXHTCDPData mHCDPData;
        /// <summary>
        /// Inlet and outlet stream lists taken from the input. ValidateJTA checks tube ends against
        /// them, and UpdateRefrigerantIOStates writes their resulting states.
        /// </summary>
        protected HXStreams mInletStreams;
        protected HXStreams mOutletStreams;
        protected HXFlowData mFlowData;
        /// <summary>
        /// Air side residual of the final iteration. Needed to populate results.
        /// </summary>
        protected double mResidualAirFinal;
        /// <summary>
        /// Contains the staistic after the iteration is complete. Needed to populate results.
        /// </summary>
        protected double mResidualRefHydraulicFinal;
        /// <summary>
        /// Junction-tube array indexed [junction, tube] from 1. A -1 marks a tube whose flow leaves
        /// into the junction, and a 1 marks a tube the junction feeds. ValidateJTA and
        /// TrackTubeDirection read only these two values.
        /// </summary>
        protected int[,] mJTA;
        /// <summary>
        /// Keyed by air channel number: 2t - 1 is the channel above tube t and 2t the channel below
        /// it. Each value maps the overlapping channels of other tubes with a smaller centre X to
        /// the fraction of this channel's height they share. mAirdownsTube holds the same data for
        /// a larger centre X.
        /// </summary>
        protected Dictionary<int, Dictionary<int, double>> mAirupsTube;
        protected Dictionary<int, Dictionary<int, double>> mAirdownsTube;
        /// <summary>
        /// The nearest tube above (or below) each tube whose centre X lies inside this tube's
        /// width, or 0 when there is none. A 0 marks the tube as the top or bottom of its stack.
        /// </summary>
        protected Dictionary<int, int> mConductionTopTube;
        protected Dictionary<int, int> mConductionBottomTube;
        /// <summary>
        /// The largest value of NTubes divided by tubes-per-bank over all tubes, using integer
        /// division.
        /// </summary>
        protected int mNbanks;
        /// <summary>
        /// For each tube, the number of tubes whose centre X lies inside its width, itself
        /// included.
        /// </summary>
        protected Dictionary<int, int> mNtubesPerBank;
        /// <summary>
        /// For each tube, the X offset to the nearest tube lying outside its width. When there is a
        /// single bank, it is replaced by the tube's own width.
        /// </summary>
        protected Dictionary<int, double> mHorizontalSpacing;
        /// <summary>
        /// Maps each bank number, from 1, to that bank's tubes and the larger fin depth of each
        /// tube. CalculateAirDP evaluates one pressure drop per entry.
        /// </summary>
        protected Dictionary<int, Dictionary<int, double>> mBankFinDepth;
        /// <summary>
        /// Clone of the input geometry, taken in AssignGeometryData.
        /// </summary>
        protected HXMicrochannelGeometryData mMCGeometryData;
        private HXLibraryPaths mLibraryPaths;
        /// <summary>
        /// Set once Dispose(true) has released the property library.
        /// </summary>
        private bool mDisposed;
        protected HXUpdateDelegate mUpdateDelegate;
        protected HXCancelDelegate mCancelDelegate;
        protected Type mSegmentType;
        protected Type mTubeType;
        private int mErrorCode;
        /// <summary>
        /// Tube list that Dispose clears and drops. The calculation methods use the Tubes list
        /// instead.
        /// </summary>
        protected TubeList mTubes;
        protected HXData mHXData;
        protected int mTubeCount;
        protected HXFinData mFinData;
        protected object mUserData;
        /// <summary>
        /// Property library wrapper. It is created on the first AssignLibraryPaths call, reused
        /// after that, and disposed in Dispose.
        /// </summary>
        protected BRITERIOProps mBRITERIOProps;
        /// <summary>
        /// Moist air property object, created at the end of AssignLibraryPaths. The air side,
        /// geometry and results methods all call it, so they need that method to have run.
        /// </summary>
        protected CAIRITF mAirProps;
        /// <summary>
        /// Correlation set built for the coil type in AssignHTCDPVFData and shared with every
        /// segment and port.
        /// </summary>
        protected HXTFMCCorrelations mCorrelations;

        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, HXStreamState> mHeaderInletState = new Dictionary<int, HXStreamState>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, HXStreamState> mHeaderOutletState = new Dictionary<int, HXStreamState>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderFrictionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mTube_Header_ExpansionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeader_Tube_ContractionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderEntryExpansionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderExitContractionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderInletFrictionDP = new Dictionary<int, double>();
        /// <summary>
        /// Needed to track header statistics.
        /// </summary>
        protected Dictionary<int, double> mHeaderOutletFrictionDP = new Dictionary<int, double>();

        /// <summary>
        /// Secondary (shell side) fluid, air by default.
        /// </summary>
        protected Refrigerant mSecondaryFluid = Refrigerant.R114_Air;
        /// <summary>
        /// Number of iterations for resolves.
        /// </summary>
        protected int mMaxResolves = 50;
        /// <summary>
        /// Convergence criterian - energy balance.
        /// </summary>
        protected double mEnergyBalanceResidual = 0.0001;
        /// <summary>
        /// Convergence criteria - refrigerant hydraulic.
        /// </summary>
        protected double mhRefResidual = 1E-07;

        /// <summary>
        /// Switch used by SumAggregateProperties for verbose per-tube traces. Its setter ignores
        /// null, but Dispose sets the field to null.
        /// </summary>
        private TraceSwitch mTraceDetails = new TraceSwitch("CoilDesignerSolver", "Trace for CoilDesigner");
        private string mErrorMessage = "";
        /// <summary>
        /// Tube models read by every calculation, indexed from 1. Loops that stop at Tubes.Count -
        /// 1 expect one extra entry at slot 0.
        /// </summary>
        protected readonly List<IHXUMCTube> Tubes = new List<IHXUMCTube>();

        /// <summary>
        /// Gets the number of inlet streams.
        /// </summary>
        protected int NInletStreams
        {
            get { return mInletStreams.Count; }
        }

        /// <summary>
        /// Gets the number of outlet streams.
        /// </summary>
        protected int NOutletStreams
        {
            get { return mOutletStreams.Count; }
        }

        /// <summary>
        /// Gets the number of junctions.
        /// </summary>
        protected int NJunctions
        {
            get
            {
                // Unlike NTubes, this checks for missing input data and reports zero junctions
                // instead of throwing.
                if (mHXData != null)
                    return mHXData.TotalJunctions;
                else
                    return 0;
            }
        }

        /// <summary>
        /// Gets the number of tubes.
        /// </summary>
        protected int NTubes
        {
            get { return mHXData.TotalTubes; }
        }

        /// <summary>
        /// Gets the number of geometric segments used to solve the heat exchanger model.
        /// </summary>
        protected int NSegs
        {
            get { return mHXData.NSegments; }
        }

        /// <summary>
        /// Assigns flow stream informaiton.
        /// </summary>
        /// <param name="hxData"></param>
        /// <returns></returns>
        protected virtual bool AssignStreams(HXData hxData)
        {
            // Streams are stored before the fluid checks, so they are kept even when the method
            // returns false.
            mFlowData = hxData.FlowData;
            mInletStreams = hxData.InletStreams;
            mOutletStreams = hxData.OutletStreams;

            //Before returning, excercise sanity checks.
            if (!Enum.IsDefined(typeof(Refrigerant), mFlowData.TubeSideFluid))
            {
                return false;
            }
            else
            {
                // Enum.IsDefined guards the cast. An integer with no Refrigerant member makes the
                // method return false and leaves mRefrigerant unchanged.
                mRefrigerant = (Refrigerant)mFlowData.TubeSideFluid;
            }
            // The shell side value gets the same check. A false return leaves mSecondaryFluid at
            // its previous value, which is air when nothing set it before.
            if (!Enum.IsDefined(typeof(Refrigerant), mFlowData.ShellSideFluid))
            {
                return false;
            }
            else
            {
                mSecondaryFluid = (Refrigerant)mFlowData.ShellSideFluid;
            }
            //One final coder error proofing as custom requires adding code.
            if (mSecondaryFluid != Refrigerant.R103_Water && mSecondaryFluid != Refrigerant.R83_EthyleneGlycol_50percent && mSecondaryFluid != Refrigerant.R114_Air)
            {
                // Only water, the 50 percent ethylene glycol and air pass; any other defined
                // member throws instead of returning false. UpdateRefrigerantIOStates has a branch
                // for each of these three.
                throw new ApplicationException("This type of secondary fluid is not supported.");
            }
            return true;
        }

        /// <summary>
        /// Assigns the air side data as full (tube, segment) arrays for the top and bottom air streams.
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignAirSideData(HXData hxData)
        {
            //Focus is on air side.
            mAirSideData = hxData.AirSideData;
            //This solver is segmented in both directions.
            //Therefore we need a full size array.
            int nheatexchanger = mHXData.TotalTubes;
            int nsegs = mHXData.NSegments;
            // One extra row and column let tube and segment indices start at 1.
            mTopVAir = new double[nheatexchanger + 1, nsegs + 1];
            mTopTAir = new double[nheatexchanger + 1, nsegs + 1];
            mTopRHAir = new double[nheatexchanger + 1, nsegs + 1];
            mBottomVAir = new double[nheatexchanger + 1, nsegs + 1];
            mBottomTAir = new double[nheatexchanger + 1, nsegs + 1];
            mBottomRHAir = new double[nheatexchanger + 1, nsegs + 1];

            //Obtain the 2D values.
            hxData.AirSideData.GetAirVelocity(mTopVAir);
            hxData.AirSideData.GetAirTemperature(mTopTAir);
            hxData.AirSideData.GetAirMoisture(mTopRHAir);
            // The bottom arrays are filled by the same getters as the top ones, so both channels
            // of a tube start from the same inlet profile.
            hxData.AirSideData.GetAirVelocity(mBottomVAir);
            hxData.AirSideData.GetAirTemperature(mBottomTAir);
            hxData.AirSideData.GetAirMoisture(mBottomRHAir);

            //populate incomplete switches of 2D array.
            for (int i = 1; i <= NTubes; i++)
            {
                for (int j = 1; j <= nsegs; j++)
                {
                    // A zero entry counts as unspecified and takes the [1, 1] value. If only [1,
                    // 1] holds 1.5 m/s, every velocity becomes 1.5 m/s. A real zero, such as 0 %
                    // humidity, is replaced the same way.
                    if (mTopVAir[i, j] == 0.0)
                        mTopVAir[i, j] = mTopVAir[1, 1];
                    if (mTopTAir[i, j] == 0.0)
                        mTopTAir[i, j] = mTopTAir[1, 1];
                    if (mTopRHAir[i, j] == 0.0)
                        mTopRHAir[i, j] = mTopRHAir[1, 1];
                    if (mBottomVAir[i, j] == 0.0)
                        mBottomVAir[i, j] = mBottomVAir[1, 1];
                    if (mBottomTAir[i, j] == 0.0)
                        mBottomTAir[i, j] = mBottomTAir[1, 1];
                    if (mBottomRHAir[i, j] == 0.0)
                        mBottomRHAir[i, j] = mBottomRHAir[1, 1];
                }
            }
            // Top and bottom channels share the one inlet air pressure.
            mTopAirInletPressurePa = hxData.AirSideData.Pressure;
            mBottomAirInletPressurePa = hxData.AirSideData.Pressure;
        }
        /// <summary>
        /// Initializes correlation data for heat transfer coefficients and pressure drops.
        /// </summary>
        /// <param name="hxData"></param>
        /// <returns></returns>
        protected bool AssignHTCDPVFData(HXData hxData)
        {
            // A new correlation object is built on each call, so any earlier initialization is
            // discarded.
            mCorrelations = new HXTFMCCorrelations(hxData.HXType);
            mHTCData = hxData.HTCData;
            mDPData = hxData.DPData;
            mBendDPData = hxData.BendDPData;
            mVFData = hxData.VFData;
            mHCDPData = hxData.HCDPData;
            // HTC and pressure drop failures record code -7229 with the correlation message, which
            // SetCoilInputs adds to its exception. Bend, void fraction and header failures return
            // false without setting an error.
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
                return false;

            if (!mCorrelations.InitializeVoidFraction(mVFData))
                return false;

            // Header pressure drop data is read from mHXData, not from the hxData argument, so
            // both must refer to the same input.
            if (!mCorrelations.InitializeAllHeaderDP(mHXData.HCDPData, mHXData.HDREDPData, mHXData.HDRCExitDPData, mHXData.HDREEntryDPData))
                return false;
            return true;
        }

        /// <summary>
        /// Assigns geometry data. 
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // The geometry is taken as a clone. mJTA instead keeps a reference to the input's own
            // array, which ValidateJTA and TrackTubeDirection read.
            mMCGeometryData = (HXMicrochannelGeometryData)hxData.MicrochannelGeometryData.Clone();
            mSt = mMCGeometryData.TubeVerticalSpacing;
            mSl = mMCGeometryData.BankHorizontalSpacing;
            mJTA = hxData.JTA;
        }

        /// <summary>
        /// Assigns the library paths.
        /// </summary>
        /// <param name="hxData"></param>
        /// <returns>Returns true if all files were specified and is ready to fetch properties, false otherwise.</returns>
        protected bool AssignLibraryPaths(HXData hxData)
        {
            mLibraryPaths = hxData.LibraryPaths;

            // The property object is created only when absent and is reused on later calls.
            if (mBRITERIOProps == null)
            {
                mBRITERIOProps = new BRITERIOProps();
            }
            // ForceSetupCall is set here before Initialize, and again at the end after the fluid
            // and library choices below have been applied.
            mBRITERIOProps.ForceSetupCall = true;
            mBRITERIOProps.IgnoreMixingParameterWarning = mHXData.SolverParameters.IgnoreBRITERIOPropsMixtureParameterWarning;
            // A failed initialization only traces and returns false. SetCoilInputs turns that into
            // an exception that names both paths.
            if (!mBRITERIOProps.Initialize((string)mLibraryPaths.PropertyLibraryPath.Clone(), (string)mLibraryPaths.PropertyLibraryDataPath.Clone()))
            {

                Trace.WriteLine("Failed to initialize BRITERIOProps with paths :" + mLibraryPaths.PropertyLibraryPath + "\n and \n" + mLibraryPaths.PropertyLibraryDataPath);

                return false;
            }
            // A custom mixture is built from a clone of the flow data mixture. Failure throws
            // rather than returning false.
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.CustomMixture)
            {
                bool success = mBRITERIOProps.CreateRefpropMixture((FluidMixture)mHXData.FlowData.FluidMixture.Clone());
                if (!success)
                {
                    Trace.WriteLine(Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
                    throw new ApplicationException(Properties.Resources.ERR_INIT_REFPROP_MIXTURE);
                }
            }

            // The user fluid and user mixture options point the library at the same flow data file
            // path, as a fluid file or as a mixture file.
            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.UserRefprop1)
            {
                mBRITERIOProps.RefpropUserFluidFile = mHXData.FlowData.UserFluidFilePath;
            }

            if (mHXData.FlowData.TubeSideFluid == (int)Refrigerant.UserRefprop2)
            {
                mBRITERIOProps.RefpropUserMixtureFile = mHXData.FlowData.UserFluidFilePath;
            }

            // Library chosen from the application setting. Any other value keeps the library the
            // object already had.
            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.REFPROP)
                mBRITERIOProps.Library = LibraryName.REFPROP;
            else if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.CoolProp)
                mBRITERIOProps.Library = LibraryName.CoolProp;
            else if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.DAT)
                mBRITERIOProps.Library = LibraryName.DAT;

            // HEOS is forced when the application asks for it or when the tube fluid is one of the
            // bicubic or tabular options. This overrides the choice made above.
            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.HEOS ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.BICUBIC_LIBRARY ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.USER_BICUBIC_MODEL ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.TABULAR_LIBRARY ||
                hxData.FlowData.TubeSideFluid == (int)Refrigerant.USER_TABULAR_MODEL)
            {
                mBRITERIOProps.Library = LibraryName.HEOS;
                string filepath = "";
                PropertyInputs units = PropertyInputs.PTxInputs;
                // Only the four table fluids have cases, so a HEOS library setting with any other
                // tube fluid reaches the default and throws.
                switch ((Refrigerant)hxData.FlowData.TubeSideFluid)
                {
                    // Built-in tables use an empty file path and user tables use the flow data
                    // file. Bicubic models take PTx inputs and tabular models take PT inputs.
                    case Refrigerant.BICUBIC_LIBRARY:
                        filepath = "";
                        units = PropertyInputs.PTxInputs;
                        break;
                    case Refrigerant.TABULAR_LIBRARY:
                        filepath = "";
                        units = PropertyInputs.PTInputs;
                        break;
                    case Refrigerant.USER_BICUBIC_MODEL:
                        filepath = hxData.FlowData.UserFluidFilePath;
                        units = PropertyInputs.PTxInputs;
                        break;
                    case Refrigerant.USER_TABULAR_MODEL:
                        filepath = hxData.FlowData.UserFluidFilePath;
                        units = PropertyInputs.PTInputs;
                        break;
                    default:
                        throw new ApplicationException("Invalid user defined fluid option");
                }
                if (!mBRITERIOProps.InitializeLibrary(hxData.FlowData.UserPropertyLibraryPath, "", units, filepath))
                {
                    Trace.WriteLine(Properties.Resources.ERR_INIT_USER_FLUID_LIBRARY);
                    throw new ApplicationException(Properties.Resources.ERR_INIT_USER_FLUID_LIBRARY);
                }

            }

            // The external DLL setting falls back to REFPROP for this solver.
            if (hxData.ApplicationData.PropertyLibraryType == (int)LibraryName.Dymola_Modelica_External_DLL)
                mBRITERIOProps.Library = LibraryName.REFPROP;
            mBRITERIOProps.ForceSetupCall = true;
            // The air property object is created last, only when every step above has passed.
            mAirProps = new CAIRITF();
            return true;
        }

        /// <summary>
        /// Releases the property library and the tube data.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {

            // A call with disposing false clears the references below but leaves mDisposed false,
            // so a later Dispose(true) still releases the property library.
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
                mTraceDetails = null;
                mHXData = null;
                if (mTubes != null)
                {
                    // Entries 1 to Count are set to null before the list is cleared.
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
        /// Builds nothing at this level; the Tubes list has to be filled before the calculation
        /// methods run.
        /// </summary>
        protected override void CreateHX()
        {
        }

        /// <summary>
        /// Gets the critical point of the refrigerant. Fluids without a saturation dome use the critical point of water.
        /// </summary>
        protected virtual void GetCriticalProperties(BRITERIOProps cprops, Refrigerant refrigerant, ref double Pc, ref double Tc, ref double rhoc)
        {
            Refrigerant fluid = refrigerant;
            // UpdateRefrigerantIOStates substitutes R101_R718 for the same three fluid groups, so
            // the critical point stored here matches the one used for outlet saturation deltas.
            if (BRITERIOProps.IsGlycol(refrigerant) || BRITERIOProps.IsUserRefrigerant(refrigerant) || refrigerant == Refrigerant.R114_Air)
            {
                fluid = Refrigerant.R101_R718;
            }
            else
            {
                fluid = refrigerant;
            }
            cprops.CritPTrho(ref Pc, ref Tc, ref rhoc, fluid);
        }

        /// <summary>
        /// The successive update hooks return 0.0 in this class; derived solvers override them.
        /// </summary>
        protected virtual double SuccessiveRefrigerantEnergy()
        {
            return 0.0;
        }

        protected virtual double SuccessiveAirSide()
        {
            return 0.0;
        }

        protected virtual double SuccessiveRefrigerantHydraulic()
        {
            return 0.0;
        }

        /// <summary>
        /// Inlet and outlet boundary condition updates do nothing at this level.
        /// </summary>
        protected override void UpdateInletBC()
        {
        }

        protected override void UpdateOutletBC()
        {
        }
    }
}
