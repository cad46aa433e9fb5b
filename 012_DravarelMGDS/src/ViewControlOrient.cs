/*
 * Vertical (0) or horizontal (1) orientation for the view control.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum ViewControlOrient
	{
		Vertical = 0,
		Horizontal = 1
	}
}
