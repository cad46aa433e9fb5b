/*
 * Window dimension as Print, TwoD or ThreeD, numbered 1 to 3.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum WndDimension
	{
		Print = 1,
		TwoD = 2,
		ThreeD = 3
	}
}
