using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers 
{
    /// <summary>
    /// Finite-volume tube made of IHXUMCSegment items; it mirrors IHXTube but uses PortState inlet
    /// and outlet states.
    /// </summary>
    public interface IHXUMCTube
    {
        PortState RInlet { get; set; }
        PortState ROutlet { get; set; }
        double MassflowRate { get; set; }
        double Charge { get; set; }
        double HeatLoad { get; set; }
        double SensibleHeatLoad { get; set; }
        double LatentHeatLoad { get; set; }
        double OverallHTC { get; set; }
        /// <summary>
        /// Returns the live list, not a copy, so Initialize is what should fill it.
        /// </summary>
        List<IHXUMCSegment> Segments { get; }
        double TubeCondensate { get; set; }
        double Condensate { get; set; }
        int Index { get; set; }
        HXTubeDirection Direction { get; set; }
        MCFlowType FlowType { get; set; }
        bool IsActive { get; set; }
        
        #region methods
        void Energy();
        void Hydraulic();
        int NSegments { get; }
        /// <summary>
        /// segmentType names the concrete segment class to create for each of the nSegments
        /// entries.
        /// </summary>
        bool Initialize( int nSegments, Type segmentType);
       #endregion   

        #region Interface Implementation
        // Row (or tube) number
        int Row { get; set; }
        // Tube number (in row)
        int Col { get; set; }
        // Whether this tube is modeled or not
        bool IsCalculated { get; set; }
        //Whether to use port distribution
        bool EnablePortDistribution { get; set; }
        //Length of 180 bend
        double BendRadius { get; set; }
        //should we calculate return bend drop
        bool ShouldCalculateBendDP { get; set; }
        //Length
        double Length { get; set; }
        //Header maldistribution method
        HXTubeEndHeaderType TubeType { get; set; }
        TraceSwitch TraceDetails { get; set; }
        bool SetTubeInputs(IHXSegmentInputData tubeInputs);
        //Segment Type
        Type SegmentType { get; set; }
        //User Data
        object UserData { get; set; }
        #endregion
    }
}
