using System;

namespace MELTEREN.FenreRix
{
	/// <summary>
	/// Enum for the different types of finite difference approximations.
	/// </summary>
	public enum DifferentiationType
	{
		/// <summary>
		/// Each value has an explicit number because callers may pass it across as an integer.
		/// </summary>
		ForwardDifference = 0,
		CentralDifference
	}

	/// <summary>
	/// Describes the returned values of the various attempts to solve problems through
	/// the nonlinear solvers.
	/// </summary>

	public enum NLSCompResult
	{
		LibraryInitFailed = 9,
		UserTerminated = 8,
		EvaluationFailure = 7,
		/// <summary>
		/// Codes are explicit and out of declaration order. Keep the numbers stable, since anything
		/// that compares raw codes depends on them.
		/// </summary>
		Success = 0,
		IterationExceeded = 3,
		SingularJacobian = 6,
		PrecisionProblems = 5,
		InvalidArguments = 4,
		Failure = 2,
		Uninitialized = 1,
		/// <summary>
		/// Other names callers give the codes above: success, running out of iterations, a failed
		/// user evaluation, a stop asked for by the user, a general failure.
		/// </summary>
		Sucess = Success, Complete = Success, RegularReturn = Success, OptimalTolF = Success,
		NormalTerminationOnIteration = Success, BasicDone = Success, SolutionConverged = Success,
		MaxIterations = IterationExceeded, FcnUserEvalFailure = EvaluationFailure,
		UserCancelled = UserTerminated, UserDemandsStop = UserTerminated, UserRequestedExit = UserTerminated,
		Error = Failure,
		/// <summary>
		/// Codes callers use that have no counterpart above.
		/// </summary>
		ExternalError = 10, DangerNaNsEncountered = 11, ExecutionFailed = 12, ExecutionStopped = 13,
		FunctionException = 14, OperationIllegal = 15, BreakDownNonFatal = 16, OtherError = 17
	}
}
