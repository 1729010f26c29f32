using System;

namespace MELTEREN.FenreRix.NLSolvers
{
	/// <summary>
	/// This class is for calculating the jacobian of a function.
	/// i.e. Evaluates fvec and fdJac.
	/// </summary>
	public class  Differentiation
	{
		#region class members
		private DifferentiationType mDiffType;
		#endregion

		#region public methods
		
		public Differentiation()
		{
			mDiffType = DifferentiationType.ForwardDifference;
		}

		public void SetDifferentiationType(DifferentiationType diffType)
		{
			mDiffType = diffType;
		}

		public DifferentiationType GetDifferentiationType()
		{
			return mDiffType;
		}
		

		//
		// The functions on the next few comments are to combine the evaluations and Jacobian calculation of the system.
		//
		// There are 3 cases:
		//  - nVar < nFunc.
		//  - nVar == nFunc.
		//  - nfuns = nFunc.
		//
		// 1) The first case is resolved by calling funcEval.
		// 2) The second case is resolved by calling funcEval and then jacobian.
		// 3) The 3rd one, as 2) but calling jacobian with userProvidedFdJac.
		//


		/// <summary>
		/// Calculates the approximate forward-difference of funcEval.
		/// for HYBRJ in HYBRJ, fcn the name of the function to evaluate by the user, and fdJac the result
		/// of jacobian. i.e. fdJac is nFunc by nVar, nFunc >= nVar.
		/// -- nVar positive integer input variable.
		/// -- nFunc integer input. The number of rows of fdJac and to set fvec
		/// -- x[nVar] real input array - the points where the function is evaluated
		/// -- fvec[nFunc] real input array - set to funcEval of x.
		/// -- host pointer (function pointer to the evaluation method).
		/// -- fdJac real output array - the Jacobian, i.e. The values of the partial derivatives
		///    of funcs wrt to the variables of fvec.
		///    (rows = number of equations, columns = variables).
		/// 
		/// FDJAC - REAL*8 output NFUNCS BY N array. FDJAC contains the approximation
		///	to the Jacobian matrix, for funcs calculated at
		/// X. or in more detail, it is the jacobian="J(X)"
		/// of the set of funcs F(X) = (f1(X1, X2, ...XN)
		///                             f2(X1, X2, ..,XN)
		///	                            fDim(X1, X2, ..., xN))
		/// Therefore, FDJAC = | df1/dx1, df1/dx2, df1/dx3, .......,df1/dxDim, |
		///					   | dfDim/dx1, dfDim/dx2, dfDim/dx3, dfDimdxDim |
		/// Where x1 -> xN are the variables or value of the array X.
		/// Where each actual value of X is X[0], X[1], .... X[N-1].
		/// Where each of the vectors x above is defined as the array X.
		///
		/// In this context fdJac will always be a square matrix, and funcs will always be equal to
		/// the number of variables. Thus funcs will also = N.
		/// The function funcEval is where the equations and their
		/// relationships to the variables are defined. These
		/// equations are defined as [(f(xi)), i = 1...Dim].
		///
		/// NOTE: These equations take one parameter, e.g xi = X and are
		/// functions with one input parameter, corressponding to the
		/// array of variables. The f(xi) are also known as f1(x1),f2(x2), etc..
		/// For example, in funcEval you evaluate fi(xi) at X, writing out, in C Code, the equations
		/// and returning the vector of results where fvec[0] == f0(X[0],X[1],....X[N-1])
		/// fvec[1] == f1(X[0],X[1],.....X[N-1]),...,fvec[funcs-1]==fDim(X[0],...X[N-1]).
		/// The order of the results is important - it must be written to correspond to the vectors
		/// xi. In other words, f1(x1), f2(x2), fDim(xDim). You must write the equations properly
		/// according to their derivatives corresponding to xi.
		///
		/// Alternatively, you can always check the Jacobian by viewing the displayed matrix fdjac
		/// and confirming that df1/dx = dfdX(i) for i < DIM for the corresponding (fi,Xi) pairs.
		/// </summary>
		/// <param name="nVar">
		///     The number of variables or unknowns in the simultaneous equations
		///     Also, the number of equations in the system.
		/// </param>
		/// <param name="nFunds">The number of functions</param>
		/// <param name="x">The array of the points the functions are evaluated at.</param>
		/// <param name="epsFuncEval">An estimate of the error of the user function </param>
		/// <param name="fvec">The values of all functions for a given x.</param>
		/// <param name="funcEval">Function to evaluate the system (Function Defintion Delegate for functions wrt to fvec).</param>
		/// <param name="fdjac">The result: Compute's the jacobian or   for wrt x</param>
		/// <returns></returns>
		public NLSCompResult Jacobian(int nVar, int nFunds, double[] x, double epsFuncEval, double[] fvec,
			FEvaluation funcEval, double[,] fdjac)
		{

			double epsilon = Machine.MACHEPS();
			
			// The step size scales with the square root of the function noise, floored at machine
			// epsilon; for epsFuncEval = 1e-8, sqrtEps is 1e-4 and x = 2 gives a step of 2e-4.
			double sqrtEps = System.Math.Sqrt(System.Math.Max(epsFuncEval, epsilon));
			
			double[] evalFvec = new double[nFunds];

			for (int idx1 = 0; idx1 < nVar; idx1++)
			{
				double tempsave = x[idx1];

				double delh;

				delh = System.Math.Abs(x[idx1]) * sqrtEps;

				// A zero coordinate would give a zero step, so the absolute sqrtEps is used
				// instead.
				if (delh == 0.0)
				{ 
					// if x[j] == 0.0
					delh = sqrtEps;
				}

                                // x is changed in place and must be restored before the next
                                // column; on Failure the method returns at once and x[idx1] keeps
                                // the perturbed value.
                                x[idx1] = delh + tempsave;
				if (funcEval(nVar, nFunds, x, evalFvec) == NLSCompResult.Failure)
				{
					return NLSCompResult.Failure;
				}

				x[idx1] = tempsave;

				// fvec must already hold f(x) at the unperturbed point; each column j is (f(x + h
				// e_j) - f(x)) / h.
				for (int f = 0; f < nFunds; f++)
				{
					// Calculate the jacobian matrix.
					fdjac[f, idx1] = (evalFvec[f] - fvec[f]) / delh;

				}
			}

			return NLSCompResult.Success;

			
		}


		/// <summary>
		/// Calculates the approximate forward-difference of funcEval.
		/// for HYBRJ in HYBRJ, fcn the name of the function to evaluate by the user, and fdJac the result
		/// of jacobian. i.e. fdJac is nFunc by nVar, nFunc >= nVar.
		/// -- nVar positive integer input variable.
		/// -- nFuncs integer input. The number of rows of fdJac and to set fvec. nFunc == nVar
		/// -- x[nVar] real input array - the points where the function is evaluated
		/// -- fvec[nVar] real input array - set to funcEval of x.
		/// -- host pointer (function pointer to the evaluation method).
		/// -- fdJac real output array - the Jacobian, i.e. The values of the partial derivatives
		///    of funcs wrt to the variables of fvec.
		///    (rows = number of equations, columns = variables).
		/// 
		/// FDJAC - REAL*8 output NFUNCS BY N array. FDJAC contains the approximation
		///	to the Jacobian matrix, for funcs calculated at
		/// X. or in more detail, it is the jacobian="J(X)"
		/// of the set of funcs F(X) = (f1(X1, X2, ...XN)
		///                             f2(X1, X2, ..,XN)
		///	                            fDim(X1, X2, ..., xN))
		/// Therefore, FDJAC = | df1/dx1, df1/dx2, df1/dx3, .......,df1/dxDim, |
		///					   | dfDim/dx1, dfDim/dx2, dfDim/dx3, dfDimdxDim |
		/// Where x1 -> xN are the variables or value of the array X.
		/// Where each actual value of X is X[0], X[1], .... X[N-1].
		/// Where each of the vectors x above is defined as the array X.
		///
		/// In this context fdJac will always be a square matrix, and funcs will always be equal to
		/// the number of variables. Thus funcs will also = N.
		/// The function funcEval is where the equations and their
		/// relationships to the variables are defined. These
		/// equations are defined as [(f(xi)), i = 1...Dim].
		///
		/// NOTE: These equations take one parameter, e.g xi = X and are
		/// functions with one input parameter, corressponding to the
		/// array of variables. The f(xi) are also known as f1(x1),f2(x2), etc..
		/// For example, in funcEval you evaluate fi(xi) at X, writing out, in C Code, the equations
		/// and returning the vector of results where fvec[0] == f0(X[0],X[1],....X[N-1])
		/// fvec[1] == f1(X[0],X[1],.....X[N-1]),...,fvec[funcs-1]==fDim(X[0],...X[N-1]).
		/// The order of the results is important - it must be written to correspond to the vectors
		/// xi. In other words, f1(x1), f2(x2), fDim(xDim). You must write the equations properly
		/// according to their derivatives corresponding to xi.
		///
		/// Alternatively, you can always check the Jacobian by viewing the displayed matrix fdjac
		/// and confirming that df1/dx = dfdX(i) for i < DIM for the corresponding (fi,Xi) pairs.
		/// </summary>
		/// <param name="nVar">
		///     The number of variables or unknowns in the simultaneous equations
		///     In this case the number of functions.
		/// </param>
		/// <param name="x">The array of the points the functions are evaluated at.</param>
		/// <param name="epsFuncEval">An estimate of the error of the user function </param>
		/// <param name="fvec">The values of all functions for a given x.</param>
		/// <param name="funcEval">Function to evaluate the system (Function Defintion Delegate for functions wrt to fvec).</param>
		/// <param name="fdjac">The result: Compute's the jacobian or   for wrt x</param>
		/// <returns></returns>
		public NLSCompResult Jacobian(int nVar, double[] x, double epsFuncEval, double[] fvec,
			FEvaluation funcEval, double[,] fdjac)
		{

			double epsilon = Machine.MACHEPS();
			
			double sqrtEps = System.Math.Sqrt(System.Math.Max(epsFuncEval, epsilon));
			
			double[] evalFvec = new double[nVar];

			for (int idx1 = 0; idx1 < nVar; idx1++)
			{
				double tempsave = x[idx1];

				double delh;

				delh = System.Math.Abs(x[idx1]) * sqrtEps;

				if (delh == 0.0)
				{ 
					// if x[j] == 0.0
					delh = sqrtEps;
				}

				x[idx1] = delh + tempsave;
				// Square case: both counts passed to funcEval are nVar, so fvec and fdjac must
				// have at least nVar rows.
				if (funcEval(nVar, nVar, x, evalFvec) == NLSCompResult.Failure)
				{
					return NLSCompResult.Failure;
				}

				x[idx1] = tempsave;

				for (int f = 0; f < nVar; f++)
				{
					// Calculate the jacobian matrix.
					fdjac[f, idx1] = (evalFvec[f] - fvec[f]) / delh;

				}
			}

			return NLSCompResult.Success;
		}
		
		/// <summary>
		/// Evaluates f at x into fvec, then fills fdjac by forward differences using a fixed noise
		/// estimate of 1e-11.
		/// </summary>
		public NLSCompResult CombineEvalJacobian(int nVar, int nFunc, double[] x, double[] fvec, double[,] fdjac, FEvaluation funcEval)
		{
			double[] evalFvec = new double[fvec.Length];

			// 1st evaluate funcEval. Fail if return code is FAILURE (no exception is thrown.
			if (funcEval(nVar, nFunc, x, evalFvec) == NLSCompResult.Failure)
			{
				return NLSCompResult.Failure;
			}

			// Copy the result to fvec array.
			Array.Copy(evalFvec, fvec, evalFvec.Length);

			// 2nd calculate jacobian.
			return (Jacobian(nVar, nFunc, x, 1.0E-11, evalFvec, funcEval, fdjac)==NLSCompResult.Success? NLSCompResult.Success: NLSCompResult.Failure);
		}

		public NLSCompResult CombineEvalJacobian(int nVar, double[] x, double[] fvec, double[,] fdjac, FEvaluation funcEval)
		{
			double[] evalFvec = new double[fvec.Length];

			// 1st evaluate funcEval. Fail if return code is FAILURE (no exception is thrown.
			if (funcEval(nVar, nVar, x, evalFvec) == NLSCompResult.Failure)
			{
				return NLSCompResult.Failure;
			}

			// Copy the result to fvec array.
			Array.Copy(evalFvec, fvec, evalFvec.Length);

			// 2nd calculate jacobian.
			return (Jacobian(nVar, nVar, x, 1.0E-11, evalFvec, funcEval, fdjac)==NLSCompResult.Success? NLSCompResult.Success: NLSCompResult.Failure);
		}
		
	
		/// <summary>
		/// Like CombineEvalJacobian, but the Jacobian comes from the caller-supplied fdjacEval,
		/// which receives the fresh function values.
		/// </summary>
		public NLSCompResult CombineUserEvalJacobian(int nVar, int nFunc, double[] x, double[] fvec, double[,] fdjac, FEvaluation funcEval, FDJacobian fdjacEval)
		{
			double[] evalFvec = new double[fvec.Length];

			// 1st evaluate funcEval. Fail if return code is FAILURE (no exception is thrown.
			if (funcEval(nVar, nFunc, x, evalFvec) == NLSCompResult.Failure)
			{
				return NLSCompResult.Failure;
			}

			// Copy the result to fvec array.
			Array.Copy(evalFvec, fvec, evalFvec.Length);

			// 2nd calculate jacobian.
			return (fdjacEval(nVar, nFunc, x, 1.0E-11, evalFvec, funcEval, fdjac) == NLSCompResult.Success? NLSCompResult.Success: NLSCompResult.Failure);
		}
		
		public NLSCompResult CombineUserEvalJacobian(int nVar, double[] x, double[] fvec, double[,] fdjac, FEvaluation funcEval, FDJacobian fdjacEval)
		{
			double[] evalFvec = new double[fvec.Length];

			// 1st evaluate funcEval. Fail if return code is FAILURE (no exception is thrown.
			if (funcEval(nVar, nVar, x, evalFvec) == NLSCompResult.Failure)
			{
				return NLSCompResult.Failure;
			}

			// Copy the result to fvec array.
			Array.Copy(evalFvec, fvec, evalFvec.Length);

			// 2nd calculate jacobian.
			return (fdjacEval(nVar, nVar, x, 1.0E-11, evalFvec, funcEval, fdjac) == NLSCompResult.Success? NLSCompResult.Success: NLSCompResult.Failure);
		}
		#endregion
	}

}
