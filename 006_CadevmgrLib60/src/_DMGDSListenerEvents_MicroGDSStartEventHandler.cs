using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	/// <summary>
	/// SessionID is passed by value, so changes do not return to the caller.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DMGDSListenerEvents_MicroGDSStartEventHandler(int SessionID);
}
