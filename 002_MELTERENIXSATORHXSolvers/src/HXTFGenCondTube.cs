/*
 * Holds a tube's diameters and segment inputs and works out the pressure drop in its return bend.
 * SetTFTubeInputs stores the input object, derives the flow cross-section from the inner diameter
 * and pushes the inputs and equal segment lengths to every segment. CalculateBendDP chooses a
 * single-phase liquid, single-phase vapour or two-phase correlation from the fluid state found
 * from pressure and enthalpy.
 */
using System;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// This tube class contains all the REFRIGERANT-SIDE tube level calculations specific to an advanced technology fin tube coil.
    /// </summary>
    public class HXTFGenCondTube : HXTube, IHXTFTube
    {
        /// <summary>
        /// Constuctor for HXTFGenCondTube.
        /// </summary>
        public HXTFGenCondTube()
            : base()
        {
        }
        #region Properties
        protected double mTubeOD;
        public double TubeOD
        {
            get { return this.mTubeOD; }
            set { this.mTubeOD = value; }
        }

        protected double mTubeID;
        public double TubeID
        {
            get { return this.mTubeID; }
            set { this.mTubeID = value; }
        }

        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
            {
                return false;
            }

            return true;
        }

        protected IHXTFSegmentInputData mTFTubeInputs;
        /// <summary>
        /// This method can be used to return the tube data set by the grid for this tube during a call to InitializeRun.
        /// </summary>
        protected IHXTFSegmentInputData TFTubeData
        {
            get
            {
                return this.mTFTubeInputs;
            }
        }

        /// <summary>
        /// This method sets the common and tube specific inputs for this tube. It should be called just after 
        /// tube object is created by the solver.
        /// </summary>
        public bool SetTFTubeInputs(IHXTFSegmentInputData data)
        {
            this.SetTubeInputs(data);
            mTFTubeInputs = data;
            this.TubeID = data.TubeID;
            this.TubeOD = data.TubeOD;
            
            double D = this.mTFTubeInputs.TubeID;
            // Cross-section is π D² / 4 from the inner diameter; for example, D = 0.01 gives about
            // 7.854e-5.
            this.mCrossSectionArea = (Math.PI * D * D) / 4.0;

            this.SetSegmentData(data);
            return true;
        }

        /// <summary>
        /// Gives each segment an equal share of the tube length, for example 1.0 over 10 segments =
        /// 0.1, and the same input object. Each segment must be an HXTFGenCondSegment or the cast
        /// fails.
        /// </summary>
        protected void SetSegmentData(IHXTFSegmentInputData segData)
        {
            if (this.Segments == null)
            {
                return;
            }

            if (this.Segments.Count <= 0)
            {
                return;
            }
            HXTFGenCondSegment segment = null;
            double segmentLength = this.Length / this.NSegments;
            for (int i = 1; i <= this.Segments.Count; i++)
            {
                segment = (HXTFGenCondSegment)this.Segments[i];
                segment.Length = segmentLength;
                segment.SetTFSegmentInputs(segData);
            }
        }


        #endregion

        #region Public methods
        /// <summary>
        /// Returns 0 when the tube has no bend radius. Glycols and user refrigerants are forced
        /// down the single-phase path with quality -1 and the given temperature; other fluids get
        /// temperature, density and quality from a pressure–enthalpy flash.
        /// </summary>
        public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
        {
            double returnValue = 0.0;
            double visRef = 0;
            double lDensity = 0, vDensity = 0, quality = 0, gTP = 0, Temperature = 0;
            double lConductance = 0;
            double lVis = 0, Enthalpy;
            double rDensity = 0;
            quality = bendDPInputs.Quality;
            double Pressure = bendDPInputs.Pressure;
            Enthalpy = bendDPInputs.Enthalpy;
            if (this.mBendRadius <= 0.0)
            {
                return 0.0;
            }

            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
            {
                Temperature = bendDPInputs.Temperature;
                quality = -1.0;
            }
            else
            {
                //Get the tube level parameters required to calculate HTC depending on the refrigerant type. 
                this.mBRITERIOProps.PhFlash(Pressure, Enthalpy, ref Temperature, ref lDensity, ref quality, this.mRefrigerant);
                rDensity = lDensity;
            }
            bendDPInputs.Density = lDensity;
            bendDPInputs.Quality = quality;
            bendDPInputs.Temperature = Temperature;
            // Bend length is a half circle, π times the radius; for example, radius 0.02 gives
            // about 0.0628.
            bendDPInputs.BendLength = Math.PI * bendDPInputs.BendRadius;
            double lPressure = 0;
            double lConductivity = 0;
            // Quality 0 or below picks the liquid correlation and quality 1 or above picks the
            // vapour one. In both cases the single-phase values are written into the vapour fields
            // and the general fields alike.
            if (quality <= 0.0 || quality >= 1.0)
            {
                
                if (BRITERIOProps.IsGlycol(this.mRefrigerant))
                {
                    this.mBRITERIOProps.TransPTGlycols(Pressure, Temperature, ref lPressure, ref lDensity, ref visRef, ref lConductivity, ref lConductance, this.mRefrigerant);
                }
                else if (BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                {
                    double trash = 0.0;
                    this.mBRITERIOProps.PTProperties.Trans_PT(this.mRefrigerant, Pressure, Temperature, ref lDensity, ref visRef, ref lConductance, ref trash);
                    this.mBRITERIOProps.PTProperties.Therm_PT(this.mRefrigerant, Pressure, Temperature, ref lDensity, ref lConductivity);
                }
                else
                {
                    // For other fluids the flashed density is used again for transport properties
                    // and restored after the call.
                    this.mBRITERIOProps.TransTrho(Temperature, rDensity, ref visRef, ref lConductance, this.mRefrigerant);
                    lDensity = rDensity;
                }
                bendDPInputs.VaporViscosity = visRef;
                bendDPInputs.VaporDensity = lDensity;
                bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
                bendDPInputs.Density = bendDPInputs.VaporDensity;
                if (quality <= 0)
                    returnValue = this.mCorrelations.GetRLBendDP(bendDPInputs);
                else
                {
                    returnValue = this.mCorrelations.GetRVBendDP(bendDPInputs);
                }
            }

            //two-phase properties
            else
            {
                //Saturated liquid - properties assigned to output and input structures
                this.mBRITERIOProps.TransfT(Temperature, ref gTP, ref lDensity, ref lVis, ref lConductance, this.mRefrigerant);
                bendDPInputs.LiquidViscosity = lVis;
                bendDPInputs.LiquidDensity = lDensity;

                //Saturated Vapor - properties assigned to output and input structures
                this.mBRITERIOProps.TransgT(Temperature, ref gTP, ref lDensity, ref lVis, ref lConductance, this.mRefrigerant, this.mBRITERIOProps.Units);
                bendDPInputs.VaporViscosity = lVis;
                bendDPInputs.VaporDensity = lDensity;
                returnValue = this.mCorrelations.GetRTPBendDP(bendDPInputs);
            }
            return returnValue;
        }
        #endregion
    }
}
