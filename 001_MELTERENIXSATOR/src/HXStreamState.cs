/*
 * Holds the thermodynamic state of a fluid at one point: pressure, temperature, quality or mass
 * fraction, saturation values, enthalpy, mass flow rate, OCR and a refrigerant id, plus a
 * FluidStateParameter naming which values define the state. SetFluidState writes the values for
 * the chosen mode and records the mode; GetFluidState reads them back in the same order, so the
 * two round-trip for each listed mode. Several setters also copy into a second set of display
 * fields, which UpdateDisplayState can overwrite separately. Clone is a memberwise copy, which is
 * independent of the original because every field is a value type.
 */
using System;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXStreamState.
	/// </summary>
	[Serializable, System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXStreamState : ICloneable
	{
		private double mPressure;
		private double mTemperature;
		private FluidStates mFluidState=FluidStates.SinglePhase;
		private double mMassFraction;
		private double mMassFlowRate;

		private double mQuality;
		private TwoPhaseStateParameter mTwoPhaseStateParameter;

		private double mSaturationTemperature;
		protected int mRefrigerant;
		protected double mEnthalpy;
		protected double mOCR;
		private double mSaturationDelta;
		private FluidStateParameter mFluidStateParameter;



		/// <summary>
		/// Display copies. The Pressure, Temperature, Quality, SaturationDelta and
		/// SaturationTemperature setters keep them equal to the working values, and
		/// UpdateDisplayState sets them on their own.
		/// </summary>
		private double mDPressure;
		private double mDTemperature;
		private double mDQualityMassFraction;
		private double mDSatDelta;
		private double mDSatTemperature;

		public HXStreamState()
		{

		}
		
		/// <summary>
		/// Quality picks the phase: exactly 0 gives SaturatedLiquid, exactly 1 gives
		/// SaturatedVapor, anything else gives TwoPhase (e.g. 0.35). Pressure and quality go
		/// straight into their fields, so DisplayPressure and DisplayQuality stay 0.
		/// </summary>
		public HXStreamState(double pressure,double quality)
		{
			mPressure=pressure;
			mQuality=quality;
			
			if(mQuality==0)
				mFluidState=FluidStates.SaturatedLiquid;
			else if(mQuality==1)
				FluidState=FluidStates.SaturatedVapor;
			else
				FluidState=FluidStates.TwoPhase;
			
			mFluidStateParameter=FluidStateParameter.SaturatedPx;
		}

		/// <summary>
		/// Updates fluid state based upon specifed parameters.
		/// </summary>
		/// <param name="state"></param>
		/// <param name="twoPhaseParam"></param>
		/// <param name="P"></param>
		/// <param name="T"></param>
		/// <param name="x"></param>
		/// <remarks>For SinglePhase state, mFluidStateParameter is set to SinglePhasePT.
		/// For TwoPhase state, value of twoPhaseParam determines which parameter represent fluid state.
		/// It can either be SaturatedPx or SaturatedTx.</remarks>
		public void UpdateState(FluidStates state, TwoPhaseStateParameter twoPhaseParam, double P, double T, double x)
		{
			// SinglePhase writes P and T and ignores x; any other state writes x and one of P or
			// T, chosen by twoPhaseParam, leaving the other value as it was. FluidState itself is
			// not changed here.
			if(state==FluidStates.SinglePhase)
			{
				mFluidStateParameter=FluidStateParameter.SinglePhasePT;
				Pressure=P;
				Temperature=T;
			}
			else
			{
				Quality=x;
				if(twoPhaseParam==TwoPhaseStateParameter.Pressure)
				{
					Pressure=P;
					mFluidStateParameter=FluidStateParameter.SaturatedPx;
				}
				else
				{
					Temperature=T;
					mFluidStateParameter=FluidStateParameter.SaturatedTx;
				}
			}
		}
		

		public int Refrigerant
		{
			set {mRefrigerant=value;}
			get {return mRefrigerant;}
		}
		/// <summary>
		/// Setting the working value also resets its display copy; the same holds for Temperature,
		/// SaturationTemperature, Quality and SaturationDelta.
		/// </summary>
		public double Pressure 
		{
			set {mPressure=value; mDPressure=mPressure;}
			get {return mPressure;}
		}
		

		public double Temperature 
		{
			set {mTemperature=value; mDTemperature=mTemperature;}
			get {return mTemperature;}
		}


		public double Enthalpy 
		{
			set {mEnthalpy=value;}
			get {return mEnthalpy;}
		}

		public double SaturationTemperature
		{
			set {mSaturationTemperature=value; mDSatTemperature=mSaturationTemperature;}
			get {return mSaturationTemperature;}
		}

		/// <summary>
		/// Setting MassFraction also overwrites mQuality, but through the field, so DisplayQuality
		/// keeps its earlier value.
		/// </summary>
		public double MassFraction 
		{
			set {mMassFraction=value; mQuality=mMassFraction;}
			get {return mMassFraction;}
		}

		public double MassFlowRate 
		{
			set {mMassFlowRate=value;}
			get {return mMassFlowRate;}
		}

		public double OCR
		{
			set{mOCR=value;}
			get {return mOCR;}
		}

		public TwoPhaseStateParameter TwoPhaseStateParameter
		{
			set {mTwoPhaseStateParameter=value;}
			get {return mTwoPhaseStateParameter;}
		}

		public double Quality
		{
			set{mQuality=value; mDQualityMassFraction=mQuality;}
			get {return mQuality;}
		}

		public FluidStates FluidState
		{
			set {mFluidState=value;}
			get {return mFluidState;}
		}

		public double SaturationDelta
		{
			set {mSaturationDelta=value; mDSatDelta=mSaturationDelta;}
			get {return mSaturationDelta;}
		}

		public FluidStateParameter FluidStateParameter
		{
			set{mFluidStateParameter=value;}
			get{return mFluidStateParameter;}
		}

		public double DisplayPressure
		{
			get {return mDPressure;}
		}

		public double DisplayTemperature
		{
			get {return mDTemperature;}
		}


		public double DisplayQuality
		{
			get {return mDQualityMassFraction;}
		}

		public double DisplaySaturationDelta
		{
			get {return mDSatDelta;}
		}

		public double DisplaySatTemperature
		{
			get {return mDSatTemperature;}
		}

		/// <summary>
		/// Changes only the display values; the working values that GetFluidState returns stay the
		/// same.
		/// </summary>
		public void UpdateDisplayState( double pressure, double temperature, double qualityMassFraction, double satDelta, double satTemperature)
		{
			mDPressure=pressure;
			mDTemperature=temperature;
			mDQualityMassFraction=qualityMassFraction;
			mDSatTemperature=satTemperature;
			mDSatDelta=satDelta;
		}

		public void GetFluidState(ref FluidStateParameter stateParameter, ref double param1, ref double param2, ref double param3)
		{
			// param3 is 0 for every case except MixturePTx. For a mode this method does not list,
			// it throws after stateParameter and param3 have already
			// been written.
			param3 = 0;
			stateParameter=FluidStateParameter;
			// The mode decides which fields come back. Example: SaturatedTDelta returns
			// SaturationTemperature and SaturationDelta, not Temperature, and only MixturePTx
			// fills param3.
			switch(FluidStateParameter)
			{
				case FluidStateParameter.SaturatedPx:
					param1=Pressure;
					param2=Quality;
					break;
				case FluidStateParameter.SaturatedTx:
					param1=Temperature;
					param2=Quality;
					break;
				case FluidStateParameter.SaturatedPDelta:
					param1=Pressure;
					param2=SaturationDelta;
					break;
				case FluidStateParameter.SaturatedTDelta:
					param1=SaturationTemperature;
					param2=SaturationDelta;
					break;
				case FluidStateParameter.SinglePhasePT:
					param1=Pressure;
					param2=Temperature;
					break;
				case FluidStateParameter.MixturePTx:
					param1=Pressure;
					param2=Temperature;
					param3=MassFraction;
					break;
				case FluidStateParameter.PressureEnthalpy:
					param1=Pressure;
					param2=Enthalpy;
					break;
				case FluidStateParameter.SaturatedTActualT:
					param1=SaturationTemperature;
					param2=Temperature;
					break;
				default:
					throw new ArgumentException("Invalid FluidStateParameter value.",nameof(stateParameter));
			}
		}

		/// <summary>
		/// Only SaturatedPx and SaturatedTx change FluidState (to TwoPhase) and
		/// TwoPhaseStateParameter; the other modes leave both as they were. Example:
		/// (SinglePhasePT, 500, 300, 0) sets Pressure 500 and Temperature 300 and ignores param3.
		/// </summary>
		public void SetFluidState(FluidStateParameter stateParameter, double param1, double param2, double param3)
		{
			FluidStateParameter param=stateParameter;
			switch(param)
			{
				case FluidStateParameter.SaturatedPx:
					Pressure=param1;
					Quality=param2;
					FluidState=FluidStates.TwoPhase;
					mTwoPhaseStateParameter=TwoPhaseStateParameter.Pressure;
					break;
				case FluidStateParameter.SaturatedTx:
					Temperature=param1;
					Quality=param2;
					mTwoPhaseStateParameter=TwoPhaseStateParameter.Temperature;
					FluidState=FluidStates.TwoPhase;
					break;
				case FluidStateParameter.SaturatedPDelta:
					Pressure=param1;
					SaturationDelta=param2;
					break;
				case FluidStateParameter.SaturatedTDelta:
					SaturationTemperature=param1;
					SaturationDelta=param2;
					break;
				case FluidStateParameter.SinglePhasePT:
					Pressure=param1;
					Temperature=param2;
					break;
				case FluidStateParameter.MixturePTx:
					Pressure=param1;
					Temperature=param2;
					MassFraction=param3;
					break;
				case FluidStateParameter.PressureEnthalpy:
					Pressure=param1;
					Enthalpy=param2;
					break;
				case FluidStateParameter.SaturatedTActualT:
					SaturationTemperature=param1;
					Temperature=param2;
					break;
				default:
					throw new ArgumentException("Invalid FluidStateParameter value.",nameof(stateParameter));
			}
			// The mode is recorded only after a listed case has run, so an unlisted mode throws
			// before any value or the mode changes.
			FluidStateParameter=stateParameter;
		}

		#region "Inherited Methods"
		public Object Clone()
		{
			// All fields are value types, so the memberwise copy shares nothing with the original.
			return (HXStreamState) (this.MemberwiseClone());
		}
		#endregion

		#region "Static methods"
		/// <summary>
		/// MassFraction=0 also sets the quality field to 0. FluidStateParameter is not set here, so
		/// it keeps the enum's default value.
		/// </summary>
		public static HXStreamState CreateSinglePhaseStream(double pressure, double temperature)
		{
			return new HXStreamState() {FluidState=FluidStates.SinglePhase, MassFraction=0, Pressure=pressure, Temperature=temperature};
		}
		#endregion
	}
}
