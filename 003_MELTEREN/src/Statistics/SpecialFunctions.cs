using System;

namespace MELTEREN.Statistics
{
	/// <summary>
	/// Summary description for SpecialFunctions.
	/// </summary>
	internal class SpecialFunctions
	{
		public SpecialFunctions()
		{
		}

		/// <summary>
		/// Returns the standard normal CDF using a five-term polynomial approximation. For negative
		/// x it uses the symmetry Phi(-x) = 1 - Phi(x).
		/// </summary>
		public static double ErrorFunction(double x)
		{
			if ( x<0.0 ) 
			{
				return 1.0 - ErrorFunction( - x );
			}
			if ( x == 0.0 ) 
			{
				return 0.5;
			}
			double[] b = new double[5];

			b[0] = 0.319381530;
			b[1] = -0.356563782;
			b[2] = 1.781477937200;
			b[3] = -1.821255978;
			b[4] = 1.330274429;

			double T = 1.0/(1.0+x*0.2316419);

			double sum = 0.0;

			int i = 0;
			while ( i < 5 )
			{
				int ip1 = i + 1;
				sum += System.Math.Pow(T,ip1)*b[i];
				i = ip1;
			}

			double PHI = System.Math.Exp( -x*0.5*x )*sum;
			// The polynomial times the density exp(-x^2/2)/sqrt(2 pi) approximates the upper tail
			// 1 - Phi(x), so Phi(x) is one minus it.
			double result = 1.0 - PHI/normBase;
			return result;

		}

		public static double ErrorFunction(double x, double mu, double sigma)
		{
			return ErrorFunction( (x-mu)/sigma );
		}

		public static double StdNormal(double x)
		{
			return System.Math.Exp( -x*0.5*x )/normBase;
		}

		/// <summary>
		/// normBase is sqrt(2 pi), about 2.5066, the normal density's normalising constant.
		/// </summary>
		private static double normBase = System.Math.Sqrt(2.0*System.Math.PI);
	}
}
