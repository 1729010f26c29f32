namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Array helpers for the 1-based per-tube and per-segment tables of the solvers.
    /// </summary>
    public static class HXMath
    {
        /// <summary>
        /// Creates an array of the given length with every entry set to value.
        /// </summary>
        public static double[] CreateArray(int length, double value)
        {
            double[] result = new double[length];
            for (int i = 0; i < length; i++)
                result[i] = value;
            return result;
        }

        /// <summary>
        /// Creates a rows x columns array with every entry set to value.
        /// </summary>
        public static double[,] CreateArray(int rows, int columns, double value)
        {
            double[,] result = new double[rows, columns];
            for (int i = 0; i < rows; i++)
                for (int j = 0; j < columns; j++)
                    result[i, j] = value;
            return result;
        }
    }
}
