/*
 * Computes one heat-exchanger segment's energy balance, taking a single-phase or two-phase path
 * according to the model code set while reading the inlet state. It fills mRefHTCInputs, which
 * every correlation call reads, then derives heat load, air and refrigerant outlet states, outlet
 * pressure and charge.
 */
using System;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFFTSegment : HXFTSegment
    {
        public HXFFTSegment() : base() { }

        public override void Energy()
        {
            base.Energy();
            double[] inputs1 = new double[7];
            double[] outputs1 = new double[7];
                int segmentmodel = 0;
            PopulateSegmentProperties(mRefHTCInputs);
            UpdateSegmentInletProperties(ref segmentmodel, mRefHTCInputs);
            // Inlet quality at or below 0 picks the liquid coefficient and at or above 1 the
            // vapour one; for a quality strictly between, mU_ph keeps its earlier value.
            if (qIn <= 0)
            {
                mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
            }
            if (qIn >= 1)
            {
                mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
            }

            mRefHTCInputs.MassFlowRate = MassflowRate;

            // UpdateSegmentInletProperties sets segmentmodel by ref; a value other than 1 or 2
            // skips both outlet and pressure calculations.
            if (segmentmodel == 1)
            {
                mRefHTCInputs.SegmentLength = Length;
                inputs1[0] = 1; //Q=1 for single phase.  Subdivided segments always single phase.
                inputs1[1] = TAirIn;
                inputs1[2] = TIn;
                inputs1[3] = hIn;
                HOut_1ph(inputs1, outputs1);
                HeatLoad = outputs1[0];
                TAirOut = outputs1[1];
                TOut = outputs1[2];
                hOut = outputs1[3];
                // dp stays 0 unless qIn is at a single-phase bound; e.g. PIn 500 and dp 20 give
                // POut 480, and any non-positive result throws.
                double dp = 0.0;
                if (qIn <= 0)
                {
                    dp = mCorrelations.GetRLDP(mRefHTCInputs);
                }
                else if (qIn >= 1)
                {
                    dp = mCorrelations.GetRVDP(mRefHTCInputs);
                }
                POut = PIn - dp;
                if (POut <= 0.0)
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation."));

                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase1(inputs1);
            }
            else if (segmentmodel == 2)
            {
                mRefHTCInputs.SegmentLength = Length;
                inputs1[0] = 1;
                inputs1[1] = TAirIn;
                inputs1[2] = TIn;
                inputs1[3] = hIn;
                // Heat flux comes from the HeatLoad held before this call overwrites it; e.g.
                // HeatLoad -300 over mSegmentAi 2 gives 150.
                inputs1[4] = Math.Abs(HeatLoad) / mSegmentAi;
                HOut_2ph(inputs1, outputs1);
                HeatLoad = outputs1[0];
                TAirOut = outputs1[1];
                hOut = outputs1[3];

                double dp = mCorrelations.GetRTPDP(mRefHTCInputs);
                POut = PIn - dp;
                if (POut <= 0.0)
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation"));

                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase2(inputs1);
            }
            RHTC = mU_ph;
            UpdateOutletProperties();
            Charge = CalculateCharge();
        }
    }
}
