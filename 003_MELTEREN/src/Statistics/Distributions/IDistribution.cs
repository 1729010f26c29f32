namespace MELTEREN.Statistics.Distributions
{
	/// <summary>
	/// Common properties and functions of a probability distribution.
	/// </summary>
	internal interface IDistribution
	{
		/// <summary>
		/// Members are declared here but not implemented in this code.
		/// </summary>
		double Mean {
			get;
		}

		double Variance {
			get;
		}

		double Kurtosis {
			get;
		}

		double Skewness {
			get;
		}

		double GetCDF (double value);

		double GetInverseCDF (double value);

		double GetPDF (double value);
	}
}
