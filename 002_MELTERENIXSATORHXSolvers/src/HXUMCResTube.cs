using System;
using System.Collections.Generic;
using System.Diagnostics;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// UMC Resistance Tube with Fanning Equation based Pressure drop and HX Correlations for resistance-based segments
    /// </summary>
    public class HXUMCResTubeBase : HXTube, IHXUMCTube
    {
        #region Protected Members

        protected PortState mRInlet = new PortState();
        protected PortState mROutlet = new PortState();
        protected double mMassflowRate;         // [kg/s] refrigerant mass flow rate
        protected double mCondensate;           // [kg/s] condensate water on tube
        protected double mCharge;               // [kg] tube charge
        protected double mHeatLoad;             // [kW] heat transferred between refrigerant and air
        protected double mSensibleHeatLoad;     // [kW] sensible heat transferred between refrigerant and air
        protected double mLatentHeatLoad;       // [kW] latent heat transferred between refrigerant and air
        
        protected bool mIsCalculated;           // flags for calculation status
        protected bool mEnablePortDistribution; // flags for how to use IHXUMCTube.Distribute method for the whole coil 
                                                // currently only used in IHXUMCTube COils with TubeEndHeaders
        protected List<IHXUMCSegment> mSegments = new List<IHXUMCSegment>();  // tubes need to store segment info
        protected int mIndex;                   // Index of this tube
        protected int mNSegments;               // number of segments
        protected object mUserData;             // object for user to store additional info if required
        protected Type mSegmentType;            // Type that will be used to initialize underlying segment
        protected bool mIsActive = true;        // boolean indicates whether the tube is active
        protected HXTubeDirection mDirection;   // Horizontal tube direction
        protected MCFlowType mFlowType;         // Refrigerant flow type (e.g., U-Tube)

        protected int mRow;                     // Added for TFMC
        protected int mCol;                     // to identify the tube's tube sheet position
                                                // 0 2              0 2 4 6
                                                // 1 3              1 3 5 7
        protected double mTubeCondensate;       // [kg/s] The condensate on tube surface (not carried away as water drop)
                                                // This condensate will be accumulated along rows
        protected HXTubeEndHeaderType mTubeType = HXTubeEndHeaderType.Intermediate; // Headers indicate end of the tube uses a distribution header.
                                                                            // This is primarily used in the segment mass flow rate distribution.
                                                                            // If mTubeType != None, distributor-header-type segment will be 
                                                                            // used to associate this tube
        protected double mLength;

        TraceSwitch mTraceSwitch;
        protected HXUMCResSegmentInputData mTubeInputs;
        #endregion

        /// <summary>
        /// File in refrigerant properties at the tube inlet: state, pressure, and enthalpy
        /// </summary>
        public PortState RInlet
        {
            get { return mRInlet; }
            set { mRInlet = value; }
        }
        /// <summary>
        /// File in refrigerant properties at the tube outlet: state, pressure, and enthalpy
        /// </summary>
        public PortState ROutlet
        {
            get { return mROutlet; }
            set { mROutlet = value; }
        }
        /// <summary>
        /// Mass flow rate through each tube (kg/s)
        /// </summary>
        public double MassflowRate
        {
            get { return mMassflowRate; }
            set{ mMassflowRate = value; }
        }
        /// <summary>
        /// Charge (kg)
        /// </summary>
        public double Charge
        {
            get { return mCharge; }
            set{ mCharge = value; }
        }
        /// <summary>
        ///  Total heat load transferred between refrigerant and air through this tube (kW) : No Implications: ignore for now
        /// </summary>
        public double HeatLoad
        {
            get { return mHeatLoad; }
            set { mHeatLoad = value; }
        }
        /// <summary>
        ///  Sensible heat transferred between refrigerant and air through this tube (kW) : No Implications: ignore for now
        /// </summary>
        public double SensibleHeatLoad
        {
            get { return mSensibleHeatLoad; }
            set { mSensibleHeatLoad = value; }
        }
        /// <summary>
        ///  Latent heat transferred between refrigerant and air through this tube (kW) : No Implications: ignore for now
        /// </summary>
        public double LatentHeatLoad
        {
            get { return mLatentHeatLoad; }
            set { mLatentHeatLoad = value; }
        }

        /// <summary>
        /// Any read or write of this property throws NotImplementedException.
        /// </summary>
        public double OverallHTC 
        {
            get { throw new NotImplementedException(); }
            set { throw new NotImplementedException(); }
        }

        public List<IHXUMCSegment> Segments
        {
            get { return mSegments; }
        }

        #region "New properties for TFMC"
        /// <summary>
        /// The condensate on tube surface (not carried away as water drop)
        /// </summary>
        public double TubeCondensate
        {
            get { return mTubeCondensate; }
            set { mTubeCondensate = value; }
        }

        public double Condensate
        {
            get { return mCondensate; }
            set { mCondensate = value; }
        }

        public int Index
        {
            get { return mIndex; }
            set { mIndex = value; }
        }

        public HXTubeDirection Direction
        {
            get { return mDirection; }
            set { mDirection = value; }
        }

        public MCFlowType FlowType
        {
            get { return mFlowType; }
            set { mFlowType = value; }
        }

        public bool IsActive
        {
            get { return mIsActive; }
            set { mIsActive = value; }
        }
      
        /// <summary>
        /// The base implementation throws, so every concrete tube must override Energy.
        /// </summary>
        public virtual void Energy()
        {
            throw new NotImplementedException();
        }
        /// <summary>
        /// The base implementation throws, so every concrete tube must override Hydraulic.
        /// </summary>
        public virtual void Hydraulic()
        {
            throw new NotImplementedException();
        }
        #endregion

        #region Initialize, Solve, and Finalize methods

        public int NSegments
        {
            get { return mNSegments; }
        }

        public virtual bool Initialize(int nSegments, Type segmentType)
        {
             // Overwrite base Type with local Type implementation if it's valid
            SegmentType = segmentType;
            // Null is accepted here and means "use the default segment type" in derived classes. A
            // non-null type must implement IHXUMCSegment, or an ArgumentException is thrown before
            // the segment list is touched.
            if (SegmentType != null)
            {
                // Overwrite base Type with local Type implementation if it's valid                    
                if (!typeof(IHXUMCSegment).IsAssignableFrom(SegmentType))
                {
                    throw new ArgumentException("Invalid type specified for SegmentType property.");
                }
            }

            // The list is cleared rather than replaced when it exists, so any caller holding the
            // list from Segments sees the re-initialised contents.
            if (mSegments != null)
            {
                mSegments.Clear();
            }
            else
            {
                mSegments = new List<IHXUMCSegment>(); 
            }
            // NSegments counts only the real segments. Segments.Count is one larger because of the
            // placeholder at index 0.
            mNSegments = nSegments;
            return true;
        }
        
        #endregion
        public int Row
        {
            get { return mRow; }
            set { mRow = value; }
        }

        public int Col
        {
            get { return mCol; }
            set { mCol = value; }
        }

        public bool IsCalculated
        {
            get { return mIsCalculated; }
            set { mIsCalculated = value; }
        }

        public bool EnablePortDistribution
        {
            get{ return mEnablePortDistribution; }
            set{ mEnablePortDistribution = value; }
        }

        /// <summary>
        /// Any read or write of this property throws NotImplementedException.
        /// </summary>
        public double BendRadius
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }
        /// <summary>
        /// Any read or write of this property throws NotImplementedException.
        /// </summary>
        public bool ShouldCalculateBendDP
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }

        public double Length
        {
            get
            {
                return mLength;
            }
            set
            {
                mLength = value;
            }
        }

        public HXTubeEndHeaderType TubeType
        {
            get
            {
                return mTubeType;
            }
            set
            {
                mTubeType = value;
            }
        }

        public TraceSwitch TraceDetails 
        {
            get
            {
                return mTraceSwitch;
            }
            set
            {
                mTraceSwitch = value;
                // The switch is pushed down to the segments that exist now. Segments created by a
                // later Initialize do not receive it, so assign this after Initialize.
                SetSegmentTrace();
            }
        }

        private void SetSegmentTrace()
        {
            if (mSegments != null)
            {
                // Iteration starts at 1, so the placeholder segment at index 0 is not given the
                // switch.
                for (int j = 1; j < this.Segments.Count; j++)
                {
                    Segments[j].TraceDetails = this.TraceDetails;
                }
            }
        }

        #region IHXUMCTube Members


        public bool SetTubeInputs(IHXSegmentInputData tubeInputs)
        {
            // mTubeInputs becomes null when the argument is not an HXUMCResSegmentInputData. The
            // return value is true either way.
            mTubeInputs = tubeInputs as HXUMCResSegmentInputData;
            return true;
        }

        #endregion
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

        public object UserData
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

        #region protected member functions
        protected virtual void SumSegmentProperties(ref double heatLoad, ref double sensibleHeatLoad,
                                             ref double latentHeatLoad, ref double charge, 
                                             ref double condensate, ref double tubeCondensate)
        {
            // All outputs are zeroed first, so any values passed in through the ref arguments are
            // discarded rather than added to.
            heatLoad = 0;
            sensibleHeatLoad = 0;
            latentHeatLoad = 0;
            charge = 0;
            condensate = 0;
            tubeCondensate = 0;
            // This loop runs from 1 to NSegments inclusive because index 0 of Segments is the
            // placeholder. Adding it would count the shared unsolved instance. With zero segments,
            // every total stays 0.
            for (int s = 1; s <= NSegments; s++)
            {
                heatLoad = heatLoad + Segments[s].HeatLoad;
                sensibleHeatLoad = sensibleHeatLoad + Segments[s].SensibleHeatLoad;
                latentHeatLoad = latentHeatLoad + Segments[s].LatentHeatLoad;
                charge = charge + Segments[s].Charge;
                condensate = condensate + Segments[s].Condensate;
                tubeCondensate = tubeCondensate + Segments[s].TubeCondensate;
            }
        }
        #endregion
    }

    /// <summary>
    /// UMC Resistance Tube with Fanning Equation based Pressure drop and HX Correlations for resistance-based segments
    /// </summary>
    public class HXUMCResTube : HXUMCResTubeBase
    {
        #region Solve

        public HXUMCResTube()
        {

        }

        public override bool Initialize(int nSegments, Type segmentType)
        {
            // The base call validates the segment type, empties the segment list and stores the
            // count. It must run before the segments are added here, or a repeated Initialize
            // would append to the old list.
            if (!base.Initialize(nSegments, segmentType))
                return false;

            HXUMCResSegment aSegment = new HXUMCResSegment();
            // generic initialize: add nSegment+1 segments (no.0 is dummy)
            for (int i = 0; i <= nSegments; i++)
            {
                // Every slot, including index 0, starts as this one shared instance. Slots
                // 1..nSegments are replaced below, so only index 0 keeps it, as a placeholder that
                // keeps real segments numbered from 1. For nSegments = 3 the list holds 4 entries
                // and the real segments are 1, 2 and 3.
                mSegments.Add(aSegment);
            }

            // specific initialize: add segment for each tube
            for (int i = 1; i <= nSegments; i++)
            {
                mSegments[i] = new HXUMCResSegment();
                // A null SegmentType is allowed and falls back to HXUMCResSegment.
                if (SegmentType == null)
                {
                    // The own specific segment type is used.
                    mSegments[i] = new HXUMCResSegment();
                }
                else
                {
                    // The new specific type is used
                    mSegments[i] = Activator.CreateInstance(SegmentType) as IHXUMCSegment;
                }
                // arrange sequence and index for all Segments
                Segments[i].Index = i;
                // show that Segment["idx"] belongs to this tube
                Segments[i].TubeIndex = this.Index;
               
            }

            return true;
        }

        public override void Energy()
        {
            // Energy delegates to a private method, so the per-segment sequence cannot be
            // overridden piecemeal.
            EnergyPr();
        }

        private void EnergyPr()
        {
            // first segment
            for (int i = 1; i < Segments[1].Ports.Count; i++)
            {
                // The tube inlet state is copied into each port of the first segment before it is
                // solved. This is the only place the tube inlet enters the segment chain.
                PortState.AssignValue(RInlet, Segments[1].Ports[i].RInlet);
            }
            Segments[1].MassflowRate = MassflowRate;
            // Index is reassigned on every pass, so segment numbering stays equal to list position
            // even if a segment's Index was changed elsewhere.
            Segments[1].Index = 1;
            Segments[1].Energy();

            // through segment 2 .. nSegments
            for (int j = 2; j < Segments.Count; j++)
            {
                for (int k = 1; k < Segments[j].Ports.Count; k++)
                {
                    // Port lists are walked from index 1, so each port k of one segment feeds the
                    // same port k of the next. Entry 0 of Ports is never copied.
                    PortState.AssignValue(Segments[j-1].Ports[k].ROutlet, Segments[j].Ports[k].RInlet);
                }
                // Every segment gets the tube's full mass flow rate, because the refrigerant
                // passes through the segments in series without splitting.
                Segments[j].MassflowRate = MassflowRate;
                Segments[j].Index = j;
                Segments[j].Energy();
               
            }

            // the last segment
            PortState.AssignValue(Segments[NSegments].ROutlet, ROutlet);

            // reset tube energy
            double dHeatload = 0;
            double dSensibleHeatLoad = 0;
            double dLatentHeatLoad = 0;
            double dCharge = 0;
            double dCondensate = 0;
            double dTubeCondensate = 0;
            // Totals are recomputed from the segments after every Energy pass, so the tube values
            // always reflect the latest segment solution rather than accumulating across passes.
            SumSegmentProperties(ref dHeatload, ref dSensibleHeatLoad, ref dLatentHeatLoad, ref dCharge, ref dCondensate, ref dTubeCondensate);
            HeatLoad = dHeatload;
            SensibleHeatLoad = dSensibleHeatLoad;
            LatentHeatLoad = dLatentHeatLoad;
            Charge = dCharge;
            Condensate = dCondensate;
            TubeCondensate = dTubeCondensate;
        }

        public override void Hydraulic()
        {
            HydraulicPr();
        }

        private void HydraulicPr()
        {
        }
        #endregion
    }
}
