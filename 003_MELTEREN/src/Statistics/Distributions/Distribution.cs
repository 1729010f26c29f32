/*
 * Base class for the probability distributions. It holds the moments and the per-distribution
 * parameters in protected fields that each subclass's Initialize fills. Its CDF, inverse CDF and
 * PDF all return 0, and every property returns 0 until a subclass sets the field behind it.
 */
namespace MELTEREN.Statistics.Distributions
{
	/// <summary>
	/// Summary description for Distributions.
	/// </summary>
	public class Distribution : IDistribution
	{
		#region class members
		protected double mMean;
		protected double mVariance;
		protected double mKurtosis;
		protected double mSkewness;
		/// <summary>
		/// Only Exponential sets this rate field.
		/// </summary>
		protected double mLambda;
		/// <summary>
		/// Only Normal sets this standard deviation.
		/// </summary>
		protected double mSigma;
		#endregion
	
		#region virtual methods
		public virtual double Mean
		{
			get
			{
				return mMean;
			}
		}

		public virtual double Variance
		{
			get
			{
				return mVariance;
			}
		}
		
		public virtual double Kurtosis
		{
			get
			{
				return mKurtosis;
			}
		}
			
		public virtual double Skewness
		{
			get
			{
				return mSkewness;
			}
		}

		public virtual double GetCDF(double value)
		{
			return 0.0;
		}

		public virtual double GetInverseCDF(double value)
		{
			return 0.0;
		}

		public virtual double GetPDF(double value)
		{
			return 0.0;
		}
		#endregion
	}
}
