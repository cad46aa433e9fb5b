/*
 * Four colour modes, with FromView at 3 after the three fixed modes.
 */
namespace Dravarel.MGDS.Export.PageImage
{
	public enum ColourMode
	{
		Colour = 0,
		Grey = 1,
		BlackAndWhite = 2,
		FromView = 3
	}
}
