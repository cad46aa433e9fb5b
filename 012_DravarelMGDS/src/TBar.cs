/*
 * Item kinds, with controls numbered 1 to 8 and status fields from 100 to 120; no member has the
 * value 0, so default(TBar) matches no name.
 */
using System;

namespace Dravarel.MGDS
{
	[Serializable()]
	public enum TBar
	{
		PushButton = 1,
		CheckButton = 2,
		StaticText = 3,
		EditText = 4,
		EditTextReadOnly = 5,
		StaticCombo = 6,
		EditCombo = 7,
		Separator = 8,
		/// <summary>
		/// Status entries start at 100, which leaves a gap after Separator at 8.
		/// </summary>
		StatusLabel = 100,
		StatusLineStyle = 101,
		StatusCharStyle = 102,
		StatusMatStyle = 103,
		StatusLightStyle = 104,
		StatusColour = 105,
		StatusScale = 106,
		StatusAngle = 107,
		StatusUnits = 108,
		StatusPlaces = 109,
		StatusFile = 110,
		StatusLayer = 111,
		StatusObject = 112,
		StatusSelected = 113,
		Status_Justify_Left = 114,
		Status_Justify_Centre = 115,
		Status_Justify_Right = 116,
		StatusTrapX = 117,
		StatusTrapY = 118,
		StatusTrapZ = 119,
		StatusPhase = 120
	}
}
