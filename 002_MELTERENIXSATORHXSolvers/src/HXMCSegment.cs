using System;
using System.Diagnostics;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.Units;
using MELTEREN.Fluids;


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Extends HXSegment with flat multi-port tube geometry, splitting of a segment into phase
    /// zones, and several moist-air dehumidification models, all built on the inherited inlet,
    /// outlet and air state.
    /// </summary>
    public class HXMCSegment : HXSegment, IHXMCSegment
    {
        //Constants
        public const double HeatLoadMin = 0.01;
        public const int    HTC2phIterMax = 100;
        /// <summary>
        /// DeHumIterMax caps the golden-section loop of the NoWaterRetention method; passing it
        /// does not throw, and the midpoint of the last two points is used instead.
        /// </summary>
        public const int    DeHumIterMax = 100;
        /// <summary>
        /// DeHumError is the absolute Twres residual that ends that loop. It is also the function
        /// tolerance given to the golden-section fallback solver of the effectiveness method.
        /// </summary>
        public const double DeHumError = 0.1;
        public const double TwsError = 1.0;

        //Attributes
        protected bool mUseSubdividedSegmentModel = true;
        /// <summary>
        /// Holds the port hydraulic diameter, not a round-tube bore; it feeds the void-fraction
        /// inputs and the pressure-drop flow estimate in TubeInitMF.
        /// </summary>
        protected double mTubeID;
        protected double mTubeHeight;
        protected double mTubeWidth;
        protected double mPortHeight;
        protected double mPortWidth;
        protected int mNPorts;


        /// <summary>
        /// Set to true by either subdivision method; CalculateCharge then computes mass zone by
        /// zone from the mLength fields instead of from the whole volume.
        /// </summary>
        protected bool mSegmentHasPhaseChange;
        /// <summary>
        /// Refrigerant volume, ports × port area × Length, used by CalculateCharge when the segment
        /// is not split into zones.
        /// </summary>
        protected double mSegmentVolume;
        /// <summary>
        /// Zone lengths, in the same unit as Length, written by the subdivision methods in flow
        /// order; a subdivision throws unless they sum to Length within 0.001.
        /// </summary>
        protected double mLength1;
        protected double mLength2;
        protected double mLength3;
        /// <summary>
        /// State where zone 1 ends, found by GoldSat at saturation; CalculateCharge uses mPRef1 for
        /// the two-phase void fraction and, for a two-phase inlet, (mPRef1, mhRef1) for the density
        /// of zone 2.
        /// </summary>
        protected double mPRef1;
        protected double mhRef1;
        protected double mTRef1;
        /// <summary>
        /// State where zone 2 ends when a third zone exists; CalculateCharge takes the zone-3
        /// density from mPRef2 and mhRef2.
        /// </summary>
        protected double mPRef2;
        protected double mhRef2;
        protected double mTRef2;
        protected double mUPh;
        
        protected double mRHTC;
        /// <summary>
        /// Phase-labelled copies of the zone lengths. Which of mLength1..3 counts as liquid,
        /// two-phase or vapor depends on the inlet phase and is assigned at the end of each
        /// subdivision method.
        /// </summary>
        protected double mSegLengthLiquid;
        protected double mSegLength2Phase;
        protected double mSegLengthVapor;
        protected bool SegmentHasPhaseChange;
        protected double mNH3MassFraction;
        protected double mPCrit;
        protected double mTCrit;
        protected double mrhoCrit;

        /// <summary>
        /// Multiplies only the mass-transfer NTU in Dehum1Ph and Dehum2Ph; at 1.0 the humidity
        /// ratio approaches saturation at the same exponential rate as the temperature.
        /// </summary>
        protected double mWaterMTCFactor = 1.0;
        
        /// <summary>
        /// Selects the branch of the switch in UpdateOutletProperties; any value not listed there
        /// throws.
        /// </summary>
        protected DehumidificationMethod mDehumidificationMethod;

        /// <summary>
        /// Divides the condensate load per unit area into a load per unit depth for the water-film
        /// term in Dehum1Ph and Dehum2Ph.
        /// </summary>
        protected double	mFinDepth; 
        protected IHXMCSegmentInputData mSegmentData;
        /// <summary>
        /// A single correlation-input object that is overwritten by the setter, both subdivision
        /// methods, HOut_1ph, HOut_2ph and Dehum2Ph; each correlation call sees whatever was stored
        /// in it last.
        /// </summary>
        protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();

        /// <summary>
        /// State for the EffectivenessModel branch. UpdateOutletProperties stores the saturated-air
        /// enthalpy at the refrigerant inlet, both NTUs and the phase flag here before its solver
        /// calls Tref_effective, which reads them and writes mh_refout and mT_refout back.
        /// </summary>
        protected bool mRefTwoPhase;
        protected double mi_s_refin;
        protected double mNtu_air;
        protected double mNtu_ref;
        protected double mh_refout;
        protected double mNH3massfrac2;
        protected double mT_refout;

        public HXMCSegment()
            : base()
        {
        }
        /// <summary>
        /// Stores the generic inputs through the base class before the SegmentData setter derives
        /// geometry from them, because the setter reads Length; it returns true whenever it does
        /// not throw.
        /// </summary>
        public bool SetMCSegmentInputs(IHXMCSegmentInputData segmentInputs)
        {
            SetSegmentInputs(segmentInputs);
            SegmentData = segmentInputs;
            return (true);
        }

        public IHXMCSegmentInputData SegmentData
        {
            get
            {
                return mSegmentData;
            }
            // Assigning the data also recomputes every cached value and all derived geometry, so
            // assigning it again picks up the current Length.
            set
            {
                mSegmentData = value;

                //Store frequently accessed values locally for code readability
                mAirProperties			   = mSegmentData.AirProperties;
                mTubeHeight    = mSegmentData.TubeHeight;
                mTubeWidth     = mSegmentData.TubeWidth;
                mPortHeight    = mSegmentData.PortHeight;
                mPortWidth     = mSegmentData.PortWidth;
                // mTubeID and mTubeHydraulicDiameter both take the port hydraulic diameter.
                mTubeID        = mSegmentData.TubePortHydraulicDiameter;
                mTubeHydraulicDiameter = mSegmentData.TubePortHydraulicDiameter;

                mNPorts        = mSegmentData.NPorts;
                mContactR      = mSegmentData.FinContactResistance;
                mFoulingR      = mSegmentData.FoulingResistance;
                FinRatio       = mSegmentData.FinRatio;
                mBriterioProps = mSegmentData.RefrigerantProperties;
                mRefrigerant = mSegmentData.Refrigerant;
                mAirRef = mSegmentData.SecondaryFluid;
                mAirProperties = mSegmentData.AirProperties;
                mCorrelations = mSegmentData.Correlations;
                // HOut_1ph runs its wall-temperature iteration only when the liquid or vapor flag
                // is true; each flag comes from asking the correlation set whether that heat
                // transfer coefficient needs a wall temperature.
                RVHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RVHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
                RTPHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RTPHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
                RLHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RLHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);

                mrhoCrit = mSegmentData.rhoCrit;
                mPCrit = mSegmentData.PCrit;
                mTCrit = mSegmentData.TCrit;

                //Calculate port width and height if only the hydraulic diameter and cross section are defined.
                double width = 0;
                double height = 0;
                // Derives the actual port width and height from the port type, the given
                // dimensions, the hydraulic diameter and the cross-section area. The derived width
                // and height, not PortWidth and PortHeight, set the wall thickness and the web
                // thickness passed to the correlations.
                HXMicrochannelGeometryData.GetPortWidthHeight(
                    (HXMicrochannelPortType)SegmentData.PortType,
                    SegmentData.PortWidth, SegmentData.PortHeight,
                    SegmentData.TubePortHydraulicDiameter,
                    SegmentData.TubePortHydraulicDiameter,
                    SegmentData.TubePortCrossSectionArea,
                    ref width, ref height);

                //Calculate tube wall thermal resistance
                double tubeWallThickness = 0.5 * (mTubeHeight - height);
                // The wall thickness is half the gap between tube and port heights, so a 2 mm tube
                // with 1.2 mm ports gives 0.4 mm. Dividing by conductivity gives a resistance per
                // unit area, summed with the contact and fouling resistances as in rAccessAir.
                mMaterialThermalR = tubeWallThickness / mSegmentData.TubeThermalConductivity;

                //Calculate inner exposed surface area
                double portWebThickness = (mTubeWidth - (mNPorts * mPortWidth)) / (mNPorts + 1);
                mSegmentAi = 2 * (mTubeWidth - 2 * portWebThickness + mPortHeight) * Length;
                // Recomputed with the derived port width; this is the value handed to
                // PortWebThickness below.
                portWebThickness = (mTubeWidth - (mNPorts * width)) / (mNPorts + 1);
                mSegmentAi = 2 * (mTubeWidth - 2 * portWebThickness + height) * Length;

                double perimeter = HXMicrochannelGeometryData.GetPortPerimeter(
                    (HXMicrochannelPortType)SegmentData.PortType,
                    SegmentData.PortWidth, SegmentData.PortHeight,
                    SegmentData.TubePortHydraulicDiameter,
                    SegmentData.TubePortHydraulicDiameter,
                    SegmentData.TubePortCrossSectionArea);
                // The inner area kept in mSegmentAi is port count × wetted port perimeter ×
                // Length: 10 ports of 4 mm perimeter over 0.05 m give 0.002 m².
                mSegmentAi = mNPorts * perimeter * Length;

                //Calculate outer exposed surface area (i.e. wetted surface)
                mSegmentAp = 2 * (mTubeHeight + mTubeWidth) * Length;

                //Calculate refrigerant cross-section area
                mCrossA = mNPorts * SegmentData.TubePortCrossSectionArea;

                //Fill in additional input for HTC and DP correlations
                mRefHTCInputs.TubePortCrossSectionArea = mSegmentData.TubePortCrossSectionArea;
                // The correlations receive the hydraulic diameter, port area and port type
                // directly, because microchannel correlations are keyed on port shape rather than
                // a tube bore.
                mRefHTCInputs.TubePortHydraulicDiameter = mTubeID;
                mRefHTCInputs.MicrochannelPortType = mSegmentData.PortType;

                //Calculate segment volume
                mSegmentVolume = mCrossA * Length;
                // Critical properties are passed to the correlations; the subdivision methods also
                // skip splitting when PIn is at or above mPCrit.
                mRefHTCInputs.PressureCritical = mPCrit;
                mRefHTCInputs.TemperatureCritical = mTCrit;
                mRefHTCInputs.DensityCritical = mrhoCrit;
                mRefHTCInputs.PortWebThickness = portWebThickness;
                mDehumidificationMethod = mSegmentData.DehumidificationMethod;

                // Copied here so Dehum1Ph and Dehum2Ph can scale their mass-transfer NTU without
                // reading the input data.
                mWaterMTCFactor = mSegmentData.WaterMassTransferCorrectionFactor;

                mFinDepth = mSegmentData.FinDepth;
            }
        }
        /// <summary>
        /// Returns the refrigerant mass in the segment as density × volume per zone. Two-phase
        /// volume is split by the correlation's void fraction α into liquid (1−α)ρl and vapor αρv.
        /// When the segment has a phase change, the zone lengths and boundary states come from the
        /// last subdivision.
        /// </summary>
        protected virtual double CalculateCharge()
        {
            double charge = 0.0;
            VoidFractionInputs vfInputs = new VoidFractionInputs();

            //Handle refrigerants first
            if (mRefrigerant == Refrigerant.Air)
            {
                // Air is treated as a single gas filling the whole volume at inlet density.
                charge = mrhoIn * mSegmentVolume;
            }
            else if (!mSegmentHasPhaseChange)
            {
                //Single phase liquid or vapor
                if (qIn >= 1.0 || qIn <= 0.0)
                {
                    // A quality at or outside 0..1 marks a single-phase inlet. Inlet density is
                    // used for the whole segment, so heating or cooling along it does not change
                    // the charge.
                    charge = mrhoIn * mSegmentVolume;
                }
                else
                {
                    //Two-phase
                    vfInputs.TubeID = mTubeID;
                    // The absolute flow keeps the void-fraction correlation's input positive even
                    // when MassflowRate is negative.
                    vfInputs.MassFlowRate = System.Math.Abs(MassflowRate);
                    vfInputs.Quality = qIn;
                    FillTwoPhaseVFProperties(mBriterioProps, mRefrigerant, PIn, vfInputs);
                    double voidFraction = mCorrelations.GetVoidFraction(vfInputs);
                    // Example: α = 0.8, ρl = 1200 kg/m³, ρv = 30 kg/m³ and a volume of 1e-6 m³
                    // give 0.2·1200·1e-6 + 0.8·30·1e-6 = 2.64e-4 kg.
                    double chargeLiquid = (1-voidFraction) * vfInputs.LiquidDensity * mSegmentVolume;
                    double chargeVapor = (voidFraction) * vfInputs.VaporDensity * mSegmentVolume;
                    charge = chargeLiquid + chargeVapor;
                }
            }
            else
            {
                // Split segment: zone 1 has the inlet phase, and the later zones follow the order
                // set by the subdivision method that ran.
                vfInputs.TubeID = mTubeID;
                vfInputs.MassFlowRate = System.Math.Abs(MassflowRate);
                if (qIn >= 1.0 || qIn <= 0.0)
                {
                    //Inlet phase is vapor or liquid
                    charge = mrhoIn * mLength1 * mCrossA;
                    // The void fraction of the two-phase zone is taken at one fixed quality, not
                    // averaged over it: 0.99 for a vapor inlet and HeatLoadMin (0.01) for a liquid
                    // inlet, both at the zone-1 end pressure mPRef1.
                    if (qIn >= 1.0)
                    {
                        vfInputs.Quality = 0.99;
                    }
                    else
                    {
                        vfInputs.Quality = HeatLoadMin;
                    }
                    FillTwoPhaseVFProperties(mBriterioProps, mRefrigerant, mPRef1, vfInputs);
                    double voidFraction = mCorrelations.GetVoidFraction(vfInputs);
                    double chargeLiquid = (1 - voidFraction) * vfInputs.LiquidDensity * mLength2 * mCrossA;
                    double chargeVapor = (voidFraction) * vfInputs.VaporDensity * mLength2 * mCrossA;
                    charge = charge + chargeLiquid + chargeVapor;


                    // Zone 3 exists only when SubdivideSegmentPhase1 found a single-phase tail;
                    // its density comes from the zone-2 end state.
                    if (mLength3 > 0)
                    {
                        double lastZone = mBriterioProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
                        charge += lastZone * mLength3 * mCrossA;
                    }
                }
                else
                {
                    //Two phase first zone
                    vfInputs.Quality = qIn;
                    // A two-phase inlet means SubdivideSegmentPhase2 made the zones: zone 1 is
                    // two-phase at inlet quality and pressure, and zone 2 is single-phase at the
                    // state where zone 1 ended.
                    FillTwoPhaseVFProperties(mBriterioProps, mRefrigerant, PIn, vfInputs);
                    double voidFraction = mCorrelations.GetVoidFraction(vfInputs);
                    double chargeLiquid = (1 - voidFraction) * vfInputs.LiquidDensity * mLength1 * mCrossA;
                    double chargeVapor = (voidFraction) * vfInputs.VaporDensity * mLength1 * mCrossA;
                    charge = chargeLiquid + chargeVapor;

                    //Last zone is always single phase vapor or liquid
                    double lastZone = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
                    // Zone 2 uses one density for its whole length, taken at its start.
                    charge += lastZone * mLength2 * mCrossA;
                }

            }
            return charge;
        }

        /// <summary>
        /// Effectiveness-NTU model for a single-phase stretch covering the fraction inNTU1ph[0] of
        /// the segment. Callers in this class put the air inlet temperature in index 1, the
        /// refrigerant inlet temperature in index 2 and the refrigerant inlet enthalpy in index 3,
        /// so LocalWallT, LocalRefOuth and LocalRefOutP hold those values. It writes heat load, air
        /// outlet temperature, refrigerant outlet temperature and outlet enthalpy to
        /// outNTU1ph[0..3], uses the caller's mU_ph and mCpRef, and may overwrite mU_ph and
        /// mRefHTCInputs.
        /// </summary>
        protected virtual void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            double LocalCmin, LocalCmax, LocalCr;
            double LocalNtu, LocalEff, LocalWallT;
            double LocalRefOutT, ExpectedAirOutT;
            double LocalRefOutP, LocalRefOuth, NewRefOutP;
            double Q_air_calc;

            //Get the segment overall U
            double Uai = GetOverallInnerU( mU_ph, mMaterialThermalR, mContactR, mFoulingR );
           
            //Unpack inputs
            LocalNtu     = inNTU1ph[0];
            LocalWallT   = inNTU1ph[1];
            LocalRefOutP = inNTU1ph[3];
            LocalRefOuth = inNTU1ph[2];

            //Calculate heat capacities
            LocalCmin = MassflowRate * mCpRef;
            // The refrigerant capacity covers the full mass flow, while the air capacity is scaled
            // by the length fraction, because only that share of the air crosses this stretch.
            LocalCmax = LocalNtu * MassflowRateAir * mCpAir;

            //Calculate Efficiency
            double localCmax = System.Math.Max(LocalCmin, LocalCmax);
            double localCmin = System.Math.Min(LocalCmin, LocalCmax);
            LocalCr = localCmin / localCmax;

            // NTU applies the same fraction to the inner area: fraction 0.5, Uai 100 W/m²K, 0.002
            // m² and Cmin 0.2 W/K give NTU 0.5.
            double NTU = (LocalNtu * Uai * mSegmentAi) / localCmin;
            // When the refrigerant is the larger (or equal) capacity, the crossflow form with Cmax
            // mixed is used: ε = (1 − exp(−Cr(1 − e^−NTU)))/Cr. Otherwise the Cmin-mixed form ε =
            // 1 − exp(−(1 − e^−Cr·NTU)/Cr) is used. Example of the second form: Cr = 0.5 and NTU =
            // 1 give 1 − exp(−0.787) ≈ 0.545.
            if (localCmax == LocalCmin)
            {
                double exponent = -NTU;
                double E = 1.0 - System.Math.Exp(exponent);
                LocalEff = (1.0 - System.Math.Exp(-1.0 * LocalCr * E)) / (LocalCr);
            }
            else
            {
                double exponent = -NTU * LocalCr;
                double E = 1 - System.Math.Exp(exponent);
                LocalEff = 1 - System.Math.Exp(-E / LocalCr);
            }

            //Calculate outlet temperatures and heat capacities

            if (LocalCmax < LocalCmin)
            {
                // With air the smaller stream, ε sets how far the air moves toward the refrigerant
                // temperature, and the refrigerant change follows from the energy balance.
                ExpectedAirOutT = LocalWallT - (LocalEff * (LocalWallT - LocalRefOuth));
                LocalRefOutT = LocalCmax * (LocalWallT - ExpectedAirOutT) / LocalCmin + LocalRefOuth;
            }
            else
            {
                // With the refrigerant the smaller stream and ε = 0.545, refrigerant entering at
                // 280 K against 300 K air leaves at 280 + 0.545·20 ≈ 290.9 K; the air drop is that
                // rise scaled by Cmin/Cmax.
                LocalRefOutT = LocalRefOuth + LocalEff * (LocalWallT - LocalRefOuth);
                ExpectedAirOutT = LocalWallT - (LocalCmin * (LocalRefOutT - LocalRefOuth) / LocalCmax);
            }
            //Calculate the total heat transfer

            Q_air_calc = -MassflowRate * mCpRef * (LocalRefOuth - LocalRefOutT);
            // Q is positive when the refrigerant warms. Adding Q/ṁ to the inlet enthalpy gives the
            // outlet enthalpy, which must stay positive for fluids other than air, glycols and
            // user refrigerants, or the method throws.
            NewRefOutP = LocalRefOutP + (Q_air_calc / MassflowRate);

            if (mRefrigerant != Refrigerant.Air && !BRITERIOProps.IsGlycol(mRefrigerant) && !BRITERIOProps.IsUserRefrigerant(mRefrigerant) && NewRefOutP <= 0.0)
            {
                throw new ApplicationException(FormatErrorMessage("Error in HOut_1ph"));
            }

            //Out the outputs and return
            outNTU1ph[0] = Q_air_calc;
            outNTU1ph[1] = ExpectedAirOutT;
            outNTU1ph[2] = LocalRefOutT;
            outNTU1ph[3] = NewRefOutP;

            //Repeat to update for variable wall boundary condition
            if (RLHTC_NeedsTWall || RVHTC_NeedsTWall )
            {
                // Fixed-point loop. A wall temperature from the current solution feeds the
                // wall-dependent liquid or vapor correlation, and the whole ε-NTU solution is
                // redone; the loop stops when Q changes by at most 1 % (HeatLoadMin) or after 101
                // passes.
                double lastQ, wallTError;
                int iter = 0;

                double Twall;

                do
                {
                    lastQ = Q_air_calc;

                    //Update refrigerant outlet temperature and wall temperature

                    double exponent = System.Math.Exp(mU_ph * LocalNtu * mSegmentAi / (mCpRef * MassflowRate));
                    // Wall temperature from an exponential refrigerant profile: Tw = (Tin −
                    // Tout·E)/(1 − E) with E = exp(mU_ph·fraction·Ai/(cp·ṁ)). It uses the
                    // refrigerant-side coefficient only, not the overall Uai.
                    Twall = (LocalRefOuth - LocalRefOutT * exponent) / (1 - exponent);

                    HXSegment.CalculateWallRefrigerantProperties(ref mRefHTCInputs, mBriterioProps, mRefrigerant, PIn, Twall);
                    // The heat flux for the correlation is |Q| over the full inner area, not over
                    // the fraction's share of it.
                    mRefHTCInputs.HeatFlux = System.Math.Abs(Q_air_calc / mSegmentAi);
                    // The liquid or vapor correlation is chosen from the phase of this sub-length:
                    // one starting below the segment inlet enthalpy is a liquid tail, one above it
                    // a vapor tail, and one starting at the inlet has the inlet's phase.
                    if (LocalRefOutP < hIn || (LocalRefOutP == hIn && qIn <= 0))
                        mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    else
                        mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    Uai = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

                    //Re-calc
                    LocalCmin = MassflowRate * mCpRef;
                    LocalCmax = LocalNtu * MassflowRateAir * mCpAir;

                    //Calculate Efficiency
                    localCmax = System.Math.Max(LocalCmin, LocalCmax);
                    localCmin = System.Math.Min(LocalCmin, LocalCmax);
                    LocalCr = localCmin / localCmax;
                    NTU = LocalNtu * Uai * mSegmentAi / localCmin;
                    if (localCmax == LocalCmin)
                    {
                        double exponent2 = -NTU;
                        double E = 1 - System.Math.Exp(exponent2);
                        LocalEff = (1 - System.Math.Exp(-LocalCr * E)) / (LocalCr);
                    }
                    else
                    {
                        double exponent2 = -NTU * LocalCr;
                        double E = 1 - System.Math.Exp(exponent2);
                        LocalEff = 1 - System.Math.Exp(-E / LocalCr);
                    }

                    //Calculate outlet temperatures and heat capacities
                    if (LocalCmax < LocalCmin)
                    {

                        ExpectedAirOutT = LocalWallT - (LocalEff * (LocalWallT - LocalRefOuth));
                        LocalRefOutT = LocalCmax * (LocalWallT - ExpectedAirOutT) / LocalCmin + LocalRefOuth;

                    }
                    else
                    {
                        LocalRefOutT = LocalRefOuth + LocalEff * (LocalWallT - LocalRefOuth);
                        ExpectedAirOutT = LocalWallT - (LocalCmin * (LocalRefOutT - LocalRefOuth)) / LocalCmax;

                    }
                    Q_air_calc = -MassflowRate * mCpRef * (LocalRefOuth - LocalRefOutT);
                    // A zero Q is replaced by HeatLoadMin so that the relative change on the next
                    // line never divides by zero.
                    if (Q_air_calc == 0.0) Q_air_calc = HeatLoadMin;
                    wallTError = System.Math.Abs(Q_air_calc - lastQ) / System.Math.Abs(Q_air_calc);
                    iter++;

                }
                while (wallTError > HeatLoadMin && iter <= 100);
                // Hitting the cap throws unless the last relative change is already below 1 %, in
                // which case only a trace warning is written.
                if (iter > 100)
                {
                    if (wallTError < HeatLoadMin)
                    {
                        if (TraceDetails != null)
                            Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in single phase heat transfer iteration.");
                    }
                    else
                        throw new ApplicationException(FormatErrorMessage("Single phase heat transfer coefficient iteration exceeded in segment"));
                }

               
                //Calculate the total heat transfer
                NewRefOutP = LocalRefOutP + (Q_air_calc / MassflowRate);

                if (mRefrigerant != Refrigerant.Air && !BRITERIOProps.IsGlycol(mRefrigerant) && !BRITERIOProps.IsUserRefrigerant(mRefrigerant) && NewRefOutP <= 0.0)
                {
                    throw new ApplicationException(FormatErrorMessage("Error in HOut_1ph"));
                }

                //Out the outputs and return
                outNTU1ph[0] = Q_air_calc;
                outNTU1ph[1] = ExpectedAirOutT;
                outNTU1ph[2] = LocalRefOutT;
                outNTU1ph[3] = NewRefOutP;

                

            }
        }
        /// <summary>
        /// Effectiveness-NTU model for a two-phase stretch covering the fraction inNTU2ph[0]. The
        /// refrigerant is held at one temperature, so ε = 1 − e^−NTU uses the air capacity alone.
        /// Callers put the air inlet temperature in index 1, the refrigerant temperature in index
        /// 2, the inlet enthalpy in index 3 and a heat-flux guess in index 4, so LocalRefOutT,
        /// LocalRefOuth and LocalRefOutP hold those. It writes Q to [0], the air outlet temperature
        /// to [1] and the outlet enthalpy to [3]; index 2 is not written.
        /// </summary>
        public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double LocalCp,LocalCpmin;
            double LocalNtu,LocalEff;


            double LocalRefOutT,LocalRefOuth,LocalRefOutP;
            double LocalQ;
            double ExpectedAirOutT;
            //Unpack inputs
            LocalNtu     = inNTU2ph[0];
            LocalRefOutT = inNTU2ph[1];
            LocalRefOutP = inNTU2ph[3];
            LocalRefOuth = inNTU2ph[2];
            // The first heat-load guess is flux × fraction × inner area, because the two-phase HTC
            // correlation needs a heat flux before any Q exists.
            LocalQ       = inNTU2ph[4] * LocalNtu * mSegmentAi;

            //Calculate required areas and U values
            double lastQ, heatLoadError;
            int iter = 0;
            do
            {
                //Calculate the expected air outlet temperature using an iterative procedure.
                lastQ = LocalQ;
                iter++;

                //Determine required values
                mRefHTCInputs.HeatFlux = System.Math.Abs(LocalQ) / (LocalNtu * mSegmentAi);
                mU_ph =mCorrelations.GetRTPHTC(mRefHTCInputs);

                double Uap = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

                //Calculate effectiveness
                LocalCp = LocalNtu * MassflowRateAir * mCpAir;
                LocalCpmin = LocalCp;
                // Only the air capacity enters NTU; with the refrigerant at constant temperature
                // the capacity ratio is effectively zero.
                double NTU = LocalNtu * Uap * mSegmentAi / LocalCpmin;

                double exponent = -NTU;
                // NTU = 1 gives ε = 0.632, so 300 K air over 280 K refrigerant leaves at 300 −
                // 0.632·20 ≈ 287.4 K and carries Q = Cair·12.6 K.
                LocalEff = 1 - System.Math.Exp(exponent);

                //Calculate the expected air outlet temperature and re-calculate
                //the outlet refrigerant temperature.
                
                ExpectedAirOutT = LocalRefOutT - LocalEff * (LocalRefOutT - LocalRefOuth);

                //Calculate the heat transfer
                LocalQ = LocalNtu * MassflowRateAir * mCpAir * (LocalRefOutT - ExpectedAirOutT);

                if (LocalQ == 0.0) LocalQ = HeatLoadMin;
                // Stops once the HTC-driven change in Q is at most 1 %; the zero guard keeps this
                // division finite.
                heatLoadError = System.Math.Abs(LocalQ - lastQ) / System.Math.Abs(LocalQ); 
            }
            while(heatLoadError > HeatLoadMin && iter <= HTC2phIterMax);

            // Unlike HOut_1ph, passing HTC2phIterMax always throws, whatever the last error was.
            if (iter > HTC2phIterMax)    throw new ApplicationException(FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));

            //Calculate required refrigerant enthalpy
            double LocalRefOuth2 = LocalRefOutP + (LocalQ / MassflowRate);

            // The outlet enthalpy LocalRefOuth2 must be positive for every fluid except air,
            // glycols included, or the method throws.
            if (mRefrigerant != Refrigerant.Air && LocalRefOuth2 <= 0.0)
            {
                throw new ApplicationException(FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
            }


            //Store final values and return
            outNTU2ph[0] = LocalQ;
            outNTU2ph[1] = ExpectedAirOutT;
            outNTU2ph[3] = LocalRefOuth2;
        }
        /// <summary>
        /// Residual for the NoWaterRetention golden-section search. For a guessed wet-surface
        /// temperature it moves the air enthalpy toward the saturated enthalpy at that temperature,
        /// gives the same heat to the refrigerant, and returns |OutWallR2·Q + mean refrigerant
        /// temperature − guess|, the gap between the wall temperature this heat implies and the
        /// guess. C1_2 acts as the dimensionless mass-transfer coefficient.
        /// </summary>
        protected double Twres(double Twguess, double hairin2, double hin2,
            double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2,
            double NH3massfrac2, double C1_2, double OutWallR2)
        {
            double[] inputs = new double[3];
            double[] results = new double[15];

            try
            {
                // Saturated (RH 100) enthalpy at the guessed temperature and the air inlet
                // pressure.
                double hairin_exp = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(
                    this.mBriterioProps, this.mAirProperties, this.mAirRef, PAirIn, Twguess, 100.0);
                
                // Trapezoidal balance h_in − h_out = C·((h_in + h_out)/2 − h_sat), solved for
                // h_out. With C = 0.4, h_in = 50000 J/kg and h_sat = 30000 J/kg it gives
                // (0.8·50000 + 0.4·30000)/1.2 ≈ 43333 J/kg.
                double hairin3 = ((1 - 0.5 * C1_2) * hairin2 + C1_2 * hairin_exp) / (1 + 0.5 * C1_2); //air enthalpy 
                
                //Q = (mu_air)(h_airin-h_airout) = mu_refrig(h_refout-h_refin)
                //in the form Q = m * (hin-hout)
                double localheattransfer = MFR_air2 * (hairin2 - hairin3);

                //(hripout3-hripin3)= localheattransfer/mrefrig
                double hr_pout3 = localheattransfer / rMassFlowRate2 + hin2;

                double outputRefTemp;
                if (mRefrigerant == Refrigerant.NH3H2O)
                {
                    inputs[0] = hr_pout3 / 1000.0;
                    inputs[1] = Pout2 / 100000.0;
                    inputs[2] = NH3massfrac2;

                    outputRefTemp = results[CEEEAWMIX.BulkT];
                }
                else if (
                    BRITERIOProps.IsGlycol(mRefrigerant) ||
                    (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)))

                {
                    // Constant-cp fluids get their outlet temperature directly from Q/(ṁ·cp).
                    outputRefTemp = Tin2 + (localheattransfer / (rMassFlowRate2 * mCpRef));
                }
                else
                {
                    //Check if this calculation indicates two-phase outlet
                    outputRefTemp = HXFluidPropertiesHelper.TPh(mBriterioProps, POut, hr_pout3, mRefrigerant);
                }
                // The implied wall temperature is the refrigerant mean temperature plus Q times
                // the air-to-refrigerant resistance in K/W.
                double twcalc = OutWallR2 * localheattransfer + 0.5 * (Tin2 + outputRefTemp);
                return System.Math.Abs(twcalc - Twguess);
            }
            catch (Exception)
            {
                // Any failure inside, including from the property calls, is rethrown as one
                // ApplicationException with no inner exception attached.
                throw new ApplicationException( FormatErrorMessage("Unexpected error in Twres") );
            }
        }

        /// <summary>
        /// Splits a segment whose inlet is single-phase but whose outlet lies inside the saturation
        /// dome into up to three zones: single-phase up to saturation, then two-phase, then a tail
        /// of the other phase if the two-phase zone runs past saturation. It reads the current hOut
        /// and POut, overwrites HeatLoad, hOut, POut, TOut, TAirOut and mCpRef with the zoned
        /// result, and stores zone lengths and boundary states for CalculateCharge. inputNTU is
        /// used as scratch space.
        /// </summary>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int    azone = 0;
            double sq1 = 0.0, shrsq1 = 0.0, sf1 = 0.0;
            double sq2 = 0.0, sq3 = 0.0;
            double shrsq3 = 0.0, shrpout3 = 0.0;
            double fcalc = 0.0;
            double hvapor = 0.0, vapor = 0.0;
            double tmp = 0.0;
            double Uap = 0.0;
            double[] result = new double[10];
            double[] sat_in = new double[10];
            double[] sat_out = new double[10];
            double rho = 0.0, visc = 0.0, cond = 0.0, cp = 0.0;
            double h=0;
            double s=0;
            double f=0;
            
            // Glycols and user-defined fluids are never split here; the segment result stays as it
            // was.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                return;
            }
            //Check to see if segment changes phase, and subdivide properly if so
            if (mRefrigerant != Refrigerant.Air && PIn < mPCrit)
            {

                // Outlet quality at the current outlet state. A phase change counts only when a
                // vapor inlet ends below 0.99 or a liquid inlet above 0.01, so outlets just inside
                // the dome are not split.
                qOut = HXFluidPropertiesHelper.xPh(mBriterioProps, POut, hOut, mRefrigerant);
                if (
                    (qIn >= 1.0 && qOut < 0.99) ||
                    (qIn <= 0.0 && qOut > 0.01)
                   )
                {

                    mLength1 = 0;
                    mLength2 = 0;
                    mLength3 = 0;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = TIn;
                    inputNTU[3] = hIn;
                    if (qIn >= 1.0)
                    {
                        // sat_in carries GoldSat's options: [0] pressure-drop correlation (1
                        // liquid, 2 two-phase, 3 vapor), [1] start pressure, [2] saturation target
                        // (1 hf, 2 hg), [3] heat-transfer model (1 HOut_1ph, 2 HOut_2ph), [4]
                        // upper limit of the length fraction.
                        sat_in[0] = 3.0;
                        sat_in[2] = 2.0;
                    }
                    else
                    {
                        sat_in[0] = 1.0;
                        sat_in[2] = 1.0;
                    }
                    sat_in[1] = PIn;
                    sat_in[3] = 1.0;
                    sat_in[4] = 1.0;
                    // Finds the fraction of Length where the single-phase stretch reaches
                    // saturation. result then holds the HOut_1ph output of the last point
                    // evaluated, and sat_out holds the fraction and the pressure there.
                    GoldSat(inputNTU, result, sat_in, sat_out);
                    s = result[0];
                    sq1 = sat_out[0] * Length;
                    mLength1 = sq1;
                    shrsq1 = result[1];
                    mTRef1 = result[2];
                    mhRef1 = result[3];
                    mPRef1 = sat_out[1];

                    //Get zone 1 HTCs
                    tmp = mTRef1 - 9.99;
                    mRefHTCInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, tmp, mRefrigerant);
                    mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;
                    mBriterioProps.TransfP(mPRef1, ref vapor, ref rho, ref visc, ref cp, mRefrigerant);
                    mRefHTCInputs.LiquidConductivity = cp;
                    mRefHTCInputs.LiquidDensity = rho;
                    mRefHTCInputs.LiquidViscosity = visc;
                    mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                    mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                    mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                    

                    // The liquid coefficient used for the first heat-load estimate is 1.5 × the
                    // Dittus–Boelter value, called directly rather than through mCorrelations.
                    mU_ph = 1.5* RLHTCCorrelations.DittusBoelter(mRefHTCInputs);

                    Uap = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
                    // sf1 is air capacity over UA. The next line solves ṁcp(Tin − Tout) = UA((Tin
                    // + Tout)/2 − Tsat) for Tout: sf1 = 2, 300 K air and a 280 K refrigerant give
                    // (1.5·300 + 280)/2.5 = 292 K.
                    sf1 = MassflowRateAir * mCpAir / (Uap * mSegmentAi);

                    //Calculate liquid zone q
                    tmp = ((sf1 - 0.5) * TAirIn + mTRef1) / (0.5 + sf1);
                    // This HeatLoad only seeds the heat flux passed to HOut_2ph and is overwritten
                    // by the zone sum below.
                    HeatLoad = MassflowRateAir * mCpAir * (TAirIn - tmp);

                    //Calculate fake vapor properties based on outlet quality
                    if (qIn >= 1.0 && qOut <= 0.99)
                    {
                        // One quality stands for the whole two-phase zone's HTC and pressure drop:
                        // 0.99 for a vapor inlet that condenses, 0.05 for a liquid inlet that
                        // clearly evaporates, and 0.5 otherwise.
                        mRefHTCInputs.Quality = 0.99;
                    }
                    else if (qIn <= 0.0 && qOut >= 0.001)
                    {
                        mRefHTCInputs.Quality = 0.05;
                    }
                    else
                    {
                        mRefHTCInputs.Quality = 0.5;
                    }
                    mBriterioProps.TransgP(mPRef1, ref vapor, ref rho, ref visc, ref cp, mRefrigerant);
                    mRefHTCInputs.VaporDensity = rho;
                    mRefHTCInputs.VaporViscosity = visc;
                    mRefHTCInputs.VaporConductivity = cp;
                    mRefHTCInputs.VaporSpecificHeat = mBriterioProps.CpgP(mPRef1, mRefrigerant);
                    mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, mRefHTCInputs.LiquidDensity, mRefrigerant);
                    // Latent heat is hg − hf at the zone-1 end pressure.
                    mRefHTCInputs.LatentHeat = mBriterioProps.hgP(mPRef1, mRefrigerant) - mBriterioProps.hfP(mPRef1, mRefrigerant);

                    //Get zone 2 HTCs (use predetermined HTC from above)
                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    inputNTU[4] = System.Math.Abs(HeatLoad) / mSegmentAi;

                    HOut_2ph(inputNTU, result);
                    h = result[0];
                    f = result[1];
                    hOut = result[3];
                    mRefHTCInputs.SegmentLength = (Length - mLength1);

                    // Two-phase pressure drop over the whole remaining length; a NaN from the
                    // correlation is traced and thrown.
                    fcalc = mCorrelations.GetRTPDP(mRefHTCInputs);
                    if (Double.IsNaN(fcalc))
                    {
                        if (TraceDetails!=null)
                        {
                            Trace.WriteLineIf( TraceDetails.TraceWarning,"HTCDPStruct : ");
                        }
                        mRefHTCInputs.WriteTrace();
                        throw new ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                    }
                    sq2 = (Length - mLength1);
                    mLength2 = (Length - mLength1);
                    POut = mPRef1 - fcalc;
                    // The air outlet is the length-weighted mean of each zone's air outlet
                    // temperature: 0.3 of the length at 290 K and 0.7 at 285 K give 286.5 K.
                    TAirOut = shrsq1 * sq1 / Length
                                       + f * sq2 / Length;
                    // The total load is the zone-1 heat plus the zone-2 heat from their ε-NTU
                    // models.
                    HeatLoad = s + h;

                    azone = 0;
                    shrpout3 = mBriterioProps.hfP(POut, mRefrigerant);
                    shrsq3 = mBriterioProps.hgP(POut, mRefrigerant);

                    // If zone 2's outlet enthalpy lies outside hf..hg at the new outlet pressure,
                    // a third single-phase zone exists: below hf a liquid tail (azone 1), above hg
                    // a vapor tail (azone 2).
                    if (hOut < shrpout3)
                    {
                        azone = 1;
                    }
                    else if (hOut > shrsq3)
                    {
                        azone = 2;
                    }

                    if (azone == 1 || azone == 2)
                    {
                        // The second search uses the two-phase model and pressure drop from mPRef1
                        // and is limited to the remaining fraction; it reuses the zone-2 inputs
                        // still held in inputNTU[1..4].
                        sat_in[0] = 2.0;
                        sat_in[1] = mPRef1;
                        if (azone == 1)
                        {
                            sat_in[2] = 1.0;
                        }
                        else
                        {
                            sat_in[2] = 2.0;
                        }
                        sat_in[3] = 2.0;
                        sat_in[4] = (Length - mLength1) / Length;
                        GoldSat(inputNTU, result, sat_in, sat_out);
                        sq2 = sat_out[0] * Length;
                        mLength2 = sq2;
                        h = result[0];
                        f = result[1];
                        mhRef2 = result[3];
                        mPRef2 = sat_out[1];
                        mTRef2 = HXFluidPropertiesHelper.TPh(mBriterioProps, mPRef2, mhRef2, mRefrigerant);
                        sq3 = Length - mLength1 - mLength2;
                        mLength3 = Length - mLength1 - mLength2;


                        //Calculate zone 3 performance

                        inputNTU[0] = mLength3 / Length;
                        inputNTU[1] = TAirIn;
                        inputNTU[2] = mTRef2;
                        inputNTU[3] = mhRef2;
                        if (azone == 1)
                        {
                            // mCpRef switches to the tail's phase for HOut_1ph and stays changed
                            // after this method returns.
                            mBriterioProps.ThermTransfP(mPRef2, ref vapor, ref rho, ref hvapor, ref cp, ref visc, ref cond, mRefrigerant);
                            mCpRef = cp; //Careful, the correlations may need the Cp of the vapor
                            mRefHTCInputs.ThermalConductivity = cond;
                            mRefHTCInputs.Viscosity = visc;
                            mRefHTCInputs.Density = rho;
                            mRefHTCInputs.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                        }
                        else
                        {
                            mBriterioProps.ThermTransgP(mPRef2, ref vapor, ref rho, ref hvapor, ref cp, ref visc, ref cond, mRefrigerant);
                             mCpRef = cp;
                            mRefHTCInputs.ThermalConductivity = cond;
                            mRefHTCInputs.Viscosity = visc;
                            mRefHTCInputs.Density = rho;
                            mRefHTCInputs.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                        }
                        HOut_1ph(inputNTU, result);
                        // From the single-phase model, index 1 is the tail's air outlet
                        // temperature and index 3 the refrigerant outlet enthalpy.
                        h     = result[1];
                        TOut   = result[2];
                        hOut = result[3];

                        // HeatLoad is rebuilt from the overall enthalpy rise ṁ(hOut − hIn) rather
                        // than by summing zone heats.
                        HeatLoad = MassflowRate * (hOut - hIn);
                        TAirOut = shrsq1 * sq1 / Length
                                + f * sq2 / Length
                                + h * sq3 / Length;

                        //Calculate pressure drop in zone 3
                        mRefHTCInputs.SegmentLength = mLength3;

                        if (azone == 1)
                        {
                            tmp = mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        else
                        {
                            tmp = mCorrelations.GetRVDP(mRefHTCInputs);
                            

                        }
                        if (Double.IsNaN(fcalc))
                        {
                            if (TraceDetails!=null)
                            {
                                Trace.WriteLineIf( TraceDetails.TraceWarning, "HTCDPStruct : ");
                            }
                            mRefHTCInputs.WriteTrace();
                            throw new ApplicationException(FormatErrorMessage("Two-phase/Vapor pressure drop correlation returned a NaN"));
                        }
                        
                        // The outlet pressure is the zone-2 end pressure minus the tail's drop.
                        POut = mPRef2 - tmp;
                    }
                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                    // With a vapor inlet the zones run vapor, two-phase, liquid; with a liquid
                    // inlet they run the reverse.
                    if (qIn >= 1.0)
                    {
                        mSegLengthVapor = mLength1;
                        mSegLength2Phase = mLength2;
                        mSegLengthLiquid = mLength3;
                    }
                    else
                    {
                        mSegLengthLiquid = mLength1;
                        mSegLength2Phase = mLength2;
                        mSegLengthVapor = mLength3;
                    }
                    mRLLength = mSegLengthLiquid;
                    mRTPLength = mSegLength2Phase;
                    mRVLength = mSegLengthVapor;
                    // The phase lengths must add back to Length within 0.001, or the method
                    // throws.
                    double diffsum = System.Math.Abs(mRLLength + mRTPLength +
                        mRVLength - Length);
                    if (diffsum > 0.001)
                    {
                        throw new ApplicationException(FormatErrorMessage("Subdivided Segment 1 Phase : Inconsistent subdivision length."));
                    }

                }
            }
        }
        /// <summary>
        /// Splits a two-phase-inlet segment whose current outlet enthalpy lies outside hf..hg at
        /// POut. It finds where the two-phase stretch reaches hf or hg, then solves the rest as
        /// single-phase, giving two zones. inputNTU must already hold the two-phase inputs at
        /// indexes 1 to 4, because GoldSat calls HOut_2ph with them. On exit HeatLoad, TOut, hOut,
        /// POut, TAirOut, mCpRef and a blended mU_ph reflect the split.
        /// </summary>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            int    azone = 0;
            double sq1 = 0.0, shrsq1 = 0.0, shrpout1 = 0.0;
            double shrspout1 = 0.0, shrssq1 = 0.0;
            double fcalc = 0.0;
            double h, f;
    
            double[] result = new double[10];
            double[] sat_in = new double[10];
            double[] sat_out = new double[10];
            double rho = 0.0, visc = 0.0, vapor = 0.0, hvapor = 0.0, cond = 0.0, cp = 0.0;

            if (BRITERIOProps.IsGlycol(mRefrigerant))
            {
                return;
            }
        
        
            //Check to see if segment changes phase, and subdivide properly if so
            if(mRefrigerant != Refrigerant.Air && PIn < mPCrit)
            {
                // Saturated liquid and vapor enthalpies at the outlet pressure decide whether the
                // segment has left the dome and on which side.
                shrspout1 = mBriterioProps.hfP( POut, mRefrigerant);
                shrssq1   = mBriterioProps.hgP( POut, mRefrigerant);
        
                //Check for two-phase first
                if (hOut < shrspout1)
                {
                    azone = 1;
                }
                else if (hOut > shrssq1)
                {
                    azone = 2;
                }

                if (azone == 1 || azone == 2)
                {
                    sat_in[0] = 2.0;
                    sat_in[1] = PIn;
                    if (azone == 1) sat_in[2] = 1.0;
                    else sat_in[2] = 2.0;
                    sat_in[3] = 2.0;
                    sat_in[4] = 1.0;
                    // Searches over the whole segment (limit 1.0), starting from the inlet
                    // pressure PIn.
                    GoldSat( inputNTU, result, sat_in, sat_out );
                
                    //Update subdivided segment lengths
                    sq1 = sat_out[0] * Length;
                    mLength1 = sq1;
                    // From HOut_2ph's output, index 0 is the zone heat and index 1 the zone's air
                    // outlet temperature.
                    shrsq1 = result[0];
                    shrpout1 = result[1];
                    mhRef1 = result[3];
                    mPRef1 = sat_out[1];
                    mTRef1 = HXFluidPropertiesHelper.TPh( mBriterioProps, mPRef1, mhRef1, mRefrigerant);

                    //Store one-phase inputs and return properties from first subdivision calculation
                    inputNTU[0] = (Length - mLength1)/Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    // The two-phase HTC is kept so that it can be blended with the single-phase
                    // one after HOut_1ph.
                    double origHTC = mU_ph;

                    if (azone == 1)
                    {
                        mBriterioProps.ThermTransfP(mPRef1, ref vapor, ref rho, ref hvapor, ref cp, ref visc, ref cond, mRefrigerant);
                        mCpRef = cp;
                        mRefHTCInputs.ThermalConductivity = cond;
                        mRefHTCInputs.Viscosity = visc;
                        mRefHTCInputs.Density = rho;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        mBriterioProps.ThermTransgP(mPRef1, ref vapor, ref rho, ref hvapor, ref cp, ref visc, ref cond, mRefrigerant);
                        mCpRef = cp;
                        mRefHTCInputs.ThermalConductivity = cond;
                        mRefHTCInputs.Viscosity = visc;
                        mRefHTCInputs.Density = rho;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }
                    HOut_1ph( inputNTU, result );
                    h = result[0];
                    f = result[1]; 
                    TOut = result[2];
                    hOut = result[3];
                    // Length-weighted HTC: two-phase 5000 W/m²K over 0.3 of Length and liquid 1000
                    // W/m²K over 0.7 give 0.3·5000 + 0.7·1000 = 2200 W/m²K.
                    mU_ph = (mU_ph * (Length - mLength1) + origHTC * mLength1) / Length;
                    //Calculate pressure drop in single phase portion
                    mLength2 = Length - mLength1;
                    HeatLoad = shrsq1 + h;
                
                    mRefHTCInputs.SegmentLength = mLength2;
                    if (azone == 1)
                    {
                        fcalc = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        fcalc = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                    POut = mPRef1 - fcalc;
                    // A non-positive outlet pressure means the pressure drop has used up the whole
                    // zone-end pressure; the inputs and the drop are traced, then the method
                    // throws.
                    if (POut <= 0.0)
                    {
                        mRefHTCInputs.WriteTrace();
                        Trace.WriteLine("Calculated Pressure Drop :" + fcalc.ToString() );
                        throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation. Massflow rate may be too high and/or check correlations"));
                    }
                    TAirOut = shrpout1 * sq1 / Length
                                       + f * mLength2 / Length;
        
                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                    // The two-phase zone comes first; the second zone is liquid or vapor depending
                    // on which saturation bound was crossed.
                    if(azone ==1 )
                    {
                        mSegLength2Phase = mLength1;
                        mSegLengthLiquid = mLength2;
                        mSegLengthVapor = 0d;
                    }
                    else if (azone == 2)
                    {
                        mSegLength2Phase = mLength1;
                        mSegLengthVapor = mLength2;
                        mSegLengthLiquid = 0d;
                    }
                    mRLLength=mSegLengthLiquid;
                    mRTPLength = mSegLength2Phase;
                    mRVLength= mSegLengthVapor;
                    double diffsum = System.Math.Abs(mRLLength + mRTPLength +
                        mRVLength - Length);
                    if (diffsum > 0.001)
                    {
                        throw new ApplicationException(FormatErrorMessage("Subdivided Segment 2 Phase : Inconsistent subdivision length."));
                    }
                }    
            }   
        }
        /// <summary>
        /// Golden-section search for the length fraction x in [0, inGold[4]] that minimizes
        /// |h_out(x) − h_sat(P_in − ΔP(x))|, where the outlet enthalpy meets saturation at the
        /// pressure left after x·Length of pressure drop. Each evaluation runs HOut_1ph or
        /// HOut_2ph, so it also changes mU_ph and the heat flux in mRefHTCInputs. outGold[0] gets
        /// the midpoint of the last two interior points and outGold[1] the last pressure; outNTU
        /// keeps the model output of the last point evaluated.
        /// </summary>
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            double a, b, c, d, fa, fb, tmp;
            long k;
            // g = 2 − φ ≈ 0.382, so with b = 1 the first interior points are d = 0.382 and c =
            // 0.618.
            double g = (2.0-(1.0 + System.Math.Sqrt(5)) / 2.0);
            double hr_pout = 0.0;
            double fcalc = 0.0;
            double hr_pout_sat = 0.0;

            a = 0.0;
            b = inGold[4] * 1.0;
            d = a + g * (b-a);
            inNTU[0] = d;
            // The trial segment lengths are set on the object Clone returns, not on mRefHTCInputs.
            RefrigerantHTCDPInputs htcInputs = (RefrigerantHTCDPInputs) mRefHTCInputs.Clone();
            htcInputs.SegmentLength=d*Length;

            if(inGold[3] == 1.0)
            {
                HOut_1ph( inNTU, outNTU );
            }
            else if(inGold[3] == 2.0)
            {

                HOut_2ph( inNTU, outNTU );
            }
            //Calculate pressure drop in segment and update to calculate saturation pressure
            if(inGold[0] == 1.0)
            { 
                fcalc = mCorrelations.GetRLDP(htcInputs);
            }
            else if(inGold[0] == 2.0)
            {
                fcalc = mCorrelations.GetRTPDP(htcInputs);
            }
            else if(inGold[0] == 3.0)
            {
                fcalc = mCorrelations.GetRVDP(htcInputs);
            }
            // hr_pout holds a pressure: the start pressure minus the drop over the trial length.
            hr_pout = inGold[1] - fcalc;

            //Determine saturated liquid or vapor enthalpy at local pressure
            if(inGold[2] == 1.0)
            {//f
                hr_pout_sat = mBriterioProps.hfP( hr_pout, mRefrigerant);
            }
            else if(inGold[2] == 2.0)
            {//g
                hr_pout_sat = mBriterioProps.hgP( hr_pout, mRefrigerant);
            }
            // The residual is the absolute enthalpy gap between the model outlet and the
            // saturation enthalpy at that pressure.
            fa = System.Math.Abs(outNTU[3] - hr_pout_sat);
            ////////////////
            //Repeat for the second interior point
            



            c = a + (1.0 - g) * (b - a);
            inNTU[0] = c;
            htcInputs.SegmentLength = c*Length;
            if(inGold[3] == 1.0)
            {
                HOut_1ph(  inNTU, outNTU );
            }
            else if(inGold[3] == 2.0)
            {
                HOut_2ph( inNTU, outNTU );
            }

            //Calculate pressure drop in segment and update to calculate saturation pressure
            fcalc = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations , htcInputs);
            // Same pressure update as for the first point, with the correlation picked from
            // inGold[0].
            hr_pout = inGold[1] - fcalc;

            //Determine saturated liquid or vapor enthalpy at local pressure
            if(inGold[2] == 1.0) 
            {
                hr_pout_sat = mBriterioProps.hfP( hr_pout, mRefrigerant);
            }
            else if(inGold[2] == 2.0)
            {
                hr_pout_sat = mBriterioProps.hgP( hr_pout, mRefrigerant);
            }
            fb = System.Math.Abs(outNTU[3] - hr_pout_sat);

            k = 0L;

            do 
            {
                k = k + 1;
                // When the left point is no better, the minimum lies in [d, b]: a moves to d, c
                // becomes the new d, and a new c is placed. From [0, 1] this gives [0.382, 1] with
                // points 0.618 and 0.764.
                if (fa >= fb)
                {
                    tmp = d + (1.0 - g) * (b - d);
                    a = d;
                    d = c;
                    fa = fb;
                    c = tmp;
                    inNTU[0] = c;
                    htcInputs.SegmentLength = c*Length;

                    if(inGold[3] == 1.0)
                    {
                        HOut_1ph( inNTU, outNTU );
                    }
                    else if(inGold[3] == 2.0)
                    {
                        HOut_2ph( inNTU, outNTU );
                    }
                    fcalc = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations, htcInputs);
                    hr_pout = inGold[1] - fcalc;
                    if(inGold[2] == 1.0)
                    {
                        hr_pout_sat = mBriterioProps.hfP( hr_pout, mRefrigerant);
                    }
                    else if(inGold[2] == 2.0)
                    {
                        hr_pout_sat = mBriterioProps.hgP( hr_pout, mRefrigerant);
                    }
                    fb = System.Math.Abs(outNTU[3] - hr_pout_sat);
                }
                else
                {
                    // Otherwise the minimum lies in [a, c]: b moves to c, d becomes the new c, and
                    // a new d is placed at a + 0.382(c − a).
                    tmp = a + g * (c - a);
                    b = c;
                    c = d;
                    fb = fa;
                    d = tmp;
                    inNTU[0] = d;
                    htcInputs.SegmentLength = d*Length;

                    if(inGold[3] == 1.0)
                    {
                        HOut_1ph( inNTU, outNTU );
                    }
                    else  if(inGold[3] == 2.0)
                    {
                        HOut_2ph( inNTU, outNTU );
                    }
                    fcalc = HXSegment.GetDPFromPhases((int)inGold[0], mCorrelations , htcInputs);
                    hr_pout = inGold[1] - fcalc;
                    if(inGold[2] == 1.0)
                    {
                        hr_pout_sat = mBriterioProps.hfP( hr_pout, mRefrigerant);
                    }
                    else if(inGold[2] == 2.0)
                    {
                        hr_pout_sat = mBriterioProps.hgP( hr_pout, mRefrigerant);
                    }
                    fa = System.Math.Abs(outNTU[3] - hr_pout_sat);
                }
            } while (fa > 9.99 && fb > 9.99 && k <= 100L);
            // The loop ends when either residual drops to 9.99 or below, or after 101 refinements;
            // no error is raised if neither residual reaches 9.99.
            outGold[0] = 0.5 * (d + c);
            outGold[1] = hr_pout;
        }
        /// <summary>
        /// Estimates refrigerant mass flow from the pressure difference across rNseg segments of
        /// this length. It inverts a Blasius-type drop ΔP = 0.1575·L·ρ^0.75·μ^0.25·D^−1.25·V^1.75
        /// for velocity, then multiplies by density and flow area, with properties taken at (rPin,
        /// rh).
        /// </summary>
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            double rRho = 0;
            double DeltaP;
            double visc;
            double x = 0;
            double xNewton;
            double ammonia_conc = 0;

            double[] result = new double[15];
            // The absolute difference makes the estimate the same whichever pressure is larger.
            DeltaP = System.Math.Abs(rPin - rPout);
            

            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                x = result[CEEEAWMIX.BulkQ];
                rRho = result[CEEEAWMIX.BulkRHO];
                if (x < 0)
                {
                    visc = 115.2E-6;
                }
                else if (x > 1)
                {
                    visc = 10.35E-6;
                }
                else
                {
                    visc = 0.5 * (115.2E-6 + 10.35E-6);
                }
            }
            else
            {
                double junk1 = 0, junk7 = 0, st_twophase = 0;
                // PhFlash fills density and quality for the inlet state; its first output is
                // passed to muTrho together with the density.
                mBriterioProps.PhFlash(rPin, rh, ref ammonia_conc, ref rRho, ref x, ref st_twophase, ref junk1, ref junk7, mRefrigerant);
                visc = mBriterioProps.muTrho(ammonia_conc, rRho, mRefrigerant);
            }
            // The power 4/7 undoes the 1.75 power of velocity, so doubling ΔP raises the estimate
            // by 2^(4/7) ≈ 1.49.
            xNewton = System.Math.Pow((DeltaP / (0.1575 * rNseg * Length * System.Math.Pow(rRho, 0.75) * System.Math.Pow(visc, 0.25) * System.Math.Pow(mTubeID, -1.25))), (4.0 / 7.0));
            double RefFlowOut = mCrossA * rRho * xNewton;
            return RefFlowOut;
        }

        /// <summary>
        /// Delegates unchanged to HXSegment.
        /// </summary>
        protected override void UpdateSegmentInletProperties(ref int inletPhase,
            RefrigerantHTCDPInputs refHTCInputs)
        {
           
            base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
        }




		#region DEHUM
        /// <summary>
        /// Fills a correlation-input object with the refrigerant, port geometry and per-port flow
        /// for this segment and tube.
        /// </summary>
        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            htcInputs.Refrigerant = (int)mRefrigerant;
            htcInputs.TubeID = mTubeID;
            // Flow is split evenly over the ports: 0.02 kg/s over 10 ports gives 0.002 kg/s each.
            htcInputs.MassFlowRate = MassflowRate / (double)mNPorts;
            htcInputs.MicrochannelPortType = SegmentData.PortType;
            htcInputs.PortWidth = SegmentData.PortWidth;
            htcInputs.PortHeight = SegmentData.PortHeight;
            htcInputs.TubePortCrossSectionArea = SegmentData.TubePortCrossSectionArea;
            htcInputs.TubePortHydraulicDiameter = SegmentData.TubePortHydraulicDiameter;
            //Use the hydraulic diameter in lieu of the port diameter. Since we are not using the
            // Bell correlations, this input is not needed.
            htcInputs.PortDiameter = (double)SegmentData.TubePortHydraulicDiameter;
            htcInputs.SegmentNumber = Index;
            htcInputs.TubeNumber = TubeIndex;
            htcInputs.HXType = (int)HeatExchangerType.MicroChannel;
        }
		#region DEHUM UPDATE OUTLET PROPERTIES
        /// <summary>
        /// Completes the segment after heat transfer. It flashes the refrigerant outlet state from
        /// POut and hOut and sets the air outlet from the heat load with unchanged humidity. It
        /// then estimates the outer surface temperature and, for moist air at least 1 K below its
        /// dew point, recomputes heat, condensate and outlet states with the configured
        /// dehumidification method. The dry result stands whenever dehumidification does not apply.
        /// </summary>
        protected void UpdateOutletProperties()

        {
            double[] results=new double[5];
            double temperatureTemp = 0;
            double densityTemp = 0;
            double qOutTemp = 0;
            double cpTemp = 0;

            //Calculate outlet refrigerant properties				

            if (mRefrigerant != Refrigerant.Air)
            {
                if (
                    BRITERIOProps.IsGlycol(mRefrigerant) ||
                    BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
                    (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)))
                {
                    // Single-phase-only fluids get quality −1 and keep their existing TOut; no
                    // flash is done.
                    qOut = -1.0;
                }
                else
                {
                    try
                    {
                        mBriterioProps.PhFlashCp(POut, hOut, ref temperatureTemp,
                                            ref densityTemp,
                                            ref qOutTemp,
                                            ref cpTemp,
                                            mRefrigerant);
                    }
                    catch (BRITERIOPropsException cpe1)
                    {
                        // Property failures are traced with their details and rethrown unchanged.
                        Trace.WriteIf( TraceDetails.TraceError, cpe1.Message + System.Environment.NewLine+cpe1.GetDetailedMessage());
                        throw;
                    }
                    qOut = qOutTemp;
                    TOut = temperatureTemp;
                    DensityOut = densityTemp;
                }
            }
			
			
            // Dry default: the humidity ratio is unchanged and the air enthalpy drops by
            // HeatLoad/ṁair, so a positive HeatLoad (refrigerant gaining heat) cools the air.
            HRAirOut = HRAirIn;
            hAirOut = hAirIn - HeatLoad / MassflowRateAir;
            if (mAirRef == Refrigerant.HumidAir)
            {
                // RH_TPW is called in the SIK unit system with °C and kPa, hence the −273.15 and
                // /1000. results[1] keeps this pressure for the NoWaterRetention branch, which
                // runs only for humid air and so always after this line.
                results[0] = TAirOut - 273.15;
                results[1] = PAirIn / 1000.0;
                results[2] = HRAirOut;

                double airRHOut = mAirProperties.RH_TPW(results[0], results[1], results[2], UnitSystem.SIK);

                RHAirOut = airRHOut;
            }
            else
            {
                RHAirOut = 0.0;
            }
            // Dry defaults: all heat is sensible and no water condenses.
            LatentHeatLoad  = 0.0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0.0;


            //Dehum code
            double rAccessAir = (1.0 / mU_ph + mMaterialThermalR + mContactR + mFoulingR) / mSegmentAi;
            
            // Surface temperature estimate: Q × the inner resistance (1/U + wall + contact +
            // fouling)/Ai, plus the mean refrigerant temperature. Q = 500 W, 0.002 K/W, 280 K in
            // and 284 K out give 1 + 282 = 283 K.
            double airTDwb = HeatLoad * rAccessAir + 0.5 * (TIn + TOut);

            double Tsguess = 0.0;
            double Tsguess2 = 0.0;
            double Tsrq = 0.0;
            double Tsfn  = 0.0;
            double fxa = 0.0;
            double fxb = 0.0;
            double tmp = 0.0;
            double GR = 2.0 - (1.0 + System.Math.Sqrt(5)) / 2.0;
            int itr = 0;
            double Tfcond = 0.0;

            // The outer area including fins is FinRatio × the bare tube's outer area.
            mSegmentAo = FinRatio * mSegmentAp;
            // Dehumidification only applies when the surface is at least 1 K below the air dew
            // point and the secondary fluid is moist air.
            if ((airTDwb) < (mTAirDew - 1.0) && mAirRef == Refrigerant.HumidAir)
            {
                switch (mDehumidificationMethod)
                {
                    case DehumidificationMethod.NoDehumidification:
                        //No dehumidification
                        break;
                    case DehumidificationMethod.NoWaterRetention:
                        //Determine heat and humidity transfer
                        try
                        {
                            // Tfcond is mHD × finned area × fin effectiveness over ṁair, a
                            // dimensionless transfer number used as C in the trapezoidal balances
                            // of Twres and below.
                            Tfcond = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
                            itr = 0;

                            // Golden-section search for the surface temperature between the
                            // estimate airTDwb and the dew point mTAirDew, minimizing the Twres
                            // residual; GR ≈ 0.382.
                            Tsrq = airTDwb;
                            Tsfn = mTAirDew;
                            Tsguess = Tsrq + GR * (Tsfn - Tsrq);
                            fxa = Twres(Tsguess, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, Tfcond, rAccessAir);
                            Tsguess2 = Tsrq + (1.0 - GR) * (Tsfn - Tsrq);
                            fxb = Twres(Tsguess2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, Tfcond, rAccessAir);
                            do
                            {
                                itr++;
                                // Same interval update as GoldSat: keep the side whose interior
                                // point has the smaller residual.
                                if (fxa >= fxb)
                                {
                                    tmp = Tsguess + (1.0 - GR) * (Tsfn - Tsguess);
                                    Tsrq = Tsguess;
                                    Tsguess = Tsguess2;
                                    fxa = fxb;
                                    Tsguess2 = tmp;
                                    fxb = Twres(Tsguess2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, Tfcond, rAccessAir);
                                }
                                else
                                {
                                    tmp = Tsrq + GR * (Tsguess2 - Tsrq);
                                    Tsfn = Tsguess2;
                                    Tsguess2 = Tsguess;
                                    fxb = fxa;
                                    Tsguess = tmp;
                                    fxa = Twres(Tsguess, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, Tfcond, rAccessAir);
                                }
                            } while (fxa > DeHumError && fxb > DeHumError && itr <= DeHumIterMax);
                        }
                        catch (Exception av1)
                        {
                            throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), av1);
                        }

                        // Takes whichever point met the 0.1 tolerance; if neither did before the
                        // cap, their midpoint is used.
                        if (fxa <= DeHumError)
                        {
                            airTDwb = Tsguess;

                        }
                        else if (fxb <= DeHumError)
                        {
                            airTDwb = Tsguess2;
                        }
                        else
                        {
                            airTDwb = 0.5 * (Tsguess + Tsguess2);
                        }

                        results[0] = airTDwb - 273.15;
                        results[2] = 100.0;
                        // Saturated humidity ratio and enthalpy at the surface temperature; the
                        // ×1000 on the next lines puts the SIK enthalpy on the scale of hAirIn.
                        double hrtmp2 = mAirProperties.W_TPRH( results[0], results[1], results[2], UnitSystem.SIK);
                        double enthtmp2 = mAirProperties.h_TW(results[0], hrtmp2, UnitSystem.SIK);
                        double enth_tkin = enthtmp2 * 1000.0;
                        double hrautmp = hrtmp2;
                        // The same trapezoidal approach toward the saturated-surface state as in
                        // Twres, applied here to enthalpy and below to humidity ratio.
                        hAirOut = ((1.0 - 0.5 * Tfcond) * hAirIn + Tfcond * enth_tkin) / (1.0 + 0.5 * Tfcond);
                        HeatLoad = MassflowRateAir * (hAirIn - hAirOut);
                        hOut = HeatLoad / MassflowRate + hIn;

                        if (mRefrigerant != Refrigerant.Air)
                        {
                            if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                            {
                                TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                                qOut = -1.0;
                            }
                            else {
                                mBriterioProps.PhFlashCp(POut, hOut, ref temperatureTemp,
                                                ref densityTemp,
                                                ref qOutTemp,
                                                ref cpTemp,
                                                mRefrigerant);
                                TOut = temperatureTemp;
                                qOut = qOutTemp;
                                DensityOut = densityTemp;
                            }

                        }

                        // The humidity ratio relaxes toward saturation at the surface with the
                        // same Tfcond; condensate is the humidity drop × ṁair.
                        HRAirOut = ((1.0 - 0.5 * Tfcond) * HRAirIn + Tfcond * hrautmp) / (1.0 + 0.5 * Tfcond);
                        Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
                        double eva1 = 0.0;
                        // Below 273.16 K the sub-zero latent heat of water is used; above it, hg −
                        // hf of water at the surface temperature.
                        if (airTDwb < 273.16)
                        {
                            eva1 = mBriterioProps.hfgWaterSubZero(airTDwb);
                        }
                        else
                        {
                            eva1 = mBriterioProps.hgT(airTDwb, Refrigerant.Water)
                                 - mBriterioProps.hfT(airTDwb, Refrigerant.Water);
                        }
                        LatentHeatLoad = Condensate * eva1;
                        SensibleHeatLoad = HeatLoad - LatentHeatLoad;
                        // Sensible heat sets the air temperature with cp fixed at 1000 J/kg·K: 300
                        // W sensible at 0.1 kg/s lowers the air by 3 K.
                        double tmpCpAir = 1000.0;
                        TAirOut = TAirIn - SensibleHeatLoad / (MassflowRateAir * tmpCpAir);
                        break;
                    case DehumidificationMethod.WaterRetention:

                        try
                        {
                            //alternative iter method like Slangen
                            Hybrid dehumHybridsolver = new Hybrid();
                            // The Hybrid solver drives a one-unknown residual, the wet-surface
                            // temperature, to zero starting from airTDwb, within 200 iterations.
                            dehumHybridsolver.SetMaxIterations(200);
                            dehumHybridsolver.SetTOLF(1e-5);
                            dehumHybridsolver.SetTOLX(1e-12);
                            // Single-phase inlets use Dehum1Ph, which follows a warming
                            // refrigerant; two-phase inlets use Dehum2Ph, which also recomputes
                            // the two-phase HTC.
                            if (qIn <= 0.0 || qIn >= 1.0)
                            {
                                FEvaluation dehumEval = new FEvaluation(this.Dehum1Ph);
                                double[] X1 = new double[1];
                                X1[0] = airTDwb;
                                dehumHybridsolver.Solve(1, X1, dehumEval);
                                airTDwb = X1[0];
                            }
                            else
                            {
                                FEvaluation dehumEval2 = new FEvaluation(this.Dehum2Ph);
                                double[] X2 = new double[1];
                                X2[0] = airTDwb;
                                dehumHybridsolver.Solve(1, X2, dehumEval2);
                                airTDwb = X2[0];
                            }
                        }
                        catch (BRITERIOPropsException ce)
                        {
                            throw new ApplicationException("BRITERIOProps Exception in alternate dehumidification iteration",ce);
                        }
                        catch (Exception aa )
                        {
                            throw new ApplicationException("Error in alternate dehumidification iteration", aa);
                        }

                        
                        results[0] = airTDwb;
                        results[2] = 100.0;
                        double hrtmp1 = mAirProperties.W_TPRH(results[0], PAirIn, results[2], UnitSystem.SI);
                        double enthtmp1 = mAirProperties.h_TW( results[0], hrtmp1, UnitSystem.SI);

                        // hAirOut, HRAirOut and the other air outputs are those left by the
                        // residual function's last evaluation, so HeatLoad follows that state.
                        HeatLoad = MassflowRateAir * (hAirIn - hAirOut);
                        hOut = HeatLoad / MassflowRate + hIn;

                        if (mRefrigerant != Refrigerant.Air)
                        {
                            if (
                                BRITERIOProps.IsGlycol(mRefrigerant) ||
                                BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
                                HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                            {
                                TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                                qOut = -1.0;
                            }
                            else {
                                mBriterioProps.PhFlashCp(POut, hOut, ref temperatureTemp,
                                                         ref densityTemp,
                                                         ref qOutTemp, 
                                                         ref cpTemp,
                                                         mRefrigerant);
                                TOut = temperatureTemp;
                                qOut = qOutTemp;
                                DensityOut = densityTemp;
                            }

                        }

                        // Condensate uses HRAirOut from the last residual evaluation.
                        Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
                        double eva2 = HXFluidPropertiesHelper.Water_hfg(mBriterioProps, airTDwb);
                        LatentHeatLoad = Condensate * eva2;
                        SensibleHeatLoad = HeatLoad - LatentHeatLoad;
                        break;
                    case DehumidificationMethod.EffectivenessModel:
                        double cond_special = 0.0;
                        double dpFn = 0.0;
                        double eva22 = 0.0;
                        double ha_sout_calc = 0.0;

                        // Saturated-air enthalpy at the refrigerant inlet temperature, the
                        // refrigerant-side enthalpy potential used by Tref_effective.
                        mi_s_refin = mAirProperties.h_TPRH(TIn, PAirIn, 100.0, UnitSystem.SI);
                        mNH3massfrac2 = mNH3MassFraction;
                        if (qIn < 1.0 && qIn > 0.0)
                        {
                            // For a two-phase inlet the refrigerant capacity uses 1000 in place of
                            // cp, and the outlet quality is set to the inlet quality.
                            dpFn = MassflowRate * 1000.0;
                            ha_sout_calc = mU_ph * mSegmentAi;
                            mNtu_ref = ha_sout_calc / dpFn;
                            mRefTwoPhase = true;
                            qOut = qIn;
                        }
                        else
                        {
                            dpFn = MassflowRate * mCpRef;
                            ha_sout_calc = mU_ph * mSegmentAi;
                            mNtu_ref = ha_sout_calc / dpFn;
                            mRefTwoPhase = false;
                        }
                        cond_special = MassflowRateAir * mCpAir;
                        // Air-side NTU: air HTC × fin effectiveness × finned area over ṁair·cp.
                        eva22 = mAHTC * FinEffectiveness * FinRatio * mSegmentAp;
                        mNtu_air = eva22 / cond_special;

                        double junkvar = 0.0;
                        double result_total = 0.0;
                        NL1DSolvers gssolver = new NL1DSolvers();
                        FEvaluation refTemperature_effectiveness = new FEvaluation(this.Tref_effective);
                        Newton xsolver = new Newton();

                        double[] x1=new double[1];
                        x1[0] = 0.5 * (TAirIn + TIn);
                        // Newton iterates Tref_effective from the mean of the air and refrigerant
                        // inlet temperatures; if it fails, a golden-section search between TIn and
                        // TAirIn is tried.
                        NLSCompResult xresult = xsolver.Solve(1, x1, refTemperature_effectiveness);
                        if (xresult != NLSCompResult.Sucess)
                        {

                            gssolver.SetMaxIterations(100);
                            gssolver.SetTOLX(1e-4);
                            gssolver.SetTOLF(DeHumError);
                            gssolver.SolveGolden(TIn, 0.5 * (TAirIn + TIn), TAirIn, ref junkvar, ref result_total, refTemperature_effectiveness);
                        }

                        // mh_refout is the enthalpy left by the last residual evaluation.
                        hOut = mh_refout;
                        HeatLoad = MassflowRate * (hOut - hIn);

                        hAirOut = hAirIn - HeatLoad / MassflowRateAir;

                        if (mRefrigerant != Refrigerant.Air)
                        {
                            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant) )
                            {
                                TOut = TIn+HeatLoad/(MassflowRate*mCpRef);
                                qOut = -1.0;
                            }
                            else
                            {
                                mBriterioProps.PhFlashCp(POut, hOut, ref temperatureTemp,
                                                         ref densityTemp,
                                                         ref qOutTemp,
                                                         ref cpTemp,
                                                         mRefrigerant);
                                TOut = temperatureTemp;
                                qOut = qOutTemp;
                                DensityOut = densityTemp;
                            }
                        }
                        //Recalc after segment temperatures are set

                        double ha_sin_calc = hAirIn + (hAirOut - hAirIn) / (1.0 - System.Math.Exp(-mNtu_air));
                        double humid_diff = 100.0;
                        double tressa = TAirIn;
                        double tressin = TIn;
                        airTDwb = 0.0;
                        int imax1 = 100;
                        double tolerance2 = 1e-4;
                        double deltaT1 = 10.0;
                        double ha_sout_spec = 0.0;

                        // Bisection between TIn and TAirIn for the temperature whose saturated
                        // enthalpy equals that surface enthalpy, stopping at 1e-4 relative error
                        // or after 101 steps.
                        for (int k = 0; tolerance2 <= deltaT1 && k <= imax1; ++k)
                        {
                            airTDwb = 0.5 * (tressin + tressa);
                            ha_sout_spec = mAirProperties.h_TPRH(airTDwb, PAirIn, humid_diff, UnitSystem.SI);
                            if (ha_sout_spec <= ha_sin_calc)
                            {
                                tressin = airTDwb;
                            }
                            else
                            {
                                tressa = airTDwb;
                            }
                            deltaT1 = System.Math.Abs(ha_sout_spec - ha_sin_calc) / ha_sin_calc;
                        }

                        // The air temperature approaches the surface temperature exponentially: a
                        // 280 K surface, 300 K inlet air and NTU 1 give 280 + 20·0.368 ≈ 287.4 K.
                        TAirOut = airTDwb + (TAirIn - airTDwb) * System.Math.Exp(-mNtu_air);
                        SensibleHeatLoad = MassflowRateAir * mCpAir * (TAirIn - TAirOut);
                        // The latent load is whatever part of the refrigerant heat the sensible
                        // air cooling does not explain.
                        LatentHeatLoad = HeatLoad - SensibleHeatLoad;

                        //Find the outlet humidity ratio matching the outlet air enthalpy
                        double wHigh = HRAirIn;
                        double wLow = 0.0;
                        double wMid = 0.0;
                        double hMid = 0.0;
                        // deltaT1 is set above the tolerance so that the humidity-ratio bisection
                        // runs; it searches between 0 and HRAirIn for the ratio that gives hAirOut
                        // at TAirOut.
                        deltaT1 = tolerance2 + 1.0;
                        for (int k = 0; tolerance2 <= deltaT1 && k <= imax1; ++k)
                        {
                            wMid = 0.5 * (wHigh + wLow);
                            hMid = mAirProperties.h_TW(TAirOut, wMid, UnitSystem.SI);
                            if (hMid <= hAirOut)
                            {
                                wLow = wMid;
                            }
                            else
                            {
                                wHigh = wMid;
                            }
                            deltaT1 = System.Math.Abs(hMid - hAirOut) / hAirOut;
                        }
                        HRAirOut = wMid;
                        Condensate = (HRAirIn - HRAirOut) * MassflowRateAir;

                        // RH is taken at the bisected humidity ratio and the exponential-approach
                        // outlet temperature.
                        RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
                        break;
                    default:
                        throw new ApplicationException("Unknown dehumidification method");

                }
                                
            }
        }
		
        /// <summary>
        /// Residual for the EffectivenessModel branch. For a surface temperature X[0] it builds a
        /// modified air-side NTU from the slope of saturated-air enthalpy and applies a
        /// counterflow-form effectiveness to hAirIn − mi_s_refin. The new refrigerant outlet
        /// enthalpy goes to mh_refout. The residual is the relative change of mh_refout from its
        /// value on entry, so the solver drives successive evaluations to agree.
        /// </summary>
        private NLSCompResult Tref_effective(int n, int m, double[] X, double[] r)
        {
            double effectiveness;
            double[] inputs = new double[3];
            double[] results = new double[15];
            double LocalTws = X[0];
            double LocalTRefOut = mh_refout;

            double C3, C1;
            double h_refin;
            double tmp, tmp1;

            if (mRefTwoPhase)
            {
                h_refin = mAirProperties.h_TPRH( LocalTws, 101325.0, 100.0, UnitSystem.SI);
                //*********************************************************************
                // only used for h_refin = h_TS(LocalTws,??,UnitSystem.SI));
                //*********************************************************************
                C3 = (mi_s_refin - h_refin) / (TIn - LocalTws);
                C1 = MassflowRateAir / (MassflowRate * (1000.0 / C3));
                // Modified NTU = NTUair/(1 + C1·NTUair/NTUref). C1 is then zeroed, so the
                // two-phase case takes the single-stream form below.
                effectiveness = mNtu_air / (1.0 + C1 * (mNtu_air / mNtu_ref));
                C1 = 0.0;
            }
            else
            {
                h_refin = mAirProperties.h_TPRH( LocalTws, 101325.0, 100.0, UnitSystem.SI);
                //*********************************************************************
                // only used for h_refin = h_TS(LocalTws,??,UnitSystem.SI)); 
                //*********************************************************************
                C3 = (mi_s_refin - h_refin) / (TIn - LocalTws);
                C1 = MassflowRateAir / (MassflowRate *  (mCpRef / C3));
                effectiveness = mNtu_air / (1.0 + C1 * (mNtu_air / mNtu_ref));
            }
            // Counterflow form ε = (1 − e^−N(1−C))/(1 − C·e^−N(1−C)): C = 0 and N = 1 give 0.632;
            // C = 0.5 and N = 1 give 0.3935/0.6967 ≈ 0.565.
            tmp = (1.0 - System.Math.Exp(-1.0 * effectiveness * (1.0 - C1))) / (1.0 - C1 * System.Math.Exp(-1.0 * effectiveness * (1.0 - C1)));
            tmp1 = tmp * MassflowRateAir * (hAirIn - mi_s_refin);
            mh_refout = tmp1 / MassflowRate + hIn;
            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                inputs[0] = mh_refout / 1000.0;
                inputs[1] = POut / 100000.0;
                inputs[2] = mNH3massfrac2;

                mT_refout = results[CEEEAWMIX.BulkT];
            }
            else if (
                BRITERIOProps.IsGlycol(mRefrigerant) ||
                (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)) 
                )
            {
                // Constant-cp fluids get their outlet temperature from the heat divided by ṁ·cp.
                mT_refout = TIn + tmp1 / (MassflowRate * mCpRef);
            }
            else
            {
                double break_qual = 0.0;
                double fluid_density = 0.0;
                double fluid_vis = 0.0;
                mT_refout = 0.0;
                try
                {
                    mBriterioProps.PhFlashCp(POut, mh_refout, 
                        ref mT_refout, 
                        ref break_qual,
                        ref fluid_density, 
                        ref fluid_vis,
                        mRefrigerant);
                }
                catch (BRITERIOPropsException )
                {
                    // A flash failure is returned to the solver as FunctionException rather than
                    // thrown.
                    return NLSCompResult.FunctionException;
                }
            }
            // Relative change of the refrigerant outlet enthalpy since the previous evaluation.
            r[0] = System.Math.Abs(LocalTRefOut - mh_refout) / LocalTRefOut;
            return NLSCompResult.Sucess;
        }

        /// <summary>
        /// Residual for the water-retention method with a two-phase refrigerant. For a guessed
        /// wet-surface temperature X[0] it finds the air outlet humidity and temperature by
        /// exponential approach, the total heat including latent heat, and the surface temperature
        /// implied by the refrigerant film, tube wall and water film resistances; r[0] is their
        /// relative difference. It also writes HeatLoad, TAirOut, hOut, Condensate, HRAirOut,
        /// RHAirOut, hAirOut and mU_ph for each guess.
        /// </summary>
        private NLSCompResult Dehum2Ph(int n, int m, double[] X, double[] r)
        {
            double Tw = X[0];
            double hfg;
            if (Tw > 273.16)
            {
                hfg = mBriterioProps.hgT(Tw, Refrigerant.Water) - mBriterioProps.hfT(Tw, Refrigerant.Water);
            }
            else
            {
                hfg = mBriterioProps.hfgWaterSubZero(Tw);
            }
            double ExitWw1 = mAirProperties.W_TPRH(Tw, PAirIn, 100.0, UnitSystem.SI);
            // The humidity ratio approaches saturation at Tw with the air NTU scaled by
            // mWaterMTCFactor; a factor of 1 and NTU 1 close 63 % of the gap.
            double ExitWw2 = HRAirIn - (HRAirIn - ExitWw1) * (1.0 - System.Math.Exp(-1.0 * mWaterMTCFactor * mAHTC * FinEffectiveness * FinRatio * mSegmentAp /
                (mCpAir * (double)MassflowRateAir)));
            double Tout1 = TAirIn - (TAirIn - Tw) * (1.0 - System.Math.Exp(-1.0 * mAHTC * FinEffectiveness * FinRatio * mSegmentAp /
                (mCpAir * (double)MassflowRateAir)));
            // Total heat = sensible air cooling + condensed water × latent heat.
            double Qout = MassflowRateAir * mCpAir * (TAirIn - Tout1) + MassflowRateAir * (HRAirIn - ExitWw2) *  hfg;

            // Condensate per unit effective outer area, then per fin depth, feeds a water-film
            // term 1.082·(μ·Γ/(9.81·ρ²))^(1/3) built from liquid-water viscosity and density at
            // Tw; dividing that by water conductivity gives the film resistance.
            double Wwctmp1 = MassflowRateAir * (HRAirIn - ExitWw2) / (mSegmentAp * FinEffectiveness * FinRatio);
            double Wwctmp2 = mFinDepth;
            double Wwctmp3 = Wwctmp1 / Wwctmp2;
            double ToutwallTmp = mBriterioProps.mufT(Tw, Refrigerant.Water);
            double RoutwallTmp = mBriterioProps.rhofT(Tw, Refrigerant.Water);
            double Tswtmp1 = 1.082 * Math.Pow(ToutwallTmp * Wwctmp3 / (9.81 * Math.Pow(RoutwallTmp, 2.0)), (1.0 / 3.0));
            double Tswtmp2 = mBriterioProps.kfT(Tw, Refrigerant.Water);
            // The HTC is recomputed on each evaluation from the current heat flux, so mU_ph
            // changes with the guess.
            mRefHTCInputs.HeatFlux = System.Math.Abs(Qout) / mSegmentAi;
            mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
            // The refrigerant-side wall temperature is referenced to TIn, as for a stream at
            // constant temperature.
            double TRefoutwall = Qout / (mU_ph * mSegmentAi) + TIn;
            double Tsswcalc = Qout* mMaterialThermalR / mSegmentAi + TRefoutwall;
            double calcTsw = Qout * Tswtmp1 / (Tswtmp2 * mSegmentAp * FinEffectiveness * FinRatio) + Tsswcalc;
            // Relative gap between the implied surface temperature and the guess.
            r[0] = System.Math.Abs(calcTsw - Tw) / calcTsw;

            HeatLoad = Qout;
            TAirOut = Tout1;
            hOut = Qout / MassflowRate + hIn;
            Condensate = MassflowRateAir * (HRAirIn - ExitWw2);
            HRAirOut = ExitWw2;
            RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
            hAirOut = mAirProperties.h_TPRH(TAirOut, PAirIn, RHAirOut, UnitSystem.SI);
            return NLSCompResult.Sucess;
        }

        /// <summary>
        /// Same residual as Dehum2Ph for a single-phase refrigerant that warms along the segment.
        /// The refrigerant outlet temperature comes from Q/(ṁ·cp), and the wall is referenced to a
        /// weighted refrigerant temperature instead of TIn. mU_ph is not used here; TOut is written
        /// as well.
        /// </summary>
        private NLSCompResult Dehum1Ph(int n, int m, double[] X, double[] r)
        {
            double Tavg;
            double Tw = X[0];
            double hfg;
            if (Tw > 273.16)
            {
                hfg = mBriterioProps.hgT(Tw, Refrigerant.Water) - mBriterioProps.hfT(Tw, Refrigerant.Water);
            }
            else
            {
                hfg = mBriterioProps.hfgWaterSubZero(Tw);
            }
            double ExitWw1 = mAirProperties.W_TPRH(Tw, PAirIn, 100.0, UnitSystem.SI);
            double ExitWw2 = HRAirIn - (HRAirIn - ExitWw1) * (1.0 - System.Math.Exp(-1.0 * mWaterMTCFactor * mAHTC * FinEffectiveness * FinRatio * mSegmentAp /
                (mCpAir * (double)MassflowRateAir)));
            double Tout1 = TAirIn - (TAirIn - Tw) * (1.0 - System.Math.Exp(-1.0 * mAHTC * FinEffectiveness * FinRatio * mSegmentAp /
                (mCpAir * (double)MassflowRateAir)));
            double Qout = MassflowRateAir * mCpAir * (TAirIn - Tout1) + MassflowRateAir * (HRAirIn - ExitWw2) * hfg;


            double Wwctmp1 = MassflowRateAir * (HRAirIn - ExitWw2) / (mSegmentAp * FinEffectiveness * FinRatio);
            double Wwctmp2 = mFinDepth; 
            double Wwctmp3 = Wwctmp1 / Wwctmp2;
            double ToutwallTmp = mBriterioProps.mufT(Tw, Refrigerant.Water);
            double RoutwallTmp = mBriterioProps.rhofT(Tw, Refrigerant.Water);
            double Tswtmp1 = 1.082 * Math.Pow(ToutwallTmp * Wwctmp3 / (9.81 * Math.Pow(RoutwallTmp, 2.0)), (1.0 / 3.0));
            double Tswtmp2 = mBriterioProps.kfT(Tw, Refrigerant.Water);

			double calcTsw;
			double Twexp;
			double cpRef = mCpRef;
			// For ammonia, cp is raised by the 1 K slope of saturated humidity ratio at TIn and
			// PIn times 2.256e6.
			if(mRefrigerant == Refrigerant.Ammonia)
			{
				double enth_tmp1 = mAirProperties.h_TPRH( TIn, PIn, 100.0, UnitSystem.SI);
				double enth_tmp2 = mAirProperties.h_TPRH( TIn - 1.0, PIn, 100.0, UnitSystem.SI);
				double Ffxh1 = mAirProperties.W_TPRH( TIn, PIn, 100.0, UnitSystem.SI);
				double Ffxh2 = mAirProperties.W_TPRH(TIn - 1.0, PIn, 100.0, UnitSystem.SI);
                cpRef = (MassflowRate * mCpRef + System.Math.Abs(Ffxh2 - Ffxh1) * 2.256e6) / MassflowRate;
			}

            Twexp = Qout / (MassflowRate * cpRef) + TIn;
			// Tavg = (Tout·e − Tin)/(e − 1): Tin 280 K and Tout 290 K give ≈ 295.8 K.
			Tavg=(Twexp*System.Math.Exp(1.0)-TIn)/(System.Math.Exp(1.0)-1.0);

            double Tsswcalc = Qout * mMaterialThermalR / mSegmentAi + Tavg;
            calcTsw = Qout * Tswtmp1 / (Tswtmp2 * mSegmentAp * FinEffectiveness * FinRatio) + Tsswcalc;
            // The residual and the outputs below follow the same pattern as in Dehum2Ph.
            r[0] = System.Math.Abs(calcTsw - Tw) / calcTsw;

            HeatLoad = Qout;
            TAirOut = Tout1;
            TOut = Twexp;
            hOut = Qout / MassflowRate + hIn;
            Condensate =MassflowRateAir * (HRAirIn - ExitWw2);
            HRAirOut = ExitWw2;
            RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
            hAirOut = mAirProperties.h_TPRH(TAirOut, PAirIn, RHAirOut, UnitSystem.SI);
            return NLSCompResult.Sucess;
        }

		#endregion
		#endregion
    }
}
