using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
     /// <summary>
    /// Class for MCRVDP Correlations code
    /// </summary>
    public class MCRVDPCorrelationsCode
    {
        /// <summary> 
        /// Constructor for MCRVDPCorrelationsCode   
        /// </summary>   
        public MCRVDPCorrelationsCode()
        { }

    }
}
