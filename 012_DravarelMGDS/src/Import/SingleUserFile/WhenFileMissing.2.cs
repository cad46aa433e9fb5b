/*
 * Three choices for when a file is missing, where Broken is 0, the default.
 */
namespace Dravarel.MGDS.Import.SingleUserFile
{
	public enum WhenFileMissing
	{
		Broken = 0,
		Browse = 1,
		Prompt = 2
	}
}
