/*
 * Condenser tube for the fin-conduction solver: it creates its segments and marches refrigerant
 * through them in order, feeding each segment's outlet state into the next inlet. Each segment's
 * wall temperature is recorded in one array handed to every segment as TLongCond. After the last
 * segment, the return-bend pressure drop is subtracted from the outlet pressure, and plugged tubes
 * instead pass air through unchanged.
 */
using System;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFTFCondTube : HXTFCondTube
    {
        /// <summary>
        /// Per-segment wall temperatures at indices 1..NSegs; the same array object is given to
        /// every segment.
        /// </summary>
        private double[] TubeTLongCond;
                
        public HXFTFCondTube() : base() { }

        public override bool Initialize(int nSegments, System.Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType)) return false;
            TubeTLongCond = new Double[nSegments + 1];

            for (int i = 1; i <= nSegments; i++)
            {
                // With no SegmentType the segment is an HXFTFCondSegment; otherwise that type is
                // instantiated, and a type that is not an IHXSegment leaves the slot null.
                if (SegmentType == null)
                {
                    mSegments[i] = new HXFTFCondSegment();
                }
                else
                {
                    mSegments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;
                }
                Segments[i].Index = i;
                Segments[i].TubeIndex = Index;
                // Wall temperatures start at 340 until Energy overwrites them.
                TubeTLongCond[i] = 340;
                ((HXTFConductionSegment)Segments[i]).TLongCond = TubeTLongCond;
            }

            return true;
        }

        /// <summary>
        /// The base energy runs first. Plugged tubes then copy air inlet to outlet, with zero heat
        /// load and flow, and return early.
        /// </summary>
        public override void Energy()
        {
            base.Energy();
            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                for (int i = 1; i <= NSegs; i++)
                {
                    Segments[i].hAirOut = (Segments[i].hAirIn);
                    Segments[i].TAirOut = Segments[i].TAirIn;
                    Segments[i].RHAirOut = Segments[i].RHAirIn;
                    Segments[i].HRAirOut = Segments[i].HRAirIn;
                    Segments[i].HeatLoad = 0;
                    Segments[i].MassflowRate = 0;
                }
                return;
            }
            // The first segment takes the tube inlet state; qIn is read back after it runs, so the
            // tube carries the quality the segment ended with.
            Segments[1].OCRIn = OCRIn;
            Segments[1].qIn = qIn;
            Segments[1].TIn = TIn;
            Segments[1].hIn = hIn;
            Segments[1].PIn = PIn;
            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            TubeTLongCond[1] = Segments[1].TWall;
            qIn = Segments[1].qIn;

            // Later segments inherit the previous segment's outlet, and the mass flow is the same
            // along the tube.
            for (int i = 2; i <= NSegs; i++)
            {
                Segments[i].OCRIn = Segments[i - 1].OCROut;
                Segments[i].qIn = Segments[i - 1].qOut;
                Segments[i].TIn = Segments[i - 1].TOut;
                Segments[i].DensityIn = Segments[i - 1].DensityOut;
                Segments[i].hIn = Segments[i - 1].hOut;
                Segments[i].PIn = Segments[i - 1].POut;
                Segments[i].MassflowRate = MassflowRate;
                Segments[i].Energy();
                TubeTLongCond[i] = Segments[i].TWall;
            }

            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;

            Correlations.RefrigerantHTCDPInputs bendDPinput = new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
            bendDPinput.Quality = qOut;
            bendDPinput.BendRadius = mBendRadius;
            bendDPinput.Enthalpy = hOut;
            bendDPinput.Temperature = TOut;
            bendDPinput.Pressure = Segments[NSegs].POut;
            bendDPinput.MassFlowRate = Segments[NSegs].MassflowRate;
            bendDPinput.TubeID = TFTubeData.TubeID;
            bendDPinput.TubeOD = TFTubeData.TubeOD;

            mBendDP = CalculateBendDP(bendDPinput);

            // Outlet pressure is the last segment's outlet pressure minus the bend drop; a
            // negative result throws with the tube index.
            POut = Segments[NSegs].POut - mBendDP;
            if (POut < 0) throw (new ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString()));

            double lHeatLoad = 0;
            double lSensibleHeatLoad = 0;
            double lLatentHeatLoad = 0;
            double lCharge = 0;
            double lCondensate = 0;
            double lTubeCondensate = 0;
            // Tube totals are sums over its segments.
            SumSegmentProperties(ref lHeatLoad, ref lSensibleHeatLoad, ref lLatentHeatLoad, ref lCharge, ref lCondensate, ref lTubeCondensate);

            HeatLoad = lHeatLoad;
            SensibleHeatLoad = lSensibleHeatLoad;
            LatentHeatLoad = lLatentHeatLoad;
            Charge = lCharge;
            Condensate = lCondensate;
            TubeCondensate = lTubeCondensate;
        }

        public override void Hydraulic()
        {
            base.Hydraulic();
        }
    }
}
