/*
 * Five choices for when an xref file exists, numbered 0 through 4.
 */
namespace Dravarel.MGDS.Export.DXFDWG
{
	public enum WhenXrefFileExists
	{
		Ignore = 0,
		Replace = 1,
		Use = 2,
		Browse = 3,
		Prompt = 4
	}
}
