using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;

using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// defines the basic functionalities of UMC HXModel Segment, All UMC HXModels are
	/// derived from this class.
	/// </summary>
	public class HXUMCSegmentBase : HXSegment, IHXUMCSegment
	{
		#region Data Members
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
		/// member to hold the secondary fluid.
        /// </summary>
        /// <example>The refrigerant is Ammonia and secondary fluid is water-glycol</example>
		protected Refrigerant mSecondaryFluid = Refrigerant.rfNone;

		/// <summary>
		/// member to hold the refrigerant inlet state.
		/// </summary>
		protected PortState mRInlet = new PortState();

		/// <summary>
		/// member to hold the refrigerant outlet state.
		/// </summary>
		protected PortState mROutlet = new PortState();

		/// <summary>
		/// collection of UMC ports
		/// </summary>
		protected List<IHXUMCPort> mPorts = new List<IHXUMCPort>();

		/// <summary>
		/// member to hold the latent heat load
		/// </summary>
		protected double mLatentHeatLoad = 0;

		/// <summary>
		/// member to hold the sesible heat load
		/// </summary>
		protected double mSensibleHeatLoad = 0;

		/// <summary>
		/// member to hold the liquid refrigerant heat load
		/// </summary>
		protected double mRLHeatLoad = 0;
		
		/// <summary>
		/// member to hold the two phase refrigerant heat load
		/// </summary>
		protected double mRTPHeatLoad = 0;

		/// <summary>
		/// member to hold the vapor refrigerant heat load
		/// </summary>
		protected double mRVHeatLoad = 0;
		
		/// <summary>
		/// member to hold the length portion occupied by liquid refrigerant
		/// </summary>
		protected double mRLLength = 0;
		
		/// <summary>
		/// member to hold the length portion occupied by two phase refrigerant
		/// </summary>
		protected double mRTPLength = 0;
	
		/// <summary>
		/// member to hold the length portion occupied by vapor refrigerant
		/// </summary>
		protected double mRVLength = 0;
		
		/// <summary>
		/// member to hold the charge occupied by liquid Refrigerant
		/// </summary>
		protected double mRLCharge = 0;

		/// <summary>
		///  member to hold the charge occupied by two phase Refrigerant
		/// </summary>
		protected double mRTPCharge = 0;

		/// <summary>
		/// member to hold the charge occupied by vapor Refrigerant
		/// </summary>
		protected double mRVCharge = 0;

		/// <summary>
		/// member to hold liquid Refrigerant mass outside the tubes; for an element with multiple 
		/// ports this is a sum of the condensates from all the ports
		/// </summary>
		protected double mCondensate = 0;

		/// <summary>
		/// member to hold liquid Refrigerant mass inside the tubes; for an element with multiple 
		/// ports this is a sum of the condensates from all the ports
		/// </summary>		
		protected double mTubeCondensate = 0;		

		/// <summary>
		/// member to hold the total Refrigerant Charge
		/// </summary>
		protected double mCharge = 0;

		/// <summary>
		/// member to hold the heatload of the element
		/// </summary>
		protected double mHeatload = 0;

		/// <summary>
		/// member to hold the length of the element.
		/// </summary>
		protected double mLength = 0;

		/// <summary>
		/// member to hold the total Refrigerant Heat transfer
		/// </summary>
		protected double mRHTC = 0;

		/// <summary>
		/// member to hold the air Heat transfer coefficient
		/// </summary>
		protected double mAHTC = 0;

		/// <summary>
		/// member to hold the fin effectiveness of the element
		/// </summary>
		protected double mFinEffectiveness = 0;
		
		/// <summary>
		///  member to hold the refrigerant reynolds number
		/// </summary>
		protected double mRRe = 0;

		/// <summary>
		/// member which holds the ordinal position of this segment. depending on the
		/// direction of flow, this is given a value. Default is Forward going by sequentially,
		/// starting from 1. When the direction of flow is reverse, the segment can be given
		/// a negative value so that it is not updated when flow direction reverses. This can
		/// be accomplished as follows:
		///  -4
		///  -3
		///  -2
		///  -1
		///   1
		///   2
		///   3
		///   4
		/// </summary>
		/// <example>This has to be done for serpentines, where we have multiple pathways in the same
		/// circuit.</example>
		protected int mIndex = 0;

		/// <summary>
		/// member which holds the tubenumber.
		/// </summary>
		protected int mTubeIndex = 0;

		/// <summary>
		/// member to hold the the HXEngine Specific data
		/// </summary>
		protected HXUMCSegmentInputData mSegmentInputs = null;

		/// <summary>
		/// member to hold the refrigerant mass flow rate.
		/// </summary>
		protected double mMassflowRate = 0;

		/// <summary>
		/// defines the switch for tracing.
		/// </summary>
		private TraceSwitch mTraceSwitch;

		#endregion

		#region ConstructorDestructor

		#endregion

        #region IHXSegment Members

        /// <summary>
        /// This gets or sets the segment index.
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
		/// This gets or sets the tube index.
		/// </summary>
		public int TubeIndex
		{
			get
			{
				return mTubeIndex;
			}
			set
			{
				mTubeIndex = value;
			}
		}

		
		/// <summary>
		/// This function determines the Heat Load of the element.
		/// </summary>
		public virtual void Energy()
		{
			throw new NotImplementedException();
		}

		

		/// <summary>
		/// This function determines the Hydraulic Characteristics of the element.
		/// </summary>
		public virtual void Hydraulic()
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// This sets the member data specific to the HXEngine.
		/// </summary>
		/// <param name="segmentInputs">this is an interface which gets passed 
		/// to this member from the engine.</param>
		/// <returns>true or false indicating success or failure.</returns>
		public bool SetSegmentInputs(IHXSegmentInputData segmentInputs)
		{
			// The cast gives null for any other input type, and the next line then throws a
			// NullReferenceException.
			mSegmentInputs = segmentInputs as HXUMCSegmentInputData;
			mBRITERIOProps = mSegmentInputs.RefrigerantProperties;
			mRefrigerant = mSegmentInputs.Refrigerant;
			mAirProps = mSegmentInputs.AirProperties;
			return true;
		}

		/// <summary>
		/// This sets or gets the Debugging level information.
		/// </summary>
		public TraceSwitch TraceDetails
		{
			get
			{
				return mTraceSwitch;
			}
			set
			{
				mTraceSwitch = value;

				// Setting the switch passes it on to every port at once, so ports added later do
				// not get it until it is set again.
				SetPortTrace();
			}
		}

		/// <summary>
		/// This gets or sets the user data and so info passed from the engine to the models
		/// and visa versa.
		/// </summary>
		public object UserData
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

		#endregion

		#region IHXUMCSegment Members



		/// <summary>
		/// This gets or sets a reference to ports collection of the element.
		/// </summary>
		public List<IHXUMCPort> Ports
		{
			get
			{
				return mPorts;
			}
		}

		/// <summary>
		/// This gets or sets the refrigerant inlet state.
		/// </summary>
		public PortState RInlet
		{
			get
			{
				return mRInlet;
			}
			set
			{
				mRInlet = value;
			}
		}

		/// <summary>
		/// This gets or sets the refrigerant outlet state.
		/// </summary>
		public PortState ROutlet
		{
			get
			{
				return mROutlet;
			}
			set
			{
				mROutlet = value;
			}
		}

		/// <summary>
		/// This gets or sets the massflow rate of the element.
		/// </summary>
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

		/// <summary>
		/// This gets or sets the fin effectiveness of the element.
		/// </summary>
		public double FinEffectiveness
		{
			get
			{
				return mFinEffectiveness;
			}
			set
			{
				mFinEffectiveness = value;
			}
		}

		/// <summary>
		/// This gets or sets the Air heat transfer coefficient of the element.
		/// </summary>
		public double AHTC
		{
			get
			{
				return mAHTC;
			}
			set
			{
				mAHTC = value;
			}
		}

		/// <summary>
		/// This gets or sets the length of element.
		/// </summary>
		public double Length
		{
			get
			{
				return mLength;
			}
			set
			{
				mLength = value;
			}
		}

		/// <summary>
		/// This gets or sets the total refrigerant heat transfer coefficient of the element.
		/// </summary>
		public double RHTC
		{
			get
			{
				return mRHTC;
			}
			set
			{
				mRHTC = value;
			}
		}

		/// <summary>
		/// This gets or sets the Charge of the element.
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
		/// This gets or sets the Heat Load of the element.
		/// </summary>
		public double HeatLoad
		{
			get
			{
				return mHeatload;
			}
			set
			{
				mHeatload = value;
			}
		}

		/// <summary>
		/// This gets or sets the Sensible Heat Load of the element.
		/// </summary>
		public double SensibleHeatLoad
		{
			get
			{
				return mSensibleHeatLoad;
			}
			set
			{
				mSensibleHeatLoad = value;
			}
		}

		/// <summary>
		/// This gets or sets the Latent Heat Load of the element.
		/// </summary>
		public double LatentHeatLoad
		{
			get
			{
				return mLatentHeatLoad;
			}
			set
			{
				mLatentHeatLoad = value;
			}
		}

		/// <summary>
		/// This gets or sets the Liquid refrigerant Heat Load of the element.
		/// </summary>
		public double RLHeatLoad
		{
			get
			{
				return mRLHeatLoad;
			}
			set
			{
				mRLHeatLoad = value;
			}
		}

		/// <summary>
		/// This gets or sets the two phase Refrigerant Heat Load of the element.
		/// </summary>
		public double RTPHeatLoad
		{
			get
			{
				return mRTPHeatLoad;
			}
			set
			{
				mRTPHeatLoad = value;
			}
		}

		/// <summary>
		/// This gets or sets the vapor refrigerant Heat Load of the element.
		/// </summary>
		public double RVHeatLoad
		{
			get
			{
				return mRVHeatLoad;
			}
			set
			{
				mRVHeatLoad = value;
			}
		}

		/// <summary>
		/// This gets or sets the length of the element occupied by liquid Refrigerant.
		/// </summary>
		public double RLLength
		{
			get
			{
				return mRLLength;
			}
			set
			{
				mRLLength = value;
			}
		}

		/// <summary>
		/// This gets or sets the length of the element occupied by two phase refrigerant.
		/// </summary>
		public double RTPLength
		{
			get
			{
				return mRTPLength;
			}
			set
			{
				mRTPLength = value;
			}
		}

		/// <summary>
		/// This gets or sets the length of the element occupied by vapor refrigerant.
		/// </summary>
		public double RVLength
		{
			get
			{
				return mRVLength;
			}
			set
			{
				mRVLength = value;
			}
		}

		/// <summary>
		/// This gets or sets the Charge of Liquid refrigerant.
		/// </summary>
		public double RLCharge
		{
			get
			{
				return mRLCharge;
			}
			set
			{
				mRLCharge = value;
			}
		}

		/// <summary>
		/// This gets or sets the Charge of two phase refrigerant.
		/// </summary>
		public double RTPCharge
		{
			get
			{
				return mRTPCharge;
			}
			set
			{
				mRTPCharge = value;
			}
		}

		/// <summary>
		/// This gets or sets the charge of the vapor refrigerant.
		/// </summary>
		public double RVCharge
		{
			get
			{
				return mRVCharge;
			}
			set
			{
				mRVCharge = value;
			}
		}

		/// <summary>
		/// This gets or sets the condensate in the element.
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
		/// This gets or sets the Tube Condensate in the element.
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
		/// this gets or sets the refrigerant reynolds number of the element.
		/// </summary>
		public double RRe
		{
			get
			{
				return mRRe;
			}
			set
			{
				mRRe = value;
			}
		}


		#endregion

		#region HelperFunctions

		
		/// <summary>
		/// This sets the trace level of the ports.
		/// </summary>
		private void SetPortTrace()
		{
			if(Ports == null) return;

			//set the trace level for all the ports
			for(int i =1; i < Ports.Count;i++)
			{
				Ports[i].TraceDetails = TraceDetails;
			}
		}

		/// <summary>
		/// This sums the port properties for the element and updates the element as necessary.
		/// </summary>
		/// <param name="heatLoad">Heat Load of the element</param>
		/// <param name="sensibleHeatLoad">Sensible Heat Load of the element</param>
		/// <param name="latentHeatLoad">Latent Heat Load of the element</param>
		/// <param name="charge">charge of the element</param>
		/// <param name="condensate">condensate mass of the element</param>
		/// <param name="tubeCondensate">tube Condensate mass of the element</param>
		protected virtual void SumPortProperties(ref double heatLoad, ref double sensibleHeatLoad,
			ref double latentHeatLoad,ref double charge,ref double condensate, ref double tubeCondensate)
		{
			// The totals are cleared first, so the values passed in are ignored and a call with
			// only slot 0 returns all zeros.
			heatLoad = 0;
			sensibleHeatLoad = 0;
			latentHeatLoad = 0;
			charge = 0;
			condensate = 0;
			tubeCondensate = 0;

			//For all the ports
			for(int i=1; i<=Ports.Count-1; i++)
			{
				heatLoad += Ports[i].HeatLoad;
				sensibleHeatLoad += Ports[i].SensibleHeatLoad;
				latentHeatLoad += Ports[i].LatentHeatLoad;
				charge += Ports[i].Charge;
				condensate += Ports[i].Condensate;
				tubeCondensate += Ports[i].TubeCondensate;
			}


		}


		/// <summary>
		/// This functions calculates the average air heat transfer coefficient, fin effectiveness.
		/// refrigerant reynolds number and refrigerant heat transfer coefficient based on the port information.
		/// </summary>
		/// <param name="ahtc">Air heat transfer coefficient</param>
		/// <param name="etas">Fin effectiveness</param>
		/// <param name="re">refrigerant reynolds number</param>
		/// <param name="Rhtc">refrigerant heat transfer coefficient</param>
		protected virtual void AvgPortProperties(ref double ahtc, ref double etas,ref double re, ref double Rhtc)
		{
			ahtc = 0;
			etas = 0;
			re = 0;
			Rhtc = 0;

			//For all the ports
			for(int i=1; i<=Ports.Count-1; i++)
			{
				// Each port gives a top and a bottom air value, so the sum is divided by twice the
				// port count.
				ahtc += Ports[i].AirTopIn.AHTC;
				ahtc += Ports[i].AirBottomIn.AHTC;
				etas += Ports[i].AirTopIn.FinEffectiveness;
				etas += Ports[i].AirBottomIn.FinEffectiveness;
				re += Ports[i].RRe;
				Rhtc += Ports[i].RHTC;
			}

			// With only slot 0 present the divisor is 0, so the averages come out as NaN.
			ahtc = ahtc/(Ports.Count-1)/2;
			etas = etas/(Ports.Count-1)/2;
			re = re/(Ports.Count-1);
			Rhtc = Rhtc/(Ports.Count-1);
		}

		#endregion

		/// <summary>
		/// This function updates the output refrigerant state of the element.
		/// </summary>
		protected void UpdateOutletProperties()
		{
			double T=0,q=0,P=0,h=0;
			
			//Variable to store aggregate properties
			double oT=0,oP=0,oh=0;

			// Port outlets are mixed by weight of mass flow. For example, ports at 0.01 and 0.03
			// kg/s with enthalpies 200 and 300 give (2+9)/0.04 = 275.
			for(int i=1;i < Ports.Count; i++)
			{
				oT += Ports[i].ROutlet.T * Ports[i].MassflowRate;
				oP += Ports[i].ROutlet.P * Ports[i].MassflowRate;
				oh += Ports[i].ROutlet.h * Ports[i].MassflowRate;				
			}//for

			//Update to the outlet
			ROutlet.T = oT/MassflowRate;
			ROutlet.P = oP/MassflowRate;
			ROutlet.h=oh/MassflowRate;

			//BRITERIOProps doesn't support the PhFlash call
			//for secondary/1-phase liquids. So skip the 
			//calculation of quality.
			if(mRefrigerant == Refrigerant.rfMICROCHANNEL)
				return;

			// These fluids are treated as single-phase liquids, so quality is set to -1 rather
			// than got from a flash.
			if(BRITERIOProps.IsGlycol(mRefrigerant)  || 
				BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
				HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
			{
				ROutlet.q=-1;
				return;
			}

			try
			{
				// If the flash throws, the error is traced and passed on to the caller.
				T=0;
				
				mBRITERIOProps.PhFlashCp(mROutlet.P, mROutlet.h, ref T, ref P, ref q, ref h, mRefrigerant);
			}
			catch(BRITERIOPropsException xErr)
			{
				Trace.WriteIf(TraceDetails != null && TraceDetails.TraceError,
					xErr.Message + Environment.NewLine + xErr.GetDetailedMessage());
				throw;
			}//catch	

			mROutlet.q = q;
			mROutlet.T = T;
		}




	}
}
