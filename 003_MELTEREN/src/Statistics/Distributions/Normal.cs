/*
 * Normal distribution with mean mu and standard deviation sigma. Initialize must run first: it
 * rejects sigma <= 0 and fills the inherited moments. The CDF delegates to SpecialFunctions'
 * polynomial approximation, and the PDF uses the closed form.
 */
using System;

namespace MELTEREN.Statistics.Distributions
{
	/// <summary>
	/// Summary description for Normal.
	/// </summary>
	public class Normal : Distribution
	{
		#region public methods
		public void Initialize(double mu, double sigma)
		{
			if ( sigma <= 0 )
			{
				throw new System.ArgumentException("Standard deviation for distribution must be positive");
			}

			// class members
			mSigma = sigma;
			mMean = mu;
			mVariance = sigma * sigma;
			mSkewness = 0;
			// Stored as excess kurtosis, so 0 is the normal case.
			mKurtosis = 0;
		}

		public override double GetCDF(double value)
		{
			// ErrorFunction here returns the standard normal CDF of the standardized value.
			// Example: value equal to the mean gives exactly 0.5.
			return SpecialFunctions.ErrorFunction( (value - mMean)/mSigma );			
		}

		public override double GetInverseCDF(double value)
		{
			throw new System.MissingMethodException("Method not yet implemented.");
		}

		public override double GetPDF(double value)
		{
			double diff  = value - mMean;
			// The Gaussian density exp(-d^2 / (2 var)) / sqrt(2 pi var).
			return System.Math.Exp(diff*diff*(-0.5/mVariance))/System.Math.Sqrt(mVariance*2.0*System.Math.PI);
		}
		#endregion

	}
}
