/*
 * Holds one set of numeric and flag values in private fields, each exposed through a plain get/set
 * property. No member computes anything or checks ranges, so whatever a caller stores, including
 * zero or negative numbers, is read back unchanged. Values come either from the five-argument
 * constructor or are set one property at a time.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    public class ConductionDataUMC
    {
        private double mWallT;
        private double mDist;
        private double mWidth;
        private double mFinTh;
        /// <summary>
        /// Stored as a double, so a fractional count is kept exactly as given and not rounded.
        /// </summary>
        private double mNFin;
        /// <summary>
        /// This field and mNaySeg are the only integer fields; every other field is a double or a
        /// flag.
        /// </summary>
        private int mNayTube;
        private int mNaySeg;
        private double mCut;
        private double mNayFrac;
        private double mWallT1;
        private double mWallT2;
        private double mWallT3;
        private double mDivLen1;
        private double mDivLen2;
        private double mDivLen3;
        private bool mDir;
        private bool mIsSameBank;

        /// <summary>
        /// Leaves every double and int at 0 and both flags false until properties are assigned.
        /// </summary>
        public ConductionDataUMC()
        {
        }

        /// <summary>
        /// The argument order puts nfin before finth. Every field not assigned here keeps its
        /// default of 0 or false.
        /// </summary>
        public ConductionDataUMC(double wallT, double dist, double width, double nfin, double finth)
        {
            this.mWallT = wallT;
            this.mDist = dist;
            this.mWidth = width;
            this.mNFin = nfin;
            this.mFinTh = finth;
        }

        /// <summary>
        /// This setter and the ones below assign directly, with no validation and no change
        /// notification.
        /// </summary>
        public double WallT
        {
            get { return this.mWallT; }
            set { this.mWallT = value; }

        }

        public double Dist
        {
            get { return this.mDist; }
            set { this.mDist = value; }

        }
        public double Width
        {
            get { return this.mWidth; }
            set { this.mWidth = value; }

        }
        public double FinTh
        {
            get { return this.mFinTh; }
            set { this.mFinTh = value; }

        }
        public double NFin
        {
            get { return this.mNFin; }
            set { this.mNFin = value; }

        }
        public int NayTube
        {
            get { return this.mNayTube; }
            set { this.mNayTube = value; }

        }
        public int NaySeg
        {
            get { return this.mNaySeg; }
            set { this.mNaySeg = value; }

        }
        public double Cut
        {
            get { return this.mCut; }
            set { this.mCut = value; }

        }
        public double NayFrac
        {
            get { return this.mNayFrac; }
            set { this.mNayFrac = value; }

        }
        public double WallT1
        {
            get { return this.mWallT1; }
            set { this.mWallT1 = value; }

        }
        public double WallT2
        {
            get { return this.mWallT2; }
            set { this.mWallT2 = value; }

        }
        public double WallT3
        {
            get { return this.mWallT3; }
            set { this.mWallT3 = value; }

        }

        public double DivLen1
        {
            get { return this.mDivLen1; }
            set { this.mDivLen1 = value; }

        }
        public double DivLen2
        {
            get { return this.mDivLen2; }
            set { this.mDivLen2 = value; }

        }
        public double DivLen3
        {
            get { return this.mDivLen3; }
            set { this.mDivLen3 = value; }

        }
        public bool Dir
        {
            get { return this.mDir; }
            set { this.mDir = value; }

        }
        /// <summary>
        /// Like Dir, this flag stays false unless a caller sets it.
        /// </summary>
        public bool IsSameBank
        {
            get { return this.mIsSameBank; }
            set { this.mIsSameBank = value; }

        }

    }
}
