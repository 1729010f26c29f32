// Stands in for the C++/CLI runtime start-up support (LanguageSupport, Progress, ThisModule, gcroot)
// and the Win32/native types that 004's Module1 pieces name (HINSTANCE__, _EXCEPTION_POINTERS,
// the native CXProperties class passed as an unused this pointer). The start-up glue that uses them
// is never run under Mono; these plain declarations let it compile. Linked into MELTEREN.Fluids.
using System;

namespace d
{
    internal struct LanguageSupport { internal int handle; }
    internal struct ThisModule { }
    internal struct Progress
    {
        internal enum State { Uninitialized, Initializing, Initialized, Failed }
    }
}

internal struct g { internal int handle; }

internal struct _EXCEPTION_POINTERS { internal IntPtr ExceptionRecord; internal IntPtr ContextRecord; }

internal struct HINSTANCE__ { internal int unused; }

internal struct CXProperties { }
