using System;
using System.Collections.Generic;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Diagnostics;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    ///  Provides helper methods for access to the correlations library
    /// </summary>
    public class CorrelationsHelper
    {
        #region Refrigerant Side Correlations

        /// <summary>
        /// Fills the inputs shared by the liquid, two-phase and vapour sets; all three currently
        /// receive identical values.
        /// </summary>
        private static void FillCommonTFInput(HXData hxData, RefrigerantHTCDPInputs inp)
        {
            // For round tubes the port hydraulic diameter equals the tube inner diameter.
            inp.TubeID = inp.TubePortHydraulicDiameter = hxData.TubeFinGeometryData.TubeID;
            // Circular cross-section pi*D^2/4; for example a 0.008 m ID gives about 5.03e-5 m^2.
            inp.TubePortCrossSectionArea = Math.PI * inp.TubeID * inp.TubeID * 0.25;
            if (hxData.InletStreams != null && hxData.InletStreams.Count > 0)
            {
                // Only the first inlet stream is used; with no inlet streams the mass flow rate is
                // zero rather than an error.
                inp.MassFlowRate = hxData.InletStreams[0].StreamState.MassFlowRate;
            }
            else
            {
                inp.MassFlowRate = 0.0;
            }
            inp.Refrigerant = hxData.FlowData.TubeSideFluid;
        }

        /// <summary>
        /// Validates the refrigerant side correlations.
        /// </summary>
        /// <param name="hxData">The HX data.</param>
        /// <returns></returns>
        public static List<Message> ValidateRefrigerantSideCorrelations(HXData hxData)
        {
            List<Message> msgs = new List<Message>();
            // Builds all three phase input sets and passes them to the validator in liquid,
            // two-phase, vapour order.
            msgs.AddRange(HXCorrelationValidator.ValidateRefrigerantSideCorrelations(hxData, GetTFRLInputs(hxData), GetTFRTPInputs(hxData), GetTFRVInputs(hxData)));
            return msgs;
        }

        

        /// <summary>
        /// Gets the T-F refrigerant HTC, DP inputs (liquid).
        /// </summary>
        /// <param name="hxData">The HX data.</param>
        /// <returns></returns>
        public static RefrigerantHTCDPInputs GetTFRLInputs(HXData hxData)
        {
            RefrigerantHTCDPInputs inp = new RefrigerantHTCDPInputs();
            FillCommonTFInput(hxData, inp);
            return inp;

        }

        /// <summary>
        /// Gets the T-F refrigerant HTC, DP inputs (two-phase).
        /// </summary>
        /// <param name="hxData">The HX data.</param>
        /// <returns></returns>
        public static RefrigerantHTCDPInputs GetTFRTPInputs(HXData hxData)
        {
            RefrigerantHTCDPInputs inp = new RefrigerantHTCDPInputs();
            FillCommonTFInput(hxData, inp);
            return inp;
        }

        /// <summary>
        /// Gets the T-F refrigerant HTC, DP inputs (vapor)
        /// </summary>
        /// <param name="hxData">The HX data.</param>
        /// <returns></returns>
        public static RefrigerantHTCDPInputs GetTFRVInputs(HXData hxData)
        {
            RefrigerantHTCDPInputs inp = new RefrigerantHTCDPInputs();
            FillCommonTFInput(hxData, inp);
            return inp;
        }


        #endregion

        #region Air Side Correlations

        /// <summary>
        /// Gets the air HTC, DP inputs for a typical TF coil.
        /// </summary>
        /// <param name="hxData">The HX data.</param>
        /// <returns></returns>
        public static AirHTCDPInputs GetTFAHTCDPInputs(HXData hxData)
        {
            AirHTCDPInputs inp = new AirHTCDPInputs();
            // Only the fin type is filled; every other air-side input stays at its default.
            inp.FinType = hxData.FinData.FinType;

            return inp;
        }
        #endregion
    }
}
