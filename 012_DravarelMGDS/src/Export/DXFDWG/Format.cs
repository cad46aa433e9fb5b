/*
 * Names seven release levels, numbered consecutively from 0 upward.
 */
namespace Dravarel.MGDS.Export.DXFDWG
{
	public enum Format
	{
		Release_11 = 0,
		Release_13 = 1,
		Release_14 = 2,
		Release_2000 = 3,
		Release_2004 = 4,
		Release_2005 = 5,
		Release_2007 = 6
	}
}
