/*
 * Runs the start-up and shut-down bookkeeping for a mixed C++ and managed module and offers a set
 * of fluid-property lookups. Each start-up stage first stores its failure message in a GCHandle
 * whose value sits in the first four bytes of a LanguageSupport block, so a failure can report
 * that message. InitializeModule raises the shared counter hs, and DomainUnload or Cleanup lower
 * it, calling aae when it reaches zero. A reference-counted lock object has to exist before
 * _initatexit_m or _initatexit_app_domain build their exit lists. The pressure-based property
 * methods accept P only from 350000 to 4450000 inclusive and return false, writing nothing,
 * outside the ranges their fits cover.
 */
using System;
using System.Runtime.CompilerServices;
using System.Diagnostics;
using System.Security;
using System.Runtime.InteropServices;
using System.Runtime.ConstrainedExecution;
using System.Threading;
namespace d
{
  internal partial class Module1
  {
    /// <summary>
    /// Native entry points follow: the C runtime imports use Cdecl and the KERNEL32 imports use
    /// StdCall, and each DllImport asks for the last Win32 error to be saved.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig|MethodImplOptions.Unmanaged),SuppressUnmanagedCodeSecurity()]
    public unsafe extern static void* _getFiberPtrId();
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void _amsg_exit(int param0);
    [MethodImpl(MethodImplOptions.PreserveSig|MethodImplOptions.Unmanaged),SuppressUnmanagedCodeSecurity()]
    public extern static void __security_init_cookie();
    [DllImport("KERNEL32.dll",CallingConvention=CallingConvention.StdCall,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void Sleep(uint param0);
    [DllImport("MSVCR110_CLR0400.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void ThrowModuleLoadException(string param0, System.Exception param1);
    [DllImport("MSVCR110_CLR0400.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void ThrowModuleLoadException(string param0);
    [DllImport("MSVCR110_CLR0400.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void ReportModuleFailure();
    [DllImport("MSVCR110_CLR0400.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void ThrowNestedModuleLoadException(System.Exception param0, System.Exception param1);
    [DllImport("MSVCR110_CLR0400.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void RegisterModuleUninitializer(System.EventHandler param0);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static void _cexit();
    /// <summary>
    /// A pointer made by _encode_pointer can't be dereferenced directly; it has to go back through
    /// _decode_pointer first, which is why the exit-list heads below are stored only in encoded
    /// form.
    /// </summary>
    [DllImport("__utilLibProcessors__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void* _encode_pointer(void* param0);
    [DllImport("__utilLibProcessors__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void* _decode_pointer(void* param0);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void* _encoded_null();
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static int __FrameUnwindFilter(_EXCEPTION_POINTERS* param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double log(double param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double fabs(double param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double exp(double param0);
    [DllImport("KERNEL32.dll",CallingConvention=CallingConvention.StdCall,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static HINSTANCE__* LoadLibraryW(char* param0);
    /// <summary>
    /// The @ prefix lets the C runtime's allocation routine keep the name new, which is a C#
    /// keyword.
    /// </summary>
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void* @new(uint param0);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void delete(void* param0);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static void __CxxUnregisterExceptionObject(void* param0, int param1);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static int __CxxQueryExceptionSize();
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static int __CxxDetectRethrow(void* param0);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static int __CxxRegisterExceptionObject(void* param0, void* param1);
    [DllImport("msvcr110.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static int __CxxExceptionFilter(void* param0, void* param1, int param2, void* param3);
    [DllImport("KERNEL32.dll",CallingConvention=CallingConvention.StdCall,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public unsafe extern static int FreeLibrary(HINSTANCE__* param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double sqrt(double param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double sin(double param0);
    [DllImport("__utilLibCrt__.dll",CallingConvention=CallingConvention.Cdecl,SetLastError=true),SuppressUnmanagedCodeSecurity(),MethodImpl(MethodImplOptions.Unmanaged)]
    public extern static double cos(double param0);

    /// <summary>
    /// A reason of uint.MaxValue marks "not inside DllMain"; any other value is the loader reason
    /// being handled.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsInDllMain()
    {
	  return d.Module1.__native_dllmain_reason != uint.MaxValue?true:false;
    }
    /// <summary>
    /// Reason 1 is the Win32 process-attach notification.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsInProcessAttach()
    {
	  return d.Module1.__native_dllmain_reason == 1u?true:false;
    }
    /// <summary>
    /// Reason 0 is the Win32 process-detach notification.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsInProcessDetach()
    {
	  return d.Module1.__native_dllmain_reason == 0u?true:false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsInVcclrit()
    {
	  return d.Module1.__native_vcclrit_reason != uint.MaxValue?true:false;
    }
    /// <summary>
    /// Returns false only inside DllMain during process attach or detach and outside the vcclrit
    /// path. Any other DllMain reason, such as a thread notification, still counts as safe.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsSafeForManagedCode()
    {
      if (d.Module1.IsInDllMain() == false)
      {
	    return true;
      }
      if (d.Module1.IsInVcclrit() == true)
      {
	    return true;
      }
      if (d.Module1.IsInProcessAttach() == false)
      {
	    if (d.Module1.IsInProcessDetach() == false)
	    {
	      return true;
        }
	  }
	  return false;
    }
    /// <summary>
    /// Ignores cookie and returns 0. It has the same shape as UninitializeDefaultDomain, which
    /// takes the same cookie argument.
    /// </summary>
    internal static unsafe int DoNothing(void* cookie)
    {
	  GC.KeepAlive(int.MaxValue);
	  return 0;
    }
    /// <summary>
    /// Returns true in two cases: zj() holds and hp is still false, or zk() holds, hr is false and
    /// native start-up has not begun. Any other combination returns false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool NeedsInitialization()
    {
      if (d.Module1.zj() == true && d.Module1.hp == false)
      {
	    return true;
      }
      if (d.Module1.zk() == true && d.Module1.hr == false && d.Module1.__native_startup_state == d.Module1.__enative_startup_state.uninitialized)
      {
	    return true;
      }
	  return false;
    }
    /// <summary>
    /// The answer is just the hq flag, so whatever sets hq decides whether teardown runs.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool NeedsUninitialization()
    {
	  return d.Module1.hq;
    }
    /// <summary>
    /// The Reset methods each return one piece of start-up bookkeeping to its starting value: zero,
    /// false or Progress.State.Uninitialized.
    /// </summary>
    internal static void ResetInitialized()
    {
	  d.Module1.initialized = 0;
    }
    internal static void ResetUninitialized()
    {
	  d.Module1.uninitialized = 0;
    }
    internal static void ResetIsDefaultDomain()
    {
	  d.Module1.isDefaultDomain = false;
    }
    internal static void ResetVtablesState()
    {
	  d.Module1.vtablesState = d.Progress.State.Uninitialized;
    }
    internal static void ResetNativeState()
    {
	  d.Module1.nativeState = d.Progress.State.Uninitialized;
    }
    internal static void ResetPerProcessState()
    {
	  d.Module1.perProcessState = d.Progress.State.Uninitialized;
    }
    internal static void ResetPerAppDomainState()
    {
	  d.Module1.perAppDomainState = d.Progress.State.Uninitialized;
    }
    /// <summary>
    /// The message goes into the handle before zn runs, so it is the text a later GetHandleTarget
    /// reads back.
    /// </summary>
    internal static unsafe void OnDefaultDomainInitFailed(d.LanguageSupport* exp)
    {
	  d.Module1.SetHandleTarget(((g*)exp), "The C++ module failed to load while attempting to initialize the default appdomain.\n");
	  d.Module1.zn();
    }
    /// <summary>
    /// The message is set first so that a failure while registering reports this stage.
    /// DomainUnload then runs when the module is uninitialized.
    /// </summary>
    [DebuggerStepThrough()]
    unsafe internal static void RegisterUnloadEvents(d.LanguageSupport* exp)
    {
	  d.Module1.SetHandleTarget(((g*)exp), "The C++ module failed to load during registration for the unload events.\n");
	  d.Module1.RegisterModuleUninitializer(new EventHandler(d.Module1.DomainUnload));
    }
    internal static void UninitializeAppDomain()
    {
	  d.Module1._app_exit_callback();
    }
    /// <summary>
    /// Runs the exit callbacks and clears hp. Only when ib is set does it call _cexit and return
    /// native start-up to uninitialized, clearing ib so a second call skips that step. It always
    /// returns 0.
    /// </summary>
    unsafe internal static int UninitializeDefaultDomain(void* cookie)
    {
	  d.Module1._exit_callback();
	  d.Module1.hp = false;
	  if (d.Module1.ib)
	  {
	    d.Module1._cexit();
	    d.Module1.__native_startup_state = d.Module1.__enative_startup_state.uninitialized;
	    d.Module1.ib = false;
	  }
	  d.Module1.hr = false;
	  return 0;
    }
    /// <summary>
    /// The Exchange on uninitialized lets only the first call after initialization run the
    /// teardown. The decrement of hs tells whether this was the last user, and only that caller
    /// reaches aae.
    /// </summary>
    [PrePrepareMethod(), ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    internal static void DomainUnload(object source, EventArgs arguments)
    {
	  if (d.Module1.initialized != 0 && Interlocked.Exchange(ref d.Module1.uninitialized, 1) == 0)
	  {
	    bool flag = Interlocked.Decrement(ref d.Module1.hs) == 0;
	    d.Module1._app_exit_callback();
	    if (flag)
	    {
	      d.Module1.aae();
	    }
	  }
    }
    /// <summary>
    /// Cleanup undoes the increment made in InitializeModule. If the cleanup itself throws, that
    /// exception is joined with the original load failure through ThrowNestedModuleLoadException.
    /// </summary>
    [DebuggerStepThrough(), ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    unsafe internal static void Cleanup(d.LanguageSupport* exceptionPointer, Exception innerException)
    {
	  try
	  {
	    bool flag = Interlocked.Decrement(ref d.Module1.hs) == 0;
	    d.Module1.UninitializeAppDomain();
	    if (flag)
	    {
	      d.Module1.aae();
	    }
	  }
	  catch (Exception exception)
	  {
	    d.Module1.ThrowNestedModuleLoadException(innerException, exception);
	  }
    }
    /// <summary>
    /// The error message must be in the handle before any work starts, because the catch block
    /// reads it back to build the load exception.
    /// </summary>
    [DebuggerStepThrough(), ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    unsafe internal static void InitializeModule(d.LanguageSupport* exceptionPointer)
    {
      bool cleanupNeeded = false;
      RuntimeHelpers.PrepareConstrainedRegions();
      try
      {
	    d.Module1.SetHandleTarget(((g*)exceptionPointer), "The C++ module failed to load.\n");
	    // The increment of hs and the cleanupNeeded flag sit in the finally of a constrained
	    // region, so a thread abort can't separate them. Cleanup then runs exactly when the
	    // counter was raised.
	    RuntimeHelpers.PrepareConstrainedRegions();
	    try
	    {
	    }
	    finally
	    {
	      Interlocked.Increment(ref d.Module1.hs);
	      cleanupNeeded = true;
	    }
	    d.Module1.aab(exceptionPointer);
      }
      catch (Exception exception)
      {
        // If the failure came before the increment, skipping Cleanup keeps hs from being lowered
        // below its real count.
        if (cleanupNeeded)
        {
          d.Module1.Cleanup(exceptionPointer, exception);
        }
        d.Module1.ThrowModuleLoadException(d.Module1.GetHandleTarget(((g*)exceptionPointer)), exception);
      }
    }
    /// <summary>
    /// Returns the same block it received, after storing a fresh empty GCHandle in its first four
    /// bytes.
    /// </summary>
    unsafe internal static d.LanguageSupport* CreateLanguageSupport(d.LanguageSupport* exp)
    {
      d.Module1.AllocateHandle(((g*)exp));
	  return exp;
    }
    unsafe internal static void DestroyLanguageSupport(d.LanguageSupport* exp)
    {
	  d.Module1.FreeHandle(((g*)exp));
    }
    /// <summary>
    /// The handle is allocated with a null target; later stages fill it with their failure message
    /// through SetHandleTarget.
    /// </summary>
    [DebuggerStepThrough()]
    unsafe internal static g* AllocateHandle(g* exp)
    {
	  IntPtr value = (IntPtr)GCHandle.Alloc(null);
	  *(int*)exp = (int)value.ToPointer();
	  return exp;
    }
    [DebuggerStepThrough()]
    unsafe internal static void FreeHandle(g* exp)
    {
	  IntPtr e = new IntPtr(*(int*)exp);
	  GCHandle gCHandle = (GCHandle)e;
	  gCHandle.Free();
	  *(int*)exp = 0;
    }
    /// <summary>
    /// Rebuilds the GCHandle from the stored int and swaps its target. The block keeps the same
    /// handle, so only the message changes.
    /// </summary>
    [DebuggerStepThrough()]
    unsafe internal static g* SetHandleTarget(g* exp, string str)
    {
	  IntPtr e = new IntPtr(*(int*)exp);
	  GCHandle gCHandle = (GCHandle)e;
	  gCHandle.Target = str;
	  return exp;
    }
    /// <summary>
    /// The target is cast to string, so it must have been set through SetHandleTarget or still be
    /// null.
    /// </summary>
    unsafe internal static string GetHandleTarget(g* exp)
    {
	  IntPtr e = new IntPtr(*(int*)exp);
	  GCHandle gCHandle = (GCHandle)e;
	  return (string)gCHandle.Target;
    }
    [DebuggerStepThrough()]
    unsafe internal static ValueType GetLockHandle()
    {
      if (lockHandle != null)
      {
	    IntPtr value = new IntPtr(lockHandle);
	    return (ValueType)GCHandle.FromIntPtr(value);
      }
      return null;
    }
    [DebuggerStepThrough()]
    unsafe internal static void SetLockHandle(object value)
    {
	  lockHandle = null;
	  d.Module1.aaq(value);
    }
    [DebuggerStepThrough()]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsLockInitialized()
    {
	  return d.Module1.aar() != null?true:false;
    }
    [DebuggerStepThrough()]
    internal static unsafe void AddLockReference()
    {
      if (d.Module1.IsLockInitialized() == false)
      {
	    object o = new object();
	    lockHandle = null;
	    d.Module1.aaq(o);
	    lockReferenceCount = 0;
      }
	  lockReferenceCount++;
    }
    [DebuggerStepThrough()]
    internal static void RemoveLockReference()
    {
	  d.Module1.lockReferenceCount--;
      if (lockReferenceCount == 0)
      {
        d.Module1.aas();
      }
    }
    [DebuggerStepThrough()]
    internal static void AcquireLock()
    {
	  Monitor.Enter(d.Module1.aar());
    }
    [DebuggerStepThrough()]
    internal static void ReleaseLock()
    {
	  Monitor.Exit(d.Module1.aar());
    }
    [DebuggerStepThrough()]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool TryAcquireLock()
    {
	  bool result = false;
      if (d.Module1.IsLockInitialized() == true)
      {
	    Monitor.Enter(d.Module1.aar());
	    result = true;
      }
	  return result;
    }
    [DebuggerStepThrough()]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool TryReleaseLock()
    {
	  bool result = false;
      if (d.Module1.IsLockInitialized() == true)
      {
	    Monitor.Exit(d.Module1.aar());
	    result = true;
      }
	  return result;
    }
    [DebuggerStepThrough()]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool InitializeLock()
    {
	  d.Module1.AddLockReference();
	  return d.Module1.IsLockInitialized();
    }
    [DebuggerStepThrough()]
    internal static void ReleaseLockReference()
    {
	  d.Module1.lockReferenceCount--;
      if (lockReferenceCount == 0)
      {
        d.Module1.aas();
      }
    }
    [DebuggerStepThrough()]
    unsafe internal static int _initatexit_m()
    {
	  bool flag = true;
	  int result = 0;
      if (d.Module1.InitializeLock() == flag)
      {
	    IntPtr intPtr = Marshal.AllocHGlobal(128);
	    d.Module1.ih = (delegate*<void>*)d.Module1._encode_pointer(intPtr.ToPointer());
	    d.Module1.ii = d.Module1.ih;
	    d.Module1.ig = 32u;
	    result = 1;
      }
	  return result;
    }
    [DebuggerStepThrough()]
    unsafe internal static int _initatexit_app_domain()
    {
	  bool flag = true;
      if (d.Module1.InitializeLock() == flag)
      {
	    IntPtr intPtr = Marshal.AllocHGlobal(128);
	    d.Module1.__onexitbegin_app_domain = (delegate*<void>*)d.Module1._encode_pointer(intPtr.ToPointer());
	    d.Module1.__onexitend_app_domain = d.Module1.__onexitbegin_app_domain;
	    d.Module1.__exit_list_size_app_domain = 32u;
      }
	  return 1;
    }
    [DebuggerStepThrough()]
    internal static ModuleHandle GetThisModuleHandle()
    {
	  return typeof(d.ThisModule).Module.ModuleHandle;
    }
    /// <summary>
    /// The pointer value is treated as a metadata token of this module. The token resolves to a
    /// method handle, whose native entry point is returned.
    /// </summary>
    [DebuggerStepThrough()]
    unsafe internal static delegate*<void*> ResolveFunctionPointer(delegate*<void*> methodToken)
    {
	  RuntimeMethodHandle methodHandle = d.Module1.GetThisModuleHandle().ResolveMethodHandle((int)methodToken);
	  IntPtr functionPointer = methodHandle.GetFunctionPointer();
	  return (delegate*<void*>)functionPointer.ToPointer();
    }
    internal static double logl(double _X)
    {
	  return Math.Log(_X);
    }
    internal static double pow(double _X, int _Y)
    {
	  return d.Module1.PowerInt(_X, _Y);
    }
    /// <summary>
    /// Exponentiation by squaring on the magnitude of _Y. For 2 and 5: num is 101 in binary, so
    /// num2 becomes 2, then _X squares to 4 and 16, and the final set bit gives 2 × 16 = 32. _Y of
    /// 0 leaves 1.0. A negative _Y returns the reciprocal, so (2, -2) gives 0.25.
    /// </summary>
    internal static double PowerInt(double _X, int _Y)
    {
	  uint num;
      if (_Y >= 0)
      {
	    num = (uint)_Y;
      }
      else
      {
        num = (uint)(-_Y);
      }
	  double num2 = 1.0;
      for (;;)
      {
	    if ((num & 1u) != 0u)
	    {
	      num2 *= _X;
	    }
	    num >>= 1;
	    if (num == 0u)
	    {
	      break;
	    }
	    _X *= _X;
      }
      if (_Y < 0)
      {
	    return 1.0 / num2;
      }
	  return num2;
    }
    internal static double sqrtl(double _X)
    {
	  return Math.Sqrt(_X);
    }
    /// <summary>
    /// Straight-line interpolation through (x0, y0) and (x1, y1). For (0, 10), (10, 20) and x = 5
    /// it gives 5 × 10 / 10 + 10 = 15. Equal x0 and x1 divide by zero.
    /// </summary>
    internal static double Interpolate(double x0, double y0, double x1, double y1, double x)
    {
	  return (x - x0) * (y1 - y0) / (x1 - x0) + y0;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetSaturatedLiquidProperties(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        *muf = d.Module1.ach(P);
        *rhof = d.Module1.acj(P);
        *Cpf = d.Module1.acc(P);
        *hf = d.Module1.acb(P);
        *kf = d.Module1.acf(P);
        *Tbubble = d.Module1.acl(P);
	    return true;
      }
	  return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetLiquidSaturationEntropy(double P, double* s)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        *s = d.Module1.adh(P);
	    return true;
      }
	  return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetVaporSaturationEntropy(double P, double* s)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        *s = d.Module1.adi(P);
        return true;
      }
      return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetTransportProperties(double P, double T, double* rho, double* mu, double* k)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        double num2 = d.Module1.acl(P);
        double num3 = d.Module1.acm(P);
        if (T > num3)
        {
          double num5 = Math.Abs(T - num3);
          if (!(num5 < 3.0) && !(num5 > 70.0))
          {
            *rho = d.Module1.acv(P, T);
            *mu = d.Module1.aca(P, T);
            *k = d.Module1.abz(P, T);
            return true;
          }
          return false;
        }
        // Reaching here means T is at most num3. Anything from num2 up is inside the saturation
        // band and has no single-phase fit.
        if (!(T < num2))
        {
          return false;
        }
        double num4 = Math.Abs(T - num2);
        if (num4 < 3.0 || num4 > 48.0)
        {
          return false;
        }
        *rho = d.Module1.abw(P, T);
        *mu = d.Module1.aby(P, T);
        *k = d.Module1.abx(P, T);
        return true;
      }
      return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetTemperatureFromEnthalpy(double P, double h, double* T)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        double num2 = d.Module1.acb(P);
        double num3 = d.Module1.acg(P);
        if (h < num2)
        {
          // Subcooled side: h below 140000 is refused. For example, with num2 = 200000 and h =
          // 199900, num is 199500, so T lies 400/500 = 80 percent of the way from ade(P, 199500)
          // to the acl temperature.
          if (!(P < 350000.0) && !(P > 4450000.0) && !(h < 140000.0))
          {
            if (num2 - h > 250.0)
            {
              *T = d.Module1.ade(P, h);
              return true;
            }
            double num = num2 - 500.0;
            double value = d.Module1.ade(P, num);
            *T = (d.Module1.acl(P) - value) * (h - num) / (num2 - num) + value;
            return true;
          }
          return false;
        }
        if (h > num3)
        {
          // Superheated side: h above 500000 is refused. Near saturation, T starts at the acm
          // temperature at num3 and moves linearly toward adc(P, num3 + 500) over a span of 500.
          if (!(P < 350000.0) && !(P > 4450000.0) && !(h > 500000.0))
          {
            double num5 = h - num3;
            if (num5 > 250.0)
            {
              *T = d.Module1.adc(P, h);
              return true;
            }
            double num6 = d.Module1.acm(P);
            double textValue2 = num3 + 500.0;
            *T = (d.Module1.adc(P, textValue2) - num6) * num5 / (textValue2 - num3) + num6;
            return true;
          }
          return false;
        }
        // Inside the dome the two-phase fit is used more than 250 from both saturation enthalpies.
        // Near either edge it blends with the saturation temperature over a span of 375. If h is
        // near both edges, the vapor-side blend is checked first and wins.
        if (h > num2 && h < num3)
        {
          double num4 = h - num2;
          if (num4 > 250.0 && num3 - h > 250.0)
          {
            d.Module1.GetTemperatureTwoPhase(P, h, T);
            return true;
          }
          if (num3 - h < 250.0)
          {
            double value3 = d.Module1.acm(P);
            double num9 = num3 - 375.0;
            double num10;
            if (P <= 1550000.0)
            {
              num10 = d.Module1.acn(P, num9);
            }
            else
            {
              num10 = d.Module1.acs(P, num9);
            }
            *T = (value3 - num10) * (h - num9) / (num3 - num9) + num10;
            return true;
          }
          // With h exactly 250 from num2 and also exactly 250 from num3, none of the tests pass
          // and the method returns false.
          if (num4 < 250.0)
          {
            double value2 = d.Module1.acl(P);
            double num7 = num2 + 375.0;
            double num8;
            if (P <= 1550000.0)
            {
              num8 = d.Module1.acn(P, num7);
            }
            else
            {
              num8 = d.Module1.acs(P, num7);
            }
            *T = (num8 - value2) * num4 / (num7 - num2) + value2;
            return true;
          }
          return false;
        }
        return false;
      }
      return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetTemperatureTwoPhase(double P, double h, double* T)
    {
      if (P <= 1550000.0)
      {
        *T = d.Module1.acn(P, h);
      }
      else
      {
        *T = d.Module1.acs(P, h);
      }
	  return true;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetSaturatedVaporProperties(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        *mug = d.Module1.aci(P);
        *rhog = d.Module1.ack(P);
        *Cpg = d.Module1.acd(P);
        *hg = d.Module1.acg(P);
        *kg = d.Module1.ace(P);
        *Tdew = d.Module1.acm(P);
        return true;
      }
      return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetEntropyFromEnthalpy(double P, double h, double* s)
    {
      if (!(P < 350000.0) && !(P > 4450000.0))
      {
        double num = d.Module1.acb(P);
        double num2 = d.Module1.acg(P);
        // Single-phase entropy is given only when h is more than 500 outside the saturation
        // enthalpies. Inside the dome the two-phase fit is used when h is more than 500 from
        // both boundaries. Inside the 500 bands the method returns false, because there is no
        // blending here as there is for temperature.
        if (h < num - 500.0)
        {
          *s = d.Module1.adk(P, h);
          return true;
        }
        if (h > num2 + 500.0)
        {
          *s = d.Module1.adf(P, h);
          return true;
        }
        if ((h > num && Math.Abs(h - num) > 500.0) && (h < num2 && Math.Abs(num2 - h) > 500.0))
        {
          // The same 1550000 split between two two-phase fits as in GetTemperatureTwoPhase.
          if (P <= 1550000.0)
          {
            *s = d.Module1.adj(P, h);
          }
          else
          {
            *s = d.Module1.adg(P, h);
          }
          return true;
        }
        return false;
      }
	  return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    unsafe internal static bool GetSurfaceTension(double T, double rho, double* sigma)
    {
      // At or below 295 a closed fit in ln T, 1/ln T and 1/sqrt(T) is used and rho is ignored. T
      // at or below zero makes the logarithm non-finite.
      if (T <= 295.0)
      {
        double num2 = Math.Log(T);
        *sigma = num2 * num2 * 0.59009979082541191 - 145.46675030314549 + 1.0 / num2 * 990.15771321857441 - 1.0 / Math.Sqrt(T) * 819.65307070795325;
      }
      else
      {
        *sigma = d.Module1.act(T, rho);
      }
      return true;
    }
    /// <summary>
    /// Set to 1 by the first DomainUnload through Interlocked.Exchange, so teardown happens only
    /// once. FixedAddressValueType keeps each of these statics at one fixed address for native
    /// code.
    /// </summary>
    [FixedAddressValueType()]
    internal static int uninitialized;
    [FixedAddressValueType()]
    internal static d.Progress.State perAppDomainState;
    [FixedAddressValueType()]
    internal static bool isDefaultDomain;
    [FixedAddressValueType()]
    internal static d.Progress.State nativeState;
    /// <summary>
    /// DomainUnload does nothing while this is zero.
    /// </summary>
    [FixedAddressValueType()]
    internal static int initialized;
    [FixedAddressValueType()]
    internal static d.Progress.State vtablesState;
    [FixedAddressValueType()]
    internal static d.Progress.State perProcessState;
    /// <summary>
    /// Capacity of the app-domain exit list in slots; 32 once _initatexit_app_domain has built the
    /// list.
    /// </summary>
    [FixedAddressValueType()]
    internal static uint __exit_list_size_app_domain;
    /// <summary>
    /// The begin and end pointers of the app-domain exit list are kept in _encode_pointer form.
    /// Both are equal while the list is empty.
    /// </summary>
    [FixedAddressValueType()]
    internal unsafe static delegate*<void>* __onexitbegin_app_domain;
    [FixedAddressValueType()]
    internal unsafe static delegate*<void>* __onexitend_app_domain;
    /// <summary>
    /// Raw GCHandle value for the lock object; null means no handle.
    /// </summary>
    [FixedAddressValueType()]
    internal unsafe static void* lockHandle;
    /// <summary>
    /// Counts the current holders of the lock. It is reset to zero when a new lock object is
    /// created.
    /// </summary>
    [FixedAddressValueType()]
    internal static int lockReferenceCount;
  }
}
