using System;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers
{
    //declare the interface of Tube for micro-channel solver which provides the basic parameter outputs for
    //looping through all the segments of the tube, inherited class should provide the detail implementation of 
    //its inherited methods. Any Functions defined here should be able to satisfy the implementation of all solvers
    public interface IHXTube
    {
        #region Properties
        //The pressure to the tube
        double PIn { get; set; }
        //The temperature into the tube
        double TIn { get; set; }
        //The Pressure out of the tube
        double POut { get; set; }
        //The temperature out of the tube
        double TOut { get; set; }
        //EnthalphyOut
        double hOut { get; set; }
        //EnthalpyIn
        double hIn { get; set; }
        //Heatflux into the tube (per length)
        double qIn { get; set; }
        //Heatflux out of the tube (per length)
        double qOut { get; set; }
        //Quality into the Tube (assuming tube is reheat circuit)
        double XIn { get; set; }
        //Quality out of the tube
        double XOut { get; set; }
        //OCR into the tube
        double OCRIn { get; set; }
        //OCR out of the tube
        double OCROut { get; set; }
        //The mass flow of the tube
        double MassflowRate { get; set; }
        //Air Temperature
        double TAirIn { get; set; }
        //Air Temperature Out
        double TAirOut { get; set; }
        //The realtive Air Humidity
        double RHAirIn { get; set; }
        //The relative Air Humidity Out
        double RHAirOut { get; set; }
        //Internal Volume of the tube (volume of one tube))
        //Unit: Cubic meters m^3
        double Charge { get; set; }
        //The total heat Load
        double HeatLoad { get; set; }
        //Sensible part of the heat load
        double SensibleHeatLoad { get; set; }
        //latent part of the heat load
        double LatentHeatLoad { get; set; }
        //Overall Heat Transfer Coefficent
        double OverallHTC { get; set; }
        //SegmentList should be read-only mode
        SegmentList Segments { get; }
        /// <summary>
        /// Two condensate values are kept; the shown code does not tie TubeCondensate to
        /// Condensate, so neither can be assumed to include the other.
        /// </summary>
        double TubeCondensate { get; set; }
        double Condensate { get; set; }
        int Index { get; set; }
        HXTubeDirection Direction { get; set; }
        /// <summary>
        /// Flow arrangement of a microchannel tube; not present on IHXTFMCTube.
        /// </summary>
        MCFlowType FlowType { get; set; }
        bool IsActive { get; set; }
        #endregion
        #region methods
        void Energy();
        void Hydraulic();
        /// <summary>
        /// Set by Initialize; stays fixed while Segments is read-only.
        /// </summary>
        int NSegments { get; }
        //nSegments is given by user which segment numbers he applied to the tube, segmentType is also given by user, this
        //function is general for differnt application
        bool Initialize(int nSegments, Type segmentType);
        #endregion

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
        TraceSwitch TraceDetails { get; set; }
        /// <summary>
        /// Takes the base input type so every solver can configure a tube through one call.
        /// </summary>
        bool SetTubeInputs( IHXSegmentInputData tubeInputs );
        //Segment Type
        Type SegmentType { get; set; }
        //User Data
        object UserData { get; set; }
        #endregion
    }
}
