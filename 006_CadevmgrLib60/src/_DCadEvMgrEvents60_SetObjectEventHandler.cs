/*
 * Delegate for an event whose handler can rewrite both link values by reference.
 */
using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	[ComVisible(false)]
	public delegate void _DCadEvMgrEvents60_SetObjectEventHandler(ref int LayerLink, ref int VerLink);
}
