/*
 * Models one tube segment of a finned-tube heat exchanger, with refrigerant inside the tube, a
 * secondary fluid (usually air) outside, and wall conduction to neighbouring tubes listed in
 * mNaybur. SetTFSegmentInputs and the SegmentData setter copy geometry and fluid properties and
 * derive the wall resistance, areas and cross-section. HOut_1ph and HOut_2ph solve a 4x4 linear
 * energy balance for a fraction of the segment length. SubdivideSegmentPhase1 and
 * SubdivideSegmentPhase2 use GoldSat to find where the refrigerant reaches saturation, then store
 * the sub-lengths and reference states that CalculateCharge later reads. UpdateOutletProperties
 * flashes the outlet state and, when the wall is below the air dew point, searches for a wet-wall
 * temperature with Twres.
 */
using System;
using System.Collections.Generic;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.FenreRix;
using MELTEREN.Units;
namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Many members used here (Length, mNaybur, FPI, TWall, MassflowRate, mCpRef, mAHTC and the
    /// inlet/outlet state properties) are inherited and must be filled before the heat-transfer
    /// methods run.
    /// </summary>
    public class HXTFGenResSegment : HXTFConductionSegment
    {
        /*Load Calculation*/
        public const double HeatLoadMin = 1.0e-3;   //HeatLoad
        /// <summary>
        /// The HOut_2ph loop continues while counter &lt;= 100, so it can make up to 101 passes.
        /// </summary>
        public const int HTC2phIterMax = 100;       //Max iteration number for 2 phase HTC
        /// <summary>
        /// The dehumidification loop tests counter &lt;= 200, so it can run up to 201
        /// golden-section steps.
        /// </summary>
        public const int DeHumIterMax = 200;        //Max iteration number for dehumidification
        /// <summary>
        /// Compared against the absolute value returned by Twres, which is a difference of
        /// temperatures.
        /// </summary>
        public const double DeHumError = 0.1;        //Convergence error for the wall temperature residual in dehumidification 
	    public const double TwsError = 1.0;           //Convergence error for Tw and Ts in deshumidification

        /// <summary>
        /// Set only through the SegmentData property, which also recomputes the derived geometry.
        /// </summary>
        protected IHXTFSegmentInputData mSegmentData;
        protected double mTubeID;
        protected double mTubeOD;
        protected bool mSegmentHasPhaseChange;
        protected double mSegmentVolume;
        /// <summary>
        /// The sub-segment meaning depends on the path. In SubdivideSegmentPhase1, mLength1 is
        /// single-phase inlet flow, mLength2 is two-phase and mLength3 is any single-phase flow
        /// after that. In SubdivideSegmentPhase2, mLength1 is two-phase, mLength2 is single-phase
        /// and mLength3 is left as it was.
        /// </summary>
        protected double mLength1; //length of the first sub-segment
        protected double mLength2; //length of the second sub-segment
        protected double mLength3; //length of the third sub-segment
        /// <summary>
        /// Pressure, enthalpy and temperature at the end of the first sub-segment. They are the
        /// inlet state of the second sub-segment and are used by CalculateCharge for densities.
        /// </summary>
        protected double mPRef1;
        protected double mhRef1;
        protected double mTRef1;
        /// <summary>
        /// Pressure, enthalpy and temperature at the end of the second sub-segment. They are set
        /// only when SubdivideSegmentPhase1 finds a second phase boundary.
        /// </summary>
        protected double mPRef2;
        protected double mhRef2;
        protected double mTRef2;
        protected double mTubeSurfaceRoughness;

        protected double mRHTC; //Return bend HTC (NTU method only)

        /// <summary>
        /// Per-phase lengths mapped from mLength1..3 according to the inlet phase.
        /// </summary>
        protected double mSegLengthLiquid;
        protected double mSegLength2Phase;
        protected double mSegLengthVapor; 
        /// <summary>
        /// Kept equal to mSegmentHasPhaseChange; both are set true together by the subdivision
        /// methods.
        /// </summary>
        protected bool SegmentHasPhaseChange;

        /*Added for PC-CO2 calculation: 11/13/14 XX*/
        protected double mNH3MassFraction;  //Ammonia mass fraction
        /// <summary>
        /// Filled from SegmentData and copied into both correlation input structs.
        /// </summary>
        protected double mPCrit;            //Critical Pressure for CO2
        protected double mTCrit;            //Critical Temperature for CO2
        protected double mrhoCrit;          //Critical Density for CO2
        
        /* subdivide segment model only at the first row */
        protected bool mUseSubdividedSegmentModel = false;
        
        //Reusable structs to pass data back and forth between this class and the RefrigerantHTCDP class
        protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();
        /// <summary>
        /// Both structs are long-lived and are mutated in place by many methods. Values such as
        /// HeatFlux, SegmentLength and the property fields therefore carry over from one call to
        /// the next unless overwritten.
        /// </summary>
        protected RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();
        public HXTFGenResSegment() : base()
        {}
        /// <summary>
        /// Runs SetSegmentInputs first, then the SegmentData setter, which derives most values. It
        /// then repeats the area and resistance derivation and adds what the setter does not set:
        /// hydraulic diameter, roughness, and the port area and diameter in both input structs.
        /// Areas use Length as it stands at this call. It always returns true.
        /// </summary>
        public bool SetTFSegmentInputs(IHXTFSegmentInputData segmentInputs)
        {
            // The SegmentData assignment below also sets mPCrit, mTCrit and mrhoCrit, which must
            // happen before they are copied into the input structs further down.
            SetSegmentInputs(segmentInputs);
            this.SegmentData = segmentInputs;
            this.mCorrelations = segmentInputs.Correlations;
            this.mBriterioProps = segmentInputs.RefrigerantProperties;
            this.mRefrigerant = segmentInputs.Refrigerant;
            this.mAirRef = segmentInputs.SecondaryFluid;
            this.mFoulingR = segmentInputs.FoulingResistance;
            this.mTubeSurfaceRoughness = segmentInputs.TubeSurfaceRoughness;
            
            mTubeID = segmentInputs.TubeID;
            mTubeOD = segmentInputs.TubeOD;
            // The inner diameter is used directly as the hydraulic diameter of a round tube.
            mTubeHydraulicDiameter = segmentInputs.TubeID;

            // The wall thickness is half the diameter difference, and mMaterialThermalR is
            // thickness divided by conductivity, a resistance per unit area. For example, OD
            // 0.0095 and ID 0.0087 give 0.0004 m; with k = 400 that is 1e-6 m2K/W.
            double Wall = 0.5 * (mTubeOD - mTubeID);
            mMaterialThermalR = Wall / mSegmentData.TubeThermalConductivity;
            
            // These are the bare inner and outer surface areas of the full segment length; fin
            // area is added later through FinRatio.
            mSegmentAi = Math.PI * mTubeID * Length;
            mSegmentAp = Math.PI * mTubeOD * Length;

            /*Modified for immerged: 11/13/14 XX*/
            mCrossA = Math.PI*Math.Pow(mTubeID,2.0)/4.0;
            // The circular flow cross-section is pi*ID^2/4; for ID 0.008 m this is about 5.03e-5
            // m2. Volume is that area times the full segment length.
            mSegmentVolume = mCrossA * Length;

            /*Modified for CO2 calculation: 11/13/14 XX*/
            mRefHTCInputs.PressureCritical = mPCrit;
            // The critical-point values just set by SegmentData are copied into both input
            // structs. The port area and diameter are also copied, which the setter alone does not
            // do.
            mRefHTCInputs.TemperatureCritical = mTCrit;
            mRefHTCInputs.DensityCritical = mrhoCrit;
            mRefDPInputs.PressureCritical = mPCrit;
            mRefDPInputs.TemperatureCritical = mTCrit;
            mRefDPInputs.DensityCritical = mrhoCrit;
            mRefDPInputs.TubePortCrossSectionArea = mCrossA;
            mRefHTCInputs.TubePortCrossSectionArea = mCrossA;
            mRefDPInputs.TubePortHydraulicDiameter = mTubeID;
            mRefHTCInputs.TubePortHydraulicDiameter = mTubeID;
            
            return true;
        }
        /// <summary>
        /// Assigning this property recomputes the wall resistance, areas, cross-section and volume
        /// from the new data using the current Length. Length must therefore be set before this
        /// property is assigned.
        /// </summary>
        public IHXTFSegmentInputData SegmentData
        {
            get { return mSegmentData; }

            set
            {
                mSegmentData = value;
                this.mAirProperties = mSegmentData.AirProperties;
                mTubeID = mSegmentData.TubeID;
                mTubeOD = mSegmentData.TubeOD;

                mContactR = mSegmentData.FinContactResistance;
                mFoulingR = mSegmentData.FoulingResistance;

                FinRatio = mSegmentData.FinRatio;
                mBriterioProps = mSegmentData.RefrigerantProperties;
                mRefrigerant = mSegmentData.Refrigerant;
                mAirProperties = mSegmentData.AirProperties;
                mCorrelations = mSegmentData.Correlations;

                mrhoCrit = mSegmentData.rhoCrit;
                mPCrit = mSegmentData.PCrit;
                mTCrit = mSegmentData.TCrit;
                
                // Same thickness/conductivity per-area resistance as in SetTFSegmentInputs.
                double Wall = 0.5 * (mTubeOD - mTubeID);
                mMaterialThermalR = Wall / mSegmentData.TubeThermalConductivity;

                mSegmentAi = Math.PI * mTubeID * Length;
                mSegmentAp = Math.PI * mTubeOD * Length;

                /*Modified for immerged: 11/13/14 XX*/
                mCrossA = Math.PI*Math.Pow(mTubeID,2.0)/4.0;
                // The setter does not copy mCrossA or the tube diameter into the input structs;
                // only SetTFSegmentInputs does that.
                mSegmentVolume = mCrossA * Length;

                /*Modified for CO2 calculation: 11/13/14 XX*/
                mRefHTCInputs.PressureCritical = mPCrit;
                mRefHTCInputs.TemperatureCritical = mTCrit;
                mRefHTCInputs.DensityCritical = mrhoCrit;
                mRefDPInputs.PressureCritical = mPCrit;
                mRefDPInputs.TemperatureCritical = mTCrit;
                mRefDPInputs.DensityCritical = mrhoCrit;
            }
        }
        
        /*Modified for PC-CO2: 11/13/14 XX*/
        protected virtual double CalculateCharge()
        {
            // Returns the refrigerant mass in the segment and splits it into RLCharge (liquid),
            // RVCharge (vapor) and RTPCharge (two-phase). The branch depends on the refrigerant,
            // on whether the subdivision found a phase change, and on the inlet quality. The
            // phase-change branches read mLength1..3 and the reference states, so
            // SubdivideSegmentPhase1 or SubdivideSegmentPhase2 must have run first.
            double lrho = 0.0, vrho = 0.0;
            double lmu = 0.0, vmu = 0.0;
            double void_fraction;
            double xgP = 0.0;
            double specificVol = 0.0;
            double segmentMass = 0.0;
            VoidFractionInputs vfInputs = new VoidFractionInputs();
            
            // All three charge fields are reset, so any branch that does not assign one leaves it
            // at zero.
            this.RLCharge = this.RVCharge = this.RTPCharge = 0.0;
            
            if (this.mRefrigerant == Refrigerant.CO2)
            {
                // For CO2 the mass is inlet density times volume, and none of the three charge
                // fields is filled.
                segmentMass = this.mrhoIn * this.mSegmentVolume;
            }
            else if (this.mSegmentHasPhaseChange == false)
            {
                // A quality at or above 1, or at or below 0, is treated as single-phase, so inlet
                // density applies to the whole volume.
                if(this.qIn >= 1.0 || this.qIn <= 0.0)
                {
                    segmentMass = this.mrhoIn * this.mSegmentVolume;
                    if (this.qIn >= 1.0) { this.RVCharge = segmentMass; }
                    else if (this.qIn <= 0.0) { this.RLCharge = segmentMass; }
                }
                else
                {
                    // A two-phase inlet without phase change uses a void fraction computed at the
                    // inlet quality from saturated liquid and vapor properties at PIn.
                    vfInputs.TubeID = this.SegmentData.TubeID;
                    vfInputs.MassFlowRate = Math.Abs(this.MassflowRate);
                    vfInputs.Quality = this.qIn;

                    HXSegment.CalculateTransfP(this.mBriterioProps, this.mRefrigerant, this.PIn, ref xgP, ref lrho, ref lmu, ref specificVol);
                    vfInputs.LiquidDensity = lrho;
                    vfInputs.LiquidViscosity = lmu;
                    HXSegment.CalculateTransgP(this.mBriterioProps, this.mRefrigerant, this.PIn, ref xgP, ref vrho, ref vmu, ref specificVol);
                    vfInputs.VaporDensity = vrho;
                    vfInputs.VaporViscosity = vmu;
                    vfInputs.SurfaceTension = this.mBriterioProps.SigmaTrho(this.TIn, vfInputs.LiquidDensity, this.mRefrigerant);
                    void_fraction = this.mCorrelations.GetVoidFraction(vfInputs);
                    // lrho and vrho are reused here to hold masses, not densities. For example,
                    // void 0.8, liquid 1200 kg/m3, vapor 40 kg/m3 and volume 1e-5 m3 give 0.0024 +
                    // 0.00032 = 0.00272 kg.
                    lrho = (1.0 - void_fraction) * vfInputs.LiquidDensity * this.mSegmentVolume;
                    vrho = void_fraction * vfInputs.VaporDensity * this.mSegmentVolume;
                    segmentMass = lrho + vrho;
                    this.RTPCharge = segmentMass;
                }
            }
            else
            {
                // The phase-change branches use the sub-lengths found by the subdivision methods.
                vfInputs.TubeID = this.SegmentData.TubeID;
                vfInputs.MassFlowRate = Math.Abs(this.MassflowRate);

                if(this.qIn >= 1.0 || this.qIn <= 0.0)
                {
                    // The first sub-length holds single-phase fluid at inlet density.
                    segmentMass = this.mrhoIn * this.mLength1 * this.mCrossA;
                    if (this.qIn >= 1.0) 
                    { 
                        // The two-phase sub-length uses a fixed quality for the void-fraction
                        // correlation: 0.99 after a vapor inlet and 0.01 after a liquid inlet.
                        vfInputs.Quality = 0.99;
                        this.RVCharge = segmentMass;
                    }
                    else
                    {
                        vfInputs.Quality = 0.01;
                        this.RLCharge = segmentMass;
                    }
                    // Saturated properties are taken at mPRef1, the pressure at the end of the
                    // first sub-length.
                    vfInputs.LiquidDensity = this.mBriterioProps.rhofP(this.mPRef1, this.mRefrigerant);
                    vfInputs.VaporDensity = this.mBriterioProps.rhogP(this.mPRef1, this.mRefrigerant);
                    vfInputs.LiquidViscosity = this.mBriterioProps.mufP(this.mPRef1, this.mRefrigerant);
                    vfInputs.VaporViscosity = this.mBriterioProps.mugP(this.mPRef1, this.mRefrigerant);
                    vfInputs.SurfaceTension = this.mBriterioProps.SigmaTrho(this.mTRef1, vfInputs.LiquidDensity, this.mRefrigerant);
                    void_fraction = this.mCorrelations.GetVoidFraction(vfInputs);
                    // The two-phase mass is split as in the no-phase-change branch, over mLength2
                    // instead of the full volume.
                    lrho = (1.0 - void_fraction) * vfInputs.LiquidDensity * this.mLength2 * this.mCrossA;
                    vrho = void_fraction * vfInputs.VaporDensity * this.mLength2 * this.mCrossA;
                    segmentMass += lrho + vrho;
                    this.RTPCharge = lrho + vrho;
                    // A third sub-length exists only when SubdivideSegmentPhase1 found a second
                    // phase boundary; otherwise mLength3 is zero.
                    if (this.mLength3 > 0.0)
                    {
                        // The density comes from the pressure and enthalpy at the end of the
                        // two-phase region.
                        double liquidrho = this.mBriterioProps.rhoPh(this.mPRef2, this.mhRef2, this.mRefrigerant);
                        double charge2 = liquidrho * this.mLength3 * this.mCrossA;
                        segmentMass += liquidrho * this.mLength3 * this.mCrossA;
                        // After a vapor inlet, the fluid past the two-phase region is liquid;
                        // after a liquid inlet, it is vapor.
                        if (this.qIn >= 1.0) { this.RLCharge += charge2; }
                        else { this.RVCharge += charge2;}
                    }
                }
                else
                {
                    // A two-phase inlet with phase change is the SubdivideSegmentPhase2 layout:
                    // mLength1 is two-phase and mLength2 is single-phase.
                    vfInputs.Quality = this.qIn;
                    this.mBriterioProps.TransfP(this.PIn, ref xgP, ref lrho, ref lmu, ref specificVol, this.mRefrigerant);
                    vfInputs.LiquidDensity = lrho;
                    vfInputs.LiquidViscosity = lmu;
                    this.mBriterioProps.TransgP(this.PIn, ref xgP, ref vrho, ref vmu, ref specificVol, this.mRefrigerant);
                    vfInputs.VaporDensity = vrho;
                    vfInputs.VaporViscosity = vmu;
                    vfInputs.SurfaceTension = this.mBriterioProps.SigmaTrho(this.TIn, vfInputs.LiquidDensity, this.mRefrigerant);
                    void_fraction = this.mCorrelations.GetVoidFraction(vfInputs);
                    // Void-fraction masses are computed over mLength1 only.
                    lrho = (1.0 - void_fraction) * vfInputs.LiquidDensity * this.mLength1 * this.mCrossA;
                    vrho = void_fraction * vfInputs.VaporDensity * this.mLength1 * this.mCrossA;
                    segmentMass = lrho + vrho;
                    this.RTPCharge = segmentMass;


                    // The single-phase remainder uses the density at mPRef1/mhRef1, the state
                    // where the two-phase region ends.
                    double outletrho = this.mBriterioProps.rhoPh(this.mPRef1, this.mhRef1, this.mRefrigerant);
                    double charge2 = outletrho * this.mLength2 * this.mCrossA;
                    segmentMass += outletrho * this.mLength2 * this.mCrossA;
                    // The outlet quality decides whether the remainder is counted as vapor or
                    // liquid charge.
                    if (this.qOut >= 1.0) { this.RVCharge = charge2; }
                    else { this.RLCharge = charge2; }
                }
            }
            
            // For CO2 this is the full-volume mass; otherwise it is the sum over all sub-lengths.
            return segmentMass;
        }
        

        /*Modified for CO2 module*/
        public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            // if inNTU[0]==1, then the segment doesn't change phase and calculation is the same
            double Exc = inNTU1ph[0];
            // Input slots are [0] the fraction of Length to model, [1] air inlet temperature, [2]
            // refrigerant inlet temperature and [3] refrigerant inlet enthalpy. Outputs are [0]
            // heat gained by the refrigerant, [1] air outlet temperature, [2] refrigerant outlet
            // temperature and [3] refrigerant outlet enthalpy. It solves four linear equations for
            // refrigerant outlet temperature, inner wall temperature, outer wall temperature and
            // air outlet temperature, using mU_ph, mCpRef, mAHTC and the neighbour conduction
            // terms. A fraction of exactly 1 marks the segment as not changing phase.
            if (Exc == 1) { this.SegmentChangesPhase = false; }
            double hRefOut;
            double QAir;
            // All areas and fin counts below scale with this sub-length; a fraction of 0.3 on a
            // 0.5 m segment gives 0.15 m.
            double SegLength = Exc * this.Length;
            double areaSS = 0.0;
            double areaRatio = 1.0;
            double Cond_K = 237.0;

            double FinsPerLength; //the # of fins in a segment as the Nayaruan considering
            double NayRatio = 1.0; //the ratio of segment which is modeled by nayaruan

            double TAirInlet = inNTU1ph[1];
            double TRefIn = inNTU1ph[2];
            double hRefIn = inNTU1ph[3];
            List<double> finsegment = new List<double>();
            // areaSS ends up as the FinTh of the last neighbour. With no neighbours it stays 0, so
            // no tube length is removed for fin footprint.
            for(int h1 = 0; h1< mNaybur.Count; h1++)
            {
                finsegment.Add(((ConductionDataGEN)mNaybur[h1]).NFin);
                areaSS = ((ConductionDataGEN)mNaybur[h1]).FinTh;
            }
            // This converts length in metres to inches and multiplies by FPI; for example, FPI 14
            // over 0.0254 m gives 14 fins.
            FinsPerLength = FPI * SegLength / (0.0254);
            

            #region Coefficients

            //Conduction paramteres between fin and tube surface: 
            double tube_wt = (mTubeOD - mTubeID) / 2;
            // Since mMaterialThermalR is thickness/conductivity, dividing the thickness by it
            // recovers the wall conductivity itself.
            double cond_seg = tube_wt / mMaterialThermalR;
            double SegLengthRev = SegLength;

            //Ao, Ai, Finsegment
            double SegmentAo = (SegLengthRev - areaSS * FinsPerLength) * Math.PI * mTubeOD;
            double SegmentAi = SegLengthRev * Math.PI * mTubeID;
            // The factor 2 counts both faces of each fin.
            double FinsegmentAo = FinsPerLength * 2 * FinSegArea * NayRatio;

            
            // C_FF is the inner film conductance in W/K, C_seg the cylindrical wall conductance
            // 2*pi*k*L/ln(OD/ID), and C_EF the outer conductance of bare tube plus fins weighted
            // by fin effectiveness.
            double C_FF = mU_ph * SegmentAi;
            double C_seg = 2 * Math.PI * cond_seg * SegLengthRev / (Math.Log(mTubeOD / mTubeID));
            double C_EF = mAHTC * SegmentAo + mAHTC * FinsegmentAo * FinEffectiveness;
            double[] C_Nay = new double[mNaybur.Count];
            double C_Nay_w;
            double Cut,Dist, Circle_Seg=0.0;
            for (int h1 = 0; h1 < mNaybur.Count; h1++)
            {
                // Only the smaller of the neighbour's fin count and this sub-length's fin count
                // takes part in neighbour conduction.
                if (finsegment[h1] < FinsPerLength)
                {
                    Cut = finsegment[h1];
                }
                else
                {
                    Cut = FinsPerLength;
                }
                // The local Dist holds the neighbour's NayFrac, a share of the circumference; the
                // divisor in C_Nay below is the neighbour's own Dist field.
                Dist = ((ConductionDataGEN)mNaybur[h1]).NayFrac;   
                // The angle is capped at pi so the chord never exceeds OD. A NayFrac of 0.25 gives
                // pi/2 and a chord of OD*sin(pi/4), about 0.707*OD; any NayFrac of 0.5 or more
                // gives the full OD.
                C_Nay_w = Dist * 2.0 * Math.PI;
                if (C_Nay_w > Math.PI) { C_Nay_w = Math.PI; }
                Circle_Seg = mTubeOD * Math.Sin(C_Nay_w/2.0);
                // The neighbour conductance is the product of the neighbour's Cut, Cond_K, the
                // chord, the fin thickness and the shared fin count, divided by the neighbour's
                // Dist.
                C_Nay[h1] = ((ConductionDataGEN)mNaybur[h1]).Cut * areaRatio * Cond_K * Circle_Seg * areaSS * Cut/((ConductionDataGEN)mNaybur[h1]).Dist;
            }
            
            //Linear Matrix solving with [A]{x}={b}
            //Matrix Replacement
            double[,] A = new double[4, 4];
            double[] b = new double[4];
 
            #endregion
            
            #region Linear Matrix [A][x]=[b]

            int rowp, colp;
            for (rowp = 0; rowp < 4; rowp++)
            {
                for (colp = 0; colp < 4; colp++)
                {
                    A[rowp, colp] = 0.0;
                }
            }
            
            // Row 0 is the exponential approach of refrigerant to the inner wall: TRefIn - Twi =
            // exp(C_FF/(m*cp)) * (TRefOut - Twi).
            A[0, 0] = Math.Exp(C_FF / (MassflowRate * mCpRef));
            A[0, 1] = 1.0 - Math.Exp(C_FF / (MassflowRate * mCpRef));

            // Row 1 says that the heat leaving the refrigerant, m*cp*(TRefIn - TRefOut), equals
            // the conduction C_seg*(Twi - Two) through the wall.
            A[1, 0] = MassflowRate * mCpRef;
            A[1, 1] = C_seg;
            A[1, 2] = -1.0 * C_seg;

            // Row 2 balances the heat conducted to the outer wall against the air temperature rise
            // over this fraction of the air flow and the conduction to neighbours at their WallT.
            A[2, 1] = -1.0 * C_seg;
            A[2, 2] = C_seg;
            for (int h1 = 0; h1 < mNaybur.Count; h1++)
            {
                A[2, 2] = A[2, 2] + C_Nay[h1];
            }
            A[2, 3] = Exc * MassflowRateAir * mCpAir;
    
            // Row 3 is the exponential approach of the air to the outer wall, with the air
            // capacity scaled by the same length fraction.
            A[3, 2] = 1.0 - Math.Exp(C_EF / (Exc * MassflowRateAir * mCpAir));
            A[3, 3] = Math.Exp(C_EF / (Exc * MassflowRateAir * mCpAir));

            // Each neighbour's C_Nay*WallT goes to the right side of row 2, because neighbour wall
            // temperatures are known inputs.
            b[0] = TRefIn;
            b[1] = MassflowRate * mCpRef * TRefIn;
            b[2] = Exc * MassflowRateAir * mCpAir * TAirInlet;
            for (int h1 = 0; h1 < mNaybur.Count; h1++)
            {
                b[2] = b[2] + C_Nay[h1] * ((ConductionDataGEN)mNaybur[h1]).WallT;
            }
            b[3] = TAirInlet;

            CEEEBLAS blasSolver = new CEEEBLAS();
            // The solution is read back from b, so the solver replaces b with x. A return of 1 is
            // only written to the console, and the values in b are used either way.
            int ret = blasSolver.SolveLU(4, 4, A, b);
            if (ret == 1) { Console.Write(ret); }

            //Solving function from BLAS for Linear Matrix
            double TRefOut = b[0];
            // The outer wall temperature is stored in the shared TWall; the subdivision methods
            // copy it into TWall1..3 right after each call.
            TWall = b[2];
            double TAirOutlet = b[3];

            // The enthalpy change comes from constant cp. For m 0.01 kg/s, cp 1000 and a 5 K rise,
            // h rises by 5000 J/kg and QAir is +50 W, positive when the refrigerant gains heat.
            hRefOut = hRefIn + mCpRef * (TRefOut - TRefIn);
            QAir = -1.0 * MassflowRate * (hRefIn - hRefOut);
            #endregion

            // These instance fields are overwritten on every call, including every trial call made
            // by GoldSat.
            this.TAirOut = TAirOutlet;
            this.TAirIn = TAirInlet;
            this.TOut = TRefOut;
            this.TIn = TRefIn;
            outNTU1ph[0] = QAir;
            outNTU1ph[1] = TAirOutlet;
            outNTU1ph[2] = TRefOut;
            outNTU1ph[3] = hRefOut;
        }
        /// <summary>
        /// Two-phase version of the same four-node balance. The refrigerant temperature is held at
        /// the inlet value, and the first unknown is outlet enthalpy instead of temperature. Input
        /// slot [4] is a heat-flux guess used for the first two-phase HTC. The heat load is
        /// iterated: each pass updates mRefHTCInputs.HeatFlux and mU_ph from the previous load.
        /// Outputs are [0] heat, [1] air outlet temperature and [3] outlet enthalpy; [2] is not
        /// written, so it keeps whatever the caller's array held.
        /// </summary>
        public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double Exc = inNTU2ph[0];
            if (Exc == 1) { this.SegmentChangesPhase = false; }
            double hRefOut = 0.0;
            double areaSS = 0.0;
            double areaRatio = 1.0;
            double Cond_K = 237.0;

            double FinsPerLength; //the # of fins in a segment as the Nayaruan considering
            double NayRatio = 1.0; //the ratio of segment which is modeled by nayaruan
          
            // All areas scale with the length fraction, as in HOut_1ph.
            double SegLength = Exc * Length;
            double TAirInlet = inNTU2ph[1];
            double TRefIn = inNTU2ph[2];
            double hRefIn = inNTU2ph[3];
            List<double> finsegment = new List<double>();
            for (int h1 = 0; h1 < mNaybur.Count; h1++)
            {
                finsegment.Add(((ConductionDataGEN)mNaybur[h1]).NFin);
                areaSS = ((ConductionDataGEN)mNaybur[h1]).FinTh;
            }
            FinsPerLength = FPI * SegLength  / (0.0254);
            #region Coefficients

            //Conduction paramteres between fin and tube surface:
            double tube_wt = (mTubeOD - mTubeID) / 2;
            double cond_seg = tube_wt / mMaterialThermalR;
            double SegLengthRev = SegLength;

            //Ao, Ai, Finsegment
            double SegmentAo = (SegLengthRev - areaSS * FinsPerLength) * Math.PI * mTubeOD;
            double SegmentAi = SegLengthRev * Math.PI * mTubeID;
            double FinsegmentAo = FinsPerLength * 2 * FinSegArea * NayRatio;

            double[] C_Nay = new double[mNaybur.Count];
            double C_Nay_w,Cut,Dist,Circle_Seg = 0.0;

            //Linear Matrix solving with [A]{x}={b}
            //Matrix Replacement
            double[,] A = new double[4, 4];
            double[] b = new double[4];

            for (int rowp = 0; rowp < 4; rowp++)
            {
                for (int colp = 0; colp < 4; colp++)
                {
                    A[rowp, colp] = 0.0;
                }
            }
 
            #endregion
            
            #region Linear Matrix [A][x]=[b]
            // The starting load is heat flux times the inner area of this fraction; mSegmentAi
            // covers the full length, hence the multiplication by Exc.
            double QNTUL = inNTU2ph[4] * Exc * mSegmentAi;
            double Qout1, Qout2, TAirOutlet = 0.0;
            double tol = 0.001;
            long counter = 0;
            do
            {
                // Qout1 holds the load that this pass's HTC is based on, for comparison with the
                // newly solved load.
                Qout1 = QNTUL;
                counter++;

                //Update HTC from the last Q guess
                mRefHTCInputs.HeatFlux = Math.Abs(Qout1) / (Exc * mSegmentAi);
                // mU_ph is replaced by the two-phase correlation on each pass, overwriting any
                // value set by the caller.
                mU_ph = this.mCorrelations.GetRTPHTC(mRefHTCInputs);


                double C_FF = mU_ph *SegmentAi ;
                double C_seg = 2 * Math.PI * cond_seg * SegLengthRev / (Math.Log(mTubeOD / mTubeID));
                double C_EF = mAHTC * SegmentAo + mAHTC * FinsegmentAo * FinEffectiveness;

                for (int h1 = 0; h1 < mNaybur.Count; h1++)
                {
                    if (finsegment[h1] < FinsPerLength) {Cut = finsegment[h1];}
                    else { Cut = FinsPerLength; }
                                      
                    Dist = ((ConductionDataGEN)mNaybur[h1]).NayFrac;
                    C_Nay_w = Dist * 2.0 * Math.PI;
                    if (C_Nay_w > Math.PI) { C_Nay_w = Math.PI; }
                    Circle_Seg = mTubeOD * Math.Sin(C_Nay_w / 2.0);
                    C_Nay[h1] = ((ConductionDataGEN)mNaybur[h1]).Cut * areaRatio * Cond_K * Circle_Seg * areaSS * Cut / ((ConductionDataGEN)mNaybur[h1]).Dist;
                }

                // Row 0: m*(hOut - hIn) = C_FF*(Twi - TRefIn), with the film heat driven by a
                // fixed refrigerant temperature. The coefficient is MassflowRate without cp
                // because the unknown is an enthalpy.
                A[0, 0] = MassflowRate;
                A[0, 1] = -1.0 * C_FF;

                // Row 1: C_FF*(Twi - TRefIn) = C_seg*(Two - Twi), so film heat equals wall
                // conduction.
                A[1, 1] = C_FF + C_seg;
                A[1, 2] = -1.0 * C_seg;

                A[2, 1] = -1.0 * C_seg;
                A[2, 2] = C_seg;
                for (int h1 = 0; h1 < mNaybur.Count; h1++)
                {
                    A[2, 2] = A[2, 2] + C_Nay[h1];
                }
                A[2, 3] = Exc * MassflowRateAir * mCpAir;

                // Row 3 is the air-side approach equation of HOut_1ph multiplied by -1.
                A[3, 2] = -1.0 + Math.Exp(C_EF / (Exc * MassflowRateAir * mCpAir));
                A[3, 3] = -1.0 * Math.Exp(C_EF / (Exc * MassflowRateAir * mCpAir));

                // As in HOut_1ph, row 2 also carries neighbour conduction to known WallT values.
                b[0] = MassflowRate * hRefIn - C_FF * TRefIn;
                b[1] = C_FF * TRefIn;
                b[2] = Exc * MassflowRateAir * mCpAir * TAirInlet;

                for (int h1 = 0; h1 < mNaybur.Count; h1++)
                {
                    b[2] = b[2] + C_Nay[h1] * ((ConductionDataGEN)mNaybur[h1]).WallT;
                }
                b[3] = -1.0 * TAirInlet;


                CEEEBLAS blasSolver = new CEEEBLAS();
                int ret = blasSolver.SolveLU(4, 4, A, b);
                if (ret == 1) { Console.Write(ret); }

                //Solving function from BLAS for Linear Matrix and return its value to the output parameter
                hRefOut = b[0];
                // TWall holds the outer wall temperature from the last pass.
                TWall = b[2];
                TAirOutlet = b[3];

                // A positive value means the refrigerant gained heat, since it is m*(hOut - hIn).
                QNTUL = -1.0 * MassflowRate * (hRefIn - hRefOut);
                // An exactly zero load is replaced so that the relative change below stays finite.
                if (QNTUL == 0.0) { QNTUL = HeatLoadMin; }
                Qout2 = QNTUL;
                // This is the relative change between passes. For 100 W followed by 100.05 W, tol
                // is 0.0005 and the loop stops at the 0.001 limit.
                tol = Math.Abs(Qout2 - Qout1) / Math.Abs(Qout2);
            }
            while (tol > 0.001 && counter <= HTC2phIterMax);
            #endregion

            // TOut is not updated here; only the air temperatures and TIn are.
            TAirOut = TAirOutlet;
            TAirIn = TAirInlet;
            TIn = TRefIn;
            outNTU2ph[0] = QNTUL;
            outNTU2ph[1] = TAirOutlet;
            outNTU2ph[3] = hRefOut;
        }
        /// <summary>
        /// Returns the mismatch between a guessed wet-wall temperature and the wall temperature
        /// implied by that guess. The method gets saturated air enthalpy at the guess, an air
        /// outlet enthalpy from the transfer number C1_2, the matching heat, a refrigerant outlet
        /// temperature, and then the mean refrigerant temperature plus heat times the resistance
        /// OutWallR2. UpdateOutletProperties minimises this value by golden-section search.
        /// </summary>
        protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2,
            double MFR_air2, double rMassFlowRate2, double NH3massfrac2,double C1_2, double OutWallR2)
        {
            double[] HAir = new double[15];
            double HairAS, hairm2, Qsw2, hs2, houtside2, resid2;
            // The enthalpy is evaluated at 100 % relative humidity, so it is the saturated air
            // enthalpy at the wall.
            double tempW = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(mBriterioProps, mAirProperties, mAirRef, PAirIn, Twguess, 100.0);

            HairAS = tempW;
            // The outlet air enthalpy uses the mean-driving-force form ((1 - C/2)*hin + C*hs)/(1 +
            // C/2). For C 0.4, hin 50000 and hs 30000 it gives (40000 + 12000)/1.2, about 43333
            // J/kg.
            hairm2 = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * HairAS) / (1.0 + 0.5 * C1_2);
            Qsw2 = MFR_air2 * (hairin2 - hairm2);
            // The refrigerant outlet enthalpy is the inlet enthalpy plus the heat taken from the
            // air per unit refrigerant flow.
            hs2 = Qsw2 / rMassFlowRate2 + hin2;
            // Despite its name, houtside2 holds the refrigerant outlet temperature in every
            // branch.
            if (this.mRefrigerant == Refrigerant.NH3H2O)
            {
                houtside2 = HAir[MELTEREN.Fluids.CEEEAWMIX.BulkT];
            }
            else if (BRITERIOProps.IsGlycol(this.mRefrigerant))
            {
                // Glycols use constant cp instead of a property call.
                houtside2 = Tin2 + Qsw2 / (rMassFlowRate2 * mCpRef);
            }
            else
            {
                // The temperature lookup uses the POut field, not the Pout2 argument.
                houtside2 = mBriterioProps.TPh(POut, hs2, mRefrigerant);
            }
            // hoseg2 is the mean of inlet and outlet refrigerant temperatures.
            double hoseg2 = 0.5 * (Tin2 + houtside2);

            // The predicted wall temperature is mean refrigerant temperature plus heat times
            // resistance. For a mean of 282 K, 500 W and 0.001 K/W it is 282.5 K; a guess of 283
            // gives a residual of 0.5.
            resid2 = OutWallR2 * Qsw2 + hoseg2;
            // An absolute value is returned, so the search minimises distance and cannot tell on
            // which side the guess lies.
            double twres = Math.Abs(resid2 - Twguess);
            return twres;
        }

        /// <summary>
        /// Splits a segment whose inlet is single-phase and whose outlet has entered the two-phase
        /// dome. GoldSat first finds the length where single-phase flow reaches saturation.
        /// HOut_2ph then runs over the rest. If the resulting outlet is outside the dome again, a
        /// second GoldSat and HOut_1ph give a third, single-phase sub-length. The method writes the
        /// lengths, reference states, wall temperatures, heat load, air outlet temperature and
        /// outlet pressure.
        /// </summary>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int twotoOne = 0;
            double QTot1 = 0, QTot2 = 0;
            double NTU_vap_i = 0;
            double tcp1_rho, tcp2;
            double TRef1 = 0;
            double overallU = 0;
            double h1 = 0, h2link = 0;
            double[] outputNTUGEN = new double[6];
            double[] goldinputNTUGEN = new double[6];
            double[] goldoutputNTUGEN = new double[6];
            double liquturb_i = 0;

            // Glycols and user refrigerants leave without changing any lengths or flags.
            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || BRITERIOProps.IsUserRefrigerant(this.mRefrigerant)) { return; }

            double fhAirOut = 0, TAO1 = 0, tcpmin1 = 0, TAO2 = 0;
            double lhrho_i = 0, lhmu_i = 0, lhtc_i = 0, cp = 0;

            // Subdivision runs only for subcritical non-CO2 refrigerants.
            if (this.mRefrigerant != Refrigerant.CO2 && this.PIn < this.mPCrit)
            {
                // The quality check reads POut and hOut already on the object, so a whole-segment
                // result must exist before this call.
                this.qOut = mBriterioProps.xPh(POut, hOut, mRefrigerant);

                // && binds tighter than ||, so the test is a vapor inlet whose outlet falls below
                // 0.99, or a liquid inlet whose outlet rises above 0.01.
                if (qIn >= 1 && qOut < 0.99 ||qIn<=0 &&qOut>0.01)
                {

                    // All three lengths are cleared so that a missing third sub-length reads as
                    // zero.
                    this.mLength1 = this.mLength2 = this.mLength3 = 0.0;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = TIn;
                    inputNTU[3] = hIn;
                    if(this.qIn >= 1.0)
                    {
                        // GoldSat codes are [0] the pressure-drop phase (1 liquid, 2 two-phase, 3
                        // vapor), [1] the start pressure, [2] the saturation target (1 for hf, 2
                        // for hg), [3] the model (1 for HOut_1ph, 2 for HOut_2ph) and [4] the
                        // upper length fraction. A vapor inlet therefore uses vapor drop and
                        // targets hg.
                        goldinputNTUGEN[0] = 3;
                        goldinputNTUGEN[2] = 2;
                    }
                    else
                    {
                        goldinputNTUGEN[0] = 1;
                        goldinputNTUGEN[2] = 1;
                    }
                    // The search runs over the whole segment with the single-phase model.
                    goldinputNTUGEN[1] = PIn;
                    goldinputNTUGEN[3] = 1.0;
                    goldinputNTUGEN[4] = 1.0;
                    // This evaluates HOut_1ph many times; inputNTU[0] is overwritten with trial
                    // fractions, and TWall and the air temperatures change on each trial.
                    GoldSat(inputNTU, outputNTUGEN, goldinputNTUGEN, goldoutputNTUGEN);
                    QTot1 = outputNTUGEN[0];
                    TWall1 = TWall;
                    // The output fraction is the midpoint of GoldSat's final bracket, while the
                    // state and pressure come from its last trial.
                    this.mLength1 = goldoutputNTUGEN[0] * this.Length;
                    fhAirOut = outputNTUGEN[1];
                    this.mTRef1 = outputNTUGEN[2];
                    this.mhRef1 = outputNTUGEN[3];
                    this.mPRef1 = goldoutputNTUGEN[1];

                    TRef1 = mTRef1 - 9.99;
                    // Liquid-side properties at mPRef1 are loaded into mRefHTCInputs for the
                    // single-phase correlation below and for the later two-phase correlations.
                    this.mRefHTCInputs.LiquidSpecificHeat = this.mBriterioProps.CpPT(this.mPRef1, TRef1, this.mRefrigerant);
                    this.mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;
                    this.mBriterioProps.TransfP(this.mPRef1, ref liquturb_i, ref lhrho_i, ref lhmu_i, ref lhtc_i, this.mRefrigerant);
                    this.mRefHTCInputs.LiquidConductivity = lhtc_i;
                    this.mRefHTCInputs.LiquidDensity = lhrho_i;
                    this.mRefHTCInputs.LiquidViscosity = lhmu_i;
                    mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                    mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                    mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;

                    // This HTC is used only for the preliminary load estimate below; HOut_2ph
                    // replaces mU_ph with the two-phase correlation.
                    this.mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(mRefHTCInputs);

                    // The overall inner U combines film, wall, contact and fouling resistances.
                    overallU = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
                    ///Ai must be considered instead of Ao, Ao is including fin.
                    NTU_vap_i = MassflowRateAir * mCpAir / (overallU * this.mSegmentAi);
                    // NTU_vap_i is air capacity over UA. The estimated air exit temperature uses
                    // the form ((N - 0.5)*TairIn + Tref)/(N + 0.5); for N 2, 300 K air and 280 K
                    // refrigerant it gives 292 K.
                    tcpmin1 = ((NTU_vap_i - 0.5) * TAirIn + mTRef1) / (0.5 + NTU_vap_i);

                    // The estimated load only seeds the heat-flux guess in inputNTU[4] for
                    // HOut_2ph.
                    this.HeatLoad = MassflowRateAir * mCpAir * (TAirIn - tcpmin1);


                    // The quality given to the two-phase correlations depends on the direction of
                    // entry: 0.99 from vapor, 0.05 from liquid, otherwise 0.5.
                    if (qIn >= 1 && qOut <= 0.99) { mRefHTCInputs.Quality = 0.99; }
                    else if (qIn <= 0 && qOut >= 0.001) { mRefHTCInputs.Quality = 0.05; }
                    else { mRefHTCInputs.Quality = 0.5; }
                    // The scratch variables are reused for vapor properties after the liquid ones
                    // have already been stored.
                    this.mBriterioProps.TransgP(this.mPRef1, ref liquturb_i, ref lhrho_i, ref lhmu_i, ref lhtc_i, this.mRefrigerant);
                    this.mRefHTCInputs.VaporDensity = lhrho_i;
                    this.mRefHTCInputs.VaporViscosity = lhmu_i;
                    this.mRefHTCInputs.SurfaceTension = this.mBriterioProps.SigmaTrho(this.mTRef1, mRefHTCInputs.LiquidDensity, this.mRefrigerant);
                    // Latent heat is hg - hf at mPRef1.
                    this.mRefHTCInputs.LatentHeat = this.mBriterioProps.hPx(this.mPRef1, 1.0, this.mRefrigerant) - this.mBriterioProps.hPx(this.mPRef1, 0.0, this.mRefrigerant);


                    // The two-phase run starts at the saturation state found above and covers the
                    // remaining fraction of the length.
                    inputNTU[0] = (Length - mLength1) / Length; inputNTU[1] = TAirIn; inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1; inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;
                    HOut_2ph(inputNTU, outputNTUGEN);
                    QTot2 = outputNTUGEN[0];
                    TWall2 = TWall; TAO1 = outputNTUGEN[1]; this.hOut = outputNTUGEN[3];
                    // The pressure drop is for the remaining length, starting from mPRef1.
                    this.mRefHTCInputs.SegmentLength = Length - mLength1;
                    tcp1_rho = this.mCorrelations.GetRTPDP(mRefHTCInputs);

                    // A NaN from the correlation is traced with the full input struct and then
                    // raised as an error.
                    if (double.IsNaN(tcp1_rho))
                    {
                        System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                        this.mRefHTCInputs.WriteTrace();
                        throw new ApplicationException(this.FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                    }

                    // This is provisional; it is reduced if a third sub-length is found below.
                    this.mLength2 = Length - mLength1;

                    // A non-positive outlet pressure raises an error with the segment index.
                    POut = mPRef1 - tcp1_rho;
                    if (POut <= 0)
                    {
                        throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment RTPDP calculation. " + GetTubeSegmentIndex() +
                            "  Pin = " + mPRef1.ToString() + " , Pout = " + tcp1_rho.ToString()));
                    }

                    // The air outlet temperature is a length-weighted mean. For L 1, L1 0.3, 290 K
                    // and 295 K it gives 87 + 206.5 = 293.5 K.
                    TAirOut = fhAirOut * mLength1 / Length + TAO1 * mLength2 / Length;
                    // This sum is replaced by an enthalpy-based value if a third sub-length is
                    // solved.
                    HeatLoad = QTot1 + QTot2;

                    // Saturation limits at the new POut decide whether the two-phase run went past
                    // the dome: below hf means liquid (twotoOne 1), above hg means vapor (twotoOne
                    // 2).
                    h1 = mBriterioProps.hPx(POut, 0.0, mRefrigerant);
                    h2link = mBriterioProps.hPx(POut, 1.0, mRefrigerant);
                    if (this.hOut < h1) { twotoOne = 1; }
                    else if (this.hOut > h2link) { twotoOne = 2; }
                    if (twotoOne == 1||twotoOne==2)
                    {
                        // The second search uses two-phase drop and the two-phase model from
                        // mPRef1. It targets hf or hg according to twotoOne. inputNTU still holds
                        // mTRef1, mhRef1 and the heat-flux guess from the HOut_2ph call above.
                        goldinputNTUGEN[0] = 2;
                        goldinputNTUGEN[1] = mPRef1; 
                        if (twotoOne == 1) { goldinputNTUGEN[2] = 1; }
                        else               { goldinputNTUGEN[2] = 2; }
                        goldinputNTUGEN[3] = 2;
                        // The upper bound is the fraction left after the first sub-length, so
                        // mLength1 + mLength2 never exceeds Length.
                        goldinputNTUGEN[4] = (Length - mLength1) / Length;

                        // Trial runs overwrite mU_ph, mRefHTCInputs.HeatFlux, TWall and
                        // outputNTUGEN.
                        GoldSat(inputNTU, outputNTUGEN, goldinputNTUGEN, goldoutputNTUGEN);
                        this.mLength2 = goldoutputNTUGEN[0] * Length;
                        QTot2 = outputNTUGEN[0];
                        TAO1 = outputNTUGEN[1];
                        mhRef2 = outputNTUGEN[3];
                        this.mPRef2 = goldoutputNTUGEN[1];
                        this.mTRef2 = mBriterioProps.TPh(this.mPRef2, this.mhRef2, this.mRefrigerant);
                        // The third sub-length is what remains after the first two.
                        this.mLength3 = Length - mLength1 - mLength2;

                        // The single-phase run starts from the state at the end of the two-phase
                        // region.
                        inputNTU[0] = mLength3/Length;
                        inputNTU[1] = TAirIn; inputNTU[2] = mTRef2; inputNTU[3] = mhRef2;

                        if (twotoOne == 1)
                        {
                            // Properties are taken 2 K into the single-phase side of mTRef2 so the
                            // call does not sit on the saturation line.
                            mBriterioProps.TransPT(mPRef2, mTRef2 - 2.0, ref lhrho_i, ref lhmu_i, ref lhtc_i, ref cp, mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = lhtc_i;
                            mRefHTCInputs.Viscosity = lhmu_i;
                            mRefHTCInputs.Density = lhrho_i;
                            // mCpRef is replaced with the single-phase cp, which HOut_1ph uses for
                            // both its exponent and its enthalpy update.
                            this.mCpRef = cp;
                            mRefHTCInputs.SpecificHeat = mCpRef;
                            this.mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                        }
                        else
                        {
                            mBriterioProps.TransPT(mPRef2, mTRef2 + 2.0, ref lhrho_i, ref lhmu_i, ref lhtc_i, ref cp, mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = lhtc_i;
                            mRefHTCInputs.Viscosity = lhmu_i;
                            mRefHTCInputs.Density = lhrho_i;
                            this.mCpRef = cp;
                            mRefHTCInputs.SpecificHeat = mCpRef;

                            this.mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                        }

                        // TWall3 takes the outer wall temperature of this last run; TWall1 and
                        // TWall2 were taken after earlier runs.
                        HOut_1ph(inputNTU, outputNTUGEN);
                        TWall3 = TWall;
                        TAO2 = outputNTUGEN[1];
                        TOut = outputNTUGEN[2];
                        this.hOut = outputNTUGEN[3];
                        // The heat load is recomputed from the overall enthalpy change instead of
                        // summing sub-loads.
                        this.HeatLoad = MassflowRate*(hOut - hIn);
                        // The air outlet temperature is weighted by all three sub-lengths.
                        TAirOut = (fhAirOut * this.mLength1 / this.Length + TAO1 * this.mLength2 / this.Length + 
                            TAO2 * this.mLength3 / this.Length);

                        mRefHTCInputs.SegmentLength = mLength3;
                        // The final drop uses the single-phase correlation that matches the outlet
                        // phase.
                        if (twotoOne == 1)
                        {
                            tcp2 = mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        else
                        { 
                            tcp2 = mCorrelations.GetRVDP(mRefHTCInputs);                                
                        }
                        POut = mPRef2 - tcp2;                        
                        if (POut <= 0)
                        {
                            throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment calculation. " +
                                GetTubeSegmentIndex() + "  Pin = " + mPRef2.ToString() + " , Pout = " + tcp2.ToString()));
                        }
                    }
                    // These flags are set even when no third sub-length was found.
                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                    SegmentChangesPhase = SegmentHasPhaseChange;

                    /*Assign the length based on fluid phase*/
                    if (this.qIn >= 1.0)
                    {
                        // After a vapor inlet, the order is vapor, two-phase, liquid; after a
                        // liquid inlet it is liquid, two-phase, vapor.
                        this.mSegLengthVapor = this.mLength1;
                        this.mSegLength2Phase = this.mLength2;
                        this.mSegLengthLiquid = this.mLength3;
                    }
                    else
                    {
                        this.mSegLengthLiquid = this.mLength1;
                        this.mSegLength2Phase = this.mLength2;
                        this.mSegLengthVapor = this.mLength3;
                    }
                    // The three sub-lengths are copied into the inherited L1, L2 and L3.
                    L1 = mLength1; L2 = mLength2; L3 = mLength3;
                }
            }
        }

        /*Modified for the PC-CO2 calculation*/
        protected double GetPressureDrop(int phaseConstant,RefrigerantHTCDPInputs inputs)
        {
            // Maps 1, 2 and 3 to the liquid, two-phase and vapor pressure-drop correlations. Any
            // other code returns 0.
            double lhdp = 0.0;
            int phase = phaseConstant;
            switch (phase)
            {
                case 1:
                    lhdp = this.mCorrelations.GetRLDP(inputs);
                    break;
                case 2:
                    lhdp = this.mCorrelations.GetRTPDP(inputs);
                    break;
                case 3:
                    lhdp = this.mCorrelations.GetRVDP(inputs);
                    break;
            }
            return lhdp;
        }
        
        /// <summary>
        /// Golden-section search over the length fraction x in [0, inGold[4]]. At each trial it
        /// runs the chosen heat model for fraction x, subtracts the pressure drop for x*Length from
        /// inGold[1], and compares the model's outlet enthalpy with hf or hg at that reduced
        /// pressure. The search stops when either error is 1 or less, or after about 200 steps.
        /// outGold[0] returns the fraction; outNTU is left with the last trial's results.
        /// inNTU[1..4] must be set by the caller, because only inNTU[0] is written here.
        /// </summary>
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            double y1, y0, x1, x2, f_x1, f_x2;
            double phrho = 0.0;
            double Err1, Err2 = 0.0;
            long counter;
            double leftoverdp = 0.0;
            double phdp = 0.0;

            // golden is 2 - (1 + sqrt 5)/2, about 0.382, the inner ratio of the search.
            double golden = 2 - (1 + Math.Sqrt(5.0)) / 2;

            int INTphase = (int)inGold[0];

            // The search bracket starts as [0, inGold[4]].
            y0 = 0.0;
            y1 = inGold[4] * 1.0;

            // With an upper bound of 1, the first trials are x1 about 0.382 and x2 about 0.618.
            x1 = y0 + golden * (y1 - y0);
            inNTU[0] = x1;
            // The method works on a clone of mRefHTCInputs, and only the clone's SegmentLength is
            // changed here.
            RefrigerantHTCDPInputs refhtcInput = (RefrigerantHTCDPInputs)this.mRefHTCInputs.Clone();
            refhtcInput.SegmentLength = x1 * Length;
            if (inGold[3] == 1)
            {
                HOut_1ph(inNTU, outNTU);
            }
            else if (inGold[3] == 2)
            {
                HOut_2ph(inNTU, outNTU);
            }                       
            // The pressure drop is evaluated for the trial length only.
            phdp = GetPressureDrop(INTphase, refhtcInput);

            // Despite its name, leftoverdp is the remaining pressure: 1,000,000 Pa minus a 5000 Pa
            // drop gives 995,000 Pa.
            leftoverdp = inGold[1] - phdp;
            // The target enthalpy is saturated liquid or saturated vapor at the remaining
            // pressure; with any other code phrho stays at its last value.
            if (inGold[2] == 1)
            { phrho = mBriterioProps.hfP(leftoverdp, mRefrigerant);}
            else if (inGold[2] == 2)
            { phrho = mBriterioProps.hgP(leftoverdp, mRefrigerant); }

            // The error is an enthalpy mismatch in J/kg, and the 1 limit below is in the same
            // unit.
            Err1 = Math.Abs(outNTU[3] - phrho);

            // The second trial point is placed symmetrically, at 0.618 of the bracket.
            x2 = y0 + (1 - golden) * (y1 - y0);
            inNTU[0] = x2;
            refhtcInput.SegmentLength = x2 * Length;
            if (inGold[3] == 1)
            {
                HOut_1ph(inNTU, outNTU);
            }
            else if (inGold[3] == 2)
            {
                HOut_2ph(inNTU, outNTU);
            }
            phdp = GetPressureDrop(INTphase, refhtcInput);
            leftoverdp = inGold[1] - phdp;
            if (inGold[2] == 1)
            { phrho = mBriterioProps.hfP(leftoverdp, mRefrigerant); }
            else if (inGold[2] == 2)
            { phrho = mBriterioProps.hgP(leftoverdp, mRefrigerant); }
            Err2 = Math.Abs(outNTU[3] - phrho);

            // Each loop pass calls the model once, reusing one of the two previous trials.
            counter = 0;
            do
            {
                counter += 1;
                // If x1 is no better, the minimum lies to the right, so the bracket becomes [x1,
                // y1] and x2 becomes the new x1. For [0, 1], the new x2 is 0.382 + 0.618*0.618,
                // about 0.764.
                if (Err1 >= Err2)
                {
                    f_x1 = x1 + (1 - golden) * (y1 - x1);
                    y0 = x1;
                    x1 = x2;
                    Err1 = Err2;

                    x2 = f_x1;
                    inNTU[0] = x2;
                    refhtcInput.SegmentLength = x2 * Length;
                    if (inGold[3] == 1)
                    {
                        HOut_1ph(inNTU, outNTU);
                    }
                    else if (inGold[3] == 2)
                    {
                        HOut_2ph(inNTU, outNTU);
                    }
                    phdp = GetPressureDrop(INTphase, refhtcInput);
                    leftoverdp = inGold[1] - phdp;
                    if (inGold[2] == 1)
                    { 
                        phrho = mBriterioProps.hfP(leftoverdp, mRefrigerant); }
                    else if (inGold[2] == 2)
                    { phrho = mBriterioProps.hgP(leftoverdp, mRefrigerant); }
                    Err2 = Math.Abs(outNTU[3] - phrho);
                }
                else
                {
                    // Otherwise the bracket becomes [y0, x2] and a new x1 is placed at 0.382 of
                    // it; for x2 0.618 this is about 0.236.
                    f_x2 = y0 + golden * (x2 - y0);
                    y1 = x2;
                    x2 = x1;
                    Err2 = Err1;
                    x1 = f_x2;
                    inNTU[0] = x1;
                    refhtcInput.SegmentLength = x1 * Length;
                    if (inGold[3] == 1)
                    {
                        HOut_1ph(inNTU, outNTU);
                    }
                    else if (inGold[3] == 2)
                    {
                        HOut_2ph(inNTU, outNTU);
                    }
                    phdp = GetPressureDrop(INTphase, refhtcInput);
                    leftoverdp = inGold[1] - phdp;
                    if (inGold[2] == 1)
                    { 
                        phrho = mBriterioProps.hfP(leftoverdp, mRefrigerant); }
                    else if (inGold[2] == 2)
                    { 
                        phrho = mBriterioProps.hgP(leftoverdp, mRefrigerant); }
                    Err1 = Math.Abs(outNTU[3] -phrho);
                }

            }
            while ((Err1 > 1d) && (Err2 > 1d) && (counter <= 200));
            // When the step limit is reached without meeting the tolerance, only a trace line is
            // written; the current bracket is still returned.
            if (counter > 200 && Err1 > 1d && Err2 > 1d)
            {
				string writeString = string.Format("Tube-{0}, Segment-{1}:  HXTFSegment.GoldSat : GoldSat Iteration Exceeded.", this.TubeIndex, this.Index);
				System.Diagnostics.Trace.WriteLine(writeString);
			}
            // The midpoint of the last two trials is returned, even though the model and pressure
            // state come from the last single trial.
            outGold[0] = 0.5 * (x1 + x2);//Qx
            // This is the pressure at the last trial's length, not at the returned midpoint.
            outGold[1] = leftoverdp;//Pressure out
        }
        /// <summary>
        /// Splits a segment whose inlet is two-phase and whose outlet has left the dome. GoldSat
        /// with the two-phase model finds the length where the enthalpy reaches hf or hg. HOut_1ph
        /// then runs over the rest with single-phase properties. mLength1 is the two-phase part and
        /// mLength2 the single-phase part. inputNTU[1..4] must hold the air inlet temperature,
        /// refrigerant inlet temperature, enthalpy and a heat-flux guess before the call.
        /// </summary>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            int twotoOne = 0;
            double h1 = 0.0, h2 = 0.0;
            double tcp1 = 0.0;
            
            double QTot1 = 0.0, QTot2 = 0.0;
            double[] outputNTUGEN = new double[10];
            double[] goldinputNTUGEN = new double[10];
            double[] goldoutputNTUGEN = new double[10];
             
            double TAO1 = 0.0, TAO2 = 0.0;
            double cp = 0.0, rho_l = 0.0, mu_l = 0.0, tcp1_visco_vapor = 0.0;
            // Glycols and user refrigerants leave with no change, as in SubdivideSegmentPhase1.
            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || BRITERIOProps.IsUserRefrigerant(this.mRefrigerant)) { return; }

            // Only subcritical non-CO2 refrigerants are split.
            if (this.mRefrigerant != Refrigerant.CO2 && this.PIn < this.mPCrit)
            {   
                //enthalpy check at the outlet
                h1 = mBriterioProps.hfP(POut, mRefrigerant);
                // hOut is compared with the saturation limits at the current POut, so a
                // whole-segment result is needed first.
                h2 = mBriterioProps.hgP(POut, mRefrigerant);
                // Below hf the outlet is liquid (1); above hg it is vapor (2). Inside the limits
                // nothing is changed.
                if (hOut < h1) { twotoOne = 1; }
                else if (hOut > h2) { twotoOne = 2; }

                if (twotoOne == 1 || twotoOne == 2)
                {
                    // Codes: two-phase pressure drop from PIn, target hf or hg, two-phase model
                    // and the full length as the upper bound.
                    goldinputNTUGEN[0] = 2;
                    goldinputNTUGEN[1] = PIn;
                    if (twotoOne == 1) { goldinputNTUGEN[2] = 1; }
                    else { goldinputNTUGEN[2] = 2; }
                    goldinputNTUGEN[3] = 2;
                    // The search covers the whole segment.
                    goldinputNTUGEN[4] = 1.0;
                    // After the search, TWall, outputNTUGEN and mU_ph hold the last trial's
                    // values.
                    GoldSat(inputNTU, outputNTUGEN, goldinputNTUGEN, goldoutputNTUGEN);
                    this.mLength1 = goldoutputNTUGEN[0] * Length;//length
                    QTot1 = outputNTUGEN[0];//Qx
                    TWall1 = TWall;
                    TAO1 = outputNTUGEN[1];
                    mhRef1 = outputNTUGEN[3];
                    this.mPRef1 = goldoutputNTUGEN[1];
                    this.mTRef1 = mBriterioProps.TPh(this.mPRef1, this.mhRef1, this.mRefrigerant);
                    // The single-phase run starts at the saturation state and covers the remaining
                    // fraction.
                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn; inputNTU[2] = mTRef1; inputNTU[3] = mhRef1;

                    if (twotoOne == 1)
                    {
                        // Properties are evaluated 1.99 K away from mTRef1 on the liquid side (or
                        // the vapor side in the else branch), and mCpRef is switched to that cp
                        // for HOut_1ph.
                        mBriterioProps.TransPT(this.mPRef1, this.mTRef1 - 1.99, ref rho_l, ref mu_l, ref tcp1_visco_vapor, ref cp, mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = tcp1_visco_vapor;
                        mRefHTCInputs.Viscosity = mu_l;
                        mRefHTCInputs.Density = rho_l;
                        mCpRef = cp;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                         
                        this.mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        mBriterioProps.TransPT(this.mPRef1, this.mTRef1 + 1.99, ref rho_l, ref mu_l, ref tcp1_visco_vapor, ref cp, mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = tcp1_visco_vapor;
                        mRefHTCInputs.Viscosity = mu_l;
                        mRefHTCInputs.Density = rho_l;
                        mCpRef = cp;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        this.mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }

                    // HOut_1ph also sets TOut, and TOut is copied again from its output below.
                    HOut_1ph(inputNTU, outputNTUGEN);
                    this.mLength2 = Length - mLength1;
                    QTot2 = outputNTUGEN[0];
                    TWall2 = TWall;
                    TAO2 = outputNTUGEN[1];
                    TOut = outputNTUGEN[2];
                    // The heat load is the sum of the two sub-loads.
                    HeatLoad = QTot1 + QTot2;
                    hOut = outputNTUGEN[3];

                    // The pressure drop is taken over the single-phase length with the correlation
                    // matching the outlet phase.
                    mRefHTCInputs.SegmentLength = mLength2;
                    if (twotoOne == 1)
                    {
                        tcp1 = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        tcp1 = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                    // POut is measured from mPRef1, the pressure where the two-phase part ends.
                    POut = mPRef1 - tcp1;

                    // The air outlet temperature is the length-weighted mean of the two
                    // sub-lengths.
                    TAirOut = TAO1 * mLength1 / Length + TAO2 * mLength2 / Length;

                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                    // TWall3 is zeroed because this layout has only two sub-lengths.
                    TWall3 = 0.0;
                    SegmentChangesPhase = SegmentHasPhaseChange;

                    /*Assign the length based on fluid phase*/
                    if (twotoOne == 1)
                    {
                        // mSegLength2Phase is always mLength1; the other length goes to liquid or
                        // vapor by outlet phase, and the unused one is zeroed.
                        this.mSegLength2Phase = mLength1; this.mSegLengthLiquid = mLength2; mSegLengthVapor = 0.0;
                    }
                    else if(twotoOne == 2)
                    { 
                        this.mSegLength2Phase = mLength1; this.mSegLengthVapor = mLength2; mSegLengthLiquid = 0.0;
                    }

                    // L3 is zeroed to match the two-length layout.
                    L1 = mLength1; L2 = mLength2; L3 = 0.0;
                }
            }
        }

        /*Modified for CO2*/
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            // Estimates a mass flow rate from a pressure difference by inverting a power-law
            // friction relation. DP equals 0.1575*rNseg*Length*rho^0.75*mu^0.25*D^-1.25*V^1.75,
            // solved for velocity V. The result is V*area*rho. rNseg multiplies the segment
            // length, so DP is spread over that many segments.
            double qqIn = 0.0;
            double DP, tubeImf;
            DP = Math.Abs(rPin - rPout);
            double rho_cal = 0.0, mu_cal = 0.0;
            double[] HAir = new double[15];
            double PHCal = 0.0;

            // For the ammonia-water mixture, quality and density come from HAir, and viscosity is
            // one of two fixed values chosen by quality. Two-phase uses their average.
            if (this.mRefrigerant == Refrigerant.NH3H2O)
            {
                qqIn = HAir[MELTEREN.Fluids.CEEEAWMIX.BulkQ];
                rho_cal = HAir[MELTEREN.Fluids.CEEEAWMIX.BulkRHO];
                if (qqIn < 0) 
                { 
                    mu_cal = 115.2e-6;
                }
                else if (qqIn > 1) { mu_cal = 10.35e-6;}
                else { mu_cal = 0.5 * (115.2e-6 + 10.35e-6); }
            }
            else
            {
                double aux1 = 0.0, aux2 = 0.0, aux3 = 0.0;
                // For other fluids, the flash at rPin and rh returns temperature (in PHCal),
                // density and quality; viscosity is then evaluated from temperature and density.
                mBriterioProps.PhFlash(rPin, rh, ref PHCal, ref rho_cal, ref qqIn, ref aux1, ref aux2, ref aux3, this.mRefrigerant);
                mu_cal = mBriterioProps.muTrho(PHCal, rho_cal, this.mRefrigerant);
            }

            // If the bracketed quotient were 16, then 16^(1/1.75) is about 4.88 m/s.
            tubeImf = Math.Pow(DP / (0.1575 * rNseg * Length * Math.Pow(rho_cal, 0.75) * Math.Pow(mu_cal, 0.25) *
                Math.Pow(this.SegmentData.TubeID, -1.25)), 1.0 / 1.75);
            // Velocity times cross-section times density gives kg/s.
            double tubeIImf = tubeImf * this.mCrossA * rho_cal;

             return tubeIImf;
        }

        /*Reference from the PCM model*/
        protected override void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            // All the work is done by the base implementation; inletPhase is whatever it sets.
            base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
            return;
        }

        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            // Only refrigerant id, tube diameters, exchanger type 0 and roughness are written;
            // other fields of htcInputs are left as they were.
            htcInputs.Refrigerant = (int)this.mRefrigerant;
            htcInputs.TubeID = this.mTubeID;
            htcInputs.TubeOD = this.mTubeOD;
            // HXType is fixed at 0 for this segment type.
            htcInputs.HXType = 0;
            htcInputs.TubeRoughness = mTubeSurfaceRoughness;
        }
        protected void UpdateOutletProperties()
        {
            // Completes the segment after the heat solve. It flashes the refrigerant outlet state
            // and sets dry-air outlet values from HeatLoad. If humid air meets a wall more than 1
            // K below its dew point, it searches for a wet-wall temperature and recomputes heat
            // load, refrigerant outlet, humidity, condensate and the latent/sensible split. It
            // ends by writing the wall temperature to TWall and TLongCond[Index].
            double[] Cond_Air = new double[5];
            double sph = 0, visco = 0, tcp1 = 0;
            double TRefNext = 0, qqOut = 0, rrDensityOut = 0;
            #region Refrigerant Side Properties Updating
            if (this.mRefrigerant != Refrigerant.CO2)
            {
                if (BRITERIOProps.IsGlycol(this.mRefrigerant) || BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                {
                    // Glycols and user refrigerants get qOut -1 instead of a quality; TOut and
                    // DensityOut are not updated in this block.
                    qOut = -1.0;
                }
                else
                {
                    // A flash at POut and hOut yields outlet temperature, density and quality.
                    mBriterioProps.PhFlash(POut, hOut, ref TRefNext, ref rrDensityOut, ref qqOut, ref sph, ref visco, ref tcp1, this.mRefrigerant);
                    this.qOut = qqOut;
                    TOut = TRefNext;
                    this.DensityOut = rrDensityOut;
                }
            }
            #endregion

            #region Air   Properties
            // In the dry case the humidity ratio is unchanged and air enthalpy falls by HeatLoad
            // per unit air flow. For example, 300000 J/kg, 200 W and 0.1 kg/s give 298000 J/kg.
            HRAirOut = HRAirIn;
            // A positive HeatLoad means heat left the air and entered the refrigerant.
            hAirOut = hAirIn - HeatLoad / MassflowRateAir;

            if (this.mAirRef == Refrigerant.HumidAir)
            {
                // RH uses the TAirOut left by the heat solve.
                RHAirOut = this.mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
            }
            else { RHAirOut = 0.0; }
            // Dry defaults: no condensate, and all heat is sensible.
            LatentHeatLoad = 0.0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0.0;
            #endregion
            #region Dehumidification PART
            // The combined inner resistance per area is divided by the inner area to give K/W. For
            // U 2000, other resistances 0.0001 and Ai 0.01 m2, it is (0.0005 + 0.0001)/0.01 = 0.06
            // K/W.
            double rhoalum2 = (1.0 / this.mU_ph + this.mMaterialThermalR + this.mContactR + this.mFoulingR) / this.mSegmentAi;
            double Tw2 = TWall;
            double resid = 0.0, resid2 = 0.0;
            double TwLow = 0.0, TwHigh = 0.0, TwGuess1 = 0.0, TwGuess2 = 0.0, TwNext = 0.0;
            // Same golden ratio as in GoldSat, about 0.382.
            double golden = 2 - (1 + Math.Sqrt(5.0)) / 2;
            int counter = 0;
            double C1 = 0.0;
            
            // The outer area including fins is FinRatio times the bare outer area.
            mSegmentAo = FinRatio * mSegmentAp;
            // Dehumidification is modelled only for humid air with the wall more than 1 K below
            // the dew point.
            if (Tw2 < (this.mTAirDew - 1.0) && this.mAirRef == Refrigerant.HumidAir)
            {
                try
                {
                    // C1 is a transfer number: mHD times wet area times fin effectiveness, per
                    // unit air flow. It drives both the enthalpy and humidity mixing formulas.
                    C1 = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
                    counter = 0;
                    // The wall temperature is searched between the dry wall temperature and the
                    // dew point.
                    TwLow = Tw2;
                    TwHigh = this.mTAirDew;

                    //Golden section search for the wall temperature between the wall and the dew point
                    TwGuess1 = TwLow + golden * (TwHigh - TwLow);
                    // The two interior trial points are at 0.382 and 0.618 of the bracket.
                    resid = Twres(TwGuess1, hAirIn, hIn, TIn, POut, MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, C1, rhoalum2);
                    TwGuess2 = TwLow + (1 - golden) * (TwHigh - TwLow);
                    resid2 = Twres(TwGuess2, hAirIn, hIn, TIn, POut, MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, C1, rhoalum2);
                    // The loop stops as soon as either residual meets DeHumError, or after the
                    // step limit.
                    do
                    {
                        counter += 1;
                        // The bracket is shrunk toward the smaller residual in the same way as in
                        // GoldSat.
                        if (resid >= resid2)
                        {
                            TwNext = TwGuess1 + (1 - golden) * (TwHigh - TwGuess1);
                            TwLow = TwGuess1;
                            TwGuess1 = TwGuess2;
                            resid = resid2;
                            TwGuess2 = TwNext;
                            resid2 = Twres(TwGuess2, hAirIn, hIn, TIn, POut, MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, C1, rhoalum2);
                        }
                        else
                        {
                            // The left branch puts a new point at 0.382 of [TwLow, TwGuess2].
                            TwNext = TwLow + golden * (TwGuess2 - TwLow);
                            TwHigh = TwGuess2;
                            TwGuess2 = TwGuess1;
                            resid2 = resid;
                            TwGuess1 = TwNext;
                            resid = Twres(TwGuess1, hAirIn, hIn, TIn, POut, MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, C1, rhoalum2);
                        }
                    }
                    while (resid > DeHumError && resid2 > DeHumError && counter <= DeHumIterMax);
                }
                catch (BRITERIOPropsException PropException)
                {
                    // Property-library errors and all other errors are wrapped with the segment
                    // context; the more specific catch must stay first.
                    throw new ApplicationException(this.FormatErrorMessage("BRITERIOProps Exception in dehumidification iteration"), PropException);
                }
                catch (System.Exception Exp)
                {
                    throw new ApplicationException(this.FormatErrorMessage("Error in dehumidification iteration"), Exp);
                }

                // The trial that met the tolerance is used; otherwise the midpoint of the last two
                // trials.
                if (resid <= DeHumError) { Tw2 = TwGuess1; }
                else if (resid2 <= DeHumError) { Tw2 = TwGuess2; }
                else { Tw2 = 0.5 * (TwGuess1 + TwGuess2); }
                Cond_Air[0] = Tw2;
                // Saturated air at the wall temperature is used (100 % RH).
                Cond_Air[2] = 100.0;
                double HRAS1 = mAirProperties.W_TPRH(Cond_Air[0], PAirIn, Cond_Air[2], UnitSystem.SI);
                double h1 = mAirProperties.h_TW(Cond_Air[0], HRAS1, UnitSystem.SI);
                double hs1 = h1;
                double HRAS2 = HRAS1;
                // The same mixing formula as Twres, now with the chosen wall temperature.
                hAirOut = ((1.0 - 0.5 * C1) * hAirIn + C1 * hs1) / (1.0 + 0.5 * C1);
                // The heat load is recomputed from the air-side total enthalpy change, so it
                // includes latent heat.
                this.HeatLoad = MassflowRateAir * (this.hAirIn - hAirOut);
                // The refrigerant outlet enthalpy is set to match the new air-side load.
                this.hOut = this.HeatLoad / this.MassflowRate + this.hIn;
                if (this.mRefrigerant != Refrigerant.CO2)
                {
                    // Glycols and user refrigerants use constant cp and qOut -1; other non-CO2
                    // fluids are flashed again at POut.
                    if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                    {
                        TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                        qOut = -1.0;
                    }
                    else
                    {
                        mBriterioProps.PhFlash(POut, hOut, ref TRefNext, ref rrDensityOut, ref qqOut, ref sph, ref visco, ref tcp1, mRefrigerant);
                        TOut = TRefNext;
                        this.qOut = qqOut;
                    }
                }

                // The humidity ratio follows the same mean form toward the saturated wall humidity
                // ratio.
                this.HRAirOut = ((1.0 - 0.5 * C1) * HRAirIn + C1 * HRAS2) / (1.0 + 0.5 * C1);
                // Condensate in kg/s is the humidity ratio drop times air flow.
                this.Condensate = MassflowRateAir * (HRAirIn - this.HRAirOut);
                double hfg_w=0.0;
                // Below 273.16 K a sub-zero latent heat function is used; otherwise hg - hf of
                // water at the wall temperature.
                if (Tw2 < 273.16) { hfg_w = mBriterioProps.hfgWaterSubZero(Tw2); }
                else { hfg_w =mBriterioProps.hTx(Tw2, 1.0, Refrigerant.H2O) - this.mBriterioProps.hTx(Tw2, 0.0, Refrigerant.H2O); }
                this.LatentHeatLoad = this.Condensate * hfg_w;
                this.SensibleHeatLoad = this.HeatLoad - this.LatentHeatLoad;
                // A fixed cp of 1000 J/(kg K) turns the sensible load into an air temperature
                // drop; 500 W at 0.1 kg/s gives 5 K.
                double cpair = 1000.0;
                TAirOut = this.TAirIn - this.SensibleHeatLoad / (this.MassflowRateAir * cpair);
            }

            // Without dehumidification Tw2 still equals TWall, so this assignment changes nothing
            // in that case.
            TWall = Tw2;
            // The per-segment wall temperature is stored at this segment's Index.
            TLongCond[Index] = TWall;
            #endregion PART II Dehumidification
        }
    }
}
