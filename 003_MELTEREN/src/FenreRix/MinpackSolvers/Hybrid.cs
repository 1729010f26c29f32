/*
 * Solves a square system of n equations in n unknowns with Powell's hybrid dogleg method. Solve
 * copies the start point and evaluates the residuals, then repeats: get a Jacobian from the
 * delegate, QR-factor it, form Q explicitly, and compute qtf = Q^T f. It then tries dogleg steps
 * inside a scaled trust region until one reduces the residual enough to be accepted. The counters,
 * the tolerances and the scaling vector diag carry across iterations of one Solve. Tolerances must
 * be set through the setters before Solve is called.
 */
using System;
using MELTEREN.FenreRix.NLSolvers;
namespace MELTEREN.FenreRix.MinpackSolvers
{
	/// <summary>
	/// Summary description for MinpackHybrid.
	/// </summary>
	public class Hybrid: INLSolver
	{
		/// <summary>
		/// Reset at the start of each Solve; counts Jacobian evaluations (outer iterations), not
		/// the rejected trial steps.
		/// </summary>
		private int numIterations;
		private int maxIterations = 1000;
		/// <summary>
		/// Solve returns Success as soon as the Euclidean norm of the residual vector is at or
		/// below this value.
		/// </summary>
		private double tolf = 1.0E-32;
		/// <summary>
		/// Passed to the Jacobian delegate as the estimated error of the function, which sets the
		/// finite-difference step size.
		/// </summary>
		private double epsFunc = 1.0E-8;
		/// <summary>
		/// Convergence holds once the trust radius delta is at or below tolx times the scaled norm
		/// of x.
		/// </summary>
		private double tolx = 1.0E-32;
		
		public Hybrid(){}
		
		/* Public Methods */
		public virtual int GetIterationCount()
		{
			return this.numIterations;
		}

		public virtual int GetMaxIterations()
		{
			return maxIterations;
		}

		public virtual void SetMaxIterations(int m)
		{
			this.maxIterations = m;
		}

		public virtual double GetSSQResidual()
		{
			return 0.0;
		}

		public virtual double GetTOLF()
		{
			return tolf;
		}

		public virtual void SetTOLF(double t)
		{
			this.tolf = t;
		}
		
		public virtual double GetTOLX()
		{
			return tolx;
		}

		public virtual void SetTOLX(double t)
		{
			this.tolx = t;
		}

		public virtual void SetEpsFunctionEval(double epsf)
		{
			this.epsFunc = epsf;
		}

		public virtual double GetEpsFunctionEval()
		{
			return epsFunc;
		}

		/// <summary>
		/// Powell's hybrid (dogleg trust-region) method as in MINPACK's hybrj, on Module1's
		/// MINPACK helpers (enorm, qform). The Jacobian is formed afresh after each accepted step.
		/// initx receives the solution.
		/// </summary>
		public virtual NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval)
		{
			// The default Jacobian is the forward-difference Differentiation.Jacobian.
			return Solve(nVar, initx, funcEval, new FDJacobian(new Differentiation().Jacobian));
		}

		public virtual unsafe NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian)
		{
			int n = nVar;
			double epsmch = Machine.MACHEPS();
			// wa2 and wa4 hold the trial point and its residuals; wa3 is reused for several scaled
			// vectors.
			double[] x = new double[n], fvec = new double[n], wa2 = new double[n], wa4 = new double[n];
			double[] diag = new double[n], qtf = new double[n], rdiag = new double[n], acnorm = new double[n];
			double[] step = new double[n], wa3 = new double[n];
			double[,] fjac = new double[n, n], r = new double[n, n];
			// Column-major storage: element (i, j) is at i + j*n, the layout QRFactor and FormQ
			// both expect.
			double[] q = new double[n * n];
			// The solver works on x. initx is written back only on the Success and slow-progress
			// Failure returns; error and iteration-limit returns leave it unchanged.
			Array.Copy(initx, x, n);
			numIterations = 0;
			NLSCompResult res = funcEval(n, n, x, fvec);
			if (res != NLSCompResult.Success)
				return res;
			double fnorm = Norm(fvec), delta = 0.0, xnorm = 0.0;
			// These count consecutive trials whose actual reduction stayed below 0.001 and below
			// 0.1.
			int nslow1 = 0, nslow2 = 0;
			while (true)
			{
				if (fnorm <= tolf)
					break;
				if (numIterations >= maxIterations)
					return NLSCompResult.IterationExceeded;
				numIterations++;
				res = fdJacobian(n, n, x, epsFunc, fvec, funcEval, fjac);
				if (res != NLSCompResult.Success)
					return res;
				// QR factors of the Jacobian (qrfac without pivoting), then Q by qform.
				for (int j = 0; j < n; j++)
					for (int i = 0; i < n; i++) q[i + j * n] = fjac[i, j];
				// After this call, q holds the Householder vectors on and below the diagonal, R's
				// strict upper part above it, and R's diagonal in rdiag.
				QRFactor(n, q, rdiag, acnorm);
				for (int j = 0; j < n; j++)
				{
					for (int i = 0; i < n; i++) r[i, j] = i < j ? q[i + j * n] : (i == j ? rdiag[j] : 0.0);
					// On the first iteration the scale is each column norm, with 1 used for a zero
					// column. Afterwards it never decreases.
					diag[j] = numIterations == 1 ? (acnorm[j] == 0.0 ? 1.0 : acnorm[j]) : Math.Max(diag[j], acnorm[j]);
				}
				// The arrays are pinned so their addresses can go to FormQ, which overwrites q
				// with the orthogonal factor; wa2 is only scratch here.
				fixed (double* pq = q, pw = wa2)
					Module1.FormQ(&n, &n, pq, &n, pw);
				for (int j = 0; j < n; j++)
				{
					qtf[j] = 0.0;
					for (int i = 0; i < n; i++) qtf[j] += q[i + j * n] * fvec[i];
				}
				// The first radius is 100 times the scaled norm of x. Example: x = (1, 0), diag =
				// (2, 1) gives xnorm = 2 and delta = 200; x = 0 gives 100.
				if (numIterations == 1)
				{
					for (int j = 0; j < n; j++) wa3[j] = diag[j] * x[j];
					xnorm = Norm(wa3);
					delta = xnorm == 0.0 ? 100.0 : 100.0 * xnorm;
				}
				// Trust-region steps with this Jacobian until one is accepted.
				while (true)
				{
					// Dogleg solves R p = qtf within the region, so the Newton-like step is -p; it
					// is negated below.
					Dogleg(n, r, diag, qtf, delta, step, epsmch);
					for (int j = 0; j < n; j++)
					{
						step[j] = -step[j];
						wa2[j] = x[j] + step[j];
						wa3[j] = diag[j] * step[j];
					}
					double pnorm = Norm(wa3);
					if (numIterations == 1)
						delta = Math.Min(delta, pnorm);
					res = funcEval(n, n, wa2, wa4);
					if (res != NLSCompResult.Success)
						return res;
					double fnorm1 = Norm(wa4);
					// Relative reduction of the squared norm. Example: fnorm = 2, fnorm1 = 1 gives
					// 0.75; no decrease gives -1.
					double actred = fnorm1 < fnorm ? 1.0 - (fnorm1 / fnorm) * (fnorm1 / fnorm) : -1.0;
					// wa3 = qtf + R*step, the residual the linear model predicts in Q coordinates.
					for (int i = 0; i < n; i++)
					{
						double sum = 0.0;
						for (int j = i; j < n; j++) sum += r[i, j] * step[j];
						wa3[i] = qtf[i] + sum;
					}
					double temp = Norm(wa3);
					double prered = temp < fnorm ? 1.0 - (temp / fnorm) * (temp / fnorm) : 0.0;
					double ratio = prered > 0.0 ? actred / prered : 0.0;
					// A poor ratio halves delta. A good ratio sets delta to at least twice the
					// step length; for example, pnorm = 3 and delta = 4 give 6.
					if (ratio < 0.1)
						delta = 0.5 * delta;
					else if (ratio >= 0.5 || Math.Abs(ratio - 1.0) <= 0.1)
						delta = Math.Max(delta, pnorm / 0.5);
					// Accepted steps update x, fvec and xnorm. A rejected step keeps the current
					// factorization and retries with the new delta.
					bool accepted = ratio >= 1.0E-4;
					if (accepted)
					{
						Array.Copy(wa2, x, n);
						Array.Copy(wa4, fvec, n);
						for (int j = 0; j < n; j++) wa3[j] = diag[j] * x[j];
						xnorm = Norm(wa3);
						fnorm = fnorm1;
					}
					// Any trial, accepted or not, resets or advances these counters.
					nslow1 = actred >= 0.001 ? 0 : nslow1 + 1;
					nslow2 = actred >= 0.1 ? 0 : nslow2 + 1;
					// MINPACK's tests: the trust region below tolx relative to x, or no further
					// improvement possible at machine precision, end the run as converged.
					if (delta <= tolx * xnorm || fnorm == 0.0 || 0.1 * Math.Max(0.1 * delta, pnorm) <= epsmch * xnorm)
					{
						Array.Copy(x, initx, n);
						return NLSCompResult.Success;
					}
					// Too many consecutive slow trials stop the run as Failure, but the best x so
					// far is still copied out.
					if (nslow2 >= 5 || nslow1 >= 10)
					{
						Array.Copy(x, initx, n);
						return NLSCompResult.Failure;
					}
					if (accepted)
						break;
				}
			}
			// Reached only through the fnorm <= tolf break.
			Array.Copy(x, initx, n);
			return NLSCompResult.Success;
		}

		/// <summary>
		/// Pins the array and passes its length and address to Module1.EuclideanNorm.
		/// </summary>
		private static unsafe double Norm(double[] v)
		{
			int n = v.Length;
			fixed (double* pv = v)
				return Module1.EuclideanNorm(&n, pv);
		}

		/// <summary>
		/// Householder QR of the column-major n by n matrix a, as MINPACK's qrfac without pivoting:
		/// the vectors are left on and below the diagonal, R above it and its diagonal in rdiag.
		/// </summary>
		private static void QRFactor(int n, double[] a, double[] rdiag, double[] acnorm)
		{
			double[] col = new double[n];
			for (int j = 0; j < n; j++)
			{
				Array.Copy(a, j * n, col, 0, n);
				// Full column norms, taken before any reflection; Solve uses them to build diag.
				acnorm[j] = Norm(col);
			}
			for (int j = 0; j < n; j++)
			{
				double[] sub = new double[n - j];
				Array.Copy(a, j + j * n, sub, 0, n - j);
				double ajnorm = Norm(sub);
				if (ajnorm != 0.0)
				{
					// Giving ajnorm the sign of the diagonal makes the added 1 below combine with
					// a positive value, so the pivot lands between 1 and 2 and is never near zero.
					if (a[j + j * n] < 0.0) ajnorm = -ajnorm;
					for (int i = j; i < n; i++) a[i + j * n] /= ajnorm;
					a[j + j * n] += 1.0;
					for (int k = j + 1; k < n; k++)
					{
						double sum = 0.0;
						for (int i = j; i < n; i++) sum += a[i + j * n] * a[i + k * n];
						double temp = sum / a[j + j * n];
						// Applies the reflection I - v v^T / v_j to each later column.
						for (int i = j; i < n; i++) a[i + k * n] -= temp * a[i + j * n];
					}
				}
				// A zero subcolumn skips the reflection and leaves a 0 on R's diagonal.
				rdiag[j] = -ajnorm;
			}
		}

		/// <summary>
		/// MINPACK's dogleg: the convex combination of the Gauss-Newton and scaled gradient
		/// directions that lies in the trust region |diag x| &lt;= delta; R x = qtf for the former.
		/// </summary>
		private static void Dogleg(int n, double[,] r, double[] diag, double[] qtf, double delta, double[] x, double epsmch)
		{
			// Back substitution for the Gauss-Newton direction. A zero diagonal is replaced by
			// machine epsilon times the largest entry of that column on or above the diagonal, or
			// by epsilon alone if all are zero.
			for (int j = n - 1; j >= 0; j--)
			{
				double sum = 0.0;
				for (int i = j + 1; i < n; i++) sum += r[j, i] * x[i];
				double temp = r[j, j];
				if (temp == 0.0)
				{
					for (int i = 0; i <= j; i++) temp = Math.Max(temp, Math.Abs(r[i, j]));
					temp = temp == 0.0 ? epsmch : epsmch * temp;
				}
				x[j] = (qtf[j] - sum) / temp;
			}
			double[] wa1 = new double[n], wa2 = new double[n];
			for (int j = 0; j < n; j++) wa1[j] = diag[j] * x[j];
			double qnorm = Norm(wa1);
			// If the scaled Gauss-Newton step fits inside the region, it is the result unchanged.
			if (qnorm <= delta)
				return;
			// wa1 = D^-1 R^T qtf, the scaled gradient direction.
			for (int j = 0; j < n; j++)
			{
				double sum = 0.0;
				for (int i = 0; i <= j; i++) sum += r[i, j] * qtf[i];
				wa1[j] = sum / diag[j];
			}
			double gnorm = Norm(wa1), sgnorm = 0.0, alpha = delta / qnorm;
			if (gnorm != 0.0)
			{
				for (int j = 0; j < n; j++) wa1[j] = (wa1[j] / gnorm) / diag[j];
				for (int i = 0; i < n; i++)
				{
					double sum = 0.0;
					for (int j = i; j < n; j++) sum += r[i, j] * wa1[j];
					wa2[i] = sum;
				}
				double temp = Norm(wa2);
				// sgnorm is the distance along the normalized gradient to the minimum of the
				// linear model.
				sgnorm = (gnorm / temp) / temp;
				alpha = 0.0;
				// When that minimum lies inside the region, alpha mixes in the Gauss-Newton step
				// so the combination ends on the boundary. Otherwise alpha stays 0 and the step is
				// a gradient step of length delta.
				if (sgnorm < delta)
				{
					double bnorm = Norm(qtf);
					temp = (bnorm / gnorm) * (bnorm / qnorm) * (sgnorm / delta);
					temp = temp - (delta / qnorm) * (sgnorm / delta) * (sgnorm / delta)
						+ Math.Sqrt((temp - delta / qnorm) * (temp - delta / qnorm)
						+ (1.0 - (delta / qnorm) * (delta / qnorm)) * (1.0 - (sgnorm / delta) * (sgnorm / delta)));
					alpha = ((delta / qnorm) * (1.0 - (sgnorm / delta) * (sgnorm / delta))) / temp;
				}
			}
			// When gnorm is 0, sgnorm stays 0, so scale is 0 and the result is (delta/qnorm) times
			// the Gauss-Newton step.
			double scale = (1.0 - alpha) * Math.Min(sgnorm, delta);
			for (int j = 0; j < n; j++) x[j] = scale * wa1[j] + alpha * x[j];
		}
	}
}
