/*
 * Models one wire-on-tube tube as a chain of segments solved in flow order. Initialize fills the
 * segment slots. Energy gives segment 1 the tube inlet state, passes each segment's outlet to the
 * next, subtracts a return-bend pressure drop and totals the segment loads. Plugged unused tubes
 * skip this and leave the air unchanged.
 */
using System;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.Common;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFWTTube : HXWTTube
    {
        public HXFWTTube(): base() { }


        /// <summary>
        /// Segments default to HXFWTSegment; when SegmentType is set, that type is created instead.
        /// A type that does not implement IHXSegment gives null from the as-cast, which fails at
        /// the Index assignment. TubeIndex copies this.Index now, so Index must be set first.
        /// </summary>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if( !base.Initialize(nSegments, segmentType) )
                return false;


            for (int i = 1; (i <= nSegments); i++)
            {
                if (SegmentType == null)
                {
                    this.Segments[i] = new HXFWTSegment();
                }
                else
                {
                    Segments[i] = System.Activator.CreateInstance(SegmentType) as IHXSegment;
                }
                Segments[i].Index = i;
                Segments[i].TubeIndex = this.Index;
            }

            return true;
        }

        #region IHXTube members
        public override void Energy()
        {
            // base.Energy runs for every tube, plugged ones included.
            base.Energy();

            int i;
            // For plugged tubes, every segment's outlet air equals its inlet air and its heat load
            // and flow are zeroed. The method then returns before any refrigerant calculation or
            // update of the tube outlet.
            if (this.TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                for (i = 1; i <= NSegs; i++)
                {
                    Segments[i].hAirOut = Segments[i].hAirIn;
                    Segments[i].TAirOut = Segments[i].TAirIn;
                    Segments[i].RHAirOut = Segments[i].RHAirIn;
                    Segments[i].HRAirOut = Segments[i].HRAirIn;
                    Segments[i].HeatLoad = 0.0;
                    Segments[i].MassflowRate = 0.0;
                }
                return;
            }
            int index = this.Index;

            Segments[1].OCRIn = OCRIn;
            Segments[1].qIn = qIn;
            Segments[1].TIn = TIn;
            Segments[1].hIn = hIn;
            Segments[1].PIn = PIn;
            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            // Segment 1 may revise the inlet quality, and the tube keeps the revised value.
            qIn = Segments[1].qIn;

            for (i = 2; i <= NSegs; i++)
            {
                Segments[i].OCRIn = Segments[i - 1].OCROut;
                Segments[i].qIn = Segments[i - 1].qOut;
                Segments[i].TIn = Segments[i - 1].TOut;
                // Density is passed only from one segment to the next; segment 1 gets no inlet
                // density from the tube.
                Segments[i].DensityIn = Segments[i - 1].DensityOut;
                Segments[i].hIn = Segments[i - 1].hOut;
                Segments[i].PIn = Segments[i - 1].POut;
                Segments[i].MassflowRate = MassflowRate;
                Segments[i].Energy();
                Console.WriteLine("Temperature {0}",Segments[i].TAirOut);
            }

            // The tube's outlet enthalpy, temperature and quality are those of the last segment;
            // its outlet pressure also has the bend loss removed.
            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;

            RefrigerantHTCDPInputs bendDPInputs = new RefrigerantHTCDPInputs();
            bendDPInputs.Quality = qOut;
            bendDPInputs.BendRadius = mBendRadius;
            bendDPInputs.Enthalpy = hOut;
            bendDPInputs.Temperature = TOut;
            bendDPInputs.Pressure = Segments[NSegs].POut;
            bendDPInputs.MassFlowRate = Segments[NSegs].MassflowRate;
            bendDPInputs.TubeID = TWTubeData.TubeID;
            bendDPInputs.TubeOD = TWTubeData.TubeOD;
            mBendDP = this.CalculateBendDP(bendDPInputs);

            // A bend loss larger than the last segment's outlet pressure would make the pressure
            // negative, so the tube fails with its index in the message; the solver reports this
            // as -7001.
            POut = Segments[NSegs].POut - mBendDP;
            if (POut < 0.0)
                throw new ApplicationException("Energy : Error in bend pressure drop calculations " + index.ToString());

            double hl=0.0, shl=0.0, lhl=0.0, chg=0.0, cond=0.0, tubeCond=0.0;
            // Segment values are summed into the tube's heat loads, charge and condensate after
            // every segment has been updated.
            SumSegmentProperties(ref hl, ref shl, ref lhl, ref chg, ref cond, ref tubeCond);
            
            HeatLoad = hl;
            SensibleHeatLoad = shl;
            LatentHeatLoad = lhl;
            Charge = chg;
            Condensate = cond;
            TubeCondensate = tubeCond;
            
        }

        public override void Hydraulic()
        {
            base .Hydraulic();
        }
        #endregion
    }
}
