using System;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.FenreRix.NLSolvers
{
    /// <summary>
    /// This implements 1D solver algorithms as specified in the book "Numerical Methods and Software" by Kahaner, Moler, and Nash."
    ///
    /// This can also be used to solve simple algebric equations.
    /// </summary>
    public class NL1DSolvers : NonLinearSolvers
    {
        #region public methods

        public NL1DSolvers()
        {
        }


        /// <summary>
        /// This uses a combination of the bisecting method and inverse quadratic interpolation.
        /// </summary>
        /// <param name="x1">left bound of range</param>
        /// <param name="x2">right bound of range</param>
        /// <param name="xRoot">out root</param>
        /// <param name="funcEval">function delegate used to evaluate "x"</param>
        /// <returns>error code</returns>
        public NLSCompResult SolveBrent(double x1, double x2, ref double xRoot, FEvaluation funcEval)
        {
            // a, b and c bracket the root: b holds the best estimate and c the point on the
            // opposite sign of f, so the root always lies between b and c.
            double a;
            double b;
            double c;
            double d = 0;
            double e = 0;
            double f;
            double g;
            double fa;
            double fb;
            double fc;
            double tol1, xm, s, p, q, r;

            double[] x = new double[1];
            double[] fx = new double[1];


            double EPS = Machine.MACHEPS();

            // number of evaluation (iterations) should be smaller than iterations.
            int ITMAX = mMaxIterations;

            a = x1;
            b = x2;
            c = x2;

            x[0] = x1;
            funcEval(1, 1, x, fx);
            fa = fx[0];
            x[0] = x2;
            funcEval(1, 1, x, fx);
            fb = fx[0];
            // A range whose ends share a sign is refused before any iteration; a zero at either
            // end passes this test.
            if ((fa > 0.0 && fb > 0.0) || (fa < 0.0 && fb < 0.0))
            {
                return NLSCompResult.InvalidArguments;
            }

            fc = fb;

            for (int its = 0; its < ITMAX; its++)
            {
                // When b and c end up on the same side of the root, c is reset to the previous
                // point a so the bracket is restored, and the step history restarts from the full
                // width.
                if ((fb > 0.0 && fc > 0.0) || (fb < 0.0 && fc < 0.0))
                {
                    c = a;
                    fc = fa;
                    d = b - a;
                    e = d;
                }

                // Swapping keeps b as the point with the smaller |f|, which is the one returned
                // and the one interpolation starts from.
                if (System.Math.Abs(fc) < System.Math.Abs(fb))
                {
                    a = b;
                    b = c;
                    c = a;
                    fa = fb;
                    fb = fc;
                    fc = fa;
                }

                // The tolerance mixes a relative part and half the user tolerance; with b = 100,
                // EPS = 2.2e-16 and mTOLX = 1e-6, tol1 is about 5.0e-7.
                tol1 = 2.0 * EPS * System.Math.Abs(b) + 0.5 * mTOLX;
                xm = 0.5 * (c - b);

                if (System.Math.Abs(xm) <= tol1 || fb == 0.0)
                {
                    xRoot = b;
                    return NLSCompResult.Success;
                }

                // Interpolation is tried only if the step before last was larger than tol1 and f
                // has actually shrunk; otherwise bisection is used.
                if (System.Math.Abs(e) >= tol1 && System.Math.Abs(fa) > System.Math.Abs(fb))
                {
                    s = fb / fa;		// Attempt inverse quadratic interpolation

                    // With only two distinct points the inverse quadratic reduces to a secant
                    // step.
                    if (a == c)
                    {
                        p = 2.0 * xm * s;
                        q = 1.0 - s;
                    }
                    else
                    {
                        q = fa / fc;
                        r = fb / fc;
                        p = s * (2.0 * xm * q * (q - r) - (b - a) * (r - 1.0));
                        q = (q - 1.0) * (r - 1.0) * (s - 1.0);
                    }

                    if (p > 0.0)		// Check whether in bounds.
                    {
                        q = -q;
                    }

                    p = System.Math.Abs(p);
                    // The step is accepted only if it stays within three quarters of the bracket
                    // and is less than half the step before last, which keeps convergence no
                    // slower than bisection.
                    if (p * 2.0 < System.Math.Min(3.0 * xm * q - System.Math.Abs(q * tol1), System.Math.Abs(e * q)))
                    {
                        e = d;		// Accept interpolation
                        d = p / q;
                    }
                    else
                    {
                        d = xm;		// Interpolation failed, use bisection
                        e = d;
                    }
                }
                else
                {	// Bounds decreasing too slowly, use bisection.
                    d = xm;
                    e = d;
                }

                a = b;		// Move last best guess to a
                fa = fb;

                // Steps shorter than tol1 are replaced by a step of exactly tol1 toward c, so b
                // always moves and no evaluation is repeated at the same point.
                if (System.Math.Abs(d) > tol1)
                {	// Evaluate new trial root.
                    b += d;
                }
                else
                {
                    b += MathUtil.SIGN(tol1, xm);
                }

                x[0] = b;
                funcEval(1, 1, x, fx);
                fb = fx[0];
            }

            // return error - iterations exceeded the maximum.
            return NLSCompResult.IterationExceeded;
        }

        /// <summary>
        /// Golden-section minimum search over [ax, cx] with bx inside; keeps two interior points
        /// RPA &lt; RPB and drops the end beyond the worse one. The result is written to xRoot and
        /// fMin, and the call always returns Success, even when the iteration limit is reached.
        /// </summary>
        public NLSCompResult SolveGolden(double ax, double bx, double cx,
                                             ref double xRoot, ref double fMin, FEvaluation funcEval)
        {
            double RPA;
            double RPB;
            double fa;
            double fb;
            double A;
            double B;
            double C;
            // R is about 0.382 and C2 about 0.618, the golden-section fractions.
            double R = (3.0 - System.Math.Sqrt(5.0)) * 0.5;
            double C2 = 1.0 - R;

            double[] x = new double[1];
            double[] fx = new double[1];

            C = cx;
            A = ax;

            double dist = cx - bx;
            double neib = bx - ax;

            // Evaluate interior points for centre
            if (System.Math.Abs(dist) > System.Math.Abs(neib))
            {
                RPA = bx;
                RPB = dist * R + bx;
            }
            else
            {
                RPA = bx - neib * R;
                RPB = bx;
            }

            x[0] = RPA;
            funcEval(1, 1, x, fx);
            fa = fx[0];

            x[0] = RPB;
            funcEval(1, 1, x, fx);
            fb = fx[0];

            int count = 0;

            // The stop test is relative to the size of the points; when both are zero no iteration
            // runs.
            if (System.Math.Abs(cx - ax) > (System.Math.Abs(RPA) + System.Math.Abs(RPB)) * mTOLX)
            {
                while (count < mMaxIterations)
                {
                    if (fa <= fb)
                    {
                        C = RPB;
                        RPB = RPA;
                        RPA = RPA * C2 + A * R;

                        x[0] = RPA;
                        funcEval(1, 1, x, fx);

                        fb = fa;
                        fa = fx[0];
                    }
                    else
                    {
                        A = RPA;
                        RPA = RPB;
                        RPB = RPB * C2 + C * R;

                        x[0] = RPB;
                        funcEval(1, 1, x, fx);

                        fa = fb;
                        fb = fx[0];
                    }

                    count++;

                    if (System.Math.Abs(A - C) <= (System.Math.Abs(RPA) + System.Math.Abs(RPB)) * mTOLX)
                    {
                        break;
                    }
                }		// while (count < itermax)
            }

            mIterationsCount = count;

            // decide the returning min point.	
            if (fb <= fa)
            {
                xRoot = RPB;
                fMin = fb;
            }
            else
            {
                xRoot = RPA;
                fMin = fa;
            }

            return NLSCompResult.Success;
        }
        #endregion

        #region NonLinearSolvers overridden methods

        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
        {
            // It's a 1D equation solver. This method does not make any sense for this derived class.
            // However, this should not be turned into an abstract class because the extention to handle
            // n variables should be considered in the future.
            return NLSCompResult.Failure;
        }

        public override NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
        {
            // It's a 1D equation solver. This method does not make any sense for this derived class.
            // However, this should not be turned into an abstract class because the extention to handle
            // n variables should be considered in the future.
            return NLSCompResult.Failure;
        }
        #endregion
    }
}
