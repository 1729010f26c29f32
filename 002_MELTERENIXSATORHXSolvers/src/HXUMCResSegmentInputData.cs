/*
 * Holds the input bundle for residential U-channel segment solves. It covers geometry, top and
 * bottom fin and area values, material and contact resistances, critical-point values, the
 * refrigerant choice, and the property and correlation objects. The segment base reads
 * RefrigerantProperties, Refrigerant and AirProperties from it in SetSegmentInputs. The segment
 * energy pass reads EnablePortAirPropagation to decide whether outlet air is carried from port to
 * port. Setting PortInfo also fills the port area and hydraulic diameter, and Clone makes a
 * member-by-member copy.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXUMCResSegmentInputData : IHXSegmentInputData, ICloneable
    {
        #region Protected Declarations

        protected MCTubeInfo mTubeInfo;
        private MCPortInfo mPortInfo;

        protected BRITERIOProps mBRITERIOProps;
        protected CAIRITF mAirProps;
        protected HXTFMCCorrelations mCorrelations;
        protected Refrigerant mRefrigerant;
        protected Refrigerant mSecondaryFluid;
        protected RefrigerantSpecification mRefrigerantSpec;

        protected double mTopFinEff;
        protected double mBottomFinEff;

        protected double mTopFinRatio;
        protected double mBottomFinRatio;

        protected double mTopAp;
        protected double mBottomAp;

        protected double mTopAs;
        protected double mBottomAs;

        protected double mAi;

        protected LibraryName mPropertyLibraryName;
        protected double mTubeLength;
        protected double mFoulingResistance;
        protected double mSurfaceRoughness;
        protected double mTubeThermalConductivity;

        protected double mFinContactResistance;

        /// <summary>
        /// Filled by the PortInfo setter; either value can still be overwritten afterwards through
        /// its own property.
        /// </summary>
        protected double mTubePortCrossSectionArea;
        protected double mTubePortHydraulicDiameter;
        protected double mPCrit;

        protected double mTCrit;
        protected double mrhoCrit;
        protected double mSegWidth;

        protected double mFinThermalConductivity;

        /// <summary>
        /// When true, the segment passes each port's outlet air on to the next port; when false,
        /// every port keeps its own inlet air.
        /// </summary>
        protected bool mEnablePortAirPropagation;
        private bool mUsePressureDropApproximation;
        #endregion

        #region Public Properties
        /// <summary>
        /// Stored as given; unlike PortInfo, setting it derives no other values.
        /// </summary>
        public MCTubeInfo TubeInfo
        {
            get
            {
                return mTubeInfo;
            }
            set
            {
                mTubeInfo = value;
            }
        }
        public MCPortInfo PortInfo
        {
            get
            {
                return mPortInfo;
            }
            set
            {
                // The calculated port area and diameter are copied at this point, so a later set
                // through TubePortCrossSectionArea or TubePortHydraulicDiameter wins, and
                // assigning PortInfo again overwrites both.
                mPortInfo = value;
                mTubePortCrossSectionArea = mPortInfo.CalculatedPortCS;
                mTubePortHydraulicDiameter = mPortInfo.CalculatedPortDh;

            }
        }
        public BRITERIOProps RefrigerantProperties
        {
            get
            {
                return mBRITERIOProps;
            }
            set
            {
                mBRITERIOProps = value;
            }
        }
        public CAIRITF AirProperties
        {
            get
            {
                return mAirProps;
            }
            set
            {
                mAirProps = value;
            }
        }
        public HXTFMCCorrelations Correlations
        {
            get
            {
                return mCorrelations;
            }
            set
            {
                mCorrelations = value;
            }
        }
        public LibraryName PropertyLibraryName
        {
            get
            {
                return mPropertyLibraryName;
            }
            set
            {
                mPropertyLibraryName = value;
            }
        }
        /// <summary>
        /// Fin and area values come in top and bottom pairs that the caller fills side by side.
        /// </summary>
        public double TopFinEffectiveness
        {
            get
            {
                return mTopFinEff;
            }
            set
            {
                mTopFinEff = value;
            }
        }
        public double TopFinRatio
        {
            get
            {
                return mTopFinRatio;
            }
            set
            {
                mTopFinRatio = value;
            }
        }
        public double TopAreaPrimary
        {
            get
            {
                return mTopAp;
            }
            set
            {
                mTopAp = value;
            }
        }
        public double TopAreaSecondary
        {
            get
            {
                return mTopAs;
            }
            set
            {
                mTopAs = value;
            }
        }
        public double AreaInternal
        {
            get
            {
                return mAi;
            }
            set
            {
                mAi = value;
            }
        }

        public double BottomFinEffectiveness
        {
            get
            {
                return mBottomFinEff;
            }
            set
            {
                mBottomFinEff = value;
            }
        }
        public double BottomFinRatio
        {
            get
            {
                return mBottomFinRatio;
            }
            set
            {
                mBottomFinRatio = value;
            }
        }
        public double BottomAreaPrimary
        {
            get
            {
                return mBottomAp;
            }
            set
            {
                mBottomAp = value;
            }
        }
        public double BottomAreaSecondary
        {
            get
            {
                return mBottomAs;
            }
            set
            {
                mBottomAs = value;
            }
        }

        /// <summary>
        /// The generic single-sided accessors throw NotImplementedException on both get and set;
        /// the top and bottom pairs hold the values.
        /// </summary>
        public double FinEffectiveness
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }
        public double FinRatio
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }
        public double AreaPrimary
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }
        public double AreaSecondary
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }
        
        public double FinContactResistance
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
        public double FoulingResistance
        {
            get
            {
                return mFoulingResistance;
            }
            set
            {
                mFoulingResistance = value;
            }
        }
        public double TubeThermalConductivity
        {
            get
            {
                return mTubeThermalConductivity;
            }
            set
            {
                mTubeThermalConductivity = value;
            }
        }
        
        public double FinThermalConductivity
        {
            get
            {
                return mFinThermalConductivity;
            }
            set
            {
                mFinThermalConductivity = value;
            }
        }
        public double rhoCrit
        {
            get
            {
                return mrhoCrit;
            }
            set
            {
                mrhoCrit = value;
            }
        }
        public double PCrit
        {
            get
            {
                return mPCrit;
            }
            set
            {
                mPCrit = value;
            }
        }
        public double TCrit
        {
            get
            {
                return mTCrit;
            }
            set
            {
                mTCrit = value;
            }
        }

        public double TubeSurfaceRoughness
        {
            get
            {
                return mSurfaceRoughness;
            }
            set
            {
                mSurfaceRoughness = value;
            }
        }
        public double TubeLength
        {
            get
            {
                return mTubeLength;
            }
            set
            {
                mTubeLength = value;
            }
        }
        /// <summary>
        /// Also written by the PortInfo setter, so a later PortInfo assignment replaces a value set
        /// here.
        /// </summary>
        public double TubePortCrossSectionArea
        {
            get
            {
                return mTubePortCrossSectionArea;
            }
            set
            {
                mTubePortCrossSectionArea = value;
            }
        }
        /// <summary>
        /// Follows the same rule as the port area: a later PortInfo assignment overwrites it.
        /// </summary>
        public double TubePortHydraulicDiameter
        {
            get
            {
                return mTubePortHydraulicDiameter;
            }
            set
            {
                mTubePortHydraulicDiameter = value;
            }
        }
        public double SegWidth
        {
            get
            {
                return mSegWidth;
            }
            set
            {
                mSegWidth = value;
            }
        }

        public Refrigerant Refrigerant
        {
            get
            {
                return mRefrigerant;
            }
            set
            {
                mRefrigerant = value;
            }
        }
        public Refrigerant SecondaryFluid
        {
            get
            {
                return mSecondaryFluid;
            }
            set
            {
                mSecondaryFluid = value;
            }
        }
        public bool UsePressureDropApproximation
        {
            get
            {
                return mUsePressureDropApproximation;
            }
            set
            {
                mUsePressureDropApproximation = value;
            }
        } 
        public bool EnablePortAirPropagation
        {
            get
            {
                return mEnablePortAirPropagation;
            }
            set
            {
                mEnablePortAirPropagation = value;
            }
        }
        #endregion

        #region Public Functions
        /// <summary>
        /// MemberwiseClone copies every field as it stands, so any field of reference type is
        /// shared by the original and the copy, while changing a value-typed setting on the copy
        /// leaves the original alone.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
        #endregion
    }
}
