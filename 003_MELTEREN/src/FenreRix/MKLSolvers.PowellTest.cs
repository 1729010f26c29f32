using System;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.FenreRix
{
    public partial class MKLSolvers
    {
        /// <summary>
        /// Runs the trust-region least-squares solver on the extended Powell function (Module1's
        /// extendet_powell) from the standard start (3, -1, 0, 1) and prints the result; the
        /// minimum is x = 0.
        /// </summary>
        private unsafe void testMKLSolverBC()
        {
            int n = 4;
            double[] x = new double[] { 3.0, -1.0, 0.0, 1.0 };
            NLLSQMKLTR solver = new NLLSQMKLTR();
            solver.MaxIterations = 1000;
            NLSCompResult result = solver.Solve(n, n, x, delegate(int nVar, int nFuncs, double[] xv, double[] fv)
            {
                fixed (double* px = xv, pf = fv)
                    Module1.extendet_powell(&nFuncs, &nVar, px, pf);
                return NLSCompResult.Success;
            });
            Console.WriteLine("extended Powell: {0}, x = ({1})", result, string.Join(", ", Array.ConvertAll(x, v => v.ToString("G6"))));
            Console.WriteLine("residual = {0:G6}, iterations = {1}", solver.Residual, solver.Iterations);
        }
    }
}
