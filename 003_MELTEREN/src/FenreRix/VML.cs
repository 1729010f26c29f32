using MELTEREN.FenreRix;

namespace MELTEREN.FenreRix
{
    /// <summary>
    /// Class to perform vector operations
    /// </summary>
    public class VML
    {
        /// <summary>
        /// Has no state and does nothing yet.
        /// </summary>
        public VML()
        {
        }
    }
}
