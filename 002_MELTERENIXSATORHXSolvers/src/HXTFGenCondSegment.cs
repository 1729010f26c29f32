/*
 * Solves heat transfer in one fin-and-tube segment. HOut_1ph and HOut_2ph each build and solve a
 * 4×4 linear system for refrigerant outlet, inner wall, outer wall and air outlet conditions, and
 * repeat until the wall temperature they pass to CondDel stops changing. When the refrigerant
 * crosses a saturation line inside the segment, SubdivideSegmentPhase1 and SubdivideSegmentPhase2
 * call GoldSat, a golden-section search for the length fraction where that happens, and solve the
 * rest with the other routine. The sub-lengths and crossing states they store in shared fields are
 * what CalculateCharge later reads. UpdateOutletProperties flashes the outlet state and, for humid
 * air below dew point, searches the wall temperature to split sensible and latent load.
 */
using System;
using System.Diagnostics;
using MELTEREN.FenreRix;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// HXTFGenCondSegment solves heat transfer in a fin-and-tube segment with fin conduction to
	/// neighbouring tubes. The segment is subdivided where the refrigerant changes phase, and
	/// dehumidification on the air side is accounted for.
	/// </summary>
	public class HXTFGenCondSegment : HXTFConductionSegment
	{
        public const double HeatLoadMin = 0.001;			// Threshold for HeatLoad in 2ph calculations.

		public const int HTC2phIterMax = 100;				// Maximum number of iterations to converge on a two-phase HTC value

		// Dehumidification iteration settings
		public const int DeHumIterMax = 200;  // Maximun number of iterations for dehumidification calculation
		/// <summary>
		/// Both residuals at the interior search points in UpdateOutletProperties are compared with
		/// this, and the search stops as soon as either one is at or below it.
		/// </summary>
		public const double DeHumError = 0.1; // Default Error in Dehumidification Calculations, [C]
        public const double TwsError = 1;     // Wall temperature error, [C]

		// relevant state and geometry variables
		protected IHXTFSegmentInputData mSegmentData;		
		/// <summary>
		/// Copied into the correlation inputs as TubeRoughness by PopulateSegmentProperties.
		/// </summary>
		protected double mTubeSurfaceRoughness;

		protected double mRHTC;
		/// <summary>
		/// Set by the subdivide methods from mLength1..mLength3, ordered by the inlet phase; any
		/// phase the segment does not reach is given 0 there.
		/// </summary>
		protected double mSegLengthLiquid, mSegLength2Phase, mSegLengthVapor;
		/// <summary>
		/// This flag and mSegmentHasPhaseChange are set true together by the subdivide methods;
		/// CalculateCharge reads only mSegmentHasPhaseChange to choose its formula.
		/// </summary>
		protected bool SegmentHasPhaseChange;
		/// <summary>
		/// Passed to Twres as its NH3 mass fraction argument during the dehumidification search.
		/// </summary>
		protected double mNH3MassFraction;

        // inlet properties stored to be used in CalculateCharge and Worker methods
        protected MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();

        /// <summary>
        /// Receives the same critical properties and port geometry as mRefHTCInputs. The
        /// pressure-drop calls in the shown methods are all made with mRefHTCInputs or its clone.
        /// </summary>
        protected MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();

		// State point computed within the class
		protected bool mSegmentHasPhaseChange;
		/// <summary>
		/// Copied from the segment data by the SegmentData setter. Both subdivide methods try a
		/// split only when PIn is below mPCrit.
		/// </summary>
		protected double mPCrit, mTCrit, mrhoCrit;
		/// <summary>
		/// Used for the wall thickness, the inner and outer areas, the flow cross-section and the
		/// log-mean conduction term.
		/// </summary>
		protected double mTubeID, mTubeOD;
		
		// Additional geometric data not in the interface
		protected double mSegmentVolume;
		protected bool mUseSubdividedSegmentModel = true;

	  /// <summary>
	  /// Sub-lengths in flow order, in the same units as Length. The first runs from the inlet to
	  /// the first saturation crossing. The third is nonzero only when SubdivideSegmentPhase1 finds
	  /// a second crossing.
	  /// </summary>
	  protected double mLength1, mLength2, mLength3;
	  /// <summary>
	  /// Refrigerant state at the end of mLength1, the first crossing. The pressure already has the
	  /// first sub-length's pressure drop taken off it.
	  /// </summary>
	  protected double mPRef1, mhRef1, mTRef1;
	  /// <summary>
	  /// Refrigerant state at the end of mLength2, the second crossing. It is set only when
	  /// SubdivideSegmentPhase1 finds one.
	  /// </summary>
	  protected double mPRef2, mhRef2, mTRef2;

		#region Constructors
		public HXTFGenCondSegment()
		{
			// Nothing to do
		}
		#endregion Constructors

		#region Encapsulation
        #region Public Encapsulation
        /// <summary>
        /// Calls the base SetSegmentInputs and then the SegmentData setter, which already derives
        /// the areas. It then derives the same geometry again and also puts the port area and
        /// hydraulic diameter into both correlation input objects. It returns true on every path.
        /// </summary>
        public bool SetTFSegmentInputs(IHXTFSegmentInputData segmentInputs)
        {
            SetSegmentInputs(segmentInputs);
            this.SegmentData = segmentInputs;

            this.mCorrelations = segmentInputs.Correlations;
            mBriterioProps = segmentInputs.RefrigerantProperties;
            mRefrigerant = segmentInputs.Refrigerant;
            mAirRef = segmentInputs.SecondaryFluid;
            this.mFoulingR = segmentInputs.FoulingResistance;
            mTubeSurfaceRoughness = segmentInputs.TubeSurfaceRoughness;
            mTubeID = segmentInputs.TubeID;
            mTubeOD = segmentInputs.TubeOD;
            this.mTubeHydraulicDiameter = segmentInputs.TubeID;

            // Wall thickness is half the diameter difference, e.g. OD 0.00952 and ID 0.00852 give
            // 0.0005. Dividing by the tube conductivity gives the wall resistance that HOut_1ph
            // and HOut_2ph turn back into a conductivity.
            double mt = 0.5 * (mTubeOD - mTubeID);
            // Material Thermal Resistance:    
            this.mMaterialThermalR = mt / mSegmentData.TubeThermalConductivity;

            // Heat transfer area
            this.mSegmentAi = Math.PI * mTubeID * this.Length;
            // total area
            mSegmentAp = Math.PI * mTubeOD * this.Length;

            // Cross sectional area
            mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
            // CalculateCharge multiplies this full-segment volume by a density when the segment is
            // not subdivided.
            mSegmentVolume = mCrossA * this.Length;

            // Inlet properties assumed constant and stored in class data
            mRefHTCInputs.PressureCritical = this.mPCrit;
            mRefHTCInputs.TemperatureCritical = this.mTCrit;
            mRefHTCInputs.DensityCritical = this.mrhoCrit;

            mRefDPInputs.PressureCritical = this.mPCrit;
            mRefDPInputs.TemperatureCritical = this.mTCrit;
            mRefDPInputs.DensityCritical = this.mrhoCrit;
            // The HTC and DP inputs get identical critical values and port geometry, so either
            // object can drive the correlations.
            mRefDPInputs.TubePortCrossSectionArea = mCrossA;
            mRefHTCInputs.TubePortCrossSectionArea = mCrossA;
            // The tube ID is used as the hydraulic diameter, which is the correct value for a
            // round port.
            mRefDPInputs.TubePortHydraulicDiameter = mTubeID;
            mRefHTCInputs.TubePortHydraulicDiameter = mTubeID;

            return true;
        }

        // This implementation will only work correctly for CO2
        protected virtual double CalculateCharge()
        {
            // Returns refrigerant mass in the segment. The formula depends on the refrigerant, on
            // whether a subdivide method marked a phase change, and on the inlet quality.
            double charge = 0;
            // For R744 the inlet density fills the whole volume, whatever the phase split.
            if (mRefrigerant == Refrigerant.R744)
            {
                charge = mrhoIn * mSegmentVolume;
            }
            else
            {
                if (!mSegmentHasPhaseChange)
                {
                    // A quality strictly between 0 and 1 means a two-phase inlet, so a
                    // void-fraction split of the volume is used instead of a single density.
                    if (qIn < 1.0 && qIn > 0.0)
                    {
                        VoidFractionInputs inputs = new VoidFractionInputs();
                        inputs.TubeID = this.SegmentData.TubeID;
                        inputs.MassFlowRate = Math.Abs(this.MassflowRate);
                        inputs.Quality = this.qIn;

                        // Each property call fills its ref arguments; only density and viscosity
                        // are taken from them, for saturated liquid and then saturated vapour at
                        // PIn.
                        double hin = 0;
                        double density = 0;
                        double dew = 0;
                        double v = 0;

                        // Liq Density and Viscosity
                        HXSegment.CalculateTransfP(this.mBriterioProps, this.mRefrigerant, PIn, ref hin, ref density, ref v, ref dew);
                        inputs.LiquidDensity = density;
                        inputs.LiquidViscosity = v;
                        // Vapor Density and Viscosity
                        HXSegment.CalculateTransgP(this.mBriterioProps, this.mRefrigerant, PIn, ref hin, ref density, ref v, ref dew);
                        inputs.VaporDensity = density;
                        inputs.VaporViscosity = v;
                        // Surface tension is evaluated at the inlet temperature and the
                        // saturated-liquid density.
                        inputs.SurfaceTension = this.mBriterioProps.SigmaTrho(this.TIn, inputs.LiquidDensity, this.mRefrigerant);

                        double void_fraction = this.mCorrelations.GetVoidFraction(inputs);
                        // Example: void fraction 0.8, liquid 1200 and vapour 40 kg/m3, volume 1e-5
                        // m3 give 0.0024 + 0.00032 = 0.00272 kg.
                        double liquid_charge = (1 - void_fraction) * inputs.LiquidDensity * mSegmentVolume;
                        double vapor_charge = void_fraction * inputs.VaporDensity * mSegmentVolume;
                        charge = liquid_charge + vapor_charge;
                    }
                    else
                    {
                        // A single-phase inlet in an unsplit segment uses the inlet density times
                        // the volume.
                        charge = mrhoIn * mSegmentVolume;
                    }
                }
                else
                {
                    // The segment was split by a subdivide method, so each sub-length gets its own
                    // density or void-fraction model.
                    VoidFractionInputs inputs = new VoidFractionInputs();
                    inputs.TubeID = this.SegmentData.TubeID;
                    inputs.MassFlowRate = Math.Abs(this.MassflowRate);
                    // A single-phase inlet means SubdivideSegmentPhase1 made the split. Sub-length
                    // 1 holds inlet-density fluid, sub-length 2 is two-phase, and sub-length 3, if
                    // present, is single phase again.
                    if (qIn >= 1.0 || qIn <= 0.0)
                    {
                        charge = mrhoIn * mLength1 * mCrossA;
                        // A fixed quality near the dome edge the flow entered from (0.99 for a
                        // vapour inlet, 0.01 for a liquid inlet) stands for the whole two-phase
                        // sub-length.
                        if (qIn >= 1.0)
                        {
                            inputs.Quality = 0.99;
                        }
                        else
                        {
                            inputs.Quality = 0.01;
                        }
                        // Saturation properties are taken at mPRef1, the pressure at the first
                        // crossing.
                        inputs.LiquidDensity = mBriterioProps.rhofP(mPRef1, mRefrigerant);
                        inputs.VaporDensity = mBriterioProps.rhogP(mPRef1, mRefrigerant);
                        inputs.LiquidViscosity = mBriterioProps.mufP(mPRef1, mRefrigerant);
                        inputs.VaporViscosity = mBriterioProps.mugP(mPRef1, mRefrigerant);
                        inputs.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, inputs.LiquidDensity, mRefrigerant);

                        double void_fraction = this.mCorrelations.GetVoidFraction(inputs);
                        double liquid_charge = (1 - void_fraction) * inputs.LiquidDensity * mLength2 * mCrossA;
                        double vapor_charge = void_fraction * inputs.VaporDensity * mLength2 * mCrossA;
                        charge = charge + liquid_charge + vapor_charge;


                        // mLength3 is positive only when a second crossing was found. Its density
                        // comes from the state stored at that crossing.
                        if (mLength3 > 0.0)
                        {
                            double rho3 = mBriterioProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
                            charge += rho3 * mLength3 * mCrossA;
                        }
                    }
                    else
                    {
                        // A two-phase inlet matches SubdivideSegmentPhase2: sub-length 1 is
                        // two-phase at qIn with saturation properties at PIn, and sub-length 2 is
                        // single phase at the crossing state.
                        VoidFractionInputs varInVoidFrInputs = inputs;
                        varInVoidFrInputs.Quality = qIn;

                        double hin = 0;
                        double density = 0;
                        double dew = 0;
                        double v = 0;

                        // Liquid Density and Viscosity
                        mBriterioProps.TransfP(PIn, ref hin, ref density, ref v, ref dew, this.mRefrigerant);
                        varInVoidFrInputs.LiquidDensity = density;
                        varInVoidFrInputs.LiquidViscosity = v;

                        // Vapor Density and Viscosity
                        mBriterioProps.TransgP(PIn, ref hin, ref density, ref v, ref dew, this.mRefrigerant);
                        varInVoidFrInputs.VaporDensity = density;
                        varInVoidFrInputs.VaporViscosity = v;
                        varInVoidFrInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, varInVoidFrInputs.LiquidDensity, mRefrigerant);

                        double void_fraction = this.mCorrelations.GetVoidFraction(varInVoidFrInputs);
                        double liquid_charge = (1 - void_fraction) * varInVoidFrInputs.LiquidDensity * mLength1 * mCrossA;
                        double vapor_charge = void_fraction * varInVoidFrInputs.VaporDensity * mLength1 * mCrossA;
                        charge = liquid_charge + vapor_charge;
                        // The single-phase remainder uses the density at the crossing pressure and
                        // enthalpy.
                        double rho3 = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
                        charge += rho3 * mLength2 * mCrossA;
                    }
                }
            }
            return charge;
        }



        /// <summary>
        /// Setting this copies every fluid handle, resistance and critical property from the input
        /// and derives the wall resistance, areas and volume. Length must already hold its final
        /// value, because the areas are computed from it.
        /// </summary>
        public IHXTFSegmentInputData SegmentData
        {
            get
            {
                return this.mSegmentData;
            }

            set
            {
                mSegmentData = value;
                mAirProperties = mSegmentData.AirProperties;                
                this.mTubeID = mSegmentData.TubeID;
                this.mTubeOD = mSegmentData.TubeOD;
                mContactR = mSegmentData.FinContactResistance;
                this.mFoulingR = mSegmentData.FoulingResistance;
                // FinRatio later scales the tube base area into the air-side area used by the
                // dehumidification calculation.
                this.FinRatio = mSegmentData.FinRatio;

                mBriterioProps = mSegmentData.RefrigerantProperties;
                mRefrigerant = mSegmentData.Refrigerant;
                mAirProperties = mSegmentData.AirProperties;
                mCorrelations = mSegmentData.Correlations;
                // These critical values are the ones copied into the correlation inputs below and
                // again by SetTFSegmentInputs.
                mrhoCrit = mSegmentData.rhoCrit;
                mPCrit = mSegmentData.PCrit;
                mTCrit = mSegmentData.TCrit;

                double mt = 0.5 * (mTubeOD - mTubeID);
                // Material Thermal Resistance:    
                this.mMaterialThermalR = mt / mSegmentData.TubeThermalConductivity;
                

                // Heat transfer area
                this.mSegmentAi = Math.PI * mTubeID * this.Length;

                // Tube base area
                mSegmentAp = Math.PI * mTubeOD * this.Length;

                // Cross sectional area
                this.mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
                this.mSegmentVolume = mCrossA * this.Length;

                // Inlet properties assumed constant and stored in class data
                mRefHTCInputs.PressureCritical = this.mPCrit;
                mRefHTCInputs.TemperatureCritical = this.mTCrit;
                mRefHTCInputs.DensityCritical = this.mrhoCrit;
                mRefDPInputs.PressureCritical = this.mPCrit;
                mRefDPInputs.TemperatureCritical = this.mTCrit;
                mRefDPInputs.DensityCritical = this.mrhoCrit;
            }
        }
        #endregion Public Encapsulation
        #endregion Encapsulation

        #region Class Methods
        /// <summary>
        /// Inputs: [0] fraction of Length solved, [1] air inlet temperature, [2] refrigerant inlet
        /// temperature, [3] refrigerant inlet enthalpy. Outputs: [0] load, [1] air outlet
        /// temperature, [2] refrigerant outlet temperature, [3] refrigerant outlet enthalpy. Each
        /// pass passes the current TWall to CondDel, reads QFin and FinEffectiveness, solves the
        /// linear system and repeats until TWall changes by no more than 0.1.
        /// </summary>
        public void HOut_1ph(Double[] inNTU1ph, Double[] outNTU1ph)
        {

            // Various multiplicative factors for variables
            double finMultiplier = 1;         // For counting fin heat transfer twice
            double finCondMultiplier = 0;     // For counting fin conduction heat transfer twice
            double AirMFTemperature;          // Temperature of air mass flow for mixing
            double oldWallTemp;               // Old wall temperature
            double newWallTemp;               // Wall temperature of the current solution
            // Parameters solved (geometry or state point)
            double NTU_3d;                    // NTU for refrigerant  

            // Properties of fluids (Air temperature, Ref temperature, Ref enthalpy)
            NTU_3d = inNTU1ph[0];
            AirMFTemperature = inNTU1ph[1];
            double TRefIn = inNTU1ph[2];
            // The callers load an enthalpy into slot 3 (hIn or mhRef1), so Pin holds an enthalpy.
            // The outlet enthalpy and load below are built from it.
            double Pin = inNTU1ph[3];
            //*************************************************

            // Power outputs from each fin.  In our formulation, fin base history as a function of axial location is not important
            double FinHeatLoad = 0;
            double FinThickness = 0;
            double finEffectiveness = 1;           // Fin Efficiency, not adjusted with convection coefficient when in this 
                                           //  routine, so effectiveness is better term
            double refOut = 0, TAir_Out = 0, wateroutEnthalpy = 0, load = 0;
            // Begin iteration loop to get fin heat loads
            int iterationNumber = 0;
            // There is no iteration cap; the loop ends only on wall-temperature convergence.
            do
            {
                iterationNumber++;  // keep track of overall iterations
                // The wall temperature from the previous pass is kept for the convergence test at
                // the bottom of the loop.
                oldWallTemp = TWall;    // to determine convergence
                // We expect linear solvers to return this
                CondDel(TubeIndex, this.Index, TWall);
                FinHeatLoad = QFin;
                finEffectiveness = FinEffectiveness;
                // Loop through fins
                // Big Assumption: all fins have the same metal temperature except for the fins on the ends
                // However, the average temperature will not be JUST the average of these
                for (int i = 0; i < mNaybur.Count; i++)
                {
                    // Each pass of this loop overwrites both values, so the last entry of mNaybur
                    // sets them. With no entries they stay 0. The fin count is scaled by the
                    // solved fraction of the length.
                    finCondMultiplier = ((ConductionDataGEN)mNaybur[i]).NFin * NTU_3d;
                    FinThickness = ((ConductionDataGEN)mNaybur[i]).FinTh;
                }

                ///////////////////
                // Areas
                ////////////////////
                // Surface area can be  divided into fin and plain tube surface
                double mTubeThickness = (mTubeOD - mTubeID) / 2;
                // Tube wall conductivity from its thermal resistance
                double ktube = mTubeThickness / mMaterialThermalR;
								
                // Example: Length 0.5 and fraction 0.4 give a solved length of 0.2.
                double length3d = Length * NTU_3d;   // length of 3d segment		
                double kwall = 237;				//copper
                // new areas
                double area_inside_f = (length3d - FinThickness * finCondMultiplier) * Math.PI * mTubeOD;  // fin spacing x tubeOD only uncovered portion, same at inner and outer
                double area_inside_i = length3d * Math.PI * mTubeID;   // simple ID
                double area_inside_fin = finCondMultiplier * 2 * FinSegArea;  // 2 because of symmetric view factors to oher tubes


                // reference
                double NTU_total_outside_reference = mU_ph * area_inside_i;
                // axial cond
                double NTU_axial_twall = 2 * Math.PI * ktube * length3d / Math.Log(mTubeOD / mTubeID);
                // air side
                double NTU_total_outside_air = mAHTC * area_inside_f + mAHTC * area_inside_fin * finEffectiveness;  // total NT, air side refernce

                // view factors between fins, assumed the same from each section of fin to itself and other fins
                double[] keff = new double[mNaybur.Count];
                for (int i = 0; i < mNaybur.Count; i++)
                {
                    keff[i] = ((ConductionDataGEN)mNaybur[i]).Cut * finMultiplier * kwall * mTubeOD * FinThickness * finCondMultiplier / ((ConductionDataGEN)mNaybur[i]).Dist; 
                }

                // Construct all matrices and vectors for solving the system
                double[,] mm = new double[4, 4];
                // Initialize any assignments to zero as needed
                for (int i = 0; i < 4; i++)
                {
                    for (int j = 0; j < 4; j++)
                    {
                        mm[i, j] = 0;
                    }
                }
                // Unknowns are [refrigerant outlet T, inner wall T, outer wall T, air outlet T].
                // Row 0 rearranges to Tout = Tiw + (TRefIn − Tiw)·e^(−UA/ṁcp).
                mm[0, 0] = Math.Exp(NTU_total_outside_reference / (MassflowRate * mCpRef));
                mm[0, 1] = 1 - Math.Exp(NTU_total_outside_reference / (MassflowRate * mCpRef));
                // Row 1: refrigerant temperature drop times ṁcp equals radial conduction from the
                // inner to the outer wall.
                mm[1, 0] = MassflowRate * mCpRef;
                mm[1, 1] = NTU_axial_twall;
                mm[1, 2] = -1 * NTU_axial_twall;
                // Row 2: heat conducted through the wall plus QFin on the right-hand side balances
                // the air capacity rate times the air temperature change.
                mm[2, 1] = -1 * NTU_axial_twall;
                mm[2, 2] = NTU_axial_twall;
                // The air capacity rate is scaled by the length fraction, because only that share
                // of the air crosses this sub-length.
                mm[2, 3] = NTU_3d * MassflowRateAir * mCpAir;

                // Row 3 gives Tair,out = Tow + (Tair,in − Tow)·e^(−UA_air/Cair), the same
                // exponential form on the air side.
                mm[3, 2] = -1 + Math.Exp(NTU_total_outside_air / (NTU_3d * MassflowRateAir * mCpAir));
                mm[3, 3] = -1 * Math.Exp(NTU_total_outside_air / (NTU_3d * MassflowRateAir * mCpAir));


                // Right hand side vector
                double[] bb = new double[4];
                bb[0] = TRefIn;
                bb[1] = MassflowRate * mCpRef * TRefIn;
                bb[2] = NTU_3d * MassflowRateAir * mCpAir * AirMFTemperature + FinHeatLoad;
                bb[3] = -1 * AirMFTemperature;

                // USE BLAS TO SOLVE
                CEEEBLAS myblas = new CEEEBLAS();
                // The solution is read back from bb, which SolveLU leaves holding the unknowns in
                // the order listed above.
                int iflag = myblas.SolveLU(4, 4, mm, bb);
                refOut = bb[0];
                TWall = bb[2];
                newWallTemp = TWall;
                TAir_Out = bb[3];
                // Outlet enthalpy is the inlet enthalpy plus cp times the temperature change.
                // Example: 400000 + 1500·(−4) = 394000.
                wateroutEnthalpy = Pin + mCpRef * (refOut - TRefIn);
                // Load is ṁ(hout − hin), negative when the refrigerant cools. Example:
                // 0.02·(−6000) = −120.
                load = -1 * MassflowRate * (Pin - wateroutEnthalpy);
                TAirOut = TAir_Out;
                TAirIn = (AirMFTemperature);
                TOut = refOut;
                TIn = TRefIn;
            } while (Math.Abs(oldWallTemp - newWallTemp) > 0.1); // end big loop

            // Slot 0 is the load and slot 3 the outlet enthalpy; GoldSat compares slot 3 with the
            // saturation enthalpy.
            outNTU1ph[0] = load;
            outNTU1ph[1] = TAir_Out; // air temperature out of the segment
            outNTU1ph[2] = refOut;
            outNTU1ph[3] = wateroutEnthalpy;
        }



        /// <summary>
        /// Same wall/air system as HOut_1ph, but the refrigerant temperature is held at TRefIn and
        /// unknown 0 is the outlet enthalpy. An inner fixed-point loop re-evaluates the two-phase
        /// HTC from the current heat flux until the load settles. Slot [4] of the input holds the
        /// heat-flux guess. Outputs are [0] load, [1] air outlet temperature and [3] outlet
        /// enthalpy.
        /// </summary>
        public void HOut_2ph(Double[] inNTU2ph, Double[] outNTU2ph)
        {
            double finMultiplier = 1; 						// For counting fins twice on each end of the wall
            double finCondMultiplier = 0;					// For counting fin conduction heat transfer twice
            double AirMFTemperature;					// Temperature of air mass flow for mixing
            double oldWallTemp, newWallTemp = 0;			// Old and new wall temperature
            double oldBigLoadChange;					// Load of the previous HTC iteration
            // Parameters solved (geometry or state point)
            double NTU_3d;								// NTU for refrigerant								
            double TRefIn;								// Refrigerant inlet temperature
            double Pin;									// Refrigerant inlet enthalpy

            double FinHeatLoad = 0;						// Power outputs from each fin
            double FinThickness = 0;						// Used in fin conduction calcs later
            double finEffectiveness = 1;           // Fin Efficiency, not adjusted with convection coefficient when in this 
            //  routine, so effectiveness is better term

            // Convergence parameters
            double bigTvalue = 0, sectionHeatFlux = 0;
            double wateroutEnthalpy = 0, TAir_Out = 0;
            int iterationNumber = 0;
            long pcn; // pass count of the HTC iteration

            // The solved length is fixed for the whole call, so it is computed once before the
            // loops.
            double length3d = Length * inNTU2ph[0];   // length of 3d segment		
            double kwall = 237;				//copper

            do
            {
                iterationNumber++;
                oldWallTemp = TWall;
                // We expect linear solvers to return this
                CondDel(TubeIndex, this.Index, TWall);
                FinHeatLoad = QFin;
                finEffectiveness = FinEffectiveness;
                // Loop through fins
                // Big Assumption: all fins have the same metal temperature
                for (int i = 0; i < mNaybur.Count; i++)
                {
                    finCondMultiplier = ((ConductionDataGEN)mNaybur[i]).NFin * inNTU2ph[0];
                    FinThickness = ((ConductionDataGEN)mNaybur[i]).FinTh;
                }

                // The inputs are re-read on every outer pass; they do not change within the call.
                NTU_3d = inNTU2ph[0];
                AirMFTemperature = inNTU2ph[1];
                TRefIn = inNTU2ph[2];
                Pin = inNTU2ph[3];

                // Final bit of geometry
                double mTubeThickness = (this.mTubeOD - this.mTubeID) / 2;
                // Tube wall conductivity from its thermal resistance
                double ktube = mTubeThickness / mMaterialThermalR;
                ///////////////////
                // Areas
                ////////////////////
                // Surface area can be  divided into fin and plain tube surface.  
                double area_inside_f = (length3d - FinThickness * finCondMultiplier) * Math.PI * mTubeOD;  // fin spacing x tubeOD only uncovered portion, same at inner and outer
                double area_inside_i = length3d * Math.PI * mTubeID;   // simple ID
                double area_inside_fin = finCondMultiplier * 2 * FinSegArea;  // 2 because of symmetric view factors to oher tubes

                double[] keff = new double[mNaybur.Count];

                // Construct all matrices and vectors for solving the system
                double[,] mm = new double[4, 4];
                // Initialize any assignments to zero as needed
                for (int i = 0; i < 4; i++)
                {
                    for (int j = 0; j < 4; j++)
                    {
                        mm[i, j] = 0;
                    }
                }
                double[] bb = new double[4];

                // we need to use a fixed point iteration here due to the saturated state updatd as a function hout, therefore the HTC update changes
                sectionHeatFlux = inNTU2ph[4] * NTU_3d * mSegmentAi;  // initial guess for the load
                pcn = 0;
                do
                {
                    oldBigLoadChange = sectionHeatFlux;
                    pcn++;
                    // Populate HTC calculation inputs
                    mRefHTCInputs.HeatFlux = Math.Abs(oldBigLoadChange) / (NTU_3d * mSegmentAi);

                    // two phase local heat transfer coefficient
                    mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
                    double sh = mU_ph * area_inside_i;

                    double sk = 2 * Math.PI * ktube * length3d / Math.Log(mTubeOD / mTubeID);
                    double sta = mAHTC * area_inside_f + mAHTC * area_inside_fin * finEffectiveness;  // total NT

                    // view factors between fins, assumed the same from each section of fin to itself and other fins
                    for (int i = 0; i < mNaybur.Count; i++)
                    {
                        // A negative neighbour distance only prints a console message; the
                        // computation continues.
                        keff[i] = ((ConductionDataGEN)mNaybur[i]).Cut * finMultiplier * kwall * mTubeOD * FinThickness * finCondMultiplier / ((ConductionDataGEN)mNaybur[i]).Dist;
                        if (((ConductionDataGEN)mNaybur[i]).Dist < 0)
                        {
                            Console.WriteLine("DISTANCE LESS THAN ZERO, Hout_1ph_FC_Stag");
                        }
                    }

                    // Solving the above system of equations using blas
                    mm[0, 0] = MassflowRate; mm[0, 1] = -1 * sh;
                    // Row 1 equates convection from the refrigerant to the inner wall with radial
                    // conduction to the outer wall. Rows 2 and 3 match HOut_1ph.
                    mm[1, 1] = sh + sk; mm[1, 2] = -1 * sk;
                    mm[2, 1] = -1 * sk; mm[2, 2] = sk; mm[2, 3] = NTU_3d * MassflowRateAir * mCpAir;

                    mm[3, 2] = -1 + Math.Exp(sta / (NTU_3d * MassflowRateAir * mCpAir));
                    mm[3, 3] = -1 * Math.Exp(sta / (NTU_3d * MassflowRateAir * mCpAir));

                    // Right hand side vector
                    bb[0] = MassflowRate * Pin - sh * TRefIn;
                    bb[1] = sh * TRefIn;
                    bb[2] = (NTU_3d * MassflowRateAir * mCpAir * AirMFTemperature) + FinHeatLoad;
                    bb[3] = -1 * AirMFTemperature;

                    CEEEBLAS myblas = new CEEEBLAS();
                    int iflag = myblas.SolveLU(4, 4, mm, bb);
                    // A return flag of 1 is only written to the console; the solution in bb is
                    // still used.
                    if (iflag == 1)
                    {
                        Console.Write(iflag);
                    }
                    wateroutEnthalpy = bb[0];
                    TWall = bb[2];
                    newWallTemp = TWall;
                    TAir_Out = bb[3];
                    sectionHeatFlux = -1 * MassflowRate * (Pin - wateroutEnthalpy);
                    // A zero load is replaced by 0.001 so the relative-change division below never
                    // divides by zero.
                    if (sectionHeatFlux == 0) { sectionHeatFlux = 0.001; }
                    // Relative change in load between fixed-point passes. Example: 25 then 24.99
                    // gives 0.0004, below 0.001, so the loop stops.
                    bigTvalue = Math.Abs(sectionHeatFlux - oldBigLoadChange) / Math.Abs(sectionHeatFlux);
                } while ((bigTvalue > 0.001) && (pcn <= 100));
            } while (Math.Abs(oldWallTemp - newWallTemp) > 0.005);

            TAirOut = TAir_Out;
            TAirIn = (AirMFTemperature);
            TIn = TRefIn;

            outNTU2ph[0] = sectionHeatFlux;
            outNTU2ph[1] = TAir_Out;
            outNTU2ph[3] = wateroutEnthalpy;
        }



        // Wall temperature residual,  Used in the calculation of dehumidification condition for 
        // determining the amount of condensate
        protected double Twres(double Twguess,
            double hairin2, double hin2, double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2,
            double NH3massfrac2, double C1_2, double OutWallR2)
        {
            // Returns |computed wall temperature − guess| for a guessed wall temperature. The
            // golden-section search in UpdateOutletProperties minimises this value.
            double[] x = new double[3]; // Inputs to the Air Property routine
            double[] y = new double[15]; // Outputs of the Air property routine

            // Based on wall coefficeints and wall temperature, determine Hout-air
            double walletemphout = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBriterioProps, this.mAirProperties, this.mAirRef, PAirIn, Twguess, 100.0);
            double wallehout = walletemphout;  // 
            // Air outlet enthalpy = ((1 − C/2)·hin + C·hwall)/(1 + C/2). Example: C = 1, hin
            // 50000, hwall 30000 give 55000/1.5 ≈ 36667.
            double NTUairout = (((1 - (0.5) * C1_2)) * hairin2 + C1_2 * (wallehout)) / (1 + (0.5) * C1_2);
            // Air-side load, positive when the air enthalpy falls. Example: 0.1·13333 ≈ 1333.
            double aqOut = MFR_air2 * (hairin2 - (NTUairout));
            // The refrigerant gains exactly the air-side load, which gives its outlet enthalpy.
            double nhout = aqOut / rMassFlowRate2 + hin2;
            double ngout = 0;
            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                x[0] = nhout / 1000.0; // BulkH
                x[1] = Pout2 / 100000; // BulkP
                x[2] = NH3massfrac2;   // BulkXNH3
                ngout = y[(int)CEEEAWMIX.BulkT];
            }
            else if (BRITERIOProps.IsGlycol(mRefrigerant))
            {
                // A glycol outlet temperature is found by a linear cp rise from Tin2.
                ngout = Tin2 + aqOut / (rMassFlowRate2 * mCpRef);
            }
            else
            {
                // Other refrigerants get their outlet temperature from a pressure–enthalpy lookup
                // at the segment's POut.
                ngout = mBriterioProps.TPh(POut, nhout, mRefrigerant);
            }
            // Wall temperature is the load times OutWallR2 (the caller passes the summed inner
            // resistances over Ai) plus the mean refrigerant temperature.
            double twout = OutWallR2 * (aqOut) + 0.5 * (Tin2 + (ngout));
            double twres = Math.Abs(twout - Twguess);
            return twres;
        }


        /// <summary>
        /// Splits a segment whose inlet is single phase but whose outlet has entered the dome. It
        /// reads the POut and hOut the segment already holds. Glycols, user refrigerants, R744 and
        /// PIn at or above mPCrit are left unchanged.
        /// </summary>
        protected void SubdivideSegmentPhase1(Double[] inputNTU)
        {
            int secondPhaseState = 0;
            double hout = 0, hout2 = 0, hout3 = 0;
            double cOut1 = 0, cOut2 = 0;
            double U1ph, cerat1, Tguess, dt;
            double dp2, dp3;
            double hlout, hvout;
            double value = 0, density = 0, viscosity = 0, conductivity = 0, specificHeat = 0;
            double[] GoldSatInput = new double[6];
            double[] OutGold = new double[6];
            double[] allOut = new double[6];

            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                return;
            }

            if (mRefrigerant != Refrigerant.R744 && PIn < mPCrit)
            {
                // The outlet quality from the current outlet state decides whether a split is
                // needed.
                qOut = mBriterioProps.xPh(POut, hOut, mRefrigerant);

                bool passNeeded = false;
                // vapor entering the transition length
                if ((qIn >= 1.0) && (qOut < 0.99)) { passNeeded = true; }

                // liquid entering the transition length
                if ((qIn <= 0.0) && (qOut > 0.01)) { passNeeded = true; }

                if (passNeeded)
                {
                    // All three sub-lengths are reset so none carries over from a previous solve.
                    mLength1 = mLength2 = mLength3 = 0.0;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = TIn;
                    inputNTU[3] = hIn;
                    if (qIn >= 1.0)
                    {
                        // GoldSat codes: [0] pressure-drop phase (1 liquid, 3 vapour), [1] start
                        // pressure, [2] target line (1 liquid, 2 vapour), [3] model (1 =
                        // HOut_1ph), [4] upper bound of the fraction searched.
                        GoldSatInput[0] = 3;
                        GoldSatInput[2] = 2;
                    }
                    else
                    {
                        GoldSatInput[0] = 1; 
                        GoldSatInput[2] = 1;
                    }
                    GoldSatInput[1] = PIn;
                    GoldSatInput[3] = 1;
                    GoldSatInput[4] = 1.0;
                    GoldSat(inputNTU, allOut, GoldSatInput, OutGold);
                    hout = allOut[0];
                    // The fraction found is turned into a length. OutGold[1] is the pressure at
                    // the crossing.
                    mLength1 = OutGold[0] * Length;
                    cOut1 = allOut[1];
                    // allOut[2] and allOut[3] are the outlet temperature and enthalpy from the
                    // last HOut_1ph call inside GoldSat, taken as the crossing state.
                    mTRef1 = allOut[2];
                    mhRef1 = allOut[3];
                    mPRef1 = OutGold[1];

                    // calculate a new htc
                    dt = this.mTRef1 - 9.99;
                    mRefHTCInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, dt, mRefrigerant);
                    mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;

                    mBriterioProps.TransfP(this.mPRef1, ref value, ref density, ref viscosity, ref conductivity, mRefrigerant);
                    mRefHTCInputs.LiquidConductivity = conductivity;
                    mRefHTCInputs.LiquidDensity = density;
                    mRefHTCInputs.LiquidViscosity = viscosity;
                    mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                    mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                    mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;				
                    // Single-phase HTC from saturated-liquid properties: Dittus–Boelter scaled by
                    // 1.5, then combined with the wall, contact and fouling resistances.
                    mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(mRefHTCInputs); // CALCULATE THE SINGLE PHASE HEAT TRANSFER COEFFT

                    U1ph = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
						
                    // Capacitance rate of the air relative to the tube conductance
                    cerat1 = MassflowRateAir * mCpAir / (U1ph * mSegmentAi);
                    // Example: with cerat1 40.24, air 300 and refrigerant 280: (39.74·300 +
                    // 280)/40.74 ≈ 299.51, so HeatLoad ≈ 100.6·0.49 ≈ 49.3.
                    Tguess = ((cerat1 - 0.5) * TAirIn + mTRef1) / (0.5 + cerat1);
                    HeatLoad = MassflowRateAir * mCpAir * (TAirIn - Tguess);

                    if ((qIn >= 1.0) && (qOut <= 0.99))
                    {
                        // The two-phase HTC is evaluated at a quality near the dome edge the
                        // refrigerant entered from.
                        mRefHTCInputs.Quality = 0.99;
                    }
                    else if ((qIn <= 0.0) && (qOut >= 0.001))
                    {
                        mRefHTCInputs.Quality = 0.05;
                    }
                    else
                    {
                        mRefHTCInputs.Quality = 0.5;
                    }

                    mBriterioProps.TransgP(this.mPRef1, ref value, ref density, ref viscosity, ref conductivity, mRefrigerant);
                    mRefHTCInputs.VaporDensity = density;
                    mRefHTCInputs.VaporViscosity = viscosity;
                    mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(this.mTRef1, mRefHTCInputs.LiquidDensity, mRefrigerant);
                    // Latent heat is the saturated vapour minus saturated liquid enthalpy at the
                    // crossing pressure.
                    mRefHTCInputs.LatentHeat = mBriterioProps.hPx(this.mPRef1, 1.0, mRefrigerant) -
                        mBriterioProps.hPx(this.mPRef1, 0.0, mRefrigerant);
                    // The remainder fraction starts at the crossing state. Example: mLength1 0.1
                    // of Length 0.5 leaves 0.8.
                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    // The heat-flux guess for HOut_2ph comes from the estimate above.
                    inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;
                    HOut_2ph(inputNTU, allOut);
				
                    hout2 = allOut[0];
                    cOut2 = allOut[1];
                    hOut = allOut[3];

                    // The two-phase pressure drop is taken over the remainder only.
                    this.mRefHTCInputs.SegmentLength = Length - mLength1; 
                    dp2 = this.mCorrelations.GetRTPDP(this.mRefHTCInputs);

                    // A NaN drop traces the correlation inputs and then throws, so no NaN outlet
                    // pressure is stored.
                    if (Double.IsNaN(dp2))
                    {
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
                        this.mRefHTCInputs.WriteTrace();
                        throw new System.ApplicationException(this.FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
                    }

                    mLength2 = Length - mLength1;
                    // The drop is subtracted from mPRef1, which already excludes the first
                    // sub-length's drop.
                    this.POut = mPRef1 - dp2;
                    if (this.POut <= 0)
                    {
                        string tsi = this.GetTubeSegmentIndex();
                        throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment RTPDP calculation. " + tsi + "  Pin = " + mPRef1.ToString() + " , Pout = " + dp2.ToString()));
                    }

                    // Air outlet is the length-weighted mean of the parts. Example: 299 and 296
                    // over 0.1 and 0.4 of 0.5 give 59.8 + 236.8 = 296.6.
                    TAirOut = (cOut1 * mLength1 / Length + cOut2 * mLength2 / Length);

                    // Load is the sum of each part's slot-0 load.
                    HeatLoad = hout + hout2;

                    hlout = mBriterioProps.hPx(this.POut, 0.0, mRefrigerant);
                    hvout = mBriterioProps.hPx(this.POut, 1.0, mRefrigerant);
                    // A second crossing is tested against saturated liquid and vapour enthalpy at
                    // the new outlet pressure.
                    if (hOut < hlout)
                    {
                        secondPhaseState = 1;
                    }
                    else if (hOut > hvout)
                    {
                        secondPhaseState = 2;
                    }

                    if (secondPhaseState == 1 || secondPhaseState == 2)
                    {
                        // The second search uses the two-phase pressure drop, starts from mPRef1,
                        // runs HOut_2ph and is bounded by the remaining fraction. inputNTU still
                        // holds the two-phase inputs set above, including the heat-flux guess.
                        GoldSatInput[0] = 2; // segment
                        GoldSatInput[1] = mPRef1;
                        if (secondPhaseState == 1)
                        {
                            GoldSatInput[2] = 1;
                        }
                        else
                        {
                            GoldSatInput[2] = 2;
                        }
                        GoldSatInput[3] = 2; // subdivision model
                        GoldSatInput[4] = (Length - mLength1) / Length;
                        this.GoldSat(inputNTU, allOut, GoldSatInput, OutGold);

                        mLength2 = OutGold[0] * Length;
                        hout2 = allOut[0];
                        cOut2 = allOut[1];
                        mhRef2 = allOut[3];
                        this.mPRef2 = OutGold[1];
                        // The temperature at the second crossing comes from its pressure and
                        // enthalpy.
                        this.mTRef2 = mBriterioProps.TPh(this.mPRef2, this.mhRef2, this.mRefrigerant);

                        // The third sub-length is whatever remains after the two found lengths.
                        mLength3 = Length - mLength1 - mLength2;
                        inputNTU[0] = mLength3 / Length;
                        inputNTU[1] = TAirIn;
                        inputNTU[2] = mTRef2;
                        inputNTU[3] = mhRef2;

                        // CALCULATE THE SINGLE PHASE HEAT TRANSFER COEFFT
                        if (secondPhaseState == 1)
                        {
                            // Subcooled liquid properties are evaluated 2 degrees below the
                            // crossing temperature.
                            mBriterioProps.TransPT(this.mPRef2, this.mTRef2 - 2.0, ref density, ref viscosity, ref conductivity, ref specificHeat, mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = conductivity;
                            mRefHTCInputs.Viscosity = viscosity;
                            mRefHTCInputs.Density = density;
                            mCpRef = specificHeat;
                            mRefHTCInputs.SpecificHeat = this.mCpRef;
                            mU_ph = this.mCorrelations.GetRLHTC(mRefHTCInputs);
                        }
                        else
                        {
                            // Superheated vapour properties are evaluated 2 degrees above the
                            // crossing temperature.
                            mBriterioProps.TransPT(this.mPRef2, this.mTRef2 + 2.0, ref density, ref viscosity, ref conductivity, ref specificHeat, mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = conductivity;
                            mRefHTCInputs.Viscosity = viscosity;
                            mRefHTCInputs.Density = density;
                            mCpRef = specificHeat;
                            mRefHTCInputs.SpecificHeat = this.mCpRef;
                            mU_ph = this.mCorrelations.GetRVHTC(mRefHTCInputs);
                        }

                        this.HOut_1ph(inputNTU, allOut);

                        // Slot 1 from HOut_1ph is the air outlet temperature of the third part.
                        hout3 = allOut[1];
                        this.TOut = allOut[2];
                        this.hOut = allOut[3];
                        // Load is recomputed from the overall enthalpy change, replacing the
                        // two-part sum set earlier.
                        this.HeatLoad = this.MassflowRate * (this.hOut - this.hIn);
                        TAirOut = (cOut1 * mLength1 / Length + cOut2 * mLength2 / Length + hout3 * mLength3 / Length);

                        this.mRefHTCInputs.SegmentLength = mLength3;
                        if (secondPhaseState == 1)
                        {
                            dp3 = this.mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        else
                        {
                            dp3 = this.mCorrelations.GetRVDP(mRefHTCInputs);
                        }

                        // The final outlet pressure subtracts the third part's single-phase drop
                        // from the second crossing pressure.
                        this.POut = mPRef2 - dp3;

                        if (this.POut <= 0)
                        {
                            string tsi = this.GetTubeSegmentIndex();
                            throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment calculation. " + tsi + "  Pin = " + mPRef2.ToString() + " , Pout = " + dp3.ToString()));
                        }
                    }
                    SegmentHasPhaseChange = true;
                    mSegmentHasPhaseChange = true;
                    // A vapour inlet runs vapour, two-phase, liquid; a liquid inlet runs the
                    // reverse order.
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
                }
            }
        }


        /// <summary>
        /// This method calls the appropriate pressure correlation, based on refrigerant phase state
        /// </summary>
        /// <param name="phaseConstant">1 liquid, 2 two-phase, 3 vapor</param>
        /// <param name="inputs">Correlation inputs</param>
        /// <returns>Pressure drop</returns>
        protected double GetPressureDrop(int phaseConstant, RefrigerantHTCDPInputs inputs)
        {
            double da = 0.0;
            int i = phaseConstant;
            switch (i)
            {
                case 1:
                    da = mCorrelations.GetRLDP(inputs);
                    break;
                case 2:
                    da = mCorrelations.GetRTPDP(inputs);
                    break;
                case 3:
                    da = mCorrelations.GetRVDP(inputs);
                    break;

            }
            // Any code other than 1, 2 or 3 returns 0.
            return da;
        }

        // Golden section search for the segment fraction at which the refrigerant reaches saturation
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            // In this golden section search application, we have
            // To solve: HOut_1ph - DP_L/V(quality - q_guess)=0
            // Enthalpy Difference                         
            double inf, sup, terme_a, terme_b, terme_test, DiffTerme_b, DiffTerme_test;
            long Guess_Quality_Count;
            double DataTemp = 0, PressDrop = 0, hcheck = 0;
            // gam = 2 − φ ≈ 0.382. With sup = 1, the first probes are 0.382 and 0.618.
            double gam = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;  // Golden ratio

            // inGold: [0] pressure-drop phase, [1] start pressure, [2] saturation line (1 liquid,
            // 2 vapour), [3] model (1 single phase, 2 two-phase), [4] upper bound of the fraction.
            int iphase = (int)inGold[0];
            inf = 0;
            sup = inGold[4] * 1;

            terme_a = inf + (gam) * (sup - inf);
            inNTU[0] = terme_a;
            // Trial lengths are set on inp, the object returned by mRefHTCInputs.Clone().
            RefrigerantHTCDPInputs inp = (RefrigerantHTCDPInputs)mRefHTCInputs.Clone();
            inp.SegmentLength = terme_a * Length;
            if (inGold[3] == 1.0) {
                this.HOut_1ph(inNTU, outNTU);
            } else if (inGold[3] == 2.0) {
                this.HOut_2ph(inNTU, outNTU);
            }
            // The trial pressure drop is taken over the trial length, then subtracted from the
            // start pressure to find the saturation enthalpy there.
            PressDrop = this.GetPressureDrop(iphase, inp);

            DataTemp = inGold[1] - PressDrop;
            if (inGold[2] == 1.0) {
                hcheck = mBriterioProps.hfP(DataTemp, mRefrigerant);
            } else if (inGold[2] == 2.0) {
                hcheck = mBriterioProps.hgP(DataTemp, mRefrigerant);
            }
            // The objective is |solver outlet enthalpy − saturation enthalpy at the trial outlet
            // pressure|, which is smallest where the flow just reaches saturation.
            DiffTerme_b = Math.Abs(outNTU[3] - hcheck);

            terme_b = inf + (1.0-gam) * (sup - inf);
            inNTU[0] = terme_b;
            inp.SegmentLength = terme_b * Length;
            if (inGold[3] == 1.0) {
                this.HOut_1ph(inNTU, outNTU);
            } else if (inGold[3] == 2.0) {
                this.HOut_2ph(inNTU, outNTU);
            }
            PressDrop = this.GetPressureDrop(iphase, inp);

            DataTemp = inGold[1] - PressDrop;
            if (inGold[2] == 1.0) {
                hcheck = mBriterioProps.hfP(DataTemp, mRefrigerant); 
            } else if (inGold[2] == 2.0) {
                hcheck = mBriterioProps.hgP(DataTemp, mRefrigerant);
            }
            DiffTerme_test = Math.Abs(outNTU[3] - hcheck);

            Guess_Quality_Count = 0;
			do {
				Guess_Quality_Count++;
                // Check to see if conditions for reducing the bracketing range are met.
                if (DiffTerme_b >= DiffTerme_test)
                {
                    terme_test = terme_a + (1.0 - gam) * (sup - terme_a);
                    inf = terme_a;
                    terme_a = terme_b;
                    DiffTerme_b = DiffTerme_test;
                    terme_b = terme_test;
                    inNTU[0] = terme_b;
                    inp.SegmentLength = terme_b * Length;
                    if (inGold[3] == 1.0) {
                        this.HOut_1ph(inNTU, outNTU);
                    } else if (inGold[3] == 2.0) {
                        this.HOut_2ph(inNTU, outNTU);
                    }
                    PressDrop = this.GetPressureDrop(iphase, inp);

                    DataTemp = inGold[1] - PressDrop;
                    if (inGold[2] == 1.0) {
                        hcheck = mBriterioProps.hPx(DataTemp, 0.0, mRefrigerant);
                    } else if (inGold[2] == 2.0) {
                        hcheck = mBriterioProps.hPx(DataTemp, 1.0, mRefrigerant);
                    }
                    DiffTerme_test = Math.Abs(outNTU[3] - hcheck);
                }
                else
                {
                    // Otherwise sup moves down to the upper probe, and a new lower probe is placed
                    // at the golden ratio inside [inf, old lower probe].
                    terme_test = inf + gam * (terme_b - inf);
                    sup = terme_b;
                    terme_b = terme_a;
                    DiffTerme_test = DiffTerme_b;
                    terme_a = terme_test;

                    inNTU[0] = terme_a;
                    inp.SegmentLength = terme_a * Length;
                    if (inGold[3] == 1.0) {
                        this.HOut_1ph(inNTU, outNTU);
                    } else if (inGold[3] == 2.0) {
                        this.HOut_2ph(inNTU, outNTU);
                    }
                    PressDrop = this.GetPressureDrop(iphase, inp);

                    DataTemp = inGold[1] - PressDrop;
                    if (inGold[2] == 1.0) {
                        hcheck = mBriterioProps.hfP(DataTemp, mRefrigerant); 
                    } else if (inGold[2] == 2.0) {
                        hcheck = mBriterioProps.hgP(DataTemp, mRefrigerant);
                    }
                    DiffTerme_b = Math.Abs(outNTU[3] - hcheck);
                }
            } while ((DiffTerme_b > 1) && ((DiffTerme_test > 1) && (Guess_Quality_Count <= 200)));

            // Exceeding the pass limit only writes a trace line; the current bracket is still
            // returned.
            if ((Guess_Quality_Count > 200) && ( (DiffTerme_b > 1) && (DiffTerme_test > 1) ))
            {
				string em = String.Format("Tube-{0}, Segment-{1}:  HXTFSegment.GoldSat : GoldSat Iteration Exceeded.", TubeIndex, Index);
				System.Diagnostics.Trace.WriteLine(em);
            }

            // The result is the midpoint of the two probes. DataTemp and outNTU keep the pressure
            // and solver outputs from the last trial point evaluated.
            outGold[0] = 0.5 * (terme_a + terme_b);
            outGold[1] = DataTemp;
        }

        /// <summary>
        /// Splits a segment whose inlet is two-phase but whose outlet enthalpy is outside the
        /// saturation range at POut. It searches with HOut_2ph for the crossing and solves the rest
        /// with HOut_1ph. Glycols, user refrigerants, R744 and supercritical PIn are skipped.
        /// </summary>
        protected void SubdivideSegmentPhase2(Double[] inputNTU)
        {
            int secondPhaseState = 0;
            double hout = 0, hout2 = 0;
            double dp2;
            double hfout = 0, hgout = 0;
            double[] GoldSatInput = new double[10];
            double[] OutGold = new double[10];
            double[] allOut = new double[10];
            double cOut1 = 0, cOut2 = 0;
            double specificHeat = 0, density = 0, viscosityl = 0, ktherml = 0;

            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                return;
            }

            if ((mRefrigerant != Refrigerant.R744) && (PIn < mPCrit))
            {
                hfout = mBriterioProps.hfP(POut, mRefrigerant);
                hgout = mBriterioProps.hgP(POut, mRefrigerant);
                // An outlet enthalpy below saturated liquid means subcooled, and one above
                // saturated vapour means superheated. Anything between needs no split.
                if (hOut < hfout) { secondPhaseState = 1; }
                else if (hOut > hgout) { secondPhaseState = 2; }
                if ((secondPhaseState == 1) || (secondPhaseState == 2))
                {
                    // Two-phase pressure drop, start pressure PIn, two-phase model and the whole
                    // segment as the search range. Slots 1–4 of inputNTU are used as passed.
                    GoldSatInput[0] = 2;
                    GoldSatInput[1] = PIn;
                    if (secondPhaseState == 1) {
                        GoldSatInput[2] = 1;
                    } else {
                        GoldSatInput[2] = 2;
                    }
                    GoldSatInput[3] = 2;
                    GoldSatInput[4] = 1.0;
                    GoldSat(inputNTU, allOut, GoldSatInput, OutGold);

                    mLength1 = OutGold[0] * Length;
                    hout = allOut[0];
                    cOut1 = allOut[1];
                    mhRef1 = allOut[3];
                    this.mPRef1 = OutGold[1];
                    // The crossing temperature comes from the crossing pressure and enthalpy.
                    this.mTRef1 = mBriterioProps.TPh(this.mPRef1, this.mhRef1, this.mRefrigerant);

                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    if (secondPhaseState == 1)
                    {
                        // Liquid properties are evaluated 1.99 degrees below the crossing
                        // temperature, giving cp and the liquid HTC.
                        mBriterioProps.TransPT(this.mPRef1, this.mTRef1 - 1.99, ref density, ref viscosityl, ref ktherml, ref specificHeat, mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = ktherml;
                        mRefHTCInputs.Viscosity = viscosityl;
                        mRefHTCInputs.Density = density;
                        mCpRef = specificHeat;
                        mRefHTCInputs.SpecificHeat = this.mCpRef;
                        mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        // Vapour properties are evaluated 1.99 degrees above the crossing
                        // temperature, giving cp and the vapour HTC.
                        mBriterioProps.TransPT(this.mPRef1, this.mTRef1 + 1.99, ref density, ref viscosityl, ref ktherml, ref specificHeat, mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = ktherml;
                        mRefHTCInputs.Viscosity = viscosityl;
                        mRefHTCInputs.Density = density;
                        mCpRef = specificHeat;
                        mRefHTCInputs.SpecificHeat = this.mCpRef;
                        mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }

                    this.HOut_1ph(inputNTU, allOut); // single phase overall performance

                    mLength2 = Length - mLength1;
                    hout2 = allOut[0];
                    cOut2 = allOut[1];
                    TOut = allOut[2];
                    // Load is the sum of the two-phase part's and the single-phase part's slot-0
                    // loads.
                    HeatLoad = hout + hout2;
                    hOut = allOut[3];

                    // Pressure drop of the single phase part
                    mRefHTCInputs.SegmentLength = mLength2;
                    if (secondPhaseState == 1)
                    {
                        dp2 = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        dp2 = mCorrelations.GetRVDP(mRefHTCInputs);
                    }

                    // Outlet Pressure
                    this.POut = mPRef1 - dp2;

                    // The air outlet is the length-weighted mean of the two parts' air outlet
                    // temperatures.
                    TAirOut = (cOut1 * mLength1 / Length + cOut2 * (mLength2) / Length);

                    SegmentHasPhaseChange = true;
                    mSegmentHasPhaseChange = true;
                    // The two-phase part comes first. The single-phase remainder is recorded as
                    // liquid or vapour, and the phase not reached gets 0.
                    if (secondPhaseState == 1) {
                        mSegLength2Phase = mLength1;
                        mSegLengthLiquid = mLength2;
                        mSegLengthVapor = 0;
                    } else if (secondPhaseState == 2) {
                        mSegLength2Phase = mLength1;
                        mSegLengthVapor = mLength2;
                        mSegLengthLiquid = 0;
                    }
                }
            }
        }

        /// <summary>
        /// Estimates a mass flow from a pressure difference. It solves ΔP =
        /// 0.1575·rNseg·Length·ρ^0.75·μ^0.25·ID^−1.25·V^1.75 for the velocity V, then multiplies by
        /// area and density.
        /// </summary>
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            double rho = 0;
            double fluidDP;
            double fluidVel;
            double MassFlow_t;
            double viscosity = 0;
            double quality = 0;
            double temperature = 0;
            double[] n = new double[15];

            // Only the size of the pressure difference is used, so the result is never negative.
            fluidDP = Math.Abs(rPin - rPout);
            MassFlow_t = 0;
            if (this.mRefrigerant == Refrigerant.NH3H2O)
            {
                quality = n[(int)CEEEAWMIX.BulkQ];
                rho = n[(int)CEEEAWMIX.BulkRHO];
                if (quality < 0)
                {
                    // Fixed viscosities are used: one value below quality 0, another above 1, and
                    // their mean (about 62.8e-6) in between.
                    viscosity = 115.2E-6;
                }
                else if (quality > 1.0)
                {
                    viscosity = 10.35E-6;
                }
                else
                {
                    double liqVisc = 115.2E-6;
                    double vaporVisc = 10.35E-6;
                    viscosity = (liqVisc + vaporVisc) / 2;
                }
            }
            else 
            {
                double viscl = 0, x = 0, viscv = 0;

                // Temperature and density come from a pressure–enthalpy flash at rPin, then
                // viscosity from temperature and density.
                mBriterioProps.PhFlash(rPin, rh, ref temperature, ref rho, ref quality, ref x, ref viscv, ref viscl, this.mRefrigerant);
                viscosity = mBriterioProps.muTrho(temperature, rho, this.mRefrigerant);
            }

            // Raising the ratio to 1/1.75 inverts the V^1.75 dependence. Example: a ratio of 2
            // gives 2^0.571 ≈ 1.49.
            fluidVel = Math.Pow(((fluidDP) / (0.1575 * rNseg * Length * Math.Pow(rho, 0.75) * Math.Pow(viscosity, 0.25) * Math.Pow(SegmentData.TubeID, -1.25))), (1.0 / 1.75));
            MassFlow_t = mCrossA * rho * fluidVel;


            return MassFlow_t;
        }
		
		/// <summary>
		/// Only calls the base implementation.
		/// </summary>
		protected override void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
		{
			// call the base
			base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
		}

		protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
		{
			// Fills in the refrigerant and tube geometry that the correlations read on top of the
			// state properties.
			htcInputs.Refrigerant = (int)this.mRefrigerant;
			htcInputs.TubeID = this.mTubeID;
			htcInputs.TubeOD = this.mTubeOD;
			htcInputs.HXType = 0; // fin-and-tube
			htcInputs.TubeRoughness = this.mTubeSurfaceRoughness;
		}

		/// <summary>
		/// Flashes the outlet refrigerant state and sets the air outlet state, assuming dry heat
		/// transfer first. If the estimated wall is more than 1 K below the air dew point with
		/// humid air, it searches the wall temperature and recomputes load, outlet states and
		/// condensate.
		/// </summary>
		protected void UpdateOutletProperties()
		{
			double[] inputArray = new double[5];
			double Temper = 0;
            double quality = 0, density = 0;
            double trash1 = 0, trash2 = 0, trash3 = 0;

			if(mRefrigerant != Refrigerant.R744)
			{
				if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
				{
					// Glycols and user refrigerants are marked with quality −1; TOut is left as
					// is.
					qOut = -1.0;
                }
                else
                {
                    mBriterioProps.PhFlash(POut, hOut, ref Temper, ref density, ref quality, ref trash1, ref trash2, ref trash3, this.mRefrigerant);
                    qOut = quality;
                    TOut = Temper;
                    DensityOut = density;
                }
            }

			// In the dry case the humidity ratio is unchanged and air enthalpy falls by
			// HeatLoad/ṁair. Example: 100/0.1 = 1000.
			HRAirOut = HRAirIn;
			hAirOut = hAirIn - (HeatLoad / MassflowRateAir);

            if (mAirRef == Refrigerant.HumidAir)
            {
                inputArray[0] = TAirOut - 273.15;
                inputArray[1] = 101.325;
                inputArray[2] = this.HRAirOut;

                // Relative humidity comes from the outlet temperature, the inlet air pressure and
                // the unchanged humidity ratio.
                double r_rh =  mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, UnitSystem.SI);
                this.RHAirOut = r_rh;              // Might be compromising speed here, but it is need for other calculations
            }
            else
            {
                RHAirOut = 0;
            }

			// Defaults for a dry surface: all load is sensible and there is no condensate. The
			// dehumidification branch overwrites them.
			LatentHeatLoad = 0;
			SensibleHeatLoad = HeatLoad;
			Condensate = 0;

            // calculation of surface temperature with consideration of dehumidification
            // Variable Declaration for the golden section method
			double qsurf = (1.0 / mU_ph + mMaterialThermalR + mContactR + mFoulingR) / mSegmentAi;
            // Wall estimate is the load times the resistance plus the mean refrigerant
            // temperature. Example: 100·0.02 + 280 = 282.
            double qpwa = HeatLoad * qsurf + (0.5) * (TIn + TOut);   // Wall temperature guess
            double Twext = qpwa;
            double Twck = 0, ta0 = 0, ta1 = 0, Twm = 0, Twb = 0, waloo = 0, wale1 = 0;
			double gam = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0; // Golden ratio
            int iflag_gs_rate = 0;
			double NTUdp = 0;

			// Air-side area is the fin ratio times the bare tube outer area.
			mSegmentAo = FinRatio * mSegmentAp;

            if (qpwa < mTAirDew - 1.0 && mAirRef == Refrigerant.HumidAir)
            {
                try
                {
                    // Condensate flow rate calculation with the wall temp guess
                    NTUdp = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
                    // Golden Search Iteration start
                    iflag_gs_rate = 0;
                    // The search bracket runs from the dry-wall estimate up to the dew point.
                    ta0 = qpwa;
                    ta1 = mTAirDew;
                    Twm = ta0 + gam * (ta1 - ta0);
                    Twck = Twres(Twm, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, NTUdp, qsurf);

                    Twb = ta0 + (1.0 - gam) * (ta1 - ta0);
                    wale1 = Twres(Twb, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, NTUdp, qsurf);

                    do
                    {
                        iflag_gs_rate = iflag_gs_rate + 1;
                        // Same bracket shrinking as GoldSat, applied to the Twres residual.
                        if (Twck >= wale1)
                        {
                            waloo = Twm + (1.0 - gam) * (ta1 - Twm);
                            ta0 = Twm;
                            Twm = Twb;
                            Twck = wale1;
                            Twb = waloo;
                            wale1 = Twres(Twb, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, NTUdp, qsurf);
                        }
                        else
                        {
                            waloo = ta0 + gam * (Twb - ta0);
                            ta1 = Twb;
                            Twb = Twm;
                            wale1 = Twck;
                            Twm = waloo;
                            Twck = Twres(Twm, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, NTUdp, qsurf);
                        }
                    } while ((Twck > DeHumError) && ((wale1 > DeHumError) && (iflag_gs_rate <= DeHumIterMax)));
                    // Iteration End
                }
                catch (BRITERIOPropsException ex)
                {
                    throw new ApplicationException(FormatErrorMessage("BRITERIOProps Exception in dehumidification iteration"), ex);
                }
                catch (Exception ex)
                {
                    throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), ex);
                }

                // A probe that meets the tolerance is used; otherwise the midpoint of the two
                // probes is used.
                if (Twck <= DeHumError)
                {
                    Twext = Twm;
                }
                else if (wale1 <= DeHumError)
                {
                    Twext = Twb;
                }
                else
                {
                    Twext = 0.5 * (Twm + Twb);
                }
                // Twext is the wall surface temperature according to the air/wall temp and  the condensation mass flux.

                inputArray[0] = Twext;
                inputArray[2] = 100.0;

                // Saturated air at the wall gives the humidity ratio and enthalpy that the outlet
                // air relaxes toward.
                double wallerp = mAirProperties.W_TPRH(inputArray[0], PAirIn, inputArray[2], UnitSystem.SI); // HumRatio
                double wallepp = mAirProperties.h_TW(inputArray[0], wallerp, UnitSystem.SI);

                double ainhoutav = wallepp, 
                    waloutav = wallerp; 

                // Same relaxation form as in Twres, so the outlet enthalpy matches the converged
                // residual.
                hAirOut = ((1.0 - 0.5 * NTUdp) * hAirIn + NTUdp * ainhoutav) / (1.0 + 0.5 * NTUdp);
                HeatLoad = MassflowRateAir * (hAirIn - hAirOut);
                // The refrigerant outlet enthalpy is rebuilt from the new air-side load.
                hOut = HeatLoad / MassflowRate + hIn;

                if (mRefrigerant != Refrigerant.R744)
                {
                    if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                    {
                        TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
                        qOut = -1.0;
                    }
                    else
                    {
                        mBriterioProps.PhFlash(POut, hOut, ref Temper, ref density, ref quality, ref trash1, ref trash2, ref trash3, mRefrigerant);
                        TOut = Temper;
                        qOut = quality;
                    }
                }

                // Humidity ratio relaxes toward the wall value by the same factor. The drop times
                // ṁair is the condensate rate.
                HRAirOut = ((1.0 - 0.5 * NTUdp) * HRAirIn + NTUdp * waloutav) / (1.0 + 0.5 * NTUdp);
                Condensate = MassflowRateAir * (HRAirIn - HRAirOut);

                double latentH;
                // At or below 273.16 K the sub-zero latent heat call is used; otherwise it is hg −
                // hf of water at the wall temperature.
                if (Twext < 273.16)
                {
                    latentH = mBriterioProps.hfgWaterSubZero(Twext);
                }				
                else
                {
                    latentH = mBriterioProps.hTx(Twext, 1.0, Refrigerant.Water) -
                              mBriterioProps.hTx(Twext, 0.0, Refrigerant.Water);
                }

                // Example: 0.0002 kg/s times 2.45e6 gives 490 latent. With a total of 800, 310 is
                // sensible.
                LatentHeatLoad = Condensate * latentH;
                SensibleHeatLoad = HeatLoad - LatentHeatLoad;

                double daircp = 1000.0;
                // The air temperature drop uses a fixed cp of 1000. Example: 310/(0.1·1000) = 3.1.
                TAirOut = TAirIn - SensibleHeatLoad / (MassflowRateAir * daircp); // asuming all sensible heat transfer take place in the part of the segment, if considered as strainghtway
            }

            // In the dry case Twext is still the first estimate. The result is also stored in
            // TLongCond at this segment's Index.
            TWall = Twext;       // this variable has been updated with the value in dehumidification section
            TLongCond[Index] = TWall;
		}
        #endregion Class Methods
    }
}
