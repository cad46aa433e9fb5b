/*
 * Two PDF format choices, where PDF_A_1 is 0, the default value.
 */
namespace Dravarel.MGDS.Export.PDF
{
	public enum Format
	{
		PDF_A_1 = 0,
		PDF_1_6 = 1
	}
}
