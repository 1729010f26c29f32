/*
 * Runs a segment's energy pass by driving each of its ports, then rolling their results up into
 * segment totals and averages. Ports are used from index 1 to Count − 1, and each gets an equal
 * share of the segment mass flow. When port air propagation is on, ports are solved in order and
 * each port's top and bottom outlet air becomes the next port's inlet air, so loop order is
 * air-flow order. The hydraulic pass does nothing at this level.
 */
using MELTEREN.Fluids;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXUMCResSegment : HXUMCResSegmentBase
    {
        #region Constructor
        public HXUMCResSegment()
        {}

        #endregion

        #region Public Functions
        public override void Energy()
        {
            EnergyPr();
        }

        public override void Hydraulic()
        {
            HydraulicPr();
        }

        private void HydraulicPr()
        {}

        private void EnergyPr()
        {
            // Index 0 is skipped, so a list of 4 entries gives 3 ports; with a segment flow of
            // 0.03, each port gets 0.01.
            int num_port = Ports.Count-1;
            double m_temp;
       
            if (!mSegmentInputs.EnablePortAirPropagation)
            {
                for (int i = 1; i <= num_port; i++)
                {
                    Ports[i].TubeIndex = TubeIndex;
                    
                    m_temp = MassflowRate / (float)num_port;

                    Ports[i].MassflowRate = m_temp;
                    Ports[i].Energy();
                }
            }
            else
            {
                for (int i = 1; i <= num_port; i++)
                {
                    Ports[i].TubeIndex = TubeIndex;
                    m_temp = MassflowRate / (float)num_port;
                    Ports[i].MassflowRate = m_temp;

                    Ports[i].Energy();

                    // The last port has no successor, so its outlet air goes nowhere.
                    if (i + 1 <= num_port)
                    {
                        Ports[i + 1].AirTopIn.T = Ports[i].AirTopOut.T;
                        Ports[i + 1].AirTopIn.HR = Ports[i].AirTopOut.HR;
                        Ports[i + 1].AirTopIn.h = Ports[i].AirTopOut.h;
                        // Moist-air flow is dry-air flow times (1 + humidity ratio): an HR of 0.01
                        // and a dry flow of 0.5 give 0.505.
                        Ports[i + 1].AirTopIn.MassFlowRateAir = ((Ports[i].AirTopOut.HR + 1.0f) / 1.0f) * Ports[i + 1].AirTopIn.MassFlowRateAirDry;

                        Ports[i + 1].AirBottomIn.T = Ports[i].AirBottomOut.T;
                        Ports[i + 1].AirBottomIn.HR = Ports[i].AirBottomOut.HR;
                        Ports[i + 1].AirBottomIn.h = Ports[i].AirBottomOut.h;
                        Ports[i + 1].AirBottomIn.MassFlowRateAir = ((Ports[i].AirBottomOut.HR + 1.0f) / 1.0f) * Ports[i + 1].AirBottomIn.MassFlowRateAirDry;
                    }
                }
            }


            // Outlet mixing needs every port to be solved first.
            UpdateOutletProperties();

            double heatLoad_temp = 0;
            double sensibleHeatLoad_temp = 0;
            double latentHeatLoad_temp = 0;
            double charge_temp = 0;
            double condensate_temp = 0;
            double tubeCondensate_temp = 0;

            SumPortProperties(ref heatLoad_temp, ref sensibleHeatLoad_temp, ref latentHeatLoad_temp,
                              ref charge_temp, ref condensate_temp, ref tubeCondensate_temp);

            HeatLoad = heatLoad_temp;
            SensibleHeatLoad = sensibleHeatLoad_temp;
            LatentHeatLoad = latentHeatLoad_temp;
            Charge = charge_temp;
            Condensate = condensate_temp;
            TubeCondensate = tubeCondensate_temp;

            double ahtc_temp = 0;
            double etas_temp = 0;
            double re_temp = 0;
            double Rhtc_temp = 0;

            AvgPortProperties(ref ahtc_temp, ref etas_temp, ref re_temp, ref Rhtc_temp);
            AHTC = ahtc_temp;
            FinEffectiveness = etas_temp;
            RHTC = Rhtc_temp;
            RRe = re_temp;
        }
        #endregion
    }
}
