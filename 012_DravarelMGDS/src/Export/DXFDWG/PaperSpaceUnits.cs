/*
 * Picks millimetres (0) or inches (1) as the paper space units.
 */
namespace Dravarel.MGDS.Export.DXFDWG
{
	public enum PaperSpaceUnits
	{
		mm = 0,
		Inches = 1
	}
}
