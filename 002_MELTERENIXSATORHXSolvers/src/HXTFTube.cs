using System;
using System.Diagnostics;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    ///    Represents a HX Tube object coupled with tube-to-tube (row-bend) logic.
    ///    A Finite-Tube HX is made of an array of HXTFTubes.
    /// </summary>
    public class HXTFTube : HXTube, IHXTFTube
    {
        /// <summary>
        ///    OD of the tube.
        /// </summary>
        protected double mTubeOD;

        /// <summary>
        ///    ID of the tube.
        /// </summary>
        protected double mTubeID;

        /// <summary>
        ///    Input data for the tube.
        /// </summary>
        protected IHXTFSegmentInputData mTFTubeInputs;

        /// <summary>
        ///    Constructor.
        /// </summary>
        public HXTFTube() : base()
        {
        }

        #region IHXTFTube Members

        /// <summary>
        ///    Property to get/set Tube OD.
        /// </summary>
        public double TubeOD
        {
            get { return mTubeOD; }
            set { mTubeOD = value; }
        }

        /// <summary>
        ///    Property to get/set Tube ID.
        /// </summary>
        public double TubeID
        {
            get { return mTubeID; }
            set { mTubeID = value; }
        }

        /// <summary>
        ///    Virtual method to initialize the tube and related data like
        ///    geometry information, and Segments.
        /// </summary>
        /// <param name="nSegments">
        ///    No. of Segments on the Tube.
        /// </param>
        /// <param name="segmentType">
        ///    Segment type cast as a type.
        /// </param>
        /// <returns>
        ///    true if successful.
        /// </returns>
        public override bool Initialize(int nSegments, Type segmentType)
        {
            return base.Initialize(nSegments,segmentType);
        }

        /// <summary>
        ///    Casts the Tube Inputs as IHXTFSegmentInputData.
        /// </summary>
        protected IHXTFSegmentInputData TFTubeData
        {
            get { return mTFTubeInputs; }
        }

        /// <summary>
        ///    Sets the TF Tube inputs from the given IHXTFSegmentInputData object.
        /// </summary>
        /// <param name="data">
        ///    TF Tube input data as IHXTFSegmentInputData.
        /// </param>
        /// <returns>
        ///    true if successful.
        /// </returns>
        public bool SetTFTubeInputs(IHXTFSegmentInputData data)
        {
            SetTubeInputs(data);
            mTFTubeInputs = data;        
            TubeID = data.TubeID;
            TubeOD = data.TubeOD;

            double tubeID = mTFTubeInputs.TubeID;
            // Flow area of a circle from the inner diameter, e.g. an ID of 0.01 m gives about
            // 7.85e-5 m².
            mCrossSectionArea = Math.PI * tubeID * tubeID / 4;
            
            SetSegmentData(data);
            return true;
        }

        /// <summary>
        ///    Sets the Segment Data from the given IHXTFSegmentInputData object.
        /// </summary>
        /// <param name="segData">
        ///    TF Tube input data as IHXTFSegmentInputData.
        /// </param>
        protected void SetSegmentData(IHXTFSegmentInputData segData)
        {
              if (null == Segments)
              {
                  return ;
              }

              if (Segments.Count <= 0)
              {
                 return ;
              }

              HXTFSegment aSegment = null;
              // Tube length is split evenly; 1 m over 10 segments gives 0.1 m each. The early
              // returns above avoid this division when no segments exist.
              double dLength = Length / NSegments; 
              for (int i = 1; i <= Segments.Count; i++)
              {
                  aSegment = (HXTFSegment)Segments[i];
                  aSegment.Length = dLength;

                  aSegment.SetTFSegmentInputs(segData);
              }
        }
      #endregion


        #region IHXTube Members

        /// <summary>
        /// Calculates the bend pressure drop for a row-to-row bend for the specified tube type.
        /// </summary>
        /// <param name="bendDPInputs">The inputs required to compute the bend pressure drop.</param>
        /// <returns>The pressure drop across the bend in this tube.</returns>
        public virtual double CalculateBendDP(RefrigerantHTCDPInputs bendDPInputs)
        {
            // DECLARATIONS
            double dcBendP = 0d;
            double dDensity = 0d;
            double dEthV = 0d;
            
            double dEthl=0d;
            double dLiquidViscosity = 0d;
            double dVaporDensity = 0d;
            double dSatQuality = 0d;
            double dQuality = 0d;
            double dPressure = 0d;

            double dEnthalpy = 0d;
            double dTemperature = 0d;
            double dDensityDummy = 0d;
            
            // INITIALIZE
            dQuality = bendDPInputs.Quality;
            dPressure = bendDPInputs.Pressure;
            dEnthalpy = bendDPInputs.Enthalpy;

            // Without a positive bend radius the tube has no return bend, so no pressure drop is
            // applied.
            if (mBendRadius <= 0.0)
                return 0.0;

            // Get properties on bend EXIT
            //  Assume for interface enthalpy: vapor is at SAT temperature
            //  Qualities >=1.0 are also assumed at SAT temperature
            if (BRITERIOProps.IsGlycol(this.mRefrigerant) || BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
            {
                dTemperature = bendDPInputs.Temperature;
                dQuality = -1;
            }
            else if (this.mRefrigerant == Refrigerant.MoistAir)
            {
                dQuality = 1.1;
            }
            else
            {
                this.mBRITERIOProps.PhFlashCp(dPressure, dEnthalpy, ref dTemperature, ref dDensity, ref dQuality, ref dDensityDummy, this.mRefrigerant);
                dVaporDensity = dDensity;
            }

            bendDPInputs.Density = dDensity;
            bendDPInputs.Quality = dQuality;
            bendDPInputs.Temperature = dTemperature;

            // The bend is treated as a half circle, so its length is pi times the radius.
            bendDPInputs.BendLength = Math.PI * bendDPInputs.BendRadius;

            // actually this is not that important, the transport methods
            // are not used inside the corr-methods for the bends
            // transport - Tsat, bday, bls, bival
            double dSurfaceTension = 0.0;
            double dThermalConductivity = 0.0;
            // Quality at or outside 0 and 1 is single phase; only values strictly between take the
            // two-phase correlation.
            if (dQuality <= 0.0 || dQuality >= 1.0)
            {
                if (BRITERIOProps.IsGlycol(this.mRefrigerant))
                {
                    this.mBRITERIOProps.TransPTGlycols(dPressure, dTemperature, 
                        ref dSurfaceTension, 
                        ref dDensity, 
                        ref dLiquidViscosity,
                        ref dThermalConductivity,
                        ref dEthl, 
                        this.mRefrigerant);
                }
                else if (this.mRefrigerant == Refrigerant.MoistAir)
                {
                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(TraceDetails.TraceWarning, "Bend DP not accounted for moist air in tubes.");
                    }
                    // Moist air in the tubes gets no bend pressure drop.
                    return 0;
                }
                else if (BRITERIOProps.IsUserRefrigerant(this.mRefrigerant))
                {
                    double viscSat = 0.0;
                    this.mBRITERIOProps.PTProperties.Trans_PT(this.mRefrigerant, dPressure, dTemperature, ref dDensity, ref dLiquidViscosity, ref dEthl, ref viscSat);
                    this.mBRITERIOProps.PTProperties.Therm_PT(this.mRefrigerant, dPressure, dTemperature, ref dDensity, ref dThermalConductivity);
                } 
                else
                {
                    this.mBRITERIOProps.TransTrho(dTemperature, dVaporDensity, ref dLiquidViscosity, ref dEthl, this.mRefrigerant);
                    dDensity = dVaporDensity;
                }

                bendDPInputs.VaporViscosity = dLiquidViscosity;
                bendDPInputs.VaporDensity = dDensity;
                // In single phase the same viscosity and density are written to the vapor fields
                // and the mixture fields, so either correlation can read them.
                bendDPInputs.Viscosity = bendDPInputs.VaporViscosity;
                bendDPInputs.Density = bendDPInputs.VaporDensity;

                if (dQuality <= 0.0)
                {
                   dcBendP = mCorrelations.GetRLBendDP(bendDPInputs);
                }
                else
                {
                   dcBendP = mCorrelations.GetRVBendDP(bendDPInputs);
                }
            }
            else
            {
                // Saturated liquid properties are read first and stored before the vapor call
                // reuses the same output variables.
                this.mBRITERIOProps.ThermTransfP(dPressure, ref dEthV, ref dDensity, ref dSatQuality, ref dThermalConductivity, ref dLiquidViscosity, ref dEthl, this.mRefrigerant);
                bendDPInputs.LiquidViscosity = dLiquidViscosity;
                bendDPInputs.LiquidDensity = dDensity;

                this.mBRITERIOProps.ThermTransgP(dPressure, ref dEthV, ref dDensity, ref dSatQuality, ref dThermalConductivity, ref dLiquidViscosity, ref dEthl, this.mRefrigerant);
                bendDPInputs.SurfaceTension
                	    = this.mBRITERIOProps.SigmaTrho(dTemperature, dDensity, this.mRefrigerant);
                	    
                bendDPInputs.VaporViscosity = dLiquidViscosity;
                bendDPInputs.VaporDensity = dDensity;

                dcBendP = mCorrelations.GetRTPBendDP(bendDPInputs);
            }

            return dcBendP;
        }

        #endregion
    }
}
