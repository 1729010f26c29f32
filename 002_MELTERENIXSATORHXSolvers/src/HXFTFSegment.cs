/*
 * Computes one tube-fin segment in two passes. Energy sets the heat load, air and refrigerant
 * outlet states and charge from the inlet state, and Hydraulic sets only the outlet pressure. Both
 * fill the shared mRefHtcDpInputs from the segment's properties and pick the liquid, vapor or
 * two-phase correlation by inlet quality. Energy clears mSubdivided before its phase step, and
 * Hydraulic reads that flag and the liquid, two-phase and vapor lengths as the last energy pass
 * left them. Non-finite coefficients or drops and non-positive outlet pressures throw
 * ApplicationException.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    //HXFTFSegment definition - the plain tube-fin segment of the fractional step solvers, HXFTFSegment inherits from HXTFSegment
    public class HXFTFSegment : HXTFSegment
    {
        /// <summary>
        /// When true, Energy follows the single-phase or two-phase step with the matching
        /// subdivision step; nothing in this class changes it.
        /// </summary>
        protected bool mUseSubdividedSegmentModel = true;

        public HXFTFSegment()
        {
        }

        /// <summary>
        /// Sets HeatLoad, TAirOut, hOut and POut for one single-phase or two-phase step from the
        /// inlet state, then RHTC, the outlet properties and Charge, which depend on them.
        /// </summary>
        public override void Energy()
        {
            base.Energy();

            System.Text.StringBuilder errormsg = new System.Text.StringBuilder();
            errormsg.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            errormsg.Append(" : Pin=" + PIn + " : hin=" + hIn + " : hAirIn=" + hAirIn);
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, errormsg.ToString());

            // Index 0 is passed as 1.0 and indices 1 to 3 carry the air inlet temperature and the
            // refrigerant inlet temperature and enthalpy; index 4 is filled only for the two-phase
            // step. Outputs come back as heat load, air outlet temperature, refrigerant outlet
            // temperature and enthalpy in 0 to 3.
            double[] HOutInCalcInputs = new double[7]; //1.0, TAirIn, TIn, hIn, heat flux in W/m2
            double[] HOutInCalcOutputs = new double[7]; //Heat Load, TAirOut, TOut, hOut

            int OnePhaseFlag = 0; //Set by the inlet state calculation
            // Cleared on every energy pass, so Hydraulic uses split region lengths only if this
            // pass subdivides again.
            mSubdivided = false;

            PopulateSegmentProperties(mRefHtcDpInputs);
            mRefHtcDpInputs.MassFlowRate = MassflowRate;

            // Sets OnePhaseFlag: 1 sends the segment through the single-phase step and 2 through
            // the two-phase step; any other value skips both, and only the final updates run.
            UpdateSegmentInletProperties(ref OnePhaseFlag, mRefHtcDpInputs);

            // Only a subcooled inlet (quality at or below 0) or a superheated one (at or above 1)
            // reassigns mU_ph here; for qualities in between, the check below tests the value
            // mU_ph already held.
            if (qIn <= 0.0) mU_ph = mCorrelations.GetRLHTC(mRefHtcDpInputs);
            if (qIn >= 1.0) mU_ph = mCorrelations.GetRVHTC(mRefHtcDpInputs);
            if (double.IsNaN(mU_ph) || double.IsInfinity(mU_ph))
            { throw new System.ApplicationException("NaN or Infinity encountered during HTC calculation. " + errormsg.ToString()); }

            // Set after the heat transfer call and before the pressure-drop calls that read it.
            mRefHtcDpInputs.SegmentLength = Length;
            HOutInCalcInputs[0] = 1.0;
            HOutInCalcInputs[1] = TAirIn;
            HOutInCalcInputs[2] = TIn;
            HOutInCalcInputs[3] = hIn;

            if (OnePhaseFlag == 1)
            {
                HOut_1ph(HOutInCalcInputs, HOutInCalcOutputs);

                HeatLoad = HOutInCalcOutputs[0];
                TAirOut = HOutInCalcOutputs[1];
                TOut = HOutInCalcOutputs[2];
                hOut = HOutInCalcOutputs[3];

                double DP = 0.0; //Pressure drop in the segment (Pa)
                if (qIn <= 0.0) DP = mCorrelations.GetRLDP(mRefHtcDpInputs);
                else if (qIn >= 1.0) DP = mCorrelations.GetRVDP(mRefHtcDpInputs);

                if (double.IsNaN(DP) || double.IsInfinity(DP))
                { throw new System.ApplicationException("NaN or Infinity encountered during DP calculation. " + errormsg.ToString()); }

                // PIn 1,500,000 Pa and DP 12,000 Pa give POut 1,488,000 Pa.
                POut = PIn - DP;
                if (POut <= 0.0)
                {
                    throw new System.ApplicationException(
                            FormatErrorMessage("Negative outlet pressure in single phase calculation. Pin = " + PIn + " , DP = " + DP));
                }

                if (mUseSubdividedSegmentModel)
                {
                    SubdivideSegmentPhase1(HOutInCalcInputs);
                }
            }

            if (OnePhaseFlag == 2)
            {
                // HeatLoad still holds its value from before this step, because the new one is not
                // known yet. Abs makes positive and negative loads give the same flux; for
                // example, 1,200 W over an inner area of 0.02 m2 gives 60,000 W/m2.
                HOutInCalcInputs[4] = Math.Abs(HeatLoad) / mSegmentAi; //Heat flux w/m2

                HOut_2ph(HOutInCalcInputs, HOutInCalcOutputs);

                HeatLoad = HOutInCalcOutputs[0];
                TAirOut = HOutInCalcOutputs[1];
                // TOut is not taken from the two-phase outputs, unlike in the single-phase branch.
                hOut = HOutInCalcOutputs[3];

                double DP = mCorrelations.GetRTPDP(mRefHtcDpInputs);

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

            // Set after either branch so they reflect the coefficient and outlet state just
            // computed; Charge comes last and depends on both.
            RHTC = mU_ph;
            UpdateOutletProperties();
            Charge = CalculateCharge();

            errormsg.Remove(0, errormsg.Length);
            errormsg.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            errormsg.Append(" : Pout=" + POut + " : hout=" + hOut + " : hAirOut=" + hAirOut);
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, errormsg.ToString());
        }

        /// <summary>
        /// Pressure-only pass: sets POut from PIn and the pressure drop of the segment, summed over
        /// the liquid, two-phase and vapor lengths when the last energy pass subdivided it.
        /// </summary>
        public override void Hydraulic()
        {
            base.Hydraulic();

            double temp = 0.0, rho = 0.0, quality = 0.0;

            PopulateSegmentProperties(mRefHtcDpInputs);
            mRefHtcDpInputs.SegmentLength = Length;
            // The magnitude of the flow is used here, while Energy passes the signed value.
            mRefHtcDpInputs.MassFlowRate = Math.Abs(MassflowRate);

            // For a user-defined refrigerant the flash is skipped, and the inlet temperature,
            // density, quality and correlation inputs stay as PopulateSegmentProperties and
            // earlier passes left them.
            if (mRefrigerant != Refrigerant.usrDefined)
            {
                mBriterioProps.PhFlash(PIn, hIn, ref temp, ref rho, ref quality, mRefrigerant);
                TIn = temp;
                mrhoIn = rho;
                qIn = quality;

                mRefHtcDpInputs.Density = mrhoIn;
                mRefHtcDpInputs.Temperature = TIn;
                mRefHtcDpInputs.Pressure = PIn;
                mRefHtcDpInputs.Molar = mBriterioProps.MWRefprop(mRefrigerant);

                // Single-phase inputs need only a fresh viscosity; two-phase inputs get the
                // quality and the two-phase pressure-drop properties at PIn.
                if (qIn >= 1.0 || qIn <= 0.0)
                {
                    mRefHtcDpInputs.Viscosity = mBriterioProps.muTrho(TIn, mrhoIn, mRefrigerant);
                }
                else
                {
                    mRefHtcDpInputs.Quality = qIn;
                    HXSegment.FillTwoPhaseDPProperties(this.mBriterioProps, mRefrigerant, PIn, mRefHtcDpInputs);
                }
            }

            double pdrop;
            // Without subdivision, the whole segment takes the one correlation chosen by inlet
            // quality.
            if (!mSubdivided)
            {
                if (qIn <= 0.0) pdrop = mCorrelations.GetRLDP(mRefHtcDpInputs);
                else if (qIn >= 1.0) pdrop = mCorrelations.GetRVDP(mRefHtcDpInputs);
                else pdrop = mCorrelations.GetRTPDP(mRefHtcDpInputs);
            }
            else
            {
                // Each region is taken with the inlet properties over its own length; the
                // regions together span the segment.
                pdrop = 0.0;
                // Regions of zero length add nothing. For example, 0.1 m of liquid and 0.2 m of
                // two-phase flow in a 0.3 m segment add only the liquid and two-phase drops.
                if (mLiquidLength > 0.0)
                {
                    mRefHtcDpInputs.SegmentLength = mLiquidLength;
                    pdrop += mCorrelations.GetRLDP(mRefHtcDpInputs);
                }
                if (mTwoPhaseLength > 0.0)
                {
                    mRefHtcDpInputs.SegmentLength = mTwoPhaseLength;
                    pdrop += mCorrelations.GetRTPDP(mRefHtcDpInputs);
                }
                if (mVaporLength > 0.0)
                {
                    mRefHtcDpInputs.SegmentLength = mVaporLength;
                    pdrop += mCorrelations.GetRVDP(mRefHtcDpInputs);
                }
            }

            POut = PIn - pdrop;

            if (POut <= 0.0)
            {
                throw new System.ApplicationException(
                    "Tube-" + TubeIndex + ",Segment-" + Index + " Negative outlet pressure in segment hydraulic calculation,");
            }
        }
    }
}
