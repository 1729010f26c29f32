/*
 * Models one tube of the fin-tube exchanger as a chain of segments that share a wall-temperature
 * array for longitudinal conduction. Initialize creates the segments and gives each one the same
 * TubeTLongCond array. Energy marches the refrigerant state from segment 1 to NSegs, writing each
 * segment's wall temperature into that array right after it is solved. Afterwards it subtracts the
 * bend pressure drop from the last outlet pressure and sums heat loads, charge and condensate into
 * the tube.
 */
using System;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// A HXTube derived class for Tube Fin HX
    /// </summary>
    public class HXFTFGenResTube : HXTFGenResTube
    {
        #region Data Members
        /// <summary>
        /// Wall temperature by segment with index 0 unused; every segment references this same
        /// array instance.
        /// </summary>
        private double[] TubeTLongCond;
        #endregion

        #region Public Methods
        public HXFTFGenResTube()
            : base()
        {
        }

        /// <summary>
        /// Segments are HXFTFGenResSegment unless SegmentType names another type; each must be an
        /// HXTFConductionSegment, or the cast below throws.
        /// </summary>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
                return false;

            TubeTLongCond = new double[nSegments + 1];
            for (int Segment = 1; Segment <= nSegments; Segment++)
            {
                if (this.SegmentType == null)
                {
                    this.mSegments[Segment] = new HXFTFGenResSegment();
                }
                else
                {
                    this.mSegments[Segment] = (Activator.CreateInstance(this.SegmentType) as IHXSegment);
                }

                this.mSegments[Segment].Index = Segment;
                this.mSegments[Segment].TubeIndex = this.Index;
                // Wall temperatures start at 340 until Energy overwrites them.
                TubeTLongCond[Segment] = 340.0;
                ((HXTFConductionSegment)mSegments[Segment]).TLongCond = TubeTLongCond;
            }

            return true;
        }

        public override void Energy()
        {
            base.Energy();

            //DO ENERGY BALANCE
            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                // Plugged, unused tubes carry no refrigerant: air leaves each segment unchanged,
                // and heat load and mass flow are zero.
                for (int Segment = 1; Segment <= NSegs; Segment++)
                {
                    Segments[Segment].hAirOut = Segments[Segment].hAirIn;
                    Segments[Segment].TAirOut = Segments[Segment].TAirIn;
                    Segments[Segment].RHAirOut = Segments[Segment].RHAirIn;
                    Segments[Segment].HRAirOut = Segments[Segment].HRAirIn;
                    Segments[Segment].HeatLoad = 0.0;
                    Segments[Segment].MassflowRate = 0.0;
                }
                return;
            }
            // Segment 1 takes the tube inlet, and each later segment takes the previous segment's
            // outlet at the tube mass flow.
            this.Segments[1].OCRIn = OCRIn;
            this.Segments[1].qIn = qIn;
            this.Segments[1].TIn = TIn;
            this.Segments[1].hIn = hIn;
            this.Segments[1].PIn = PIn;
            this.Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            // Updated immediately so segments solved later in this march see the new upstream wall
            // temperature.
            TubeTLongCond[1] = Segments[1].TWall;

            // Reads back the first segment's inlet quality, which its Energy call may have
            // changed.
            qIn = Segments[1].qIn;
            for (int Segment = 2; Segment <= NSegs; Segment++)
            {
                Segments[Segment].OCRIn = Segments[Segment - 1].OCROut;
                Segments[Segment].qIn = Segments[Segment - 1].qOut;
                Segments[Segment].TIn = Segments[Segment - 1].TOut;
                Segments[Segment].DensityIn = Segments[Segment - 1].DensityOut;
                Segments[Segment].hIn = Segments[Segment - 1].hOut;
                Segments[Segment].PIn =	Segments[Segment - 1].POut;
                Segments[Segment].MassflowRate = MassflowRate;
                Segments[Segment].Energy();
                TubeTLongCond[Segment] = Segments[Segment].TWall;
            }

            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;
            //FINAL INLET TO THE NEXT TUBE WILL BE CONSIDERING THE PRESSURE DROP
            RefrigerantHTCDPInputs bendDPInputs = new RefrigerantHTCDPInputs();
            bendDPInputs.Quality = qOut;
            bendDPInputs.BendRadius = mBendRadius;
            bendDPInputs.Enthalpy = hOut;
            bendDPInputs.Temperature = TOut;
            bendDPInputs.Pressure = Segments[NSegs].POut;
            bendDPInputs.MassFlowRate = Segments[NSegs].MassflowRate;
            bendDPInputs.TubeID = this.TFTubeData.TubeID;
            bendDPInputs.TubeOD = this.TFTubeData.TubeOD;
            mBendDP = CalculateBendDP(bendDPInputs);
            // A negative outlet pressure after the bend throws an ApplicationException, which the
            // solver's Run reports as error -7001.
            POut = Segments[NSegs].POut - mBendDP;
            if (POut < 0)
            {
                throw new ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString());
            }
            double Ql = 0.0, QlSen = 0.0, QlLat = 0.0, charge = 0.0, condensate = 0.0, tubeCondensate = 0.0;
            // Need to sum this.mCondensate and this.mCharge
            this.SumSegmentProperties(ref Ql, ref QlSen, ref QlLat, ref charge, ref condensate, ref tubeCondensate);
            this.HeatLoad = Ql;
            this.SensibleHeatLoad = QlSen;
            this.LatentHeatLoad = QlLat;
            this.Charge = charge;
            this.Condensate = condensate;
            this.TubeCondensate = tubeCondensate;
        }

        public override void Hydraulic()
        {
            base.Hydraulic();
        }

        #endregion
    }
}
