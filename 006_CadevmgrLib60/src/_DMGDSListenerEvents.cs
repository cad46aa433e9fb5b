/*
 * Declares a COM dispatch event interface whose single member reports a start with its session ID.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	[ComImport]
	[Guid("BFA2F8E8-53AE-11D3-9A8D-00105A48FA67")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface _DMGDSListenerEvents
	{
		/// <summary>
		/// This dispatch ID must match the one the source fires.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void MicroGDSStart(int SessionID);
	}
}
