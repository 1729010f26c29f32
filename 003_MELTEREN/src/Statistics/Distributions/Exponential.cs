/*
 * Exponential distribution with rate lambda. Initialize must run first: it rejects lambda <= 0 and
 * fills the inherited moments. Until it runs, mLambda is 0 and every formula below degenerates.
 */
using System;

namespace MELTEREN.Statistics.Distributions
{
	/// <summary>
	/// Summary description for Exponential.
	/// </summary>
	public class Exponential : Distribution
	{
		#region public methods
		public void Initialize(double lambda)
		{
			if (lambda <= 0)
			{
				throw new System.ArgumentException("Invalid distribution parameter.");
			}

			// data members
			mLambda = lambda;
			mMean = 1/lambda;
			mVariance = 1/(lambda*lambda);
			// Kurtosis is stored as excess kurtosis, matching the 0 Normal stores.
			mKurtosis = 6;
			mSkewness = 2;
		}
		
		
		public override double GetCDF(double value)
		{
			if (value < 0)
			{
				throw new System.ArgumentException("Invalid argument for CDF function.");
			}

			return 1.0 - System.Math.Exp(-mLambda*value);
		}

		public override double GetInverseCDF(double value)
		{
			// Inverts p = 1 - exp(-lambda x). Example: lambda = 2, p = 0.5 gives ln 2 / 2, about
			// 0.347.
			return -(System.Math.Log(1.0 - value)/mLambda);
		}

		public override double GetPDF(double value)
		{
			return System.Math.Exp(-mLambda * value) * mLambda;
		}
		#endregion
	}
}
