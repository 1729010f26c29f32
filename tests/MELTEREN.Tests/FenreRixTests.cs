/*
 * These xUnit tests check the numerical library's nonlinear solvers, finite-difference Jacobian,
 * one-dimensional search, least-squares fitters, linear algebra and statistics. Each test builds a
 * small problem whose answer can be worked by hand and runs the routine, which writes its answer
 * back into the array or ref value it was given. The test then compares that answer to the known
 * value, where the third argument of Assert.Equal is the number of decimal places that must match.
 */
using System;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.FenreRix.Statistics;
using MELTEREN.Statistics.Distributions;
using Xunit;

namespace MELTEREN.Tests
{
    public class FenreRixTests
    {
        // x^2 + y^2 = 4, x = y: root (sqrt 2, sqrt 2).
        private static NLSCompResult Circle(int n, int m, double[] x, double[] f)
        {
            // The first residual is zero on the circle of radius 2 and the second on the diagonal.
            // From the start (1, 0.5) in the first quadrant, each solver must reach (√2, √2) ≈
            // (1.41421, 1.41421) and not the mirror root (-√2, -√2).
            f[0] = x[0] * x[0] + x[1] * x[1] - 4.0;
            f[1] = x[0] - x[1];
            return NLSCompResult.Success;
        }

        [Theory]
        [InlineData(typeof(Newton))]
        [InlineData(typeof(Broyden))]
        [InlineData(typeof(LM))]
        [InlineData(typeof(Dogleg))]
        [InlineData(typeof(Hybrid))]
        public void SolversFindTheKnownRoot(Type solverType)
        {
            // Each listed type is created through its parameterless constructor and driven only
            // through INLSolver.
            INLSolver solver = (INLSolver)Activator.CreateInstance(solverType);
            solver.SetMaxIterations(100);
            double[] x = { 1.0, 0.5 };
            Assert.Equal(NLSCompResult.Success, solver.Solve(2, x, Circle));
            Assert.Equal(Math.Sqrt(2.0), x[0], 5);
            Assert.Equal(Math.Sqrt(2.0), x[1], 5);
        }

        [Fact]
        public void JacobianByForwardDifferences()
        {
            FEvaluation f = (n, m, x, fv) => { fv[0] = x[0] * x[1]; fv[1] = x[0] * x[0]; return NLSCompResult.Success; };
            // f0 must already hold f at x0: 2·3 = 6 and 2² = 4. The expected entries are jac[i, j]
            // = ∂f_i/∂x_j. For the first function these are y = 3 and x = 2, and for the second 2x
            // = 4 and 0.
            double[] x0 = { 2.0, 3.0 }, f0 = { 6.0, 4.0 };
            double[,] jac = new double[2, 2];
            Assert.Equal(NLSCompResult.Success, new Differentiation().Jacobian(2, 2, x0, 1e-10, f0, f, jac));
            Assert.Equal(3.0, jac[0, 0], 4);
            Assert.Equal(2.0, jac[0, 1], 4);
            Assert.Equal(4.0, jac[1, 0], 4);
            Assert.Equal(0.0, jac[1, 1], 4);
        }

        [Fact]
        public void SolversReportNoConvergenceWhenThereIsNoRoot()
        {
            // x² + 1 is never below 1, so no root exists. Newton is expected to report
            // IterationExceeded, while Hybrid reports Failure.
            FEvaluation noRoot = (n, m, x, f) => { f[0] = x[0] * x[0] + 1.0; return NLSCompResult.Success; };
            Assert.Equal(NLSCompResult.IterationExceeded, new Newton().Solve(1, new double[] { 0.5 }, noRoot));
            Assert.Equal(NLSCompResult.Failure, new Hybrid().Solve(1, new double[] { 0.5 }, noRoot));
        }

        [Fact]
        public void OneDimensionalSolversFindRootAndMinimum()
        {
            FEvaluation cubic = (n, m, x, f) => { f[0] = x[0] * x[0] * x[0] - 2.0; return NLSCompResult.Success; };
            double root = 0, xMin = 0, fMin = 0;
            // The bracket [0, 2] has f(0) = -2 and f(2) = 6, so the signs differ and the root is
            // 2^(1/3) ≈ 1.259921.
            Assert.Equal(NLSCompResult.Success, new NL1DSolvers().SolveBrent(0.0, 2.0, ref root, cubic));
            Assert.Equal(Math.Pow(2.0, 1.0 / 3.0), root, 6);
            FEvaluation parabola = (n, m, x, f) => { f[0] = (x[0] - 1.5) * (x[0] - 1.5); return NLSCompResult.Success; };
            NL1DSolvers golden = new NL1DSolvers();
            golden.SetMaxIterations(100);
            // The triple 0, 1, 3 brackets the minimum because f(1) = 0.25 lies below f(0) = f(3) =
            // 2.25. Only xMin is checked here, not the return code.
            golden.SolveGolden(0.0, 1.0, 3.0, ref xMin, ref fMin, parabola);
            Assert.Equal(1.5, xMin, 3);
        }

        [Fact]
        public void TrustRegionLeastSquaresFitsAnExponential()
        {
            double[] t = { 0, 1, 2, 3, 4 };
            FEvaluation residuals = (n, m, p, f) =>
            {
                // The residuals vanish exactly at p = (2, -0.5), so the fit must end with zero
                // residual. The lambda's m is the residual count of 5, matching t.
                for (int i = 0; i < m; i++) f[i] = p[0] * Math.Exp(p[1] * t[i]) - 2.0 * Math.Exp(-0.5 * t[i]);
                return NLSCompResult.Success;
            };
            double[] p = { 1.0, 0.0 };
            NLLSQMKLTR solver = new NLLSQMKLTR();
            // This fitter takes the variable count 2 before the residual count 5.
            Assert.Equal(NLSCompResult.Success, solver.Solve(2, 5, p, residuals));
            Assert.Equal(2.0, p[0], 5);
            Assert.Equal(-0.5, p[1], 5);
        }

        [Fact]
        public void LevenbergMarquardtLeastSquaresTakesResidualsThenVariables()
        {
            double[] t = { 0, 1, 2, 3, 4 };
            FEvaluation residuals = (n, m, p, f) =>
            {
                for (int i = 0; i < m; i++) f[i] = p[0] * Math.Exp(p[1] * t[i]) - 2.0 * Math.Exp(-0.5 * t[i]);
                return NLSCompResult.Success;
            };
            double[] p = { 1.0, 0.0 };
            // NLLSQLM takes the residual count 5 first, then the variable count 2.
            Assert.Equal(NLSCompResult.Success, new NLLSQLM().Solve(5, 2, p, residuals));
            Assert.Equal(2.0, p[0], 4);
            Assert.Equal(-0.5, p[1], 4);
        }

        [Fact]
        public void MinpackLevenbergMarquardtSolvesRosenbrock()
        {
            // These residuals are zero only at (1, 1), and the fit starts from (-1.2, 1).
            FEvaluation rosenbrock = (n, m, x, f) => { f[0] = 10.0 * (x[1] - x[0] * x[0]); f[1] = 1.0 - x[0]; return NLSCompResult.Success; };
            double[] x0 = { -1.2, 1.0 };
            Assert.Equal(NLSCompResult.Success, new MELTEREN.FenreRix.MinpackSolvers.LMDER().Solve(2, 2, x0, rosenbrock));
            Assert.Equal(1.0, x0[0], 8);
            Assert.Equal(1.0, x0[1], 8);
        }

        [Fact]
        public void LinearAlgebraOverLapack()
        {
            CEEEBLAS blas = new CEEEBLAS();
            double[] b = { 3.0, 5.0 };
            // The test expects 0 returned and b overwritten with the solution. Solving 2x + y = 3
            // and x + 3y = 5 gives x = 0.8 and y = 1.4.
            Assert.Equal(0, blas.SolveLU(2, 2, new double[,] { { 2, 1 }, { 1, 3 } }, b));
            Assert.Equal(0.8, b[0], 12);
            Assert.Equal(1.4, b[1], 12);
            // least squares: y = a + b t through (0,1), (1,2), (2,2) gives a = 7/6, b = 1/2
            double[] y = blas.GetSolveGELSS(new double[,] { { 1, 0 }, { 1, 1 }, { 1, 2 } }, new double[] { 1, 2, 2 });
            Assert.Equal(7.0 / 6.0, y[0], 10);
            Assert.Equal(0.5, y[1], 10);

            Matrix a = new Matrix(new double[,] { { 4, 2 }, { 2, 3 } });
            // For this symmetric matrix the 2-norm is its largest eigenvalue. With trace 7 and
            // determinant 8, the eigenvalues are (7 ± √17)/2.
            Assert.Equal((7.0 + Math.Sqrt(17.0)) / 2.0, a.TwoNorm(), 10);
            Matrix product = a.Times(a.GetInverse());
            Assert.Equal(1.0, product.GetData()[0, 0], 10);
            Assert.Equal(0.0, product.GetData()[0, 1], 10);
            Matrix.QRDecomposition qr = a.QR();
            Assert.Equal(4.0, qr.Q.Times(qr.R).GetData()[0, 0], 10);
        }

        [Fact]
        public void InfinityNormIsTheLargestRowSum()
        {
            // rows of [[1,-2],[3,4]] sum to 3 and 7, columns to 4 and 6
            Assert.Equal(7.0, new Matrix(new double[,] { { 1, -2 }, { 3, 4 } }).InfinityNorm(), 12);
        }

        [Fact]
        public void StatisticsOfAKnownSample()
        {
            Assert.Equal(4.0, Moments.Mean(new double[] { 2, 4, 6 }), 12);
            // The squared deviations 4, 0 and 4 sum to 8, and 8/(n-1) = 4, so this is the sample
            // variance; dividing by n would give 8/3.
            Assert.Equal(4.0, Moments.Variance(new double[] { 2, 4, 6 }), 12);
            Normal normal = new Normal();
            normal.Initialize(10.0, 2.0);
            // With 2 taken as the standard deviation, 12 lies one deviation above the mean, and
            // Φ(1) ≈ 0.8413.
            Assert.Equal(0.8413, normal.GetCDF(12.0), 4);
            Exponential exponential = new Exponential();
            exponential.Initialize(2.0);
            // Taking 2 as the rate, the median is ln 2 / 2 ≈ 0.3466.
            Assert.Equal(Math.Log(2.0) / 2.0, exponential.GetInverseCDF(0.5), 12);
        }
    }
}
