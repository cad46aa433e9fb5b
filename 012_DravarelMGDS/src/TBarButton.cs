/*
 * Two button kinds, Push at 1 and Check at 2, with no member for zero.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum TBarButton
	{
		Push = 1,
		Check = 2
	}
}
