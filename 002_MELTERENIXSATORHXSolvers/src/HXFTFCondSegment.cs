/*
 * Computes one refrigerant tube segment: the outlet pressure, enthalpy, temperatures, heat load,
 * heat transfer coefficient and charge. Energy runs the base energy step and reads the inlet
 * state. It then picks a liquid or vapor coefficient and solves the outlet through a single-phase
 * or two-phase routine. Finally it subtracts a correlation pressure drop from PIn. Hydraulic
 * recomputes only the pressure drop; for a segment with a phase change it walks the liquid,
 * two-phase and vapor lengths in flow order, lowering an intermediate pressure after each part.
 * Both methods fill the shared mRefHTCInputs object, so a field set there stays in effect for
 * later correlation calls unless it is overwritten.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    //HXFTFCondSegment definition - HXFTFCondSegment inherits from HXTFCondSegment
    public class HXFTFCondSegment : HXTFCondSegment
    {
        public HXFTFCondSegment()
        {
        }

        public override void Energy()
        {
            EnergyPr();
        }

        private void EnergyPr()
        {
            // The base step runs first; HeatLoad, read below to form the two-phase heat flux,
            // holds whatever value it has before HOut_2ph overwrites it.
            base.Energy();

            // Built from the inlet state before any calculation, so each exception thrown below
            // can append it to name the tube and segment.
            System.Text.StringBuilder errormsg = new System.Text.StringBuilder();
            errormsg.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            errormsg.Append(" : Pin=" + PIn + " : hin=" + hIn + " : hAirIn=" + hAirIn);
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, errormsg.ToString());

            //Temperatures: TAirIn, TIn, TOut, TAirOut
            //Energies: hAirIn, hIn (inlet), hOut, HeatLoad (outlet)
            //OnePhaseFlag: specifies whether the fluid is single phase (1) or two phase (2)

            double[] HOutInCalcInputs = new double[7]; //1.0, TAirIn, TIn, hIn, heat flux in W/m2
            double[] HOutInCalcOutputs = new double[7]; //Heat Load, TAirOut, TOut, hOut

            //Variable specific to FTFCondSegment
            int OnePhaseFlag = 0; //Set by the inlet state calculation

            PopulateSegmentProperties(mRefHTCInputs);
            mRefHTCInputs.MassFlowRate = MassflowRate;

            // The quality and phase checks that follow rely on the inlet state this call leaves
            // behind.
            UpdateSegmentInletProperties(ref OnePhaseFlag, mRefHTCInputs);

            // Quality at or below 0 selects the liquid coefficient and at or above 1 the vapor
            // one; for 0 < qIn < 1 neither runs and mU_ph keeps its existing value.
            if (qIn <= 0.0) mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
            if (qIn >= 1.0) mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
            if (double.IsNaN(mU_ph) || double.IsInfinity(mU_ph))
            { throw new System.ApplicationException("NaN or Infinity encountered during HTC calculation. " + errormsg.ToString()); }

            if (OnePhaseFlag == 1)
            {
                mRefHTCInputs.SegmentLength = Length;

                HOutInCalcInputs[0] = 1.0;
                HOutInCalcInputs[1] = TAirIn;
                HOutInCalcInputs[2] = TIn;
                HOutInCalcInputs[3] = hIn;

                HOut_1ph(HOutInCalcInputs, HOutInCalcOutputs);

                HeatLoad = HOutInCalcOutputs[0];
                TAirOut = HOutInCalcOutputs[1];
                TOut = HOutInCalcOutputs[2];
                hOut = HOutInCalcOutputs[3];

                double DP = 0.0; //Pressure drop in the segment (Pa)

                // For a quality strictly between 0 and 1 neither correlation runs, DP stays 0 and
                // POut equals PIn.
                if (qIn <= 0.0) DP = mCorrelations.GetRLDP(mRefHTCInputs);
                else if (qIn >= 1.0) DP = mCorrelations.GetRVDP(mRefHTCInputs);

                if (double.IsNaN(DP) || double.IsInfinity(DP))
                { throw new System.ApplicationException("NaN or Infinity encountered during DP calculation. " + errormsg.ToString()); }

                POut = PIn - DP;
                // A drop at least as large as the inlet pressure is rejected, e.g. PIn 500000 Pa
                // with DP 600000 Pa gives POut -100000 Pa and throws.
                if (POut <= 0.0)
                {
                    string y = "Pin = " + PIn + " , Pout = " + DP;
                    throw new System.ApplicationException(
                            FormatErrorMessage("Negative outlet pressure in single phase calculation. " + y));
                }

                if (mUseSubdividedSegmentModel)
                {
                    SubdivideSegmentPhase1(HOutInCalcInputs);
                }
            }

            if (OnePhaseFlag == 2)
            {
                mRefHTCInputs.SegmentLength = Length;

                HOutInCalcInputs[0] = 1.0;
                HOutInCalcInputs[1] = TAirIn;
                HOutInCalcInputs[2] = TIn;
                HOutInCalcInputs[3] = hIn;
                // Taking the absolute value makes the flux independent of the HeatLoad sign, e.g.
                // -200 W over an mSegmentAi of 0.01 m2 gives 20000 W/m2.
                HOutInCalcInputs[4] = Math.Abs(HeatLoad) / mSegmentAi; //Heat flux w/m2

                HOut_2ph(HOutInCalcInputs, HOutInCalcOutputs);

                HeatLoad = HOutInCalcOutputs[0];
                TAirOut = HOutInCalcOutputs[1];
                // TOut is not copied from the outputs in this branch, so it keeps its value from
                // before HOut_2ph.
                hOut = HOutInCalcOutputs[3];

                double DP = mCorrelations.GetRTPDP(mRefHTCInputs);

                POut = PIn - DP;
                if (POut <= 0.0)
                {
                    throw new System.ApplicationException(
                        FormatErrorMessage("Negative outlet pressure in two-phase calculation"));
                }

                if (mUseSubdividedSegmentModel)
                {
                    SubdivideSegmentPhase2(HOutInCalcInputs);
                }
            }

            // RHTC takes whichever coefficient the quality checks above left in mU_ph.
            RHTC = mU_ph; 
            UpdateOutletProperties();
            Charge = CalculateCharge();

            // The buffer is cleared and reused so the trace line shows the outlet state.
            errormsg.Remove(0, errormsg.Length);
            errormsg.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            errormsg.Append(" : Pout=" + POut + " : hout=" + hOut + " : hAirOut=" + hAirOut);
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, errormsg.ToString());
        }

        public override void Hydraulic()
        {
            // The base step runs first; the segment pressure drop is then rebuilt from the current
            // inlet state.
            base.Hydraulic();

            double pdrop, pdrop_liq, pdrop_2ph, pdrop_vap; //Combined, Liquid, 2phase, Vapor in Pa
            double rho = 0.0;
            double mu = 0.0;
            double prop3 = 0.0;
            double prop4 = 0.0;
            double quality = 0.0;
            double temp = 0.0;

            PopulateSegmentProperties(mRefHTCInputs);

            mRefHTCInputs.SegmentLength = Length;

            mRefHTCInputs.PressureCritical = SegmentData.PCrit;
            // The absolute value gives the same drop magnitude whatever the sign of MassflowRate.
            mRefHTCInputs.MassFlowRate = Math.Abs(MassflowRate);
            mRefHTCInputs.TubeRoughness = SegmentData.TubeSurfaceRoughness;

            // For a user-defined refrigerant no flash is done, so TIn, mrhoIn and qIn keep their
            // current values and mRefHTCInputs holds only what PopulateSegmentProperties set.
            if (mRefrigerant != Refrigerant.usrDefined)
            {
                mBriterioProps.PhFlash(PIn, hIn, ref temp, ref rho, ref quality, mRefrigerant);
                TIn = temp;
                mrhoIn = rho;
                qIn = quality;

                mRefHTCInputs.Density = mrhoIn;
                mRefHTCInputs.Temperature = TIn;
                mRefHTCInputs.Pressure = PIn;
                mRefHTCInputs.Molar = mBriterioProps.MWRefprop(mRefrigerant);

                // A single-phase inlet needs only the viscosity at TIn and density; a two-phase
                // inlet needs the quality and the two-phase property set.
                if (qIn >= 1.0 || qIn <= 0.0)
                {
                    mRefHTCInputs.Viscosity = mBriterioProps.muTrho(TIn, mrhoIn, mRefrigerant);
                }
                else
                {
                    mRefHTCInputs.Quality = qIn;
                    HXSegment.FillTwoPhaseDPProperties(this.mBriterioProps, mRefrigerant, PIn, mRefHTCInputs);
                }
            }

            // Without a phase change one correlation, chosen by inlet quality, covers the whole
            // Length set above.
            if (!SegmentHasPhaseChange)
            {
                if (qIn <= 0.0) pdrop = mCorrelations.GetRLDP(mRefHTCInputs);
                else if (qIn >= 1.0) pdrop = mCorrelations.GetRVDP(mRefHTCInputs);
                else pdrop = mCorrelations.GetRTPDP(mRefHTCInputs);
            }
            else
            {
                // Liquid inlet: the liquid part comes first, then the two-phase part at the
                // pressure left after it, then a vapor part if any vapor length exists. For
                // example, PIn 1000000 Pa with a 2000 Pa liquid drop puts the two-phase part at
                // 998000 Pa; a further 5000 Pa drop evaluates vapor at 993000 Pa.
                if (qIn <= 0.0)
                {
                    mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                    pdrop_liq = mCorrelations.GetRLDP(mRefHTCInputs);

                    double P_Int = PIn - pdrop_liq;
                    double satt = mBriterioProps.Tsat(P_Int, mRefrigerant);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    mRefHTCInputs.Quality = 0.01; //Very small quality for the drop calculation
                    HXSegment.FillTwoPhaseDPProperties(this.mBriterioProps, mRefrigerant, P_Int, mRefHTCInputs);
                    pdrop_2ph = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthVapor > 0.0)
                    {
                        P_Int = P_Int - pdrop_2ph;
                        satt = mBriterioProps.Tsat(P_Int, mRefrigerant);
                        // One kelvin above saturation keeps the property lookup on the vapor side.
                        satt = satt + 1.0;

                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        HXSegment.FillSinglePhaseDPProperties(this.mBriterioProps, mRefrigerant, P_Int, satt, qIn, mRefHTCInputs);

                        pdrop_vap = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                    else pdrop_vap = 0.0;
                }
                else if (qIn >= 1.0)
                {
                    // Vapor inlet mirrors the liquid case in reverse order: vapor, then two-phase
                    // at quality 0.99, then liquid 1 K below saturation if a liquid length exists.
                    mRefHTCInputs.SegmentLength = mSegLengthVapor;
                    pdrop_vap = mCorrelations.GetRVDP(mRefHTCInputs);

                    double P_Int = PIn - pdrop_vap;
                    double satt = mBriterioProps.Tsat(P_Int, mRefrigerant);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    mRefHTCInputs.Quality = 0.99; //Just lower than saturated vapor
                    HXSegment.FillTwoPhaseDPProperties(this.mBriterioProps, mRefrigerant, P_Int, mRefHTCInputs);
                    pdrop_2ph = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthLiquid > 0.0)
                    {
                        P_Int = P_Int - pdrop_2ph;
                        satt = mBriterioProps.Tsat(P_Int, mRefrigerant);
                        satt = satt - 1.0;

                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                        HXSegment.FillSinglePhaseDPProperties(this.mBriterioProps, mRefrigerant, P_Int, satt, qIn, mRefHTCInputs);
                        pdrop_liq = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else pdrop_liq = 0.0;
                }
                else //2 phase
                {
                    // Two-phase inlet: after the two-phase part only one single-phase part is
                    // added, liquid when mSegLengthLiquid is positive and vapor otherwise.
                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    pdrop_2ph = mCorrelations.GetRTPDP(mRefHTCInputs);

                    double P_Int = PIn - pdrop_2ph;
                    double satt = mBriterioProps.Tsat(P_Int, mRefrigerant);

                    if (mSegLengthLiquid > 0.0)
                    {
                        // One kelvin below saturation keeps the property lookup on the liquid
                        // side.
                        satt = satt - 1.0;

                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;

                        // Only density and viscosity from this call are used; prop3 and prop4 are
                        // discarded.
                        mBriterioProps.TransPT(P_Int, satt, ref rho, ref mu, ref prop3, ref prop4, mRefrigerant);
                        mRefHTCInputs.LiquidDensity = rho;
                        mRefHTCInputs.LiquidViscosity = mu;
                        mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                        mRefHTCInputs.SurfaceTension =  mBriterioProps.SigmaTrho(satt, mRefHTCInputs.LiquidDensity, mRefrigerant);
                        pdrop_liq = mCorrelations.GetRLDP(mRefHTCInputs);
                        pdrop_vap = 0.0;
                    }
                    else
                    {
                        satt = satt + 1.0; //To ensure that Cp is obtained in the vapor side

                        mRefHTCInputs.SegmentLength = mSegLengthVapor;

                        mBriterioProps.TransPT(P_Int, satt, ref rho, ref mu, ref prop3, ref prop4, mRefrigerant);
                        mRefHTCInputs.VaporDensity = rho;
                        mRefHTCInputs.VaporViscosity = mu;
                        mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
                        mRefHTCInputs.SurfaceTension =  mBriterioProps.SigmaTrho(satt, mRefHTCInputs.LiquidDensity, mRefrigerant);
                        pdrop_vap = mCorrelations.GetRVDP(mRefHTCInputs);
                        pdrop_liq = 0.0;
                    }
                }
                // Parts that did not apply were set to 0, so the sum covers exactly the lengths
                // present.
                pdrop = pdrop_vap + pdrop_2ph + pdrop_liq;
            }

            POut = PIn - pdrop;

            // This check and its message apply to both the single-correlation and the phase-change
            // paths.
            if (POut <= 0.0)
            {
                throw new System.ApplicationException(
                    "Tube-" + TubeIndex + ",Segment-" + Index + " Negative outlet pressure in segment hydraulic calculation,");
            }
        }
    }
}
