using System;
namespace MELTEREN {
  namespace FenreRix {
    /// <summary>
    /// The LAPACK/BLAS half of CEEEBLAS, over the imports in Module1. Matrices are copied to
    /// column-major buffers for LAPACK and back; callers' A is left unchanged.
    /// </summary>
    public partial class CEEEBLAS {
        /// <summary>
        /// Solves A x = b by LU factorisation (DGETRF/DGETRS); b is replaced by x. Returns 0 on
        /// success, otherwise the LAPACK info code.
        /// </summary>
        public unsafe int SolveLU(int m, int n, double[,] A, double[] b)
        {
            double[] a = new double[m * n];
            int[] ipiv = new int[Math.Min(m, n)];
            int info = 0, nrhs = 1, lda = m, ldb = n;
            sbyte trans = (sbyte)'N';
            fixed (double* pa = a, pb = b)
            fixed (int* pi = ipiv)
            {
                ConvertToColMajor(A, m, n, pa);
                Module1.DGETRF(&m, &n, pa, &lda, pi, &info);
                if (info != 0)
                    return info;
                Module1.DGETRS(&trans, &n, &nrhs, pa, &lda, pi, pb, &ldb, &info);
            }
            return info;
        }

        /// <summary>
        /// Least-squares solution of A x = B by SVD (DGELSS). B holds max(m,n) rows; its leading n
        /// rows receive x.
        /// </summary>
        public unsafe int SolveGELSS(int m, int n, double[,] A, double[] B)
        {
            double[,] b = new double[B.Length, 1];
            for (int i = 0; i < B.Length; ++i) b[i, 0] = B[i];
            int info = SolveGELSS(m, n, A, b);
            for (int i = 0; i < B.Length; ++i) B[i] = b[i, 0];
            return info;
        }

        public unsafe int SolveGELSS(int m, int n, double[,] A, double[,] B)
        {
            int ldb = Math.Max(Math.Max(m, n), 1), nrhs = B.GetLength(1), lda = Math.Max(m, 1);
            int rank = 0, info = 0, lwork = -1;
            double rcond = -1.0, query = 0;
            double[] a = new double[m * n];
            double[] b = new double[ldb * nrhs];
            double[] s = new double[Math.Max(Math.Min(m, n), 1)];
            int rows = Math.Min(B.GetLength(0), ldb);
            for (int j = 0; j < nrhs; ++j)
                for (int i = 0; i < rows; ++i) b[j * ldb + i] = B[i, j];
            fixed (double* pa = a, pb = b, ps = s)
            {
                ConvertToColMajor(A, m, n, pa);
                Module1.DGELSS(&m, &n, &nrhs, pa, &lda, pb, &ldb, ps, &rcond, &rank, &query, &lwork, &info);
                lwork = (int)query;
                double[] work = new double[lwork];
                fixed (double* pw = work)
                    Module1.DGELSS(&m, &n, &nrhs, pa, &lda, pb, &ldb, ps, &rcond, &rank, pw, &lwork, &info);
            }
            for (int j = 0; j < nrhs; ++j)
                for (int i = 0; i < rows; ++i) B[i, j] = b[j * ldb + i];
            return info;
        }

        /// <summary>
        /// C = alpha A B + beta C (cblas_dgemm on the row-major arrays); C is returned.
        /// </summary>
        public unsafe double[,] GetGEMM(double alpha, double[,] A, double[,] B, double beta, double[,] C)
        {
            int m = A.GetLength(0), k = A.GetLength(1), n = B.GetLength(1);
            if (k != B.GetLength(0) || m != C.GetLength(0) || n != C.GetLength(1))
            {
                throw new System.ArgumentException("GetGEMM : Invalid dimensions");
            }
            fixed (double* pa = A, pb = B, pc = C)
                Module1.cblas_dgemm(CBLAS_ORDER.CblasRowMajor, CBLAS_TRANSPOSE.CblasNoTrans, CBLAS_TRANSPOSE.CblasNoTrans,
                    m, n, k, alpha, pa, k, pb, n, beta, pc, n);
            return C;
        }

        /// <summary>
        /// y = alpha A x + beta y (cblas_dgemv); y is returned.
        /// </summary>
        public unsafe double[] GetGEMV(double alpha, double[,] A, double[] x, double beta, double[] y)
        {
            int m = A.GetLength(0), n = A.GetLength(1);
            if (n != x.Length || m != y.Length)
            {
                throw new System.ArgumentException("GetGEMV : Invalid dimensions");
            }
            fixed (double* pa = A, px = x, py = y)
                Module1.cblas_dgemv(CBLAS_ORDER.CblasRowMajor, CBLAS_TRANSPOSE.CblasNoTrans, m, n, alpha, pa, n, px, 1, beta, py, 1);
            return y;
        }

        /// <summary>
        /// QR factorisation A = Q R (DGEQRF, DORGQR) for m &gt;= n; q is m by m, r is m by n.
        /// </summary>
        public unsafe int GetQRF(int m, int n, double[,] A, double[,] q, double[,] r)
        {
            return GetQRF(m, n, A, q, r, null);
        }

        /// <summary>
        /// QR factorisation with column pivoting, A P = Q R (DGEQP3, DORGQR); pivots receives the
        /// 1-based column numbers.
        /// </summary>
        public unsafe int GetQRF(int m, int n, double[,] A, double[,] q, double[,] r, int[] pivots)
        {
            int k = Math.Min(m, n), lda = Math.Max(m, 1), info = 0, lwork = -1;
            double query = 0;
            double[] a = new double[m * Math.Max(m, n)];
            double[] tau = new double[Math.Max(k, 1)];
            int[] jpvt = new int[Math.Max(n, 1)];
            fixed (double* pa = a, pt = tau)
            fixed (int* pj = jpvt)
            {
                ConvertToColMajor(A, m, n, pa);
                if (pivots == null)
                    Module1.DGEQRF(&m, &n, pa, &lda, pt, &query, &lwork, &info);
                else
                    Module1.DGEQP3(&m, &n, pa, &lda, pj, pt, &query, &lwork, &info);
                lwork = Math.Max((int)query, m * 64);
                double[] work = new double[lwork];
                fixed (double* pw = work)
                {
                    if (pivots == null)
                        Module1.DGEQRF(&m, &n, pa, &lda, pt, pw, &lwork, &info);
                    else
                        Module1.DGEQP3(&m, &n, pa, &lda, pj, pt, pw, &lwork, &info);
                    if (info != 0)
                        return info;
                    ConvertToUTRowMajor(pa, m, n, r);
                    Module1.DORGQR(&m, &m, &k, pa, &lda, pt, pw, &lwork, &info);
                }
                ConvertToRowMajor(pa, m, m, q);
            }
            if (pivots != null)
                Array.Copy(jpvt, pivots, n);
            return info;
        }

        /// <summary>
        /// Singular value decomposition A = U S V^T (DGESVD). u is m by m and v n by n; the
        /// singular values go down the last column of s, where Matrix.TwoNorm reads them.
        /// </summary>
        public unsafe int GetSVD(int m, int n, double[,] A, double[,] u, double[,] s, double[,] v)
        {
            int k = Math.Min(m, n), lda = Math.Max(m, 1), ldu = Math.Max(m, 1), ldvt = Math.Max(n, 1), info = 0, lwork = -1;
            double query = 0;
            sbyte job = (sbyte)'A';
            double[] a = new double[m * n], sv = new double[Math.Max(k, 1)], ua = new double[m * m], vt = new double[n * n];
            fixed (double* pa = a, ps = sv, pu = ua, pv = vt)
            {
                ConvertToColMajor(A, m, n, pa);
                Module1.DGESVD(&job, &job, &m, &n, pa, &lda, ps, pu, &ldu, pv, &ldvt, &query, &lwork, &info);
                lwork = (int)query;
                double[] work = new double[lwork];
                fixed (double* pw = work)
                    Module1.DGESVD(&job, &job, &m, &n, pa, &lda, ps, pu, &ldu, pv, &ldvt, pw, &lwork, &info);
                ConvertToRowMajor(pu, m, m, u);
                // DGESVD returns V^T; v receives V.
                for (int i = 0; i < n; ++i)
                    for (int j = 0; j < n; ++j) v[i, j] = vt[i * n + j];
            }
            for (int i = 0; i < k; ++i) s[i, n - 1] = sv[i];
            return info;
        }

        /// <summary>
        /// Inverse of the square matrix A by LU (DGETRF, DGETRI) into inverse.
        /// </summary>
        public unsafe int GetInvRF(int m, int n, double[,] A, double[,] inverse)
        {
            int lda = Math.Max(m, 1), info = 0, lwork = Math.Max(n * 64, 1);
            double[] a = new double[m * n], work = new double[lwork];
            int[] ipiv = new int[Math.Max(Math.Min(m, n), 1)];
            fixed (double* pa = a, pw = work)
            fixed (int* pi = ipiv)
            {
                ConvertToColMajor(A, m, n, pa);
                Module1.DGETRF(&m, &n, pa, &lda, pi, &info);
                if (info != 0)
                    return info;
                Module1.DGETRI(&n, pa, &lda, pi, pw, &lwork, &info);
                ConvertToRowMajor(pa, m, n, inverse);
            }
            return info;
        }

        /// <summary>
        /// Cholesky factor U of A = U^T U (DPOTRF, upper) into factor; returns the LAPACK info.
        /// </summary>
        public unsafe int GetPOTRFU(int n, double[,] A, double[,] factor)
        {
            int lda = Math.Max(n, 1), info = 0;
            sbyte uplo = (sbyte)'U';
            double[] a = new double[n * n];
            fixed (double* pa = a)
            {
                ConvertToColMajor(A, n, n, pa);
                Module1.DPOTRF(&uplo, &n, pa, &lda, &info);
                ConvertToUTRowMajor(pa, n, n, factor);
            }
            return info;
        }
    }
  }
}
