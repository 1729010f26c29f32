/*
 * Two plain holders for a Frac value and a pair of integer indices, NayTube and NaySeg, set and
 * read through properties with no checks or derived values. Unassigned members read as zero.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    public class AirSideNaybur
    {
        private double mFrac;
        private int mNayTube,mNaySeg;

        public AirSideNaybur()
        {
        }
        public double Frac 
        {
            get
            {
                return mFrac;
            }
            set
            {
                mFrac = value;
            }
        }
        public int NayTube
        {
            get
            {
                return mNayTube;
            }
            set
            {
                mNayTube = value;
            }
        }
        public int NaySeg
        {
            get
            {
                return mNaySeg;
            }
            set
            {
                mNaySeg = value;
            }
        }
    }

    /// <summary>
    /// Has the same members as AirSideNaybur but is a separate, unrelated type, so an instance of
    /// one cannot stand in for the other; values must be copied property by property.
    /// </summary>
    public class AirSideNayburGEN
    {
        private double mFrac;
        private int mNayTube, mNaySeg;

        public AirSideNayburGEN()
        {
        }
        public double Frac
        {
            get
            {
                return mFrac;
            }
            set
            {
                mFrac = value;
            }
        }
        public int NayTube
        {
            get
            {
                return mNayTube;
            }
            set
            {
                mNayTube = value;
            }
        }
        public int NaySeg
        {
            get
            {
                return mNaySeg;
            }
            set
            {
                mNaySeg = value;
            }
        }
    }
}
