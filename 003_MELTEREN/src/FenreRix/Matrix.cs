/*
 * Keeps a dense rectangular matrix of doubles in a two-dimensional array indexed [row, column],
 * and builds on it element access, slicing, products, transposition, norms, linear solves and
 * factorizations. Most methods read the row and column counts as GetUpperBound plus one behind a
 * null check, so a null array counts as 0×0 in those loops. Some methods change the array in
 * place, such as Set, SetDiag, SetFrom, Append, TransposeInPlace and the in-place scalar
 * operations. The others fill a fresh array and wrap it through the array constructor, which
 * clones it. Products go through BRITERIOMatrix.ProductClassic, and QR, inverse, SVD and Cholesky
 * results come from arrays handed to a new CEEEBLAS instance. mlDivide, GetPseudoInverse and
 * FrobeniusNorm are built by chaining these calls.
 */
using System;

namespace MELTEREN.FenreRix
{
    public class Matrix
    {
        /// <summary>
        /// Can be null after the parameterless constructor. GetData returns this same array, and
        /// SetFrom stores the caller's array here without copying it, so writes made through either
        /// reference show on both sides.
        /// </summary>
        protected double[,] data;
        /// <summary>
        /// Copies another matrix; a null argument gives an empty 0×0 array rather than a null one.
        /// </summary>
        public Matrix(Matrix other)
        {
            if (other == null)
            {
                data = new double[0, 0];
            }
            else
            {
                // Clone on a double array copies the values, so later edits to either matrix do
                // not reach the other.
                data = ((double[,])(other.data.Clone()));
            }
            return;
        }
        /// <summary>
        /// Leaves data null: the counting methods report 0 and IsEmpty is true, but Get and Set
        /// need an array assigned first, for example through SetFrom.
        /// </summary>
        public Matrix()
        {
            data = null;
            return;
        }
        /// <summary>
        /// Result holder for QR and QRp. QR always leaves Permutations and PermutationVector null;
        /// only QRp fills them.
        /// </summary>
        public class QRDecomposition
        {
            public Matrix Q;
            public Matrix R;
            public Matrix Permutations;
            public Vector PermutationVector;
        }
        /// <summary>
        /// Builds a single-column matrix from the array, so {1, 2, 3} becomes a 3×1 matrix.
        /// </summary>
        public Matrix(double[] d)
        {
            // GetUpperBound(0) + 1 is the length of a one-dimensional array.
            int count = d.GetUpperBound(0) + 1;
            int index = 0;
            data = new double[count, 1];
            index = 0;
            while (index < count)
            {
                data[index, 0] = d[index];
                index = index + 1;
            } // end while
            return;
        }
        /// <summary>
        /// The clone keeps later changes to the caller's array out of this matrix; null gives 0×0.
        /// </summary>
        public Matrix(double[,] d)
        {
            if (d != null)
            {
                data = ((double[,]) (d.Clone()));
            }
            else
            {
                data = new double[0, 0];
            }
            return;
        }
        /// <summary>
        /// Every entry starts at defaultValue, so Matrix(2, 3, 1.5) is a 2×3 matrix of 1.5.
        /// </summary>
        public Matrix(int rows, int columns, double defaultValue)
        {
            data = new double[rows, columns];
            int row = 0;
            int column = 0;
            while (row < rows)
            {
                column = 0;
                while (column < columns)
                {
                    data[row, column] = defaultValue;
                    column = column + 1;
                } // end while
                row = row + 1;
            } // end while
            return;
        }
        /// <summary>
        /// The runtime zero-initializes new arrays, so this gives an all-zero matrix that other
        /// methods rely on before writing only some entries.
        /// </summary>
        public Matrix(int rows, int columns)
        {
            data = new double[rows, columns];
            return;
        }
        /// <summary>
        /// Writes only the diagonal and counts on the zero-filled array for the rest; n = 3 gives
        /// the 3×3 identity, and n = 0 gives an empty matrix.
        /// </summary>
        public static Matrix Eye(int n)
        {
            int index = 0;
            Matrix result = new Matrix(n, n);

            for (index = 0; index < n; index++)
            {
                result.data[index, index] = 1;
            }
            return result;
        }

        public bool IsEmpty()
        {
            bool empty = true;
            // Empty means a null array or a zero count in either dimension, so a 3×0 matrix counts
            // as empty.
            if ((!(data == null) && !(data.GetUpperBound(0) + 1 == 0)) && (!(data == null) && !(data.GetUpperBound(1) + 1 == 0)))
            {
                empty = false;
            }
            else
            {
                empty = true;
            }
            return empty;
        }
        public double Get(int r, int c)
        {
            return data[r, c];
        }
        /// <summary>
        /// One-based access: each index is reduced by one, so Get1(1, 1) reads data[0, 0].
        /// </summary>
        public double Get1(int r, int c)
        {
            return data[r - 1, c - 1];
        }
        public void Set(int r, int c, double v)
        {
            data[r, c] = v;
            return;
        }
        /// <summary>
        /// One-based counterpart of Set, with the same shift by one as Get1.
        /// </summary>
        public void Set1(int r, int c, double v)
        {
            data[r - 1, c - 1] = v;
            return;
        }
        public void SetDiag(double v)
        {
            int index = 0;
            // Stops at the shorter dimension, so on a 2×3 matrix only [0,0] and [1,1] are set.
            // Entries off the diagonal keep their values.
            while (index < Math.Min(data == null ? (0) : ((data == null ? (0) : (data.GetUpperBound(0) + 1))), data == null ? (0) : (data.GetUpperBound(1) + 1)))
            {
                data[index, index] = v;
                index = index + 1;
            } // end while
            return;
        }
        public int GetRowCount()
        {
            return data == null ? (0) : (data.GetUpperBound(0) + 1);
        }
        public int GetColumnCount()
        {
            return data == null ? (0) : (data.GetUpperBound(1) + 1);
        }
        /// <summary>
        /// Unlike the array constructor, this stores the reference itself, so the caller's later
        /// writes to d change this matrix. Null becomes an empty 0×0 array.
        /// </summary>
        public void SetFrom(double[,] d)
        {
            if (d == null)
            {
                data = new double[0, 0];
            }
            else
            {
                data = d;
            }
            return;
        }
        /// <summary>
        /// Fills one zero-based column from d. Rows past d's end get 0 and extra entries of d are
        /// ignored, so a 4-row matrix with d = {7, 8} gets 7, 8, 0, 0 in that column.
        /// </summary>
        public void SetColumnFrom(int column, double[] d)
        {
            int rowCount = data == null ? (0) : (data.GetUpperBound(0) + 1);
            int sourceCount = d.GetUpperBound(0) + 1;
            int row = 0;
            while (row < rowCount)
            {
                if (row < sourceCount)
                {
                    data[row, column] = d[row];
                }
                else
                {
                    data[row, column] = 0;
                }
                row = row + 1;
            } // end while
            return;
        }
        /// <summary>
        /// One-based form: SetColumnFrom1(1, d) writes column 0.
        /// </summary>
        public void SetColumnFrom1(int column1, double[] d)
        {
            this.SetColumnFrom(column1 - 1, d);
            return;
        }
        /// <summary>
        /// Returns the live array, not a copy.
        /// </summary>
        public double[,] GetData()
        {
            return data;
        }
        /// <summary>
        /// Stacks other's rows below this matrix's rows and replaces data with the combined array.
        /// </summary>
        public void Append(Matrix other)
        {
            double[,] combined;
            int column = 0;
            int row = 0;
            int totalRows = 0;
            int ownRows = 0;

            // An other with zero rows or zero columns leaves this matrix unchanged and skips the
            // column check.
            if (!(other.data == null) && !(other.data.GetUpperBound(1) + 1 == 0) &&
                !(other.data == null) && !(other.data.GetUpperBound(0) + 1 == 0))
            {
                // Column counts must match once other is non-empty. A null data array counts as 0
                // columns, so appending a non-empty matrix to it throws.
                if ((data == null ? (0) : (data.GetUpperBound(1) + 1)) !=
                    (other.data == null ? (0) : (other.data.GetUpperBound(1) + 1)))
                {
                    throw new Exception("Matrix::append, # of columns don't match");
                }
               
                  ownRows = (data == null ? (0) : (data.GetUpperBound(0) + 1));
                  totalRows = (data == null ? (0) : (data.GetUpperBound(0) + 1)) +
                    (other.data == null ? (0) : (other.data.GetUpperBound(0) + 1));
                  row = 0;
                  combined = new double[totalRows, data == null ? (0) : (data.GetUpperBound(1) + 1)];
                  // Example: 2×3 plus 1×3 gives 3×3. Rows 0–1 come from this matrix, and row 2
                  // comes from other's row 0 through the offset row - ownRows.
                  while (row < totalRows)
                  {
                    if (row < ownRows)
                    {
                        column = 0;
                        while (column < (data == null ? (0) : (data.GetUpperBound(1) + 1)))
                        {
                            combined[row, column] = data[row, column];
                            column = column + 1;
                        } 
                    }
                    else
                    {
                        column = 0;
                        while (column < (data == null ? (0) : (data.GetUpperBound(1) + 1)))
                        {
                            combined[row, column] = other.data[row - ownRows, column];
                            column = column + 1;
                        } 
                    }
                    row = row + 1;
                } 
                  data = combined;
            }
            return;
        }
        /// <summary>
        /// Scales a copy, so this matrix is left unchanged.
        /// </summary>
        public Matrix Times(double v)
        {
            double[,] values;
            int row = 0;
            int column = 0;
            Matrix result = new Matrix(this);

            row = 0;
            values = result.data;
            while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
            {
                column = 0;
                while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
                {
                    values[row, column] = values[row, column] * v;
                    column = column + 1;
                } 
                row = row + 1;
            } 
            return result;
        }
        /// <summary>
        /// Matrix–vector product. An empty matrix or an empty vector gives a Vector of length 0.
        /// </summary>
        public Vector Times(Vector other)
        {
            double scalar = 0;
            double[] product;

            if (!(data == null) && !(data.GetUpperBound(0) + 1 == 0) &&
                other.GetRowCount() != 0)
            {
                // A 1×1 matrix acts as a scalar, so it scales the vector instead of requiring
                // matching sizes.
                if (!(data == null) && (data.GetUpperBound(0) + 1 == 1) &&
                    (!(data == null) && (data.GetUpperBound(1) + 1 == 1)))
                {
                    scalar = data[0, 0];
                    return other.Times(scalar);
                }
                // A one-entry vector acts as a scalar on the matrix, and column 0 of the scaled
                // copy is returned; [[1,2],[3,4]] times (2) gives (2, 6).
                if (other.GetRowCount() == 1)
                {
                    return this.Times(other.Get(0)).GetColumnAsVector(0);
                }
                // The general case sizes the output to the matrix's row count and lets
                // ProductClassic write into it.
                product = new double[this.GetRowCount()];
                BRITERIOMatrix.ProductClassic(data, other.GetData(), product);
                return new Vector(product);
            }
            return new Vector(0);
        }
        /// <summary>
        /// Either operand being 1×1 turns the product into scalar scaling of the other. Otherwise
        /// the ProductClassic result is wrapped, and the constructor clones it.
        /// </summary>
        public Matrix Times(Matrix other)
        {
            if (!(data == null) && (data.GetUpperBound(0) + 1 == 1) &&
                (!(data == null) && (data.GetUpperBound(1) + 1 == 1)))
            {
                double scalar = data[0, 0];
                return other.Times(scalar);
            }
            if (!(other.data == null) && (other.data.GetUpperBound(0) + 1 == 1) &&
               (!(other.data == null) && (other.data.GetUpperBound(1) + 1 == 1)))
            {
                double scalar = other.data[0, 0];
                return this.Times(scalar);
            }

            return new Matrix(BRITERIOMatrix.ProductClassic(data, other.data));
        }

        public void TransposeInPlace()
        {
            int size = 0;
            int row = 0;
            int column = 0;
            double swap = 0;
            double[,] transposed;
            int sourceRow = 0;
            int sourceColumn = 0;

            // A square matrix is transposed by swapping within the existing array. Any other shape
            // gets a new array, so a reference obtained from GetData before the call no longer
            // follows this matrix.
            if ((data == null ? (0) : (data.GetUpperBound(0) + 1)) == (data == null ? (0) : (data.GetUpperBound(1) + 1)))
            {
                size = (data == null ? (0) : (data.GetUpperBound(0) + 1));
                row = 0;
                while (row < size)
                {
                    column = 0;
                    // Visiting only entries below the diagonal swaps each pair once; visiting both
                    // halves would swap every pair back.
                    while (column < row)
                    {
                        if (column != row)
                        {
                            swap = data[row, column];
                            data[row, column] = data[column, row];
                            data[column, row] = swap;
                        }
                        column = column + 1;
                    } 
                    row = row + 1;
                } 
            }
            else
            {
                // A new array with the dimensions swapped: a 2×3 matrix becomes 3×2 with
                // transposed[c, r] = data[r, c].
                transposed = new double[(data == null ? (0) : (data.GetUpperBound(1) + 1)), (data == null ? (0) : (data.GetUpperBound(0) + 1))];
                sourceRow = 0;
                while (sourceRow < (data == null ? (0) : (data.GetUpperBound(0) + 1)))
                {
                    sourceColumn = 0;
                    while (sourceColumn < (data == null ? (0) : (data.GetUpperBound(1) + 1)))
                    {
                        transposed[sourceColumn, sourceRow] = data[sourceRow, sourceColumn];
                        sourceColumn = sourceColumn + 1;
                    } 
                    sourceRow = sourceRow + 1;
                } 
                data = transposed;
            }
            return;
        }
        /// <summary>
        /// Negates every entry of the shared array in place.
        /// </summary>
        public void NegateInPlace()
        {
            int row = 0;
            int column = 0;
            double[,] values = data;
            for (row = 0; row < (values == null ? (0) : (values.GetUpperBound(0) + 1)); row++)
            {
                for (column = 0; column < (values == null ? (0) : (values.GetUpperBound(1) + 1)); column++)
                {
                    data[row, column] = -data[row, column];
                }
            }
            return;
        }
        /// <summary>
        /// Scales every entry of the shared array in place.
        /// </summary>
        public void MultiplyInplace(double x)
        {
            int row = 0;
            int column = 0;
            double[,] values = data;

            for (row = 0; row < (values == null ? (0) : (values.GetUpperBound(0) + 1)); row++)
            {
                for (column = 0; column < (values == null ? (0) : (values.GetUpperBound(1) + 1)); column++)
                {
                    data[row, column] = data[row, column] * x;
                }
            }
            return;
        }
        /// <summary>
        /// Divides in place. With x = 0, IEEE division gives infinities, or NaN for entries that
        /// are 0.
        /// </summary>
        public void DivideInPlace(double x)
        {
            int row = 0;
            int column = 0;
            double[,] values = data;

            for (row = 0; row < (values == null ? (0) : (values.GetUpperBound(0) + 1)); row++)
            {
                for (column = 0; column < (values == null ? (0) : (values.GetUpperBound(1) + 1)); column++)
                {
                    data[row, column] = data[row, column] / x;
                }
            }
            return;
        }
        /// <summary>
        /// Returns a new transposed matrix and leaves this one unchanged; 2×3 gives 3×2.
        /// </summary>
        public Matrix Transpose()
        {
            double[,] values;
            int row = 0;
            int column = 0;
            Matrix result = new Matrix(data == null ? (0) : (data.GetUpperBound(1) + 1),
                data == null ? (0) : (data.GetUpperBound(0) + 1));
            row = 0;
            values = data;
            while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
            {
                column = 0;
                while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
                {
                    result.data[column, row] = data[row, column];
                    column = column + 1;
                } 
                row = row + 1;
            } 
            return result;
        }
        /// <summary>
        /// QR factorization without pivoting; Q is rows×rows and R is rows×columns.
        /// </summary>
        public QRDecomposition QR()
        {
            double[,] r;
            double[,] q;
            QRDecomposition result;
            Matrix padding;
            Matrix padded;

            // A wide matrix is padded with zero rows to make it square, factorized by the
            // recursive call, and trimmed back. Example: for 2×4, a 2×4 block of zeros gives a 4×4
            // matrix; its 4×4 Q is cut to the top-left 2×2 and its 4×4 R to the first 2 rows.
            if (!(data == null) && data.GetUpperBound(1) + 1 > data.GetUpperBound(0) + 1)
            {
                padding = new Matrix((data == null ? (0) : (data.GetUpperBound(1) + 1)) - (data == null ? (0) : (data.
                    GetUpperBound(0) + 1)), data == null ? (0) : (data.GetUpperBound(1) + 1));
                padded = new Matrix(this);
                padded.Append(padding);
                result = padded.QR();
                result.Q = result.Q.SubMatrix(0, data == null ? (0) : (data.GetUpperBound(0) + 1), 0, data == 
                    null ? (0) : (data.GetUpperBound(0) + 1));
                result.R = result.R.SubMatrixByRows(0, data == null ? (0) : (data.GetUpperBound(0) + 1));
                return result;
            }
            // Square or tall case: Q is allocated m×m and R m×n, and the arrays after GetQRF
            // become the factors.
            CEEEBLAS blas = new CEEEBLAS();
            q = new double[(data == null ? (0) : (data.GetUpperBound(0) + 1)), (data ==
                null ? (0) : (data.GetUpperBound(0) + 1))];
            r = new double[(data == null ? (0) : (data.GetUpperBound(0) + 1)), (data ==
                null ? (0) : (data.GetUpperBound(1) + 1))];
            blas.GetQRF(data == null ? (0) : (data.GetUpperBound(0) + 1), data == null ? (0) : (data.
                GetUpperBound(1) + 1), data, q, r);
            result = new QRDecomposition();
            result.Q = new Matrix(q);
            result.R = new Matrix(r);
            result.Permutations = null;
            result.PermutationVector = null;
            return result;
        }
        /// <summary>
        /// Pivoted QR; it follows the same padding and trimming path as QR for wide matrices.
        /// </summary>
        public QRDecomposition QRp()
        {
            int[] pivots;
            QRDecomposition result;
            int column;
            int pivot;
            Matrix padding;
            Matrix padded;
            Matrix permutations;
            double[,] q;
            double[,] r;

            if ((data == null ? (0): (data.GetUpperBound(1) + 1)) > (data == null ? (0): (data.
                GetUpperBound(0) + 1)))
            {
                padding = new Matrix((data == null ? (0) : (data.GetUpperBound(1) + 1)) - (data ==
                    null ? (0) : (data.GetUpperBound(0) + 1)), data == null ? (0) : (data.GetUpperBound(1) + 1));
                padded = new Matrix(this);
                padded.Append(padding);
                result = padded.QRp();
                result.Q = result.Q.SubMatrix(0, data == null ? (0) : (data.GetUpperBound(0) + 1), 0, data == 
                    null ? (0) : (data.GetUpperBound(0) + 1));
                result.R = result.R.SubMatrixByRows(0, data == null ? (0) : (data.GetUpperBound(0) + 1));
                return result;
            }
            CEEEBLAS blas = new CEEEBLAS();
            q = new double[(data == null ? (0) : (data.GetUpperBound(0) + 1)), (data ==
                null ? (0) : (data.GetUpperBound(0) + 1))];
            r = new double[(data == null ? (0) : (data.GetUpperBound(0) + 1)), (data ==
                null ? (0) : (data.GetUpperBound(1) + 1))];
            // One pivot entry per column, handed to the GetQRF overload that takes a pivot array.
            pivots = new int[data == null ? (0) : (data.GetUpperBound(1) + 1)];
            blas.GetQRF(data == null ? (0) : (data.GetUpperBound(0) + 1), data == null ? (0) : (data.
                GetUpperBound(1) + 1), data, q, r, pivots);
            result = new QRDecomposition();
            result.Q = new Matrix(q);
            result.R = new Matrix(r);
            permutations = new Matrix(data == null ? (0) : (data.GetUpperBound(1) + 1),
                data == null ? (0) : (data.GetUpperBound(1) + 1));
            result.Permutations = permutations;
            column = 0;
            // Each pivot is read as a one-based row number. For column c, a 1 goes at row pivot -
            // 1, so pivots {2, 1} give [[0,1],[1,0]]. A pivot outside 1..columns would index past
            // the permutation matrix.
            while (column < (data == null ? (0) : (data.GetUpperBound(1) + 1)))
            {
                pivot = pivots[column] - 1;
                permutations.data[pivot, column] = 1;
                column = column + 1;
            } 

            // The raw one-based pivot numbers are kept alongside the matrix form.
            result.PermutationVector = new Vector(pivots);
            return result;
        }

        /// <summary>
        /// Keeps, in order, the rows whose index is not listed in selector. The result has rows
        /// minus selector length rows, so the entries must be distinct valid row indices. Example:
        /// 4 rows with selector (1, 3) keeps rows 0 and 2.
        /// </summary>
        public Matrix SubMatrixByNotRows(Vector selector)
        {
            int row = 0;
            int column = 0;
            bool found = false;
            int index = 0;
            int targetRow = 0;
            Matrix result;
            double[,] values;

            result = new Matrix((data == null ? (0) : (data.GetUpperBound(0) + 1)) - selector.GetRowCount(),
                data == null ? (0) : (data.GetUpperBound(1) + 1));
            row = 0;
            values = data;
            while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
            {
                found = false;
                index = 0;
                while (!found && index < selector.GetRowCount())
                {
                    // The selector holds doubles, so the match needs an exact whole-number value.
                    if (selector.Get(index) == row)
                    {
                        found = true;
                    }
                    index = index + 1;
                } // end while

                if (found == false)
                {
                    column = 0;
                    while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
                    {
                        result.data[targetRow, column] = data[row, column];
                        column = column + 1;
                    } // end while
                    targetRow = targetRow + 1;
                }
                row = row + 1;
            } // end while
            return result;
        }
        /// <summary>
        /// Copies rows from minRange up to but not including maxRange. Equal bounds give a 0-row
        /// matrix with the same column count, and maxRange below minRange makes the array size
        /// negative.
        /// </summary>
        public Matrix SubMatrixByRows(int minRange, int maxRange)
        {
            double[,] rows;
            int columnCount;
            int column = 0;
            int sourceRow = 0;
            int targetRow = 0;

            sourceRow = minRange;
            rows = new double[maxRange - minRange, data == null ? (0) : (data.GetUpperBound(1) + 1)];
            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);
            // The do–while runs its body at least once, so this check is what keeps an empty range
            // from reading a row.
            if (minRange < maxRange)
            {
                targetRow = 0;
                do
                {
                    column = 0;
                    while (column < columnCount)
                    {
                        rows[targetRow, column] = data[sourceRow, column];
                        column = column + 1;
                    }
                    sourceRow = sourceRow + 1;
                    targetRow = targetRow + 1;
                }
                while (sourceRow < maxRange);
            }
            return new Matrix(rows);
        }
        /// <summary>
        /// Copies the rows named by selector in the order given. Entries are cast to int, which
        /// truncates them, and repeats copy the same row again.
        /// </summary>
        public Matrix SubMatrixByRows(Vector selector)
        {
            double[,] rows;
            double[,] values;
            int index = 0;
            int column = 0;

            values = data;
            rows = new double[selector.GetRowCount(),
                data == null ? (0) : (data.GetUpperBound(1) + 1)];
            for (index = 0; index < selector.GetRowCount(); ++index)
            {
                for (column = 0; column < (values == null ? (0) : (values.GetUpperBound(1) + 1));
                    ++column)
                {
                    rows[index, column] = data[(int)selector.Get(index), column];
                }
            }

            return new Matrix(rows);
        }
        /// <summary>
        /// Copies the columns named by selector in the order given. The result has one column per
        /// selector entry, and entries are truncated to int.
        /// </summary>
        public Matrix SubMatrixByColumns(Vector selector)
        {
            int index = 0;
            int row = 0;
            int sourceColumn = 0;
            double value = 0;
            Matrix result = new Matrix(data == null ? (0) : (data.GetUpperBound(0) + 1),
                selector.GetRowCount());

            for (index = 0; index < selector.GetRowCount(); ++index)
            {
                sourceColumn = (int)selector.Get(index);
                for (row = 0; row < (data == null ? (0) : (data.GetUpperBound(0) + 1));
                    ++row)
                {
                    value = data[row, sourceColumn];
                    result.data[row, index] = value;
                }
            }

            return result;
        }
        /// <summary>
        /// Copies columns from minRange up to but not including maxRange for every row; equal
        /// bounds give zero columns.
        /// </summary>
        public Matrix SubMatrixByColumns(int minRange, int maxRange)
        {
            int sourceColumn = 0;
            int targetColumn = 0;
            int row = 0;
            double[,] columns = new double[data == null ? (0) : (data.GetUpperBound(0) + 1), maxRange -
                minRange];

            for (row = 0; row < (data == null ? (0) : (data.GetUpperBound(0) + 1)); ++row)
            {
                sourceColumn = minRange;
                if (minRange < maxRange)
                {
                    targetColumn = 0;
                    do
                    {
                        columns[row, targetColumn] = data[row, sourceColumn];
                        sourceColumn = sourceColumn + 1;
                        targetColumn = targetColumn + 1;
                    }
                    while (sourceColumn < maxRange);
                }
            }

            return new Matrix(columns);
        }
        /// <summary>
        /// Copies the block of rows [minRows, maxRows) and columns [minCols, maxCols) into a new
        /// matrix whose top-left entry is data[minRows, minCols].
        /// </summary>
        public Matrix SubMatrix(int minRows, int maxRows, int minCols, int maxCols)
        {
            int sourceRow = 0;
            int sourceColumn = 0;
            int targetColumn = 0;
            int targetRow = 0;
            double[,] block = new double[maxRows - minRows, maxCols - minCols];

            sourceRow = minRows;
            if (minRows < maxRows)
            {
                targetRow = 0;
                do
                {
                    sourceColumn = minCols;
                    if (minCols < maxCols)
                    {
                        targetColumn = 0;
                        do
                        {
                            block[targetRow, targetColumn] = data[sourceRow, sourceColumn];
                            sourceColumn = sourceColumn + 1;
                            targetColumn = targetColumn + 1;
                        }
                        while (sourceColumn < maxCols);
                    }
                    sourceRow = sourceRow + 1;
                    targetRow = targetRow + 1;
                }
                while (sourceRow < maxRows);
            }
            return new Matrix(block);
        }
        /// <summary>
        /// Solves this × X = B by back substitution, one column of B at a time. It treats this as
        /// upper triangular, uses its column count as the system size, reads only that many rows of
        /// B, and never reads entries below the diagonal. Example: [[2,1],[0,4]] with B = (5, 8)
        /// gives x1 = 8/4 = 2, row 0 becomes 5 − 1·8/4 = 3, and x0 = 3/2 = 1.5.
        /// </summary>
        public Matrix mlDivideUpperTriangular(Matrix B)
        {
            int column = 0;
            int row = 0;
            int pivot = 0;
            int above = 0;
            double[,] solution;

            solution = new double[(data == null ? (0) : (data.GetUpperBound(1) + 1)),
                B.data == null ? (0) : (B.data.GetUpperBound(1) + 1)];
            for (column = 0; column < (B.data == null ? (0) : (B.data.GetUpperBound(1) + 1));
                column++)
            {
                for (row = 0; row < (data == null ? (0) : (data.GetUpperBound(1) + 1));
                    row++)
                {
                    solution[row, column] = B.data[row, column];
                }

                pivot = (data == null ? (0) : (data.GetUpperBound(1) + 1)) - 1;
                while (pivot >= 0)
                {
                    // The value before division, divided by the diagonal, equals the entry just
                    // solved; each earlier row subtracts its coefficient times that entry. A zero
                    // on the diagonal gives IEEE infinities or NaN.
                    double previous = solution[pivot, column];
                    solution[pivot, column] = solution[pivot, column] / data[pivot, pivot];
                    for (above = pivot - 1; above >= 0; above--)
                    {
                        solution[above, column] = solution[above, column] - data[above, pivot] *
                            previous / data[pivot, pivot];
                    }

                    pivot = pivot - 1;
                }

            }

            return new Matrix(solution);
        }
        /// <summary>
        /// Solves this × X = B for a matrix B. It returns null when the row counts differ or when
        /// this matrix is not square.
        /// </summary>
        public Matrix mlDivide(Matrix B)
        {
            int column = 0;
            int row = 0;
            double[,] values;
            Vector solved;
            Matrix result;
            int rowCount = 0;
            int columnCount = 0;
            int otherRowCount = 0;

            rowCount = data == null ? (0) : (data.GetUpperBound(0) + 1);
            otherRowCount = B.data == null ? (0) : (B.data.GetUpperBound(0) + 1);

            if (rowCount != otherRowCount)
            {
                return null;
            }
            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);

            // The inverse is computed once and applied to each column of B. result starts as a
            // copy of B, so its shape matches B before the columns are overwritten.
            if (rowCount == columnCount)
            {
                Matrix inverse = this.GetInverse();
                result = new Matrix(B);
                for (column = 0; column < (B.data == null ? (0) : (B.data.GetUpperBound(1) + 1));
                    ++column)
                {
                    solved = inverse.Times(B.GetColumnAsVector(column));
                    for (row = 0; row < solved.GetRowCount(); ++row)
                    {
                        values = result.data;
                        values[row, column] = solved.Get(row);
                    }
                }

                return result;
            }

            return null;
        }
        /// <summary>
        /// Solves this × x = B for a vector; returns null when the row count differs from B's
        /// length.
        /// </summary>
        public Vector mlDivide(Vector B)
        {
            Matrix transposed;
            int rowCount = 0;
            int columnCount = 0;

            rowCount = data == null ? (0) : (data.GetUpperBound(0) + 1);
            if (rowCount != B.GetRowCount())
            {
                return null;
            }

            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);

            // A square system uses the inverse directly.
            if (rowCount == columnCount)
            {
                return this.GetInverse().Times(B);
            }
            else
            {
                // A non-square system uses the normal equations (AᵀA)⁻¹AᵀB, the least-squares
                // solution when AᵀA is invertible.
                transposed = Transpose();
                return transposed.Times(this).GetInverse().Times(transposed).Times(B);
            }
        }

        /// <summary>
        /// Takes the square root of the trace of AᵀA, which equals the sum of the squares of all
        /// entries. For [[1,2],[3,4]], AᵀA = [[10,14],[14,20]], so the trace is 30 and the result
        /// is √30 ≈ 5.477.
        /// </summary>
        public double FrobeniusNorm()
        {
            int index = 0;
            double sum = 0;
            Matrix product;

            sum = 0;
            product = this.Transpose().Times(this);
            index = 0;
            while (index < Math.Min(product.data == null ? (0) : (product.data.GetUpperBound(0) + 1),
                product.data == null ? (0) : (product.data.GetUpperBound(1) + 1)))
            {
                sum = product.data[index, index] + sum;
                index = index + 1;
            } // end while
            return Math.Sqrt(sum);
        }
        /// <summary>
        /// Returns the largest sum of absolute values over the rows. For [[1,-2],[3,4]], the
        /// row sums are 3 and 7, so the result is 7. An empty matrix gives 0.
        /// </summary>
        public double InfinityNorm()
        {
            double[,] values = data;
            int row = 0;
            int column = 0;
            double rowSum = 0;
            double maximum = 0;

            // Row sums of absolute values are never negative, so a starting maximum of 0 loses no
            // row.
            maximum = 0;
            row = 0;
            while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
            {
                rowSum = 0;
                column = 0;
                while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
                {
                    rowSum = Math.Abs(values[row, column]) + rowSum;
                    column = column + 1;
                }
                if (rowSum > maximum)
                {
                    maximum = rowSum;
                }
                row = row + 1;
            } // end while
            return maximum;
        }
        /// <summary>
        /// Allocates U as m×m, S as m×n and V as n×n, and passes them with the data to GetSVD.
        /// </summary>
        public double TwoNorm()
        {
            int row = 0;
            int rowCount = 0;
            int columnCount = 0;
            int lastColumn = 0;
            double[,] u;
            double[,] s;
            double[,] v;
            double maximum = 0;

            rowCount = data == null ? (0) : (data.GetUpperBound(0) + 1);
            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);

            u = new double[rowCount, rowCount];
            v = new double[columnCount, columnCount];
            s = new double[rowCount, columnCount];

            CEEEBLAS blas = new CEEEBLAS();
            blas.GetSVD(rowCount, columnCount, data, u, s, v);
            // Scans the last column of s over every row and keeps the largest entry, starting from
            // 0, so if no entry there is positive the result is 0.
            lastColumn = s.GetUpperBound(1);

            for (row = 0; row < (data == null ? (0) : (data.GetUpperBound(0) + 1));
                ++row)
            {
                if (s[row, lastColumn] > maximum)
                {
                    maximum = s[row, lastColumn];
                }
            }

            return maximum;
        }
        /// <summary>
        /// Keeps, in order, each row whose entry in v is non-zero; v = (1, 0, 2) keeps rows 0 and
        /// 2. The result is sized by v.NumberOfNonZeros, so that count must match the entries this
        /// loop treats as non-zero.
        /// </summary>
        public Matrix ChooseRowsX(Vector v)
        {
            int row = 0;
            int targetRow = 0;
            int column = 0;
            Matrix result;
            int columnCount = 0;

            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);
            result = new Matrix(v.NumberOfNonZeros(), columnCount);
            targetRow = 0;
            for (row = 0; row < v.GetRowCount(); ++row)
            {
                if (v.Get(row) != 0)
                {
                    for (column = 0; column < (data == null ? (0) : (data.GetUpperBound(1) + 1));
                        ++column)
                    {
                        result.data[targetRow, column] = data[row, column];
                    }
                    targetRow = targetRow + 1;
                }
            }
            return result;
        }
        /// <summary>
        /// Returns a copy without the given zero-based row; deleting row 1 of a 3-row matrix keeps
        /// rows 0 and 2. The result is sized one row smaller, so row must be a valid index.
        /// </summary>
        public Matrix DeleteRow(int row)
        {
            int sourceRow = 0;
            int targetRow = 0;
            int column = 0;
            Matrix result = new Matrix((data == null ? (0) : (data.GetUpperBound(0) + 1)) - 1,
                data == null ? (0) : (data.GetUpperBound(1) + 1));
            double[,] values;

            targetRow = 0;
            sourceRow = 0;
            values = data;
            while (sourceRow < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
            {
                if (sourceRow != row)
                {
                    column = 0;
                    while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
                    {
                        result.data[targetRow, column] = data[sourceRow, column];
                        column = column + 1;
                    }
                    targetRow = targetRow + 1;
                }
                sourceRow = sourceRow + 1;
            }

            return result;
        }
        /// <summary>
        /// Returns a copy without the given zero-based column, sized one column smaller, so col
        /// must be a valid index.
        /// </summary>
        public Matrix DeleteColumn(int col)
        {
            int sourceColumn = 0;
            int targetColumn = 0;
            int row = 0;
            Matrix result = new Matrix(data == null ? (0) : (data.GetUpperBound(0) + 1),
                (data == null ? (0) : (data.GetUpperBound(1) + 1)) - 1);
            double[,] values;

            targetColumn = 0;
            sourceColumn = 0;
            values = data;
            while (sourceColumn < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
            {
                if (sourceColumn != col)
                {
                    row = 0;
                    while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
                    {
                        result.data[row, targetColumn] = data[row, sourceColumn];
                        row = row + 1;
                    }
                    targetColumn = targetColumn + 1;
                }
                sourceColumn = sourceColumn + 1;
            }

            return result;
        }
        /// <summary>
        /// Copies row r into a new Vector whose length is the column count; later edits to either
        /// do not affect the other.
        /// </summary>
        public Vector GetRowAsVector(int r)
        {
            int column = 0;
            double[] values = new double[data == null ? (0) : (data.GetUpperBound(1) + 1)];
            double[,] source = data;

            column = 0;
            while (column < (source == null ? (0) : (source.GetUpperBound(1) + 1)))
            {
                values[column] = data[r, column];
                column = column + 1;
            } // end while
            return new Vector(values);
        }
        /// <summary>
        /// Copies column c into a new Vector whose length is the row count.
        /// </summary>
        public Vector GetColumnAsVector(int c)
        {
            int row = 0;
            double[] values = new double[data == null ? (0) : (data.GetUpperBound(0) + 1)];
            double[,] source = data;

            row = 0;
            while (row < (source == null ? (0) : (source.GetUpperBound(0) + 1)))
            {
                values[row] = data[row, c];
                row = row + 1;
            } // end while
            return new Vector(values);
        }
        /// <summary>
        /// The diagonal's length is the shorter dimension, so a 2×3 matrix gives (a00, a11).
        /// </summary>
        public Vector GetDiagonal()
        {
            int index = 0;
            int count = 0;
            Vector diagonal;
            double[,] values = data;

            count = Math.Min(values == null ? (0) : (values.GetUpperBound(0) + 1),
                values == null ? (0) : (values.GetUpperBound(1) + 1));
            diagonal = new Vector(count);
            index = 0;
            while (index < count)
            {
                diagonal.Set(index, data[index, index]);
                index = index + 1;
            } // end while
            return diagonal;
        }
        /// <summary>
        /// Returns a copy with v placed as a new column before columnIndex and the later columns
        /// moved one to the right. v must have at least as many entries as there are rows. Example:
        /// columns [a0, a1] with columnIndex 1 give [a0, v, a1].
        /// </summary>
        public Matrix InsertColumnVectorBefore(int columnIndex, Vector v)
        {
            int sourceColumn = 0;
            int targetColumn = 0;
            int row = 0;
            int vectorRow = 0;
            int inserted = 0;
            Matrix result;
            int lastRow = 0;
            double[,] values;
            int columnCount = 0;

            columnCount = data == null ? (0) : (data.GetUpperBound(1) + 1);
            values = data;
            result = new Matrix(values == null ? (0) : (values.GetUpperBound(0) + 1),
                columnCount + 1);
            targetColumn = 0;
            sourceColumn = 0;
            inserted = 0;
            while (sourceColumn < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
            {
                // Reaching columnIndex writes v first and advances the target column, so the
                // original column lands just after it.
                if (sourceColumn == columnIndex)
                {
                    vectorRow = 0;
                    while (vectorRow < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
                    {
                        result.data[vectorRow, targetColumn] = v.Get(vectorRow);
                        vectorRow = vectorRow + 1;
                    }
                    targetColumn = targetColumn + 1;
                    inserted = 1;
                }
                row = 0;
                while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
                {
                    result.data[row, targetColumn] = data[row, sourceColumn];
                    row = row + 1;
                }
                targetColumn = targetColumn + 1;
                sourceColumn = sourceColumn + 1;
            } // end while
            // When columnIndex never matched a source column, for example when it equals the
            // column count, v goes into the last column.
            if (inserted == 0)
            {
                lastRow = 0;
                while (lastRow < (data == null ? (0) : (data.GetUpperBound(0) + 1)))
                {
                    result.data[lastRow, targetColumn] = v.Get(lastRow);
                    lastRow = lastRow + 1;
                } // end while
            }
            return result;
        }
        /// <summary>
        /// Allocates an array of the same shape and returns what GetInvRF writes into it; the data
        /// array is passed directly.
        /// </summary>
        public Matrix GetInverse()
        {
            double[,] inverse;
            double[,] values;

            values = data;
            inverse = new double[values == null ? (0) : (values.GetUpperBound(0) + 1),
                values == null ? (0) : (values.GetUpperBound(1) + 1)];
            CEEEBLAS blas = new CEEEBLAS();
            blas.GetInvRF(values == null ? (0) : (values.GetUpperBound(0) + 1),
                values == null ? (0) : (values.GetUpperBound(1) + 1), data, inverse);
            return new Matrix(inverse);
        }
        /// <summary>
        /// Computes (AᵀA)⁻¹Aᵀ, the same expression as the non-square branch of mlDivide without the
        /// final product. An m×n input gives an n×m result.
        /// </summary>
        public Matrix GetPseudoInverse()
        {
            Matrix transposed = this.Transpose();
            return transposed.Times(this).GetInverse().Times(transposed);
        }
        /// <summary>
        /// Needs a square matrix: otherwise it returns null and leaves *retval unwritten. For a
        /// square matrix, the status from GetPOTRFU is written through retval, which must point to
        /// writable memory, and the factor array becomes the result.
        /// </summary>
        public unsafe Matrix Cholesky(int* retval)
        {
            double[,] factor;
            int rowCount = 0;
            int columnCount = 0;

            columnCount = data == null ? (0): (data.GetUpperBound(1) + 1);

            rowCount = data == null ? (0): (data.GetUpperBound(0) + 1);

            if (columnCount != rowCount)
            {
                return null;
            }
            factor = new double[rowCount, rowCount];

            CEEEBLAS blas = new CEEEBLAS();
            *retval = blas.GetPOTRFU(rowCount, data, factor);
            return new Matrix(factor);
        }
        /// <summary>
        /// Copies the matrix and zeroes every entry above the diagonal (row &lt; column);
        /// [[1,2],[3,4]] becomes [[1,0],[3,4]].
        /// </summary>
        public Matrix GetLowerTriangle()
        {
            int row = 0;
            int column;
            double[,] values;
            Matrix result = new Matrix(this);

            column = 1;
            values = data;
            // With a null array this bound is 0, so the inner condition that reads values' bounds
            // is never reached.
            while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
            {
                row = 0;
                while (row < column && row < (values.GetUpperBound(0) + 1))
                {
                    result.data[row, column] = 0;
                    row = row + 1;
                }
                column = column + 1;
            }
            return result;
        }
        /// <summary>
        /// Returns the sum of each column as a vector whose length is the column count;
        /// [[1,2],[3,4]] gives (4, 6).
        /// </summary>
        public Vector Sum()
        {
            int column = 0;
            int row = 0;
            double total = 0;
            Vector sums = new Vector(data == null ? (0) : (data.GetUpperBound(1) + 1));
            double[,] values;

            column = 0;
            values = data;
            while (column < (values == null ? (0) : (values.GetUpperBound(1) + 1)))
            {
                total = 0;
                row = 0;
                while (row < (values == null ? (0) : (values.GetUpperBound(0) + 1)))
                {
                    total = data[row, column] + total;
                    row = row + 1;
                }
                sums.Set(column, total);
                column = column + 1;
            } // end while
            return sums;
        }
    }
}
