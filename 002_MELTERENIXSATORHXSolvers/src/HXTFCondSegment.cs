/*
 * Models one tube segment of a tube-and-fin heat exchanger. It solves refrigerant, tube wall and
 * air temperatures together, splits the segment where the refrigerant crosses a saturation line,
 * estimates refrigerant charge and an initial mass flow, and corrects the air side for moisture
 * condensing on a cold wall. Inputs arrive through SetTFSegmentInputs or the SegmentData setter,
 * which fill geometry, fluid property objects and the shared correlation inputs; Length must
 * already be set because areas and volume come from it. SubdivideSegmentPhase1 and
 * SubdivideSegmentPhase2 call GoldSat, which runs a golden-section search over section length by
 * repeatedly calling HOut_1ph or HOut_2ph and GetPressureDrop. Those solvers iterate on the wall
 * temperature through CondDel and write shared members such as TWall, TAirOut, TIn and TOut, which
 * UpdateOutletProperties then uses to flash the outlet and, for humid air, search a wet-wall
 * temperature with Twres.
 */
#region using Statements
using System;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.FenreRix;
#endregion

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// Derived base class for a segment of tube and fin section of a heat exchanger.
	/// </summary>
	public class HXTFCondSegment : HXTFConductionSegment
	{
		public const double HeatLoadMin = 0.001;
		public const int HTC2phIterMax = 100;
		/// <summary>
		/// Cap on passes in the dehumidification wall search of UpdateOutletProperties; the counter
		/// is tested after its increment with &lt;=, so up to 201 passes run.
		/// </summary>
		public const int DeHumIterMax = 200;

		/// <summary>
		/// Residual limit, in the temperature units Twres returns, at which the dehumidification
		/// search stops as soon as either probe falls to or below it.
		/// </summary>
		public const double DeHumError = 0.1;
		public const double TwsError = 1;

		/// <summary>
		/// Called with tube index, segment index and current wall temperature at the start of every
		/// wall iteration in HOut_1ph and HOut_2ph, right before QFin and FinEffectiveness are
		/// read; both solvers invoke it directly, so it must be assigned before they run.
		/// </summary>
		private ConductionDelegate mCondDel;
		
		private double mFinCondLen;

		#region protected members

		/// <summary>
		/// Correlation inputs shared by the heat transfer and pressure drop calls here; GoldSat
		/// clones it before changing SegmentLength, while the subdivision methods change its
		/// properties and SegmentLength directly, so each call sees the most recently set section
		/// state.
		/// </summary>
		protected MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();
		/// <summary>
		/// Receives the same critical properties and port geometry as mRefHTCInputs whenever inputs
		/// are loaded.
		/// </summary>
		protected MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();
		protected IHXTFSegmentInputData mSegmentData;
		protected double mTubeID;
		protected double mTubeOD;

		//
		// details about segment
		//
		protected bool mSegmentHasPhaseChange;
		/// <summary>
		/// Internal flow volume, cross-section area times Length; CalculateCharge multiplies it by
		/// density for single-phase content.
		/// </summary>
		protected double mSegmentVolume;

		protected bool mUseSubdividedSegmentModel = true;
		/// <summary>
		/// Distances of up to three consecutive sections measured from the inlet; which phase each
		/// covers depends on the inlet state, and mSegLengthLiquid, mSegLength2Phase and
		/// mSegLengthVapor hold the mapping by phase.
		/// </summary>
		protected double mLength1;                //  subcooled
		protected double mLength2;                // this is 2-phase
		protected double mLength3;                // superheated

		/// <summary>
		/// Refrigerant pressure, enthalpy and temperature at the end of the first section, where
		/// GoldSat placed the saturation boundary; the next section and CalculateCharge start from
		/// this state.
		/// </summary>
		protected double mPRef1;
		protected double mhRef1;
		protected double mTRef1;

		/// <summary>
		/// State at the end of the second section, written only when SubdivideSegmentPhase1 adds a
		/// third section.
		/// </summary>
		protected double mPRef2;
		protected double mhRef2;
		protected double mTRef2;

		protected double mTubeSurfaceRoughness;

		//
		// these variables are to handle phase changes in a segment
		//
		protected double mRHTC;

		/// <summary>
		/// Section lengths regrouped by phase after subdivision; SubdivideSegmentPhase2 writes zero
		/// for the phase that does not occur.
		/// </summary>
		protected double mSegLengthLiquid;
		protected double mSegLength2Phase;
		protected double mSegLengthVapor;
		/// <summary>
		/// Set true together with mSegmentHasPhaseChange when either subdivision method finishes a
		/// split.
		/// </summary>
		protected bool SegmentHasPhaseChange;

		//
		// these fluid properties go to the RLHTC, RDCorrelation correlations
		//
		protected double mNH3MassFraction;
		/// <summary>
		/// Critical properties copied in by the SegmentData setter; PIn below mPCrit is required
		/// before either subdivision method attempts a split.
		/// </summary>
		protected double mPCrit;
		protected double mTCrit;
		protected double mrhoCrit;


		#endregion

		/// <summary>
		/// Creates a condenser tube segment.
		/// </summary>
		public HXTFCondSegment() : base()
		{
		}

		public ConductionDelegate CondDel
		{
			get { return this.mCondDel; }
			set { this.mCondDel = value; }
		}

		public double FinCondLen
		{
			get { return this.mFinCondLen; }
			set { this.mFinCondLen = value; }
		}

        /// <summary>
        /// Loads all segment inputs and derives geometry; the SegmentData assignment first runs the
        /// setter's own copying, then the lines below repeat part of it and also set roughness and
        /// mTubeHydraulicDiameter, which the setter does not. Always returns true.
        /// </summary>
        public bool SetTFSegmentInputs(MELTEREN.IXSATOR.HXSolvers.IHXTFSegmentInputData segmentInputs)
        {
            SetSegmentInputs(segmentInputs); // set SMSegmentInputsData
            // Must stay before the wall resistance line below, which reads mSegmentData through
            // this assignment.
            this.SegmentData = segmentInputs;  // set HXTFSegmentInputData

            mCorrelations = segmentInputs.Correlations;
            mBriterioProps = segmentInputs.RefrigerantProperties;
            mRefrigerant = segmentInputs.Refrigerant;
            mAirRef = segmentInputs.SecondaryFluid;
            mFoulingR = segmentInputs.FoulingResistance;
            mTubeSurfaceRoughness = segmentInputs.TubeSurfaceRoughness;

            mTubeID = segmentInputs.TubeID;
            mTubeOD = segmentInputs.TubeOD;
            mTubeHydraulicDiameter = segmentInputs.TubeID;

            // Wall resistance is thickness over conductivity: OD 0.0095 m, ID 0.0085 m and
            // conductivity 380 give thickness 0.0005 m and about 1.3e-6 per unit area.
            double tubeWallThickness = 0.5 * (mTubeOD - mTubeID);
            this.mMaterialThermalR = tubeWallThickness / this.mSegmentData.TubeThermalConductivity;

            // Areas and volume use Length as it is now, so Length must hold the final segment
            // length before this method or the setter runs; changing Length later leaves them
            // stale.
            mSegmentAi = Math.PI * mTubeID * Length;
            mSegmentAp = Math.PI * mTubeOD * Length;
            mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
            mSegmentVolume = mCrossA * Length;

            // Uses the critical properties the SegmentData setter loaded above, so that assignment
            // must come first.
            this.mRefHTCInputs.PressureCritical = mPCrit;
            this.mRefHTCInputs.TemperatureCritical = mTCrit;
            this.mRefHTCInputs.DensityCritical = mrhoCrit;
            this.mRefDPInputs.PressureCritical = mPCrit;
            this.mRefDPInputs.TemperatureCritical = mTCrit;
            this.mRefDPInputs.DensityCritical = mrhoCrit;

            this.mRefDPInputs.TubePortCrossSectionArea = this.mCrossA;
            this.mRefHTCInputs.TubePortCrossSectionArea = this.mCrossA;
            this.mRefDPInputs.TubePortHydraulicDiameter = this.mTubeID;
            this.mRefHTCInputs.TubePortHydraulicDiameter = this.mTubeID;

            return true;
        }
		public MELTEREN.IXSATOR.HXSolvers.IHXTFSegmentInputData SegmentData
		{
			get { return this.mSegmentData; }
			set 
			{ 
				// Copies fluid objects, resistances, fin ratio and critical properties, then
				// derives the same wall resistance, areas and volume as SetTFSegmentInputs; it
				// does not set port cross-section or hydraulic diameter in the correlation inputs.
				this.mSegmentData = value;

                mAirProperties = this.mSegmentData.AirProperties;
				mTubeID = this.mSegmentData.TubeID;
				mTubeOD = this.mSegmentData.TubeOD;

				this.mContactR = mSegmentData.FinContactResistance;
				this.mFoulingR = mSegmentData.FoulingResistance;
				this.FinRatio = mSegmentData.FinRatio;

                mBriterioProps = mSegmentData.RefrigerantProperties;
                mRefrigerant = mSegmentData.Refrigerant;
                mAirProperties = mSegmentData.AirProperties;
                mCorrelations = mSegmentData.Correlations;
                mrhoCrit = mSegmentData.rhoCrit;
                mPCrit = mSegmentData.PCrit;
                mTCrit = mSegmentData.TCrit;

				double tubeWallThickness = 0.5 * (mTubeOD - mTubeID);
                this.mMaterialThermalR = tubeWallThickness / this.mSegmentData.TubeThermalConductivity;


				mSegmentAi = Math.PI * mTubeID * Length;
				mSegmentAp = Math.PI * mTubeOD * Length;
				mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4;
				mSegmentVolume = mCrossA * Length;

				this.mRefHTCInputs.PressureCritical = mPCrit;
				this.mRefHTCInputs.TemperatureCritical = mTCrit;
				this.mRefHTCInputs.DensityCritical = mrhoCrit;
				this.mRefDPInputs.PressureCritical = mPCrit;
				this.mRefDPInputs.TemperatureCritical = mTCrit;
				this.mRefDPInputs.DensityCritical = mrhoCrit;
			}
		}
		/// <summary>
		/// Returns the refrigerant mass in the segment. NH3H2O and single-phase inlets use inlet
		/// density times volume, an unsplit two-phase inlet uses the void fraction correlation at
		/// inlet pressure, and a split segment sums each section's mass from mLength1..3 and the
		/// boundary states, so a subdivision method must have run first.
		/// </summary>
		protected virtual double CalculateCharge()
		{
			double rhoOut = 0;
			double rhoLiquid = 0;
			double muLiquid = 0;
			double rhoVapor = 0;
			double muVapor = 0;
			double cpL = 0;

			double charge = 0;

			VoidFractionInputs voidFractionData = new VoidFractionInputs();


			if (mRefrigerant == Fluids.Refrigerant.NH3H2O)
				charge = mrhoIn * mSegmentVolume;
			else if (!this.mSegmentHasPhaseChange)
			{
				// Quality at or outside 0 and 1 counts as single-phase, so inlet density fills the
				// whole volume.
				if (qIn >= 1 || qIn <= 0)
				{
					charge = mrhoIn * mSegmentVolume;
				}
				else
				{
					voidFractionData.TubeID = this.SegmentData.TubeID;
					voidFractionData.MassFlowRate = System.Math.Abs(this.MassflowRate);
					voidFractionData.Quality = qIn;
					HXSegment.CalculateTransfP(mBriterioProps, mRefrigerant, PIn, ref cpL, ref rhoLiquid, ref muLiquid, ref rhoOut);
					voidFractionData.LiquidDensity = rhoLiquid;
					voidFractionData.LiquidViscosity = muLiquid;

					HXSegment.CalculateTransgP(mBriterioProps, mRefrigerant, PIn, ref cpL, ref rhoVapor, ref muVapor, ref rhoOut);
					voidFractionData.VaporDensity = rhoVapor;
					voidFractionData.VaporViscosity = muVapor;

					voidFractionData.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidFractionData.LiquidDensity, mRefrigerant);

					double voidFraction = this.mCorrelations.GetVoidFraction(voidFractionData);

					// Mass splits by volume share: void fraction 0.8, liquid density 1200, vapor
					// density 40 and volume 1e-5 m³ give 0.2·1200·1e-5 = 0.0024 kg liquid plus
					// 0.8·40·1e-5 = 0.00032 kg vapor, 0.00272 kg in all.
					double liquidCharge = (1 - voidFraction) * voidFractionData.LiquidDensity * mSegmentVolume;
					double vaporCharge = voidFraction * voidFractionData.VaporDensity * mSegmentVolume;
					charge = liquidCharge + vaporCharge;
				}
			}
			else
			{
				voidFractionData.TubeID = this.SegmentData.TubeID;
				voidFractionData.MassFlowRate = System.Math.Abs(this.MassflowRate);
				double voidFraction;
				double liquidCharge;
				double vaporCharge;
				// segmentHasPhaseChange, so we have at least one section.
				if (qIn >= 1 || qIn <= 0)
				{
					// if we are at the inlet and we are completely (or nearly completely) vapor
					// or liquid then we know that the 2-phase section is the second section.
					charge = mrhoIn * mLength1 * mCrossA;

					// Use average properties to determine the charge contained by the 2-Phase region
					if (qIn >= 1)
						voidFractionData.Quality = 0.99;
					else
						voidFractionData.Quality = 0.01;

					// Saturated properties for the two-phase section come from mPRef1, the
					// pressure at the first boundary, not from PIn.
					voidFractionData.LiquidDensity = mBriterioProps.rhofP(mPRef1, mRefrigerant);
					voidFractionData.VaporDensity = mBriterioProps.rhogP(mPRef1, mRefrigerant);
					voidFractionData.LiquidViscosity = mBriterioProps.mufP(mPRef1, mRefrigerant);
					voidFractionData.VaporViscosity = mBriterioProps.mugP(mPRef1, mRefrigerant);
					voidFractionData.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, voidFractionData.LiquidDensity, mRefrigerant);
					voidFraction = this.mCorrelations.GetVoidFraction(voidFractionData);
					liquidCharge = (1 - voidFraction) * voidFractionData.LiquidDensity * mLength2 * mCrossA;
					vaporCharge = voidFraction * voidFractionData.VaporDensity * mLength2 * mCrossA;
					charge += liquidCharge + vaporCharge;

					// The third section is single-phase; its density is evaluated at the second
					// boundary state mPRef2, mhRef2.
					if (mLength3 > 0)
					{
						double rho = mBriterioProps.rhoPh(mPRef2,mhRef2, mRefrigerant);
						charge += rho * mLength3 * mCrossA;
					}
				}
				else
				{
					// Two-phase inlet: the first section is two-phase at inlet quality and the
					// remainder single-phase at the first boundary state.
					voidFractionData.Quality = qIn;
					mBriterioProps.TransfP(PIn, ref cpL, ref rhoLiquid, ref muLiquid, ref rhoOut, mRefrigerant);
					voidFractionData.LiquidDensity = rhoLiquid;
					voidFractionData.LiquidViscosity = muLiquid;
					mBriterioProps.TransgP(PIn, ref cpL, ref rhoVapor, ref muVapor, ref rhoOut, mRefrigerant);
					voidFractionData.VaporDensity = rhoVapor;
					voidFractionData.VaporViscosity = muVapor;
					voidFractionData.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidFractionData.LiquidDensity, mRefrigerant);

					voidFraction = mCorrelations.GetVoidFraction(voidFractionData);
					liquidCharge = (1 - voidFraction) * voidFractionData.LiquidDensity * mLength1 * mCrossA;
					vaporCharge = voidFraction * voidFractionData.VaporDensity * mLength1 * mCrossA;
					charge = liquidCharge + vaporCharge;

					double rho = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
					charge += rho * mLength2 * mCrossA;
				}
			}

			return charge;
		}
		/// <summary>
		/// Solves a single-phase section. inNTU1ph holds length fraction, air inlet temperature,
		/// refrigerant inlet temperature and enthalpy; outNTU1ph receives refrigerant heat, air
		/// outlet temperature, refrigerant outlet temperature and enthalpy. mU_ph and mCpRef must
		/// already hold the section's coefficient and specific heat, and TWall, TAirOut, TAirIn,
		/// TOut and TIn are overwritten.
		/// </summary>
		public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
		{
			// Initialize
			double segmentFraction;	// fraction of the segment length covered by this section
			double TairIn;	// secondary air temperature at the inlet
			double TrefIn;	// refrigerant temperature at the inlet
			double hinRef;	// the input enthalpy of the refrigerant
			double TrefOut;	// refrigerant temperature at the exit
			double Twout;	// secondary air temperature at the exit
			double houtRef; // the output enthalpy of the refrigerant
			double qRefSensible;
			double Twallout1;
			double feffWall;
			int niterWall = 0;
			double Qfin1;
			double nWallGiven = 0;
			double finThickness = 0;
			int i;

			double delX = Length;

			// the repeated begining of the do loop
			// resets the wall temperature
			double dTwall;

			// Repeats until the wall temperature moves by no more than 0.01 between passes; that
			// condition is the only exit.
			do
			{
				niterWall++;
				dTwall = this.TWall;

				// Recomputes fin conduction at the current wall temperature; the fin heat and fin
				// effectiveness read next depend on it.
				this.CondDel(this.TubeIndex, this.Index, this.TWall);

				Qfin1 = QFin;  // get the fin heat from the conduction equation

				feffWall = FinEffectiveness;
				// With an empty neighbour list fin count and thickness stay zero, so the bare-wall
				// area becomes the full outer tube surface and the fin area zero.
				for (i = 0; i < mNaybur.Count; i++)
				{
					// in our proprietary version we can get multiple neighbors but here
					// we will only get one, here we will take the final one over writing
					// all of the rest.
					nWallGiven = ((ConductionData)(mNaybur[i])).NFin;
					finThickness = ((ConductionData)(mNaybur[i])).FinTh;
				}

				segmentFraction = inNTU1ph[0];
				TairIn = inNTU1ph[1];
				TrefIn = inNTU1ph[2];
				hinRef = inNTU1ph[3];

				double WallCondLength = (mTubeOD - mTubeID) / 2; // Wall Conduction Length 
				double WallCondRes = WallCondLength / mMaterialThermalR;
				double delXPrime = delX;
				// Bare outer area excludes the tube length under fins, fin count times fin
				// thickness; fin area counts both faces of each fin.
				double nWall = (delXPrime - finThickness * nWallGiven) * Math.PI * mTubeOD;
				double ntube_prime = delXPrime * Math.PI * mTubeID;
				double nfin_prime = nWallGiven * 2 * FinSegArea;
				double reftWall = mU_ph * ntube_prime;   // Q = U*A(T_rf-Twallin) 
				double convWall = 2 * Math.PI * WallCondRes * delXPrime / Math.Log(mTubeOD / mTubeID);	// Q = K * A(Tw1in-Tw2in)/L ==> K*l/L
				// Air-side conductance is the bare wall plus fin area weighted by fin
				// effectiveness, both with the same air coefficient mAHTC.
				double hgainAir = mAHTC * nWall + mAHTC * nfin_prime * feffWall;

				double[,] matCondPh  = new double[4,4];
				for (int s = 0; s < 4; s++)
				{
					for (int curr = 0; curr < 4; curr++)
					{
						matCondPh[s,curr] = 0;
					}
				}

				// Unknowns are refrigerant outlet temperature (column 0), a value coupled through
				// convWall (column 1), wall temperature (column 2) and air outlet temperature
				// (column 3); rows 0 and 3 carry the exponential capacity factors of the
				// refrigerant and air streams.
				matCondPh[0,0] = Math.Exp(reftWall/(MassflowRate * mCpRef));

				matCondPh[0,1] = 1- Math.Exp(reftWall/(MassflowRate * mCpRef));

				matCondPh[1,0] = MassflowRate * mCpRef;
				matCondPh[1,1] = convWall;
				matCondPh[1,2] = -1*convWall;
				matCondPh[2,1] = -1*convWall;
				matCondPh[2,2] = convWall;
				// Only the segmentFraction share of the air stream is assigned to this section, so
				// a section covering 40% of the tube gets 0.4 of the air capacity rate.
				matCondPh[2,3] = segmentFraction * MassflowRateAir * mCpAir;
				matCondPh[3,2] = -1 + Math.Exp(hgainAir / (segmentFraction * MassflowRateAir * mCpAir));
				matCondPh[3,3] = -1 * Math.Exp(hgainAir / (segmentFraction * MassflowRateAir * mCpAir));

				double[] CondPh = new double[4];
				CondPh[0] = TrefIn; // q1
				CondPh[1] = MassflowRate * mCpRef * TrefIn; // this equals q2
				// Fin heat from the conduction model enters the air-side balance as a source term.
				CondPh[2] = segmentFraction * MassflowRateAir * mCpAir * TairIn + Qfin1; // this equals q3
				CondPh[3] = -1 * TairIn;

				CEEEBLAS Matr_1ph = new CEEEBLAS();
				// The solution is read back from CondPh, which SolveLU fills in place of the
				// right-hand side.
				Matr_1ph.SolveLU(4, 4, matCondPh, CondPh);
				
				TrefOut = CondPh[0];
				TWall = CondPh[2];	// this is the wall temperature

				Twallout1 = TWall;

				Twout = CondPh[3];
				// Enthalpy follows from constant specific heat: 250000 J/kg in, cp 1500, 320 K in
				// and 315 K out give 242500 J/kg.
				houtRef = hinRef + mCpRef * (TrefOut - TrefIn); // this is the outlet enthalpy of the refrigerant

				// qRefSensible 
				qRefSensible = -1 * MassflowRate * (hinRef - houtRef);

				TAirOut = Twout;
				TAirIn = TairIn;
				TOut = TrefOut;
				TIn = TrefIn;
			}
			while (Math.Abs(dTwall - Twallout1) > .01);

			// Negative when refrigerant enthalpy falls: with 0.01 kg/s the case above gives
			// −0.01·7500 = −75 W.
			outNTU1ph[0] = qRefSensible;
			outNTU1ph[1] = Twout;
			outNTU1ph[2] = TrefOut;
			outNTU1ph[3] = houtRef;
		}	
		/// <summary>
		/// Solves a two-phase section with the HOut_1ph input layout plus a heat-flux guess at
		/// index 4. An inner loop refreshes the flux-dependent coefficient from GetRTPHTC, so
		/// mRefHTCInputs must already hold two-phase properties; an outer loop repeats until the
		/// wall temperature moves by no more than 0.005. Outputs are section heat, air outlet
		/// temperature and outlet enthalpy at indices 0, 1 and 3; index 2 is left unchanged.
		/// </summary>
		public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
		{
			// Initialize
			double segmentFraction;	// fraction of the segment length covered by this section
			double TairIn;
			double TrefIn;
			double hin;
			double Hout = 0;
			double Twout = 0;
			double QRef = 0;	// the refrigerant load for 2-phase section
			double feffWall;
			long niterRef;
			double Twallin = 0;
			int i;
			double delX = this.Length;	// For this subdivided segment the segment length is the entire length

			double Qfin1;
			double nWallGiven = 0;
			double finThickness = 0;

			double WallCondLength;
			double WallCondRes;
			double ntube_prime;
			double nfin_prime;
			double nWall;
			double reftWall;
			double convWall;
			double dhgainAirdelX;

			int niter2ph = 0;
			double dTwall = 0;			// differential segment wall temperature new after an iteration
			double QRefPrev;
			double QRefError = 0;

			do
			{
				niter2ph++;
				dTwall = TWall;		
				CondDel(this.TubeIndex, this.Index, this.TWall);
		
				Qfin1 = QFin;  // get the fin heat from the conduction equation
				feffWall = FinEffectiveness;

				for (i = 0; i < mNaybur.Count; i++)
				{
					// in our proprietary version we can get multiple neighbors but here
					// we will only get one, here we will take the final one over writing
					// all of the rest.
					nWallGiven = ((ConductionData)(mNaybur[i])).NFin;
					finThickness = ((ConductionData)(mNaybur[i])).FinTh;
				}

				segmentFraction = inNTU2ph[0];
				TairIn = inNTU2ph[1];
				TrefIn = inNTU2ph[2];
				hin = inNTU2ph[3];

				WallCondLength = (mTubeOD - mTubeID) / 2; // Wall Conduction Length 
				WallCondRes = WallCondLength / mMaterialThermalR;
				nWall = (delX - finThickness * nWallGiven) * Math.PI * mTubeOD;
				ntube_prime = delX * Math.PI * mTubeID;
				nfin_prime = nWallGiven * 2 * FinSegArea;

				double[,] matCondPh  = new double[4,4];
				for (int r = 0; r < 4; r++)
				{
					for (int s = 0; s < 4; s++)
					{
						matCondPh[r,s] = 0;
					}
				}

				double[] CondPh = new double[4];

				// Initial heat from the flux guess: 500 W/m² over 0.6 of a 0.02 m² inner area
				// gives 6 W, which the flux line below maps back to 500 W/m².
				QRef = inNTU2ph [4] * segmentFraction * mSegmentAi;  // inNTU2ph[4] is the heat flux guess parameter

				niterRef = 0;

				do
				{
					QRefPrev = QRef;
					niterRef++;

					mRefHTCInputs.HeatFlux = Math.Abs(QRefPrev) / (segmentFraction * mSegmentAi);

					// Each pass replaces mU_ph, which UpdateOutletProperties later reads as the
					// refrigerant coefficient.
					mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);

					reftWall = mU_ph * ntube_prime;   // U_ref*A(T_rf-Twallin) 
					convWall = 2 * Math.PI * WallCondRes * delX / Math.Log(mTubeOD / mTubeID);	// Wall Conduction Resistance
					dhgainAirdelX = mAHTC * nWall + mAHTC * nfin_prime * feffWall;

					// Note: the value reftWall equals U*Area

					double matConPh1 = this.MassflowRate;
					double matConPh2 = reftWall;
					double matConPh5 = convWall;
					double matConPh6 = this.MassflowRateAir;
					double matConPh7 = this.mCpAir;
					double matConPh8 = dhgainAirdelX;	
	
					// Column 0 here is outlet enthalpy rather than temperature: row 0 balances
					// mass flow times enthalpy against the refrigerant-to-wall term, with the
					// refrigerant temperature held at TrefIn throughout the section.
					matCondPh[0,0] = matConPh1;
					matCondPh[0,1] = -1*matConPh2;
					matCondPh[1,1] = matConPh2 + matConPh5;
					matCondPh[1,2] = -1*matConPh5;
					matCondPh[2,1] = -1*matConPh5;
					matCondPh[2,2] = matConPh5;
					matCondPh[2,3] = segmentFraction*matConPh6*matConPh7;
					matCondPh[3,2] = -1+Math.Exp(matConPh8/(segmentFraction*matConPh6*matConPh7));
					matCondPh[3,3] = -1*Math.Exp(matConPh8/(segmentFraction*matConPh6*matConPh7));
					
					CondPh[0] = matConPh1*hin - matConPh2*TrefIn;                             
					CondPh[1] = matConPh2*TrefIn; // this equals q2
					CondPh[2] = segmentFraction*matConPh7*matConPh6*TairIn + Qfin1;  // this equals q3
					CondPh[3] = -1 * TairIn;
					CEEEBLAS Matr_2ph = new CEEEBLAS();
					// A return of 1 is only echoed to the console; the solution is still read and
					// used.
					int Temp_2ph = Matr_2ph.SolveLU(4, 4, matCondPh, CondPh);
			
					if (Temp_2ph == 1)
					{
						Console.Write(Temp_2ph);
					}

					Hout = CondPh[0];
					TWall = CondPh[2];
					Twallin = TWall;
					Twout = CondPh[3];
					QRef = -1 * MassflowRate * (hin - Hout); // this equals heat flux

					// A zero heat would divide by zero in the relative error below, so it is
					// replaced by a small value.
					if (QRef == 0)
					{
						QRef = .001;
					}
					// The inner loop stops below 0.1% relative change or after 101 passes, since
					// niterRef is tested after its increment.
					QRefError = Math.Abs((QRef - QRefPrev) / QRef);
				}
				while (QRefError > 0.001 && niterRef <= 100);
			}
			while (Math.Abs(dTwall - Twallin) > .005);

			TAirOut = Twout;
			TAirIn = TairIn;
			TIn = TrefIn;

			outNTU2ph[0] = QRef;
			outNTU2ph[1] = Twout;
			outNTU2ph[3] = Hout;
		}

		/// <summary>
		/// Residual of a wall temperature guess for the wet-wall search: it mixes the air enthalpy
		/// at the guessed wall temperature into the inlet air enthalpy by C1_2, turns the air heat
		/// into a refrigerant outlet enthalpy and temperature, and recomputes the wall temperature
		/// from OutWallR2. Returns the absolute difference from Twguess, so zero means the guess is
		/// self-consistent.
		/// </summary>
		protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2, double NH3massfrac2,double C1_2, double OutWallR2)
		{

            double twOut;
            double twError;
            double[] xh = new double[15];
            
            double TWS1;
	        double TWSEnth;
            double deltaT;
            double tOut_2;

			// Secondary-fluid enthalpy at the guessed wall temperature.
			TWS1 = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBriterioProps, this.mAirProperties, this.mAirRef, this.PAirIn, Twguess, 100);
			// Averaging relation for the air outlet: with C1_2 = 0.5 it becomes (0.75·hin +
			// 0.5·hwall)/1.25 = 0.6·hin + 0.4·hwall.
			TWSEnth = ((1 - 0.5 * C1_2) * hairin2 + C1_2 * TWS1) / (1 + 0.5 * C1_2);
			// deltaT holds air mass flow times the air enthalpy drop; dividing by refrigerant mass
			// flow gives the enthalpy rise added to hin2.
			deltaT = MFR_air2 * (hairin2 - TWSEnth);
			tOut_2 = deltaT / rMassFlowRate2 + hin2;
            
            if (this.mRefrigerant == Fluids.Refrigerant.NH3H2O)
            {
                twOut = xh[(int)MELTEREN.Fluids.CEEEAWMIX.BulkT];
            }
            else if (Fluids.BRITERIOProps.IsGlycol(this.mRefrigerant))
            {
                // Glycols use constant specific heat instead of a property lookup.
                twOut = Tin2 + deltaT / (rMassFlowRate2 * this.mCpRef);
            }
            else
            {
                twOut = this.mBriterioProps.TPh(this.POut, tOut_2, this.mRefrigerant);
            }

            // Wall temperature implied by the guess: heat times overall resistance above the mean
            // of inlet and outlet refrigerant temperatures.
            double twGuessActual = (OutWallR2) * deltaT + 0.5 * (Tin2 + twOut);

            twError = Math.Abs(twGuessActual - Twguess);

            return twError;
		}
		/// <summary>
		/// Splits a segment with a single-phase inlet whose outlet quality, from the current POut
		/// and hOut, shows saturation was reached. GoldSat finds the single-phase length to
		/// saturation, HOut_2ph solves the rest as two-phase, and if the outlet has left saturation
		/// again GoldSat and HOut_1ph divide that rest into a two-phase and a third single-phase
		/// section. POut, hOut, qOut, TAirOut, HeatLoad, mU_ph and the section members are
		/// overwritten.
		/// </summary>
		protected void SubdivideSegmentPhase1(double[] inputNTU)
		{
            // denote phase constants
            int phaseConstant = 0;

			double modsegNTUOut = 0;		// heat load of the first section
			double hXCondSegmentNumber = 0;	// heat load of the 2-phase section
			double capacityRatio = 0;
			double singlePhasePressureDrop;
			double hTwoPhasePressureDrop;
			double Tlsat1 = 0;
			double overallU = 0;
			double hsatliq2 = 0;
			double hsatvap2 = 0;
			double[] Tsat = new double[6];
			double[] modsegTemp = new double[6];
			double[] outGoldSat = new double[6];
			double cpf = 0;

			// Glycols and user refrigerants leave the segment unsplit.
			if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
			{
				return;
			}

			double Twout = 0;			// air temperature leaving the first section
			double hXCond2 = 0;			// air temperature leaving the 2-phase section
			double TairOutEstimate = 0;
			double TairOut3 = 0;		// air temperature leaving the third section
			double rhoLiquid = 0;
			double muLiquid = 0;
			double Pdif = 0;
			double ntube = 0;

			// Subdivision is skipped for NH3H2O and at or above the critical pressure.
			if (mRefrigerant != Fluids.Refrigerant.NH3H2O && PIn < mPCrit)
			{
				qOut = this.mBriterioProps.xPh(POut, hOut, mRefrigerant);
				// The 0.99 and 0.01 thresholds mean an outlet barely inside the two-phase range
				// does not trigger a split.
				if (((qIn >= 1) && (qOut < 0.99)) || ((qIn <= 0) && (qOut > 0.01)))
				{
					// we have a phase change using GoldSat
					// Estimate length of the single phase region in tube
					mLength1 = mLength2 = mLength3 = 0;
					inputNTU[1] = TAirIn;
					inputNTU[2] = TIn;
					inputNTU[3] = hIn;

					if (qIn >= 1)
					{
                        modsegTemp[0] = 3;	// superheated vapor section
                        modsegTemp[2] = 2;	// ends at saturated vapor
					}
					else
					{
                        modsegTemp[0] = 1;	// subcooled liquid section
                        modsegTemp[2] = 1;	// ends at saturated liquid
					}
					modsegTemp[1] = PIn;
					modsegTemp[3] = 1;	// single phase section model
					// Upper bound 1 lets the boundary lie anywhere along the segment.
					modsegTemp[4] = 1;

					GoldSat(inputNTU, Tsat, modsegTemp, outGoldSat);

					// Tsat holds HOut_1ph's outputs from GoldSat's last probe: section heat, air
					// outlet temperature, and refrigerant temperature and enthalpy at the
					// boundary.
					modsegNTUOut = Tsat[0];
					mLength1 = outGoldSat[0] * this.Length;
					Twout = Tsat[1];
					mTRef1 = Tsat[2];
					mhRef1 = Tsat[3];

					mPRef1 = outGoldSat[1];
					// Liquid specific heat is looked up a fixed offset below the boundary
					// temperature, keeping it on the liquid side.
					Tlsat1 = mTRef1 - 9.99;
					mRefHTCInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, Tlsat1, mRefrigerant);
					mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;

					mBriterioProps.TransfP(mPRef1, ref cpf, ref rhoLiquid, ref muLiquid, ref Pdif, mRefrigerant);
					mRefHTCInputs.LiquidConductivity = Pdif;
					mRefHTCInputs.LiquidDensity = rhoLiquid;
					mRefHTCInputs.LiquidViscosity = muLiquid;

					mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
					mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
					mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
					// This scaled liquid coefficient only seeds the heat-load estimate; HOut_2ph
					// replaces mU_ph with the two-phase value.
					mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(mRefHTCInputs);

					// estimate the heat load of the segment to get the heat flux guess
					overallU = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
					capacityRatio = MassflowRateAir * mCpAir / (overallU * mSegmentAi);
					// Air outlet estimate from C = m·cp/(U·A): C = 1.5, air in at 300 K and
					// refrigerant at 320 K give (1.0·300 + 320)/2.0 = 310 K, so HeatLoad is
					// negative and only its magnitude becomes the flux guess.
					TairOutEstimate = ((capacityRatio - 0.5) * TAirIn + mTRef1) / (0.5 + capacityRatio);
					HeatLoad = MassflowRateAir * mCpAir * (TAirIn - TairOutEstimate);

					if ((qIn >= 1) && (qOut <= 0.99))
					{
						mRefHTCInputs.Quality = 0.99;
					}
					else if (qIn <= 0 && qOut >= 0.001)
					{
						mRefHTCInputs.Quality = 0.05;
					}
					else
					{
						mRefHTCInputs.Quality = .5;
					}

					// The liquid-named locals are reused here to receive vapor density and
					// viscosity.
					mBriterioProps.TransgP(mPRef1, ref cpf, ref rhoLiquid, ref muLiquid, ref Pdif, mRefrigerant);
					mRefHTCInputs.VaporDensity = rhoLiquid;
					mRefHTCInputs.VaporViscosity = muLiquid;

					mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, mRefHTCInputs.LiquidDensity, this.mRefrigerant);
					mRefHTCInputs.LatentHeat = mBriterioProps.hPx(mPRef1, 1, this.mRefrigerant) - mBriterioProps.hPx(mPRef1, 0, this.mRefrigerant);

					//
					// input NTU for 2-phase section
					//

					inputNTU[0] = (Length - mLength1) / Length;
					inputNTU[1] = TAirIn;
					inputNTU[2] = mTRef1;
					inputNTU[3] = mhRef1;
					// Flux guess per unit of full-segment inner area; HOut_2ph scales it back by
					// the section fraction.
					inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;
					//
					// 2-phase section
					//

					HOut_2ph(inputNTU, Tsat);

					hXCondSegmentNumber = Tsat[0];

					hXCond2 = Tsat[1];

					hOut = Tsat[3];

					mRefHTCInputs.SegmentLength = Length - mLength1;
					// Two-phase pressure drop over the remaining length from the boundary pressure
					// mPRef1; a NaN result is traced with the inputs and stops the calculation.
					hTwoPhasePressureDrop = mCorrelations.GetRTPDP(mRefHTCInputs);
					if (double.IsNaN(hTwoPhasePressureDrop))
					{
						System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : " );
						mRefHTCInputs.WriteTrace();
						throw new ApplicationException(this.FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
					}
					mLength2 = Length - mLength1;

					POut = mPRef1 - hTwoPhasePressureDrop;
					if (POut <= 0)
					{
						throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment RTPDP calculation. " + GetTubeSegmentIndex() + "  Pin = " + mPRef1.ToString() + " , Pout = " + hTwoPhasePressureDrop.ToString()));
					}


					// Air leaving the segment is the length-weighted mean of the sections' outlet
					// air temperatures.
					TAirOut = Twout * mLength1 / Length + hXCond2 * mLength2 / Length;
					HeatLoad = modsegNTUOut + hXCondSegmentNumber;

					hsatliq2 = mBriterioProps.hPx(POut, 0, this.mRefrigerant);
					hsatvap2 = mBriterioProps.hPx(POut, 1, this.mRefrigerant);

					// Outlet enthalpy below saturated liquid or above saturated vapor at the new
					// POut means a third single-phase section is needed; otherwise phaseConstant
					// stays 0 and the split ends with two sections.
					if (hOut < hsatliq2)
					{
						// if the qOut value is < 0 then the outlet state is subcooled - single phase

						phaseConstant = 1;

					}
					else if (hOut > hsatvap2)
					{
						// qOut > 1 => superheated - single phase
						phaseConstant = 2;
					}


					if (phaseConstant == 1 || phaseConstant == 2)
					{
						///
						// create replacement tube elements for the 2-phase region
						///

						modsegTemp[0] = 2;	// 2-phase section
						modsegTemp[1] = mPRef1;  // straddling pressure 
						if (phaseConstant == 1)
							modsegTemp[2] = 1; // from 2-phase to subcooled - want the saturated liquid
						else
							modsegTemp[2] = 2;  // form 2-phase to superheated - just want the saturated vapor
						modsegTemp[3] = 2;	// 2-phase section model
						// The second search is bounded by the length left after the first section.
						modsegTemp[4] = (Length - mLength1) / Length;
						GoldSat(inputNTU, Tsat, modsegTemp, outGoldSat);

						mLength2 = outGoldSat[0] * Length;
						hXCondSegmentNumber = Tsat[0];
						hXCond2 = Tsat[1];

						mhRef2 = Tsat[3];
						mPRef2 = outGoldSat[1];
						// Boundary temperature from pressure and enthalpy, used as the third
						// section's inlet temperature.
						mTRef2 = mBriterioProps.TPh(mPRef2, mhRef2, mRefrigerant);

						mLength3 = Length - mLength1 - mLength2;

						inputNTU[0] = mLength3 / Length;
						inputNTU[1] = TAirIn;
						inputNTU[2] = mTRef2;
						inputNTU[3] = mhRef2;

						if (phaseConstant == 1)
						{
							// region 3 - subcooled liquid
							mBriterioProps.TransPT(mPRef2, mTRef2 - 2, ref rhoLiquid, ref muLiquid, ref Pdif, ref ntube, mRefrigerant);
							mRefHTCInputs.ThermalConductivity = Pdif;
							mRefHTCInputs.Viscosity = muLiquid;
							mRefHTCInputs.Density = rhoLiquid;
							this.mCpRef = ntube;
							mRefHTCInputs.SpecificHeat = this.mCpRef;
							mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
						}
						else
						{
							// supeheated vapor
							mBriterioProps.TransPT(mPRef2, mTRef2 + 2, ref rhoLiquid, ref muLiquid, ref Pdif, ref ntube, mRefrigerant);
							mRefHTCInputs.ThermalConductivity = Pdif;
							mRefHTCInputs.Viscosity = muLiquid;
							mRefHTCInputs.Density = rhoLiquid;
							mCpRef = ntube;
							mRefHTCInputs.SpecificHeat = mCpRef;
							mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
						}


						HOut_1ph(inputNTU, Tsat);

						TairOut3 = Tsat[1];
						TOut = Tsat[2];
						hOut = Tsat[3];

						// Total heat comes from the overall refrigerant enthalpy change, not from
						// summing section heats.
						HeatLoad = MassflowRate * (hOut - hIn);
						TAirOut = Twout * mLength1 / Length + hXCond2 * mLength2 / Length + TairOut3 * mLength3 / Length;

                        mRefHTCInputs.SegmentLength = mLength3;
						
                        // get the final pressure drop for single phase
						if (phaseConstant == 1)
						{
							singlePhasePressureDrop = mCorrelations.GetRLDP(mRefHTCInputs);
						}
						else
						{
							singlePhasePressureDrop = mCorrelations.GetRVDP(mRefHTCInputs);
						}
						// Outlet pressure is the second boundary pressure less the drop over
						// mLength3; a non-positive result throws.
						POut = mPRef2 - singlePhasePressureDrop;
						if (POut <= 0)
						{
							throw new ApplicationException(this.FormatErrorMessage("Negative outlet pressure in single phase subdivided segment calculation. " + GetTubeSegmentIndex() + "  Pin = " + mPRef2.ToString() + " , Pout = " + singlePhasePressureDrop.ToString()));
						}
					}

					SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
					// With a vapor inlet the first section is vapor and the third liquid; a liquid
					// inlet reverses that order.
					if (qIn >= 1)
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
        /// Maps a phase code to a correlation: 1 liquid, 2 two-phase, 3 vapor; any other code
        /// returns 0, which GoldSat then treats as no pressure drop.
        /// </summary>
        protected double GetPressureDrop(int phaseConstant, RefrigerantHTCDPInputs inputs)
        {
            double p = 0;
            switch (phaseConstant)
            {
                case 1:
                    p = mCorrelations.GetRLDP(inputs);
                    break;
                case 2:
                    p = mCorrelations.GetRTPDP(inputs);
                    break;
                case 3:
                    p = mCorrelations.GetRVDP(inputs);
                    break;
            }

            return p;
        }
		/// <summary>
		/// Golden-section search for the length fraction at which a section's outlet enthalpy meets
		/// the saturated enthalpy at its outlet pressure. Each probe writes the fraction to
		/// inNTU[0], runs HOut_1ph or HOut_2ph per inGold[3], subtracts the phase's drop from
		/// inGold[1] and scores the enthalpy gap. outGold[0] gets the midpoint of the last two
		/// probes, outGold[1] the last probe's pressure; outNTU keeps the last probe's solver
		/// outputs, which callers read.
		/// </summary>
		protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
		{
			// inGold[0] == phase of the section (1 liquid, 2 two-phase, 3 vapor)
			// inGold[1] == current pressure at straddling location
			// inGold[2] == saturated end point (1 saturated liquid, 2 saturated vapor)
			// inGold[3] == section model (1 single phase, 2 two-phase)
			// inGold[4] == upper bound of the section length fraction

			double NTU1;
			double NTU2;
			double NTUNew;
			double gRefr = 0;		// outlet pressure of the section
			double gRefr1 = 0;		// saturated enthalpy at the outlet pressure
			double hugeresult;
			double hugeresult2;
			double modPdropref = 0;
			// goldRoot is 2 − φ ≈ 0.382, so on [0, 1] the first probes sit at 0.382 and 0.618.
			double goldRoot = 2 - (1 + Math.Sqrt(5)) / 2;
			long nloops;

			int phaseConstant = (int)inGold[0];

			double goldMin = 0;
            double goldMax = inGold[4] * 1.0;

			NTU1 = goldMin + goldRoot * (goldMax - goldMin);
			inNTU[0] = NTU1;

			// derive a new ref htc input variable structure to pass to the 
			// pressure drop routine.
			RefrigerantHTCDPInputs htcInputs = (RefrigerantHTCDPInputs)this.mRefHTCInputs.Clone();
			htcInputs.SegmentLength = NTU1 * Length;

			// which this we're solving this is either 1-phase or 2-phase
			if (inGold[3] == 1)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2)
			{
				HOut_2ph(inNTU, outNTU);
			}

			modPdropref = this.GetPressureDrop(phaseConstant, htcInputs);  // this is a pressure drop and not an inlet

			// inGold[1] is the pressure at the section start, so this is the section's outlet
			// pressure.
			gRefr = inGold[1] - modPdropref;

			if (inGold[2] == 1)
			{
				gRefr1 = mBriterioProps.hfP(gRefr, mRefrigerant);
			}
			else if (inGold[2] == 2)
			{
				gRefr1 = mBriterioProps.hgP(gRefr, mRefrigerant);
			}
			hugeresult = Math.Abs(outNTU[3] - gRefr1);

			// jump back towards the high end
			NTU2 = goldMin + (1 - goldRoot) * (goldMax - goldMin);
			inNTU[0] = NTU2;
			htcInputs.SegmentLength = NTU2 * Length;

			if (inGold[3] == 1)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2)
			{
				HOut_2ph(inNTU, outNTU);
			}

			modPdropref = this.GetPressureDrop(phaseConstant, htcInputs);

			gRefr = inGold[1] - modPdropref;
			if (inGold[2] == 1)
			{
				gRefr1 = mBriterioProps.hfP(gRefr, mRefrigerant);
			}
			else if (inGold[2] == 2)
			{
				gRefr1 = mBriterioProps.hgP(gRefr, mRefrigerant);
			}
			hugeresult2 = Math.Abs(outNTU[3] - gRefr1);

			nloops = 0;
			do
			{
				nloops++;

				// The bracket keeps the side of the smaller residual: if the lower probe is worse
				// it moves up and gains a new upper probe, otherwise it moves down; one earlier
				// probe is reused, so each pass needs one solver run.
				if (hugeresult >= hugeresult2)
				{
					NTUNew = NTU1 + (1 - goldRoot) * (goldMax - NTU1);
					goldMin = NTU1;
					NTU1 = NTU2;
					hugeresult = hugeresult2;
					NTU2 = NTUNew;
					inNTU[0] = NTU2;
					htcInputs.SegmentLength = NTU2 * Length;

					if (inGold[3] == 1)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2)
					{
						HOut_2ph(inNTU, outNTU);
					}

					modPdropref = this.GetPressureDrop(phaseConstant, htcInputs);

					gRefr = inGold[1] - modPdropref;
                    if (inGold[2] == 1)
					{
						gRefr1 = mBriterioProps.hPx(gRefr, 0, mRefrigerant);
					}
					else if (inGold[2] == 2)
					{
						gRefr1 = mBriterioProps.hPx(gRefr, 1, mRefrigerant);
					}
					hugeresult2 = Math.Abs(outNTU[3] - gRefr1);
				}
				else
				{
					NTUNew = goldMin + goldRoot * (NTU2 - goldMin);
					goldMax = NTU2;
					NTU2 = NTU1;
					hugeresult2 = hugeresult;
					NTU1 = NTUNew;
					inNTU[0] = NTU1;
					htcInputs.SegmentLength = NTU1 * Length;

					if (inGold[3] == 1)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2)
					{
						HOut_2ph(inNTU, outNTU);
					}

					modPdropref = this.GetPressureDrop(phaseConstant, htcInputs);

					gRefr = inGold[1] - modPdropref;
					if (inGold[2] == 1)
					{
						gRefr1 = mBriterioProps.hfP(gRefr, mRefrigerant);
					}
					else if (inGold[2] == 2)
					{
						gRefr1 = mBriterioProps.hgP(gRefr, mRefrigerant);
					}
					hugeresult = Math.Abs(outNTU[3] - gRefr1);
				}
			}
			while (hugeresult > 1.0 && (hugeresult2 > 1.0 && nloops <= 200));

			// The loop ends when either residual is within 1.0 or after 201 passes; running out
			// only writes a trace message and the current bracket is still returned.
			if (nloops > 200 && hugeresult > 1.0 && hugeresult2 > 1.0d)
			{
				string strMessage;
				strMessage = string.Format("Tube-{0}, Segment-{1}:  HXTFSegment.GoldSat : GoldSat Iteration Exceeded.", this.TubeIndex, this.Index);
				System.Diagnostics.Trace.WriteLine(strMessage);
			}

			outGold[0] = 0.5 * (NTU1 + NTU2);
			outGold[1] = gRefr;
		}
 
		/// <summary>
		/// Splits a segment whose outlet enthalpy, from an earlier whole-segment pass, lies outside
		/// the saturation range at POut, treating the first section as two-phase. GoldSat searches
		/// the whole length for where that section reaches the saturated end, then HOut_1ph solves
		/// the rest with single-phase properties. POut, hOut, TOut, TAirOut, HeatLoad, mCpRef,
		/// mU_ph and the section members are overwritten; mLength3 is not reset.
		/// </summary>
		protected void SubdivideSegmentPhase2(double[] inputNTU)
		{

			// Determine the phase boundaries
            int phaseConstant=0;
            // initialize variables
			double NTU = 0;  // heat load of the 2-phase section

            // This local hides the qOut member, so the member is not changed here.
            double qOut=0;	// single phase pressure drop
			double NTU_2_2ph = 0;
			double Pdif = 0;
			double hsatliq = 0;
			double hsatvap = 0;
			double ntube = 0;
			double[] Tsat = new double[10];  // stores common values from procedure
			double[] inGoldSat = new double[10];
			double[] outGoldSat = new double[10];

			double Twout = 0;
			double TRefRow = 0;
			double rhoLiquid=0;
			double muLiquid=0;

			if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
			{
				return;
			}

			if (mRefrigerant != Fluids.Refrigerant.NH3H2O && PIn < mPCrit)
			{
				// Saturated enthalpies at the current outlet pressure classify the outlet: below
				// liquid gives 1, above vapor gives 2, inside the range leaves 0 and no split.
				hsatliq = this.mBriterioProps.hfP(POut, this.mRefrigerant);
				hsatvap = this.mBriterioProps.hgP(POut, this.mRefrigerant);
				if (hOut < hsatliq)
				{
					phaseConstant = 1;
				}
				else if (hOut > hsatvap)
				{
					phaseConstant = 2;
				}
				if (((phaseConstant == 1) || (phaseConstant == 2)))
				{

					///
					// create replacement tube elements for the 2-phase region
					///

					inGoldSat[0] = 2;	// 2-phase section
					inGoldSat[1] = PIn;
					if (phaseConstant == 1)
					{
						inGoldSat[2] = 1;	// ends at saturated liquid
					}
					else if (phaseConstant == 2)
					{
						inGoldSat[2] = 2;	// ends at saturated vapor
					}
					inGoldSat[3] = 2;	// 2-phase section model
					// The boundary may be placed anywhere along the full segment.
					inGoldSat[4] = 1;


					GoldSat(inputNTU, Tsat, inGoldSat, outGoldSat);

					mLength1 = outGoldSat[0] * this.Length;  
					NTU = Tsat[0];
					Twout = Tsat[1];
					mhRef1 = Tsat[3];
					mPRef1 = outGoldSat[1];
					mTRef1 = mBriterioProps.TPh(mPRef1, mhRef1, this.mRefrigerant);

					inputNTU[0] = (Length - mLength1) / Length;

					inputNTU[1] = TAirIn;
					inputNTU[2] = mTRef1;  // This is straddling temperature.
					inputNTU[3] = mhRef1;

					// this section will be for the single phase region
					if (phaseConstant == 1)
					{
						// Properties a fixed offset below (liquid) or above (vapor) the boundary
						// temperature keep the lookup single-phase; mCpRef is set because HOut_1ph
						// reads it.
						mBriterioProps.TransPT(mPRef1, mTRef1 - 1.99, ref rhoLiquid, ref muLiquid, ref Pdif, ref ntube, mRefrigerant);

						mRefHTCInputs.ThermalConductivity = Pdif;
						mRefHTCInputs.Viscosity = muLiquid;
						mRefHTCInputs.Density = rhoLiquid;
						this.mCpRef = ntube;

						mRefHTCInputs.SpecificHeat = this.mCpRef;
						mU_ph = this.mCorrelations.GetRLHTC(mRefHTCInputs);
					}
					else
					{
						mBriterioProps.TransPT(mPRef1, mTRef1 + 1.99, ref rhoLiquid, ref muLiquid, ref Pdif, ref ntube, mRefrigerant);
						mRefHTCInputs.ThermalConductivity = Pdif;
						mRefHTCInputs.Viscosity = muLiquid;
						mRefHTCInputs.Density = rhoLiquid;
						this.mCpRef = ntube;
						mRefHTCInputs.SpecificHeat = this.mCpRef;
						mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
					}

					HOut_1ph(inputNTU, Tsat);

					mLength2 = Length - mLength1;
					NTU_2_2ph = Tsat[0];
					TRefRow = Tsat[1];

					TOut = Tsat[2];
					// Segment heat sums the two-phase heat from GoldSat's last probe and the
					// single-phase section heat.
					HeatLoad = NTU + NTU_2_2ph;
					hOut = Tsat[3];

					// Calculate the pressure drop
					mRefHTCInputs.SegmentLength = mLength2;

					if (phaseConstant == 1)
					{
						qOut = mCorrelations.GetRLDP(mRefHTCInputs);
					}
					else
					{
						qOut = mCorrelations.GetRVDP(mRefHTCInputs);
					}

					// Outlet pressure is the boundary pressure less the single-phase drop over
					// mLength2.
					POut = mPRef1 - qOut;
	
					TAirOut = Twout * mLength1 / Length + TRefRow * mLength2 / Length;

					SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
					// The first section is the two-phase one here; the remainder is liquid or
					// vapor by phaseConstant.
					if (phaseConstant == 1)
					{
						mSegLength2Phase = mLength1;
						mSegLengthLiquid = mLength2;
						mSegLengthVapor = 0;
					}
					else if (phaseConstant == 2)
					{
						mSegLength2Phase = mLength1;
						mSegLengthVapor = mLength2;
						mSegLengthLiquid = 0;
					}
				}
			}
		}

		/// <summary>
		/// Estimates mass flow by inverting DP = 0.1575·rNseg·Length·ρ^0.75·μ^0.25·V^1.75·D^−1.25
		/// for velocity V and multiplying by cross-section and density; rNseg multiplies the
		/// length, spreading the pressure difference over that many segments of this length.
		/// </summary>
		protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
		{
			double rho = 0;
			double DP;
			double temp = 0;
			double mu;
			double temp3;
			double mf;
			double[] xh = new double[15];

			// The sign of the pressure difference is dropped, so flow direction does not change
			// the estimate.
			DP = System.Math.Abs(rPin - rPout);

            if (this.mRefrigerant == Fluids.Refrigerant.NH3H2O)
			{
				temp = xh[(int)MELTEREN.Fluids.CEEEAWMIX.BulkQ];
                rho = xh[(int)MELTEREN.Fluids.CEEEAWMIX.BulkRHO];

				// Viscosity is chosen by quality: one fixed value below 0, another above 1, and
				// their mean in between.
				if ((temp < 0))
				{
					mu = 1.152E-4;
				}
				else if ((temp > 1))
				{
					mu = 1.035E-5;
				}
				else
				{
					mu = 0.5 * (1.152E-4 + 1.035E-5);
				}
			}
			else
			{
				double tempRef = 0;
				double qIn = 0;
				double tempOut = 0;
				double hTube = 0;
				double pressureOut = 0;

				// A flash at inlet pressure and the given enthalpy supplies temperature and
				// density for the viscosity lookup; this local qIn hides the member.
				mBriterioProps.PhFlash(rPin, rh, ref tempRef, ref rho, ref qIn, ref tempOut, ref hTube, ref pressureOut, this.mRefrigerant); // not very efficient

				mu = mBriterioProps.muTrho(tempRef, rho, this.mRefrigerant);
            }
            temp3 = 0.1575;

            // The 4/7 power undoes the 1.75 velocity exponent: a pressure difference 2^1.75 ≈ 3.36
            // times larger doubles the velocity.
            mf = Math.Pow(DP / (temp3 * rNseg * Length * Math.Pow(rho, 0.75) * Math.Pow(mu, 0.25) * Math.Pow(SegmentData.TubeID, -1.25)), (4.0 / 7.0));

			double actualMassFlow;
			// mf is a velocity, so cross-section times density turns it into a mass flow rate.
			actualMassFlow = this.mCrossA * rho * mf;

			return actualMassFlow;
		}
		/// <summary>
		/// Adds nothing to the base implementation.
		/// </summary>
		protected override void UpdateSegmentInletProperties(ref int inletPhase, MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs refHTCInputs)
		{
			base.UpdateSegmentInletProperties (ref inletPhase, refHTCInputs);
		}
        /// <summary>
        /// Copies fluid identifier, tube diameters and roughness into a correlation input, with
        /// HXType 0; other fields keep their values.
        /// </summary>
        protected void PopulateSegmentProperties(
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcInputs)
        {
			htcInputs.Refrigerant = (int) mRefrigerant;
			htcInputs.TubeID = mTubeID;
			htcInputs.TubeOD = mTubeOD;
			htcInputs.HXType = 0;
            htcInputs.TubeRoughness = mTubeSurfaceRoughness;
        }

        /// <summary>
        /// Finishes the segment from HeatLoad, hOut and POut: flashes the refrigerant outlet, first
        /// assumes a dry wall, and estimates the wall temperature from the overall resistance. For
        /// humid air with that estimate more than 1 K below mTAirDew, it searches the wall
        /// temperature between the estimate and the dew point with Twres, then recomputes air
        /// outlet enthalpy and humidity, loads, condensate and refrigerant outlet state.
        /// </summary>
        protected void UpdateOutletProperties()
		{
            double[] outh = new double[5];
            double TFlash = 0;
            double rhoFlash = 0;
            double qFlash = 0;
            double spOut = 0;
            double cpOut = 0;
            double cpLIQ = 0;

            if (mRefrigerant != Fluids.Refrigerant.NH3H2O)
            {
                if (Fluids.BRITERIOProps.IsGlycol(this.mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    // Glycols and user refrigerants get quality −1, and their outlet temperature
                    // is not updated on this dry path.
                    qOut = -1;
                }
                else
                {
                    mBriterioProps.PhFlash(this.POut,this.hOut, ref TFlash, ref rhoFlash, ref qFlash, ref spOut, ref cpOut, ref cpLIQ, this.mRefrigerant);
                    qOut = qFlash;
                    TOut = TFlash;
                    DensityOut = rhoFlash;
                }
            }

            // Dry assumption first: humidity ratio passes through unchanged and all heat is
            // sensible; the wet branch below overrides these.
            HRAirOut = HRAirIn;

            // Heat gained by the refrigerant is removed from the air per unit of air mass flow.
            hAirOut = hAirIn - HeatLoad / this.MassflowRateAir;
			double HSaturatedWater;
        
			if (mAirRef == Fluids.Refrigerant.HumidAir)
            {
                outh[0] = TAirOut-273.15;
                outh[1] = 101.325;
                outh[2] = HRAirOut;
                // Outlet relative humidity at the dry outlet temperature and unchanged humidity
                // ratio; other secondary fluids get 0.
                HSaturatedWater = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, default(MELTEREN.Units.UnitSystem));
                RHAirOut = HSaturatedWater;
            }
            else
            {
                RHAirOut = 0;
            }

            LatentHeatLoad = 0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0;
            double rRoverall;

            // Refrigerant film, wall, contact and fouling resistances summed and divided by inner
            // area.
            rRoverall = (1 / mU_ph + mMaterialThermalR + mContactR + mFoulingR) / mSegmentAi;
            // Heat times resistance above the mean refrigerant temperature: −50 W·0.1 K/W with 280
            // K and 284 K gives 282 − 5 = 277 K.
            double Twtemp = HeatLoad * rRoverall + 0.5 * (TIn + TOut);

            double dhliq1 = 0;
            double dhliq2 = 0;
            double Twallout = 0;
            double Twallnew1 = 0;
            double Twout = 0;
            double Twnew2 = 0;
            double QQ = 0;
            int niter;

            // Error level and bi-section sizing
            double BB = 2 - (1 + Math.Sqrt(5)) / 2;

            niter = 0;

            double HH = 0;
            mSegmentAo = FinRatio * mSegmentAp;
            if ((Twtemp < (mTAirDew - 1) && mAirRef == Fluids.Refrigerant.HumidAir))
            {
                try
                {
                    // HH is mass transfer coefficient times effective outer area over air mass
                    // flow; Twres and the final air mixing use it as their transfer factor.
                    HH = mHD * mSegmentAo * FinEffectiveness / this.MassflowRateAir;

                    niter = 0;

                    dhliq1 = Twtemp;
                    dhliq2 = this.mTAirDew;
                    // Probes at 0.382 and 0.618 of the bracket from the dry-wall estimate to the
                    // dew point; dhliq1 and dhliq2 hold the bracket ends.
                    Twallout = dhliq1 + BB * (dhliq2 - dhliq1);

                    Twallnew1 = Twres(Twallout, this.hAirIn, this.hIn, this.TIn, this.POut,
                        this.MassflowRateAir, MassflowRate, this.mNH3MassFraction, HH, rRoverall);
                    Twout = dhliq1 + (1 - BB) * (dhliq2 - dhliq1);

                    Twnew2 = Twres(Twout, hAirIn, hIn, TIn, POut, this.MassflowRateAir, MassflowRate, this.mNH3MassFraction, HH, rRoverall);

                    do
                    {
                        niter++;
                        // The probe with the larger residual is dropped and the bracket shrinks
                        // toward the other, reusing one earlier Twres result per pass.
                        if (Twallnew1 >= Twnew2)
                        {
                            QQ = Twallout + (1 - BB) * (dhliq2 - Twallout);
                            dhliq1 = Twallout;
                            Twallout = Twout;
                            Twallnew1 = Twnew2;
                            Twout = QQ;
                            Twnew2 = Twres(Twout,hAirIn, hIn, TIn, POut, this.MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, HH, rRoverall);
                        }
                        else
                        {
                            QQ = dhliq1 + BB * (Twout - dhliq1);
                            dhliq2 = Twout;
                            Twout = Twallout;
                            Twnew2 = Twallnew1;
                            Twallout = QQ;
                            Twallnew1 = Twres(Twallout, hAirIn, hIn, TIn, POut, this.MassflowRateAir, this.MassflowRate, this.mNH3MassFraction, HH, rRoverall);
                        }
                    }
                    while (Twallnew1 > DeHumError && Twnew2 > DeHumError && niter <= DeHumIterMax);
                }
                catch (Fluids.BRITERIOPropsException e)
                {
                    // Property failures and all other errors are rethrown as ApplicationException
                    // with the original as inner exception.
                    throw new ApplicationException(FormatErrorMessage("BRITERIOProps Exception in dehumidification iteration"), e);
                }
                catch (Exception e)
                {
                    throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), e);
                }

                // A probe within DeHumError becomes the wall temperature; if the pass limit ran
                // out, the midpoint of both probes is used.
                if (Twallnew1 <= DeHumError)
                {
                    Twtemp = Twallout;
                }
                else if (Twnew2 <= DeHumError)
                {
                    Twtemp = Twout;
                }
                else
                {
                    Twtemp = 0.5 * (Twallout + Twout);
                }

                // saturated air properties at the wall temperature
                outh[0] = Twtemp;
                outh[2] = 100;
                double WAirSat = mAirProperties.W_TPRH(outh[0], PAirIn, outh[2], default(MELTEREN.Units.UnitSystem));
                double hAirSat = mAirProperties.h_TW(outh[0], WAirSat, default(MELTEREN.Units.UnitSystem));
                
                // The Twres mixing relation, applied to enthalpy here and to humidity ratio next,
                // with the saturated wall values.
                double Ha_out = ((1.0 - 0.5 * HH) * this.hAirIn + HH * hAirSat) / (1.0 + 0.5 * HH);
                hAirOut = Ha_out;
            
                // Heat load is recomputed from the wet-wall air enthalpy change, and the
                // refrigerant outlet enthalpy follows from it.
                HeatLoad = this.MassflowRateAir * (this.hAirIn - this.hAirOut);
                HRAirOut = ((1.0 - 0.5 * HH) * this.HRAirIn + HH * WAirSat) / (1.0 + 0.5 * HH);

                hOut = HeatLoad / this.MassflowRate + hIn;

                if (this.mRefrigerant != Fluids.Refrigerant.NH3H2O)
                {
                    if (Fluids.BRITERIOProps.IsGlycol(this.mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                    {
                        TOut = TIn + HeatLoad / (MassflowRate * this.mCpRef);
                        qOut = -1;
                    }
                    else
                    {
                        mBriterioProps.PhFlash(this.POut,this.hOut, ref TFlash, ref rhoFlash, ref qFlash, ref spOut, ref cpOut, ref cpLIQ, this.mRefrigerant);
                        TOut = TFlash;
                        qOut = qFlash;
                    }
                }

                // Condensate rate is air mass flow times the humidity ratio drop.
                Condensate = this.MassflowRateAir* (this.HRAirIn - this.HRAirOut); 
                double phseChnEnth = 0;

                // hfgairsat
                if (Twtemp < 273.16)
                {
                    // Below 273.16 K a separate function supplies the water phase-change enthalpy;
                    // otherwise saturated vapor minus liquid enthalpy of water at the wall
                    // temperature is used.
                    phseChnEnth = this.mBriterioProps.hfgWaterSubZero(Twtemp);
                }
                else
                {
                    phseChnEnth = mBriterioProps.hTx(Twtemp, 1, Fluids.Refrigerant.Water) - mBriterioProps.hTx(Twtemp, 0, Fluids.Refrigerant.Water);
                }
                this.LatentHeatLoad = Condensate * phseChnEnth;
                this.SensibleHeatLoad = HeatLoad - LatentHeatLoad;

                double cpAir = 1000;
                // Only the sensible part sets the air outlet temperature, with a fixed air
                // specific heat of 1000.
                this.TAirOut = this.TAirIn - this.SensibleHeatLoad / (this.MassflowRateAir * cpAir);
            
            }
            // Stored on both dry and wet paths, so TLongCond holds this segment's wall temperature
            // at its Index.
            TWall = Twtemp;
            this.TLongCond[Index] = this.TWall;
        }
	}
}
