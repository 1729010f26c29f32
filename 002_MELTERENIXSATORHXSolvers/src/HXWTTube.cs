/*
 * Stores the wire-on-tube input data for a tube, passes it on to the segments, and computes the
 * refrigerant pressure drop in the return bend. SetTWTubeInputs stores the data and derives the
 * flow cross-section. It then spreads the tube length and inputs over segments that Initialize
 * must already have created. HXFWTTube.Energy calls CalculateBendDP after its segment march.
 */
using System;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.Common;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXWTTube : HXTube , IHXWTTube
    {
        #region Member Variables
        /// <summary>
        /// Assigned by SetTWTubeInputs and read through TWTubeData; null until that call.
        /// </summary>
        protected IHXWTSegmentInputData mTWTubeInputs;
        #endregion Member Variables              
                
        public HXWTTube() : base() { }

        public override bool Initialize(int nSegments, Type segmentType)
        {
            if( !base.Initialize(nSegments, segmentType) )
                return false;

            return true;
        }

        #region Properties

        protected IHXWTSegmentInputData TWTubeData
        {
            get { return mTWTubeInputs; }
        }
        #endregion

        #region IHXSolver members
        /// <summary>
        /// SetTubeInputs runs first with the same data. The inner flow area comes from TubeID as
        /// πD²/4; for example, 0.01 m gives about 7.854e-5 m². Always returns true.
        /// </summary>
        public bool SetTWTubeInputs(IHXWTSegmentInputData data)
        {
            SetTubeInputs(data);
            mTWTubeInputs = data;
            double Dtube = mTWTubeInputs.TubeID;
            mCrossSectionArea = Math.PI * Dtube * Dtube / 4.0;

            SetSegmentData(data);
            return true;
        }

        /// <summary>
        /// Does nothing when no segments exist, so it relies on Initialize having run first. Each
        /// segment gets an equal share of the tube length (for example, 1.2 m over 10 segments is
        /// 0.12 m) and the same input object. Every segment must be an HXWTSegment or a derived
        /// type, or the cast throws.
        /// </summary>
        protected void SetSegmentData( IHXWTSegmentInputData segData)
        {
            if (this.Segments == null)
                return;
            if (this.Segments.Count <= 0)
                return;
            HXWTSegment seg = null;
            double sLen = this.Length/this.NSegments;
            for (int i = 1; i <= Segments.Count; i++)
            {
                seg = (HXWTSegment)Segments[i];
                seg.Length = sLen;
                seg.SetTWSegmentInputs(segData);
            }
        }
        #endregion IHXSolver members

        /// <summary>
        /// Returns 0 when there is no bend radius; otherwise it resolves temperature and quality,
        /// then picks the single-phase or two-phase bend correlation by quality.
        /// </summary>
        public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
        {
            double bendPressureDrop = 0.0;
            double vaporViscosity = 0.0;
            double vaporDensity = 0.0, liquidDensity = 0.0;
            double quality = bendDPInputs.Quality, temperature;
            double P = bendDPInputs.Pressure;
            double h = bendDPInputs.Enthalpy;
            // Only calculate bend in return bends
            if (mBendRadius <= 0.0)
                return 0.0;

            // Glycols and user refrigerants get no quality lookup: the caller's temperature is
            // kept and quality is forced to -1, which selects the single-phase branch.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                temperature = bendDPInputs.Temperature;
                quality = -1.0;
            }
            else
            {
                // For other fluids, temperature and quality are recomputed from pressure and
                // enthalpy, overriding the caller's values.
                temperature = mBRITERIOProps.TPh(P, h, mRefrigerant);
                quality = mBRITERIOProps.xPh(P, h, mRefrigerant);
            }

            // The resolved values are written back into the caller's input object.
            bendDPInputs.Quality = quality;
            bendDPInputs.Temperature = temperature;
            // Bend length is half a circle of the bend radius; for example, a radius of 0.0127 m
            // gives about 0.0399 m.
            bendDPInputs.BendLength = Math.PI * bendDPInputs.BendRadius;
            double surfaceTension = 0.0, therCond=0.0;
            // Quality at or below 0, or at or above 1, counts as single phase (for example -1 or
            // 1.2); 0.3 goes to the two-phase branch.
            if (quality <= 0.0 || quality >= 1.0)
            {
                if (BRITERIOProps.IsGlycol(mRefrigerant))
                {
                    mBRITERIOProps.TransPTGlycols(P, temperature, ref surfaceTension, ref vaporDensity, ref vaporViscosity, ref therCond, ref liquidDensity, mRefrigerant);
                }
                else if (BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    double surTens = 0.0;
                    mBRITERIOProps.PTProperties.Trans_PT(mRefrigerant, P, temperature, ref vaporDensity, ref vaporViscosity, ref liquidDensity, ref surTens);
                    mBRITERIOProps.PTProperties.Therm_PT(mRefrigerant, P, temperature, ref vaporDensity, ref therCond);
                }
                else
                {
                    mBRITERIOProps.TransPT(P, temperature, ref vaporDensity, ref vaporViscosity, ref liquidDensity, mRefrigerant);
                }

                // Single-phase properties arrive in the vapor variables, so they fill the vapor
                // fields and are also copied to the generic Viscosity and Density fields.
                bendDPInputs.VaporViscosity = vaporViscosity;
                bendDPInputs.VaporDensity = vaporDensity;
                bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
                bendDPInputs.Density = bendDPInputs.VaporDensity;
                bendPressureDrop = mCorrelations.GetRLBendDP(bendDPInputs);
            }
            else
            {
                // TransfT's results are stored as the liquid properties; TransgT then reuses the
                // same variables, and its results are stored as the vapor properties before the
                // two-phase correlation runs.
                mBRITERIOProps.TransfT(temperature, ref surfaceTension, ref vaporDensity, ref vaporViscosity, ref liquidDensity, mRefrigerant);
                bendDPInputs.LiquidViscosity = vaporViscosity;
                bendDPInputs.LiquidDensity = vaporDensity;
                mBRITERIOProps.TransgT(temperature, ref surfaceTension, ref vaporDensity, ref vaporViscosity, ref liquidDensity, mRefrigerant, mBRITERIOProps.Units);
                bendDPInputs.VaporViscosity = vaporViscosity;
                bendDPInputs.VaporDensity = vaporDensity;
                bendPressureDrop = mCorrelations.GetRTPBendDP(bendDPInputs);
            }
            return bendPressureDrop;
        }
    }
}
