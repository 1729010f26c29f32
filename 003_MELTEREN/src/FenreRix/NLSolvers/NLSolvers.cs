/*
 * Solves nonlinear systems and nonlinear least-squares problems using a caller's FEvaluation
 * delegate, which fills the residual vector for a given point. NLLSQMKLTR, NLLSQLM and LM run
 * damped Gauss-Newton loops: a step is kept when the gain ratio rho is positive, and the damping
 * is then rescaled. Dogleg runs a trust-region dogleg loop, Newton takes full Newton steps, and
 * Hybrid forwards to the MinpackSolvers Hybrid class. Tolerances and the iteration cap are read
 * from fields that are set before Solve, and the iterating solvers reset mIterationsCount on
 * entry. The starting point is read from initx and updated points are written back into it, so
 * initx is both input and output.
 */
using System;

namespace MELTEREN.FenreRix.NLSolvers
{
    /// <summary>
    /// The NLLSQ class solves nonlinear least squares problems.
    /// </summary>
    public class NLLSQ : INLLSQSolver
    {
        /// <summary>
        /// Cap on passes of the Solve loops; the constructor sets it through MaxIterations, so the
        /// setter's clamping applies.
        /// </summary>
        protected int mMaxIterations;
        /// <summary>
        /// Passes done by the most recent Solve; each solver here that iterates resets it to zero
        /// on entry, and Iterations exposes it.
        /// </summary>
        protected int mIterationsCount;
        /// <summary>
        /// Euclidean norm of the residual vector at the current point in NLLSQMKLTR.Solve; it can
        /// also be overwritten from outside through Residual.
        /// </summary>
        protected double mResidual;
        /// <summary>
        /// Residual tolerance: NLLSQMKLTR compares the residual norm with it, while NLLSQLM
        /// compares BRITERIOMatrix.AbsMaxDiagonal of J^T f with it.
        /// </summary>
        protected double mTOLF;
        /// <summary>
        /// Written by the solvers: NLLSQMKLTR stores the final residual norm here, while NLLSQLM
        /// stores half the squared norm at its latest trial point.
        /// </summary>
        protected double mResidualL2Norm;
        /// <summary>
        /// Step tolerance: NLLSQMKLTR stops once the step norm is at most mTOLX times (norm of x
        /// plus mTOLX).
        /// </summary>
        protected double mTOLX;

        /// <summary>
        /// Defaults go through the property setters, so the same clamping rules apply; 100 passes
        /// and 1e-08 for both tolerances all pass those checks unchanged.
        /// </summary>
        public NLLSQ()
        {
            MaxIterations = 100;
            TOLF = 1e-08;
            TOLX = 1e-08;
        }

        /// <summary>
        /// Iterations taken by last algorithm execution
        /// </summary>
        public virtual int Iterations
        {
            get { return mIterationsCount; }
        }

        /// <summary>
        /// Value of objective function at computed solution
        /// </summary>
        public virtual double Residual
        {
            get { return mResidual; }
            set { mResidual = value; }
        }

        public virtual double TOLF
        {
            get { return mTOLF; }
            // Zero or negative input becomes 0.01, not the 1e-08 default, so setting TOLF to 0
            // loosens the test to 0.01.
            set { mTOLF = value <= 0.0 ? 0.01 : value; }
        }

        public virtual double TOLX
        {
            get { return mTOLX; }
            // Same clamping as TOLF: a non-positive value is stored as 0.01.
            set { mTOLX = value <= 0.0 ? 0.01 : value; }
        }

        /// <summary>
        /// Max allowed iterations
        /// </summary>
        public virtual int MaxIterations
        {
            get { return mMaxIterations; }
            // Values of 1 or less, including 0 and negatives, are stored as 50, so a cap of
            // exactly one pass cannot be set.
            set { mMaxIterations = value <= 1 ? 50 : value; }
        }

        /// <summary>
        /// The derived classes declare their Solve with new, which hides this method rather than
        /// overriding it. A call made through an NLLSQ or INLLSQSolver reference therefore runs
        /// this body and returns Uninitialized.
        /// </summary>
        public virtual NLSCompResult Solve(int funcVals, int nVar, double[] initx, FEvaluation funcEval)
        {
            return NLSCompResult.Uninitialized;
        }
    }

    public class NLLSQMKLTR : NLLSQ
    {
        /// <summary>
        /// The caller's evaluation delegate; Solve assigns it so that funcEvalNative can forward to
        /// it.
        /// </summary>
        private FEvaluation mFuncEvalDelegate;

        /// <summary>
        /// Pointer-based bridge for a native callback: m and n point to the function and variable
        /// counts, and x and f point to buffers of at least *n and *m doubles. It copies both
        /// buffers into managed arrays, hands them to mFuncEvalDelegate, then copies both back, so
        /// values the delegate wrote into either reach native memory. mFuncEvalDelegate must be set
        /// before the first call.
        /// </summary>
        private unsafe void funcEvalNative(int* m,    // number of functions in the system
                                           int* n,    // number of variables
                                           double* x, // current solution
                                           double* f)
        {
            // convert unmanaged data into managed data
            int free = *n;
            double[] x_managed = new double[free];

            int funcs = *m;
            double[] f_managed = new double[funcs];

            for (int i = 0; i < free; i++)
                x_managed[i] = x[i];

            for (int i = 0; i < funcs; i++)
                f_managed[i] = f[i];

            // delegate to caller
            mFuncEvalDelegate.Invoke(*n, *m, x_managed, f_managed);

            // copy results back
            for (int i = 0; i < free; i++)
                x[i] = x_managed[i];

            for (int i = 0; i < funcs; i++)
                f[i] = f_managed[i];
        }

        /// <summary>
        /// Trust-region least squares for nVar parameters and funcVals residuals, standing in for
        /// the MKL dtrnlsp solver: Levenberg-Marquardt steps whose damping grows and shrinks with
        /// the ratio of actual to predicted reduction, on a finite-difference Jacobian.
        /// </summary>
        public new virtual NLSCompResult Solve(int nVar, int funcVals, double[] initx, FEvaluation funcEval)
        {
            // Parameter order here is nVar then funcVals, the reverse of NLLSQ and NLLSQLM; both
            // are int, so callers must keep the order straight.
            mIterationsCount = 0;
            mFuncEvalDelegate = funcEval;
            // x is the accepted point, xNew the trial point, h the step, and g holds J^T f.
            double[] x = new double[nVar], xNew = new double[nVar], h = new double[nVar], g = new double[nVar];
            double[] f = new double[funcVals], fNew = new double[funcVals];
            // a is scratch space for the damped system, so jtj survives each solve and is reused
            // with a larger mu after a rejected step.
            double[,] jac = new double[funcVals, nVar], jtj = new double[nVar, nVar], a = new double[nVar, nVar];
            Differentiation differentiation = new Differentiation();
            CEEEBLAS blas = new CEEEBLAS();
            // Finite-difference step: the square root of the value Machine.MACHEPS returns.
            double eps = Math.Sqrt(Machine.MACHEPS());
            // mu is the damping added to the diagonal, with 0 meaning not yet set. nu is the
            // factor applied to mu after each rejected step.
            double mu = 0.0, nu = 2.0;
            // Set whenever x has moved, so the Jacobian and normal equations are rebuilt only
            // after an accepted step.
            bool newJacobian = true;

            // Only the first nVar entries of initx are read, and initx is written again only when
            // a step is accepted.
            Array.Copy(initx, x, nVar);
            NLSCompResult temp = funcEval(nVar, funcVals, x, f);
            if (temp != NLSCompResult.Success)
                return temp;
            // mResidual holds the Euclidean norm of f at x and is compared with mTOLF at the top
            // of every pass.
            mResidual = CEEEBLAS.L2Norm(f);

            // Every break leaves mIterationsCount below mMaxIterations, which the final return
            // reads as Success; only running out the loop gives IterationExceeded.
            for (; mIterationsCount < mMaxIterations; mIterationsCount++)
            {
                if (mResidual <= mTOLF)
                    break;
                if (newJacobian)
                {
                    // Jacobian at x by finite differences with step eps, reusing the residuals f
                    // already computed at x.
                    temp = differentiation.Jacobian(nVar, funcVals, x, eps, f, funcEval, jac);
                    if (temp != NLSCompResult.Success)
                        return temp;
                    // g = J^T f and jtj = J^T J, where each entry is a sum over the funcVals
                    // residuals.
                    for (int r = 0; r < nVar; r++)
                    {
                        g[r] = 0.0;
                        for (int i = 0; i < funcVals; i++) g[r] += jac[i, r] * f[i];
                        for (int c = 0; c < nVar; c++)
                        {
                            jtj[r, c] = 0.0;
                            for (int i = 0; i < funcVals; i++) jtj[r, c] += jac[i, r] * jac[i, c];
                        }
                    }
                    // Initial damping is 0.001 times BRITERIOMatrix.MaxDiagonal of J^T J; if that
                    // is 0, mu stays 0 and this branch runs again at the next rebuild.
                    if (mu == 0.0)
                        mu = 0.001 * BRITERIOMatrix.MaxDiagonal(jtj);
                    newJacobian = false;
                }
                // (JtJ + mu I) h = -Jt f
                Array.Copy(jtj, a, jtj.Length);
                // Forms (J^T J + mu I) h = -g. For one variable with J = 2 and f = 1: g = 2, J^T J
                // = 4, mu = 0.004, so h = -2/4.004, about -0.4995.
                for (int r = 0; r < nVar; r++)
                {
                    a[r, r] += mu;
                    h[r] = -g[r];
                }
                // A nonzero return from SolveLU ends the run with SingularJacobian; x and initx
                // keep the last accepted point.
                if (blas.SolveLU(nVar, nVar, a, h) != 0)
                    return NLSCompResult.SingularJacobian;
                double hNorm = CEEEBLAS.L2Norm(h);
                // Relative step test: with mTOLX = 1e-08 and a norm of x of 2, any step shorter
                // than about 2e-08 ends the run as success.
                if (hNorm <= mTOLX * (CEEEBLAS.L2Norm(x) + mTOLX))
                    break;
                for (int r = 0; r < nVar; r++) xNew[r] = x[r] + h[r];
                temp = funcEval(nVar, funcVals, xNew, fNew);
                if (temp != NLSCompResult.Success)
                    return temp;
                double residualNew = CEEEBLAS.L2Norm(fNew);
                double predicted = 0.0;
                // Because (J^T J + mu I) h = -g, the sum h·(mu h - g) equals the drop in the
                // squared residual norm predicted by the linear model. In the example above it
                // comes to about 1.0, the whole of f squared.
                for (int r = 0; r < nVar; r++) predicted += h[r] * (mu * h[r] - g[r]);
                // rho compares the actual drop in the squared norm with that prediction; a
                // non-positive prediction forces rho to -1, so the step is rejected.
                double rho = predicted > 0.0 ? (mResidual * mResidual - residualNew * residualNew) / predicted : -1.0;
                // An accepted step copies xNew into x and into initx, so initx tracks the latest
                // accepted point.
                if (rho > 0.0)
                {
                    Array.Copy(xNew, x, nVar);
                    Array.Copy(fNew, f, funcVals);
                    Array.Copy(x, initx, nVar);
                    mResidual = residualNew;
                    // mu shrinks on good agreement and can grow on poor agreement: rho = 1 gives a
                    // factor of 1/3 (the floor), rho = 0.5 gives 1, and rho = 0.25 gives 1.125.
                    mu = mu * Math.Max(1.0 / 3.0, 1.0 - Math.Pow(2.0 * rho - 1.0, 3));
                    nu = 2.0;
                    newJacobian = true;
                }
                else
                {
                    // On a rejected step, x and jtj stay as they are; mu is multiplied by nu and
                    // nu doubles, so three rejections in a row scale mu by 2, 4 and 8, which is 64
                    // in all.
                    mu = mu * nu;
                    nu = 2.0 * nu;
                }
            }
            // The final residual norm is copied to mResidualL2Norm whichever way the loop ended.
            mResidualL2Norm = mResidual;
            return mIterationsCount < mMaxIterations ? NLSCompResult.Success : NLSCompResult.IterationExceeded;
        }
    }

    public class NLLSQLM : NLLSQ
    {
        /// <summary>
        /// Same damped Gauss-Newton scheme as NLLSQMKLTR, with three differences. The loss is half
        /// the squared residual norm, the Jacobian is re-evaluated at every trial point, and the
        /// damping is added straight into jtj rather than into a copy. funcVals comes first in the
        /// parameter list here.
        /// </summary>
        public new virtual NLSCompResult Solve(int funcVals, int nVar, double[] initx, FEvaluation funcEval)
        {
            mIterationsCount = 0;
            mResidualL2Norm = 0.0;

            int j;
            int iter = 0;
            double nu = 2.0;

            // x is the accepted point, and f, despite its name, holds the trial point x + gamma,
            // so both have nVar entries.
            double[] x = new double[nVar];
            double[] f = new double[nVar];
            double[] fevec = new double[funcVals];
            // fmat is the funcVals by nVar Jacobian; jacob receives its transpose.
            double[,] fmat = new double[funcVals, nVar];
            double[,] jacob;
            double[,] jtj = new double[nVar, nVar];
            double[] jtf = new double[nVar];
            double[] jtjlamevecd = new double[nVar];
            double[] gammas = new double[nVar];
            double[] diff = new double[nVar];

            // Finite differences come from a new Differentiation instance bound to this delegate.
            FDJacobian fdDelegate = new FDJacobian(new Differentiation().Jacobian);

            // Only the first nVar entries of initx are used. initx is written back only when a
            // step is accepted.
            Array.Copy(initx, x, nVar);
            NLSCompResult temp = funcEval.Invoke(nVar, funcVals, x, fevec);
            if (temp != NLSCompResult.Success)
                return temp;

            // perturbation vector for finite difference jacobian
            double epsmch = Math.Sqrt(Machine.MACHEPS()) * 0.0001;
            // epsfcn sets the finite-difference step; epsmch, 1e-4 times smaller, sets the
            // step-length stop test.
            double epsfcn = Math.Sqrt(Machine.MACHEPS());

            // get FD jacobian
            temp = fdDelegate.Invoke(nVar, funcVals, x, epsfcn, fevec, funcEval, fmat);
            if (temp != NLSCompResult.Success)
                return temp;

            // take transpose
            jacob = BRITERIOMatrix.Transpose(fmat);

            // jtj current <- JTJ
            BRITERIOMatrix.ProductClassic(jacob, fmat, jtj);

            // jtf current <- JTf
            BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

            // Convergence is judged by BRITERIOMatrix.AbsMaxDiagonal of J^T f against mTOLF; if it
            // already passes at the start, the loop is skipped and Success is returned after zero
            // passes.
            double oldDTempMax = BRITERIOMatrix.AbsMaxDiagonal(jtf); // diag max norm
            bool converged = oldDTempMax < mTOLF;

            // uplim is the damping term, starting at 0.001 times BRITERIOMatrix.MaxDiagonal of J^T
            // J.
            double uplim = BRITERIOMatrix.MaxDiagonal(jtj) * 0.001;

            CEEEBLAS blas = new CEEEBLAS();

            // main loop
            if (!converged)
            {
                while (iter < mMaxIterations)
                {
                    iter = iter + 1;
                    mIterationsCount = iter;
                    // jtjlamevecd is refilled from jtf each pass and negated below, so the solve
                    // has -J^T f as its right-hand side.
                    Array.Copy(jtf, jtjlamevecd, jtf.Length);

                    // jtj is changed in place here and is rebuilt from the Jacobian only after an
                    // accepted step.
                    j = 0;
                    while (j < nVar)
                    {
                        // JTJ + \lambda_k * I
                        jtj[j, j] = jtj[j, j] + uplim;

                        // -JTf
                        jtjlamevecd[j] = jtjlamevecd[j] * -1.0;

                        j = j + 1;
                    }

                    // solve jtj*h = -jtf
                    blas.SolveGELSS(nVar, nVar, jtj, jtjlamevecd);

                    // gammas keeps the step, because the solve writes it into jtjlamevecd, which
                    // is refilled on the next pass.
                    Array.Copy(jtjlamevecd, gammas, jtjlamevecd.Length);

                    double normGamma = CEEEBLAS.L2Norm(gammas);
                    // Stop when the step is tiny relative to x: the bound is (norm of x + epsmch)
                    // times epsmch.
                    if (normGamma <= (CEEEBLAS.L2Norm(x) + epsmch) * epsmch)
                        break;

                    // xnew = x+gamma
                    j = 0;
                    while (j < nVar)
                    {
                        f[j] = gammas[j] + x[j];
                        j = j + 1;
                    }

                    // evaluate dloss using xnew
                    double dloss = CEEEBLAS.L2Norm(fevec);
                    // dloss is half the squared residual norm of fevec, taken before fevec is
                    // overwritten with values at the trial point.
                    dloss = dloss * .5 * dloss;

                    // f(x_new)
                    temp = funcEval.Invoke(nVar, funcVals, f, fevec);
                    if (temp != NLSCompResult.Success)
                        return temp;
                    double loss = CEEEBLAS.L2Norm(fevec);
                    loss = loss * .5 * loss;
                    // mResidualL2Norm receives the trial loss at once, before the step is accepted
                    // or rejected.
                    mResidualL2Norm = loss;

                    // evaluate jac using xnew
                    temp = fdDelegate.Invoke(nVar, funcVals, f, epsfcn, fevec, funcEval, fmat);
                    // fmat now holds the Jacobian at the trial point, ready to become the new J^T
                    // J and J^T f if the step is accepted.
                    if (temp != NLSCompResult.Success)
                        return temp;

                    // gain ratio
                    j = 0;
                    while (j < nVar)
                    {
                        // diff = uplim gamma - J^T f, so half of gamma·diff is the drop in half
                        // the squared norm that the linear model predicts for the damped step.
                        diff[j] = gammas[j] * uplim - jtf[j];
                        j = j + 1;
                    }

                    // Worked case: with one variable, J = 2, f = 1 and uplim = 0.004, gamma is
                    // about -0.4995 and the predicted drop about 0.5. dloss is 0.5, and a linear
                    // residual gives a loss of 0, so rho is about 1.
                    double rho = (dloss - loss) / (BRITERIOMatrix.ProductScalar(gammas, diff) * 0.5);

                    if (rho > 0.0)
                    {
                        // Accepting copies the trial point into x and into initx, nVar entries
                        // each, then rebuilds J^T J and J^T f from the Jacobian already evaluated
                        // there.
                        Array.Copy(f, x, f.Length);
                        Array.Copy(f, initx, f.Length);

                        jacob = BRITERIOMatrix.Transpose(fmat);

                        // jtj current <- JTJ
                        BRITERIOMatrix.ProductClassic(jacob, fmat, jtj);

                        // jtf current <- JTf
                        BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

                        oldDTempMax = BRITERIOMatrix.AbsMaxDiagonal(jtf); // diag max norm
                        converged = oldDTempMax < mTOLF;

                        // Same damping update as NLLSQMKLTR: a factor of 1/3 at rho = 1 and of 1
                        // at rho = 0.5.
                        uplim = Math.Max(1.0 / 3.0, 1.0 - Math.Pow(2.0 * rho - 1.0, 3.0)) * uplim;

                        nu = 2.0;
                    }
                    else
                    {
                        // On rejection, uplim grows by nu, nu doubles, and continue skips the
                        // convergence check; fevec and fmat still hold the trial point's values.
                        uplim = uplim * nu;
                        nu = nu * 2.0;
                        continue;
                    }

                    // The final result depends only on iter, so a break on the pass where iter
                    // reaches mMaxIterations is still reported as IterationExceeded.
                    if (converged)
                        break;
                }
            }

            // check if we've iterated past the iteration cap
            return iter < mMaxIterations ? NLSCompResult.Success : NLSCompResult.IterationExceeded;
        }
    }

    public class NLLSQDogleg : NLLSQ
    {
        public new virtual NLSCompResult Solve(int funcVals, int nVar, double[] initx, FEvaluation funcEval)
        {
            throw new ApplicationException("Implementation not yet complete");
        }
    }

    ///<summary>
    ///An implementation of Newton's method to solve a nonlinear square system
    ///</summary>
    public class Newton : NonLinearSolvers
    {
        /// <summary>
        /// Newton iteration on a square system that updates initx in place. Each pass evaluates f
        /// and its Jacobian at initx and stops if the L1 norm of f is within mTOLF. Otherwise it
        /// solves J s = -f, adds s to initx, and stops if the L1 norm of s is within mTOLX.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            mIterationsCount = 0;

            // x receives -f and, after the solve, the step s.
            double[] x = new double[nVar];
            double[] f = new double[nVar];
            double[,] j = new double[nVar, nVar];

            Differentiation differentiation = new Differentiation();

            double f_L1_Norm;
            double s_L1_Norm;

            NLSCompResult temp;

            // The bound is inclusive, so up to mMaxIterations + 1 evaluations run before
            // IterationExceeded.
            for (int iteration = 0; iteration <= mMaxIterations; iteration++)
            {
                mIterationsCount = iteration;

                // Evaluate both the user-specified loss function and the Jacobian matrix in one fell swoop
                temp = differentiation.CombineUserEvalJacobian(nVar, initx, f, j, funcEval, fdJacobian);
                if (temp != NLSCompResult.Success)
                    return temp;

                // evaluate f_L1_Norm earlier, as we are using it for the termination test
                f_L1_Norm = 0.0;
                // f_L1_Norm sums the absolute residuals; it, not the L2 norm, decides the residual
                // test.
                for (int i = 0; i < nVar; i++)
                    f_L1_Norm = Math.Abs(f[i]) + f_L1_Norm;

                // set L2 Norm of current residual for outgoing arg
                mResidualL2Norm = CEEEBLAS.L2Norm(f);

                // check tolerance on residual values and exit if within tolerances
                if (f_L1_Norm <= mTOLF)
                    return NLSCompResult.Success;

                // Right-hand side -f; the solve overwrites x with the step. For one equation x^2 -
                // 4 starting from 3: f = 5 and J = 6, so the step is -5/6 and the new point is
                // about 2.1667.
                for (int i = 0; i < nVar; i++)
                    x[i] = -f[i];

                // solve this Ax = b
                if (BLASSolver.SolveLU(nVar, nVar, j, x) != 0)
                    return NLSCompResult.Failure;

                // second convergence test on update step s_k
                s_L1_Norm = 0.0;

                // solution is stored in x, so back-substitute results into initial guess
                for (int i = 0; i < nVar; i++)
                {
                    // Because initx is updated before the step test, a return here leaves initx
                    // one step past the point where f and mResidualL2Norm were last measured.
                    s_L1_Norm = Math.Abs(x[i]) + s_L1_Norm;
                    initx[i] = x[i] + initx[i];
                }

                if (s_L1_Norm <= mTOLX)
                    return NLSCompResult.Success;
            }

            return NLSCompResult.IterationExceeded;
        }

        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            //defaults to finite-difference jacobian
            FDJacobian fdJacobian = new FDJacobian(new Differentiation().Jacobian);

            return Solve(nVar, initx, funcEval, fdJacobian);
        }
    }

    public partial class Broyden : NonLinearSolvers
    {
        /// <summary>
        /// Default overload: builds a finite-difference Jacobian delegate from a new
        /// Differentiation and forwards to the four-argument Solve.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            //defaults to finite-difference jacobian
            FDJacobian fdJacobian = new FDJacobian(new Differentiation().Jacobian);

            return Solve(nVar, initx, funcEval, fdJacobian);
        }
    }

    ///
    /// Levenberg-Marquard method for finding minimum which solves
    /// nonlinear least squares problem.
    ///
    public class LM : NonLinearSolvers
    {
        /// <summary>
        /// Same damped Gauss-Newton loop as NLLSQLM, for a square system. funcEval and the Jacobian
        /// delegate are called with nVar for both counts, the Jacobian comes from the caller's
        /// fdJacobian, and a failed SolveLU ends the run with Failure.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            mIterationsCount = 0;
            mResidualL2Norm = 0.0;

            int j;
            int iter = 0;
            double nu = 2.0;

            // tmp vars for arrays
            double[] x = new double[initx.Length];
            // x and f are sized to initx.Length while the other arrays use nVar, so initx must
            // hold at least nVar entries; f holds the trial point.
            double[] f = new double[initx.Length];

            // matrices
            double[] fevec = new double[nVar];
            double[,] fmat = new double[nVar, nVar];
            double[,] jacob = new double[nVar, nVar];
            double[,] jtj = new double[nVar, nVar];
            double[] jtf = new double[nVar];
            double[] jtjlamevecd = new double[nVar];
            double[] gammas = new double[nVar];
            double[] diff = new double[nVar];

            Array.Copy(initx, x, nVar);
            NLSCompResult temp = funcEval.Invoke(nVar, nVar, x, fevec);
            if (temp != NLSCompResult.Success)
                return temp;

            // perturbation vector for finite difference jacobian
            double epsfcn = Math.Sqrt(Machine.MACHEPS());

            // get FD jacobian
            temp = fdJacobian.Invoke(nVar, nVar, x, epsfcn, fevec, funcEval, fmat);
            if (temp != NLSCompResult.Success)
                return temp;

            // transpose jacobian
            BRITERIOMatrix.Transpose(fmat, jacob);

            // jtj current <- JTJ
            BRITERIOMatrix.ProductClassic(jacob, fmat, jtj);

            // jtf current <- JTf
            BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

            // The start counts as converged when BRITERIOMatrix.AbsMaxDiagonal of J^T f is under
            // mTOLF; the run then gives Success after zero passes.
            double oldDTempMax = BRITERIOMatrix.AbsMaxDiagonal(jtf); // diag max norm
            bool converged = oldDTempMax < mTOLF;

            // Damping starts at 0.001 times BRITERIOMatrix.MaxDiagonal of J^T J. As in NLLSQLM, it
            // is added into jtj itself, which is rebuilt only after an accepted step.
            double uplim = BRITERIOMatrix.MaxDiagonal(jtj) * 0.001;

            CEEEBLAS blas = new CEEEBLAS();

            if (!converged)
            {
                // main loop
                // Levenberg-Marquadt updating
                // answer: solve (JTJ+\lambda_k*I)s_k = JTf
                while (iter < mMaxIterations)
                {
                    iter = iter + 1;
                    mIterationsCount = iter;

                    Array.Copy(jtf, jtjlamevecd, jtf.Length);

                    j = 0;
                    while (j < nVar)
                    {
                        // JTJ + \lambda_k * I
                        jtj[j, j] = jtj[j, j] + uplim;

                        // -JTf
                        jtjlamevecd[j] = jtjlamevecd[j] * -1.0;

                        j = j + 1;
                    }

                    // solve jtj*h = -jtf
                    if (blas.SolveLU(nVar, nVar, jtj, jtjlamevecd) != 0)
                        return NLSCompResult.Failure;

                    Array.Copy(jtjlamevecd, gammas, jtjlamevecd.Length);

                    double normGamma = CEEEBLAS.L2Norm(gammas);
                    // Unlike NLLSQLM, this stop test uses the finite-difference step epsfcn: the
                    // bound is (norm of x + epsfcn) times epsfcn.
                    if (normGamma <= (CEEEBLAS.L2Norm(x) + epsfcn) * epsfcn)
                        break;

                    // xnew = x+gamma
                    j = 0;
                    while (j < nVar)
                    {
                        f[j] = gammas[j] + x[j];
                        j = j + 1;
                    }

                    // evaluate dloss using xnew
                    double dloss = CEEEBLAS.L2Norm(fevec);
                    // dloss is half the squared norm of fevec, taken before fevec is replaced by
                    // the trial residuals.
                    dloss = dloss * .5 * dloss;

                    // f(x_new)
                    temp = funcEval.Invoke(nVar, nVar, f, fevec);
                    if (temp != NLSCompResult.Success)
                        return temp;
                    double loss = CEEEBLAS.L2Norm(fevec);
                    loss = loss * .5 * loss;
                    // mResidualL2Norm takes the trial loss whether or not the step is kept.
                    mResidualL2Norm = loss;

                    // evaluate jac using xnew
                    temp = fdJacobian.Invoke(nVar, nVar, f, epsfcn, fevec, funcEval, fmat);
                    if (temp != NLSCompResult.Success)
                        return temp;

                    // gain ratio
                    j = 0;
                    while (j < nVar)
                    {
                        diff[j] = gammas[j] * uplim - jtf[j];
                        j = j + 1;
                    }

                    // rho is the actual drop divided by the predicted drop, where the prediction
                    // is half of gamma·(uplim gamma - J^T f).
                    double rho = (dloss - loss) / (BRITERIOMatrix.ProductScalar(gammas, diff) * 0.5);

                    if (rho > 0.0)
                    {
                        // Accept: x and initx take the trial point, then J^T J and J^T f are
                        // rebuilt from the Jacobian already evaluated there.
                        Array.Copy(f, x, f.Length);
                        Array.Copy(f, initx, f.Length);

                        BRITERIOMatrix.Transpose(fmat, jacob);

                        // jtj current <- JTJ
                        BRITERIOMatrix.ProductClassic(jacob, fmat, jtj);

                        // jtf current <- JTf
                        BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

                        oldDTempMax = BRITERIOMatrix.AbsMaxDiagonal(jtf); // diag max norm
                        converged = oldDTempMax < mTOLF;

                        uplim = Math.Max(1.0 / 3.0, 1.0 - Math.Pow(2.0 * rho - 1.0, 3.0)) * uplim;

                        nu = 2.0;
                    }
                    else
                    {
                        // Reject: the damping grows by nu, nu doubles, and the convergence test is
                        // skipped.
                        uplim = uplim * nu;
                        nu = nu * 2.0;
                        continue;
                    }

                    if (converged)
                        break;
                }
            }

            // The result depends only on iter, so converging on the last allowed pass still
            // reports IterationExceeded.
            return iter < mMaxIterations ? NLSCompResult.Success : NLSCompResult.IterationExceeded;
        }

        /// <summary>
        /// Default overload with a finite-difference Jacobian from a new Differentiation.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            //defaults to finite-difference jacobian
            FDJacobian fdDelegate = new FDJacobian(new Differentiation().Jacobian);

            return Solve(nVar, initx, funcEval, fdDelegate);
        }
    }

    ///
    /// Powell's dogleg method for finding minimum which solves
    /// nonlinear least squares problem.
    ///
    public class Dogleg : NonLinearSolvers
    {
        /// <summary>
        /// Trust-region dogleg on a square system, with the radius delta starting at 1. Each pass
        /// forms the Cauchy step along -J^T f and the Gauss-Newton step from J p = -f, picks a step
        /// within delta, and evaluates the trial point. The gain ratio rho then decides whether to
        /// accept the point and how to resize delta. x is copied back into initx at the end,
        /// whatever the outcome.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            mIterationsCount = 0;
            mResidualL2Norm = 0.0;

            int j;
            int iter = 0;
            double rho;

            double[] x = new double[initx.Length];
            // f holds the trial point, not residuals; fevec holds the residuals.
            double[] f = new double[initx.Length];
            double[] fevec = new double[nVar];
            double[,] fmat = new double[nVar, nVar];
            double[,] jacob = new double[nVar, nVar];
            double[] jtf = new double[nVar];

            double[] pj_c = new double[nVar];
            double[] dptemp = new double[nVar];
            double[] diff = new double[nVar];
            double[] pgn = new double[nVar];

            // doglegged parameters
            double delta = 1.0;
            // delta is the trust radius; alpha is the scaling or interpolation factor chosen in
            // cases 2 and 3.
            double alpha = 0.0;

            // casenum records which branch built the step, so the matching predicted reduction is
            // used below.
            int casenum;
            double denom_trust = 0.0;

            // loss at x
            double xloss;
            // loss at x*
            double lastLoss;

            Array.Copy(initx, x, nVar);
            NLSCompResult temp = funcEval.Invoke(nVar, nVar, x, fevec);
            if (temp != NLSCompResult.Success)
                return temp;

            // perturbation vector for finite difference jacobian
            double dummy = Math.Sqrt(Machine.MACHEPS());

            // dummy is the finite-difference step passed to fdJacobian on every call.
            temp = fdJacobian.Invoke(nVar, nVar, x, dummy, fevec, funcEval, fmat);
            if (temp != NLSCompResult.Success)
                return temp;

            // transpose of a matrix
            BRITERIOMatrix.Transpose(fmat, jacob);

            // jjtf will hold J times J^T f, used for the Cauchy step length.
            double[] jjtf = new double[nVar];
            BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

            //convergence test at x
            double old_infDiag = BRITERIOMatrix.AbsMaxDiagonal(fevec);
            double jtf_infDiag = BRITERIOMatrix.AbsMaxDiagonal(jtf);

            // The start counts as converged when either BRITERIOMatrix.AbsMaxDiagonal of f or of
            // J^T f is within mTOLF; the loop is then skipped.
            bool converged = old_infDiag <= mTOLF || jtf_infDiag <= mTOLF;

            // xloss is half the squared residual norm, the quantity whose reductions rho measures.
            xloss = CEEEBLAS.L2Norm(fevec);
            xloss = xloss * .5 * xloss;

            // main loop
            if (!converged)
            {
                while (iter < mMaxIterations)
                {
                    iter = iter + 1;
                    mIterationsCount = iter;

                    double xl2norm = CEEEBLAS.L2Norm(jtf);
                    BRITERIOMatrix.ProductClassic(fmat, jtf, jjtf);
                    double jtfl2 = CEEEBLAS.L2Norm(jjtf);

                    // With g = J^T f, cauchyTrust = ||g||^2 / ||J g||^2 is the step length along
                    // -g that minimises the linear model, and pj_c is that minimising point. If J
                    // g is zero the quotient is not finite, since double division does not throw.
                    double cauchyTrust = xl2norm * xl2norm / (jtfl2 * jtfl2);

                    j = 0;
                    while (j < nVar)
                    {
                        pj_c[j] = jtf[j] * -cauchyTrust;
                        pgn[j] = fevec[j] * -1.0;
                        j = j + 1;
                    }

                    // solve for the Gauss-Newton step
                    if (BLASSolver.SolveLU(nVar, nVar, fmat, pgn) != 0)
                        return NLSCompResult.Failure;

                    // calculation of parameters for choosing alpha
                    double pgnl2 = CEEEBLAS.L2Norm(pgn);
                    // pgn now holds the Gauss-Newton step; fmat is re-evaluated at the trial point
                    // later in this pass, before it is read again.
                    double pc_ch = CEEEBLAS.L2Norm(pj_c);

                    // dptemp is pj_c scaled once more by cauchyTrust; its norm pcl2, not pc_ch,
                    // decides case 2 and seeds case 3.
                    j = 0;
                    while (j < nVar)
                    {
                        dptemp[j] = pj_c[j] * cauchyTrust;
                        j = j + 1;
                    }

                    double pcl2 = CEEEBLAS.L2Norm(dptemp);

                    // DOGATRON
                    if (pgnl2 <= delta)
                    {
                        // Case 1: the Gauss-Newton step fits inside delta and is taken whole.
                        Array.Copy(pgn, dptemp, nVar);
                        casenum = 1;
                    }
                    else if (pcl2 >= delta) // p^{C} >= \varphi must reach the cauchy point
                    {
                        // Case 2: alpha = delta / pc_ch scales pj_c to a length of exactly delta;
                        // with delta = 1 and pc_ch = 4, alpha = 0.25.
                        alpha = delta / pc_ch;
                        j = 0;
                        while (j < nVar)
                        {
                            dptemp[j] = pj_c[j] * alpha;
                            j = j + 1;
                        }

                        casenum = 2;
                    }
                    else // points are in the interior of trust region and we must calculate the intersection
                    {
                        // Case 3: with a = dptemp and d = pgn - a, alpha is the nonnegative root
                        // of ||d||^2 alpha^2 + 2(a·d) alpha + ||a||^2 - delta^2 = 0, so a + alpha
                        // d lies on the boundary.
                        j = 0;
                        while (j < nVar)
                        {
                            diff[j] = pgn[j] - dptemp[j];
                            j = j + 1;
                        }

                        double diff_l2 = CEEEBLAS.L2Norm(diff);
                        double prodxc = BRITERIOMatrix.ProductScalar(dptemp, diff);
                        double diff_l2sq = diff_l2 * diff_l2;
                        double pcl2sq = pcl2 * pcl2;

                        // this is the solution to ||a + \alpha(b-a)||_2 = \delta (the trust radius)
                        if (prodxc <= 0.0)
                        {
                            // For a·d <= 0 the usual root formula has no cancellation. Example: a
                            // = (0.6, 0), pgn = (0, 2) and delta = 1 give d = (-0.6, 2), ||d||^2 =
                            // 4.36 and a·d = -0.36. Then alpha is about 0.4745, and a + alpha d is
                            // about (0.315, 0.949), with norm 1.
                            alpha = (Math.Sqrt((delta * delta - pcl2sq) * diff_l2sq + prodxc * prodxc) - prodxc) / diff_l2sq;
                        }
                        else
                        {
                            double partOne = delta * delta - pcl2sq;
                            // For a·d > 0 the same root is written as (delta^2 - ||a||^2) /
                            // (sqrt(...) + a·d), which avoids subtracting nearly equal numbers.
                            alpha = partOne / (Math.Sqrt(partOne * diff_l2sq + prodxc * prodxc) + prodxc);
                        }

                        j = 0;
                        while (j < nVar)
                        {
                            dptemp[j] = (pgn[j] - dptemp[j]) * alpha + dptemp[j];
                            j = j + 1;
                        }

                        casenum = 3;
                    }

                    double stepL2 = CEEEBLAS.L2Norm(dptemp);
                    // A step no longer than (norm of x + mTOLF) times mTOLF counts as convergence;
                    // this method reads mTOLF here and never reads mTOLX.
                    if (stepL2 <= (CEEEBLAS.L2Norm(x) + mTOLF) * mTOLF)
                    {
                        converged = true;
                        break;
                    }

                    // generate new point x* <- x_c + dp^{dogleg}
                    j = 0;
                    while (j < nVar)
                    {
                        // f becomes the trial point x + step.
                        f[j] = dptemp[j] + x[j];
                        j = j + 1;
                    }

                    // predicted reduction for the chosen step
                    switch (casenum)
                    {
                        case 1:
                            // Case 1 predicts the whole of xloss, since the Gauss-Newton step
                            // zeroes the linear model of f.
                            denom_trust = xloss;
                            break;
                        case 2:
                            // Case 2 predicts delta (2 pc_ch - delta) / (2 cauchyTrust), the model
                            // drop for a steepest-descent step of length delta; delta = 1, pc_ch =
                            // 4 and cauchyTrust = 2 give 1.75.
                            denom_trust = (pc_ch * 2.0 - delta) * delta / (cauchyTrust * 2.0);
                            break;
                        case 3:
                            denom_trust = Math.Pow(1.0 - alpha, 2.0) * (cauchyTrust * 0.5) * 0.0 * 0.0 + (2.0 - alpha) * alpha * xloss;
                            break;
                    }

                    temp = funcEval.Invoke(nVar, nVar, f, fevec);
                    if (temp != NLSCompResult.Success)
                        return temp;

                    // fevec, fmat and jtf are replaced with values at the trial point before rho
                    // is known, so they describe that point even if it is rejected.
                    temp = fdJacobian.Invoke(nVar, nVar, f, dummy, fevec, funcEval, fmat);
                    if (temp != NLSCompResult.Success)
                        return temp;

                    BRITERIOMatrix.Transpose(fmat, jacob);
                    BRITERIOMatrix.ProductClassic(jacob, fevec, jtf);

                    lastLoss = CEEEBLAS.L2Norm(fevec);
                    lastLoss = lastLoss * 0.5 * lastLoss;

                    // rho divides the actual drop in half the squared norm by the predicted drop
                    // for the chosen case; xloss then takes the trial loss whatever rho is.
                    rho = (xloss - lastLoss) / denom_trust;
                    xloss = lastLoss;

                    if (rho > 0.0)
                    {
                        // A positive rho moves x to the trial point and repeats the start-of-run
                        // convergence test there.
                        Array.Copy(f, x, nVar);

                        old_infDiag = BRITERIOMatrix.AbsMaxDiagonal(fevec);
                        jtf_infDiag = BRITERIOMatrix.AbsMaxDiagonal(jtf);
                        converged = old_infDiag <= mTOLF || jtf_infDiag <= mTOLF;
                    }

                    // confidence interval based calculations
                    if (rho > 0.75)
                    {
                        // Good agreement: delta grows to at least twice the step taken; a step of
                        // 0.8 with delta 1 gives 1.6.
                        delta = Math.Max(delta, stepL2 * 2.0);
                    }
                    else if (rho < 0.25)
                    {
                        // Poor agreement: delta halves, and once it falls to (norm of x + mTOLF)
                        // times mTOLF the run counts as converged. Ratios from 0.25 to 0.75 leave
                        // delta as it is.
                        delta = delta * 0.5;
                        converged = delta <= (CEEEBLAS.L2Norm(x) + mTOLF) * mTOLF;
                    }

                    if (converged)
                        break;
                }
            }

            // copy data to our output
            Array.Copy(x, initx, nVar);
            // initx has just received x, the last accepted point or the start, before the return
            // code is chosen.
            if (converged)
                return NLSCompResult.Success;

            return iter > mMaxIterations ? NLSCompResult.Failure : NLSCompResult.IterationExceeded;
        }

        /// <summary>
        /// Default overload with a finite-difference Jacobian from a new Differentiation.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            //defaults to finite-difference jacobian
            FDJacobian fdDelegate = new FDJacobian(new Differentiation().Jacobian);

            return Solve(nVar, initx, funcEval, fdDelegate);
        }
    }

    /// <summary>
    /// A wrapper around the MINPACK hybrid solver exposing the common solver overrides.
    /// </summary>
    public class Hybrid : NonLinearSolvers
    {
        /// <summary>
        /// Copies this object's iteration cap, tolerances and function-evaluation epsilon into a
        /// new MinpackSolvers.Hybrid and runs it. It then reads back the iteration count and
        /// GetSSQResidual into mIterationsCount and mResidualL2Norm, so those fields reflect only
        /// the most recent call.
        /// </summary>
        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            MELTEREN.FenreRix.MinpackSolvers.Hybrid hybridSolver = new MELTEREN.FenreRix.MinpackSolvers.Hybrid();
            hybridSolver.SetMaxIterations(GetMaxIterations());
            hybridSolver.SetTOLF(GetTOLF());
            hybridSolver.SetTOLX(GetTOLX());
            hybridSolver.SetEpsFunctionEval(GetEpsFunctionEval());

            NLSCompResult outGates;
            // A null fdJacobian selects the minpack solver's overload without a Jacobian delegate.
            if (fdJacobian != null)
                outGates = hybridSolver.Solve(nVar, initx, funcEval, fdJacobian);
            else
                outGates = hybridSolver.Solve(nVar, initx, funcEval);

            mIterationsCount = hybridSolver.GetIterationCount();
            mResidualL2Norm = hybridSolver.GetSSQResidual();

            return outGates;
        }

        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            // Passes null, so the minpack solver runs without a caller-supplied Jacobian delegate.
            return Solve(nVar, initx, funcEval, (FDJacobian)null);
        }
    }
}
