/*
 * Models one microchannel port of a tube segment, carrying refrigerant between a top and a bottom
 * air stream, and works out heat load, outlet states, condensate and refrigerant charge.
 * SetPortInputs copies geometry, fluids and the correlation set from the segment input data.
 * UpdatePortInletProperties then evaluates the inlet refrigerant and air properties and seeds the
 * refrigerant heat transfer coefficient. HOut_1ph, HOut_2ph, GoldSat and the two subdivision
 * methods are protected building blocks that the Energy and Hydraulic overrides can combine; the
 * subdivision methods split a segment where the refrigerant crosses saturation.
 * UpdateOutletProperties flashes the outlet and runs the condensation analysis, and
 * CalculateCharge and AssignPhaseWiseValues turn the results into mass and per-phase totals. The
 * methods talk through shared fields, chiefly mRLocalHTC, UATop/UABottom, mRefHTCInputs, the
 * sub-lengths and the per-side air heat flows, so the order of calls decides what each one sees.
 */
using System;
using System.Text;
using MELTEREN.Fluids;
using MELTEREN.Units;
using System.Xml.Serialization;
using System.Diagnostics;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXUMCPortBase : IHXUMCPort
    {
        #region declarations
        /// <summary>
        /// Caps both the wall-temperature loop in HOut_1ph and the two-phase loop in HOut_2ph; each
        /// method throws once its counter passes 100 without a result it accepts.
        /// </summary>
        public const int HTC2phIterMax = 100;
        /// <summary>
        /// Serves three roles: the 1 % relative convergence tolerance of both heat load loops, the
        /// replacement heat load when a loop yields exactly zero, and the low quality (0.01) used
        /// for the liquid-side void fraction in CalculateCharge and the saturation test in
        /// SubdivideSegmentPhase1.
        /// </summary>
        public const double HeatLoadMin = 0.01;
        /// <summary>
        /// Residue tolerance, in temperature units, for the golden section searches in
        /// Dehumidification; DeHumIterMax caps both those inner searches and the outer loop that
        /// makes top and bottom agree.
        /// </summary>
        public const double DeHumError = 0.1;
        public const int DeHumIterMax = 100;
        public const int GlodSatIterMax = 100;
        public const double TwsError = 1;

        /// <summary>
        /// Web resistances are thickness over tube conductivity, set in SetPortInputs; together
        /// with the contact and fouling terms they enter the series sums in GetUA, Dehumidification
        /// and UpdateOutletProperties.
        /// </summary>
        protected double mContactR, mFoulingR, mMaterialThermalRTop, mMaterialThermalRBottom;

        /// <summary>
        /// Refrigerant-side heat transfer coefficient currently in force. PreparedHeatFlux,
        /// HOut_1ph, HOut_2ph and both subdivision methods overwrite it, and GetUA,
        /// Dehumidification and UpdateOutletProperties read it, so its value depends on which of
        /// them ran last.
        /// </summary>
        protected double mRLocalHTC;

        /// <summary>
        /// The subdivision methods set this field together with mSegmentHasPhaseChange, which
        /// CalculateCharge reads.
        /// </summary>
        protected bool SegmentHasPhaseChange;
        /// <summary>
        /// Critical-point values copied in SetPortInputs; both subdivision methods return without
        /// work when the inlet pressure is at or above mPCrit.
        /// </summary>
        protected double mPCrit, mTCrit, mrhoCrit;
        /// <summary>
        /// Liquid, two-phase and vapor lengths of a subdivided segment, filled from mLength1..3
        /// according to the inlet phase and then mirrored into mRLLength, mRTPLength and mRVLength.
        /// </summary>
        protected double mSegLengthLiquid;
        protected double mSegLength2Phase;
        protected double mSegLengthVapor;

        protected double mLength, mCondensate, mCondensateTop, mCondensateBottom;

        // Public properties
        protected int mIndex, mTubeIndex, mSegmentIndex;
        protected double mMassflowRate, mUATop, mUABottom;
        protected double mUAIn, mCharge, mHeatload;
        protected object mUserData;
        protected bool mSegmentChangesPhase;

        protected PortState mRInlet = new PortState(), mROutlet = new PortState();
        protected Refrigerant mRefrigerant, mSecondaryFluid;
        protected RefrigerantSpecification mRefrigerantSpec;
        protected BRITERIOProps mBRITERIOProps;
        protected CAIRITF mAirProps;
        protected AirState mAirTopIn = new AirState(), mAirTopOut = new AirState(), mAirBottomIn = new AirState(), mAirBottomOut = new AirState();
        protected HXUMCSegmentInputData mPortInputData;
        protected HXTFMCCorrelations mCorrelations;

        /// <summary>
        /// Per-side air heat capacity and dew temperature, computed in UpdatePortInletProperties;
        /// mHDTop and mHDBottom are air coefficient over specific heat, the transfer coefficient
        /// Dehumidification uses in C1.
        /// </summary>
        protected double mMdotCp_Top, mMdotcp_Bottom, mCp_Top, mCp_Bottom, mTdew_Top, mTdew_Bottom, mHDTop, mHDBottom;
        protected double mRMassFlux, mRrhoIn, mRCp, mPortAoTop, mPortAoBottom, mPortAi, mPortApTop, mPortFRTop, mPortApBottom, mPortFRBottom;
        /// <summary>
        /// mTempQTop and mTempQBottom hold each air side's current heat flow; Twres rewrites one
        /// side per call and adds the other side's last value, which is what couples the top and
        /// bottom searches in Dehumidification.
        /// </summary>
        protected double mAHTCTop, mAHTCBottom, mTempQTop, mTempQBottom, mEtasTop, mEtasBottom, mRRe;
        protected double mLatentHeatLoad, mSensibleHeatLoad;
        protected double mRLHeatLoad, mRTPHeatLoad, mRVHeatLoad, mRLLength;
        protected double mRTPLength, mRVLength, mRLCharge, mRTPCharge, mRVCharge;
        /// <summary>
        /// Property and geometry bundle handed to every correlation call; UpdatePortInletProperties
        /// and the subdivision methods fill it in stages, while GoldSat works on a clone so its
        /// trial lengths stay out of it.
        /// </summary>
        protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();
        /// <summary>
        /// mPortVolume is port cross-section times tube length (set in SetPortInputs);
        /// mWaterMTCFactor scales the air-side mass transfer coefficient and starts at 1.
        /// </summary>
        protected double mPortVolume, mCrossA, mWaterMTCFactor = 1, mTubeCondensate;

        /// <summary>
        /// Set true by a subdivision method once it has split the segment; CalculateCharge then
        /// sums the sub-lengths and their boundary states instead of using the whole port volume.
        /// </summary>
        protected bool mSegmentHasPhaseChange;
        /// <summary>
        /// Sub-lengths in the order the flow meets them, and the refrigerant pressure, enthalpy and
        /// temperature at the first and second phase boundaries as found by GoldSat.
        /// </summary>
        protected double mLength1, mLength2, mLength3;
        protected double mPRef1, mhRef1, mTRef1, mPRef2, mhRef2, mTRef2;
        protected bool mUseSubdividedSegmentModel; // We will use this to turn on/off the additional segment subdiv

        /// <summary>
        /// Per-side flags that Dehumidification sets from its wall temperature test; with
        /// PortHasCondensate and BothSideHasCondensate they decide whether UpdateOutletProperties
        /// runs a second condensation pass.
        /// </summary>
        public bool TopHasCondensate;
        public bool BottomHasCondensate;
        /// <summary>
        /// Selects the branch inside Dehumidification; only NoWaterRetention has a case there, so
        /// any other value leaves the dry outlet air state set by UpdateOutletProperties.
        /// </summary>
        protected DehumidificationMethod mDehumidificationMethod = DehumidificationMethod.NoWaterRetention;

        // 03-Dec-2014 : these variables are to specify whether there is atleast one SP with condensate, & if both Top and Bottom are having condensate
        public bool PortHasCondensate = false, BothSideHasCondensate = false;
        protected TraceSwitch mTraceSwitch;

        protected double mNH3MassFraction = 0;

        // values the solver exchanges with the port: wall and fin temperatures, fin heat flows and the
        // corrections from the neighbouring ports
        protected double mTWall;
        protected double mTWall1;
        protected double mTWall2;
        protected double mTWall3;
        protected double mQFin;
        protected double mQAirFin;
        protected double mTFinCond;
        protected double mTFinConv;
        protected double mQFinTop;
        protected double mQFinBottom;
        protected double mQCond;
        protected double mQConv;
        protected double mTWallinner;
        protected double mT_N;
        protected double mT_S;
        protected double mT_E;
        protected double mT_W;
        protected double mT_last;
        protected double mT_next;
        protected double mQ_E;
        protected double mQ_W;
        protected double mQ_last;
        protected double mQ_next;
        protected double mOverallHTC;
        protected int mHasNayburLeft;
        protected int mHasNayburRight;
        protected int mHasNayburLast;
        protected int mHasNayburNext;
        protected System.Collections.ArrayList mNayburTop;
        protected System.Collections.ArrayList mNayburBottom;
        #endregion

        #region constructors
        public HXUMCPortBase()
        {
        }

        /// <summary>
        /// Records only the port's position; fluids, geometry and air states arrive later through
        /// SetPortInputs and the property setters, which must happen before any calculation.
        /// </summary>
        public HXUMCPortBase(int idx, int segmentIndex, int tubeIndex)
        {
            mIndex = idx;
            mSegmentIndex = segmentIndex;
            mTubeIndex = tubeIndex;
        }
        #endregion

        #region private properties
        /// <summary>
        /// Set in SetPortInputs from the correlation set. When the vapor or liquid flag is true,
        /// HOut_1ph iterates a wall temperature and UpdatePortInletProperties seeds mRLocalHTC with
        /// Dittus-Boelter so that iteration has a starting value.
        /// </summary>
        protected bool RVHTC_NeedsTWall { get; set; }
        protected bool RTPHTC_NeedsTWall { get; set; }
        protected bool RLHTC_NeedsTWall { get; set; }
        #endregion

        #region public properties
        public PortState RInlet
        {
            get { return mRInlet; }
            set { mRInlet = value; }
        }
        public PortState ROutlet
        {
            get { return mROutlet; }
            set { mROutlet = value; }
        }
        public double MassflowRate
        {
            get { return mMassflowRate; }
            set { mMassflowRate = value; }
        }

        public AirState AirTopIn
        {
            get { return mAirTopIn; }
            set { mAirTopIn = value; }
        }
        public AirState AirBottomIn
        {
            get { return mAirBottomIn; }
            set { mAirBottomIn = value; }
        }
        public AirState AirTopOut
        {
            get { return mAirTopOut; }
            set { mAirTopOut = value; }
        }
        public AirState AirBottomOut
        {
            get { return mAirBottomOut; }
            set { mAirBottomOut = value; }
        }

        public double RMassFlux
        {
            get { return mRMassFlux; }
            set { mRMassFlux = value; }
        }
        public double Charge
        {
            get { return mCharge; }
            set { mCharge = value; }
        }
        public double HeatLoad
        {
            get { return mHeatload; }
            set { mHeatload = value; }
        }

        public double SensibleHeatLoad
        {
            get { return mSensibleHeatLoad; }
            set { mSensibleHeatLoad = value; }
        }
        public double LatentHeatLoad
        {
            get { return mLatentHeatLoad; }
            set { mLatentHeatLoad = value; }
        }

        public double RHTC
        {
            get { return mRLocalHTC; }
            set { mRLocalHTC = value; }
        }

        public double RLHeatLoad
        {
            get { return mRLHeatLoad; }
            set { mRLHeatLoad = value; }
        }

        public double RTPHeatLoad
        {
            get { return mRTPHeatLoad; }
            set { mRTPHeatLoad = value; }
        }

        public double RVHeatLoad
        {
            get { return mRVHeatLoad; }
            set { mRVHeatLoad = value; }
        }

        public double RLLength
        {
            get { return mRLLength; }
            set { mRLLength = value; }
        }

        public double RTPLength
        {
            get { return mRTPLength; }
            set { mRTPLength = value; }
        }

        public double RVLength
        {
            get { return mRVLength; }
            set { mRVLength = value; }
        }

        public double RLCharge
        {
            get { return mRLCharge; }
            set { mRLCharge = value; }
        }

        public double RTPCharge
        {
            get { return mRTPCharge; }
            set { mRTPCharge = value; }
        }

        public double RVCharge
        {
            get { return mRVCharge; }
            set { mRVCharge = value; }
        }

        public double Length
        {
            get { return mLength; }
            set { mLength = value; }
        }

        public double Condensate
        {
            get { return mCondensate; }
            set { mCondensate = value; }
        }

        public double CondensateTop
        {
            get { return mCondensateTop; }
            set { mCondensateTop = value; }
        }

        public double CondensateBottom
        {
            get { return mCondensateBottom; }
            set { mCondensateBottom = value; }
        }

        public double TubeCondensate
        {
            get { return mTubeCondensate; }
            set { mTubeCondensate = value; }
        }

        public int Index
        {
            get { return mIndex; }
            set { mIndex = value; }
        }

        public double RRe
        {
            get { return mRRe; }
            set { mRRe = value; }
        }

        public int TubeIndex
        {
            get { return mTubeIndex; }
            set { mTubeIndex = value; }
        }

        public TraceSwitch TraceDetails
        {
            get { return mTraceSwitch; }
            set { mTraceSwitch = value; }
        }
        /// <summary>
        /// L1, L2 and L3 expose the sub-lengths written by the subdivision methods and read by
        /// CalculateCharge.
        /// </summary>
        public double L1
        {
            get { return mLength1; }
            set { mLength1 = value; }
        }

        public double L2
        {
            get { return mLength2; }
            set { mLength2 = value; }
        }

        public double L3
        {
            get { return mLength3; }
            set { mLength3 = value; }
        }

        public bool SegmentChangesPhase
        {
            get { return mSegmentChangesPhase; }
            set { mSegmentChangesPhase = value; }
        }

        public double UATop
        {
            get { return mUATop; }
            set { mUATop = value; }
        }

        public double UABottom
        {
            get { return mUABottom; }
            set { mUABottom = value; }
        }

        public int SegmentIndex
        {
            get { return mSegmentIndex; }
            set { mSegmentIndex = value; }
        }

        public double TWall
        {
            get { return mTWall; }
            set { mTWall = value; }
        }

        public double TWall1
        {
            get { return mTWall1; }
            set { mTWall1 = value; }
        }

        public double TWall2
        {
            get { return mTWall2; }
            set { mTWall2 = value; }
        }

        public double TWall3
        {
            get { return mTWall3; }
            set { mTWall3 = value; }
        }

        public double QFin
        {
            get { return mQFin; }
            set { mQFin = value; }
        }

        public double QAirFin
        {
            get { return mQAirFin; }
            set { mQAirFin = value; }
        }

        public double TFinCond
        {
            get { return mTFinCond; }
            set { mTFinCond = value; }
        }

        public double TFinConv
        {
            get { return mTFinConv; }
            set { mTFinConv = value; }
        }

        public double QFinTop
        {
            get { return mQFinTop; }
            set { mQFinTop = value; }
        }

        public double QFinBottom
        {
            get { return mQFinBottom; }
            set { mQFinBottom = value; }
        }

        public double QCond
        {
            get { return mQCond; }
            set { mQCond = value; }
        }

        public double QConv
        {
            get { return mQConv; }
            set { mQConv = value; }
        }

        public double TWallinner
        {
            get { return mTWallinner; }
            set { mTWallinner = value; }
        }

        public double T_N
        {
            get { return mT_N; }
            set { mT_N = value; }
        }

        public double T_S
        {
            get { return mT_S; }
            set { mT_S = value; }
        }

        public double T_E
        {
            get { return mT_E; }
            set { mT_E = value; }
        }

        public double T_W
        {
            get { return mT_W; }
            set { mT_W = value; }
        }

        public double T_last
        {
            get { return mT_last; }
            set { mT_last = value; }
        }

        public double T_next
        {
            get { return mT_next; }
            set { mT_next = value; }
        }

        public double Q_E
        {
            get { return mQ_E; }
            set { mQ_E = value; }
        }

        public double Q_W
        {
            get { return mQ_W; }
            set { mQ_W = value; }
        }

        public double Q_last
        {
            get { return mQ_last; }
            set { mQ_last = value; }
        }

        public double Q_next
        {
            get { return mQ_next; }
            set { mQ_next = value; }
        }

        public double OverallHTC
        {
            get { return mOverallHTC; }
            set { mOverallHTC = value; }
        }

        public int HasNayburLeft
        {
            get { return mHasNayburLeft; }
            set { mHasNayburLeft = value; }
        }

        public int HasNayburRight
        {
            get { return mHasNayburRight; }
            set { mHasNayburRight = value; }
        }

        public int HasNayburLast
        {
            get { return mHasNayburLast; }
            set { mHasNayburLast = value; }
        }

        public int HasNayburNext
        {
            get { return mHasNayburNext; }
            set { mHasNayburNext = value; }
        }

        public System.Collections.ArrayList NayburTop
        {
            get { return mNayburTop; }
            set { mNayburTop = value; }
        }

        public System.Collections.ArrayList NayburBottom
        {
            get { return mNayburBottom; }
            set { mNayburBottom = value; }
        }

        public double UAIn
        {
            get { return mUAIn; }
            set { mUAIn = value; }
        }

        public object UserData
        {
            get { return mUserData; }
            set { mUserData = value; }
        }
        #endregion

        #region protected methods
        /// <summary>
        /// Prefixes every thrown message with the tube and port position, for example tube 3 and
        /// Index 7 give "Error : Tube - 3 , Segment - 7" followed by a new line and the message;
        /// Index is used, not SegmentIndex.
        /// </summary>
        protected string FormatErrorMessage(string message)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("Error : Tube - " + TubeIndex.ToString() + " , Segment - " + Index.ToString());
            sb.Append(Environment.NewLine);
            sb.Append(message);
            return sb.ToString();
        }

        /// <summary>
        /// Refrigerant mass held in the port, stored in mCharge. It uses plain density times volume
        /// for single phase, a void fraction split between liquid and vapor density for two-phase,
        /// and a per-sub-length sum when a subdivision method has marked a phase change, so it must
        /// run after those methods and after UpdatePortInletProperties has set mRrhoIn.
        /// </summary>
        protected virtual void CalculateCharge()
        {
            double charge = 0;
            VoidFractionInputs vfInputs = new VoidFractionInputs();

            // For ammonia-water the inlet density is applied to the whole port volume, whatever
            // the phase.
            if (mRefrigerant == Refrigerant.AMMONIA_WATER_MIX)
                charge = mRrhoIn * mPortVolume;
            else
            {
                if (!mSegmentHasPhaseChange)
                {
                    // A single-phase inlet with no phase change in the segment fills the whole
                    // port at inlet density.
                    if (RInlet.q >= 1 || RInlet.q <= 0)
                    {
                        charge = mRrhoIn * mPortVolume;
                    }
                    else
                    {
                        // Two-phase inlet: the void fraction beta splits the volume between
                        // saturated liquid and vapor. Example: beta 0.8, liquid 1200 and vapor 30
                        // kg/m³, volume 1e-6 m³ give 0.2·1200e-6 + 0.8·30e-6 = 2.64e-4 kg.
                        vfInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh;
                        vfInputs.MassFlowRate = Math.Abs(MassflowRate);
                        vfInputs.Quality = mRInlet.q;
                        HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
                        double beta = mCorrelations.GetVoidFraction(vfInputs);
                        double liqv = (1.0 - beta) * vfInputs.LiquidDensity * mPortVolume;
                        double vapV = (beta) * vfInputs.VaporDensity * mPortVolume;
                        charge = liqv + vapV;
                    }
                }
                else
                {
                    vfInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh;
                    vfInputs.MassFlowRate = Math.Abs(MassflowRate);
                    // Single-phase inlet that changes phase: the first sub-length holds
                    // inlet-density fluid, the second is two-phase, and a third, if present, is
                    // single phase at the second boundary state.
                    if (RInlet.q >= 1 || RInlet.q <= 0)
                    {
                        charge = mRrhoIn * mLength1 * mCrossA;

                        // The two-phase void fraction is taken near the end the flow enters from:
                        // quality 0.99 after a vapor inlet, 0.01 (HeatLoadMin) after a liquid one.
                        if (RInlet.q >= 1) {vfInputs.Quality = 0.99;} else {vfInputs.Quality = HeatLoadMin;}
                        HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
                        double beta = mCorrelations.GetVoidFraction(vfInputs);
                        double liqv = (1.0- beta) * vfInputs.LiquidDensity * mLength2 * mCrossA;
                        double vapV = beta * vfInputs.VaporDensity * mLength2 * mCrossA;

                        charge = charge + liqv + vapV;

                        // The third sub-length exists only when SubdivideSegmentPhase1 found the
                        // refrigerant leaving the two-phase region again; its density comes from
                        // the pressure and enthalpy at that second boundary.
                        if (mLength3 > 0)
                        {
                            double rhoL = mBRITERIOProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
                            charge += rhoL * mLength3 * mCrossA;
                        }
                    }
                    else
                    {
                        // Two-phase inlet that leaves saturation: mLength1 is two-phase at inlet
                        // quality and mLength2 is single phase at the density of the boundary
                        // state found by SubdivideSegmentPhase2.
                        vfInputs.Quality = RInlet.q;
                        HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
                        double beta = mCorrelations.GetVoidFraction(vfInputs);
                        double liqv = (1.0 - beta) * vfInputs.LiquidDensity * mLength1 * mCrossA;
                        double vapV = beta * vfInputs.VaporDensity * mLength1 * mCrossA;
                        charge = liqv + vapV;
                        double rhoL = mBRITERIOProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
                        charge += rhoL * mLength2 * mCrossA;
                    }
                }
            }
            mCharge = charge;
        }
        #endregion

        #region public methods
        /// <summary>Performs the energy balance of the port; the port types override it.</summary>
        public virtual void Energy()
        {
        }

        /// <summary>Performs the pressure drop calculation of the port; the port types override it.</summary>
        public virtual void Hydraulic()
        {
        }

        /// <summary>
        /// Copies fluids, correlations, areas and critical constants from the segment input data
        /// and derives wall resistances and port volume. It reads AHTC and FinEffectiveness from
        /// AirTopIn and AirBottomIn, so the air states must be assigned before this call. Returns
        /// true whenever it completes.
        /// </summary>
        public bool SetPortInputs(IHXSegmentInputData segmentInputs)
        {
            mPortInputData = segmentInputs as HXUMCSegmentInputData;
            mBRITERIOProps = mPortInputData.RefrigerantProperties;
            mAirProps = mPortInputData.AirProperties;
            mLength = mPortInputData.TubeLength; 

            mRefrigerant = mPortInputData.Refrigerant;
            mSecondaryFluid = mPortInputData.SecondaryFluid;
            mAirProps = mPortInputData.AirProperties;
            mCorrelations = mPortInputData.Correlations;

            // Asks the correlation set once whether each refrigerant heat transfer correlation
            // needs the inner wall temperature, so the heat transfer methods know whether to
            // iterate on it.
            RVHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RVHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
            RTPHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RTPHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
            RLHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RLHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);

            mPortAi = mPortInputData.AreaInternal;
            mPortApTop = mPortInputData.TopAreaPrimary;
            mPortFRTop = mPortInputData.TopFinRatio;
            
            mPortApBottom = mPortInputData.BottomAreaPrimary;
            mPortFRBottom = mPortInputData.BottomFinRatio;

            // Air coefficients and fin effectiveness are read here and again in GetUA, so later
            // changes to the air states take effect at the next GetUA call.
            mAHTCTop = AirTopIn.AHTC;
            mAHTCBottom = AirBottomIn.AHTC;
            
            mEtasTop = AirTopIn.FinEffectiveness;
            mEtasBottom = AirBottomIn.FinEffectiveness;

            mCrossA = mPortInputData.TubePortCrossSectionArea;

            mPCrit = mPortInputData.PCrit;
            mTCrit = mPortInputData.TCrit;
            mrhoCrit = mPortInputData.rhoCrit;

            // Web resistance per unit area is thickness over tube conductivity; GetUA divides it
            // by the internal area. Example: 0.3 mm over 200 W/m·K gives 1.5e-6 m²K/W.
            double w1 = mPortInputData.TubeInfo.BottomWebThickness;
            mMaterialThermalRBottom = w1 / mPortInputData.TubeThermalConductivity;

            double w = mPortInputData.TubeInfo.TopWebThickness;
            mMaterialThermalRTop = w / mPortInputData.TubeThermalConductivity;

            // Port volume uses the calculated port cross-section, while the subdivided charge in
            // CalculateCharge uses mCrossA from TubePortCrossSectionArea.
            mPortVolume = mPortInputData.PortInfo.CalculatedPortCS * mLength;

            return true;
        }

        /// <summary>
        /// Single-phase three-stream epsilon-NTU step over a length fraction. Input: [0] length
        /// fraction, [1] top air temperature, [2] refrigerant temperature, [3] refrigerant
        /// enthalpy, [5] bottom air temperature. Output: [0] heat load, [1] top air out, [2]
        /// refrigerant out temperature, [3] refrigerant out enthalpy, [4] bottom air out. When a
        /// wall-temperature correlation is in use it repeats the solve, refreshing mRLocalHTC,
        /// until the heat load settles.
        /// </summary>
        protected virtual void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            GetUA();
            EPSNTU3SInputs epsNTUIn = new EPSNTU3SInputs();
            EPSNTU3SInputs epsNTUOut = new EPSNTU3SInputs();
            double rQ;
            double outhout2,outTin3;

            // Air capacity rates and UA scale with the length fraction, while the refrigerant
            // capacity rate is the full mass flow times mRCp, since all refrigerant passes through
            // each sub-length.
            double length = inNTU1ph[0];
            epsNTUIn.MCp1 = length * AirTopIn.MassFlowRateAir * mCp_Top;
            epsNTUIn.MCp2 = MassflowRate * mRCp;
            epsNTUIn.MCp3 = length * AirBottomIn.MassFlowRateAir * mCp_Bottom;
            epsNTUIn.T1 = inNTU1ph[1];
            epsNTUIn.T2 = inNTU1ph[2];
            outhout2 = inNTU1ph[3];
            epsNTUIn.T3 = inNTU1ph[5];
            epsNTUIn.UA12 = length * UATop;
            epsNTUIn.UA32 = length * UABottom;
            HXEpsNTU3S.SolveEPSNTU3S(epsNTUIn, epsNTUOut);

            // Heat into the refrigerant from its temperature rise, giving outlet enthalpy by
            // energy balance. Example: 0.01 kg/s, cp 1500, 300 → 310 K gives 150 W and an enthalpy
            // rise of 15000 J/kg.
            rQ = -MassflowRate * mRCp * (epsNTUIn.T2 - epsNTUOut.T2);
            outTin3 = outhout2 + rQ / MassflowRate;

            // A non-positive outlet enthalpy is rejected for property-library refrigerants;
            // ammonia-water, glycols and user refrigerants are exempt from this check.
            if ((mRefrigerant != Refrigerant.AMMONIA_WATER_MIX) && (!BRITERIOProps.IsGlycol(mRefrigerant))
                    && (!BRITERIOProps.IsUserRefrigerant(mRefrigerant)) && outTin3 <= 0)
                throw new ApplicationException(FormatErrorMessage("Error in HOut_1ph"));


            outNTU1ph[0] = rQ;
            outNTU1ph[1] = epsNTUOut.T1;
            outNTU1ph[2] = epsNTUOut.T2;
            outNTU1ph[3] = outTin3;
            outNTU1ph[4] = epsNTUOut.T3;

            int it = 0;
            // Wall-temperature loop: each pass derives a wall temperature from the current outlet
            // temperature, refreshes wall properties and the HTC, rebuilds UA and re-solves, until
            // the heat load changes by at most 1 % or the counter passes 100.
            if (RVHTC_NeedsTWall || RLHTC_NeedsTWall)
            {
                double rQTemp, rTw, relativeError;

                do
                {
                    rQTemp = rQ;

                    // Inverts the constant-wall exponential profile Tout = Tw + (Tin −
                    // Tw)·e^(−NTU) for Tw, with NTU = h·L·2·Ai/(cp·ṁ); twice mPortAi is used as
                    // the wetted area here and in the heat flux below.
                    double exps = Math.Exp(mRLocalHTC * length * mPortAi * 2 / (mRCp * MassflowRate));
                    rTw = (RInlet.T - epsNTUOut.T2 * exps) / (1 - exps);

                    CalculateWallRefrigerantProperties(ref mRefHTCInputs, mBRITERIOProps, mRefrigerant, RInlet.P, rTw);
                    mRefHTCInputs.HeatFlux = Math.Abs(rQ) / (length * mPortAi * 2);
                    // The liquid or vapor HTC correlation is chosen from the phase of this
                    // sub-length: one starting below the port inlet enthalpy is a liquid tail, one
                    // starting above it a vapor tail, and one starting at the inlet has its phase.
                    if (outhout2 < mRInlet.h || (outhout2 == mRInlet.h && mRInlet.q <= 0))
                        mRLocalHTC = mCorrelations.GetRLHTC(mRefHTCInputs);
                    else
                        mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);

                    GetUA();

                    epsNTUIn.UA12 = length * UATop;
                    epsNTUIn.UA32 = length * UABottom;
                    HXEpsNTU3S.SolveEPSNTU3S(epsNTUIn, epsNTUOut);
                    rQ = -MassflowRate * mRCp * (epsNTUIn.T2 - epsNTUOut.T2);

                    // A zero heat load is replaced by 0.01 so that the relative error below has a
                    // nonzero divisor.
                    if (rQ == 0) rQ = HeatLoadMin; // prevents divide by 0 below.

                    relativeError = Math.Abs(rQ - rQTemp) / Math.Abs(rQ);
                    it++;
                } while (relativeError > HeatLoadMin && it <= HTC2phIterMax);

                // After more than 100 passes the result is kept with a trace warning only if the
                // last relative change is below 1 %; otherwise the method throws.
                if (it > HTC2phIterMax)
                {
                    // Check if we have a valid result
                    if (!(relativeError < HeatLoadMin))
                    {
                        throw new ApplicationException(FormatErrorMessage("Single phase heat transfer coefficient iteration exceeded in segment"));
                    }
                    else
                    {
                        if(TraceDetails!=null)
                            Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in single phase heat transfer iteration.");
                     }
                     
                }

                // Outlet enthalpy and the output array are rewritten from the converged heat load,
                // overriding the first-pass values written above.
                outTin3 = outhout2 + rQ / MassflowRate;

                if ((mRefrigerant != Refrigerant.AMMONIA_WATER_MIX) && (!BRITERIOProps.IsGlycol(mRefrigerant))
                    && (!BRITERIOProps.IsUserRefrigerant(mRefrigerant)) && outTin3 <= 0)
                    throw new ApplicationException(FormatErrorMessage("Error in HOut_1ph"));

                outNTU1ph[0] = rQ;
                outNTU1ph[1] = epsNTUOut.T1;
                outNTU1ph[2] = epsNTUOut.T2;
                outNTU1ph[3] = outTin3;
                outNTU1ph[4] = epsNTUOut.T3;
            }
        }

        /// <summary>
        /// Two-phase step over a length fraction, treating the refrigerant as a
        /// constant-temperature stream at TRefIn. Input [4] is a heat flux guess that sets the
        /// first heat load. Each pass updates the two-phase HTC from the previous heat flux,
        /// rebuilds UA and recomputes both air outlets, until the heat load changes by at most 1 %.
        /// Writes heat load, top air out, refrigerant out enthalpy and bottom air out to indices 0,
        /// 1, 3 and 4.
        /// </summary>
        protected virtual void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double rqOld, rQ, TAirOut, hRefOut;
            double TBottomAirOut;

            double rLength = inNTU2ph[0];
            double Top_TAirIn = inNTU2ph[1];
            double hRefIn = inNTU2ph[3];
            double TRefIn = inNTU2ph[2];
            double Bottom_TAirIn = inNTU2ph[5];
            double avghf = inNTU2ph[4];

            // Starting heat load is flux times the wetted area 2·mPortAi scaled by the length
            // fraction.
            rQ = avghf * rLength * (2.0 * mPortAi);

            double TEvap, ACp1, NTU1, eps1, ACp2, NTU2, eps2;

            long Count = 0;
            do
            {
                rqOld = rQ;
                Count++;

                // The two-phase correlation reads the heat flux, so each pass feeds back the heat
                // load found in the previous one.
                mRefHTCInputs.HeatFlux = Math.Abs(rqOld) / (rLength * (2.0 * mPortAi));
                mRLocalHTC = mCorrelations.GetRTPHTC(mRefHTCInputs);

                GetUA();

                // Top air epsilon-NTU calculation
                ACp1 = rLength * AirTopIn.MassFlowRateAir * mCp_Top;
                // With the refrigerant at constant temperature, effectiveness is 1 − e^(−NTU) per
                // air side. Example: NTU 1 gives 0.632, so 300 K air against 280 K refrigerant
                // leaves at 300 − 0.632·20 ≈ 287.4 K.
                TEvap = ACp1;
                NTU1 = (rLength * mUATop) / TEvap;
                eps1 = (1 - (Math.Exp(-NTU1)));
                TAirOut = Top_TAirIn - eps1 * (Top_TAirIn - TRefIn);

                ACp2 = rLength * AirBottomIn.MassFlowRateAir * mCp_Bottom;
                NTU2 = (rLength * mUABottom) / ACp2;
                eps2 = (1 - (Math.Exp(-NTU2)));
                TBottomAirOut = Bottom_TAirIn - eps2 * (Bottom_TAirIn - TRefIn);

                // Total heat load is the sum of both air streams' sensible drops, each with its
                // capacity rate scaled by the length fraction.
                rQ = rLength * AirTopIn.MassFlowRateAir * mCp_Top * (Top_TAirIn - TAirOut) + rLength * AirBottomIn.MassFlowRateAir * mCp_Bottom * (Bottom_TAirIn - TBottomAirOut);

                if (rQ == 0)
                    rQ = HeatLoadMin;

            } while (Math.Abs(rQ - rqOld) / Math.Abs(rQ) > HeatLoadMin && Count <= HTC2phIterMax);

            // Unlike HOut_1ph there is no relaxed acceptance: passing 100 iterations always
            // throws.
            if (Count > HTC2phIterMax)
            {
                throw new ApplicationException(FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));
            }

            // Outlet enthalpy from the energy balance; a non-positive result throws except for
            // ammonia-water.
            hRefOut = hRefIn + rQ / MassflowRate;
            if (mRefrigerant != Refrigerant.AMMONIA_WATER_MIX)
                 { if (hRefOut <= 0) throw new ApplicationException(FormatErrorMessage("Negative thermophysical properties in HOut2Ph")); }

            outNTU2ph[0] = rQ;
            outNTU2ph[1] = TAirOut;
            outNTU2ph[3] = hRefOut;
            outNTU2ph[4] = TBottomAirOut;
        }

        /// <summary>
        /// Seeds a heat load for the two-phase calculations: it sets mRLocalHTC to 1.5 times the
        /// liquid correlation's value and runs one HOut_1ph over the full length at
        /// saturated-liquid cp. It overwrites mRLocalHTC, mRCp and UATop/UABottom as side effects;
        /// the Tref argument is not read.
        /// </summary>
        protected virtual double PreparedHeatFlux(double Tref)
        {
            double rhef;
            // Get uncorrected 1-Phase heat transfer coefficient for determining ttp.
            mRLocalHTC = 1.5 * mCorrelations.GetRLHTC(mRefHTCInputs);

            double[] HOut = new double[7];
            double[] NTU = new double[7];

            // Length fraction 1 makes HOut_1ph cover the whole segment; index 4 of the input array
            // is left at zero because HOut_1ph does not read it.
            NTU[0] = 1;
            NTU[1] = AirTopIn.T;
            NTU[2] = RInlet.T;
            NTU[3] = RInlet.h;
            NTU[5] = AirBottomIn.T;
            mRCp = mBRITERIOProps.CpfP(RInlet.P, mRefrigerant);

            HOut_1ph(NTU, HOut);
            rhef = HOut[0];

            return rhef;
        }

        /// <summary>
        /// Fills pressure-temperature properties for glycols and user refrigerants only; for any
        /// other fluid the ref arguments keep their incoming values. Glycols report zero surface
        /// tension, and user refrigerants report quality −1.
        /// </summary>
        protected static void CalculatePTProperties(BRITERIOProps briterioProps, Refrigerant eRefrigerant, double Pin, double Tin, ref double x, ref double rho, ref double cp, ref double mu, ref double k, ref double sigma)
        {
            if (BRITERIOProps.IsGlycol(eRefrigerant))
            {
                briterioProps.TransPTGlycols(Pin, Tin, ref x, ref rho, ref mu, ref cp, ref k, eRefrigerant);
                sigma = 0;
            }
            else if (BRITERIOProps.IsUserRefrigerant(eRefrigerant))
            {
                double hForThermCall = 0;
                x = -1;
                briterioProps.PTProperties.Therm_PT(eRefrigerant, Pin, Tin, ref rho, ref cp);
                briterioProps.PTProperties.Trans_PT(eRefrigerant, Pin, Tin, ref hForThermCall, ref mu, ref k, ref sigma);
            }
        }

        /// <summary>
        /// Evaluates inlet refrigerant and air properties, fills refHTCInputs and reports the inlet
        /// phase (1 single, 2 two-phase) through inletPhase. Both air streams are always processed;
        /// the refrigerant part then branches on fluid kind: ammonia-water stops after the air,
        /// glycols and user refrigerants and air take a pressure-temperature path, and the rest a
        /// pressure-enthalpy flash. A two-phase inlet also seeds HeatLoad through PreparedHeatFlux.
        /// </summary>
        protected virtual void UpdatePortInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            if (TraceDetails != null)
                Trace.WriteLineIf(TraceDetails.TraceVerbose, "Segment : UpdatePortInletProperties of Tube - " + TubeIndex.ToString() + ", Segment - " + Index.ToString());

            double rTin, rrhoTP, rqTP, rmuL, rkL, rmuV, rkV, rsigma;

            // Locals start at zero because they are passed by ref. The mass flux below is |ṁ| over
            // port cross-section, for example 0.002 kg/s through 2e-6 m² gives 1000 kg/m²s.
            rTin = 0; rrhoTP = 0; rqTP = 0; rmuL = 0; rkL = 0; rmuV = 0; rkV = 0; rsigma = 0;
            // Get the inlet fluid properties.

            mRMassFlux = Math.Abs(MassflowRate / mPortInputData.PortInfo.CalculatedPortCS);


            if (mSecondaryFluid == Refrigerant.HumidAir)
            {
                // Inverts the moist-air enthalpy relation h = 1.006·t + W·(2501 + 1.805·t), with h
                // converted to kJ/kg (the 0.001) and t in °C, then adds 273.15 for kelvin.
                // Example: h = 50000 J/kg and HR = 0.01 give (50 − 25.01)/1.02405 ≈ 24.40 °C,
                // about 297.55 K.
                mAirTopIn.T = ((mAirTopIn.h * .001) - (2501 * mAirTopIn.HR)) / (1.006 + 1.805 * mAirTopIn.HR) + 273.15;
                mAirBottomIn.T = ((mAirBottomIn.h * .001) - (2501 * mAirBottomIn.HR)) / (1.006 + 1.805 * mAirBottomIn.HR) + 273.15;

                mAirTopIn.RH = mAirProps.RH_TPW(mAirTopIn.T, mAirTopIn.P, mAirTopIn.HR, UnitSystem.SI);
                mTdew_Top = mAirProps.Td_TPW(mAirTopIn.T, mAirTopIn.P, mAirTopIn.HR, UnitSystem.SI);
                mCp_Top = mAirProps.Cp_TW(mAirTopIn.T, mAirTopIn.HR, UnitSystem.SI);


                mAirBottomIn.RH = mAirProps.RH_TPW(mAirBottomIn.T, mAirBottomIn.P, mAirBottomIn.HR, UnitSystem.SI);
                mTdew_Bottom = mAirProps.Td_TPW(mAirBottomIn.T, mAirBottomIn.P, mAirBottomIn.HR, UnitSystem.SI);
                mCp_Bottom = mAirProps.Cp_TW(mAirBottomIn.T, mAirBottomIn.HR, UnitSystem.SI);

                // Air coefficient divided by specific heat, scaled by mWaterMTCFactor, gives the
                // transfer coefficient that C1 in Dehumidification is built on.
                mHDTop = AirTopIn.AHTC / mCp_Top * mWaterMTCFactor;
                mHDBottom = AirBottomIn.AHTC / mCp_Bottom * mWaterMTCFactor;
            }
            else
            {
                // Determine AirInlet Temperature using the enthalpy

                LibraryName mOldLibrary = mBRITERIOProps.Library;
                // The flash for a non-humid secondary fluid runs under the EES library; the
                // finally block restores the previous library even when PhFlash throws, so later
                // property calls are not left on EES.
                mBRITERIOProps.Library = LibraryName.EES;

                try
                {
                    double tempTdb = 0, HR = 0;
                    double rho = 0, mu = 0, cp = 0, k = 0;

                    mBRITERIOProps.PhFlash(mAirTopIn.P, mAirTopIn.h, ref tempTdb, ref HR, ref rho, ref mu, ref cp, ref k, mSecondaryFluid);
                    AirTopIn.T = tempTdb;
                    // For this fluid the dew temperature is set to the flash temperature itself.
                    mTdew_Top = tempTdb;
                    mCp_Top = cp;

                    tempTdb = 0; HR = 0; rho = 0; mu = 0; cp = 0; k = 0;

                    mBRITERIOProps.PhFlash(mAirBottomIn.P, mAirBottomIn.h, ref tempTdb, ref HR, ref rho, ref mu, ref cp, ref k, mSecondaryFluid);
                    AirBottomIn.T = tempTdb;

                    mTdew_Bottom = tempTdb;
                    mCp_Bottom = cp;

                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    mBRITERIOProps.Library = mOldLibrary;
                }

            }

            // Ammonia-water skips every refrigerant property step below, so inletPhase and
            // refHTCInputs keep their incoming values.
            if (mRefrigerant == Refrigerant.AMMONIA_WATER_MIX)
                return;

            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                // rTin receives the specific heat here, not a temperature, and becomes mRCp; rqTP
                // receives the quality the property routine reports (−1 for user refrigerants).
                CalculatePTProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, mRInlet.T, ref rqTP, ref rrhoTP, ref rTin, ref rmuL, ref rkL, ref rsigma);
                mRInlet.q = rqTP;
                mRrhoIn = rrhoTP;
                mRCp = rTin;

                refHTCInputs.Density = rrhoTP;
                refHTCInputs.SpecificHeat = rTin;
                refHTCInputs.ThermalConductivity = rkL;
                refHTCInputs.Viscosity = rmuL;
                refHTCInputs.Temperature = mRInlet.T;

                inletPhase = 1;
                // Reynolds number ṁ·Dh/(A·μ). Example: 0.002 kg/s, Dh 0.001 m, A 1e-6 m², μ 2e-4
                // Pa·s give 10000.
                RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh / (mPortInputData.PortInfo.CalculatedPortCS * rmuL);
                return;
            }


            if(mRefrigerant == Refrigerant.AIR)
            {
                // Quality 1.1 marks air as vapor, so every later q ≥ 1 test (charge, phase-wise
                // values, subdivision) treats it as single-phase vapor.
                mRInlet.q = 1.1;
                mAirProps.RH_TPW(mRInlet.T, mRInlet.P, mRInlet.X, UnitSystem.SI);
                double temp_M = 0, temp_other = 0;
                // Properties are taken at 100 % relative humidity; rTin receives the value used as
                // mRCp below.
                mAirProps.all_TPRH(mRInlet.T, mRInlet.P, 100, UnitSystem.SI, ref temp_M, ref temp_M, ref temp_other, 
                                   ref rTin, ref rrhoTP, ref rkL, ref rmuL);

                mRInlet.q = 1.1;
                mRrhoIn = rrhoTP;
                mRCp = rTin;

                refHTCInputs.Density = mRrhoIn;
                refHTCInputs.SpecificHeat = rTin;
                refHTCInputs.ThermalConductivity = rkL;
                refHTCInputs.Viscosity = rmuL;
                refHTCInputs.Temperature = mRInlet.T;

                inletPhase = 1;
                RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh / (mPortInputData.PortInfo.CalculatedPortCS * rmuL);
                return;
            }

            // Flash at inlet pressure and enthalpy yields inlet temperature, density and quality;
            // quality at or outside 0..1 selects the single-phase branch.
            HXSegment.CalculatePhFlash(mBRITERIOProps,mRefrigerant, mPortInputData.PropertyLibraryName, mRInlet.P, mRInlet.h,
                    ref rTin, ref rrhoTP, ref rqTP);

            mRInlet.T = rTin;
            mRrhoIn = rrhoTP;
            mRInlet.q = rqTP;

            refHTCInputs.Enthalpy = mRInlet.h;
            refHTCInputs.Density = mRrhoIn;
            refHTCInputs.Temperature = mRInlet.T;
            refHTCInputs.Pressure = mRInlet.P;
            refHTCInputs.Quality = mRInlet.q;
            refHTCInputs.Molar = mBRITERIOProps.MWRefprop(mRefrigerant);

            // Superheated or Sub-cooled Single Phase vapor Calc
            if (mRInlet.q >= 1 || mRInlet.q <= 0)
            {
                inletPhase = 1;

                // If either transport or cp call throws, both are tried again in the other order;
                // a second failure propagates to the caller.
                try
                {
                    mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, ref rmuV, ref rkV, mRefrigerant);
                    rTin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
                }
                catch (Exception)
                {
                    rTin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
                    mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, ref rmuV, ref rkV, mRefrigerant);
                }

                mRCp = rTin;
                refHTCInputs.SpecificHeat = mRCp;
                refHTCInputs.ThermalConductivity = rkV;
                refHTCInputs.Viscosity = rmuV;

                // This single-phase Reynolds number uses PortDh, while the other branches use
                // CalculatedPortDh.
                RRe = MassflowRate * mPortInputData.PortInfo.PortDh / (mPortInputData.PortInfo.CalculatedPortCS * rmuV);

                // Seeds mRLocalHTC only when a wall-temperature correlation is active, because
                // HOut_1ph then needs a starting HTC to estimate the wall temperature.
                if (RVHTC_NeedsTWall || RLHTC_NeedsTWall)
                    mRLocalHTC = RLHTCCorrelations.DittusBoelter(refHTCInputs);
            }
            else
            {
                // Two-Phase Inlet Calc
                inletPhase = 2;

                // Saturated liquid and vapor properties at inlet pressure; the bulk viscosity, cp
                // and conductivity are set to the liquid values.
                HXSegment.FillTwoPhaseDPProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, refHTCInputs);

                refHTCInputs.LatentHeat = (mBRITERIOProps.hgP(mRInlet.P, mRefrigerant) - mBRITERIOProps.hfP(mRInlet.P, mRefrigerant));

                refHTCInputs.Viscosity = refHTCInputs.LiquidViscosity;
                refHTCInputs.SpecificHeat = refHTCInputs.LiquidSpecificHeat;
                refHTCInputs.ThermalConductivity = refHTCInputs.LiquidConductivity;
                // Reynolds viscosity is the quality-weighted harmonic mean. Example: q 0.25, μV
                // 1e-5, μL 2e-4 give 1/(25000 + 3750) ≈ 3.48e-5 Pa·s.
                rmuV = 1 / ((mRInlet.q / refHTCInputs.VaporViscosity) + ((1 - mRInlet.q) / refHTCInputs.LiquidViscosity));
                RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh / (mPortInputData.PortInfo.CalculatedPortCS * rmuV);

                // The two-phase inlet gets a single-phase-based heat load estimate, which
                // SubdivideSegmentPhase1 later turns into the heat flux input of HOut_2ph.
                HeatLoad = PreparedHeatFlux(RInlet.T);
            }
        }

        /// <summary>
        /// Completes a port after the outlet enthalpy and air outlet temperatures are known. It
        /// flashes the refrigerant outlet, sets dry outlet air states with unchanged humidity
        /// ratio, resets the latent and condensate results, and runs Dehumidification, which may
        /// overwrite all of them. A second Dehumidification pass runs when only one side condensed
        /// but both recomputed wall temperatures fall more than 1 K below their dew points.
        /// </summary>
        protected void UpdateOutletProperties()
        {
            double Tout = 0, rCp = 0, rQuality = 0, rAux = 0;

            if (mRefrigerant != Refrigerant.AMMONIA_WATER_MIX)
            {
                // Update the phase and qout of the refrigerant. (aka a flash calc)
                if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                    ROutlet.q = -1;
                else
                {
                    // Outlet temperature and quality come from a pressure-enthalpy flash; glycols,
                    // user refrigerants and single-phase non-library fluids are instead marked
                    // with quality −1.
                    try
                    {
                        // If the flash throws, the error is traced and passed on to the caller.
                        mBRITERIOProps.PhFlashCp(mROutlet.P, mROutlet.h, ref Tout, ref rCp, ref rQuality, ref rAux, mRefrigerant);
                    }
                    catch (BRITERIOPropsException eee)
                    {
                        if (TraceDetails != null)
                            Trace.WriteIf(TraceDetails.TraceError, eee.Message + Environment.NewLine + eee.GetDetailedMessage());
                        throw;
                    }

                    mROutlet.q = rQuality;
                    mROutlet.T = Tout;
                }
            }

            // Update the outlet air states.
            AirTopOut.HR = AirTopIn.HR;
            AirBottomOut.HR = AirBottomIn.HR;


            // Dry outlet enthalpy moves by cp times the air temperature drop. Example: 300 → 290 K
            // with cp 1006 lowers h by 10060 J/kg.
            AirTopOut.h = AirTopIn.h - (AirTopIn.T - AirTopOut.T) * mCp_Top;
            AirBottomOut.h = AirBottomIn.h - (AirBottomIn.T - AirBottomOut.T) * mCp_Bottom;

            // Outlet relative humidity is evaluated only for humid air; other secondary fluids get
            // 0.
            if (mSecondaryFluid == Refrigerant.HumidAir)
            {
                AirTopOut.RH = mAirProps.RH_TPW(AirTopOut.T, AirTopIn.P, AirTopOut.HR, UnitSystem.SI);
                AirBottomOut.RH = mAirProps.RH_TPW(AirBottomOut.T, AirBottomIn.P, AirBottomOut.HR, UnitSystem.SI);
            }
            else
            {
                AirTopOut.RH = 0;
                AirBottomOut.RH = 0;          
            }


            // Defaults for a dry coil; Dehumidification replaces them only when it finds
            // condensate on a humid-air side.
            LatentHeatLoad = 0.0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0.0;
            CondensateTop = 0.0;
            CondensateBottom = 0.0;

            Dehumidification();

            // When only one side of the port condenses, the wall temperatures are checked again
            // and the dehumidification analysis is repeated if both sides are below the dew point.
            if (PortHasCondensate && !BothSideHasCondensate)
            {
                // Top Calcs
                double Top_Condensing_R = 1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRTop / (mPortAi) + (mContactR) / (mPortApTop) + (mFoulingR) / (mPortApTop);

                // Bottom Calcs
                double Bottom_Condensing_R = 1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRBottom / (mPortAi) + (mContactR) / (mPortApBottom) + (mFoulingR) / (mPortApBottom);


                double QVaporTop = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h);
                double mTempQbottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);

                double Twall_normal_Top = QVaporTop * Top_Condensing_R + 0.5 * (RInlet.T + ROutlet.T);
                double Twall_normal_Bottom = mTempQbottom * Bottom_Condensing_R + 0.5 * (RInlet.T + ROutlet.T);

                // The second pass runs with the air outlet states left by the first, so a side
                // that condensed now gives a different air heat flow and wall temperature.
                if ((Twall_normal_Top < mTdew_Top - 1) && (Twall_normal_Bottom < mTdew_Bottom - 1))
                    Dehumidification();
            }

        }
        
        /// <summary>
        /// Decides per side whether the wall falls more than 1 K below the dew point and, for humid
        /// air with the NoWaterRetention method, golden-section searches the wet wall temperature
        /// whose Twres residue vanishes. From that temperature it sets outlet air enthalpy and
        /// humidity ratio, heat load, refrigerant outlet, condensate, latent and sensible loads and
        /// outlet air temperatures. The condensate flags are set on every call, even when the
        /// method returns early.
        /// </summary>
        protected  void Dehumidification()
        {
            double rT = 0, rCp = 0, rQuality = 0, rAux = 0;

            // Top Calcs
            double Top_Condensing_R = 1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRTop / (mPortAi) + (mContactR) / (mPortApTop) + (mFoulingR) / (mPortApTop);
            

            // Bottom Calcs
            double Bottom_Condensing_R = 1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRBottom / (mPortAi) + (mContactR) / (mPortApBottom) + (mFoulingR) / (mPortApBottom);
            

            double QVaporTop = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h);
            double mTempQbottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);

            // Wall temperature is air heat flow times the inner series resistance plus mean
            // refrigerant temperature. Example: 100 W, 0.05 K/W and refrigerant mean 280 K give
            // 285 K; with a dew point of 287 K that is below 286, so the side condenses.
            double Twall_normal_Top = QVaporTop * Top_Condensing_R + 0.5 * (RInlet.T + ROutlet.T);
            double Twall_normal_Bottom = mTempQbottom * Bottom_Condensing_R + 0.5 * (RInlet.T + ROutlet.T);

            // Condensation needs the wall a full degree below the dew point, which keeps a wall
            // sitting at the dew point dry.
            if (Twall_normal_Top < (mTdew_Top - 1))
                TopHasCondensate = true;
            else
                TopHasCondensate = false;

            if (Twall_normal_Bottom < (mTdew_Bottom - 1))
                BottomHasCondensate = true;
            else
                BottomHasCondensate = false;

            // this code needs a status for going through any dehumidification analysis. This work is specifacally for symmetrical port where only top or outboard dehumidifies. The bottom slab will end up not having condensation assigned to it.
            BothSideHasCondensate = false;
            PortHasCondensate = false;
            if (TopHasCondensate || BottomHasCondensate)
            {
                PortHasCondensate = true;
                if (TopHasCondensate && BottomHasCondensate)
                {
                    BothSideHasCondensate = true;
                }
                else
                {
                    BothSideHasCondensate = false;
                }
            }
            else
            {
                PortHasCondensate = false;
                return;
            }

            double Top_Tw1 = 0, Top_Tw2 = 0, Top_Tw3 = 0,Top_Tw4 = 0;
            double Top_Tw1_Last = 0, TTopw = 0, hTOPout = 0;
            double Bottom_Tw1 = 0, Bottom_Tw2 = 0, Bottom_Tw3 = 0, Bottom_Tw4 = 0;
            double Bottom_Tw1_Last = 0, TBottomw = 0, hBottomout = 0;
            // gera ≈ 0.382 is the golden section step; interior points sit at 0.382 and 0.618 of
            // each bracket.
            double gera = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;
            double WoutAvg = 0;
            double C1 = 0, Bottom_C1 = 0;

            int It = 0;
            int it = 0;
            double Tsol = 0, Bottom_Tsol = 0;

            mTempQTop = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h);
            mTempQBottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);

            // Transfer area for the mass transfer term is fin ratio times primary area.
            double Top_hdfins = mPortInputData.TopFinRatio * mPortApTop;
            double Bottom_hdfins = mPortInputData.BottomFinRatio * mPortApBottom;

            double hRefOutTop = 0, hRefOutBottom = 0, ErrorAvg = 0, ErrorLimit = 0.0001;
            
            // Only humid air enters the wet analysis; other secondary fluids keep the dry results
            // with their flags set.
            if (PortHasCondensate && (mSecondaryFluid == Refrigerant.HumidAir))
            {
                
                switch (mDehumidificationMethod)
                {
                    case DehumidificationMethod.NoWaterRetention:
                        try
                        {
                            // Outer loop: both sides are searched in turn until they agree on the
                            // refrigerant outlet enthalpy to a relative 1e-4, or the counter
                            // passes 100; with only one wet side ErrorAvg is 0 and a single pass
                            // ends it.
                            It = 0;
                            do
                            {
                                It = It + 1;
                                // calculations for the top slab
                                if (TopHasCondensate)
                                {
                                    bool CalculatingTop = true;
                                    // C1 is the number of transfer units on the enthalpy side.
                                    // Example: 0.05 kg/m²s, area 0.02 m², fin effectiveness 0.8
                                    // and 0.01 kg/s air give C1 = 0.08.
                                    C1 = mHDTop * Top_hdfins * AirTopIn.FinEffectiveness / AirTopIn.MassFlowRateAir;

                                    it = 0;

                                    // The bracket runs from the dry-coil wall temperature to the
                                    // dew point; Top_Tw2 and Top_Tw3 are its 0.382 and 0.618
                                    // interior points.
                                    Top_Tw1_Last = Twall_normal_Top;
                                    Top_Tw4 = mTdew_Top;
                                    Top_Tw2 = Top_Tw1_Last + gera * (Top_Tw4 - Top_Tw1_Last);

                                    Twres(Top_Tw2, AirTopIn.h, RInlet.h, RInlet.T, ROutlet.P, AirTopIn.MassFlowRateAir, MassflowRate,
                                        mNH3MassFraction,C1, Top_Condensing_R, CalculatingTop, ref TTopw, ref hRefOutTop);

                                    Top_Tw3 = Top_Tw1_Last + (1.0 - gera) * (Top_Tw4 - Top_Tw1_Last);
                                    Twres(Top_Tw3, AirTopIn.h, RInlet.h, RInlet.T, ROutlet.P, AirTopIn.MassFlowRateAir, MassflowRate,
                                        mNH3MassFraction, C1,  Top_Condensing_R, CalculatingTop, ref Tsol, ref hRefOutTop);

                                    do
                                    {
                                        it = it + 1;

                                        // TTopw and Tsol hold the residues at Top_Tw2 and Top_Tw3.
                                        // When the lower point is no better, the bracket drops its
                                        // lower part, otherwise its upper part. The search ends
                                        // when either residue is at most 0.1 or after 101 steps.
                                        if (TTopw >= Tsol)
                                        {
                                            Top_Tw1 = Top_Tw2 + (1.0 - gera) * (Top_Tw4 - Top_Tw2);
                                            Top_Tw1_Last = Top_Tw2;
                                            Top_Tw2 = Top_Tw3;
                                            TTopw = Tsol;
                                            Top_Tw3 = Top_Tw1;
                                            Twres(Top_Tw3, AirTopIn.h, RInlet.h, RInlet.T, ROutlet.P, AirTopIn.MassFlowRateAir, MassflowRate, 
                                                mNH3MassFraction, C1,   Top_Condensing_R, CalculatingTop, ref Tsol, ref hRefOutTop);
                                        }
                                        else
                                        {
                                            Top_Tw1 = Top_Tw1_Last + gera * (Top_Tw3 - Top_Tw1_Last);
                                            Top_Tw4 = Top_Tw3;
                                            Top_Tw3 = Top_Tw2;
                                            Tsol = TTopw;
                                            Top_Tw2 = Top_Tw1;
                                            Twres(Top_Tw2, AirTopIn.h, RInlet.h, RInlet.T, ROutlet.P, AirTopIn.MassFlowRateAir, MassflowRate, 
                                                mNH3MassFraction, C1,  Top_Condensing_R, CalculatingTop, ref TTopw, ref hRefOutTop);
                                        }
                                    } while ((TTopw > DeHumError) && (Tsol > DeHumError) && (it <= DeHumIterMax));
                                }

                                if (BottomHasCondensate)
                                {
                                    bool bCalculatingTop = false;
                                    // The bottom search mirrors the top one; through the shared
                                    // mTempQTop it already sees the heat flow the top search left,
                                    // which is why the outer loop repeats.
                                    Bottom_C1 = mHDBottom * Bottom_hdfins * AirBottomIn.FinEffectiveness / AirBottomIn.MassFlowRateAir;
                                    it = 0;

                                    Bottom_Tw1_Last = Twall_normal_Bottom;
                                    Bottom_Tw4 = mTdew_Bottom;
                                    Bottom_Tw2 = Bottom_Tw1_Last + gera * (Bottom_Tw4 - Bottom_Tw1_Last);

                                    Twres(Bottom_Tw2, AirBottomIn.h, RInlet.h, RInlet.T, ROutlet.P, AirBottomIn.MassFlowRateAir, MassflowRate, 
                                        mNH3MassFraction, Bottom_C1,  Bottom_Condensing_R, bCalculatingTop, ref TBottomw, ref hRefOutBottom);

                                    Bottom_Tw3 = Bottom_Tw1_Last + (1.0 - gera) * (Bottom_Tw4 - Bottom_Tw1_Last);
                                    Twres(Bottom_Tw3, AirBottomIn.h, RInlet.h, RInlet.T, ROutlet.P, AirBottomIn.MassFlowRateAir, MassflowRate, 
                                       mNH3MassFraction,  Bottom_C1,  Bottom_Condensing_R, bCalculatingTop, ref Bottom_Tsol, ref hRefOutBottom);

                                    do
                                    {
                                        it = it + 1;

                                        if (TBottomw >= Bottom_Tsol)
                                        {
                                            Bottom_Tw1 = Bottom_Tw2 + (1.0 - gera) * (Bottom_Tw4 - Bottom_Tw2);
                                            Bottom_Tw1_Last = Bottom_Tw2;
                                            Bottom_Tw2 = Bottom_Tw3;
                                            TBottomw = Bottom_Tsol;
                                            Bottom_Tw3 = Bottom_Tw1;
                                            Twres(Bottom_Tw3, AirBottomIn.h, RInlet.h, RInlet.T, ROutlet.P, AirBottomIn.MassFlowRateAir, MassflowRate,
                                                mNH3MassFraction,  Bottom_C1,  Bottom_Condensing_R, bCalculatingTop, ref Bottom_Tsol, ref hRefOutBottom);
                                        }
                                        else
                                        {
                                            Bottom_Tw1 = Bottom_Tw1_Last + gera * (Bottom_Tw3 - Bottom_Tw1_Last);
                                            Bottom_Tw4 = Bottom_Tw3;
                                            Bottom_Tw3 = Bottom_Tw2;
                                            Bottom_Tsol = TBottomw;
                                            Bottom_Tw2 = Bottom_Tw1;
                                            Twres(Bottom_Tw2, AirBottomIn.h, RInlet.h, RInlet.T, ROutlet.P, AirBottomIn.MassFlowRateAir, MassflowRate, 
                                                  mNH3MassFraction, Bottom_C1,  Bottom_Condensing_R, bCalculatingTop, ref TBottomw, ref hRefOutBottom);
                                        }
                                    } while ((TBottomw > DeHumError) && (Bottom_Tsol > DeHumError) && (it <= DeHumIterMax));
                                }

                                // Both slabs must agree on the refrigerant outlet enthalpy
                                if (BothSideHasCondensate)
                                    ErrorAvg = Math.Abs(hRefOutTop - hRefOutBottom) / hRefOutTop;
                                else
                                    ErrorAvg = 0;
                            } while ((ErrorAvg > ErrorLimit) && (It <= DeHumIterMax));

                        }
                        catch (Exception ex)
                        {
                            // Any failure in the searches is rethrown with the tube and port
                            // position, keeping the original as inner exception.
                            throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), ex);
                        }

                        double Top_W = 0, Top_Th = 0;
                        
                        double Bottom_W = 0, Bottom_Th = 0;
                        
                        if (TopHasCondensate)
                        {
                            // TTopw now changes role from residue to chosen wall temperature: the
                            // point whose residue met the 0.1 tolerance, or the midpoint of the
                            // two interior points when neither did.
                            if (TTopw <= DeHumError)
                                TTopw = Top_Tw2;
                            else if (Tsol <= DeHumError)
                                TTopw = Top_Tw3;
                            else
                                TTopw = 0.5 * (Top_Tw2 + Top_Tw3);

                            // Saturated humidity ratio and enthalpy at the wall temperature (100 %
                            // relative humidity) are the states the air approaches on a wet
                            // surface.
                            Top_W = mAirProps.W_TPRH(TTopw, AirTopIn.P, 100, UnitSystem.SI);
                            Top_Th = mAirProps.h_TW(TTopw, Top_W, UnitSystem.SI);
                            hTOPout = Top_Th;
                            WoutAvg = Top_W;
                            // From ṁ(h_in − h_out) = C1·ṁ((h_in + h_out)/2 − h_sat), solved for
                            // h_out. Example: C1 0.2, h_in 50000, h_sat 20000 give (0.9·50000 +
                            // 0.2·20000)/1.1 ≈ 44545 J/kg; humidity ratio follows the same rule.
                            AirTopOut.h = ((1.0 - 0.5 * C1) * AirTopIn.h + C1 * hTOPout) / (1.0 + 0.5 * C1);
                            AirTopOut.HR = ((1.0 - 0.5 * C1) * AirTopIn.HR + C1 * WoutAvg) / (1.0 + 0.5 * C1);
                        }

                        if (BottomHasCondensate)
                        {
                            if (TBottomw <= DeHumError)
                                TBottomw = Bottom_Tw2;
                            else if (Bottom_Tsol <= DeHumError)
                                TBottomw = Bottom_Tw3;
                            else
                                TBottomw = 0.5 * (Bottom_Tw2 + Bottom_Tw3);

                            Bottom_W = mAirProps.W_TPRH(TBottomw, AirBottomIn.P, 100, UnitSystem.SI);
                            Bottom_Th = mAirProps.h_TW(TBottomw, Bottom_W, UnitSystem.SI);

                            hBottomout = Bottom_Th;
                            WoutAvg = Bottom_W;
                            AirBottomOut.h = ((1.0 - 0.5 * Bottom_C1) * AirBottomIn.h + Bottom_C1 * hBottomout) / (1.0 + 0.5 * Bottom_C1);
                            AirBottomOut.HR = ((1.0 - 0.5 * Bottom_C1) * AirBottomIn.HR + Bottom_C1 * WoutAvg) / (1.0 + 0.5 * Bottom_C1);
                        }

                        // Total heat load is both sides' air enthalpy drop; a dry side keeps the
                        // enthalpy UpdateOutletProperties gave it.
                        HeatLoad = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h) +
                            AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);

                        // Refrigerant outlet enthalpy by energy balance. Example: 100 W into 0.002
                        // kg/s raises h by 50000 J/kg.
                        ROutlet.h = HeatLoad / MassflowRate + RInlet.h;

                        if (mRefrigerant != Refrigerant.AMMONIA_WATER_MIX)
                        {
                            // Glycols and single-phase non-library fluids get outlet temperature
                            // from cp and quality −1; the rest are flashed at outlet pressure and
                            // enthalpy.
                            if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                            {
                                ROutlet.T = RInlet.T + HeatLoad / (MassflowRate * mRCp);
                                ROutlet.q = -1;
                            }
                            else
                            {
                                mBRITERIOProps.PhFlashCp(ROutlet.P, ROutlet.h, ref rT, ref rCp, ref rQuality, ref rAux, mRefrigerant);
                                
                                ROutlet.T = rT;
                                ROutlet.q = rQuality; 
                            }
                        }

                        // Condensate rate is air mass flow times humidity ratio drop. Example:
                        // 0.05 kg/s from 0.010 to 0.009 gives 5e-5 kg/s; a dry side contributes
                        // zero because its HR was copied from the inlet.
                        CondensateTop = AirTopIn.MassFlowRateAir * (AirTopIn.HR - AirTopOut.HR);
                        CondensateBottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.HR - AirBottomOut.HR);
                        Condensate = CondensateTop + CondensateBottom;

                        double rhoL_LocalTop = 0;

                        if (TopHasCondensate)
                        {
                            // rhoL_LocalTop holds a latent heat of water at the wall temperature:
                            // below 273.16 it comes from the sub-zero function, otherwise hg − hf.
                            if (TTopw < 273.16)
                                rhoL_LocalTop = mBRITERIOProps.hfgWaterSubZero(TTopw);
                            else
                                rhoL_LocalTop = mBRITERIOProps.hgT(TTopw, Refrigerant.WATER) - mBRITERIOProps.hfT(TTopw, Refrigerant.WATER);
                        }

                        double rhoL_LocalBottom = 0;

                        if (BottomHasCondensate)
                        {
                            if (TBottomw < 273.16)
                                rhoL_LocalBottom = mBRITERIOProps.hfgWaterSubZero(TBottomw);
                            else
                                rhoL_LocalBottom = mBRITERIOProps.hgT(TBottomw, Refrigerant.WATER) - mBRITERIOProps.hfT(TBottomw, Refrigerant.WATER);
                        }


                        // Latent load is condensate times that latent heat; sensible load is the
                        // remainder of the total heat load.
                        LatentHeatLoad = (CondensateTop*rhoL_LocalTop) + (CondensateBottom*rhoL_LocalBottom);
                        SensibleHeatLoad = HeatLoad - LatentHeatLoad;


                        mTempQTop = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h);
                        mTempQBottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);
                        
                        // Outlet air temperature follows from the sensible share only, so
                        // condensation lowers the enthalpy further than the temperature.
                        double qSens_qAir_Top = mTempQTop - CondensateTop * rhoL_LocalTop;
                        double qSens_qAir_Bottom = mTempQBottom - CondensateBottom * rhoL_LocalBottom;

                        AirTopOut.T = AirTopIn.T - (qSens_qAir_Top / (AirTopIn.MassFlowRateAir * mCp_Top));
                        AirBottomOut.T = AirBottomIn.T - (qSens_qAir_Bottom / (AirBottomIn.MassFlowRateAir * mCp_Bottom));

                        break;
                }
            }
        }

        /// <summary>
        /// Residue function for the wet wall searches. For a guessed wall temperature it gets the
        /// saturated air enthalpy at the wall, the air outlet enthalpy, this side's heat flow
        /// (stored in mTempQTop or mTempQBottom), the refrigerant outlet enthalpy and temperature
        /// from the total of both sides, and recomputes the wall temperature through OutWallR2.
        /// Residue is the absolute gap between recomputed and guessed wall temperature, and hout2
        /// returns the refrigerant outlet enthalpy.
        /// </summary>
        protected void Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2, double NH3massfrac2, double C1_2, double OutWallR2, bool CalculatingTop, ref double Residue, ref double hout2)
        {
            double[] awMixInputs = new double[3];
            double[] awMixOutputs = new double[15];

            try
            {
                // Saturated secondary fluid enthalpy at the guessed wall temperature
                double hSatWall = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(mBRITERIOProps, mAirProps, mSecondaryFluid, AirTopIn.P, Twguess, 100);
                // Same closed-form outlet enthalpy as in Dehumidification, here with the saturated
                // enthalpy at the guessed wall.
                double hAirOut = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * hSatWall) / (1.0 + 0.5 * C1_2);

                double totalHeatLoad;
                if (CalculatingTop)
                {
                    mTempQTop = MFR_air2 * (hairin2 - hAirOut);
                    totalHeatLoad = mTempQTop + mTempQBottom;
                }
                else
                {
                    mTempQBottom = MFR_air2 * (hairin2 - hAirOut);
                    totalHeatLoad = mTempQBottom + mTempQTop;
                }

                // Refrigerant outlet enthalpy uses the heat of both sides, the other side's taken
                // from its last stored value.
                hout2 = totalHeatLoad / rMassFlowRate2 + hin2;

                double TRefOut;
                if (mRefrigerant == Refrigerant.AMMONIA_WATER_MIX)
                {
                    // Inputs are converted from J/kg to kJ/kg and from Pa to bar.
                    awMixInputs[0] = hout2 / 1000.0;
                    awMixInputs[1] = Pout2 / 100000.0;
                    awMixInputs[2] = NH3massfrac2;
                    TRefOut = awMixOutputs[CEEEAWMIX.BulkT];
                }
                else if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                {
                    // Glycols and single-phase non-library fluids warm linearly with cp; other
                    // refrigerants take temperature from pressure and enthalpy at ROutlet.P.
                    TRefOut = Tin2 + totalHeatLoad / (rMassFlowRate2 * mRCp);
                }
                else
                {
                    TRefOut = HXFluidPropertiesHelper.TPh(mBRITERIOProps, ROutlet.P, hout2, mRefrigerant);
                }

                // Wall temperature from the thermal resistance between air and refrigerant
                double TwCalculated = OutWallR2 * MFR_air2 * (hairin2 - hAirOut) + 0.5 * (Tin2 + TRefOut);
                // Wall temperature implied by this side's heat flow through the inner resistance,
                // plus mean refrigerant temperature; the residue is zero when the guess is
                // self-consistent.
                Residue = Math.Abs(TwCalculated - Twguess);
            }
            catch (Exception)
            {
                throw new ApplicationException(FormatErrorMessage("Unexpected error in Twres"));
            }
        }

        /// <summary>
        /// Copies port geometry, flow, critical constants and position into a correlation input
        /// bundle; tube ID and port diameter are both the calculated hydraulic diameter.
        /// </summary>
        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            htcInputs.Refrigerant = (int)mRefrigerant;
            htcInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh;
            htcInputs.MicrochannelPortType = (int)mPortInputData.TubeInfo.PortType;
            htcInputs.PortWidth = mPortInputData.PortInfo.PortWidth;
            htcInputs.PortHeight = mPortInputData.PortInfo.PortHeight;
            htcInputs.PortDiameter = mPortInputData.PortInfo.CalculatedPortDh;
            htcInputs.SegmentLength = mLength;
            htcInputs.MassFlowRate = mMassflowRate;
            htcInputs.TubePortCrossSectionArea = mPortInputData.PortInfo.CalculatedPortCS;
            htcInputs.TubePortHydraulicDiameter = mPortInputData.PortInfo.CalculatedPortDh;
            htcInputs.PressureCritical = mPortInputData.PCrit;
            htcInputs.TemperatureCritical = mPortInputData.TCrit;
            htcInputs.DensityCritical = mPortInputData.rhoCrit;
            htcInputs.TubeRoughness = mPortInputData.TubeSurfaceRoughness;

            // Web thickness is segment width minus port width, or minus hydraulic diameter when no
            // port width is given. Example: 1.2 mm − 1.0 mm gives 0.2 mm.
            if (mPortInputData.PortInfo.PortWidth != 0)
                htcInputs.MicrochannelPortWebThickness = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
            else
                htcInputs.MicrochannelPortWebThickness = mPortInputData.SegWidth - mPortInputData.PortInfo.CalculatedPortDh;

            htcInputs.SegmentNumber = SegmentIndex;
            htcInputs.TubeNumber = TubeIndex;
            htcInputs.HXType = 1;
        }

        /// <summary>
        /// Rebuilds UATop and UABottom as series resistances: refrigerant film, web, contact,
        /// fouling and fin-weighted air film. It reads mRLocalHTC, so that must be set first; an
        /// HTC of zero makes the first term infinite and the UA zero.
        /// </summary>
        protected virtual void GetUA()
        {
            mAHTCTop = AirTopIn.AHTC;
            mAHTCBottom = AirBottomIn.AHTC;

            mEtasTop = AirTopIn.FinEffectiveness;
            mEtasBottom = AirBottomIn.FinEffectiveness;

            // Example: film 1/(2000·0.01) = 0.05, web 1.5e-6/0.01 = 1.5e-4, air 1/(60·0.8·5·0.004)
            // ≈ 1.04, taking contact and fouling as zero, sum ≈ 1.09 and UA ≈ 0.92 W/K.
            UATop = 1.0 / (1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRTop / mPortAi + mContactR / mPortApTop + mFoulingR / mPortAi
                + 1.0 / (mAHTCTop * mEtasTop * mPortFRTop * mPortApTop));
            UABottom = 1.0 / (1.0 / (mRLocalHTC * mPortAi) + mMaterialThermalRBottom / mPortAi + mContactR / mPortApBottom + mFoulingR / mPortAi
                + 1.0 / (mAHTCBottom * mEtasBottom * mPortFRBottom * mPortApBottom));
        }

        /// <summary>
        /// Puts the whole heat load and charge into one phase bucket chosen by inlet quality,
        /// zeroing the other two; the −1 of glycols counts as liquid and the 1.1 of air as vapor.
        /// </summary>
        protected virtual void AssignPhaseWiseValues()
        {
            RLHeatLoad = RTPHeatLoad = RVHeatLoad = 0;
            RLCharge = RTPCharge = RVCharge = 0;

            if (mRInlet.q <= 0)
            {
                RLHeatLoad = HeatLoad;
                RLCharge = Charge;
            }
            else if (mRInlet.q >= 1)
            {
                RVHeatLoad = HeatLoad;
                RVCharge = Charge;
            }
            else
            {
                RTPHeatLoad = HeatLoad;
                RTPCharge = Charge;
            }
        }

        /// <summary>
        /// Handles a single-phase inlet that reaches saturation inside the segment. GoldSat finds
        /// the single-phase length, HOut_2ph covers the rest, and when the refrigerant leaves the
        /// two-phase region again a second GoldSat and HOut_1ph add a third sub-length. It sets
        /// heat load, outlet state, length-weighted air outlet temperatures and the phase lengths,
        /// and throws if those lengths do not add up to Length within 0.001. The caller's outlet
        /// enthalpy must already be set.
        /// </summary>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int outletPhase = 0;
            double Q1 = 0, Q2 = 0;
            double dp3, dp2;
            double TLiquid = 0, hf = 0, hg = 0;
            double TopAirOut1 = 0, TopAirOut2 = 0, TopAirOut3 = 0;
            double BottomAirOut1 = 0, BottomAirOut2 = 0, BottomAirOut3 = 0;
            double rho = 0, mu = 0, k = 0, cpRef = 0;
            double[] outNTU = new double[10];
            double[] inGold = new double[10];
            double[] outGold = new double[10];
            double satProperty = 0;

            // Glycols, user refrigerants, ammonia-water and supercritical inlets are left unsplit.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                return;

            if (mRefrigerant == Refrigerant.AMMONIA_WATER_MIX || RInlet.P >= mPCrit)
                return;

            // The phase test uses the outlet quality of the outlet enthalpy the caller supplied.
            ROutlet.q = HXFluidPropertiesHelper.xPh(mBRITERIOProps, ROutlet.P, ROutlet.h, mRefrigerant);

            // Single phase inlet that reaches saturation inside the segment
            if ((RInlet.q >= 1 && ROutlet.q < 0.99) || (RInlet.q <= 0 && ROutlet.q > HeatLoadMin))
            {
                mLength1 = mLength2 = mLength3 = 0;

                inputNTU[1] = AirTopIn.T;
                inputNTU[2] = RInlet.T;
                inputNTU[3] = RInlet.h;
                inputNTU[5] = AirBottomIn.T;

                // GoldSat codes: a vapor inlet uses vapor pressure drop and targets saturated
                // vapor, a liquid inlet uses liquid pressure drop and targets saturated liquid;
                // both use the single-phase heat model over the full length range.
                if (RInlet.q >= 1)
                {
                    inGold[0] = 3;
                    inGold[2] = 2;
                }
                else
                {
                    inGold[0] = 1;
                    inGold[2] = 1;
                }
                inGold[1] = RInlet.P;
                inGold[3] = 1;
                inGold[4] = 1;

                // Length of the single phase part
                GoldSat(inputNTU, outNTU, inGold, outGold);
                Q1 = outNTU[0];
                // GoldSat returns a length fraction. Example: fraction 0.3 of a 0.5 segment gives
                // mLength1 = 0.15.
                mLength1 = outGold[0] * Length;
                TopAirOut1 = outNTU[1];
                mTRef1 = outNTU[2];
                mhRef1 = outNTU[3];
                BottomAirOut1 = outNTU[4];
                mPRef1 = outGold[1];

                // Liquid cp is evaluated a fixed 9.99 below the boundary temperature; the other
                // liquid properties are saturated values at the boundary pressure.
                TLiquid = mTRef1 - 9.99;
                mRefHTCInputs.LiquidSpecificHeat = mBRITERIOProps.CpPT(mPRef1, TLiquid, mRefrigerant);
                mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;
                mBRITERIOProps.TransfP(mPRef1, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                mRefHTCInputs.LiquidConductivity = k;
                mRefHTCInputs.LiquidDensity = rho;
                mRefHTCInputs.LiquidViscosity = mu;
                mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;

                // PreparedHeatFlux provides the heat load whose flux starts HOut_2ph; it also
                // resets mRLocalHTC and mRCp.
                mHeatload = PreparedHeatFlux(mTRef1);

                // Quality for the two-phase correlations: 0.99 after a condensing vapor inlet,
                // 0.05 after an evaporating liquid inlet, otherwise 0.5.
                if (RInlet.q >= 1 && ROutlet.q <= 0.99)
                    mRefHTCInputs.Quality = 0.99;
                else if (RInlet.q <= 0 && ROutlet.q >= 0.001)
                    mRefHTCInputs.Quality = 0.05;
                else
                    mRefHTCInputs.Quality = 0.5;

                mBRITERIOProps.TransgP(mPRef1, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                mRefHTCInputs.VaporDensity = rho;
                mRefHTCInputs.VaporViscosity = mu;
                mRefHTCInputs.VaporConductivity = k;
                mRefHTCInputs.VaporSpecificHeat = mBRITERIOProps.CpgP(mPRef1, mRefrigerant);
                mRefHTCInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(mTRef1, mRefHTCInputs.LiquidDensity, mRefrigerant);
                mRefHTCInputs.LatentHeat = mBRITERIOProps.hgP(mPRef1, mRefrigerant) - mBRITERIOProps.hfP(mPRef1, mRefrigerant);

                // Two phase part over the remaining length
                inputNTU[0] = (Length - mLength1) / Length;
                inputNTU[1] = AirTopIn.T;
                inputNTU[2] = mTRef1;
                inputNTU[3] = mhRef1;
                // Heat flux guess read by HOut_2ph as its input [4].
                inputNTU[4] = Math.Abs(HeatLoad) / mPortAi;
                inputNTU[5] = AirBottomIn.T;

                HOut_2ph(inputNTU, outNTU);
                Q2 = outNTU[0];
                TopAirOut2 = outNTU[1];
                BottomAirOut2 = outNTU[4];
                ROutlet.h = outNTU[3];

                mRefHTCInputs.SegmentLength = Length - mLength1;
                // Two-phase pressure drop over the remaining length; NaN throws after writing the
                // inputs to the trace.
                dp2 = mCorrelations.GetRTPDP(mRefHTCInputs);
                if (double.IsNaN(dp2))
                {
                    if (TraceDetails != null)
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                    mRefHTCInputs.WriteTrace();
                    throw new ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                }

                mLength2 = Length - mLength1;
                ROutlet.P = mPRef1 - dp2;

                // Air outlet temperatures are length-weighted. Example: Length 0.5, sub-lengths
                // 0.15 and 0.35, top outlets 290 and 285 K give 290·0.3 + 285·0.7 = 286.5 K.
                AirTopOut.T = TopAirOut1 * mLength1 / Length + TopAirOut2 * mLength2 / Length;
                AirBottomOut.T = BottomAirOut1 * mLength1 / Length + BottomAirOut2 * mLength2 / Length;
                HeatLoad = Q1 + Q2;

                hf = mBRITERIOProps.hfP(ROutlet.P, mRefrigerant);
                hg = mBRITERIOProps.hgP(ROutlet.P, mRefrigerant);

                // The outlet leaves the dome when its enthalpy is below hf (liquid) or above hg
                // (vapor) at the new outlet pressure.
                if (ROutlet.h < hf)
                    outletPhase = 1;
                else if (ROutlet.h > hg)
                    outletPhase = 2;

                // The refrigerant leaves the two phase region before the segment end
                if (outletPhase == 1 || outletPhase == 2)
                {
                    inGold[0] = 2;
                    inGold[1] = mPRef1;
                    if (outletPhase == 1)
                        inGold[2] = 1;
                    else
                        inGold[2] = 2;
                    inGold[3] = 2;
                    // The second search may only range over the fraction left after the first
                    // sub-length. Example: 0.15 of 0.5 leaves an upper bound of 0.7.
                    inGold[4] = (Length - mLength1) / Length;

                    GoldSat(inputNTU, outNTU, inGold, outGold);
                    mLength2 = outGold[0] * Length;
                    Q2 = outNTU[0];
                    TopAirOut2 = outNTU[1];
                    mhRef2 = outNTU[3];
                    mPRef2 = outGold[1];
                    BottomAirOut2 = outNTU[4];
                    mTRef2 = HXFluidPropertiesHelper.TPh(mBRITERIOProps, mPRef2, mhRef2, mRefrigerant);

                    // The third sub-length is whatever remains, single phase at the boundary state
                    // mPRef2, mhRef2.
                    mLength3 = Length - mLength1 - mLength2;

                    inputNTU[0] = mLength3 / Length;
                    inputNTU[1] = AirTopIn.T;
                    inputNTU[2] = mTRef2;
                    inputNTU[3] = mhRef2;
                    inputNTU[5] = AirBottomIn.T;

                    // Single-phase HTC and cp for the third part: saturated-liquid properties at
                    // the first boundary pressure, or saturated-vapor properties at the second.
                    if (outletPhase == 1)
                    {
                        cpRef = mBRITERIOProps.CpfP(mPRef1, mRefrigerant);
                        mBRITERIOProps.TransfP(mPRef1, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                        mRCp = cpRef;
                        mRefHTCInputs.ThermalConductivity = k;
                        mRefHTCInputs.Viscosity = mu;
                        mRefHTCInputs.Density = rho;
                        mRefHTCInputs.SpecificHeat = mRCp;
                        mRLocalHTC = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        mBRITERIOProps.TransgP(mPRef2, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                        cpRef = mBRITERIOProps.CpgP(mPRef2, mRefrigerant);
                        mRCp = cpRef;
                        mRefHTCInputs.ThermalConductivity = k;
                        mRefHTCInputs.Viscosity = mu;
                        mRefHTCInputs.Density = rho;
                        mRefHTCInputs.SpecificHeat = mRCp;
                        mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }

                    HOut_1ph(inputNTU, outNTU);
                    TopAirOut3 = outNTU[1];
                    ROutlet.T = outNTU[2];
                    BottomAirOut3 = outNTU[4];
                    ROutlet.h = outNTU[3];

                    // With three parts, heat load is recomputed from the overall refrigerant
                    // enthalpy rise instead of summing the parts.
                    HeatLoad = MassflowRate * (ROutlet.h - RInlet.h);
                    AirTopOut.T = TopAirOut1 * mLength1 / Length + TopAirOut2 * mLength2 / Length + TopAirOut3 * mLength3 / Length;
                    AirBottomOut.T = BottomAirOut1 * mLength1 / Length + BottomAirOut2 * mLength2 / Length + BottomAirOut3 * mLength3 / Length;

                    // Single-phase pressure drop over the third part; NaN throws, otherwise the
                    // outlet pressure drops from the second boundary.
                    mRefHTCInputs.SegmentLength = mLength3;
                    if (outletPhase == 1)
                        dp3 = mCorrelations.GetRLDP(mRefHTCInputs);
                    else
                        dp3 = mCorrelations.GetRVDP(mRefHTCInputs);

                    if (double.IsNaN(dp3))
                    {
                        if (TraceDetails != null)
                            Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                        mRefHTCInputs.WriteTrace();
                        throw new ApplicationException(FormatErrorMessage("Two-phase/Vapor pressure drop correlation returned a NaN"));
                    }

                    ROutlet.P = mPRef2 - dp3;
                }

                // Both phase-change fields are set; CalculateCharge reads mSegmentHasPhaseChange.
                SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                if (RInlet.q >= 1)
                {
                    mSegLengthVapor = mLength1;
                    mSegLength2Phase = mLength2;
                    mSegLengthLiquid = mLength3;
                }
                else
                {
                    mSegLengthLiquid = mLength1;
                    mSegLength2Phase = mLength2;
                    mSegLengthVapor = mLength3;
                }

                mRLLength = mSegLengthLiquid;
                mRTPLength = mSegLength2Phase;
                mRVLength = mSegLengthVapor;

                // Assignment by inlet phase: a vapor inlet runs vapor → two-phase → liquid, a
                // liquid inlet liquid → two-phase → vapor.
                if (Math.Abs(mRLLength + mRTPLength + mRVLength - Length) > 0.001)
                    throw new ApplicationException(FormatErrorMessage("Subdivided Segment 1 Phase : Inconsistent subdivision length."));
            }
        }

        /// <summary>
        /// Handles a two-phase inlet whose outlet enthalpy, tested against hf and hg at inlet
        /// pressure, lies outside the dome. GoldSat with the two-phase model finds where saturation
        /// is reached, HOut_1ph covers the single-phase rest, and mRLocalHTC becomes the
        /// length-weighted mean of both coefficients. It sets heat load, outlet state, air outlet
        /// temperatures and phase lengths, and throws on a non-positive outlet pressure or
        /// inconsistent lengths.
        /// </summary>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            int outletPhase = 0;
            double Q1 = 0, Q2 = 0;
            double dp;
            double hf = 0, hg = 0;
            double TopAirOut1 = 0, TopAirOut2 = 0, BottomAirOut1 = 0, BottomAirOut2 = 0;
            double cpRef = 0, rho = 0, mu = 0, k = 0, satProperty = 0;
            double[] outNTU = new double[10];
            double[] inGold = new double[10];
            double[] outGold = new double[10];

            if (BRITERIOProps.IsGlycol(mRefrigerant))
                return;

            if (mRefrigerant == Refrigerant.AMMONIA_WATER_MIX || RInlet.P >= mPCrit)
                return;

            hf = mBRITERIOProps.hfP(RInlet.P, mRefrigerant);
            hg = mBRITERIOProps.hgP(RInlet.P, mRefrigerant);

            if (ROutlet.h < hf)
                outletPhase = 1;
            else if (ROutlet.h > hg)
                outletPhase = 2;

            // Two phase inlet that leaves saturation inside the segment
            if (outletPhase == 1 || outletPhase == 2)
            {
                // GoldSat codes: two-phase pressure drop, saturated-liquid or saturated-vapor
                // target, two-phase heat model, full length range.
                inGold[0] = 2;
                inGold[1] = RInlet.P;
                if (outletPhase == 1)
                    inGold[2] = 1;
                else
                    inGold[2] = 2;
                inGold[3] = 2;
                inGold[4] = 1;

                GoldSat(inputNTU, outNTU, inGold, outGold);
                mLength1 = outGold[0] * Length;
                Q1 = outNTU[0];
                TopAirOut1 = outNTU[1];
                BottomAirOut1 = outNTU[4];
                mhRef1 = outNTU[3];
                mPRef1 = outGold[1];
                mTRef1 = HXFluidPropertiesHelper.TPh(mBRITERIOProps, mPRef1, mhRef1, mRefrigerant);

                inputNTU[0] = (Length - mLength1) / Length;
                inputNTU[1] = AirTopIn.T;
                inputNTU[2] = mTRef1;
                inputNTU[3] = mhRef1;
                inputNTU[5] = AirBottomIn.T;

                // Keeps the two-phase HTC before the single-phase one replaces it. Example:
                // two-phase 3000 over 0.6 and single 800 over 0.4 of a unit length give a segment
                // HTC of 1800 + 320 = 2120.
                double twoPhaseHTC = mRLocalHTC;

                if (outletPhase == 1)
                {
                    mBRITERIOProps.TransfP(mPRef1, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                    cpRef = mBRITERIOProps.CpfP(mPRef1, mRefrigerant);
                    mRCp = cpRef;
                    mRefHTCInputs.ThermalConductivity = k;
                    mRefHTCInputs.Viscosity = mu;
                    mRefHTCInputs.Density = rho;
                    mRefHTCInputs.SpecificHeat = mRCp;
                    mRLocalHTC = mCorrelations.GetRLHTC(mRefHTCInputs);
                }
                else
                {
                    mBRITERIOProps.TransgP(mPRef1, ref satProperty, ref rho, ref mu, ref k, mRefrigerant);
                    cpRef = mBRITERIOProps.CpgP(mPRef1, mRefrigerant);
                    mRCp = cpRef;
                    mRefHTCInputs.ThermalConductivity = k;
                    mRefHTCInputs.Viscosity = mu;
                    mRefHTCInputs.Density = rho;
                    mRefHTCInputs.SpecificHeat = mRCp;
                    mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);
                }

                // The single-phase part uses the caller's heat flux in inputNTU[4] only through
                // HOut_2ph inside GoldSat; HOut_1ph reads indices 0–3 and 5.
                HOut_1ph(inputNTU, outNTU);

                // Length weighted heat transfer coefficient of the segment
                mRLocalHTC = (mRLocalHTC * (Length - mLength1) + twoPhaseHTC * mLength1) / Length;
                mLength2 = Length - mLength1;

                Q2 = outNTU[0];
                TopAirOut2 = outNTU[1];
                BottomAirOut2 = outNTU[4];
                ROutlet.T = outNTU[2];
                HeatLoad = Q1 + Q2;
                ROutlet.h = outNTU[3];

                mRefHTCInputs.SegmentLength = mLength2;
                if (outletPhase == 1)
                    dp = mCorrelations.GetRLDP(mRefHTCInputs);
                else
                    dp = mCorrelations.GetRVDP(mRefHTCInputs);

                // Outlet pressure is the boundary pressure minus the single-phase drop over
                // mLength2.
                ROutlet.P = mPRef1 - dp;
                if (ROutlet.P <= 0)
                {
                    mRefHTCInputs.WriteTrace();
                    Trace.WriteLine("Calculated Pressure Drop :" + dp.ToString());
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation. Massflow rate may be too high and/or check correlations"));
                }

                // Air outlet temperatures are weighted by the two sub-lengths, as in
                // SubdivideSegmentPhase1.
                AirTopOut.T = TopAirOut1 * mLength1 / Length + TopAirOut2 * mLength2 / Length;
                AirBottomOut.T = BottomAirOut1 * mLength1 / Length + BottomAirOut2 * mLength2 / Length;

                SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                // Only two parts exist here, so the phase not reached gets length zero.
                if (outletPhase == 1)
                {
                    mSegLength2Phase = mLength1;
                    mSegLengthLiquid = mLength2;
                    mSegLengthVapor = 0;
                }
                else if (outletPhase == 2)
                {
                    mSegLength2Phase = mLength1;
                    mSegLengthVapor = mLength2;
                    mSegLengthLiquid = 0;
                }

                mRLLength = mSegLengthLiquid;
                mRTPLength = mSegLength2Phase;
                mRVLength = mSegLengthVapor;

                if (Math.Abs(mRLLength + mRTPLength + mRVLength - Length) > 0.001)
                    throw new ApplicationException(FormatErrorMessage("Subdivided Segment 2 Phase : Inconsistent subdivision length."));
            }
        }

        // Golden section search for the length fraction at which the refrigerant reaches saturation.
        // inGold : [0] pressure drop phase (1 liquid, 2 two-phase, 3 vapor), [1] inlet pressure,
        //          [2] saturation target (1 liquid, 2 vapor), [3] heat transfer model (1 single phase, 2 two-phase),
        //          [4] upper bound of the length fraction
        // outGold : [0] length fraction, [1] pressure at that point
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            // Each trial runs HOut_1ph or HOut_2ph over fraction x, which rewrites mRLocalHTC and
            // the UA fields, then the pressure drop over x·Length and the saturation enthalpy at
            // the reduced pressure. The error is the gap between trial outlet enthalpy and that
            // saturation enthalpy, and the search keeps the bracket around its minimum.
            double lower, upper, x2, x3, err2, err3, xNew;
            long iteration;
            double dp = 0, pSat = 0, hSat = 0;
            double gera = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;

            lower = 0;
            upper = inGold[4];

            // With upper bound 1 the interior points start at x2 ≈ 0.382 and x3 ≈ 0.618.
            x2 = lower + gera * (upper - lower);
            inNTU[0] = x2;
            // The clone keeps trial segment lengths out of mRefHTCInputs.
            RefrigerantHTCDPInputs dpInputs = (RefrigerantHTCDPInputs)mRefHTCInputs.Clone();
            dpInputs.SegmentLength = x2 * Length;

            if (inGold[3] == 1)
                HOut_1ph(inNTU, outNTU);
            else if (inGold[3] == 2)
                HOut_2ph(inNTU, outNTU);

            if (inGold[0] == 1)
                dp = mCorrelations.GetRLDP(dpInputs);
            else if (inGold[0] == 2)
                dp = mCorrelations.GetRTPDP(dpInputs);
            else if (inGold[0] == 3)
                dp = mCorrelations.GetRVDP(dpInputs);

            // Saturation is judged at the inlet pressure minus the pressure drop over the trial
            // length.
            pSat = inGold[1] - dp;
            if (inGold[2] == 1)
                hSat = mBRITERIOProps.hfP(pSat, mRefrigerant);
            else if (inGold[2] == 2)
                hSat = mBRITERIOProps.hgP(pSat, mRefrigerant);

            err2 = Math.Abs(outNTU[3] - hSat);

            x3 = lower + (1.0 - gera) * (upper - lower);
            inNTU[0] = x3;
            dpInputs.SegmentLength = x3 * Length;

            if (inGold[3] == 1)
                HOut_1ph(inNTU, outNTU);
            else if (inGold[3] == 2)
                HOut_2ph(inNTU, outNTU);

            // Later trials pass the phase code to HXSegment.GetDPFromPhases.
            dp = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations, dpInputs);
            pSat = inGold[1] - dp;
            if (inGold[2] == 1)
                hSat = mBRITERIOProps.hfP(pSat, mRefrigerant);
            else if (inGold[2] == 2)
                hSat = mBRITERIOProps.hgP(pSat, mRefrigerant);

            err3 = Math.Abs(outNTU[3] - hSat);

            iteration = 0;
            do
            {
                iteration++;

                // The lower point is no better, so the minimum lies in [x2, upper]. Example from
                // 0, 0.382, 0.618, 1: lower becomes 0.382, x2 0.618, and x3 = 0.382 + 0.618·0.618
                // ≈ 0.764.
                if (err2 >= err3)
                {
                    xNew = x2 + (1.0 - gera) * (upper - x2);
                    lower = x2;
                    x2 = x3;
                    err2 = err3;
                    x3 = xNew;

                    inNTU[0] = x3;
                    dpInputs.SegmentLength = x3 * Length;

                    if (inGold[3] == 1)
                        HOut_1ph(inNTU, outNTU);
                    else if (inGold[3] == 2)
                        HOut_2ph(inNTU, outNTU);

                    dp = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations, dpInputs);
                    pSat = inGold[1] - dp;
                    if (inGold[2] == 1)
                        hSat = mBRITERIOProps.hfP(pSat, mRefrigerant);
                    else if (inGold[2] == 2)
                        hSat = mBRITERIOProps.hgP(pSat, mRefrigerant);

                    err3 = Math.Abs(outNTU[3] - hSat);
                }
                else
                {
                    // Mirror step: the bracket shrinks to [lower, x3] and a new lower point is
                    // tried; here saturation enthalpy comes from hPx at quality 0 or 1.
                    xNew = lower + gera * (x3 - lower);
                    upper = x3;
                    x3 = x2;
                    err3 = err2;
                    x2 = xNew;

                    inNTU[0] = x2;
                    dpInputs.SegmentLength = x2 * Length;

                    if (inGold[3] == 1)
                        HOut_1ph(inNTU, outNTU);
                    else if (inGold[3] == 2)
                        HOut_2ph(inNTU, outNTU);

                    dp = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations, dpInputs);
                    pSat = inGold[1] - dp;
                    if (inGold[2] == 1)
                        hSat = mBRITERIOProps.hPx(pSat, 0, mRefrigerant);
                    else if (inGold[2] == 2)
                        hSat = mBRITERIOProps.hPx(pSat, 1, mRefrigerant);

                    err2 = Math.Abs(outNTU[3] - hSat);
                }
            } while (err2 > 9.99 && err3 > 9.99 && iteration <= 100);

            // The loop stops when either error is at most 9.99 or after 101 steps. The result is
            // the midpoint of the interior points, while the pressure is that of the last trial.
            outGold[0] = 0.5 * (x2 + x3);
            outGold[1] = pSat;
        }

        /// <summary>
        /// Fills wall-temperature properties for correlations that need them. Ammonia-water and air
        /// leave every property at zero, and only library refrigerants get a wall enthalpy; the
        /// wall temperature itself is always stored.
        /// </summary>
        protected static void CalculateWallRefrigerantProperties(ref RefrigerantHTCDPInputs htcdpInputs, BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double Twall)
        {
            double hWall = 0, rhoWall = 0, kWall = 0, cpWall = 0, muWall = 0, sigmaWall = 0;

            if (refrigerant != Refrigerant.AMMONIA_WATER_MIX && refrigerant != Refrigerant.AIR)
            {
                if (BRITERIOProps.IsGlycol(refrigerant))
                {
                    double x = -1;
                    briterioProps.TransPTGlycols(Pin, Twall, ref x, ref rhoWall, ref muWall, ref cpWall, ref kWall, refrigerant);
                }
                else if (BRITERIOProps.IsUserRefrigerant(refrigerant))
                {
                    double hForThermCall = 0;
                    briterioProps.PTProperties.Therm_PT(refrigerant, Pin, Twall, ref rhoWall, ref cpWall);
                    briterioProps.PTProperties.Trans_PT(refrigerant, Pin, Twall, ref hForThermCall, ref muWall, ref kWall, ref sigmaWall);
                }
                else
                {
                    briterioProps.ThermPT(Pin, Twall, ref rhoWall, ref hWall, ref cpWall, refrigerant);
                    briterioProps.TransTrho(Twall, rhoWall, ref muWall, ref kWall, refrigerant);
                }
            }

            // These fields are written even when no property routine ran, so the correlation sees
            // zeros then.
            htcdpInputs.TWallInner = Twall;
            htcdpInputs.EnthalpyTWallInner = hWall;
            htcdpInputs.DensityWallInner = rhoWall;
            htcdpInputs.SpecificHeatWallInner = cpWall;
            htcdpInputs.ViscosityTWallInner = muWall;
            htcdpInputs.ThermalConductivityTWallInner = kWall;
        }
        #endregion

        /// <summary>
        /// Plain container of flow rates, enthalpies, temperatures and heat load for one port; it
        /// has no behavior of its own.
        /// </summary>
        public class UMCNTUParams
        {
            public double RMdot;
            public double Top_AMdot;
            public double Bottom_AMdot;
            public double x;
            public double Top_hAirIn;
            public double Top_hAirOut;
            public double hRefIn;
            public double Bottom_hAirIn;
            public double Bottom_hAirOut;
            public double hRefOut;
            public double HeatLoad;
            public double TAirIn;
            public double TAirOut;
            public double TRefIn;
            public double TRefOut;
        }
    }
}
