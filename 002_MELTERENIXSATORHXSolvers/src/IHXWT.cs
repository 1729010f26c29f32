namespace MELTEREN.IXSATOR.HXSolvers 
{
    //declare the interface of segments for WT solver, WT solver is a dimension controlled solver for wrap around condenser
    public interface IHXWTSegment : IHXSegment
    {
        /// <summary>
        /// Despite the TW in the name, this is the WT segment entry point; the bool reports
        /// acceptance.
        /// </summary>
        bool SetTWSegmentInputs(IHXWTSegmentInputData segmentInputs);
    }
    //declare the interface of segment input data for WT solver
    public interface IHXWTSegmentInputData : IHXTFSegmentInputData
    {
        double WireDiameter {get; set;}
        double WireSpacing {get; set;}
        /// <summary>
        /// Per its own note, this value is only for the WT solver and is not to be read by other
        /// solvers.
        /// </summary>
        double TubeVerticalSpacing { get; set; }  //used for WT solver only after this property it should not be used any more.
        /// <summary>
        /// Row count of the wire-on-tube coil, carried with the segment inputs.
        /// </summary>
        int NRows { get; set; }
    }
    //declare the interface of tube for WT solver, tube input and output are given as its input
    public interface IHXWTTube : IHXTube
    {
        /// <summary>
        /// The tube receives the same WT segment input type, which it can pass on to its segments.
        /// </summary>
        bool SetTWTubeInputs(IHXWTSegmentInputData segmentInputs);
    }
}
