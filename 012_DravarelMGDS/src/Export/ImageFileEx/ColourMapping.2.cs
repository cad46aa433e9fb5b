/*
 * Three colour mapping modes, with plain Colour as the zero default.
 */
namespace Dravarel.MGDS.Export.ImageFileEx
{
	public enum ColourMapping
	{
		Colour = 0,
		Dither = 1,
		BlackAndWhite = 2
	}
}
