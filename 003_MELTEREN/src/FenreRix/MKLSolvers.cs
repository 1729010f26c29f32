using System.Data.SqlTypes;

using MELTEREN.FenreRix;

namespace MELTEREN.FenreRix
{
    /// <summary>
    /// Perform some linear algebra operations using the native commands
    /// provided by Intel EM64T, AMD64 MKL libraries
    /// </summary>
    public partial class MKLSolvers
    {
        /// <summary>
        /// Constructor for the MKLSolvers Class
        /// </summary>
        public MKLSolvers()
        { }

        /// <summary>
        /// Calls testMKLSolverBC()
        /// </summary>
        public void TestMKLSolverConsole()
        {
            // testMKLSolverBC is declared in another part of this partial class.
            testMKLSolverBC();
        }

    }
}
