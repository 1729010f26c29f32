namespace MELTEREN.FenreRix
{
    public class Machine
    {
        /// <summary>
        /// machep is the smalleset number so that 1.0 + machep > 1.0
        /// </summary>
        public static double MACHEPS()
        {
            double eps;
            eps = 0.5e0;
            // Halves until adding eps to 1.0 no longer changes it; doubling then gives the last
            // step that did.
            while (1.0e0 + eps != 1.0e0)
            {
                eps = eps * 0.5e0;
            }
            return 2.0e0 * eps;
        }
    }
}
