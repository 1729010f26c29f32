using System.Runtime.InteropServices;// using DllImport
using MELTEREN.FenreRix;


namespace MELTEREN.FenreRix.NLSolvers
{
	/// <summary>
	/// Solver for systems of nonlinear equations. Each Solve reports its outcome through
	/// NLSCompResult instead of throwing.
	/// </summary>
	public interface INLSolver
	{
		


		///<summary>
		/// Set the maximum number of allowable iterations.
		///</summary>
		void SetMaxIterations (int maxiter);

		///<summary>
		/// Obtains the maximum number of allowable iterations.
		///</summary>
		int GetMaxIterations ();

		///<summary>
		/// Set the function tolerance on the residual.
		///</summary>
        void SetTOLF(double tolf);

		///<summary>
		/// Obtains the function tolerance on the residual.
		///</summary>
		double GetTOLF();

		///<summary>
		///Sets the tolerance on the change in variables between iterations
		///</summary>
        void SetTOLX(double tolx);

		///<summary>
		///obtain the tolerance on the change in variables between iterations
		///</summary>
		double GetTOLX();

		///<summary>
		///the squared residual sum of squared residuals - i.e. the error
		///</summary>
		double GetSSQResidual();

		///<summary>
		/// returns the number of iterations performed by the solver
		///</summary>
		int GetIterationCount();

		///<summary>
		/// for use with analytical jacobians
		/// this sets the effective zero which will be passed to 
		///the iterative solver, the MKL solver.
		///</summary>
		double GetEpsFunctionEval();

		///<summary>
		/// for use with analytical jacobians
		/// this sets the effective zero which will be passed to 
		///the iterative solver, the MKL solver.
		///</summary>
		void SetEpsFunctionEval(double eps);
 

		///<summary>
		/// Call the solver using a finited difference jacobian 
		/// returns NLSCompResult.success unless something bad happens.
		///</summary>
		NLSCompResult Solve (int nVar, double [] initx, FEvaluation funcEval, FDJacobian fdJacobian);

		///<summary>
		/// Call the solver without a jacobian.
		/// The solver will call its own finite difference jacobian.
		/// returns NLSCompResult.Success unless something bad happens
		///</summary>
		///

		NLSCompResult Solve (int nVar, double [] initx, FEvaluation funcEval);
	}
}
