/*
 * Holds the inputs for one tube segment of a heat-exchanger calculation: property objects for the
 * refrigerant and air, a correlations object, critical-point values, and tube, port, fin, microfin
 * and wire geometry, plus resistance and correction values. Every property reads or writes its own
 * backing field directly, with no validation, unit conversion or derived values, so the segment
 * interfaces return exactly what a caller set. Because it implements the several segment-input
 * interfaces, one instance can be passed to code that expects any of them. Clone returns a shallow
 * MemberwiseClone copy.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.Correlations;


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Calculator input class specific to a single tube of a heat exchanger
    /// </summary>
    public class HXTubeSegmentInputData : IHXMCSegmentInputData, IHXFTSegmentInputData, IHXWTSegmentInputData, IHXTFSegmentInputData, IHXSegmentInputData, ICloneable
    {
        /// <summary>
        /// Refrigerant property object
        /// </summary>
        private MELTEREN.Fluids.BRITERIOProps mRefrigerantProperties;
        /// <summary>
        /// Air property object
        /// </summary>
        private MELTEREN.Fluids.CAIRITF mAirProperties;
        /// <summary>
        /// Heat and mass transfer correlations object
        /// </summary>
        private MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations mCorrelations;
        /// <summary>
        /// Name of the library used for fluid properties
        /// </summary>
        private MELTEREN.Fluids.LibraryName mPropertyLibraryName = LibraryName.RefProp;
        /// <summary>
        /// These two fields are protected, so derived classes can set them directly without going
        /// through TransMultiplier and LongMultiplier; both are 0 until assigned.
        /// </summary>
        protected double mTransMultiplier ;
        protected double mLongMultiplier;

        /// <summary>
        /// Like the other private doubles below, this field starts at 0.0, so a caller that never
        /// sets FinRatio or FinEffectiveness passes zero on.
        /// </summary>
        private double mFinRatio ; //declustering correction
        private double mFinEffectiveness;
        private double mFinContactResistance;
        private double mFoulingResistance;
        /// <summary>
        /// Refrigerant starts as Refrigerant.Invalid and has to be set by the caller; the secondary
        /// fluid defaults to HumidAir.
        /// </summary>
        protected Refrigerant mRefrigerant = Refrigerant.Invalid;
        protected Refrigerant mSecondaryFluid = Refrigerant.HumidAir;

        private double mTubeThermalConductivity;
        private double mFinThermalConductivity;

        /// <summary>
        /// rhoCrit, PCrit and TCrit are not derived from mRefrigerant anywhere in this class; they
        /// stay 0 until a caller sets them.
        /// </summary>
        private double mrhoCrit;
        private double mPCrit;
        private double mTCrit;

        /// <summary>
        /// The geometry fields are independent of each other: setting TubeOD, TubeWidth or NPorts
        /// does not update any area or diameter, so callers must keep related values consistent
        /// themselves.
        /// </summary>
        private double mTubeLength;
        private double mAreaPrimary;
        private double mAreaSecondary;
        private double mAreaInternal;
        private double mTubeID;
        private double mTubeOD;
        private double mTubePortCrossSectionArea;
        private double mTubePortHydraulicDiameter;
        private double mTubeWidth;
        private double mTubeHeight;
        private double mPortWidth;
        private double mPortHeight;
        private double mHyraulicD;
        /// <summary>
        /// mNPorts and mPortType are plain ints; PortType is stored as a raw number, with no range
        /// or enum check.
        /// </summary>
        private int mNPorts;
        private int mPortType;
        private double mTubeInnerWidth;
        private double mTubeInnerHeight;
        private double mTubeThickness;
        /// <summary>
        /// These fields are protected like the multipliers, so subclasses may write them directly;
        /// mDehumidificationMethod starts as its enum's default (value 0).
        /// </summary>
        protected double mTubeSurfaceRoughness;
        protected double mUnfinnedTubeExtension;
        protected DehumidificationMethod mDehumidificationMethod;
        /// <summary>
        /// Unlike most fields, these two start nonzero (1.0 and 0.0254), so a caller that never
        /// sets them still passes those values on.
        /// </summary>
        protected double mWaterMassTransferCorrectionFactor = 1.0;
        protected double mFinDepth = 0.0254;

        /// <summary>
        /// mTubeSurfaceType starts as its enum's default (value 0); the microfin fields below hold
        /// nonzero defaults whatever surface type is chosen.
        /// </summary>
        protected TubeSurfaceType mTubeSurfaceType;
        /// <summary>
        /// Off by default; this class only stores the flag.
        /// </summary>
        private bool mUsePressureDropApproximation = false;
        /// <summary>
        /// Height of Microfin in meters
        /// </summary>
        
        protected double mMicrofinHeight = 0.00023;

        /// <summary>
        /// Microfin Spiral Angle in radians
        /// </summary>
        protected double mMicrofinSpiralAngle = 0.2617993877991494;

        /// <summary>
        /// Microfin Apex Angle in radians
        /// </summary>
        protected double mApexAngle = 0.5235987755982988;

        /// <summary>
        /// Number of microfins
        /// </summary>
        protected int mMicroFinCount = 60;

        /// <summary>
        /// Microfin Tip Width in meters
        /// </summary>
        protected double mMicroFinTipWidth = 0.0001;

        /// <summary>
        /// Pitch Length in meters
        /// </summary>
        protected double mMicroFinPitch = 0.0057;

        /// <summary>
        /// WireDiameter in meters
        /// </summary>
        private double mWireDiameter;
        
        /// <summary>
        /// Wire Spacing in meters
        /// </summary>
        private double mWireSpacing;

        /// <summary>
        /// Backing fields for TubeVerticalSpacing and NRows; the WT prefix appears only on the
        /// field names, not on the property names.
        /// </summary>
        private double mWTTubeVerticalSpacing;
        protected int mWTNRows;     

       /// <summary>
        /// Default Constructor
        /// </summary>
        public HXTubeSegmentInputData()
        {
        }



        #region "IHXFTSegmentInputs"

        /// <summary>
        /// RefrigerantProperties
        /// </summary>
        public BRITERIOProps RefrigerantProperties
        {
            // Stores the reference exactly as given; this class never creates a property object,
            // so the value stays null until assigned.
            get { return mRefrigerantProperties; }
            set { mRefrigerantProperties = value; }
        }

        /// <summary>
        /// AirProperties
        /// </summary>
        public CAIRITF AirProperties
        {
            // Also null until a caller assigns it.
            get { return mAirProperties; }
            set { mAirProperties = value; }
        }

        /// <summary>
        /// HXTFMCCorrelations
        /// </summary>
        public HXTFMCCorrelations Correlations
        {
            // The correlations object likewise starts as null, and the setter neither checks nor
            // copies it.
            get { return mCorrelations; }
            set { mCorrelations = value; }
        }

        /// <summary>
        /// Defaults to LibraryName.RefProp; setting it only stores the enum and leaves any property
        /// objects already assigned as they are.
        /// </summary>
        public LibraryName PropertyLibraryName
        {
            get { return mPropertyLibraryName; }
            set { mPropertyLibraryName = value; }
        }

        /// <summary>
        /// Plain accessors over a protected field, so a value a subclass writes to mTransMultiplier
        /// directly is also what this property returns.
        /// </summary>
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
        /// FinRatio
        /// </summary>
        public double FinRatio
        {
            get { return mFinRatio ; }
            set { mFinRatio  = value; }
        }

        /// <summary>
        /// FinEffectiveness
        /// </summary>
        public double FinEffectiveness
        {
            get { return mFinEffectiveness; }
            set { mFinEffectiveness = value; }
        }

        /// <summary>
        /// FinContactResistance
        /// </summary>
        public double FinContactResistance
        {
            get { return mFinContactResistance; }
            set { mFinContactResistance = value; }
        }

        /// <summary>
        /// FoulingResistance
        /// </summary>
        public double FoulingResistance
        {
            get { return mFoulingResistance; }
            set { mFoulingResistance = value; }
        }

        /// <summary>
        /// TubeThermalConductivity
        /// </summary>
        public double TubeThermalConductivity
        {
            get { return mTubeThermalConductivity; }
            set { mTubeThermalConductivity = value; }
        }

        /// <summary>
        /// FinThermalConductivity
        /// </summary>
        public double FinThermalConductivity
        {
            get { return mFinThermalConductivity; }
            set { mFinThermalConductivity = value; }
        }

        /// <summary>
        /// rhoCrit
        /// </summary>
        public double rhoCrit
        {
            get { return mrhoCrit; }
            set { mrhoCrit = value; }
        }

        /// <summary>
        /// PCrit
        /// </summary>
        public double PCrit
        {
            get { return mPCrit; }
            set { mPCrit = value; }
        }

        /// <summary>
        /// TCrit
        /// </summary>
        public double TCrit
        {
            get { return mTCrit; }
            set { mTCrit = value; }
        }

        /// <summary>
        /// Refrigerant
        /// </summary>
        public Refrigerant Refrigerant
        {
            // Returns Refrigerant.Invalid until a value is assigned.
            get { return mRefrigerant; }
            set { mRefrigerant = value; }
        }

        /// <summary>
        /// SecondaryFluid
        /// </summary>
        public Refrigerant SecondaryFluid
        {
            get { return mSecondaryFluid; }
            set { mSecondaryFluid = value; }
        }

        /// <summary>
        /// TubeLength
        /// </summary>
        public double TubeLength
        {
            get { return mTubeLength; }
            set { mTubeLength = value; }
        }

        /// <summary>
        /// AreaPrimary
        /// </summary>
        public double AreaPrimary
        {
            get { return mAreaPrimary; }
            set { mAreaPrimary = value; }
        }

        /// <summary>
        /// AreaSecondary
        /// </summary>
        public double AreaSecondary
        {
            get { return mAreaSecondary; }
            set { mAreaSecondary = value; }
        }

        /// <summary>
        /// AreaInternal
        /// </summary>
        public double AreaInternal
        {
            get { return mAreaInternal; }
            set { mAreaInternal = value; }
        }

        /// <summary>
        /// TubeID
        /// </summary>
        public double TubeID
        {
            // Setting TubeID does not update AreaInternal or TubePortHydraulicDiameter; each value
            // is stored on its own.
            get { return mTubeID; }
            set { mTubeID = value; }
        }

        /// <summary>
        /// False until set.
        /// </summary>
        public bool UsePressureDropApproximation
        {
            get { return mUsePressureDropApproximation; }
            set { mUsePressureDropApproximation = value; }
        }
        /// <summary>
        /// TubeOD
        /// </summary>
        public double TubeOD
        {
            get { return mTubeOD; }
            set { mTubeOD = value; }
        }

        public double TubePortCrossSectionArea
        {
            get { return mTubePortCrossSectionArea; }
            set { mTubePortCrossSectionArea = value; }
        }
        public double TubePortHydraulicDiameter
        {
            get { return mTubePortHydraulicDiameter; }
            set { mTubePortHydraulicDiameter = value; }
        }

        public double TubeWidth
        {
            get { return mTubeWidth; }
            set { mTubeWidth = value; }
        }
        public double TubeHeight
        {
            get { return mTubeHeight; }
            set { mTubeHeight = value; }
        }
        public double PortHeight
        {
            get { return mPortHeight; }
            set { mPortHeight = value; }
        }
        public double PortWidth
        {
            get { return mPortWidth; }
            set { mPortWidth = value; }
        }
        public int PortType
        {
            get { return mPortType; }
            set { mPortType = value; }
        }
        /// <summary>
        /// NPorts is not checked against PortWidth, TubeInnerWidth or TubeWidth; zero or negative
        /// counts are stored as given.
        /// </summary>
        public int NPorts
        {
            get { return mNPorts; }
            set { mNPorts = value; }
        }
        public double TubeInnerWidth
        {
            get { return mTubeInnerWidth; }
            set { mTubeInnerWidth = value; }
        }
        public double TubeInnerHeight
        {
            get { return mTubeInnerHeight; }
            set { mTubeInnerHeight = value; }
        }
        public double TubeThickness
        {
            get { return mTubeThickness; }
            set { mTubeThickness = value; }
        }

        /// <summary>
        /// Tube Surface Roughness - Publicly editable
        /// </summary>
        public double TubeSurfaceRoughness
        {
            // Starts at 0, like the other doubles that have no initializer.
            get { return mTubeSurfaceRoughness; }
            set { mTubeSurfaceRoughness = value; }
        }
        /// <summary>
        /// Unfinned Tube Extension - Publicly editable
        /// </summary>
        public double UnfinnedTubeExtension
        {
            get { return mUnfinnedTubeExtension; }
            set { mUnfinnedTubeExtension = value; }
        }
        public DehumidificationMethod DehumidificationMethod
        {
            get { return mDehumidificationMethod; }
            set { mDehumidificationMethod = value; }
        }

        /// <summary>
        /// Returns 1.0 until set.
        /// </summary>
        public double WaterMassTransferCorrectionFactor
        {
            get { return mWaterMassTransferCorrectionFactor; }
            set { mWaterMassTransferCorrectionFactor = value; }
        }

        /// <summary>
        /// Returns 0.0254 until set.
        /// </summary>
        public double FinDepth
        {
            get { return mFinDepth; }
            set { mFinDepth = value; }
        }

        #region "TubeSurface Inputs"
            /// <summary>
            /// Setting TubeSurfaceType does not reset the microfin values below; they keep their
            /// defaults or their last assigned values.
            /// </summary>
            public TubeSurfaceType TubeSurfaceType
            {
                get
                {
                    return mTubeSurfaceType;
                }
                set
                {
                    mTubeSurfaceType = value;
                }
            }

            /// <summary>
            /// Returns 0.00023 m until set.
            /// </summary>
            public double MicrofinHeight
            {
                get
                {
                    return mMicrofinHeight;
                }
                set
                {
                    mMicrofinHeight = value;
                }
            }
            /// <summary>
            /// The default of 0.2617993877991494 rad equals π/12, or 15°; values are read and
            /// written in radians with no conversion.
            /// </summary>
            public double MicrofinSpiralAngle
            {
                get
                {
                    return mMicrofinSpiralAngle;
                }
                set
                {
                    mMicrofinSpiralAngle = value;
                }
            }
            /// <summary>
            /// Reads and writes mApexAngle; its default of 0.5235987755982988 rad equals π/6, or
            /// 30°.
            /// </summary>
            public double MicrofinApexAngle
            {
            get
            {
                return mApexAngle;
            }
            set
            {
                mApexAngle = value;
            }
            }
            /// <summary>
            /// Defaults to 60; as a plain int with no range check, it stores zero or negative
            /// counts as given.
            /// </summary>
            public int MicrofinCount
            {
                get
                {
                    return mMicroFinCount;
                }
                set
                {
                    mMicroFinCount = value;
                }
            }
            public double MicrofinTipWidth
            {
                get
                {
                    return mMicroFinTipWidth;
                }
                set
                {
                    mMicroFinTipWidth = value;
                }
            }
            /// <summary>
            /// Returns 0.0057 m until set.
            /// </summary>
            public double MicrofinPitch
            {
                get
                {
                    return mMicroFinPitch;
                }
                set
                {
                    mMicroFinPitch = value;
                }
            }
        #endregion




        #region "IHXMCSegmentInputs"
            /// <summary>
            /// MemberwiseClone copies every field into a new object of the same runtime type, so
            /// subclasses clone as themselves; reference-type fields are copied as references, and
            /// none of them is cloned. The caller must cast the returned object.
            /// </summary>
            public object Clone()
            {
                return MemberwiseClone();
            }
        #endregion

        #region "IHXWTSegmentInputs"
            /// <summary>
            /// The wire values are stored in meters, per their field docs, with no checks;
            /// WireSpacing is never compared with WireDiameter.
            /// </summary>
            public double WireDiameter
            {
                get { return mWireDiameter; }
                set { mWireDiameter = value; }
            }

            public double WireSpacing
            {
                get { return mWireSpacing; }
                set { mWireSpacing = value; }
            }

            /// <summary>
            /// Exposes mWTTubeVerticalSpacing; the property name drops the WT prefix.
            /// </summary>
            public double TubeVerticalSpacing
            {
                get { return mWTTubeVerticalSpacing; }
                set { mWTTubeVerticalSpacing = value; }
            }

            /// <summary>
            /// Exposes mWTNRows, which is protected, so a subclass can also set it directly.
            /// </summary>
            public int NRows
            {
                get { return mWTNRows; }
                set { mWTNRows = value; }
            }
            #endregion
        #endregion            
    }
}
