using System;
namespace MELTEREN.FenreRix.Statistics
{
	/// <summary>
	///this class will provide the functionality to sample data in a number a ways
	/// </summary>
    public class DataSampler
    {
      	/// <summary>
      	/// Could be used as a parallel routine
      	/// </summary>
      	/// <param name="lowerBound">lower bounds of each variable</param>
      	/// <param name="upperBound">upper bounds of each variable</param>
      	/// <param name="points">how many sample points you wish to take in each dimension</param>
      	/// <param name="output">array in which the output will be put</param>
        public static void NDGridUniform(double[] lowerBound,double[] upperBound,int points,Array output)
        {
            // Rows of output are sample points and columns are variables, so output must be at
            // least 2-D or GetLength(1) throws.
            if (output.GetLength(0) != points)
            {
               	throw (new ArgumentException("Invalid dimensions of the output array."));
            }
            // Both bounds arrays need one entry per output column. Only the shapes are checked
            // here, and output is not filled.
            if ((lowerBound.GetLength(0) != upperBound.GetLength(0)) ||
                 (lowerBound.GetLength(0) != output.GetLength(1)))//this is intentional
            {
               	throw (new ArgumentException("Invalid dimensions of the output array."));
            }
        }
    }
}
