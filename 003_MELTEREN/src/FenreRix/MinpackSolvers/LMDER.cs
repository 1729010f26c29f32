using MELTEREN.FenreRix.NLSolvers;
namespace MELTEREN.FenreRix.MinpackSolvers
{
	/// <summary>
	/// Summary description for LMDER.
	/// </summary>
	public class  LMDER
	{
		private double epsFunc;
		private int numIterations;
		private int maxIterations = 1000;
		/// <summary>
		/// These defaults sit at about machine precision; epsFunc starts at 0 unless it is set.
		/// </summary>
		private double tolf = 1.0E-15;
		private double tolx = 1.0E-15;
		private double tolg = 1.0E-15;
		
		public LMDER(){}
		
		/* Public Methods */
		public virtual int GetIterationCount()
		{
			return this.numIterations;
		}

		public virtual int GetMaxIterations()
		{
			return maxIterations;
		}

		public virtual void SetMaxIterations(int m)
		{
			this.maxIterations = m;
		}

		public virtual double GetSSQResidual()
		{
			// Always returns 0; this class computes no residual.
			return 0.0;
		}

		public virtual double GetTOLF()
		{
			return tolf;
		}

		public virtual void SetTOLF(double t)
		{
			this.tolf = t;
		}
		
		public virtual double GetTOLX()
		{
			return tolx;
		}

		public virtual void SetTOLX(double t)
		{
			this.tolx = t;
		}

		public virtual double GetTOLG()
		{
			return tolg;
		}

		public virtual void SetTOLG(double t)
		{
			this.tolg = t;
		}

		public virtual void SetEpsFunctionEval(double epsf)
		{
			this.epsFunc = epsf;
		}

		public virtual double GetEpsFunctionEval()
		{
			return epsFunc;
		}
	}
}
