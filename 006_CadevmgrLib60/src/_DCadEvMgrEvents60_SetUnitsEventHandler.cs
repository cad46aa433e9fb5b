/*
 * Delegate whose handler can replace the units string and the precision, both passed by reference.
 */
using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	[ComVisible(false)]
	public delegate void _DCadEvMgrEvents60_SetUnitsEventHandler([MarshalAs(UnmanagedType.BStr)] ref string Units, ref short Precision);
}
