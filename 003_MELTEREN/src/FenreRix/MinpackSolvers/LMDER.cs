/*
 * Minimizes the sum of squares of m residuals in n unknowns with the Levenberg-Marquardt
 * trust-region method. Each outer pass gets a Jacobian from the delegate and QR-factors it with
 * column pivoting. It then forms Q^T f from the Householder vectors and tests the gradient. Inside
 * a pass, LMParameter picks the damping par and a step; each trial is evaluated, and its ratio of
 * actual to predicted reduction adjusts delta and par. x is updated in place on every accepted
 * step, so it always holds the last accepted point. par, delta and diag persist across passes.
 */
using System;
using MELTEREN.FenreRix.NLSolvers;
namespace MELTEREN.FenreRix.MinpackSolvers
{
	/// <summary>
	/// Summary description for LMDER.
	/// </summary>
	public class  LMDER
	{
		/// <summary>
		/// Defaults to 0; Solve passes max(epsFunc, machine epsilon) to the Jacobian delegate, so 0
		/// falls back to machine precision.
		/// </summary>
		private double epsFunc;
		private int numIterations;
		private int maxIterations = 1000;
		/// <summary>
		/// Success test on the relative actual and predicted reductions; tolx bounds the trust
		/// radius relative to xnorm, and tolg bounds the gradient cosine.
		/// </summary>
		private double tolf = 1.0E-15;
		private double tolx = 1.0E-15;
		private double tolg = 1.0E-15;
		
		public LMDER(){}
		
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

		public virtual double GetTOLG()
		{
			return tolg;
		}

		public virtual void SetTOLG(double t)
		{
			this.tolg = t;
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
		/// MINPACK's lmder: Levenberg-Marquardt least squares of m residuals in the n unknowns x,
		/// with the Levenberg-Marquardt parameter found by lmpar on Module1's QrSolve (qrsolv).
		/// x receives the solution. The Jacobian comes from fdJacobian (m by n).
		/// </summary>
		public virtual unsafe NLSCompResult Solve(int m, int n, double[] x, FEvaluation funcEval, FDJacobian fdJacobian)
		{
			double epsmch = Machine.MACHEPS();
			// a is column-major, with element (i, j) at i + j*m.
			double[] fvec = new double[m], wa4 = new double[m], a = new double[m * n];
			double[] diag = new double[n], qtf = new double[n], wa1 = new double[n], wa2 = new double[n], wa3 = new double[n];
			double[,] fjac = new double[m, n];
			int[] ipvt = new int[n];
			double par = 0.0, delta = 0.0, xnorm = 0.0;
			numIterations = 0;
			// The delegate is called with n before m, the same order Solve passes to the Jacobian.
			NLSCompResult res = funcEval(n, m, x, fvec);
			if (res != NLSCompResult.Success)
				return res;
			double fnorm = Norm(fvec);
			int nfev = 1;
			while (true)
			{
				res = fdJacobian(n, m, x, Math.Max(epsFunc, epsmch), fvec, funcEval, fjac);
				if (res != NLSCompResult.Success)
					return res;
				numIterations++;
				for (int j = 0; j < n; j++)
					for (int i = 0; i < m; i++) a[i + j * m] = fjac[i, j];
				// wa1 receives R's diagonal, wa2 the original column norms, and ipvt the 1-based
				// permutation.
				QRFactor(m, n, a, ipvt, wa1, wa2, epsmch);
				if (numIterations == 1)
				{
					for (int j = 0; j < n; j++)
					{
						// First-pass scaling uses the column norms, with 1 for a zero column.
						diag[j] = wa2[j] == 0.0 ? 1.0 : wa2[j];
						wa3[j] = diag[j] * x[j];
					}
					xnorm = Norm(wa3);
					// The initial radius is 100 times the scaled norm of x, or 100 when that norm
					// is 0.
					delta = xnorm == 0.0 ? 100.0 : 100.0 * xnorm;
				}
				// qtf = the first n elements of Q^T fvec; R's diagonal goes back on the diagonal.
				Array.Copy(fvec, wa4, m);
				// Each reflection must be applied to wa4 before a[j, j], the vector's first entry,
				// is overwritten by R's diagonal. Afterwards the upper triangle of a is R in
				// pivoted order.
				for (int j = 0; j < n; j++)
				{
					if (a[j + j * m] != 0.0)
					{
						double sum = 0.0;
						for (int i = j; i < m; i++) sum += a[i + j * m] * wa4[i];
						double temp = -sum / a[j + j * m];
						for (int i = j; i < m; i++) wa4[i] += a[i + j * m] * temp;
					}
					a[j + j * m] = wa1[j];
					qtf[j] = wa4[j];
				}
				// gnorm is the largest |cosine| between f and a Jacobian column; columns with zero
				// norm are skipped.
				double gnorm = 0.0;
				if (fnorm != 0.0)
				{
					for (int j = 0; j < n; j++)
					{
						// ipvt is 1-based, hence the - 1.
						int l = ipvt[j] - 1;
						if (wa2[l] == 0.0) continue;
						double sum = 0.0;
						for (int i = 0; i <= j; i++) sum += a[i + j * m] * (qtf[i] / fnorm);
						gnorm = Math.Max(gnorm, Math.Abs(sum / wa2[l]));
					}
				}
				// Checked before any step. A zero residual leaves gnorm at 0, so an exact start
				// point returns Success immediately.
				if (gnorm <= tolg)
					return NLSCompResult.Success;
				// The scale never decreases.
				for (int j = 0; j < n; j++) diag[j] = Math.Max(diag[j], wa2[j]);
				while (true)
				{
					// Writes the step into wa1 and uses wa2 and wa3 as scratch. par is passed by
					// ref so each call starts from the previous value.
					LMParameter(n, a, m, ipvt, diag, qtf, delta, ref par, wa1, wa2, wa3, epsmch);
					double[] xNew = new double[n];
					for (int j = 0; j < n; j++)
					{
						wa1[j] = -wa1[j];
						xNew[j] = x[j] + wa1[j];
						wa3[j] = diag[j] * wa1[j];
					}
					double pnorm = Norm(wa3);
					if (numIterations == 1)
						delta = Math.Min(delta, pnorm);
					res = funcEval(n, m, xNew, wa4);
					if (res != NLSCompResult.Success)
						return res;
					nfev++;
					double fnorm1 = Norm(wa4);
					// actred is the relative reduction 1 - (fnorm1/fnorm)^2, set to -1 only when
					// the norm grows more than tenfold. Example: fnorm = 1, fnorm1 = 2 gives -3;
					// fnorm1 = 20 gives -1.
					double actred = 0.1 * fnorm1 < fnorm ? 1.0 - (fnorm1 / fnorm) * (fnorm1 / fnorm) : -1.0;
					// wa3 = R times the step in pivoted order, so its norm equals |J*step|.
					for (int j = 0; j < n; j++)
					{
						wa3[j] = 0.0;
						double temp = wa1[ipvt[j] - 1];
						for (int i = 0; i <= j; i++) wa3[i] += a[i + j * m] * temp;
					}
					double temp1 = Norm(wa3) / fnorm, temp2 = Math.Sqrt(par) * pnorm / fnorm;
					// prered = |J p|^2/fnorm^2 + 2 par |D p|^2/fnorm^2, the reduction the model
					// predicts; dirder is the negated sum of the two squares.
					double prered = temp1 * temp1 + temp2 * temp2 / 0.5;
					double dirder = -(temp1 * temp1 + temp2 * temp2);
					double ratio = prered != 0.0 ? actred / prered : 0.0;
					// A poor ratio shrinks delta by temp and raises par by 1/temp. temp = 0.5 for
					// non-negative actred, otherwise it comes from a quadratic fit, and it is
					// never below 0.1. Example: actred = -0.5, dirder = -1 give temp = 0.4, so par
					// becomes 2.5 par.
					if (ratio <= 0.25)
					{
						double temp = actred >= 0.0 ? 0.5 : 0.5 * dirder / (dirder + 0.5 * actred);
						if (0.1 * fnorm1 >= fnorm || temp < 0.1) temp = 0.1;
						delta = temp * Math.Min(delta, pnorm / 0.1);
						par = par / temp;
					}
					else if (par == 0.0 || ratio >= 0.75)
					{
						// A good ratio, or par = 0, sets delta to twice the step length and halves
						// par.
						delta = pnorm / 0.5;
						par = 0.5 * par;
					}
					// Same acceptance threshold as the break below: 1e-4.
					if (ratio >= 1.0E-4)
					{
						Array.Copy(xNew, x, n);
						Array.Copy(wa4, fvec, m);
						for (int j = 0; j < n; j++) wa2[j] = diag[j] * x[j];
						xnorm = Norm(wa2);
						fnorm = fnorm1;
					}
					// MINPACK's convergence tests on the relative reduction (tolf) and the step (tolx).
					if ((Math.Abs(actred) <= tolf && prered <= tolf && 0.5 * ratio <= 1.0) || delta <= tolx * xnorm)
						return NLSCompResult.Success;
					// Counted in Jacobian evaluations but checked after every trial, so the limit
					// can end an inner retry loop.
					if (numIterations >= maxIterations)
						return NLSCompResult.IterationExceeded;
					// Tolerances tighter than machine precision cannot be met, so the run stops
					// with PrecisionProblems.
					if ((Math.Abs(actred) <= epsmch && prered <= epsmch && 0.5 * ratio <= 1.0) || delta <= epsmch * xnorm || gnorm <= epsmch)
						return NLSCompResult.PrecisionProblems;
					// A rejected trial repeats LMParameter on the same factorization with the
					// reduced delta.
					if (ratio >= 1.0E-4)
						break;
				}
			}
		}

		public virtual NLSCompResult Solve(int m, int n, double[] x, FEvaluation funcEval)
		{
			return Solve(m, n, x, funcEval, new FDJacobian(new Differentiation().Jacobian));
		}

		private static unsafe double Norm(double[] v)
		{
			int n = v.Length;
			fixed (double* pv = v)
				return Module1.EuclideanNorm(&n, pv);
		}

		/// <summary>
		/// Euclidean norm of column `column` from row `row` down to m - 1; for example, row = 2 and
		/// m = 5 takes three entries.
		/// </summary>
		private static double ColumnNorm(double[] a, int m, int row, int column)
		{
			double[] part = new double[m - row];
			Array.Copy(a, row + column * m, part, 0, m - row);
			return Norm(part);
		}

		/// <summary>
		/// MINPACK's qrfac with column pivoting on the column-major m by n matrix a: Householder
		/// vectors on and below the diagonal, R above it, R's diagonal in rdiag, the column norms in
		/// acnorm and the permutation (1-based) in ipvt.
		/// </summary>
		private static void QRFactor(int m, int n, double[] a, int[] ipvt, double[] rdiag, double[] acnorm, double epsmch)
		{
			// wa keeps the reference norms used to decide when a downdated norm must be
			// recomputed.
			double[] wa = new double[n];
			for (int j = 0; j < n; j++)
			{
				acnorm[j] = ColumnNorm(a, m, 0, j);
				rdiag[j] = wa[j] = acnorm[j];
				ipvt[j] = j + 1;
			}
			for (int j = 0; j < Math.Min(m, n); j++)
			{
				// The pivot is the remaining column with the largest partial norm; on ties the
				// lower index is kept.
				int kmax = j;
				for (int k = j; k < n; k++)
					if (rdiag[k] > rdiag[kmax]) kmax = k;
				if (kmax != j)
				{
					for (int i = 0; i < m; i++)
					{
						double t = a[i + j * m];
						a[i + j * m] = a[i + kmax * m];
						a[i + kmax * m] = t;
					}
					// rdiag[j] needs no swap because it is overwritten with R's diagonal at the
					// end of this pass.
					rdiag[kmax] = rdiag[j];
					wa[kmax] = wa[j];
					int p = ipvt[j];
					ipvt[j] = ipvt[kmax];
					ipvt[kmax] = p;
				}
				double ajnorm = ColumnNorm(a, m, j, j);
				if (ajnorm != 0.0)
				{
					if (a[j + j * m] < 0.0) ajnorm = -ajnorm;
					for (int i = j; i < m; i++) a[i + j * m] /= ajnorm;
					a[j + j * m] += 1.0;
					for (int k = j + 1; k < n; k++)
					{
						double sum = 0.0;
						for (int i = j; i < m; i++) sum += a[i + j * m] * a[i + k * m];
						double temp = sum / a[j + j * m];
						for (int i = j; i < m; i++) a[i + k * m] -= temp * a[i + j * m];
						// Downdates the remaining column norm after removing its row-j entry: new
						// = old * sqrt(1 - (a_jk/old)^2), clamped at 0.
						if (rdiag[k] != 0.0)
						{
							temp = a[j + k * m] / rdiag[k];
							rdiag[k] *= Math.Sqrt(Math.Max(0.0, 1.0 - temp * temp));
							// When cancellation has shrunk the norm too far relative to the
							// reference, it is recomputed exactly from the rows below j, or set to
							// 0 if none remain.
							if (0.05 * (rdiag[k] / wa[k]) * (rdiag[k] / wa[k]) <= epsmch)
							{
								rdiag[k] = j + 1 < m ? ColumnNorm(a, m, j + 1, k) : 0.0;
								wa[k] = rdiag[k];
							}
						}
					}
				}
				rdiag[j] = -ajnorm;
			}
		}

		/// <summary>
		/// MINPACK's lmpar: the Levenberg-Marquardt parameter par for which the step x, solving
		/// min |A x - b|, |sqrt(par) D x|, has |D x| within ten percent of delta (or par = 0).
		/// </summary>
		private static unsafe void LMParameter(int n, double[] r, int ldr, int[] ipvt, double[] diag, double[] qtb, double delta,
			ref double par, double[] x, double[] sdiag, double[] wa2, double epsmch)
		{
			// The smallest positive double, used to keep par and paru nonzero.
			double dwarf = double.Epsilon;
			double[] wa1 = new double[n];
			// nsing is the index of the first zero on R's diagonal; entries from there on are
			// zeroed, so the Gauss-Newton step uses only the nonsingular leading block.
			int nsing = n;
			for (int j = 0; j < n; j++)
			{
				wa1[j] = qtb[j];
				if (r[j + j * ldr] == 0.0 && nsing == n) nsing = j;
				if (nsing < n) wa1[j] = 0.0;
			}
			for (int j = nsing - 1; j >= 0; j--)
			{
				wa1[j] /= r[j + j * ldr];
				for (int i = 0; i < j; i++) wa1[i] -= r[i + j * ldr] * wa1[j];
			}
			// ipvt undoes the pivoting, giving x in the caller's variable order.
			for (int j = 0; j < n; j++) x[ipvt[j] - 1] = wa1[j];
			for (int j = 0; j < n; j++) wa2[j] = diag[j] * x[j];
			double dxnorm = Norm(wa2), fp = dxnorm - delta;
			// If the Gauss-Newton step is no more than 1.1 times delta, it is used as is, with par
			// = 0.
			if (fp <= 0.1 * delta)
			{
				par = 0.0;
				return;
			}
			double parl = 0.0;
			// A lower bound from a Newton step on |D x| - delta is available only when R has full
			// rank; otherwise parl stays 0.
			if (nsing >= n)
			{
				for (int j = 0; j < n; j++)
				{
					int l = ipvt[j] - 1;
					wa1[j] = diag[l] * (wa2[l] / dxnorm);
				}
				for (int j = 0; j < n; j++)
				{
					double sum = 0.0;
					for (int i = 0; i < j; i++) sum += r[i + j * ldr] * wa1[i];
					wa1[j] = (wa1[j] - sum) / r[j + j * ldr];
				}
				double temp = Norm(wa1);
				parl = fp / delta / temp / temp;
			}
			for (int j = 0; j < n; j++)
			{
				double sum = 0.0;
				for (int i = 0; i <= j; i++) sum += r[i + j * ldr] * qtb[i];
				wa1[j] = sum / diag[ipvt[j] - 1];
			}
			// Upper bound: the scaled gradient norm divided by delta. If that norm is 0, dwarf
			// over min(delta, 0.1) keeps it positive.
			double gnorm = Norm(wa1), paru = gnorm / delta;
			if (paru == 0.0) paru = dwarf / Math.Min(delta, 0.1);
			par = Math.Min(Math.Max(par, parl), paru);
			if (par == 0.0) par = gnorm / dxnorm;
			// Each pass solves the damped system through QrSolve, then takes a Newton correction
			// parc on |D x| - delta.
			for (int iter = 1; ; iter++)
			{
				if (par == 0.0) par = Math.Max(dwarf, 0.001 * paru);
				double temp = Math.Sqrt(par);
				for (int j = 0; j < n; j++) wa1[j] = temp * diag[j];
				double[] wa = new double[n];
				fixed (double* pr = r, pd = wa1, pb = qtb, px = x, ps = sdiag, pw = wa)
				fixed (int* pi = ipvt)
					Module1.QrSolve(&n, pr, &ldr, pi, pd, pb, px, ps, pw);
				for (int j = 0; j < n; j++) wa2[j] = diag[j] * x[j];
				dxnorm = Norm(wa2);
				temp = fp;
				fp = dxnorm - delta;
				// Stops when |D x| is within 10 percent of delta, when fp is negative and not
				// increasing with no lower bound, or after 10 passes.
				if (Math.Abs(fp) <= 0.1 * delta || (parl == 0.0 && fp <= temp && temp < 0.0) || iter == 10)
					return;
				for (int j = 0; j < n; j++)
				{
					int l = ipvt[j] - 1;
					wa1[j] = diag[l] * (wa2[l] / dxnorm);
				}
				for (int j = 0; j < n; j++)
				{
					wa1[j] /= sdiag[j];
					for (int i = j + 1; i < n; i++) wa1[i] -= r[i + j * ldr] * wa1[j];
				}
				temp = Norm(wa1);
				double parc = fp / delta / temp / temp;
				// The bracket [parl, paru] narrows according to which side of delta the step
				// landed on.
				if (fp > 0.0) parl = Math.Max(parl, par);
				if (fp < 0.0) paru = Math.Min(paru, par);
				par = Math.Max(parl, par + parc);
			}
		}
	}
}
