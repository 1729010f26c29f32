using System.Runtime.InteropServices;

///<summary>
///Delegates providing the function signatures for any user supplied routines
///</summary>
namespace MELTEREN.FenreRix.NLSolvers
{
	/// <summary>
	///Function evaluation to find fvec = f(x)
	///</summary>
	/// <param name="nVar">the number of variables in x</param>
	/// <param name="nFuncs">the number of equations in f(x)</param>
	/// <param name="x">the vector of variables, double[nFunc]</param>
	/// <param name="fvec">the ouput vector, length nFunc</param>
    public delegate NLSCompResult FEvaluation(int nVar, int nFuncs, double[] x, double [] fvec);

	///<summary>
	///Finite difference jacobian computation
	/// Arguments:
	/// 	nVar: number of variables
	/// 	nFunc: number of functions
	/// 	x: reference location for the fd jacobian
	/// 	epsFuncEval: the effective zero for this function evaluation
	/// 	fvec: the value of the function at 'x' computed previously
	/// 	Feval: the function FEvaluation which can compute the function at 'x'
	/// 	fdjac: the output finite difference jacobian.
	///</summary>
	public delegate NLSCompResult FDJacobian(int nVar, int nFuncs, double[] x, 
		double epsFuncEval, double[] fvec, FEvaluation Feval, double[,] fdjac);

  	/// <summary>
  	/// Cdecl pointer callback for native reverse-communication loops. The pointers must stay pinned
  	/// while the native side can use them.
  	/// </summary>
  	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal unsafe delegate void RCIDelegate(int* p0, int* p1, 
		 	double* p2, double* p3);
}
