/*
 * Fixed-size holder of IHXTFMCTube references addressed from 1: index i reads and writes backing
 * slot i - 1.
 */
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
 public class TubeArray
    {
        //fields
        private IHXTFMCTube[] mTubes;
        private int mCount = 0;

        //constructor
        public TubeArray(int tubesCount)
        {
            mTubes = new IHXTFMCTube[tubesCount];
            mCount = tubesCount;
        }

        //indexer
        public IHXTFMCTube this[int index]
        {
            // An index of 0 or above Count throws IndexOutOfRangeException; slots never assigned
            // return null.
            get
            {
                return mTubes[index - 1];
            }
            set
            {
                mTubes[index - 1] = value;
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
