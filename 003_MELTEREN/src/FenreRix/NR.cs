using System;
using MELTEREN.FenreRix;
 
namespace MELTEREN.FenreRix
{ 
	/// <summary>
	/// Works in place on square, 0-based arrays. The QR routines below are meant to be used
	/// together: NRqrdcmp, then NRrsolv or NRqrupdt.
	/// </summary>
	public class NR
	{
		/// <summary>
		/// Given the matrix a[1..n][1..n], this routines constructs its QR decomposition, R overwrites 
		/// the upper triangle of a. The orthogonal matrix Q is represented as a product f n-1 Householder
		/// matrices Q[0] ... Q[n-2].
		/// This unsafe function takes in a pointer to a sing boolean so that the function can return back
		/// to the calling method if the matrix 'a' being QR decomposed is singular
		/// </summary>
		/// <param name="a"></param>
		/// <param name="c"></param>
		/// <param name="d"></param>
		/// <param name="sing"></param>
		public unsafe void NRqrdcmp(double[,] a, double[] c, double[] d, bool* sing)
		{
			int i,j,k;
			int acols = a.GetLength(1);
			*sing=false;
			k=0;
			// Only the first n-1 columns get a Householder reflection; the last diagonal entry is
			// handled after the loop.
			if ((0 < (acols - 1)))
			{
				do
				{
					double scale=0.0;
					double sigma;
					int z;
					double ss;
					double sum;
					double tau;
					i=k;
					if ((k < acols)) 
					{
						z=i;
						do
						{
							// The column is scaled by its largest absolute entry on or below the
							// diagonal. This keeps the sum of squares from overflowing or
							// underflowing.
							scale=Math.Max(scale,Math.Abs(a[z, k]));
							z=(z + 1);
						}
						while ((z < acols));
					}
					// An all-zero column sets sing, and the decomposition still goes on for the
					// remaining columns.
					if ((0.0 == scale))
					{
						*sing=true;
						d[k]=0.0;
						c[k]=0.0;
					}
					else
					{
						j=k;
						do
						{
							a[j, k]=(a[j, k] / scale);
							j=(j + 1);
						}
						while ((j < acols));
						sum=0.0;
						i=k;
						do
						{
							sum=(Math.Pow(a[i, k], 2.0) + sum);
							i=(i + 1);
						}
						while ((i < acols));
						ss=Math.Sqrt(sum);
						// The sign of sigma follows a[k,k]. This avoids cancellation when sigma is
						// added to a[k,k].
						if ((a[k, k] >= 0.0))
						{
							sigma = Math.Abs(ss);
						}
						else
						{
							sigma = -(Math.Abs(ss));
						}
						a[k, k] = (a[k, k] + sigma);
						// c[k] is the normaliser of the reflection. d[k] holds the diagonal of R,
						// with the scaling put back.
						c[k]=(a[k, k] * sigma);
						d[k]=-(sigma * scale);
						j=(k + 1);
						if (((k + 1) < acols))
						{
							do
							{
								sum=0.0;
								i=k;
								do
								{
									sum=((a[i, j] * a[i, k]) + sum);
									i=(i + 1);
								}
								while ((i < acols));
								// c[k] is nonzero here because scale > 0.
								tau=(sum / c[k]);
								i=k;
								do
								{
									a[i, j]=(a[i, j] - (a[i, k] * tau));
									i=(i + 1);
								}
								while ((i < acols));
								j=(j + 1);
							}
							while ((j < acols));
						}
					}
					k=(k + 1);
				}
				while ((k < (acols - 1)));
			}
            // The last diagonal entry of R has no reflection of its own; a zero value here also
            // marks the matrix singular.
            d[(acols - 1)] = a[(acols - 1), (acols - 1)];
            if (d[(acols - 1)] == 0.0)
            {
                *sing = true;
            }
		}

        // Uses NRrotate

        /// <summary>
        /// Given the QR decomposition, [Q, R], of the n x n matrix a, this routine updates the decom
        /// position to that of the matrix a + u vT , where u and v are n-vectors
        /// </summary>
        /// <param name="r"></param>
        /// <param name="qt"></param>
        /// <param name="u"></param>
        /// <param name="v"></param>
        public void NRqrupdt(double[,] r, double[,] qt, double[] u, double[] v)
        {
            int i, j, k;
            int n = u.Length;
            k = (n - 1);
            // Finds the last nonzero entry of u. An all-zero u leaves k at 0.
            while ((k >= 0) && (0.0 == u[k]))
            {
                k = (k - 1);
            }
            if ((k < 0))
            {
                k = 0;
            }
            i = (k - 1);
            if ((i >= 0))
            {
                j = (i + 1);
                do
                {
                    // Rotating from the bottom up reduces u to a multiple of e0. u is changed in
                    // place, so the caller's vector does not survive the call.
                    NRrotate(r, qt, i, u[i], -u[j]);
                    if ((0.0 == u[i]))
                    {
                        u[i] = Math.Abs(u[j]);
                    }
                    else
                        if ((Math.Abs(u[i]) > Math.Abs(u[j])))
                    {
                        double temp1 = (u[j] / u[i]);
                        // This is a hypot computed without overflow. For u[i] = 3 and u[j] = 4 it
                        // gives 5.
                        u[i] = (Math.Abs(u[i]) * Math.Sqrt(((temp1 * temp1) + 1.0)));
                    }
                    else
                    {
                        double temp2 = (u[i] / u[j]);
                        u[i] = (Math.Abs(u[j]) * Math.Sqrt(((temp2 * temp2) + 1.0)));
                    }
                    i = (i - 1);
                    j = (j - 1);
                }
                while ((i >= 0));
            }
            j = 0;
            if ((0 < n))
            {
                do
                {
                    // Only row 0 of r takes the rank-one term, because u is now a multiple of e0.
                    // r becomes upper Hessenberg.
                    r[0, j] = (r[0, j] + (v[j] * u[0]));
                    j = (j + 1);
                }
                while ((j < n));
            }
            i = 0;
            if ((0 < k))
            {
                do
                {
                    // A second pass of rotations clears the subdiagonal so that r is upper
                    // triangular again.
                    NRrotate(r, qt, i, r[i, i], -r[(i + 1), i]);
                    i = (i + 1);
                }
                while ((i < k));
            }
        }

        /// <summary>
        /// Given the n x n QR decomposition of a matrix, a[1..n][1..n], and given a right-hand side 
        /// vector b[1..n], this routine solves for x the equation Ax = b.
        /// </summary>
        /// <param name="a"></param>
        /// <param name="d"></param>
        /// <param name="b"> </param>
        public void NRrsolv(double[,] a, double[] d, double[] b)
        {
            int i, j;
            int acols = a.GetLength(1);
            double sum;
            int temp1=(acols - 1);	// single temp variable for parts within this function
            // The diagonal of R is taken from d, not from a, because NRqrdcmp stores it there. b
            // is overwritten with the solution. A zero d entry gives Infinity or NaN.
            b[temp1] = (b[temp1] / d[temp1]);
            i = (acols - 2);
            if ((i >= 0))
            {
                do
                {
                    sum = 0.0;
                    j = (i + 1);
                    if ((j < acols))
                    {
                        do
                        {
                            sum = ((a[i, j] * b[j]) + sum);
                            j = (j + 1);
                        }
                        while ((j < acols));
                    }
                    // This is back substitution from the bottom row up; row i needs b[i+1..n-1]
                    // already solved.
                    b[i] = ((b[i] - sum) / d[i]);
                    i = (i - 1);
                }
                while ((i >= 0));
            }
        }

        /// <summary>
        /// Helper static function to return the output of the sign expression
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
		public static double SIGN(double a, double b)
		{
			// Returns the magnitude of a with the sign of b. Zero counts as positive, so SIGN(3,
			// 0) is 3.
			double result;
			if ((b >= 0.0))
			{
				result=Math.Abs(a);
			}
			else
			{
				result=-(Math.Abs(a));
			}
			return result;
		}
        /// <summary>
        /// Helper static function to return the square of a double        
        /// </summary>
        /// <param name="a"></param>
        /// <returns></returns>
		public static double SQR(double a)
		{
			return (a * a);
		}

        /// <summary>
        /// Given a (m+1) x n matrix r which is the R matrix of a QR decomposition of a matrix of m x n, 
        /// a matrix qt whose columns are the vectors of the Given's rotation of A, and a row index i, with the 
        /// nonzero pivot element r[i][i] in row i and zero element r[i+1][i] in row
        /// i+1, NRrotate determines a Givens' rotation that eliminates the ith row and sets r[i+1][i] to zero.
        /// NRrotate then updates r and qt according to this rotation, and returns. 
        /// </summary>
        /// <param name="r"></param>
        /// <param name="qt"></param>
        /// <param name="i"></param>
        /// <param name="a"></param>
        /// <param name="b"></param>
		public void NRrotate(double[,] r, double[,] qt, int i, double a, double b)
		{
			int j,k;
			double c,fact,s,rx,rj,qxj,qjx;
			int n = r.GetLength(1);
			// When a is 0, the rotation is a pure swap with sign: c = 0 and s = ±1.
			if ((0.0 == a))
			{
				c=0.0;
				if ((b >= 0.0))
				{
					fact=1.0;
				}
				else
				{
					fact=-1.0;
				}
				s=fact;
			}
			else
				if ((Math.Abs(a) > Math.Abs(b)))
			{
				fact=(b / a);
				// Dividing by the larger of a and b keeps fact within [-1,1], so squaring it
				// cannot overflow. For a = 4 and b = 3, c = 0.8 and s = 0.6.
				rx=(1.0 / Math.Sqrt((((fact * fact) + 1.0))));
				if ((a >= 0.0))
				{
					c=Math.Abs(rx);
				}
				else
				{
					c=-(Math.Abs(rx));
				}
				s=(c * fact);
			}
			else
			{
				fact=(a / b);
				qxj=(1.0 / Math.Sqrt((((fact * fact) + 1.0))));
				if ((b >= 0.0))
				{
					s=Math.Abs(qxj);
				}
				else
				{
					s=-(Math.Abs(qxj));
				}
				c=(s * fact);
			}
			j=i;
			// Columns before i are skipped in r, since those entries are already zero in both
			// rows; qt is rotated across all its columns.
			if ((i < n))
			{
				do
				{
					rj=r[i, j];
					qjx=r[(i + 1), j];
					// Both values are read before either is written, so the pair is rotated
					// together.
					r[i, j]=((rj * c) - (qjx * s));
					r[(i + 1), j]=((rj * s) + (qjx * c));
					j=(j + 1);
				}
				while ((j < n));
			}
			k=0;
			if ((0 < n))
			{
				do
				{
					rx=qt[i, k];
					qxj=qt[(i + 1), k];
					qt[i, k]=((rx * c) - (qxj * s));
					qt[(i + 1), k]=((rx * s) + (qxj * c));
					k=(k + 1);
				}
				while ((k < n));
			}
		}
	}
}
