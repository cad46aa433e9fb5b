/*
 * Fourteen length units numbered 0 to 13, so default(Units) is mm.
 */
namespace Dravarel.MGDS.Import.DXFDWG
{
	public enum Units
	{
		mm = 0,
		cm = 1,
		Inches = 2,
		m = 3,
		km = 4,
		Feet = 5,
		FeetInch = 6,
		Imperial = 7,
		Mile = 8,
		Ken = 9,
		Shaku = 10,
		Sun = 11,
		Bu = 12,
		NauticalMiles = 13
	}
}
