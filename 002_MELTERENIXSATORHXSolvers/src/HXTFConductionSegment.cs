/*
 * Adds to the base segment plain storage for two multipliers, an array, a conduction delegate and
 * a length, with no calculation of its own. Until a caller sets them, the doubles stay zero and
 * the array and delegate stay null.
 */
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFConductionSegment : HXTFSegment
    {

        #region Properties

        protected double mTransMultiplier;
        protected double mLongMultiplier;
        protected double[] mTLongCond;
        private ConductionDelegate mCondDel;
        private double mFinCondLen;


        public double TransMultiplier
        {
            get { return mTransMultiplier; }
            set { mTransMultiplier = value; }
        }
        public double LongMultiplier
        {
            get { return mLongMultiplier; }
            set { mLongMultiplier = value; }
        }
        public double[] TLongCond
        {
            get { return mTLongCond; }
            // The setter keeps the caller's array reference rather than a copy, so later edits to
            // that array show through this property.
            set { mTLongCond = value; }
        }
        public ConductionDelegate CondDel
        {
            get { return mCondDel; }
            set { mCondDel = value; }
        }
        public double FinCondLen
        {
            get { return mFinCondLen; }
            set { mFinCondLen = value; }
        }

        #endregion         
    }
}
