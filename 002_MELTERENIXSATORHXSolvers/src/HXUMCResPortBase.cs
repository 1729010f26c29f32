/*
 * Models one refrigerant port of a segment that lies between a top and a bottom air stream.
 * SetPortInputs copies geometry, fluids and correlations from the segment inputs.
 * UpdatePortInletProperties (or UpdateRefSidePortInletProperties) then flashes the inlet state
 * into mRefHTCInputs, mRCp and mRLocalHTC. HOut_1ph or HOut_2ph assemble and LU-solve a
 * six-unknown energy balance: refrigerant outlet, inner wall, top and bottom wall nodes, and the
 * two air outlets. When the outlet crosses a saturation line, SubdivideSegmentPhase1 or
 * SubdivideSegmentPhase2 use GoldSat, a golden-section search on length fraction, to split the
 * port into up to three zones; UpdateOutletProperties and Dehumidification finish the air side
 * with golden searches on wall temperature. State is shared through protected fields, so the inlet
 * update must run before the solvers.
 */
using System;
using System.Diagnostics;
using MELTEREN.FenreRix;
using MELTEREN.Fluids;
using MELTEREN.Units;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// Refrigerant side port base class
	/// </summary>
	public class HXUMCResPortBase : IHXUMCPort
	{
		/// <summary>
		/// Leaves the index, segment and tube numbers at zero. The port still needs SetPortInputs
		/// and its inlet states before any solver method is called.
		/// </summary>
		public HXUMCResPortBase()
		{

		}

		/// <summary>
		/// Stores the port position. Index and TubeIndex appear in every error text from
		/// FormatErrorMessage and in trace lines, while SegmentIndex goes to the correlations
		/// through PopulateSegmentProperties.
		/// </summary>
		public HXUMCResPortBase(int idx, int segmentIndex, int tubeIndex)
		{

			mIndex = idx;
			mSegmentIndex = segmentIndex;
			mTubeIndex = tubeIndex;

		}

		/// <summary>
		/// Set by SetPortInputs from the correlation set. When the vapour or the liquid flag is
		/// true, the single-phase branch of the inlet update replaces mRLocalHTC with a
		/// Dittus-Boelter value.
		/// </summary>
		protected bool RVHTC_NeedsTWall { get; set; }

		protected bool RTPHTC_NeedsTWall { get; set; }

		protected bool RLHTC_NeedsTWall { get; set; }

		#region Properties
		/// <summary>
		/// PortState members are written through this property elsewhere, so it is a reference
		/// type. The setter therefore shares the caller's object, and inlet and outlet updates of
		/// T, q and h land in it.
		/// </summary>
		public PortState RInlet
		{
			get { return mRInlet;}
			set { mRInlet = value;}
		}
		public PortState ROutlet
		{
			get { return mROutlet;}
			set { mROutlet = value;}
		}
		/// <summary>
		/// Signed refrigerant flow as the solvers use it: mass flux and void-fraction inputs take
		/// its absolute value, but heat loads and outlet enthalpies divide by it directly, so a
		/// zero flow yields infinite or NaN enthalpies.
		/// </summary>
		public double MassflowRate
		{
			get { return mMassflowRate;}
			set { mMassflowRate = value; }
		}
		/// <summary>
		/// The air states are reference types whose T, RH and property fields the inlet update
		/// writes; GetUA reads AHTC and FinEffectiveness from them on every solve.
		/// </summary>
		public AirState AirTopIn
		{
			get { return mAirTopIn;}
			set { mAirTopIn = value;}
		}
		public AirState AirBottomIn
		{
			get { return mAirBottomIn;}
			set { mAirBottomIn = value;}
		}
		public AirState AirTopOut
		{
			get { return mAirTopOut;}
			set { mAirTopOut = value;}
		}
		public AirState AirBottomOut
		{
			get { return mAirBottomOut;}
			set {mAirBottomOut = value;}
		}
		/// <summary>
		/// Written by the inlet updates as |MassflowRate| divided by the computed port
		/// cross-section; 0.001 kg/s through 1e-6 m² gives 1000.
		/// </summary>
		public double RMassFlux
		{
			get { return mRMassFlux;}
			set { mRMassFlux = value;}
		}
		public double Charge
		{
			get { return mCharge; }
			set { mCharge = value;}
		}
		/// <summary>
		/// Backed by mHeatload. PreparedHeatFlux estimates, subdivision sums and dehumidification
		/// results all land here, and SubdivideSegmentPhase1 and Dehumidification turn the current
		/// value into a heat-flux seed.
		/// </summary>
		public double HeatLoad
		{
			get { return mHeatload; }
			set { mHeatload = value; }
		}
		public double SensibleHeatLoad
		{
			get { return mSensibleHeatLoad;}
			set { mSensibleHeatLoad = value;}
		}
		public double LatentHeatLoad
		{
			get { return mLatentHeatLoad;}
			set { mLatentHeatLoad = value;}
		}
		/// <summary>
		/// Exposes mRLocalHTC, the refrigerant-side coefficient that GetUA multiplies by twice
		/// mPortAi. Several methods overwrite it, so it holds whatever the last solve left.
		/// </summary>
		public double RHTC
		{
			get { return mRLocalHTC;}
			set { mRLocalHTC = value;}
		}
		public double RLHeatLoad
		{
			get { return mRLHeatLoad;}
			set { mRLHeatLoad = value;}
		}
		public double RTPHeatLoad
		{
			get { return mRTPHeatLoad;}
			set { mRTPHeatLoad = value;}
		}
		public double RVHeatLoad
		{
			get { return mRVHeatLoad; }
			set { mRVHeatLoad = value;}
		}
		public double RLLength
		{
			get { return mRLLength;}
			set { mRLLength = value;}
		}
		public double RTPLength
		{
			get { return mRTPLength;}
			set { mRTPLength = value;}
		}
		public double RVLength
		{
			get { return mRVLength;}
			set { mRVLength = value;}
		}
		public double RLCharge
		{
			get { return mRLCharge;}
			set { mRLCharge= value;}
		}
		public double RTPCharge
		{
			get { return mRTPCharge;}
			set { mRTPCharge = value;}
		}
		public double RVCharge
		{
			get { return mRVCharge;}
			set { mRVCharge = value;}
		}
		/// <summary>
		/// Full port length, copied from TubeLength in SetPortInputs. Subdivision fractions, zone
		/// lengths and each neighbour's fin share NFin × l / Length are all relative to it.
		/// </summary>
		public double Length
		{
			get { return mLength;}
			set { mLength = value;}
		}
		public double Condensate
		{
			get { return mCondensate;}
			set { mCondensate = value;}
		}
		public double CondensateTop
		{
			get { return mCondensateTop;}
			set { mCondensateTop = value;}
		}
		public double CondensateBottom
		{
			get { return mCondensateBottom;}
			set { mCondensateBottom = value;}
		}
		public double TubeCondensate
		{
			get { return mTubeCondensate;}
			set { mTubeCondensate = value;}
		}
		/// <summary>
		/// Index, not SegmentIndex, is what the error and trace texts print as the segment number.
		/// </summary>
		public int Index
		{
			get { return mIndex; }
			set { mIndex = value; }
		}
		public double RRe
		{
			get { return mRRe;}
			set { mRRe = value;}
		}
		public int TubeIndex
		{
			get { return mTubeIndex; }
			set { mTubeIndex = value; }
		}
		/// <summary>
		/// When left null, the trace output of the inlet updates and of the outlet flash is
		/// skipped.
		/// </summary>
		public System.Diagnostics.TraceSwitch TraceDetails
		{
			get { return mTraceSwitch; }
			set { mTraceSwitch = value; }
		}
		/// <summary>
		/// L1, L2 and L3 expose mLength1 to mLength3, the zone lengths written by the subdivision
		/// methods. Whether a zone is liquid, two-phase or vapour depends on the inlet phase.
		/// </summary>
		public double L1
		{
			get { return mLength1; }
			set { mLength1 = value; }
		}
		public double L2
		{
			get { return mLength2; }
			set { mLength2 = value; }
		}
		public double L3
		{
			get { return mLength3; }
			set { mLength3 = value; }
		}
		public double QAirFin
		{
			get { return mQAirFin;}
			set {mQAirFin = value;}
		}
		/// <summary>
		/// Backed by mSegmentChangesPhase, a field separate from the SegmentHasPhaseChange flag
		/// that the subdivision methods set and CalculateCharge reads.
		/// </summary>
		public bool SegmentChangesPhase
		{
			get { return mSegmentChangesPhase; }
			set { mSegmentChangesPhase = value; }
		}
		/// <summary>
		/// UATop, UABottom and UAIn are recomputed by GetUA at the start of every HOut and Dehum
		/// solve, so values assigned from outside are replaced there.
		/// </summary>
		public double UATop
		{
			get { return mUATop; }
			set { mUATop = value; }
		}
		public double UABottom
		{
			get { return mUABottom; }
			set { mUABottom = value; }
		}
		public double UAIn
		{
			get { return mUAIn; }
			set { mUAIn = value; }
		}
		public int SegmentIndex
		{
			get	{ return mSegmentIndex;}
			set	{ mSegmentIndex = value; }
		}
		/// <summary>
		/// T_W, T_E, T_last and T_next are the left, right, previous and next neighbour wall
		/// temperatures. The solvers place them on the right-hand side of the inner wall row and
		/// use them for the Q_ conduction results.
		/// </summary>
		public double T_W
		{
			get	{ return mT_W; }
			set	{ mT_W = value; }
		}
		public double T_E
		{
			get	{ return mT_E; }
			set	{ mT_E = value; }
		}
		/// <summary>
		/// T_S and T_N receive the bottom and top wall node temperatures from each solve.
		/// Dehumidification compares them with the dew points less 1 K.
		/// </summary>
		public double T_S
		{
			get	{ return mT_S; }
			set	{ mT_S = value; }
		}
		public double T_N
		{
			get	{ return mT_N; }
			set	{ mT_N = value; }
		}
		public double T_last
		{
			get	{ return mT_last; }
			set	{ mT_last = value; }
		}
		public double T_next
		{
			get	{ return mT_next; }
			set	{ mT_next = value; }
		}
		/// <summary>
		/// Inner wall node temperature, solution entry 1 of the last solve.
		/// </summary>
		public double TWallinner
		{
			get	{ return mTWallinner; }
			set	{ mTWallinner = value; }
		}
		public double QConv
		{
			get	{ return mQConv; }
			set	{ mQConv = value; }
		}
		public double QCond
		{
			get	{ return mQCond; }
			set	{ mQCond = value; }
		}
		public double QFinTop
		{
			get	{ return mQFinTop; }
			set	{ mQFinTop = value; }
		}
		public double QFinBottom
		{
			get	{ return mQFinBottom; }
			set	{ mQFinBottom = value; }
		}
		/// <summary>
		/// Q_W, Q_E, Q_last and Q_next are stored negated, so a positive value means heat flowing
		/// from that neighbour into this port's wall.
		/// </summary>
		public double Q_W
		{
			get	{ return mQ_W; }
			set	{ mQ_W = value; }
		}
		public double Q_E
		{
			  get	{ return mQ_E; }
			set	{ mQ_E = value; }
		}
		public double Q_last
		{
			get	{ return mQ_last; }
			set	{ mQ_last = value; }
		}
		public double Q_next
		{
			get	{ return mQ_next; }
			set	{ mQ_next = value; }
		}
		/// <summary>
		/// The four HasNaybur flags are ints used as multipliers on the conduction terms. 0 removes
		/// that neighbour path, 1 keeps it, and any other value scales it.
		/// </summary>
		public int HasNayburNext
		{
			get	{ return mHasNayburNext; }
			set	{ mHasNayburNext = value; }
		}
		public int HasNayburLast
		{
			get	{ return mHasNayburLast; }
			set	{ mHasNayburLast = value; }
		}
		public int HasNayburRight
		{
			get	{ return mHasNayburRight; }
			set	{ mHasNayburRight = value; }
		}
		public int HasNayburLeft
		{
			get	{ return mHasNayburLeft; }
			set	{ mHasNayburLeft = value; }
		}
		/// <summary>
		/// Every element is cast to ConductionDataUMC by the solvers, so another element type
		/// throws InvalidCastException. A null list skips that side's fin conduction terms.
		/// </summary>
		public System.Collections.ArrayList NayburBottom
		{
			get	{ return mNayburBottom; }
			set	{ mNayburBottom = value; }
		}
		public System.Collections.ArrayList NayburTop
		{
			get	{ return mNayburTop; }
			set	{ mNayburTop = value; }
		}
		public double TWall
		{
			get { return mTWall; }
			set { mTWall = value; }
		}
		public double TWall1
		{
			get { return mTWall1; }
			set { mTWall1 = value; }
		}
		public double TWall2
		{
			get { return mTWall2; }
			set { mTWall2 = value; }
		}
		public double TWall3
		{
			get { return mTWall3; }
			set { mTWall3 = value; }
		}
		public double QFin
		{
			get { return mQFin; }
			set { mQFin = value; }
		}
		public double TFinCond
		{
			get { return mTFinCond; }
			set { mTFinCond = value; }
		}
		public double TFinConv
		{
			get { return mTFinConv; }
			set { mTFinConv = value; }
		}
		public double OverallHTC
		{
			get { return mOverallHTC; }
			set { mOverallHTC = value; }
		}
		public object UserData
		{
			get { return mUserData; }
			set { mUserData = value; }
		}
		#endregion


		#region Methods 

		/// <summary>Performs the energy balance of the port; the port types override it.</summary>
		public virtual void Energy()
		{
		}

		/// <summary>Performs the pressure drop calculation of the port; the port types override it.</summary>
		public virtual void Hydraulic()
		{
		}

		/// <summary>
		/// Prefixes the message with the port position. For TubeIndex 3 and Index 7 the text is
		/// "Error : Tube - 3 , Segment - 7", then a newline, then the message.
		/// </summary>
		protected string FormatErrorMessage(string message)
		{
			System.Text.StringBuilder errorMessage = new System.Text.StringBuilder();
			errorMessage.Append("Error : Tube - " + TubeIndex.ToString() + " , Segment - " 
				+ Index.ToString());
			errorMessage.Append(System.Environment.NewLine);
			errorMessage.Append(message);
			return errorMessage.ToString();

		}

		/// <summary>
		/// Refrigerant charge of the segment.
		/// </summary>
		protected virtual void CalculateCharge()
		{
			// Despite its name, rho accumulates mass. Each term is a density times a volume, and
			// the total becomes the port charge.
			double rho = 0;

			// Ammonia-water takes the inlet density over the whole port volume, with no void
			// fraction and no zone split.
			if(mRefrigerant == Refrigerant.AmmoniaWater)
				rho = mRrhoIn * mPortVolume;
			else
			{
				// Without a phase change the port is one zone of volume mPortVolume. Only a
				// two-phase inlet, with quality strictly between 0 and 1, needs the void-fraction
				// weighting.
				if(!SegmentHasPhaseChange)
				{
					if(RInlet.q < 1 && RInlet.q > 0)
					{
						// mixture density from the inlet quality
						VoidFractionInputs vfInputs = new VoidFractionInputs();
						vfInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh;
						vfInputs.MassFlowRate = System.Math.Abs(MassflowRate);
						// we set the quality from the inlet.
						vfInputs.Quality = mRInlet.q ;
						HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
						// Re holds the void fraction returned by the correlation, the vapour share
						// used to weight the two densities.
						double Re = this.mCorrelations.GetVoidFraction(vfInputs);
						
						// weighted sum of the density in the two phase region.
						double LP = (1 - Re) * vfInputs.LiquidDensity * mPortVolume;
						// Mass = ((1 − α)·ρl + α·ρv)·V. For α 0.8, ρl 1200, ρv 40 and V 1e-6 it
						// gives (240 + 32)·1e-6 = 2.72e-4.
						double VP = Re * vfInputs.VaporDensity * mPortVolume;
						
						rho = LP + VP;
					}
					else
						rho = mRrhoIn * mPortVolume;
				}
				else
				{
					// With a phase change, charge is summed zone by zone over mLength1 to mLength3
					// times mCrossA. These are the lengths and boundary states left by
					// SubdivideSegmentPhase1 or SubdivideSegmentPhase2.
					VoidFractionInputs vfInputs = new VoidFractionInputs();
					vfInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh;
					vfInputs.MassFlowRate = System.Math.Abs(MassflowRate);
					double Re = 0, LP = 0, VP = 0;
					// Single-phase inlet: zone 1 uses the inlet density and zone 2 is two-phase.
					// Zone 3, when present, uses the density at the second boundary state mPRef2,
					// mhRef2.
					if(mRInlet.q >= 1 || mRInlet.q <= 0)
					{
						// single phase inlet
						rho = mRrhoIn * mLength1 * mCrossA;


						// The two-phase zone is evaluated at one fixed quality: 0.99 after a
						// vapour inlet and HeatLoadMin (0.01) after a liquid inlet.
						if (mRInlet.q >= 1)
							vfInputs.Quality = .99;
						else
							vfInputs.Quality = HXUMCResPortBase.HeatLoadMin;

						HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
						Re = this.mCorrelations.GetVoidFraction(vfInputs);
						LP = (1 - Re) * vfInputs.LiquidDensity * mLength2 * mCrossA;
						VP = Re * vfInputs.VaporDensity * mLength2 * mCrossA;
						
						rho = rho + LP + VP;
						
						// mLength3 is zero when the outlet stayed two-phase, so no third zone is
						// added then.
						if (mLength3 > 0)
						{
							double rho3 = mBRITERIOProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
							rho += (rho3) * mLength3 * mCrossA;
						}
					}
					else
					{
						// two phase inlet
						vfInputs.Quality = mRInlet.q;
						// Two-phase inlet: zone 1 uses the inlet quality, and zone 2 takes the
						// density at the first boundary state mPRef1, mhRef1.
						HXSegment.FillTwoPhaseVFProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, vfInputs);
						Re = this.mCorrelations.GetVoidFraction(vfInputs);
						LP = (1 - Re) * vfInputs.LiquidDensity * mLength1 * mCrossA;
						VP = Re * vfInputs.VaporDensity * mLength1 * mCrossA;
						rho = LP + VP;

						// remaining
						double rho2 = mBRITERIOProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
						rho += (rho2) * mLength2 * mCrossA;
					}
				}
			}
			
			// Stored only; AssignPhaseWiseValues later books this charge to the liquid, two-phase
			// or vapour bucket by inlet quality.
			mCharge = rho;

		}


		/// <summary>
		/// Copies everything the solvers read from the segment inputs into fields. It must run
		/// before the inlet update and before any HOut or Dehum call, which read these fields
		/// without checks.
		/// </summary>
		public bool SetPortInputs(IHXSegmentInputData segmentInputs)
		{
			// cast the inputs to ResPort inputs
			mPortInputData = segmentInputs as HXUMCResSegmentInputData;

			// The cast above uses "as", so inputs of any other type leave mPortInputData null and
			// this line throws NullReferenceException.
			mBRITERIOProps = mPortInputData.RefrigerantProperties;
			mAirProps = mPortInputData.AirProperties;
			mLength = mPortInputData.TubeLength;
			mRefrigerant = mPortInputData.Refrigerant;
			mSecondaryFluid = mPortInputData.SecondaryFluid;

			// Air and refrigerant properties
			mAirProps = mPortInputData.AirProperties;

			// Correlations
			mCorrelations = mPortInputData.Correlations;

			// determine if the correlation will use Twall input
			RVHTC_NeedsTWall = this.mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RVHTC,
				RCorrelationInputNeeds.NeedsTWallForCalculation);
			// Each flag asks the correlation set whether that heat transfer correlation needs the
			// inner wall temperature as an extra input.
			RTPHTC_NeedsTWall = this.mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RTPHTC,
				RCorrelationInputNeeds.NeedsTWallForCalculation);
			RLHTC_NeedsTWall = this.mCorrelations.NeedsAdditionalInput(CorrelatedProperty.RLHTC,
				RCorrelationInputNeeds.NeedsTWallForCalculation);

			//Get geometric data
			//Air side area
			mPortAi = mPortInputData.AreaInternal;
			//Areas
			mPortApTop = mPortInputData.TopAreaPrimary;
			//Fin ratio
			mPortFRTop = mPortInputData.TopFinRatio; //FinAreaTotal / Primary area
			//Areas
			mPortApBottom = mPortInputData.BottomAreaPrimary;
			//Fin ratio
			mPortFRBottom = mPortInputData.BottomFinRatio; //FinAreaTotal / Primary Area
			// Copied here, but GetUA re-reads AHTC and FinEffectiveness from the air states before
			// each solve, so later changes to the air states still take effect.
			mAHTCTop = this.AirTopIn.AHTC;
			mAHTCBottom = this.AirBottomIn.AHTC;
			mEtasTop = this.AirTopIn.FinEffectiveness;
			mEtasBottom = this.AirBottomIn.FinEffectiveness;

			//Cross sectional area
			mCrossA = mPortInputData.TubePortCrossSectionArea;
			mPCrit = mPortInputData.PCrit;
			mTCrit = mPortInputData.TCrit;
			mrhoCrit = mPortInputData.rhoCrit;

			//Thermal resistance through bottom webs (note only considering unitary)
			double hBottom = mPortInputData.TubeInfo.BottomWebThickness;
			// Web resistance per unit area = thickness / conductivity. A 0.0003 m web at 200 W/m·K
			// gives 1.5e-6 m²·K/W.
			mMaterialThermalRBottom = hBottom / mPortInputData.TubeThermalConductivity;

			//Thermal resistance through top webs (note only considering unitary)
			double hTop = mPortInputData.TubeInfo.TopWebThickness;
			mMaterialThermalRTop = hTop / mPortInputData.TubeThermalConductivity;

			// Port volume = computed port cross-section × tube length; CalculateCharge uses it for
			// the single-zone cases.
			mPortVolume = mPortInputData.PortInfo.CalculatedPortCS * mLength;

			mContactR = mPortInputData.FinContactResistance;
			mFoulingR = mPortInputData.FoulingResistance;

			// The only return value is true; failures surface as exceptions thrown by the lines
			// above.
			return true;
		}

		/// <summary>
		/// Calculate the outlet states of the device assuming that there is no 
		/// phase change in the segment.
		/// </summary>
		/// <param name="inNTU1ph">NTU analysis inputs: UA flag, top air inlet temperature,
		/// refrigerant inlet temperature, refrigerant inlet enthalpy, heat load, bottom air inlet temperature.
		/// </param>
		/// <param name="outNTU1ph">NTU analysis outputs: heat load, top air outlet temperature, 
		/// refrigerant outlet temperature, refrigerant outlet enthalpy, bottom air outlet temperature. 
		/// </param>
		protected virtual void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
		{
			//Guess values
			double UAFlag = inNTU1ph[0];
			// Refreshes UATop, UABottom and UAIn from the air states and mRLocalHTC, so callers
			// must set mRLocalHTC before calling. UAFlag then scales these values for the zone.
			this.GetUA();
			// Capacity rates in W/K. UAFlag, the zone's share of the segment length, scales the
			// air streams too, while the refrigerant keeps its full flow times mRCp.
			double cAT = UAFlag * this.AirTopIn.MassFlowRateAir * mCp_Top;
			double cAB = UAFlag * this.AirBottomIn.MassFlowRateAir * mCp_Bottom;
			double cP = MassflowRate * mRCp;

			// Input layout: [0] length fraction, [1] top air inlet T, [2] refrigerant inlet T, [3]
			// refrigerant inlet enthalpy, [5] bottom air inlet T. Slot [4] is not read by this
			// method.
			double AirTopIn = inNTU1ph [1];
			double refrigIn = inNTU1ph[2];
			double RefIn = inNTU1ph[3];
			double AirBottomIn = inNTU1ph[5];
			double kt = mPortInputData.TubeThermalConductivity; 
			double kf = mPortInputData.FinThermalConductivity; 

			//UA for the different sides
			double UAFTop = UAFlag * UATop;
			double UAFBottom = UAFlag * UABottom;
			double UAFIn = UAFlag * UAIn;

			//Segment axial length
			double l = UAFlag * this.Length;
			//Calculate global conduction resistance properties for wall nodes
			double[,] A = new double[6,6];
			// Unknowns after the solve: b[0] refrigerant outlet T, b[1] inner wall node, b[2] top
			// wall node, b[3] bottom wall node, b[4] top air outlet T, b[5] bottom air outlet T.
			double [] b = new double[6];

			//Assign general values to double array 

			A[0, 0] = -cP - 0.5 * UAFIn;
			A[0, 1] = UAFIn;
			// Row 0 rearranges to cP·(Tin − Tout) + UAIn·(Tw − (Tin + Tout)/2) = 0. The
			// refrigerant temperature change matches convection from the wall at the mean
			// refrigerant temperature.
			b[0] = 0.5 * UAFIn * refrigIn - cP * refrigIn;

			//refrigerant to bottom conduction
			double CARefToBottomTube = mPortInputData.PortInfo.PortWidth * l;
			// Web conductance = port width × zone length / (web resistance + contact + fouling).
			// Width 0.001 m, length 0.01 m and a resistance sum of 1.5e-6 give 1e-5 / 1.5e-6 ≈ 6.7
			// W/K.
			double ConductArBottomRef = CARefToBottomTube / (mPortInputData.TubeInfo.BottomWebThickness
				/ kt + mContactR + mFoulingR);
			//refrigerant to top conduction
			double CARefToTopTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArTopRef = CARefToTopTube / (mPortInputData.TubeInfo.TopWebThickness
				/ kt + mContactR + mFoulingR);
			//Node Nayburing
			double AreaL = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaSide = mPortInputData.TubeInfo.TubeHeight * l;
			// Side conduction to the left or right port is kt × tube height × length over the web
			// gap SegWidth − PortWidth. It is zero when the neighbour flag is 0.
			double CALeft = this.HasNayburLeft * kt * AreaSide / AreaL;

			double AreaR = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaS = mPortInputData.TubeInfo.TubeHeight * l;
			double CARight = this.HasNayburRight * kt * AreaS / AreaR;

			double ArLast = mPortInputData.SegWidth * mPortInputData.TubeInfo.TubeHeight
				- mPortInputData.PortInfo.CalculatedPortCS;
			// Axial conduction uses the solid tube section (segment width × tube height minus port
			// area) over the zone length, so it grows as the zone gets shorter.
			double CALast = this.HasNayburLast * kt * ArLast / l;

			double CANext = this.HasNayburNext * kt * ArLast / l;

			// Row 1 balances the inner wall node: convection from the refrigerant, web conduction
			// to the top and bottom nodes, and conduction to each neighbour. The neighbour terms
			// are driven by the mean of the three local wall nodes, which is why one-third terms
			// spread over columns 1 to 3.
			A[1,0] = 0.5 * UAFIn;
			A[1, 1] = -UAFIn - ConductArTopRef - ConductArBottomRef 
				- 0.3333333333333333  * CALeft
				- 0.3333333333333333  * CARight //T_E
				- 0.3333333333333333  * CALast //T_last
				- 0.3333333333333333  * CANext; //T_next
			A[1,2] = ConductArTopRef - 0.3333333333333333  * CALeft
				- 0.3333333333333333  * CARight //T_E
				- 0.3333333333333333  * CALast //T_last
				- 0.3333333333333333  * CANext; //T_next
			A[1,3] = ConductArBottomRef - 0.3333333333333333 * CALeft
				- 0.3333333333333333 * CARight //T_E
				- 0.3333333333333333 * CALast //T_last
				- 0.3333333333333333 * CANext; //T_next
			// The known neighbour temperatures and the refrigerant inlet term go to the right-hand
			// side.
			b[1] = // Refrigerant to Tube
				-0.5 * UAFIn * refrigIn - CALeft * mT_W - CARight * mT_E
				- CALast * mT_last - CANext * mT_next;

			double[] Cfast;
			double NofFin;
			double BatchNumber;
			// Fin conduction from the top node to each neighbouring wall in NayburTop is added to
			// the diagonal and right-hand side. A null list leaves the top node coupled only
			// through the web and the air.
			if (NayburTop != null)
			{
				 Cfast = new double[NayburTop.Count];
				
				 NofFin = 0;
				 BatchNumber = 0;
				// Fins along the zone = fins per inch × length in metres / 0.0254. For 20 FPI over
				// 0.0254 m that is 20.
				BatchNumber = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumber)
						NofFin = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFin = BatchNumber;

					// Each neighbour's conductance uses its fin share NFin × l / Length, capped at
					// the zone fin count, times Cut, kf, FinTh, Width and UAFlag, over Dist.
					Cfast[i] = ((ConductionDataUMC)NayburTop[i]).Cut * kf * ((ConductionDataUMC)NayburTop[i]).FinTh
						* NofFin * UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					A[2, 2] = A[2, 2] - Cfast[i];
					b[2] = b[2] + ((-Cfast[i]) * ((ConductionDataUMC)NayburTop[i]).WallT);
				}
			}
			
			//Tube to top NTwall
			A[2, 1] = ConductArTopRef;
			// Row 2 becomes ConductTop·(Tw − TN) + UATop·((TaIn + TaOut)/2 − TN) + Σ Cfast·(WallT
			// − TN) = 0 for the top wall node.
			A[2, 2] = A[2, 2] - ConductArTopRef - UAFTop;
			A[2, 4] = 0.5 * UAFTop;
			b[2] = b[2] - 0.5 * UAFTop * AirTopIn;

			if (NayburBottom != null)
			{
				double[] CfastB = new double[NayburBottom.Count];
				double NofFinB = 0;
				double BatchNumberB = 0;
				BatchNumberB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberB)
						NofFinB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else
						NofFinB = BatchNumberB;
					CfastB[i] = ((ConductionDataUMC)NayburBottom[i]).Cut * kf 
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					A[3, 3] = A[3, 3] - CfastB[i];
					b[3] = b[3] + ((-CfastB[i]) * ((ConductionDataUMC)NayburBottom[i]).WallT);
				}
			}

			//Tube to bottom wall nodes
			A[3,1] = ConductArBottomRef;
			// The bottom node row mirrors row 2, using the bottom web, bottom UA and bottom air
			// terms.
			A[3,3] = A[3,3] - ConductArBottomRef - UAFBottom;
			A[3,5] = 0.5 * UAFBottom;
			b[3] = b[3] - 0.5 * UAFBottom * AirBottomIn;

			//Top airside energy balance
			A[4,2] = -1 * UAFTop ;
			// Air rows 4 and 5 state cA·(TaOut − TaIn) = UA·(wall node − (TaIn + TaOut)/2), a
			// mean-temperature balance for each stream.
			A[4,4] = cAT + 0.5 * UAFTop;
			b[4] = cAT * AirTopIn - 0.5 * UAFTop * AirTopIn;

			//Bottom airside energy balance
			A[5,3] = -1 * UAFBottom ;
			A[5,5] = cAB + 0.5 * UAFBottom;
			b[5] = cAB * AirBottomIn - 0.5 * UAFBottom * AirBottomIn;

			
			CEEEBLAS briterioBlas = new CEEEBLAS();
			// After SolveLU the code reads b as the solution vector, not as the right-hand side.
			briterioBlas.SolveLU(6,6,A,b);

			// Heat load = ṁ·cp·(Tout − Tin). For 0.01 kg/s, cp 1500 and a drop from 300 K to 295 K
			// it is −75 W, and the outlet enthalpy falls by 7500 J/kg.
			double heatload = -MassflowRate * mRCp * (refrigIn - b[0]);

			double RefOut = RefIn + heatload / MassflowRate;

			//Calculate one phase Q
			if(mRefrigerant != Refrigerant.AmmoniaWater
				&& !BRITERIOProps.IsGlycol(mRefrigerant)
				&& !BRITERIOProps.IsUserRefrigerant(mRefrigerant)
				&& RefOut <= 0)
			{
				// A non-positive outlet enthalpy throws for every fluid except ammonia-water,
				// glycols and user refrigerants.
				throw new System.ApplicationException(FormatErrorMessage("Error in HOut_1ph"));
			}


			// Output layout: [0] heat load, [1] top air outlet T, [2] refrigerant outlet T, [3]
			// refrigerant outlet enthalpy, [4] bottom air outlet T.
			outNTU1ph[0] = heatload;
			outNTU1ph[1] = b[4];
			outNTU1ph[2] = b[0];
			outNTU1ph[3] = RefOut;
			outNTU1ph[4] = b[5];
			TWallinner = b[1]; //wall node
			// T_N and T_S must be stored before the fin loops below, which read mT_N and mT_S to
			// find the heat leaving through each neighbour's fins.
			T_N = b[2]; // side node
			T_S = b[3]; // side node

			double QAirFintopTot = 0;
			double QAirFinbottomTot= 0;
			double CfastN = 0;

			if (NayburTop != null)
			{
				double NofFinN = 0;
				double BatchNumberN = 0;
				BatchNumberN = this.AirTopIn.FPI * l / 0.0254;
				
				for (int i = 0; i < NayburTop.Count; i++)
				{
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumberN)
						NofFinN = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFinN = BatchNumberN;

					CfastN = ((ConductionDataUMC)NayburTop[i]).Cut * kf * ((ConductionDataUMC)NayburTop[i]).FinTh
						* NofFinN * UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					

					// Fin heat to a neighbour = its conductance × (top node − neighbour wall T),
					// recomputed with the same capped fin count used in the matrix.
					QAirFintopTot = QAirFintopTot + CfastN * (mT_N - ((ConductionDataUMC)NayburTop[i]).WallT);
				}
			}

			if (NayburBottom != null)
			{
				double NofFinNB = 0;
				double BatchNumberNB = 0;
				BatchNumberNB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberNB)
						NofFinNB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else NofFinNB = BatchNumberNB;
					CfastN = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinNB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					QAirFinbottomTot = QAirFinbottomTot + CfastN * (mT_S - ((ConductionDataUMC)NayburBottom[i]).WallT);
				}
			}

			// QAIrFin
			double HeatAirrest = cAT * (b[4] - AirTopIn) + cAB * (b[5] - AirBottomIn);

			// Conduction to each side or axial neighbour is driven by the mean of the inner, top
			// and bottom wall nodes minus that neighbour's temperature.
			double qeTot = this.HasNayburRight * CARight
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_E);

			double qWTot = this.HasNayburLeft * CALeft
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_W);

			double qlastTot = this.HasNayburLast * CALast
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_last);

			double qnextTot = this.HasNayburNext * CANext
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_next);
			//Calculate heatbalance
			double errAir = HeatAirrest + QAirFintopTot + QAirFinbottomTot + qeTot + qlastTot + qnextTot + qWTot;

			// Stored negated, so positive values mean heat arriving from the fins or from the
			// neighbours.
			this.QFinTop = -QAirFintopTot;
			this.QFinBottom = -QAirFinbottomTot;
			this.Q_E = -qeTot;
			this.Q_W = -qWTot;
			this.Q_last = -qlastTot;
			this.Q_next = -qnextTot;

			// errEnth is the refrigerant heat release cP·(Tin − Tout). errAir adds the air
			// enthalpy gain and all conduction out of the port, so the two agree when the solve is
			// consistent.
			double errEnth = cP * (refrigIn - b[0]);

			// A relative mismatch above HeatLoadMin (1%) is only written to the console. For
			// example, 99 W against 100 W gives exactly 0.01 and prints nothing.
			double errorE = Math.Abs(errAir - errEnth) / Math.Abs(errEnth);
			if (errorE > HeatLoadMin)
				Console.WriteLine("H1out Imbalance={0}", errorE);
		}

		/// <summary>
		/// Calculate the outlet states of the device assuming that there is phase change
		/// in the segment.
		/// </summary>
		/// <param name="inNTU2ph">NTU analysis inputs: UA flag, top air inlet temperature,
		/// refrigerant inlet temperature, refrigerant inlet enthalpy, heat load, bottom air inlet temperature.
		/// </param>
		/// <param name="outNTU2ph">NTU analysis outputs: heat load, top air outlet temperature, 
		/// (unused), refrigerant outlet enthalpy, bottom air outlet temperature. 
		/// </param>
		protected virtual void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
		{
			//initial inputs
			double UAFlag = inNTU2ph[0];
			// Same six-unknown layout as HOut_1ph, except that row 0 is an enthalpy balance. b[0]
			// is the refrigerant outlet enthalpy, and the refrigerant side stays at the inlet
			// temperature inNTU2ph[2].
			this.GetUA();
			double cAT = UAFlag * this.AirTopIn.MassFlowRateAir * mCp_Top;
			// The refrigerant capacity is the bare mass flow because row 0 works in enthalpy, not
			// temperature.
			double cP = MassflowRate;
			double cAB = UAFlag * this.AirBottomIn.MassFlowRateAir * mCp_Bottom;

			double AirTopIn = inNTU2ph[1];
			double refrigIn = inNTU2ph[2];
			double RefIn = inNTU2ph[3];
			double AirBottomIn = inNTU2ph[5];
			double kt = mPortInputData.TubeThermalConductivity; 
			double kf = mPortInputData.FinThermalConductivity; 

			//UA for the different sides
			double UAFTop = UAFlag * UATop;
			double UAFBottom = UAFlag * UABottom;
			double UAFIn = UAFlag * UAIn;

			//Segment axial length
			double l = UAFlag * this.Length;
			//Calculate global conduction resistance properties for wall nodes
			//b[0] refrigerant in u tube inlet of each segment
			double[,] A = new double[6,6];
			double [] b = new double[6];

			//refrigerant to bottom conduction
			double CARefToBottomTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArBottomRef = CARefToBottomTube / (mPortInputData.TubeInfo.BottomWebThickness
				/ kt + mContactR + mFoulingR);
			//refrigerant to top conduction
			double CARefToTopTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArTopRef = CARefToTopTube / (mPortInputData.TubeInfo.TopWebThickness
				/ kt + mContactR + mFoulingR);
			//Node Nayburing
			//left
			double AreaL = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaSide = mPortInputData.TubeInfo.TubeHeight * l;
			double CALeft = this.HasNayburLeft * kt * AreaSide / AreaL;
			//right
			double AreaR = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaS = mPortInputData.TubeInfo.TubeHeight * l;
			double CARight = this.HasNayburRight * kt * AreaS / AreaR;
			//last
			double ArLast = mPortInputData.SegWidth * mPortInputData.TubeInfo.TubeHeight
				- mPortInputData.PortInfo.CalculatedPortCS;
			double CALast = this.HasNayburLast * kt * ArLast / l;
			double CANext = this.HasNayburNext * kt * ArLast / l;

			//Top side to air nodes
			double[] Cfast;
			double NofFin;
			double BatchNumber;
			// Fin conduction terms are also skipped when the fin conductivity is zero, not only
			// when the neighbour list is null.
			if ((NayburTop != null) & (kf != 0))
			{
				Cfast = new double[NayburTop.Count];
				
				NofFin = 0;
				BatchNumber = 0;
				BatchNumber = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumber)
						NofFin = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFin = BatchNumber;

					Cfast[i] = ((ConductionDataUMC)NayburTop[i]).Cut * kf * ((ConductionDataUMC)NayburTop[i]).FinTh
						* NofFin * UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					A[2, 2] = A[2, 2] - Cfast[i];
					b[2] += -Cfast[i] * ((ConductionDataUMC)NayburTop[i]).WallT;
				}
			}

			//Tube to top NTwall
			A[2, 1] = ConductArTopRef;
			A[2, 2] = A[2, 2] - ConductArTopRef - UAFTop;
			A[2, 4] = 0.5 * UAFTop;
			b[2] -= 0.5 * UAFTop * AirTopIn;

			//Bottom fins
			double[] CfastB;
			double NofFinB;
			double BatchNumberB;
			if (NayburBottom != null & kf != 0)
			{
				CfastB = new double[NayburBottom.Count];
				NofFinB = 0;
				BatchNumberB = 0;
				BatchNumberB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberB)
						NofFinB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else
						NofFinB = BatchNumberB;

					CfastB[i] = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					A[3, 3] = A[3, 3] - CfastB[i];
					b[3] += -CfastB[i] * ((ConductionDataUMC)NayburBottom[i]).WallT;
				}
			}

			//Tube to bottom wall nodes
			A[3,1] = ConductArBottomRef;
			A[3, 3] = A[3, 3] - ConductArBottomRef - UAFBottom;
			A[3, 5] = 0.5 * UAFBottom;
			b[3] = b[3] - 0.5 * UAFBottom * AirBottomIn;

			// Air top to fin node
			A[4, 2] = -1 * UAFTop;
			A[4, 4] = cAT + 0.5 * UAFTop;
			b[4] = cAT * AirTopIn - 0.5 * UAFTop * AirTopIn;

			// Air bottom to fin node
			A[5, 3] = -1 * UAFBottom;
			A[5, 5] = cAB + 0.5 * UAFBottom;
			b[5] = cAB * AirBottomIn - 0.5 * UAFBottom * AirBottomIn;

			//Guessing initial temperature
			double htcIn = inNTU2ph[4] * UAFlag * (2 * this.mPortAi);
			// The first heat guess is inNTU2ph[4], a heat flux per unit area, times the zone's
			// doubled internal area. Each pass then recomputes the flux from the last heat, gets a
			// new two-phase coefficient and rebuilds rows 0 and 1.
			double htcIn0;
			double RefOut;
			double[] b0 = new double[6];
			// The solve leaves its solution in b, so the assembled right-hand side is kept in b0
			// and restored at the start of every pass.
			b0 = (double[]) b.Clone();
			CEEEBLAS briterioBlas;
			int count = 0;
			do
			{
				b = (double[]) b0.Clone();
				htcIn0 = htcIn;
				count++;
				// Heat flux = |heat| / (UAFlag·2·mPortAi). It is written into the shared
				// mRefHTCInputs, so later correlation calls see this value.
				mRefHTCInputs.HeatFlux = System.Math.Abs(htcIn0) / (UAFlag * (2 * mPortAi));
				mRLocalHTC = mCorrelations.GetRTPHTC(mRefHTCInputs);
				// After the loop, mRLocalHTC keeps the two-phase coefficient from the last pass.
				UAFIn = UAFlag * mRLocalHTC * mPortAi * 2;
	
				// Row 0: ṁ·(hIn − hOut) + UAIn·(Tw − Tin) = 0, with the refrigerant held at its
				// inlet temperature.
				A[0, 0] = -cP; 
				A[0, 1] = UAFIn;
				b[0] = UAFIn * refrigIn - cP * RefIn; 
	
				//Refrigerant to the tube
				A[1, 1] = -UAFIn - ConductArTopRef - ConductArBottomRef - 
					1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight - 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				A[1, 2] = ConductArTopRef - 1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight 
					- 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				A[1, 3] = ConductArBottomRef - 1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight 
					- 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				b[1] = -UAFIn * refrigIn - CALeft * mT_W - CARight * mT_E - CALast * mT_last 
					- CANext * mT_next; 
	
				briterioBlas = new MELTEREN.FenreRix.CEEEBLAS();
				briterioBlas.SolveLU(6, 6, A, b);
			
				RefOut = b[0];
				// New heat = ṁ·(hOut − hIn). The loop stops when the relative change is at most 1%
				// (100 W to 100.5 W is 0.5%) or after 101 passes; hitting the cap raises no error.
				htcIn = -MassflowRate * (RefIn  - b[0]);
			} while (System.Math.Abs(htcIn - htcIn0) / System.Math.Abs(htcIn) > HeatLoadMin && count <= 100);

			//Calculate two phase Q
			if(mRefrigerant != Refrigerant.AmmoniaWater
				&& RefOut <= 0)
			{
				// For every fluid except ammonia-water, a non-positive outlet enthalpy throws.
				throw new System.ApplicationException(FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
			}

			// Output slot [2] is not written, and [3] holds the outlet enthalpy rather than a
			// temperature.
			outNTU2ph[0] = htcIn;
			outNTU2ph[1] = b[4];
			outNTU2ph[3] = RefOut;
			outNTU2ph[4] = b[5];
			TWallinner = b[1]; //wall node
			T_N = b[2]; // side node
			T_S = b[3]; // side node

			double QAirFintopTot = 0;
			double QAirFinbottomTot= 0;

			double CfastN = 0;

			// Top side fins
			if ((NayburTop != null) & (kf != 0))
			{
				double NofFinN = 0;
				double BatchNumberN = 0;
				BatchNumberN = this.AirTopIn.FPI * l / 0.0254;
				
				for (int i = 0; i < NayburTop.Count; i++)
				{
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumberN)
						NofFinN = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFinN = BatchNumberN;

					CfastN = ((ConductionDataUMC)NayburTop[i]).Cut * kf * ((ConductionDataUMC)NayburTop[i]).FinTh
						* NofFinN * UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					

					QAirFintopTot += CfastN * (mT_N - ((ConductionDataUMC)NayburTop[i]).WallT);
				}
			}

			// Bottom side fins
			if ((NayburBottom != null) & (kf != 0))
			{
				double NofFinNB = 0;
				double BatchNumberNB = 0;
				BatchNumberNB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberNB)
						NofFinNB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else NofFinNB = BatchNumberNB;
					CfastN = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinNB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					QAirFinbottomTot += CfastN * (mT_S - ((ConductionDataUMC)NayburBottom[i]).WallT);
				}
			}

			// QAIrFin
			double HeatAirrest = cAT * (b[4] - AirTopIn) 
				+ cAB * (b[5] - AirBottomIn);

			double qeTot = this.HasNayburRight * CARight
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_E);

			double qWTot = this.HasNayburLeft * CALeft
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_W);

			double qlastTot = this.HasNayburLast * CALast
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_last);

			double qnextTot = this.HasNayburNext * CANext
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_next);

			//Calculate heatbalance
			double errAir = HeatAirrest + QAirFintopTot + QAirFinbottomTot
				+ qeTot + qlastTot + qnextTot + qWTot;
			// Same relative mismatch check as HOut_1ph, with the refrigerant side measured in
			// enthalpy.
			double errEnth = cP * (RefIn - b[0]);

			this.QFinTop = -QAirFintopTot;
			this.QFinBottom = -QAirFinbottomTot;
			this.Q_E = -qeTot;
			this.Q_W = -qWTot;
			this.Q_last = -qlastTot;
			this.Q_next = -qnextTot;

			double errorE = Math.Abs(errAir - errEnth) / Math.Abs(errEnth);
			if (errorE > HeatLoadMin)
				Console.WriteLine("H2out Imbalance={0}", errorE);
		}

		/// <summary>
		/// Dehumidification case for a single phase flow.
		/// </summary>
		/// <param name="inNTU1ph"></param>
		/// <param name="Twguess"></param>
		/// <param name="C1_2"></param>
		/// <param name="CalculatingTop"></param>
		/// <param name="TopHasCondensate"></param>
		/// <param name="BottomHasCondensate"></param>
		/// <param name="Residual"></param>
		/// <param name="tempRhout"></param>
		protected virtual void Dehum_1ph(double[] inNTU1ph, double Twguess, double C1_2, bool CalculatingTop, 
			bool TopHasCondensate, bool BottomHasCondensate, ref double Residual, ref double tempRhout)
		{
			// Saturated enthalpy of the secondary fluid at the top air pressure, the guessed wall
			// temperature and 100% RH. It is used only for the side named by CalculatingTop.
			double hTw = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBRITERIOProps, this.mAirProps, 
				this.mSecondaryFluid, this.AirTopIn.P, Twguess, 100); // hTw
			double hout;
			double hairout;
			double MFR_air ;
			if (!CalculatingTop)
			{
				hairout = this.AirBottomIn.h;
				MFR_air = this.AirBottomIn.MassFlowRateAir;
				// hairout holds the inlet enthalpy, and the outlet follows hIn − hOut = C·((hIn +
				// hOut)/2 − hTw). With C 0.5, hIn 50000 and hTw 30000: (37500 + 15000)/1.25 =
				// 42000, so the side heat is ṁair·8000.
				hout = ((1.0 - 0.5 * C1_2) * hairout + C1_2 * hTw) / (1 + 0.5 * C1_2);
				mTempQBottom = MFR_air * (hairout - hout);
			}
			else
			{
				MFR_air = this.AirTopIn.MassFlowRateAir;
				hairout = this.AirTopIn.h;
				hout = ((1.0 - 0.5 * C1_2) * hairout + C1_2 * hTw) / (1 + 0.5 * C1_2);
				mTempQTop = MFR_air * (hairout - hout);
			}

			double AirTopIn = inNTU1ph [1];
			double refrigIn = inNTU1ph[2];
			double RefIn = inNTU1ph[3];
			double AirBottomIn = inNTU1ph[5];
			double kt = mPortInputData.TubeThermalConductivity; 
			double kf = mPortInputData.FinThermalConductivity; 

			double UAFlag = inNTU1ph[0];
			this.GetUA();

			// Unlike HOut_1ph, the air capacities and UA values here are not scaled by UAFlag;
			// only the length l inside the conductances is.
			double cAT = this.AirTopIn.MassFlowRateAir * mCp_Top;
			double cAB = this.AirBottomIn.MassFlowRateAir * mCp_Bottom;
			double cP = MassflowRate * mRCp;
			
			double UAFTop = UATop;
			double UAFBottom = UABottom;
			double UAFIn = UAIn;

			//Segment axial length
			double l = UAFlag * this.Length;
			//Calculate global conduction resistance properties for wall nodes
			double[,] A = new double[6,6];
			double [] b = new double[6];
			A[0,0] = -cP - 0.5 * UAFIn;
			A[0,1] = UAFIn;
			b[0] = 0.5 * UAFIn * refrigIn - cP * refrigIn;

			//refrigerant to bottom conduction
			double CARefToBottomTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArBottomRef = CARefToBottomTube / (mPortInputData.TubeInfo.BottomWebThickness
				/ kt + mContactR + mFoulingR);
			//refrigerant to top conduction
			double CARefToTopTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArTopRef = CARefToTopTube / (mPortInputData.TubeInfo.TopWebThickness
				/ kt + mContactR + mFoulingR);
			//Node Nayburing
			double AreaL = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaSide = mPortInputData.TubeInfo.TubeHeight * l;
			double CALeft = this.HasNayburLeft* kt * AreaSide/AreaL;

			double AreaR = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaS = mPortInputData.TubeInfo.TubeHeight * l;
			double CARight = this.HasNayburRight* kt * AreaS/AreaR;

			double ArLast = mPortInputData.SegWidth * mPortInputData.TubeInfo.TubeHeight
				- mPortInputData.PortInfo.CalculatedPortCS;
			double CALast = this.HasNayburLast * kt * ArLast / l;

			double CANext = this.HasNayburNext * kt * ArLast / l;

			A[1,0] = 0.5 * UAFIn;
			A[1,1] = -UAFIn - ConductArTopRef - ConductArBottomRef 
				- 0.3333333333333333 * CALeft
				- 0.3333333333333333  * CARight //T_E
				- 0.3333333333333333  * CALast //T_last
				- 0.3333333333333333  * CANext; //T_next
			A[1,2] = ConductArTopRef - (0.3333333333333333 * CALeft)
				- 0.3333333333333333  * CARight //T_E
				- 0.3333333333333333  * CALast //T_last
				- 0.3333333333333333  * CANext; //T_next
			A[1,3] = ConductArBottomRef - (0.3333333333333333 * CALeft)
				- 0.3333333333333333  * CARight //T_E
				- 0.3333333333333333  * CALast //T_last
				- 0.3333333333333333  * CANext; //T_next
			b[1] = // Refrigerant to Tube
				-0.5 * UAFIn * refrigIn - CALeft * mT_W - CARight * mT_E 
				- CALast * mT_last - CANext * mT_next;

			double[] Cfast;
			if (NayburTop != null)
			{
				Cfast = new double[NayburTop.Count];
				double NofFinTop = 0;
				double BatchNumberTop = 0;
				BatchNumberTop = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumberTop)
						NofFinTop = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFinTop = BatchNumberTop;
					Cfast[i] = ((ConductionDataUMC)NayburTop[i]).Cut * kf
						* ((ConductionDataUMC)NayburTop[i]).FinTh * NofFinTop
						* UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					A[2, 2] = A[2, 2] - Cfast[i];
					b[2] += -Cfast[i] * ((ConductionDataUMC)NayburTop[i]).WallT;
				}
			}

			//Tube to top NTwall
			A[2, 1] = ConductArTopRef;

			// A condensing top side drops its convective air terms, and the node instead receives
			// the fixed heat mTempQTop. That heat comes from the enthalpy model above when this
			// side is searched, otherwise from the value already stored.
			if (!TopHasCondensate)
			{
				A[2,2] = A[2,2] - ConductArTopRef - UAFTop;
				A[2,4] = 0.5 * UAFTop;
				b[2] = b[2] - 0.5 * UAFTop * AirTopIn;
			}
			else
			{
				A[2,2] = A[2,2] - ConductArTopRef;
				b[2] = b[2] - mTempQTop;
			}

			double[] CfastB;
			double NofFinB;
			double BatchNumberB;

			if (NayburBottom != null)
			{
				CfastB = new double[NayburBottom.Count];
				NofFinB = 0;
				BatchNumberB = 0;
				BatchNumberB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberB)
						NofFinB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else
						NofFinB = BatchNumberB;

					CfastB[i] = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					A[3, 3] = A[3, 3] - CfastB[i];
					b[3] += -CfastB[i] * ((ConductionDataUMC)NayburBottom[i]).WallT;
				}
			}

			//Tube to bottom wall nodes
			A[3,1] = ConductArBottomRef;

			if (!BottomHasCondensate)
			{
				A[3,3] = A[3,3] - ConductArBottomRef - UAFBottom;
				A[3,5] = 0.5 * UAFBottom;
				b[3] = b[3] - 0.5 * UAFBottom * AirBottomIn;
			}
			else
			{
				A[3, 3] = A[3, 3] - ConductArBottomRef;
				b[3] = b[3] - mTempQBottom;
			}

			// Top side energy balance
			// Get rid of air side balance if the top or bottom portions are condensing 
			if (!TopHasCondensate)
			{
				A[4, 2] = -1 * UAFTop;
				A[4, 4] = cAT + 0.5 * UAFTop;
				b[4] = cAT * AirTopIn - 0.5 * UAFTop * AirTopIn;
			}
			else
			{
				// With the air balance removed, row 4 becomes the identity b[4] = 1. b[4] then
				// carries no air temperature, and AirTopOut.T is not touched below.
				A[4, 4] = 1;
				b[4] = 1;
			}

			// Bottom side energy balance
			// Get rid of air side balance if the top or bottom portions are condensing 
			if (!BottomHasCondensate)
			{
				A[5, 3] = -1 * UAFBottom;
				A[5, 5] = cAB + 0.5 * UAFBottom;
				b[5] = cAB * AirBottomIn - 0.5 * UAFBottom * AirBottomIn;
			}
			else
			{
				A[5, 5] = 1;
				b[5] = 1;
			}

			CEEEBLAS tTest = new CEEEBLAS();
			tTest.SolveLU(6, 6, A, b);
			// Same heat load and outlet enthalpy as HOut_1ph, with the same non-positive enthalpy
			// check and the same error text.
			double heatload = -MassflowRate * mRCp * (refrigIn - b[0]);

			double refOut = RefIn + heatload / MassflowRate;

			//Calculate one phase Q
			if (mRefrigerant != Refrigerant.AmmoniaWater
				&& !BRITERIOProps.IsGlycol(mRefrigerant)
				&& !BRITERIOProps.IsUserRefrigerant(mRefrigerant)
				&& refOut <= 0)
			{
				throw new System.ApplicationException(FormatErrorMessage("Error in HOut_1ph"));
			}

			TWallinner = b[1]; //Wall Node
			T_N = b[2]; //Top Side wall Node
			T_S = b[3]; //Bottom Side wall Node

			// Residual = |solved node temperature on the searched side − Twguess|. The golden
			// search in Dehumidification drives it toward zero, and tempRhout returns the
			// refrigerant outlet enthalpy.
			if (CalculatingTop) 
			{
				tempRhout = refOut;
				Residual = System.Math.Abs(b[2] - Twguess);
			}
			else
			{
				tempRhout = refOut;
				Residual = System.Math.Abs(b[3] - Twguess);
			}

			// Only non-condensing sides take their side heat and air outlet temperature from the
			// solve; condensing sides keep the enthalpy-model heat.
			if (!TopHasCondensate)
			{
				this.mTempQTop = cAT * (AirTopIn - b[4]);
				AirTopOut.T = b[4];
			}
			if (!BottomHasCondensate)
			{
				this.mTempQBottom = cAB * (AirBottomIn - b[5]);
				AirBottomOut.T = b[5];
			}


			double QAirFintopTot = 0;
			double QAirFinbottomTot = 0;
			double CfastN = 0;

			if (NayburTop != null)
			{
				double NofFinN = 0;
				double BatchNumberN = 0;
				BatchNumberN = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumberN)
						NofFinN = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFinN = BatchNumberN;

					CfastN = ((ConductionDataUMC)NayburTop[i]).Cut * kf
						* ((ConductionDataUMC)NayburTop[i]).FinTh * NofFinN
						* UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					
					QAirFintopTot = QAirFintopTot + CfastN * (this.T_N - ((ConductionDataUMC)NayburTop[i]).WallT);
				}
			}

			if (NayburBottom != null)
			{
				double NofFinNB = 0;
				double BatchNumberNB = 0;
				BatchNumberNB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberNB)
						NofFinNB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else NofFinNB = BatchNumberNB;
					CfastN = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinNB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					QAirFinbottomTot = QAirFinbottomTot + CfastN * (this.T_S - ((ConductionDataUMC)NayburBottom[i]).WallT);
				}
			}

			double qeTot = this.HasNayburRight * CARight
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_E);

			double qWTot = this.HasNayburLeft * CALeft
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_W);

			double qlastTot = this.HasNayburLast * CALast
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_last);

			double qnextTot = this.HasNayburNext * CANext
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_next);

			this.QFinTop = -QAirFintopTot;
			this.QFinBottom = -QAirFinbottomTot;
			this.Q_E = -qeTot;
			this.Q_W = -qWTot;
			this.Q_last = -qlastTot;
			this.Q_next = -qnextTot;
		}


		/// <summary>
		/// Two-phase counterpart of Dehum_1ph. Condensing sides are handled the same way, and the
		/// refrigerant rows iterate on the two-phase coefficient as in HOut_2ph.
		/// </summary>
		protected virtual void Dehum_2ph(double[] inNTU2ph, double Twguess, double C1_2, bool CalculatingTop, 
			bool TopHasCondensate, bool BottomHasCondensate, ref double Residual, ref double tempRhout)
		{
			double hTw = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBRITERIOProps, this.mAirProps, 
				this.mSecondaryFluid, this.AirTopIn.P, Twguess, 100); // hTw
			double hout;
			double hairout;
			double MFR_air ;
			if (!CalculatingTop)
			{
				hairout = this.AirBottomIn.h;
				MFR_air = this.AirBottomIn.MassFlowRateAir;
				hout = ((1.0 - 0.5 * C1_2) * hairout + C1_2 * hTw) / (1 + 0.5 * C1_2);
				mTempQBottom = MFR_air * (hairout - hout);
			}
			else
			{
				MFR_air = this.AirTopIn.MassFlowRateAir;
				hairout = this.AirTopIn.h;
				hout = ((1.0 - 0.5 * C1_2) * hairout + C1_2 * hTw) / (1 + 0.5 * C1_2);
				mTempQTop = MFR_air * (hairout - hout);
			}

			double AirTopIn = inNTU2ph [1];
			double refrigIn = inNTU2ph[2];
			double RefIn = inNTU2ph[3];
			double AirBottomIn = inNTU2ph[5];
			double kt = mPortInputData.TubeThermalConductivity; 
			double kf = mPortInputData.FinThermalConductivity; 

			double UAFlag = inNTU2ph[0];
			this.GetUA();

			double cAT = this.AirTopIn.MassFlowRateAir * mCp_Top;
			double cP = MassflowRate;
			double cAB = this.AirBottomIn.MassFlowRateAir * mCp_Bottom;
			
			double UAFTop = UATop;
			double UAFBottom = UABottom;
			double UAFIn = UAIn;

			//Segment axial length
			double l = UAFlag * this.Length;
			//Calculate global conduction resistance properties for wall nodes
			double[,] A = new double[6,6];
			double [] b = new double[6];

			//refrigerant to bottom conduction
			double CARefToBottomTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArBottomRef = CARefToBottomTube / (mPortInputData.TubeInfo.BottomWebThickness
				/ kt + mContactR + mFoulingR);
			//refrigerant to top conduction
			double CARefToTopTube = mPortInputData.PortInfo.PortWidth * l;
			double ConductArTopRef = CARefToTopTube / (mPortInputData.TubeInfo.TopWebThickness
				/ kt + mContactR + mFoulingR);
			//Node Nayburing
			double AreaL = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaSide = mPortInputData.TubeInfo.TubeHeight * l;
			double CALeft = this.HasNayburLeft* kt * AreaSide/AreaL;
			double AreaR = mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			double AreaS = mPortInputData.TubeInfo.TubeHeight * l;
			double CARight = this.HasNayburRight* kt * AreaS/AreaR;
			double ArLast = mPortInputData.SegWidth * mPortInputData.TubeInfo.TubeHeight
				- mPortInputData.PortInfo.CalculatedPortCS;
			double CALast = this.HasNayburLast * kt * ArLast / l;
			double CANext = this.HasNayburNext * kt * ArLast / l;

			//Top side to air nodes
			double[] Cfast;
			double NofFin;
			double BatchNumber;

			if ((NayburTop != null) & (kf != 0))
			{
				Cfast = new double[NayburTop.Count];
				NofFin = 0;
				BatchNumber = 0;
				BatchNumber = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					//This subroutine calculates > average for batch fins and that for odd number fins
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumber)
						NofFin = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFin = BatchNumber;
					Cfast[i] = ((ConductionDataUMC)NayburTop[i]).Cut * kf 
						* ((ConductionDataUMC)NayburTop[i]).FinTh * NofFin
						* UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					A[2, 2] = A[2, 2] - Cfast[i];
					b[2] += -Cfast[i] * ((ConductionDataUMC)NayburTop[i]).WallT;
				}
			}

			//Tube to top NTwall
			A[2,1] = ConductArTopRef;

			if (!TopHasCondensate)
			{
				A[2,2] = A[2,2] - ConductArTopRef - UAFTop;
				A[2,4] = 0.5 * UAFTop;
				b[2] = b[2] - 0.5 * UAFTop * AirTopIn;
			}
			else
			{
				A[2,2] = A[2,2] - ConductArTopRef;
				b[2] = b[2] - mTempQTop;
			}

			double[] CfastB;
			double NofFinB;
			double BatchNumberB;
			if ((NayburBottom != null) & (kf != 0))
			{
				CfastB = new double[NayburBottom.Count];
				NofFinB = 0;
				BatchNumberB = 0;
				BatchNumberB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberB)
						NofFinB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else
						NofFinB = BatchNumberB;

					CfastB[i] = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					A[3, 3] = A[3, 3] - CfastB[i];
					b[3] += -CfastB[i] * ((ConductionDataUMC)NayburBottom[i]).WallT;
				}
			}

			//Tube to bottom wall nodes
			A[3,1] = ConductArBottomRef;

			if (!BottomHasCondensate)
			{
				A[3,3] = A[3,3] - ConductArBottomRef - UAFBottom;
				A[3,5] = 0.5 * UAFBottom;
				b[3] = b[3] - 0.5 * UAFBottom * AirBottomIn;
			}
			else
			{
				A[3, 3] = A[3, 3] - ConductArBottomRef;				
				b[3] = b[3] - mTempQBottom;
			}

			// Top side energy balance
			// Get rid of air side balance if the top or bottom portions are condensing 
			if (!TopHasCondensate)
			{
				A[4, 2] = -1 * UAFTop;
				A[4, 4] = cAT + 0.5 * UAFTop;
				b[4] = cAT * AirTopIn - 0.5 * UAFTop * AirTopIn;
			}
			else
			{
				
				A[4, 4] = 1;
				b[4] = 1;
			}

			// Bottom side energy balance
			// Get rid of air side balance if the top or bottom portions have condensate
			if (!BottomHasCondensate)
			{
				A[5, 3] = -1 * UAFBottom;
				A[5, 5] = cAB + 0.5 * UAFBottom;
				b[5] = cAB * AirBottomIn - 0.5 * UAFBottom * AirBottomIn;
			}
			else
			{
				A[5, 5] = 1;
				b[5] = 1;
			}

			//Guessing initial temperature
			double htcIn = inNTU2ph[4] * UAFlag * (2 * mPortAi);
			double htcIn0;
			double comObnoxious;
			double RefOut;
			double[] b0 = new double[6];
			b0 = (double[]) b.Clone();
			CEEEBLAS tTest;
			int count = 0;
			do
			{
				b = (double[]) b0.Clone();
				htcIn0 = htcIn;
				count++;
				mRefHTCInputs.HeatFlux = System.Math.Abs(htcIn0) / (UAFlag * (2 * mPortAi));
				mRLocalHTC = mCorrelations.GetRTPHTC(mRefHTCInputs);
				// In this iteration UAFIn is not scaled by UAFlag, unlike the matching line in
				// HOut_2ph.
				UAFIn = mRLocalHTC * mPortAi * 2;

				A[0, 0] = -cP; 
				A[0, 1] = UAFIn;
				b[0] = UAFIn * refrigIn - cP * RefIn; 
	
				//Refrigerant to the tube
				A[1, 1] = -UAFIn - ConductArTopRef - ConductArBottomRef 
					- 1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight - 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				A[1, 2] = ConductArTopRef - 1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight - 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				A[1, 3] = ConductArBottomRef - 1.0 / 3.0 * CALeft - 1.0 / 3.0 * CARight 
					- 1.0 / 3.0 * CALast - 1.0 / 3.0 * CANext; 
				b[1] = -UAFIn * refrigIn - CALeft * mT_W - CARight * mT_E - CALast * mT_last 
					- CANext * mT_next; 
	
				tTest = new MELTEREN.FenreRix.CEEEBLAS();
				tTest.SolveLU(6, 6, A, b);
				RefOut = b[0];
				htcIn = -MassflowRate * (RefIn  - b[0]);
				// Relative change of the heat between passes; the loop ends at 1% or after 101
				// passes.
				comObnoxious = System.Math.Abs(htcIn - htcIn0) / System.Math.Abs(htcIn);
			} while ((comObnoxious > HXUMCResPortBase.HeatLoadMin) & (count <= 100));

			// Unlike HOut_2ph, reaching the pass cap throws here, which aborts the surrounding
			// dehumidification search.
			if (count > 100)
				throw new System.ApplicationException(FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));

			//Calculate two phase Q
			if(mRefrigerant != Refrigerant.AmmoniaWater
				&& RefOut <= 0)
			{
				throw new System.ApplicationException(FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
			}

			TWallinner = b[1]; //Wall Node
			T_N = b[2]; //Top Side wall Node
			T_S = b[3]; //Bottom Side wall Node

			if (CalculatingTop) 
			{
				tempRhout = RefOut;
				Residual = System.Math.Abs(b[2] - Twguess);
			}
			else
			{
				tempRhout = RefOut;
				Residual = System.Math.Abs(b[3] - Twguess);
			}

			if (!TopHasCondensate)
			{
				this.mTempQTop = cAT * (AirTopIn - b[4]);
				AirTopOut.T = b[4];
			}
			if (!BottomHasCondensate)
			{
				this.mTempQBottom = cAB * (AirBottomIn - b[5]);
				AirBottomOut.T = b[5];
			}

			double QAirFintopTot = 0;
			double QAirFinbottomTot= 0;
			double CfastN = 0;

			if ((NayburTop != null) & (kf != 0))
			{
				double NofFinN = 0;
				double BatchNumberN = 0;
				BatchNumberN = this.AirTopIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburTop.Count; i++)
				{
					if ((((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length) < BatchNumberN)
						NofFinN = (((ConductionDataUMC)NayburTop[i]).NFin * l / this.Length);
					else NofFinN = BatchNumberN;
					CfastN = ((ConductionDataUMC)NayburTop[i]).Cut * kf
						* ((ConductionDataUMC)NayburTop[i]).FinTh * NofFinN
						* UAFlag * ((ConductionDataUMC)NayburTop[i]).Width
						/ ((ConductionDataUMC)NayburTop[i]).Dist;
					QAirFintopTot = QAirFintopTot + CfastN * (this.T_N - ((ConductionDataUMC)NayburTop[i]).WallT);
				}
			}

			if ((NayburBottom != null) & (kf != 0))
			{
				double NofFinNB = 0;
				double BatchNumberNB = 0;
				BatchNumberNB = this.AirBottomIn.FPI * l / 0.0254;
				for (int i = 0; i < NayburBottom.Count; i++)
				{
					if ((((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length) < BatchNumberNB)
						NofFinNB = (((ConductionDataUMC)NayburBottom[i]).NFin * l / this.Length);
					else NofFinNB = BatchNumberNB;

					CfastN = ((ConductionDataUMC)NayburBottom[i]).Cut * kf
						* ((ConductionDataUMC)NayburBottom[i]).FinTh * NofFinNB
						* ((ConductionDataUMC)NayburBottom[i]).Width
						/ ((ConductionDataUMC)NayburBottom[i]).Dist;
					QAirFinbottomTot = QAirFinbottomTot + CfastN * (this.T_S - ((ConductionDataUMC)NayburBottom[i]).WallT);
				}
			}

			double qeTot = this.HasNayburRight*CARight
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_E);

			double qWTot = this.HasNayburLeft * CALeft
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_W);

			double qlastTot = this.HasNayburLast * CALast
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_last);

			double qnextTot = this.HasNayburNext * CANext 
				* (1.0 / 3.0 * (TWallinner + T_N + T_S) - T_next);

			this.QFinTop = -QAirFintopTot;
			this.QFinBottom = -QAirFinbottomTot;
			this.Q_E = -qeTot;
			this.Q_W = -qWTot;
			this.Q_last = -qlastTot;
			this.Q_next = -qnextTot;
		}

		/// <summary>
		/// To guess the wall temperature based on first estimates.
		/// </summary>
		/// <param name="Tref"></param>
		/// <returns></returns>
		protected virtual double PreparedHeatFlux(double Tref)
		{
			// Get the air / wall node temperatures
			mRLocalHTC = 1.5 * this.mCorrelations.GetRLHTC(this.mRefHTCInputs);

			// Estimates a first heat load with a single-phase solve over the full length, after
			// setting the coefficient to 1.5 times the liquid correlation value. It overwrites
			// mRLocalHTC and mRCp, so callers that read them afterwards get these values.
			double[] inNTU1ph = new double[7];
			double[] outNTU1ph = new double[7];

			// UAFlag = 0 for UA reduction, 1 for normal
			inNTU1ph[0] = 1;

			inNTU1ph[1] = this.AirTopIn.T;
			inNTU1ph[2] = RInlet.T;
			inNTU1ph[3] = RInlet.h;
			inNTU1ph[5] = this.AirBottomIn.T;
			// Refrigerant cp is used in HOut_1ph
			mRCp = mBRITERIOProps.CpfP(RInlet.P, mRefrigerant);
			// GetUA inside HOut_1ph picks up the mRLocalHTC set above, so the coefficient must be
			// assigned before this call.
			HOut_1ph(inNTU1ph, outNTU1ph);

			// Heatload[0] is the heat load based on the nominal.
			double resHeatLoad = outNTU1ph[0];
			// Only the heat load is returned, but HOut_1ph has also overwritten T_N, T_S,
			// TWallinner and the Q_ results.
			return resHeatLoad; 
		}


		/// <summary>
		/// Get the Transport and Thermal properties at the specified Temperature and Pressure.
		/// </summary>
		/// <param name="briterioProps"></param>
		/// <param name="eRefrigerant"></param>
		/// <param name="Pin"></param>
		/// <param name="Tin"></param>
		/// <param name="x"></param>
		/// <param name="rho"></param>
		/// <param name="cp"></param>
		/// <param name="mu"></param>
		/// <param name="k"></param>
		/// <param name="sigma"></param>
		protected static void CalculatePTProperties(BRITERIOProps briterioProps,
			Refrigerant eRefrigerant,
			double Pin, double Tin,
			ref double x, ref double rho, ref double cp,
			ref double mu, ref double k, ref double sigma)
		{
			// Overwrite quality
			if(BRITERIOProps.IsGlycol(eRefrigerant))
			{
				// Glycols get density, viscosity, cp and conductivity from the glycol routine,
				// with surface tension set to zero. A fluid that is neither glycol nor user
				// refrigerant leaves every ref argument as passed in.
				briterioProps.TransPTGlycols(Pin, Tin, ref x, ref rho, ref mu, ref cp, ref k, 
					eRefrigerant);
				sigma = 0;
			}
			else if(BRITERIOProps.IsUserRefrigerant(eRefrigerant))
			{
				double h = 0;
				// User refrigerants are marked single-phase with quality −1, and the enthalpy from
				// Trans_PT is discarded.
				x = -1;
				briterioProps.PTProperties.Therm_PT(eRefrigerant, Pin, Tin, ref rho, ref cp);
				briterioProps.PTProperties.Trans_PT(eRefrigerant, Pin, Tin, ref h, 
					ref mu, ref k, ref sigma);
			}
		}


		/// <summary>
		/// Update the refrigerant side properties at inlet 
		/// </summary>
		/// <param name="inletPhase">inlet phase of the segment.</param>
		/// <param name="refHTCInputs">input set to get rho, Re, etc</param>
		protected virtual void UpdatePortInletProperties(ref int inletPhase,
			RefrigerantHTCDPInputs refHTCInputs)
		{
			// Runs after the refrigerant and air inlet states are set. It fills mCp, mTdew and mHD
			// for both air sides, plus mRCp, mRrhoIn, RRe and refHTCInputs; for a two-phase inlet
			// it also fills HeatLoad through PreparedHeatFlux.
			if(TraceDetails != null)
				Trace.WriteLineIf(TraceDetails.TraceVerbose, "Segment : " 
					+ "UpdatePortInletProperties" + " of "
				+ "Tube - " + TubeIndex.ToString() + ", "
				+ "Segment - " + Index.ToString());

			//Refrigerant flowrate in asi unit
			double T = 0, rho_Rin = 0, x_Rin = 0, cp_Rin = 0,
				mu_Rin = 0, k_Rin = 0, sigma_Rin = 0, rho_Air = 0;
			
			//To compute mRMassFlux in ASM
			mRMassFlux = System.Math.Abs(MassflowRate / mPortInputData.PortInfo.CalculatedPortCS); //SI

			double airBottomInT = 0;

			// With SolutionLiBr as secondary fluid, the air states are treated as moist air:
			// temperature comes from enthalpy and humidity ratio, then RH, dew point, cp and a
			// mass transfer coefficient follow.
			if (mSecondaryFluid == Refrigerant.SolutionLiBr)
			{
				// T = (h/1000 − 2501·W)/(1.006 + 1.805·W) + 273.15. For h 50000 and W 0.01 this
				// gives 24.99/1.02405 ≈ 24.40, about 297.55 K.
				mAirTopIn.T = (AirTopIn.h * 0.001 - 2501 * AirTopIn.HR) / (1.006 + 1.805
					* AirTopIn.HR) + 273.15;
				mAirBottomIn.T = (AirBottomIn.h * 0.001 - 2501 * AirBottomIn.HR) / (1.006 + 1.805
					* AirBottomIn.HR) + 273.15;

				mAirTopIn.RH = mAirProps.RH_TPW(mAirTopIn.T, mAirTopIn.P, mAirTopIn.HR, UnitSystem.SI);
				mAirBottomIn.RH = mAirProps.RH_TPW(mAirBottomIn.T, mAirBottomIn.P, mAirBottomIn.HR, UnitSystem.SI);

				mTdew_Top = mAirProps.Td_TPW(mAirTopIn.T, mAirTopIn.P, mAirTopIn.HR, UnitSystem.SI);
				mTdew_Bottom = mAirProps.Td_TPW(mAirBottomIn.T, mAirBottomIn.P, mAirBottomIn.HR, UnitSystem.SI);

				mCp_Top = mAirProps.Cp_TW(mAirTopIn.T, mAirTopIn.HR, UnitSystem.SI);
				mCp_Bottom = mAirProps.Cp_TW(mAirBottomIn.T, mAirBottomIn.HR, UnitSystem.SI);

				// Mass transfer coefficient = air coefficient / cp × mWaterMTCFactor (1 by
				// default). The dehumidification searches use it.
				mHDTop = AirTopIn.AHTC / mCp_Top * mWaterMTCFactor;
				mHDBottom = AirBottomIn.AHTC / mCp_Bottom * mWaterMTCFactor;
			}
			else
			{
				// Top side inlet properties.
				LibraryName currLibRef = mBRITERIOProps.Library;
				// Any other secondary fluid is flashed with the FluidProp library. The previous
				// library is restored in finally, even when a flash throws.
				mBRITERIOProps.Library = LibraryName.FluidProp;
				try
				{		
					double airTopIn_Rho = 0, x = 0, P_vap = 0, dummy = 0, dummy1 = 0,
						washTopIn_h = 0;
	
					mBRITERIOProps.PhFlash(AirTopIn.P, AirTopIn.h, ref washTopIn_h, ref airTopIn_Rho, 
						ref P_vap, ref dummy, ref dummy1, ref x, mSecondaryFluid);
					// The first ref output of PhFlash becomes the air temperature and is also
					// stored as that side's dew point.
					AirTopIn.T = washTopIn_h;

					//Water dewpoint temperature
					mTdew_Top = washTopIn_h;
					mCp_Top = (dummy1);

					//Bottom side inlet properties.
					double dummy3 = 0, dummy4 = 0;
					double temp1 = 0, temp2 = 0, dummy7 = 0;
	
					mBRITERIOProps.PhFlash( AirBottomIn.P, AirBottomIn.h, ref airBottomInT, 
						ref temp1, ref dummy3, ref dummy4, 
						ref dummy7, ref temp2, mSecondaryFluid);
					AirBottomIn.T = airBottomInT;

					mTdew_Bottom = airBottomInT;
					mCp_Bottom = dummy7;
				}
				catch(System.Exception e)
				{
					throw e;
				}
				finally
				{
					mBRITERIOProps.Library = currLibRef;
				}
			}

			// Ammonia-water stops here, after mRMassFlux and the air side. mRCp, mRrhoIn and
			// refHTCInputs keep their earlier values.
			if(mRefrigerant == Refrigerant.AmmoniaWater)
			{
				return;
			}

			if(BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
			{
				// no phase change for fluid this fluid..
				CalculatePTProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, mRInlet.T,
					ref x_Rin, ref rho_Rin, ref cp_Rin, ref mu_Rin, ref k_Rin, ref sigma_Rin);


				// Glycols and user fluids are treated as single-phase (inletPhase 1), and the
				// quality stored is whatever CalculatePTProperties returned, −1 for user fluids.
				mRInlet.q = x_Rin;
				mRrhoIn = rho_Rin;
				mRCp = cp_Rin;

				// Inlet to the segment phase
				refHTCInputs.Density = rho_Rin;
				refHTCInputs.SpecificHeat = cp_Rin;
				refHTCInputs.ThermalConductivity = k_Rin;
				refHTCInputs.Viscosity = mu_Rin;
				refHTCInputs.Temperature = mRInlet.T;
				inletPhase = 1;

				// Re = ṁ·Dh / (A·μ). For 0.001 kg/s, Dh 0.001, A 1e-6 and μ 1e-4 it is 10000.
				RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
						/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);
			}
			else if(mRefrigerant == Refrigerant.SolutionLiBr)
			{
				// A quality of 1.1 makes every later q ≥ 1 test treat this fluid as single-phase
				// vapour. Its properties come from the moist-air routine at 100% RH.
				mRInlet.q = 1.1;
				//no phase change for fluid this fluid..
				mAirProps.RH_TPW(mRInlet.T, mRInlet.P, mRInlet.X, UnitSystem.SI);
	
				double dummy = 0;
				mAirProps.all_TPRH(mRInlet.T, mRInlet.P, 100, UnitSystem.SI, ref dummy, ref dummy,
					ref rho_Air, ref cp_Rin, ref rho_Rin, ref k_Rin, ref mu_Rin);
	
				mRInlet.q = x_Rin = 1.1;
				mRrhoIn = rho_Rin;
				mRCp = cp_Rin;
	
				refHTCInputs.Density = mRrhoIn;
				refHTCInputs.SpecificHeat = cp_Rin;
				refHTCInputs.ThermalConductivity = k_Rin;
				refHTCInputs.Viscosity = mu_Rin;
				refHTCInputs.Temperature = mRInlet.T;
				inletPhase = 1;

				RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
					/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);
			}
			else
			{
				bool optimizeForParallelManifold = false;
				if(optimizeForParallelManifold && Index > 1)
				{
					T = mRInlet.T;
					rho_Rin = mRInlet.Density;
					x_Rin = mRInlet.q;
				}
				else
				{
					// Refrigerants are flashed from pressure and enthalpy to temperature, density
					// and quality, which then overwrite the inlet state.
					HXSegment.CalculatePhFlash(mBRITERIOProps, mRefrigerant, mPortInputData.PropertyLibraryName,
						mRInlet.P, mRInlet.h, ref T, ref rho_Rin, ref x_Rin);
					mRrhoIn = rho_Rin;
				}

				mRInlet.T = T;
				mRrhoIn = rho_Rin;
				mRInlet.q = x_Rin;

				refHTCInputs.Enthalpy = mRInlet.h;
				refHTCInputs.Density = mRrhoIn;
				refHTCInputs.Temperature = mRInlet.T;
				refHTCInputs.Pressure = mRInlet.P;
				refHTCInputs.Quality = mRInlet.q;
				refHTCInputs.Molar = mBRITERIOProps.MWRefprop(mRefrigerant);
          
				//=========== Macro channel calculation
				if (mRInlet.q >= 1 || mRInlet.q <= 0)
				{
					inletPhase = 1;
					try
					{
						// Single-phase inlet (quality ≤ 0 or ≥ 1). If either property call throws,
						// both are retried once in the other order, and a second failure
						// propagates.
						mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, 
							ref mu_Rin, ref k_Rin, mRefrigerant);
						cp_Rin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
					}
					catch(System.Exception)
					{
						cp_Rin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
						mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, 
							ref mu_Rin, ref k_Rin, mRefrigerant);
					}
					mRCp = cp_Rin;
					refHTCInputs.SpecificHeat = mRCp;
					refHTCInputs.ThermalConductivity = k_Rin;
					refHTCInputs.Viscosity = mu_Rin;
					// This Reynolds number uses PortDh, while the glycol, SolutionLiBr and
					// two-phase branches use CalculatedPortDh.
					RRe = MassflowRate * mPortInputData.PortInfo.PortDh
							/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);

					//Refrigerant HTC using Dittus-Boelter if either lo or vapor Htc correlation needs Twall
					if (this.RVHTC_NeedsTWall || this.RLHTC_NeedsTWall)
						mRLocalHTC = RLHTCCorrelations.DittusBoelter(refHTCInputs);
				}
				else
				{
					// Two-phase inlet: saturated properties fill refHTCInputs, liquid values stand
					// in for the generic viscosity, cp and conductivity, and the latent heat is hg
					// − hf at inlet pressure.
					inletPhase = 2;
					double LP;
					HXSegment.FillTwoPhaseDPProperties(this.mBRITERIOProps, this.mRefrigerant, 
						mRInlet.P, refHTCInputs);
					refHTCInputs.LatentHeat = mBRITERIOProps.hgP(mRInlet.P, mRefrigerant)
						- mBRITERIOProps.hfP(mRInlet.P, mRefrigerant);
					refHTCInputs.Viscosity = refHTCInputs.LiquidViscosity;
					refHTCInputs.SpecificHeat = refHTCInputs.LiquidSpecificHeat;
					refHTCInputs.ThermalConductivity = refHTCInputs.LiquidConductivity;

					// Mixture viscosity is the quality-weighted harmonic mean. For x 0.5, μv 1e-5
					// and μl 2e-4 it is 1/(50000 + 2500) ≈ 1.9e-5.
					LP = 1 / (mRInlet.q / refHTCInputs.VaporViscosity 
						+ (1 - mRInlet.q) / refHTCInputs.LiquidViscosity);
					RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
						/ (mPortInputData.PortInfo.CalculatedPortCS * LP);
					// Seeds HeatLoad with a single-phase estimate. This also overwrites
					// mRLocalHTC, mRCp and the wall node results.
					HeatLoad = this.PreparedHeatFlux(RInlet.T);
				}
			}
		}

		/// <summary>
		/// Refrigerant-side half of UpdatePortInletProperties: the same branches, but air
		/// temperatures, cp, dew points and mass transfer coefficients are not touched. They keep
		/// the values from an earlier update.
		/// </summary>
		protected void UpdateRefSidePortInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
		{
			if(TraceDetails != null)
				Trace.WriteLineIf(TraceDetails.TraceVerbose, "Segment : " 
					+ "UpdatePortInletProperties" + " of "
					+ "Tube - " + TubeIndex.ToString() + ", "
					+ "Segment - " + Index.ToString());


			//Refrigerant flowrate in asi unit
			double T = 0;
			double rho_Rin = 0;
			double x_Rin = 0;
			double cp_Rin = 0;
			double mu_Rin = 0;
			double k_Rin = 0;
			double sigma_Rin = 0;
			double rho_Air = 0;
			


			//To compute mRMassFlux in ASM
			mRMassFlux = System.Math.Abs(MassflowRate / mPortInputData.PortInfo.CalculatedPortCS); //SI

			if(mRefrigerant == Refrigerant.AmmoniaWater)
			{
				return;
			}

			if(BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
			{
				// no phase change for fluid this fluid..
				CalculatePTProperties(mBRITERIOProps, mRefrigerant, mRInlet.P, mRInlet.T,
					ref x_Rin, ref rho_Rin, ref cp_Rin, ref mu_Rin, ref k_Rin, ref sigma_Rin);

				mRInlet.q = x_Rin;
				mRrhoIn = rho_Rin;
				mRCp = cp_Rin;

				// Inlet to the segment phase
				refHTCInputs.Density = rho_Rin;
				refHTCInputs.SpecificHeat = cp_Rin;
				refHTCInputs.ThermalConductivity = k_Rin;
				refHTCInputs.Viscosity = mu_Rin;
				refHTCInputs.Temperature = mRInlet.T;
				inletPhase = 1;

				RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
						/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);
			}
		
			else if(mRefrigerant == Refrigerant.SolutionLiBr)
			{
				mRInlet.q = 1.1;
				//no phase change for fluid this fluid..
				mAirProps.RH_TPW(mRInlet.T, mRInlet.P, mRInlet.X, UnitSystem.SI);
	
				double dummy = 0;
				mAirProps.all_TPRH(mRInlet.T, mRInlet.P, 100, UnitSystem.SI, ref dummy, 
					ref dummy, ref rho_Air, ref cp_Rin, ref rho_Rin, ref k_Rin, ref mu_Rin);
	
				mRInlet.q = x_Rin = 1.1;
				mRrhoIn = rho_Rin;
				mRCp = cp_Rin;
	
				refHTCInputs.Density = mRrhoIn;
				refHTCInputs.SpecificHeat = cp_Rin;
				refHTCInputs.ThermalConductivity = k_Rin;
				refHTCInputs.Viscosity = mu_Rin;
				refHTCInputs.Temperature = mRInlet.T;
				inletPhase = 1;

				RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
					/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);
			}
			else
			{
				bool optimizeForParallelManifold = false;
				if(optimizeForParallelManifold && Index > 1)
				{
					T = mRInlet.T;
					rho_Rin = mRInlet.Density;
					x_Rin = mRInlet.q;
				}
				else
				{
					HXSegment.CalculatePhFlash(mBRITERIOProps, mRefrigerant, mPortInputData.PropertyLibraryName,
						mRInlet.P, mRInlet.h, ref T, ref rho_Rin, ref x_Rin);
					mRrhoIn = rho_Rin;
				}

				mRInlet.T = T;
				mRrhoIn = rho_Rin;
				mRInlet.q = x_Rin;

				refHTCInputs.Enthalpy = mRInlet.h;
				refHTCInputs.Density = mRrhoIn;
				refHTCInputs.Temperature = mRInlet.T;
				refHTCInputs.Pressure = mRInlet.P;
				refHTCInputs.Quality = mRInlet.q;
				refHTCInputs.Molar = mBRITERIOProps.MWRefprop(mRefrigerant);
          
				//=========== Macro channel calculation
				if (mRInlet.q >= 1 || mRInlet.q <= 0)
				{
					inletPhase = 1;
					try
					{
						mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, 
							ref mu_Rin, ref k_Rin, mRefrigerant);
						cp_Rin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
					}
					catch(System.Exception)
					{
						cp_Rin = mBRITERIOProps.CpTrho(mRInlet.T, mRrhoIn, mRefrigerant);
						mBRITERIOProps.TransTrho(mRInlet.T, mRrhoIn, 
							ref mu_Rin, ref k_Rin, mRefrigerant);
					}
					mRCp = cp_Rin;
					refHTCInputs.SpecificHeat = mRCp;
					refHTCInputs.ThermalConductivity = k_Rin;
					refHTCInputs.Viscosity = mu_Rin;
					RRe = MassflowRate * mPortInputData.PortInfo.PortDh
							/ (mPortInputData.PortInfo.CalculatedPortCS * mu_Rin);

					//Refrigerant HTC using Dittus-Boelter if either lo or vapor Htc correlation needs Twall
					if (this.RVHTC_NeedsTWall || this.RLHTC_NeedsTWall)
						mRLocalHTC = RLHTCCorrelations.DittusBoelter(refHTCInputs);
				}
				else
				{
					inletPhase = 2;
					double LP;
					HXSegment.FillTwoPhaseDPProperties(this.mBRITERIOProps, this.mRefrigerant, 
						mRInlet.P, refHTCInputs);
					refHTCInputs.LatentHeat = mBRITERIOProps.hgP(mRInlet.P, mRefrigerant)
						- mBRITERIOProps.hfP(mRInlet.P, mRefrigerant);
					refHTCInputs.Viscosity = refHTCInputs.LiquidViscosity;
					refHTCInputs.SpecificHeat = refHTCInputs.LiquidSpecificHeat;
					refHTCInputs.ThermalConductivity = refHTCInputs.LiquidConductivity;

					LP = 1 / (mRInlet.q / refHTCInputs.VaporViscosity 
						+ (1 - mRInlet.q) / refHTCInputs.LiquidViscosity);
					RRe = MassflowRate * mPortInputData.PortInfo.CalculatedPortDh
						/ (mPortInputData.PortInfo.CalculatedPortCS * LP);
					HeatLoad = this.PreparedHeatFlux(RInlet.T);
				}
			}
		}

		/// <summary>
		/// Update outlet port properties given mROutlet.h and mROutlet.P.
		/// User is responsible for correcting mROutlet.P for the pressure drop.
		/// </summary>
		protected void UpdateOutletProperties()
		{
			double[] dummyoutput = new double[5];
			double temp1, tpp, mu, cp1;

			temp1 = 0; tpp = 0;
			mu = 0; cp1 = 0;

			if(mRefrigerant != Refrigerant.AmmoniaWater)
			{
				//Glycol and User refrigerant do not change phase
				if(BRITERIOProps.IsGlycol(mRefrigerant)
					|| BRITERIOProps.IsUserRefrigerant(mRefrigerant)
					|| HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
				{
					// Fluids that do not change phase get quality −1, and their outlet temperature
					// is not recomputed here.
					this.ROutlet.q = -1;
				}
				else 
				{
					// Outlet Temperature and quality
					try
					{
						// Other fluids are flashed from outlet pressure and enthalpy to
						// temperature and quality.
						mBRITERIOProps.PhFlashCp(mROutlet.P, mROutlet.h, 
							ref temp1, ref cp1, ref tpp, ref mu, mRefrigerant);
					}
					catch(MELTEREN.Fluids.BRITERIOPropsException ee)
					{
						if(TraceDetails != null)
							System.Diagnostics.Trace.WriteIf(
								TraceDetails.TraceError, 
								ee.Message + System.Environment.NewLine + ee.GetDetailedMessage());
						// The property exception is traced when TraceDetails is set, then rethrown
						// with "throw;", which keeps its original stack.
						throw;
					}
					mROutlet.q = tpp;
					mROutlet.T = temp1;
				}
			}

			// Without condensation, the humidity ratio is unchanged and enthalpy moves by cp ×
			// temperature change; a 5 K drop at cp 1006 lowers h by 5030.
			AirTopOut.HR = AirTopIn.HR;
			AirBottomOut.HR = AirBottomIn.HR;
			AirTopOut.h =  AirTopIn.h - (AirTopIn.T - AirTopOut.T) * this.mCp_Top;   
			AirBottomOut.h = AirBottomIn.h - (AirBottomIn.T - AirBottomOut.T) * this.mCp_Bottom; 

			if(this.mSecondaryFluid == Refrigerant.SolutionLiBr)
			{
				AirTopOut.RH = mAirProps.RH_TPW(AirTopOut.T, AirTopIn.P, AirTopOut.HR, UnitSystem.SI);
				AirBottomOut.RH = mAirProps.RH_TPW(AirBottomOut.T, AirBottomIn.P, AirBottomOut.HR, UnitSystem.SI);
			}

			else
			{
				// Relative humidity is computed only for the SolutionLiBr secondary fluid; other
				// secondary fluids get 0.
				AirTopOut.RH = 0;
				AirBottomOut.RH = 0;
			}

			//Start to compute humidity

			this.LatentHeatLoad = 0;
			// Defaults: all heat is sensible and there is no condensate, unless the search below
			// replaces them.
			SensibleHeatLoad = HeatLoad;

			this.Condensate = 0;
			this.CondensateTop = 0;
			this.CondensateBottom = 0;

			// calculatelatent is fixed to true, so the direct calculation in the else branch is
			// the one that runs.
			bool calculatelatent = true;
			if (calculatelatent == false)
			{
				this.Dehumidification();
				if (PortHasCondensate && !BothSideHasCondensate)
				{
					double TNode = T_N;
					double SNode = T_S;
					if (TNode < mTdew_Top - 1 && SNode < mTdew_Bottom - 1)
					{
						this.Dehumidification();
						return;
					}
				}
			}
			else
			{
				// Other direct calculation
				this.GetUA();
				
				// oneoverUAFlag is the refrigerant-side resistance 1/UAIn, and the wall estimate
				// is heat × resistance + mean refrigerant temperature. For 100 W, UAIn 20 W/K and
				// 280/282 K it is 5 + 281 = 286 K.
				double oneoverUAFlag = 1 / this.mUAIn;
				double UAFLagInc = HeatLoad * oneoverUAFlag + 0.5 
					* (this.RInlet.T + this.ROutlet.T);

				double TotalAirMdot = AirTopIn.MassFlowRateAir + AirBottomIn.MassFlowRateAir;


				double newh, hairintotal, hdm;
				// Mass-weighted mixed inlet enthalpy of the two air streams.
				newh = AirTopIn.h * AirTopIn.MassFlowRateAir + AirBottomIn.h * AirBottomIn.MassFlowRateAir;
				hairintotal = newh / TotalAirMdot;
				double TotalAirMdotDry = AirTopIn.MassFlowRateAirDry + AirBottomIn.MassFlowRateAirDry;
				// Humidity ratio from wet and dry flows, total/dry − 1: 1.01 kg/s wet over 1.0 dry
				// gives 0.01.
				hdm = TotalAirMdot / TotalAirMdotDry - 1;
				// Mixed air temperature from the mixed enthalpy and humidity ratio, using the same
				// form as the inlet update.
				double Taapp = 273.15 + (hairintotal / 1000 -
				2501 * hdm) / (1.006 + 1.805 * hdm);


				double Twerr1 = 0, Twerr2 = 0, gold1 = 0, gold2 = 0, gold3 = 0, gold4 = 0, goldNew = 0;
				// 2 − (1 + √5)/2 ≈ 0.382, the golden-section step.
				double goldratio = 2 - (1+System.Math.Sqrt(5)) / 2;
				int ierr = 0;
				double VA56 = 0;

				// Total finned area of both sides. Together with the mean mass transfer
				// coefficient and mean fin effectiveness it forms VA56 = hD·A·η / ṁair, the
				// transfer number of the enthalpy model.
				double netTAreaArea = mPortInputData.TopFinRatio * this.mPortApTop
					+ mPortInputData.BottomFinRatio * this.mPortApBottom;
				double rcpA51 = 0.5 * (mHDTop + mHDBottom);
				double etatotal = 0.5 * (AirTopIn.FinEffectiveness + AirBottomIn.FinEffectiveness);

				// Golden section search on the wall temperature
				if (UAFLagInc < this.mTdew_Top - 1 
					& this.mSecondaryFluid == Refrigerant.SolutionLiBr)
				{
					// The search runs only for the SolutionLiBr secondary fluid, and only when the
					// wall estimate is more than 1 K below the top dew point. Only
					// NoWaterRetention has a case; otherwise the defaults above stand.
					switch(mDehumidificationMethod)
					{
						case DehumidificationMethod.NoWaterRetention:
						{
							try
							{
								VA56 = rcpA51 * netTAreaArea * etatotal / TotalAirMdot;
								ierr = 0;
								// The bracket runs from the wall estimate up to the top dew point,
								// with probes at 38.2% and 61.8% of the way.
								gold1 = UAFLagInc;
								gold2 = this.mTdew_Top;
								gold3 = gold1 + goldratio * (gold2 - gold1);
								Twerr1 = Twres(gold3, hairintotal, RInlet.h, RInlet.T,
									ROutlet.P, TotalAirMdot, MassflowRate, this.mNH3MassFraction,
									VA56, oneoverUAFlag);
								gold4 = gold1 + (1 - goldratio) * (gold2 - gold1);
								Twerr2 = Twres(gold4, hairintotal, RInlet.h, RInlet.T,
									ROutlet.P, TotalAirMdot, MassflowRate, this.mNH3MassFraction,
									VA56, oneoverUAFlag);
								do
								{
									ierr = ierr + 1;
									// The probe with the larger residual moves its end of the
									// bracket inward. The loop stops once either residual is at
									// most DeHumError (0.1 K), or after 101 passes.
									if (Twerr1 >= Twerr2)
									{
										goldNew = gold3 + (1 - goldratio) * (gold2 - gold3);
										gold1 = gold3;
										gold3 = gold4;
										Twerr1 = Twerr2;
										gold4 = goldNew;
										Twerr2 = Twres(gold4, hairintotal, RInlet.h, RInlet.T,
											ROutlet.P, TotalAirMdot, MassflowRate, this.mNH3MassFraction,
											VA56, oneoverUAFlag);
									}
									else
									{
										goldNew = gold1 + goldratio * (gold4 - gold1);
										gold2 = gold4;
										gold4 = gold3;
										Twerr2 = Twerr1;
										gold3 = goldNew;
										Twerr1 = Twres(gold3, hairintotal, RInlet.h, RInlet.T,
											ROutlet.P, TotalAirMdot, MassflowRate, this.mNH3MassFraction,
											VA56, oneoverUAFlag);
									}
								} while ((Twerr1 > DeHumError) & (Twerr2 > DeHumError) & (ierr <= 100));
							}
							catch(System.Exception e)
							{
								// Any failure in the search is rethrown with the port position and
								// the original exception as inner exception.
								throw new System.ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), e);
							}

							// Takes the probe that met the tolerance, or else the midpoint of the
							// two probes.
							if (Twerr1 <= DeHumError)
								UAFLagInc = gold3;
							else
							{
								if (Twerr2 <= DeHumError)
									UAFLagInc = gold4;
								else
									UAFLagInc = 0.5 * (gold3 + gold4);
							}

							// saturated air at the wall temperature
							dummyoutput[0] = UAFLagInc - 273.15;
							// This property call takes metric inputs: wall temperature in °C,
							// pressure divided by 1000, and 100% RH. The enthalpy it returns is
							// scaled by 1000 below.
							dummyoutput[2] = 100;
							dummyoutput[1] = AirTopIn.P / 1000;
							double WaterRatioWall = mAirProps.W_TPRH(dummyoutput[0], dummyoutput[1],
								dummyoutput[2], UnitSystem.Metric);
							double hWallKJ = mAirProps.h_TW(dummyoutput[0], WaterRatioWall, UnitSystem.Metric);
							double hWall = hWallKJ * 1000;
							double HumidRatioWall = WaterRatioWall;

							// Air outlet enthalpy from the same trapezoidal balance as the Dehum
							// methods, using the mixed inlet and VA56.
							double hAirOut = ((1 - 0.5 * VA56) * hairintotal
								+ VA56 * hWall) / (1 + 0.5 * VA56);

							// Heat load is the air enthalpy drop, and it then shifts the
							// refrigerant outlet enthalpy by heat / flow.
							HeatLoad = TotalAirMdot * (hairintotal - hAirOut);

							this.ROutlet.h = HeatLoad / MassflowRate + this.RInlet.h;
        
							if(mRefrigerant != Refrigerant.AmmoniaWater)
							{
								if(BRITERIOProps.IsGlycol(mRefrigerant)
									|| HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
								{
									// Glycols and single-phase non-library fluids get their
									// temperature from cp; the other fluids are flashed at outlet
									// pressure.
									this.ROutlet.T = this.RInlet.T
										+ HeatLoad / (MassflowRate * this.mRCp);
									ROutlet.q = -1;
								}
								else
								{
									mBRITERIOProps.PhFlashCp(ROutlet.P, ROutlet.h, ref temp1,
										ref cp1, ref tpp, ref mu, mRefrigerant);
									ROutlet.T = temp1;
									ROutlet.q = tpp;
								}
							}

							// Outlet humidity ratio uses the same weighting toward the saturated
							// wall humidity. Condensate = total air flow × humidity ratio drop.
							double HRAirOut = ((1 - 0.5 * VA56) * hdm
								+ VA56 * HumidRatioWall) / (1 + 0.5 * VA56);
							this.Condensate = TotalAirMdot * (hdm - HRAirOut);

							double hfgWater = 0;
							// Below 273.16 K the latent heat comes from the sub-zero water
							// routine; above it, it is hg − hf of water at the wall temperature.
							if (UAFLagInc < 273.16)
								hfgWater = mBRITERIOProps.hfgWaterSubZero(UAFLagInc);
							else
								hfgWater = mBRITERIOProps.hgT(UAFLagInc, Refrigerant.Water) 
									- mBRITERIOProps.hfT(UAFLagInc, Refrigerant.Water);
							this.LatentHeatLoad = this.Condensate * hfgWater;
							this.SensibleHeatLoad = HeatLoad - this.LatentHeatLoad;
							double cpAirAvg = 0.5 * (this.mCp_Top + mCp_Bottom);
							// The mixed air temperature drops by the sensible share only: ΔT =
							// sensible / (ṁair·mean cp).
							double Tain = Taapp - this.SensibleHeatLoad / (TotalAirMdot * cpAirAvg);

							// Both air outlets receive the same mixed state.
							AirTopOut.h = hAirOut;
							AirTopOut.HR = HRAirOut;
							AirTopOut.T = Tain;

							AirBottomOut.h = hAirOut;
							AirBottomOut.HR = HRAirOut;
							AirBottomOut.T = Tain;

							AirTopOut.RH = mAirProps.RH_TPW(AirTopOut.T, AirTopIn.P, AirTopOut.HR, UnitSystem.SI);
							AirBottomOut.RH = mAirProps.RH_TPW(AirBottomOut.T, AirBottomIn.P, AirBottomOut.HR, UnitSystem.SI);

							break;
						}// End golden
					}//End Switch
				}
			}
		}



		/// <summary>
		/// Wall temperature residual used by the golden section search.
		/// </summary>
		protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2,
			double MFR_air2, double rMassFlowRate2,double NH3massfrac2, double C1_2, double OutWallR2)
		{
			// Residual of a wall temperature guess for UpdateOutletProperties. From the guess it
			// finds the air heat, the refrigerant outlet state and a new wall estimate, then
			// returns the gap between estimate and guess.
			double Hout2 = 0;
			double[] hairout = new double[3];
			double[] LNUout = new double[15];

			try
			{
				// Air side - guessing water temperature
				double hTw = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBRITERIOProps, this.mAirProps,
					this.mSecondaryFluid, this.AirTopIn.P, Twguess, 100); // hTw
				// Air outlet enthalpy from the same trapezoidal balance, and q37 is the resulting
				// total air heat.
				double hairout1 = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * hTw) / (1 + 0.5 * C1_2);
				double q37 = MFR_air2 * (hairin2 - hairout1);  //total heat 
				Hout2 = q37 / rMassFlowRate2 + hin2;

				double Tout;
				if (mRefrigerant == Refrigerant.AmmoniaWater)
				{
					hairout[0] = Hout2 / 1000;
					hairout[1] = Pout2 / 100000;
					hairout[2] = NH3massfrac2;
					Tout = LNUout[CEEEAWMIX.BulkT];
				}
				else if (BRITERIOProps.IsGlycol(mRefrigerant) 
					|| HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
				{
					// Glycol and single-phase outlet T = inlet T + q/(ṁ·cp).
					Tout = Tin2 + q37 / (rMassFlowRate2 * this.mRCp);
				}
				else
				{
					Tout = HXFluidPropertiesHelper.TPh(this.mBRITERIOProps, 
						ROutlet.P, Hout2, mRefrigerant);
				}

				// New wall estimate = resistance × heat + mean refrigerant temperature. For 0.05
				// K/W, 100 W and 278/282 K it is 285 K, so a guess of 280 K has residual 5.
				double zbar3 = OutWallR2 * q37 + 0.5 * (Tin2 + Tout);
				return System.Math.Abs(zbar3 - Twguess);
			}
			catch(System.Exception)
			{
				throw new System.ApplicationException(FormatErrorMessage("Unexpected error in Twres"));
			}
		}

		/// <summary>
		/// Flags the condensing sides from T_N and T_S. For the SolutionLiBr secondary fluid, it
		/// then runs a golden search per condensing side on that side's wall temperature, with each
		/// probe re-solving the whole port through Dehum_1ph or Dehum_2ph, and finally recomputes
		/// air outlets, heat load, refrigerant outlet and condensate.
		/// </summary>
		protected void Dehumidification()
		{
			double TRefOut = 0, cpRefOut = 0, qRefOut = 0, muRefOut = 0;

			// comparing wall side node temperatures with the dew point
			double T_top_SDE_NODE = this.T_N;
			double T_bottom_SDE_NODE = this.T_S;

			// A side condenses when its wall node is more than 1 K below its dew point. For T_N
			// 283 K and a dew point of 285 K, 283 < 284, so the top condenses.
			double temp9 = mTdew_Top - 1;
			if (T_top_SDE_NODE < temp9)
				TopHasCondensate = true;
			else
				TopHasCondensate = false;
			double temp10 = mTdew_Bottom - 1;

			if (T_bottom_SDE_NODE < temp10)
				BottomHasCondensate = true;
			else
				BottomHasCondensate = false;
			BothSideHasCondensate = false;
			PortHasCondensate = false;
			// if both are condensing or if either one is condensing
			if ((TopHasCondensate == true) || (BottomHasCondensate == true))
			{
				PortHasCondensate = true;
				if ((TopHasCondensate == true) && (BottomHasCondensate == true))
					BothSideHasCondensate = true;
				else
					BothSideHasCondensate = false;
			}
			else
			{
				// Neither side condenses: both flags are cleared and nothing else changes.
				PortHasCondensate = false;
				return;
			}

			double StopDF2 = 0, StopDF3 = 0;
			double topLow = 0, topHigh = 0, topGuess1 = 0, topGuess2 = 0, goldTop = 0;
			double PI5 = 2 - (1 + System.Math.Sqrt(5)) / 2;
			double StopDB2 = 0, StopDB3 = 0;
			double bottomLow = 0, bottomHigh = 0, bottomGuess1 = 0, bottomGuess2 = 0, goldBottom = 0;
			double betak = 0;
			double hh = 0;
			int ierr = 0;
			int ierr2 = 0;

			// Side heats are seeded from the current air inlet and outlet enthalpies. A Dehum
			// solve uses this stored value for a condensing side that it is not searching.
			mTempQTop = AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h);
			mTempQBottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);
			// Air air fin
			double cAp = mPortInputData.TopFinRatio * mPortApTop;
			double cAp2 = mPortInputData.BottomFinRatio * mPortApBottom;
			double TempOutTop = 0;
			double TempOutBottom = 0;
			double ERRE = 0;
			// Tolerance on the relative difference between the top and bottom searches'
			// refrigerant outlet enthalpies in the outer loop.
			double w3rez = 0.0001;

			double[] refFlow = new double[7];
			// Inputs for the Dehum solves: full length, inlet temperatures and enthalpy, and in
			// [4] the flux |HeatLoad| / (2·mPortAi). Dehum_2ph turns that flux back into a first
			// heat guess.
			refFlow[0] = 1;
			refFlow[1] = AirTopIn.T;
			refFlow[2] = RInlet.T;
			refFlow[3] = RInlet.h;
			refFlow[5] = AirBottomIn.T;
			refFlow[4] = System.Math.Abs(HeatLoad) / (2 * mPortAi);

			if ((PortHasCondensate == true) && (this.mSecondaryFluid == Refrigerant.SolutionLiBr))
			{
				switch(mDehumidificationMethod)
				{
					case DehumidificationMethod.NoWaterRetention:
					{
						try
						{
							// The outer loop runs the top search, then the bottom search, and
							// repeats until both agree within 1e-4 relative or 101 passes are
							// done. With only one condensing side ERRE is 0, so a single pass is
							// made.
							ierr2 = 0;
							do
							{
								ierr2 = ierr2 + 1;
								if (TopHasCondensate == true)
								{
									// betak = hD·fin area·fin effectiveness / air flow, the
									// transfer number passed to the Dehum methods as C1_2.
									betak = mHDTop * cAp * AirTopIn.FinEffectiveness / AirTopIn.MassFlowRateAir;
									ierr = 0;

									// The search range runs from the refrigerant inlet temperature
									// up to the top dew point.
									topLow = RInlet.T;
									topHigh = mTdew_Top;
									topGuess1 = topLow + PI5 * (topHigh - topLow);

									// Single-phase inlets use Dehum_1ph and two-phase inlets use
									// Dehum_2ph. Each call overwrites T_N, T_S and the side heats.
									if (mRInlet.q >= 1 || mRInlet.q <= 0)
										Dehum_1ph(refFlow, topGuess1, betak, true, TopHasCondensate,
											BottomHasCondensate, ref StopDF2, ref TempOutTop);
									else
										Dehum_2ph(refFlow, topGuess1, betak, true, TopHasCondensate,
											BottomHasCondensate, ref StopDF2, ref TempOutTop);

									topGuess2 = topLow + (1 - PI5) * (topHigh - topLow);

									if (mRInlet.q >= 1 || mRInlet.q <= 0)
										Dehum_1ph(refFlow, topGuess2, betak, true, 
											TopHasCondensate, BottomHasCondensate, ref StopDF3, ref TempOutTop);
									else
										Dehum_2ph(refFlow, topGuess2, betak, true, 
											TopHasCondensate, BottomHasCondensate, ref StopDF3, ref TempOutTop);

									do
									{
										ierr = ierr + 1;
										// Same golden-section update as GoldSat: the larger
										// residual shrinks its end, stopping at 0.1 K or after 101
										// passes. The counter ierr is reset before each side.
										if (StopDF2 >= StopDF3)
										{
											goldTop = topGuess1 + (1 - PI5) * (topHigh - topGuess1);
											topLow = topGuess1;
											topGuess1 = topGuess2;
											StopDF2 = StopDF3;
											topGuess2 = goldTop;

											if (mRInlet.q >= 1 || mRInlet.q <= 0)
												Dehum_1ph(refFlow, topGuess2, betak, true,
													TopHasCondensate, BottomHasCondensate, 
													ref StopDF3, ref TempOutTop);
											else
												Dehum_2ph(refFlow, topGuess2, betak, true, 
													TopHasCondensate, BottomHasCondensate, 
													ref StopDF3, ref TempOutTop);
										}
										else
										{
											goldTop = topLow + PI5 * (topGuess2 - topLow);
											topHigh = topGuess2;
											topGuess2 = topGuess1;
											StopDF3 = StopDF2;
											topGuess1 = goldTop;

											if (mRInlet.q >= 1 || mRInlet.q <= 0)
												Dehum_1ph(refFlow, topGuess1, betak, true, TopHasCondensate,
													BottomHasCondensate, ref StopDF2, ref TempOutTop);
											else
												Dehum_2ph(refFlow, topGuess1, betak, true, TopHasCondensate,
													BottomHasCondensate, ref StopDF2, ref TempOutTop);
										}
									} while ((StopDF2 > DeHumError)
										& (StopDF3 > DeHumError) & (ierr <= 100));
								}

								if (BottomHasCondensate == true)
								{
									// hh is the bottom side's transfer number, built the same way
									// as betak.
									hh = this.mHDBottom * cAp2 * AirBottomIn.FinEffectiveness
										/ AirBottomIn.MassFlowRateAir;
									ierr = 0;

									bottomLow = RInlet.T;
									bottomHigh = mTdew_Bottom;
									bottomGuess1 = bottomLow + PI5 * (bottomHigh - bottomLow);

									if (mRInlet.q >= 1 || mRInlet.q <= 0)
										Dehum_1ph(refFlow, bottomGuess1, hh, false, TopHasCondensate,
											BottomHasCondensate, ref StopDB2, ref TempOutBottom);
									else
										Dehum_2ph(refFlow, bottomGuess1, hh, false, TopHasCondensate,
											BottomHasCondensate, ref StopDB2, ref TempOutBottom);

									bottomGuess2 = bottomLow + (1 - PI5) * (bottomHigh - bottomLow);

									if (mRInlet.q >= 1 || mRInlet.q <= 0)
										Dehum_1ph(refFlow, bottomGuess2, hh, false, TopHasCondensate,
											BottomHasCondensate, ref StopDB3, ref TempOutBottom);
									else
										Dehum_2ph(refFlow, bottomGuess2, hh, false, TopHasCondensate,
											BottomHasCondensate, ref StopDB3, ref TempOutBottom);

									do
									{
										ierr = ierr + 1;
										if (StopDB2 >= StopDB3)
										{
											goldBottom = bottomGuess1 + (1 - PI5) * (bottomHigh - bottomGuess1);
											bottomLow = bottomGuess1;
											bottomGuess1 = bottomGuess2;
											StopDB2 = StopDB3;
											bottomGuess2 = goldBottom;

											if (mRInlet.q >= 1 || mRInlet.q <= 0)
												Dehum_1ph(refFlow, bottomGuess2, hh, false,
													TopHasCondensate, BottomHasCondensate,
													ref StopDB3, ref TempOutBottom);
											else
												Dehum_2ph(refFlow, bottomGuess2, hh, false, 
													TopHasCondensate, BottomHasCondensate,
													ref StopDB3, ref TempOutBottom);
										}
										else
										{
											goldBottom = bottomLow + PI5 * (bottomGuess2 - bottomLow);
											bottomHigh = bottomGuess2;
											bottomGuess2 = bottomGuess1;
											StopDB3 = StopDB2;
											bottomGuess1 = goldBottom;

											if (mRInlet.q >= 1 || mRInlet.q <= 0)
												Dehum_1ph(refFlow, bottomGuess1, hh, false, TopHasCondensate,
													BottomHasCondensate, ref StopDB2, ref TempOutBottom);
											else
												Dehum_2ph(refFlow, bottomGuess1, hh, false, TopHasCondensate,
													BottomHasCondensate, ref StopDB2, ref TempOutBottom);
										}
									} while ((StopDB2 > DeHumError) & (StopDB3 > DeHumError) & (ierr <= 100));
								}

								if (BothSideHasCondensate == true)
									ERRE = System.Math.Abs(TempOutTop - TempOutBottom) / TempOutTop;
								else
									ERRE = 0;
							} while ((ERRE > w3rez) & (ierr2 <= 100));
						}
						catch(System.Exception e)
						{
							throw new System.ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), e);
						}

						double HumidRatioOut, hhhhhh99;

						// If both sides were flagged and both ended above their dew points, the
						// method returns without changing the air or refrigerant outlets.
						if (TopHasCondensate == true && T_N > mTdew_Top
							&& BottomHasCondensate == true && T_S > mTdew_Bottom)
							return;

						// If either flagged side ended above its dew point, a recursive call
						// re-evaluates the flags. The outputs below are then computed again with
						// whatever flags that call left.
						if (TopHasCondensate == true && T_N > mTdew_Top
							|| BottomHasCondensate == true && T_S > mTdew_Bottom)
							Dehumidification();

						if (TopHasCondensate == true)
						{
							T_top_SDE_NODE = T_N;
							// A condensing side's outlet moves toward saturated air at its wall
							// node temperature, using the same trapezoidal weight for enthalpy and
							// humidity ratio.
							HumidRatioOut = mAirProps.W_TPRH(T_top_SDE_NODE, AirTopIn.P, 100, UnitSystem.SI);
							hhhhhh99 = mAirProps.h_TW(T_top_SDE_NODE, HumidRatioOut, UnitSystem.SI);

							AirTopOut.h = ((1 - 0.5 * betak) * AirTopIn.h + betak * hhhhhh99)
								/ (1 + 0.5 * betak);
							AirTopOut.HR = ((1 - 0.5 * betak) * AirTopIn.HR + betak * HumidRatioOut)
								/ (1 + 0.5 * betak);
						}
						else
						{
							// A non-condensing side gets the sensible-only update, as in
							// UpdateOutletProperties.
							AirTopOut.HR = AirTopIn.HR;
							AirTopOut.h = AirTopIn.h -  
								(AirTopIn.T - AirTopOut.T) * this.mCp_Top;
							if(this.mSecondaryFluid == Refrigerant.SolutionLiBr)
							{
								AirTopOut.RH = mAirProps.RH_TPW(AirTopOut.T, AirTopIn.P, 
									AirTopOut.HR, UnitSystem.SI);
							}
							else
							{
								AirTopOut.RH = 0;
							}
						}

						//bottomSide
						if (BottomHasCondensate == true)
						{
							T_bottom_SDE_NODE = T_S;
							HumidRatioOut = mAirProps.W_TPRH(T_bottom_SDE_NODE, AirBottomIn.P, 100, UnitSystem.SI);
							hhhhhh99 = mAirProps.h_TW(T_bottom_SDE_NODE, HumidRatioOut, UnitSystem.SI);

							AirBottomOut.h = ((1 - 0.5 * hh) * AirBottomIn.h + hh * hhhhhh99)
								/ (1 + 0.5 * hh);
							AirBottomOut.HR = ((1 - 0.5 * hh) * AirBottomIn.HR + hh * HumidRatioOut)
								/ (1 + 0.5 * hh);
						}
						else
						{
							AirBottomOut.HR = AirBottomIn.HR;
							AirBottomOut.h = AirBottomIn.h - 
								(AirBottomIn.T - AirBottomOut.T) * this.mCp_Bottom;

							if(this.mSecondaryFluid == Refrigerant.SolutionLiBr)
							{
								AirBottomOut.RH = mAirProps.RH_TPW(
									AirBottomOut.T, AirBottomIn.P, AirBottomOut.HR, UnitSystem.SI);
							}
							else
							{
								AirBottomOut.RH = 0;
							}
						}

						// Heat load = fin heat results + the enthalpy drops of both air streams,
						// and it then sets the refrigerant outlet enthalpy.
						HeatLoad = this.QFinTop + this.QFinBottom
							+ AirTopIn.MassFlowRateAir * (AirTopIn.h - AirTopOut.h)
							+ AirBottomIn.MassFlowRateAir * (AirBottomIn.h - AirBottomOut.h);  


						this.ROutlet.h = HeatLoad / MassflowRate + RInlet.h;

						if(mRefrigerant != Refrigerant.AmmoniaWater)
						{
							if(BRITERIOProps.IsGlycol(mRefrigerant)
								|| HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
							{
								this.ROutlet.T = this.RInlet.T
									+ HeatLoad / (MassflowRate * this.mRCp);
								ROutlet.q = -1;
							}
							else
							{
								mBRITERIOProps.PhFlashCp(ROutlet.P, ROutlet.h, ref TRefOut,
									ref cpRefOut, ref qRefOut, ref muRefOut, mRefrigerant);
								ROutlet.T = TRefOut;
								ROutlet.q = qRefOut;
							}
						}

						// Condensate per side = air flow × humidity ratio drop; a negative total
						// is only reported to the console.
						this.CondensateTop = AirTopIn.MassFlowRateAir * (AirTopIn.HR - AirTopOut.HR);
						this.CondensateBottom = AirBottomIn.MassFlowRateAir * (AirBottomIn.HR - AirBottomOut.HR);
						this.Condensate = this.CondensateTop + this.CondensateBottom;
            
						if (this.Condensate < 0)
						{
							Console.WriteLine("dehumidification error");
						}

						// cp and cp3 hold the latent heats of water at the top and bottom node
						// temperatures, not specific heats.
						double cp = 0;
						if (TopHasCondensate == true)
						{
							if (T_top_SDE_NODE < 273.16)
								cp = mBRITERIOProps.hfgWaterSubZero(T_top_SDE_NODE);
							else
							{
								cp = mBRITERIOProps.hgT(T_top_SDE_NODE, Refrigerant.Water)
									- mBRITERIOProps.hfT(T_top_SDE_NODE, Refrigerant.Water);
							}
						}
          
						double cp3 = 0;
						if (BottomHasCondensate == true)
						{
							if (T_bottom_SDE_NODE < 273.16)
								cp3 = mBRITERIOProps.hfgWaterSubZero(T_bottom_SDE_NODE);
							else
								cp3 = mBRITERIOProps.hgT(T_bottom_SDE_NODE, Refrigerant.Water) 
									- mBRITERIOProps.hfT(T_bottom_SDE_NODE, Refrigerant.Water);
						}


						// Latent load = Σ condensate × latent heat, and sensible = total − latent.
						this.LatentHeatLoad = this.CondensateTop * cp + this.CondensateBottom * cp3;

						this.SensibleHeatLoad = this.HeatLoad - this.LatentHeatLoad;

						mTempQTop = this.AirTopIn.MassFlowRateAir 
							* (this.AirTopIn.h - this.AirTopOut.h);


						mTempQBottom = this.AirBottomIn.MassFlowRateAir
							* (this.AirBottomIn.h - this.AirBottomOut.h);

						// Air outlet temperatures follow from each side's sensible part. A 500 W
						// side heat with 1e-4 kg/s condensate at 2.5e6 leaves 250 W, which at 0.05
						// kg/s and cp 1006 is a 4.97 K drop.
						double temp22222 = mTempQTop - this.CondensateTop * cp;
						double temp33333 = mTempQBottom - this.CondensateBottom * cp3;
						this.AirTopOut.T = this.AirTopIn.T
							- temp22222 / (this.AirTopIn.MassFlowRateAir * this.mCp_Top);

						this.AirBottomOut.T = this.AirBottomIn.T
							- temp33333 / (this.AirBottomIn.MassFlowRateAir * this.mCp_Bottom);

						break;
					}//End Golden
				
				}//End Switch
			}
		}


		/// <summary>
		/// Side-specific residual. Twguess updates only the chosen side's heat, the refrigerant
		/// outlet uses the sum of both side heats, and the wall estimate uses the chosen side's
		/// heat alone; hout2 returns the outlet enthalpy.
		/// </summary>
		protected void Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2,
			double MFR_air2, double rMassFlowRate2,double NH3massfrac2, double C1_2, double OutWallR2,
			bool CalculatingTop, ref double Residue, ref double hout2)
		{
			double[] hairout = new double[3];
			double[] LNUout = new double[15];

			try
			{
				double hTw = HXFluidPropertiesHelper.GetSecondaryFluid_hPTRH(this.mBRITERIOProps, this.mAirProps,
					this.mSecondaryFluid, this.RInlet.P, Twguess, 100); // hTw
				double hairout1 = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * hTw) / (1 + 0.5 * C1_2);
				double q37;

				if (!CalculatingTop) // if it is bottom
				{
					mTempQBottom = MFR_air2 * (hairin2 - hairout1);
					q37 = this.mTempQBottom + this.mTempQTop;
				}
				else
				{
					mTempQTop = MFR_air2 * (hairin2 - hairout1);
					q37 = this.mTempQTop + this.mTempQBottom;
				}
				hout2 = q37 / rMassFlowRate2 + hin2;

				double Tout;

				if (mRefrigerant == Refrigerant.AmmoniaWater)
				{
					hairout[0] = hout2 / 1000;
					hairout[1] = Pout2 / 100000;
					hairout[2] = NH3massfrac2;
					Tout = LNUout[CEEEAWMIX.BulkT];
				}
				else if (BRITERIOProps.IsGlycol(mRefrigerant) 
					|| HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
				{
					Tout = Tin2 + q37 / (rMassFlowRate2 * this.mRCp);
				}
				else
				{
					Tout = HXFluidPropertiesHelper.TPh(this.mBRITERIOProps, ROutlet.P, hout2, mRefrigerant);
				}

				double zbar3 = OutWallR2 * MFR_air2 * (hairin2 - hairout1) + 0.5 * (Tin2 + Tout);
				Residue = System.Math.Abs(zbar3 - Twguess);
			}
			catch(System.Exception)
			{
				throw new System.ApplicationException(FormatErrorMessage("Unexpected error in Twres"));
			}
		}
		#endregion

		#region Helpers

		/// <summary>
		/// Copies port geometry, flow and critical properties into a correlation input object. It
		/// must be called after SetPortInputs, whose fields it reads.
		/// </summary>
		protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
		{
			//HTC refrigerant inputs
			htcInputs.Refrigerant = (int)mRefrigerant;
			htcInputs.TubeID = mPortInputData.PortInfo.CalculatedPortDh; //mm
			htcInputs.MicrochannelPortType = (int)mPortInputData.TubeInfo.PortType;
			htcInputs.PortWidth = mPortInputData.PortInfo.PortWidth; //mm
			htcInputs.PortHeight = mPortInputData.PortInfo.PortHeight;//mm
			htcInputs.PortDiameter = mPortInputData.PortInfo.CalculatedPortDh; //mm
			htcInputs.SegmentLength = mLength; //meter
			htcInputs.MassFlowRate = mMassflowRate; //kg/s
			htcInputs.TubePortCrossSectionArea = mPortInputData.PortInfo.CalculatedPortCS; //m^2
			htcInputs.TubePortHydraulicDiameter = mPortInputData.PortInfo.CalculatedPortDh; //mm

			htcInputs.PressureCritical = this.mPortInputData.PCrit;
			htcInputs.TemperatureCritical = this.mPortInputData.TCrit;
			htcInputs.DensityCritical = this.mPortInputData.rhoCrit;
			// The web thickness set below is SegWidth − PortWidth, or SegWidth − hydraulic
			// diameter when the port width is 0; for 1.2 and 1.0 it is 0.2.
			htcInputs.TubeRoughness = this.mPortInputData.TubeSurfaceRoughness;

			//microchannels
			if(mPortInputData.PortInfo.PortWidth != 0)
				htcInputs.MicrochannelPortWebThickness = 
					mPortInputData.SegWidth - mPortInputData.PortInfo.PortWidth;
			else
				htcInputs.MicrochannelPortWebThickness = 
					mPortInputData.SegWidth - mPortInputData.PortInfo.CalculatedPortDh;
			htcInputs.SegmentNumber = SegmentIndex;
			htcInputs.TubeNumber = TubeIndex;
			htcInputs.HXType = 1;
		}

		/// <summary>
		/// Recomputes the three conductances from the air states and mRLocalHTC. Top UA = h·η·fin
		/// ratio·primary area, so 60, 0.9, 5 and 0.001 give 0.27 W/K.
		/// </summary>
		protected virtual void GetUA()
		{
			//initialize get UA 
			mAHTCTop = this.AirTopIn.AHTC;
			mAHTCBottom = this.AirBottomIn.AHTC;
			mEtasTop = this.AirTopIn.FinEffectiveness;
			mEtasBottom = this.AirBottomIn.FinEffectiveness;
			//UA calculation
			UATop = mAHTCTop * mEtasTop * mPortFRTop * mPortApTop;
			UABottom = mAHTCBottom * mEtasBottom * mPortFRBottom * mPortApBottom;
			// The inner UA uses twice mPortAi, which matches the 2·mPortAi heat-flux divisions
			// elsewhere.
			UAIn = mRLocalHTC * mPortAi * 2;
		}

		/// <summary>
		/// Books the port's whole heat load and charge to one phase by inlet quality and zeroes the
		/// other two buckets. Quality ≤ 0 counts as liquid, including the −1 of single-phase
		/// fluids; ≥ 1 counts as vapour, including 1.1; anything else is two-phase.
		/// </summary>
		protected virtual void AssignPhaseWiseValues()
		{

			RLHeatLoad = RTPHeatLoad = RVHeatLoad = 0;
			RLCharge = RTPCharge = RVCharge = 0;

			if(this.mRInlet.q <= 0)
			{
				RLHeatLoad = this.HeatLoad;
				RLCharge = this.Charge;
			}
			else if(this.mRInlet.q >= 1)
			{
				RVHeatLoad = this.HeatLoad;
				RVCharge = this.Charge;
			}
			else
			{
				
				RTPHeatLoad = this.HeatLoad;
				RTPCharge = this.Charge;
			}
		}


		/// <summary>
		/// Splits a port with a single-phase inlet whose outlet has entered the two-phase range.
		/// GoldSat finds where the inlet phase reaches saturation, and HOut_2ph covers the rest. If
		/// that overshoots the opposite saturation line, a second GoldSat and a single-phase
		/// HOut_1ph add a third zone.
		/// </summary>
		protected void SubdivideSegmentPhase1(double[] inputNTU) 
		{
			int ierr1 = 0;
			double heatLoad1 = 0;
			double heatLoad2 = 0;
			double inputHack, inputHack2;
			double TLiquid = 0;
			double pTemp1 = 0, pTemp2 = 0;
			double topAirOut1 = 0, topAirOut2 = 0, topAirOut3 = 0;
			double bottomAirOut1 = 0, bottomAirOut2 = 0, bottomAirOut3 = 0;
			double rho = 0, mu = 0, kCond = 0, cpSat = 0;
			double[] outgoldenray = new double[10];
			double[] inputgolden = new double[10];
			double[] outgolden = new double[10];
			double xDummy = 0;
			
			// Glycols and user fluids never split; ammonia-water and inlets at or above critical
			// pressure leave the port unchanged.
			if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
				return;

			else if(mRefrigerant != Refrigerant.AmmoniaWater
				&& RInlet.P < mPCrit)
			{
				//BRITERIOProps call to see if segment enthalpy out are = 0 or single phase
				ROutlet.q = HXFluidPropertiesHelper.xPh(mBRITERIOProps, ROutlet.P,
					ROutlet.h, mRefrigerant);

				// Split trigger: a vapour inlet whose outlet quality falls below 0.99, or a liquid
				// inlet whose outlet quality rises above 0.01.
				if ((RInlet.q >= 1 && ROutlet.q < 0.99) || (RInlet.q <= 0 && ROutlet.q > HeatLoadMin))
				{
					mLength1 = 0; mLength2 = 0; mLength3 = 0;
					inputNTU[1] = AirTopIn.T;
					inputNTU[2] = RInlet.T;
					inputNTU[3] = RInlet.h; 
					inputNTU[5] = AirBottomIn.T;

					//with multi ports in one u tube the first segment may be in two-phase state
					if (RInlet.q >= 1)
					{
						// GoldSat codes: [0] pressure-drop phase (1 liquid, 2 two-phase, 3
						// vapour), [2] saturation target (1 hf, 2 hg), [3] solver (1 HOut_1ph, 2
						// HOut_2ph), [4] upper bound of the fraction. A vapour inlet is searched
						// toward hg, a liquid inlet toward hf.
						inputgolden[0] = 3;
						inputgolden[2] = 2;
					}
					else
					{
						inputgolden[0] = 1;
						inputgolden[2] = 1;
					}
				
					// The search starts at inlet pressure and may cover the whole length.
					inputgolden[1] = RInlet.P;
					inputgolden[3] = 1;
					inputgolden[4] = 1;
					GoldSat(inputNTU, outgoldenray, inputgolden, outgolden);

					heatLoad1 = outgoldenray[0];
					// GoldSat returns the fraction as the midpoint of its last two probes.
					// outgoldenray and the boundary pressure come from the last probe it
					// evaluated.
					mLength1 = outgolden[0] * Length;
					topAirOut1 = outgoldenray[1];
					mTRef1 = outgoldenray[2];
					mhRef1 = outgoldenray[3];
					bottomAirOut1 = outgoldenray[4];
					mPRef1 = outgolden[1];
					// Liquid cp for the two-phase correlations is taken 9.99 K below the boundary
					// temperature.
					TLiquid = mTRef1 - 9.99;

					this.mRefHTCInputs.LiquidSpecificHeat = this.mBRITERIOProps.CpPT(mPRef1, TLiquid, mRefrigerant);
					this.mRefHTCInputs.SpecificHeat = this.mRefHTCInputs.LiquidSpecificHeat;

					//Uses for <single liquid> or <mixed liquid vapor> case (sub-cooled to saturated liquid)
					this.mBRITERIOProps.TransfP(mPRef1, ref xDummy, ref rho, ref mu, ref kCond,
						mRefrigerant);
					this.mRefHTCInputs.LiquidConductivity = kCond;
					this.mRefHTCInputs.LiquidDensity = rho;
					this.mRefHTCInputs.LiquidViscosity = mu;
					this.mRefHTCInputs.ThermalConductivity = this.mRefHTCInputs.LiquidConductivity;
					this.mRefHTCInputs.Viscosity = this.mRefHTCInputs.LiquidViscosity;
					this.mRefHTCInputs.Density = this.mRefHTCInputs.LiquidDensity;

					// Replaces mHeatload with a fresh full-length single-phase estimate, which
					// also overwrites mRLocalHTC and mRCp, to serve as the heat-flux seed below.
					this.mHeatload = PreparedHeatFlux(mTRef1);

					// Quality for the two-phase correlations: 0.99 for a vapour inlet, 0.05 for a
					// liquid inlet, and 0.5 otherwise.
					if (RInlet.q >= 1 && ROutlet.q <= 0.99)
						mRefHTCInputs.Quality = 0.99;
					else if (RInlet.q <= 0 && ROutlet.q >= 0.001)
						mRefHTCInputs.Quality = 0.05; 
					else
						mRefHTCInputs.Quality = 0.5;

					//Uses for <single vapor> or <mixed vapor liquid> case (saturated vapor to super heated)
					this.mBRITERIOProps.TransgP(mPRef1, ref xDummy, ref rho, ref mu, ref kCond, 
						mRefrigerant);

					this.mRefHTCInputs.VaporDensity = rho;
					this.mRefHTCInputs.VaporViscosity = mu;
					this.mRefHTCInputs.VaporConductivity = kCond;
					this.mRefHTCInputs.VaporSpecificHeat = this.mBRITERIOProps.CpgP(mPRef1, mRefrigerant);
					this.mRefHTCInputs.SurfaceTension = this.mBRITERIOProps.SigmaTrho(mTRef1, this.mRefHTCInputs.LiquidDensity, mRefrigerant);
					this.mRefHTCInputs.LatentHeat = this.mBRITERIOProps.hgP(mPRef1, mRefrigerant)
						- this.mBRITERIOProps.hfP(mPRef1, mRefrigerant);

					//UA reduced 2phase 1phase

					inputNTU[0] = (this.Length - mLength1) / this.Length;
					inputNTU[1] = AirTopIn.T;
					inputNTU[2] = mTRef1;
					inputNTU[3] = mhRef1;
					// Seed for HOut_2ph: |HeatLoad| / mPortAi, which HOut_2ph multiplies by
					// UAFlag·2·mPortAi to get its first heat guess.
					inputNTU[4] = System.Math.Abs(HeatLoad) / mPortAi;
					inputNTU[5] = AirBottomIn.T;

					HOut_2ph(inputNTU, outgoldenray);

					heatLoad2 = outgoldenray[0];
					topAirOut2 = outgoldenray[1]; 
					bottomAirOut2 = outgoldenray[4];
					ROutlet.h = outgoldenray[3];

					this.mRefHTCInputs.SegmentLength = (this.Length - mLength1);
					// Two-phase pressure drop over the remaining length; a NaN result is traced
					// and thrown.
					inputHack = mCorrelations.GetRTPDP(this.mRefHTCInputs);
					if(double.IsNaN(inputHack))
					{
						if(TraceDetails != null)
							Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
						this.mRefHTCInputs.WriteTrace();
						throw new System.ApplicationException(FormatErrorMessage("Two-phase pressure drop correlation returned a NaN"));
					}
					this.mLength2 = (this.Length - mLength1);
					ROutlet.P = mPRef1 - inputHack;

					// Air outlets are length-weighted. With mLength1 = 0.3·Length, 300 K and 296 K
					// give 90 + 207.2 = 297.2 K.
					AirTopOut.T = topAirOut1 * mLength1 / this.Length + topAirOut2 * mLength2 / this.Length;
					AirBottomOut.T = bottomAirOut1 * mLength1 / this.Length + bottomAirOut2 * mLength2 / this.Length;
					HeatLoad = heatLoad1 + heatLoad2;

					// The outlet enthalpy is compared with hf and hg at outlet pressure. Below hf
					// (ierr1 1) or above hg (ierr1 2) means the two-phase zone ended inside the
					// port.
					pTemp1 = mBRITERIOProps.hfP(ROutlet.P, mRefrigerant);
					pTemp2 = mBRITERIOProps.hgP(ROutlet.P, mRefrigerant);
					
					if(ROutlet.h < pTemp1)
						ierr1 = 1;
					else if(ROutlet.h > pTemp2)
						ierr1 = 2;

					// has to go through two phase then to single phase
					if(ierr1 == 1 || ierr1 == 2)
					{
						// The second search runs in two-phase from the first boundary pressure and
						// is bounded by the remaining fraction.
						inputgolden[0] = 2;
						inputgolden[1] = mPRef1;
						if (ierr1 == 1)
							inputgolden[2] = 1;
						else
							inputgolden[2] = 2;
						inputgolden[3] = 2;
						inputgolden[4] = (Length - mLength1) / this.Length;
						GoldSat(inputNTU, outgoldenray, inputgolden, outgolden);
						mLength2 = outgolden[0] * Length;
						heatLoad2 = outgoldenray[0];
						topAirOut2 = outgoldenray[1];
						mhRef2 = outgoldenray[3];
						mPRef2 = outgolden[1];
						bottomAirOut2 = outgoldenray[4];
						mTRef2 = HXFluidPropertiesHelper.TPh(this.mBRITERIOProps, mPRef2, mhRef2,
							mRefrigerant);

						// The third zone takes what is left of the length, with single-phase
						// properties of the reached phase and the matching heat transfer
						// correlation.
						mLength3 = Length - mLength1 - mLength2;
						inputNTU[0] = mLength3 / Length;
						inputNTU[1] = AirTopIn.T;
						inputNTU[2] = mTRef2;
						inputNTU[3] = mhRef2;
						inputNTU[5] = AirBottomIn.T;

						// liquid phase after the liquid-vapor
						if(ierr1 == 1)
						{
							cpSat = mBRITERIOProps.CpfP(mPRef1, mRefrigerant);
							mBRITERIOProps.TransfP(mPRef1, ref xDummy, ref rho, ref mu, ref kCond,
								mRefrigerant);
							mRCp = cpSat;

							mRefHTCInputs.ThermalConductivity = kCond;
							mRefHTCInputs.Viscosity = mu;
							mRefHTCInputs.Density = rho;
							mRefHTCInputs.SpecificHeat = mRCp;

							mRLocalHTC = this.mCorrelations.GetRLHTC(mRefHTCInputs);
						}
						// vapor phase after the liquid-vapor
						else
						{
							mBRITERIOProps.TransgP(mPRef2, ref xDummy, ref rho, ref mu, ref kCond,
								mRefrigerant);
							cpSat = mBRITERIOProps.CpgP(mPRef2, mRefrigerant);
							mRCp = cpSat;

							mRefHTCInputs.ThermalConductivity = kCond;
							mRefHTCInputs.Viscosity = mu;
							mRefHTCInputs.Density = rho;
							mRefHTCInputs.SpecificHeat = mRCp;

							mRLocalHTC = this.mCorrelations.GetRVHTC(mRefHTCInputs);
						}

						HOut_1ph(inputNTU, outgoldenray); //h-Rfig is not changed overall
						topAirOut3 = outgoldenray[1];
						ROutlet.T = outgoldenray[2];
						bottomAirOut3 = outgoldenray[4];
						ROutlet.h = outgoldenray[3];
						// The overall heat load is recomputed from the final outlet enthalpy
						// against the port inlet, replacing the sum of the zone loads.
						this.HeatLoad = MassflowRate * (ROutlet.h - RInlet.h);
					
						AirTopOut.T = topAirOut1 * mLength1 / this.Length
							+ topAirOut2 * mLength2 / this.Length
							+ topAirOut3 * mLength3 / this.Length;

						AirBottomOut.T = bottomAirOut1 * mLength1 / this.Length
							+ bottomAirOut2 * mLength2 / this.Length
							+ bottomAirOut3 * mLength3 / this.Length;

						mRefHTCInputs.SegmentLength = this.mLength3;

						if(ierr1 == 1)
						{
							inputHack2 = mCorrelations.GetRLDP(mRefHTCInputs);
						}
						else 
						{
							inputHack2 = mCorrelations.GetRVDP(mRefHTCInputs);
						}

						if(double.IsNaN(inputHack2))
						{
							if(TraceDetails != null)
								Trace.WriteLineIf(TraceDetails.TraceWarning, "HTCDPStruct : ");
							this.mRefHTCInputs.WriteTrace();
							throw new System.ApplicationException(FormatErrorMessage("Two-phase/Vapor pressure drop correlation returned a NaN"));
						}
						// Outlet pressure after the third zone's single-phase drop from the second
						// boundary.
						ROutlet.P = mPRef2 - inputHack2;
					}

					SegmentHasPhaseChange = true;
					// Zone order maps to phases by inlet: a vapour inlet gives vapour, two-phase,
					// liquid; a liquid inlet gives liquid, two-phase, vapour.
					if(this.RInlet.q >= 1)
					{
						mSegLengthVapor = mLength1;
						this.mSegLength2Phase = mLength2;
						mSegLengthLiquid = mLength3;
					}
					else
					{
						mSegLengthLiquid = mLength1;
						mSegLength2Phase = mLength2;
						mSegLengthVapor = mLength3;
					}
					this.mRLLength = mSegLengthLiquid;
					this.mRTPLength = mSegLength2Phase;
					this.mRVLength = mSegLengthVapor;
					// The three phase lengths must add up to Length within 0.001, or the split
					// throws.
					if(Math.Abs(this.mRLLength + mRTPLength + mRVLength - Length) > .001)
						throw new System.ApplicationException(FormatErrorMessage("Subdivided Segment 1 Phase : Inconsistent subdivision length."));
				}
			}
		}
		
		/// <summary>
		/// Splits a port with a two-phase inlet whose outlet enthalpy lies outside hf..hg at inlet
		/// pressure. GoldSat finds the two-phase length, and HOut_1ph handles the single-phase
		/// rest.
		/// </summary>
		protected void SubdivideSegmentPhase2(double[] inputNTU) 
		{
			int ierr1 = 0;
			double heatLoad1 = 0;
			double heatLoad2 = 0;
			double inputHack;
			double pTemp1 = 0, pTemp2 = 0;
			double topAirOut1 = 0, topAirOut2 = 0;
			double bottomAirOut1 = 0, bottomAirOut2 = 0;
			double outcp1 = 0;
			double rho = 0, mu = 0, kCond = 0, xDummy = 0;
			double[] outgoldenray = new double[10];
			double[] inputgolden = new double[10];
			double[] outgolden = new double[10];

			// Only glycols return at once; ammonia-water and inlets at or above critical pressure
			// skip the split.
			if (BRITERIOProps.IsGlycol(mRefrigerant))
				return;

			else if(mRefrigerant != Refrigerant.AmmoniaWater 
				&& RInlet.P < mPCrit)
			{
				//BRITERIOProps call to see if segment enthalpy out are = 0 or single phase
				pTemp1 = mBRITERIOProps.hfP(RInlet.P, mRefrigerant);
				pTemp2 = mBRITERIOProps.hgP(RInlet.P, mRefrigerant);
				if(ROutlet.h < pTemp1)
					ierr1 = 1;
				else if(ROutlet.h > pTemp2)
					ierr1 = 2;

				if(ierr1 == 1 || ierr1 == 2)
				{
					// Search setup: two-phase pressure drop, target hf (ierr1 1) or hg (ierr1 2),
					// HOut_2ph as solver, and the whole length available.
					inputgolden[0] = 2;
					inputgolden[1] = RInlet.P;

					if(ierr1 == 1)
						inputgolden[2] = 1;
					else
						inputgolden[2] = 2;
					inputgolden[3] = 2;
					inputgolden[4] = 1;

					this.GoldSat(inputNTU, outgoldenray, inputgolden, outgolden);

					mLength1 = outgolden[0] * Length;
					heatLoad1 = outgoldenray[0];
					topAirOut1 = outgoldenray[1];
					bottomAirOut1 = outgoldenray[4];
					mhRef1 = outgoldenray[3];
					mPRef1 = outgolden[1];

					mTRef1 = HXFluidPropertiesHelper.TPh(this.mBRITERIOProps, mPRef1, mhRef1,
						mRefrigerant);
					inputNTU[0] = (Length - mLength1) / Length;
					inputNTU[1] = AirTopIn.T;
					inputNTU[2] = mTRef1;
					inputNTU[3] = mhRef1;
					inputNTU[5] = AirBottomIn.T;

					//inputNTU[0] is now reduced so the UA is reduced as well
					double hj = this.mRLocalHTC;

					// hj, saved above, keeps the coefficient from before the single-phase
					// correlation replaces it, for the length-weighted average after the solve.
					if(ierr1 == 1)
					{
						mBRITERIOProps.TransfP(mPRef1, ref xDummy, ref rho, ref mu,
							ref kCond, mRefrigerant);
						outcp1 = mBRITERIOProps.CpfP(mPRef1, mRefrigerant);

						mRCp = outcp1;
						mRefHTCInputs.ThermalConductivity = kCond;
						mRefHTCInputs.Viscosity = mu;
						mRefHTCInputs.Density = rho;
						mRefHTCInputs.SpecificHeat = mRCp;

						mRLocalHTC = mCorrelations.GetRLHTC(mRefHTCInputs);
					}
					else
					{
						mBRITERIOProps.TransgP(mPRef1, ref xDummy, ref rho, 
							ref mu, ref kCond, mRefrigerant);
						outcp1 = mBRITERIOProps.CpgP(mPRef1, mRefrigerant);

						mRCp = outcp1;
						mRefHTCInputs.ThermalConductivity = kCond;
						mRefHTCInputs.Viscosity = mu;
						mRefHTCInputs.Density = rho;
						mRefHTCInputs.SpecificHeat = mRCp;

						mRLocalHTC = mCorrelations.GetRVHTC(mRefHTCInputs);
					}
					HOut_1ph(inputNTU, outgoldenray); //h-Rfig is not changed overall

					// The stored coefficient is the length-weighted mix: single-phase 1000 over
					// 60% and 3000 over 40% give 600 + 1200 = 1800.
					mRLocalHTC = (mRLocalHTC * (this.Length - this.mLength1) + hj * this.mLength1)
						 / this.Length;

					this.mLength2 = this.Length - this.mLength1;

					heatLoad2 = outgoldenray[0];
					topAirOut2 = outgoldenray[1];
					bottomAirOut2 = outgoldenray[4];
					ROutlet.T = outgoldenray[2];
					this.HeatLoad = heatLoad1 + heatLoad2;
					ROutlet.h = outgoldenray[3];

					mRefHTCInputs.SegmentLength = mLength2;
					if(ierr1 == 1)
					{
						inputHack = mCorrelations.GetRLDP(mRefHTCInputs);
					}
					else
					{
						inputHack = mCorrelations.GetRVDP(mRefHTCInputs);
					}
					ROutlet.P = mPRef1 - inputHack;
					// A non-positive outlet pressure traces the correlation inputs and the drop,
					// then throws.
					if (ROutlet.P <= 0)
					{
						mRefHTCInputs.WriteTrace();
						System.Diagnostics.Trace.WriteLine("Calculated Pressure Drop :"
							+ inputHack.ToString());
						throw new System.ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation. Massflow rate may be too high and/or check correlations"));
					}

					AirTopOut.T = topAirOut1 * mLength1 / Length
						+ topAirOut2 * this.mLength2 / Length;

					AirBottomOut.T = bottomAirOut1 * mLength1 / Length
						+ bottomAirOut2 * this.mLength2 / Length;

					SegmentHasPhaseChange = true;
					// The two-phase zone comes first, then liquid (ierr1 1) or vapour (ierr1 2).
					if(ierr1 == 1)
					{
						this.mSegLength2Phase = this.mLength1;
						this.mSegLengthLiquid = this.mLength2;
						mSegLengthVapor = 0;
					}
					else if(ierr1 == 2)
					{
						this.mSegLength2Phase = this.mLength1;
						this.mSegLengthVapor = this.mLength2;
						this.mSegLengthLiquid = 0;
					}

					this.mRLLength = this.mSegLengthLiquid;
					this.mRTPLength = this.mSegLength2Phase;
					this.mRVLength = this.mSegLengthVapor;
					if(Math.Abs(this.mRLLength + mRTPLength + mRVLength - Length) > .001)
						throw new System.ApplicationException(FormatErrorMessage("Subdivided Segment 2 Phase : Inconsistent subdivision length."));
				}
			}
		}

		/// <summary>
		/// Golden-section search for the length fraction at which the refrigerant reaches
		/// saturation. The refrigerant is solved over that fraction with HOut_1ph or HOut_2ph, and
		/// the target is the saturation enthalpy at the pressure left after that length's pressure
		/// drop.
		/// </summary>
		protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold) 
		{
			double xmin, xmax, x1, x2;
			double sp1 = 0, sp2 = 0;
			long ierr;

			double residual1 = 0;
			double residual2 = 0;
			double heatloadondp1 = 0;

			// About 0.382; with an upper bound of 1, the first probes are x1 0.382 and x2 0.618.
			double ratio = 2 - (1+Math.Sqrt(5)) / 2;

			xmin = 0;
			xmax = inGold[4] * 1;
			x1 = xmin + ratio * (xmax - xmin);

			// inNTU[0] is the solver's UAFlag, so each probe scales conductances, UA and air
			// capacities to that fraction.
			inNTU[0] = x1;

			// A clone carries the probe lengths, so the SegmentLength on the shared mRefHTCInputs
			// stays unchanged.
			MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs rHtcInput = 
				(MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs)this.mRefHTCInputs.Clone();
			rHtcInput.SegmentLength = x1 * Length;
			if (inGold[3] == 1)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2)
			{
				HOut_2ph(inNTU, outNTU);
			}

			if(inGold[0] == 1)
			{
				heatloadondp1 = mCorrelations.GetRLDP(rHtcInput);
			}
			else if(inGold[0] == 2)
			{
				heatloadondp1 = mCorrelations.GetRTPDP(rHtcInput);
			}
			else if(inGold[0] == 3)
			{
				heatloadondp1 = mCorrelations.GetRVDP(rHtcInput);
			}

			// Pressure at the probe = start pressure − pressure drop, and sp2 is the saturation
			// enthalpy at that pressure.
			sp1 = inGold[1] - heatloadondp1;

			if(inGold[2] == 1)
			{
				sp2 = mBRITERIOProps.hfP(sp1, mRefrigerant);
			}
			else if(inGold[2] == 2)
			{
				sp2 = mBRITERIOProps.hgP(sp1, mRefrigerant);
			}
			// Throughout the search, residual2 belongs to x1 and residual1 belongs to x2.
			residual2 = Math.Abs(outNTU[3] - sp2);

			x2 = xmin + (1 - ratio) * (xmax - xmin);

			inNTU[0] = x2;

			rHtcInput.SegmentLength = x2 * Length;
			if (inGold[3] == 1)
			{
				HOut_1ph(inNTU, outNTU);
			}
			else if (inGold[3] == 2)
			{
				HOut_2ph(inNTU, outNTU);
			}
			// Later probes get the pressure drop through HXSegment.GetDPFromPhases, using the same
			// phase code.
			heatloadondp1 = HXSegment.GetDPFromPhases((int)inGold[0], this.mCorrelations, rHtcInput);
			sp1 = inGold[1] - heatloadondp1;

			if(inGold[2] == 1)
			{
				sp2 = mBRITERIOProps.hfP(sp1, mRefrigerant);
			}
			else if(inGold[2] == 2)
			{
				sp2 = mBRITERIOProps.hgP(sp1, mRefrigerant);
			}

			residual1 = Math.Abs(outNTU[3] - sp2);

			// The loop ends when either residual is at most 9.99 or after 101 passes. No error is
			// raised if neither residual converged.
			ierr = 0;
			do
			{
				ierr = ierr + 1;
				// The probe with the larger residual is dropped and its side of the bracket moves
				// in; each pass runs exactly one new solve.
				if (residual2 >= residual1)
				{
					double x3 = x1 + (1 - ratio) * (xmax - x1);
					xmin = x1; 
					x1 = x2;
					residual2 = residual1;
					x2 = x3;

					inNTU[0] = x2;
					rHtcInput.SegmentLength = x2 * Length;
					if (inGold[3] == 1)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2)
					{
						HOut_2ph(inNTU, outNTU);
					}
					heatloadondp1 = HXSegment.GetDPFromPhases((int)inGold[0], this.mCorrelations, rHtcInput);
					sp1 = inGold[1] - heatloadondp1;
					if(inGold[2] == 1)
					{
						sp2 = mBRITERIOProps.hfP(sp1, mRefrigerant);
					}
					else if(inGold[2] == 2)
					{
						sp2 = mBRITERIOProps.hgP(sp1, mRefrigerant);
					}
					residual1 = Math.Abs(outNTU[3] - sp2);

				}
				else
				{
					double x3 = xmin + ratio * (x2 - xmin);
					xmax = x2;
					x2 = x1;
					residual1 = residual2;
					x1 = x3;

					inNTU[0] = x1;
					rHtcInput.SegmentLength = x1 * Length;
					if (inGold[3] == 1)
					{
						HOut_1ph(inNTU, outNTU);
					}
					else if (inGold[3] == 2)
					{
						HOut_2ph(inNTU, outNTU);
					}
					heatloadondp1 = HXSegment.GetDPFromPhases((int)inGold[0], this.mCorrelations, rHtcInput);
					sp1 = inGold[1] - heatloadondp1;
					if(inGold[2] == 1)
					{
						// This branch takes the saturation enthalpy from hPx at quality 0 or 1
						// instead of from hfP or hgP.
						sp2 = mBRITERIOProps.hPx(sp1, 0, mRefrigerant);
					}
					else if(inGold[2] == 2)
					{
						sp2 = mBRITERIOProps.hPx(sp1, 1, mRefrigerant);
					}
					residual2 = Math.Abs(outNTU[3] - sp2);
				}
			} while (!((residual1 <= 9.99) | (residual2 <= 9.99) | (ierr > 100)));

			// Returns the midpoint of the last two probes and the pressure of the last probe
			// evaluated.
			outGold[0] = 0.5 * (x1 + x2);
			outGold[1] = sp1;

		}

		/// <summary>
		/// Fills the wall-temperature property fields of a correlation input at the given pressure
		/// and wall temperature. Ammonia-water and SolutionLiBr get zeros in every field except
		/// TWallInner.
		/// </summary>
		protected static void CalculateWallRefrigerantProperties(ref MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs htcdpInputs, 
			BRITERIOProps briterioProps, Refrigerant refrigerant, double Pin, double Twall)
		{
			double x, rho, cp, mu, k, sigma, h;
			x = 0; rho = 0; cp=0; mu=0; k=0; sigma=0; h = 0;

			if(refrigerant != Refrigerant.AmmoniaWater
				&& refrigerant != Refrigerant.SolutionLiBr)
			{
				if(BRITERIOProps.IsGlycol(refrigerant))
				{

					// Enthalpy stays 0 for glycols and user fluids; only the general branch below
					// fills it through ThermPT.
					x = -1;
					//rho, cp is used in ASM
					briterioProps.TransPTGlycols(Pin,
						Twall, ref x, ref rho, ref mu, ref cp, ref k, refrigerant);
				}
				else if(BRITERIOProps.IsUserRefrigerant(refrigerant))
				{
					double hUser = 0;
					briterioProps.PTProperties.Therm_PT(refrigerant, 
						Pin, Twall, ref rho, ref cp);
					briterioProps.PTProperties.Trans_PT(refrigerant,
						Pin, Twall, ref hUser, 
						ref mu, ref k, ref sigma);
				}
				else
				{
					briterioProps.ThermPT(Pin, 
						Twall, ref rho, ref h, ref cp, refrigerant);
					briterioProps.TransTrho(Twall, rho, ref mu, ref k, refrigerant);
				}
			}
			htcdpInputs.TWallInner = Twall;
			htcdpInputs.EnthalpyTWallInner = h;
			htcdpInputs.DensityWallInner = rho;
			htcdpInputs.SpecificHeatWallInner = cp;
			htcdpInputs.ViscosityTWallInner = mu;
			htcdpInputs.ThermalConductivityTWallInner = k;
		}

		
		
		#endregion

		#region Class ========================================================
		/// <summary>
		/// Plain holder of refrigerant and air flows, enthalpies, temperatures and heat load, all
		/// zero at construction.
		/// </summary>
		public class UMCNTUParams
		{
			public double RMdot = 0;
			public double Top_AMdot = 0;
			public double Bottom_AMdot = 0;
			public double x = 0;
			public double Top_hAirIn = 0;
			public double Top_hAirOut = 0;
			public double hRefIn = 0;
			public double Bottom_hAirIn = 0;
			public double Bottom_hAirOut = 0;
			public double hRefOut = 0;
			public double HeatLoad = 0;
			public double TAirIn = 0; 
			public double TAirOut = 0; 
			public double TRefIn = 0;
			public double TRefOut = 0;

			public UMCNTUParams()
			{

			}


		}
		#endregion

		//Constants....
		public const int HTC2phIterMax = 100;
		/// <summary>
		/// Relative tolerance (1%) for the heat-balance checks and the two-phase heat iteration.
		/// CalculateCharge and SubdivideSegmentPhase1 also use it as a near-zero quality.
		/// </summary>
		public const double HeatLoadMin = .01;
		/// <summary>
		/// Wall temperature residual tolerance for the dehumidification searches.
		/// </summary>
		public const double DeHumError = .1;
		public const int DeHumIterMax =100;
		public const int GlodSatIterMax=100;
		public const double TwsError=1;
		// Parameter for intermediate calculations
		protected double mContactR = 0;
		protected double mFoulingR = 0;
		protected double mMaterialThermalRTop = 0;
		protected double mMaterialThermalRBottom = 0;
		/// <summary>
		/// Refrigerant-side heat transfer coefficient that GetUA reads. PreparedHeatFlux, the inlet
		/// updates, the two-phase iterations and the subdivision methods all write it, so it holds
		/// the last writer's value.
		/// </summary>
		protected double mRLocalHTC = 0;
		/// <summary>
		/// Set true when a subdivision split the port; CalculateCharge then sums the charge per
		/// zone.
		/// </summary>
		protected bool SegmentHasPhaseChange = false;
		protected double mPCrit = 0;
		protected double mTCrit = 0;
		protected double mrhoCrit = 0;
		/// <summary>
		/// Per-phase zone lengths, mapped from mLength1 to mLength3 at the end of a split.
		/// </summary>
		protected double mSegLengthLiquid = 0;
		protected double mSegLength2Phase = 0;
		protected double mSegLengthVapor = 0;			
		protected double mLength = 0;
		protected double mCondensate = 0;
		protected double mCondensateTop = 0;
		protected double mCondensateBottom = 0;
		protected int mIndex = 0;
		protected int mTubeIndex = 0;
		protected int mSegmentIndex = 0;

		#region members
		protected double mMassflowRate = 0;
		protected double mUATop = 0;
		protected double mUABottom = 0;
		protected double mUAIn = 0;
		protected double mCharge = 0;
		protected double mHeatload = 0;
		protected object mUserData;
		protected bool mSegmentChangesPhase	= false;

		//Internal reference to the current refrigeration, secondary fluid, and refprop interface
		protected MELTEREN.Fluids.Refrigerant mRefrigerant;
		protected MELTEREN.Fluids.Refrigerant mSecondaryFluid;
		protected MELTEREN.Fluids.RefrigerantSpecification mRefrigerantSpec;
		protected MELTEREN.Fluids.BRITERIOProps mBRITERIOProps;
		protected MELTEREN.Fluids.CAIRITF mAirProps;

		//Inputs with data structure set up through constructor. 
		protected HXUMCResSegmentInputData mPortInputData;
		protected MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations mCorrelations;
		#endregion
		

		protected double mMdotCp_Top = 0;
		protected double mMdotcp_Bottom = 0;
		//Communication with Air model properties
		protected double mCp_Top = 0;
		protected double mCp_Bottom = 0;
		/// <summary>
		/// Dew points per side. The moist-air branch computes them, and the other branch stores the
		/// flashed temperature instead.
		/// </summary>
		protected double mTdew_Top = 0;
		protected double mTdew_Bottom = 0;
		/// <summary>
		/// Mass transfer coefficients per side: air coefficient over cp, times mWaterMTCFactor.
		/// </summary>
		protected double mHDTop = 0;
		protected double mHDBottom = 0;
		protected double mRMassFlux = 0; //guess flow
		protected double mRrhoIn = 0; //guess rho
		/// <summary>
		/// Refrigerant cp used by HOut_1ph and the Dehum solves. The inlet update, PreparedHeatFlux
		/// and the subdivisions overwrite it.
		/// </summary>
		protected double mRCp = 0; //guess cp

		// communicating with segment model properties
		// these two surfaces are the top and bottom parts of the segment.
		// in refrigerant side with multiple walls, we need to deal with these separately
		//area on port
		protected double mPortAoTop = 0;
		protected double mPortAoBottom = 0;

		/// <summary>
		/// Internal area, used doubled in UAIn and in the heat-flux conversions.
		/// </summary>
		protected double mPortAi = 0;
		//Flat tube
		//Areas of individual fins and sheet metal
		protected double mPortApTop = 0;
		protected double mPortFRTop = 0;
		protected double mPortApBottom = 0;
		protected double mPortFRBottom = 0;
		protected double mAHTCTop = 0;
		protected double mAHTCBottom = 0;
		/// <summary>
		/// Side heats shared by Dehumidification, Dehum_1ph, Dehum_2ph and the side-specific Twres.
		/// A condensing side that is not being searched keeps the value last stored here.
		/// </summary>
		protected double mTempQTop = 0;
		protected double mTempQBottom = 0;
		protected double mEtasTop = 0;
		protected double mEtasBottom = 0;
		protected double mRRe = 0;

		//Results of distributed calculation
		protected double mLatentHeatLoad = 0;
		protected double mSensibleHeatLoad = 0;
		protected double mRLHeatLoad = 0;
		protected double mRTPHeatLoad = 0;
		protected double mRVHeatLoad = 0;
		protected double mRLLength = 0;
		protected double mRTPLength = 0;
		protected double mRVLength = 0;
		protected double mRLCharge = 0;
		protected double mRTPCharge = 0;
		protected double mRVCharge = 0;
		protected double mPortVolume = 0;
		protected double mCrossA = 0;

		protected double mTubeCondensate;
		protected bool mSegmentHasPhaseChange;
		/// <summary>
		/// Zone lengths from the subdivision; their phase meaning depends on the inlet phase.
		/// </summary>
		protected double mLength1 = 0;
		protected double mLength2 = 0;
		protected double mLength3 = 0;
		/// <summary>
		/// State at the first zone boundary. CalculateCharge reads its pressure and enthalpy for
		/// the second zone's density after a two-phase inlet.
		/// </summary>
		protected double mPRef1 = 0;
		protected double mhRef1 = 0;
		protected double mTRef1 = 0;
		/// <summary>
		/// State at the second zone boundary, used for the third zone's density.
		/// </summary>
		protected double mPRef2 = 0;
		protected double mhRef2 = 0;
		protected double mTRef2 = 0;
		/// <summary>
		/// Set by Dehumidification from the wall nodes and passed to the Dehum solves, where it
		/// selects each side's node and air equations.
		/// </summary>
		public bool TopHasCondensate = false;
		public bool BottomHasCondensate =false;

		/// <summary>
		/// Only NoWaterRetention has a case in the dehumidification switches, so any other value
		/// skips the searches.
		/// </summary>
		protected DehumidificationMethod mDehumidificationMethod = DehumidificationMethod.NoWaterRetention;
		public bool PortHasCondensate = false;
		public bool BothSideHasCondensate = false;
		protected double mNH3MassFraction = 0;

		//Global data objects
		protected System.Collections.ArrayList mNayburTop = null;
		protected System.Collections.ArrayList mNayburBottom = null;
		protected int mHasNayburLeft = 0;
		protected int mHasNayburRight = 0;
		protected int mHasNayburLast = 0;
		protected int mHasNayburNext = 0;

		//Doubles
		protected double mQFinTop = 0;
		protected double mQFinBottom = 0;
		protected double mQCond = 0;
		protected double mQConv = 0;
		protected double mTWallinner = 0;
		protected double mT_N = 0;
		protected double mT_S = 0;
		protected double mT_E = 0;
		protected double mT_W = 0;
		protected double mT_last = 0;
		protected double mT_next = 0;
		protected double mQ_E = 0;
		protected double mQ_W = 0;
		protected double mQ_last = 0;
		protected double mQ_next = 0;
		protected double mTWall = 0;
		protected double mTWall1 = 0;
		protected double mTWall2 = 0;
		protected double mTWall3 = 0;
		protected double mQFin = 0;
		protected double mTFinCond = 0;
		protected double mTFinConv = 0;
		protected double mOverallHTC = 0;

		// communicating with refrigerant
		// RInlet and ROutlet - refrigerant inlets and outlets
		protected PortState mRInlet = new PortState();
		/// <summary>
		/// Inlet and outlet states are created here, so the solvers can write into them even when a
		/// caller never assigns its own.
		/// </summary>
		protected PortState mROutlet = new PortState();

		// communicating with air
		// AirTopIn and AirTopOut - air inlets and outlets at top
		// AirBottomIn and AirBottomOut - air inlets and outlets at bottom
		protected AirState mAirTopIn = new AirState();
		protected AirState mAirTopOut = new AirState();
		protected AirState mAirBottomIn = new AirState();
		protected AirState mAirBottomOut = new AirState();

		//Correlation input objects
		protected MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs mRefHTCInputs 
			= new MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs();
		protected bool mUseSubdividedSegmentModel = true;
		/// <summary>
		/// Multiplier on the mass transfer coefficient; at 1 the coefficient stays air coefficient
		/// / cp.
		/// </summary>
		protected double mWaterMTCFactor = 1;
		protected System.Diagnostics.TraceSwitch mTraceSwitch;
		protected double mQAirFin = 0;
	}
}
