/*
 * Models a tube as a chain of segments, marching refrigerant state from the first segment to the
 * last so that each segment's outlet becomes the next one's inlet. Energy runs the segment models
 * and adds an end loss: a bend drop for serpentine flow, an unfinned-tube drop otherwise, plus an
 * inlet unfinned drop for parallel flow. It also records each segment's pressure drop divided by
 * mass flow squared. Hydraulic either rescales those coefficients by the current mass flow squared
 * or reruns every segment. Initialize must run first, and Energy before an approximate Hydraulic.
 */
using System;

using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Models MicroGrooved MicroChannel Tube in the HX Model
    /// </summary>
    class HXMGMCTube : HXMCTube
    {
        #region Members
        /// <summary>
        /// Bend drop from the last serpentine Energy divided by mass flow squared; Hydraulic
        /// multiplies it back by the current flow squared.
        /// </summary>
        private double mBendDPApproxCoefficient;
        /// <summary>
        /// One coefficient per segment, indexed 1 to the segment count with slot 0 unused, sized in
        /// Initialize and filled by Energy.
        /// </summary>
        private double[] mSegmentDPApproxCoefficient;
        #endregion Members
        #region Methods
        /// <summary>
        /// Default constructor
        /// </summary>
        public HXMGMCTube() : base()
        {
        }

        /// <summary>
        /// Returns false without creating segments if the base setup fails. Segments are created
        /// fresh on each call, so any earlier segment state is discarded.
        /// </summary>
        override public bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
                return false;

            for (int i = 1; i <= nSegments; i++)
            {
                // The SegmentType property, not the segmentType argument, chooses the segment
                // class here. If that type does not implement IHXSegment, the as-cast yields null
                // and the Index assignment below throws.
                if (SegmentType == null) //create HXFMCSegment - used in directly calling segment hydraulic,energy and heat transfer in flowpath solver
                    Segments[i] = new HXFMCSegment();
                else //used in calling tube heat transfer,energy and hydraulic.
                    Segments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;

                Segments[i].Index = i;
                Segments[i].TubeIndex = Index;
            }

            // Allocated as zeros, so an approximate Hydraulic run before any Energy subtracts no
            // segment drop at all.
            mSegmentDPApproxCoefficient = new double[nSegments + 1];

            return true;
        }

        /// <summary>
        /// Calculates the heat transfer rate for the entire tube
        /// </summary>
        override public void Energy()
        {
            // The base step runs first; the segment march below then overwrites the tube's outlet
            // and total values.
            base.Energy();

            Segments[1].TIn = TIn;
            Segments[1].hIn = hIn;

            if (FlowType == MCFlowType.ParallelFlow)
            {
                // Despite its name, this variable holds the pressure left after the unfinned drop:
                // for example, PIn 1500 minus a drop of 30 gives 1470, which becomes segment 1's
                // inlet pressure. Zero or less is rejected.
                double unfinnedTubeDP = PIn - CalculateUnfinnedTubeDP(PIn, hIn, TIn, MassflowRate);
                if (unfinnedTubeDP <= 0)
                {
                    throw new System.ApplicationException("Eneryg: Error in bend/unfinned tube pressure drop calculations. Negative outlet pressure encountered." + Index.ToString());
                }
                Segments[1].PIn = unfinnedTubeDP;
            }
            else
            {
                Segments[1].PIn = PIn;
            }

            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            // The tube's qIn takes whatever segment 1 reports after its own Energy.
            qIn = Segments[1].qIn;

            // Example: a drop of 2000 at a mass flow of 0.01 gives 2000 / 0.0001 = 2e7; at a flow
            // of 0.02 Hydraulic then predicts 2e7 × 0.0004 = 8000. A zero mass flow makes this
            // ratio non-finite.
            mSegmentDPApproxCoefficient[1] = (Segments[1].PIn - Segments[1].POut) / Math.Pow(MassflowRate, 2);

            // The order is fixed because each segment reads its inlet from the previous segment's
            // outlet, so segment i can only run after segment i−1.
            for (int i = 2; i <= NSegs; i++)
            {
                Segments[i].TIn = Segments[i - 1].TOut;
                Segments[i].hIn = Segments[i - 1].hOut;
                Segments[i].PIn = Segments[i - 1].POut;
                Segments[i].OCRIn = Segments[i - 1].OCROut;
                Segments[i].qIn = Segments[i - 1].qOut;
                Segments[i].DensityIn = Segments[i - 1].DensityOut;
                Segments[i].MassflowRate = MassflowRate;
                Segments[i].Energy();

                mSegmentDPApproxCoefficient[i] = (Segments[i].PIn - Segments[i].POut) / Math.Pow(MassflowRate, 2);
            }

            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;
            // Checked before any end loss is subtracted; the final outlet is checked again after
            // the loss is subtracted.
            if (Segments[NSegs].POut < 0)
            {
                throw new System.ApplicationException("Energy : Error in pressure drop calculations " + Index.ToString());
            }

            // Only serpentine tubes get a bend drop. It uses the last segment's outlet state, the
            // tube mass flow split evenly over mNPorts ports, and the port hydraulic diameter.
            if (FlowType == MCFlowType.Serpentine)
            {
                MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs bendDPInputs = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
                bendDPInputs.Pressure = Segments[NSegs].POut; //admittedly this is not exactly the entrance pressure, but I am assuming using exit pressure here
                bendDPInputs.Enthalpy = hOut;
                bendDPInputs.MassFlowRate = MassflowRate / (float)(mNPorts);
                bendDPInputs.TubeID = this.mMCTubeInputs.TubePortHydraulicDiameter;
                bendDPInputs.BendRadius = BendRadius;
                mBendDP = CalculateBendDP(bendDPInputs);
                mBendDPApproxCoefficient = mBendDP / Math.Pow(MassflowRate, 2);
                POut = Segments[NSegs].POut - mBendDP;
            }
            else
            {
                // Non-serpentine tubes, including parallel flow, take an unfinned drop evaluated
                // at the last segment's outlet state, so parallel flow loses unfinned pressure at
                // both ends of the tube.
                double unfinnedTubeDP;
                unfinnedTubeDP = CalculateUnfinnedTubeDP(Segments[NSegs].POut, Segments[NSegs].hOut, Segments[NSegs].TOut, MassflowRate);
                POut = Segments[NSegs].POut - unfinnedTubeDP;
            }

            if (POut < 0)
            {
                throw new System.ApplicationException("Eneryg: Error in bend/unfinned tube pressure drop calculations. Negative outlet pressure encountered." + Index.ToString());
            }

            double heatLoad = 0;
            double sensibleHeatLoad = 0;
            double latentHeatLoad = 0;
            double tubeCharge = 0;
            double tubeCondensate = 0;
            double headerCondensate = 0;
            // The six accumulators start at zero and are filled by SumSegmentProperties through
            // ref, then copied to the tube's totals.
            SumSegmentProperties(ref heatLoad, ref sensibleHeatLoad, ref latentHeatLoad, ref tubeCharge, ref tubeCondensate, ref headerCondensate);
            HeatLoad = heatLoad;
            SensibleHeatLoad = sensibleHeatLoad;
            LatentHeatLoad = latentHeatLoad;
            Charge = tubeCharge;
            Condensate = tubeCondensate;
            TubeCondensate = headerCondensate;
        }

        /// <summary>
        /// Calculates the pressure drop and associated fluid state properties
        /// for the entire tube
        /// </summary>
        override public void Hydraulic()
        {
            // The base step runs first, as it does in Energy.
            base.Hydraulic();

            // The approximate branch updates only segment and tube pressures; temperatures,
            // enthalpies, heat loads and charge keep the values from the last full run.
            if (MCTubeData.UsePressureDropApproximation)
            {
                Segments[1].PIn = PIn;
                Segments[1].MassflowRate = MassflowRate;
                double segmentDPApprox = (mSegmentDPApproxCoefficient[1] * Math.Pow(MassflowRate, 2));
                Segments[1].POut = Segments[1].PIn - segmentDPApprox;

                for (int i = 2; i <= NSegments; ++i)
                {
                    Segments[i].PIn = Segments[i - 1].POut;
                    Segments[i].MassflowRate = MassflowRate;
                    segmentDPApprox = (mSegmentDPApproxCoefficient[i] * Math.Pow(MassflowRate, 2));
                    Segments[i].POut = Segments[i].PIn - segmentDPApprox;
                }

                // mBendDPApproxCoefficient is set from the bend drop computed in Energy; for
                // non-bend tubes it stays zero and no bend drop is applied.
                POut = Segments[NSegments].POut - mBendDPApproxCoefficient * Math.Pow(MassflowRate, 2);
            }
            else
            {
                // The full branch seeds segment 1 with the complete inlet state, including quality
                // XIn, which Energy does not pass.
                Segments[1].OCRIn = OCRIn;
                Segments[1].qIn = qIn;
                Segments[1].TIn = TIn;
                Segments[1].hIn = hIn;
                Segments[1].PIn = PIn;
                Segments[1].XIn = XIn;
                Segments[1].MassflowRate = MassflowRate;
                Segments[1].Hydraulic();
                qIn = Segments[1].qIn;

                // Each segment again takes its inlet from the previous outlet, so the segments
                // must run in index order.
                for (int i = 2; i <= NSegs; i++)
                {
                    Segments[i].OCRIn = Segments[i - 1].OCROut;
                    Segments[i].qIn = Segments[i - 1].qOut;
                    Segments[i].TIn = Segments[i - 1].TOut;
                    Segments[i].DensityIn = Segments[i - 1].DensityOut;
                    Segments[i].XIn = Segments[i - 1].XOut;
                    Segments[i].hIn = Segments[i - 1].hOut;
                    Segments[i].PIn = Segments[i - 1].POut;
                    Segments[i].MassflowRate = MassflowRate;
                    Segments[i].Hydraulic();
                }

                // On this branch POut is the last segment's outlet, with no bend or unfinned drop
                // subtracted.
                hOut = Segments[NSegs].hOut;
                TOut = Segments[NSegs].TOut;
                qOut = Segments[NSegs].qOut;
                XOut = Segments[NSegs].XOut;
                POut = Segments[NSegs].POut;
                if (POut < 0)
                {
                    throw new System.ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString());
                }

                // Totals are rebuilt from the segments just as Energy does, so the heat loads and
                // charge reflect this hydraulic pass.
                double heatLoad = 0;
                double sensibleHeatLoad = 0;
                double latentHeatLoad = 0;
                double tubeCharge = 0;
                double tubeCondensate = 0;
                double headerCondensate = 0;
                SumSegmentProperties(ref heatLoad, ref sensibleHeatLoad, ref latentHeatLoad, ref tubeCharge, ref tubeCondensate, ref headerCondensate);
                HeatLoad = heatLoad;
                SensibleHeatLoad = sensibleHeatLoad;
                LatentHeatLoad = latentHeatLoad;
                Charge = tubeCharge;
                Condensate = tubeCondensate;
                TubeCondensate = headerCondensate;
            }
        }
        #endregion Methods

    }
}
