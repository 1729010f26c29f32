/*
 * Marches refrigerant through a tube's segments in order, each segment taking its inlet state from
 * the outlet of the one before. The tube then applies the bend pressure drop at its end and sums
 * heat load, charge and condensate over the segments. Every segment shares one array of wall
 * temperatures along the tube, which is rewritten as each segment is solved. Plugged tubes skip
 * the march and let air pass unchanged.
 */
using System;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// This tube class contains all the REFRIGERANT-SIDE tube level calculations specific to an advanced technology fin tube coil.
    /// </summary>
    public class HXFTFGenCondTube : HXTFGenCondTube
    {
        /// <summary>
        /// Constuctor for HXFTFGenCondTube.
        /// </summary>
        public HXFTFGenCondTube()
            : base()
        { 
        }

        /// <summary>
        /// Wall temperature per segment, indexed 1..nSegments; every segment holds a reference to
        /// this same array.
        /// </summary>
        double[] TubeTLongCond;                    
        /// <summary>
        /// Replaces whatever segments the base created with this tube's own type, or with
        /// SegmentType when one is set; that type must derive from HXTFConductionSegment or the
        /// cast below fails.
        /// </summary>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
            {
                return false;
            }

            TubeTLongCond = new double[nSegments + 1];
            
            // Create the segments and add to the list.
            for (int i = 1; i <= nSegments; i++)
            {
                if (this.SegmentType == null)
                {
                    this.Segments[i] = new HXFTFGenCondSegment();
                }
                else
                {
                    this.Segments[i] = Activator.CreateInstance(this.SegmentType) as IHXSegment;
                }

                this.Segments[i].Index = i;
                this.Segments[i].TubeIndex = this.Index;
                // 340 K is the starting wall value, overwritten by each segment's TWall during
                // Energy.
                TubeTLongCond[i] = 340;
                ((HXTFConductionSegment)this.Segments[i]).TLongCond = TubeTLongCond;
            }

            return true;
        }

        #region Public Methods
        /// <summary>
        /// base.Energy runs first for every tube, including plugged ones. For a plugged tube, the
        /// segment air outlet is then set equal to the air inlet, and its heat load and mass flow
        /// are set to 0.
        /// </summary>
        public override void Energy()
        {
            base.Energy();
            int i;
            if (this.TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                // Just for this tube...all other properties are the same
                for (int j = 1; j <= NSegs; j++)
                {
                    this.Segments[j].hAirOut = this.Segments[j].hAirIn;
                    this.Segments[j].TAirOut = this.Segments[j].TAirIn;
                    this.Segments[j].RHAirOut = this.Segments[j].RHAirIn;
                    this.Segments[j].HRAirOut = this.Segments[j].HRAirIn;
                    this.Segments[j].HeatLoad = 0.0;
                    this.Segments[j].MassflowRate = 0.0;
                        
                }
                return;
            }

            Segments[1].OCRIn = this.OCRIn;
            Segments[1].qIn = this.qIn;
            Segments[1].TIn = this.TIn;
            Segments[1].hIn = this.hIn;
            Segments[1].PIn = this.PIn;
            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            // The wall temperature is stored right after each segment solves, so segments further
            // along read the updated values through the shared array.
            TubeTLongCond[1] = Segments[1].TWall;
            // The tube's inlet quality is taken back from segment 1, which may have changed it.
            qIn = Segments[1].qIn;
            
            for (i = 2; i <= NSegs; i++)
            {

                // Actual Parameters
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
            // The tube outlet takes enthalpy, temperature and quality from the last segment;
            // pressure is set below, after the bend loss is taken off.
            hOut = Segments[NSegs].hOut;
            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;
            RefrigerantHTCDPInputs tubeLevelInputs = new RefrigerantHTCDPInputs();
            tubeLevelInputs.Quality = this.qOut;
            tubeLevelInputs.BendRadius = this.mBendRadius;
            tubeLevelInputs.Enthalpy = this.hOut;
            tubeLevelInputs.Temperature = this.TOut;
            tubeLevelInputs.Pressure = this.Segments[NSegs].POut;
            tubeLevelInputs.MassFlowRate = this.Segments[NSegs].MassflowRate;
            tubeLevelInputs.TubeID = this.TFTubeData.TubeID;
            tubeLevelInputs.TubeOD = this.TFTubeData.TubeOD;
            this.mBendDP = this.CalculateBendDP(tubeLevelInputs);
            // Outlet pressure is the last segment's pressure minus the bend loss; a negative
            // result throws, naming the tube index.
            this.POut = this.Segments[NSegs].POut - this.mBendDP;
            if (POut < 0.0)
            {
                throw new ApplicationException("Energy : Error in bend pressure drop calculations " + this.Index.ToString());
            }
            double tHeatLoad = 0.0;
            double tSensibleHeatLoad = 0.0;
            double tLatentHeatLoad = 0.0;
            double tCharge = 0.0;
            double tCondensate = 0.0;
            double tCondensateTotalTube = 0.0;
            // Totals are summed after the march so they include every segment's updated values.
            this.SumSegmentProperties(ref tHeatLoad, ref tSensibleHeatLoad, ref tLatentHeatLoad, ref tCharge, ref tCondensate, ref tCondensateTotalTube);
            this.HeatLoad = tHeatLoad;
            this.SensibleHeatLoad = tSensibleHeatLoad;
            this.LatentHeatLoad = tLatentHeatLoad;
            this.Charge = tCharge;
            this.Condensate = tCondensate;
            this.TubeCondensate = tCondensateTotalTube;
        }    

        public override void Hydraulic()
        {
            base.Hydraulic();
        }
        #endregion
    }
}
