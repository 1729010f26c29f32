// Stands in for the C++/CLI runtime start-up support (LanguageSupport, Progress, ThisModule, gcroot)
// and the Win32/CBLAS types that 003's global Module1 names. The start-up glue that uses them is never
// run under Mono; these plain declarations let it compile. Linked into MELTEREN.FenreRix.
using System;

namespace h
{
    internal struct LanguageSupport { internal int handle; }
    internal struct ThisModule { }
    internal struct Progress
    {
        internal enum State { Normal, Started, Completed }
    }
}

internal struct o { internal int handle; }

internal struct _EXCEPTION_POINTERS { internal IntPtr ExceptionRecord; internal IntPtr ContextRecord; }

/// <summary>CBLAS storage order (cblas.h).</summary>
internal enum CBLAS_ORDER { CblasRowMajor = 101, CblasColMajor = 102 }

/// <summary>CBLAS transpose flag (cblas.h).</summary>
internal enum CBLAS_TRANSPOSE { CblasNoTrans = 111, CblasTrans = 112, CblasConjTrans = 113 }

internal enum __enative_startup_state { __uninitialized, __initializing, __initialized }

internal partial class Module1
{
    internal static int __native_dllmain_reason = -1;
    internal static int __native_vcclrit_reason = -1;
    internal static __enative_startup_state __native_startup_state;
    internal static bool bu, bv, bw, ch;
    internal static int bz;
    internal unsafe static delegate*<void>* cm, cn;
    internal static uint cl;
    private static object lockObject;

    internal static bool si() { return false; }
    internal static bool sj() { return false; }
    internal static void sm() { }
    internal unsafe static void ta(h.LanguageSupport* a) { }
    internal static void td() { }
    internal static void tq(object value) { lockObject = value; }
    internal static object tr() { return lockObject; }
    internal static void ts() { lockObject = null; }
    internal static void _app_exit_callback() { }
    internal static void _exit_callback() { }
}
