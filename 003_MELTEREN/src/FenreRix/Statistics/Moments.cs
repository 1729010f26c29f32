using System;
namespace MELTEREN.FenreRix.Statistics
{
	/// <summary>
	/// the namespace contains statistical supporting functions
	/// </summary>
    public partial class Moments{
		/// <summary>
		/// the mean of a vector
		/// </summary>
		public static unsafe double Mean(double[] data)
		{
			fixed (double* input = data)
				return Module1.unsafe_Mean(input, 0, data.Length - 1);
		}

		/// <summary>
		/// the mean of a matrix
		/// </summary>
		/// <param name="data">the matrix</param>
		/// <returns>the mean of each column</returns>
		public static double[]  Mean(double [,] data)
		{
		    int index2,index;
		    double[] means;
		    int numVars,numColumns;
            // Rows are observations and columns are variables. With zero rows every mean is 0/0 =
            // NaN.
            int numPoints=data.GetLength(0);
            numColumns=data.GetLength(1);
            means = new double[numColumns]; //its a row vector
            index2 = 0;
            if (0<numPoints) {
            	do {
            		index = 0;
            		if (0<numColumns) {
            			do {
            				means[index] = (data[index2,index])+(means[index]);
            				index = index+1;				
            			} while (index<numColumns);
            		}
            	index2 = index2+1;
            	} while (index2<numPoints);
            }
            numVars = 0;
            if (0<numColumns) {
            	double pointCount=numPoints;
            	do {
            		// Divides by the number of rows. For example, a column [1,3] gives 2.
            		means[numVars] = (means[numVars])/(pointCount);
            		numVars = numVars+1;
            	} while (numVars<numColumns);
            }
            return means;
		}


	    /// <summary>
		/// the stddev of a matrix
		/// </summary>
		/// <param name="data">the matrix</param>
		/// <returns>the standard deviation of each column</returns>
		public static double[]  StdDev(double [,] data)
		{
		    int index2,index; 
		    int numPoints;
		    int numColumns;
		    double denominatorCorrect,tmp5;
            numPoints=data.GetLength(0);
            numColumns=data.GetLength(1);
            // Uses the sample (n-1) divisor. For example, a column [1,3] gives sqrt(2/1) ≈ 1.414.
            // One row gives 0/0 = NaN.
            tmp5=numPoints-1;
            double[] means = Mean(data);
            double[] stddevs=new double[numColumns];
            index=0;
            if (0<numColumns) {
            	denominatorCorrect = tmp5;
            	do {
            		index2 = 0;
            		if (0<numPoints) {
            			do {
            				stddevs[index] = (Math.Pow(((data[index2,index])-(means[index])), 2))+(stddevs[index]);
            				index2 = index2+1;
            			} while (index2<numPoints);
            		}
            	stddevs[index] = Math.Sqrt((stddevs[index])/(denominatorCorrect));
            	index = index+1;
            	} while (index<numColumns);
            } 
            return stddevs;
		}


		/// <summary>
		/// StdDev of single variable.
		/// </summary>
		/// <param name="data">data</param>
		/// <returns>standard deviation</returns>

		public static double StdDev (double[] data)
		{
		    return System.Math.Sqrt(Variance(data));
		}

		/// <summary>
		/// Variance of single variable
		/// </summary>
		/// <param name="data">data</param>
		/// <returns>variance</returns>
		public static double Variance(double[] data) {
		    int index;
		    double summation;
		    int numSubs;
		    double distance;
		    double priorMean;
            numSubs = data.GetLength(0);
            summation = 0.0;
            // Calls the Mean overload for double[], so the divisor is the mean of this one vector.
            priorMean = Mean(data);
            index = 0;
            if (0<numSubs) {
            	do {
            		distance = (data[index])-(priorMean);
            		summation = (distance*distance)+(summation);
            		index = index+1;
            	} while (index<numSubs);
            }
            // Sample variance: [1,3] gives 2. A single element gives 0/0 = NaN, and an empty array
            // gives 0/-1 = -0.
            return (summation)/(numSubs-1);
		}
	}
}
