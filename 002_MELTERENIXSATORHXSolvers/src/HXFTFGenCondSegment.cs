/*
 * Computes the outlet state of one refrigerant segment of a flat-tube heat exchanger, building on
 * its base segment class. Energy first runs the base energy step. It then loads the shared
 * mRefHTCInputs with segment and inlet data and picks a single-phase or two-phase model from the
 * phase that UpdateSegmentInletProperties reports. From that it sets heat load, outlet air and
 * refrigerant state, outlet pressure, heat transfer coefficient and charge. Hydraulic runs the
 * base hydraulic step, refreshes inlet temperature, density and quality from a pressure-enthalpy
 * flash, and subtracts a pressure drop from PIn, splitting it into liquid, two-phase and vapor
 * parts when the segment changes phase.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Diagnostics;

using MELTEREN.IXSATOR.Common;
using MELTEREN.Common;
using MELTEREN.Fluids;
using MELTEREN.HX;
namespace MELTEREN.IXSATOR.HXSolvers
{

    /// <summary>
    /// Refrigerant segment class for flat-oval flat-tube. Details are given in Section 2.6 in BRITERIO-RP-238.
    /// </summary>
    public class HXFTFGenCondSegment : HXTFGenCondSegment
    {
        public HXFTFGenCondSegment() { }

        #region Methods
        public override void Energy()
        {
            EnergyPr();
        }
               
        /// <summary>
        /// Runs the base energy step before its own work. The trace text built from inlet values is
        /// also appended to error messages, which is why the builder is only cleared and refilled
        /// for the outlet trace at the end.
        /// </summary>
        private void EnergyPr()
        {
            base.Energy();
            StringBuilder bfr = new StringBuilder();
            bfr.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            bfr.Append(" : Pin=" + PIn + " : hin=" + hIn + " : hAirIn=" + hAirIn);
            Trace.WriteLineIf(TraceDetails.TraceVerbose, bfr.ToString());

            // Inputs hold a leading 1.0, inlet air temperature, refrigerant temperature and
            // enthalpy, plus a heat flux in slot 4 for two-phase only; outputs return heat load,
            // outlet air temperature, outlet temperature and enthalpy.
            double[] InputArray = new double[7];
            double[] OutputArray = new double[7];
            // Set through ref by the inlet update; if it comes back as neither 1 nor 2, neither
            // model branch runs and heat load and outlet pressure keep their earlier values.
            int nPhase = 0;

            // Copy solution input to the refrigerant properties method.
            PopulateSegmentProperties(mRefHTCInputs);
            
            // Shouldn't be necessary to calculate heat transfer coefficient.
            // This is done previous to calling the energy method.
            mRefHTCInputs.MassFlowRate = MassflowRate;
            // mRefHTCInputs is one shared object, so the mass flow set just above is already in it
            // when the inlet update runs.
            UpdateSegmentInletProperties(ref nPhase, mRefHTCInputs);
                       

            // Also in the gen cond case these should already be calculated (Cond Aux)
            if (qIn <= 0.0) mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
            if (qIn >= 1.0) mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
            // The check covers whichever mU_ph is current, including one carried over from an
            // earlier calculation.
            if (double.IsNaN(mU_ph) || double.IsInfinity(mU_ph))
                throw new ApplicationException("NaN or Infinity encountered during HTC calculation. " + bfr.ToString());

            double dpTot;                                   // total segment pressure drop
            string msg;

            // Segment model depends on phase of refrigerant.
            if (nPhase == 1)
            {
                // Length is set so the single-phase correlations work over the whole segment.
                mRefHTCInputs.SegmentLength = Length;

                InputArray[0] = 1.0;
                InputArray[1] = TAirIn;
                InputArray[2] = TIn;
                InputArray[3] = hIn;

                // Only the single-phase branch reads the outlet temperature from output slot 2.
                HOut_1ph(InputArray, OutputArray);
                HeatLoad = OutputArray[0];
                TAirOut = OutputArray[1];
                TOut = OutputArray[2];
                hOut = OutputArray[3];

                // Starting at zero means a single-phase state whose quality lies strictly between
                // 0 and 1 gives no pressure drop here.
                dpTot = 0.0;    // Should already be calculated (Cond aux)
                if (qIn <= 0.0) dpTot = mCorrelations.GetRLDP(mRefHTCInputs);
                if (qIn >= 1.0) dpTot = mCorrelations.GetRVDP(mRefHTCInputs);
                if (double.IsNaN(dpTot) || double.IsInfinity(dpTot))
                    throw new ApplicationException("NaN or Infinity encountered during DP calculation. " + bfr.ToString());


                // Example: PIn of 1500 and dpTot of 20 give POut of 1480 in the same units; any
                // dpTot at or above PIn throws.
                POut = PIn - dpTot;
                if (POut <= 0.0)
                {
                    msg = "Pin = " + PIn + " , Pout = " + dpTot;
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation. " + msg));
                }

                // The subdivided model runs after the whole-segment result and is passed the same
                // InputArray.
                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase1(InputArray);
            }
            else if (nPhase == 2)
            {
                mRefHTCInputs.SegmentLength = Length;

                InputArray[0] = 1.0;
                InputArray[1] = TAirIn;
                InputArray[2] = TIn;
                InputArray[3] = hIn;
                // Heat flux from the HeatLoad held before this call, since HeatLoad is overwritten
                // just below; for example 50 over an mSegmentAi of 0.01 gives 5000.
                InputArray[4] = Math.Abs(HeatLoad) / mSegmentAi;

                HOut_2ph(InputArray, OutputArray);
                HeatLoad = OutputArray[0];
                TAirOut = OutputArray[1];
                hOut = OutputArray[3];

                dpTot = mCorrelations.GetRTPDP(mRefHTCInputs);             // Whole tube
                POut = PIn - dpTot;
                if (POut <= 0.0)
                {
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation"));
                }

                if (mUseSubdividedSegmentModel) SubdivideSegmentPhase2(InputArray);
            }

            // RHTC takes the coefficient from this call or, for a two-phase quality, the value
            // already stored.
            RHTC = mU_ph;

            UpdateOutletProperties();
            Charge = CalculateCharge();

            // Clears the inlet message so the builder can carry the outlet trace.
            bfr.Remove(0, bfr.Length);
            bfr.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
            bfr.Append(" : Pout=" + POut + " : hout=" + hOut + " : hAirOut=" + hAirOut);
            Trace.WriteLineIf(TraceDetails.TraceVerbose, bfr.ToString());
        }

        public override void Hydraulic() 
        {
            base.Hydraulic();

            double dpTot;                                           // total overall segment pressure drop
            double f1;
            // Receivers for the ref outputs of the property calls, so they start at zero.
            double rho_Ph = 0, mu_Ph = 0,sigmaPh = 0, k = 0;
            double q_Ph = 0, T_Ph = 0;

            Refrigerant oRef = this.mRefrigerant;

            // Copy Solution Values to Refrigerant Properties Pr method.
            PopulateSegmentProperties(mRefHTCInputs);
            mRefHTCInputs.SegmentLength = Length;
            mRefHTCInputs.PressureCritical = SegmentData.PCrit;
            mRefHTCInputs.MassFlowRate = Math.Abs(MassflowRate);        // Assumes direction of flow is correct
            mRefHTCInputs.TubeRoughness = SegmentData.TubeSurfaceRoughness;

            // Update prop values to be based on inlet values.
            if (oRef != Refrigerant.AIR)
            {
                // For AIR the flash is skipped and TIn, density and quality keep their previous
                // values; otherwise all three are replaced from PIn and hIn.
                mBriterioProps.PhFlash(PIn, hIn, ref T_Ph, ref rho_Ph,
                    ref q_Ph, oRef);
                TIn = T_Ph;
                mrhoIn = rho_Ph;
                qIn = q_Ph;

                mRefHTCInputs.Density = mrhoIn;
                mRefHTCInputs.Temperature = TIn;
                mRefHTCInputs.Pressure = PIn;
                mRefHTCInputs.Molar = mBriterioProps.MWRefprop(oRef);

                // A quality strictly between 0 and 1 fills two-phase pressure-drop properties at
                // PIn; a quality of exactly 0, 1 or outside that range only refreshes viscosity
                // from temperature and density.
                if (qIn < 1 && qIn > 0)
                {
                    f1 = TIn - 1.99;
                    mRefHTCInputs.Quality = qIn;
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, oRef, PIn,
                        mRefHTCInputs);
                }
                else
                {
                    if (qIn == 0)
                        f1 = TIn - 0.5;
                    else
                        f1 = TIn + 0.5;
                    mRefHTCInputs.Viscosity = mBriterioProps.muTrho(TIn,
                        mrhoIn, oRef);
                }
            }

            // Without a phase change a single correlation, chosen by inlet quality, covers the
            // full Length set above.
            if (!SegmentHasPhaseChange)
            {
                // Assume all vapor, or all liquid, or all two phase.
                if (qIn <= 0.0) dpTot = mCorrelations.GetRLDP(mRefHTCInputs);
                else if (qIn >= 1.0) dpTot = mCorrelations.GetRVDP(mRefHTCInputs);
                else dpTot = mCorrelations.GetRTPDP(mRefHTCInputs);
            }
            else
            {
                //Single phase lengths have to be factored in to prevent highly overestimating pressure drop
                double dpSinglePhase1 = 0.0;    // vapor or subcooled, depending on which direction the segment is going
                double dpSinglePhase2 = 0.0;
                double dpTwoPhase = 0.0;
                double Psat = 0;
                // Starting as liquid, the drop is marched along the segment: liquid over its
                // length, then two-phase starting from the pressure left over, then vapor only if
                // a vapor length exists. Example: PIn 1500 with a liquid drop of 5 gives Psat 1495
                // for the two-phase part.
                if (qIn <= 0.0)
                {
                    mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                    dpSinglePhase2 = mCorrelations.GetRLDP(mRefHTCInputs);
                    Psat = PIn - dpSinglePhase2;
                    f1 = mBriterioProps.Tsat(Psat, oRef);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    // Quality 0.01 treats the two-phase part as just past saturated liquid; the
                    // vapor-inlet branch uses 0.99 for the mirror case.
                    mRefHTCInputs.Quality = 0.01;
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, oRef, Psat, mRefHTCInputs);
                    dpTwoPhase = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthVapor > 0)
                    {
                        Psat = Psat - dpTwoPhase;
                        f1 = mBriterioProps.Tsat(Psat, oRef);
                        // Vapor properties are evaluated 1 above the saturation temperature at the
                        // pressure remaining after the two-phase drop.
                        f1 = f1 + 1;

                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        HXSegment.FillSinglePhaseDPProperties(mBriterioProps, oRef, Psat, f1, qIn, mRefHTCInputs);
                        dpSinglePhase1 = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                }
                else if (qIn >= 1.0)
                {
                    // Mirror of the liquid-inlet case: vapor length first, then two-phase at
                    // quality 0.99, then liquid at 1 below saturation if a liquid length exists.
                    mRefHTCInputs.SegmentLength = mSegLengthVapor;
                    dpSinglePhase1 = mCorrelations.GetRVDP(mRefHTCInputs);
                    Psat = PIn - dpSinglePhase1;
                    f1 = mBriterioProps.Tsat(Psat, oRef);

                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    mRefHTCInputs.Quality = 0.99;
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, oRef, Psat, mRefHTCInputs);
                    dpTwoPhase = mCorrelations.GetRTPDP(mRefHTCInputs);

                    if (mSegLengthLiquid > 0.0)
                    {
                        Psat = Psat - dpTwoPhase;
                        f1 = mBriterioProps.Tsat(Psat, oRef);
                        f1 = f1 - 1;

                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                        HXSegment.FillSinglePhaseDPProperties(mBriterioProps, oRef,
                            Psat, f1, qIn, mRefHTCInputs);
                        dpSinglePhase2 = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                }
                else
                {
                    // Starting two-phase, the two-phase drop comes first and only one single-phase
                    // part follows: liquid when a liquid length exists, otherwise vapor over
                    // mSegLengthVapor.
                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    dpTwoPhase = mCorrelations.GetRTPDP(mRefHTCInputs);
                    Psat = PIn - dpTwoPhase;
                    f1 = mBriterioProps.Tsat(Psat, oRef);

                    if (mSegLengthLiquid > 0.0)
                    {
                        f1 = f1 - 1;
                        mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                        // Properties are taken at the reduced pressure and 1 below its saturation
                        // temperature; the returned density and viscosity become both the liquid
                        // values and the current values used by the liquid correlation.
                        mBriterioProps.TransPT(Psat, f1, ref rho_Ph, ref mu_Ph, ref sigmaPh, ref k,
                            oRef);
                        mRefHTCInputs.LiquidDensity = rho_Ph;
                        mRefHTCInputs.LiquidViscosity = mu_Ph;
                        mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                        mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(f1,
                            mRefHTCInputs.LiquidDensity, oRef);
                        dpSinglePhase2 = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        f1 = f1 + 1;
                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        mBriterioProps.TransPT(Psat, f1, ref rho_Ph, ref mu_Ph, ref sigmaPh, ref k,
                            oRef);
                        mRefHTCInputs.VaporDensity = rho_Ph;
                        mRefHTCInputs.VaporViscosity = mu_Ph;
                        mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
                        mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
                        mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(f1,
                            mRefHTCInputs.LiquidDensity, oRef);
                        dpSinglePhase1 = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                }

                // Parts that were not computed stay at 0.0, so the sum holds only the parts that
                // apply.
                dpTot = dpSinglePhase1 + dpTwoPhase + dpSinglePhase2;
            }

            POut = PIn - dpTot;
            
            // An outlet pressure of exactly zero also throws, not only a negative one.
            if (POut <= 0)
            {
                throw new ApplicationException("Tube-" + TubeIndex + ",Segment-"
                    + Index + " Negative outlet pressure in segment hydraulic calculation,");
            }
        }
        #endregion
    }
}
