/*
 * Delegate passing coordinates, a snap code and three links by reference, so handlers can change
 * them.
 */
using System.Runtime.InteropServices;

namespace CadevmgrLib60
{
	[ComVisible(false)]
	public delegate void _DCadEvMgrEvents60_SnapEventHandler(ref double X, ref double Y, ref double Z, ref short SnapCode, ref int LayerLink, ref int VerLink, ref int PrimLink);
}
