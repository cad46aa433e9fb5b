/*
 * Three raster path modes, with None at 0, then Relative and Absolute.
 */
namespace Dravarel.MGDS.Export.DXFDWG
{
	public enum RasterPaths
	{
		None = 0,
		Relative = 1,
		Absolute = 2
	}
}
