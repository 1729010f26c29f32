using System.Runtime.InteropServices; // using DllImport

namespace MELTEREN.FenreRix.NLSolvers
{
    /// <summary>
    /// Nonlinear least squares solver interface
    /// </summary>
	public interface INLLSQSolver
	{
	    /// <summary>
	    /// funcVals is the number of residual equations, and nVar is the length of initx.
	    /// </summary>
	    NLSCompResult Solve (int funcVals, int nVar, double [] initx, FEvaluation funcEval);

	    	int MaxIterations {
				get;
				set;
			}

		    double TOLF {
				get;
				set;
			}

		    /// <summary>
		    /// Has a setter even though it reports the solver's result.
		    /// </summary>
		    double Residual {
				get;
				set;
			}
			double TOLX {
				get;
				set;
			}
	}
}
