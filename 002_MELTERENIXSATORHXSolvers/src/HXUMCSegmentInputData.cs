using System;

using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// Per-element geometry, material and fluid inputs passed from the engine to the UMC segment
	/// models.
	/// </summary>
	public class HXUMCSegmentInputData : IHXSegmentInputData,ICloneable
	{
		#region Init
		
		protected MCTubeInfo mTubeInfo;
		/// <summary>
		/// this holds the UMC tube port info.
		/// </summary>
		private MCPortInfo mPortInfo;

		/// <summary>
		/// defines the BRITERIOProps property and so useful for other UMC HXModels
		/// </summary>
		protected BRITERIOProps mBRITERIOProps;

		/// <summary>
		/// defines the CAIRITF property and so useful for other UMC HXModels.
		/// </summary>
		protected CAIRITF mAirProps;

		/// <summary>
		/// defines the HXTFMCCorrelations property and so useful for other UMC HXModels.
		/// </summary>
		protected HXTFMCCorrelations mCorrelations;

		/// <summary>
		/// defines the Refrigerant property and so useful for other UMC HXModels.
		/// </summary>
		protected Refrigerant mRefrigerant;
		
		/// <summary>
		/// defines the Secondary fluid.
		/// </summary>
		protected Refrigerant mSecondaryFluid;

		/// <summary>
		/// defines the RefrigerantSpecification property and so useful for other UMC HXModels.
		/// </summary>
		protected RefrigerantSpecification mRefrigerantSpec;

		/// <summary>
		/// defines the TopFinEff member.
		/// </summary>
		protected double mTopFinEff = 0;

		/// <summary>
		/// defines the BottomFinEff member.
		/// </summary>
		protected double mBottomFinEff = 0;

		/// <summary>
		/// defines the TopFinRatio member.
		/// </summary>
		protected double mTopFinRatio = 0;

		/// <summary>
		/// defines the BottomFinRatio member.
		/// </summary>
		protected double mBottomFinRatio = 0;

		/// <summary>
		/// defines the TopAp member.
		/// </summary>
		protected double mTopAp = 0;

		/// <summary>
		/// defines the BottomAp member.
		/// </summary>
		protected double mBottomAp = 0;

		/// <summary>
		/// defines the TopAs member.
		/// </summary>
		protected double mTopAs = 0;

		/// <summary>
		/// defines the BottomAs member.
		/// </summary>
		protected double mBottomAs = 0;

		/// <summary>
		/// defines the mAi member.
		/// </summary>
		protected double mAi = 0;

		/// <summary>
		/// defines the mPropertyLibraryName member.
		/// </summary>
		protected LibraryName mPropertyLibraryName;

		/// <summary>
		/// defines the mTubeLength member.
		/// </summary>
		protected double mTubeLength =0;

		/// <summary>
		/// defines the fouling resistance
		/// </summary>
		protected double mFoulingResistance = 0;

		/// <summary>
		/// defines the surface roughness.
		/// </summary>
		protected double mSurfaceRoughness = 0;

		/// <summary>
		/// thermal conductivity of the tube
		/// </summary>
		protected double mTubeThermalConductivity = 0;

		protected double mFinContactResistance = 0;

		protected double mTubePortCrossSectionArea = 0;
	
		protected double mTubePortHydraulicDiameter = 0;

		/// <summary>
		/// defines the Critical Pressure.
		/// </summary>
		protected double mPCrit;

		/// <summary>
		/// defines the Critical Temperature.
		/// </summary>
		protected double mTCrit;

		/// <summary>
		/// defines the Critical density.
		/// </summary>
		protected double mrhoCrit;

		protected double mSegWidth;

		/// <summary>
		/// defines the thermal conductivity of the fins.
		/// </summary>
		protected double mFinThermalConductivity = 0;
	
		/// <summary>
		/// determines whether to propagate the air across the ports in the element or not.
		/// </summary>
		protected bool mEnablePortAirPropagation;
		#endregion

		#region ConstructorDestructor

		#endregion

		#region Tube Members

		public MCTubeInfo TubeInfo 
		{ 
			get { return mTubeInfo; }
			set { mTubeInfo = value; }
		}

		public MCPortInfo PortInfo
		{
			get { return mPortInfo; }
			set 
			{ 

				// Setting the port info also sets the cross-section area and hydraulic diameter,
				// replacing any values set directly before.
				mPortInfo = value;

				//Assign the computed PD and Diam 
				TubePortCrossSectionArea = mPortInfo.CalculatedPortCS;
				TubePortHydraulicDiameter = mPortInfo.CalculatedPortDh;
			}
		}

		#endregion Tube Members

		/// <summary>
		/// This gets or sets the refrigerant Properties.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the air Properties.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the correlations to be used for the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the property library which is to be used for this HXModel
		/// </summary>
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
		/// This gets or sets the top fin effectiveness of the element.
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

		/// <summary>
		/// This gets or sets the top fin ratio of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the top Primary Area of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the secondary area of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the Internal area of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the bottom fin effectiveness of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the bottom fin ratio of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the bottom primary area of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the bottom secondary area of the element.
		/// </summary>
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
		/// This gets or sets the fin effectiveness of the element.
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

		/// <summary>
		/// This gets or sets the fin ratio of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the Primary Area of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the Secondary Area of the element.
		/// </summary>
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
		
		/// <summary>
		/// This gets/sets the Fin Contact Resistance
		/// </summary>
		public double FinContactResistance
		{
			get
			{
                return this.mFinContactResistance;
			}
			set
			{
                this.mFinContactResistance = value;
			}
		}

		/// <summary>
		/// This gets or sets the fouling resistance of the element.
		/// </summary>
		public double FoulingResistance
		{
			get
			{
                return this.mFoulingResistance;
			}
			set
			{
                this.mFoulingResistance = value;
			}
		}

		/// <summary>
		/// This gets or sets the Thermal conductivity of the tube present in the element.
		/// </summary>
		public double TubeThermalConductivity
		{
			get
			{
                return this.mTubeThermalConductivity;
			}
			set
			{
                this.mTubeThermalConductivity = value;
			}
		}

		/// <summary>
		/// This gets or sets the fin thermal conductivity of the elements
		/// </summary>
		public double FinThermalConductivity
		{
			get
			{
                return this.mFinThermalConductivity;
			}
			set
			{
                this.mFinThermalConductivity = value;
			}
		}

		public double rhoCrit
		{
			get
			{
                return this.mrhoCrit;
			}
			set
			{
                this.mrhoCrit = value;
			}
		}

		public double PCrit
		{
			get
			{
                return this.mPCrit;
			}
			set
			{
                this.mPCrit = value;
			}
		}

		public double TCrit
		{
			get
			{
                return this.mTCrit;
			}
			set
			{
                this.mTCrit = value;
			}
		}

		/// <summary>
		/// This gets or sets the feature or group surface rouhness
		/// </summary>
		public double TubeSurfaceRoughness
		{
			get
			{
                return this.mSurfaceRoughness;
			}
			set
			{
                this.mSurfaceRoughness = value;
			}
		}

		/// <summary>
		/// This gets or sets the tube length
		/// </summary>
		public double TubeLength
		{
			get
			{
                return this.mTubeLength;
			}
			set
			{
                this.mTubeLength = value;
			}
		}

		/// <summary>
		/// This gets or sets the per port area of the tube
		/// </summary>
		public double TubePortCrossSectionArea
		{
			get
			{
                return this.mTubePortCrossSectionArea;
			}
			set
			{
                this.mTubePortCrossSectionArea = value;
			}
		}

		/// <summary>
		/// This gets or sets the hydraulic diameter of a tube port.
		/// </summary>
		public double TubePortHydraulicDiameter
		{
			get
			{
                return this.mTubePortHydraulicDiameter;
			}
			set
			{
                this.mTubePortHydraulicDiameter = value;
			}
		}


		/// <summary>
		/// This gets or sets the segment width.
		/// </summary>
		public double SegWidth
		{
			get
			{
                return this.mSegWidth;
			}
			set
			{
                this.mSegWidth = value;
			}
		}

		/// <summary>
		/// This gets or sets the refrigerant
		/// </summary>
		public Refrigerant Refrigerant
		{
			get
			{
                return this.mRefrigerant;
			}
			set
			{
                this.mRefrigerant = value;
			}
		}

		/// <summary>
		/// This gets or sets the Secondary Fluid
		/// </summary>
		public Refrigerant SecondaryFluid
		{
			get
			{
                return this.mSecondaryFluid;
			}
			set
			{
                this.mSecondaryFluid = value;
			}
		}

		/// <summary>
		/// This gets or sets whether to use Pressure drop approximation or not.
		/// </summary>
		public bool UsePressureDropApproximation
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

		/// <summary>
		/// This gets or sets whether to propagate the air across the ports in the element or not.
		/// </summary>
		public bool EnablePortAirPropagation
		{
			get
			{
                return this.mEnablePortAirPropagation;
			}
			set
			{
                this.mEnablePortAirPropagation = value;
			}
		}

		/// <summary>
		/// MemberwiseClone is a shallow copy: the properties, correlations, tube and port info
		/// objects are shared with the clone.
		/// </summary>
		public object Clone()
		{
            return this.MemberwiseClone();
		}
	}
}
