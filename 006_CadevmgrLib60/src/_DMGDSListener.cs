/*
 * Declares a hidden, dispatch-only COM interface, identified by its GUID, with one late-bound
 * method.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	[ComImport]
	[Guid("BFA2F8E7-53AE-11D3-9A8D-00105A48FA67")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	public interface _DMGDSListener
	{
		/// <summary>
		/// -552 is the standard OLE AboutBox dispatch ID.
		/// </summary>
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void AboutBox();
	}
}
