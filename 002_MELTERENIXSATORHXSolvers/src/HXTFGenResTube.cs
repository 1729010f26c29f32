using System;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// A HXTube derived class for Tube Fin HX
    /// </summary>
    public class HXTFGenResTube : HXTube, IHXTFTube
    {
        #region Data Members
        protected double mTubeOD;           // Outer Diameter of the tube
        protected double mTubeID;           // Inner Diameter of the tube
        protected IHXTFSegmentInputData mTFTubeInputs;
        #endregion

        #region Public Methods
        public HXTFGenResTube()
            : base()
        {
        }
        #endregion

        #region Public Properties
        /// <summary>
        /// Outer Diameter of the tube
        /// </summary>
        public double TubeOD
        {
            get { return mTubeOD; }
            set { this.mTubeOD = value; }
        }

        /// <summary>
        /// Inner Diameter of the tube
        /// </summary>
        public double TubeID
        {
            get { return this.mTubeID; }
            set { this.mTubeID = value; }
        }
        /// <summary>
        /// Initializes this object.
        /// </summary>
        /// <param name="nSegments">The number of segments allowed 
        /// in the tube</param>
        /// <param name="segmentType"></param>
        /// <returns>True if successful else false.</returns>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
                return false;

            return true;
        }
        #endregion
        #region Protected Members
        protected IHXTFSegmentInputData TFTubeData
        {
            get { return this.mTFTubeInputs; }
        }
        #endregion

        #region Public Methods
        public bool SetTFTubeInputs(IHXTFSegmentInputData data)
        {
            this.SetTubeInputs(data);
            this.mTFTubeInputs = data;
            this.mTubeID = data.TubeID;
            this.mTubeOD = data.TubeOD;
            // Calculate the cross-section area for the refrigerant
            double diameter = this.mTFTubeInputs.TubeID;
            // Flow area is the circle on the inner diameter, πD²/4. For example, a 0.008 m tube
            // gives about 5.03e-5 m².
            this.mCrossSectionArea = System.Math.PI * diameter * diameter / 4.0;

            // initialize all segments
            SetSegmentData(data);

            return true;
        }

        /// <summary>
        /// Gives every segment an equal share of the tube length and the shared inputs. It does
        /// nothing if the segments do not exist yet.
        /// </summary>
        protected void SetSegmentData(IHXTFSegmentInputData segData)
        {
            if (this.Segments == null)
                return;

            if (this.Segments.Count <= 0)
                return;

            // set up the segments
            HXTFGenResSegment segment = null;

            // segment length
            double dX = this.Length / this.NSegments;

            for (int Segment = 1; Segment <= this.Segments.Count; Segment++)
            {
                segment = (HXTFGenResSegment)(this.Segments[Segment]);

                segment.Length = dX;
                segment.SetTFSegmentInputs(segData);
            }
        }

        /// <summary>
        /// calculate the bend pressure drop
        /// </summary>
        /// <param name="bendDPInputs">input parameters for dp calc</param>
        /// <returns>bend dp</returns>
        public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
        {
            double dp = 0.0;
            double density = 0.0;
            double liquidViscosity = 0.0, kl = 0.0, Mul = 0.0;
            double quality = 0.0, p, enth, T = 0.0;
            double vapDensity = 0.0;

            // update values
            quality = bendDPInputs.Quality;
            p = bendDPInputs.Pressure;
            enth = bendDPInputs.Enthalpy;

            // calculate bending DP only if bend radius
            if (this.mBendRadius <= 0.0)
                return 0.0;

            // need to know state of refrigerant
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                // use T as a given
                T = bendDPInputs.Temperature;
                quality = -1.0;
            }

            // use other properties
            else
            {
                mBRITERIOProps.PhFlash(p, enth, ref T, ref density, ref quality, mRefrigerant);
                vapDensity = density;
            }

            bendDPInputs.Density = density;
            bendDPInputs.Quality = quality;
            bendDPInputs.Temperature = T;

            // length of the bend is PI * bend radius
            bendDPInputs.BendLength = System.Math.PI * bendDPInputs.BendRadius;

            double heatCapacity = 0.0, secondaryProperty = 0.0;
            // Quality at or below 0 is liquid and at or above 1 is vapour. The single-phase
            // properties go into the vapour fields, and the correlation is then chosen by quality.
            if (quality <= 0 || quality >= 1)
            {
                // liquid and vapor flow only
                if (BRITERIOProps.IsGlycol(mRefrigerant))
                {
                    mBRITERIOProps.TransPTGlycols(p, T, ref heatCapacity, ref density, ref Mul, ref secondaryProperty, ref kl, mRefrigerant);

                }
                else if (BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    double cp = 0.0;
                    mBRITERIOProps.PTProperties.Trans_PT(mRefrigerant, p, T, ref density, ref Mul, ref kl, ref cp);
                    mBRITERIOProps.PTProperties.Therm_PT(mRefrigerant, p, T, ref density, ref secondaryProperty);
                }
                else
                {
                    mBRITERIOProps.TransTrho(T, vapDensity, ref Mul, ref kl, mRefrigerant);
                    density = vapDensity;
                }

                bendDPInputs.VaporViscosity = Mul;
                bendDPInputs.VaporDensity = density;
                bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
                bendDPInputs.Density = bendDPInputs.VaporDensity;

                // Liquid flow only
                if (quality <= 0.0)
                    dp = this.mCorrelations.GetRLBendDP(bendDPInputs);
                else
                    dp = this.mCorrelations.GetRVBendDP(bendDPInputs);
            }
            else
            {
                // two phase flow
                mBRITERIOProps.TransfT(T, ref liquidViscosity, ref density, ref Mul, ref kl, mRefrigerant);

                bendDPInputs.LiquidViscosity = Mul;
                bendDPInputs.LiquidDensity = density;

                // vapor properties
                mBRITERIOProps.TransgT(T, ref liquidViscosity, ref density, ref Mul, ref kl, mRefrigerant, mBRITERIOProps.Units);

                bendDPInputs.VaporViscosity = Mul;
                bendDPInputs.VaporDensity = density;

                dp = this.mCorrelations.GetRTPBendDP(bendDPInputs);
            }

            return dp;
        }
        #endregion
    }
}
