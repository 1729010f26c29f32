/*
 * Models one finned-tube segment for a heat exchanger solver. It loads geometry and property
 * sources, and it solves small linear energy balances that tie together the refrigerant, the tube
 * wall, the air and the fin-conducted walls of neighbouring records. When the refrigerant changes
 * phase inside the segment, it splits the segment at the saturation boundary.
 * SubdivideSegmentPhase1 and SubdivideSegmentPhase2 drive GoldSat, which calls HOut_1ph or
 * HOut_2ph and a pressure-drop correlation for each trial split; the split lengths and states they
 * leave are what CalculateCharge later reads. UpdateOutletProperties flashes the outlet state and,
 * on a wet wall, searches for a wall temperature with Twres. These methods read and overwrite
 * shared segment state such as TWall, mU_ph, mCpRef and TAirOut.
 */
using System;
using MELTEREN.IXSATOR.Correlations;
using Fluids = MELTEREN.Fluids;
using Math = System.Math;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// This is the abstract base class for all segments that can be used in a HXTFFinTubeCore.  
	/// It contains the common mathematical properties that a segment must have to be used in a
	/// HXTFMC FinTube solution.
	/// </summary>
	/// <remarks>
	/// An object derived from this class represents a discrete segment of a single tube in the finned tube heat exchanger.
	/// The solution routines in the HXTFFinTube class use objects derived from HXTFSegment to obtain
	/// the following quantities:
	/// <list type="bullet">
	///		<item>Wall temperature from heat rejected by one fluid at the segment entrance, with given heat transfer coefficient on the other fluid.</item>
	///		<item>Exit conditions of the working fluid based on the inlet conditions and the inlet heat transfer coefficient for the other, unknown, fluid. Often this value can be retreived from the segment itself as the result of another method call, e.g., (23a), (23f), (24a) or (24f)</item>
	///		<item>Exit air temperature given working fluid conditions and inlet air temperature.</item>
	///		<item>Overall heat transfer per unit area from combined inlet conditions.</item>
	///		<item>The pressure drops on both the fluid and air side so that a guess at the total heat transfer can be improved.</item>
	/// </list>
	/// The segment may or may not have a vapor-liquid phase change.
	/// 
	/// The segment class is generic with respect to the solution method.  It can be used with or without internal
	/// subdivision, as this must be handled external to the segment.
	/// 
	/// 4/26/04 - Update to NTU method:
	/// Unlike the old TFSEG class, this segment could be called multiple times in solving a specific node.  Basically
	/// the code had to converge to a wall temperature and multiple NTU's at the same time.  Subsequent calls to the
	/// segment using the new approach are delegated to immediately reset the segment and run through a 'guesser'
	/// which makes a guess on a wall temperature and delta-Ts for the node, uses the GuessWithState method to take advantage
	/// of the calculations that were already made in a previous call to the segment.  Then another call to this refined
	/// segment using the NTU inputs is made.
	/// </remarks>
	public class HXTFResSegment : HXTFConductionSegment
	{
		#region Common constants
		/// <summary>
		/// Minimum heat load convergence criterion
		/// </summary>
		public const double HeatLoadMin = 0.001;

		/// <summary>
		/// Maximum number of iterations in two-phase heat transfer coefficient calculation
		/// </summary>
		public const int HTC2phIterMax = 100;

		/// <summary>
		/// Maximum number of iterations for dehumidification calculation
		/// </summary>
		public const int DeHumIterMax = 200;

		/// <summary>
		/// Convergence criterion for dehumidification calculation
		/// </summary>
		public const double DeHumError = 0.1;

		/// <summary>
		/// Convergence criterion for two-phase pressure drop calculation
		/// </summary>
		public const double TwsError = 1.0;

		#endregion

		#region Common data

		/// <summary>
		/// The TF tube segment data
		/// </summary>
		protected IHXTFSegmentInputData mSegmentData = null;

		/// <summary>
		/// Inner diameter of the tube in this segment.
		/// </summary>
		protected double mTubeID;

		/// <summary>
		/// Outer diameter of the tube in this segment...can be used to calculate material thermal resistance.
		/// </summary>
		protected double mTubeOD;

		/// <summary>
		/// An attribute that is true if this segment has phase change within it
		/// </summary>
		protected bool mSegmentHasPhaseChange;

		/// <summary>
		/// Segment volume for charge calculation.
		/// </summary>
		protected double mSegmentVolume;

		/// <summary>
		/// Subdivision lengths
		/// </summary>
		protected double mLength1, mLength2, mLength3;

		/// <summary>
		/// Subdivision state properties
		/// </summary>
		protected double mPRef1, mhRef1, mTRef1;

		/// <summary>
		/// Subdivision state properties
		/// </summary>
		protected double mPRef2, mhRef2, mTRef2;

		/// <summary>
		/// The tube surface roughness (if there are no fins on the tube)
		/// </summary>
		protected double mTubeSurfaceRoughness;

		/// <summary>
		/// Refrigerant HTC
		/// </summary>
		protected double mRHTC;

		/// <summary>
		/// Length of segment in liquid phase
		/// </summary>
		protected double mSegLengthLiquid;

		/// <summary>
		/// Length of segment in two phase
		/// </summary>
		protected double mSegLength2Phase;

		/// <summary>
		/// Length of segment in vapor phase
		/// </summary>
		protected double mSegLengthVapor;

		/// <summary>
		/// Refrigerant has phase change
		/// </summary>
		protected bool SegmentHasPhaseChange = false;

		/// <summary>
		/// NH3 mass fraction
		/// </summary>
		protected double mNH3MassFraction;

		/// <summary>
		/// Critical pressure
		/// </summary>
		protected double mPCrit;

		/// <summary>
		/// Critical temperature
		/// </summary>
		protected double mTCrit;

		/// <summary>
		/// Critical density
		/// </summary>
		protected double mrhoCrit;

		/// <summary>
		/// Refrigerant inputs for HTC and DP
		/// </summary>
		protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();

		/// <summary>
		/// Refrigerant inputs for HTC and DP
		/// </summary>
		protected RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();

		/// <summary>
		/// Use the new subdivided model
		/// </summary>
		protected bool mUseSubdividedSegmentModel = true;

		#endregion

		/// <summary>
		/// Default constructor
		/// </summary>
		public HXTFResSegment()
		{
		}

		/// <summary>
		/// Sets the inputs to the tubefin segment calculation
		/// </summary>
		/// <param name="segmentInputs">The IHXTFSegmentInputData instance containing the segment inputs</param>
		/// <returns>False if failure.</returns>
		public bool SetTFSegmentInputs(IHXTFSegmentInputData segmentInputs)
		{
			SetSegmentInputs(segmentInputs);
			// Assigning SegmentData goes through its setter, which loads the fluids, resistances,
			// critical properties and derived geometry. The critical values copied into both
			// correlation input objects further down come from that setter, so this assignment has
			// to stay ahead of those copies or they would carry the previous data's values.
			SegmentData = segmentInputs;

			// Set needed properties
			LongMultiplier = segmentInputs.LongMultiplier;
			TransMultiplier = segmentInputs.TransMultiplier;
			// Correlation of interest
			mCorrelations = segmentInputs.Correlations;
			// These three flags are computed once here. The liquid and vapor flags decide whether
			// HOut_1ph runs its heat transfer coefficient update loop. The two-phase flag decides
			// whether HOut_2ph fills the liquid viscosity at the wall temperature before calling
			// the two-phase correlation.
			RVHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RVHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
			RTPHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RTPHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);
			RLHTC_NeedsTWall = mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RLHTC, RCorrelationInputNeeds.NeedsTWallForCalculation);

			// Fluids of interest
			mBriterioProps = segmentInputs.RefrigerantProperties;
			mRefrigerant = segmentInputs.Refrigerant;
			mAirRef = segmentInputs.SecondaryFluid;

			mFoulingR = segmentInputs.FoulingResistance;
			mTubeSurfaceRoughness = segmentInputs.TubeSurfaceRoughness;
			// Geometric parameters
			mTubeID = segmentInputs.TubeID;
			mTubeOD = segmentInputs.TubeOD;
			// The hydraulic diameter is taken as the plain inner diameter. Microfin geometry
			// reaches the correlations separately through the fields copied at the end of this
			// method.
			mTubeHydraulicDiameter = segmentInputs.TubeID;

			// Half the wall thickness divided by the tube conductivity gives mMaterialThermalR.
			// For example, OD 0.010 and ID 0.009 with conductivity 400 give 0.0005 / 400 =
			// 1.25e-6. The setter already computed this from the same object, so the value does
			// not change here.
			double tempth = 0.5 * (mTubeOD - mTubeID);
			mMaterialThermalR = tempth / mSegmentData.TubeThermalConductivity;
			// Inner, outer and flow areas use Length as it stands at this call, and nothing here
			// recomputes them if Length changes afterwards. For ID 0.009 the flow area is
			// π·0.009²/4 ≈ 6.36e-5.
			mSegmentAi = Math.PI * mTubeID * Length;
			mSegmentAp = Math.PI * mTubeOD * Length;
			mCrossA = Math.PI * Math.Pow(mTubeID, 2.0) / 4.0;

			// mSegmentVolume is the flow area times Length. CalculateCharge fills this whole
			// volume in its undivided cases, while subdivided cases use mLength1..3 times the flow
			// area instead.
			mSegmentVolume = mCrossA * Length;

			// Refrigerant inputs for HTC and DP
			mRefHTCInputs.PressureCritical = mPCrit;
			// Both input objects receive identical critical properties, so the heat transfer and
			// pressure-drop correlations see the same fluid limits.
			mRefHTCInputs.TemperatureCritical = mTCrit;
			mRefHTCInputs.DensityCritical = mrhoCrit;

			mRefDPInputs.PressureCritical = mPCrit;
			mRefDPInputs.TemperatureCritical = mTCrit;
			mRefDPInputs.DensityCritical = mrhoCrit;

			// Flow area, hydraulic diameter and all six microfin parameters go to both correlation
			// input objects. This gives heat transfer and pressure-drop calls one consistent tube
			// description; the SegmentData setter alone does not set these.
			mRefDPInputs.TubePortCrossSectionArea = mCrossA;
			mRefHTCInputs.TubePortCrossSectionArea = mCrossA;
			mRefDPInputs.TubePortHydraulicDiameter = mTubeID;
			mRefHTCInputs.TubePortHydraulicDiameter = mTubeID;

			mRefHTCInputs.MicrofinApexAngle = segmentInputs.MicrofinApexAngle;
			mRefHTCInputs.MicrofinSpiralAngle = segmentInputs.MicrofinSpiralAngle;
			mRefHTCInputs.MicrofinCount = segmentInputs.MicrofinCount;
			mRefHTCInputs.MicrofinHeight = segmentInputs.MicrofinHeight;
			mRefHTCInputs.MicrofinPitch = segmentInputs.MicrofinPitch;
			mRefHTCInputs.MicrofinTipWidth = segmentInputs.MicrofinTipWidth;
			mRefDPInputs.MicrofinApexAngle = segmentInputs.MicrofinApexAngle;
			mRefDPInputs.MicrofinSpiralAngle = segmentInputs.MicrofinSpiralAngle;
			mRefDPInputs.MicrofinCount = segmentInputs.MicrofinCount;
			mRefDPInputs.MicrofinHeight = segmentInputs.MicrofinHeight;
			mRefDPInputs.MicrofinPitch = segmentInputs.MicrofinPitch;
			mRefDPInputs.MicrofinTipWidth = segmentInputs.MicrofinTipWidth;

			// Every path through this method returns true.
			return true;

		}


		/// <summary>
		/// Attribute that is used to store and retreive the segment data
		/// </summary>
		public IHXTFSegmentInputData SegmentData
		{
			get
			{
				return mSegmentData;
			}
			set
			{
				// Assigning new data reloads every property source and recomputes the wall
				// resistance, areas and volume, so the new object takes effect at once. Length
				// must already hold the segment length because those derived values use it.
				mSegmentData = value;
				// Fluids of interest
				mAirProperties = mSegmentData.AirProperties;
				// Geometric parameters
				mTubeID = mSegmentData.TubeID;
				mTubeOD = mSegmentData.TubeOD;
				// Contact and fouling resistances loaded here enter the wall conductance R or RA
				// in HOut_1ph and HOut_2ph, and the wall resistance that UpdateOutletProperties
				// passes to Twres.
				mContactR = mSegmentData.FinContactResistance;
				mFoulingR = mSegmentData.FoulingResistance;
				// FinRatio later multiplies mSegmentAp to give the outer surface area mSegmentAo
				// in the dehumidification calculation.
				FinRatio = mSegmentData.FinRatio;
				mBriterioProps = mSegmentData.RefrigerantProperties;
				mRefrigerant = mSegmentData.Refrigerant;
				mAirProperties = mSegmentData.AirProperties;
				// Correlation of interest
				mCorrelations = mSegmentData.Correlations;
				// mPCrit gates subdivision in both SubdivideSegment methods and the liquid-region
				// test in HOut_1ph; each of these is skipped or false at or above this pressure.
				mrhoCrit = mSegmentData.rhoCrit;
				mPCrit = mSegmentData.PCrit;
				mTCrit = mSegmentData.TCrit;

				double tempth = 0.5 * (mTubeOD - mTubeID);
				mMaterialThermalR = tempth / mSegmentData.TubeThermalConductivity;
				mSegmentAi = Math.PI * mTubeID * Length;
				mSegmentAp = Math.PI * mTubeOD * Length;
				mCrossA = Math.PI * Math.Pow(mTubeID, 2.0) / 4.0;

				mSegmentVolume = mCrossA * Length;

				// Refrigerant inputs for HTC and DP
				mRefHTCInputs.PressureCritical = mPCrit;
				mRefHTCInputs.TemperatureCritical = mTCrit;
				mRefHTCInputs.DensityCritical = mrhoCrit;

				mRefDPInputs.PressureCritical = mPCrit;
				mRefDPInputs.TemperatureCritical = mTCrit;
				mRefDPInputs.DensityCritical = mrhoCrit;
			}
		}

		/// <summary>
		/// Calculates the refrigerant charge held in the segment.
		/// </summary>
		/// <returns>The segment charge</returns>
		protected virtual double CalculateCharge()
		{
			// Returns refrigerant mass as density times volume, and splits the volume by region
			// when the segment was subdivided. trash1 and trash2 receive property outputs that are
			// not needed here.
			double rhof = 0.0;
			double trash2 = 0.0;
			double visf = 0.0;
			double trash1 = 0.0;
			double mSegmentCharge = 0.0;
			VoidFractionInputs vfInputs = new VoidFractionInputs();
			// For CO2 this method always uses inlet density over the whole segment volume,
			// regardless of quality or subdivision.
			if (mRefrigerant == Fluids.Refrigerant.CO2)
			{
				mSegmentCharge = mrhoIn * mSegmentVolume;
			}
			else if (!mSegmentHasPhaseChange)
			{
				// A quality at or outside the 0 to 1 range marks single phase, so the inlet
				// density fills the whole volume.
				if (qIn >= 1.0 || qIn <= 0.0)
				{
					mSegmentCharge = mrhoIn * mSegmentVolume;
				}
				else
				{
					vfInputs.TubeID = SegmentData.TubeID;
					vfInputs.MassFlowRate = Math.Abs(MassflowRate);
					vfInputs.Quality = qIn;
					// The same rhof and visf variables receive first the saturated liquid
					// properties and then the saturated vapor properties at PIn. Each value is
					// therefore copied into vfInputs before the next call overwrites it.
					HXSegment.CalculateTransfP(mBriterioProps, mRefrigerant, PIn, ref trash1, ref rhof, ref visf, ref trash2);
					vfInputs.LiquidDensity = rhof;
					vfInputs.LiquidViscosity = visf;
					HXSegment.CalculateTransgP(mBriterioProps, mRefrigerant, PIn, ref trash1, ref rhof, ref visf, ref trash2);
					vfInputs.VaporDensity = rhof;
					vfInputs.VaporViscosity = visf;
					vfInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, vfInputs.LiquidDensity, mRefrigerant);

					// The void fraction α splits the volume into liquid mass (1−α)·ρl·V and vapor
					// mass α·ρg·V. For example, α 0.8, ρl 1200, ρg 30 and V 1e-5 give 0.0024 +
					// 0.00024 = 0.00264.
					double Void = mCorrelations.GetVoidFraction(vfInputs);

					double MassL = (1.0 - Void) * vfInputs.LiquidDensity * mSegmentVolume;
					double MassV = Void * vfInputs.VaporDensity * mSegmentVolume;

					mSegmentCharge = MassL + MassV;
				}
			}
			else
			{
				// Charge for pre and resegments
				vfInputs.TubeID = SegmentData.TubeID;
				// A subdivided segment is charged region by region along mLength1..3, as the
				// SubdivideSegment methods left them, with each length multiplied by the flow
				// area.
				vfInputs.MassFlowRate = Math.Abs(MassflowRate);
				double MassL, MassV, Void;
				// Single-phase inlet: this matches SubdivideSegmentPhase1. There, mLength1 is
				// single phase at inlet density, mLength2 is two phase, and mLength3 is any
				// single-phase tail past the saturation region.
				if (qIn >= 1.0 || qIn <= 0.0)
				{
					mSegmentCharge = mrhoIn * mLength1 * mCrossA;

					// The two-phase region gets a fixed quality rather than a mean over the
					// region: 0.99 when the inlet was vapor and 0.01 when it was liquid. Its
					// saturation properties are evaluated at mPRef1, the pressure at the first
					// split.
					if (qIn >= 1.0)
					{
						vfInputs.Quality = 0.99;
					}
					else
					{
						vfInputs.Quality = 0.01;
					}
					vfInputs.LiquidDensity = mBriterioProps.rhofP(mPRef1, mRefrigerant);
					vfInputs.VaporDensity = mBriterioProps.rhogP(mPRef1, mRefrigerant);
					vfInputs.LiquidViscosity = mBriterioProps.mufP(mPRef1, mRefrigerant);
					vfInputs.VaporViscosity = mBriterioProps.mugP(mPRef1, mRefrigerant);
					vfInputs.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, vfInputs.LiquidDensity, mRefrigerant);

					Void = mCorrelations.GetVoidFraction(vfInputs);

					MassL = (1.0 - Void) * vfInputs.LiquidDensity * mLength2 * mCrossA;
					MassV = Void * vfInputs.VaporDensity * mLength2 * mCrossA;

					mSegmentCharge = mSegmentCharge + MassL + MassV;

					// mLength3 stays zero when the refrigerant is still two phase at the outlet,
					// so the tail term is skipped. Otherwise the tail density comes from the state
					// at the second split.
					if (mLength3 > 0)
					{
						double rhoh = mBriterioProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
						mSegmentCharge = mSegmentCharge + rhoh * mLength3 * mCrossA;
					}
				}
				else
				{
					// Two-phase inlet: this matches SubdivideSegmentPhase2. mLength1 is two phase
					// at the inlet quality and mLength2 is single phase, with its density taken
					// from the split state; mLength3 is not counted in this branch.
					vfInputs.Quality = qIn;
					mBriterioProps.TransfP(PIn, ref trash1, ref rhof, ref visf, ref trash2, mRefrigerant);
					vfInputs.LiquidDensity = rhof;
					vfInputs.LiquidViscosity = visf;
					mBriterioProps.TransgP(PIn, ref trash1, ref rhof, ref visf, ref trash2, mRefrigerant);
					vfInputs.VaporDensity = rhof;
					vfInputs.VaporViscosity = visf;
					vfInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, vfInputs.LiquidDensity, mRefrigerant);

					Void = mCorrelations.GetVoidFraction(vfInputs);

					MassL = (1.0 - Void) * vfInputs.LiquidDensity * mLength1 * mCrossA;
					MassV = Void * vfInputs.VaporDensity * mLength1 * mCrossA;

					mSegmentCharge = MassL + MassV;
					double rhoh = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
					mSegmentCharge = mSegmentCharge + rhoh * mLength2 * mCrossA;
				}
			}
			return mSegmentCharge;
		}

		/// <summary>
		/// Heat transfer calculation for single phase heat transfer in preheat subdivided segment.  
		/// Reinitializes the segment based on the guess from GuessFraction, then performs the standard NTU 
		/// method using the supplied inputs, and sets the relevant outputs.
		/// </summary>
		/// <param name="inNTU1ph">The input array for the preheat segment.</param>
		/// <param name="outNTU1ph">The output for this call.</param>
		/// <remarks>
		/// The outputs for the preheat segment are:
		/// 0) Preheat NTU
		/// 1) Leaving air temperature
		/// 2) Refrigerant outlet temperature
		/// 3) Refrigerant outlet enthalpy
		/// </remarks>
		public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
		{
			// Solves a 4×4 linear balance for a single-phase stretch covering the fraction
			// inNTU1ph[0] of the segment. The inputs are [0] fraction, [1] inlet air temperature,
			// [2] refrigerant inlet temperature and [3] refrigerant inlet enthalpy. The unknowns
			// are refrigerant outlet temperature, inner wall temperature, outer wall temperature
			// (TWall) and air outlet temperature. It reads mU_ph, mCpRef and mAHTC as the caller
			// set them, and overwrites TWall, TAirOut, TOut, TIn and QFin.
			double PHC;		// Preheat complex result
			double TAP, TP, HP, HPOut, PreHeatNTU;
			double UA, RA;
			double PHW1;
			double LongMult, TransMult;
			double FinZoneMult;
			double Num = 1.0;
			double FinHeight = 0.0;
			double PresDrop;
			double FPIseg = 0.0;

			// One fin count is stored per neighbour record. FinHeight ends as the FinTh of the
			// last record, so all neighbours share that value; with no records it stays 0 and the
			// fin terms vanish.
			System.Collections.Generic.List<double> mListNFin = new System.Collections.Generic.List<double>();
			for (int j = 0; j < mNaybur.Count; j++)
			{
				mListNFin.Add(((ConductionData)mNaybur[j]).NFin);
				FinHeight = ((ConductionData)mNaybur[j]).FinTh;
			}

			// A fraction of exactly 1.0 means the stretch is the whole segment. Any other fraction
			// flags a partial, phase-changing stretch, and this flag changes how neighbour wall
			// temperatures are weighted below.
			if (inNTU1ph[0] == 1.0)
			{
				SegmentChangesPhase = false;
			}
			else
			{
				SegmentChangesPhase = true;
			}
			// dSeg is the physical length of this stretch; for example, fraction 0.25 of a 0.4
			// segment gives 0.1.
			double dSeg = inNTU1ph[0] * Length;
			double RefLength;
			FinZoneMult = 1.0;
			LongMult = LongMultiplier;
			TransMult = TransMultiplier;
			TAP = inNTU1ph[1];
			TP = inNTU1ph[2];
			HP = inNTU1ph[3];

			// FPIseg scales FPI by the stretch length divided by 0.0254. It serves as this
			// stretch's fin count both for fin area and as the cap and divisor in the neighbour
			// weighting.
			FPIseg = FPI * dSeg / 0.0254;
			// tubesRad is half the wall thickness, and mMaterialThermalR was built as that same
			// half thickness over the tube conductivity. Cwth therefore equals the tube
			// conductivity, and RA below uses the cylindrical wall term ln(OD/ID)/(2π·k·L).
			double tubesRad = (mTubeOD - mTubeID) / 2.0;
			// Wall conduction
			double Cwth = tubesRad / mMaterialThermalR;
			RefLength = dSeg;
			double finThCond = mSegmentData.FinThermalConductivity;
			// AreaTot is the bare outer tube area: the stretch length minus FinHeight×FPIseg,
			// times π·OD. SegmentAreaOutside counts both fin faces, and FinZoneMult is still 1.0
			// at this point.
			double AreaTot = (RefLength - FinHeight * FPIseg) * Math.PI * mTubeOD;
			double SegmentAreaInside = RefLength * Math.PI * mTubeID;
			double SegmentAreaOutside = FPIseg * 2.0 * FinSegArea * FinZoneMult;
			// inside heat transfer coefficient
			UA = (mU_ph * SegmentAreaInside);
			// RA is the conductance between the inner and outer wall nodes. It is the reciprocal
			// of the sum of wall conduction, contact resistance over the bare area, and fouling
			// over the inner area.
			RA = 1.0 / (Math.Log(mTubeOD / mTubeID) / (2 * Math.PI * Cwth * RefLength) + mContactR / AreaTot + mFoulingR / SegmentAreaInside);
			// AreaAir is the air-side conductance: the air coefficient times the bare area, plus
			// the air coefficient times the fin area weighted by FinEffectiveness.
			double AreaAir = mAHTC * AreaTot + mAHTC * SegmentAreaOutside * FinEffectiveness;
			double[] Cfinz = new double[mNaybur.Count];
			// Each neighbour's fin conductance is Cut × zone multiplier × fin conductivity × OD ×
			// FinHeight × Num / Dist. Num is the smaller of that neighbour's fin count scaled to
			// this stretch and FPIseg. Records in the same bank use LongMultiplier; the others use
			// TransMultiplier.
			for (int j = 0; j < mNaybur.Count; j++)
			{
				if ((mListNFin[j] * dSeg / Length) < FPIseg)
				{
					Num = mListNFin[j] * dSeg / Length;
				}
				else
				{
					Num = FPIseg;
				}
				if (((ConductionData)mNaybur[j]).IsSameBank == true)
				{
					FinZoneMult = LongMult;
				}
				else
				{
					FinZoneMult = TransMult;
				}
				Cfinz[j] = ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * Num / ((ConductionData)mNaybur[j]).Dist;
			}

			// Row 0: the refrigerant outlet approaches the inner wall exponentially, TP = Tiw +
			// (Tout−Tiw)·exp(UA/ṁcp). Row 1: the refrigerant heat gain ṁcp(Tout−TP) equals
			// RA(Twall−Tiw). Row 2 is the outer wall balance, RA(Twall−Tiw) +
			// ΣCfin(Twall−Tneighbour) + Cair(Tairout−TAP) = 0. Row 3: the air approaches the wall,
			// TAP = Twall + (Tairout−Twall)·exp(AreaAir/Cair).
			double[,] PreHeatM = new double[4, 4]; //New with heat loss matrix
			for (int j = 0; j < 4; j++)
			{
				for (int k = 0; k < 4; k++)
				{
					PreHeatM[j, k] = 0.0;
				}
			}

			PreHeatM[0, 0] = Math.Exp(UA / (MassflowRate * mCpRef));
			PreHeatM[0, 1] = 1.0 - Math.Exp(UA / (MassflowRate * mCpRef));
			PreHeatM[1, 0] = MassflowRate * mCpRef;
			PreHeatM[1, 1] = RA;
			PreHeatM[1, 2] = -1.0 * RA;
			PreHeatM[2, 1] = -1.0 * RA;
			PreHeatM[2, 2] = RA;
			for (int j = 0; j < mNaybur.Count; j++)
			{
				PreHeatM[2, 2] = PreHeatM[2, 2] + Cfinz[j];
			}

			// Cair is the air capacity rate scaled by the stretch fraction, so a stretch sees only
			// its share of the segment's air flow.
			PreHeatM[2, 3] = inNTU1ph[0] * MassflowRateAir * mCpAir;
			PreHeatM[3, 2] = 1.0 - Math.Exp(AreaAir / (inNTU1ph[0] * MassflowRateAir * mCpAir));
			PreHeatM[3, 3] = Math.Exp(AreaAir / (inNTU1ph[0] * MassflowRateAir * mCpAir));
			double[] PreHeatC = new double[4];
			PreHeatC[0] = TP;
			PreHeatC[1] = MassflowRate * mCpRef * TP;
			PreHeatC[2] = inNTU1ph[0] * MassflowRateAir * mCpAir * TAP;

			// Neighbour temperatures enter the right-hand side of row 2. An undivided neighbour,
			// meaning any DivLen equals Length or all three are zero, contributes Cfinz times its
			// single WallT.
			for (int j = 0; j < mNaybur.Count; j++)
			{
				double StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
				double StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
				double StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
				if (((ConductionData)mNaybur[j]).IsSameBank == true)
				{
					FinZoneMult = LongMult;
				}
				else
				{
					FinZoneMult = TransMult;
				}
				if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
				{
					PreHeatC[2] = PreHeatC[2] + Cfinz[j] * ((ConductionData)mNaybur[j]).WallT;
				}
				else if (SegmentChangesPhase == true)
				{
					// Both mLength1 and mLength2 are zero here, as on the first GoldSat pass of
					// SubdivideSegmentPhase1. The stretch is then matched against the neighbour's
					// divisions from DivLen1 onward, and each matched piece is weighted by its
					// overlap length. For example, DivLen1 0.1, DivLen2 0.2 and dSeg 0.15 weight
					// WallT1 by 0.1 and WallT2 by 0.05, each times NFin/Length and Num/FPIseg.
					if (mLength1 == 0.0 && ((mLength1 + mLength2) == 0.0))
					{
						if (dSeg <= StpRimL1)
						{
							PreHeatC[2] = PreHeatC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL1))
						{
							PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
						}
						else
						{
							PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
						}
					}
					else if (dSeg <= StpRimL3)
					{
						// With earlier lengths already set, the overlap is taken from DivLen3
						// first, then DivLen2. Any remainder falls on WallT1, using the same
						// per-length weighting as above.
						PreHeatC[2] = PreHeatC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 * Num / FPIseg;
					}
					else if (dSeg <= (StpRimL2 + StpRimL3))
					{
						PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
					}
					else
					{
						PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1) * Num / FPIseg;
					}
				}
				else
				{
					// A whole-segment call against a divided neighbour weights WallT1 by DivLen1
					// and WallT2 by DivLen2. WallT3 gets the rest, dSeg − DivLen1 − DivLen2.
					PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
				}
			}
			// Row 3's right side is TAP alone because its coefficients already carry the
			// exponential form.
			PreHeatC[3] = TAP;
			// After SolveLU, PreHeatC is read back as the solution: [0] refrigerant outlet
			// temperature, [1] inner wall, [2] outer wall and [3] air outlet temperature. An error
			// code of 1 is only written to the console.
			FenreRix.CEEEBLAS Solu1Ph = new FenreRix.CEEEBLAS();
			int err1PH = Solu1Ph.SolveLU(4, 4, PreHeatM, PreHeatC);
			if (err1PH == 1)
			{
				System.Console.Write(err1PH);
			}

			PHC = PreHeatC[0];
			TWall = PreHeatC[2];
			PHW1 = PreHeatC[3];

			// The outlet enthalpy uses a constant mCpRef; for example, cp 1500, TP 300 and PHC 310
			// give HPOut = HP + 15000. PreHeatNTU holds the heat rate ṁ(HPOut − HP), which is
			// positive when the refrigerant gains heat.
			HPOut = HP + mCpRef * (PHC - TP);
			PreHeatNTU = -1.0 * MassflowRate * (HP - HPOut);

			// The output slots follow the remarks above, and the same temperatures are also stored
			// in the segment's TAirOut, TAirIn, TOut and TIn.
			TAirOut = PHW1;
			TAirIn = TAP;
			TOut = PHC;
			TIn = TP;
			outNTU1ph[0] = PreHeatNTU;
			outNTU1ph[1] = PHW1;
			outNTU1ph[2] = PHC;
			outNTU1ph[3] = HPOut;
			double QAirT = inNTU1ph[0] * MassflowRateAir * mCpAir * (PHW1 - TAP);
			double QRefT = MassflowRate * (HPOut - HP);
			double QFinT = 0.0;
			// QFin sums each neighbour's conductance times (neighbour temperature − TWall), using
			// the same branch structure as the row 2 right-hand side. The result is the net heat
			// conducted into this wall through the fins.
			for (int j = 0; j < mNaybur.Count; j++)
			{
				double StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
				double StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
				double StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
				if (((ConductionData)mNaybur[j]).IsSameBank == true)
				{
					FinZoneMult = LongMult;
				}
				else
				{
					FinZoneMult = TransMult;
				}
				if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
				{
					QFinT = QFinT + Cfinz[j] * (((ConductionData)mNaybur[j]).WallT - TWall);
				}
				else if (SegmentChangesPhase == true)
				{
					if (mLength1 == 0.0 && ((mLength1 + mLength2) == 0.0))
					{
						if (dSeg <= StpRimL1)
						{
							QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL1))
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
						}
						else
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
						}
					}
					else if (dSeg <= StpRimL3)
					{
						QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) * Num / FPIseg;
					}
					else if (dSeg <= (StpRimL2 + StpRimL3))
					{
						QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
					}
					else
					{
						QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall)) * Num / FPIseg;
					}
				}
				else
				{
					QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
				}
			}
			// QFin keeps this first-pass value only when the update loop below is skipped; each
			// pass of the loop recomputes it.
			QFin = QFinT;
			QFinT = 0.0;

			// UPDATE U
			if (!(RLHTC_NeedsTWall || RVHTC_NeedsTWall))
			{
				// we are done, return outputs
				return;
			}
			// Reaching this point means a liquid or vapor correlation needs the wall temperature.
			// An inlet quality at or below zero still keeps the first solution and returns without
			// updating mU_ph.
			if (qIn <= 0.0)
			{
				return;
			}
			// A region that starts below the mid-saturation enthalpy is liquid and uses the liquid
			// correlation.
			bool tLiquidRegion = (mRefrigerant != Fluids.Refrigerant.R718) && (mRefrigerant != Fluids.Refrigerant.Air)
				&& !Fluids.BRITERIOProps.IsGlycol(mRefrigerant) && !Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)
				&& !HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant) && PIn < mPCrit
				&& HP < 0.5 * (mBriterioProps.hfP(PIn, mRefrigerant) + mBriterioProps.hgP(PIn, mRefrigerant));
			// tLiquidRegion selects the liquid correlation only for fluids with a saturation dome
			// below mPCrit whose inlet enthalpy is under the midpoint of hf and hg; every other
			// case uses the vapor correlation. Each pass below refines mU_ph from the latest
			// solution.
			double PreHeatBak;
			double NTUa;
			double TRefGuess;
			int i = 0;
			do
			{
				PreHeatBak = PreHeatNTU;
				// TRefGuess inverts row 0 to get the inner wall temperature: Tiw = (TP − PHC·e)/(1
				// − e), with e = exp(UA/ṁcp). For example, e 1.2, TP 300 and PHC 310 give (300 −
				// 372)/(−0.2) = 360, and 360 + 1.2·(310 − 360) = 300 checks.
				NTUa = Math.Exp(mU_ph * inNTU1ph[0] * mSegmentAi / (mCpRef * MassflowRate));
				TRefGuess = (TP - PHC * NTUa) / (1.0 - NTUa);

				// UPDATE U
				HXSegment.CalculateWallRefrigerantProperties(ref mRefHTCInputs, mBriterioProps, mRefrigerant, PIn, TRefGuess);
				// Wall-side properties are evaluated at that inner wall temperature. The heat flux
				// is the previous pass's heat rate over mSegmentAi, the inner area of the whole
				// segment rather than of this stretch.
				mRefHTCInputs.HeatFlux = Math.Abs(PreHeatNTU / mSegmentAi);
				mU_ph = tLiquidRegion ? mCorrelations.GetRLHTC(mRefHTCInputs) : mCorrelations.GetRVHTC(mRefHTCInputs);
				// Everything from here to the solve rebuilds the first-pass system with the new
				// mU_ph. RA, AreaAir and Cfinz do not depend on mU_ph, so only row 0 changes in
				// value.
				UA = (mU_ph * SegmentAreaInside);
				RA = 1.0 / (Math.Log(mTubeOD / mTubeID) / (2 * Math.PI * Cwth * RefLength) + mContactR / AreaTot + mFoulingR / SegmentAreaInside);
				AreaAir = mAHTC * AreaTot + mAHTC * SegmentAreaOutside * FinEffectiveness;
				Cfinz = new double[mNaybur.Count];
				for (int j = 0; j < mNaybur.Count; j++)
				{
					if ((mListNFin[j] * dSeg / Length) < FPIseg)
					{
						Num = mListNFin[j] * dSeg / Length;
					}
					else
					{
						Num = FPIseg;
					}
					if (((ConductionData)mNaybur[j]).IsSameBank == true)
					{
						FinZoneMult = LongMult;
					}
					else
					{
						FinZoneMult = TransMult;
					}
					Cfinz[j] = ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * Num / ((ConductionData)mNaybur[j]).Dist;
				}
				PreHeatM = new double[4, 4]; //New with heat loss matrix
				for (int j = 0; j < 4; j++)
				{
					for (int k = 0; k < 4; k++)
					{
						PreHeatM[j, k] = 0.0;
					}
				}
				PreHeatM[0, 0] = Math.Exp(UA / (MassflowRate * mCpRef));
				PreHeatM[0, 1] = 1.0 - Math.Exp(UA / (MassflowRate * mCpRef));
				PreHeatM[1, 0] = MassflowRate * mCpRef;
				PreHeatM[1, 1] = RA;
				PreHeatM[1, 2] = -1.0 * RA;
				PreHeatM[2, 1] = -1.0 * RA;
				PreHeatM[2, 2] = RA;
				for (int j = 0; j < mNaybur.Count; j++)
				{
					PreHeatM[2, 2] = PreHeatM[2, 2] + Cfinz[j];
				}
				PreHeatM[2, 3] = inNTU1ph[0] * MassflowRateAir * mCpAir;
				PreHeatM[3, 2] = 1.0 - Math.Exp(AreaAir / (inNTU1ph[0] * MassflowRateAir * mCpAir));
				PreHeatM[3, 3] = Math.Exp(AreaAir / (inNTU1ph[0] * MassflowRateAir * mCpAir));
				PreHeatC = new double[4];
				PreHeatC[0] = TP;
				PreHeatC[1] = MassflowRate * mCpRef * TP;
				PreHeatC[2] = inNTU1ph[0] * MassflowRateAir * mCpAir * TAP;
				for (int j = 0; j < mNaybur.Count; j++)
				{
					double StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
					double StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
					double StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
					if (((ConductionData)mNaybur[j]).IsSameBank == true)
					{
						FinZoneMult = LongMult;
					}
					else
					{
						FinZoneMult = TransMult;
					}
					if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
					{
						PreHeatC[2] = PreHeatC[2] + Cfinz[j] * ((ConductionData)mNaybur[j]).WallT;
					}
					else if (SegmentChangesPhase == true)
					{
						if (mLength1 == 0.0 && ((mLength1 + mLength2) == 0.0))
						{
							if (dSeg <= StpRimL1)
							{
								PreHeatC[2] = PreHeatC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 * Num / FPIseg;
							}
							else if (dSeg <= (StpRimL2 + StpRimL1))
							{
								PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
							}
							else
							{
								PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
							}
						}
						else if (dSeg <= StpRimL3)
						{
							PreHeatC[2] = PreHeatC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL3))
						{
							PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
						}
						else
						{
							PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1) * Num / FPIseg;
						}
					}
					else
					{
						PreHeatC[2] = PreHeatC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
					}
				}
				PreHeatC[3] = TAP;
				Solu1Ph = new FenreRix.CEEEBLAS();
				err1PH = Solu1Ph.SolveLU(4, 4, PreHeatM, PreHeatC);
				if (err1PH == 1)
				{
					System.Console.Write(err1PH);
				}

				PHC = PreHeatC[0];
				TWall = PreHeatC[2];
				PHW1 = PreHeatC[3];

				HPOut = HP + mCpRef * (PHC - TP);

				PreHeatNTU = -1.0 * MassflowRate * (HP - HPOut);

				TAirOut = PHW1;
				TAirIn = TAP;
				TOut = PHC;
				TIn = TP;
				outNTU1ph[0] = PreHeatNTU;
				outNTU1ph[1] = PHW1;
				outNTU1ph[2] = PHC;
				outNTU1ph[3] = HPOut;
				QAirT = inNTU1ph[0] * MassflowRateAir * mCpAir * (PHW1 - TAP);
				QRefT = MassflowRate * (HPOut - HP);
				QFinT = 0.0;
				for (int j = 0; j < mNaybur.Count; j++)
				{
					double StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
					double StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
					double StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
					if (((ConductionData)mNaybur[j]).IsSameBank == true)
					{
						FinZoneMult = LongMult;
					}
					else
					{
						FinZoneMult = TransMult;
					}
					if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
					{
						QFinT = QFinT + Cfinz[j] * (((ConductionData)mNaybur[j]).WallT - TWall);
					}
					else if (SegmentChangesPhase == true)
					{
						if (mLength1 == 0.0 && ((mLength1 + mLength2) == 0.0))
						{
							if (dSeg <= StpRimL1)
							{
								QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) * Num / FPIseg;
							}
							else if (dSeg <= (StpRimL2 + StpRimL1))
							{
								QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
							}
							else
							{
								QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
							}
						}
						else if (dSeg <= StpRimL3)
						{
							QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL3))
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
						}
						else
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall)) * Num / FPIseg;
						}
					}
					else
					{
						QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
					}
				}
				QFin = QFinT;
				QFinT = 0.0;
				// The heat rate is recomputed as ṁ·cp·(PHC − TP), which equals ṁ(HPOut − HP). A
				// zero result is replaced by 0.001 so the relative change below never divides by
				// zero.
				PreHeatNTU = -1.0 * MassflowRate * mCpRef * (TP - PHC);
				if (PreHeatNTU == 0.0)
				{
					PreHeatNTU = 0.001;
				}
				// PresDrop holds the relative change in heat rate between passes. The loop ends
				// once it is 0.001 or less, or when i exceeds HTC2phIterMax, which allows up to
				// 101 passes.
				PresDrop = Math.Abs(PreHeatNTU - PreHeatBak) / Math.Abs(PreHeatNTU);
				i++;
			} while ((PresDrop > 0.001) && (i <= HTC2phIterMax));
			// Running out of passes is tolerated with only a trace warning when the last relative
			// change is under 0.01, for example 0.005. At 0.01 or more, an ApplicationException
			// stops the solve.
			if (i > HTC2phIterMax)
			{
				if (PresDrop < 0.01)
				{
					if (TraceDetails != null)
					{
						Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in single phase heat transfer iteration.");
					}
				}
				else
				{
					throw new System.ApplicationException(FormatErrorMessage("Single phase heat transfer coefficient iteration exceeded in segment"));
				}
			}
		}

		/// <summary>
		/// Heat transfer calculation for two phase heat transfer in preheat subdivided segment.  
		/// Reinitializes the segment based on the guess from GuessFraction, then performs the standard NTU 
		/// method using the supplied inputs, and sets the relevant outputs.
		/// </summary>
		/// <param name="inNTU2ph">The input array.</param>
		/// <param name="outNTU2ph">The output array.</param>
		/// <remarks>
		/// The outputs for the preheat segment are:
		/// 0) Preheat NTU
		/// 1) Leaving air temperature
		/// 3) Refrigerant outlet enthalpy
		/// </remarks>
		public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
		{
			// Solves a 4×4 balance for a two-phase stretch covering the fraction inNTU2ph[0] of
			// the segment, with the refrigerant temperature held at TP. The inputs are [0]
			// fraction, [1] inlet air temperature, [2] refrigerant temperature, [3] inlet enthalpy
			// and [4] a heat per unit inner area that seeds the first pass. The unknowns are
			// outlet enthalpy, inner wall temperature, TWall and air outlet temperature. The
			// two-phase coefficient is re-evaluated each pass until the heat rate settles.
			double HEgain2ph;
			double TAP, TP, HP;
			double TOUT_CALC = 0.0;
			double NTUa;
			double RefLength;
			int iSeg;
			double LongMult, TransMult;
			double StpRimL1, StpRimL2, StpRimL3;
			double FinZoneMult;
			double Num = 1.0;
			double FinHeight = 0.0;
			double HT2phBak;
			double LatTemp;
			double PresDrop;
			double tubesRad;
			double dSeg = inNTU2ph[0] * Length;

			System.Collections.Generic.List<double> mListNFin = new System.Collections.Generic.List<double>();
			for (int j = 0; j < mNaybur.Count; j++)
			{
				mListNFin.Add(((ConductionData)mNaybur[j]).NFin);
				FinHeight = ((ConductionData)mNaybur[j]).FinTh;
			}
			double FPIseg = FPI * dSeg / 0.0254;

			if (inNTU2ph[0] == 1.0)
			{
				SegmentChangesPhase = false;
			}
			else
			{
				SegmentChangesPhase = true;
			}

			FinZoneMult = 1.0;
			LongMult = LongMultiplier;
			TransMult = TransMultiplier;
			// partials stays 1.0, so the fin area here is not scaled by any zone multiplier.
			double partials = 1.0;
			RefLength = dSeg;
			TAP = inNTU2ph[1];
			HP = inNTU2ph[3];
			TP = inNTU2ph[2];

			tubesRad = (mTubeOD - mTubeID) / 2.0;
			// Wall conduction
			double Cwth = tubesRad / mMaterialThermalR;
			// NTUa starts as inNTU2ph[4] times this stretch's inner area, which makes it a heat
			// rate. For example, 2000 per unit area over an inner area of 0.01 gives 20, and that
			// value sets the first pass's heat flux.
			NTUa = inNTU2ph[4] * inNTU2ph[0] * mSegmentAi;
			iSeg = 0;
			double finThCond = mSegmentData.FinThermalConductivity;
			double AreaTot = (RefLength - FinHeight * FPIseg) * Math.PI * mTubeOD;
			double SegmentAreaInside = RefLength * Math.PI * mTubeID;
			double SegmentAreaOutside = FPIseg * 2.0 * FinSegArea * partials;
			double[] Cfinz = new double[mNaybur.Count];
			double[,] TwoPhaseM = new double[4, 4];
			for (int j = 0; j < 4; j++)
			{
				for (int k = 0; k < 4; k++)
				{
					TwoPhaseM[j, k] = 0.0;
				}
			}
			double[] TwoPhaseC = new double[4];
			do
			{
				HT2phBak = NTUa;
				iSeg = iSeg + 1;
				// The heat flux and the current TWall feed the two-phase correlation. TWall holds
				// whatever the previous call or pass left, because it is updated only after each
				// solve.
				mRefHTCInputs.HeatFlux = Math.Abs(NTUa) / (inNTU2ph[0] * mSegmentAi);
				mRefHTCInputs.TWallInner = TWall;
				if (RTPHTC_NeedsTWall)
				{
					mRefHTCInputs.LiquidViscosityTWallInner = mBriterioProps.mufT(TWall, mRefrigerant);
				}
				mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
				// HEgain2ph is the refrigerant-side conductance, mU_ph times the inner area. R and
				// AreaTot_tmp are the same wall and air conductances as in HOut_1ph.
				HEgain2ph = mU_ph * SegmentAreaInside;
				double R = 1.0 / (Math.Log(mTubeOD / mTubeID) / (2.0 * Math.PI * Cwth * RefLength) + mContactR / AreaTot + mFoulingR / SegmentAreaInside);
				double AreaTot_tmp;
				AreaTot_tmp = mAHTC * AreaTot + mAHTC * SegmentAreaOutside * FinEffectiveness;

				for (int j = 0; j < mNaybur.Count; j++)
				{
					if ((mListNFin[j] * dSeg / Length) < FPIseg)
					{
						Num = mListNFin[j] * dSeg / Length;
					}
					else
					{
						Num = FPIseg;
					}
					if (((ConductionData)mNaybur[j]).IsSameBank == true)
					{
						FinZoneMult = LongMult;
					}
					else
					{
						FinZoneMult = TransMult;
					}
					Cfinz[j] = ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * Num / ((ConductionData)mNaybur[j]).Dist;
				}
				// Row 0: ṁ(h_out − HP) = HE(Tiw − TP), the enthalpy gain from convection to the
				// fixed refrigerant temperature. Row 1: HE(Tiw − TP) = R(Twall − Tiw). Row 2 is
				// the outer wall balance shared with HOut_1ph. Row 3 is the HOut_1ph air relation
				// with both sides negated, which is why its right side is −TAP.
				TwoPhaseM[0, 0] = MassflowRate;
				TwoPhaseM[0, 1] = -1.0 * HEgain2ph;
				TwoPhaseM[1, 1] = HEgain2ph + R;
				TwoPhaseM[1, 2] = -1.0 * R;
				TwoPhaseM[2, 1] = -1.0 * R;
				TwoPhaseM[2, 2] = R;
				for (int j = 0; j < mNaybur.Count; j++)
				{
					TwoPhaseM[2, 2] = TwoPhaseM[2, 2] + Cfinz[j];
				}
				TwoPhaseM[2, 3] = inNTU2ph[0] * MassflowRateAir * mCpAir;
				TwoPhaseM[3, 2] = -1.0 + Math.Exp(AreaTot_tmp / (inNTU2ph[0] * MassflowRateAir * mCpAir));
				TwoPhaseM[3, 3] = -1.0 * Math.Exp(AreaTot_tmp / (inNTU2ph[0] * MassflowRateAir * mCpAir));
				TwoPhaseC[0] = MassflowRate * HP - HEgain2ph * TP;
				TwoPhaseC[1] = HEgain2ph * TP;
				TwoPhaseC[2] = inNTU2ph[0] * MassflowRateAir * mCpAir * TAP;
				// Neighbour terms follow HOut_1ph, except that the DivLen1-first ordering here
				// needs only mLength1 to be zero.
				for (int j = 0; j < mNaybur.Count; j++)
				{
					StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
					StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
					StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
					if (((ConductionData)mNaybur[j]).IsSameBank == true)
					{
						FinZoneMult = LongMult;
					}
					else
					{
						FinZoneMult = TransMult;
					}
					if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
					{
						TwoPhaseC[2] = TwoPhaseC[2] + Cfinz[j] * ((ConductionData)mNaybur[j]).WallT;
					}
					else if (SegmentChangesPhase == true)
					{
						if (mLength1 == 0.0)
						{
							if (dSeg <= StpRimL1)
							{
								TwoPhaseC[2] = TwoPhaseC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 * Num / FPIseg;
							}
							else if (dSeg <= (StpRimL2 + StpRimL1))
							{
								TwoPhaseC[2] = TwoPhaseC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
							}
							else
							{
								TwoPhaseC[2] = TwoPhaseC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
							}
						}
						else if (dSeg <= StpRimL3)
						{
							TwoPhaseC[2] = TwoPhaseC[2] + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL3))
						{
							TwoPhaseC[2] = TwoPhaseC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2) * Num / FPIseg;
						}
						else
						{
							TwoPhaseC[2] = TwoPhaseC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1) * Num / FPIseg;
						}
					}
					else
					{
						TwoPhaseC[2] = TwoPhaseC[2] + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT1 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT2 + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * ((ConductionData)mNaybur[j]).WallT3) * Num / FPIseg;
					}
				}
				TwoPhaseC[3] = -1.0 * TAP;
				FenreRix.CEEEBLAS Solu2Ph = new FenreRix.CEEEBLAS();
				int err2PH = Solu2Ph.SolveLU(4, 4, TwoPhaseM, TwoPhaseC);
				if (err2PH == 1)
				{
					System.Console.Write(err2PH);
				}

				// After the solve, TwoPhaseC holds outlet enthalpy, inner wall temperature, TWall
				// and air outlet temperature. LatTemp receives the enthalpy.
				LatTemp = TwoPhaseC[0];
				TWall = TwoPhaseC[2];
				TOUT_CALC = TwoPhaseC[3];
				// NTUa becomes the heat rate ṁ(h_out − HP), with zero replaced by 0.001. The loop
				// stops when the relative change is 0.001 or less, or after HTC2phIterMax is
				// exceeded; unlike HOut_1ph, running out of passes raises no warning or exception.
				NTUa = -1.0 * MassflowRate * (HP - LatTemp);
				if (NTUa == 0.0)
				{
					NTUa = 0.001;
				}
				PresDrop = Math.Abs(NTUa - HT2phBak) / Math.Abs(NTUa);
			} while ((PresDrop > 0.001) && (iSeg <= HTC2phIterMax));

			// Only slots 0, 1 and 3 of outNTU2ph are written, so slot 2 keeps whatever the caller
			// left there, and TOut is not set by this method.
			TAirOut = TOUT_CALC;
			TAirIn = TAP;
			TIn = TP;
			outNTU2ph[0] = NTUa;
			outNTU2ph[1] = TOUT_CALC;
			outNTU2ph[3] = LatTemp; // enthalpy
			double QAirT = inNTU2ph[0] * MassflowRateAir * mCpAir * (TOUT_CALC - TAP);
			double QRefT = MassflowRate * (LatTemp - HP);
			double QFinT = 0.0;
			for (int j = 0; j < mNaybur.Count; j++)
			{
				StpRimL1 = ((ConductionData)mNaybur[j]).DivLen1;
				StpRimL2 = ((ConductionData)mNaybur[j]).DivLen2;
				StpRimL3 = ((ConductionData)mNaybur[j]).DivLen3;
				if (((ConductionData)mNaybur[j]).IsSameBank == true)
				{
					FinZoneMult = LongMult;
				}
				else
				{
					FinZoneMult = TransMult;
				}
				if (StpRimL1 == Length || StpRimL2 == Length || StpRimL3 == Length || (StpRimL1 == 0 && StpRimL2 == 0 && StpRimL3 == 0))
				{
					QFinT = QFinT + Cfinz[j] * (((ConductionData)mNaybur[j]).WallT - TWall);
				}
				else if (SegmentChangesPhase == true)
				{
					if (mLength1 == 0.0 && (mLength1 + mLength2 == 0.0))
					{
						if (dSeg <= StpRimL1)
						{
							QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) * Num / FPIseg;
						}
						else if (dSeg <= (StpRimL2 + StpRimL1))
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
						}
						else
						{
							QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
						}
					}
					else if (dSeg <= StpRimL3)
					{
						QFinT = QFinT + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * dSeg / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) * Num / FPIseg;
					}
					else if (dSeg <= (StpRimL2 + StpRimL3))
					{
						QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall)) * Num / FPIseg;
					}
					else
					{
						QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL3 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL3) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall)) * Num / FPIseg;
					}
				}
				else
				{
					QFinT = QFinT + (((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL1 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT1 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * StpRimL2 / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT2 - TWall) + ((ConductionData)mNaybur[j]).Cut * FinZoneMult * finThCond * mTubeOD * FinHeight * (((ConductionData)mNaybur[j]).NFin * (dSeg - StpRimL2 - StpRimL1) / Length) / ((ConductionData)mNaybur[j]).Dist * (((ConductionData)mNaybur[j]).WallT3 - TWall)) * Num / FPIseg;
				}
			}
		}

		/// <summary>
		/// Residual of a wet wall temperature guess, used in the dehumidification iteration
		/// </summary>
		protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2, double NH3massfrac2, double C1_2, double OutWallR2)
		{
			// Returns |TWallCalc − Twguess| for a guessed wet-wall temperature. The air is cooled
			// toward saturated air at the guess, that heat sets the refrigerant outlet, and the
			// wall temperature implied on the refrigerant side is compared with the guess.
			// UpdateOutletProperties minimizes this residual with a golden search.
			double[] inputs = new double[3];
			double[] outputs = new double[15];
			double hSatG;
			double hAirOutGuess;
			double TAirOut;
			double TWallCalc;
			double relaxError;

			// hSatG is the humid-air enthalpy at the guessed temperature and relative humidity
			// 100, which is saturated air at the wall.
			hSatG = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(mBriterioProps, mAirProperties, mAirRef, PAirIn, Twguess, 100);

			double FinThermalCond = SegmentData.FinThermalConductivity;
			double[] Cfinz = new double[mNaybur.Count];
			for (int j = 0; j < mNaybur.Count; j++)
			{
				Cfinz[j] = ((ConductionData)mNaybur[j]).Cut * FinThermalCond * mTubeOD * ((ConductionData)mNaybur[j]).FinTh * ((ConductionData)mNaybur[j]).NFin / ((ConductionData)mNaybur[j]).Dist;
			}

			// hout solves ṁ(hin − hout) = C·ṁ·((hin + hout)/2 − hsat), with C = C1_2. For example,
			// C 0.2, hin 50 and hsat 30 give hout = (0.9·50 + 0.2·30)/1.1 ≈ 46.36, and 0.2·(48.18
			// − 30) ≈ 3.64 matches the drop.
			hAirOutGuess = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * hSatG) / (1.0 + 0.5 * C1_2);
			// The local TAirOut is a heat rate, MFR_air2 times the enthalpy drop, and it hides the
			// TAirOut property inside this method.
			TAirOut = MFR_air2 * (hairin2 - hAirOutGuess);

			// The refrigerant takes all of that heat, so hOut = Q/ṁ + hin.
			double hOut = TAirOut / rMassFlowRate2 + hin2;
			double TREFOW;
			// Glycols use a linear temperature rise with constant mCpRef; other fluids look the
			// temperature up from pressure and enthalpy.
			if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant))
			{
				TREFOW = Tin2 + TAirOut / (rMassFlowRate2 * mCpRef);
			}
			else if (mRefrigerant == Fluids.Refrigerant.NH3H2O)
			{
				inputs[0] = hOut / 1000.0;// REF stream condition, J/kg
				inputs[1] = Pout2 / 100000.0;// Bar
				inputs[2] = NH3massfrac2; // mass fraction

				TREFOW = outputs[Fluids.CEEEAWMIX.BulkT];
			}
			else
			{
				TREFOW = mBriterioProps.TPh(POut, hOut, mRefrigerant);
			}

			// The wall temperature from the refrigerant side is the mean refrigerant temperature
			// plus heat times OutWallR2, the total inner-side resistance. For example, Q 100,
			// resistance 0.05 and mean 280 give 285.
			TWallCalc = OutWallR2 * TAirOut + 0.5 * (Tin2 + TREFOW);

			// Zero means the refrigerant-side wall temperature agrees with the guess used for air
			// saturation.
			relaxError = Math.Abs(TWallCalc - Twguess);
			return (relaxError);
		}

		/// <summary>
		/// Subdivision for segment with outlet phase change.
		/// An uncontracted Golden search is used to iterate on the subdivision length that results in
		/// 1) Representation of the enthalpy using equations (27) and (30)
		/// 2) Prediction of the exit state based on calculated pressure drop (the refrigerant states are initialized
		/// at the subdivision to facilitate accurate pressure prediction).
		/// </summary>
		/// <param name="inputNTU">Input vector of ntu values</param>
		protected void SubdivideSegmentPhase1(double[] inputNTU)
		{
			// Splits a segment whose inlet is single phase and whose earlier whole-segment outlet,
			// held in POut and hOut, has crossed into two phase. It solves the single-phase
			// stretch up to saturation, then the two-phase stretch, and, if the fluid leaves two
			// phase again, a third single-phase stretch. It fills mLength1..3, the split states,
			// HeatLoad, TAirOut, POut, hOut and the per-phase lengths.
			int SegAPhaseStatus = 0;
			double HeatLoad1 = 0.0;
			double HeatLoad2 = 0.0;
			double AirCapacityRatio = 0.0;
			double PresDrop1ph, PresDrop2ph;
			double TrefFirstSplit = 0.0;
			double UOverall = 0.0;
			double hSatL = 0.0;
			double hSatG = 0.0;
			// outNTU, inGold and outGold are shared by every GoldSat and HOut call below, and each
			// call overwrites them.
			double[] outNTU = new double[6];
			double[] inGold = new double[6];
			double[] outGold = new double[6];
			double TSat = 0.0;

			RefrigerantHTCDPInputs refInputs = mRefHTCInputs;
			// Glycols and user refrigerants return here without subdividing.
			if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
			{
				return;
			}

			double TairOut1 = 0.0;
			double TairOut2 = 0.0;
			double PreheatTAIROUT = 0.0;
			double TairOut3 = 0.0;
			double rho = 0.0;
			double visc = 0.0;
			double thCond = 0.0;
			double cpRef = 0.0;
			// CO2, and inlet pressure at or above mPCrit, also leave the segment undivided.
			if (mRefrigerant != Fluids.Refrigerant.CO2 && PIn < mPCrit)
			{
				// Subdivision is only performed when the refrigerant changes phase within the segment.
				qOut = HXFluidPropertiesHelper.xPh(mBriterioProps, POut, hOut, mRefrigerant);
				// A vapor inlet with outlet quality below 0.99, or a liquid inlet with outlet
				// quality above 0.01, triggers the split. For example, qIn 1.0 with qOut 0.95
				// splits, while qOut 0.995 does not.
				if (((qIn >= 1.0) && (qOut < 0.99)) || ((qIn <= 0.0) && (qOut > 0.01)))
				{
					// The lengths are zeroed before the first search so HOut_1ph uses its
					// DivLen1-first neighbour weighting, and inputNTU is reset to the segment
					// inlet state.
					mLength1 = mLength2 = mLength3 = 0.0;
					inputNTU[1] = TAirIn;
					inputNTU[2] = TIn;
					inputNTU[3] = hIn;

					// Single phase portion up to saturation
					if (qIn >= 1.0)
					{
						// inGold layout for GoldSat: [0] pressure-drop phase (1 liquid, 2 two
						// phase, 3 vapor); [1] start pressure; [2] target saturation enthalpy (1
						// hf, 2 hg); [3] solver (1 HOut_1ph, 2 HOut_2ph); [4] upper bound of the
						// searched fraction. A vapor inlet searches with vapor drop toward hg, a
						// liquid inlet with liquid drop toward hf, over the whole length.
						inGold[0] = 3.0;
						inGold[2] = 2.0;
					}
					else
					{
						inGold[0] = 1.0;
						inGold[2] = 1.0;
					}
					inGold[1] = PIn;
					inGold[3] = 1.0;
					inGold[4] = 1.0;
					// GoldSat leaves its results in TWall, outNTU and outGold. The first-stretch
					// values are copied out here before the next solve overwrites them.
					GoldSat(inputNTU, outNTU, inGold, outGold);
					HeatLoad1 = outNTU[0];
					TWall1 = TWall;
					// mLength1 is the converged fraction times Length. mPRef1 is the pressure
					// after the single-phase drop at GoldSat's last evaluated point.
					mLength1 = outGold[0] * Length;
					TairOut1 = outNTU[1];
					mTRef1 = outNTU[2];
					mhRef1 = outNTU[3];
					mPRef1 = outGold[1];

					// Two phase portion
					TrefFirstSplit = mTRef1 - 9.99;
					// The liquid specific heat is taken 9.99 below the split temperature. The
					// liquid transport properties are saturated values from TransfP at mPRef1, and
					// this holds for a vapor inlet too.
					refInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, TrefFirstSplit, mRefrigerant);
					refInputs.SpecificHeat = refInputs.LiquidSpecificHeat;
					mBriterioProps.TransfP(mPRef1, ref TSat, ref rho, ref visc, ref thCond, mRefrigerant);
					refInputs.TBubble = TSat;
					refInputs.LiquidConductivity = thCond;
					refInputs.LiquidDensity = rho;
					refInputs.LiquidViscosity = visc;
					refInputs.ThermalConductivity = refInputs.LiquidConductivity;
					refInputs.Viscosity = refInputs.LiquidViscosity;
					refInputs.Density = refInputs.LiquidDensity;
					// This estimate, 1.5 times the Dittus–Boelter value for these liquid
					// properties, only seeds the heat load for the two-phase solve. HOut_2ph
					// replaces mU_ph with the two-phase correlation.
					mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(refInputs);
					UOverall = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
					// PreheatTAIROUT solves ṁcp(Tin − Tout) = U·A·((Tin + Tout)/2 − Tref) with C =
					// ṁcp/(U·A), giving Tout = ((C − 0.5)·Tin + Tref)/(C + 0.5). For example, C 2,
					// Tin 300 and Tref 280 give 730/2.5 = 292.
					AirCapacityRatio = MassflowRateAir * mCpAir / (UOverall * mSegmentAi);
					PreheatTAIROUT = ((AirCapacityRatio - 0.5) * TAirIn + mTRef1) / (0.5 + AirCapacityRatio);
					HeatLoad = MassflowRateAir * mCpAir * (TAirIn - PreheatTAIROUT);
					// The two-phase correlations get one representative quality: 0.99 for a vapor
					// inlet, 0.05 for a liquid inlet whose outlet quality reached 0.001, and 0.5
					// otherwise.
					if ((qIn >= 1.0) && (qOut <= 0.99))
					{
						refInputs.Quality = 0.99;
					}
					else if ((qIn <= 0.0) && (qOut >= 0.001))
					{
						refInputs.Quality = 0.05;
					}
					else
					{
						refInputs.Quality = 0.5;
					}
					mBriterioProps.TransgP(mPRef1, ref TSat, ref rho, ref visc, ref thCond, mRefrigerant);
					refInputs.VaporDensity = rho;
					refInputs.VaporViscosity = visc;
					refInputs.TDew = TSat;
					refInputs.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, refInputs.LiquidDensity, mRefrigerant);
					// The latent heat is hg minus hf at the first split pressure.
					refInputs.LatentHeat = mBriterioProps.hPx(mPRef1, 1.0, mRefrigerant) - mBriterioProps.hPx(mPRef1, 0.0, mRefrigerant);

					inputNTU[0] = (Length - mLength1) / Length;
					// inputNTU now describes the two-phase stretch: the remaining fraction, inlet
					// air temperature, split temperature and enthalpy, and a seed heat per
					// whole-segment inner area that HOut_2ph multiplies back by the stretch area.
					inputNTU[1] = TAirIn;
					inputNTU[2] = mTRef1;
					inputNTU[3] = mhRef1;
					inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;
					HOut_2ph(inputNTU, outNTU);
					HeatLoad2 = outNTU[0];
					TWall2 = TWall;
					TairOut2 = outNTU[1];
					hOut = outNTU[3];

					refInputs.SegmentLength = Length - mLength1;
					// The two-phase drop is taken over the whole remaining length before it is
					// known whether a third stretch exists. A NaN result, or a non-positive outlet
					// pressure, throws an ApplicationException.
					PresDrop2ph = mCorrelations.GetRTPDP(refInputs);
					if (double.IsNaN(PresDrop2ph))
					{
						Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
						refInputs.WriteTrace();
						throw new System.ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
					}
					mLength2 = Length - mLength1;
					POut = mPRef1 - PresDrop2ph;
					string msg;
					if (POut <= 0.0)
					{
						msg = GetTubeSegmentIndex() + "  Pin = " + mPRef1.ToString() + " , Pout = " + PresDrop2ph.ToString();
						throw new System.ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase subdivided segment RTPDP calculation. " + msg));
					}
					// The air outlet temperature is the length-weighted mean of the stretch
					// outlets; for example, 0.3 of the length at 290 and 0.7 at 285 give 286.5.
					TAirOut = TairOut1 * mLength1 / Length + TairOut2 * mLength2 / Length;
					HeatLoad = HeatLoad1 + HeatLoad2;

					// Does the refrigerant leave the two phase region again?
					hSatL = mBriterioProps.hPx(POut, 0.0, mRefrigerant);
					// The outlet enthalpy is rechecked against saturation at the new POut. Below
					// hf means the fluid fully condensed (status 1); above hg means it fully
					// evaporated (status 2).
					hSatG = mBriterioProps.hPx(POut, 1.0, mRefrigerant);
					if (hOut < hSatL)
					{
						SegAPhaseStatus = 1;
					}
					else if (hOut > hSatG)
					{
						SegAPhaseStatus = 2;
					}
					if ((SegAPhaseStatus == 1) || (SegAPhaseStatus == 2))
					{
						// The second search uses two-phase drop and HOut_2ph over at most the
						// remaining fraction, targeting hf or hg. inputNTU still carries the
						// two-phase stretch state, so trial fractions are measured from the first
						// split.
						inGold[0] = 2.0;
						inGold[1] = mPRef1;
						if (SegAPhaseStatus == 1)
						{
							inGold[2] = 1.0;
						}
						else
						{
							inGold[2] = 2.0;
						}
						inGold[3] = 2.0;
						inGold[4] = (Length - mLength1) / Length;
						GoldSat(inputNTU, outNTU, inGold, outGold);
						// mLength2 is a fraction of the full Length, measured from the first
						// split. mTRef2 comes from the second split's pressure and enthalpy.
						mLength2 = outGold[0] * Length;
						HeatLoad2 = outNTU[0];
						TairOut2 = outNTU[1];
						mhRef2 = outNTU[3];
						mPRef2 = outGold[1];
						mTRef2 = mBriterioProps.TPh(mPRef2, mhRef2, mRefrigerant);

						// Single phase portion after the two phase region
						mLength3 = Length - mLength1 - mLength2;
						// mLength3 takes whatever length is left, and the third stretch starts
						// from the second split state.
						inputNTU[0] = mLength3 / Length;
						inputNTU[1] = TAirIn;
						inputNTU[2] = mTRef2;
						inputNTU[3] = mhRef2;
						// Single-phase properties are taken 2.0 below the split temperature for
						// liquid and 2.0 above it for vapor. mCpRef is replaced with that cp,
						// which HOut_1ph then uses for its enthalpy change.
						if (SegAPhaseStatus == 1)
						{
							mBriterioProps.TransPT(mPRef2, mTRef2 - 2.0, ref rho, ref visc, ref thCond, ref cpRef, mRefrigerant);
							refInputs.ThermalConductivity = thCond;
							refInputs.Viscosity = visc;
							refInputs.Density = rho;
							mCpRef = cpRef;
							refInputs.SpecificHeat = mCpRef;
							mU_ph = mCorrelations.GetRLHTC(refInputs);
						}
						else
						{
							mBriterioProps.TransPT(mPRef2, mTRef2 + 2.0, ref rho, ref visc, ref thCond, ref cpRef, mRefrigerant);
							refInputs.ThermalConductivity = thCond;
							refInputs.Viscosity = visc;
							refInputs.Density = rho;
							mCpRef = cpRef;
							refInputs.SpecificHeat = mCpRef;
							mU_ph = mCorrelations.GetRVHTC(refInputs);
						}
						HOut_1ph(inputNTU, outNTU);
						TWall3 = TWall;
						TairOut3 = outNTU[1];
						TOut = outNTU[2];
						hOut = outNTU[3];
						// The total HeatLoad comes from the overall enthalpy change ṁ(hOut − hIn),
						// not from summing the stretch loads.
						HeatLoad = MassflowRate * (hOut - hIn);
						TAirOut = TairOut1 * mLength1 / Length + TairOut2 * mLength2 / Length + TairOut3 * mLength3 / Length;
						refInputs.SegmentLength = mLength3;
						if (SegAPhaseStatus == 1)
						{
							PresDrop1ph = mCorrelations.GetRLDP(refInputs);
						}
						else
						{
							PresDrop1ph = mCorrelations.GetRVDP(refInputs);
						}
						POut = mPRef2 - PresDrop1ph;
						if (POut <= 0.0)
						{
							msg = GetTubeSegmentIndex() + "  Pin = " + mPRef2.ToString() + " , Pout = " + PresDrop1ph.ToString();
							throw new System.ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase subdivided segment calculation. " + msg));
						}
					}
					// For a vapor inlet the stretches run vapor, two phase, liquid; for a liquid
					// inlet they run liquid, two phase, vapor. For example, a vapor inlet with
					// lengths 0.1, 0.3 and 0.1 gives vapor 0.1, two phase 0.3 and liquid 0.1.
					SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
					SegmentChangesPhase = SegmentHasPhaseChange;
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
					L1 = mLength1;
					L2 = mLength2;
					L3 = mLength3;
				}
			}
		}

		/// <summary>
		/// Pressure drop from the liquid (1), two phase (2) or vapor (3) correlation
		/// </summary>
		/// <param name="phaseConstant">Phase of the refrigerant</param>
		/// <param name="inputs">Correlation inputs</param>
		/// <returns>The pressure drop</returns>
		protected double GetPressureDrop(int phaseConstant, MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs inputs)
		{
			// phaseConstant 1, 2 or 3 selects the liquid, two-phase or vapor correlation. Any
			// other value returns 0, which GoldSat would treat as no pressure drop.
			double retVal = 0.0;
			switch (phaseConstant)
			{
				case 1: // liquid
					retVal = mCorrelations.GetRLDP(inputs);
					break;
				case 2: // two phase
					retVal = mCorrelations.GetRTPDP(inputs);
					break;
				case 3: // vapor
					retVal = mCorrelations.GetRVDP(inputs);
					break;
			}
			return retVal;
		}

		/// <summary>
		/// a golden search pattern with a wider contraction factor
		/// </summary>
		/// <param name="inNTU">Input array</param>
		/// <param name="outNTU">Updated outputs</param>
		/// <param name="inGold">Golden search inputs</param>
		/// <param name="outGold">Golden search outputs</param>
		protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
		{
			double x1, x2, x3, x4, xNew, fx1, fx2;
			double PresDrop = 0.0;
			double T1 = 0.0;
			double LowBound, HighBound;
			long iPos;

			LowBound = 0.0;
			// Golden-section search on the fraction x of Length. Each trial runs HOut_1ph or
			// HOut_2ph over x, takes the pressure after the drop over x·Length, and scores |outlet
			// enthalpy − saturated enthalpy at that pressure|. The interval is [0, inGold[4]].
			HighBound = inGold[4] * 1.0;
			// w = 2 − φ ≈ 0.382, so the first interior points sit at 0.382 and 0.618 of the
			// interval; with an upper bound of 1 these are 0.382 and 0.618.
			double w = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;

			int TwoPhase = (int)inGold[0];
			x1 = LowBound;
			x4 = HighBound;
			x2 = x1 + w * (x4 - x1);
			inNTU[0] = x2;
			MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs dpInputs = (MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs)mRefHTCInputs.Clone();
			dpInputs.SegmentLength = x2 * Length;
			// Check inputs first...
			if (inGold[3] == 1.0)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2.0)
			{
				HOut_2ph(inNTU, outNTU);
			}
			// Check on the outputs
			PresDrop = GetPressureDrop(TwoPhase, dpInputs);
			// PresDrop is reused to hold the pressure at the end of the trial length, which is
			// inGold[1] minus the drop.
			PresDrop = inGold[1] - PresDrop;

			if (inGold[2] == 1.0)
			{
				T1 = mBriterioProps.hfP(PresDrop, mRefrigerant);
			}
			else if (inGold[2] == 2.0)
			{
				T1 = mBriterioProps.hgP(PresDrop, mRefrigerant);
			}
			// fx2 scores x2 and fx1 scores x3, so the index names run opposite to the points.
			fx2 = Math.Abs(outNTU[3] - T1);
			x3 = x1 + (1.0 - w) * (x4 - x1);
			inNTU[0] = x3;
			dpInputs.SegmentLength = x3 * Length;
			if (inGold[3] == 1.0)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2.0)
			{
				HOut_2ph(inNTU, outNTU);
			}
			// Check on the outputs
			PresDrop = GetPressureDrop(TwoPhase, dpInputs);
			PresDrop = inGold[1] - PresDrop;
			if (inGold[2] == 1.0)
			{
				T1 = mBriterioProps.hfP(PresDrop, mRefrigerant);
			}
			else if (inGold[2] == 2.0)
			{
				T1 = mBriterioProps.hgP(PresDrop, mRefrigerant);
			}

			fx1 = Math.Abs(outNTU[3] - T1);

			iPos = 0;
			do
			{
				iPos = iPos + 1;
				// When x2 scores worse or equal, the part below x2 is dropped. For example, 0,
				// 0.382, 0.618, 1 becomes 0.382, 0.618, 0.764, 1, and only the new x3 is
				// evaluated.
				if (fx2 >= fx1)
				{
					xNew = x2 + (1.0 - w) * (x4 - x2);
					x1 = x2;
					x2 = x3;
					fx2 = fx1;
					x3 = xNew;
					inNTU[0] = x3;
					dpInputs.SegmentLength = x3 * Length;
					// Check inputs first...
					if (inGold[3] == 1.0)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2.0)
					{
						HOut_2ph(inNTU, outNTU);
					}
					// Check on the outputs
					PresDrop = GetPressureDrop(TwoPhase, dpInputs);
					PresDrop = inGold[1] - PresDrop;
					if (inGold[2] == 1.0)
					{
						T1 = mBriterioProps.hfP(PresDrop, mRefrigerant);
					}
					else if (inGold[2] == 2.0)
					{
						T1 = mBriterioProps.hgP(PresDrop, mRefrigerant);
					}

					fx1 = Math.Abs(outNTU[3] - T1);
				}
				else
				{
					// Otherwise the part above x3 is dropped. For example, 0, 0.382, 0.618, 1
					// becomes 0, 0.236, 0.382, 0.618, and only the new x2 is evaluated.
					xNew = x1 + w * (x3 - x1);
					x4 = x3;
					x3 = x2;
					fx1 = fx2;
					x2 = xNew;
					inNTU[0] = x2;
					dpInputs.SegmentLength = x2 * Length;
					if (inGold[3] == 1.0)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2.0)
					{
						HOut_2ph(inNTU, outNTU);
					}
					// Check on the outputs
					PresDrop = GetPressureDrop(TwoPhase, dpInputs);
					PresDrop = inGold[1] - PresDrop;
					if (inGold[2] == 1.0)
					{
						T1 = mBriterioProps.hfP(PresDrop, mRefrigerant);
					}
					else if (inGold[2] == 2.0)
					{
						T1 = mBriterioProps.hgP(PresDrop, mRefrigerant);
					}

					fx2 = Math.Abs(outNTU[3] - T1);
				}
			}
			while ((fx2 > 1.0) && (fx1 > 1.0) && (iPos <= 200));

			// The loop stops when either score is 1.0 or less, or after 200 passes; running out of
			// passes only writes a trace line.
			if ((iPos > 200) && (fx2 > 1.0) && (fx1 > 1.0))
			{
				string message = String.Format("Tube-{0}, Segment-{1}:  HXTFSegment.GoldSat : GoldSat Iteration Exceeded.", TubeIndex, Index);
				Trace.WriteLine(message);
			}

			// The returned fraction is the midpoint of x2 and x3. outNTU, TWall, inNTU[0] and
			// outGold[1], however, come from the last evaluated trial, which is one of those two
			// points.
			outGold[0] = 0.5 * (x2 + x3); // converged subdivision length
			outGold[1] = PresDrop;
		}

		/// <summary>
		/// Subdivision for a segment with a two phase inlet whose outlet leaves the two phase region.
		/// A golden search finds the two phase length; the remainder is solved as a single phase section.
		/// </summary>
		/// <param name="inputNTU">Input vector of ntu values</param>
		protected void SubdivideSegmentPhase2(double[] inputNTU)
		{
			// Splits a segment whose earlier solution left hOut below hf or above hg at POut.
			// GoldSat searches with two-phase drop and HOut_2ph from the inlet, and HOut_1ph then
			// solves the single-phase remainder. inputNTU must already hold slots 1 to 4 for that
			// first search, because this method sets them only for the second stretch.
			int SegAPhaseStatus = 0;
			double HeatLoad1 = 0.0;
			double HeatLoad2 = 0.0;
			double PresDrop;
			double hSatL = 0.0;
			double hSatG = 0.0;
			double[] outNTU = new double[10];
			double[] inGold = new double[10];
			double[] outGold = new double[10];
			double TairOut1 = 0.0;
			double TairOut2 = 0.0;
			double cpRef = 0.0;
			double rho = 0.0;
			double visc = 0.0;
			double thCond = 0.0;

			if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)) return;
			if (mRefrigerant != Fluids.Refrigerant.CO2 && PIn < mPCrit)
			{
				// Saturation enthalpies at the earlier outlet pressure decide whether the outlet
				// condensed fully (1) or evaporated fully (2). Any outlet between them leaves the
				// lengths at zero and the segment unsplit.
				hSatL = mBriterioProps.hfP(POut, mRefrigerant);
				hSatG = mBriterioProps.hgP(POut, mRefrigerant);
				mLength1 = mLength2 = mLength3 = 0.0;
				if (hOut < hSatL)
				{
					SegAPhaseStatus = 1;
				}
				else if (hOut > hSatG)
				{
					SegAPhaseStatus = 2;
				}
				if ((SegAPhaseStatus == 1) || (SegAPhaseStatus == 2))
				{
					// The search covers the whole length (bound 1.0), starts from PIn and targets
					// hf or hg.
					inGold[0] = 2.0;
					inGold[1] = PIn;
					if (SegAPhaseStatus == 1)
					{
						inGold[2] = 1.0;
					}
					else
					{
						inGold[2] = 2.0;
					}
					inGold[3] = 2.0;
					inGold[4] = 1.0;
					GoldSat(inputNTU, outNTU, inGold, outGold);
					// mLength1 is the two-phase stretch here. The split temperature comes from the
					// split pressure and enthalpy.
					mLength1 = outGold[0] * Length;
					HeatLoad1 = outNTU[0];
					TWall1 = TWall;
					TairOut1 = outNTU[1];
					mhRef1 = outNTU[3];
					mPRef1 = outGold[1];
					mTRef1 = mBriterioProps.TPh(mPRef1, mhRef1, mRefrigerant);

					// Single phase portion
					inputNTU[0] = (Length - mLength1) / Length;
					inputNTU[1] = TAirIn;
					inputNTU[2] = mTRef1;
					inputNTU[3] = mhRef1;
					// Single-phase properties are taken 1.99 below the split temperature for
					// liquid and 1.99 above it for vapor. mCpRef is replaced before HOut_1ph uses
					// it.
					if (SegAPhaseStatus == 1)
					{
						mBriterioProps.TransPT(mPRef1, mTRef1 - 1.99, ref rho, ref visc, ref thCond, ref cpRef, mRefrigerant);
						mRefHTCInputs.ThermalConductivity = thCond;
						mRefHTCInputs.Viscosity = visc;
						mRefHTCInputs.Density = rho;
						mCpRef = cpRef;
						mRefHTCInputs.SpecificHeat = mCpRef;
						mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
					}
					else
					{
						mBriterioProps.TransPT(mPRef1, mTRef1 + 1.99, ref rho, ref visc, ref thCond, ref cpRef, mRefrigerant);
						mRefHTCInputs.ThermalConductivity = thCond;
						mRefHTCInputs.Viscosity = visc;
						mRefHTCInputs.Density = rho;
						mCpRef = cpRef;
						mRefHTCInputs.SpecificHeat = mCpRef;
						mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
					}
					HOut_1ph(inputNTU, outNTU);
					mLength2 = Length - mLength1;
					HeatLoad2 = outNTU[0];
					TWall2 = TWall;
					TairOut2 = outNTU[1];
					TOut = outNTU[2];
					// Unlike SubdivideSegmentPhase1, the total load here is the sum of the two
					// stretch loads.
					HeatLoad = HeatLoad1 + HeatLoad2;
					hOut = outNTU[3];
					mRefHTCInputs.SegmentLength = mLength2;
					if (SegAPhaseStatus == 1)
					{
						PresDrop = mCorrelations.GetRLDP(mRefHTCInputs);
					}
					else
					{
						PresDrop = mCorrelations.GetRVDP(mRefHTCInputs);
					}
					// The outlet pressure is the split pressure minus the single-phase drop over
					// mLength2.
					POut = mPRef1 - PresDrop;
					TAirOut = TairOut1 * mLength1 / Length + TairOut2 * mLength2 / Length;
					SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
					// Only two stretches exist, so TWall3 and L3 are zeroed.
					TWall3 = 0.0;
					SegmentChangesPhase = SegmentHasPhaseChange;
					// The first stretch is always two phase; the second is liquid for status 1 and
					// vapor for status 2.
					if (SegAPhaseStatus == 1)
					{
						mSegLength2Phase = mLength1;
						mSegLengthLiquid = mLength2;
						mSegLengthVapor = 0.0;
					}
					else if (SegAPhaseStatus == 2)
					{
						mSegLength2Phase = mLength1;
						mSegLengthVapor = mLength2;
						mSegLengthLiquid = 0.0;
					}
					L1 = mLength1;
					L2 = mLength2;
					L3 = 0.0;
				}
			}
		}

		/// <summary>
		/// Estimates the initial refrigerant mass flow rate in a tube from the pressure difference across it.
		/// </summary>
		/// <param name="rPin">Inlet pressure</param>
		/// <param name="rPout">Outlet pressure</param>
		/// <param name="rh">Inlet enthalpy</param>
		/// <param name="rNseg">Number of segments in the tube</param>
		/// <returns>The mass flow rate</returns>
		protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
		{
			// Inverts ΔP = 0.1575·Nseg·Length·ρ^0.75·μ^0.25·ID^−1.25·V^1.75 for V, then computes
			// mass flow = flow area × ρ × V. Since V grows as ΔP^(4/7), doubling the flow needs
			// about 2^1.75 ≈ 3.36 times the pressure difference.
			double density = 0.0;
			double deltaP;
			double viscosity = 0.0;
			double massFlow, massFlux;
			double quality = 0.0;
			double temperature = 0.0;
			double[] outputs = new double[15];

			// The absolute value makes the estimate independent of which end has the higher
			// pressure.
			deltaP = Math.Abs(rPin - rPout);
			if (mRefrigerant == Fluids.Refrigerant.NH3H2O)
			{
				quality = outputs[Fluids.CEEEAWMIX.BulkQ];
				density = outputs[Fluids.CEEEAWMIX.BulkRHO];
				if (quality < 0.0)
				{
					viscosity = 115.2 * Math.Pow(10.0, -6.0);
				}
				else if (quality > 1.0)
				{
					viscosity = 10.35 * Math.Pow(10.0, -6.0);
				}
				else
				{
					viscosity = 0.5 * (115.2 * Math.Pow(10.0, -6.0) + 10.35 * Math.Pow(10.0, -6.0));
				}
			}
			else
			{
				double trash1 = 0.0;
				double trash2 = 0.0;
				double trash3 = 0.0;
				// Temperature and density come from a flash at inlet pressure and enthalpy, and
				// viscosity is then evaluated at that temperature and density.
				mBriterioProps.PhFlash(rPin, rh, ref temperature, ref density, ref quality, ref trash3, ref trash1, ref trash2, mRefrigerant);
				viscosity = mBriterioProps.muTrho(temperature, density, mRefrigerant);
			}
			massFlux = Math.Pow(deltaP / (0.1575 * rNseg * Length * Math.Pow(density, 0.75) * Math.Pow(viscosity, 0.25) * Math.Pow(SegmentData.TubeID, -1.25)), 4.0 / 7.0);
			massFlow = mCrossA * density * massFlux;
			return massFlow;
		}

		/// <summary>
		/// Updates the segment inlet properties
		/// </summary>
		/// <param name="inletPhase">Phase of the refrigerant at the inlet</param>
		/// <param name="refHTCInputs">Correlation inputs to update</param>
		protected override void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
		{
			base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
		}

		/// <summary>
		/// Copies the segment geometry into the correlation inputs
		/// </summary>
		/// <param name="htcInputs">Correlation inputs to populate</param>
		protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
		{
			htcInputs.Refrigerant = (int)mRefrigerant;
			htcInputs.TubeID = mTubeID;
			htcInputs.TubeOD = mTubeOD;
			htcInputs.HXType = 0;
			htcInputs.TubeRoughness = mTubeSurfaceRoughness;
			htcInputs.SegmentNumber = Index;
			htcInputs.TubeNumber = TubeIndex;
		}

		/// <summary>
		/// Updates the refrigerant and air outlet states, including dehumidification when the wall is below the dew point
		/// </summary>
		protected void UpdateOutletProperties()
		{
			// Flashes the outlet state and sets dry air outlet values. When the wall is more than
			// 1 below the air dew point in humid air, it searches for a wet-wall temperature with
			// Twres and redoes the air, refrigerant and condensate balance from that wall. The
			// wall temperature is then written to TWall and TLongCond[Index].
			double[] airInputs = new double[5];
			double tOut = 0.0;
			double quality = 0.0;
			double density = 0.0;
			double cp = 0.0;
			if (mRefrigerant != Fluids.Refrigerant.CO2)
			{
				// Glycols and user refrigerants get qOut −1; TOut and DensityOut are left as they
				// were on this path.
				if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
				{
					qOut = -1.0;
				}
				else
				{
					mBriterioProps.PhFlashCp(POut, hOut, ref tOut, ref density, ref quality, ref cp, mRefrigerant);
					qOut = quality;
					TOut = tOut;
					DensityOut = density;
				}
			}
			// The dry-air default keeps the humidity ratio and raises the air enthalpy by QAirFin
			// over the air flow.
			HRAirOut = HRAirIn;
			hAirOut = hAirIn + QAirFin / MassflowRateAir;
			double relHum;
			// For humid air, relative humidity comes from TAirOut, PAirIn and HRAirOut; any other
			// secondary fluid gets 0.
			if (mAirRef == Fluids.Refrigerant.HumidAir)
			{
				airInputs[0] = TAirOut - 273.15;
				airInputs[1] = 101.325;
				airInputs[2] = HRAirOut;
				relHum = mAirProperties.RH_TPW(TAirOut, PAirIn, HRAirOut, Units.UnitSystem.SI);
				RHAirOut = relHum;
			}
			else
			{
				RHAirOut = 0.0;
			}
			// These dry values stand unless the wet branch below runs and overwrites them.
			LatentHeatLoad = 0.0;
			SensibleHeatLoad = HeatLoad;
			Condensate = 0.0;
			// wallResistance adds 1/mU_ph to the material, contact and fouling resistances and
			// divides the sum by the inner area. It is the OutWallR2 that Twres uses.
			double wallResistance = (1.0 / mU_ph + mMaterialThermalR + mContactR + mFoulingR) / mSegmentAi;
			double tWall = TWall;
			double fx2 = 0.0;
			double x1 = 0.0;
			double x4 = 0.0;
			double x2 = 0.0;
			double x3 = 0.0;
			double xNew = 0.0;
			double fx3 = 0.0;
			double w = 2.0 - (1.0 + Math.Sqrt(5.0)) / 2.0;
			int iter = 0;
			double airRatio = 0.0;
			// mSegmentAo is the outer surface area used with the mass transfer coefficient mHD.
			mSegmentAo = FinRatio * mSegmentAp;
			// The wet branch runs only when tWall is below mTAirDew − 1. For example, with dew
			// point 285, a wall at 283.5 enters and a wall at 284.5 does not.
			if (tWall < mTAirDew - 1.0 && mAirRef == Fluids.Refrigerant.HumidAir)
			{
				try
				{
					// airRatio = mHD·Ao·FinEffectiveness/ṁair is the C1_2 that Twres and the
					// outlet formulas below use.
					airRatio = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
					iter = 0;
					// The search brackets the wall temperature between the current tWall and the
					// dew point, with fx2 scoring x2 and fx3 scoring x3. It stops when either
					// residual is at or below DeHumError (0.1), or once DeHumIterMax (200) is
					// exceeded.
					x1 = tWall;
					x4 = mTAirDew;
					x2 = x1 + w * (x4 - x1);
					fx2 = Twres(x2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, airRatio, wallResistance);
					x3 = x1 + (1.0 - w) * (x4 - x1);
					fx3 = Twres(x3, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, airRatio, wallResistance);
					do
					{
						iter++;
						if (fx2 >= fx3)
						{
							xNew = x2 + (1.0 - w) * (x4 - x2);
							x1 = x2;
							x2 = x3;
							fx2 = fx3;
							x3 = xNew;
							fx3 = Twres(x3, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, airRatio, wallResistance);
						}
						else
						{
							xNew = x1 + w * (x3 - x1);
							x4 = x3;
							x3 = x2;
							fx3 = fx2;
							x2 = xNew;
							fx2 = Twres(x2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, airRatio, wallResistance);
						}
					} while ((fx2 > DeHumError) && (fx3 > DeHumError) && (iter <= DeHumIterMax));
				}
				catch (Fluids.BRITERIOPropsException ex)
				{
					// Property failures and any other exception during the search are rethrown as
					// ApplicationException with the original as the inner exception.
					throw new System.ApplicationException(FormatErrorMessage("BRITERIOProps Exception in dehumidification iteration"), ex);
				}
				catch (System.Exception ex)
				{
					throw new System.ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), ex);
				}
				// The wall temperature is x2 if its residual passed, otherwise x3 if its residual
				// passed, otherwise their midpoint.
				if (fx2 <= DeHumError)
				{
					tWall = x2;
				}
				else if (fx3 <= DeHumError)
				{
					tWall = x3;
				}
				else
				{
					tWall = 0.5 * (x2 + x3);
				}
				airInputs[0] = tWall;
				airInputs[2] = 100.0;
				// The saturated humidity ratio and saturated enthalpy are evaluated at the chosen
				// wall temperature and PAirIn.
				double wSat = mAirProperties.W_TPRH(airInputs[0], PAirIn, airInputs[2], Units.UnitSystem.SI);
				double hSat = mAirProperties.h_TW(airInputs[0], wSat, Units.UnitSystem.SI);
				// This is the same air-enthalpy relation as in Twres. The heat goes entirely to
				// the refrigerant, which sets hOut and then the flashed outlet temperature and
				// quality.
				hAirOut = ((1.0 - 0.5 * airRatio) * hAirIn + airRatio * hSat) / (1.0 + 0.5 * airRatio);
				HeatLoad = MassflowRateAir * (hAirIn - hAirOut);
				hOut = HeatLoad / MassflowRate + hIn;
				if (mRefrigerant != Fluids.Refrigerant.CO2)
				{
					if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
					{
						TOut = TIn + HeatLoad / (MassflowRate * mCpRef);
						qOut = -1.0;
					}
					else
					{
						mBriterioProps.PhFlashCp(POut, hOut, ref tOut, ref density, ref quality, ref cp, mRefrigerant);
						TOut = tOut;
						qOut = quality;
					}
				}
				// HRAirOut uses the same weighting toward wSat as the enthalpy. With airRatio 0.2,
				// HRAirIn 0.010 and wSat 0.008 it gives (0.9·0.010 + 0.2·0.008)/1.1 ≈ 0.00964, so
				// Condensate ≈ ṁair × 0.00036.
				HRAirOut = ((1.0 - 0.5 * airRatio) * HRAirIn + airRatio * wSat) / (1.0 + 0.5 * airRatio);
				Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
				double hfg = 0.0;
				// Below 273.16 a sub-zero correlation gives the latent heat; above it, the latent
				// heat is water's hg − hf at the wall temperature.
				if (tWall < 273.16)
				{
					hfg = mBriterioProps.hfgWaterSubZero(tWall);
				}
				else
				{
					double hg = mBriterioProps.hgT(tWall, Fluids.Refrigerant.Water);
					double hf = mBriterioProps.hfT(tWall, Fluids.Refrigerant.Water);
					hfg = hg - hf;
				}
				// This recomputed HeatLoad equals the air-side value, since hOut was derived from
				// it. Subtracting the latent part leaves the sensible load.
				HeatLoad = MassflowRate * (hOut - hIn);
				LatentHeatLoad = Condensate * hfg;
				SensibleHeatLoad = HeatLoad - LatentHeatLoad;
				// The sensible part sets the air outlet temperature with a fixed cp of 1000; for
				// example, 500 of sensible load over an air flow of 0.1 gives a 5 drop.
				double cpAir = 1000.0;
				TAirOut = TAirIn - SensibleHeatLoad / (MassflowRateAir * cpAir);
			}
			// Both TWall and the per-segment TLongCond entry receive the final wall temperature,
			// whether from the dry or the wet path.
			TWall = tWall;
			TLongCond[Index] = TWall;
		}
	}
}
