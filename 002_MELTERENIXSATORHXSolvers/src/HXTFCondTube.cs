/*
 * Base tube for tube-and-fin condenser tubes: it stores per-tube diameters and input data, spreads
 * that data and an equal length to every segment, and computes the return-bend pressure drop at
 * the tube outlet. The bend drop picks a liquid, vapour or two-phase correlation from the quality
 * found by a pressure–enthalpy flash. Glycol and user-defined fluids skip the flash, use the given
 * temperature and always take the liquid correlation.
 */
using System;

namespace MELTEREN.IXSATOR.HXSolvers
{
  public class HXTFCondTube : HXTube, IHXTFTube
  {
    protected double mTubeOD;
    protected double mTubeID;
    protected IHXTFSegmentInputData mTFTubeInputs;

    public HXTFCondTube() : base() { }

    public double TubeOD
    {
        get {return mTubeOD;}
        set {mTubeOD = value;}
    }

    public double TubeID
    {
        get {return mTubeID;}
        set {mTubeID = value;}
    }

    public override bool Initialize(int nSegments, System.Type segmentType)
    {
        if (!base.Initialize(nSegments, segmentType)) return false;
        return true;
    }

    protected IHXTFSegmentInputData TFTubeData
    {
        get { return mTFTubeInputs; }
    }

    /// <summary>
    /// Sets the base inputs, keeps the record, and derives the flow area from the inner diameter;
    /// e.g. d = 0.008 gives π·0.008²/4 ≈ 5.03e-5. Segment data is pushed only if segments already
    /// exist.
    /// </summary>
    public bool SetTFTubeInputs(IHXTFSegmentInputData data)
    {
        SetTubeInputs(data);
        mTFTubeInputs = data;
        this.TubeID = data.TubeID;
        this.TubeOD = data.TubeOD;
        
        double d = mTFTubeInputs.TubeID;
        mCrossSectionArea = (Math.PI * d * d) / 4;

        if (Segments == null) return true;
        // Set segment data
        SetSegmentData(data);

        return true;
    }

    protected void SetSegmentData(IHXTFSegmentInputData segData)
    {
        if (Segments == null) return;
        if (Segments.Count <= 0) return;
        HXTFCondSegment seg = null;
        // Each segment gets Length / NSegments; e.g. 1.2 over 12 segments gives 0.1.
        double MaxLength = Length / NSegments;

        for (int i = 1; i <= Segments.Count; i++)
        {
            seg = (HXTFCondSegment)Segments[i];
            seg.Length = MaxLength;
            seg.SetTFSegmentInputs(segData);
        }
    }

    public virtual double CalculateBendDP(MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs bendDPInputs)
    {
        // Depends on re-entrant bends and mass flow rate 
        double bendDP = 0;
        double density = 0;
        double visc = 0;
        double rhoL = 0;
        
        double x = bendDPInputs.Quality;
        double P = bendDPInputs.Pressure;
        double h = bendDPInputs.Enthalpy;
        double Tmin = 0;
        double Tbubble = 0;
        double T = 0;
        
        // Returns zero when there is no positive bend radius.
        if (mBendRadius <= 0) return 0;
        // find temperature at given enthalpy and pressure (or quality)
		if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
		{
			// Glycol and user fluids keep the supplied temperature, and x = -1 sends them to the
			// single-phase liquid branch below.
			T = bendDPInputs.Temperature;
			x = -1;
		}
		else
		{
				// The flash gives temperature, density and quality at the outlet pressure and
				// enthalpy; that density is kept as rhoL for the single-phase lookup.
				mBRITERIOProps.PhFlash(P, h, ref T, ref density, ref x, mRefrigerant);
				rhoL = density;
		}

        bendDPInputs.Density = density;
        bendDPInputs.Quality = x;
        bendDPInputs.Temperature = T;
        // The bend length is a half circle, π × BendRadius.
        bendDPInputs.BendLength = Math.PI * bendDPInputs.BendRadius;

        double k = 0;

        // Quality at 0 or below, or at 1 or above, means single phase; anything strictly between
        // means two-phase.
        if (x <= 0.0 || x >= 1.0)
        {
            // Selection of a transport property state
		  if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant))
			  mBRITERIOProps.TransPTGlycols(P, T, ref k, ref density, ref visc, ref Tmin, ref Tbubble, mRefrigerant);
		  else
		  {
			  // Selection of a transport property state
			  if (Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
			  {
				  double cond = 0;
				  mBRITERIOProps.PTProperties.Trans_PT(mRefrigerant, P, T, ref density, ref visc, ref Tbubble, ref cond);
				  mBRITERIOProps.PTProperties.Therm_PT(mRefrigerant, P, T, ref density, ref Tmin);
			  }
			  else
			  {
				  mBRITERIOProps.TransTrho(T, rhoL, ref visc, ref Tbubble, mRefrigerant);
				  density = rhoL;
			  }
		  }

          // Single-phase properties are written to the vapour fields and also to the general
          // viscosity and density fields.
          bendDPInputs.VaporViscosity = visc;
          bendDPInputs.VaporDensity = density;
          bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
          bendDPInputs.Density = bendDPInputs.VaporDensity;
          // Need to decide the liquid, vapor or two phase correlations
          if (x <= 0)
          {
              // Quality at or below 0 uses the liquid bend correlation; otherwise the vapour one.
              bendDP = mCorrelations.GetRLBendDP(bendDPInputs);
          }
          else
          {
              bendDP = mCorrelations.GetRVBendDP(bendDPInputs);
          }
      }
      else
      {
            // Calculate density of liquid
            mBRITERIOProps.TransfT(T, ref Tmin, ref density, ref visc, ref Tbubble, mRefrigerant);
            // Two-phase: liquid and vapour properties at the flash temperature feed the two-phase
            // correlation.
            bendDPInputs.LiquidViscosity = visc;
            bendDPInputs.LiquidDensity = density;
            mBRITERIOProps.TransgT(T, ref Tmin, ref density, ref visc, ref Tbubble, mRefrigerant, mBRITERIOProps.Units);
            bendDPInputs.VaporViscosity = visc;
            bendDPInputs.VaporDensity = density;
            bendDP = mCorrelations.GetRTPBendDP(bendDPInputs);
      }
      return bendDP;
    }
  }
}
