using System.Runtime.InteropServices; // DllImport

namespace MELTEREN.FenreRix
{
	/// <summary>
	/// Interface for scalar tester.
	/// </summary>
	/// <remarks>
	/// Return true if the test succeeds, otherwise false.
	/// </remarks>
	public interface IScalarTester
	{
		/// <summary>
		/// Marshals the return as a single byte, so an unmanaged implementation must return a
		/// 1-byte boolean, not a 4-byte BOOL.
		/// </summary>
		[return: MarshalAs (UnmanagedType.U1)]
		bool IsIt (double x);
	}
}
