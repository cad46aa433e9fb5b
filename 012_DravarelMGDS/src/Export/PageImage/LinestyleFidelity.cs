/*
 * Two linestyle fidelity choices, with Structure at 0 and Appearance at 1.
 */
namespace Dravarel.MGDS.Export.PageImage
{
	public enum LinestyleFidelity
	{
		Structure = 0,
		Appearance = 1
	}
}
