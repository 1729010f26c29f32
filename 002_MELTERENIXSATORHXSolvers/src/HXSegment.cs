namespace MELTEREN.IXSATOR.HXSolvers
{
    using System;
    using System.Collections;
    using System.Text;
    using MELTEREN.IXSATOR.Correlations;
    using MELTEREN.Fluids;
    using System.Diagnostics;

    /// <summary>A base implementation of <see cref="IHXSegment"/>.</summary>
    public class HXSegment : IHXSegment
    {
        private double mRLHeatLoad;
        protected double mRVHeatLoad;
        protected double mRTPHeatLoad;
        protected ArrayList mNaybur;
        protected double mRLCharge;
        protected double mRTPCharge;
        protected double mRVCharge;
        protected double mRLLength;
        protected double mRTPLength;
        protected double mRVLength;
        protected double mTWall;
        protected double mVAir;
        private double mPOut;
        private double mTOut;
        private double mhOut;
        private double mhIn;
        private double mqIn;
        private double mqOut;
        protected double mL1;
        protected double mL2;
        protected double mL3;
        protected double mTWall1;
        protected double mTWall2;
        protected double mTWall3;
        protected double mQFin;
        protected double mQAirFin;
        protected double mFPI;
        protected double mFinThickness;
        protected double mTFinCond;
        protected double mTFinConv;
        protected bool mSegmentChangesPhase;
        protected double mFinEta;
        protected int mNSegmentsHout;
        private double mMassflowRate;
        private double mTAirIn;
        private double mTAirOut;
        private double mPAirIn;
        private double mPAirOut;
        protected double mFinSegArea;
        private double mXIn;
        private double mXOut;
        protected object mUserData;
        private double mOCRIn;
        private double mOCROut;
        private double mDensityIn;
        private double mDensityOut;
        protected double mLength;
        private double mRHAirIn;
        private double mRHAirOut;
        private double mHRAirIn;
        private double mHRAirOut;
        protected double mUA;
        private double msIn;
        private double msOut;
        private double msAirIn;
        private double msAirOut;
        private double mhAirOut;
        private double mhAirIn;
        private double mMassflowRateAir;
        private double mCharge;
        private double mHeatLoad;
        private double mSensibleHeatLoad;
        private double mLatentHeatLoad;
        private double mOverallHTC;
        private double mTubeCondensate;
        private double mCondensate;
        private int mIndex;
        private int mTubeIndex;
        private IHXSegmentInputData mSegmentData;
        private TraceSwitch mTraceDetails;
        private double mFinEffectiveness;
        protected double mAirInnerU;
        protected double mSegmentAi;
        protected double mSegmentAo;
        protected double mSegmentAp;
        protected double mU_ph;
        protected double mMaterialThermalR;
        protected double mContactR;
        protected double mFoulingR;
        protected double mCpAir;
        protected double mHD;
        protected double mCpRef;
        protected double mTAirDew;
        protected double mrhoIn;
        protected double mCrossA;
        protected double mBetaAir;
        protected double mrhoAir;
        protected double mkAir;
        protected double mMuAir;
        protected double mReserved;
        protected double mTubeHydraulicDiameter;
        private double mFinRatio;
        protected double mAHTC;
        protected double mAWetHTC;
        private double mRHTC;
        protected double mRRe;
        protected double mRMassFlux;
        protected double mARe;
        protected Refrigerant mRefrigerant;
        protected BRITERIOProps mBriterioProps;
        protected CAIRITF mAirProperties;
        protected HXTFMCCorrelations mCorrelations;
        private string mTubeSegmentString = string.Empty;
        protected double mLast = 1d;
        protected Refrigerant mAirRef = Refrigerant.HumidAir;

        /// <returns>Returns the description for PIn.</returns>
        /// <param name="value">Provides the description for PIn.</param>
        public double PIn { get; set; }

        /// <returns>Returns the description for TIn.</returns>
        /// <param name="value">Provides the description for TIn.</param>
        public double TIn { get; set; }

        /// <returns>Returns the description for RVHTC_NeedsTWall.</returns>
        /// <param name="value">Provides the description for RVHTC_NeedsTWall.</param>
        protected bool RVHTC_NeedsTWall { get; set; }

        /// <returns>Returns the description for RTPHTC_NeedsTWall.</returns>
        /// <param name="value">Provides the description for RTPHTC_NeedsTWall.</param>
        protected bool RTPHTC_NeedsTWall { get; set; }

        /// <returns>Returns the description for RLHTC_NeedsTWall.</returns>
        /// <param name="value">Provides the description for RLHTC_NeedsTWall.</param>
        protected bool RLHTC_NeedsTWall { get; set; }

        /// <returns>Returns the description for RLHeatLoad.</returns>
        /// <param name="value">Provides the description for RLHeatLoad.</param>
        public double RLHeatLoad
        {
            get
            {
                return this.mRLHeatLoad;
            }

            set
            {
                this.mRLHeatLoad = value;
            }
        }

        /// <returns>Returns the description for RVHeatLoad.</returns>
        /// <param name="value">Provides the description for RVHeatLoad.</param>
        public double RVHeatLoad
        {
            get
            {
                return this.mRVHeatLoad;
            }

            set
            {
                this.mRVHeatLoad = value;
            }
        }

        /// <returns>Returns the description for RTPHeatLoad.</returns>
        /// <param name="value">Provides the description for RTPHeatLoad.</param>
        public double RTPHeatLoad
        {
            get
            {
                return this.mRTPHeatLoad;
            }

            set
            {
                this.mRTPHeatLoad = value;
            }
        }

        /// <returns>Returns the description for Naybur.</returns>
        /// <param name="value">Provides the description for Naybur.</param>
        public ArrayList Naybur
        {
            get
            {
                return this.mNaybur;
            }

            set
            {
                this.mNaybur = value;
            }
        }

        /// <returns>Returns the description for RLCharge.</returns>
        /// <param name="value">Provides the description for RLCharge.</param>
        public double RLCharge
        {
            get
            {
                return this.mRLCharge;
            }

            set
            {
                this.mRLCharge = value;
            }
        }

        /// <returns>Returns the description for RTPCharge.</returns>
        /// <param name="value">Provides the description for RTPCharge.</param>
        public double RTPCharge
        {
            get
            {
                return this.mRTPCharge;
            }

            set
            {
                this.mRTPCharge = value;
            }
        }

        /// <returns>Returns the description for RVCharge.</returns>
        /// <param name="value">Provides the description for RVCharge.</param>
        public double RVCharge
        {
            get
            {
                return this.mRVCharge;
            }

            set
            {
                this.mRVCharge = value;
            }
        }

        /// <returns>Returns the description for RLLength.</returns>
        /// <param name="value">Provides the description for RLLength.</param>
        public double RLLength
        {
            get
            {
                return this.mRLLength;
            }

            set
            {
                this.mRLLength = value;
            }
        }

        /// <returns>Returns the description for RTPLength.</returns>
        /// <param name="value">Provides the description for RTPLength.</param>
        public double RTPLength
        {
            get
            {
                return this.mRTPLength;
            }

            set
            {
                this.mRTPLength = value;
            }
        }

        /// <returns>Returns the description for RVLength.</returns>
        /// <param name="value">Provides the description for RVLength.</param>
        public double RVLength
        {
            get
            {
                return this.mRVLength;
            }

            set
            {
                this.mRVLength = value;
            }
        }

        /// <returns>Returns the description for TWall.</returns>
        /// <param name="value">Provides the description for TWall.</param>
        public double TWall
        {
            get
            {
                return this.mTWall;
            }

            set
            {
                this.mTWall = value;
            }
        }

        /// <returns>Returns the description for VAir.</returns>
        /// <param name="value">Provides the description for VAir.</param>
        public double VAir
        {
            get
            {
                return this.mVAir;
            }

            set
            {
                this.mVAir = value;
            }
        }

        /// <returns>Returns the description for POut.</returns>
        /// <param name="value">Provides the description for POut.</param>
        public double POut
        {
            get
            {
                return this.mPOut;
            }

            set
            {
                this.mPOut = value;
            }
        }

        /// <returns>Returns the description for TOut.</returns>
        /// <param name="value">Provides the description for TOut.</param>
        public double TOut
        {
            get
            {
                return this.mTOut;
            }

            set
            {
                this.mTOut = value;
            }
        }

        /// <returns>Returns the description for hOut.</returns>
        /// <param name="value">Provides the description for hOut.</param>
        public double hOut
        {
            get
            {
                return this.mhOut;
            }

            set
            {
                this.mhOut = value;
            }
        }

        /// <returns>Returns the description for hIn.</returns>
        /// <param name="value">Provides the description for hIn.</param>
        public double hIn
        {
            get
            {
                return this.mhIn;
            }

            set
            {
                this.mhIn = value;
            }
        }

        /// <returns>Returns the description for qIn.</returns>
        /// <param name="value">Provides the description for qIn.</param>
        public double qIn
        {
            get
            {
                return this.mqIn;
            }

            set
            {
                this.mqIn = value;
            }
        }

        /// <returns>Returns the description for qOut.</returns>
        /// <param name="value">Provides the description for qOut.</param>
        public double qOut
        {
            get
            {
                return this.mqOut;
            }

            set
            {
                this.mqOut = value;
            }
        }

        /// <returns>Returns the description for L1.</returns>
        /// <param name="value">Provides the description for L1.</param>
        public double L1
        {
            get
            {
                return this.mL1;
            }

            set
            {
                this.mL1 = value;
            }
        }

        /// <returns>Returns the description for L2.</returns>
        /// <param name="value">Provides the description for L2.</param>
        public double L2
        {
            get
            {
                return this.mL2;
            }

            set
            {
                this.mL2 = value;
            }
        }

        /// <returns>Returns the description for L3.</returns>
        /// <param name="value">Provides the description for L3.</param>
        public double L3
        {
            get
            {
                return this.mL3;
            }

            set
            {
                this.mL3 = value;
            }
        }

        /// <returns>Returns the description for TWall1.</returns>
        /// <param name="value">Provides the description for TWall1.</param>
        public double TWall1
        {
            get
            {
                return this.mTWall1;
            }

            set
            {
                this.mTWall1 = value;
            }
        }

        /// <returns>Returns the description for TWall2.</returns>
        /// <param name="value">Provides the description for TWall2.</param>
        public double TWall2
        {
            get
            {
                return this.mTWall2;
            }

            set
            {
                this.mTWall2 = value;
            }
        }

        /// <returns>Returns the description for TWall3.</returns>
        /// <param name="value">Provides the description for TWall3.</param>
        public double TWall3
        {
            get
            {
                return this.mTWall3;
            }

            set
            {
                this.mTWall3 = value;
            }
        }

        /// <returns>Returns the description for QFin.</returns>
        /// <param name="value">Provides the description for QFin.</param>
        public double QFin
        {
            get
            {
                return this.mQFin;
            }

            set
            {
                this.mQFin = value;
            }
        }

        /// <returns>Returns the description for QAirFin.</returns>
        /// <param name="value">Provides the description for QAirFin.</param>
        public double QAirFin
        {
            get
            {
                return this.mQAirFin;
            }

            set
            {
                this.mQAirFin = value;
            }
        }

        /// <returns>Returns the description for FPI.</returns>
        /// <param name="value">Provides the description for FPI.</param>
        public double FPI
        {
            get
            {
                return this.mFPI;
            }

            set
            {
                this.mFPI = value;
            }
        }

        /// <returns>Returns the description for FinThickness.</returns>
        /// <param name="value">Provides the description for FinThickness.</param>
        public double FinThickness
        {
            get
            {
                return this.mFinThickness;
            }

            set
            {
                this.mFinThickness = value;
            }
        }

        /// <returns>Returns the description for TFinCond.</returns>
        /// <param name="value">Provides the description for TFinCond.</param>
        public double TFinCond
        {
            get
            {
                return this.mTFinCond;
            }

            set
            {
                this.mTFinCond = value;
            }
        }

        /// <returns>Returns the description for TFinConv.</returns>
        /// <param name="value">Provides the description for TFinConv.</param>
        public double TFinConv
        {
            get
            {
                return this.mTFinConv;
            }

            set
            {
                this.mTFinConv = value;
            }
        }

        /// <returns>Returns the description for SegmentChangesPhase.</returns>
        /// <param name="value">Provides the description for SegmentChangesPhase.</param>
        public bool SegmentChangesPhase
        {
            get
            {
                return this.mSegmentChangesPhase;
            }

            set
            {
                this.mSegmentChangesPhase = value;
            }
        }

        /// <returns>Returns the description for FinEta.</returns>
        /// <param name="value">Provides the description for FinEta.</param>
        public double FinEta
        {
            get
            {
                return this.mFinEta;
            }

            set
            {
                this.mFinEta = value;
            }
        }

        /// <returns>Returns the description for NSegmentsHout.</returns>
        /// <param name="value">Provides the description for NSegmentsHout.</param>
        public int NSegmentsHout
        {
            get
            {
                return this.mNSegmentsHout;
            }

            set
            {
                this.mNSegmentsHout = value;
            }
        }

        /// <returns>Returns the description for MassflowRate.</returns>
        /// <param name="value">Provides the description for MassflowRate.</param>
        public double MassflowRate
        {
            get
            {
                return this.mMassflowRate;
            }

            set
            {
                this.mMassflowRate = value;
            }
        }

        /// <returns>Returns the description for TAirIn.</returns>
        /// <param name="value">Provides the description for TAirIn.</param>
        public double TAirIn
        {
            get
            {
                return this.mTAirIn;
            }

            set
            {
                this.mTAirIn = value;
            }
        }

        /// <returns>Returns the description for TAirOut.</returns>
        /// <param name="value">Provides the description for TAirOut.</param>
        public double TAirOut
        {
            get
            {
                return this.mTAirOut;
            }

            set
            {
                this.mTAirOut = value;
            }
        }

        /// <returns>Returns the description for PAirIn.</returns>
        /// <param name="value">Provides the description for PAirIn.</param>
        public double PAirIn
        {
            get
            {
                return this.mPAirIn;
            }

            set
            {
                this.mPAirIn = value;
            }
        }

        /// <returns>Returns the description for PAirOut.</returns>
        /// <param name="value">Provides the description for PAirOut.</param>
        public double PAirOut
        {
            get
            {
                return this.mPAirOut;
            }

            set
            {
                this.mPAirOut = value;
            }
        }

        /// <returns>Returns the description for FinSegArea.</returns>
        /// <param name="value">Provides the description for FinSegArea.</param>
        public double FinSegArea
        {
            get
            {
                return this.mFinSegArea;
            }

            set
            {
                this.mFinSegArea = value;
            }
        }

        /// <returns>Returns the description for XIn.</returns>
        /// <param name="value">Provides the description for XIn.</param>
        public double XIn
        {
            get
            {
                return this.mXIn;
            }

            set
            {
                this.mXIn = value;
            }
        }

        /// <returns>Returns the description for XOut.</returns>
        /// <param name="value">Provides the description for XOut.</param>
        public double XOut
        {
            get
            {
                return this.mXOut;
            }

            set
            {
                this.mXOut = value;
            }
        }

        /// <returns>Returns the description for UserData.</returns>
        /// <param name="value">Provides the description for UserData.</param>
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

        /// <returns>Returns the description for OCRIn.</returns>
        /// <param name="value">Provides the description for OCRIn.</param>
        public double OCRIn
        {
            get
            {
                return this.mOCRIn;
            }

            set
            {
                this.mOCRIn = value;
            }
        }

        /// <returns>Returns the description for OCROut.</returns>
        /// <param name="value">Provides the description for OCROut.</param>
        public double OCROut
        {
            get
            {
                return this.mOCROut;
            }

            set
            {
                this.mOCROut = value;
            }
        }

        /// <returns>Returns the description for DensityIn.</returns>
        /// <param name="value">Provides the description for DensityIn.</param>
        public double DensityIn
        {
            get
            {
                return this.mDensityIn;
            }

            set
            {
                this.mDensityIn = value;
            }
        }

        /// <returns>Returns the description for DensityOut.</returns>
        /// <param name="value">Provides the description for DensityOut.</param>
        public double DensityOut
        {
            get
            {
                return this.mDensityOut;
            }

            set
            {
                this.mDensityOut = value;
            }
        }

        /// <returns>Returns the description for Length.</returns>
        /// <param name="value">Provides the description for Length.</param>
        public double Length
        {
            get
            {
                return this.mLength;
            }

            set
            {
                this.mLength = value;
            }
        }

        /// <returns>Returns the description for RHAirIn.</returns>
        /// <param name="value">Provides the description for RHAirIn.</param>
        public double RHAirIn
        {
            get
            {
                return this.mRHAirIn;
            }

            set
            {
                this.mRHAirIn = value;
            }
        }

        /// <returns>Returns the description for RHAirOut.</returns>
        /// <param name="value">Provides the description for RHAirOut.</param>
        public double RHAirOut
        {
            get
            {
                return this.mRHAirOut;
            }

            set
            {
                this.mRHAirOut = value;
            }
        }

        /// <returns>Returns the description for HRAirIn.</returns>
        /// <param name="value">Provides the description for HRAirIn.</param>
        public double HRAirIn
        {
            get
            {
                return this.mHRAirIn;
            }

            set
            {
                this.mHRAirIn = value;
            }
        }

        /// <returns>Returns the description for HRAirOut.</returns>
        /// <param name="value">Provides the description for HRAirOut.</param>
        public double HRAirOut
        {
            get
            {
                return this.mHRAirOut;
            }

            set
            {
                this.mHRAirOut = value;
            }
        }

        /// <returns>Returns the description for UA.</returns>
        /// <param name="value">Provides the description for UA.</param>
        public double UA
        {
            get
            {
                return this.mUA;
            }

            set
            {
                this.mUA = value;
            }
        }

        /// <returns>Returns the description for sIn.</returns>
        /// <param name="value">Provides the description for sIn.</param>
        public double sIn
        {
            get
            {
                return this.msIn;
            }

            set
            {
                this.msIn = value;
            }
        }

        /// <returns>Returns the description for sOut.</returns>
        /// <param name="value">Provides the description for sOut.</param>
        public double sOut
        {
            get
            {
                return this.msOut;
            }

            set
            {
                this.msOut = value;
            }
        }

        /// <returns>Returns the description for sAirIn.</returns>
        /// <param name="value">Provides the description for sAirIn.</param>
        public double sAirIn
        {
            get
            {
                return this.msAirIn;
            }

            set
            {
                this.msAirIn = value;
            }
        }

        /// <returns>Returns the description for sAirOut.</returns>
        /// <param name="value">Provides the description for sAirOut.</param>
        public double sAirOut
        {
            get
            {
                return this.msAirOut;
            }

            set
            {
                this.msAirOut = value;
            }
        }

        /// <returns>Returns the description for hAirOut.</returns>
        /// <param name="value">Provides the description for hAirOut.</param>
        public double hAirOut
        {
            get
            {
                return this.mhAirOut;
            }

            set
            {
                this.mhAirOut = value;
            }
        }

        /// <returns>Returns the description for hAirIn.</returns>
        /// <param name="value">Provides the description for hAirIn.</param>
        public double hAirIn
        {
            get
            {
                return this.mhAirIn;
            }

            set
            {
                this.mhAirIn = value;
            }
        }

        /// <returns>Returns the description for MassflowRateAir.</returns>
        /// <param name="value">Provides the description for MassflowRateAir.</param>
        public double MassflowRateAir
        {
            get
            {
                return this.mMassflowRateAir;
            }

            set
            {
                this.mMassflowRateAir = value;
            }
        }

        /// <returns>Returns the description for Charge.</returns>
        /// <param name="value">Provides the description for Charge.</param>
        public double Charge
        {
            get
            {
                return this.mCharge;
            }

            set
            {
                this.mCharge = value;
            }
        }

        /// <returns>Returns the description for HeatLoad.</returns>
        /// <param name="value">Provides the description for HeatLoad.</param>
        public double HeatLoad
        {
            get
            {
                return this.mHeatLoad;
            }

            set
            {
                this.mHeatLoad = value;
            }
        }

        /// <returns>Returns the description for SensibleHeatLoad.</returns>
        /// <param name="value">Provides the description for SensibleHeatLoad.</param>
        public double SensibleHeatLoad
        {
            get
            {
                return this.mSensibleHeatLoad;
            }

            set
            {
                this.mSensibleHeatLoad = value;
            }
        }

        /// <returns>Returns the description for LatentHeatLoad.</returns>
        /// <param name="value">Provides the description for LatentHeatLoad.</param>
        public double LatentHeatLoad
        {
            get
            {
                return this.mLatentHeatLoad;
            }

            set
            {
                this.mLatentHeatLoad = value;
            }
        }

        /// <returns>Returns the description for OverallHTC.</returns>
        /// <param name="value">Provides the description for OverallHTC.</param>
        public double OverallHTC
        {
            get
            {
                return this.mOverallHTC;
            }

            set
            {
                this.mOverallHTC = value;
            }
        }

        /// <returns>Returns the description for TubeCondensate.</returns>
        /// <param name="value">Provides the description for TubeCondensate.</param>
        public double TubeCondensate
        {
            get
            {
                return this.mTubeCondensate;
            }

            set
            {
                this.mTubeCondensate = value;
            }
        }

        /// <returns>Returns the description for Condensate.</returns>
        /// <param name="value">Provides the description for Condensate.</param>
        public double Condensate
        {
            get
            {
                return this.mCondensate;
            }

            set
            {
                this.mCondensate = value;
            }
        }

        /// <returns>Returns the description for Index.</returns>
        /// <param name="value">Provides the description for Index.</param>
        public int Index
        {
            get
            {
                return this.mIndex;
            }

            set
            {
                this.mIndex = value;
            }
        }

        /// <returns>Returns the description for TubeIndex.</returns>
        /// <param name="value">Provides the description for TubeIndex.</param>
        public int TubeIndex
        {
            get
            {
                return this.mTubeIndex;
            }

            set
            {
                this.mTubeIndex = value;
            }
        }

        /// <summary>Performs energy calculations in each segment.</summary>
        public virtual void Energy()
        {
        }

        /// <summary>Performs hydraulic calculations in each segment.</summary>
        public virtual void Hydraulic()
        {
        }

        /// <summary>Assigns the input data of the segment.</summary>
        public bool SetSegmentInputs(IHXSegmentInputData segmentInputs)
        {
            // The input data is held by reference, so later changes to it are seen here. FinRatio,
            // however, is copied once at this point.
            mSegmentData = segmentInputs;
            FinRatio = segmentInputs.FinRatio;

            // This always returns false.
            return false;
        }

        /// <returns>Returns Tube Segment Index Formatted String.</returns>
        protected string GetTubeSegmentIndex()
        {
            // It is not changing
            if (!mTubeSegmentString.Equals(string.Empty))
            {
                return mTubeSegmentString;
            }

            mTubeSegmentString = "Tube-" + this.TubeIndex.ToString() + ", Segment-" + this.Index.ToString();

            return mTubeSegmentString;
        }

        /// <returns>Returns Message string with information about the error.</returns>
        /// <param name="message">Contains the original error message.</param>
        protected string FormatErrorMessage(string message)
        {
            StringBuilder lBuilder = new StringBuilder();
            lBuilder.Append("Error : Tube - " + this.TubeIndex.ToString() + " , Segment - " + this.Index.ToString());
            lBuilder.Append(System.Environment.NewLine);
            lBuilder.Append(message);

            return lBuilder.ToString();
        }

        /// <returns>Returns the description for TraceDetails.</returns>
        /// <param name="value">Provides the description for TraceDetails.</param>
        public TraceSwitch TraceDetails
        {
            get
            {
                return mTraceDetails;
            }

            set
            {
                mTraceDetails = value;
            }
        }

        /// <returns>Returns the description for FinEffectiveness.</returns>
        /// <param name="value">Provides the description for FinEffectiveness.</param>
        public double FinEffectiveness
        {
            get
            {
                return mFinEffectiveness;
            }

            set
            {
                mFinEffectiveness = value;
            }
        }

        /// <returns>Returns the description for FinRatio.</returns>
        /// <param name="value">Provides the description for FinRatio.</param>
        public double FinRatio
        {
            get
            {
                return mFinRatio;
            }

            set
            {
                mFinRatio = value;
            }
        }

        /// <summary>Stores the Heat Loads and Charges for each Phase.</summary>
        protected virtual void AssignPhaseWiseValues()
        {
            // All six phase buckets are cleared first, so values from a previous pass never
            // survive in the phases this pass leaves untouched.
            RLHeatLoad = 0;
            RTPHeatLoad = 0;
            RVHeatLoad = 0;

            RLCharge = 0;
            RTPCharge = 0;
            RVCharge = 0;

            // The whole segment load and charge go to the phase of the inlet quality; nothing is
            // split inside the segment. Quality ≤ 0 is liquid, ≥ 1 is vapour, and only the open
            // interval 0..1 is two-phase.
            if (this.qIn <= 0)
            {
                RLHeatLoad = this.HeatLoad;
                RLCharge = this.Charge;
            }
            else if (this.qIn >= 1)
            {
                RVHeatLoad = this.HeatLoad;
                RVCharge = this.Charge;
            }
            else
            {
                RTPHeatLoad = this.HeatLoad;
                RTPCharge = this.Charge;
            }
        }

        /// <summary>Evaluates the inlet fluid properties to make sure that the segment properties are resonable.</summary>
        /// <param name="inletPhase">An output that specifies the phase information of the segment.</param>
        /// <param name="refHTCInputs">A holder of properties to pass into the HTC and Pressure Drop calculator.</param>
        protected virtual void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            if (TraceDetails != null)
            {
                Trace.WriteLineIf(TraceDetails.TraceVerbose, "Segment : UpdateSegmentInletProperties of Tube - " + TubeIndex.ToString() + ", Segment - " + Index.ToString());
            }

            double T = 0;
            double rho = 0;
            double h = 0;
            double mu = 0;
            double k = 0;
            double hw = 0;
            double Cp = 0;
            double Res = 0;
            double hg = 0;
            double qinl = 0;
            // Abs keeps the mass flux positive when the flow direction is reversed. A zero mCrossA
            // gives an infinite flux rather than an exception, because this is double arithmetic.
            this.mRMassFlux = Math.Abs(this.MassflowRate / this.mCrossA);

            if (mAirRef == Refrigerant.HumidAir)
            {
                // Inverts the moist-air enthalpy relation h = 1.006·t + W·(2501 + 1.805·t), with h
                // in kJ/kg and t in °C, to get the dry-bulb temperature. hAirIn is scaled by
                // 0.001, so it is expected in J/kg, and 273.15 turns the result into kelvin. For
                // example, hAirIn = 50000 and HRAirIn = 0.01 give (50 − 25.01) / 1.02405 ≈ 24.40
                // °C, which is about 297.55 K.
                this.TAirIn = (this.hAirIn * 0.001 - 2501 * this.HRAirIn) / (1.006 + 1.805 * this.HRAirIn) + 273.15;

                Res = 1000;
                qinl = this.HRAirIn;

                // Relative humidity and dew point are both evaluated at the temperature just
                // recovered, so TAirIn must be set before these calls.
                this.mRHAirIn = this.mAirProperties.RH_TPW(this.TAirIn, this.PAirIn, qinl, MELTEREN.Units.UnitSystem.SI);
                this.mTAirDew = this.mAirProperties.Td_TPW(this.TAirIn, this.PAirIn, qinl, MELTEREN.Units.UnitSystem.SI);
                double lCp = this.mAirProperties.Cp_TW(this.TAirIn, qinl, MELTEREN.Units.UnitSystem.SI);
                this.mCpAir = lCp;
                // After this line Res holds the moist-air specific heat, which becomes the divisor
                // for mHD below.
                Res = this.mCpAir;
            }
            else
            {
                // A non-air air-side fluid is always flashed with Refprop. The caller's library
                // choice is put back in the finally block, even when PhFlash throws.
                var currentLibType = mBriterioProps.Library;
                mBriterioProps.Library = LibraryName.Refprop;

                try
                {
                    double TairI = 0;
                    double Rho = 0;
                    double qAir = 0;
                    double sAir = 0;
                    double cp1 = 0;
                    double cv1 = 0;
                    mBriterioProps.PhFlash(this.PAirIn, this.hAirIn, ref TairI, ref Rho, ref qAir, ref sAir, ref cp1, ref cv1, mAirRef);
                    this.mTAirIn = TairI;
                    // This fluid carries no moisture, so the dew point is taken as the inlet
                    // temperature itself.
                    this.mTAirDew = this.mTAirIn;
                    this.mCpAir = cp1;
                    Res = this.mCpAir;
                    qinl = this.HRAirIn;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    mBriterioProps.Library = currentLibType;
                }
            }

            // mHD is the air-side coefficient divided by Res and scaled by mLast. mLast starts at
            // 1, so by default this is h/cp.
            this.mHD = this.mAHTC / Res * this.mLast;

            if (mRefrigerant != Refrigerant.EC_NO_REFRIGERANT)
            {
                if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    // Glycols and user refrigerants are evaluated from (P, T), because they have
                    // no (P, h) flash path here. The local h receives the quality output, not an
                    // enthalpy.
                    CalculatePTProperties(mBriterioProps, mRefrigerant, this.PIn, this.TIn, ref h, ref rho, ref Cp, ref mu, ref k, ref hg);

                    // qIn takes the quality reported by the P-T call. For user refrigerants that
                    // is always −1, so AssignPhaseWiseValues books them as liquid.
                    this.qIn = h;
                    this.mrhoIn = rho;
                    this.mCpRef = Cp;
                    refHTCInputs.Density = this.mrhoIn;
                    refHTCInputs.SpecificHeat = Cp;
                    refHTCInputs.ThermalConductivity = k;
                    refHTCInputs.Viscosity = mu;
                    refHTCInputs.Temperature = this.TIn;
                    // This branch and the air branch return before the two-phase logic, so these
                    // fluids are always handled as single phase.
                    inletPhase = 1;
                    // Re = ṁ·D/(A·μ), which is the same as G·D/μ.
                    this.RRe = this.MassflowRate * this.mTubeHydraulicDiameter / (this.mCrossA * mu);
                    return;
                }
                else if (mRefrigerant == Refrigerant.AIR)
                {
                    // A quality above 1 marks air as vapour. That sends it to the vapour branch of
                    // AssignPhaseWiseValues and keeps it out of the 0..1 two-phase range.
                    this.qIn = 1.1;
                    double temp = this.mAirProperties.RH_TPW(this.TIn, this.PIn, this.XIn, MELTEREN.Units.UnitSystem.SI);
                    double temp1 = 0;
                    this.mAirProperties.all_TPRH(this.TIn, this.PIn, 100, MELTEREN.Units.UnitSystem.SI, ref temp1, ref temp1, ref hw, ref Cp, ref rho, ref k, ref mu);
                    this.qIn = 1.1;
                    this.mrhoIn = rho;
                    this.mCpRef = Cp;
                    refHTCInputs.Density = this.mrhoIn;
                    refHTCInputs.SpecificHeat = Cp;
                    refHTCInputs.ThermalConductivity = k;
                    refHTCInputs.Viscosity = mu;
                    refHTCInputs.Temperature = this.TIn;
                    inletPhase = 1;
                    this.RRe = this.MassflowRate * this.mTubeHydraulicDiameter / (this.mCrossA * mu);
                    return;
                }

                bool disableFirstSegment = true;

                // Only the first segment (Index ≤ 1) flashes its inlet state from (PIn, hIn).
                // Every later segment takes TIn, DensityIn and qIn as they stand, so the upstream
                // segment or the solver must have set them before this call.
                if (disableFirstSegment && this.Index > 1)
                {
                    // Freeze the upstream property calculation from the first segment.
                    // This section constrains the inlet calculation only to the first segment.
                    T = this.TIn;
                    rho = this.DensityIn;
                    h = this.qIn;
                    this.mrhoIn = rho;
                }
                else
                {
                    CalculatePhFlash(mBriterioProps, mRefrigerant, mSegmentData.PropertyLibraryName, this.PIn, this.hIn, ref T, ref rho, ref h);
                    this.mrhoIn = rho;
                }

                // Whichever path was taken, TIn, mrhoIn and qIn are rewritten here. refHTCInputs
                // always sees the same inlet state as the segment.
                this.TIn = T;
                this.mrhoIn = rho;
                this.qIn = h;
                refHTCInputs.Enthalpy = this.hIn;
                refHTCInputs.Density = this.mrhoIn;
                refHTCInputs.Temperature = this.TIn;
                refHTCInputs.Pressure = this.PIn;
                refHTCInputs.Quality = this.qIn;
                // The molar mass is always requested from Refprop, whatever library is active for
                // the flash.
                refHTCInputs.Molar = mBriterioProps.MWRefprop(this.mRefrigerant);
                double tempT = this.TIn;

                // A quality at or outside the 0..1 bounds counts as single phase, and both
                // endpoints are included. Exactly 0 or exactly 1 is therefore treated as liquid or
                // vapour, not as two-phase.
                if (this.qIn >= 1 || this.qIn <= 0)
                {
                    // Single-Phase Heat Transfer Coeff
                    // Single Phase Pressure Drop
                    inletPhase = 1;

                    // At exactly saturated liquid, the fallback property temperature is moved 0.5
                    // K into the subcooled side. Transport properties evaluated on the saturation
                    // line can fail there.
                    if (this.qIn == 0)
                    {
                        tempT = this.TIn - 0.5;
                    }

                    // At exactly saturated vapour, the fallback temperature is moved 0.5 K into
                    // superheat for the same reason.
                    if (this.qIn == 1)
                    {
                        tempT = this.TIn + 0.5;
                    }

                    // Safeguard against the HTC function
                    if (PIn < mSegmentData.PCrit)
                    {
                        refHTCInputs.TDew = mBriterioProps.Tdew(this.PIn, mRefrigerant);
                        refHTCInputs.TBubble = mBriterioProps.Tbubble(this.PIn, mRefrigerant);
                    }
                    else
                    {
                        refHTCInputs.TDew = refHTCInputs.TBubble = mSegmentData.TCrit;
                    }

                    // Properties are tried at the actual inlet temperature first, and the nudged
                    // tempT is used only if that throws. When qIn is neither exactly 0 nor exactly
                    // 1, tempT equals TIn and the retry uses the same temperature.
                    try
                    {
                        mBriterioProps.TransTrho(this.TIn, rho, ref mu, ref k, this.mRefrigerant);
                        Cp = mBriterioProps.CpTrho(this.TIn, rho, this.mRefrigerant);
                    }
                    catch (Exception)
                    {
                        Cp = mBriterioProps.CpTrho(tempT, rho, this.mRefrigerant);
                        mBriterioProps.TransTrho(tempT, rho, ref mu, ref k, this.mRefrigerant);
                    }

                    this.mCpRef = Cp;
                    refHTCInputs.SpecificHeat = this.mCpRef;
                    refHTCInputs.ThermalConductivity = k;
                    refHTCInputs.Viscosity = mu;
                    // This Reynolds number uses the single-phase viscosity just obtained, so it
                    // must stay after the property calls.
                    this.RRe = this.MassflowRate * this.mTubeHydraulicDiameter / (this.mCrossA * mu);

                    // A starting coefficient is computed only when a liquid or vapour correlation
                    // needs a wall temperature. It seeds the wall-temperature estimate; otherwise
                    // mU_ph keeps its earlier value.
                    if (RLHTC_NeedsTWall || RVHTC_NeedsTWall)
                    {
                        this.mU_ph = RLHTCCorrelations.DittusBoelter(refHTCInputs);
                    }
                }
                else
                {
                    // Two-Phase HTC
                    inletPhase = 2;

                    tempT = this.TIn - 1.99;

                    // This throws for glycols. Glycols have already returned above, so this point
                    // is only reached by fluids that have a saturation dome.
                    FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, this.PIn, refHTCInputs);
                    refHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(this.TIn, this.mrhoIn, this.mRefrigerant);
                    // Latent heat is taken as hg − hf at the inlet pressure, not at the inlet
                    // temperature.
                    refHTCInputs.LatentHeat = mBriterioProps.hgP(this.PIn, this.mRefrigerant) - mBriterioProps.hfP(this.PIn, this.mRefrigerant);
                    // The generic fields are filled with saturated-liquid values. The single-phase
                    // Dittus–Boelter call below then acts as a liquid-only base for the two-phase
                    // estimate.
                    refHTCInputs.Viscosity = refHTCInputs.LiquidViscosity;
                    refHTCInputs.SpecificHeat = refHTCInputs.LiquidSpecificHeat;
                    refHTCInputs.ThermalConductivity = refHTCInputs.LiquidConductivity;

                    // The mixture viscosity is a quality-weighted harmonic mean. For example, q =
                    // 0.25, μv = 1e-5 and μl = 2e-4 give 1 / (25000 + 3750) ≈ 3.48e-5 Pa·s.
                    double Murho = 1.0 / (this.qIn / refHTCInputs.VaporViscosity + (1 - this.qIn) / refHTCInputs.LiquidViscosity);
                    this.RRe = this.MassflowRate * this.mTubeHydraulicDiameter / (Murho * this.mCrossA);
                    // The two-phase coefficient is estimated as 1.5 times the liquid-only
                    // Dittus–Boelter value.
                    this.mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(refHTCInputs);

                    // This uses the four-argument overload. It reads mAHTC, mFinEffectiveness,
                    // mFinRatio, mSegmentAp and mSegmentAi, so all of these must be set first.
                    double lU = this.GetOverallInnerU(this.mU_ph, this.mMaterialThermalR, this.mContactR, this.mFoulingR);
                    // λ = ṁair·cp / (U·Ai) is the ratio of the air capacity rate to the
                    // conductance of the segment.
                    double lLambdaO = this.MassflowRateAir * this.mCpAir / (lU * this.mSegmentAi);

                    // This comes from ṁcp·(Tai − Tao) = U·A·((Tai + Tao)/2 − Tref), solved for Tao
                    // using the mean air temperature. For example, λ = 2, Tai = 300 K and TIn =
                    // 280 K give (1.5·300 + 280) / 2.5 = 292 K. When λ < 0.5, the outlet lies
                    // beyond the refrigerant temperature.
                    this.TAirOut = ((lLambdaO - 0.5) * this.TAirIn + this.TIn) / (0.5 + lLambdaO);

                    // A positive heat load means the air was cooled. It is the air-side energy
                    // balance over the same outlet temperature.
                    this.HeatLoad = this.MassflowRateAir * this.mCpAir * (this.TAirIn - this.TAirOut);
                }
            }
        }

        /// <returns>Returns overall airside Inner U by adding contributions from all sizes.</returns>
        /// <param name="refrigerantU">Contains HTC of the working fluid.</param>
        /// <param name="materialR">Contains Thermal Resistance of the material</param>
        /// <param name="contactR">Contains Thermal Resistance of the contact between fins and tubes. This is an empty parameter for non-finned geometry.</param>
        /// <param name="foulingR">Contains Thermal Resitance of the Fouling.</param>
        /// <param name="airU">Contains the HTC of the working fluid airside.</param>
        protected static double GetOverallInnerU(double refrigerantU, double materialR, double contactR, double foulingR, double airU)
        {
            double innerU = 0;

            // All terms are resistances in series on one common area basis. A zero refrigerantU or
            // airU gives an infinite resistance and so an innerU of 0.
            innerU = 1 / (1 / refrigerantU + materialR + contactR + foulingR + 1 / airU);

            return innerU;
        }

        /// <returns>Returns overall airside Inner U by adding contributions from all sizes.</returns>
        /// <param name="refrigerantU">Contains HTC of the working fluid.</param>
        /// <param name="materialR">Contains Thermal Resistance of the material</param>
        /// <param name="contactR">Contains Thermal Resistance of the contact between fins and tubes. This is an empty parameter for non-finned geometry.</param>
        /// <param name="foulingR">Contains Thermal Resitance of the Fouling.</param>
        protected double GetOverallInnerU(double refrigerantU, double materialR, double contactR, double foulingR)
        {
            double innerU = 0;

            // This is referred to the inner area Ai. The contact resistance is scaled by Ai/Ap,
            // and the air side is scaled by fin effectiveness, fin ratio and Ap/Ai. Any of these
            // that is zero gives a zero or non-finite U.
            innerU = 1 / (1 / refrigerantU + materialR + contactR / this.mSegmentAp * this.mSegmentAi + foulingR + 1 / (this.mAHTC * this.mFinEffectiveness * this.mFinRatio * this.mSegmentAp / this.mSegmentAi));

            return innerU;
        }

        /// <returns>Returns the description for AHTC.</returns>
        /// <param name="value">Provides the description for AHTC.</param>
        public double AHTC
        {
            get
            {
                return this.mAHTC;
            }

            set
            {
                this.mAHTC = value;
            }
        }

        /// <returns>Returns the description for AWetHTC.</returns>
        /// <param name="value">Provides the description for AWetHTC.</param>
        public double AWetHTC
        {
            get
            {
                return mAWetHTC;
            }

            set
            {
                mAWetHTC = value;
            }
        }

        /// <returns>Returns the description for RHTC.</returns>
        /// <param name="value">Provides the description for RHTC.</param>
        public double RHTC
        {
            get
            {
                return mRHTC;
            }

            set
            {
                mRHTC = value;
            }
        }

        /// <returns>Returns the description for RRe.</returns>
        /// <param name="value">Provides the description for RRe.</param>
        public double RRe
        {
            get
            {
                return this.mRRe;
            }

            set
            {
                this.mRRe = value;
            }
        }

        /// <returns>Returns the description for RMassFlux.</returns>
        /// <param name="value">Provides the description for RMassFlux.</param>
        public double RMassFlux
        {
            get
            {
                return this.mRMassFlux;
            }

            set
            {
                this.mRMassFlux = value;
            }
        }

        /// <returns>Returns the description for ARe.</returns>
        /// <param name="value">Provides the description for ARe.</param>
        public double ARe
        {
            get
            {
                return mARe;
            }

            set
            {
                mARe = value;
            }
        }

        /// <summary>Creates a set of properties needed for Single-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="hin">Contains the enthalpy / Kj/Kg.</param>
        /// <param name="Tin">Contains the temperature / K.</param>
        public static void FillPressureDropProperties(RefrigerantHTCDPInputs htcdpInputs, BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double hin, double Tin)
        {
            double tIN = 0;
            double T = 0;
            double rho = 0;
            double h = 0;
            double qin = 0;

            // tIN carries the pressure, not a temperature, and every property call below uses it
            // as the pressure argument.
            tIN = Pin;
            h = hin;

            // Single-phase fluids that are not handled by Refprop skip the flash. A quality of −1
            // forces the liquid branch, and T comes from the caller.
            if (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(refrigerant))
            {
                qin = -1.0;
                T = Tin;
            }
            else
            {
                double x = 0;
                HXFluidPropertiesHelper.PhFlash(briterioProps, tIN, h, ref T, ref rho, ref qin, ref x, refrigerant);
            }

            // Quality is stored before branching, so the pressure-drop correlations can pick the
            // phase from it.
            htcdpInputs.Quality = qin;

            if (qin <= 0)
            {
                double mu = 0;
                double cp = 0;
                double k = 0;
                double sigma = 0;

                if (BRITERIOProps.IsGlycol(refrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(refrigerant))
                {
                    // For glycols, the quality argument is overwritten by the P-T call. The phase
                    // branch has already been chosen, so that does not change the path.
                    HXFluidPropertiesHelper.CalculatePTProperties(briterioProps, refrigerant, tIN, T, ref qin, ref rho, ref cp, ref mu, ref k, ref sigma);
                    htcdpInputs.Density = rho;
                    htcdpInputs.LiquidDensity = htcdpInputs.Density;
                    htcdpInputs.Viscosity = mu;
                    htcdpInputs.LiquidViscosity = htcdpInputs.Viscosity;
                }
                else
                {
                    htcdpInputs.Density = rho;
                    htcdpInputs.LiquidDensity = htcdpInputs.Density;
                    htcdpInputs.Viscosity = briterioProps.muPT(tIN, T, refrigerant);
                    htcdpInputs.LiquidViscosity = htcdpInputs.Viscosity;
                }
            }
            else if (qin >= 1)
            {
                // In the vapour branch only vapour fields are filled. The liquid fields keep
                // whatever the holder already had.
                htcdpInputs.Density = rho;
                htcdpInputs.VaporDensity = htcdpInputs.Density;
                htcdpInputs.Viscosity = briterioProps.muPT(tIN, T, refrigerant);
                htcdpInputs.VaporViscosity = htcdpInputs.Viscosity;
            }
            else
            {
                double mu = 0;
                double k = 0;
                htcdpInputs.Quality = qin;
                htcdpInputs.Density = rho;

                double tSat = 0;
                double rhoSat = 0;

                // Saturated liquid properties come from the pressure alone. tSat and rhoSat are
                // reused and overwritten by the vapour call, so the liquid values must be copied
                // out first.
                briterioProps.TransfP(tIN, ref tSat, ref rhoSat, ref mu, ref k, refrigerant);
                htcdpInputs.LiquidDensity = rhoSat;
                htcdpInputs.LiquidViscosity = mu;

                briterioProps.TransgP(tIN, ref tSat, ref rhoSat, ref mu, ref k, refrigerant);

                htcdpInputs.VaporDensity = rhoSat;
                htcdpInputs.VaporViscosity = mu;

                // Surface tension is evaluated at the flashed temperature and the saturated-liquid
                // density.
                htcdpInputs.SurfaceTension = briterioProps.SigmaTrho(T, htcdpInputs.LiquidDensity, refrigerant);
            }
        }

        /// <summary>Creates a set of properties needed for Single-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="Tin">Contains the temperature / K.</param>
        /// <param name="qin">Contains the quality of the fluid /--.</param>
        protected static void CalculateSinglePhaseProperties(RefrigerantHTCDPInputs htcdpInputs, BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double Tin, double qin)
        {
            throw new ApplicationException("This method is not yet supported");
        }

        /// <summary>Creates a set of properties needed for Single-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="Twall">Contains the temperature / K.</param>
        protected static void CalculateWallRefrigerantProperties(ref RefrigerantHTCDPInputs htcdpInputs, BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double Twall)
        {
            double h = 0;
            double rho = 0;
            double cp = 0;
            double mu = 0;
            double k = 0;
            double sigma = 0;

            // For air or for no refrigerant, no property call is made. The wall fields are then
            // set to Twall and zeros.
            if (refrigerant != Refrigerant.EC_NO_REFRIGERANT && refrigerant != Refrigerant.AIR)
            {
                if (BRITERIOProps.IsGlycol(refrigerant))
                {
                    // A quality of −1 is passed, so the glycol routine treats the state as liquid.
                    double qw = -1.0;
                    briterioProps.TransPTGlycols(Pin, Twall, ref qw, ref rho, ref mu, ref cp, ref k, refrigerant);
                }
                else if (BRITERIOProps.IsUserRefrigerant(refrigerant))
                {
                    double ow = 0;
                    briterioProps.PTProperties.Therm_PT(refrigerant, Pin, Twall, ref rho, ref cp);
                    briterioProps.PTProperties.Trans_PT(refrigerant, Pin, Twall, ref ow, ref mu, ref k, ref sigma);
                }
                else
                {
                    briterioProps.ThermPT(Pin, Twall, ref rho, ref h, ref cp, refrigerant);
                    briterioProps.TransTrho(Twall, rho, ref mu, ref k, refrigerant);
                }
            }

            // Enthalpy is only filled by the Refprop path. Glycols and user refrigerants leave it
            // at 0.
            htcdpInputs.TWallInner = Twall;
            htcdpInputs.EnthalpyTWallInner = h;
            htcdpInputs.DensityWallInner = rho;
            htcdpInputs.SpecificHeatWallInner = cp;
            htcdpInputs.ViscosityTWallInner = mu;
            htcdpInputs.ThermalConductivityTWallInner = k;
        }

        /// <summary>Creates a set of properties needed for Two-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="qin">Contains the quality of the fluid /--.</param>
        protected static void CalculateTwoPhaseProperties(RefrigerantHTCDPInputs htcdpInputs, BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double qin)
        {
            throw new ApplicationException("This method is not yet supported");
        }

        /// <summary>Creates a set of properties needed for Single-Phase DP and HTC calculation specifically for User Refrigerant and Glycol.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="eRefrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="Tin">Contains the temperature / K.</param>
        /// <param name="x">Returns the quality of the fluid / --.</param>
        /// <param name="rho">Returns the density of the fluid / Kg/m3.</param>
        /// <param name="cp">Returns the specific heat of the fluid / J/Kg-K.</param>
        /// <param name="mu">Returns the viscosity of the fluid / Pa-s.</param>
        /// <param name="k">Returns the conductivity of the fluid / W/m-K.</param>
        /// <param name="sigma">Returns the surface tension of the fluid / N/m.</param>
        protected static void CalculatePTProperties(BRITERIOProps briterioProps, Refrigerant eRefrigerant, double Pin, double Tin, ref double x, ref double rho, ref double cp, ref double mu, ref double k, ref double sigma)
        {
            if (BRITERIOProps.IsGlycol(eRefrigerant))
            {
                briterioProps.TransPTGlycols(Pin, Tin, ref x, ref rho, ref mu, ref cp, ref k, eRefrigerant);
                // Glycols get no surface tension, so 0 is stored.
                sigma = 0;
            }
            else if (BRITERIOProps.IsUserRefrigerant(eRefrigerant))
            {
                double h = 0;
                // User refrigerants are always reported as liquid, with quality −1.
                x = -1.0;
                briterioProps.PTProperties.Therm_PT(eRefrigerant, Pin, Tin, ref rho, ref cp);
                briterioProps.PTProperties.Trans_PT(eRefrigerant, Pin, Tin, ref h, ref mu, ref k, ref sigma);
            }
        }

        /// <summary>Creates a set of properties needed for Single-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="Tin">Contains the temperature / K.</param>
        /// <param name="qin">Contains the quality of the fluid /--.</param>
        public static void FillSinglePhaseDPProperties(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            double Pin,
            double Tin,
            double qin,
            RefrigerantHTCDPInputs htcdpInputs)
        {
            double rho = 0;
            double mu = 0;
            double k = 0;
            double cp = 0;
            double h = 0;
            double s = 0;

            if (BRITERIOProps.IsGlycol(refrigerant))
            {
                briterioProps.TransPTGlycols(Pin, Tin, ref h, ref rho, ref mu, ref cp, ref k, refrigerant);
                s = 0;
            }
            else if (BRITERIOProps.IsUserRefrigerant(refrigerant))
            {
                briterioProps.PTProperties.Therm_PT(refrigerant, Pin, Tin, ref rho, ref cp);
                briterioProps.PTProperties.Trans_PT(refrigerant, Pin, Tin, ref h, ref mu, ref k, ref s);
            }
            else
            {
                briterioProps.TransPT(Pin, Tin, ref rho, ref mu, ref k, refrigerant);

                // For the default path, cp comes from (T, ρ), so it depends on the density the
                // previous call just returned.
                cp = briterioProps.CpTrho(Tin, rho, refrigerant);
                s = 0;
            }

            htcdpInputs.Density = rho;
            htcdpInputs.Viscosity = mu;
            htcdpInputs.SpecificHeat = cp;
            htcdpInputs.ThermalConductivity = k;
            htcdpInputs.SurfaceTension = s;

            // Phase-specific fields are set only for single-phase qualities. A quality strictly
            // between 0 and 1 leaves them as they were.
            if (qin <= 0)
            {
                htcdpInputs.LiquidDensity = rho;
                htcdpInputs.LiquidViscosity = mu;
            }
            else if (qin >= 1)
            {
                htcdpInputs.VaporDensity = rho;
                htcdpInputs.VaporViscosity = mu;
            }
        }

        /// <summary>Calculates the transfp using the thermtransfp library.  Also makes a fallback call for bad properties.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="P">Contains the pressure / Kpa.</param>
        /// <param name="T">Contains the temperature / K.</param>
        /// <param name="rho">Contains the density of the fluid / Kg/m3.</param>
        /// <param name="mu">Contains the viscosity of the fluid / Pa-s.</param>
        /// <param name="k">Contains the conductivity of the fluid / W/m-K.</param>
        public static void CalculateTransfP(BRITERIOProps briterioProps, Refrigerant refrigerant, double P, ref double T, ref double rho, ref double mu, ref double k)
        {
            bool isFallback = false;
            double cpl = 0;
            double cpv = 0;

            try
            {
                briterioProps.ThermTransfP(P, ref T, ref rho, ref cpl, ref cpv, ref mu, ref k, refrigerant);
            }
            catch (BRITERIOPropsException)
            {
                // A property-library failure is logged and recovered from. Any other exception
                // type still propagates.
                isFallback = true;

                // If there is an error in the code, then one property call throws us off. e.g. P=476.99 Kpa
                string message = "HXSegment.CalculateTransfP : Using fallback property call. Error at P = " + P.ToString() + ".";
                Trace.WriteLine(message);
            }

            if (isFallback)
            {
                // The fallback evaluates liquid at 1 K below the bubble point, so the state is
                // certain to be subcooled and off the saturation line. T is not updated in this
                // case.
                double Tbubble = briterioProps.Tbubble(P, refrigerant);

                briterioProps.TransPT(P, Tbubble - 1, ref rho, ref mu, ref k, refrigerant);
            }
        }

        /// <summary>Calculates the transgp using the thermtransgp library.  Also makes a fallback call for bad properties.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="P">Contains the pressure / Kpa.</param>
        /// <param name="T">Contains the temperature / K.</param>
        /// <param name="rho">Contains the density of the fluid / Kg/m3.</param>
        /// <param name="mu">Contains the viscosity of the fluid / Pa-s.</param>
        /// <param name="k">Contains the conductivity of the fluid / W/m-K.</param>
        public static void CalculateTransgP(BRITERIOProps briterioProps, Refrigerant refrigerant, double P, ref double T, ref double rho, ref double mu, ref double k)
        {
            bool isFallback = false;
            double cpl = 0;
            double cpv = 0;

            try
            {
                briterioProps.ThermTransgP(P, ref T, ref rho, ref cpl, ref cpv, ref mu, ref k, refrigerant);
            }
            catch (BRITERIOPropsException)
            {
                isFallback = true;
                string message = "HXSegment.CalculateTransgP : Using fallback property call. Error at P = " + P.ToString() + ".";
                Trace.WriteLine(message);
            }

            if (isFallback)
            {
                // The fallback evaluates vapour at 1 K above the dew point, so the state is
                // certain to be superheated. T is not updated in this case.
                double Tdew = briterioProps.Tdew(P, refrigerant);

                briterioProps.TransPT(P, Tdew + 1, ref rho, ref mu, ref k, refrigerant);
            }
        }

        /// <summary>Calculates the density, temperature, and quality (null) given (Pressure, Enthalpy) combination. Exposes the handled inputs done by BRITERIOProps class.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="libraryType">Contains the property library type for this calculation.</param>
        /// <param name="inputP">Contains the pressure / Kpa.</param>
        /// <param name="inputh">Contains the enthalpy / Kj/Kg.</param>
        /// <param name="T">Returns the temperature / K.</param>
        /// <param name="rho">Returns the density of the fluid / Kg/m3.</param>
        /// <param name="x">Returns the quality of the fluid / --.</param>
        /// <param name="Cp">Returns the specific heat of the fluid / J/Kg-K.</param>
        public static void CalculatePhFlash(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            LibraryName libraryType,
            double inputP,
            double inputh,
            ref double T,
            ref double rho,
            ref double x,
            ref double Cp)
        {
            // The caller's library is saved and restored in finally, so a temporary switch never
            // leaks out, even on an exception.
            var currentLibType = briterioProps.Library;

            try
            {
                // Only Cepci is switched in explicitly. For any other requested library, the flash
                // runs with whatever library is currently active.
                if (libraryType == LibraryName.Cepci)
                {
                    var libraryTemp = LibraryName.Cepci;
                    briterioProps.Library = libraryTemp;
                    briterioProps.PhFlashCp(inputP, inputh, ref T, ref rho, ref x, ref Cp, refrigerant);
                }
                else
                {
                    briterioProps.PhFlashCp(inputP, inputh, ref T, ref rho, ref x, ref Cp, refrigerant);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                briterioProps.Library = currentLibType;
            }
        }

        /// <summary>Calculates the density, temperature, and quality (null) given (Pressure, Enthalpy) combination. Exposes the handled inputs done by BRITERIOProps class.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="libraryType">Contains the property library type for this calculation.</param>
        /// <param name="inputP">Contains the pressure / Kpa.</param>
        /// <param name="inputh">Contains the enthalpy / Kj/Kg.</param>
        /// <param name="T">Returns the temperature / K.</param>
        /// <param name="rho">Returns the density of the fluid / Kg/m3.</param>
        /// <param name="x">Returns the quality of the fluid / --.</param>
        public static void CalculatePhFlash(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            LibraryName libraryType,
            double inputP,
            double inputh,
            ref double T,
            ref double rho,
            ref double x)
        {
            var currentLibType = briterioProps.Library;

            try
            {
                if (libraryType == LibraryName.Cepci)
                {
                    var libraryTemp = LibraryName.Cepci;
                    briterioProps.Library = libraryTemp;
                    briterioProps.PhFlash(inputP, inputh, ref T, ref rho, ref x, refrigerant);
                }
                else
                {
                    double Cp = 0;
                    briterioProps.PhFlashCp(inputP, inputh, ref T, ref rho, ref x, ref Cp, refrigerant);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                briterioProps.Library = currentLibType;
            }
        }

        /// <summary>Calculates the density, temperature, and quality (null) given (Pressure, Enthalpy) combination. Exposes the handled inputs done by BRITERIOProps class.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="libraryType">Contains the property library type for this calculation.</param>
        /// <param name="inputP">Contains the pressure / Kpa.</param>
        /// <param name="inputh">Contains the enthalpy / Kj/Kg.</param>
        /// <param name="T">Returns the temperature / K.</param>
        /// <param name="rho">Returns the density of the fluid / Kg/m3.</param>
        /// <param name="x">Returns the quality of the fluid / --.</param>
        /// <param name="s">Returns the entropy of the fluid / KJ/Kg-K.</param>
        /// <param name="Cp">Returns the specific heat of the fluid / J/Kg-K.</param>
        /// <param name="Cv">Returns the specific volume of the fluid / KJ/m3-K.</param>
        public static void CalculatePhFlash(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            LibraryName libraryType,
            double inputP,
            double inputh,
            ref double T,
            ref double rho,
            ref double x,
            ref double s,
            ref double Cp,
            ref double Cv)
        {
            var currentLibType = briterioProps.Library;

            try
            {
                if (libraryType == LibraryName.Cepci)
                {
                    var libraryTemp = LibraryName.Cepci;
                    briterioProps.Library = libraryTemp;
                    briterioProps.PhFlash(inputP, inputh, ref T, ref rho, ref x, ref s, ref Cp, ref Cv, refrigerant);
                }
                else
                {
                    briterioProps.PhFlash(inputP, inputh, ref T, ref rho, ref x, ref s, ref Cp, ref Cv, refrigerant);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                briterioProps.Library = currentLibType;
            }
        }

        /// <summary>Creates a set of properties needed for Two-Phase DP and HTC calculation.</summary>
        /// <param name="htcdpInputs">Contains the set of inputs to be dumped into.</param>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        public static void FillTwoPhaseDPProperties(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            double Pin,
            RefrigerantHTCDPInputs htcdpInputs)
        {
            // Glycols have no saturated states, so a two-phase property set is refused for them.
            if (BRITERIOProps.IsGlycol(refrigerant))
            {
                throw new ApplicationException("Invalid refrigerant. Cannot calculate twophase properties for glycols.");
            }

            double T = 0;
            double rhol = 0;
            double klvf = 0;
            double rhov = 0;
            double cpl = 0;
            double cpv = 0;
            double mu = 0;
            double muv = 0;
            double kl = 0;
            double kv = 0;

            // This liquid call sets T to the bubble temperature, which is stored just below.
            briterioProps.ThermTransfP(Pin, ref T, ref rhol, ref klvf, ref cpl, ref mu, ref kl, refrigerant);

            htcdpInputs.TBubble = T;
            htcdpInputs.LiquidDensity = rhol;
            htcdpInputs.LiquidConductivity = kl;
            htcdpInputs.LiquidViscosity = mu;
            htcdpInputs.LiquidSpecificHeat = cpl;

            // A non-positive liquid cp is treated as a failed value. It is retried from (T, ρ),
            // and if the library throws, the saturated-liquid cp at this pressure is used instead.
            if (htcdpInputs.LiquidSpecificHeat <= 0)
            {
                try
                {
                    htcdpInputs.LiquidSpecificHeat = briterioProps.CpTrho(T, rhol, refrigerant);
                }
                catch (BRITERIOPropsException dataEx)
                {
                    Trace.WriteLine("HXSegment.FillTwoPhaseDPProperties: " + dataEx.Message + System.Environment.NewLine + dataEx.StackTrace);
                    htcdpInputs.LiquidSpecificHeat = briterioProps.CpfP(Pin, refrigerant);
                }
            }

            // The vapour call overwrites T with the dew temperature. TDew and the surface tension
            // below both use that value.
            briterioProps.ThermTransgP(Pin, ref T, ref rhov, ref klvf, ref cpv, ref muv, ref kv, refrigerant);
            htcdpInputs.VaporDensity = rhov;
            htcdpInputs.VaporConductivity = kv;
            htcdpInputs.VaporViscosity = muv;
            htcdpInputs.VaporSpecificHeat = cpv;

            htcdpInputs.TDew = T;
            htcdpInputs.SurfaceTension = briterioProps.SigmaTrho(T, htcdpInputs.LiquidDensity, refrigerant);
        }

        /// <summary>Creates a set of properties needed for Two-Phase void fraction calculation.</summary>
        /// <param name="briterioProps">Contains CPROPS wrapper object.</param>
        /// <param name="refrigerant">Contains the refrigerant index to be used.</param>
        /// <param name="Pin">Contains the pressure / Kpa.</param>
        /// <param name="vfInputs">Contains the set of inputs to be dumped into.</param>
        public static void FillTwoPhaseVFProperties(
            BRITERIOProps briterioProps,
            Refrigerant refrigerant,
            double Pin,
            VoidFractionInputs vfInputs)
        {
            if (BRITERIOProps.IsGlycol(refrigerant))
            {
                throw new ApplicationException("Invalid refrigerant. Cannot calculate twophase properties for glycols.");
            }

            double T = 0;
            double rhol = 0;
            double klvf = 0;
            double rhov = 0;
            double cpl = 0;
            double cpv = 0;
            double mu = 0;
            double muv = 0;
            double kl = 0;
            double kv = 0;

            briterioProps.ThermTransfP(Pin, ref T, ref rhol, ref klvf, ref cpl, ref mu, ref kl, refrigerant);

            vfInputs.LiquidDensity = rhol;
            vfInputs.LiquidViscosity = mu;

            briterioProps.ThermTransgP(Pin, ref T, ref rhov, ref klvf, ref cpv, ref muv, ref kv, refrigerant);
            vfInputs.VaporDensity = rhov;
            vfInputs.VaporViscosity = muv;

            // After the vapour call, T holds the dew temperature, and that is what the surface
            // tension uses.
            vfInputs.SurfaceTension = briterioProps.SigmaTrho(T, vfInputs.LiquidDensity, refrigerant);
        }

        /// <summary>Gets the pressure drop from the phase number passed in.</summary>
        /// <param name="phase">Contains the phase number obtained through quality.</param>
        /// <param name="correlations"> Contains the correlations library object (HXTFMCC).</param>
        /// <param name="dpInputs">Contains the DP property object necessary for DP calculation.</param>
        /// <returns>Returns the pressure drop for this segment.</returns>
        public static double GetDPFromPhases(int phase, HXTFMCCorrelations correlations, RefrigerantHTCDPInputs dpInputs)
        {
            double dp = 0;
            // Any phase number other than 1, 2 or 3 returns a pressure drop of 0.
            switch (phase)
            {
                case 1: // Liquid
                    dp = correlations.GetRLDP(dpInputs);
                    break;

                case 2: // TP
                    dp = correlations.GetRTPDP(dpInputs);
                    break;

                case 3: // Vapor
                    dp = correlations.GetRVDP(dpInputs);
                    break;
            }

            return dp;
        }
    }
}
