/*
 * Marks a file as created (0) or referenced (1).
 */
namespace Dravarel.MGDS.ImportExport
{
	public enum FileType
	{
		Created = 0,
		Referenced = 1
	}
}
