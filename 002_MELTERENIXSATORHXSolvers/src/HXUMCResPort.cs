/*
 * Computes one microchannel port's refrigerant and air outlet state. Energy fills the correlation
 * inputs and lets the inlet update choose a single-phase or two-phase mode. It then calls the
 * matching HOut routine with a packed seven-slot array, takes the pressure drop from the
 * correlations, and finishes with the outlet, charge and air-side heat. Hydraulic is a
 * pressure-only pass: when a segment has a phase change, it splits it into liquid, two-phase and
 * vapor lengths and adds up their drops. Both passes write one shared object, mRefHTCInputs, step
 * by step, so the order of property fills and correlation calls matters.
 */
using System;
using System.Diagnostics;
using MELTEREN.Fluids;
using MELTEREN;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// U-Channel Microchannel Heat Exchanger - Port calculation solver - Residential A/C
    /// </summary>
    public class HXUMCResPort : HXUMCResPortBase
    {
        public HXUMCResPort()
        {}
        private void EnergyPr()
        {
            // Set by reference in UpdatePortInletProperties: 1 takes the single-phase branch and 2
            // the two-phase branch; any other value skips both and goes straight to the outlet
            // update.
            int OperatingMode = 0;
            // The correlation inputs must be filled before the inlet update reads them and before
            // any correlation call below.
            PopulateSegmentProperties(mRefHTCInputs);
            UpdatePortInletProperties(ref OperatingMode, mRefHTCInputs);

            // Slot layout as used here: inputs are [0] flag, [1] top air temperature, [2]
            // refrigerant temperature, [3] refrigerant enthalpy, [4] heat-flux estimate (two-phase
            // only) and [5] bottom air temperature; outputs read back are [0] heat load, [1] top
            // air outlet temperature, [2] refrigerant outlet temperature, [3] refrigerant outlet
            // enthalpy and [4] bottom air outlet temperature.
            double[] AirInput = new double[7];
            double[] AirOutput = new double[7];

            if (OperatingMode == 1)
            {
                // The local HTC is refreshed only for a liquid (quality <= 0) or vapor (quality >=
                // 1) inlet whose correlation does not need the wall temperature; otherwise
                // mRLocalHTC keeps its earlier value.
                if (RInlet.q <= 0 && !RLHTC_NeedsTWall)
                {
                   mRLocalHTC =  mCorrelations.GetRLHTC(mRefHTCInputs);
                }
                if (RInlet.q >= 1 && !RVHTC_NeedsTWall)
                {
                    mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);
                }

                AirInput[0] = 1.0f;    // dry/wet flag
                AirInput[1] = AirTopIn.T;
                AirInput[2] = RInlet.T;
                AirInput[3] = RInlet.h;
                AirInput[5] = AirBottomIn.T;

                HOut_1ph(AirInput, AirOutput);

                // Stays zero when the inlet quality lies strictly between 0 and 1, so such a port
                // gets no pressure drop in this mode.
                double rldp = 0;
                if (RInlet.q <= 0)
                {
                    rldp = mCorrelations.GetRLDP(mRefHTCInputs);
                }
                else if (RInlet.q >= 1)
                {
                    rldp = mCorrelations.GetRVDP(mRefHTCInputs);
                }

                AirTopOut.T = AirOutput[1];
                AirBottomOut.T = AirOutput[4];
                ROutlet.P = RInlet.P - rldp;
                ROutlet.T = AirOutput[2];
                RHTC = mRLocalHTC;

                mHeatload = AirOutput[0];
                ROutlet.h = AirOutput[3];
                if (mUseSubdividedSegmentModel)
                {
                    SubdivideSegmentPhase1(AirInput);
                }
            }
            else if (OperatingMode == 2)
            {
                // The two-phase correlations use the whole port length, because the hydraulic pass
                // may have left a sub-length in this shared input.
                mRefHTCInputs.SegmentLength = Length;
                AirInput[0] = 1.0f;   // dry/wet flag

                AirInput[1] = AirTopIn.T;
                AirInput[2] = RInlet.T;
                AirInput[3] = RInlet.h;
                AirInput[5] = AirBottomIn.T;
                // Heat-flux estimate: the previous HeatLoad spread over twice the port area, e.g.
                // 100 / (2 × 0.01) = 5000; on the first pass it uses whatever HeatLoad holds at
                // that time.
                AirInput[4] = Math.Abs(HeatLoad) / (2.0d * mPortAi);

                HOut_2ph(AirInput, AirOutput);

                HeatLoad = AirOutput[0];
                AirTopOut.T = AirOutput[1];
                ROutlet.h = AirOutput[3];
                AirBottomOut.T = AirOutput[4];

                double Pdrop = mCorrelations.GetRTPDP(mRefHTCInputs);

                // A NaN drop would carry into every later pressure, so the inputs are traced and
                // the pass stops with an exception.
                if (Double.IsNaN(Pdrop))
                {
                    if (TraceDetails != null)
                        System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                    mRefHTCInputs.WriteTrace();

                    throw new ApplicationException();
                }
                ROutlet.P = RInlet.P - Pdrop;

                // A drop at least as large as the inlet pressure leaves no valid outlet state, so
                // the inputs and the drop are traced before throwing.
                if (ROutlet.P <= 0)
                {
                    mRefHTCInputs.WriteTrace();
                    System.Diagnostics.Trace.WriteLine("Calculated Pressure Drop :" + Pdrop.ToString());
                    throw new ApplicationException();
                }

                if (mUseSubdividedSegmentModel)
                {
                    SubdivideSegmentPhase2(AirInput);
                }
            }

            // Runs only after the outlet pressure and enthalpy are written; charge and the
            // phase-wise values follow in this order.
            UpdateOutletProperties();
            CalculateCharge();
            AssignPhaseWiseValues();
            // Air-side heat: for the top and bottom streams, mass flow times the fall in enthalpy,
            // added together.
            QAirFin = (AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h) +
                      AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h));
        }
        public override void Energy()
        {
            EnergyPr();
        }
        public override void Hydraulic()
        {
            HydraulicPr();
        }
        private void HydraulicPr()
        {
            double RDP;
            int OperatingMode = 0;
            PopulateSegmentProperties(mRefHTCInputs);

            UpdateRefSidePortInletProperties(ref OperatingMode, mRefHTCInputs);

            double Tsat;
            double DLiq = 0;
            double DVap = 0;
            double Hliq = 0;
            double Hvap = 0;

            // Without a phase change the whole segment uses one correlation, chosen by inlet
            // quality: <= 0 liquid, >= 1 vapor, otherwise two-phase.
            if (!SegmentHasPhaseChange)
            {
                if (RInlet.q <= 0)
                {
                    RDP = mCorrelations.GetRLDP(mRefHTCInputs);
                }
                else if (RInlet.q >= 1)
                {
                    RDP = mCorrelations.GetRVDP(mRefHTCInputs);
                }
                else
                {
                    RDP = mCorrelations.GetRTPDP(mRefHTCInputs);
                }
            }
            else
            {
                double liquid_dP = 0;
                double tp_dP;
                // All three pieces start at zero, so a piece that is skipped adds nothing to the
                // sum.
                double vapor_dP = tp_dP = liquid_dP;

                // Liquid inlet: the liquid piece comes first, then the two-phase piece starts at
                // the pressure left after it, then an optional vapor piece follows.
                if (RInlet.q <= 0)
                {
                    mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                    liquid_dP = mCorrelations.GetRLDP(mRefHTCInputs);
                    double temp_pin = RInlet.P - liquid_dP;

                    Tsat = mBRITERIOProps.Tsat(temp_pin, mRefrigerant);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    // A quality just above zero places the two-phase piece at its liquid end.
                    mRefHTCInputs.Quality = 0.01;

                    HXSegment.FillTwoPhaseDPProperties(mBRITERIOProps,mRefrigerant, temp_pin, mRefHTCInputs);
                    tp_dP = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthVapor > 0)
                    {
                        temp_pin -= tp_dP;
                        Tsat = mBRITERIOProps.Tsat(temp_pin, mRefrigerant);
                        // One degree above saturation at the reduced pressure puts the
                        // single-phase property lookup on the vapor side.
                        Tsat = Tsat + 1;

                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        HXSegment.FillSinglePhaseDPProperties(mBRITERIOProps,mRefrigerant, temp_pin, Tsat, RInlet.q, mRefHTCInputs);
                        vapor_dP = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                }
                else if (RInlet.q >= 1)
                {
                    // The vapor inlet mirrors the liquid case: vapor first, then two-phase at
                    // quality 0.99, then an optional liquid piece one degree below saturation.
                    mRefHTCInputs.SegmentLength = mSegLengthVapor;
                    vapor_dP = mCorrelations.GetRVDP(mRefHTCInputs);
                    double temp_pin = RInlet.P - vapor_dP;
                    Tsat = mBRITERIOProps.Tsat(temp_pin, mRefrigerant);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    mRefHTCInputs.Quality = 0.99;
                    HXSegment.FillTwoPhaseDPProperties(mBRITERIOProps,mRefrigerant, temp_pin, mRefHTCInputs);
                    tp_dP = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthLiquid > 0)
                    {
                        temp_pin -= tp_dP;
                        Tsat = mBRITERIOProps.Tsat(temp_pin, mRefrigerant);
                        Tsat = Tsat - 1;
                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                        HXSegment.FillSinglePhaseDPProperties(mBRITERIOProps,mRefrigerant, temp_pin, Tsat, RInlet.q, mRefHTCInputs);
                        liquid_dP = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                }
                else
                {
                    // Two-phase inlet: the two-phase piece comes first, then a liquid piece if a
                    // liquid length exists, otherwise a vapor piece.
                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    tp_dP = mCorrelations.GetRTPDP(mRefHTCInputs);
                    double temp_pin = RInlet.P - tp_dP;
                    Tsat = mBRITERIOProps.Tsat(temp_pin, mRefrigerant);
                    if (mSegLengthLiquid > 0)
                    {
                        Tsat = Tsat - 1;
                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                        mBRITERIOProps.TransPT(temp_pin, Tsat, ref DLiq, ref Hliq, ref DVap, ref Hvap, mRefrigerant);
                        mRefHTCInputs.LiquidDensity = DLiq;
                        mRefHTCInputs.LiquidViscosity = Hliq;
                        mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                        mRefHTCInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(Tsat,
                                                                            mRefHTCInputs.LiquidDensity, mRefrigerant);

                        liquid_dP = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        Tsat = Tsat + 1;
                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        mBRITERIOProps.TransPT(temp_pin, Tsat, ref DLiq, ref Hliq, ref DVap, ref Hvap, mRefrigerant);
                        mRefHTCInputs.VaporDensity = DLiq;
                        mRefHTCInputs.VaporViscosity = Hliq;
                        mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
                        mRefHTCInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(Tsat,
                                                                            mRefHTCInputs.LiquidDensity, mRefrigerant);
                        vapor_dP = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                }
                // Example: an inlet at 1000 with pieces of 5, 20 and 2 gives an RDP of 27 and an
                // outlet pressure of 973.
                RDP = liquid_dP + tp_dP + vapor_dP;
            }

            ROutlet.P = RInlet.P - RDP;

            // A zero or negative outlet pressure stops the run, and the message names the tube and
            // segment index.
            if (ROutlet.P <= 0)
            {
                throw new ApplicationException("Tube-" +
                                               TubeIndex.ToString() +
                                               ",Segment-" +
                                               Index.ToString() +
                                               " Negative outlet pressure in segment hydraulic calculation," );
            }
        }
    }
}
