/*
 * Holds three kinds of code in one static class: startup and shutdown support for a module that
 * mixes native and managed code, native entry points into the C runtime and the MKL BLAS, LAPACK,
 * vector-math and solver libraries, and numerical routines written here. Loading stores a failure
 * message in a GCHandle kept in the first int of a caller's block before its stages run, so a
 * caught failure reports the text of the last stage reached. LoadModule raises the shared counter
 * bz, and CleanupFailedLoad or OnDomainUnload lowers it, each calling td() when its own decrement
 * reaches zero; a second counter tracks references to a lock object. The least-squares helpers
 * take Fortran-style pointer arguments, shift their arrays back by one to index from 1, and keep
 * many intermediate values in class-level members rather than locals.
 */
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;
using System.Security;
using System.Threading;

internal partial class Module1
{
    /// <summary>
    /// Set to 1 by the first OnDomainUnload call through Interlocked.Exchange, so later unload
    /// events skip the cleanup until ClearDomainUnloadStarted puts it back to 0.
    /// FixedAddressValueType keeps each of these statics at one address for its whole lifetime.
    /// </summary>
    [FixedAddressValueType]
    internal static int domainUnloadStarted;
    /// <summary>
    /// The four Reset methods each write h.Progress.State.Normal back into one of the four
    /// phase-state fields.
    /// </summary>
    [FixedAddressValueType]
    internal static h.Progress.State firstPhaseState;
    [FixedAddressValueType]
    internal static bool moduleInitialized;
    [FixedAddressValueType]
    internal static h.Progress.State secondPhaseState;
    /// <summary>
    /// OnDomainUnload does nothing while this is 0, so the unload cleanup stays off until it is set
    /// nonzero; ClearDomainUnloadRegistration turns it off again.
    /// </summary>
    [FixedAddressValueType]
    internal static int domainUnloadRegistered;
    [FixedAddressValueType]
    internal static h.Progress.State thirdPhaseState;
    [FixedAddressValueType]
    internal static h.Progress.State fourthPhaseState;
    /// <summary>
    /// Capacity of the app-domain exit list in entries; _initatexit_app_domain sets it to 32 for a
    /// 128-byte block, which gives 4 bytes per entry.
    /// </summary>
    [FixedAddressValueType]
    internal static uint __exit_list_size_app_domain;
    /// <summary>
    /// Begin and end of the app-domain exit list, both holding the value returned by
    /// _encode_pointer rather than the raw block address; they start out equal.
    /// </summary>
    [FixedAddressValueType]
    internal unsafe static delegate*<void>* __onexitbegin_app_domain;
    [FixedAddressValueType]
    internal unsafe static delegate*<void>* __onexitend_app_domain;
    /// <summary>
    /// Raw GCHandle value for the lock object, or null when none is recorded. GetLockHandle turns
    /// it back into a boxed GCHandle, and SetLockObject and AddLockReference clear it to 0 before
    /// calling tq.
    /// </summary>
    [FixedAddressValueType]
    internal unsafe static void* lockHandle;
    /// <summary>
    /// AddLockReference resets this to 0 whenever it creates a new lock object and then increments
    /// it; both release methods call ts() when a decrement lands exactly on 0.
    /// </summary>
    [FixedAddressValueType]
    internal static int lockReferenceCount;

    /// <summary>
    /// Declared Unmanaged with no DllImport, so the body is native code and no DLL lookup happens;
    /// __security_init_cookie below is declared the same way.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    public unsafe extern static void* _getFiberPtrId();

    /// <summary>
    /// The imports below suppress the code-access-security stack walk on each call and ask the
    /// marshaller to capture the Win32 last-error value, which Marshal.GetLastWin32Error can read
    /// right after the call.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void _amsg_exit(int p0);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    public extern static void __security_init_cookie();

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("KERNEL32.dll", SetLastError = true, CallingConvention = CallingConvention.StdCall)]
    public extern static void Sleep(uint p0);

    /// <summary>
    /// Two overloads of va share one entry point name; LoadModule's handlers always pass two
    /// arguments, including a literal null, so they bind to the (string, Exception) form.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MSVCR110_CLR0400.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void va(string p0, Exception p1);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MSVCR110_CLR0400.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void va(string p0);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MSVCR110_CLR0400.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void vb();
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MSVCR110_CLR0400.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void vc(Exception p0, Exception p1);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MSVCR110_CLR0400.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void vd(EventHandler p0);
    /// <summary>
    /// OnProcessExit calls this only while ch is set and sets the startup state to __uninitialized
    /// right after it.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void _cexit();

    /// <summary>
    /// _initatexit_m and _initatexit_app_domain store what this returns, not the raw block address,
    /// in their exit-list fields.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("__utilLibProcessors__.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void* _encode_pointer(void* p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("__utilLibProcessors__.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void* _decode_pointer(void* p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void* _encoded_null();

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int __FrameUnwindFilter(_EXCEPTION_POINTERS* p0);

    /// <summary>
    /// MKL CBLAS matrix-vector product y = alpha·op(A)·x + beta·y: p0 picks row- or column-major
    /// layout, p1 the transpose, p2 and p3 the rows and columns, p6 the leading dimension of A, p8
    /// and p11 the strides of x and y.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void cblas_dgemv(CBLAS_ORDER p0, CBLAS_TRANSPOSE p1, int p2, int p3, double p4, double* p5, int p6, double* p7, int p8, double p9, double* p10, int p11);

    /// <summary>
    /// Dot product of p0 elements of two strided vectors; each array needs at least 1 + (p0 −
    /// 1)·stride entries.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static double cblas_ddot(int p0, double* p1, int p2, double* p3, int p4);

    /// <summary>
    /// C = alpha·op(A)·op(B) + beta·C with p3, p4, p5 as the M, N and K sizes and p8, p10, p13 as
    /// the leading dimensions of A, B and C.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void cblas_dgemm(CBLAS_ORDER p0, CBLAS_TRANSPOSE p1, CBLAS_TRANSPOSE p2, int p3, int p4, int p5, double p6, double* p7, int p8, double* p9, int p10, double p11, double* p12, int p13);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void cblas_daxpy(int p0, double p1, double* p2, int p3, double* p4, int p5);

    /// <summary>
    /// cblas_idamin and cblas_idamax return the position of the smallest or largest absolute value,
    /// counted from 0 in the CBLAS interface.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static uint cblas_idamin(int p0, double* p1, int p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static uint cblas_idamax(int p0, double* p1, int p2);

    /// <summary>
    /// DGETRS and the other upper-case LAPACK routines take every argument by pointer, Fortran
    /// style, with one-character options as sbyte* and matrices in column-major order; the last
    /// int* receives the status, where 0 means success and a negative value marks an invalid
    /// argument.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGETRS(sbyte* p0, int* p1, int* p2, double* p3, int* p4, int* p5, double* p6, int* p7, int* p8);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGELSD(int* p0, int* p1, int* p2, double* p3, int* p4, double* p5, int* p6, double* p7, double* p8, int* p9, double* p10, int* p11, int* p12, int* p13);

    /// <summary>
    /// Unlike the Fortran-style routines, LAPACKE_dgels takes sizes and options by value, with the
    /// layout in p0 and the transpose option in p1, and returns the status instead of writing it
    /// through a pointer.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int LAPACKE_dgels(int p0, sbyte p1, int p2, int p3, int p4, double* p5, int p6, double* p7, int p8);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGELSS(int* p0, int* p1, int* p2, double* p3, int* p4, double* p5, int* p6, double* p7, double* p8, int* p9, double* p10, int* p11, int* p12);

    /// <summary>
    /// On return the upper triangle of A holds R, and the part below the diagonal together with tau
    /// in p4 holds the reflectors; a call with lwork = −1 only reports the best workspace size in
    /// work[0].
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGEQRF(int* p0, int* p1, double* p2, int* p3, double* p4, double* p5, int* p6, int* p7);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void __CxxUnregisterExceptionObject(void* p0, int p1);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static int __CxxQueryExceptionSize();

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int __CxxDetectRethrow(void* p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int __CxxRegisterExceptionObject(void* p0, void* p1);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int __CxxExceptionFilter(void* p0, void* p1, int p2, void* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DORGQR(int* p0, int* p1, int* p2, double* p3, int* p4, double* p5, double* p6, int* p7, int* p8);

    /// <summary>
    /// QR with column pivoting; p4 receives the 1-based column permutation, the same convention
    /// QrSolve uses for ipvt.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGEQP3(int* p0, int* p1, double* p2, int* p3, int* p4, double* p5, double* p6, int* p7, int* p8);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGETRI(int* p0, double* p1, int* p2, int* p3, double* p4, int* p5, int* p6);

    /// <summary>
    /// The pivot array p4 filled here is what DGETRS and DGETRI take as ipiv, so the factored
    /// matrix and its pivots must be passed on unchanged.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGETRF(int* p0, int* p1, double* p2, int* p3, int* p4, int* p5);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DGESVD(sbyte* p0, sbyte* p1, int* p2, int* p3, double* p4, int* p5, double* p6, double* p7, int* p8, double* p9, int* p10, double* p11, int* p12, int* p13);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void DPOTRF(sbyte* p0, int* p1, double* p2, int* p3, int* p4);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void delete(void* p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static double cblas_dnrm2(int p0, double* p1, int p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void* @new(uint p0);

    /// <summary>
    /// The dtrnlsp functions form one reverse-communication sequence on the handle in p0:
    /// dtrnlsp_init, then dtrnlsp_check, then repeated dtrnlsp_solve calls whose request code in p3
    /// tells the caller to evaluate the function or the Jacobian, then dtrnlsp_get for the results
    /// and dtrnlsp_delete to release the handle.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlsp_delete(void** p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlsp_get(void** p0, int* p1, int* p2, double* p3, double* p4);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlsp_solve(void** p0, double* p1, double* p2, int* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlsp_check(void** p0, int* p1, int* p2, double* p3, double* p4, double* p5, int* p6);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlsp_init(void** p0, int* p1, int* p2, double* p3, double* p4, int* p5, int* p6, double* p7);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("mkl_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void MKL_Get_Version_String(sbyte* p0, int p1);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void free(void* p0);

    /// <summary>
    /// The dtrnlspbc variants follow the same sequence with bounds: dtrnlspbc_init takes two extra
    /// double arrays, the lower and upper limits for x, before the stopping criteria.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlspbc_delete(void** p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlspbc_get(void** p0, int* p1, int* p2, double* p3, double* p4);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlspbc_solve(void** p0, double* p1, double* p2, int* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlspbc_check(void** p0, int* p1, int* p2, double* p3, double* p4, double* p5, double* p6, double* p7, int* p8);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static void MKL_Free_Buffers();

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int dtrnlspbc_init(void** p0, int* p1, int* p2, double* p3, double* p4, double* p5, double* p6, int* p7, int* p8, double* p9);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("msvcr110.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void* malloc(uint p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("__utilLibCrt__.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static double sqrt(double p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("__utilLibCrt__.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static double fabs(double p0);

    /// <summary>
    /// MKL vector-math routines: each applies its operation element by element to p0 entries of the
    /// input array or arrays and writes to the last array; vdPowx raises every element to the
    /// single scalar power p2.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdTan(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdSin(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdCos(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdLog10(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdLn(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdExp(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdPowx(int p0, double* p1, double p2, double* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdPow(int p0, double* p1, double* p2, double* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdInvCbrt(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdCbrt(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdInvSqrt(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdSqrt(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdDiv(int p0, double* p1, double* p2, double* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_rt", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static void vdInv(int p0, double* p1, double* p2);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("__utilLibCrt__.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public extern static double log10(double p0);

    /// <summary>
    /// djacobi_init, djacobi_solve and djacobi_delete use the same handle-based
    /// reverse-communication sequence to build a Jacobian numerically, asking the caller for
    /// function values at shifted points.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int djacobi_delete(void** p0);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int djacobi_solve(void** p0, double* p1, double* p2, int* p3);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [DllImport("MKL_RT", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
    public unsafe extern static int djacobi_init(void** p0, int* p1, int* p2, double* p3, double* p4, double* p5);

    /// <summary>
    /// uint.MaxValue in __native_dllmain_reason counts as no reason recorded; the two checks below
    /// test for the values 1 and 0.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool HasDllMainReason()
    {
        return (uint)__native_dllmain_reason != uint.MaxValue;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsDllMainAttach()
    {
        return (uint)__native_dllmain_reason == 1;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsDllMainDetach()
    {
        return (uint)__native_dllmain_reason == 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool HasVcclritReason()
    {
        return (uint)__native_vcclrit_reason != uint.MaxValue;
    }

    /// <summary>
    /// True when no DllMain reason is recorded, when a vcclrit reason is recorded, or when the
    /// reason is anything but 1 or 0. Reason 1 with no vcclrit reason gives false; reason 2 gives
    /// true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsOutsideAttachOrDetach()
    {
        return (uint)__native_dllmain_reason == uint.MaxValue || (uint)__native_vcclrit_reason != uint.MaxValue || ((uint)__native_dllmain_reason != 1 && (uint)__native_dllmain_reason != 0);
    }

    /// <summary>
    /// Returns 0 for every cookie; the GC.KeepAlive call on a boxed constant does not affect the
    /// result.
    /// </summary>
    internal unsafe static int KeepAliveCallback(void* cookie)
    {
        GC.KeepAlive(int.MaxValue);
        return 0;
    }

    /// <summary>
    /// &amp;&amp; binds tighter than ||, so this reads (si() &amp;&amp; !bu) || (sj() &amp;&amp;
    /// !bw &amp;&amp; state == __uninitialized); OnProcessExit clears bu and bw and, when ch is
    /// set, resets the state, which lets either branch become true again.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool NeedsInitialization()
    {
        return si() && !bu || sj() && !bw && __native_startup_state == __enative_startup_state.__uninitialized;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsStartupFlagSet()
    {
        return bv;
    }

    /// <summary>
    /// Each Clear and Reset method below writes one field only; none touches bz or
    /// lockReferenceCount, so those counts have to be balanced through their own methods.
    /// </summary>
    internal static void ClearDomainUnloadRegistration()
    {
        domainUnloadRegistered = 0;
    }

    internal static void ClearDomainUnloadStarted()
    {
        domainUnloadStarted = 0;
    }

    internal static void ClearModuleInitialized()
    {
        moduleInitialized = false;
    }

    internal static void ResetThirdPhase()
    {
        thirdPhaseState = h.Progress.State.Normal;
    }

    internal static void ResetSecondPhase()
    {
        secondPhaseState = h.Progress.State.Normal;
    }

    internal static void ResetFourthPhase()
    {
        fourthPhaseState = h.Progress.State.Normal;
    }

    internal static void ResetFirstPhase()
    {
        firstPhaseState = h.Progress.State.Normal;
    }

    /// <summary>
    /// Stores the message first and then calls sm(); a later GetHandleMessage on the same block
    /// returns this text until another message replaces it.
    /// </summary>
    internal unsafe static void ReportDefaultDomainFailure(h.LanguageSupport* a)
    {
        SetHandleMessage((o*)a, "The C++ module failed to load while attempting to initialize the default appdomain.\n");
        sm();
    }

    [DebuggerStepThrough]
    internal unsafe static void RegisterDomainUnload(h.LanguageSupport* a)
    {
        // Same pattern: the message is in place before OnDomainUnload is passed to vd.
        SetHandleMessage((o*)a, "The C++ module failed to load during registration for the unload events.\n");
        vd(OnDomainUnload);
    }

    /// <summary>
    /// CleanupFailedLoad goes through this wrapper, while OnDomainUnload calls _app_exit_callback
    /// directly.
    /// </summary>
    internal static void RunAppExitCallbacks()
    {
        _app_exit_callback();
    }

    /// <summary>
    /// _exit_callback runs first, then bu is cleared. _cexit runs only while ch is set, and only
    /// then are the startup state reset to __uninitialized and ch cleared, so a second call skips
    /// _cexit. bw is cleared last, and 0 is returned whatever happened.
    /// </summary>
    internal unsafe static int OnProcessExit(void* cookie)
    {
        _exit_callback();
        bu = false;
        if (ch)
        {
            _cexit();
            __native_startup_state = __enative_startup_state.__uninitialized;
            ch = false;
        }
        bw = false;
        return 0;
    }

    /// <summary>
    /// PrePrepareMethod and the reliability contract ask the runtime to prepare this handler ahead
    /// of time so it can run inside constrained execution during unload.
    /// </summary>
    [PrePrepareMethod]
    [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    internal static void OnDomainUnload(object source, EventArgs arguments)
    {
        // Both conditions must hold: registration is on, and this call's Exchange saw 0. A second
        // unload event finds domainUnloadStarted at 1 and does nothing, so bz is decremented at
        // most once until the flag is cleared.
        if (domainUnloadRegistered != 0 && Interlocked.Exchange(ref domainUnloadStarted, 1) == 0)
        {
            // The decrement result is captured before the callbacks run, and td() follows them
            // only when this decrement took bz to zero: a count of 1 becomes 0 and td() runs, a
            // count of 2 becomes 1 and it does not.
            bool lastReference = Interlocked.Decrement(ref bz) == 0;
            _app_exit_callback();
            if (lastReference)
            {
                td();
            }
        }
    }

    [DebuggerStepThrough]
    [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    internal unsafe static void CleanupFailedLoad(h.LanguageSupport* a, Exception innerException)
    {
        try
        {
            bool lastReference = Interlocked.Decrement(ref bz) == 0;
            RunAppExitCallbacks();
            if (lastReference)
            {
                td();
            }
        }
        catch (Exception ex)
        {
            vc(innerException, ex);
        }
        catch
        {
            // No Exception object exists in this handler, so null stands in for the cleanup
            // failure.
            vc(innerException, null);
        }
    }

    [DebuggerStepThrough]
    [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    internal unsafe static void LoadModule(h.LanguageSupport* a)
    {
        bool flag = false;
        RuntimeHelpers.PrepareConstrainedRegions();
        try
        {
            SetHandleMessage((o*)a, "The C++ module failed to load.\n");
            RuntimeHelpers.PrepareConstrainedRegions();
            // The empty try with the work in finally keeps the increment and flag = true from
            // being split by a thread abort, since finally blocks in a constrained region run to
            // completion; flag then tells the handlers whether there is an increment to undo.
            try
            {
            }
            finally
            {
                Interlocked.Increment(ref bz);
                flag = true;
            }
            ta(a);
        }
        catch (Exception ex)
        {
            // If SetHandleMessage failed before the increment, flag is still false and bz is left
            // alone.
            if (flag)
            {
                CleanupFailedLoad(a, ex);
            }
            // GetHandleMessage returns whichever message was stored last in the handle.
            va(GetHandleMessage((o*)a), ex);
        }
        catch
        {
            if (flag)
            {
                CleanupFailedLoad(a, null);
            }
            va(GetHandleMessage((o*)a), null);
        }
    }

    /// <summary>
    /// Allocates the message handle inside a and returns the same pointer; ReleaseLanguageSupport
    /// must be called once afterwards to free it.
    /// </summary>
    internal unsafe static h.LanguageSupport* InitLanguageSupport(h.LanguageSupport* a)
    {
        AllocateHandle((o*)a);
        return a;
    }

    internal unsafe static void ReleaseLanguageSupport(h.LanguageSupport* a)
    {
        FreeHandle((o*)a);
    }

    /// <summary>
    /// GCHandle.Alloc(null) creates a normal handle with no target; its value goes into the first
    /// int of the block so the other handle methods can rebuild the GCHandle from the same slot.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static o* AllocateHandle(o* a)
    {
        IntPtr nativeHandle = (IntPtr)GCHandle.Alloc(null);
        *(int*)a = (int)nativeHandle.ToPointer();
        return a;
    }

    /// <summary>
    /// Frees the handle and writes 0 back into the slot; converting that zero back to a GCHandle in
    /// SetHandleMessage or GetHandleMessage throws InvalidOperationException, so neither may be
    /// called on the block after this.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static void FreeHandle(o* a)
    {
        IntPtr nativeHandle = new IntPtr(*(int*)a);
        GCHandle gCHandle = (GCHandle)nativeHandle;
        gCHandle.Free();
        *(int*)a = 0;
    }

    /// <summary>
    /// Replaces the handle's target with the string and returns the same block pointer, so calls
    /// can be chained; the previous message is no longer reachable through the handle.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static o* SetHandleMessage(o* a, string t)
    {
        IntPtr nativeHandle = new IntPtr(*(int*)a);
        GCHandle gCHandle = (GCHandle)nativeHandle;
        gCHandle.Target = t;
        return a;
    }

    /// <summary>
    /// If no message was stored since AllocateHandle, the target is null and null is returned.
    /// </summary>
    internal unsafe static string GetHandleMessage(o* a)
    {
        IntPtr nativeHandle = new IntPtr(*(int*)a);
        GCHandle gCHandle = (GCHandle)nativeHandle;
        return (string)gCHandle.Target;
    }

    /// <summary>
    /// Returns the GCHandle boxed as ValueType, or null when lockHandle is null, so callers must
    /// test for null before unboxing.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static ValueType GetLockHandle()
    {
        if (lockHandle != null)
        {
            GCHandle gCHandle = GCHandle.FromIntPtr(new IntPtr(lockHandle));
            return gCHandle;
        }
        return null;
    }

    /// <summary>
    /// Clears lockHandle to 0 before passing the object to tq and leaves lockReferenceCount
    /// unchanged.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static void SetLockObject(object value)
    {
        lockHandle = (void*)0;
        tq(value);
    }

    [DebuggerStepThrough]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool HasLock()
    {
        return tr() != null;
    }

    /// <summary>
    /// A new object is created only when HasLock reports none, and the count is reset to 0 at that
    /// point so the increment makes it 1. Two calls with no lock give one new object and a count of
    /// 2.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static void AddLockReference()
    {
        if (!HasLock())
        {
            object value = new object();
            lockHandle = (void*)0;
            tq(value);
            lockReferenceCount = 0;
        }
        lockReferenceCount++;
    }

    /// <summary>
    /// ts() runs only when the decrement lands exactly on 0; starting from 0 the count goes to −1
    /// and ts() is not called.
    /// </summary>
    [DebuggerStepThrough]
    internal static void RemoveLockReference()
    {
        lockReferenceCount--;
        if (lockReferenceCount == 0)
        {
            ts();
        }
    }

    /// <summary>
    /// Enter and exit must be paired on the same thread and object: Monitor.Exit throws
    /// SynchronizationLockException when the caller does not hold the lock, and Monitor.Enter
    /// throws ArgumentNullException when tr() returns null.
    /// </summary>
    [DebuggerStepThrough]
    internal static void EnterLock()
    {
        Monitor.Enter(tr());
    }

    [DebuggerStepThrough]
    internal static void ExitLock()
    {
        Monitor.Exit(tr());
    }

    /// <summary>
    /// Checks HasLock first and returns false without blocking when there is no lock; otherwise it
    /// waits in Monitor.Enter like EnterLock and returns true.
    /// </summary>
    [DebuggerStepThrough]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool TryEnterLock()
    {
        bool result = false;
        if (HasLock())
        {
            Monitor.Enter(tr());
            result = true;
        }
        return result;
    }

    /// <summary>
    /// The result tells whether Monitor.Exit was called, to pair with TryEnterLock.
    /// </summary>
    [DebuggerStepThrough]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool TryExitLock()
    {
        bool result = false;
        if (HasLock())
        {
            Monitor.Exit(tr());
            result = true;
        }
        return result;
    }

    /// <summary>
    /// Adds a reference, creating the lock object if needed, and reports HasLock afterwards; both
    /// exit-list setup methods below act only when this returns true.
    /// </summary>
    [DebuggerStepThrough]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool AcquireLockReference()
    {
        AddLockReference();
        return HasLock();
    }

    [DebuggerStepThrough]
    internal static void ReleaseLockReference()
    {
        lockReferenceCount--;
        if (lockReferenceCount == 0)
        {
            ts();
        }
    }

    /// <summary>
    /// Sets up the module exit list once a lock reference is held: 128 bytes from AllocHGlobal
    /// split into 32 entries of 4 bytes. Returns 1 on success and 0 when no lock is reported;
    /// AllocHGlobal throws OutOfMemoryException rather than returning zero when allocation fails.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static int _initatexit_m()
    {
        bool flag = true;
        int result = 0;
        if (AcquireLockReference() == flag)
        {
            IntPtr intPtr = Marshal.AllocHGlobal(128);
            cm = (delegate*<void>*)_encode_pointer(intPtr.ToPointer());
            // cn starts equal to cm, and the block address is kept only in the form
            // _encode_pointer returned.
            cn = cm;
            cl = 32u;
            result = 1;
        }
        return result;
    }

    /// <summary>
    /// Same setup for the app-domain list, except that 1 is returned even when no lock reference
    /// was obtained and nothing was allocated.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static int _initatexit_app_domain()
    {
        bool flag = true;
        if (AcquireLockReference() == flag)
        {
            IntPtr intPtr = Marshal.AllocHGlobal(128);
            __onexitbegin_app_domain = (delegate*<void>*)_encode_pointer(intPtr.ToPointer());
            __onexitend_app_domain = __onexitbegin_app_domain;
            __exit_list_size_app_domain = 32u;
        }
        return 1;
    }

    [DebuggerStepThrough]
    internal static ModuleHandle GetThisModuleHandle()
    {
        return typeof(h.ThisModule).Module.ModuleHandle;
    }

    /// <summary>
    /// The pointer value passed in is treated as a metadata token: it is cast to int, resolved to a
    /// method handle in this module and replaced by that method's native entry point; a value that
    /// is not a method token of this module makes ResolveMethodHandle throw.
    /// </summary>
    [DebuggerStepThrough]
    internal unsafe static delegate*<void*> ResolveMethodPointer(delegate*<void*> methodToken)
    {
        IntPtr functionPointer = GetThisModuleHandle().ResolveMethodHandle((int)(void*)methodToken).GetFunctionPointer();
        return (delegate*<void*>)functionPointer.ToPointer();
    }

    /// <summary>
    /// Fills f from x in blocks of four: f0 = x0 + 10·x1, f1 = (x2 − x3) times the first constant,
    /// f2 = (x1 − 2·x2)², f3 = (x0 − x3)² times the second constant. For x = (3, −1, 0, 1) that
    /// gives −7, −2.2360679774998, 1 and 12.6491106406736.
    /// </summary>
    internal unsafe static void extendet_powell(int* m, int* n, double* x, double* f)
    {
        int group = 0;
        // Integer division drops a remainder, so with n = 6 only one block runs and f[4], f[5]
        // keep whatever they held.
        while (group < *n / 4)
        {
            int start = group * 4;
            f[start] = x[start + 1] * 10.0 + x[start];
            f[start + 1] = (x[start + 2] - x[start + 3]) * 2.2360679774998;
            double firstDifference = x[start + 1] - x[start + 2] * 2.0;
            f[start + 2] = firstDifference * firstDifference;
            double secondDifference = x[start] - x[start + 3];
            f[start + 3] = secondDifference * 3.1622776601684 * secondDifference;
            group++;
        }
    }

    /// <summary>
    /// Mean of input[start..end] with both ends included: values 1, 2, 3 at indexes 2 to 4 give
    /// count 3 and result 2. With start == end + 1 the count is 0 and 0/0 gives NaN; with start
    /// further past end the loop is skipped and the result is a zero.
    /// </summary>
    internal unsafe static double unsafe_Mean(double* input, int start, int end)
    {
        double sum = 0.0;
        double count = end - start + 1;
        int index = start;
        if (start <= end)
        {
            do
            {
                sum = input[index] + sum;
                index++;
            }
            while (index <= end);
        }
        return sum / count;
    }

    /// <summary>
    /// Computes mean, mean absolute deviation, sample variance and standard deviation, skewness and
    /// excess kurtosis of data[start..end] in two passes. The output pointers also serve as
    /// accumulators, so they must point to separate locations that do not overlap data. Data 1, 2,
    /// 3 gives ave 2, adev 2/3, var 1, sdev 1, skew 0 and curt 2/3 − 3 ≈ −2.333.
    /// </summary>
    internal unsafe static void unsafe_AllMoments(double* data, int start, int end, double* ave, double* adev, double* sdev, double* var, double* skew, double* curt)
    {
        double sum = 0.0;
        double errorSum = 0.0;
        int n = end - start + 1;
        for (int index = start; index <= end; index++)
        {
            sum = data[index] + sum;
        }
        double count = n;
        *ave = sum / count;
        *curt = 0.0;
        *skew = 0.0;
        *var = 0.0;
        *adev = 0.0;
        for (int index = start; index <= end; index++)
        {
            double deviation = data[index] - *ave;
            *adev = Math.Abs(deviation) + *adev;
            // In exact arithmetic the deviations sum to zero, so subtracting errorSum²/count below
            // removes only the rounding error left in the mean.
            errorSum = deviation + errorSum;
            double power = deviation * deviation;
            *var = *var + power;
            power = power * deviation;
            *skew = *skew + power;
            *curt = power * deviation + *curt;
        }
        *adev = *adev / count;
        // Divides by n − 1. With one element the numerator and n − 1 are both 0, so var and sdev
        // become NaN; NaN passes the != 0 test below, and skew and curt come out NaN as well.
        double variance = (*var - errorSum * errorSum / count) / (n - 1);
        *var = variance;
        double standardDeviation = Math.Sqrt(variance);
        *sdev = standardDeviation;
        // skew and curt divide by count, n, while using the n − 1 variance; when all values are
        // equal the variance is exactly 0 and both get 1E-300 instead of a division by zero.
        if (*var != 0.0)
        {
            *skew = *skew / (*var * count * standardDeviation);
            *curt = *curt / (*var * count * *var) - 3.0;
        }
        else
        {
            *skew = 1E-300;
            *curt = 1E-300;
        }
    }

    internal static double abs(double _X)
    {
        return Math.Abs(_X);
    }

    /// <summary>
    /// Euclidean norm of x[1..n] that keeps squares from overflowing or underflowing by splitting
    /// components into three magnitude ranges: small ones are summed as squares relative to the
    /// largest small magnitude, large ones relative to the largest large magnitude, and the middle
    /// range as plain squares. All running sums start from whatever fh holds and are combined at
    /// the end.
    /// </summary>
    internal unsafe static double EuclideanNorm(int* n, double* x)
    {
        x -= 1;
        fi = fh;
        fg = fh;
        ff = fh;
        fe = fh;
        fd = fh;
        int count = *n;
        fc = count;
        // The upper limit shrinks as n grows so that n middle-range squares cannot overflow; for n
        // = 4 it is 3.26E+18.
        fb = 1.304E+19 / fc;
        for (int ez = 1; ez <= count; ez++)
        {
            ey = Math.Abs(x[ez]);
            // Values strictly between the lower threshold and fb go straight into fg as squares.
            if (ey > 3.834E-20 && ey < fb)
            {
                fg = ey * ey + fg;
            }
            else if (ey <= 3.834E-20)
            {
                // Small values: fd tracks the largest seen and ff holds their sum of squares
                // divided by fd². A new maximum rescales the old sum: with fd = 1E-21 and ff = 1,
                // a value 2E-21 makes ff 0.25·1 + 1 = 1.25 and fd 2E-21, and fd²·ff still equals
                // 5E-42.
                if (ey <= fd)
                {
                    if (ey != fh)
                    {
                        double ratio = ey / fd;
                        ff = ratio * ratio + ff;
                    }
                }
                else
                {
                    double ratio = fd / ey;
                    ff = ratio * ratio * ff + 1.0;
                    fd = ey;
                }
            }
            else if (ey <= fe)
            {
                // Values at or above fb use the same scheme, with fe as the largest magnitude and
                // fi as the scaled sum; the else branch below handles a new maximum.
                double ratio = ey / fe;
                fi = ratio * ratio + fi;
            }
            else
            {
                double ratio = fe / ey;
                fi = ratio * ratio * fi + 1.0;
                fe = ey;
            }
        }
        double result = 0.0;
        // When fi still equals fh, the result combines fg and ff with the larger of fg and fd as
        // the scale; otherwise fe is the scale and fg is folded in after dividing by fe twice.
        if (fi == fh)
        {
            if (fg == fh)
            {
                result = Math.Sqrt(ff) * fd;
            }
            else
            {
                if (fg >= fd)
                {
                    result = Math.Sqrt((fd * ff * (fd / fg) + 1.0) * fg);
                }
                if (fg < fd)
                {
                    result = Math.Sqrt((fg / fd + fd * ff) * fd);
                }
            }
        }
        else
        {
            result = Math.Sqrt(fg / fe / fe + fi) * fe;
        }
        return result;
    }

    /// <summary>
    /// Treats the lower part of each of the first min(m, n) columns of q as a vector w and
    /// multiplies the transformations I − w·wᵀ/w[k] out, in place, into a full m×m matrix. q needs
    /// room for m columns with ldq ≥ m, wa needs m entries of scratch, and element (row, column)
    /// sits at row + column·ldq after the pointer shifts.
    /// </summary>
    internal unsafe static int FormQ(int* m, int* n, double* q, int* ldq, double* wa)
    {
        wa -= 1;
        int stride = *ldq;
        q -= 1 + stride;
        int minmn = *m < *n ? *m : *n;
        pj = minmn;
        // Sets the strict upper triangle of the first min(m, n) columns to pf; with m = n = 3 that
        // is q(1,2), q(1,3) and q(2,3).
        if (minmn >= 2)
        {
            for (int pi = 2; pi <= minmn; pi++)
            {
                ph = pi - 1;
                for (int pg = 1; pg <= ph; pg++)
                {
                    q[pg + pi * stride] = pf;
                }
            }
        }
        // When m > n, columns n+1 through m are filled with pf in every row and 1.0 on the
        // diagonal.
        int pe = *n + 1;
        if (*m >= pe)
        {
            for (int pi = pe; pi <= *m; pi++)
            {
                for (int pg = 1; pg <= *m; pg++)
                {
                    q[pg + pi * stride] = pf;
                }
                q[pi + pi * stride] = 1.0;
            }
        }
        // Works from column min(m, n) down to 1: each column's lower part moves into wa and is
        // replaced by pf with 1.0 on the diagonal; unless wa[column] equals pf, every column j
        // from column to m then gets q(:,j) −= wa·(wa·q(:,j))/wa[column] over rows column..m, with
        // the dot product accumulated from pf. Going backwards lets each step act on the columns
        // later steps already built.
        for (int pc = 1; pc <= minmn; pc++)
        {
            pb = minmn - pc + 1;
            int column = pb;
            for (int pg = column; pg <= *m; pg++)
            {
                wa[pg] = q[pg + column * stride];
                q[pg + column * stride] = pf;
            }
            q[column + column * stride] = 1.0;
            if (wa[column] != pf)
            {
                for (int pi = column; pi <= *m; pi++)
                {
                    pa = pf;
                    for (int pg = column; pg <= *m; pg++)
                    {
                        pa = wa[pg] * q[pg + pi * stride] + pa;
                    }
                    oz = pa / wa[column];
                    for (int pg = column; pg <= *m; pg++)
                    {
                        q[pg + pi * stride] -= wa[pg] * oz;
                    }
                }
            }
        }
        return 0;
    }

    /// <summary>
    /// Given an upper-triangular r (n×n, ldr ≥ n), its 1-based column permutation ipvt, the
    /// diagonal entries diag and qtb, combines the rows of diag into the factor by plane rotations
    /// and back-substitutes for x. Afterwards r's upper triangle and diagonal are as given, its
    /// strict lower triangle holds the new triangular factor transposed, and sdiag holds that
    /// factor's diagonal; wa is n entries of scratch.
    /// </summary>
    internal unsafe static int QrSolve(int* n, double* r, int* ldr, int* ipvt, double* diag, double* qtb, double* x, double* sdiag, double* wa)
    {
        wa -= 1;
        sdiag -= 1;
        x -= 1;
        qtb -= 1;
        diag -= 1;
        ipvt -= 1;
        int stride = *ldr;
        r -= 1 + stride;

        // Copies r's upper triangle into the lower one, entry (qo,qn) to (qn,qo), saves the
        // diagonal in x and qtb in wa; the rotations below work only on the lower copy.
        for (qo = 1; qo <= *n; qo++)
        {
            for (qn = qo; qn <= *n; qn++)
            {
                r[qn + qo * stride] = r[qo + qn * stride];
            }
            x[qo] = r[qo + qo * stride];
            wa[qo] = qtb[qo];
        }

        // When diag[ipvt[qo]] differs from ql, a new row holding that value at position qo is
        // built in sdiag and eliminated against the lower copy, one rotation per position qk whose
        // sdiag entry differs from ql, updating wa and the later sdiag entries on the way.
        for (qo = 1; qo <= *n; qo++)
        {
            qm = ipvt[qo];
            if (diag[qm] != ql)
            {
                for (qk = qo; qk <= *n; qk++)
                {
                    sdiag[qk] = ql;
                }
                sdiag[qo] = diag[qm];
                qj = ql;
                for (qk = qo; qk <= *n; qk++)
                {
                    if (sdiag[qk] != ql)
                    {
                        double* diagonal = &r[qk + qk * stride];
                        // qe and qh come from the ratio of the smaller to the larger value, since
                        // 0.5/√(0.25·t² + 0.25) equals 1/√(1 + t²), and they satisfy qe² + qh² =
                        // 1. Diagonal 3 with sdiag 4 gives qi = 0.75, qh = 0.8, qe = 0.6 and a new
                        // diagonal 3·0.6 + 4·0.8 = 5.
                        if (Math.Abs(*diagonal) >= Math.Abs(sdiag[qk]))
                        {
                            qd = sdiag[qk] / *diagonal;
                            qe = 0.5 / Math.Sqrt(qd * qd * 0.25 + 0.25);
                            qh = qd * qe;
                        }
                        else
                        {
                            qi = *diagonal / sdiag[qk];
                            qh = 0.5 / Math.Sqrt(qi * qi * 0.25 + 0.25);
                            qe = qh * qi;
                        }
                        *diagonal = *diagonal * qe + sdiag[qk] * qh;
                        qc = wa[qk] * qe + qh * qj;
                        qj = qe * qj - wa[qk] * qh;
                        wa[qk] = qc;
                        qb = qk + 1;
                        if (*n >= qb)
                        {
                            for (qn = qb; qn <= *n; qn++)
                            {
                                double* entry = &r[qn + qk * stride];
                                qc = sdiag[qn] * qh + qe * *entry;
                                sdiag[qn] = sdiag[qn] * qe - qh * *entry;
                                *entry = qc;
                            }
                        }
                    }
                }
            }
            // The new diagonal goes to sdiag and the original diagonal, saved in x, goes back into
            // r, so r's own diagonal ends as given.
            double* diagonalEntry = &r[qo + qo * stride];
            sdiag[qo] = *diagonalEntry;
            *diagonalEntry = x[qo];
        }

        // qa becomes one less than the first position whose sdiag equals ql, and wa from that
        // position on is set to ql, so back-substitution covers only the first qa components. With
        // n = 4 and sdiag[3] equal to ql, qa = 2 and wa[3], wa[4] are replaced.
        qa = *n;
        for (qo = 1; qo <= *n; qo++)
        {
            if (sdiag[qo] == ql && qa == *n)
            {
                qa = qo - 1;
            }
            if (qa < *n)
            {
                wa[qo] = ql;
            }
        }

        // Back-substitution from qa down to 1 on the lower copy: wa[j] = (wa[j] − Σ wa[i]·r(i,j)
        // for i > j) / sdiag[j].
        if (qa >= 1)
        {
            for (qk = 1; qk <= qa; qk++)
            {
                int column = qa - qk + 1;
                pz = ql;
                py = column + 1;
                if (qa >= py)
                {
                    for (qn = py; qn <= qa; qn++)
                    {
                        pz = wa[qn] * r[qn + column * stride] + pz;
                    }
                }
                wa[column] = (wa[column] - pz) / sdiag[column];
            }
        }

        // Undoes the pivoting: component qo of the solution belongs to the original column
        // ipvt[qo].
        for (qo = 1; qo <= *n; qo++)
        {
            qm = ipvt[qo];
            x[qm] = wa[qo];
        }
        return 0;
    }

    /// <summary>
    /// Multiplies the m×n matrix a from the right by 2(n − 1) plane rotations, each pairing a
    /// column with the last column n: first those stored in v, from column n − 1 down to 1, then
    /// those in w from 1 up to n − 1 with the signs swapped. Nothing changes when n &lt; 2.
    /// </summary>
    internal unsafe static int ApplyRotations(int* m, int* n, double* a, int* lda, double* v, double* w)
    {
        w -= 1;
        v -= 1;
        int stride = *lda;
        a -= 1 + stride;
        qx = *n - 1;
        if (qx >= 1)
        {
            for (qw = 1; qw <= qx; qw++)
            {
                qv = *n - qw;
                double magnitude = Math.Abs(v[qv]);
                // Each rotation is stored as one number: a magnitude above 1 holds 1/qs, otherwise
                // the value is qr itself, and the other factor follows from qs² + qr² = 1. A
                // stored 0.6 gives qr 0.6 and qs 0.8; a stored 2 gives qs 0.5 and qr ≈ 0.866.
                if (magnitude > 1.0)
                {
                    qs = 1.0 / v[qv];
                    qr = Math.Sqrt(1.0 - qs * qs);
                }
                else
                {
                    qr = v[qv];
                    qs = Math.Sqrt(1.0 - qr * qr);
                }
                for (qq = 1; qq <= *m; qq++)
                {
                    double* current = &a[qq + qv * stride];
                    double* last = &a[qq + *n * stride];
                    qp = qs * *current - *last * qr;
                    *last = *last * qs + qr * *current;
                    *current = qp;
                }
            }
            // The w pass runs forwards and applies each rotation with the opposite sign, so its
            // order after the v pass must stay as it is.
            for (qv = 1; qv <= qx; qv++)
            {
                double magnitude = Math.Abs(w[qv]);
                if (magnitude > 1.0)
                {
                    qs = 1.0 / w[qv];
                    qr = Math.Sqrt(1.0 - qs * qs);
                }
                else
                {
                    qr = w[qv];
                    qs = Math.Sqrt(1.0 - qr * qr);
                }
                for (qq = 1; qq <= *m; qq++)
                {
                    double* current = &a[qq + qv * stride];
                    double* last = &a[qq + *n * stride];
                    qp = *last * qr + *current * qs;
                    *last = *last * qs - *current * qr;
                    *current = qp;
                }
            }
        }
        return 0;
    }

    /// <summary>
    /// Adds the row w to the upper-triangular r (n×n, ldr ≥ n) and keeps it triangular with n plane
    /// rotations, applying the same rotations to each pair (b[j], alpha) so the right-hand side
    /// stays consistent; the rotations are left in cos_ and sin_.
    /// </summary>
    internal unsafe static int UpdateTriangularRow(int* n, double* r, int* ldr, double* w, double* b, double* alpha, double* cos_, double* sin_)
    {
        sin_ -= 1;
        cos_ -= 1;
        b -= 1;
        w -= 1;
        int stride = *ldr;
        r -= 1 + stride;
        int count = *n;
        // For column sa, the rotations from earlier columns are applied in order to the pair
        // (r(rx,sa), rz), which leaves in rz the part of w the diagonal still has to absorb.
        for (sa = 1; sa <= count; sa++)
        {
            rz = w[sa];
            ry = sa - 1;
            if (ry >= 1)
            {
                for (rx = 1; rx <= ry; rx++)
                {
                    double* entry = &r[rx + sa * stride];
                    rw = cos_[rx] * *entry + sin_[rx] * rz;
                    rz = cos_[rx] * rz - *entry * sin_[rx];
                    *entry = rw;
                }
            }
            // Defaults for a column that needs no elimination; a rotation is computed only when rz
            // differs from ru.
            cos_[sa] = 1.0;
            sin_[sa] = ru;
            if (rz != ru)
            {
                double* diagonal = &r[sa + sa * stride];
                // Uses the smaller-over-larger ratio as QrSolve does. Diagonal 4 with rz 3 gives
                // rq 0.75, cos 0.8, sin 0.6 and a new diagonal 5; with b[sa] = 2 and alpha = 1,
                // b[sa] becomes 0.6·1 + 2·0.8 = 2.2 and alpha 1·0.8 − 0.6·2 = −0.4.
                if (Math.Abs(*diagonal) >= Math.Abs(rz))
                {
                    rq = rz / *diagonal;
                    double cosine = 0.5 / Math.Sqrt(rq * rq * 0.25 + 0.25);
                    cos_[sa] = cosine;
                    sin_[sa] = cosine * rq;
                }
                else
                {
                    rt = *diagonal / rz;
                    double sine = 0.5 / Math.Sqrt(rt * rt * 0.25 + 0.25);
                    sin_[sa] = sine;
                    cos_[sa] = sine * rt;
                }
                *diagonal = *diagonal * cos_[sa] + sin_[sa] * rz;
                rw = sin_[sa] * *alpha + b[sa] * cos_[sa];
                *alpha = *alpha * cos_[sa] - sin_[sa] * b[sa];
                b[sa] = rw;
            }
        }
        return 0;
    }
}
