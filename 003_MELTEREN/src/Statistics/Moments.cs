using System.Data.SqlTypes;

namespace MELTEREN.Statistics
{
    /// <summary>
    /// Class to calculate common statistics
    /// </summary>
    public class Moments
    {
        /// <summary>
        /// Has no state and does nothing yet.
        /// </summary>
        public Moments()
        {

        }
    }
}
