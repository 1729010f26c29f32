using System;

namespace MELTEREN.FenreRix
{
    /// <summary>
    /// Class to perform matrix operations
    /// </summary>
    public class BRITERIOMatrix
    {
        /// <summary>
        /// Shortcut to check if two vectors are equal
        /// </summary>
        /// <param name="A">Input array A</param>
        /// <param name="B">Input array B</param>
        /// <returns>true if A's length is same as B's length</returns>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public static bool LengthEquals(double[] A, double[] B)
        {
            // Only the lengths are compared; element values are never looked at. Throws
            // NullReferenceException if either array is null.
            return A.Length == B.Length;
        }
        /// <summary>
        /// Shortcut to check if two matrices are of same size
        /// </summary>
        /// <param name="A">Input array A</param>
        /// <param name="B">Input array B</param>
        /// <returns>true if A's length is same as B's length</returns>
        /// 
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public static bool LengthEquals(double[,] A, double[,] B)
        {
            // Both dimensions must match, so a 2x3 and a 3x2 matrix give false even though they
            // hold the same number of elements.
            if (
                (A.GetLength(0) == B.GetLength(0)) &&
                (A.GetLength(1) == B.GetLength(1))
                )
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Returns the sum of the input vectors in the input vectors[]
        /// </summary>
        /// <param name="vectors">A double[] list of arrays</param>
        /// <returns>The sum of the arrays, stored as a new double[] array</returns>
        public static double[] Add(params double[][] vectors)
        {
            int i;
            int j;
            double[] result;

            int n = vectors.Length;
            int fl = vectors[0].Length;
            result = new double[fl];
            i = 0;
            if ((0 < fl))
            {
                do
                {
                    j = 0;
                    if ((0 < n))
                    {
                        do
                        {
                            // The result starts at zero, so each entry is the plain sum over all
                            // vectors; for [1,2] and [3,4] it is [4,6].
                            result[i] = (vectors[j][i] + result[i]);
                            j = (j + 1);
                        }
                        while ((j < n));
                    }
                    i = (i + 1);
                }
                while ((i < fl));
            }
            return result;
        }
        /// <summary>
        /// Returns A + B component-wise sums of A and B
        /// </summary>
        /// <param name="A">A integer-valued 1-D Array</param>
        /// <param name="B">A integer-values 1-D Array</param>
        /// <returns>Component-wise sums of A and B</returns>
        public static int[] Add(int[] A, int[] B)
        {
            int i;
            // The Rank test is always true for an int[], so only the length match decides; a
            // mismatch throws ArgumentException rather than a partial result.
            if (
                A.GetLength(0) == B.GetLength(0) &&
                A.Rank == 1
                )
            {
                int fl = A.GetLength(0);

                int[] result = new int[fl];
                i = 0;
                if ((0 < fl))
                {
                    do
                    {
                        // Integer addition is unchecked by default, so a sum past int.MaxValue
                        // wraps to a negative value without raising an error.
                        result[i] = (A[i] + B[i]);
                        i = (i + 1);
                    }
                    while ((i < fl));
                }
                return result;
            }
            else
            {
                throw new System.ArgumentException("Input Arrays have mismatched dimenions");
            }
        }
        /// <summary>
        ///  Return A + B, component-wise sums of A and B 
        /// </summary>
        /// <param name="A">A integer-valued 2-D Array</param>
        /// <param name="B">A integer-values 2-D Array</param>
        /// <returns>Component-wise sums of A and B</returns>
        public static int[,] Add(int[,] A, int[,] B)
        {
            int i;
            int j;
            if (
                A.GetLength(0) == B.GetLength(0) &&
                A.GetLength(1) == B.GetLength(1)
                )
            {

                int fl = A.GetLength(0);
                int k = A.GetLength(1);

                int[,] result = new int[fl, k];
                i = 0;
                if ((0 < fl))
                {
                    do
                    {
                        j = 0;
                        if ((0 < k))
                        {
                            do
                            {
                                result[i, j] = (A[i, j] + B[i, j]);
                                j = (j + 1);
                            }
                            while ((j < k));
                        }
                        i = (i + 1);
                    }
                    while ((i < fl));
                }
                return result;
            }
            throw new System.ArgumentException("Input Arrays have mismatched dimenions");
        }
        /// <summary>
        /// Return alpha*A + beta*B
        /// </summary>
        /// <param name="alpha"></param>
        /// <param name="A">A double-valued 1-D Array</param>
        /// <param name="beta"></param>
        /// <param name="B">A double-values 1-D Array</param>
        /// <returns>alpha*A + beta*B</returns>
        public static double[] Add(double alpha, double[] A, double beta, double[] B)
        {
            int i;
            // The only check is that the lengths match; empty vectors give an empty result.
            if (
                A.GetLength(0) == B.GetLength(0) &&
                A.Rank == 1
                )
            {
                int fl = A.GetLength(0);

                double[] result = new double[fl];
                i = 0;
                if ((0 < fl))
                {
                    do
                    {
                        // With alpha = 1 and beta = -1 this gives A - B, and the Normalize and
                        // DeNormalize methods use it that way to get the range high - low. For
                        // example A = [5], B = [2] gives [3].
                        result[i] = (A[i] * alpha + B[i] * beta);
                        i = (i + 1);
                    }
                    while ((i < fl));
                }
                return result;
            }
            throw new System.ArgumentException("Input Arrays have mismatched dimenions");
        }
        /// <summary>
        /// Return A+B
        /// </summary>
        /// <param name="A">A double-valued 1-D Array</param>
        /// <param name="B">A double-values 1-D Array</param>
        /// <returns>A + B</returns>
        public static double[] Add(double[] A, double[] B)
        {

            int i;
            if (
                (A.GetLength(0) == B.GetLength(0)) &&
                A.Rank == 1
                )
            {

                int fl = A.GetLength(0);

                double[] result = new double[fl];
                i = 0;
                if ((0 < fl))
                {
                    do
                    {
                        result[i] = (A[i] + B[i]);
                        i = (i + 1);
                    }
                    while ((i < fl));
                }
                return result;
            }
            throw new System.ArgumentException("Input Arrays have mismatched dimenions");
        }
        /// <summary>
        /// Returns A + B, component-wise sums of A and B
        /// </summary>
        /// <param name="A">A double-valued 2-D Array</param>
        /// <param name="B">A double-values 2-D Array</param>
        /// <returns>Component-wise sums of A and B</returns>
        public static double[,] Add(double[,] A, double[,] B)
        {
            int i;
            int j;
            if (
                (A.GetLength(0) == B.GetLength(0)) &&
                (A.GetLength(1) == B.GetLength(1))
                )
            {

                int fl = A.GetLength(0);
                int k = A.GetLength(1);

                double[,] result = new double[fl, k];
                i = 0;
                if ((0 < fl))
                {
                    do
                    {
                        j = 0;
                        if ((0 < k))
                        {
                            do
                            {
                                result[i, j] = (A[i, j] + B[i, j]);
                                j = (j + 1);
                            }
                            while ((j < k));
                        }
                        i = (i + 1);
                    }
                    while ((i < fl));
                }
                return result;
            }
            throw new System.ArgumentException("Input Arrays have mismatched dimenions");
        }
        /// <summary>
        /// Produce the matrix-vector product A x B, and store the result in original variable C 
        /// </summary>
        /// <param name="A">A double-valued 2-D Array</param>
        /// <param name="B">A double-valued 1-D Array</param>
        /// <param name="C">A double-valued 1-D Array</param>
        public static void ProductClassic(double[,] A, double[] B, double[] C)
        {
            // Only the columns of A are checked against B. C must already have at least
            // A.GetLength(0) entries, because it is written in place and never resized.
            if (A.GetLength(1) != B.GetLength(0))
                throw new System.ArgumentException("Input Arrays have mismatched dimenions");

            int i;
            int j;
            double sum;
            int n;
            int fl = A.GetLength(0);
            n = A.GetLength(1);
            i = 0;
            if ((0 < fl))
            {
                do
                {
                    sum = 0.0;
                    j = 0;
                    if ((0 < n))
                    {
                        do
                        {
                            sum = ((A[i, j] * B[j]) + sum);
                            j = (j + 1);
                        }
                        while ((j < n));
                    }
                    // Every entry C[0..rows-1] is overwritten, so earlier contents of C are not
                    // added in.
                    C[i] = sum;
                    i = (i + 1);
                }
                while ((i < fl));
            }
        }
        /// <summary>
        /// Does multiplication of two 2D (maxtrix) arrays. C = A x B, where C is passed in
        /// </summary>
        /// <param name="A">First input array</param>
        /// <param name="B">Second input array</param>
        /// <param name="C">Final input array</param>
        public static void ProductClassic(double[,] A, double[,] B, double[,] C)
        {
            // The product is built in a new array and then copied, so C may be the same array as A
            // or B without corrupting the inputs during the multiply.
            double[,] result = ProductClassic(A, B);
            if (C.GetLength(0) == result.GetLength(0) && C.GetLength(1) == result.GetLength(1))
            {
                // Array.Copy treats a rectangular array as one flat row-major sequence. The shape
                // check above is what keeps that copy element for element.
                Array.Copy(result, C, C.Length);
            }
            else
            {
                throw new ArrayTypeMismatchException("Mismatched output array bounds");
            }
        }
        /// <summary>
        /// Does multiplication of two 2D (maxtrix) arrays. 
        /// </summary>
        /// <param name="A">First input array</param>
        /// <param name="B">Second input array</param>
        /// <returns>Returns A x B </returns>
        public static double[,] ProductClassic(double[,] A, double[,] B)
        {
            // An m x n times n x p product gives an m x p result. For example 2x3 times 3x4 gives
            // 2x4. Any other inner size throws.
            if (A.GetLength(1) != B.GetLength(0))
            {
                throw new System.ArgumentException("Input Arrays have mismatched dimenions");
            }
            else
            {
                int i, j, k;
                double sum;
                int m = A.GetLength(0);
                int n = A.GetLength(1);
                int p = B.GetLength(1);
                double[,] result = new double[m, p];

                i = 0;
                if ((0 < m))
                {
                    do
                    {
                        j = 0;
                        if ((0 < p))
                        {
                            do
                            {
                                sum = 0.0;
                                k = 0;
                                if ((0 < n))
                                {
                                    do
                                    {
                                        // This is a plain triple loop costing m*n*p
                                        // multiplications, with no blocking or native call.
                                        sum = ((B[k, j] * A[i, k]) + sum);
                                        k = (k + 1);
                                    }
                                    while ((k < n));
                                }
                                result[i, j] = sum;
                                j = (j + 1);
                            }
                            while ((j < p));
                        }
                        i = (i + 1);
                    }
                    while ((i < m));
                }
                return result;
            }
        }
        /// <summary>
        /// Return the scalar product of A and B
        /// </summary>
        /// <param name="A">First input array</param>
        /// <param name="B">Second input array</param>
        /// <returns>Returns the scalar product of A and B</returns>
        public static double ProductScalar(double[] A, double[] B)
        {
            int i;
            double result = 0.0;
            if (A.GetLength(0) != B.GetLength(0))
            {
                throw new System.ArgumentException("Array dimensions mismatch");
            }
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    // This is the same computation as ProductDot; the two methods differ only in
                    // name. Empty vectors give 0.0.
                    result = ((A[i] * B[i]) + result);
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Return the dot product (vector product) of A and B
        /// </summary>
        /// <param name="A">First input array</param>
        /// <param name="B">Second input array</param>
        /// <returns>Returns the dot product (vector product) of A and B</returns>
        public static double ProductDot(double[] A, double[] B)
        {
            int i;
            double result = 0.0;
            if (A.GetLength(0) != B.GetLength(0))
            {
                throw new System.ArgumentException("Array dimensions mismatch");
            }
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    result = ((A[i] * B[i]) + result);
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Return the transpose of the input matrix
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <returns>The transposed matrix</returns>
        public static double[,] Transpose(double[,] A)
        {
            int i, j;
            // The result has the row and column counts swapped, so a 2x3 input gives a 3x2 output.
            double[,] result = new double[A.GetLength(1), A.GetLength(0)];
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    j = 0;
                    if ((0 < A.GetLength(1)))
                    {
                        do
                        {
                            result[j, i] = A[i, j];
                            j = (j + 1);
                        }
                        while ((j < A.GetLength(1)));
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Create the transpose of A, and store it in AT
        /// </summary>
        /// <param name="A"> input array </param>
        /// <param name="AT"> transpose of input </param>
        public static void Transpose(double[,] A, double[,] AT)
        {
            // AT is not checked. It must be at least A.GetLength(1) x A.GetLength(0), or the write
            // throws IndexOutOfRangeException. Passing A itself is only consistent for a square A,
            // and even then the loop writes into cells it has not read yet.
            int i, j;
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    j = 0;
                    if ((0 < A.GetLength(1)))
                    {
                        do
                        {
                            AT[j, i] = A[i, j];
                            j = (j + 1);
                        }
                        while ((j < A.GetLength(1)));
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
        }

        /// <summary>
        /// Return the largest absolute value of the diagonal element in the input vector
        /// </summary>
        /// <param name="A">Input vector</param>
        /// <returns>largest absolute value of the diagonal element</returns>
        public static double AbsMaxDiagonal(double[] A)
        {
            int i;
            // Despite the name, this scans every entry of the vector. An empty vector throws at
            // A[0].
            double result = System.Math.Abs(A[0]);

            i = 1;
            if ((1 < A.GetLength(0)))
            {
                do
                {
                    if ((System.Math.Abs(A[i]) > result))
                    {
                        result = System.Math.Abs(A[i]);
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Return the largest absolute value of the diagonal element in the input matrix
        /// </summary>
        /// <param name="A"> Input matrix</param>
        /// <returns>largest absolute value of the diagonal element in the input matrix</returns>
        public static double AbsMaxDiagonal(double[,] A)
        {
            int i;
            // A[0,0] is read before the square check, so a matrix with zero rows or columns throws
            // IndexOutOfRangeException rather than ArgumentException.
            double result = System.Math.Abs(A[0, 0]);
            if (A.GetLength(0) != A.GetLength(1))
            {
                throw new System.ArgumentException("Array lengths mismatch");
            }
            i = 1;
            if ((1 < A.GetLength(1)))
            {
                do
                {
                    if ((System.Math.Abs(A[i, i]) > result))
                    {
                        result = System.Math.Abs(A[i, i]);
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(1)));
            }
            return result;
        }
        /// <summary>
        /// Return the largest diagonal element in the input matrix
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <returns>largest diagonal element in the input matrix</returns>
        public static double MaxDiagonal(double[,] A)
        {
            if (A.GetLength(0) != A.GetLength(1))
            {
                throw new System.ArgumentException("Array lengths mismatch");
            }
            int i;
            // Signed values are compared, so for diagonal [-5, 2] the result is 2, not -5.
            double result = A[0, 0];

            int n = A.GetLength(1);
            i = 1;
            if ((1 < n))
            {
                do
                {
                    if (A[i, i] > result)
                    {
                        result = A[i, i];
                    }
                    i = (i + 1);
                }
                while ((i < n));
            }
            return result;
        }
        /// <summary>
        /// Return the smallest diagonal element in the input vector
        /// </summary>
        /// <param name="A">Input vector</param>
        /// <returns>smallest diagonal element in the input vector</returns>
        public static double AbsMinDiagonal(double[] A)
        {
            int i;
            // Returns the smallest absolute value. For [-3, 1, -0.5] the result is 0.5.
            double result = System.Math.Abs(A[0]);

            i = 1;
            if ((1 < A.GetLength(0)))
            {
                do
                {
                    if ((System.Math.Abs(A[i]) < result))
                    {
                        result = System.Math.Abs(A[i]);
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Return the index of the largest absolute value of the diagonal element in the input vector
        /// </summary>
        /// <param name="A">Input vector</param>
        /// <returns>index of the largest absolute value of the diagonal element in the input vector</returns>
        public static int IAMaxDiagonal(double[] A)
        {
            int i;
            // The comparison is strict, so on ties the first index wins. For [2, -2] the result is
            // 0.
            int result = 0;
            double max = System.Math.Abs(A[0]);

            i = 1;
            if ((1 < A.GetLength(0)))
            {
                do
                {
                    if ((System.Math.Abs(A[i]) > max))
                    {
                        max = System.Math.Abs(A[i]);
                        result = i;
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Return the index of the smallest absolute value of the diagonal element in the input vector
        /// </summary>
        /// <param name="A">Input vector</param>
        /// <returns>index of the smallest absolute value of the diagonal element in the input vector</returns>
        public static int IAMinDiagonal(double[] A)
        {
            int i;
            // The comparison is strict, so on ties the lowest index is kept. An empty vector
            // throws at A[0].
            int result = 0;
            double min = System.Math.Abs(A[0]);

            i = 1;
            if ((1 < A.GetLength(0)))
            {
                do
                {
                    if ((System.Math.Abs(A[i]) < min))
                    {
                        min = System.Math.Abs(A[i]);
                        result = i;
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        ///  Returns the column vector from the input int[,] matrix at the columnNumber
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="columnNumber">column index desired in the returned vector</param>
        /// <returns>column vector from the matrix</returns>
        public static int[] GetColumnVector(int[,] A, int columnNumber)
        {
            int i;
            int rows = A.GetLength(0);
            // The column count is read and then discarded. No bounds check is made on
            // columnNumber, so a bad index throws IndexOutOfRangeException in the loop, or at the
            // start if there are no rows.
            A.GetLength(1);
            int[] result = new int[rows];
            i = 0;
            if ((0 < rows))
            {
                do
                {
                    result[i] = A[i, columnNumber];
                    i = (i + 1);
                }
                while ((i < rows));
            }
            return result;
        }
        /// <summary>
        /// Returns the column vector from the input double[,] matrix at the columnNumber
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="columnNumber">column index desired in the returned vector</param>
        /// <returns> column vector from the matrix </returns>
        public static double[] GetColumnVector(double[,] A, int columnNumber)
        {
            int i;
            int rows = A.GetLength(0);
            A.GetLength(1);
            double[] result = new double[rows];
            i = 0;
            if ((0 < rows))
            {
                do
                {
                    result[i] = A[i, columnNumber];
                    i = (i + 1);
                }
                while ((i < rows));
            }
            return result;
        }
        /// <summary>
        /// Get the row vector from the input matrix int[,] at the rowNumber
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="rowNumber">row index desired in the returned vector</param>
        /// <returns> row vector from the matrix</returns>
        public static int[] GetRowVector(int[,] A, int rowNumber)
        {
            A.GetLength(0);
            int i;
            int columns = A.GetLength(1);
            int[] result = new int[columns];
            i = 0;
            if ((0 < columns))
            {
                do
                {
                    // A bad rowNumber throws IndexOutOfRangeException on the first access, unless
                    // the matrix has no columns.
                    result[i] = A[rowNumber, i];
                    i = (i + 1);
                }
                while ((i < columns));
            }
            return result;
        }
        /// <summary>
        /// Get the row vector from the input matrix double[,] at the rowNumber
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="rowNumber">row index desired in the returned vector</param>
        /// <returns>row vector from the matrix</returns>
        public static double[] GetRowVector(double[,] A, int rowNumber)
        {
            A.GetLength(0);
            int i;
            int columns = A.GetLength(1);
            double[] result = new double[columns];
            i = 0;
            if ((0 < columns))
            {
                do
                {
                    result[i] = A[rowNumber, i];
                    i = (i + 1);
                }
                while ((i < columns));
            }
            return result;
        }
        /// <summary>
        /// Grab a sub-matrix between start and end indeces, the last index is inclusive
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="startIndex"> Starting index, inclusive </param>
        /// <param name="endIndex"> Ending index, inclusive</param>
        /// <returns></returns>
        public static double[,] GetSubMatrix(double[,] A, int startIndex, int endIndex)
        {
            int i, j, k;
            // Both ends are inclusive: startIndex 1 and endIndex 3 give 3 rows. When endIndex =
            // startIndex - 1 a 0-row matrix is returned, which LeaveOneRowOut relies on at the
            // edges. A wider gap gives a negative size and throws OverflowException.
            double[,] result = new double[(endIndex - startIndex) + 1, A.GetLength(1)];
            k = 0;
            i = startIndex;
            if (startIndex <= endIndex)
            {
                do
                {
                    j = 0;
                    if ((0 < A.GetLength(1)))
                    {
                        do
                        {
                            result[k, j] = A[i, j];
                            j = (j + 1);
                        }
                        while ((j < A.GetLength(1)));
                    }
                    k = (k + 1);
                    i = (i + 1);
                }
                while ((i <= endIndex));
            }
            return result;
        }
        /// <summary>
        /// NB Indexing <b>starts at zero</b>.
        /// The example matrix below is indexed 0 (top), 1, 2 (bottom) across rows and 0 (far left), 1, 2, 3 (far right) down columns 
        /// </summary>
        /// <param name="A">Input matrix represented as a bi-dimensional array</param>
        /// <param name="columns">Indices of the columns in the input matrix to return, index starts at zero</param>
        /// <returns>Returns the submatrix of A taken only with the indexed columns</returns>
        ///
        ///  <code>double[,] ary2Dim = new double[3, 4] { { 01, 02, 03, 04 }, { 11, 12, 13, 14 }, { 21, 22, 23, 24 } };</code>
        ///  <para>ary2Dim =
        ///     { System.Double[3,4]}
        ///       [0, 0]: 1
        ///       [0, 1]: 2
        ///       [0, 2]: 3
        ///       [0, 3]: 4
        ///       [1, 0]: 11
        ///       [1, 1]: 12
        ///       [1, 2]: 13
        ///       [1, 3]: 14
        ///       [2, 0]: 21
        ///       [2, 1]: 22
        ///       [2, 2]: 23
        ///       [2, 3]: 24</para>
        ///      
        /// <para>
        /// double[,] res2 = GetSubMatrix(ary2Dim, new int[] { });
        /// </para>
        /// <para>
        /// res2 =
        ///    { System.Double[0,0]}
        /// </para>
        /// 
        /// <para>
        /// double[,] res3 = GetSubMatrix(ary2Dim, new int[] { 0 });
        /// </para>
        /// 
        /// <para>
        /// res3 =
        ///     { System.Double[3,1]}
        ///     {
        ///         [0, 0]: 1
        ///         [1, 0]: 11
        ///         [2, 0]: 21
        /// }
        /// </para>
        /// <para>
        /// double[,] res4 = GetSubMatrix(ary2Dim, new int[] { 1, 0 });</para>
        /// <para> res4 =
        ///     { System.Double[3,2]}
        ///      {
        ///       [0, 0]: 2
        ///       [0, 1]: 1
        ///       [1, 0]: 12
        ///       [1, 1]: 11
        ///       [2, 0]: 22
        ///       [2, 1]: 21
        ///      }
        /// </para>
        public static double[,] GetSubMatrix(double[,] A, params int[] columns)
        {
            int i, j;
            double[,] result;
            int columnLength = columns.Length;
            // With no indices the result is 0x0, not rows x 0, so the row count is lost.
            if (columnLength <= 0)
                return new double[0, 0];

            result = new double[A.GetLength(0), columnLength];
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    j = 0;
                    if ((0 < result.GetLength(1)))
                    {
                        do
                        {
                            // Indices can repeat or come in any order; { 1, 0 } swaps the first
                            // two columns. Out-of-range indices throw.
                            result[i, j] = A[i, columns[j]];
                            j = (j + 1);
                        }
                        while ((j < result.GetLength(1)));
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// NB Indexing <b>starts at zero</b>.
        /// </summary>
        /// <param name="A">Input matrix represented as a bi-dimensional array</param>
        /// <param name="columns">Indices of the columns in the input matrix to return, index starts at zero</param>
        /// <returns>Returns the submatrix of A taken only with the indexed columns</returns>
        /// See the double-valued version for examples, but this function
        /// works the exact same way, except the the result is an int[,]
        /// 
        public static int[,] GetSubMatrix(int[,] A, params int[] columns)
        {
            int i, j;
            int[,] result;
            int columnLength = columns.Length;
            if (columnLength <= 0)
                return new int[0, 0];

            result = new int[A.GetLength(0), columnLength];
            i = 0;
            if ((0 < A.GetLength(0)))
            {
                do
                {
                    j = 0;
                    if ((0 < result.GetLength(1)))
                    {
                        do
                        {
                            result[i, j] = A[i, columns[j]];
                            j = (j + 1);
                        }
                        while ((j < result.GetLength(1)));
                    }
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            return result;
        }
        /// <summary>
        /// Create a matrix from the input arguments. 
        /// </summary>
        /// <param name="columns">double[] array of arrays</param>
        /// <returns>The matrix constructed by appending the columns input to the function</returns>
        /// 
        /// <example>
        /// <code>
        /// double[,] matrix = CreateMatrix(new double[] { 1, 2, 3 }, new double[] { 4, 5, 6 });
        /// </code>
        /// produces 
        /// <a>
        /// matrix = 
        ///   { System.Double[3,2] }
        ///  [0, 0]: 1
        ///  [0, 1]: 4
        ///  [1, 0]: 2
        ///  [1, 1]: 5
        ///  [2, 0]: 3
        ///  [2, 1]: 6
        /// </a>
        /// </example>
        public static double[,] CreateMatrix(params double[][] columns)
        {
            int i, j;
            double[] currentColumn;
            // Every column is assumed to have the length of columns[0]. Shorter columns throw, and
            // extra entries in longer ones are dropped.
            int colLength = columns[0].Length;
            int rowLength = columns.Length;
            double[,] matrix = new double[colLength, rowLength];
            i = 0;
            if ((0 < rowLength))
            {
                do
                {
                    currentColumn = columns[i];
                    j = 0;
                    if ((0 < colLength))
                    {
                        do
                        {
                            matrix[j, i] = currentColumn[j];
                            j = (j + 1);
                        }
                        while ((j < colLength));
                    }
                    i = (i + 1);
                }
                while ((i < rowLength));
            }
            return matrix;
        }
        /// <summary>
        /// Create an m x n matrix with every element set to value.
        /// </summary>
        public static double[,] CreateMatrix(int m, int n, double value)
        {
            double[,] matrix = new double[m, n];
            for (int i = 0; i < m; i++)
                for (int j = 0; j < n; j++)
                    matrix[i, j] = value;
            return matrix;
        }
        /// <summary>
        /// Delete the i'th row of A and return the remaining matrix
        /// </summary>
        /// <param name="A">Input matrix represented as a bi-dimensional array</param>
        /// <param name="rowIndex">Index of the row to leave out of A</param>
        /// <returns>m-i x n matrix representing A without its i'th row</returns>
        public static double[] LeaveOneRowOut(double[] A, int rowIndex)
        {
            int i;
            int j;
            double[] result;
            int n = A.GetLength(0);
            // The result has one entry fewer. rowIndex must be in 0..n-1; an empty A gives a
            // negative size and throws.
            result = new double[n - 1];
            j = 0;
            if (0 < rowIndex)
            {
                do
                {
                    result[j] = A[j];
                    j = (j + 1);
                }
                while ((j < rowIndex));
            }
            i = (rowIndex + 1);
            if (i < n)
            {
                do
                {
                    // Entries after rowIndex shift down by one, so for [a,b,c] and rowIndex 1 the
                    // result is [a,c].
                    result[(i - 1)] = A[i];
                    i = (i + 1);
                }
                while ((i < n));
            }
            return result;
        }
        /// <summary>
        /// Delete the i'th row of A and return the remaining matrix
        /// </summary>
        /// <param name="A">Input matrix represented as a bi-dimensional array</param>
        /// <param name="rowIndex">Index of the row to leave out of A</param>
        /// <returns>m-i x n matrix representing A without its i'th row</returns>
        public static double[,] LeaveOneRowOut(double[,] A, int rowIndex)
        {
            double[,] bottom;
            int n = A.GetLength(0);

            A.GetLength(1);
            // The rows above come from 0..rowIndex-1 and the rows below from rowIndex+1..n-1. Each
            // range is empty at its edge, as GetSubMatrix allows. For rowIndex 0 the top is 0 x
            // cols.
            double[,] result = GetSubMatrix(A, 0, rowIndex - 1);
            bottom = GetSubMatrix(A, rowIndex + 1, n - 1);
            return AppendMatrix(result, bottom);
        }
        /// <summary>
        /// Normalizes the user input variables with their ranges. low and high are the range values
        /// User input variables must be between these ranges
        /// </summary>
        /// <param name="inputs">double vector of user inputs</param>
        /// <param name="low"> lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high">higher ranges a.k.a. highest possible variable for given input variable</param>
        /// <returns></returns>
        public static double[] Normalize(double[] inputs, double[] low, double[] high)
        {
            int i;
            double[] normInputs = new double[inputs.GetLength(0)];
            i = 0;

            if ((0 < inputs.GetLength(0)))
            {
                do
                {
                    // Maps low to 0 and high to 1. For low 10, high 20 and input 15 the result is
                    // 0.5. When high equals low the result is Infinity or NaN rather than an
                    // exception, and inputs outside the range give values outside [0,1].
                    normInputs[i] = ((inputs[i] - low[i]) / (high[i] - low[i]));
                    i = (i + 1);
                }
                while ((i < inputs.GetLength(0)));
            }

            return normInputs;

        }

        /// <summary>
        /// Normalizes the user input variables with their ranges. low and high are the range values
        /// User input variables must be between these ranges
        /// In-place method differs from Normalize by modifying variable A, so that the caller will always
        /// have an updated copy of A. Note that a new matrix is declared and lost in memory though.
        /// </summary>
        /// <param name="A">Double[][] representation of user inputs</param>
        /// <param name="low">lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high"> higher ranges a.k.a. highest possible variable for given input variable</param>
        public static void Normalize(double[] low, double[] high, double[,] A)
        {
            int i, j;
            int numRows = A.GetLength(0);
            int numCols = A.GetLength(1);
            double[,] result = new double[numRows, numCols];

            // Each column j uses low[j] and high[j], so each row of A is one case and each column
            // one variable. The local result array is never used; A itself is overwritten.
            double[] den = Add(1.0, high, -1.0, low);
            i = 0;
            if ((0 < numRows))
            {
                do
                {
                    j = 0;
                    if ((0 < numCols))
                    {
                        do
                        {
                            A[i, j] = (A[i, j] - low[j]) / den[j];
                            j = (j + 1);
                        }
                        while ((j < numCols));
                    }
                    i = (i + 1);
                }
                while ((i < numRows));
            }
        }

        /// <summary>
        /// Normalizes the user input variables with their ranges. low and high are the range values
        /// User input variables must be between these ranges
        /// </summary>
        /// <param name="A">Double[][] representation of user inputs</param>
        /// <param name="low">lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high">higher ranges a.k.a. highest possible variable for given input variable</param>
        /// <returns></returns>
        public static double[,] Normalize(double[,] A, double[] low, double[] high)
        {
            int i;
            int j;
            int numRows = A.GetLength(0);               // number of user input cases
            int numCols = A.GetLength(1);
            double[,] result = new double[numRows, numCols];
            // The same column-wise scaling as the in-place overload, but A is left untouched and a
            // new matrix is returned.
            double[] den = Add(1.0, high, -1.0, low);
            i = 0;
            if ((0 < numRows))
            {
                do
                {
                    j = 0;
                    if ((0 < numCols))
                    {
                        do
                        {
                            result[i, j] = ((A[i, j] - low[j]) / den[j]);
                            j = (j + 1);
                        }
                        while ((j < numCols));
                    }
                    i = (i + 1);
                }
                while ((i < numRows));
            }
            return result;
        }
        /// <summary>
        /// DeNormalizes the user input variables with their ranges. low and high are the range values
        /// </summary>
        /// <param name="normInputs"> Rank 1 vector user inputs</param>
        /// <param name="low">lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high"> higher ranges a.k.a. highest possible variable for given input variable</param>
        /// <returns></returns>
        public static double[] DeNormalize(double[] normInputs, double[] low, double[] high)
        {
            int i;
            double[] inputs = new double[normInputs.GetLength(0)];
            i = 0;
            if ((0 < normInputs.GetLength(0)))
            {
                do
                {
                    // This is the inverse of Normalize. With low 10, high 20 and 0.5 the result is
                    // 15. A DeNormalize after Normalize gives the input back, up to rounding.
                    inputs[i] = ((high[i] - low[i]) * normInputs[i] + low[i]);
                    i = (i + 1);
                }
                while ((i < normInputs.GetLength(0)));
            }
            return inputs;
        }
        /// <summary>
        /// DeNormalizes the user input variables with their ranges. low and high are the range values
        /// In-place method differs from DeNormalize by modifying variable A, so that the caller will always
        /// have an updated copy of A. Note that a new matrix is declared and lost in memory though.
        /// </summary>
        /// <param name="low">lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high">higher ranges a.k.a. highest possible variable for given input variable</param>
        /// <param name="normA">Rank 2 array of user inputs</param>
        public static void DeNormalize(double[] low, double[] high, double[,] normA)
        {
            int i;
            int j;
            int numRows = normA.GetLength(0);
            int numCols = normA.GetLength(1);
            double[,] result = new double[numRows, numCols];
            // A is overwritten in place. The result array is allocated but never written or
            // returned.
            double[] range = Add(1, high, -1, low);
            i = 0;
            if ((0 < numRows))
            {
                do
                {
                    j = 0;
                    if ((0 < numCols))
                    {
                        do
                        {
                            normA[i, j] = ((normA[i, j] * range[j]) + low[j]);
                            j = (j + 1);
                        }
                        while ((j < numCols));
                    }
                    i = (i + 1);
                }
                while ((i < numRows));
            }
        }

        /// <summary>
        /// DeNormalizes the user input variables with their ranges. low and high are the range values
        /// </summary>
        /// <param name="normA">Rank 2 array of user inputs</param>
        /// <param name="low">lower ranges a.k.a. lowest possible variable for given input variable</param>
        /// <param name="high">higher ranges a.k.a. highest possible variable for given input variable</param>
        /// <returns></returns>
        public static double[,] DeNormalize(double[,] normA, double[] low, double[] high)
        {
            int i;
            int j;
            int numRows = normA.GetLength(0);
            int numCols = normA.GetLength(1);
            double[,] denorm = new double[numRows, numCols];
            // The range high - low is computed once per call. It is not recomputed per row.
            double[] range = Add(1, high, -1, low);
            i = 0;
            if ((0 < numRows))
            {
                do
                {
                    j = 0;
                    if ((0 < numCols))
                    {
                        do
                        {
                            denorm[i, j] = ((normA[i, j] * range[j]) + low[j]);
                            j = (j + 1);
                        }
                        while ((j < numCols));
                    }
                    i = (i + 1);
                }
                while ((i < numRows));
            }
            return denorm;
        }

        /// <summary>
        /// Return a m x n matrix that replicates the input matrix formed by concatenating copies
        /// of the input matrix along the two axes. Not yet implemented.
        /// </summary>
        /// <param name="matrix">the matrix</param>
        /// <param name="m">number of rows of the result matrix</param>
        /// <param name="n">number of columns of the result matrix</param>
        /// <returns>the resulting matrix.</returns>
        /// 
        public static double[,] Repeat(double[,] matrix, int m, int n)
        {
            throw new ApplicationException("This method is not yet implemented.");
        }

        /// <summary>
        /// Replaces the 'column' index entries of 'A' with the vector b 
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="b">Input vector</param>
        /// <param name="columnIndex">index 'column' entries eg. A[:, 2]</param>
        public static void CopyColumn(double[,] A, double[] b, int columnIndex)
        {
            int i;
            // b must have at least as many entries as A has rows. Extra entries in b are ignored.
            int numRows = A.GetLength(0);
            A.GetLength(1);
            i = 0;
            if ((0 < numRows))
            {
                do
                {
                    A[i, columnIndex] = b[i];
                    i = (i + 1);
                }
                while ((i < numRows));
            }
        }

        /// <summary>
        /// Writes b into row rowIndex of A in place. b must have at least as many entries as A has
        /// columns; extra entries are ignored.
        /// </summary>
        public static void CopyRow(double[,] A, double[] b, int rowIndex)
        {
            A.GetLength(0);
            int i;

            int numCols = A.GetLength(1);
            i = 0;

            if ((0 < numCols))
            {
                do
                {
                    A[rowIndex, i] = b[i];
                    i = (i + 1);
                }
                while ((i < numCols));
            }
        }
        /// <summary>
        /// Copies only the overlapping top-left block of the two sizes. Cells of dest outside it
        /// are left as they were, and neither array is resized.
        /// </summary>
        public static void CopyMatrix(double[,] source, double[,] dest)
        {
            int endRows = source.GetLength(0);
            int i;
            int j;
            int col;
            int row;
            int endCols = source.GetLength(1);
            int copyRows = dest.GetLength(0);
            int copyCols = dest.GetLength(1);
            row = Math.Min(endRows, copyRows);
            col = Math.Min(endCols, copyCols);
            i = 0;
            if ((0 < row))
            {
                do
                {
                    j = 0;
                    if ((0 < col))
                    {
                        do
                        {
                            dest[i, j] = source[i, j];
                            j = (j + 1);
                        }
                        while ((j < col));
                    }
                    i = (i + 1);
                }
                while ((i < row));
            }
        }
        /// <summary>
        /// Create a (m+n) x p matrix by adding A above B 
        /// </summary>
        /// <param name="A">m x p matrix</param>
        /// <param name="B">n x p matrix</param>
        /// <returns> (m+n) x p matrix</returns>
        public static double[,] AppendMatrix(double[,] A, double[,] B)
        {
            int i;
            int j;
            int l;
            double[,] result;
            int numCols;
            int max = A.GetLength(0) + B.GetLength(0);
            int temp = A.GetLength(0);
            numCols = A.GetLength(1);
            result = new double[max, numCols];
            // A's flat row-major block fills exactly the first A.GetLength(0) rows of the result
            // because the column counts match. B is not checked: a wider B is truncated, and a
            // narrower B throws.
            Array.Copy(A, 0, result, 0, A.Length);
            i = temp;
            if (temp < max)
            {
                l = 0;
                do
                {
                    j = 0;
                    if ((0 < numCols))
                    {
                        do
                        {
                            result[i, j] = B[l, j];
                            j = (j + 1);
                        }
                        while ((j < numCols));
                    }
                    i = (i + 1);
                    l = (l + 1);
                }
                while ((i < max));
            }
            return result;
        }

        /// <summary>
        /// Copy all the entries from A into a new matrix added with vector B, as the new last row
        /// </summary>
        /// <param name="A">An NxM matrix</param>
        /// <param name="B">A row vector with M entries</param>
        /// <returns>An (N+1)xM Matrix with B as the last row</returns>
        public static double[,] AppendRow(double[,] A, double[] B)
        {
            int i;

            int n = A.GetLength(0);
            double[,] result = new double[n + 1, A.GetLength(1)];
            // The new last row starts at zero after CopyMatrix, and the loop below then fills it
            // from B.
            CopyMatrix(A, result);
            i = 0;
            if ((0 < A.GetLength(1)))
            {
                do
                {
                    result[n, i] = B[i];
                    i = (i + 1);
                }
                while ((i < A.GetLength(1)));
            }
            return result;
        }
        /// <summary>
        /// Copy all the entries from A into a new matrix added with vector B, as the new last column
        /// </summary>
        /// <param name="A">An NxM matrix</param>
        /// <param name="B">A column vector with N entries</param>
        /// <returns>An (M)xN+1 matrix with B as the last column</returns>
        public static double[,] AppendColumn(double[,] A, double[] B)
        {
            int numRows = A.GetLength(0);
            int numCols = A.GetLength(1);
            double[,] result = new double[numRows, numCols + 1];
            CopyMatrix(A, result);
            // The new column index equals the old column count, so it is the last one.
            CopyColumn(result, B, numCols);
            return result;
        }
        /// <summary>
        /// Add B to the end of A as a new entry at the end of A
        /// </summary>
        /// <param name="A">Vector to append B to</param>
        /// <param name="B">Single value to append </param>
        /// <returns></returns>
        public static double[] AppendVector(double[] A, double B)
        {
            double[] result = new double[A.GetLength(0) + 1];
            Array.Copy(A, result, A.GetLength(0));
            // Returns a new array. A itself is never resized.
            result[result.GetLength(0) - 1] = B;
            return result;
        }
        /// <summary>
        /// Add B to the end of A as new entries at the end of A
        /// </summary>
        /// <param name="A">Vector to append B to</param>
        /// <param name="B">Vector to append to the end of A</param>
        /// <returns></returns>
        public static double[] AppendVector(double[] A, double[] B)
        {
            double[] result = new double[A.GetLength(0) + B.GetLength(0)];
            Array.Copy(A, result, A.GetLength(0));
            B.CopyTo(result, A.GetLength(0));
            return result;
        }

        /// <summary>
        /// Calculates the Lp Minkowski distance for any arbitrary p value between two rows of a 2-D double array
        /// </summary>
        /// <param name="A">The 2-D double array </param>
        /// <param name="indexA">The row index of A for one of the data sets to calculate the distance metric from</param>
        /// <param name="B">The other 2-D double array consisting of rows of information</param>
        /// <param name="indexB">The row index of B for the other data set to calculate the distance metric</param>
        /// <param name="p">Minkowski norm metric scaler. p = 1 is L1 metric, p = 2 is Euclidean metric, etc.</param>
        /// <returns>double with the distance metric calculated</returns>
        public static double GetLpDistance(double[,] A, int indexA, double[,] B, int indexB, int p)
        {
            // Absolute differences are raised to p, so terms cannot cancel. With p = 0 the root
            // uses 1.0/0 = Infinity.
            int i;
            double sum = 0.0;
            i = 0;
            double result;
            if ((i < B.GetLength(1)))
            {
                double dp = p;
                do
                {
                    sum = ((Math.Pow(Math.Abs(A[indexA, i] - B[indexB, i]), dp)) + sum);
                    i = (i + 1);
                }
                while ((i < B.GetLength(1)));
            }
            
            // With p = 2 this uses Math.Sqrt, which gives the same value as the general root. For
            // a difference of [3,4] the result is 5.
            if (p == 2)
            {
                result = Math.Sqrt(sum);
            }
            else
            {
                result = Math.Pow(sum, (1.0 / p));
            }
            return result;
        }
        /// <summary>
        /// Calculates the Lp Minkowski distance for any arbitrary p value between two rows of a 2-D double array
        /// </summary>
        /// <param name="A">The 2-D double array</param>
        /// <param name="indexA">The row index of A for one of the data sets to calculate the distance metric from</param>
        /// <param name="B">The 1-D array with only one row of information</param>
        /// <param name="p">Minkowski norm metric scaler. p = 1 is L1 metric, p = 2 is Euclidean metric, etc.</param>
        /// <returns>double with the distance metric calculated</returns>
        public static double GetLpDistance(double[,] A, int indexA, double[] B, int p)
        {
            int i;
            double sum = 0.0;
            i = 0;
            double result;
            if ((i < B.GetLength(0)))
            {
                double dp = p;
                do
                {
                    // Only the first B.Length columns of row indexA are used.
                    sum = ((Math.Pow(Math.Abs(A[indexA, i] - B[i]), dp)) + sum);
                    i = (i + 1);
                }
                while ((i < B.GetLength(0)));
            }
            if (p == 2)
            {
                result = Math.Sqrt(sum);
            }
            else
            {
                result = Math.Pow(sum, (1.0 / p));
            }
            return result;
        }
        /// <summary>
        /// Calculates the Lp Minkowski distance for any arbitrary p value between two vectors
        /// </summary>
        /// <param name="A">1-D vector of input data</param>
        /// <param name="p">Minkowski norm metric scaler. p = 1 is L1 metric, p = 2 is Euclidean metric, etc.</param>
        /// <returns>double with the distance metric calculated</returns>
        public static double GetLpDistance(double[] A, int p)
        {
            int i;
            double sum = 0.0;
            i = 0;
            double result;
            if ((i < A.GetLength(0)))
            {
                double dp = p;
                do
                {
                    sum = ((Math.Pow(Math.Abs(A[i]), dp)) + sum);
                    i = (i + 1);
                }
                while ((i < A.GetLength(0)));
            }
            // This is the norm of A alone rather than a distance between two vectors. The p = 1
            // branch returns the sum of absolute entries directly.
            if (p == 1)
            {
                result = sum;
            }
            else
                if (p == 2)
            {
                result = Math.Sqrt(sum);
            }
            else
            {
                result = Math.Pow(sum, (1.0 / p));
            }
            return result;
        }
        /// <summary>
        /// Compute the pythagorean Square of the Euclidean Distance between two rows of the input matrix
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <param name="idx1">First row index to compute l2 metric</param>
        /// <param name="idx2">Second row index to compute l2 metric</param>
        /// <returns></returns>
        public static double GetSSQDistance(double[,] A, int idx1, int idx2)
        {
            int i;
            double result = 0.0;
            i = 0;
            if (0 < A.GetLength(1))
            {
                do
                {
                    // No square root is taken. Rows [0,0] and [3,4] give 25, not 5.
                    result = Math.Pow((A[idx1, i] - A[idx2, i]), 2) + result;
                    i = (i + 1);
                }
                while ((i < A.GetLength(1)));
            }
            return result;
        }

        /// <summary>
        /// Returns the vector of diagonal entries A[i , i] of of the input array A
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <returns>The vector consisting of the diagonal entries of A</returns>
        public static int[] Diagonal(int[,] A)
        {
            int i;
            // Only the row count is used, so a non-square matrix with more rows than columns
            // throws.
            int n = A.GetLength(0);
            int[] result = new int[n];
            i = 0;
            if ((0 < n))
            {
                do
                {
                    result[i] = A[i, i];
                    i = (i + 1);
                }
                while ((i < n));
            }
            return result;
        }

        /// <summary>
        /// Returns the vector of diagonal entries A[i , i] of of the input array A
        /// </summary>
        /// <param name="A">Input matrix</param>
        /// <returns>The vector consisting of the diagonal entries of A</returns>
        public static double[] Diagonal(double[,] A)
        {
            int n = A.GetLength(0);
            int i;
            double[] result = new double[n];
            i = 0;
            if ((0 < n))
            {
                do
                {
                    result[i] = A[i, i];
                    i = (i + 1);
                }
                while ((i < n));
            }
            return result;
        }

        /// <summary>
        /// Given a long vector data, return a "numCols" number of columns matrix of the data.  This
        /// function is used to denormalize a vector into a matrix in one step.
        /// </summary>
        /// <param name="data">double vector of data</param>
        /// <param name="numCols">Number of columns of the resulting matrix</param>
        /// <returns></returns>
        public static double[,] ReshapeColumns(double[] data, int numCols)
        {
            // numCols = 0 throws DivideByZeroException before this check.
            if ((data.GetLength(0) % numCols != 0))
            {
                throw new ArgumentException("Invalid inputs");
            }
            else
            {
                int i, j, z;
                int numRows = data.GetLength(0) / numCols;
                double[,] result = new double[data.GetLength(0) / numCols, numCols];
                i = 0;
                if ((0 < numRows))
                {
                    do
                    {
                        j = 0;
                        if ((0 < numCols))
                        {
                            z = i;
                            do
                            {
                                result[i, j] = data[z];
                                j = (j + 1);
                                // Reads in column-major order. For data [1..6] and 2 columns, row
                                // 0 is [1,4], row 1 is [2,5], and row 2 is [3,6].
                                z = (numRows + z);
                            }
                            while ((j < numCols));
                        }
                        i = (i + 1);
                    }
                    while ((i < numRows));
                }
                return result;
            }
        }

        /// <summary>
        /// Repeat vector v for repeatCount times, in order to create one column of the kernel matrix. The purpose is to find the
        /// solution X that satisfies VX = Y, where A is the entire kernel matrix and Y is the vector of dependent, output variables
        /// </summary>
        /// <param name="v">the input vector that needs to be repeated for one column equal to length</param>
        /// <param name="repeatCount">number of times to repeat the element within the column</param>
        /// <param name="totalCount">length of the column</param>
        /// <returns>the input vector repeated repeatCount times in the new output vector of totalCount</returns>
        public static double[] RepeatVector(double[] v, int repeatCount, int totalCount)
        {
            int i;
            int j;
            int k;
            int l;
            int vLen = v.GetLength(0);
            int result;
            double[] returnV;
            int temp = vLen * repeatCount;
            // totalCount must be a multiple of vLen * repeatCount. If that product is 0, the
            // modulo throws DivideByZeroException.
            if ((totalCount % temp != 0))
                throw new System.ArgumentException("Invalid parameters. totalCount must be a multiple of repeatCount");
            else
            {
                returnV = new double[totalCount];
                k = 0;
                result = totalCount / temp;
                if ((0 < result))
                {
                    l = result;
                    do
                    {
                        i = 0;
                        if ((0 < vLen))
                        {
                            do
                            {
                                if ((0 < repeatCount))
                                {
                                    j = repeatCount;
                                    do
                                    {
                                        // Each element is repeated in a block, and then the whole
                                        // pattern is tiled. For v = [a,b], repeatCount 2 and
                                        // totalCount 8 the result is a,a,b,b,a,a,b,b.
                                        returnV[k] = v[i];
                                        k = (k + 1);
                                        j = (j - 1);
                                    }
                                    while ((j > 0));
                                }
                                i = (i + 1);
                            }
                            while ((i < vLen));
                        }
                        l = (l - 1);
                    }
                    while ((l > 0));
                }
                return returnV;
            }
        }
        /// <summary>
        /// Raise vector A of length N to the exponent x^A is calculated component by component as powers Ai to exponent x. 
        /// The function calls the pow function for each component.
        /// </summary>
        /// <param name="A">Input vector</param>
        /// <param name="x">Power, or exponent, to which each component of A is raised</param>
        /// <returns>A vector with the result of A[i] to the exponent x</returns>
        public static double[] Powx(double[] A, double x)
        {
            int i;
            double[] result = new double[A.GetLength(0)];
            i = 0;
            if ((0 < result.Length))
            {
                do
                {
                    // A negative base with a non-integer x gives NaN.
                    result[i] = Math.Pow(A[i], x);
                    i = (i + 1);
                }
                while ((i < result.Length));
            }
            return result;
        }
    }
}
