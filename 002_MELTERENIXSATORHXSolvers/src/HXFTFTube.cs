using System;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    ///    Represents a HX Tube object coupled with tube-to-tube (row-bend) logic.
    ///    A Finite-Tube HX is made of an array of <see cref="HXTFTube"/>s.
    /// </summary>
    public class HXFTFTube : HXTFTube
    {
        /// <summary>
        ///    Creates an instance of HXTFTube.
        /// </summary>
        public HXFTFTube() : base()
        {
        }

      #region IHXTube Members

        /// <summary>
        ///    Initializes the tube and related data like
        ///    geometry information, and Segments.
        /// </summary>
        /// <param name="nSegments">
        ///    No. of Segments on the Tube.
        /// </param>
        /// <param name="segmentType">
        ///    Segment type cast as a type. If null, the default segment
        ///    type of HXFTFSegment is used.
        /// </param>
        /// <returns>
        ///    true if successful.
        /// </returns>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
            {
                return false;
            }

            // Construction of the actual segment data should be done in this
            // class and not the parent class
            if (nSegments > 0)
            {              
                // Base SegmentType is IHXSegment is assumed here
                for (int i = 1; i <= nSegments; i++)
                {                    
                    // A null segment type falls back to HXFTFSegment; any supplied type must
                    // implement IHXSegment or the slot is set to null by the as cast.
                    if (SegmentType == null)
                    {
                        mSegments[i] = new HXFTFSegment();
                    }
                    else
                    {
                        mSegments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;
                    }
                    
                    Segments[i].Index = i;
                    Segments[i].TubeIndex = Index;
                }
            }

            return true;
        }

      #endregion

      #region IHXFTFTubeNode Members

        /// <summary>
        ///    Performs the energy balance over the segments of this tube
        ///    and applies the bend pressure drop at the tube outlet.
        /// </summary>
        /// <exception cref="ApplicationException">
        ///    If the outlet pressure after the bend pressure drop is negative.
        /// </exception>
        public override void Energy()
        {
            // Call the base function
            base.Energy();

            int i;

            // Return-bend tubes carry no refrigerant: air passes through unchanged and load and
            // mass flow are zeroed.
            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                // This in the return bend
                for (i = 1; i <= NSegs; i++)
                {
                     Segments[i].hAirOut   =  Segments[i].hAirIn;
                     Segments[i].TAirOut   =  Segments[i].TAirIn;
                     Segments[i].RHAirOut  = Segments[i].RHAirIn;
                     Segments[i].HRAirOut  = Segments[i].HRAirIn;
                     Segments[i].HeatLoad  = 0.0;
                     Segments[i].MassflowRate = 0.0;
                }
                return;
            }

            // Segment Energy calculations
            // First Segment
            Segments[1].OCRIn   = OCRIn;
            Segments[1].qIn     = qIn;
            Segments[1].TIn     = TIn;
            Segments[1].hIn     = hIn;
            Segments[1].PIn     = PIn;
            Segments[1].XIn     = XIn;
            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            // The first segment may adjust the inlet quality, and the tube keeps that adjusted
            // value.
            qIn                 = Segments[1].qIn;

            // Remaining segments
            for (i = 2; i <= NSegs; i++)
            {
                // Segments are solved in order because each one takes its inlet state from the
                // outlet of the one before.
                Segments[i].OCRIn       = Segments[i - 1].OCROut;
                Segments[i].qIn         = Segments[i - 1].qOut;
                Segments[i].TIn         = Segments[i - 1].TOut;
                Segments[i].DensityIn   = Segments[i - 1].DensityOut;
                Segments[i].XIn         = Segments[i - 1].XOut;
                Segments[i].hIn         = Segments[i - 1].hOut;
                Segments[i].PIn         = Segments[i - 1].POut;
                Segments[i].MassflowRate = MassflowRate;
                Segments[i].Energy();
            }

            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;
            XOut = Segments[NSegs].XOut;


            RefrigerantHTCDPInputs bendDPInputs = new RefrigerantHTCDPInputs();
            bendDPInputs.Quality = qOut;
            bendDPInputs.BendRadius = mBendRadius; 
            bendDPInputs.Enthalpy = hOut;
            bendDPInputs.Temperature = TOut;
            bendDPInputs.Pressure = Segments[NSegs].POut;
            bendDPInputs.MassFlowRate = Segments[NSegs].MassflowRate;
            bendDPInputs.TubeID = mTFTubeInputs.TubeID;
            bendDPInputs.TubeOD = mTFTubeInputs.TubeOD;         

            // The bend drop is computed from the last segment's outlet state and applied once at
            // the tube outlet.
            mBendDP = this.CalculateBendDP(bendDPInputs);
      
            POut = Segments[NSegs].POut - mBendDP;
            // A bend drop larger than the remaining pressure stops the solve, naming the tube
            // index.
            if (POut < 0.0)
            {
                throw new ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString());
            }

            // INTELLIGENT HEAT BALANCE            
            double[] qTotal = new double[6];
    
            // Slots 0 to 5 hold total, sensible and latent load, charge, condensate and tube
            // condensate, in that order.
            SumSegmentProperties(ref qTotal[0], ref qTotal[1], ref qTotal[2], ref qTotal[3], ref qTotal[4], ref qTotal[5]);
            HeatLoad         = qTotal[0];
            SensibleHeatLoad = qTotal[1];
            LatentHeatLoad   = qTotal[2];
            Charge           = qTotal[3];
            Condensate       = qTotal[4];
            TubeCondensate   = qTotal[5];
        }

        /// <summary>
        ///    Performs the Hydraulic calculation for this tube by calling
        ///    the HX Tube's MFluidFlow method. Data in the segments is also
        ///    processed by calling this chained method.
        /// </summary>
        public override void Hydraulic()
        {
            base.Hydraulic();
        }
      #endregion IHXFTFTubeNode Members
    }
}
