using System;

namespace MELTEREN.FenreRix.NLSolvers
{
    /// <summary>
    /// Broyden's (good) quasi-Newton method: the Jacobian is formed once by fdJacobian and then
    /// updated by rank-one corrections. Each step is cut so that no unknown moves by more than half
    /// its size (half a unit near zero), as a step from a poor start can leave the range where the
    /// function holds (a coil at a negative flow). Stops as Newton does, on the L1 norms of f and of
    /// the step.
    /// </summary>
    public partial class Broyden
    {
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            mIterationsCount = 0;
            double[] f = new double[nVar];
            double[] fNew = new double[nVar];
            double[] s = new double[nVar];
            double[,] j = new double[nVar, nVar];
            double[,] lu = new double[nVar, nVar];

            NLSCompResult temp = new Differentiation().CombineUserEvalJacobian(nVar, initx, f, j, funcEval, fdJacobian);
            if (temp != NLSCompResult.Success)
                return temp;

            for (int iteration = 0; iteration <= mMaxIterations; iteration++)
            {
                mIterationsCount = iteration;
                double f_L1_Norm = 0.0;
                for (int i = 0; i < nVar; i++)
                    f_L1_Norm = Math.Abs(f[i]) + f_L1_Norm;
                mResidualL2Norm = CEEEBLAS.L2Norm(f);
                if (f_L1_Norm <= mTOLF)
                    return NLSCompResult.Success;

                // solve J s = -f
                Array.Copy(j, lu, j.Length);
                for (int i = 0; i < nVar; i++)
                    s[i] = -f[i];
                if (BLASSolver.SolveLU(nVar, nVar, lu, s) != 0)
                    return NLSCompResult.SingularJacobian;

                double sMax = 0.0;
                for (int i = 0; i < nVar; i++)
                    sMax = Math.Max(sMax, Math.Abs(s[i]) / Math.Max(Math.Abs(initx[i]), 1.0));
                double s_L1_Norm = 0.0, sTs = 0.0;
                for (int i = 0; i < nVar; i++)
                {
                    s[i] *= Math.Min(1.0, 0.5 / sMax);
                    s_L1_Norm = Math.Abs(s[i]) + s_L1_Norm;
                    sTs += s[i] * s[i];
                    initx[i] = s[i] + initx[i];
                }
                if (s_L1_Norm <= mTOLX)
                    return NLSCompResult.Success;

                temp = funcEval(nVar, nVar, initx, fNew);
                if (temp != NLSCompResult.Success)
                    return temp;

                // J += ((f_new - f) - J s) s^T / (s^T s)
                for (int r = 0; r < nVar; r++)
                {
                    double js = 0.0;
                    for (int c = 0; c < nVar; c++)
                        js += j[r, c] * s[c];
                    double factor = (fNew[r] - f[r] - js) / sTs;
                    for (int c = 0; c < nVar; c++)
                        j[r, c] += factor * s[c];
                }
                Array.Copy(fNew, f, nVar);
            }
            return NLSCompResult.IterationExceeded;
        }
    }
}
