using System;
using System.Linq;
using System.Text;
using System.Diagnostics;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
	public class HXFWTSegment : HXWTSegment
	{
		#region Constructors

		public HXFWTSegment()
		{
		}

		#endregion

		#region Base Calculation Methods

		/// <summary>
		/// Calculates the energy transfer and flow conditions for this segment given the input conditions.
		/// </summary>
		public override void Energy()
		{
			EnergyPr();
		}
		#region Energy Private Methods
		private void EnergyPr()
		{
			//perform the basic checks and load variables
			base.Energy();

			//do a trace to the console window
			Trace.WriteLineIf(TraceDetails.TraceVerbose, new StringBuilder("HXFTWSegment : Tube-" + TubeIndex + ",  Segment-" + Index).Append(" : Pin=").Append(PIn).Append(" : hin=").Append(hIn).Append(" : hAirIn=").Append(hAirIn).ToString());
			//initialize the energy function method variables
			double[] xIn = new double[7];
			double[] xOut = new double[7];
			int iPhases = 0; //0= unknown number of phases, 1= single-phase, 2= two-phase
			PopulateSegmentProperties(mRefHTCInputs);
			mRefHTCInputs.MassFlowRate = MassflowRate;
			UpdateSegmentInletProperties(ref iPhases, mRefHTCInputs);
			// Only inlet states at or below quality 0 or at or above 1 set mU_ph here; for a
			// two-phase inlet it keeps its earlier value until HOut_2ph fills it.
			if (qIn <= 0) mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
			if (qIn >= 1) mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
			if (iPhases == 1)
			{
				mRefHTCInputs.SegmentLength = Length;
				xIn[0] = 1.0;   //1=single-phase section
				xIn[1] = TAirIn;
				xIn[2] = TIn;
				xIn[3] = hIn;
				//inputs determined, so we can calculate the outputs from these knowns in one method call
				HOut_1ph(xIn, xOut);
				//the HOut method, by reference, fills the global output variables, but lets return the output variables in the passed out payload as well
				HeatLoad = xOut[0];
				TAirOut = xOut[1];
				TOut = xOut[2];
				hOut = xOut[3];
				//now calculate the outlet pressure
				double dPTotal = 0.0;
				// A single-phase segment with qIn strictly between 0 and 1 matches neither branch,
				// so dPTotal stays 0 and POut equals PIn.
				if (qIn <= 0)
				{
					dPTotal = mCorrelations.GetRLDP(mRefHTCInputs);
				}
				else if (qIn >= 1)
				{
					dPTotal = mCorrelations.GetRVDP(mRefHTCInputs);
				}
				POut = PIn - dPTotal;
				if (POut <= 0)
				{
					throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation."));
				}
				if (mUseSubdividedSegmentModel)
				{  //perform an update on the sub-divided segment results
					SubdivideSegmentPhase1(xIn);
				}
			}
			else if (iPhases == 2)
			{
				mRefHTCInputs.SegmentLength = Length;
				xIn[0] = 1.0;
				xIn[1] = TAirIn;
				xIn[2] = TIn;
				xIn[3] = hIn;
				// Uses the HeatLoad left over from the previous call, divided by mSegmentAi, as an
				// input to the two-phase solve; on the first call it holds whatever value the
				// segment started with.
				xIn[4] = Math.Abs(HeatLoad) / mSegmentAi;
				//inputs determined, so we can calculate the outputs from these knowns in one method call
				HOut_2ph(xIn, xOut);
				//the HOut method, by reference, fills the global output variables, but lets return the output variables in the passed out payload as well
				HeatLoad = xOut[0];
				TAirOut = xOut[1];
				// TOut is not taken from xOut here, so in the two-phase branch it keeps its
				// earlier value until UpdateOutletProperties runs.
				hOut = xOut[3];
				//now calculate the outlet pressure
				double dPTotal = mCorrelations.GetRTPDP(mRefHTCInputs);
				POut = PIn - dPTotal;
				if (POut <= 0)
				{
					// POut is checked after every pressure-drop subtraction; zero or below stops
					// the solve with an exception instead of passing a non-physical pressure to
					// later segments or the fluid engine.
					throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation"));
				}
				if (mUseSubdividedSegmentModel)
				{  //perform an update on the sub-divided segment results
					SubdivideSegmentPhase2(xIn);
				}
			}

			//postprocess the free results to the segment level variables
			RHTC = mU_ph;
			//Update the coil outlet thermodynamic states
			UpdateOutletProperties();
			//calculate the segment charge for the output phases
			Charge = CalculateCharge();
			AssignPhaseWiseValues();

			Trace.WriteLineIf(TraceDetails.TraceVerbose, new StringBuilder("HXWTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index).Append(" : Pout=").Append(POut).Append(" : hout=").Append(hOut).Append(" : hAirOut=").Append(hAirOut).ToString());
		}

		#endregion

		public override void Hydraulic()
		{
			base.Hydraulic();

			double dP;
			double TSat = 0.0; //temperature between the liquid and vapor phases
			double rhol = 0.0, mul = 0.0, kl = 0.0, pl = 0.0; //liquid transport properties
			double rhov = 0.0, muv = 0.0, kv = 0.0, pv = 0.0; //vapor transport properties
			double TFlash = 0.0, rhoFlash = 0.0, qFlash = 0.0; //inlet flash results
			PopulateSegmentProperties(mRefHTCInputs);
			mRefHTCInputs.SegmentLength = Length;  //variable for mass flux
			mRefHTCInputs.PressureCritical = SegmentData.PCrit;
			// The absolute flow rate is used so that the pressure drop has the same sign whichever
			// way the flow runs.
			mRefHTCInputs.MassFlowRate = Math.Abs(MassflowRate);
			mRefHTCInputs.TubeRoughness = SegmentData.TubeSurfaceRoughness;
			//The hydraulic preparation happens before the energy preparation, thus at the time of the hydraulic
			//preparation mEnthalpyIn = mhETA.hETAin~mhIn, thus, before the subdividing of the segments the energy
			//preparation should be run in order to get accurate values for the input in this segment.
			if (mRefrigerant != Refrigerant.Brine)
			{
				// The flash overwrites TIn, mrhoIn and qIn from PIn and hIn, so every phase test
				// below uses the quality found here, not any earlier value.
				mBriterioProps.PhFlash(PIn, hIn, ref TFlash, ref rhoFlash, ref qFlash, mRefrigerant);
				TIn = TFlash;
				mrhoIn = rhoFlash;
				qIn = qFlash;
				double rho = mrhoIn;
				mRefHTCInputs.Density = rho;
				mRefHTCInputs.Temperature = TIn;
				mRefHTCInputs.Pressure = PIn;
				mRefHTCInputs.Molar = mBriterioProps.MWRefprop(mRefrigerant);
				// Quality exactly 0 puts TSat 0.5 below TIn, and any other saturated or
				// single-phase value puts it 0.5 above; in the two-phase case it sits 1.99 below.
				if (qIn >= 1 || qIn <= 0)
				{ //saturated state
					if (qIn == 0)
					{
						TSat = TIn - 0.5;
					}
					else
					{
						TSat = TIn + 0.5;
					}
					mRefHTCInputs.Viscosity = mBriterioProps.muTrho(TIn, mrhoIn, mRefrigerant);
				}
				else
				{ //two-phase state
					TSat = TIn - 1.99;
					mRefHTCInputs.Quality = qIn;
					FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, PIn, mRefHTCInputs);
				}
			}
			// Without a phase change one correlation covers the whole Length, chosen only from the
			// inlet quality.
			if (!SegmentHasPhaseChange)
			{  //the refrigerant is all in the same phase so compute the pressure drop quickly with fewer queries to RefProp
				if (qIn <= 0)
				{  //all liquid
					dP = mCorrelations.GetRLDP(mRefHTCInputs);
				}
				else if (qIn >= 1)
				{  //all vapor
					dP = mCorrelations.GetRVDP(mRefHTCInputs);
				}
				else
				{ //all two - phase
					dP = mCorrelations.GetRTPDP(mRefHTCInputs);
				}
			}
			else
			{  //the refrigerant is in multiple phases so calculate the effective pressure drop
				double dPL, dP2=0.0, dPV; //liquid, 2-phase, and vapor pressure losses in the considered segment subdivision in [kPa]
				// The pressure after each part is the start pressure of the next, so parts are
				// evaluated in flow order: liquid, then two-phase, then vapor.
				if (qIn <= 0)
				{
					//all liquid
					mRefHTCInputs.SegmentLength = mSegLengthLiquid;
					dPL = mCorrelations.GetRLDP(mRefHTCInputs);
					double dP1 = PIn - dPL;  //pressure downstream of the liquid segment
					TSat = mBriterioProps.Tsat(dP1, mRefrigerant);  //saturation temperature downstream of the liquid segment
					mRefHTCInputs.SegmentLength = mSegLength2Phase;
					// Quality 0.01 places the two-phase properties just past the liquid side of
					// the dome, since the flow has only just started to evaporate.
					mRefHTCInputs.Quality = 0.01;
					FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, dP1, mRefHTCInputs);
					dP2 = mCorrelations.GetRTPDP(mRefHTCInputs);
					if (mSegLengthVapor > 0)
					{
						dP1 = dP1 - dP2;  //pressure downstream of the two-phase segment
						TSat = mBriterioProps.Tsat(dP1, mRefrigerant);  //saturation temperature downstream of the 2-phase segment
						// Tsat plus 1 keeps the property lookup inside the vapor region;
						// evaluating exactly at saturation would give a two-phase state.
						TSat = TSat + 1;  //shift to superheated territory
						mRefHTCInputs.SegmentLength = mSegLengthVapor;
						FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, dP1, TSat, qIn, mRefHTCInputs);
						dPV = mCorrelations.GetRVDP(mRefHTCInputs);
					}
					else
					{
						dPV = 0.0;
					}
				}
				else if (qIn >= 1)
				{
					//all vapor
					mRefHTCInputs.SegmentLength = mSegLengthVapor;
					dPV = mCorrelations.GetRVDP(mRefHTCInputs);
					double dP1 = PIn - dPV;  //pressure downstream of the vapor segment
					TSat = mBriterioProps.Tsat(dP1, mRefrigerant);  //saturation temperature downstream of the vapor segment
					mRefHTCInputs.SegmentLength = mSegLength2Phase;
					// Quality 0.99 places the two-phase properties just inside the vapor side,
					// since the flow has only just started to condense.
					mRefHTCInputs.Quality = 0.99;
					FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, dP1, mRefHTCInputs);
					dP2 = mCorrelations.GetRTPDP(mRefHTCInputs);
					if (mSegLengthLiquid > 0)
					{
						dP1 = dP1 - dP2;  //pressure downstream of the two-phase segment
						TSat = mBriterioProps.Tsat(dP1, mRefrigerant);  //saturation temperature downstream of the 2-phase segment
						// Tsat minus 1 keeps the property lookup inside the subcooled liquid
						// region.
						TSat = TSat - 1;  //shift to subcooled territory
						mRefHTCInputs.SegmentLength = mSegLengthLiquid;
						FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, dP1, TSat, qIn, mRefHTCInputs);
						dPL = mCorrelations.GetRLDP(mRefHTCInputs);
					}
					else
					{
						dPL = 0.0;
					}
				}
				//...so, we are already in the 2-phase region, just check it the TUBE is all 2-phase or not
				else
				{
					mRefHTCInputs.SegmentLength = mSegLength2Phase;
					dP2 = mCorrelations.GetRTPDP(mRefHTCInputs);
					double dP1 = PIn - dP2;
					TSat = mBriterioProps.Tsat(dP1, mRefrigerant);
					// With a two-phase inlet only one single-phase tail is counted: liquid when
					// mSegLengthLiquid is positive, otherwise vapor, whose correlation still runs
					// when mSegLengthVapor is zero.
					if (mSegLengthLiquid > 0)
					{  //we have liquid refrigerant
						//subcooled territory
						TSat = TSat - 1;
						mRefHTCInputs.SegmentLength = mSegLengthLiquid;
						mBriterioProps.TransPT(dP1, TSat, ref rhol, ref mul, ref kl, ref pl, mRefrigerant);
						mRefHTCInputs.LiquidDensity = rhol;
						mRefHTCInputs.LiquidViscosity = mul;
						mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
						mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
						mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TSat, mRefHTCInputs.LiquidDensity, mRefrigerant);
						dPL = mCorrelations.GetRLDP(mRefHTCInputs);
						dPV = 0.0;
					}
					else
					{  //otherwise: vapor tube length for super heated
						dPL = 0.0;
						TSat = TSat + 1;
						mRefHTCInputs.SegmentLength = mSegLengthVapor;
						mBriterioProps.TransPT(dP1, TSat, ref rhov, ref muv, ref kv, ref pv, mRefrigerant);
						mRefHTCInputs.VaporDensity = rhov;
						mRefHTCInputs.VaporViscosity = muv;
						mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
						mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
						// Surface tension here is looked up with the LiquidDensity value already
						// held in mRefHTCInputs, not with the vapor density just computed.
						mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TSat, mRefHTCInputs.LiquidDensity, mRefrigerant);
						dPV = mCorrelations.GetRVDP(mRefHTCInputs);
					}
				}
				// Parts with zero length add 0 kPa; for example dPL 2.0, dP2 5.5 and dPV 0 give dP
				// 7.5 and POut equal to PIn minus 7.5.
				dP = dPL + dP2 + dPV;
			}
			//...and post-process the output segment hydraulic variables
			POut = PIn - dP;
			if (POut <= 0)
			{
				throw new ApplicationException("Tube-" + TubeIndex + ",Segment-" + Index + " Negative outlet pressure in segment hydraulic calculation,");
			}
		}

		#endregion
	}
}
