/*
 * Holds fin geometry plus fin-efficiency and contact-resistance settings for a heat exchanger,
 * mostly as get/set properties over private fields. Spacing, thickness and FPI are kept
 * consistent: FinThickness and FPI have no setters, so they change only through SetFinPitch,
 * SetFPI or the FinSpacing setter, which recompute the dependent value with GetFPI or
 * GetFinSpacing. The 2-D arrays follow the same scheme, with FinSpacingGeneric deriving FPIGeneric
 * and the array overload of SetFPI deriving FinSpacings. HXAreas reads FPI, LouverCount,
 * MCSHasExtendedFins and the square-V louver values from here, and Clone gives a shallow copy.
 */
using System;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// AutoDual makes the runtime generate a class interface for COM clients; Serializable marks
    /// every field, arrays included, for runtime serialization.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    [Serializable]
    public class HXFinData : System.ICloneable
    {
        #region "Member variables"
        private int mFinType;
        /// <summary>
        /// mFPI starts at 0 and is not derived from the default thickness and spacing below; it
        /// holds a value only after FinSpacing, SetFinPitch or SetFPI runs, although those defaults
        /// would give about 12.04.
        /// </summary>
        private double mFPI;
        private double mFinThickness = 0.00011;
        private double mFinSpacing = 0.002;
        private double mFinProjectedLength;
        private double mFinPatternDepth;
        private double mLouverPitch;
        private double mLouverHeight;
        private double mLouverAngle;
        private double mFinContactResistance;

        private int mHasHoles;

        private int mFinEffCorrelationType;
        private int mFinEffCorrelation;
        private double mFinEffFixedValue;
        /// <summary>
        /// Starts at 1.0, while the other numeric fields start at 0 unless given a default here.
        /// </summary>
        private double mFinEffFactor = 1.0;
        private string mFinEffLibraryPath;

        private int mCollarType;
        private double mFinDepth;
        private double mFinLength;
        private double mLouverDepth;
        private double mLouverLength;

        private int mSlitCount;
        private double mSlitHeight;
        private double mSlitWidth;
        private double mSlitDepth;

        private double mWireDiameter;
        private double mWireLength;

        /// <summary>
        /// HXAreas treats 1 as one more fin row than tubes per bank and any other value as one
        /// fewer.
        /// </summary>
        protected int mMCSHasExtendedFins;

        private double mFinHeight;

        protected int mLouverCount;
        protected double mLouverSquareVFlatWidth;
        protected double mLouverSquareVInsideRadius;
        /// <summary>
        /// mFPIs, mFinSpacings and mFinThicknesses are written in this class only by the array
        /// overload of SetFPI and are exposed without setters.
        /// </summary>
        protected double[,] mFPIs;
        protected double[,] mFinSpacings;
        protected double[,] mFinThicknesses;
        protected double mTransMultiplier;
        protected double mLongMultiplier;
        protected double mLouverSquareVHalfAngle;

        /// <summary>
        /// Defaults to 1, so HXAreas includes the fin edge terms in the indirect area unless this
        /// is changed.
        /// </summary>
        protected int mLouverSqVUseEdges = 1;

        private int mCRCorrelationType;
        private int mCRCorrelation;
        private FinEffAggregateDelegate mCRDelegate;

        /// <summary>
        /// mFPIGeneric is normally derived from mFinSpacingGeneric through the FinSpacingGeneric
        /// setter, but it can also be assigned directly.
        /// </summary>
        private double[,] mFPIGeneric;
        private double[,] mFinSpacingGeneric;

        //Single face
        private double mSpineFinOD;

        private double mSpineFinWidth;
        private double mSpineFinStretchRatio;


        #endregion

        #region "Properties"

        /// <summary>
        /// Single Face properties
        /// </summary>
        /// 
        public int MCSHasExtendedFins
        {
            get
            {
                return mMCSHasExtendedFins;
            }
            set
            {
                mMCSHasExtendedFins = value;
            }
        }

        public double FinHeight
        {
            get
            {
                return mFinHeight;
            }
            set
            {
                mFinHeight = value;
            }
        }


        
      
        /// <summary>
        /// Multi face properties
        /// </summary>
        /// 
        public double WireDiameter
        {
            get
            {
                return mWireDiameter;
            }
            set
            {
                mWireDiameter = value;
            }
        }


        public double WireLength
        {
            get
            {
                return mWireLength;
            }
            set
            {
                mWireLength = value;
            }
        }

        public int SlitCount
        {
            get
            {
                return mSlitCount;
            }
            set
            {
                mSlitCount = value;
            }
        }

        public double SlitHeight
        {
            get
            {
                return mSlitHeight;
            }
            set
            {
                mSlitHeight = value;
            }
        }

        public double SlitWidth
        {
            get
            {
                return mSlitWidth;
            }
            set
            {
                mSlitWidth = value;
            }
        }

        public double SlitDepth
        {
            get
            {
                return mSlitDepth;
            }
            set
            {
                mSlitDepth = value;
            }
        }

        /// <summary>
        /// Finned tube multi-face properties
        /// </summary>
        /// 
        public double FinDepth
        {
            get
            {
                return mFinDepth;
            }
            set
            {
                mFinDepth = value;
            }
        }

        /// <summary>
        /// Length is backed by mFinLength, not by any louver or wire length field.
        /// </summary>
        public double Length
        {
            get
            {
                return mFinLength;
            }
            set
            {
                mFinLength = value;
            }
        }

        public double LouverLength
        {
            get
            {
                return mLouverLength;
            }
            set
            {
                mLouverLength = value;
            }
        }

        public double LouverDepth
        {
            get
            {
                return mLouverDepth;
            }
            set
            {
                mLouverDepth = value;
            }
        }


        public int CollarType
        {
            get { return mCollarType; }
            set { mCollarType = value; }
        }

        public int LouverCount
        {
            get { return mLouverCount; }
            set { mLouverCount = value; }
        }

        public double LouverSquareVFlatWidth
        {
            get
            {
                return mLouverSquareVFlatWidth;
            }
            set
            {
                mLouverSquareVFlatWidth = value;
            }
        }

        public int LouverSquareVUseEdges
        {
            get
            {
                return mLouverSqVUseEdges;
            }
            set
            {
                mLouverSqVUseEdges = value;
            }
        }

        /// <summary>
        /// Generic Fin Properties
        /// </summary>
        public double[,] FPIs
        {
            // Returns the stored array itself; editing its elements changes the object's data
            // without recomputing FinSpacings.
            get
            {
                return mFPIs;
            }
        }

        public double[,] FinSpacings
        {
            get
            {
                return mFinSpacings;
            }
        }

        public double[,] FinThicknesses
        {
            get
            {
                return mFinThicknesses;
            }
        }

        public double TransMultiplier
        {
            get
            {
                return mTransMultiplier;
            }
            set
            {
                mTransMultiplier = value;
            }
        }

        public double LongMultiplier
        {
            get
            {
                return mLongMultiplier;
            }
            set
            {
                mLongMultiplier = value;
            }
        }


        /// <summary>
        /// Square vs Fin Tube
        /// </summary>
        public double LouverSquareVInsideRadius
        {
            get { return mLouverSquareVInsideRadius; }
            set { mLouverSquareVInsideRadius = value; }
        }

        public double LouverSquareVHalfAngle
        {
            get { return mLouverSquareVHalfAngle; }
            set { mLouverSquareVHalfAngle = value; }
        }

        public int HasHoles
        {
            get { return mHasHoles; }
            set { mHasHoles = value; }
        }

        public int FinType
        {
            get
            {
                return mFinType;
            }
            set
            {
                mFinType = value;
            }
        }

        public double FinSpacing
        {
            get
            {
                return mFinSpacing;
            }
            set
            {
                mFinSpacing = value;
                // Uses the current FinThickness, which has no setter, so a new thickness must be
                // set through SetFinPitch or SetFPI before this if both are changing.
                mFPI = GetFPI(value, this.FinThickness);
            }
        }

        public double FinProjectedLength
        {
            get
            {
                return mFinProjectedLength;
            }
            set
            {
                mFinProjectedLength = value;
            }
        }

        public double FinPatternDepth
        {
            get
            {
                return mFinPatternDepth;
            }
            set
            {
                mFinPatternDepth = value;
            }
        }

        public double LouverAngle
        {
            get
            {
                return mLouverAngle;
            }
            set
            {
                mLouverAngle = value;
            }
        }

        public double LouverHeight
        {
            get
            {
                return mLouverHeight;
            }
            set
            {
                mLouverHeight = value;
            }
        }

        public double LouverPitch
        {
            get
            {
                return mLouverPitch;
            }
            set
            {
                mLouverPitch = value;
            }
        }
        /// <summary>
        /// Read-only so that thickness always changes together with spacing and FPI in SetFinPitch
        /// or SetFPI.
        /// </summary>
        public double FinThickness
        {
            get
            {
                return mFinThickness;
            }
        }

        public double ContactResistance
        {
            get
            {
                return mFinContactResistance;
            }
            set
            {
                mFinContactResistance = value;
            }
        }

        public int FinEffCorrelationType
        {
            get { return mFinEffCorrelationType; }
            set { mFinEffCorrelationType = value; }
        }

        public int FinEffCorrelation
        {
            get { return mFinEffCorrelation; }
            set { mFinEffCorrelation = value; }
        }

        public double FinEffFixedValue
        {
            get { return mFinEffFixedValue; }
            set { mFinEffFixedValue = value; }
        }

        public double FinEffFactor
        {
            get { return mFinEffFactor; }
            set { mFinEffFactor = value; }
        }

        public string FinEffLibraryPath
        {
            get { return mFinEffLibraryPath; }
            set { mFinEffLibraryPath = value; }
        }

        

        public int CRCorrelationType
        {
            get
            {
                return mCRCorrelationType;
            }
            set
            {
                mCRCorrelationType = value;
            }
        }

        public int CRCorrelation
        {
            get
            {
                return mCRCorrelation;
            }
            set
            {
                mCRCorrelation = value;
            }
        }

        public FinEffAggregateDelegate CRDelegate 
        {
            get { return mCRDelegate; }
            set { mCRDelegate = value; } 
        }

        /// <summary>
        /// Alias for ContactResistance; both read and write mFinContactResistance.
        /// </summary>
        public double CRValue
        {
            get
            {
                return this.ContactResistance;
            }
            set
            {
                this.ContactResistance = value;
            }
        }

        /// <summary>
        /// Read-only, and only ever derived alongside spacing and thickness, never set on its own.
        /// </summary>
        public double FPI
        {
            get
            {
                return mFPI;
            }
        }

        public double[,] FPIGeneric
        {
            get
            {
                return mFPIGeneric;
            }
            // Direct assignment stores the array as given and leaves FinSpacingGeneric untouched.
            set
            {
                mFPIGeneric = value;
            }
        }

        /// <summary>
        /// Applies the GetFPI formula to entries of finSpacing using one scalar thickness and
        /// returns a new array of the same shape, leaving the input unchanged.
        /// </summary>
        public double[,] GetFPIGeneric(double[,] finSpacing, double finThickness)
        {
            double[,] FPI = new double[finSpacing.GetLength(0), finSpacing.GetLength(1)];
            for (int m = 1; m < finSpacing.GetLength(0); m++)
            {
                for (int n = 1; n < finSpacing.GetLength(1); n++)
                {
                    FPI[m, n] = 1 / (39.370079 * (finSpacing[m, n] + finThickness));
                }
            }
            return FPI;
        }

        /// <summary>
        /// FPI properties for Single Face           
        /// </summary>
        /// 

        public double SpineFinStretchRatio
        {
            get { return mSpineFinStretchRatio; }
            set { mSpineFinStretchRatio = value; }
        }

        public double SpineFinWidth
        {
            get
            {
                return mSpineFinWidth;
            }
            set
            {
                mSpineFinWidth = value;
            }
        }

        public double SpineFinOD
        {
            get
            {
                return mSpineFinOD;
            }
            set
            {
                mSpineFinOD = value;
            }
        }

        public double[,] FinSpacingGeneric
        {
            get
            {
                return mFinSpacingGeneric;
            }
            set
            {
                mFinSpacingGeneric = value;
                // Keeps the caller's array reference and derives FPIGeneric from it with the
                // current scalar FinThickness; later edits to the caller's array do not refresh
                // FPIGeneric, so assign again after changing it.
                mFPIGeneric = GetFPIGeneric(value, this.FinThickness);
            }
        }
        #endregion



        #region "Public methods"
        /// <summary>
        /// 39.370079 is 1/0.0254, so this and GetFinSpacing invert each other: spacing 0.002 and
        /// thickness 0.00011 give 1/(39.370079·0.00211) ≈ 12.04, and GetFinSpacing(12.04, 0.00011)
        /// returns about 0.002. A zero sum divides to positive infinity under double arithmetic.
        /// </summary>
        public static double GetFPI(double finSpacing, double finThickness)
        {
            return 1 / (39.370079 * (finSpacing + finThickness));
        }

        /// <summary>
        /// Pitch is 0.0254/FPI; subtracting thickness leaves spacing, which turns negative when
        /// thickness exceeds the pitch, and an FPI of 0 yields infinity.
        /// </summary>
        public static double GetFinSpacing(double FPI, double finThickness)
        {
            return 1.0 / FPI * 0.0254 - finThickness;
        }

        /// <summary>
        /// Same pitch as GetFinSpacing, but the spacing is subtracted to leave the thickness.
        /// </summary>
        public static double GetFinThickness(double FPI, double finSpacing)
        {
            return 1.0 / FPI * 0.0254 - finSpacing;
        }

        /// <summary>
        /// Stores both lengths before deriving mFPI from them, so all three agree afterwards.
        /// </summary>
        public void SetFinPitch(double finThickness, double finSpacing)
        {
            mFinThickness = finThickness;
            mFinSpacing = finSpacing;
            mFPI = GetFPI(mFinSpacing, mFinThickness);
        }

        /// <summary>
        /// Treats FPI as given and back-computes spacing; e.g. FPI 12.04 with thickness 0.00011
        /// gives spacing about 0.002.
        /// </summary>
        public void SetFPI(double FPI, double finThickness)
        {
            mFPI = FPI;
            mFinThickness = finThickness;
            mFinSpacing = GetFinSpacing(mFPI, mFinThickness);
        }

        /// <summary>
        /// Stores both arrays by reference and builds a fresh mFinSpacings with fpi's shape;
        /// finThickness needs at least as many rows and columns as fpi, or indexing throws
        /// IndexOutOfRangeException. The scalar FPI, spacing and thickness are not touched.
        /// </summary>
        public void SetFPI(double[,] fpi, double[,] finThickness)
        {
            this.mFPIs = fpi;
            this.mFinThicknesses = finThickness;
            this.mFinSpacings = new double[fpi.GetLength(0), fpi.GetLength(1)];
            for (int i = 0; i < fpi.GetLength(0); i++)
            {
                for (int j = 0; j < fpi.GetLength(1); j++)
                {
                    // Loops from index 0 across the full shape of fpi, applying the scalar
                    // GetFinSpacing rule entry by entry.
                    this.mFinSpacings[i, j] = GetFinSpacing(mFPIs[i, j], mFinThicknesses[i, j]);
                }
            }
        }


        /// <summary>
        /// MemberwiseClone copies fields shallowly, so the clone shares the 2-D arrays and
        /// CRDelegate with the original; writing into an array element through either object
        /// affects both, while scalar fields are independent.
        /// </summary>
        public object Clone()
        {

            return this.MemberwiseClone();
        }
        #endregion
    }



    
}
