/*
 * Implements the flat-tube and flat-fin-tube objects used by the solver. HXFTTube keeps the shared
 * flat-tube inputs, derives the port area and hydraulic diameter, gives each segment an equal
 * length and the same inputs, and computes a 180° bend pressure drop chosen by phase. HXFFTTube
 * fills its segment list with HXFFTSegment objects and, in Energy, marches the refrigerant state
 * through the segments in order. It then applies the bend drop for serpentine flow and sums the
 * segment loads. Initialize must come before SetFTTubeInputs, and both must come before Energy.
 */
using System;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
	/// <summary>
	/// Base class for flat tubes.
	/// </summary>
	public class HXFTTube : HXTube, IHXFTTube
	{
		/// <summary>
		/// Set by SetFTTubeInputs. Energy reads its hydraulic diameter through FTTubeData for the
		/// bend drop.
		/// </summary>
		protected IHXFTSegmentInputData mFTTubeInputs;

		public HXFTTube()
		{
		}

		/// <summary>
		/// This method initializes the tube.
		/// </summary>
		public override bool Initialize(int nSegments, System.Type segmentType)
		{
			if (!base.Initialize (nSegments, segmentType))
				return false;
			
			return true;
		}

		/// <summary>
		/// This function sets all the tube properties
		/// </summary>
		public bool SetFTTubeInputs(IHXFTSegmentInputData data)
		{
			// The base inputs are stored first so that Length is set before SetSegmentData divides
			// it among the segments.
			SetTubeInputs(data);
			mFTTubeInputs = data;

			double width  = mFTTubeInputs.TubeInnerWidth;
			double height = mFTTubeInputs.TubeInnerHeight;

			// For w = 2 and h = 1, the area is 2 and the hydraulic diameter is 8/6 ≈ 1.333. This
			// value is written back into the passed input object.
			mCrossSectionArea = width * height;
			data.TubePortHydraulicDiameter = (4d * width * height)/(2d * width + 2d * height);
        	
			// A zero or negative width or height fails here, before any segment receives the
			// inputs.
			if(data.TubePortHydraulicDiameter <= 0d)
				throw(new ArgumentException("Invalid dimensions specified for flat tube leading to negative hydraulic diameter."));
	
			SetSegmentData(data);
			return true;
		}

		/// <summary>
		/// The private copy of flat tube input data.
		/// </summary>
		protected IHXFTSegmentInputData FTTubeData {get {return mFTTubeInputs;}}

		/// <summary>
		/// This is an internal function which sets all the segment properties.
		/// </summary>
		protected void SetSegmentData(IHXFTSegmentInputData segData)
		{
			if(Segments==null)
				return;
			if(Segments.Count <= 0)
				return;

			HXFTSegment seg = null;

			// For example, a 0.6 m tube with 10 segments gives 0.06 m per segment.
			double segmentLength = Length/NSegments;

			for(int i=1; i<= Segments.Count; i++)
			{
				seg = (HXFTSegment) Segments[i];
				seg.Length = segmentLength;
				seg.SetFTSegmentInputs(segData);
			}
		}

		/// <summary>
		///  Bend 180 calculations
		/// </summary>
		public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
		{
			double deltaP = 0d;
			// A tube with no bend radius contributes no bend drop.
			if(mBendRadius <= 0d)
				return 0d;

			double P, h, T, x, rhoFlash = 0d, rho = 0d, mu = 0d, trans1 = 0d, trans2 = 0d;

			P = bendDPInputs.Pressure;
			h = bendDPInputs.Enthalpy;
			T = mBRITERIOProps.TPh(P, h, mRefrigerant);
			x = mBRITERIOProps.xPh(P, h, mRefrigerant);
			// PhFlash overwrites the temperature and quality obtained just above, and those
			// overwritten values are what the phase test uses.
			mBRITERIOProps.PhFlash(P, h, ref T, ref rhoFlash, ref x, mRefrigerant);
			bendDPInputs.Temperature = T;
			bendDPInputs.Quality = x;
			// The bend length is a half circle, π·R.
			bendDPInputs.BendLength = Math.PI * bendDPInputs.BendRadius;
			
			// Quality at or below 0 uses the liquid correlation, quality at or above 1 uses the
			// vapour correlation, and anything between uses the two-phase correlation.
			if(x <= 0d)
			{	
				bendDPInputs.LiquidDensity = mBRITERIOProps.rhoPT(P, T, mRefrigerant);
				bendDPInputs.LiquidViscosity = mBRITERIOProps.muPT(P, T, mRefrigerant);
				bendDPInputs.Density = bendDPInputs.LiquidDensity;
				bendDPInputs.Viscosity = bendDPInputs.LiquidViscosity;
				deltaP = mCorrelations.GetRLBendDP(bendDPInputs);
			}
			else if (x >= 1d)
			{
				bendDPInputs.VaporDensity = mBRITERIOProps.rhoPT(P, T, mRefrigerant);
				bendDPInputs.VaporViscosity = mBRITERIOProps.muPT(P, T, mRefrigerant);
				bendDPInputs.Density = bendDPInputs.VaporDensity;
				bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
				deltaP = mCorrelations.GetRVBendDP(bendDPInputs);
			}
			else
			{	
				bendDPInputs.LiquidDensity = mBRITERIOProps.rhofT(T, mRefrigerant);
				bendDPInputs.LiquidViscosity = mBRITERIOProps.mufT(T, mRefrigerant);
				bendDPInputs.VaporDensity = mBRITERIOProps.rhogT(T, mRefrigerant);
				bendDPInputs.VaporViscosity = mBRITERIOProps.mugT(T, mRefrigerant);
				// The saturated densities and viscosities set just above are replaced by the
				// values from these two calls; trans1 and trans2 are not used.
				HXSegment.CalculateTransfP(mBRITERIOProps, mRefrigerant, P, ref trans1, ref rho, ref mu, ref trans2);
				bendDPInputs.LiquidDensity = rho;
				bendDPInputs.LiquidViscosity = mu;
				HXSegment.CalculateTransgP(mBRITERIOProps, mRefrigerant, P, ref trans1, ref rho, ref mu, ref trans2);
				bendDPInputs.VaporDensity = rho;
				bendDPInputs.VaporViscosity = mu;
				deltaP = mCorrelations.GetRTPBendDP(bendDPInputs);
			}

			return deltaP;
		}
	}

	public class HXFFTTube : HXFTTube
	{
		public HXFFTTube()
		{
		}

		/// <summary>
		/// This method initializes the tube.
		/// </summary>
		public override bool Initialize(int nSegments, System.Type segmentType)
		{
			if (!base.Initialize (nSegments, segmentType))
				return false;

			// The base Initialize has already allocated the list; it is filled here at 1-based
			// positions, each segment tagged with its own index and this tube's index.
			for (int i=1;i<=nSegments;i++)
			{
				mSegments[i] = new HXFFTSegment();
				Segments[i].Index = i;
				Segments[i].TubeIndex = this.Index;
			}

			return true;
		}

		/// <summary>
		/// This function executes the tube calculations.
		/// </summary>
		public override void Energy()
		{
			base.Energy ();

			// The first segment takes the tube inlet state, and its computed inlet quality becomes
			// the tube's qIn.
			Segments[1].TIn          = TIn;
			Segments[1].hIn          = hIn;
			Segments[1].PIn          = PIn;
			Segments[1].MassflowRate = MassflowRate;

			Segments[1].Energy();

			qIn = Segments[1].qIn;

			// Each later segment starts from the previous segment's outlet state and carries the
			// same mass flow, so the segments must run in order.
			for(int i=2; i <= NSegs; i++) 
			{
				Segments[i].TIn    			= Segments[i-1].TOut;
				Segments[i].hIn    			= Segments[i-1].hOut;
				Segments[i].PIn    			= Segments[i-1].POut;
				Segments[i].qIn    			= Segments[i-1].qOut;
				Segments[i].DensityIn       = Segments[i-1].DensityOut;
				Segments[i].MassflowRate 	= MassflowRate;
							
				Segments[i].Energy();
			}

			hOut = Segments[NSegs].hOut;
			TOut = Segments[NSegs].TOut;
			qOut = Segments[NSegs].qOut;

			// A negative outlet pressure raises an error that includes the tube index.
			if(Segments[NSegs].POut < 0)
				throw(new System.ApplicationException("Energy : Error in pressure drop calculations " + Index.ToString()));

			// For serpentine flow, the bend drop is computed once from the last segment's outlet
			// state, stored in mBendDP, and subtracted to give POut.
			if(FlowType == MCFlowType.Serpentine)
			{
				// Deal only with final pressure drop change here
				RefrigerantHTCDPInputs bendDPIns = new RefrigerantHTCDPInputs();
									
				bendDPIns.Pressure = Segments[NSegs].POut;
				bendDPIns.Enthalpy = hOut;
				bendDPIns.MassFlowRate = MassflowRate;
				bendDPIns.TubeID = FTTubeData.TubePortHydraulicDiameter;
				bendDPIns.BendRadius = BendRadius;
				mBendDP = CalculateBendDP(bendDPIns);

				POut = Segments[NSegs].POut - mBendDP;
				if(POut < 0)
					throw(new System.ApplicationException("Energy : Error in bend pressure drop calculations " + Index.ToString()));
			}
			else
			{
				POut = Segments[NSegs].POut;
			}
        	
			double h=0, sh=0, lh=0, ch=0, co=0, tc=0;

			// The tube totals are the sums over all segments.
			SumSegmentProperties(ref h, ref sh, ref lh, ref ch, ref co, ref tc);

			HeatLoad = h;
			SensibleHeatLoad = sh;
			LatentHeatLoad = lh;
			Charge = ch;
			Condensate = co;
			TubeCondensate = tc;
		}

		/// <summary>
		/// This routine performs all calls to perform energy balance in the tube.
		/// </summary>
		public override void Hydraulic()
		{
			// Only the base call is made.
			base.Hydraulic ();
		}
	}
}
