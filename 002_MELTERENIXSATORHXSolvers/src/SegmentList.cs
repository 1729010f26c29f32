/*
 * Fixed-size holder of IHXSegment references addressed from 1: index i reads and writes backing
 * slot i - 1.
 */
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{

    public class SegmentList
    {
        //fields
        private IHXSegment[] mSegments;
        private int mCount = 0;

        //constructor
        public SegmentList(int segmentCount)
        {
            mSegments = new IHXSegment[segmentCount];
            mCount = segmentCount;
        }

        //indexer
        public IHXSegment this[int index]
        {
            // An index of 0 or above Count throws IndexOutOfRangeException; slots never assigned
            // return null.
            get
            {
                return mSegments[index - 1];
            }
            set
            {
                mSegments[index - 1] = value;
            }
        }

        /// <summary>
        /// The size given at construction, not the number of filled slots.
        /// </summary>
        public int Count
        {
            get { return mCount; }
        }
    }
}
