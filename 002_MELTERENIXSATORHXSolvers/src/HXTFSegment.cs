/*
 * Models one tube segment with a working fluid inside and air outside, building on HXSegment.
 * SetTFSegmentInputs and the SegmentData setter run first: they cache geometry, property objects
 * and correlation choices. HOut_1ph and HOut_2ph then compute heat load and outlet states by
 * effectiveness-NTU. Each one iterates the inner heat transfer coefficient, which it keeps in
 * mU_ph. When the fluid crosses a saturation line inside the segment, SubdivideSegmentPhase1 or
 * SubdivideSegmentPhase2 uses GoldSat to split the length into regions, and CalculateCharge later
 * reads those lengths and boundary states. UpdateOutletProperties finishes the outlet states and,
 * on a cold wet surface, runs one of three dehumidification models whose solver callbacks share
 * state through member fields.
 */
using System;
using System.Linq;
using MELTEREN.Fluids;
using MELTEREN.Units;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.IXSATOR.Correlations;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Inputs arrive through inherited members such as PIn, hIn, TIn, qIn, TAirIn, MassflowRate and
    /// MassflowRateAir. Results go back into inherited members such as HeatLoad, hOut, POut, TOut
    /// and TAirOut, so callers read outcomes from the segment rather than from return values.
    /// </summary>
    public class HXTFSegment : HXSegment, IHXTFSegment
    {
        #region Constants declaration

        /// <summary>
        /// Has three roles. It replaces an exactly zero heat load so relative changes have a
        /// nonzero divisor. It is the relative heat-load convergence tolerance in HOut_1ph and
        /// HOut_2ph. It is also the absolute tolerance when checking that sub-lengths add up to
        /// Length.
        /// </summary>
        public const double HeatLoadMin = 0.001;
        /// <summary>
        /// Caps the wall-temperature loop in HOut_1ph and both bisections in
        /// DehumidificationEffectivenessModel; HOut_2ph uses its own literal cap of 100.
        /// </summary>
        public const Int32 HTC2phIterMax = 100;
        /// <summary>
        /// Iteration cap for the no-retention golden search, the hybrid solver in the
        /// water-retention branch and the fallback golden search of the effectiveness model.
        /// </summary>
        public const Int32 DeHumIterMax = 200;
        /// <summary>
        /// Ends the no-retention golden search once a probe's Twres temperature residual is at or
        /// below it; also the function tolerance of the fallback golden search.
        /// </summary>
        public const double DeHumError = 0.1;
        public const double TwsError = 1.0;

        #endregion

        #region Protected member fields
        protected IHXTFSegmentInputData mSegmentInputs;  // IHXTFSegmentInputData object holds Segment Inputs
        protected double mTubeID;                  // Tube Inner diameter
        protected double mTubeOD;                  // Tube Outer diameter
        /// <summary>
        /// Filled once with critical properties, port geometry and microfin data. Heat flux, wall
        /// temperature and fluid properties are overwritten on every heat-transfer pass, so its
        /// contents reflect the most recent call.
        /// </summary>
        protected RefrigerantHTCDPInputs mRefHtcDpInputs = new RefrigerantHTCDPInputs();     // Inputs for the refrigerant HTC and pressure drop correlations
        protected RefrigerantHTCDPInputs mRefHtcDpInputsAux = new RefrigerantHTCDPInputs();  // Second set of inputs for the refrigerant correlations
        /// <summary>
        /// Read as the run length that turns condensate flux per unit area into film loading in
        /// Dehum1Ph and Dehum2Ph.
        /// </summary>
        protected double mFinDepth;
        /// <summary>
        /// Chooses the branch in UpdateOutletProperties: golden search with Twres, a hybrid root
        /// solve, or the effectiveness model.
        /// </summary>
        protected DehumidificationMethod mDehumidificationMethod;

        /// <summary>
        /// When false, CalculateCharge works from inlet conditions over the whole segment volume.
        /// When true, it uses the sub-lengths and boundary states left by subdivision.
        /// </summary>
        protected bool mFinTubeHX;                  // Flag to identify plate HX or fin tube HX
        protected double mRefrigerantVolume;        // Refrigerant-side volume of the segment
        /// <summary>
        /// The three sub-lengths run in flow order. After a subdivision they add up to Length
        /// within 0.001, and the third is zero when only two regions exist.
        /// </summary>
        protected double mSubLength1;               // Length of the first part of the subdivided segment
        protected double mSubLength2;               // Length of the second part of the subdivided segment
        protected double mSubLength3;               // Length of the third part of the subdivided segment
        /// <summary>
        /// The boundary pressure, enthalpy and temperature fields are written by the subdivision
        /// methods from GoldSat results. CalculateCharge reads them to evaluate the saturation and
        /// single-phase densities.
        /// </summary>
        protected double mBoundaryPressure1;        // pressure at the first phase boundary in the segment
        protected double mBoundaryEnthalpy1;        // spec enthalpy at the first phase boundary in the segment
        protected double mBoundaryTemperature1;     // Temperature at the first phase boundary in the segment
        protected double mBoundaryPressure2;        // iterated pressure at the second phase boundary in the segment
        protected double mBoundaryEnthalpy2;        // iterated spec. enthalpy at the second phase boundary in the segment
        protected double mBoundaryTemperature2;     // iterated temperature at the second phase boundary in the segment
        protected double mTubeRoughness;            // Tube surface roughness
        protected double mBulkTemperature2ph;       // bulk temperature after two-phase region
        protected double mLiquidLength;             // length of liquid refrigerant in the subdivided segment
        protected double mTwoPhaseLength;           // length of two-phase refrigerant in the subdivided segment
        protected double mVaporLength;              // length of vapor refrigerant in the subdivided segment
        /// <summary>
        /// Set by either subdivision method once it has split the segment; neither method clears
        /// it.
        /// </summary>
        protected bool mSubdivided;                 // flag set when the segment has been subdivided
        protected double mAssumedWaterContent;      // Assumed water content for the fluid representing air
        /// <summary>
        /// Copied from the inputs by the SegmentData setter. Both subdivision methods do nothing
        /// unless PIn is below this value.
        /// </summary>
        protected double mPCrit;                    // Refrigerant Critical Pressure
        protected double mTCrit;                    // Refrigerant Critical Temperature
        protected double mRhoCrit;                  // Refrigerant Critical Density
        protected bool mChargeEnabled = true;
        /// <summary>
        /// Scales only the exponent of the humidity-ratio approach in Dehum1Ph and Dehum2Ph; the
        /// dry-bulb approach uses the unscaled air-side NTU.
        /// </summary>
        protected double mWaterMassTransferCorrectionFactor = 1.0; // Correction applied to the air-side mass transfer coefficient

        /// <summary>
        /// Set by DehumidificationEffectivenessModel before solving; tells the residual callback
        /// whether to use its two-phase form.
        /// </summary>
        protected bool mRefTwoPhase;
        /// <summary>
        /// Shared between DehumidificationEffectivenessModel and its residual callbacks, because
        /// solver callbacks receive only arrays. The fields hold: the saturated-air enthalpy at the
        /// tube inlet temperature, the air and refrigerant NTUs, the latest refrigerant outlet
        /// enthalpy and temperature, and a fraction copied from mAssumedWaterContent.
        /// </summary>
        protected double mi_s_refin, mNtu_air, mNtu_ref, mh_refout, mNH3massfrac2, mT_refout;

        #endregion

        #region Public methods

        /// <summary>
        /// Sets all fixed parameters. This method is called once at the start of the simulation.
        /// </summary>
        /// <param name="segmentInputs">read-only interface to the segment inputs</param>        
        /// <returns>
        /// returns true if the inputs set successfully
        /// </returns>
        public bool SetTFSegmentInputs(IHXTFSegmentInputData segmentInputs)
        {
            //For fixed parameters calling common function
            SetSegmentInputs(segmentInputs);

            //Populating variable references for use in other functions
            SegmentData = segmentInputs;
            
            // SegmentData was assigned just above, so mSegmentInputs and the critical properties
            // copied below are already filled in. The three flags record whether each refrigerant
            // HTC correlation needs the inner wall temperature. That decides whether HOut_1ph runs
            // its wall iteration and whether HOut_2ph fills the wall liquid viscosity.
            mCorrelations = segmentInputs.Correlations;
            RVHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RVHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
            RTPHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RTPHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
            RLHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RLHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
            mBriterioProps = segmentInputs.RefrigerantProperties;
            mRefrigerant = segmentInputs.Refrigerant;
            mAirRef = segmentInputs.SecondaryFluid;
            mFoulingR = segmentInputs.FoulingResistance;

            mTubeRoughness = segmentInputs.TubeSurfaceRoughness;
            mTubeID = segmentInputs.TubeID;
            mTubeOD = segmentInputs.TubeOD;

            // Round tube, so the hydraulic diameter equals the inner diameter.
            mTubeHydraulicDiameter = segmentInputs.TubeID;
            // The inner area is needed by the wall resistance computed next. That statement
            // replaces the setter's thickness-over-conductivity value with the cylindrical form
            // ln(OD/ID)/(2πkL) times inner area, a resistance per unit inner area. Example: OD
            // 0.01 m, ID 0.009 m, k 390 and L 1 m give 4.30e-5 K/W; times 0.02827 m² this is
            // 1.22e-6 m²·K/W, close to the flat-wall 0.0005/390 = 1.28e-6.
            mSegmentAi = Math.PI * mTubeID * Length;//  Inner area

            mSegmentAp = Math.PI * mTubeOD * Length;//  Outer area

            // material thermal resistance of the tube wall
            mMaterialThermalR = Math.Log(mTubeOD / mTubeID) / (2 * Math.PI * mSegmentInputs.TubeThermalConductivity * Length) * mSegmentAi;

            // Circular port flow area. With Length it gives the fluid volume used for charge
            // outside the fin-tube branch. Example: ID 0.009 m gives 6.36e-5 m².
            mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
            mRefrigerantVolume = mCrossA * Length;

            // Both correlation input sets get the same critical properties, port area, hydraulic
            // diameter and microfin geometry, so either can be handed to a correlation.
            mRefHtcDpInputs.PressureCritical = mPCrit;
            mRefHtcDpInputs.TemperatureCritical = mTCrit;
            mRefHtcDpInputs.DensityCritical = mRhoCrit;

            mRefHtcDpInputsAux.PressureCritical = mPCrit;
            mRefHtcDpInputsAux.TemperatureCritical = mTCrit;
            mRefHtcDpInputsAux.DensityCritical = mRhoCrit;
            mRefHtcDpInputsAux.TubePortCrossSectionArea = mCrossA;
            mRefHtcDpInputs.TubePortCrossSectionArea = mCrossA;
            mRefHtcDpInputsAux.TubePortHydraulicDiameter = mTubeID;
            mRefHtcDpInputs.TubePortHydraulicDiameter = mTubeID;

            mRefHtcDpInputs.MicrofinApexAngle = segmentInputs.MicrofinApexAngle;
            mRefHtcDpInputs.MicrofinSpiralAngle = segmentInputs.MicrofinSpiralAngle;
            mRefHtcDpInputs.MicrofinCount = segmentInputs.MicrofinCount;
            mRefHtcDpInputs.MicrofinHeight = segmentInputs.MicrofinHeight;
            mRefHtcDpInputs.MicrofinPitch = segmentInputs.MicrofinPitch;
            mRefHtcDpInputs.MicrofinTipWidth = segmentInputs.MicrofinTipWidth;

            mRefHtcDpInputsAux.MicrofinApexAngle = segmentInputs.MicrofinApexAngle;
            mRefHtcDpInputsAux.MicrofinSpiralAngle = segmentInputs.MicrofinSpiralAngle;
            mRefHtcDpInputsAux.MicrofinCount = segmentInputs.MicrofinCount;
            mRefHtcDpInputsAux.MicrofinHeight = segmentInputs.MicrofinHeight;
            mRefHtcDpInputsAux.MicrofinPitch = segmentInputs.MicrofinPitch;
            mRefHtcDpInputsAux.MicrofinTipWidth = segmentInputs.MicrofinTipWidth;

            // Reports success unconditionally; problems surface as exceptions from the calls
            // above.
            return true;
        }

        /// <summary>
        /// Assigning this caches references and derived geometry from the inputs.
        /// SetTFSegmentInputs assigns it and then replaces mMaterialThermalR with the cylindrical
        /// form. Assigning it on its own keeps the flat-wall value computed here.
        /// </summary>
        public IHXTFSegmentInputData SegmentData			
        {
            get { return mSegmentInputs; }
            set
            {
                //Populating variable references for use in other functions
                mSegmentInputs = value;
                mAirProperties = mSegmentInputs.AirProperties;
                mTubeID = mSegmentInputs.TubeID;
                mTubeOD = mSegmentInputs.TubeOD;
                mContactR = mSegmentInputs.FinContactResistance;
                mFoulingR = mSegmentInputs.FoulingResistance;
                FinRatio = mSegmentInputs.FinRatio;
                mBriterioProps = mSegmentInputs.RefrigerantProperties;
                mRefrigerant = mSegmentInputs.Refrigerant;
                mAirProperties = mSegmentInputs.AirProperties;
                mCorrelations = mSegmentInputs.Correlations;

                mRhoCrit = mSegmentInputs.rhoCrit;
                mPCrit = mSegmentInputs.PCrit;
                mTCrit = mSegmentInputs.TCrit;

                // Flat-wall approximation: half the diameter difference over the tube
                // conductivity, a resistance per unit area.
                double tubeWallThickness = (0.5*(mTubeOD - mTubeID));
                mMaterialThermalR = tubeWallThickness / mSegmentInputs.TubeThermalConductivity;
                mSegmentAi = Math.PI * mTubeID * Length;
                mSegmentAp = Math.PI * mTubeOD * Length;
                mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
                mRefrigerantVolume = mCrossA * Length;
                // Only the critical properties go onto the correlation inputs here; port area,
                // hydraulic diameter and microfin data are set in SetTFSegmentInputs.
                mRefHtcDpInputs.PressureCritical = mPCrit;
                mRefHtcDpInputs.TemperatureCritical = mTCrit;
                mRefHtcDpInputs.DensityCritical = mRhoCrit;
                mRefHtcDpInputsAux.PressureCritical = mPCrit;
                mRefHtcDpInputsAux.TemperatureCritical = mTCrit;
                mRefHtcDpInputsAux.DensityCritical = mRhoCrit;
                mDehumidificationMethod = mSegmentInputs.DehumidificationMethod;
                mWaterMassTransferCorrectionFactor = mSegmentInputs.WaterMassTransferCorrectionFactor;

                // FinDepth is needed for dehumidification
                mFinDepth = mSegmentInputs.FinDepth;
            }
        }
        #endregion

         #region Internal Methods

        /// <summary>
        /// Virtual function for determining total charge of the segment.  Allows override for specific HXs.
        /// </summary>
        /// <returns></returns>
        protected virtual double CalculateCharge()
        {
            // The return value is the segment's refrigerant mass. Its split into liquid, two-phase
            // and vapor totals goes to RLCharge, RTPCharge and RVCharge, which are zeroed first so
            // each call starts fresh. The water branch updates none of the three.
            double tSatTemperature = 0.0, tDensity = 0.0, tEnthalpy = 0.0, tViscosity = 0.0, tConductivity = 0.0;
            double tCharge = 0.0;
            double tVoidFraction, llFraction, lvFraction;

            //reset charge variables
            RLCharge = RTPCharge = RVCharge = 0.0;

            // Void fraction correlation inputs
            VoidFractionInputs voidInputs = new VoidFractionInputs();

            double tCharge1, tCharge2, tCharge3;

            //charge accounting
            if (mRefrigerant == Refrigerant.R718)
            {
                // Water uses the inlet density over the whole volume, whatever its quality.
                tCharge = mrhoIn * mRefrigerantVolume;
            }
            else if (!mFinTubeHX)
            {
                // Outside the fin-tube case everything uses inlet conditions over the full volume.
                // A single-phase inlet takes the inlet density, and a two-phase inlet uses a
                // void-fraction split.
                if (qIn >= 1 || qIn <= 0)
                {
                    tCharge = mrhoIn * mRefrigerantVolume;
                    // An inlet quality of 1 or above counts as vapor charge, 0 or below as liquid.
                    if (qIn >= 1)
                        RVCharge = tCharge;
                    else if( qIn <= 0)
                        RLCharge = tCharge;
                }	//	if(qIn >= 1 || qIn <= 0)
                else
                {
                    voidInputs.TubeID = SegmentData.TubeID;
                    voidInputs.MassFlowRate = Math.Abs(MassflowRate);
                    voidInputs.Quality = qIn;

                    // Saturated-liquid and then saturated-vapor transport properties at inlet
                    // pressure feed the void-fraction correlation. Both calls write into the same
                    // scratch variables, so the liquid values are copied out before the second
                    // call.
                    HXSegment.CalculateTransfP(mBriterioProps, mRefrigerant, PIn, ref tSatTemperature, ref tDensity, ref tViscosity, ref tConductivity);

                    voidInputs.LiquidDensity = tDensity;
                    voidInputs.LiquidViscosity = tViscosity;

                    HXSegment.CalculateTransgP(mBriterioProps, mRefrigerant, PIn, ref tSatTemperature, ref tDensity, ref tViscosity, ref tConductivity);

                    voidInputs.VaporDensity = tDensity;
                    voidInputs.VaporViscosity = tViscosity;
                    voidInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidInputs.LiquidDensity, mRefrigerant);

                    // The void fraction weights the vapor density and its complement weights the
                    // liquid density. Example: void fraction 0.8, 1200 and 30 kg/m³, volume 1e-5
                    // m³ give 0.2·1200·1e-5 + 0.8·30·1e-5 = 0.00264 kg.
                    tVoidFraction = mCorrelations.GetVoidFraction(voidInputs);
                    // A negative or NaN void fraction aborts the charge calculation with its value
                    // in the message.
                    if (tVoidFraction < 0 || double.IsNaN(tVoidFraction))
                        throw new ApplicationException("Void Fraction correlation returned an invalid void fraction value : " + tVoidFraction.ToString());

                    lvFraction = tVoidFraction;
                    llFraction = 1 - lvFraction;

                    tCharge1 = llFraction * voidInputs.LiquidDensity * mRefrigerantVolume;
                    tCharge2 = lvFraction * voidInputs.VaporDensity * mRefrigerantVolume;
                    tCharge = tCharge1 + tCharge2;
                    RTPCharge = tCharge;
                }
            }
            else //	fin-tube refrigerant charge
            {
                // Fin-tube charge is built region by region from the sub-lengths set by
                // subdivision: density, or void-weighted densities, times sub-length times port
                // area.
                voidInputs.TubeID = SegmentData.TubeID;
                voidInputs.MassFlowRate = Math.Abs(MassflowRate);
                if (qIn >= 1 || qIn <= 0)
                {
                    // The first region holds inlet-phase fluid at the inlet density.
                    tCharge = mrhoIn * mSubLength1 * mCrossA;
                    if (qIn >= 1)
                    {
                        // The two-phase region is evaluated at a fixed quality near the end it
                        // starts from: 0.99 after a vapor inlet and 0.01 after a liquid inlet.
                        voidInputs.Quality = .99;
                        RVCharge = tCharge;
                    }	//	if(qIn >= 1)
                    else
                    {
                        voidInputs.Quality = 0.01;
                        RLCharge = tCharge;
                    }	//	else

                    // Saturation properties are taken at the first boundary pressure, where the
                    // two-phase region begins.
                    voidInputs.LiquidDensity = mBriterioProps.rhofP(mBoundaryPressure1, mRefrigerant);
                    voidInputs.VaporDensity = mBriterioProps.rhogP(mBoundaryPressure1, mRefrigerant);
                    voidInputs.LiquidViscosity = mBriterioProps.mufP(mBoundaryPressure1, mRefrigerant);
                    voidInputs.VaporViscosity = mBriterioProps.mugP(mBoundaryPressure1, mRefrigerant);
                    voidInputs.SurfaceTension = mBriterioProps.SigmaTrho(mBoundaryTemperature1, voidInputs.LiquidDensity, mRefrigerant);

                    tVoidFraction = mCorrelations.GetVoidFraction(voidInputs);
                    lvFraction = tVoidFraction;
                    llFraction = 1 - lvFraction;

                    tCharge1 = llFraction * voidInputs.LiquidDensity * mSubLength2 * mCrossA;
                    tCharge2 = lvFraction * voidInputs.VaporDensity * mSubLength2 * mCrossA;

                    tCharge = tCharge + tCharge1 + tCharge2;
                    RTPCharge = tCharge1 + tCharge2;
                    // A third region exists only when subdivision found the fluid leaving the dome
                    // inside the segment, and its density comes from the second boundary state.
                    // After a vapor inlet it is liquid; after a liquid inlet it is vapor.
                    if (mSubLength3 > 0.0)
                    {
                        tDensity = mBriterioProps.rhoPh(mBoundaryPressure2, mBoundaryEnthalpy2, mRefrigerant);
                        tCharge3 = tDensity * mSubLength3 * mCrossA;
                        tCharge += tCharge3;

                        // add to the proper (liquid or vapor) separated charge
                        if (qIn >= 1)
                            RLCharge += tCharge3;
                        else
                            RVCharge += tCharge3;
                    }
                }	//	if(qIn >= 1 || qIn <= 0)

                else //	qIn in-between 0 and 1
                {
                    // Two-phase inlet: the first sub-length is two-phase at inlet quality, and the
                    // second holds single-phase fluid at the first boundary state.
                    voidInputs.Quality = qIn;

                    // tEnthalpy is passed in two slots of each call; only the density and
                    // viscosity are read afterwards.
                    mBriterioProps.ThermTransfP(PIn, ref tSatTemperature, ref tDensity, ref tEnthalpy, ref tEnthalpy, ref tViscosity, ref tConductivity, mRefrigerant);
                    voidInputs.LiquidDensity = tDensity;// kg/m^3
                    voidInputs.LiquidViscosity = tViscosity;// kg/m-s
                    mBriterioProps.ThermTransgP(PIn, ref tSatTemperature, ref tDensity, ref tEnthalpy, ref tEnthalpy, ref tViscosity, ref tConductivity, mRefrigerant);
                    voidInputs.VaporDensity = tDensity;
                    voidInputs.VaporViscosity = tViscosity;
                    voidInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidInputs.LiquidDensity, mRefrigerant);

                    tVoidFraction = mCorrelations.GetVoidFraction(voidInputs);
                    lvFraction = tVoidFraction;
                    llFraction = 1 - lvFraction;

                    tCharge1 = llFraction * voidInputs.LiquidDensity * mSubLength1 * mCrossA;
                    tCharge2 = lvFraction * voidInputs.VaporDensity * mSubLength1 * mCrossA;

                    tCharge = tCharge1 + tCharge2;
                    RTPCharge = tCharge;
                    // The second region's density comes from the first boundary pressure and
                    // enthalpy. Its charge goes to the vapor total when outlet quality is at least
                    // 1 and to the liquid total otherwise, and these assign rather than add.
                    tDensity = mBriterioProps.rhoPh(mBoundaryPressure1, mBoundaryEnthalpy1, mRefrigerant);
                    tCharge3 = tDensity * mSubLength2 * mCrossA;
                    tCharge += tCharge3;

                    // add to the proper separated charge
                    if (qOut >= 1)
                        RVCharge = tCharge3;
                    else
                        RLCharge = tCharge3;
                }	//	else qIn in-between 0.0 and 1.
            }	        //	else fin-tube refrigerant charge

            return tCharge;
        }

        /// <summary>
        /// Single-phase effectiveness-NTU over a fraction of the segment. inNTU1ph holds length
        /// fraction, air inlet temperature, tube inlet temperature and tube inlet enthalpy.
        /// outNTU1ph receives heat load, air outlet temperature, tube outlet temperature and tube
        /// outlet enthalpy. The caller must set mU_ph and mCpRef first. When a single-phase
        /// correlation needs the wall temperature, mU_ph and mRefHtcDpInputs are rewritten by the
        /// loop below.
        /// </summary>
        public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            double cMCpAir, cMCpRef, cMixedTerm;
            double cMCMn, cMCMx, cMCR, cNTU, cEffectiveness;
            double tNTU1p = inNTU1ph[0];
            double tAirTemperatureIn = inNTU1ph[1];
            double tTubeTemperatureIn = inNTU1ph[2];
            double tTubeEnthalpyIn = inNTU1ph[3];
            double tAirTemperatureOut, tTubeTemperatureOut;
            double tTubeHeatLoad = 0.0;
            double tTubeEnthaplyOut;
            double tFluidUdA;

            // Folds the inner HTC together with the wall, contact and fouling resistances into an
            // overall coefficient referred to the inner area.
            tFluidUdA = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

            #region Resetting refrigerant specific heat
            if (mRefrigerant == Refrigerant.Air)
            {
                double tTubeInletWater, tOffsetTubeInletWater;

                //Find humidity ratio and enthalpy at 100% and 1 degree less than tube inlet temperature
                mAirProperties.h_TPRH(TIn, PIn, 100, UnitSystem.SI);
                mAirProperties.h_TPRH(TIn - 1.0, PIn, 100, UnitSystem.SI);

                tTubeInletWater = mAirProperties.W_TPRH(TIn, PIn, 100, UnitSystem.SI);
                tOffsetTubeInletWater = mAirProperties.W_TPRH(TIn - 1.0, PIn, 100, UnitSystem.SI);

                mCpRef = (MassflowRate * mCpRef + Math.Abs(tOffsetTubeInletWater - tTubeInletWater) * 2.256e6) / MassflowRate;
                mCpRef = 21247.0;
            }
            #endregion

            // Capacity rates: the tube fluid takes the whole flow, while the air takes only the
            // share crossing this fraction of the segment. Example: fraction 0.5, air flow 0.2
            // kg/s and cp 1006 give 100.6 W/K. The fraction also scales the area in the NTU.
            cMCpRef = MassflowRate * mCpRef;// W/K
            cMCpAir = tNTU1p * MassflowRateAir * mCpAir;
            cMCMx = Math.Max(cMCpRef, cMCpAir);
            cMCMn = Math.Min(cMCpRef, cMCpAir);
            cMCR = cMCMn / cMCMx;
            cNTU = tNTU1p * tFluidUdA * mSegmentAi / cMCMn;
            // Cross-flow relations with the tube fluid as the mixed stream. If it has the larger
            // capacity, ε = (1−exp(−Cr(1−exp(−NTU))))/Cr; otherwise ε =
            // 1−exp(−(1−exp(−Cr·NTU))/Cr). Example: C_ref 1000 and C_air 500 W/K with NTU 1 give
            // Cr 0.5, a mixed term of 0.632 and ε = (1−exp(−0.316))/0.5 = 0.542.
            if (cMCMx == cMCpRef)
            {
                cMixedTerm = 1 - Math.Exp(-cNTU);
                cEffectiveness = (1 - Math.Exp(-cMCR * cMixedTerm)) / cMCR;
            }
            else
            {
                cMixedTerm = 1 - Math.Exp(-cNTU * cMCR);
                cEffectiveness = 1 - Math.Exp(-cMixedTerm / cMCR);
            }

            // ε sets the temperature change of the smaller-capacity stream; the other stream's
            // change follows from the energy balance.
            if (cMCpAir < cMCpRef)
            {
                tAirTemperatureOut = tAirTemperatureIn - cEffectiveness * (tAirTemperatureIn - tTubeTemperatureIn);
                tTubeTemperatureOut = cMCpAir * (tAirTemperatureIn - tAirTemperatureOut) / cMCpRef + tTubeTemperatureIn;
            }
            else
            {
                tTubeTemperatureOut = tTubeTemperatureIn + cEffectiveness * (tAirTemperatureIn - tTubeTemperatureIn);
                tAirTemperatureOut = tAirTemperatureIn - cMCpRef * (tTubeTemperatureOut - tTubeTemperatureIn) / cMCpAir;
            }

            // Heat load is m·cp·(Tout−Tin), so it is positive when the tube fluid warms. The
            // outlet enthalpy adds that load per unit mass flow.
            tTubeHeatLoad = -MassflowRate * mCpRef * (tTubeTemperatureIn - tTubeTemperatureOut);
            tTubeEnthaplyOut = (tTubeEnthalpyIn + tTubeHeatLoad / MassflowRate);

            // On this first pass a non-positive outlet enthalpy for an ordinary refrigerant is
            // only traced; after the wall iteration the same condition throws.
            if ((mRefrigerant != Refrigerant.R718) && (!BRITERIOProps.IsGlycol(mRefrigerant)) && (!BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
            {
                if (tTubeEnthaplyOut <= 0)
                {
                    Trace.WriteLineIf(TraceDetails.TraceVerbose, "HOut_1ph: -ve Enthalpy");
                }
            }

            // The first-pass result is stored before any refinement. It is the final answer when
            // neither single-phase correlation needs the wall temperature.
            outNTU1ph[0] = tTubeHeatLoad;
            outNTU1ph[1] = tAirTemperatureOut;
            outNTU1ph[2] = tTubeTemperatureOut;
            outNTU1ph[3] = tTubeEnthaplyOut;

            // Since single phase heat transfer coefficient is independant of HeatFlux,
            // we need to re-evaluate it at wall temperature for couple of conditions in
            // which it depends on the wall temperature.

            if (!RLHTC_NeedsTWall && !RVHTC_NeedsTWall)
                return;            

            // A subcooled or zero-quality inlet also keeps the first-pass result.
            if (qIn <= 0)
                return;

            // Fixed-point loop on heat load: estimate a wall state, re-evaluate the HTC, redo
            // ε-NTU, and stop at a relative change of at most 0.001 or after 101 passes. The
            // liquid correlation is chosen only for fluids with saturation data below critical
            // pressure whose inlet enthalpy is under the mean of the saturated-liquid and
            // saturated-vapor enthalpies; otherwise the vapor correlation is used.
            double hLast, hEst, hDiff;
            int intCount = 0;

            // A region that starts below the mid-saturation enthalpy is liquid and uses the liquid
            // correlation.
            bool tLiquidRegion = (mRefrigerant != Refrigerant.R718) && (mRefrigerant != Refrigerant.Air)
                && !BRITERIOProps.IsGlycol(mRefrigerant) && !BRITERIOProps.IsUserRefrigerant(mRefrigerant)
                && !HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant) && PIn < mPCrit
                && tTubeEnthalpyIn < 0.5 * (mBriterioProps.hfP(PIn, mRefrigerant) + mBriterioProps.hgP(PIn, mRefrigerant));

            // Iteration for convergence
            do
            {
                hLast = tTubeHeatLoad;
                
                // Wall temperature that would turn the current inlet and outlet into a
                // constant-wall-temperature exchange. From Tout−Tw = (Tin−Tw)/e^N it follows that
                // Tw = (Tin − Tout·e^N)/(1 − e^N). Example: Tin 280, Tout 290 and e^N 2 give
                // (280−580)/(−1) = 300. The exponent uses the bare inner HTC, not the overall
                // coefficient.
                double et = Math.Exp(mU_ph * tNTU1p * mSegmentAi / (mCpRef * MassflowRate));
                hEst = (tTubeTemperatureIn - tTubeTemperatureOut * et) / (1 - et);
                HXSegment.CalculateWallRefrigerantProperties(ref mRefHtcDpInputs, mBriterioProps, mRefrigerant, PIn, hEst);
                // Heat flux comes from the previous pass's load spread over the full inner area.
                mRefHtcDpInputs.HeatFlux = Math.Abs(tTubeHeatLoad / mSegmentAi);

                // Liquid regions use the liquid HTC correlation, all others the vapour one.
                mU_ph = tLiquidRegion ? mCorrelations.GetRLHTC(mRefHtcDpInputs) : mCorrelations.GetRVHTC(mRefHtcDpInputs);

                double tFluidUdAWall;
                tFluidUdAWall = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

                cMCpRef = MassflowRate * mCpRef;// W/K

                cMCpAir = tNTU1p * MassflowRateAir * mCpAir;
                cMCMx = Math.Max(cMCpRef, cMCpAir);
                cMCMn = Math.Min(cMCpRef, cMCpAir);
                cMCR = cMCMn / cMCMx;
                cNTU = tNTU1p * tFluidUdAWall * mSegmentAi / cMCMn;

                if (cMCMx == cMCpRef)
                {
                    cMixedTerm = 1 - Math.Exp(-cNTU);
                    cEffectiveness = (1 - Math.Exp(-cMCR * cMixedTerm)) / cMCR;
                }
                else
                {
                    cMixedTerm = 1 - Math.Exp(-cNTU * cMCR);
                    cEffectiveness = 1 - Math.Exp(-cMixedTerm / cMCR);
                }

                if (cMCpAir < cMCpRef)
                {
                    tAirTemperatureOut = tAirTemperatureIn - cEffectiveness * (tAirTemperatureIn - tTubeTemperatureIn);
                    tTubeTemperatureOut = cMCpAir * (tAirTemperatureIn - tAirTemperatureOut) / cMCpRef + tTubeTemperatureIn;
                }
                else
                {
                    tTubeTemperatureOut = tTubeTemperatureIn + cEffectiveness * (tAirTemperatureIn - tTubeTemperatureIn);
                    tAirTemperatureOut = tAirTemperatureIn - cMCpRef * (tTubeTemperatureOut - tTubeTemperatureIn) / cMCpAir;
                }

                tTubeHeatLoad = -MassflowRate * mCpRef * (tTubeTemperatureIn - tTubeTemperatureOut);

                // An exactly zero load becomes 0.001 so the relative change below never divides by
                // zero.
                if (tTubeHeatLoad == 0.0)
                    tTubeHeatLoad = HeatLoadMin;

                hDiff = Math.Abs(tTubeHeatLoad - hLast) / Math.Abs(tTubeHeatLoad);

                intCount++;
            } while ((hDiff > HeatLoadMin) && (intCount <= HTC2phIterMax));

            // Reaching the cap is tolerated with a warning when the last relative change is under
            // 1%; otherwise it throws.
            if (intCount > HTC2phIterMax)
            {
                if (hDiff < 0.01)
                {
                    if (TraceDetails != null)
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in single phase heat transfer iteration.");
                }
                else	//	tubeDiff is greater than 0.01
                    throw new ApplicationException(FormatErrorMessage("Single phase heat transfer coefficient iteration exceeded in segment"));
            }

            // The outlet enthalpy is recomputed from the converged load.
            tTubeEnthaplyOut = (tTubeEnthalpyIn + tTubeHeatLoad / MassflowRate);

            if ((mRefrigerant != Refrigerant.R718) && (!BRITERIOProps.IsGlycol(mRefrigerant)) && (!BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
            {
                if (tTubeEnthaplyOut <= 0.0)
                    throw new ApplicationException(FormatErrorMessage("Error in HOut_1ph"));
            }

            outNTU1ph[0] = tTubeHeatLoad;
            outNTU1ph[1] = tAirTemperatureOut;
            outNTU1ph[2] = tTubeTemperatureOut;
            outNTU1ph[3] = tTubeEnthaplyOut;
        }

        /// <summary>
        /// Two-phase effectiveness-NTU over a length fraction. The tube fluid is held at one
        /// temperature, so only the air capacity matters and ε = 1 − exp(−NTU). inNTU2ph adds a
        /// heat-flux guess at index 4. outNTU2ph receives heat load at index 0, air outlet
        /// temperature at 1 and tube enthalpy at 3; index 2 is not written. The two-phase HTC
        /// depends on heat flux and wall temperature, so the loop repeats until the load settles.
        /// </summary>
        public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double cMCpAir, cMCMn, cNTU, cEffectiveness;
            double tNTU2p, tAirTemperatureIn, tTubeTemperatureIn, tAirTemperatureOut, tTubeEnthalpyIn, tTubeEnthalpyOut, tTubeHeatLoad;
            double tHeatError = 0.0;

            tNTU2p = inNTU2ph[0];
            tAirTemperatureIn = inNTU2ph[1];
            tTubeTemperatureIn = inNTU2ph[2];
            tTubeEnthalpyIn = inNTU2ph[3];
            // Initial load is flux guess × fraction × inner area. Example: 5000 W/m² × 0.4 × 0.028
            // m² = 56 W.
            tTubeHeatLoad = inNTU2ph[4] * tNTU2p * mSegmentAi;

            double tHeatLoadOld;
            // #Subiterations
            long count = 0L;

            do
            {
                tHeatLoadOld = tTubeHeatLoad;
                count++;
                mRefHtcDpInputs.HeatFlux = (Math.Abs(tHeatLoadOld) / (tNTU2p * mSegmentAi));

                // The wall temperature is offset from the tube temperature by load/(HTC·area):
                // above it when the air is warmer, below otherwise. mU_ph comes from the previous
                // pass, or on the first pass from whatever the caller left.
                double tWallTemperature = 0.0;
                if (tTubeTemperatureIn < tAirTemperatureIn)
                    tWallTemperature = tTubeTemperatureIn + Math.Abs(tHeatLoadOld) / (mU_ph * mSegmentAi);
                else
                    tWallTemperature = tTubeTemperatureIn - Math.Abs(tHeatLoadOld) / (mU_ph * mSegmentAi);

                mRefHtcDpInputs.TWallInner = tWallTemperature;

                // Wall liquid viscosity is looked up only when the two-phase correlation asks for
                // it.
                if (RTPHTC_NeedsTWall)
                {
                    mRefHtcDpInputs.LiquidViscosityTWallInner = mBriterioProps.mufT(tWallTemperature, mRefrigerant);
                }

                mU_ph = mCorrelations.GetRTPHTC(mRefHtcDpInputs);

                double tFluidUdA;
                tFluidUdA = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

                cMCpAir = tNTU2p * MassflowRateAir * mCpAir;
                cMCMn = cMCpAir;
                cNTU = tNTU2p * tFluidUdA * mSegmentAi / cMCMn;
                // Example: NTU 2 gives ε = 0.865, so the air closes 86.5% of its gap to the tube
                // temperature.
                cEffectiveness = 1 - Math.Exp(-cNTU);
                tAirTemperatureOut = tAirTemperatureIn - cEffectiveness * (tAirTemperatureIn - tTubeTemperatureIn);
                // The load is positive when the air cools, which heats the tube fluid.
                tTubeHeatLoad = tNTU2p * MassflowRateAir * mCpAir * (tAirTemperatureIn - tAirTemperatureOut);

                // To avoid Div by 0.0000000
                if (tTubeHeatLoad == 0)
                    tTubeHeatLoad = HeatLoadMin;

                tHeatError = Math.Abs(tTubeHeatLoad - tHeatLoadOld) / Math.Abs(tTubeHeatLoad);
            } while (tHeatError > HeatLoadMin && count <= 100L);

            // Same rule as HOut_1ph: past 101 passes it warns if the relative change is under 1%,
            // and throws otherwise.
            if (count > 100)
            {
                if (tHeatError < 0.01)
                {
                    if (TraceDetails != null)
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in two-phase heat transfer iteration.");
                }
                else
                    throw new ApplicationException(FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));
            }

            tTubeEnthalpyOut = tTubeEnthalpyIn + tTubeHeatLoad / MassflowRate;

            if ((mRefrigerant != Refrigerant.R718) && tTubeEnthalpyOut <= 0.0)
            {
                Trace.WriteLineIf(TraceDetails.TraceVerbose, "Hout_2ph: -ve Enthalpy");
            }

            outNTU2ph[0] = tTubeHeatLoad;
            outNTU2ph[1] = tAirTemperatureOut;
            outNTU2ph[3] = tTubeEnthalpyOut;
        }

        /// <summary>
        /// Residual between the assumed and the computed water film surface temperature
        /// </summary>
        protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2, double NH3massfrac2, double C1_2, double OutWallR2)
        {
            // Residual for the no-retention golden search. It takes a guessed wet-surface
            // temperature and looks up the saturated-air enthalpy there. It then blends the air
            // enthalpy with the water NTU, turns the air enthalpy drop into tube-side heat and
            // finds the tube bulk outlet temperature. From these it rebuilds a surface temperature
            // as heat × resistance plus the mean tube temperature. It returns the absolute gap to
            // the guess, so the search seeks its minimum near zero.
            double[] t_AW2 = new double[3];
            double[] t_AW22 = new double[15];

            double i_s_wswres, hout2, hair2, Tbulk2, Tr, Tguess, tWallHeat;
            double tWsRes;

            i_s_wswres = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(mBriterioProps, mAirProperties, mAirRef, PAirIn, Twguess, 100);//5. get is from Twg
            // Trapezoidal blend ((1 − C/2)·h_in + C·i_s)/(1 + C/2). Example: C 0.5, h_in 50000 and
            // i_s 30000 give (37500 + 15000)/1.25 = 42000.
            hair2 = (((1 - 0.5 * C1_2) * hairin2 + C1_2 * i_s_wswres) / (1 + 0.5 * C1_2));//6. Avg: hsa
            tWallHeat = MFR_air2 * (hairin2 - hair2);//7. Qw

            // Tube-side enthalpy rises by the air-side heat per unit tube flow.
            hout2 = tWallHeat / rMassFlowRate2 + hin2; //8. hro

            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                t_AW2[0] = hout2 / 1e3;
                t_AW2[1] = Pout2 / 1e5;
                t_AW2[2] = NH3massfrac2;

                double Tbulk = t_AW22[CEEEAWMIX.BulkT];
                Tbulk2 = Tbulk;
            }
            else if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
            {
                // Fluids without saturation data use constant specific heat.
                Tbulk2 = Tin2 + tWallHeat / (rMassFlowRate2 * mCpRef);
            }
            else
            {
                // Other fluids get their temperature from pressure and the new enthalpy.
                Tbulk2 = mBriterioProps.TPh(POut, hout2, mRefrigerant);
            }

            // The rebuilt surface temperature is the resistance (K/W as formed in
            // UpdateOutletProperties) times the heat, plus the average of inlet and outlet bulk
            // temperatures.
            Tr = OutWallR2 * tWallHeat + 0.5 * (Tin2 + Tbulk2);//15. Tr

            Tguess = Twguess;

            tWsRes = Math.Abs(Tr - Tguess);
            return tWsRes;
        }

        /// <summary>
        /// Handles a single-phase inlet whose outlet has entered the dome. GoldSat finds the length
        /// where the inlet phase reaches saturation, and HOut_2ph runs the remainder as two-phase.
        /// If that outlet then lies beyond the opposite saturation line, a second GoldSat splits
        /// off a third single-phase region run by HOut_1ph. inputNTU is reused as the input array
        /// for every call. Results land in HeatLoad, hOut, TOut, POut, TAirOut, the sub-lengths,
        /// boundary states and phase lengths.
        /// </summary>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int tSubFlag = 0;
            double tHeatLoad1 = 0.0;
            double tHeatLoad2 = 0.0;
            double cNTU = 0.0;
            double tPressureDrop1ph, tPressureDrop2ph;
            double ts1 = 0.0;
            double fU = 0.0;
            double hmaxx = 0.0, hminn = 0.0;
            // Matrices for the subdivision functions
            double[] thOutNTU = new double[6];
            double[] tInGold = new double[6];
            double[] thOutGold = new double[6];
            double tSatTemperature = 0.0;
            RefrigerantHTCDPInputs refHtcDpLoc = mRefHtcDpInputs;

            // Glycols, user-defined fluids and air are not subdivided
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant) || mRefrigerant == Refrigerant.Air)
                return;

            double tTemperature1 = 0.0, tTemperature2 = 0.0, tBulkTemperature = 0.0, tTemperature3 = 0.0;
            double tDensity = 0.0, tViscosity = 0.0, tConductivity = 0.0, tSpecificHeat = 0.0;

            // Water and supercritical inlets are never subdivided.
            if ((mRefrigerant != Refrigerant.R718) && PIn < mPCrit)
            {
                // Outlet quality from the current outlet pressure and enthalpy shows whether a
                // saturation line was crossed.
                qOut = HXFluidPropertiesHelper.xPh(mBriterioProps, POut, hOut, mRefrigerant);

                // Subdivide only for a single-phase inlet whose outlet quality reads two-phase.
                // That means a vapor inlet with outlet quality below 0.99, or a liquid inlet with
                // outlet quality above 0.01.
                if ((qIn >= 1.0 && qOut < 0.99) || (qIn <= 0.0 && qOut > 0.01))
                {
                    // Each subdivision starts from zero sub-lengths, with the first region
                    // beginning at the segment inlet states.
                    mSubLength1 = mSubLength2 = mSubLength3 = 0.0;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = TIn;
                    inputNTU[3] = hIn;

                    // GoldSat flags: the pressure-drop phase and the saturation line to reach
                    // follow the inlet phase; heat transfer is single-phase and the search spans
                    // the whole length.
                    if (qIn >= 1.0)
                    {
                        tInGold[0] = 3.0;   // vapor pressure drop
                        tInGold[2] = 2.0;   // saturated vapor boundary
                    }
                    else
                    {
                        tInGold[0] = 1.0;   // liquid pressure drop
                        tInGold[2] = 1.0;   // saturated liquid boundary
                    }

                    tInGold[1] = PIn;
                    tInGold[3] = 1.0;
                    tInGold[4] = 1.0;

                    // Afterwards thOutNTU holds the last probe's heat-transfer results, and
                    // thOutGold holds the boundary length fraction and pressure.
                    GoldSat(inputNTU, thOutNTU, tInGold, thOutGold);

                    tHeatLoad1 = thOutNTU[0];
                    mSubLength1 = thOutGold[0] * Length;
                    tTemperature1 = thOutNTU[1];
                    mBoundaryTemperature1 = thOutNTU[2];
                    mBoundaryEnthalpy1 = thOutNTU[3];
                    mBoundaryPressure1 = thOutGold[1];
                    // Liquid specific heat is taken 9.99 K below the boundary temperature. The
                    // first two-phase HTC guess is 1.5 times Dittus-Boelter with saturated-liquid
                    // properties at the boundary pressure.
                    ts1 = mBoundaryTemperature1 - 9.99;

                    refHtcDpLoc.LiquidSpecificHeat = mBriterioProps.CpPT(mBoundaryPressure1, ts1, mRefrigerant);
                    refHtcDpLoc.SpecificHeat = refHtcDpLoc.LiquidSpecificHeat;

                    double tDmy = 0.0;
                    mBriterioProps.ThermTransfP(mBoundaryPressure1, ref tSatTemperature, ref tDensity, ref tDmy, ref tSpecificHeat, ref tViscosity, ref tConductivity, mRefrigerant);

                    refHtcDpLoc.TBubble = tSatTemperature;
                    refHtcDpLoc.LiquidConductivity = tConductivity;
                    refHtcDpLoc.LiquidDensity = tDensity;
                    refHtcDpLoc.LiquidViscosity = tViscosity;
                    refHtcDpLoc.ThermalConductivity = refHtcDpLoc.LiquidConductivity;
                    refHtcDpLoc.Viscosity = refHtcDpLoc.LiquidViscosity;
                    refHtcDpLoc.Density = refHtcDpLoc.LiquidDensity;
                    mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(refHtcDpLoc);
                    fU = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);

                    // Despite its name, cNTU here is the inverse: air capacity rate over UA.
                    cNTU = MassflowRateAir * mCpAir / (fU * mSegmentAi);

                    // Bulk-air estimate for the first heat-flux guess: ((c − 0.5)·TAirIn + Tb)/(c
                    // + 0.5). Example: c 1, TAirIn 300 and Tb 280 give (150 + 280)/1.5 = 286.7, so
                    // the load is the air capacity rate times 13.3 K.
                    tBulkTemperature = ((cNTU - 5e-1) * TAirIn + mBoundaryTemperature1) / (5e-1 + cNTU);
                    HeatLoad = MassflowRateAir * mCpAir * (TAirIn - tBulkTemperature);

                    // Quality given to the two-phase pressure-drop correlation: 0.99 after a vapor
                    // inlet, 0.05 after a liquid inlet when outlet quality is at least 0.001, else
                    // 0.5.
                    if (qIn >= 1.0 && qOut <= 0.99)
                        refHtcDpLoc.Quality = 0.99;
                    else if (qIn <= 0.0 && qOut >= HeatLoadMin)
                        refHtcDpLoc.Quality = 0.05;
                    else
                        refHtcDpLoc.Quality = 0.5;

                    mBriterioProps.ThermTransgP(mBoundaryPressure1, ref tSatTemperature, ref tDensity, ref tDmy, ref tSpecificHeat, ref tViscosity, ref tConductivity, mRefrigerant);
                    refHtcDpLoc.VaporDensity = tDensity;
                    refHtcDpLoc.VaporViscosity = tViscosity;
                    refHtcDpLoc.TDew = tSatTemperature;

                    refHtcDpLoc.SurfaceTension = mBriterioProps.SigmaTrho(mBoundaryTemperature1, refHtcDpLoc.LiquidDensity, mRefrigerant);

                    refHtcDpLoc.LatentHeat = mBriterioProps.hgP(mBoundaryPressure1, mRefrigerant) - mBriterioProps.hfP(mBoundaryPressure1, mRefrigerant);
                    // The second region covers the remaining length, starting at the first
                    // boundary state; index 4 passes the flux guess to HOut_2ph.
                    inputNTU[0] = (Length - mSubLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mBoundaryTemperature1;
                    inputNTU[3] = mBoundaryEnthalpy1;
                    inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;

                    HOut_2ph(inputNTU, thOutNTU);

                    tHeatLoad2 = thOutNTU[0];
                    tTemperature2 = thOutNTU[1];
                    hOut = thOutNTU[3];

                    // The two-phase pressure drop is evaluated over the remaining length.
                    refHtcDpLoc.SegmentLength = Length - mSubLength1;

                    tPressureDrop2ph = mCorrelations.GetRTPDP(refHtcDpLoc);
                    if (Double.IsNaN(tPressureDrop2ph))
                    {
                        if (TraceDetails != null)
                            Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");

                        refHtcDpLoc.WriteTrace();
                        throw new ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                    }

                    mSubLength2 = Length - mSubLength1;
                    // Outlet pressure is the boundary pressure minus the two-phase drop; a zero or
                    // negative result aborts with both values in the message.
                    POut = mBoundaryPressure1 - tPressureDrop2ph;
                    if (POut <= 0.0)
                    {
                        string sDmp = GetTubeSegmentIndex() + "  Pin = " + mBoundaryPressure1.ToString() + " , Pout = " + tPressureDrop2ph.ToString();
                        throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase subdivided segment RTPDP calculation. " + sDmp));
                    }
                    // Air outlet temperature is the length-weighted mean of the region outlets.
                    // Example: L 1 m, 0.3 m at 290 K and 0.7 m at 285 K give 286.5 K.
                    TAirOut = tTemperature1 * mSubLength1 / Length + tTemperature2 * mSubLength2 / Length;

                    HeatLoad = tHeatLoad1 + tHeatLoad2;

                    //
                    // Subsubdividing!!!
                    //
                    // For subsub-subdividing, the segment is a single-phase segment

                    hmaxx = mBriterioProps.hfP(POut, mRefrigerant);
                    // hmaxx receives the saturated-liquid enthalpy and hminn the saturated-vapor
                    // enthalpy at the outlet pressure. An outlet below the first or above the
                    // second means the fluid left the dome inside the segment.
                    hminn = mBriterioProps.hgP(POut, mRefrigerant);

                    if (hOut < hmaxx)
                    {
                        tSubFlag = 1;
                    }
                    else if (hOut > hminn)
                    {
                        tSubFlag = 2;
                    }

                    // Third region: GoldSat searches the two-phase span from the first boundary
                    // for where enthalpy meets the crossed saturation line. The search is bounded
                    // by the remaining length fraction.
                    if (tSubFlag == 1 || tSubFlag == 2)
                    {
                        tInGold[0] = 2.0;   // two-phase pressure drop
                        tInGold[1] = mBoundaryPressure1;
                        if (tSubFlag == 1)
                            tInGold[2] = 1.0; //Flags for h-regions
                        else
                            tInGold[2] = 2.0;

                        tInGold[3] = 2.0;					// flags for phase
                        tInGold[4] = (Length - mSubLength1) / Length;

                        GoldSat(inputNTU, thOutNTU, tInGold, thOutGold);
                        mSubLength2 = thOutGold[0] * Length;
                        tHeatLoad2 = thOutNTU[0];
                        tTemperature2 = thOutNTU[1];
                        mBoundaryEnthalpy2 = thOutNTU[3];
                        mBoundaryPressure2 = thOutGold[1];
                        mBoundaryTemperature2 = HXFluidPropertiesHelper.TPh(mBriterioProps, mBoundaryPressure2, mBoundaryEnthalpy2, mRefrigerant);

                        // The third region takes whatever length is left. Before HOut_1ph runs,
                        // mU_ph and mCpRef are reset from properties 2 K past the boundary on the
                        // single-phase side.
                        mSubLength3 = Length - mSubLength1 - mSubLength2;
                        inputNTU[0] = mSubLength3 / Length;
                        inputNTU[1] = TAirIn;
                        inputNTU[2] = mBoundaryTemperature2;
                        inputNTU[3] = mBoundaryEnthalpy2;

                        if (tSubFlag == 1)
                        {
                            // Subcooled properties are taken 2 K below the second boundary
                            // temperature, so they stay clear of saturation.
                            mBriterioProps.TransPT(mBoundaryPressure2, mBoundaryTemperature2 - 2.0, ref tDensity, ref tViscosity, ref tConductivity, ref tSpecificHeat, mRefrigerant);

                            refHtcDpLoc.ThermalConductivity = tConductivity;
                            refHtcDpLoc.Viscosity = tViscosity;
                            refHtcDpLoc.Density = tDensity;
                            mCpRef = tSpecificHeat;
                            refHtcDpLoc.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRLHTC(refHtcDpLoc);
                        }
                        else
                        {
                            mBriterioProps.TransPT(mBoundaryPressure2, mBoundaryTemperature2 + 2.0, ref tDensity, ref tViscosity, ref tConductivity, ref tSpecificHeat, mRefrigerant);

                            refHtcDpLoc.ThermalConductivity = tConductivity;
                            refHtcDpLoc.Viscosity = tViscosity;
                            refHtcDpLoc.Density = tDensity;
                            mCpRef = tSpecificHeat;
                            refHtcDpLoc.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRVHTC(refHtcDpLoc);
                        }

                        HOut_1ph(inputNTU, thOutNTU);
                        tTemperature3 = thOutNTU[1];
                        TOut = thOutNTU[2];
                        hOut = thOutNTU[3];

                        // The whole-segment load is taken from the overall enthalpy change rather
                        // than the sum of region loads.
                        HeatLoad = MassflowRate * (hOut - hIn);

                        TAirOut = tTemperature1 * mSubLength1 / Length + tTemperature2 * mSubLength2 / Length + tTemperature3 * mSubLength3 / Length;

                        // The single-phase drop over the third region only is subtracted from the
                        // second boundary pressure.
                        refHtcDpLoc.SegmentLength = mSubLength3;
                        if (tSubFlag == 1)
                            tPressureDrop1ph = mCorrelations.GetRLDP(refHtcDpLoc);
                        else
                            tPressureDrop1ph = mCorrelations.GetRVDP(refHtcDpLoc);

                        POut = mBoundaryPressure2 - tPressureDrop1ph;
                        if (POut <= 0.0)
                        {
                            string sDmp = GetTubeSegmentIndex() + "  Pin = " + mBoundaryPressure2.ToString() + " , Pout = " + tPressureDrop1ph.ToString();
                            throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase subdivided segment calculation. " + sDmp));
                        }
                    }	//	if (tSubFlag == 1 || tSubFlag == 2)

                    mSubdivided = true;
                    // Region order along the flow depends on the inlet: a vapor inlet gives vapor,
                    // two-phase, liquid, and a liquid inlet gives the reverse.
                    if (qIn >= 1.0)
                    {
                        mVaporLength = mSubLength1;
                        mTwoPhaseLength = mSubLength2;
                        mLiquidLength = mSubLength3;
                    }
                    else
                    {
                        mLiquidLength = mSubLength1;
                        mTwoPhaseLength = mSubLength2;
                        mVaporLength = mSubLength3;
                    }

                    mRLLength = mLiquidLength;
                    mRTPLength = mTwoPhaseLength;
                    mRVLength = mVaporLength;
                    // The three phase lengths must add up to Length within 0.001, or the
                    // subdivision is rejected.
                    if (Math.Abs(mRLLength + mRTPLength + mRVLength - Length) > HeatLoadMin)
                        throw new ApplicationException(FormatErrorMessage("Subdivided Segment 1 Phase : Inconsistent subdivision length."));

                }
            }
        }

        /// <summary>
        /// Maps GoldSat's phase flag to a correlation: 1 liquid, 2 two-phase, 3 vapor; any other
        /// value returns 0.
        /// </summary>
        protected double GetPressureDrop(Int32 phaseConstant, RefrigerantHTCDPInputs inputs)
        {
            double htcDp = 0.0;
            Int32 phase = phaseConstant;

            switch (phase)
            {
                case 1:     // liquid
                    htcDp = mCorrelations.GetRLDP(inputs);
                    break;

                case 2:     // two-phase
                    htcDp = mCorrelations.GetRTPDP(inputs);
                    break;

                case 3:     // vapor
                    htcDp = mCorrelations.GetRVDP(inputs);
                    break;
            }

            return htcDp;
        }

        /// <summary>
        /// Golden-section search on length fraction in [0, inGold[4]] that minimises |outlet
        /// enthalpy − saturation enthalpy at outlet pressure|. Each probe runs HOut_1ph or HOut_2ph
        /// for that fraction plus a pressure drop for that length. The search stops when either
        /// probe's mismatch is at most 1 or after 200 passes. outGold[0] gets the mean of the last
        /// two probes and outGold[1] the last evaluated probe's pressure; outNTU and inNTU[0]
        /// likewise keep that last probe's values.
        /// </summary>
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            double g_lower, g_upper, g_x1, g_x2, xL, xU, LengthDummy1;
            long count1;
            double tPressureDrop = 0.0;
            double tPressureOut = 0.0;
            double tSatEnthalpy = 0.0;

            //#INPUT ARGUMENTS
            //# inNTU [ 0] => fraction of segment length for refrigerant subdivision
            //# inNTU [ 1] => tube inlet air temperature
            //# inNTU [ 2] => tube inlet refrigerant temperature
            //# inNTU [ 3] => tube inlet enthalpy
            //# inGold[ 0] => pressure drop phase (1 liquid, 2 two-phase, 3 vapor)
            //# inGold[ 1] => inlet pressure
            //# inGold[ 2] => saturation boundary (1 liquid, 2 vapor)
            //# inGold[ 3] => heat transfer phase (1 single phase, 2 two-phase)
            //# inGold[ 4] => upper bound of the length fraction
            //#outGold[ 0] => length fraction of the first region
            //#outGold[ 1] => pressure at the region boundary

            double tGR = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;

            // tGR is 2 minus the golden ratio, about 0.382, so over [0, 1] the first probes sit at
            // 0.382 and 0.618.
            Int32 intGoldPhaseFlag = (Int32)inGold[0];
            g_lower = 0.0;
            g_upper = inGold[4] * 1.0;

            g_x1 = g_lower + tGR * (g_upper - g_lower);
            inNTU[0] = g_x1;

            // Probe lengths go onto the object returned by Clone, not onto mRefHtcDpInputs; the
            // pressure drops are evaluated with it.
            RefrigerantHTCDPInputs refHtcDpLocal = (RefrigerantHTCDPInputs)mRefHtcDpInputs.Clone();
            refHtcDpLocal.SegmentLength = g_x1 * Length;
            if (inGold[3] == 1.0)
                HOut_1ph(inNTU, outNTU);
            else if (inGold[3] == 2.0)
                HOut_2ph(inNTU, outNTU);

            tPressureDrop = GetPressureDrop(intGoldPhaseFlag, refHtcDpLocal);
            tPressureOut = inGold[1] - tPressureDrop;

            if (inGold[2] == 1.0)
                tSatEnthalpy = mBriterioProps.hfP(tPressureOut, mRefrigerant);
            else if (inGold[2] == 2.0)
                tSatEnthalpy = mBriterioProps.hgP(tPressureOut, mRefrigerant);

            // xL and xU are the enthalpy mismatches at the lower and upper probes.
            xL = Math.Abs(outNTU[3] - tSatEnthalpy);

            g_x2 = g_lower + (1.0 - tGR) * (g_upper - g_lower);
            inNTU[0] = g_x2;
            refHtcDpLocal.SegmentLength = g_x2 * Length;

            if (inGold[3] == 1.0)
                HOut_1ph(inNTU, outNTU);
            else if (inGold[3] == 2.0)
                HOut_2ph(inNTU, outNTU);

            tPressureDrop = GetPressureDrop(intGoldPhaseFlag, refHtcDpLocal);
            tPressureOut = inGold[1] - tPressureDrop;

            if (inGold[2] == 1.0)
                tSatEnthalpy = mBriterioProps.hfP(tPressureOut, mRefrigerant);
            else if (inGold[2] == 2.0)
                tSatEnthalpy = mBriterioProps.hgP(tPressureOut, mRefrigerant);

            xU = Math.Abs(outNTU[3] - tSatEnthalpy);

            count1 = 0L;
            do
            {
                count1++;
                // The side beyond the probe with the larger mismatch is dropped. Example: on [0,
                // 1] with probes 0.382 and 0.618 and xL ≥ xU, the interval becomes [0.382, 1]. The
                // old upper probe becomes the lower one, and the new upper probe is 0.382 +
                // 0.618·0.618 ≈ 0.764.
                if (xL >= xU)
                {
                    LengthDummy1 = g_x1 + (1.0 - tGR) * (g_upper - g_x1);
                    g_lower = g_x1;
                    g_x1 = g_x2;
                    xL = xU;
                    g_x2 = LengthDummy1;

                    inNTU[0] = g_x2;
                    refHtcDpLocal.SegmentLength = g_x2 * Length;

                    if (inGold[3] == 1.0)
                        HOut_1ph(inNTU, outNTU);
                    else if (inGold[3] == 2.0)
                        HOut_2ph(inNTU, outNTU);

                    tPressureDrop = GetPressureDrop(intGoldPhaseFlag, refHtcDpLocal);
                    tPressureOut = inGold[1] - tPressureDrop;

                    if (inGold[2] == 1.0)
                        tSatEnthalpy = mBriterioProps.hfP(tPressureOut, mRefrigerant);
                    else if (inGold[2] == 2.0)
                        tSatEnthalpy = mBriterioProps.hgP(tPressureOut, mRefrigerant);

                    xU = Math.Abs(outNTU[3] - tSatEnthalpy);
                }
                else
                {
                    // Otherwise the interval shrinks to [g_lower, g_x2]. The old lower probe
                    // becomes the upper one, and a new lower probe goes at g_lower + 0.382·(g_x2 −
                    // g_lower); for [0, 0.618] that is 0.236.
                    LengthDummy1 = g_lower + tGR * (g_x2 - g_lower);
                    g_upper = g_x2;
                    g_x2 = g_x1;
                    xU = xL;
                    g_x1 = LengthDummy1;

                    inNTU[0] = g_x1;
                    refHtcDpLocal.SegmentLength = g_x1 * Length;

                    if (inGold[3] == 1.0)
                        HOut_1ph(inNTU, outNTU);
                    else if (inGold[3] == 2.0)
                        HOut_2ph(inNTU, outNTU);

                    tPressureDrop = GetPressureDrop(intGoldPhaseFlag, refHtcDpLocal);
                    tPressureOut = inGold[1] - tPressureDrop;

                    if (inGold[2] == 1.0)
                        tSatEnthalpy = mBriterioProps.hfP(tPressureOut, mRefrigerant);
                    else if (inGold[2] == 2.0)
                        tSatEnthalpy = mBriterioProps.hgP(tPressureOut, mRefrigerant);

                    xL = Math.Abs(outNTU[3] - tSatEnthalpy);
                }
            } while (xL > 1 && (xU > 1) && (count1 <= 200L));

            // Running out of passes is only traced; the current estimate is still returned.
            if (count1 > 200L && xL > 1 && xU > 1)
            {
                String sErr = String.Format("Tube-{0}, Segment-{1}:  HXTFSegment.GoldSat : GoldSat Iteration Exceeded.", TubeIndex, Index);
                Trace.WriteLine(sErr);
            }

            outGold[0] = 0.5 * (g_x1 + g_x2);
            outGold[1] = tPressureOut;
        }

        /// <summary>
        /// Handles a two-phase inlet whose outlet enthalpy lies outside the dome at POut. GoldSat
        /// finds where the two-phase flow reaches saturation, and HOut_1ph runs the remainder as
        /// liquid or vapor. Results go to HeatLoad, hOut, TOut, POut, TAirOut, the sub-lengths and
        /// phase lengths, and mU_ph ends as a length-weighted blend.
        /// </summary>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            Int32 intSubFlag = 0;
            double tHeatLoad1 = 0.0;
            double tHeatLoad2 = 0.0;
            double tPressureDrop;
            double[] tOutNTU = new double[10];
            double[] tInGold = new double[10];
            double[] tOutGold = new double[10];
            double tTemperature1 = 0.0, tTemperature2 = 0.0;
            double tSpecificHeat = 0.0, tDensity = 0.0, tViscosity = 0.0, tConductivity = 0.0;
            RefrigerantHTCDPInputs refHtcDpLoc = mRefHtcDpInputs;

            if ((BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
                return;
            double tEnthalpyLiq, tEnthalpyVap;
            tEnthalpyLiq = tEnthalpyVap = 0.0;

            // As in SubdivideSegmentPhase1, water and supercritical inlets are left whole.
            if ((mRefrigerant != Refrigerant.R718) && PIn < mPCrit)
            {
                tEnthalpyLiq = mBriterioProps.hfP(POut, mRefrigerant);
                tEnthalpyVap = mBriterioProps.hgP(POut, mRefrigerant);

                // Leaving below saturated liquid counts only for an inlet quality above 0.01, and
                // leaving above saturated vapor only for one below 0.99, so near-saturated inlets
                // are not split.
                if (hOut < tEnthalpyLiq && qIn > 0.01)
                {
                    intSubFlag = 1;
                }
                else if (hOut > tEnthalpyVap && qIn < 0.99)
                {
                    intSubFlag = 2;
                }

                if (intSubFlag == 1 || intSubFlag == 2)
                {
                    tInGold[0] = 2.0;   // two-phase pressure drop
                    tInGold[1] = PIn;

                    if (intSubFlag == 1)
                        tInGold[2] = 1.0; //Flags for h-regions
                    else
                        tInGold[2] = 2.0;

                    tInGold[3] = 2.0;					// flags for phase
                    // The search spans the full segment length.
                    tInGold[4] = 1.0;

                    GoldSat(inputNTU, tOutNTU, tInGold, tOutGold);

                    mSubLength1 = tOutGold[0] * Length;
                    tHeatLoad1 = tOutNTU[0];
                    tTemperature1 = tOutNTU[1];
                    mBoundaryEnthalpy1 = tOutNTU[3];
                    mBoundaryPressure1 = tOutGold[1];
                    mBoundaryTemperature1 = HXFluidPropertiesHelper.TPh(mBriterioProps, mBoundaryPressure1, mBoundaryEnthalpy1, mRefrigerant);

                    inputNTU[0] = (Length - mSubLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mBoundaryTemperature1;
                    inputNTU[3] = mBoundaryEnthalpy1;

                    // Keeps the two-phase HTC left by GoldSat's last HOut_2ph call for the blend
                    // below.
                    double fPrevMPGU = mU_ph;

                    if (intSubFlag == 1)
                    {
                        // Single-phase properties are taken 1.99 K past the boundary temperature
                        // so they stay off saturation.
                        mBriterioProps.TransPT(mBoundaryPressure1, mBoundaryTemperature1 - 1.99, ref tDensity, ref tViscosity, ref tConductivity, ref tSpecificHeat, mRefrigerant);

                        refHtcDpLoc.ThermalConductivity = tConductivity;
                        refHtcDpLoc.Viscosity = tViscosity;
                        refHtcDpLoc.Density = tDensity;
                        mCpRef = tSpecificHeat;
                        refHtcDpLoc.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRLHTC(refHtcDpLoc);
                    }
                    else //	intSubFlag == 2
                    {
                        mBriterioProps.TransPT(mBoundaryPressure1, mBoundaryTemperature1 + 1.99, ref tDensity, ref tViscosity, ref tConductivity, ref tSpecificHeat, mRefrigerant);
                        refHtcDpLoc.ThermalConductivity = tConductivity;
                        refHtcDpLoc.Viscosity = tViscosity;
                        refHtcDpLoc.Density = tDensity;
                        mCpRef = tSpecificHeat;
                        refHtcDpLoc.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRVHTC(refHtcDpLoc);
                    }

                    HOut_1ph(inputNTU, tOutNTU);

                    // Length-weighted HTC blend. Example: L 1 m with 0.4 m two-phase at 3000 and
                    // 0.6 m single-phase at 500 gives (500·0.6 + 3000·0.4)/1 = 1500.
                    mU_ph = (mU_ph * (Length - mSubLength1) + fPrevMPGU * mSubLength1) / Length;

                    mSubLength2 = Length - mSubLength1;

                    tHeatLoad2 = tOutNTU[0];
                    tTemperature2 = tOutNTU[1];
                    TOut = tOutNTU[2];

                    // Here the segment load is the sum of the two region loads.
                    HeatLoad = tHeatLoad1 + tHeatLoad2;
                    hOut = tOutNTU[3];
                    refHtcDpLoc.SegmentLength = mSubLength2;

                    if (intSubFlag == 1)
                        tPressureDrop = mCorrelations.GetRLDP(refHtcDpLoc);
                    else
                        tPressureDrop = mCorrelations.GetRVDP(refHtcDpLoc);

                    // The single-phase drop over the second region is subtracted from the first
                    // boundary pressure.
                    POut = mBoundaryPressure1 - tPressureDrop;

                    TAirOut = tTemperature1 * mSubLength1 / Length + tTemperature2 * mSubLength2 / Length;

                    mSubdivided = true;
                    // Order along the flow is two-phase first, then liquid or vapor; the missing
                    // phase gets zero length.
                    if (intSubFlag == 1)
                    {
                        mTwoPhaseLength = mSubLength1;
                        mLiquidLength = mSubLength2;
                        mVaporLength = 0.0;
                    }
                    else if (intSubFlag == 2)
                    {
                        mTwoPhaseLength = mSubLength1;
                        mVaporLength = mSubLength2;
                        mLiquidLength = 0.0;
                    }

                    mRLLength = mLiquidLength;
                    mRTPLength = mTwoPhaseLength;
                    mRVLength = mVaporLength;
                    if (Math.Abs(mRLLength + mRTPLength + mRVLength - Length) > HeatLoadMin)
                        throw new ApplicationException(FormatErrorMessage("Subdivided Segment 2 Phase : Inconsistent subdivision length."));
                } // if (intSubFlag == 1 || intSubFlag == 2)
            }
        }

        /// <summary>
        /// Computes an initial mass flow estimate for tube segments connected in series
        /// </summary>
        /// <param name="rPin">Tube inlet pressure</param>
        /// <param name="rPout">Tube outlet pressure</param>
        /// <param name="rh">Tube inlet enthalpy</param>
        /// <param name="rNseg">Number of Tube segments connected in series</param>
        /// <returns></returns>
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            // Estimates mass flow from a pressure difference by inverting a Blasius-form turbulent
            // drop, Δp = 0.1575·N·L·ρ^0.75·μ^0.25·D^−1.25·V^1.75. The variable named Re holds the
            // velocity V, and the rh parameter is reused for the returned area × density × V.
            // Example: Δp 1000 Pa, N 10, L 1 m, ρ 1000, μ 1e-3 and D 0.01 m give V ≈ 0.207 m/s and
            // about 0.0163 kg/s.
            double rRho = 0.0, mut = 0.0, pressdrop, Re;

            double mft = 0.0, x = 0.0;
            double[] t_hR22 = new double[15];

            // Absolute difference, so either flow direction gives a positive estimate.
            pressdrop = Math.Abs(rPin - rPout);

            if (mRefrigerant == Refrigerant.NH3H2O) // no thermprops for mixture of NH3 and water
            {
                x = t_hR22[CEEEAWMIX.BulkQ];
                rRho = t_hR22[CEEEAWMIX.BulkRHO];

                // average of saturated liquid and vapor values
                if (x < 0.0) { mut = 115.2e-6; }
                else if (x > 1.0) { mut = 10.35e-6; }
                else mut = 0.5 * (115.2e-6 + 10.35e-6);
            }
            else
            {
                double hsp, tDmy1, tDmy2;
                hsp = tDmy1 = tDmy2 = 0.0;
                // Density and temperature come from a pressure-enthalpy flash at the inlet;
                // viscosity comes from that temperature and density.
                mBriterioProps.PhFlash(rPin, rh, ref mft, ref rRho, ref x, ref hsp, ref tDmy1, ref tDmy2, mRefrigerant);
                mut = mBriterioProps.muTrho(mft, rRho, mRefrigerant);
            }

            Re = Math.Pow((pressdrop / (0.1575 * rNseg * Length * Math.Pow(rRho, 0.75) * Math.Pow(mut, 0.25) * Math.Pow(SegmentData.TubeID, (0.25 - 1.5)))), 1.0 / 1.75);
            rh = mCrossA * rRho * Re;

            return rh;
        }

        /// <summary>
        /// Updates the segment inlet properties.
        /// </summary>
        /// <param name="inletPhase"></param>
        /// <param name="refHTCInputs"></param>
        protected
        override
        void UpdateSegmentInletProperties(ref Int32 inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            // Adds nothing to the base behaviour.
            base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
        }

        /// <summary>
        /// Populate RefrigerantHTCDPInputs struct with those inputs that do not change with Segment conditions
        /// </summary>
        /// <param name="htcInputs"></param>
        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            // Fixed per-segment identity and geometry for the correlations.
            htcInputs.Refrigerant = (Int32)mRefrigerant;
            htcInputs.TubeID = mTubeID;
            htcInputs.TubeOD = mTubeOD;
            htcInputs.HXType = 0;  // 0 = tube/fin, 1 = tube-channel
            htcInputs.TubeRoughness = mTubeRoughness;
            htcInputs.SegmentNumber = Index;
            htcInputs.TubeNumber = TubeIndex;
        }

        /// <summary>
        /// Finishes the outlet state first as a dry exchange. It then estimates the outer surface
        /// temperature. If that is more than 1 K below the air dew point with humid air outside,
        /// the selected dehumidification method reruns the balance and overwrites loads, outlet
        /// states and condensate.
        /// </summary>
        protected void UpdateOutletProperties()
        {

            #region Outlet fluid
            double[] thmX = new double[5];
            double refSatTempVaporOut = 0.0;
            double refEnthalpyOut = 0.0;
            double refDensityOut = 0.0;
            double refSpecificVolOut = 0.0;

            // Glycol and single-phase fluids get quality -1, and air gets 1.1, so neither is
            // treated as two-phase downstream. Water is flashed like a refrigerant: the next
            // segment takes its inlet state from these values.
            if ((BRITERIOProps.IsGlycol(mRefrigerant)) || (BRITERIOProps.IsUserRefrigerant(mRefrigerant)) || (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)))
                qOut = -1;
            else if(mRefrigerant == Refrigerant.Air)
                qOut = 1.1;
            else
            {
                // Fluids with saturation data get their outlet state from a flash at POut and
                // hOut.
                mBriterioProps.PhFlashCp(POut, hOut, ref refDensityOut, ref refSpecificVolOut, ref refEnthalpyOut, ref refSatTempVaporOut, mRefrigerant);
                qOut = refEnthalpyOut;
                TOut = refDensityOut;
                DensityOut = refSpecificVolOut;
            }
            #endregion

            #region Outlet air conditions

            // Dry pass: humidity ratio unchanged and air enthalpy lowered by the tube-side load
            // per unit air flow. Example: 500 W and 0.25 kg/s of air give a 2000 J/kg drop.
            HRAirOut = HRAirIn;
            hAirOut = hAirIn - HeatLoad / MassflowRateAir;

            if (mAirRef == Refrigerant.HumidAir)
            {
                thmX[0] = TAirOut - 273.15;
                thmX[1] = 101.325;
                thmX[2] = HRAirOut;

                // Relative humidity from the outlet temperature, inlet air pressure and unchanged
                // humidity ratio.
                double fAirRelHumidityOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
                RHAirOut = fAirRelHumidityOut;
            }
            else
                RHAirOut = 0.0;

            #endregion

            // Dry-case defaults: all heat sensible and no condensate; the dehumidification
            // branches overwrite them.
            LatentHeatLoad = 0.0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0.0;

            #region Dehumidification

            // Series resistance of tube film, wall, contact and fouling divided by inner area,
            // giving a resistance per segment in K/W.
            double fThermalR = (1 / mU_ph + mMaterialThermalR + mContactR + mFoulingR) / mSegmentAi;

            // Outer surface estimate: mean tube temperature plus heat × resistance. Example: Tin
            // 280, TOut 282, 300 W and 0.01 K/W give 281 + 3 = 284 K.
            double thIn1 = HeatLoad * fThermalR + 0.5 * (TIn + TOut);

            double tTaf = 0.0;
            double pdS1 = 0.0;
            double pdS2 = 0.0;
            double pdS3 = 0.0;
            double pdS2New = 0.0;
            double tngTemp = 0.0;

            double a_golden = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;
            Int32 intDum2 = 0;
            double tZDum = 0.0;
            double NTU_water = 0.0;
            // Effective outer area is the fin ratio times the bare tube outer area.
            mSegmentAo = FinRatio * mSegmentAp;

            // Example: a dew point of 288 K triggers dehumidification for a surface estimate of
            // 284 K but not for 287.5 K.
            if (thIn1 < mTAirDew - 1.0 && mAirRef == Refrigerant.HumidAir)
            {
                double thIn1HA, td_hsw, thOut1H, thOut1HA, hfg;

                switch (mDehumidificationMethod)
                {
                    case DehumidificationMethod.NoWaterRetention:
                        try
                        {
                            // Water-side NTU from the mass-transfer coefficient, effective outer
                            // area and fin effectiveness per unit air flow.
                            NTU_water = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
                            intDum2 = 0;
                            // Golden search for the wet-surface temperature between the dry
                            // estimate and the dew point, minimising Twres. tZDum and pdS2 are the
                            // probes, tTaf and tngTemp their residuals. Example: the bracket
                            // 284–288 starts the probes at 285.53 and 286.47.
                            pdS1 = thIn1;
                            pdS3 = mTAirDew;
                            tZDum = pdS1 + a_golden * (pdS3 - pdS1);
                            tTaf = Twres(tZDum, hAirIn, hIn, TIn, POut, MassflowRateAir,
                                MassflowRate, mAssumedWaterContent, NTU_water, fThermalR);
                            pdS2 = pdS1 + (1.0 - a_golden) * (pdS3 - pdS1);
                            tngTemp = Twres(pdS2, hAirIn, hIn, TIn, POut, MassflowRateAir,
                                MassflowRate, mAssumedWaterContent, NTU_water, fThermalR);

                            do
                            {
                                intDum2++;
                                // The same interval update as GoldSat: discard the side beyond the
                                // probe with the larger residual and place one new probe.
                                if (tTaf >= tngTemp)
                                {
                                    pdS2New = tZDum + (1.0 - a_golden) * (pdS3 - tZDum);
                                    pdS1 = tZDum;
                                    tZDum = pdS2;
                                    tTaf = tngTemp;
                                    pdS2 = pdS2New;
                                    tngTemp = Twres(pdS2, hAirIn, hIn, TIn, POut, MassflowRateAir,
                                        MassflowRate, mAssumedWaterContent, NTU_water, fThermalR);
                                }
                                else
                                {
                                    pdS2New = pdS1 + a_golden * (pdS2 - pdS1);
                                    pdS3 = pdS2;
                                    pdS2 = tZDum;
                                    tngTemp = tTaf;
                                    tZDum = pdS2New;
                                    tTaf = Twres(tZDum, hAirIn, hIn, TIn, POut, MassflowRateAir,
                                        MassflowRate, mAssumedWaterContent, NTU_water, fThermalR);
                                }
                            } while (tTaf > DeHumError && tngTemp > DeHumError && intDum2 <= DeHumIterMax);
                        }
                        catch (BRITERIOPropsException e)
                        {
                            throw new ApplicationException(FormatErrorMessage("BRITERIOProps Exception in dehumidification iteration"), e);
                        }
                        catch (Exception e)
                        {
                            throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), e);
                        }

                        // A probe whose residual met the 0.1 tolerance is taken; otherwise the
                        // midpoint of the two probes is used.
                        if (tTaf <= DeHumError)
                            thIn1 = tZDum;
                        else if (tngTemp <= DeHumError)
                            thIn1 = pdS2;
                        else
                            thIn1 = 0.5e0 * (tZDum + pdS2);

                        thmX[0] = thIn1;
                        thmX[2] = 100;

                        // Saturated humidity ratio and enthalpy at the found surface temperature
                        // set the air-side targets.
                        thIn1HA = mAirProperties.W_TPRH(thmX[0], PAirIn, thmX[2], UnitSystem.SI);
                        td_hsw = mAirProperties.h_TW(thmX[0], thIn1HA, UnitSystem.SI);
                        thOut1H = td_hsw;
                        thOut1HA = thIn1HA;

                        // Air leaves at the trapezoidal blend of inlet and surface saturated
                        // enthalpy. Example: NTU 0.5, inlet 50000 and surface 30000 give 42000.
                        // The humidity ratio at 1380 follows the same rule.
                        hAirOut = ((1.0 - 0.5 * NTU_water) * hAirIn + NTU_water * thOut1H) / (1.0 + 0.5 * NTU_water);//2

                        HeatLoad = MassflowRateAir * (hAirIn - hAirOut);

                        // The tube-side enthalpy change follows from the air-side load per unit
                        // tube flow.
                        hOut = HeatLoad / MassflowRate + hIn;

                        if (mRefrigerant != Refrigerant.NH3H2O)
                        {
                            if ((BRITERIOProps.IsGlycol(mRefrigerant)) || (BRITERIOProps.IsUserRefrigerant(mRefrigerant)) || (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)))
                            {
                                TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                                qOut = -1;
                            }
                            else
                            {
                                mBriterioProps.PhFlashCp(POut, hOut, ref refDensityOut, ref refSpecificVolOut, ref refEnthalpyOut, ref refSatTempVaporOut, mRefrigerant);
                                TOut = refDensityOut;
                                qOut = refEnthalpyOut;
                                DensityOut = refSpecificVolOut;
                            }
                        }

                        HRAirOut = ((1.0 - 0.5 * NTU_water) * HRAirIn + NTU_water * thOut1HA) / (1.0 + 0.5 * NTU_water);//5

                        Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
                        hfg = 0.0;
                        // Latent heat: the subzero routine below 273.16 K, otherwise
                        // saturated-vapor minus saturated-liquid enthalpy of water at the surface
                        // temperature.
                        if (thIn1 < 273.16)
                            hfg = mBriterioProps.hfgWaterSubZero(thIn1);
                        else
                            hfg = mBriterioProps.hgT(thIn1, Refrigerant.Water) - mBriterioProps.hfT(thIn1, Refrigerant.Water);

                        // Latent load is condensate times latent heat; the remaining load is
                        // sensible.
                        LatentHeatLoad = Condensate * hfg;
                        SensibleHeatLoad = HeatLoad - LatentHeatLoad;

                        double rhoa = 1000.0;//average properties assumed
                        TAirOut = TAirIn - SensibleHeatLoad / (MassflowRateAir * rhoa);//so that hAO changes
                        break;
                    case DehumidificationMethod.WaterRetention:

                        try
                        {
                            // Water retention: a hybrid root solve on the film surface
                            // temperature, starting from the dry estimate, with Dehum1Ph for
                            // single-phase inlets and Dehum2Ph for two-phase ones. Both callbacks
                            // rewrite HeatLoad, hAirOut, HRAirOut, TAirOut and condensate on every
                            // call, so after Solve these hold the last evaluation.
                            Hybrid hybrid = new Hybrid();
                            hybrid.SetMaxIterations(DeHumIterMax);
                            hybrid.SetTOLF(1e-5);
                            hybrid.SetTOLX(1e-12);
                            double[] tGuess = new Double[] { thIn1 };
                            if (qIn <= 0.0 || qIn >= 1.0)
                                hybrid.Solve(1, tGuess, Dehum1Ph);
                            else
                                hybrid.Solve(1, tGuess, Dehum2Ph);
                            thIn1 = tGuess[0];
                        }
                        catch (BRITERIOPropsException e)
                        {
                            throw new ApplicationException(FormatErrorMessage("BRITERIOProps Exception in alternate dehumidification iteration"), e);
                        }
                        catch (Exception e)
                        {
                            throw new ApplicationException(FormatErrorMessage("Error in alternate dehumidification iteration"), e);
                        }

                        thmX[0] = thIn1;
                        thmX[2] = 100;
                        thIn1HA = mAirProperties.W_TPRH(thmX[0], PAirIn, thmX[2], UnitSystem.SI);
                        td_hsw = mAirProperties.h_TW(thmX[0], thIn1HA, UnitSystem.SI);
                        thOut1H = td_hsw;
                        thOut1HA = thIn1HA;
                        // The load is recomputed from the hAirOut the callback last wrote, and the
                        // tube enthalpy follows from it.
                        HeatLoad = MassflowRateAir * (hAirIn - hAirOut);
                        hOut = HeatLoad / MassflowRate + hIn;

                        if (mRefrigerant != Refrigerant.R718)
                        {
                            // Glycols and user fluids use constant specific heat; other fluids are
                            // flashed at POut and hOut.
                            if ((BRITERIOProps.IsGlycol(mRefrigerant)) || (BRITERIOProps.IsUserRefrigerant(mRefrigerant)))
                            {
                                TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                                qOut = -1;
                            }
                            else
                            {
                                mBriterioProps.PhFlashCp(POut, hOut, ref refDensityOut, ref refSpecificVolOut, ref refEnthalpyOut, ref refSatTempVaporOut, mRefrigerant);
                                TOut = refDensityOut;
                                qOut = refEnthalpyOut;
                                DensityOut = refSpecificVolOut;
                            }
                        }

                        // Condensate from the humidity-ratio drop the callback left.
                        Condensate = MassflowRateAir * (HRAirIn - HRAirOut);

                        hfg = 0.0;
                        if (thIn1 < 273.16)
                            hfg = mBriterioProps.hfgWaterSubZero(thIn1);
                        else
                            hfg = mBriterioProps.hgT(thIn1, Refrigerant.Water) - mBriterioProps.hfT(thIn1, Refrigerant.Water);

                        LatentHeatLoad = Condensate * hfg;
                        SensibleHeatLoad = HeatLoad - LatentHeatLoad;
                        break;
                    case DehumidificationMethod.EffectivenessModel:
                        // Computes its own loads, outlet states, condensate and humidity.
                        DehumidificationEffectivenessModel();
                        break;
                }
            }
            #endregion

        }
        
        #region Dehumidification Iterations

        #region NRaphson
        /// <summary>
        /// Residual for DehumidificationEffectivenessModel. X[0] is a trial temperature for
        /// saturated-air enthalpy at 101325 Pa, which with mi_s_refin gives a saturated-enthalpy
        /// slope. An ε-NTU relation is applied to the potential hAirIn − mi_s_refin. The new tube
        /// outlet enthalpy goes into mh_refout, and the residual is its relative change from the
        /// value stored by the previous call.
        /// </summary>
        private NLSCompResult DehumEffectivenessTref_Eval(Int32 n, Int32 m, double[] X, double[] r)
        {
            double ColEFF, EXELE, Qsen, hrefout, WTW;

            double tTubeTemperatureIn = X[0];
            double href_out = mh_refout;
            double[] t_hR222 = new double[3];
            double[] t_hR222a = new double[15];
            double alpha;

            if (mRefTwoPhase)
            {
                WTW = mAirProperties.h_TPRH(tTubeTemperatureIn, 101325.0, 100.0, UnitSystem.SI);
                // Slope of saturated-air enthalpy over temperature. Example: 10000 J/kg across 5 K
                // gives 2000 J/kg·K.
                hrefout = (mi_s_refin - WTW) / (TIn - tTubeTemperatureIn);
                // The two-phase form uses 1e3 where the single-phase form uses mCpRef. alpha is
                // reset to 0 after ColEFF, so the effectiveness below becomes 1 − exp(−ColEFF).
                alpha = MassflowRateAir / (MassflowRate * (1e3 / hrefout));
                // Combined NTU mNtu_air/(1 + alpha·mNtu_air/mNtu_ref). Example: 1, 2 and alpha 0.5
                // give 1/1.25 = 0.8.
                ColEFF = mNtu_air / (1 + alpha * (mNtu_air / mNtu_ref));
                alpha = 0.0;
            }
            else
            {
                // note: hrefout is actually htu,ref as originally written in the NTU method
                WTW = mAirProperties.h_TPRH(tTubeTemperatureIn, 101325.0, 100.0, UnitSystem.SI);
                hrefout = (mi_s_refin - WTW) / (TIn - tTubeTemperatureIn);
                alpha = MassflowRateAir / (MassflowRate * (mCpRef / hrefout));

                ColEFF = mNtu_air / (1 + alpha * (mNtu_air / mNtu_ref));
            }
            // Counterflow-form effectiveness. Example: NTU 0.8 and alpha 0.5 give
            // (1−e^−0.4)/(1−0.5e^−0.4) = 0.330/0.665 ≈ 0.496.
            EXELE = (1 - Math.Exp(-ColEFF * (1 - alpha))) / (1 - alpha * Math.Exp(-ColEFF * (1 - alpha)));

            // The load comes from the enthalpy potential and is stored as the new outlet enthalpy
            // for the next comparison.
            Qsen = EXELE * MassflowRateAir * (hAirIn - mi_s_refin);
            mh_refout = Qsen / MassflowRate + hIn;

            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                t_hR222[0] = mh_refout / 1e3;
                t_hR222[1] = POut / 1e5;
                t_hR222[2] = mNH3massfrac2;

                mT_refout = t_hR222a[CEEEAWMIX.BulkT];
            }
            else if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                mT_refout = TIn + Qsen / (MassflowRate * mCpRef);//5.
            else
                mT_refout = 0.0;

            // Driving this to zero makes mh_refout a fixed point of the update.
            r[0] = Math.Abs(href_out - mh_refout) / href_out;//4. assumed hro

            return NLSCompResult.RegularReturn;
        }

        /// <summary>
        /// Same model as DehumEffectivenessTref_Eval. Here the residual is the absolute gap, in
        /// kelvin, between the trial temperature and the outlet temperature flashed from the new
        /// enthalpy, rather than a change in stored enthalpy.
        /// </summary>
        private NLSCompResult DehumEffectivenessTref_Eval_Old(Int32 n, Int32 m, double[] X, double[] r)
        {
            double ColEFF, EXELE, Qsen, hrefout;

            double tTubeTemperatureIn = X[0];
            double[] t_hR222 = new double[3];
            double[] t_hR222a = new double[15];
            double alpha;

            if (mRefTwoPhase)
            {
                double WTW = mAirProperties.h_TPRH(tTubeTemperatureIn, 101325.0, 100.0, UnitSystem.SI);

                hrefout = (mi_s_refin - WTW) / (TIn - tTubeTemperatureIn);
                alpha = MassflowRateAir / (MassflowRate * (1e3 / hrefout));
                ColEFF = mNtu_air / (1 + alpha * (mNtu_air / mNtu_ref));
                alpha = 0.0;
            }
            else
            {
                // note: hrefout is actually htu,ref as originally written in the NTU method
                double WTW = mAirProperties.h_TPRH(tTubeTemperatureIn, 101325.0, 100.0, UnitSystem.SI);

                hrefout = (mi_s_refin - WTW) / (TIn - tTubeTemperatureIn);
                alpha = MassflowRateAir / (MassflowRate * (mCpRef / hrefout));

                ColEFF = mNtu_air / (1 + alpha * (mNtu_air / mNtu_ref));
            }
            EXELE = (1 - Math.Exp(-ColEFF * (1 - alpha))) / (1 - alpha * Math.Exp(-ColEFF * (1 - alpha)));

            Qsen = EXELE * MassflowRateAir * (hAirIn - mi_s_refin);
            mh_refout = Qsen / MassflowRate + hIn;

            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                t_hR222[0] = mh_refout / 1e3;
                t_hR222[1] = POut / 1e5;
                t_hR222[2] = mNH3massfrac2;

                mT_refout = t_hR222a[CEEEAWMIX.BulkT];
            }
            else if (BRITERIOProps.IsGlycol(mRefrigerant) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                mT_refout = TIn + Qsen / (MassflowRate * mCpRef);//5.
            else
            {
                double d2 = 0.0;
                double d3 = 0.0;
                double d4 = 0.0;
                mT_refout = 0.0;
                mBriterioProps.PhFlashCp(POut, mh_refout, ref mT_refout, ref d2, ref d3, ref d4, mRefrigerant);
            }
            r[0] = Math.Abs(tTubeTemperatureIn - mT_refout);
            return NLSCompResult.RegularReturn;
        }
        #endregion

        #region E-NTU
        /// <summary>
        /// Effectiveness-NTU wet-coil model. It sets up the NTUs and shared fields and solves for
        /// mh_refout with Newton. If Newton does not return a regular result, it falls back to a
        /// golden search between TIn and TAirIn. From the result it derives the load, tube outlet
        /// state, air outlet enthalpy, surface and air outlet temperatures, humidity ratio,
        /// condensate and relative humidity.
        /// </summary>
        private void DehumidificationEffectivenessModel()
        {
            double tDensityOut = 0.0;
            double tTemperatureOut = 0.0;
            double tQualityOut = 0.0;
            double tCpOut = 0.0;
            double dum_3, dum_5, dum_6, dum_7;

            // Seeds the stored enthalpy that the first callback evaluation compares against.
            mh_refout = hOut;
            // Saturated-air enthalpy at the tube inlet temperature, the fixed end of the
            // callback's slope.
            mi_s_refin = mAirProperties.h_TPRH(TIn, PAirIn, 100, UnitSystem.SI);

            mNH3massfrac2 = mAssumedWaterContent;

            // for two-phase refrigerant correlation
            // note: hrefout is actually htu,ref as originally written in the NTU method

            if (qIn < 1.0 && qIn > 0.0)
            {
                // A two-phase inlet uses 1e3 as capacity per unit flow, matching the callback;
                // single-phase uses mCpRef. Example: U 2000, Ai 0.03 and flow 0.01 give 60/10 = 6.
                dum_3 = MassflowRate * 1.0e3;
                dum_7 = mU_ph * mSegmentAi;
                mNtu_ref = dum_7 / dum_3;
                mRefTwoPhase = true;
            }
            else//for single-phase refrigerant correlations
            {
                dum_3 = MassflowRate * mCpRef;
                dum_7 = mU_ph * mSegmentAi;
                mNtu_ref = dum_7 / dum_3;
                mRefTwoPhase = false;
            }

            dum_5 = MassflowRateAir * mCpAir;
            // Air NTU uses the effective finned outer area.
            dum_6 = mAHTC * FinEffectiveness * FinRatio * mSegmentAp;//tube out only
            mNtu_air = dum_6 / dum_5;

            double x1 = 0.0;
            double x2 = 0.0;

            NL1DSolvers nl1Dsolver = new NL1DSolvers();
            Newton newton = new Newton();
            double[] tGuess = new double[] { 0.5 * (TAirIn + TIn) };
            // Newton starts from the midpoint of the air and tube inlet temperatures.
            NLSCompResult tResult = newton.Solve(1, tGuess, DehumEffectivenessTref_Eval);
            if (tResult != NLSCompResult.RegularReturn)
            {
                nl1Dsolver.SetMaxIterations(DeHumIterMax);
                nl1Dsolver.SetTOLX(1e-5);
                nl1Dsolver.SetTOLF(DeHumError);
                nl1Dsolver.SolveGolden(TIn, 0.5 * (TAirIn + TIn), TAirIn, ref x1, ref x2, DehumEffectivenessTref_Eval);
            }

            // The result is read from the field the callback last wrote, not from the solver's
            // variable.
            hOut = mh_refout;
            HeatLoad = MassflowRate * (hOut - hIn);
            hAirOut = hAirIn - HeatLoad / MassflowRateAir;

            if (mRefrigerant != Refrigerant.NH3H2O)
            {
                if ((BRITERIOProps.IsGlycol(mRefrigerant)) || (BRITERIOProps.IsUserRefrigerant(mRefrigerant)) || (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant)))
                {
                    TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                    qOut = -1;
                }
                else
                {
                    mBriterioProps.PhFlashCp(POut, hOut, ref tTemperatureOut, ref tDensityOut, ref tQualityOut, ref tCpOut, mRefrigerant);
                    TOut = tTemperatureOut;
                    qOut = tQualityOut;
                    DensityOut = tDensityOut;
                }
            }

            // saturated air enthalpy at the effective surface temperature
            double TAA = hAirIn + (hAirOut - hAirIn) / (1.0 - Math.Exp(-mNtu_air));
            // TAA (above) is the saturated enthalpy at an effective surface: hAirIn + (hAirOut −
            // hAirIn)/(1 − e^−Ntu). Example: 50000, 42000 and Ntu 1 give 37344. Bisection between
            // TIn and TAirIn finds the temperature with that saturated enthalpy, to a relative
            // 1e-4 or 101 steps, relying on saturated enthalpy rising with temperature.
            double tRelHumidity = 100.0;
            double tUpper = TAirIn;
            double tLower = TIn;
            double CA = 0.0;
            Int32 tMaxIter = HTC2phIterMax;
            double tTolerance = 1e-4;
            double TB = 10.0;
            double tDetAir = 0.0;
            Int32 Ac;
            for (Ac = 0; Ac <= tMaxIter && (TB >= tTolerance); Ac++)
            {
                CA = 0.5 * (tLower + tUpper);

                tDetAir = mAirProperties.h_TPRH(CA, PAirIn, tRelHumidity, UnitSystem.SI);
                if (tDetAir <= TAA)
                {
                    tLower = CA;
                }
                else
                {
                    tUpper = CA;
                }
                TB = Math.Abs(tDetAir - TAA) / TAA;
            }
            // Air temperature decays toward the surface. Example: surface 280, inlet 300 and Ntu 1
            // give 280 + 20·0.368 = 287.4.
            double tSurfaceTemperature = CA;
            TAirOut = tSurfaceTemperature + (TAirIn - tSurfaceTemperature) * Math.Exp(-mNtu_air);

            SensibleHeatLoad = MassflowRateAir * mCpAir * (TAirIn - TAirOut);
            // Latent load is whatever the total exceeds the sensible part by.
            LatentHeatLoad = HeatLoad - SensibleHeatLoad;

            // humidity ratio at the air outlet from the outlet enthalpy
            double tHRUpper = HRAirIn;
            // Bisection on humidity ratio in [0, HRAirIn] for the value whose enthalpy at TAirOut
            // matches hAirOut. TB is reset above tolerance so the loop runs.
            double tHRLower = 0.0;
            double tHRMid = 0.0;
            double tEnthalpy = 0.0;
            TB = tTolerance + 1.0;
            for (int iter = 0; iter <= tMaxIter && (TB >= tTolerance); iter++)
            {
                tHRMid = 0.5 * (tHRUpper + tHRLower);
                tEnthalpy = mAirProperties.h_TW(TAirOut, tHRMid, UnitSystem.SI);
                if (tEnthalpy <= hAirOut)
                {
                    tHRLower = tHRMid;
                }
                else
                {
                    tHRUpper = tHRMid;
                }
                TB = Math.Abs(tEnthalpy - hAirOut) / hAirOut;
            }
            HRAirOut = tHRMid;
            // Condensate is the humidity-ratio drop times air flow.
            Condensate = (HRAirIn - HRAirOut) * MassflowRateAir;

            RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
        }


        /// <summary>
        /// Hybrid-solver residual for a two-phase inlet, where X[0] is a trial film surface
        /// temperature. Humidity ratio and dry-bulb approach their values at that temperature
        /// exponentially with the air NTU, the moisture exponent scaled by the correction factor.
        /// The sensible-plus-latent load is carried inward through tube film, wall and water film
        /// to rebuild a surface temperature, and the relative gap is returned. Segment outputs are
        /// written on every call.
        /// </summary>
        private NLSCompResult Dehum2Ph(Int32 n, Int32 m, double[] X, double[] r)
        {
            double thf = X[0];
            double hfg;

            if (thf > 273.16)
                hfg = mBriterioProps.hgT(thf, Refrigerant.Water) - mBriterioProps.hfT(thf, Refrigerant.Water);
            else
                hfg = mBriterioProps.hfgWaterSubZero(thf);//evaluated near freezing point

            double Tf_inf = mAirProperties.W_TPRH(thf, PAirIn, 100.0, UnitSystem.SI);
            // Example: HRAirIn 0.010, surface saturation 0.006 and exponent 1 give 0.010 −
            // 0.004·0.632 = 0.00747.
            double wf_inf = HRAirIn - (HRAirIn - Tf_inf) * (1.0 - Math.Exp(-1.0 * mWaterMassTransferCorrectionFactor * mAHTC * FinEffectiveness * FinRatio * mSegmentAp / (mCpAir * MassflowRateAir)));
            double Td_a = TAirIn - (TAirIn - thf) * (1.0 - Math.Exp(-1.0 * mAHTC * FinEffectiveness * FinRatio * mSegmentAp / (mCpAir * MassflowRateAir)));
            // Total load is the sensible part, cp·ΔT, plus condensed water times latent heat.
            double TAO = MassflowRateAir * mCpAir * (TAirIn - Td_a) + MassflowRateAir * (HRAirIn - wf_inf) * hfg;//11

            // Condensate per unit effective outer area, divided by fin depth, gives the film
            // loading.
            double qwres = MassflowRateAir * (HRAirIn - wf_inf) / (mSegmentAp * FinEffectiveness * FinRatio);
            double dsegDw = mFinDepth;
            double tau = qwres / dsegDw;

            double muWater = 0.0;
            double rhoWater = 0.0;
            double kWater = 0.0;

            // Water properties at 101325 Pa and the trial temperature feed a film thickness of
            // 1.082·(μτ/(gρ²))^(1/3), with g 9.81.
            mBriterioProps.TransPT(101325.0, thf, ref rhoWater, ref muWater, ref kWater, Refrigerant.Water);

            // water film thickness
            double C1_half = 1.082 * Math.Pow((muWater * tau / (9.81 * Math.Pow(rhoWater, 2.0))), 1.0 / 3.0);

            // The two-phase HTC is re-evaluated at this load's flux. The tube temperature then
            // steps up by Q/(U·Ai), by the wall resistance and by the film conduction to reach the
            // film surface.
            mRefHtcDpInputs.HeatFlux = Math.Abs(TAO) / mSegmentAi;
            mU_ph = mCorrelations.GetRTPHTC(mRefHtcDpInputs);
            double Tn = TAO / (mU_ph * mSegmentAi) + TIn;
            double Tr1 = TAO * mMaterialThermalR / mSegmentAi + Tn;
            double Tf1 = TAO * C1_half / (kWater * mSegmentAp * FinEffectiveness * FinRatio) + Tr1;

            // Relative gap between the rebuilt and trial surface temperatures.
            r[0] = Math.Abs(Tf1 - thf) / Tf1;//15 use this to iterate on
            HeatLoad = TAO;
            TAirOut = Td_a;
            hOut = TAO / MassflowRate + hIn;
            Condensate = MassflowRateAir * (HRAirIn - wf_inf);
            HRAirOut = wf_inf;
            RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
            hAirOut = mAirProperties.h_TW(TAirOut, HRAirOut, UnitSystem.SI); //8
            return NLSCompResult.RegularReturn;
        }

        /// <summary>
        /// Single-phase counterpart of Dehum2Ph. The tube outlet temperature comes from the load at
        /// mCpRef, and TOut is written too.
        /// </summary>
        private NLSCompResult Dehum1Ph(Int32 n, Int32 m, double[] X, double[] r)
        {
            double hfg;
            double tRefTemperatureOut;
            double thf = X[0];
            if (thf > 273.16)
                hfg = mBriterioProps.hgT(thf, Refrigerant.Water) - mBriterioProps.hfT(thf, Refrigerant.Water);
            else
                hfg = mBriterioProps.hfgWaterSubZero(thf);//evaluated near freezing point

            double Tf_inf = mAirProperties.W_TPRH(thf, PAirIn, 100.0, UnitSystem.SI);
            double wf_inf = HRAirIn - (HRAirIn - Tf_inf) * (1.0 - Math.Exp(-1.0 * mWaterMassTransferCorrectionFactor * mAHTC * FinEffectiveness * FinRatio * mSegmentAp / (mCpAir * MassflowRateAir)));
            double Td_a = TAirIn - (TAirIn - thf) * (1.0 - Math.Exp(-1.0 * mAHTC * FinEffectiveness * FinRatio * mSegmentAp / (mCpAir * MassflowRateAir)));
            double TAO = MassflowRateAir * mCpAir * (TAirIn - Td_a) + MassflowRateAir * (HRAirIn - wf_inf) * hfg;//11

            double qwres = MassflowRateAir * (HRAirIn - wf_inf) / (mSegmentAp * FinEffectiveness * FinRatio);
            double dsegDw = mFinDepth;
            double tau = qwres / dsegDw;

            double muWater = 0.0;
            double rhoWater = 0.0;
            double kWater = 0.0;

            mBriterioProps.TransPT(101325.0, thf, ref rhoWater, ref muWater, ref kWater, Refrigerant.Water);

            // water film thickness
            double C1_half = 1.082 * Math.Pow((muWater * tau / (9.81 * Math.Pow(rhoWater, 2.0))), 1.0 / 3.0);

            if (mRefrigerant == Refrigerant.Air)
            {
                double thmXTubeInPtr2 = mAirProperties.W_TPRH(TIn, PIn, 100.0, UnitSystem.SI);
                double thmXTubeOutPtr2 = mAirProperties.W_TPRH(TIn - 1.0, PIn, 100.0, UnitSystem.SI);
                mAirProperties.h_TW(TIn, thmXTubeInPtr2, UnitSystem.SI);
                mAirProperties.h_TW(TIn - 1.0, thmXTubeOutPtr2, UnitSystem.SI);
                mCpRef = (MassflowRate * mCpRef + Math.Abs(thmXTubeOutPtr2 - thmXTubeInPtr2) * 2256e3) / MassflowRate;
                mCpRef = 21247.0;
            }

            // Tube outlet temperature follows from the load at constant specific heat.
            tRefTemperatureOut = TAO / (MassflowRate * mCpRef) + TIn;

            // Inner surface reference: (Tout·e − Tin)/(e − 1). Example: Tin 280 and Tout 285 give
            // (774.71 − 280)/1.718 ≈ 287.9.
            double Tn = (tRefTemperatureOut * Math.Exp(1.0) - TIn) / (Math.Exp(1.0) - 1.0);
            double Tr1 = TAO * mMaterialThermalR / mSegmentAi + Tn;
            double Tf1 = TAO * C1_half / (kWater * mSegmentAp * FinEffectiveness * FinRatio) + Tr1;

            r[0] = Math.Abs(Tf1 - thf) / Tf1;

            HeatLoad = TAO;
            TAirOut = Td_a;
            TOut = tRefTemperatureOut;
            hOut = TAO / MassflowRate + hIn;
            Condensate = MassflowRateAir * (HRAirIn - wf_inf);
            HRAirOut = wf_inf;
            RHAirOut = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
            hAirOut = mAirProperties.h_TW(TAirOut, HRAirOut, UnitSystem.SI); //8
            return NLSCompResult.RegularReturn;
        }
        #endregion

        /// <summary>
        /// Overall coefficient on the inner area for a wet surface, summing five terms: tube film,
        /// wall, contact, water-film conduction referred from effective outer to inner area, and an
        /// air term. The air term's coefficient is raised by 1 + ΔW·hfg/(cp·ΔT). Example: ΔW 0.004,
        /// hfg 2.45e6, cp 1006 and ΔT 10 give a factor of 1.974. The parameters shadow the
        /// like-named fields.
        /// </summary>
        private double GetOverallInnerUWaterFilm(double mU_ph, double mMaterialThermalR, double mContactR, double mFoulingR, double mWaterTh, double mkWater, double TWater, double hfg, double HRWater)
        {
            double i1 = 1 / mU_ph;
            double i2 = mMaterialThermalR;
            double i3 = mContactR;
            double i4 = (mSegmentAi * mWaterTh) / (FinEffectiveness * mSegmentAp * FinRatio * mkWater);
            double i5 = (mSegmentAi) / (mAHTC * (1.0 + (HRAirIn - HRWater) * (hfg / (mCpAir * (TAirIn - TWater)))) * (mSegmentAp * FinRatio * FinEffectiveness));
            double i6 = i1 + i2 + i3 + i4 + i5;// total thermal resistance referred to the inner area
            return (1 / i6);
        }

        #endregion

        #endregion

    }
}
