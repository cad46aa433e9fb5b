/*
 * Three photo handling options, where Original is 0, the default value.
 */
namespace Dravarel.MGDS.Export.SingleUserFile
{
	public enum PhotoOptions
	{
		Original = 0,
		Copied = 1,
		Discard = 2
	}
}
