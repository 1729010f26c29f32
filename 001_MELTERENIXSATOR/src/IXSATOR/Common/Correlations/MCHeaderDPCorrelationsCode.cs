
namespace IXSATOR.Common.Correlations
{
     /// <summary>
    /// Class for MCHeaderDP Correlations code
    /// </summary>
    public class MCHeaderDPCorrelationsCode
    {
        /// <summary>
        /// Holds no correlations. It has only the default constructor.
        /// </summary>
        public MCHeaderDPCorrelationsCode()
        { }
    }

}
