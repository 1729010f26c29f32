/*
 * Models one heat-exchanger tube as a chain of segments, solved one after another from inlet to
 * outlet. Initialize fills the segment list with a placeholder at index zero followed by the real
 * segments at 1..nSegments. Energy passes the tube inlet state into the first segment and each
 * segment's port outlets into the next segment's port inlets, running each segment's Energy in
 * turn. It then copies the last segment's outlet to the tube outlet and sums the segment results
 * into the tube totals. AirState and PortState are plain state holders whose AssignValue copies
 * values field by field.
 */
using System;
using MELTEREN.FenreRix;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Adds segment creation and the inlet-to-outlet energy march to the shared tube state kept in
    /// HXUMCTubeBase.
    /// </summary>
    public class HXUMCTube : HXUMCTubeBase
    {
        public HXUMCTube()
            : base()
        { }

        /// <summary>
        /// Returns false without building segments when the base call fails; otherwise the list
        /// ends with nSegments + 1 entries, for example 6 entries for nSegments = 5.
        /// </summary>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
            {
                return false;
            }

            // One placeholder instance is shared by every slot at first, so slot zero keeps it and
            // the segment loops can run from 1.
            HXUMCSegment dummy = new HXUMCSegment();
            // At index zero, add a dummy circuit for all the ports
            for (int i = 0; i <= nSegments; i++)
            {
                mSegments.Add(dummy);
            }
            // Slots 1..nSegments are replaced with separate instances, made from SegmentType when
            // one was validated by the base call, or as HXUMCSegment otherwise.
            for (int i = 1; i <= nSegments; i++)
            {
                mSegments[i] = new HXUMCSegment();
                if (SegmentType == null)
                {
                    mSegments[i] = new HXUMCSegment();
                }
                else
                {
                    mSegments[i] = Activator.CreateInstance(SegmentType) as IHXUMCSegment;
                }
                Segments[i].Index = i;
                // The tube's Index is read here, so it must be set before Initialize for segments
                // to carry the right tube index.
                Segments[i].TubeIndex = this.Index;
            }
            return true;
        }

       #region Methods

        public override void Energy()
        {
            EnergyPr();
        }

        /// <summary>
        /// Segments must be solved in list order, because segment i's inlets are read from segment
        /// i-1's outlets, which only exist after that segment's Energy has run.
        /// </summary>
        private void EnergyPr()
        {
            // Connect all ports
            // Inlet port of the tube goes to the first segment
            for (int i = 1; i < Segments[1].Ports.Count; i++)
            {
                // Port zero is skipped and the tube inlet state is copied into every other port of
                // the first segment, so all parallel circuits start from the same state.
                PortState.AssignValue(RInlet, Segments[1].Ports[i].RInlet);
            }

            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Index = 1;
            Segments[1].Energy();


            // Each port j is linked only to port j of the previous segment, and every segment gets
            // the whole tube mass flow rate.
            for (int i = 2; i < Segments.Count; i++)
            {
                for (int j = 1; j < Segments[i].Ports.Count; j++)
                {
                    PortState.AssignValue(Segments[i - 1].Ports[j].ROutlet, Segments[i].Ports[j].RInlet);
                }
                Segments[i].MassflowRate = MassflowRate;
                Segments[i].Index = i;
                Segments[i].Energy();
			}
  
            // Uses NSegments rather than Segments.Count - 1; both name the last segment once
            // Initialize has filled the list.
            PortState.AssignValue(Segments[NSegments].ROutlet, ROutlet);

            double tubeHL = 0;
            double tubeSHL = 0;
            double tubeLHL = 0;
            double charge = 0;
            double condensate = 0;
            double tubeCondensate = 0;
            // Totals cover segments 1..NSegments only, so the placeholder at index zero adds
            // nothing.
            SumSegmentProperties(ref tubeHL, ref tubeSHL, ref tubeLHL, ref charge, ref condensate, ref tubeCondensate);
            HeatLoad = tubeHL;
            SensibleHeatLoad  = tubeSHL;
            LatentHeatLoad  = tubeLHL;
            Charge = charge;
            Condensate = condensate;
            TubeCondensate = tubeCondensate;

        }

        public override void Hydraulic()
        {
            HydraulicPr();
        }

        private void HydraulicPr()
        {

        }

        #endregion
    }

    public class AirState
    {
        public double P;
        public double s;
        public double RH;
        public double HR; //humidity ratio
        public double h;
        public double T;
        public double MassFlowRateAir;
        public double MassFlowRateAirDry;
        public double VAir;
        public double AHTC;
        public double AWetHTC;
        public double ARe;
        public double FinEffectiveness;
        public double FinRatio;
        public double FinEfficiency;
        public double FPI;
        public double FinThickness;

        /// <summary>
        /// Copies only the thermodynamic state (P, h, RH, T, HR, s); flow rates, heat transfer
        /// coefficients and fin data in the target keep their earlier values.
        /// </summary>
        public static void AssignValue(AirState from, AirState to)
        {
            to.P = from.P;
            to.h = from.h;
            to.RH = from.RH;
            to.T = from.T;
            to.HR = from.HR;
            to.s = from.s;
        }
    }
    public class PortState
    {
        public double P;
        public double h;
        public double T;
        public double q;
        public double X;
        public double OCR;
        public double s;
        public double Density;

        /// <summary>
        /// Writes into the existing target object instead of swapping references, so any object
        /// holding the same target also sees the new values.
        /// </summary>
        public static void AssignValue(PortState from, PortState to)
        {
            to.P = from.P;
            to.h = from.h;
            to.Density = from.Density;
            to.T = from.T;
            to.q = from.q;
            to.X = from.X;
            to.s = from.s;
            to.OCR = from.OCR;
        }
    }
}
