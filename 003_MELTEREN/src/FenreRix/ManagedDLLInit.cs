/*
 * Reports an initialization flag that starts false and that no method here changes, and offers
 * initialize and terminate calls that do no work and return 1.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace MELTEREN.FenreRix
{
    public class ManagedDLLInit
    {
        static bool isInitialized = false;
        /// <summary>
        /// U1 marshals the result as a one-byte boolean for native callers.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public static bool IsDLLInitialized()
        {
            return isInitialized;
        }

        [SuppressMessage("Microsoft.Portability", "CA1901:PInvokeDeclarationsShouldBePortable", MessageId = "3")]
        public static int DLLInitialize()
        {
            /*no initialization is required for the managed DLL*/
            return 1;
        }
        public static int DLLTerminate()
        {
            return 1;
        }
    }
}
