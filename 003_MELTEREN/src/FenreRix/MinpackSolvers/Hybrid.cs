using MELTEREN.FenreRix.NLSolvers;
namespace MELTEREN.FenreRix.MinpackSolvers
{
	/// <summary>
	/// Summary description for MinpackHybrid.
	/// </summary>
	public class Hybrid: INLSolver
	{
		private int numIterations;
		private int maxIterations = 1000;
		/// <summary>
		/// Default tolerances are far below double precision, so in practice the iteration limit is
		/// what bounds a run.
		/// </summary>
		private double tolf = 1.0E-32;
		private double epsFunc = 1.0E-8;
		private double tolx = 1.0E-32;
		
		public Hybrid(){}
		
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

		/// <summary>
		/// Always returns 0 here; no residual is computed in this class.
		/// </summary>
		public virtual double GetSSQResidual()
		{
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
