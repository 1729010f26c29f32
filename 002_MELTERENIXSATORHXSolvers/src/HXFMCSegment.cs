/*
 * Computes a refrigerant tube segment's outlet state for a heat-exchanger segment that extends
 * HXMCSegment. Energy runs the base pass and refreshes the inlet properties, which set
 * charExitsAs. That value selects the single-phase (HOut_1ph) or two-phase (HOut_2ph) routine,
 * which exchange values through seven-slot arrays. A pressure-drop correlation then sets POut,
 * after which the heat transfer coefficient, outlet properties, charge and phase-wise values are
 * updated in that order. Hydraulic repeats only the inlet refresh and pressure-drop step.
 */
using System;
using System.Diagnostics;
using MELTEREN.Common;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFMCSegment:HXMCSegment
    {
        public HXFMCSegment()
            :base()
        {
        }
        public override void Energy()
        {
            EnergyPr();
        }
        private void EnergyPr()
        {
            base.Energy();
            string s = "Enter: HXFMCSegment.Energy : Tube-{0}, Segment-{1}, Pin = {2}, hin = {3}";
            string msgStr;
            msgStr = string.Format(s, TubeIndex, Index, PIn, hIn);
            if (TraceDetails != null) Trace.WriteLineIf(TraceDetails.TraceVerbose, msgStr);
            double[] s_In = new double[7];
            double[] s_Out = new double[7];
            // UpdateSegmentInletProperties fills this: 1 takes the single-phase branch and 2 the
            // two-phase branch. Any other value skips both, so HeatLoad, outlet values and POut
            // keep their earlier values while the later updates still run.
            int charExitsAs = 0;
            PopulateSegmentProperties(mRefHTCInputs);
            UpdateSegmentInletProperties(ref charExitsAs, mRefHTCInputs);
            // Quality at or below 0 uses the liquid coefficient and at or above 1 the vapour
            // coefficient, each only when its correlation needs no wall temperature; otherwise
            // mU_ph keeps its earlier value.
            if (qIn <= 0 && RLHTC_NeedsTWall == false) mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
            if (qIn >= 1 && RVHTC_NeedsTWall == false) mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
            // Correlations below see per-port flow: 0.03 total over 10 ports gives 0.003.
            mRefHTCInputs.MassFlowRate = MassflowRate / mNPorts;
            if (charExitsAs == 1)
            {
                mRefHTCInputs.SegmentLength = Length;
                s_In[0] = 1;
                // Input slots 1 to 3 carry air inlet temperature, refrigerant inlet temperature
                // and inlet enthalpy.
                s_In[1] = TAirIn;
                s_In[2] = TIn;
                s_In[3] = hIn;
                HOut_1ph(s_In, s_Out);
                // Output slots 0 to 3 hold heat load, air outlet temperature, refrigerant outlet
                // temperature and outlet enthalpy.
                HeatLoad = s_Out[0];
                TAirOut = s_Out[1];
                TOut = s_Out[2];
                hOut = s_Out[3];
                // Calculate the Exit Pressure of Tube
                double pd = 0;
                // If neither test holds, pd stays 0 and POut equals PIn.
                if (qIn <= 0) pd = mCorrelations.GetRLDP(mRefHTCInputs);
                else if (qIn >= 1) pd = mCorrelations.GetRVDP(mRefHTCInputs);
                POut = PIn - pd;
                // PIn 1000 with pd 1200 gives POut -200, which throws.
                if (POut <= 0) throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation."));
                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase1(s_In); // subdivides the segment assuming MR transition.
            }
            else if (charExitsAs == 2)
            {
                mRefHTCInputs.SegmentLength = Length;
                s_In[0] = 1;
                s_In[1] = TAirIn;
                s_In[2] = TIn;
                s_In[3] = hIn;
                // Heat flux input comes from HeatLoad as it stood before this pass, divided by
                // mSegmentAi.
                s_In[4] = Math.Abs(HeatLoad) / mSegmentAi;
                HOut_2ph(s_In, s_Out);
                HeatLoad = s_Out[0];
                TAirOut = s_Out[1];
                hOut = s_Out[3];
                // Calculate the Exit Pressure of Tube
                double pd = mCorrelations.GetRTPDP(mRefHTCInputs);
                // Checked before subtracting, because NaN makes every comparison false, so the
                // POut test would let it through.
                if (Double.IsNaN(pd))
                {
                    if (TraceDetails != null) Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                    mRefHTCInputs.WriteTrace();
                    throw new ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                }
                POut = PIn - pd;
                if (POut <= 0)
                {
                    mRefHTCInputs.WriteTrace();
                    Trace.WriteLine("Calculated Pressure Drop :"+pd.ToString());
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation"));
                }
                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase2(s_In); // subdivides the segment assuming MR transition.
            }


            // Either branch leaves its coefficient in mU_ph, published here.
            RHTC = mU_ph;
            UpdateOutletProperties();
            Charge = CalculateCharge();            
            AssignPhaseWiseValues();
            string s1 = "Exit: HXFMCSegment.Energy : Tube-{0}, Segment-{1}, DP ={2}";
            string msgStr1;
            msgStr1 = String.Format(s1, this.TubeIndex, this.Index, this.PIn-this.POut);
            if (TraceDetails != null) Trace.WriteLineIf(TraceDetails.TraceVerbose, msgStr1);
        }

        /// <summary>
        /// Pressure-only pass for the flow-path solvers: the inlet state is refreshed and POut is
        /// set from the pressure drop of the inlet phase, as in Energy; the thermal outlet state
        /// is left as the last Energy pass set it.
        /// </summary>
        public override void Hydraulic()
        {
            base.Hydraulic();
            int charExitsAs = 0;
            PopulateSegmentProperties(mRefHTCInputs);
            UpdateSegmentInletProperties(ref charExitsAs, mRefHTCInputs);
            mRefHTCInputs.MassFlowRate = MassflowRate / mNPorts;
            mRefHTCInputs.SegmentLength = Length;
            double pd;
            // Quality picks the correlation, with the two-phase one for 0 < qIn < 1, so no case
            // leaves pd unset.
            if (qIn <= 0) pd = mCorrelations.GetRLDP(mRefHTCInputs);
            else if (qIn >= 1) pd = mCorrelations.GetRVDP(mRefHTCInputs);
            else pd = mCorrelations.GetRTPDP(mRefHTCInputs);
            POut = PIn - pd;
            if (POut <= 0) throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in segment hydraulic calculation."));
        }
    }
}
