/*
 * Holds the state that all HXUMC tubes share: inlet and outlet port states, mass flow rate, the
 * heat, charge and condensate totals, grid position, and the segment list. Solving is left to
 * derived classes: Energy and Hydraulic throw NotImplementedException here. Initialize only
 * validates the segment type, clears the list and stores the segment count, and a derived class
 * such as HXUMCTube then fills the list. Segment-based helpers here, namely trace propagation and
 * the summing of segment results, skip index zero and expect the real segments at 1..NSegments.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using MELTEREN.FenreRix;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Most members are thin wrappers over the protected fields below, so derived classes can write
    /// those fields directly.
    /// </summary>
    public class HXUMCTubeBase : HXTube, IHXUMCTube
    {
        protected double mMassflowRate;
        protected double mCondensate;
        protected double mCharge;
        protected double mHeatLoad;
        protected double mSensibleHeatLoad;
        protected double mLatentHeatLoad;
        protected bool mIsCalculated;
        protected bool mEnablePortDistribution;
        protected int mIndex;
        protected int mNSegments;
        protected object mUserData;
        protected Type mSegmentType;
        protected HXTubeDirection mDirection;
        protected MCFlowType mFlowType;
        /// <summary>
        /// Created with the tube so RInlet and ROutlet are never null before use;
        /// PortState.AssignValue copies into these objects rather than replacing them.
        /// </summary>
        protected PortState mRInlet = new PortState();
        protected PortState mROutlet = new PortState();
        /// <summary>
        /// Index zero is treated as a placeholder by every loop over segments in this class; real
        /// segments sit at 1..NSegments.
        /// </summary>
        protected List<IHXUMCSegment> mSegments = new List<IHXUMCSegment>();
        protected bool mIsActive = true;
        protected int mRow;
        protected int mCol;
        protected double mTubeCondensate;
        protected double mLength;
        protected HXTubeEndHeaderType mTubeType = HXTubeEndHeaderType.Intermediate;

        private TraceSwitch mTraceSwitch;

        #region IHXUMCTube Members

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

        public double Charge
        {
            get { return mCharge; }
            set { mCharge = value; }
        }

        public double HeatLoad
        {
            get { return mHeatLoad; }
            set { mHeatLoad = value; }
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

        public double OverallHTC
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

        public List<IHXUMCSegment> Segments
        {
            get { return mSegments; }
        }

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
            set {mIsActive = value; }
        }

        public virtual void Energy()
        {
            throw new NotImplementedException();
        }

        public virtual void Hydraulic()
        {
            throw new NotImplementedException();
        }

        public int NSegments
        {
            get { return mNSegments; }
        }

        /// <summary>
        /// Derived overrides call this first and build segments only when it returns true; after it
        /// the list is empty and NSegments holds the requested count.
        /// </summary>
        public virtual bool Initialize(int nSegments, Type segmentType)
        {
            SegmentType = segmentType;

            if (SegmentType != null)
            {
                // A null segmentType is accepted so the derived class can use its default segment;
                // any other type must implement IHXUMCSegment, or an ArgumentException is thrown
                // before the list is touched.
                if (!typeof(IHXUMCSegment).IsAssignableFrom(SegmentType))
                {
                    throw new ArgumentException("Invalid type specified for SegmentType property.");
                }
            }

            // Clearing, not replacing, the list keeps the same List object for any caller that
            // already holds a reference from Segments.
            if (mSegments != null)
            {
                mSegments.Clear();
            }
            else
            {
                mSegments = new List<IHXUMCSegment>();
            }
            // Only the count is stored here; NSegments and Segments.Count - 1 agree only after a
            // derived class has added nSegments + 1 entries.
            mNSegments = nSegments;
            return true;
        }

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

        public bool EnablePortDistribution
        {
            get { return mEnablePortDistribution; }
            set { mEnablePortDistribution = value; }
        }

        public double Length
        {
            get { return mLength; }
            set { mLength = value; }
        }

        public HXTubeEndHeaderType TubeType
        {
            get { return mTubeType; }
            set { mTubeType = value; }
        }

        /// <summary>
        /// Setting this pushes the switch to the segments present at that moment; segments created
        /// by a later Initialize do not get it from this setter.
        /// </summary>
        public TraceSwitch TraceDetails
        {
            get { return mTraceSwitch; }
            set 
            { 
                mTraceSwitch = value;
                // Update the segments trace switch as well
                SetSegmentTrace();
            }
        }

        private HXUMCSegmentInputData mTubeInputs;

        public bool SetTubeInputs(IHXSegmentInputData tubeInputs)
        {
            // The as cast leaves the field null when the input is not an HXUMCSegmentInputData,
            // and the method still returns true.
            mTubeInputs = tubeInputs as HXUMCSegmentInputData;
            return true;
        }

        public Type SegmentType
        {
            get { return mSegmentType; }
            set { mSegmentType = value; }
        }

        public object UserData
        {
            get { return mUserData; }
            set { mUserData = value; }
        }

        /// <summary>
        /// Starts at 1, so the placeholder in slot zero is left alone; on an empty list the loop
        /// does nothing.
        /// </summary>
        private void SetSegmentTrace()
        {
            if (mSegments == null)
                return;
            for (int i = 1; i < Segments.Count; i++)
            {
                mSegments[i].TraceDetails = TraceDetails;
            }
        }

        #endregion

        /// <summary>
        /// Resets every output to zero before summing, so any values the caller passes in are
        /// ignored.
        /// </summary>
        protected virtual void SumSegmentProperties(ref double heatLoad, ref double sensibleHeatLoad, ref double latentHeatLoad,
            ref double charge, ref double condensate, ref double tubeCondensate)
        {
            heatLoad = 0;
            sensibleHeatLoad = 0;
            latentHeatLoad = 0;
            charge = 0;
            condensate = 0;
            tubeCondensate = 0;
            // Reads indexes 1..NSegments and needs the list filled that far; with three segments
            // whose heat loads are 10, 20 and 30, heatLoad ends as 60.
            for (int i = 1; i <= NSegments; i++)
            {
                heatLoad += Segments[i].HeatLoad;
                sensibleHeatLoad += Segments[i].SensibleHeatLoad;
                latentHeatLoad += Segments[i].LatentHeatLoad;
                charge += Segments[i].Charge;
                condensate += Segments[i].Condensate;
                tubeCondensate += Segments[i].TubeCondensate;
            }
        }
    }
}
