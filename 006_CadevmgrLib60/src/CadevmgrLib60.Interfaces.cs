using System.Runtime.InteropServices;

namespace CadevmgrLib60 {
	/// <summary>
	/// The coclass interfaces of the type library: each joins the control's dispatch interface and
	/// its event source, and names the class that creates it.
	/// </summary>
	[ComImport]
	[Guid("442AFF30-EBDD-11D1-965C-0000F875A70E")]
	[CoClass(typeof(CadEvMgr60Class))]
	public interface CadEvMgr60 : _DCadEvMgr60, _DCadEvMgrEvents60_Event {
	}

	[ComImport]
	[Guid("BFA2F8E7-53AE-11D3-9A8D-00105A48FA67")]
	[CoClass(typeof(MGDSListenerClass))]
	public interface MGDSListener : _DMGDSListener, _DMGDSListenerEvents_Event {
	}

	/// <summary>
	/// The event sources. The COM classes, which define only AboutBox, implement them as well as
	/// the event providers, whose add_X/remove_X methods stay their own, so they hold no members.
	/// </summary>
	[ComVisible(false)]
	public interface _DCadEvMgrEvents60_Event {
	}

	[ComVisible(false)]
	public interface _DMGDSListenerEvents_Event {
	}
}
