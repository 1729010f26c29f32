using System;
using System.Diagnostics;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// This class holds the inlet, outlet, air and total values for one tube, and a 1-based list of
	/// segments that derived tubes fill and march through.
	/// </summary>
	public class HXTube : IHXTube
	{
		/// <summary>
		/// Variable to store the Inlet refrigerant pressure.
		/// </summary>
		protected double mPIn;
		/// <summary>
		/// Variable to store the Inlet refrigerant temperature.
		/// </summary>
		protected double mTIn;
		/// <summary>
		/// Variable to store the Outlet refrigerant pressure.
		/// </summary>
		protected double mPOut;
		/// <summary>
		/// Variable to store the Outlet refrigerant temperature.
		/// </summary>
		protected double mTOut;
		/// <summary>
		/// Variable to store the Outlet refrigerant enthalpy. 
		/// </summary>
		protected double mhOut;
		/// <summary>
		/// Variable to store the Inlet refrigerant enthalpy.
		/// </summary>
		protected double mhIn;
		/// <summary>
		/// Variable to store the Inlet refrigerant quality, if in two phase.
		/// </summary>
		protected double mqIn;
		/// <summary>
		/// Variable to store the Outlet refrigerant quality, if in two phase.
		/// </summary>
		protected double mqOut;
		/// <summary>
		/// Variable to store the Inlet refrigerant mass fraction of outer refrigerant in co-axial tubes.
		/// </summary>
		private double mXIn;
		/// <summary>
		/// Variable to store the Outlet refrigerant mass fraction of outer refrigerant in co-axial tubes.
		/// </summary>
		private double mXOut;
		/// <summary>
		/// Variable to store the Inlet refrigerant oil mass fraction.
		/// </summary>
		private double mOCRIn;
		/// <summary>
		/// Variable to store the Outlet refrigerant oil mass fraction.
		/// </summary>
		private double mOCROut;
		/// <summary>
		/// Variable to store the refrigerant mass flow rate.
		/// </summary>
		protected double mMassflowRate;
		/// <summary>
		/// Variable to store the inlet air temperature.
		/// </summary>
		protected double mTAirIn;
		/// <summary>
		/// Variable to store the outlet air temperature.
		/// </summary>
		protected double mTAirOut;
		/// <summary>
		/// Variable to store the inlet relative humidity.
		/// </summary>
		protected double mRHAirIn;
		/// <summary>
		/// Variable to store the outlet relative humidity.
		/// </summary>
		protected double mRHAirOut;
		/// <summary>
		/// Variable to store the local charge inside the tube.
		/// </summary>
		protected double mCharge;
		/// <summary>
		/// Variable to store the local heat load calculated in the tube.
		/// </summary>
		protected double mHeatLoad;
		/// <summary>
		/// Represents the status of the calculations.
		/// </summary>
		protected bool mIsCalculated;
		/// <summary>
		/// Variable to store the sensible heat load in the segment when using enthalpy heat transfer method.
		/// </summary>
		protected double mSensibleLoad;
		/// <summary>
		/// Variable to store the latent heat load in the segment when using enthalpy heat transfer method.
		/// </summary>
		protected double mLatentLoad;
		/// <summary>
		/// Variable to store the combined overall heat transfer coefficient for the air and refrigerant sides.
		/// </summary>
		protected double mOverallHTC;
		/// <summary>
		/// Variable to store the local condensate in the segment when using enthalpy heat transfer method.
		/// </summary>
		protected double mCondensate;
		/// <summary>
		/// Variable to store the local condensate inside the tube in the segment when using enthalpy heat transfer method.
		/// </summary>
		protected double mTubeCondensate;
		/// <summary>
		/// Central Bend radius.
		/// </summary>
		protected double mBendRadius;
		/// <summary>
		/// Sets/Gets the direction for this tube.
		/// </summary>
		protected HXTubeDirection mDirection;
		/// <summary>
		/// Sets/Gets the flow type for this tube.
		/// </summary>
		protected MCFlowType mFlowType;
		/// <summary>
		/// The index for this tube.
		/// </summary>
		protected int mIndex = -1;
		/// <summary>
		/// This is the flag used to let the model know whether the bend DP should be calculated or not.
		/// </summary>
		protected bool mShouldCalculateBendDP = true;
		/// <summary>
		/// Is this an active tube or a dummy tube.
		/// </summary>
		protected bool mIsActive = true;
		/// <summary>
		/// The type of the segments in this tube.
		/// </summary>
		protected Type mSegType;
		/// <summary>
		/// Sets/Gets the tube type.
		/// </summary>
		protected HXTubeEndHeaderType mTubeType = HXTubeEndHeaderType.Intermediate;
		/// <summary>
		/// Custom data mapped to this tube.
		/// </summary>
		protected object mUserData;
		private IHXSegmentInputData mTubeInputs;
		public TFTubeInfo mTubeInputInformation;
		private System.Diagnostics.TraceSwitch mTraceSwitch;
		/// <summary>
		/// The collection of segments for this tube.
		/// </summary>
		protected SegmentList mSegments;
		/// <summary>
		/// The row index of this tube.
		/// </summary>
		protected int mRow;
		/// <summary>
		/// The column index of this tube.
		/// </summary>
		protected int mCol;
		/// <summary>
		/// The length of this tube.
		/// </summary>
		protected double mLength;
		/// <summary>
		/// The number of segments in this tube.
		/// </summary>
		protected int mNSegments;
		protected MELTEREN.Fluids.Refrigerant mRefrigerant;
		protected MELTEREN.Fluids.Refrigerant mSecondaryFluid = MELTEREN.Fluids.Refrigerant.MEA;
		/// <summary>
		/// These are the mass-flow iteration limits and tolerance available to derived tubes.
		/// </summary>
		protected int GMaxMFIterations = 100;
		protected double GMFTolerance = 0.00001;
		protected int GNewtonMFIterations = 10;
		protected MELTEREN.Fluids.BRITERIOProps mBRITERIOProps;

		protected MELTEREN.Fluids.CAIRITF mAirProps;
		protected double mBendDP;
		protected double mCrossSectionArea;

		protected HXTFMCCorrelations mCorrelations;

		/// <summary>
		/// Create a blank tube object.
		/// </summary>
		public HXTube()
		{
		}

		public double PIn
		{
			get 
			{
				return mPIn;
			}
			set 
			{
				mPIn = value;
			}
		}

		public double TIn
		{
			get 
			{
				return mTIn;
			}
			set 
			{
				mTIn = value;
			}
		}

		public double POut
		{
			get 
			{
				return mPOut;
			}
			set 
			{
				mPOut = value;
			}
		}

		public double TOut
		{
			get 
			{
				return mTOut;
			}
			set 
			{
				mTOut = value;
			}
		}

		public double hOut
		{
			get 
			{
				return mhOut;
			}
			set 
			{
				mhOut = value;
			}
		}

		public double hIn
		{
			get 
			{
				return mhIn;
			}
			set 
			{
				mhIn = value;
			}
		}

		public double qIn
		{
			get 
			{
				return mqIn;
			}
			set 
			{
				mqIn = value;
			}
		}

		public double qOut
		{
			get 
			{
				return mqOut;
			}
			set 
			{
				mqOut = value;
			}
		}

		public double XIn
		{
			get 
			{
				return mXIn;
			}
			set 
			{
				mXIn = value;
			}
		}

		public double XOut
		{
			get 
			{
				return mXOut;
			}
			set 
			{
				mXOut = value;
			}
		}

		public double OCRIn
		{
			get 
			{
				return mOCRIn;
			}
			set 
			{
				mOCRIn = value;
			}
		}

		public double OCROut
		{
			get 
			{
				return mOCROut;
			}
			set 
			{
				mOCROut = value;
			}
		}

		public double MassflowRate
		{
			get 
			{
				return mMassflowRate;
			}
			set 
			{
				mMassflowRate = value;
			}
		}

		public double TAirIn
		{
			get 
			{
				return mTAirIn;
			}
			set 
			{
				mTAirIn = value;
			}
		}

		public double TAirOut
		{
			get 
			{
				return mTAirOut;
			}
			set 
			{
				mTAirOut = value;
			}
		}

		public double RHAirIn
		{
			get 
			{
				return mRHAirIn;
			}
			set 
			{
				mRHAirIn = value;
			}
		}

		public double RHAirOut
		{
			get 
			{
				return mRHAirOut;
			}
			set 
			{
				mRHAirOut = value;
			}
		}

		/// <summary>
		/// Represents the charge.
		/// </summary>
		public double Charge
		{
			get 
			{
				return mCharge;
			}
			set 
			{
				mCharge = value;
			}
		}

		/// <summary>
		/// Represents the heat load in the tube.
		/// </summary>
		public double HeatLoad
		{
			get 
			{
				return mHeatLoad;
			}
			set 
			{
				mHeatLoad = value;
			}
		}

		public bool IsCalculated
		{
			get 
			{
				return mIsCalculated;
			}
			set 
			{
				mIsCalculated = value;
			}
		}

		/// <summary>
		/// Represents the sensible heat load in the tube.
		/// </summary>
		public double SensibleHeatLoad
		{
			get 
			{
				return mSensibleLoad;
			}
			set 
			{
				mSensibleLoad = value;
			}
		}

		/// <summary>
		/// Represents the latent heat load in the tube.
		/// </summary>
		public double LatentHeatLoad
		{
			get 
			{
				return mLatentLoad;
			}
			set 
			{
				mLatentLoad = value;
			}
		}

		/// <summary>
		/// Represents the overall heat transfer coefficient of the tube.
		/// </summary>
		public double OverallHTC
		{
			get 
			{
				return mOverallHTC;
			}
			set 
			{
				mOverallHTC = value;
			}
		}

		/// <summary>
		/// Represents the refrigerant condensate in the tube.
		/// </summary>
		public double Condensate
		{
			get 
			{
				return mCondensate;
			}
			set 
			{
				mCondensate = value;
			}
		}

		/// <summary>
		/// Represents the condensate inside the tube.
		/// </summary>
		public double TubeCondensate
		{
			get 
			{
				return mTubeCondensate;
			}
			set 
			{
				mTubeCondensate = value;
			}
		}

		/// <summary>
		/// The index for this tube.
		/// </summary>
		public int Index
		{
			get 
			{
				return mIndex;
			}
			set 
			{
				mIndex = value;
			}
		}

		/// <summary>
		/// Returns the central bend radius for microchannel segments if present.
		/// </summary>
		/// <remarks>Used for Microchannel segments only.</remarks>
		public double BendRadius
		{
			get 
			{
				return mBendRadius;
			}
			set 
			{
				mBendRadius = value;
			}
		}

		/// <summary>
		/// Specify whether the tube should calcualte the bend or not.
		/// </summary>
		/// <remarks>Used for Microchannel segments only.</remarks>
		public bool ShouldCalculateBendDP
		{
			get 
			{
				return mShouldCalculateBendDP;
			}
			set 
			{
				mShouldCalculateBendDP = value;
			}
		}

		/// <summary>
		/// Returns the direction of refrigerant flow in the tube.
		/// </summary>
		public HXTubeDirection Direction
		{
			get 
			{
				return mDirection;
			}
			set 
			{
				mDirection = value;
			}
		}

		public MCFlowType FlowType
		{
			get 
			{
				return mFlowType;
			}
			set 
			{
				mFlowType = value;
			}
		}

		/// <summary>
		/// Sets/Gets whether this tube is a dummy/active.
		/// </summary>
		public bool IsActive
		{
			get 
			{
				return mIsActive;
			}
			set 
			{
				mIsActive = value;
			}
		}

		/// <summary>
		/// Sets/Gets the tube type.
		/// </summary>
		public HXTubeEndHeaderType TubeType
		{
			get 
			{
				return mTubeType;
			}
			set 
			{
				mTubeType = value;
			}
		}

		public System.Type SegmentType
		{
			get 
			{
				return mSegType;
			}
			set 
			{
				mSegType = value;
			}
		}

		public int NSegments
		{
			get 
			{
				return mNSegments;
			}
		}

		/// <summary>
		/// Used to map a custom data model.
		/// </summary>
		public virtual object UserData
		{
			get 
			{
				return mUserData;
			}
			set 
			{
				mUserData = value;
				// The user data is passed on to every segment, so it has to be set after
				// Initialize for the segments to receive it.
				if(Segments != null)
				{
					for(int i=1; i<=Segments.Count;i++)
					{
						Segments[i].UserData = UserData;
					}
				}
			}
		}

		/// <summary>
		/// This routine performs all calls to perform energy balance in the tube.
		/// </summary>
		/// <remarks>This routine should be overridden in the derived class and provide all functionality required in the case of that type of segment.</remarks>
		public virtual void Energy()
		{
		}

		/// <summary>
		/// Performs the hydraulic pressure drop calculations in the tube.
		/// </summary>
		/// <remarks>Currently this function is not used and is provided for completeness only. The hydraulic calculations are distributed in the necessary energy() calculations.</remarks>
		public virtual void Hydraulic()
		{
		}

		/// <summary>
		/// This method initializes the tube.
		/// </summary>
		public virtual bool Initialize(int nSegments, Type mSegmentType)
		{
			SegmentType = mSegmentType;

			// A null segment type is allowed; any other type must implement IHXTFSegment.
			if(SegmentType != null && !typeof(IHXTFSegment).IsAssignableFrom(SegmentType))
				throw new ArgumentException("Invalid type specified for SegmentType property.");

			// The list is created empty; derived tubes fill it with concrete segments.
			mSegments = new SegmentList(nSegments);
			mNSegments = nSegments;

			return true;
		}

		/// <summary>
		/// This method sets all the properties for the tube.
		/// </summary>
		public bool SetTubeInputs(IHXSegmentInputData tubeInputs)
		{
			Length  		= tubeInputs.TubeLength;
			mBRITERIOProps		= tubeInputs.RefrigerantProperties;
			mTubeInputs		= tubeInputs;
			mRefrigerant	= tubeInputs.Refrigerant;
			mCorrelations	= tubeInputs.Correlations;
			mAirProps		= tubeInputs.AirProperties;

			return true;
		}

		/// <summary>
		/// Sets the trace switch for deatiled output.
		/// </summary>
		public System.Diagnostics.TraceSwitch TraceDetails
		{
			get 
			{
				return mTraceSwitch;
			}
			set 
			{
				mTraceSwitch = value;
				// The switch is passed on to any segments that already exist; segments created
				// later do not inherit it.
				SetSegmentTrace();
			}
		}

		/// <summary>
		/// The collection of segments for this tube.
		/// </summary>
		public SegmentList Segments{get{return mSegments;}}

		public int Row{get{return mRow;} set{mRow=value;}}

		public int Col{get{return mCol;} set{mCol=value;}}

		/// <summary>
		/// the length of this tube.
		/// </summary>
		public double Length{get{return mLength;} set{mLength=value;}}

		/// <summary>
		/// The number of segments in this tube.
		/// </summary>
		public int NSegs{get{return mNSegments;}}


		/// <summary>
		/// Adds all the local heat load calculated in the segments to provide a total load for the tube
		/// </summary>
		public double SumHeatLoad()
		{
			double temp = 0.0;

			// Segments are numbered from 1 to NSegments inclusive.
			for(int i=1; i<=NSegments; i++)
			{
				temp = temp + Segments[i].HeatLoad;
			}
			return temp;
		}
	
		/// <summary>
		/// Adds all the local charge calculated in the segments to provide a total charge in the tube
		/// </summary>
		public double SumCharge()
		{
			double temp = 0.0;

			for(int i=1; i<=NSegments; i++)
			{
				temp = temp + Segments[i].Charge;
			}
			return temp;
		}

		/// <summary>
		/// Adds all the local condensate calculated in the segments to provide a total condensate for the tube
		/// </summary>
		public double SumCondensate()
		{
			double temp = 0.0;

			for(int i=1; i<=NSegments; i++)
			{
				temp = temp + Segments[i].Condensate;
			}
			return temp;
		}

		/// <summary>
		/// Adds all the local latent heat load calculated in the segments to provide a total latent heat load for the tube.
		/// </summary>
		public double SumLatentHeatLoad()
		{
			double temp = 0.0;

			for(int i=1; i<=NSegments; i++)
			{
				temp = temp + Segments[i].LatentHeatLoad;
			}
			return temp;
		}

		/// <summary>
		/// Adds all the local sensible heat load calculated in the segments to provide a total sensible heat load for the tube
		/// </summary>
		public double SumSensibleHeatLoad()
		{
			double temp = 0.0;

			for(int i=1; i<=NSegments; i++)
			{
				temp = temp + Segments[i].SensibleHeatLoad;
			}
			return temp;
		}

		/// <summary>
		/// This method is used to compute all the required mass, energy and heat transfer properties from the underlying element calculations for the tube.
		/// </summary>
		public void SumSegmentProperties(ref double heatLoad, ref double sensibleHeatLoad, ref double latentHeatLoad, ref double charge, ref double condensate, ref double tubeCondensate)
		{
			// All totals are reset first, so the caller's values are never added onto stale ones.
			heatLoad = 0d;
			sensibleHeatLoad = 0d;
			latentHeatLoad = 0d;
			charge = 0d;
			condensate = 0d;
			tubeCondensate = 0d;

			for(int i=1; i<=NSegments; i++)
			{
				heatLoad = heatLoad + Segments[i].HeatLoad;
				sensibleHeatLoad = sensibleHeatLoad + Segments[i].SensibleHeatLoad;
				latentHeatLoad = latentHeatLoad + Segments[i].LatentHeatLoad;
				charge = charge + Segments[i].Charge;
				condensate = condensate + Segments[i].Condensate;
				tubeCondensate = tubeCondensate + Segments[i].TubeCondensate;
			}
		}

		#region			Private Methods
		/// <summary>
		/// Sets the trace switch in all segments of this tube.
		/// </summary>
		private void SetSegmentTrace()
		{
			// Setting the trace switch before Initialize must not fail.
			if(mSegments == null)
				return;

			for(int i=1; i<=Segments.Count; i++)
			{
				mSegments[i].TraceDetails = TraceDetails;
			}
		}

		#endregion
	}
}
