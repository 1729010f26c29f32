/*
 * Wraps vector and matrix numerics for managed arrays. Private helpers copy a double[,] into a
 * native column-major buffer (optionally scaling each column) and copy results back. GetNRM2
 * builds a native copy of the vector, calls cblas_dnrm2 through Module1 and frees the copy in a
 * finally block. The GetSolveGELSS overloads run SolveGELSS on a clone of B and turn a nonzero
 * return code into an exception. GetGEMM and GetGEMV size a zeroed output and forward to their
 * fuller overloads.
 */
using System;
namespace MELTEREN {
  namespace FenreRix {
    public partial class CEEEBLAS: System.IDisposable {
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    private bool CheckDLLInit()
    {
   return true;
    }
    /// <summary>
    /// Lays out the m by n array in column-major order: element (i,j) goes to a[j*m+i], so with m=3
    /// the entry A[1,2] lands at a[7]. The buffer must hold at least m*n doubles.
    /// </summary>
    private unsafe void ConvertToColMajor(double[,] A, int m, int n, double* a)
    {
        int i, j;
        double* column;
        for(j=0;j<n;++j)
        {
            for(i=0,column=&a[j*m];i<m;++i,++column)
            {
                *column=(double)(A[i,j]);
            }
        }
    }

    /// <summary>
    /// Same layout, but every entry of column j is multiplied by scale[j], so scale needs n
    /// entries.
    /// </summary>
    private unsafe void ConvertToColMajor(double[,] A, int m, int n, double* a, double* scale)
    {
        int i, j;
        double* scaleX;
        double* column;
        for(j=0,scaleX=scale;j<n;++j,++scaleX)
        {
            for(i=0,column=&a[j*m];i<m;++i,++column)
            {
                *column=A[i,j]*(*scaleX);
            }
        }
    }
    
    /// <summary>
    /// Reverses the column-major layout into A, multiplying column j by columnScale[j] on the way
    /// back.
    /// </summary>
    private unsafe void ConvertToRowMajor(double* a, int m, int n, double[,] A, double* columnScale)
   {
        int i, j;
        double* scaleX;
        double* column;
        for(j=0,scaleX=columnScale;j<n;++j,++scaleX)
        {
            for(i=0,column=&a[j*m];i<m;++i,++column)
            {
                A[i,j]=(*column)*(*scaleX);
            }
        }
    }

    private unsafe void ConvertToRowMajor(double* a, int m, int n, double[,] A)
    {
        int i, j;
        double* column;
        for(j=0;j<n;++j)
        {
            for(i=0,column=&a[j*m];i<m;++i,++column)
            {
                A[i,j]=*column;
            }
        }
    }

    /// <summary>
    /// Copies only the upper triangle (i&lt;=j) and writes zero below the diagonal. The copy is
    /// clipped to A's own size, so a 2 by 2 A taken from a 4 by 3 buffer gets a[0], a[4], a[5] and
    /// a zero at A[1,0].
    /// </summary>
    private unsafe void ConvertToUTRowMajor(double* a, int m, int n, double[,] A)
    {
        int i, j;
        double* row;
        double value;
        int rowSize;
        int columnSize;

        rowSize=System.Math.Min(m,A.GetLength(0));
        columnSize=System.Math.Min(n,A.GetLength(1));
        for(j=0;j<columnSize;++j)
        {
            for(i=0,row=&a[j*m];i<rowSize;++i,++row)
            {
                value=(i<=j)?*row:0;
                A[i,j]=value;
            }
        }
    }

    public CEEEBLAS()
        {
        }
        /// <summary>
        /// Sums the squares in order and takes the root, so {3,4} gives 5 and an empty array gives
        /// 0.
        /// </summary>
        public static double L2Norm(double[] A)
        {
            int i;
            double result;
            int kk;
            double value;

            result=0.0;
            i=0;
            kk=A.Length;
            for(;i<kk;++i)
            {
                value=A[i];
                result=value*value+result;
            }
            return System.Math.Sqrt(result);
        }

        public unsafe double GetNRM2(int m, double[] A, int incA)
        {
            // Only the length is checked against m.
            if(m!=A.GetLength(0))
            {
                throw new System.ArgumentException("GetNRM2 : Invalid dimensions for input vector A");
            }
            // create a copy of A
            int i;
            double* a;
            double result;
            int n;
            double norm;
            int inca;
            double* localA=null;
            try
            {
                inca=incA;
                // With a stride the native routine reads n elements spaced inca apart, n being m
                // divided by inca rounded up: m=10 and inca=3 give 3 plus 1, so n=4 (elements 0,
                // 3, 6, 9).
                n=(inca>1)?(m/inca+((m%inca!=0)?1:0)):m;
                localA=null;
                // The byte count is the element count shifted left by 3, that is times 8, the size
                // of a double.
                a = (double*)Module1.@new((uint)(((uint)(A.GetLength(0)))<<3));
                // localA holds the buffer so the finally block releases it even when cblas_dnrm2
                // throws.
                localA=a;
                for(i=0;i!=m;++i)
                {
                    a[i]=A[i];
                }
                norm=Module1.cblas_dnrm2(n, (double*)a, inca);

                result=norm;
            }
            finally
            {
                Module1.delete(localA);
            }

            return result;
            
        }

        public double GetNRM2(int m, double[] A)
        {
            return GetNRM2(m,A,1);
        }

        public int SolveGELSY(int inM, int inN, double[,] A, double[] B)
        {
            throw new System.NotImplementedException("This is not yet implemented");
        }

        public double[,] GetSolveGELSS(double[,] A, double[,] B)
        {
            int result;
            double[,] X;
            int n;
            int m;


            m=A.GetLength(0);
            n=A.GetLength(1);
            // The solver works on a clone of B, and that clone, X, is returned, so the caller's B
            // keeps its values. The size of the system comes from A.
            X=(double[,])B.Clone();
            result=SolveGELSS(m,n,A,X);
            // Any nonzero return code from SolveGELSS is raised as an ApplicationException
            // carrying that code.
            if(0!=result)
            {
                throw new System.ApplicationException("SolveGELSS failed with return code "+result.ToString());
            }
            return X;
        }

        public double[] GetSolveGELSS(double[,] A, double[] B)
        {
            int result;
            double[] X;
            int n;
            int m;
            
            m=A.GetLength(0);
            n=A.GetLength(1);
            X=(double[])B.Clone();
            result=SolveGELSS(m,n,A,X);

            if(0!=result)
            {
                throw new System.ApplicationException("SolveGELSS failed with return code "+result.ToString());
            }
            return X;
        }

                /// <summary>
                /// Works like the overloads above, but m and n come from the caller rather than
                /// from A.
                /// </summary>
                public double[,] GetSolveGELSS(int m, int n, double[,] A, double[,] B)
        {
            int result;
            double[,] X;
            X=(double[,])B.Clone();
            result=SolveGELSS(m,n,A,X);
            if(0!=result)
            {
                throw new System.ApplicationException("SolveGELSS failed with return code "+result.ToString());
            }
            return X;
        }

        public double[] GetSolveGELSS(int m, int n, double[,] A, double[] B)
        {
            int result;
            double[] X;
            X=(double[])B.Clone();
            result=SolveGELSS(m,n,A,X);
            if(0!=result)
            {
                throw new System.ApplicationException("SolveGELSS failed with return code "+result.ToString());
            }
            return X;
        }

  
 
        public double[,] GetGEMM(double[,] A, double[,] B)
        {
            double[,] C;
            double[,] result;

            // The result array is sized rows of A by columns of B and starts at zero. 1.0 and 0.0
            // are passed as the scale factors on the product and on C.
            C=(new double[A.GetLength(0),B.GetLength(1)]);
            result=GetGEMM(1.0,A,B,0.0,C);
            return result;
        }

        public double[] GetGEMV(double[,] A, double[] x)
        {
            double[] y;
            double[] result;
            // y gets one entry per row of A and is passed with factors 1.0 and 0.0, as in GetGEMM.
            y=(new double[A.GetLength(0)]);
            result=GetGEMV(1.0,A,x,0.0,y);
            return result;
        }

        public void DisposeNative()
        {

        }
        private void vf()
        {
            return;
        }

        /// <summary>
        /// Gives the magnitude of a with the sign of b. A b of zero counts as positive, so
        /// SIGN(3,-0.5) is -3 and SIGN(-3,0) is 3.
        /// </summary>
        public static double SIGN(double a, double b)
        {
            double result;

            if(b>=0.0)
            {
                result=Math.Abs(a);
            }
            else
            {
                result=-Math.Abs(a);
            }
            return result;
        }
        public static double SQR(double a)
        {
        return a*a;
        }

        protected virtual void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
        {
            return;
        }

        /// <summary>
        /// Runs the disposing path, then tells the garbage collector to skip finalization of this
        /// object.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
     }
  }
}
