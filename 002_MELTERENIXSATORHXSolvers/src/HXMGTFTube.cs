/*
 * Models one tube as a chain of segments solved in order, where each segment's outlet state
 * becomes the next segment's inlet state. After the last segment, a bend pressure drop is
 * subtracted to give the tube outlet pressure. Initialize creates the segment objects and a
 * per-segment coefficient array. Energy runs the full segment calculation and records each
 * pressure drop divided by the squared mass flow rate. Hydraulic either reruns the chain through
 * each segment's Hydraulic method or, when the tube data asks for it, rescales those stored
 * coefficients to the current flow, so that path depends on an earlier Energy call.
 */
using System;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXMGTFTube : HXTFTube
    {
        /// <summary>
        /// Bend pressure drop divided by mass flow rate squared. Energy sets it and the approximate
        /// Hydraulic path reuses it; it is 0 until Energy has run.
        /// </summary>
        private double mBendDPApproxCoefficient;
        /// <summary>
        /// Per-segment pressure drop divided by mass flow rate squared, indexed from 1 to the
        /// segment count; slot 0 is never used.
        /// </summary>
        private double[] mSegmentDPApproxCoefficient;

        public HXMGTFTube() : base()
        {
        }

        public override bool Initialize(int nSegments, Type segmentType)
        {

            // If the base setup fails, no segments are created and false is returned.
            if (base.Initialize(nSegments, segmentType) == false) return false;

            for (int i = 1; i <= nSegments; i++)
            {
                if (SegmentType == null)
                {
                    mSegments[i] = new HXFTFSegment();
                }
                else
                {
                    // The type needs a public parameterless constructor and must implement
                    // IHXSegment. Otherwise CreateInstance throws, or the as cast gives null and
                    // setting Index on the next line fails.
                    mSegments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;
                }

                Segments[i].Index = i;
                Segments[i].TubeIndex = Index;
            }

            // Sized nSegments + 1 so the 1-based segment index can be used directly; every entry
            // starts at 0.
            mSegmentDPApproxCoefficient = new double[nSegments + 1];

            return true;
        }


        public override void Energy()
        {
            base.Energy();

            // Local variables
            double MassFlowRate;
            int i;

            // A plugged, unused tube passes air through unchanged and carries no flow. The method
            // returns before any refrigerant state or tube outlet value is updated.
            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                // Air is checked to be zero
                for (i = 1; i <= NSegs; i++) {
                    Segments[i].hAirOut = Segments[i].hAirIn;
                    Segments[i].TAirOut = Segments[i].TAirIn;
                    Segments[i].RHAirOut = Segments[i].RHAirIn;
                    Segments[i].HRAirOut = Segments[i].HRAirIn;
                    Segments[i].HeatLoad = 0.0;
                    Segments[i].MassflowRate = 0.0;  //Update mass flow rate that in charge case has a value but should be zero for air
                    }
                return;
            }

            int TubeIndex = Index;
            MassFlowRate = MassflowRate;

            // Segment 1 is seeded from the tube inlet state; only the later segments also receive
            // an inlet density.
            Segments[1].OCRIn = OCRIn;
            Segments[1].qIn = qIn;
            Segments[1].TIn = TIn;
            Segments[1].hIn = hIn;
            Segments[1].PIn = PIn;
            Segments[1].XIn = XIn;
            Segments[1].MassflowRate = MassFlowRate;

            mSegments[1].Energy();

            // Read back after the segment has run, so any change the segment makes to its inlet q
            // becomes the tube's qIn.
            qIn = Segments[1].qIn;
            // The coefficient is the drop divided by m². For example, a drop of 2000 at a mass
            // flow rate of 0.02 gives 2000 / 0.0004 = 5,000,000. A zero mass flow rate yields
            // infinity or NaN here, because double division does not throw.
            mSegmentDPApproxCoefficient[1] = (Segments[1].PIn - Segments[1].POut) / Math.Pow(MassFlowRate, 2.0);
            
            for (i = 2; i <= NSegs; i++)
            {
                // The OCR, q, T, density, X, h and P outlet values of the previous segment become
                // this segment's inlet values, and every segment carries the tube's mass flow
                // rate.
                Segments[i].OCRIn = Segments[i - 1].OCROut;
                Segments[i].qIn = Segments[i - 1].qOut;
                Segments[i].TIn = Segments[i - 1].TOut;
                Segments[i].DensityIn = Segments[i - 1].DensityOut;
                Segments[i].XIn = Segments[i - 1].XOut;
                Segments[i].hIn = Segments[i - 1].hOut;
                Segments[i].PIn = Segments[i - 1].POut;
                Segments[i].MassflowRate = MassFlowRate;

                Segments[i].Energy();

                mSegmentDPApproxCoefficient[i] = (Segments[i].PIn - Segments[i].POut) / Math.Pow(MassFlowRate, 2.0);
            }

            // Tube outlet values come from the last segment; the outlet pressure is set separately
            // once the bend drop is known.
            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;
            XOut = Segments[NSegs].XOut;

            // Approximate bend pressure drop
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs inArgs = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            inArgs.Quality = qOut;
            inArgs.BendRadius = mBendRadius;
            inArgs.Enthalpy = hOut;
            inArgs.Temperature = TOut;
            inArgs.Pressure = Segments[NSegs].POut;
            inArgs.MassFlowRate = Segments[NSegs].MassflowRate;
            inArgs.TubeID = TFTubeData.TubeID;
            inArgs.TubeOD = TFTubeData.TubeOD;

            // The bend drop is evaluated at the last segment's outlet state. It is kept both as a
            // value and, divided by m², as the coefficient the approximate Hydraulic path reuses.
            mBendDP = CalculateBendDP(inArgs);
            mBendDPApproxCoefficient = mBendDP / Math.Pow(MassFlowRate, 2.0);

            POut = Segments[NSegs].POut - mBendDP;

            // A bend drop larger than the pressure that remains stops the solve, with the tube
            // index in the message.
            if (POut < 0.0)
                throw new ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString());

            // The totals start at 0 and are filled through ref by SumSegmentProperties. The local
            // Charge and Condensate names shadow the properties, which is why the assignments
            // below use this.
            double Q, Qsensible, Qlatent, Charge, Condensate, TubeCondensate;
            Q = 0.0;
            Qsensible = 0.0;
            Qlatent = 0.0;
            Charge = 0.0;
            Condensate = 0.0;
            TubeCondensate = 0.0;

            // Sum segment properties
            SumSegmentProperties(ref Q, ref Qsensible, ref Qlatent, ref Charge, ref Condensate, ref TubeCondensate);

            HeatLoad = Q;
            SensibleHeatLoad = Qsensible;
            LatentHeatLoad = Qlatent;
            this.Charge = Charge;
            this.Condensate = Condensate;
            this.TubeCondensate = TubeCondensate;
        }

        public override void Hydraulic()
        {
            base.Hydraulic();

            // Local variables
            int i;

            // Same early exit as in Energy for a plugged, unused tube.
            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                // Air is checked to be zero
                for (i = 1; i <= NSegs; i++) {
                    Segments[i].hAirOut = Segments[i].hAirIn;
                    Segments[i].TAirOut = Segments[i].TAirIn;
                    Segments[i].RHAirOut = Segments[i].RHAirIn;
                    Segments[i].HRAirOut = Segments[i].HRAirIn;
                    Segments[i].HeatLoad = 0.0;
                    Segments[i].MassflowRate = 0.0; //Update mass flow rate that in charge case has a value but should be zero for air

                }
                return;

            }

            // use the approximated pressure drop
            double PressureDropAproximation;
            // Approximate path: only pressures are updated, and each segment's drop is its stored
            // coefficient times the current m². With the 5,000,000 coefficient above and a mass
            // flow rate of 0.01, the drop is 5,000,000 × 0.0001 = 500. Enthalpy, temperature, q, X
            // and the loads keep their earlier values. If Energy never ran, every coefficient is 0
            // and the pressure passes through unchanged.
            if (TFTubeData.UsePressureDropApproximation)
            {
                this.Segments[1].PIn = this.PIn;
                this.Segments[1].MassflowRate = this.MassflowRate;
                PressureDropAproximation = this.mSegmentDPApproxCoefficient[1] * Math.Pow(this.MassflowRate, 2.0);
                this.Segments[1].POut = this.Segments[1].PIn - PressureDropAproximation;
                for (i = 2; i <= this.NSegments; i++)
                {
                    this.Segments[i].PIn = this.Segments[i - 1].POut;
                    this.Segments[i].MassflowRate = this.MassflowRate;
                    PressureDropAproximation = this.mSegmentDPApproxCoefficient[i] * Math.Pow(this.MassflowRate, 2.0);
                    this.Segments[i].POut = this.Segments[i].PIn - PressureDropAproximation;
                }

                // The bend drop is scaled the same quadratic way from its stored coefficient.
                POut = Segments[NSegments].POut - mBendDPApproxCoefficient * Math.Pow(MassflowRate , 2.0);
            }
            else
            {
                //local declarations
                double MassFlowRate;
                int TubeIndex;

                TubeIndex = Index;
                MassFlowRate = MassflowRate;

                // Full path: the same chaining as in Energy, but it calls each segment's Hydraulic
                // method. The per-segment coefficients are not refreshed here, so later
                // approximate runs keep the values from the last Energy call.
                Segments[1].OCRIn = OCRIn;
                Segments[1].qIn = qIn;
                Segments[1].TIn = TIn;
                Segments[1].hIn = hIn;
                Segments[1].PIn = PIn;
                Segments[1].XIn = XIn;
                Segments[1].MassflowRate = MassFlowRate;

                Segments[1].Hydraulic();

                qIn = Segments[1].qIn;

                for (i = 2; i <= NSegs; i++)
                {
                    Segments[i].OCRIn = Segments[i - 1].OCROut;
                    Segments[i].qIn = Segments[i - 1].qOut;
                    Segments[i].TIn = Segments[i - 1].TOut;
                    Segments[i].DensityIn = Segments[i - 1].DensityOut;
                    Segments[i].XIn = Segments[i - 1].XOut;
                    Segments[i].hIn = Segments[i - 1].hOut;
                    Segments[i].PIn = Segments[i - 1].POut;
                    Segments[i].MassflowRate = MassFlowRate;

                    Segments[i].Hydraulic();

                }

                hOut = Segments[NSegs].hOut;
                TOut = Segments[NSegs].TOut;
                qOut = Segments[NSegs].qOut;
                XOut = Segments[NSegs].XOut;


                // Approximate bend pressure drop
                MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs inArgs = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
                inArgs.Quality = qOut;
                inArgs.BendRadius = mBendRadius;
                inArgs.Enthalpy = hOut;
                inArgs.Temperature = TOut;
                inArgs.Pressure = Segments[NSegs].POut;
                inArgs.MassFlowRate = Segments[NSegs].MassflowRate;
                inArgs.TubeID = TFTubeData.TubeID;
                inArgs.TubeOD = TFTubeData.TubeOD;

                // mBendDP is recomputed from the new outlet state, but mBendDPApproxCoefficient
                // keeps the value set by Energy.
                mBendDP = CalculateBendDP(inArgs);

                POut = Segments[NSegs].POut - mBendDP;

                if (POut < 0.0)
                    throw new ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString());

                double Q, Qsensible, Qlatent, Charge, Condensate, TubeCondensate;
                Q = 0.0;
                Qsensible = 0.0;
                Qlatent = 0.0;
                Charge = 0.0;
                Condensate = 0.0;
                TubeCondensate = 0.0;

                // Sum segment properties
                SumSegmentProperties(ref Q, ref Qsensible, ref Qlatent, ref Charge, ref Condensate, ref TubeCondensate);

                // Tube totals are refreshed only on this full path; the approximate path leaves
                // them as they were.
                HeatLoad = Q;
                SensibleHeatLoad = Qsensible;
                LatentHeatLoad = Qlatent;
                this.Charge = Charge;
                this.Condensate = Condensate;
                this.TubeCondensate = TubeCondensate;

            }

           
        }
    }
}
