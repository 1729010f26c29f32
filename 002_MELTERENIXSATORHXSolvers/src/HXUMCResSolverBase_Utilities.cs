/*
 * Writes a tab-separated energy balance report for every port, for testing. energybalancecheck
 * opens a report named with the current time. It writes one line per port with the refrigerant
 * load, the combined top and bottom air load, their difference and the relative imbalance, then
 * closes the report through LHDispose. The writer lives in a field, so it must be opened before
 * any line is written.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Geometry;
using System.IO;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public partial class HXUMCResSolverBase
    {
        #region Testing HX Solvers

        /// <summary>
        /// Report writer shared by the three methods. It is null until the opening method runs, and
        /// null again after LHDispose.
        /// </summary>
        StreamWriter sw2;

        /// <summary>
        /// Opens the port energy balance report file and writes its header.
        /// </summary>
        public void LHtesting20110505()
        {
            sw2 = new StreamWriter(string.Format("C:\\temp\\201106010AllPORTS_energybalance-{0}.txt", DateTime.Now.ToString("HHmmss")));
            string outputstring;
            outputstring = string.Format("Q_ref\tQ_air\tDifference\timbalance\ttube\tseg\tport");
            sw2.WriteLine(outputstring);
        }

        /// <summary>
        /// Closes the port energy balance report file.
        /// </summary>
        public void LHDispose()
        {
            // Throws if no report is open.
            sw2.Close();
            sw2 = null;
        }

        /// <summary>
        /// Energy balance check
        /// </summary>
        public void energybalancecheck()
        {
            LHtesting20110505();
            string outputstring;

            for (int i = 1; i <= NTubes; i++)
            {
                for (int j = 1; j <= NSegs; j++)
                    for (int k = 1; k <= Tubes[i].Segments[j].Ports.Count - 1; k++)
                    {
                        // Air loads are inlet minus outlet enthalpy times inlet moist flow. The
                        // refrigerant load is outlet minus inlet enthalpy times port flow, so both
                        // are positive when heat passes from air to refrigerant.
                        double Qatop = (Tubes[i].Segments[j].Ports[k].AirTopIn.h - Tubes[i].Segments[j].Ports[k].AirTopOut.h) * Tubes[i].Segments[j].Ports[k].AirTopIn.MassFlowRateAir;
                        double Qabot = (Tubes[i].Segments[j].Ports[k].AirBottomIn.h - Tubes[i].Segments[j].Ports[k].AirBottomOut.h) * Tubes[i].Segments[j].Ports[k].AirBottomIn.MassFlowRateAir;
                        double Qa = Qatop + Qabot;
                        double Qr = (Tubes[i].Segments[j].Ports[k].ROutlet.h - Tubes[i].Segments[j].Ports[k].RInlet.h) * Tubes[i].Segments[j].Ports[k].MassflowRate;
                        double diff = Qr - Qa;
                        double avg = 0.5 * (Qa + Qr);
                        // Imbalance is relative to the mean: Qr 105 and Qa 95 give 10 / 100 = 0.1.
                        // Loads that sum to zero give a division by zero.
                        double imbalance = diff / avg;
                        outputstring = string.Format("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}", Qr, Qa, diff, imbalance, i, j, k);

                        sw2.WriteLine(outputstring);
                    }
            }
            LHDispose();
        }
        #endregion
    }
}
