/*
 * Computes refrigerant pressure drops in headers and the refrigerant charge they hold.
 * CalculateHeaderEntryExitDP gives the expansion or contraction loss where the connecting tube
 * meets a header. CalculateHeaderDP marches along an inlet, outlet or intermediate header in steps
 * whose mass flow falls or rises tube by tube. CalculateContractionDP gives the loss from a header
 * into one tube's ports. Each step picks a liquid, vapor or two-phase correlation by the quality
 * from a pressure-enthalpy flash, which some single-phase fluids skip. CalculateAllHeadersCharge
 * mixes the states of each header's connected tubes by mass flow and turns header volume into
 * charge, using a void fraction correlation when the mix is two-phase.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.Geometry;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Solver implementation for Microchannel
    /// </summary>
    public partial class HXUMCResSolverBase
    {
        /// <summary>
        /// Calculates the entry expansion (inlet header) or exit contraction (outlet header) pressure drop.
        /// </summary>
        protected double CalculateHeaderEntryExitDP(HXHeader hdr)
        {
            double expansionDP = 0.0;
            double contractionDP = 0.0;
            RefrigerantHTCDPInputs inputs = new RefrigerantHTCDPInputs();
            // A header with no connecting tube or no header diameter gives zero loss without any
            // property call.
            if (hdr.ConnectingTubeID == 0.0 || hdr.HeaderDiameter == 0.0)
            {
                return 0.0;
            }
            // Properties come from the header's stream state, and inputs.Quality is passed to the
            // correlation as the quality argument.
            HXSegment.FillPressureDropProperties(inputs, mBRITERIOProps, mRefrigerant, hdr.StreamState.Pressure, hdr.StreamState.Enthalpy, hdr.StreamState.Temperature);
            inputs.MassFlowRate = hdr.StreamState.MassFlowRate;
            inputs.ConnectingTubeID = hdr.ConnectingTubeID;
            inputs.HeaderID = hdr.HeaderDiameter;
            // Only one term can be nonzero: inlet headers give the expansion, outlet headers the
            // contraction, and any other type returns 0.
            if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
            {
                expansionDP = HXTFMCCorrelations.GetHeaderEntryExpansionDP(mCorrelations, inputs, inputs.Quality);
            }
            else if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
            {
                contractionDP = HXTFMCCorrelations.GetHeaderExitContractionDP(mCorrelations, inputs, inputs.Quality);
            }
            return contractionDP + expansionDP;
        }

        /// <summary>
        /// Both wrappers run the same routine, so the header type, not the method called, decides
        /// which loss is computed.
        /// </summary>
        protected double CalculateHeaderEntryExpansionDP(HXHeader hdr)
        {
            return CalculateHeaderEntryExitDP(hdr);
        }

        protected double CalculateHeaderExitContractionDP(HXHeader hdr)
        {
            return CalculateHeaderEntryExitDP(hdr);
        }

        /// <summary>
        /// No expansion loss is computed at this level.
        /// </summary>
        protected virtual double CalculateExpansionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            return 0.0;
        }

        /// <summary>
        /// Calculates the pressure drop along a header.
        /// inHeaderData holds the number of upstream tubes, the number of downstream tubes and the header number.
        /// </summary>
        protected virtual double CalculateHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            // A header without an inner diameter gives no loss.
            if (HeaderDPInputs.HeaderID <= 0.0)
            {
                return 0.0;
            }
            int nUp = inHeaderData[0];
            int nDown = inHeaderData[1];
            // The march covers (n + 1) / 2 tube steps: 7 downstream tubes give 4 steps, and 8
            // tubes also give 4.
            int midUpstreamTube = (nUp + 1) / 2;
            int midDownstreamTube = (nDown + 1) / 2;
            double inletPressure = HeaderDPInputs.Pressure;
            double pressure = inletPressure;
            // The header is treated as a round pipe. Its hydraulic diameter equals HeaderID and
            // its area is pi D² / 4, so D = 20 mm gives 3.14e-4 m².
            HeaderDPInputs.TubeID = HeaderDPInputs.HeaderID;
            HeaderDPInputs.TubePortHydraulicDiameter = HeaderDPInputs.TubeID;
            HeaderDPInputs.TubePortCrossSectionArea = Math.PI / 4.0 * HeaderDPInputs.TubeID * HeaderDPInputs.TubeID;

            HXHeader header = new HXHeader();
            // The header is found by number. With no match a default HXHeader is used, and with
            // several matches the last one wins.
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderNumber == inHeaderData[2])
                    header = (HXHeader)hdr.Clone();
            }

            // Header length is the Y span of tube centres: over upstream tubes for outlet headers,
            // and over downstream tubes for inlet headers. The 0 and 1000 start values work for
            // centres between them. CalculateIntermediateHeaderDP sets its own lengths.
            double maxY = 0.0;
            double minY = 1000.0;
            if (header.HeaderType == HXTubeEndHeaderType.Outlet)
            {
                foreach (int tube in header.UpStreamTubes)
                {
                    MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                    if (info.CenterLocation.Y > maxY)
                        maxY = info.CenterLocation.Y;
                    if (info.CenterLocation.Y < minY)
                        minY = info.CenterLocation.Y;
                }
            }
            if (header.HeaderType == HXTubeEndHeaderType.Inlet)
            {
                foreach (int tube in header.DownStreamTubes)
                {
                    MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                    if (info.CenterLocation.Y > maxY)
                        maxY = info.CenterLocation.Y;
                    if (info.CenterLocation.Y < minY)
                        minY = info.CenterLocation.Y;
                }
            }
            HeaderDPInputs.SegmentLength = maxY - minY;
            // No upstream tubes means an inlet header, no downstream tubes means an outlet header,
            // and tubes on both sides mean an intermediate one.
            if (nUp == 0)
            {
                pressure -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, midDownstreamTube, nDown);
            }
            else if (nDown == 0)
            {
                pressure -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, midUpstreamTube, nUp);
            }
            else
            {
                pressure -= CalculateIntermediateHeaderDP(inHeaderData, HeaderDPInputs, midUpstreamTube, midDownstreamTube, nUp, nDown);
            }
            // Returns the drop as a positive number: inlet pressure minus the marched pressure.
            return inletPressure - pressure;
        }

        private double CalculateInletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidDownstreamTube, int Ndown)
        {
            double inletPressure = HeaderDPInputs.Pressure;
            double massFlow = HeaderDPInputs.MassFlowRate;
            // Flow is split evenly over the downstream tubes, and each step uses the flow still in
            // the header. Example: 1 kg/s and 4 tubes give 2 steps, at 1.0 and 0.75 kg/s.
            double massPerTube = massFlow / Ndown;
            double pressure = HeaderDPInputs.Pressure;
            //The flow decreases as each downstream tube takes its share.
            for (int k = 0; k < MidDownstreamTube; k++)
            {
                HeaderDPInputs.MassFlowRate = massFlow;
                // Each step starts at the pressure left by the one before, so properties follow
                // the falling pressure.
                HeaderDPInputs.Pressure = pressure;
                pressure -= CalculateCommonHeaderDP(HeaderDPInputs);
                massFlow -= massPerTube;
            }
            return inletPressure - pressure;
        }

        private double CalculateCommonHeaderDP(RefrigerantHTCDPInputs headerDPInputs)
        {
            double dp = 0.0;
            double pressure = headerDPInputs.Pressure;
            double temperature = headerDPInputs.Temperature;
            double density = 0.0;
            double enthalpy = headerDPInputs.Enthalpy;
            double quality = 0.0;
            // Single-phase non-REFPROP fluids skip the flash and take quality -1 with the input
            // temperature. All other fluids get temperature, density and quality from a
            // pressure-enthalpy flash.
            if (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
            {
                quality = -1.0;
                temperature = headerDPInputs.Temperature;
            }
            else
            {
                double extra = 0.0;
                HXFluidPropertiesHelper.PhFlash(mBRITERIOProps, pressure, enthalpy, ref temperature, ref density, ref quality, ref extra, mRefrigerant);
            }
            // Quality at or below 0 takes the liquid correlation, including subcooled states and
            // the -1 marker. Quality at or above 1 takes the vapor correlation, and anything
            // between takes the two-phase one.
            if (quality <= 0.0)
            {
                // Glycols and single-phase non-REFPROP fluids take density and viscosity from
                // pressure-temperature properties. For fluids that skipped the flash, the flash
                // density would still be 0.
                if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                {
                    double ptDensity = 0.0;
                    double ptEnthalpy = 0.0;
                    double ptConductivity = 0.0;
                    double ptViscosity = 0.0;
                    double ptSpecificHeat = 0.0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBRITERIOProps, mRefrigerant, pressure, temperature, ref quality, ref ptDensity, ref ptEnthalpy, ref ptViscosity, ref ptConductivity, ref ptSpecificHeat);
                    headerDPInputs.Density = ptDensity;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = ptViscosity;
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                else
                {
                    headerDPInputs.Density = density;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = mBRITERIOProps.muPT(pressure, temperature, mRefrigerant);
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                dp = mCorrelations.GetRLHeaderDP(headerDPInputs);
            }
            else if (quality >= 1.0)
            {
                headerDPInputs.Density = density;
                headerDPInputs.VaporDensity = headerDPInputs.Density;
                headerDPInputs.Viscosity = mBRITERIOProps.muPT(pressure, temperature, mRefrigerant);
                headerDPInputs.VaporViscosity = headerDPInputs.Viscosity;
                dp = mCorrelations.GetRVHeaderDP(headerDPInputs);
            }
            else
            {
                // In two-phase, saturated liquid and vapor density and viscosity at the pressure
                // come from TransfP and TransgP. Surface tension uses the flash temperature with
                // the liquid density.
                headerDPInputs.Quality = quality;
                headerDPInputs.Density = density;
                double satRho = 0.0;
                double satMu = 0.0;
                double satConductivity = 0.0;
                double satT = 0.0;
                mBRITERIOProps.TransfP(pressure, ref satT, ref satRho, ref satMu, ref satConductivity, mRefrigerant);
                headerDPInputs.LiquidDensity = satRho;
                headerDPInputs.LiquidViscosity = satMu;
                mBRITERIOProps.TransgP(pressure, ref satT, ref satRho, ref satMu, ref satConductivity, mRefrigerant);
                headerDPInputs.VaporDensity = satRho;
                headerDPInputs.VaporViscosity = satMu;
                headerDPInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(temperature, headerDPInputs.LiquidDensity, mRefrigerant);
                dp = mCorrelations.GetRTPHeaderDP(headerDPInputs);
            }
            // A NaN or infinite drop throws before it can enter the marched pressure.
            if (double.IsNaN(dp) || double.IsInfinity(dp))
            {
                throw new ApplicationException("HXMCSolver.CalculateCommonHeaderDP: NaN or Infinity dp returned from correlation.");
            }
            return dp;
        }

        private double CalculateOutletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidUpstreamTube, int Nup)
        {
            double inletPressure = HeaderDPInputs.Pressure;
            double pressure = HeaderDPInputs.Pressure;
            double massFlow = 0.0;
            // Flow builds up tube by tube, but drops are taken only from MidUpstreamTube on.
            // Example: 1 kg/s over 4 tubes with MidUpstreamTube 2 gives steps at 0.5, 0.75 and 1.0
            // kg/s.
            double massPerTube = HeaderDPInputs.MassFlowRate / Nup;
            //The flow increases as each upstream tube adds its share.
            for (int k = 1; k <= Nup; k++)
            {
                massFlow += massPerTube;
                if (k >= MidUpstreamTube)
                {
                    HeaderDPInputs.MassFlowRate = massFlow;
                    HeaderDPInputs.Pressure = pressure;
                    pressure -= CalculateCommonHeaderDP(HeaderDPInputs);
                }
            }
            return inletPressure - pressure;
        }

        private double CalculateIntermediateHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidUpstreamTube, int MidDownStreamTube, int Nup, int Ndown)
        {
            double inletPressure = HeaderDPInputs.Pressure;
            double pressure = HeaderDPInputs.Pressure;
            // The header is looked up again by number, the same way as in CalculateHeaderDP.
            HXHeader header = new HXHeader();
            foreach (HXHeader hdr in mHXData.Headers)
            {
                if (hdr.HeaderNumber == inHeaderData[2])
                    header = (HXHeader)hdr.Clone();
            }

            //Collecting part along the upstream tubes.
            double maxY = 0.0;
            double minY = 1000.0;
            foreach (int tube in header.UpStreamTubes)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (info.CenterLocation.Y > maxY)
                    maxY = info.CenterLocation.Y;
                if (info.CenterLocation.Y < minY)
                    minY = info.CenterLocation.Y;
            }
            HeaderDPInputs.SegmentLength = maxY - minY;
            // The collecting part is treated as an outlet header over the Y span of the upstream
            // tubes.
            pressure -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, Nup);

            //Crossing part between the banks.
            double minX = 10000.0;
            // The crossing length is the X span of all connected tubes. One step is added only
            // when that span reaches the widest tube width, so tubes in a single column add no
            // crossing loss.
            double maxX = 0.0;
            double maxWidth = 0.0;
            foreach (int tube in header.UpStreamTubes)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (info.CenterLocation.X > maxX)
                    maxX = info.CenterLocation.X;
                if (info.CenterLocation.X < minX)
                    minX = info.CenterLocation.X;
                if (info.TubeWidth > maxWidth)
                    maxWidth = info.TubeWidth;
            }
            foreach (int tube in header.DownStreamTubes)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (info.CenterLocation.X > maxX)
                    maxX = info.CenterLocation.X;
                if (info.CenterLocation.X < minX)
                    minX = info.CenterLocation.X;
                if (info.TubeWidth > maxWidth)
                    maxWidth = info.TubeWidth;
            }
            if (maxX - minX >= maxWidth)
            {
                HeaderDPInputs.SegmentLength = maxX - minX;
                HeaderDPInputs.Pressure = pressure;
                pressure -= CalculateCommonHeaderDP(HeaderDPInputs);
            }

            //Distributing part along the downstream tubes.
            maxY = 0.0;
            minY = 1000.0;
            foreach (int tube in header.DownStreamTubes)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                if (info.CenterLocation.Y > maxY)
                    maxY = info.CenterLocation.Y;
                if (info.CenterLocation.Y < minY)
                    minY = info.CenterLocation.Y;
            }
            HeaderDPInputs.SegmentLength = maxY - minY;
            // The distributing part is treated as an inlet header over the Y span of the
            // downstream tubes.
            pressure -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, MidDownStreamTube, Ndown);
            return inletPressure - pressure;
        }

        protected virtual double CalculateContractionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            // Header flow is split evenly over the downstream tubes; zero downstream tubes gives
            // an infinite per-tube flow.
            int nDown = inHeaderData[1];
            double massFlow = HeaderDPInputs.MassFlowRate;
            double massPerTube = massFlow / nDown;
            return CalculateContractionDP(inHeaderData, HeaderDPInputs, nDown, massPerTube);
        }

        private double CalculateContractionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int Ndown, double mdotpertube)
        {
            double enthalpy = 0.0;
            double quality = 0.0;
            double pressure = 0.0;
            double temperature = 0.0;
            double inletPressure = HeaderDPInputs.Pressure;
            double density = 0.0;
            pressure = HeaderDPInputs.Pressure;
            enthalpy = HeaderDPInputs.Enthalpy;
            // Port geometry comes from the intermediate port of HeaderDPInputs.TubeNumber. Flow
            // per port is the tube's share divided over its ports: 0.2 kg/s per tube and 20 ports
            // give 0.01 kg/s.
            MCTubeInfo tubeInfo = mHXData.TubesInfo[HeaderDPInputs.TubeNumber] as MCTubeInfo;
            HeaderDPInputs.TubePortCrossSectionArea = tubeInfo.IntermediatePort.CalculatedPortCS;
            HeaderDPInputs.TubePortHydraulicDiameter = tubeInfo.IntermediatePort.CalculatedPortDh;
            HeaderDPInputs.MassFlowRate = mdotpertube / tubeInfo.NPorts;
            // Unlike CalculateCommonHeaderDP, glycols also skip the flash here.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
            {
                quality = -1.0;
                temperature = HeaderDPInputs.Temperature;
            }
            else
            {
                double extra = 0.0;
                HXFluidPropertiesHelper.PhFlash(mBRITERIOProps, pressure, enthalpy, ref temperature, ref density, ref quality, ref extra, mRefrigerant);
            }
            if (quality <= 0.0)
            {
                if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                {
                    double ptDensity = 0.0;
                    double ptViscosity = 0.0;
                    double ptConductivity = 0.0;
                    double ptEnthalpy = 0.0;
                    double ptSpecificHeat = 0.0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBRITERIOProps, mRefrigerant, pressure, temperature, ref quality, ref ptDensity, ref ptEnthalpy, ref ptViscosity, ref ptConductivity, ref ptSpecificHeat);
                    HeaderDPInputs.Density = ptDensity;
                    HeaderDPInputs.LiquidDensity = ptDensity;
                }
                else
                {
                    HeaderDPInputs.LiquidDensity = density;
                    HeaderDPInputs.Density = HeaderDPInputs.LiquidDensity;
                }
                pressure -= mCorrelations.GetRLHeaderContractionDP(HeaderDPInputs);
            }
            else if (quality >= 1.0)
            {
                HeaderDPInputs.VaporDensity = density;
                HeaderDPInputs.Density = HeaderDPInputs.VaporDensity;
                pressure -= mCorrelations.GetRVHeaderContractionDP(HeaderDPInputs);
            }
            else
            {
                // Two-phase densities are the saturated liquid and vapor values at the pressure.
                HeaderDPInputs.Quality = quality;
                HeaderDPInputs.LiquidDensity = mBRITERIOProps.rhofP(pressure, mRefrigerant);
                HeaderDPInputs.VaporDensity = mBRITERIOProps.rhogP(pressure, mRefrigerant);
                pressure -= mCorrelations.GetRTPHeaderContractionDP(HeaderDPInputs);
            }
            return inletPressure - pressure;
        }

        /// <summary>
        /// Calculates the refrigerant charge of every header from the mixed state of its connected tubes.
        /// </summary>
        private void CalculateAllHeadersCharge()
        {
            foreach (HXHeader header in mHXData.Headers)
            {
                double massFlow = 0.0;
                double enthalpyFlow = 0.0;
                double pressureFlow = 0.0;
                double avgPressure = 0.0;
                double avgEnthalpy = 0.0;
                double volume = 0.0;
                double avgTemperature = 0.0;
                double diameter = header.HeaderDiameter;
                // A header without a diameter uses the coil tube width in its place.
                if (diameter == 0.0)
                {
                    diameter = mHXData.MicrochannelGeometryData.TubeWidth;
                }
                // Header volume is circle area × connected tube count × tube vertical spacing.
                // Example: D = 20 mm, 10 tubes and 10 mm spacing give 3.14e-4 × 10 × 0.01 =
                // 3.14e-5 m³.
                volume = Math.PI / 4.0 * diameter * diameter * (header.UpStreamTubes.Count + header.DownStreamTubes.Count) * mHXData.MicrochannelGeometryData.TubeVerticalSpacing;
                //Inlet headers take the state of their downstream tubes, all others that of their upstream tubes.
                var connectedTubes = header.UpStreamTubes.Count == 0 ? header.DownStreamTubes : header.UpStreamTubes;
                for (int k = 0; k < connectedTubes.Count; k++)
                {
                    int tube = (int)connectedTubes[k];
                    var state = header.UpStreamTubes.Count == 0 ? Tubes[tube].RInlet : Tubes[tube].ROutlet;
                    // Each connected tube's pressure, enthalpy and temperature are weighted by its
                    // mass flow.
                    massFlow += Tubes[tube].MassflowRate;
                    enthalpyFlow += Tubes[tube].MassflowRate * state.h;
                    pressureFlow += state.P * Tubes[tube].MassflowRate;
                    avgTemperature += Tubes[tube].MassflowRate * state.T;
                }
                // The mixed state of the connected tubes is mass weighted; zero flow gives
                // NaN.
                avgPressure = pressureFlow / massFlow;
                avgEnthalpy = enthalpyFlow / massFlow;
                avgTemperature /= massFlow;

                // Glycols and user refrigerants take density from the mixed pressure and
                // temperature. Every other fluid goes through CalculateHeaderCharge with pressure
                // and enthalpy.
                if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    double quality = 0.0;
                    double ptEnthalpy = 0.0;
                    double ptDensity = 0.0;
                    double ptSpecificHeat = 0.0;
                    double ptViscosity = 0.0;
                    double ptConductivity = 0.0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBRITERIOProps, mRefrigerant, avgPressure, avgTemperature, ref quality, ref ptDensity, ref ptEnthalpy, ref ptViscosity, ref ptConductivity, ref ptSpecificHeat);
                    header.Charge = volume * ptDensity;
                }
                else
                {
                    header.Charge = CalculateHeaderCharge(avgPressure, avgEnthalpy, massFlow, volume, diameter);
                }
            }
        }

        private double CalculateHeaderCharge(double headeravgP, double headeravgh, double headermfr, double headerVol, double headerD)
        {
            double extra = 0.0;
            double temperature = 0.0;
            double charge = 0.0;
            double density = 0.0;
            double quality = 0.0;
            if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
            {
                quality = -1.0;
            }
            else
            {
                HXFluidPropertiesHelper.PhFlash(mBRITERIOProps, headeravgP, headeravgh, ref temperature, ref density, ref quality, ref extra, mRefrigerant);
            }
            VoidFractionInputs vfInputs = new VoidFractionInputs();
            // An incompressible liquid and any single-phase state give flash density × volume.
            if (mRefrigerant == Refrigerant.R201_IncompressibleLiquid)
            {
                charge = density * headerVol;
            }
            else if (quality >= 1.0 || quality <= 0.0)
            {
                charge = density * headerVol;
            }
            else
            {
                // In two-phase, the void fraction α, found with the header diameter and the summed
                // flow, splits the volume: charge = V((1 - α) ρl + α ρv). Example: α 0.8, ρl 1200,
                // ρv 40 and V 1e-5 m³ give (240 + 32) × 1e-5 = 0.00272 kg.
                vfInputs.TubeID = headerD;
                vfInputs.MassFlowRate = headermfr;
                vfInputs.Quality = quality;
                HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, headeravgP, vfInputs);
                double voidFraction = mCorrelations.GetVoidFraction(vfInputs);
                double liquidCharge = (1.0 - voidFraction) * vfInputs.LiquidDensity * headerVol;
                double vaporCharge = voidFraction * vfInputs.VaporDensity * headerVol;
                charge = liquidCharge + vaporCharge;
            }
            return charge;
        }
    }
}
