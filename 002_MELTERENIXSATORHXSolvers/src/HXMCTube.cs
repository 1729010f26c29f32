/*
 * Models a multi-port heat exchanger tube as a chain of segments solved in flow order, plus the
 * pressure losses in its unfinned ends and return bends. HXMCTube checks the segment type, stores
 * the port geometry, and gives each existing segment an equal share of tube length and the port
 * data. HXFMCTube creates the segments and runs the energy march. Energy passes the tube inlet
 * state to segment 1 and each segment's outlet state to the next segment. It then subtracts the
 * end-stub or bend loss and sums the segment loads into the tube totals.
 */
using System;
using MELTEREN;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    //------------------------------------------------------------------------------
    /// <summary>
    /// HXTube is used to represent a tube in a heat exchanger.
    /// It contains a number of HXSegments 
    /// </summary>
    public class HXMCTube : HXTube, IHXMCTube
    {
        // Microchannel Extensions
        protected int mNPorts;
        /// <summary>
        /// Kept so the pressure-drop methods can later read port diameter, port area and unfinned
        /// length. It is null until SetMCTubeInputs runs.
        /// </summary>
        protected IHXMCSegmentInputData mMCTubeInputs;

        public HXMCTube()
        {
        }

        /// <summary>
        /// Only sizes the segment list and does not create segments; HXFMCTube fills it. A null
        /// type passes the check, and the derived class reads null as "use the default segment
        /// class".
        /// </summary>
        public override bool  Initialize(int nSegments, System.Type segmentType)
        {
            SegmentType = segmentType;
            if (SegmentType != null && !typeof(IHXMCSegment).IsAssignableFrom(SegmentType))
            {
                throw new ArgumentException("Invalid type specified for SegmentType property.");
            }

            mSegments = new SegmentList(nSegments);
            mNSegments = nSegments;
            return true;
        }

        /// <summary>
        /// Segments get their data only if they already exist, because SetSegmentData returns early
        /// on a null or empty list. The tube fields are assigned before the diameter check, so a
        /// throw leaves the new inputs partly applied.
        /// </summary>
        public bool SetMCTubeInputs(IHXMCSegmentInputData data)
        {
            SetTubeInputs(data);
            mMCTubeInputs = data;
    
            double portHeight = mMCTubeInputs.PortHeight;
            double portWidth = mMCTubeInputs.PortWidth;
            mNPorts = mMCTubeInputs.NPorts;
            // Total flow area is one port's area times the port count, e.g. 0.8 mm² × 12 ports =
            // 9.6 mm².
            mCrossSectionArea = data.TubePortCrossSectionArea * (float)mMCTubeInputs.NPorts; 

            if (data.TubePortHydraulicDiameter <= 0.0)
            {
                throw new ArgumentException("Invalid dimensions specified for microchannel leading to negative hydraulic diameter.");
            }
            SetSegmentData(data);
            return true;
        }

        protected IHXMCSegmentInputData MCTubeData
        {
            get
            {
                return mMCTubeInputs;
            }
        }

        /// <summary>
        /// Every segment receives the same input object and an equal length; no per-segment
        /// geometry is possible here.
        /// </summary>
        protected void SetSegmentData(IHXMCSegmentInputData segData)
        {
            if (this.Segments == null)
            {
                return;
            }

           if (this.Segments.Count <= 0)
            {
                return;
            }

            HXMCSegment seg = null;
            
            // Equal split of tube length, e.g. Length 0.6 with 12 segments gives 0.05 per segment.
            double segmentlength = this.Length / (double)(base.NSegments);
            // Segment indices are 1-based, running from 1 to Count inclusive.
            for (int i = 1; i <= this.Segments.Count; i++)
            {
                // A direct cast, so each segment must be an HXMCSegment or this throws.
                seg = (HXMCSegment)this.Segments[i];
                seg.Length = segmentlength;
                seg.SetMCSegmentInputs(segData);
            }
        }

        /// <summary>
        /// Calculates the pressure drop from the unfinned region
        /// in the tube.
        /// </summary>
        /// <param name="inPressure">Inlet pressure (in kPa)</param>
        /// <param name="inEnthalpy">Inlet enthalpy (in kJ/kg)</param>
        /// <param name="inTemperature">Inlet temperature</param>
        /// <param name="mdot">mass flow rate (in kg/s)</param>
        public virtual double CalculateUnfinnedTubeDP(double inPressure, double inEnthalpy, double inTemperature, double mdot)
        {
            double dp = 0.0;  // In Pa
            double quality = 0.0;
            double pressure;
            double density = 0.0;
            double liquidDensity = 0.0;
            double liquidViscosity = 0.0;
            double vaporDensity = 0.0;
            double vaporViscosity = 0.0;
            double satPressure = 0.0;
            double temperature = 0.0;

            // A tube with no unfinned extension has no stub loss, so the fluid property calls are
            // skipped.
            if (mMCTubeInputs.UnfinnedTubeExtension <= 0.0)
            { 
                return 0.0;
            }

            pressure = inPressure;
            RefrigerantHTCDPInputs htdpInputs = new RefrigerantHTCDPInputs();
            htdpInputs.Pressure = inPressure;
            htdpInputs.Enthalpy = inEnthalpy;
            // Correlations work per port, so the tube flow is divided evenly across ports, e.g.
            // 0.024 kg/s over 12 ports gives 0.002 kg/s.
            htdpInputs.MassFlowRate = mdot /  (double)mNPorts;
            htdpInputs.TubePortCrossSectionArea = mMCTubeInputs.TubePortCrossSectionArea;
            htdpInputs.TubePortHydraulicDiameter = mMCTubeInputs.TubePortHydraulicDiameter;
            // The port hydraulic diameter also serves as the inside diameter the correlations see.
            htdpInputs.TubeID =  mMCTubeInputs.TubePortHydraulicDiameter;
            htdpInputs.SegmentLength = mMCTubeInputs.UnfinnedTubeExtension;

            // Glycol and user fluids are not flashed. Quality -1 forces the liquid branch, density
            // stays 0, and the caller's temperature is used unchanged.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                quality = -1.0;
            }
            else
            {
                // Overwrites inTemperature, density, quality and saturation pressure from the
                // pressure-enthalpy state.
                mBRITERIOProps.PhFlashCp(pressure, inEnthalpy, ref inTemperature, ref density, ref quality, ref satPressure, mRefrigerant);
            }

            htdpInputs.Temperature = inTemperature;
            htdpInputs.Quality = quality;
            htdpInputs.Density = density;

            // Quality at or below 0 is subcooled liquid and at or above 1 is vapor. Anything
            // strictly between uses the two-phase correlation with separate liquid and vapor
            // properties.
            if (quality <= 0.0)
            {
                HXSegment.FillSinglePhaseDPProperties(mBRITERIOProps, mRefrigerant, pressure, inTemperature, quality, htdpInputs);
                dp = mCorrelations.GetRLDP(htdpInputs);
            }
            else if (quality >= 1.0)
            {
                HXSegment.FillSinglePhaseDPProperties(mBRITERIOProps, mRefrigerant, pressure, inTemperature, quality, htdpInputs);
                dp = mCorrelations.GetRVDP(htdpInputs);
            }
            else
            {
                // Saturated liquid and vapor properties are both taken at the flashed temperature,
                // and surface tension uses the saturated liquid density.
                mBRITERIOProps.TransfT(inTemperature, ref satPressure, ref liquidDensity, ref liquidViscosity, ref temperature, mRefrigerant);
                htdpInputs.LiquidDensity = liquidDensity;
                htdpInputs.LiquidViscosity = liquidViscosity;
                mBRITERIOProps.TransgT(inTemperature, ref satPressure, ref vaporDensity, ref vaporViscosity, ref temperature, mRefrigerant);
                htdpInputs.VaporDensity = vaporDensity;
                htdpInputs.VaporViscosity = vaporViscosity;
                // Fill SurfaceTension
                htdpInputs.SurfaceTension = mBRITERIOProps.SigmaTrho(inTemperature, htdpInputs.LiquidDensity, mRefrigerant);
                dp = mCorrelations.GetRTPDP(htdpInputs); ;
            }
            return dp;
        }

        //******************************************************************************
        /// <summary>
        /// Calculates the pressure drop associated with a return bend for use in
        /// serpentine tube configurations.
        /// </summary>
        /// <param name="bendDPInputs">Inlet state and bend geometry</param>
        public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
        {
            // Writes temperature, quality, bend length and fluid properties back into the caller's
            // bendDPInputs object, so the caller sees them after the call.
            double dp = 0.0;  // In Pa
            double quality = 0.0;
            double density = 0.0;
            double temperature = 0.0;
            double inPressure;
            double inEnthalpy;
            double bendLength = 0.0;

            // The guard reads the tube's own bend radius field, while the bend length below uses
            // the radius carried in the inputs.
            if (mBendRadius <= 0.0)
            {
                return 0.0;
            }

            inPressure = bendDPInputs.Pressure;
            inEnthalpy = bendDPInputs.Enthalpy;

            mBRITERIOProps.PhFlash(inPressure, inEnthalpy, ref temperature, ref density, ref quality, mRefrigerant);

            bendDPInputs.Temperature = temperature;
            bendDPInputs.Quality = quality;
            // Length of a half-circle return bend, e.g. radius 5 mm gives π × 5 ≈ 15.7 mm.
            bendDPInputs.BendLength = bendLength = Math.PI * bendDPInputs.BendRadius;

            // In single phase the phase-specific and general density and viscosity are set to the
            // same values, evaluated at pressure and temperature.
            if (quality <= 0.0)
            {
                bendDPInputs.LiquidDensity     = mBRITERIOProps.rhoPT(inPressure, temperature, mRefrigerant);
                bendDPInputs.LiquidViscosity   = mBRITERIOProps.muPT(inPressure, temperature, mRefrigerant);
                bendDPInputs.Density = bendDPInputs.LiquidDensity;
                bendDPInputs.Viscosity = bendDPInputs.LiquidViscosity;
                dp = mCorrelations.GetRLBendDP(bendDPInputs);
            }
            else if (quality >= 1.0)
            {
               bendDPInputs.VaporDensity   = mBRITERIOProps.rhoPT(inPressure, temperature, mRefrigerant);
               bendDPInputs.VaporViscosity = mBRITERIOProps.muPT(inPressure, temperature, mRefrigerant);
               bendDPInputs.Density = bendDPInputs.VaporDensity;
               bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
               dp = mCorrelations.GetRVBendDP(bendDPInputs); ;
            }
            else
            {
                // In two phase the properties are saturated values that depend on temperature
                // only.
                bendDPInputs.LiquidDensity = mBRITERIOProps.rhofT(temperature, mRefrigerant);
                bendDPInputs.LiquidViscosity = mBRITERIOProps.mufT(temperature, mRefrigerant);
                bendDPInputs.VaporDensity = mBRITERIOProps.rhogT(temperature, mRefrigerant);
                bendDPInputs.VaporViscosity = mBRITERIOProps.mugT(temperature, mRefrigerant);
                dp = mCorrelations.GetRTPBendDP(bendDPInputs); ;
            }
            return dp;
        }

    }

    /// <summary>
    /// Fills the segment list and runs the tube-level energy balance over its segments.
    /// </summary>
    public class HXFMCTube : HXMCTube
    {
        public HXFMCTube()
        {
        }

       public override bool Initialize(int nSegments, System.Type segmentType)
        {
            if(!base.Initialize(nSegments, segmentType))
            {
                return false;
            }

            // Creates one segment per slot, using HXFMCSegment when no type was given and the
            // requested type otherwise. Each segment records its own position and the tube's
            // index.
            for (int i = 1; i <= nSegments; i++)
            {
               if (SegmentType == null)
               {
                   mSegments[i] = new HXFMCSegment();
               }
               else
               {
                   mSegments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;
               }

               Segments[i].Index = i;
               Segments[i].TubeIndex = this.Index;
            }
            return true;
        }

        /// <summary>
        /// The base energy step runs first, then the segment march overwrites the tube's outlet
        /// state and totals.
        /// </summary>
        public override void Energy()
        {
            base.Energy();

            int i = this.Index;
            int j;

            // A plugged tube carries no refrigerant. Air leaves each segment unchanged, and heat
            // load and flow are zeroed.
            if (this.TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    Segments[j].hAirOut = Segments[j].hAirIn;
                    Segments[j].TAirOut = Segments[j].TAirIn;
                    Segments[j].RHAirOut = Segments[j].RHAirIn;
                    Segments[j].HRAirOut = Segments[j].HRAirIn;
                    Segments[j].HeatLoad = 0.0;
                    Segments[j].MassflowRate = 0.0;
                }
                return;
            }

            this.Segments[1].TIn = this.TIn;
            this.Segments[1].hIn = this.hIn;

            // Only parallel flow takes an unfinned-stub loss at the inlet; other flow types start
            // segment 1 at the tube inlet pressure.
            if (FlowType ==  MCFlowType.ParallelFlow)
            {
                double pressure = this.PIn - CalculateUnfinnedTubeDP(this.PIn, this.hIn, this.TIn, this.MassflowRate);
                if (pressure <= 0.0)
                {
                    throw new ApplicationException("Eneryg: Error in bend/unfinned tube pressure drop calculations. Negative outlet pressure encountered." + this.Index.ToString());
                }
                this.Segments[1].PIn = pressure;
            }
            else
            {
                this.Segments[1].PIn = this.PIn;
            }

            this.Segments[1].MassflowRate = (double)this.MassflowRate;
            this.Segments[1].Energy();
            // The tube's inlet quality is the one segment 1 computed, not a value passed in.
            this.qIn = Segments[1].qIn; // Inlet quality from first segment

            // Each segment's inlet state (temperature, enthalpy, pressure, oil ratio, quality,
            // density) is the previous segment's outlet, so segments must be solved in index
            // order.
            for (j = 2; j <= this.NSegs; j++)
            {
                this.Segments[j].TIn = this.Segments[j - 1].TOut;
                this.Segments[j].hIn = (double)this.Segments[j - 1].hOut;
                this.Segments[j].PIn = this.Segments[j - 1].POut;
                this.Segments[j].OCRIn = this.Segments[j - 1].OCROut;
                this.Segments[j].qIn = this.Segments[j - 1].qOut;
                this.Segments[j].DensityIn = this.Segments[j - 1].DensityOut;
                this.Segments[j].MassflowRate = (double)this.MassflowRate;
                this.Segments[j].Energy();
            }

            this.hOut = this.Segments[NSegs].hOut;
            this.TOut = this.Segments[NSegs].TOut;
            this.qOut = Segments[this.NSegs].qOut;

            // Checks the outlet pressure of the last segment before any end loss is taken off.
            if (this.Segments[this.NSegs].POut < 0.0)
            {
                throw new ApplicationException("Energy : Error in pressure drop calculations " + this.Index.ToString());
            }

 
            // Return Bend or Microstub 
            if (this.FlowType != MCFlowType.Serpentine)
            {
                // Non-serpentine tubes lose pressure in an unfinned stub at the outlet. Parallel
                // flow therefore pays a stub loss at both ends.
                double unfinnedTubeDP = CalculateUnfinnedTubeDP(Segments[this.NSegs].POut, Segments[this.NSegs].hOut, Segments[this.NSegs].TOut, MassflowRate);
                POut = Segments[this.NSegs].POut - unfinnedTubeDP;
            }
            else
            {
                // A serpentine tube ends in a return bend, sized per port like the stub loss. The
                // result is also kept in mBendDP.
                RefrigerantHTCDPInputs bendDPInputs = new RefrigerantHTCDPInputs();
                bendDPInputs.Pressure = this.Segments[this.NSegs].POut;
                bendDPInputs.Enthalpy = (double)hOut;
                bendDPInputs.MassFlowRate = MassflowRate /  (double)mNPorts;
                bendDPInputs.TubeID = mMCTubeInputs.TubePortHydraulicDiameter;
                bendDPInputs.BendRadius = (double)this.BendRadius;
                mBendDP = CalculateBendDP(bendDPInputs);
                POut = Segments[this.NSegs].POut - mBendDP;
            }


            // Unlike the inlet check, exactly zero outlet pressure is allowed here.
            if (POut < 0.0)
            {
                throw new ApplicationException("Eneryg: Error in bend/unfinned tube pressure drop calculations. Negative outlet pressure encountered." + this.Index.ToString());
            }

            double heatload = 0.0;
            double SHL = 0.0;
            double LHL = 0.0;
            double ch = 0.0;
            double cond = 0.0;
            double tcond = 0.0;
            // Tube totals are sums gathered from the segments after all of them have been solved.
            SumSegmentProperties(ref heatload, ref SHL, ref LHL, ref ch, ref cond, ref tcond);
            HeatLoad = heatload;
            SensibleHeatLoad = SHL;
            LatentHeatLoad = LHL;
            Charge = ch;
            Condensate = cond;
            TubeCondensate = tcond;
        }

        /// <summary>
        /// No microchannel-specific hydraulic work is done; the base behaviour is used as is.
        /// </summary>
        public override void Hydraulic()
        {
            base.Hydraulic();
       }
    }
}
