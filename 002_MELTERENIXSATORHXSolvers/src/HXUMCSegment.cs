namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// This is a class which is used by UMC models. It contains multiple ports to form an element
	/// which is used in a heat exchanger.
	/// </summary>
	public class HXUMCSegment : HXUMCSegmentBase
	{
		
		#region Energy
		
		/// <summary>
		/// This is a function which is used to calculate the Energy of the element.
		/// </summary>		
		private void EnergyPr()
		{
			// Slot 0 is not a port, so the count leaves it out.
			int portCount = Ports.Count -1;
			if(!mSegmentInputs.EnablePortAirPropagation)
			{
				for(int i=1; i<=portCount; i++)
				{
					//solve
					Ports[i].TubeIndex = TubeIndex;
					// Every port gets an equal share of the element flow. For example, 0.04 kg/s
					// over 4 ports gives 0.01 each.
					Ports[i].MassflowRate = MassflowRate/(float)(portCount);
					Ports[i].Energy();
				}
			}
			else
			{
				//solve

				for(int i=1; i<=portCount; i++)
				{
					Ports[i].TubeIndex = TubeIndex;
					Ports[i].MassflowRate = MassflowRate/(float)(portCount);
					Ports[i].Energy();

					//increment & update the air on ports
					if ((i+1) <= portCount)
					{
						// The air leaving port i is the air entering port i+1, so the ports must
						// be solved in order from 1 upward.
						Ports[i+1].AirTopIn.T = Ports[i].AirTopOut.T;
						Ports[i+1].AirTopIn.HR = Ports[i].AirTopOut.HR;
						Ports[i+1].AirTopIn.h = Ports[i].AirTopOut.h;
						// Moist air mass flow is dry flow times (1 + humidity ratio). For example,
						// dry 0.5 kg/s at HR 0.01 gives 0.505 kg/s.
						Ports[i+1].AirTopIn.MassFlowRateAir = (Ports[i].AirTopOut.HR + 1) /(1)* Ports[i+1].AirTopIn.MassFlowRateAirDry;
						Ports[i+1].AirBottomIn.T = Ports[i].AirBottomOut.T;
						Ports[i+1].AirBottomIn.HR = Ports[i].AirBottomOut.HR;
						Ports[i+1].AirBottomIn.h = Ports[i].AirBottomOut.h;
						Ports[i+1].AirBottomIn.MassFlowRateAir = (Ports[i].AirBottomOut.HR + 1) / (1) * Ports[i+1].AirBottomIn.MassFlowRateAirDry;

					}//if

				}
			}

			// The outlet is mixed from the port results, so it must come after every port has been
			// solved.
			UpdateOutletProperties();

			double heatLoad=0, sensibleHeatLoad=0;
			double latentHeatLoad=0, charge=0;
			double condensate=0, tubeCondensate=0;

			SumPortProperties(ref heatLoad, ref sensibleHeatLoad,
				ref latentHeatLoad,ref charge,ref condensate, ref tubeCondensate);

			HeatLoad = heatLoad;
			SensibleHeatLoad = sensibleHeatLoad;
			LatentHeatLoad = latentHeatLoad;
			Charge = charge;
			Condensate = condensate;
			TubeCondensate = tubeCondensate;


			double ahtc = 0, finEffectiveness = 0;
			double sRRe = 0, sRHTC = 0;

			AvgPortProperties(ref ahtc, ref finEffectiveness,
				ref sRRe,ref sRHTC);

			AHTC = ahtc;
			FinEffectiveness = finEffectiveness;
			RHTC = sRHTC;
			RRe = sRRe;
		}

        #endregion

        #region Hydraulic

        /// <summary>
        /// This functions determines the hydraulics for the element.
        /// </summary>		
		private void HydraulicPr()
		{
			
		}

        #endregion

		#region IHXSegment Members

		/// <summary>
		/// This function determines the Heat Load of the element.
		/// </summary>
		public override void Energy()
		{
			EnergyPr();
		}

		/// <summary>
		/// This function determines the Hydraulic Characteristics of the element.
		/// </summary>
		public override void Hydraulic()
		{
			HydraulicPr();
		}

		#endregion
    }
}
