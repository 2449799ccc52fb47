/// <summary>
/// Declares the native functions the licensing code calls. From the licence library come job
/// creation and release, checkout and checkin, attributes, error text and host ids. From the C
/// runtime come the string, memory and file-search helpers. Each import keeps the native return
/// value, so callers must check status codes themselves. Handles and buffers cross the boundary as
/// raw pointers, which makes every caller unsafe code.
/// </summary>
internal unsafe class Module
{
	/// <summary>The native licence library (stubs/liclib here), found beside the program.</summary>
	internal const string Library = "liclib";
	/// <summary>The C runtime, for the string and file helpers below.</summary>
	internal const string CRuntime = "c";

	/// <summary>
	/// Bound through DllImport. PreserveSig keeps the native return value as is, with no
	/// HRESULT-to-exception conversion.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe void  lc_free_job(lm_handle* p0);

	/// <summary>
	/// Opens a job and hands it back through p3; the int result is the status code, 0 on success.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe int lc_new_job(lm_handle* p0, int p1, vendorcode7* p2, lm_handle** p3);

	/// <summary>
	/// This closes a search handle returned by _findfirst.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(CRuntime), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  int _findclose(int p0);

	/// <summary>
	/// This copies at most p2 bytes and, as in standard C, adds no terminating zero when the source
	/// is p2 bytes or longer. Callers should terminate the buffer themselves.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(CRuntime), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe sbyte* strncpy(sbyte* p0, sbyte* p1, uint p2);

	/// <summary>
	/// This starts a file search on the pattern in p0 and fills p1 with the first match. The int it
	/// returns is the handle to pass to _findclose.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(CRuntime), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe int _findfirst(sbyte* p0, _finddata_t* p1);

	/// <summary>
	/// This returns a pointer to a host id structure created by the library.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe hostid* l_new_hostid();

	/// <summary>
	/// This reports the job's current error, with p1 as the prefix text.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe void  lc_perror(lm_handle* p0, sbyte* p1);

	/// <summary>
	/// This sets one job attribute; p1 selects the attribute and p2 carries its value.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe int lc_set_attr(lm_handle* p0, int p1, sbyte* p2);

	/// <summary>
	/// This fills p2 bytes at p0 with the low byte of p1 and returns p0. It is used to clear native
	/// structures before they are filled.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(CRuntime), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe void*  memset(void* p0, int p1, uint p2);

	/// <summary>
	/// This returns the job's error text as a native string pointer. Read it before the job is
	/// freed.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe sbyte* lc_errstring(lm_handle* p0);

	/// <summary>
	/// Feature names go in as null-terminated byte strings, so managed strings must be converted
	/// before the call.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe int lc_checkout(lm_handle* p0, sbyte* p1, sbyte* p2, int p3, int p4, vendorcode7* p5, int p6);

	/// <summary>
	/// This converts a wide string into a multibyte buffer, writing at most p2 bytes. It returns
	/// the count written, or the all-ones value when a character cannot be converted.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(CRuntime), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe uint wcstombs(sbyte* p0, ushort* p1, uint p2);

	/// <summary>
	/// This returns a feature taken by lc_checkout on the same job.
	/// </summary>
	[System.Runtime.InteropServices.DllImport(Library), System.Runtime.CompilerServices.MethodImpl(
	    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig), System.Security.SuppressUnmanagedCodeSecurity]
	public static extern  unsafe void lc_checkin(lm_handle* p0, sbyte* p1, int p2);

	/// <summary>
	/// This always returns 0 and touches no native code.
	/// </summary>
	public static System.Int32 p()
	{
	  return 0;
	}
}
