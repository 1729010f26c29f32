using System;
using System.Linq;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers
{
    // example interface that people can inherit off of~
    public interface IHXTFMCTube
    {
        #region Properties
        //Pressure into the Tube
        double PIn { get; set; }
        //Temperature into the Tube
        double TIn { get; set; }
        //Pressure out of the Tube
        double POut { get; set; }
        //Temperature out of the Tube
        double TOut { get; set; }
        //EnthalpyOut
        double hOut { get; set; }
        //EnthalpyIn
        double hIn { get; set; }
        //Heatflux into the tube (per length)
        double qIn { get; set; }
        //Heatflux out of the tube (per length)
        double qOut { get; set; }
        //The mass flow rate of the tube
        double MassflowRate { get; set; }
        //Air Temperature
        double TAirIn { get; set; }
        //Air Temperature out
        double TAirOut { get; set; }
        //The relativ Airhumidity
        double RHAirIn { get; set; }
        //The relativ Airhumidity out
        double RHAirOut { get; set; }
        //Internal volume of the tube (volume of one tube)
        //the unit is cubic meters m^3
        double Charge { get; set; }
        //the total heat load
        double HeatLoad { get; set; }
        //sensible part of the heat load
        double SensibleHeatLoad { get; set; }
        //latent part of the heat load
        double LatentHeatLoad { get; set; }        
        //Overall Heat Transfer Coefficient
        double OverallHTC { get; set; }
        
        //SegmentArray should also be in read-only mode
        SegmentArray Segments { get; }
        //this is the condensate
        double Condensate { get; set; }
        /// <summary>
        /// Position of this tube among the tubes of its solver; the shown code gives it no range or
        /// ordering rule beyond being an int.
        /// </summary>
        int Index { get; set; }
        HXTubeDirection Direction { get; set; }
        bool IsActive { get; set; }
        #endregion Properties

        #region Methods
        /// <summary>
        /// Energy and Hydraulic are separate calls so a solver can run the heat balance and the
        /// pressure drop in its own order; the interface itself fixes no sequence.
        /// </summary>
        void Energy();
        void Hydraulic();
        /// <summary>
        /// Count of segments the tube was built with; Initialize is what supplies it.
        /// </summary>
        int NSegments { get; }
        /// <summary>
        /// Unlike IHXTube.Initialize, this overload takes no segment Type, so the implementer alone
        /// decides what kind of segment fills Segments. Returns false when setup fails.
        /// </summary>
        bool Initialize(int nSegments);
        #endregion Methods

        //just copied from HXTube
        #region Interface Implementation
        // Row (or tube) number
        int Row { get; set; }
        // Tube number (in row)
        int Col { get; set; }
        // Whether this tube is modeled or not
        bool IsCalculated { get; set; }
        //Length of 180 bend
        double BendRadius { get; set; }
        //should we calculate return bend drop
        bool ShouldCalculateBendDP { get; set; }
        //Length
        double Length { get; set; }
        //Header maldistribution method
        HXTubeEndHeaderType TubeType { get; set; }

        //Details trace switch
        TraceSwitch TraceDetails { get; set; }

        #endregion
    }

    //declare the interface of Segments, is kind of a 2-row microchannel
    public interface IHXTFSegment : IHXSegment
    {
        /// <summary>
        /// Hands the fin-tube geometry and microfin data to one segment; the bool reports whether
        /// the inputs were accepted.
        /// </summary>
        bool SetTFSegmentInputs(IHXTFSegmentInputData segmentInputs);
    }

    //declare the interface of segment inputs which is kind of a 2-row microchannel
    public interface IHXTFSegmentInputData :IHXSegmentInputData
    {
        /// <summary>
        /// Inner and outer tube diameters; both are kept here and on IHXTFTube so a tube can pass
        /// them down to its segments.
        /// </summary>
        double TubeID {get; set;}          
        double TubeOD { get; set; }       
        /// <summary>
        /// Multipliers applied along the longitudinal and transverse directions; what they scale is
        /// left to the implementing segment.
        /// </summary>
        double LongMultiplier {get; set;}
        double TransMultiplier { get; set; }
        DehumidificationMethod DehumidificationMethod { get; set; }
        double WaterMassTransferCorrectionFactor { get; set; }
        double FinDepth { get; set; }
        TubeSurfaceType TubeSurfaceType { get; set; }
        /// <summary>
        /// The microfin values below only apply when TubeSurfaceType selects a microfinned surface.
        /// </summary>
        double MicrofinHeight { get; set; }
        double MicrofinSpiralAngle { get; set; }
        double MicrofinApexAngle { get; set; }       
        int MicrofinCount { get; set; }         
        double MicrofinTipWidth { get; set; }               
        double MicrofinPitch { get; set; }
    }
    //declare the HXTFtube interface, which is a kind of tube for heat exchanger
    public interface IHXTFTube : IHXTube
    {         
        /// <summary>
        /// Same diameters as in IHXTFSegmentInputData, held at tube level.
        /// </summary>
        double TubeID { get; set; }
        double TubeOD { get; set; }
        /// <summary>
        /// Takes segment-level input data, so one object can configure both the tube and each of
        /// its segments.
        /// </summary>
        bool SetTFTubeInputs(IHXTFSegmentInputData segmentInputs);
    }
}
