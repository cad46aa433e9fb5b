/*
 * Three layer creation levels, running from None at 0 to All at 2.
 */
namespace Dravarel.MGDS.Export.PDF
{
	public enum LayerCreation
	{
		None = 0,
		Visible = 1,
		All = 2
	}
}
