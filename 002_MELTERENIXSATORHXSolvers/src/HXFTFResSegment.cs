/*
 * Computes the refrigerant-side heat transfer and pressure drop for one segment of a fin-tube-fin
 * heat exchanger, on top of the tube-segment base class. Energy runs the base energy step, picks a
 * liquid or vapor heat transfer coefficient from the inlet quality, runs a single-phase or
 * two-phase outlet calculation through fixed arrays, and subtracts a correlation pressure drop to
 * get the outlet pressure. Hydraulic recomputes the inlet state from pressure and enthalpy, then
 * either takes one pressure drop or adds up drops over the liquid, two-phase and vapor lengths
 * when the segment changes phase. Both methods fill the shared mRefHTCInputs field by field before
 * each correlation call, so the order of those assignments decides what each correlation sees.
 * Both throw when the outlet pressure comes out zero or negative.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{

	/// <summary>Class representing the Fin Tube Fin heat exchanger reservoir .</summary>
	public class HXFTFResSegment : HXTFResSegment
	{
	public HXFTFResSegment():base()
	{
	}



	/// <summary>
	/// Wrapper for private function to be consistent with COM+ HXmodel.dll for legacy reasons.
	/// </summary>
	public override void Energy()
	{
	EnergyPr();
	}


	private void EnergyPr()
	{
		// The base energy step runs first; the rest of this method reads PIn, hIn and HeatLoad as
		// that step leaves them.
		base.Energy();


		// The same builder holds the trace text, is appended to the error messages below, and is
		// cleared and reused for the outlet trace.
		System.Text.StringBuilder Str = new System.Text.StringBuilder();

		Str.Append("HXFTFResSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
		Str.Append(" : Pin=" + PIn + " : hin=" + hIn + " : hAirIn=" + hAirIn);

		System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, Str.ToString());

		// Only indexes 0 to 4 of the input array are written here, and only 0 to 3 of the output
		// array are read.
		double[] InArray = new double[7];
		double[] OutArray = new double[7];

		// UpdateSegmentInletProperties sets this by ref. If it is neither 1 nor 2, both branches
		// are skipped, but the coefficient, air heat and outlet updates below still run.
		int PhaseIndex = 0;


		PopulateSegmentProperties(mRefHTCInputs);
		mRefHTCInputs.MassFlowRate = MassflowRate;

		UpdateSegmentInletProperties(ref PhaseIndex, mRefHTCInputs);

		// Subcooled or saturated liquid (quality ≤ 0) takes the liquid coefficient. Saturated or
		// superheated vapor takes the vapor one unless it needs a wall temperature. For qualities
		// strictly between 0 and 1, mU_ph is not assigned here.
		if (qIn <= 0.0)
		{
			mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
		}
		if (qIn >= 1.0 && !RVHTC_NeedsTWall)
		{
			mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
		}

		// A NaN or infinite coefficient is tolerated only when the vapor coefficient needs the
		// wall temperature.
		if (double.IsNaN(mU_ph) || double.IsInfinity(mU_ph))
		{
			if (!RVHTC_NeedsTWall)
			{
				throw (new System.ApplicationException("NaN or Infinity encountered during HTC calculation. " + Str.ToString()));
			}
		}


		if (PhaseIndex == 1)
		{
			mRefHTCInputs.SegmentLength = Length;
			InArray[0] = 1;
			InArray[1] = TAirIn;
			InArray[2] = TIn;
			InArray[3] = hIn;


			// The single-phase solver returns heat load, outlet air temperature, outlet
			// refrigerant temperature and outlet enthalpy, in that order.
			HOut_1ph(InArray, OutArray);
			HeatLoad = OutArray[0];
			TAirOut = OutArray[1];
			TOut = OutArray[2];
			hOut = OutArray[3];

			double deltaP = 0.0;

			// A quality strictly between 0 and 1 matches neither test, so deltaP stays zero in
			// this branch.
			if (qIn <= 0.0)
			{
				deltaP = mCorrelations.GetRLDP(mRefHTCInputs);
			}
			else if (qIn >= 1.0)
			{
				deltaP = mCorrelations.GetRVDP(mRefHTCInputs);
			}

			if (double.IsNaN(deltaP) || double.IsInfinity(deltaP))
			{
				throw (new System.ApplicationException("NaN or Infinity encountered during DP calculation. " + Str.ToString()));
			}


			// Example: PIn = 1000 and deltaP = 30 give POut = 970. A drop at or above PIn trips
			// the check below.
			POut = PIn - deltaP;


			if (POut <= 0.0)
			{
				string ErrStr = "Pin = " + PIn + " , Pout = " + POut;
				throw (new System.ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation. " + ErrStr)));
			}


			if (mUseSubdividedSegmentModel)
			{
				SubdivideSegmentPhase1(InArray);
			}
		}
		else if (PhaseIndex == 2)
		{
			mRefHTCInputs.SegmentLength = Length;
			InArray[0] = 1;
			InArray[1] = TAirIn;
			InArray[2] = TIn;
			InArray[3] = hIn;
			// Heat flux per inside area is built from HeatLoad as it stands before HOut_2ph
			// overwrites it.
			InArray[4] = System.Math.Abs(HeatLoad) / mSegmentAi;


			HOut_2ph(InArray, OutArray);
			HeatLoad = OutArray[0];
			TAirOut = OutArray[1];
			// In the two-phase branch, TOut is not taken from the output array.
			hOut = OutArray[3];



			double deltaP = mCorrelations.GetRTPDP(mRefHTCInputs);
			POut = PIn - deltaP;


			if (POut <= 0.0)
				throw (new System.ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation")));


			if (mUseSubdividedSegmentModel)
			{
				SubdivideSegmentPhase2(InArray);
			}
		}

		RHTC = mU_ph;
		// Air-side heat is mass flow × specific heat × temperature rise. For example, 0.1 × 1000 ×
		// 5 = 500.
		QAirFin = MassflowRateAir * mCpAir * (TAirOut - TAirIn);

		// Outlet properties are updated before charge and phase-wise values are computed from
		// them.
		UpdateOutletProperties();
		Charge = CalculateCharge();
		AssignPhaseWiseValues();

		Str.Remove(0, Str.Length);


		Str.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index);
		Str.Append(" : Pout=" + POut + " : hout=" + hOut + " : hAirOut=" + hAirOut);

		System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, Str.ToString());

	}

	/// <summary>
	/// Hydraulic calculations
	/// </summary>
	public override void Hydraulic()
	{
		base.Hydraulic();

		double deltaP;
		double segDensit = 0.0;	//Not the same as seg_density!
		double segViscos = 0.0;	//Not the same as seg_viscosity!
		double segQuality = 0.0;	//Not the same as seg_quality!
		double segSurfcT = 0.0;	//Not the same as seg_surfct!

		double segTemperatureIn = 0.0;
		double segQualityIn = 0.0;

		double deltaPLiquid = 0.0;
		double deltaPPhaseChange = 0.0;
		double deltaPVapor = 0.0;

		double temperature = 0.0;


		PopulateSegmentProperties(mRefHTCInputs);
		mRefHTCInputs.SegmentLength = Length;

		mRefHTCInputs.PressureCritical = SegmentData.PCrit;
		// Using the magnitude of the flow makes reversed flow give the same pressure drop.
		mRefHTCInputs.MassFlowRate = System.Math.Abs(MassflowRate);
		mRefHTCInputs.TubeRoughness = SegmentData.TubeSurfaceRoughness;


		// For an unknown refrigerant, the inlet flash is skipped, and the inputs keep what
		// PopulateSegmentProperties set.
		if (mRefrigerant != MELTEREN.Fluids.Refrigerant.Unknown)
		{
			mBriterioProps.PhFlash(PIn, hIn, ref segTemperatureIn, ref segDensit, ref segQualityIn, mRefrigerant);
			TIn = segTemperatureIn;
			mrhoIn = segDensit;
			qIn = segQualityIn;


			mRefHTCInputs.Density = mrhoIn;
			mRefHTCInputs.Temperature = TIn;
			mRefHTCInputs.Pressure = PIn;
			mRefHTCInputs.Molar = mBriterioProps.MWRefprop(mRefrigerant);


			// For two-phase inlet, the two-phase property set is filled. For single-phase inlet,
			// only the viscosity at inlet temperature and density is refreshed.
			if (qIn < 1 && qIn > 0)
			{
				temperature = TIn - 1.99;
				mRefHTCInputs.Quality = qIn;

				//Fill RefTab specific values 
				HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, PIn, mRefHTCInputs);

			}
			else
			{
				if (qIn == 0)
				{
					temperature = TIn - 0.5;
				}
				else
				{
					temperature = TIn + 0.5;
				}
				mRefHTCInputs.Viscosity = mBriterioProps.muTrho(TIn, mrhoIn, mRefrigerant);
			}
		}



		// Without phase change, one correlation covers the whole segment length, chosen by inlet
		// quality.
		if (!SegmentHasPhaseChange)
		{
			//quality of refrigerant at inlet to segment
			if (qIn <= 0.0)
			{
				//liquid single phase
				deltaP = mCorrelations.GetRLDP(mRefHTCInputs);
			}
			else if (qIn >= 1.0)
			{
				//vapor single phase
				deltaP = mCorrelations.GetRVDP(mRefHTCInputs);
			}
			else
			{
				//two phase
				deltaP = mCorrelations.GetRTPDP(mRefHTCInputs);
			}
		}
		else
		{
			// With phase change, the sub-lengths are handled in flow order. The pressure left
			// after each sub-drop is used for the next saturation temperature and property lookup.
			double tempPDrop = 0.0;
			double tsat = 0.0;


			//inlet quality is less than zero
			if (qIn <= 0.0)
			{
				//segment has a part computation using liquid only
				mRefHTCInputs.SegmentLength = mSegLengthLiquid;
				deltaPLiquid = mCorrelations.GetRLDP(mRefHTCInputs);
				tempPDrop = PIn - deltaPLiquid;
				tsat = (mBriterioProps.Tsat(tempPDrop, mRefrigerant));

				//remainder fo segment has two phase
				mRefHTCInputs.SegmentLength = mSegLength2Phase;
				// Two-phase properties are taken just past saturated liquid (quality 0.01). The
				// vapor-first path below uses 0.99.
				mRefHTCInputs.Quality = 0.01;

				//Fill RefTab specific values 
				HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, tempPDrop, mRefHTCInputs);
				deltaPPhaseChange = mCorrelations.GetRTPDP(mRefHTCInputs);
				if (mSegLengthVapor > 0)
				{
					//there's some vapor left
					tempPDrop = tempPDrop - deltaPPhaseChange;
					tsat = mBriterioProps.Tsat(tempPDrop, mRefrigerant);
					// Properties are evaluated one degree above saturation, so the single-phase
					// lookup lands on the vapor side. The liquid case uses one degree below.
					tsat = tsat + 1;

					mRefHTCInputs.SegmentLength = mSegLengthVapor;


					//Fill RefTab specific values 
					HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, tempPDrop, tsat, qIn, mRefHTCInputs);
					deltaPVapor = mCorrelations.GetRVDP(mRefHTCInputs);
				}
			}
			else if (qIn >= 1.0)
			{
				//segment has a part computation using vapor only
				mRefHTCInputs.SegmentLength = mSegLengthVapor;
				deltaPVapor = mCorrelations.GetRVDP(mRefHTCInputs);
				tempPDrop = PIn - deltaPVapor;
				tsat = mBriterioProps.Tsat(tempPDrop, mRefrigerant);

				//remainder fo segment has two phase
				mRefHTCInputs.SegmentLength = mSegLength2Phase;
				mRefHTCInputs.Quality = 0.99;
				//Fill RefTab specific values 
				HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, tempPDrop, mRefHTCInputs);


				deltaPPhaseChange = mCorrelations.GetRTPDP(mRefHTCInputs);

				if (mSegLengthLiquid > 0)
				{
					//there's some liquid left
					tempPDrop = tempPDrop - deltaPPhaseChange;
					tsat = mBriterioProps.Tsat(tempPDrop, mRefrigerant);
					tsat = tsat - 1;

					//Fill RefTab specific values 
					mRefHTCInputs.SegmentLength = mSegLengthLiquid;
					HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, tempPDrop, tsat, qIn, mRefHTCInputs);
					deltaPLiquid = mCorrelations.GetRLDP(mRefHTCInputs);
				}
			}
			else
			{
				//inlet quality is between zero and one
				mRefHTCInputs.SegmentLength = mSegLength2Phase;
				// For a two-phase inlet, the two-phase length comes first. It is followed by
				// liquid if any liquid length exists, otherwise by vapor.
				deltaPPhaseChange = mCorrelations.GetRTPDP(mRefHTCInputs);
				tempPDrop = PIn - deltaPPhaseChange;
				tsat = mBriterioProps.Tsat(tempPDrop, mRefrigerant);


				if (mSegLengthLiquid > 0)
				{
					//there's liquid after phase change
					tsat--;

					//Fill RefTab specific values 
					mRefHTCInputs.SegmentLength = mSegLengthLiquid;

					mBriterioProps.TransPT(tempPDrop, tsat, ref segDensit, ref segViscos, ref segQuality, ref segSurfcT, mRefrigerant);
					mRefHTCInputs.LiquidDensity = segDensit;
					mRefHTCInputs.LiquidViscosity = segViscos;
					mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
					mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
					mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(tsat, mRefHTCInputs.LiquidDensity, mRefrigerant);
					deltaPLiquid = mCorrelations.GetRLDP(mRefHTCInputs);
				}
				else
				{
					//there's vapor after phase change
					tsat++;

					//Fill RefTab specific values 
					mRefHTCInputs.SegmentLength = mSegLengthVapor;

					mBriterioProps.TransPT(tempPDrop, tsat, ref segDensit, ref segViscos, ref segQuality, ref segSurfcT, mRefrigerant);
					mRefHTCInputs.VaporDensity = segDensit;
					mRefHTCInputs.VaporViscosity = segViscos;
					mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
					mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
					mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(tsat, mRefHTCInputs.LiquidDensity, mRefrigerant);
					deltaPVapor = mCorrelations.GetRVDP(mRefHTCInputs);
				}



			}
			// Sub-drops that were not computed stay zero. For example, 5 + 12 + 0 gives 17.
			deltaP = deltaPLiquid + deltaPPhaseChange + deltaPVapor;
		}



		POut = PIn - deltaP;

		// A total drop that reaches or exceeds the inlet pressure is rejected rather than
		// returned.
		if (POut <= 0.0)
		{
			throw (new System.ApplicationException("Tube-" + TubeIndex + ",Segment-" + Index + " Negative outlet pressure in segment hydraulic calculation,"));
		}
	}//end Hydraulic

	}
}
