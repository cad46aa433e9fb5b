/*
 * None is 0, while LOS, Look and Eye each hold a single bit: 1, 2 and 4.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum ViewFix
	{
		None = 0,
		LOS = 1,
		Look = 2,
		Eye = 4
	}
}
