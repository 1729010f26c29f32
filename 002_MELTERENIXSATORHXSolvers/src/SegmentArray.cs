/*
 * Fixed-size holder of IHXTFMCSegment references addressed from 1: index i reads and writes
 * backing slot i - 1.
 */
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{

    public class SegmentArray
    {
        //fields
        private IHXTFMCSegment[] mSegments;
        private int mCount = 0;

        //constructor
        public SegmentArray(int segmentCount)
        {
            mSegments = new IHXTFMCSegment[segmentCount];
            mCount = segmentCount;
        }

        //indexer
        public IHXTFMCSegment this[int index]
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
