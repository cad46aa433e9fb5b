/*
 * Selects the saved view (0) or the current view (1).
 */
namespace Dravarel.MGDS.Export.DXFDWG
{
	public enum WhichView
	{
		Saved = 0,
		Current = 1
	}
}
