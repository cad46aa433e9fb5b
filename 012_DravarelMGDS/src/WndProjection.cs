/*
 * Nine projection types numbered from 0, with Perspective last at 8.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum WndProjection
	{
		Iso = 0,
		DiX = 1,
		DiY = 2,
		PlanoX = 3,
		PlanoY = 4,
		Cabinet = 5,
		Cavalier = 6,
		Tri = 7,
		Perspective = 8
	}
}
