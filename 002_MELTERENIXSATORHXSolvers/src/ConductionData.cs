/*
 * ConductionData and ConductionDataGEN are property bags with no logic. They store wall, distance,
 * width and fin values, NayTube and NaySeg indices, a Cut and a NayFrac that other code fills in
 * and reads back. Neither class checks or derives anything, so every value comes back exactly as
 * assigned and any member left unset reads as zero or false. ConductionData also carries three
 * numbered WallT and DivLen pairs and two flags that ConductionDataGEN lacks. The two types are
 * unrelated, so data moves between them only by copying each property.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    public class ConductionData
    {
        /// <summary>
        /// These five doubles are the only fields the five-argument constructor fills; every other
        /// field keeps its default until its property is set.
        /// </summary>
        private double mWallT, mDist,mWidth,mFinTh,mNFin;
        /// <summary>
        /// Both indices start at zero, so an unassigned index cannot be told apart from one
        /// deliberately set to zero.
        /// </summary>
        private int mNayTube,mNaySeg;
        private double mCut, mNayFrac;
        /// <summary>
        /// Three numbered WallT and DivLen pairs; nothing in the class ties them together or
        /// requires all three to be filled, so callers set whichever they use.
        /// </summary>
        private double mWallT1, mWallT2,mWallT3, mDivLen1,mDivLen2,mDivLen3;
        /// <summary>
        /// Both flags read false until assigned.
        /// </summary>
        private bool mDir;
        private bool mIsSameBank;

        /// <summary>
        /// Leaves every field at its default: zero for the numbers and false for both flags.
        /// </summary>
        public ConductionData()
        {
        }

        /// <summary>
        /// Parameter order is wallT, dist, width, nfin, finth, so nfin comes before finth even
        /// though the fields are declared the other way round. Because all five are doubles,
        /// swapping the last two positional arguments still compiles and silently exchanges the
        /// values. NayTube, NaySeg, Cut, NayFrac, the numbered values and the flags must be set
        /// through their properties afterwards.
        /// </summary>
        public ConductionData(double wallT, double dist, double width, double nfin, double finth)
        {
            mWallT = wallT;
            mDist = dist;
            mWidth = width;
            mNFin = nfin;
            mFinTh = finth;
        }

        /// <summary>
        /// Like every property in both classes, the setter stores the value unchanged with no range
        /// check, so negative, zero or NaN values pass straight through to whatever reads them.
        /// </summary>
        public double WallT
        {
            get
            {
                return mWallT;
            }
            set
            {
                mWallT = value;
            }
        }
        public double Dist
        {
            get
            {
                return mDist;
            }
            set
            {
                mDist = value;
            }
        }
        public double Width
        {
            get
            {
                return mWidth;
            }
            set
            {
                mWidth = value;
            }
        }
        public double FinTh
        {
            get
            {
                return mFinTh;
            }
            set
            {
                mFinTh = value;
            }
        }
        public double NFin
        {
            get
            {
                return mNFin;
            }
            set
            {
                mNFin = value;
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
        public double Cut
        {
            get
            {
                return mCut;
            }
            set
            {
                mCut = value;
            }
        }
        public double NayFrac
        {
            get
            {
                return mNayFrac;
            }
            set
            {
                mNayFrac = value;
            }
        }
        public double WallT1
        {
            get
            {
                return mWallT1;
            }
            set
            {
                mWallT1 = value;
            }
        }
        public double WallT2
        {
            get
            {
                return mWallT2;
            }
            set
            {
                mWallT2 = value;
            }
        }
        
        public double WallT3
        {
            get
            {
                return mWallT3;
            }
            set
            {
                mWallT3 = value;
            }
        }
        public double DivLen1
        {
            get
            {
                return mDivLen1;
            }
            set
            {
                mDivLen1 = value;
            }
        }
        public double DivLen2
        {
            get
            {
                return mDivLen2;
            }
            set
            {
                mDivLen2 = value;
            }
        }
        public double DivLen3
        {
            get
            {
                return mDivLen3;
            }
            set
            {
                mDivLen3 = value;
            }
        }

        /// <summary>
        /// Dir and IsSameBank are plain flags; the class attaches no behaviour to either, so their
        /// meaning lies entirely in the code that reads them.
        /// </summary>
        public bool Dir
        {
            get
            {
                return mDir;
            }
            set
            {
                mDir = value;
            }
        }
        public bool IsSameBank
        {
            get
            {
                return mIsSameBank;
            }
            set
            {
                mIsSameBank = value;
            }
        }
    }

    /// <summary>
    /// Holds the same nine values as ConductionData (the five constructor doubles, NayTube, NaySeg,
    /// Cut and NayFrac) but has no numbered WallT or DivLen values and no flags.
    /// </summary>
    public class ConductionDataGEN
    {
        private double mWallT, mDist, mWidth, mFinTh, mNFin;
        private int mNayTube, mNaySeg;
        private double mCut, mNayFrac;

        public ConductionDataGEN()
        {
        }

        /// <summary>
        /// Uses the same parameter order as the ConductionData constructor, with nfin before finth,
        /// so the same care about swapping those two doubles applies.
        /// </summary>
        public ConductionDataGEN(double wallT, double dist, double width, double nfin, double finth)
        {
            mWallT = wallT;
            mDist = dist;
            mWidth = width;
            mNFin = nfin;
            mFinTh = finth;
        }

        public double WallT
        {
            get
            {
                return mWallT;
            }
            set
            {
                mWallT = value;
            }
        }
        public double Dist
        {
            get
            {
                return mDist;
            }
            set
            {
                mDist = value;
            }
        }
        public double Width
        {
            get
            {
                return mWidth;
            }
            set
            {
                mWidth = value;
            }
        }
        public double FinTh
        {
            get
            {
                return mFinTh;
            }
            set
            {
                mFinTh = value;
            }
        }
        public double NFin
        {
            get
            {
                return mNFin;
            }
            set
            {
                mNFin = value;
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
        public double Cut
        {
            get
            {
                return mCut;
            }
            set
            {
                mCut = value;
            }
        }
        public double NayFrac
        {
            get
            {
                return mNayFrac;
            }
            set
            {
                mNayFrac = value;
            }
        }
    }
}
