/*
 * Three 3D nudge modes numbered 1 to 3, with no member for zero.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum ViewNudge
	{
		Swing3D = 1,
		Walk3D = 2,
		Slide3D = 3
	}
}
