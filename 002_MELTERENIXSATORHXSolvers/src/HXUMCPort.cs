using System;
using System.Diagnostics;

using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// One refrigerant port of an element; Energy solves it as single-phase (state 1) or two-phase
	/// (state 2) from the state set by UpdatePortInletProperties.
	/// </summary>
	public class HXUMCPort : HXUMCPortBase
	{
		#region Default Constructor
		public HXUMCPort()
		{
		}
		#endregion
		#region Energy

		private void EnergyPr()
		{
			// Stays 0 unless UpdatePortInletProperties sets it; any value other than 1 or 2 skips
			// both solvers and goes straight to the outlet and charge updates.
			int state=0;

			

			PopulateSegmentProperties(mRefHTCInputs);
			UpdatePortInletProperties(ref state, mRefHTCInputs);

			// Seven slots are shared by both solvers; slot 4 is an input only for the two-phase
			// case and an output (bottom air temperature) in both.
			double[] xInVC = new double[7];
			double[] xOutVC = new double[7];

			//Identify the State of the outlet
			switch(state)
			{
				case 1:
					// The local HTC is taken here only when the correlation needs no wall
					// temperature; otherwise the earlier value of mRLocalHTC is kept.
					if((RInlet.q<=0) && (!RLHTC_NeedsTWall))
					{
						mRLocalHTC=mCorrelations.GetRLHTC(mRefHTCInputs);
					}
					if((RInlet.q>=1) && (!RVHTC_NeedsTWall))
					{
						mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);
					}

					// A length of 1 here, with the real length set on the correlation inputs.
					xInVC[0] = 1;							//segment length
					xInVC[1] = AirTopIn.T;					//AODB
					xInVC[2] = RInlet.T;					//Refr temperature
					xInVC[3] = RInlet.h;					//Inlet enthalpy
					xInVC[5] = AirBottomIn.T;					//AODB
					HOut_1ph(xInVC, xOutVC);				//Particular ckt calculation

					// Stays 0 when the quality lies strictly between 0 and 1, so such an inlet
					// keeps its pressure in this branch.
					double DP = 0;
					if(RInlet.q <= 0)
						DP = mCorrelations.GetRLDP(mRefHTCInputs);
					else if(RInlet.q >= 1)
						DP = mCorrelations.GetRVDP(mRefHTCInputs);

					AirTopOut.T = xOutVC[1];					// AQDB
					AirBottomOut.T = xOutVC[4];					// AQDB
					// The outlet pressure is not checked for being positive here, unlike the
					// two-phase branch.
					ROutlet.P = RInlet.P - DP;					//Outlet pressure
					ROutlet.T = xOutVC[2];						//Outlet temp
					RHTC = mRLocalHTC;							//refrigerant heat transfer coefficient
					mHeatload = xOutVC[0];						//Heatload
					ROutlet.h = xOutVC[3];						//Outlet Enthalpy

					if(mUseSubdividedSegmentModel)
						SubdivideSegmentPhase1(xInVC);
					break;
				case 2:
					//calculate the fraction length
					mRefHTCInputs.SegmentLength = Length;

					xInVC[0] = 1;							//segment length
					xInVC[1] = AirTopIn.T;						//AIDB
					xInVC[2] = RInlet.T;					// TsatV
					xInVC[3] = RInlet.h;					//Inlet enthalpy
					xInVC[5] = AirBottomIn.T;						//AIDB
					// The previous heat load is turned into a flux over both faces: for example a
					// load of 100 with mPortAi of 0.01 gives 100/(2*0.01) = 5000.
					xInVC[4] = System.Math.Abs(HeatLoad)/(2*mPortAi);	//Heat flux of a particular ckt
					HOut_2ph(xInVC, xOutVC);				//Particular ckt calculation			

					// HeatLoad is overwritten here, so the flux above always comes from the result
					// of the previous call.
					HeatLoad  = xOutVC[0];					//Heatload
					AirTopOut.T = xOutVC[1];					// AQDB
					ROutlet.h = xOutVC[3];					//Outlet Enthalpy
					AirBottomOut.T = xOutVC[4];					// AQDB
					
					//calculate the DP
					double dP = mCorrelations.GetRTPDP(mRefHTCInputs);
					
					// A NaN pressure drop would spread silently into the outlet pressure and every
					// element downstream, so the solve stops here.
					if(double.IsNaN(dP))
					{
						if(TraceDetails!=null)
							Trace.WriteLineIf(TraceDetails.TraceWarning,"HTCDPStruct : " );
						mRefHTCInputs.WriteTrace();
						throw new ApplicationException();
					}

					ROutlet.P = RInlet.P - dP;

					// A zero or negative outlet pressure has no meaning for the property calls
					// that follow, so the solve stops with the pressure drop traced.
					if(ROutlet.P<=0)
					{
						mRefHTCInputs.WriteTrace();
						Trace.WriteLine("Calculated Pressure Drop :" + dP.ToString());
						throw new ApplicationException();
					}

					//subdivide the segment
					if(mUseSubdividedSegmentModel)
						SubdivideSegmentPhase2(xInVC);
					break;

			}//switch
			// The outlet update has to come before the charge and phase-wise values so that both
			// see this port's outlet state.
			UpdateOutletProperties();
			CalculateCharge();
			AssignPhaseWiseValues();

		}


		#endregion

		#region IHXSegment Members

		public override void Energy()
		{
			EnergyPr();
		}

		#endregion
	}
}
