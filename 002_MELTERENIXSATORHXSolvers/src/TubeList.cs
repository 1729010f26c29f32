/*
 * Fixed-size holder of IHXTube references addressed from 1, where index i maps to backing slot i -
 * 1, plus a method that empties every slot.
 */
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{

    public class TubeList
    {
        //fields
        private IHXTube[] mTubes;
        private int mCount = 0;

        //constructor
        public TubeList(int tubesCount)
        {
            mTubes = new IHXTube[tubesCount];
            mCount = tubesCount;
        }

        //indexer
        public IHXTube this[int index]
        {
            get
            {
                // An index of 0 or above Count throws IndexOutOfRangeException; empty slots return
                // null.
                return mTubes[index - 1];
            }
            set
            {
                mTubes[index - 1] = value;
            }
        }

        /// <summary>
        /// Sets every slot to null but keeps the array, so Count is unchanged and valid indexes
        /// return null instead of throwing.
        /// </summary>
        public void Clear()
        {
            if(mTubes != null)
            {
                for(int i = 0; i < mTubes.Length; i++)
                {
                    mTubes[i] = null;
                }
            }
        }

        /// <summary>
        /// The size given at construction, which Clear does not change.
        /// </summary>
        public int Count
        {
            get { return mCount; }
        }
    }
}
