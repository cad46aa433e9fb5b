/*
 * Declares the numeric vocabulary of the Dravarel.MGDS namespace as enums with fixed integer
 * values. They cover hit geometry, snapping, view quality and projection, rendering, file and
 * paste formats, and menu command identifiers. Nothing here holds state or runs logic: each member
 * is only a named integer, so its number is the contract, and renumbering a member changes every
 * place that stores or compares it. Several enums are bit sets built from sums or masks, and their
 * members must be tested by masking rather than by equality. Others give one number several names,
 * most of all CMenu.
 */
using System;

namespace Dravarel.MGDS {

	/// <summary>
	/// HitGeometry is a cumulative bit set, in which each finer kind holds every bit of the kinds
	/// it refines. Layer is 4, Obj adds 8 to make 12, and Primitive adds 16 to make 28. Each
	/// primitive kind adds one bit from 32 to 1024 on top of 28, and sub-parts add bits from 2048
	/// up to 536870912, which still fits a signed int. Test containment with (value &amp; X) == X.
	/// For example, LineSegmentPosition is 1+4+8+16+32+4096+8192 = 12349, which contains
	/// LineSegmentNumber (4156), LinePrimitive (60), Primitive (28) and Position (1).
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum HitGeometry {
		/// <summary>
		/// Bit 1 is set in Position, in Free and in every member whose name ends in VertexNumber,
		/// Position or Justification. The SegmentNumber, EdgeNumber and FaceNumber members, and the
		/// plain primitive kinds, leave it clear.
		/// </summary>
		Position                = 1,		
		/// <summary>
		/// Free is 3, so it also passes a test for Position. Bit 2 appears in no other member, so
		/// test for Free itself with (value &amp; Free) == Free.
		/// </summary>
		Free                    = 1+2,
		Layer                   = 4,
		Obj                     = 4+8,
		Primitive               = 4+8+16,
		LinePrimitive           = 4+8+16+32,
		TextPrimitive           = 4+8+16+64,
		ClumpPrimitive          = 4+8+16+128,
		RasterPrimitive         = 4+8+16+256,
		OlePrimitive            = 4+8+16+512,
		PhotoPrimitive          = 4+8+16+1024,
		LineVertexNumber        = 1+4+8+16+32+2048,
		LineSegmentNumber       = 4+8+16+32+4096,
		LineSegmentPosition     = 1+4+8+16+32+4096+8192,
		TextJustification       = 1+4+8+16+64+16384,
		ClumpVertexNumber       = 1+4+8+16+128+32768,
		ClumpEdgeNumber         = 4+8+16+128+65536,
		ClumpFaceNumber         = 4+8+16+128+131072,
		ClumpEdgePosition       = 1+4+8+16+128+65536+262144,
		ClumpFacePosition       = 1+4+8+16+128+131072+524288,
		RasterVertexNumber      = 1+4+8+16+256+1048576,
		RasterSegmentNumber     = 4+8+16+256+2097152,
		RasterSegmentPosition   = 1+4+8+16+256+2097152+4194304,
		OleVertexNumber         = 1+4+8+16+512+8388608,
		OleSegmentNumber        = 4+8+16+512+16777216,
		OleSegmentPosition      = 1+4+8+16+512+16777216+33554432,
		PhotoVertexNumber       = 1+4+8+16+1024+67108864,
		PhotoSegmentNumber      = 4+8+16+1024+134217728,
		PhotoSegmentPosition    = 1+4+8+16+1024+134217728+268435456,
		PhotoContentPosition    = 1+4+8+16+1024+536870912
	}

	/// <summary>
	/// Each member from 1 to 8 is the negation of the member with the same name minus the SE prefix
	/// (SEText is 1 and Text is -1; SESolid is 8 and Solid is -8). Math.Abs therefore gives the
	/// shared kind, and the sign alone tells the two members of a pair apart. Nothing is 0 and is
	/// also the value of an unset field.
	/// </summary>
	[Serializable]
	public enum Snap {
		Solid                   = -8,
		Clump                   = -7,
		AllowList               = -6,
		ClosedLine              = -5,
		Vertex                  = -4,
		Primitive               = -3,
		Line                    = -2,
		Text                    = -1,
		Nothing                 = 0,
		SEText                  = 1,
		SELine                  = 2,
		SEPrimitive             = 3,
		SEVertex                = 4,
		SECloseLine             = 5,
		SEAllowList             = 6,
		SEClump                 = 7,
		SESolid                 = 8
	}

	/// <summary>
	/// Values run from 1 to 10 and do not form a bit set. CtrlMouse | ShiftMouse happens to equal
	/// CtrlShiftMouse (5 | 6 = 7), but CtrlEnter | ShiftEnter is 9, which is ShiftEnter and not
	/// CtrlShiftEnter (10), so compare only by equality. An unset field holds 0, which names no
	/// member.
	/// </summary>
	[Serializable]
	public enum Snapped {
		Mouse                   = 1,
		Enter                   = 2,
		Escape                  = 3,
		Backspace               = 4,
		CtrlMouse               = 5,
		ShiftMouse              = 6,
		CtrlShiftMouse          = 7,
		CtrlEnter               = 8,
		ShiftEnter              = 9,
		CtrlShiftEnter         	= 10
	}

	/// <summary>
	/// Partly (2) is a value of its own, so a test of value != No counts both Yes and Partly. No is
	/// 0 and is the default.
	/// </summary>
	[Serializable]
	public enum ObjectSelected {
		No       				= 0,
		Yes       				= 1,
		Partly      			= 2
	}
	
	/// <summary>
	/// Off is 0 and the default, and a test of value != Off accepts OnInvisible as well as On.
	/// </summary>
	[Serializable]
	public enum GridStatus {
		Off        				= 0,
		On       				= 1,
		OnInvisible    	   		= 2
	}

	/// <summary>
	/// Numbering starts at 1, so default(FenceStatus) is 0 and matches none of OK, Purged or
	/// Escaped.
	/// </summary>
	[Serializable]
	public enum FenceStatus {
		OK       				= 1,
		Purged       			= 2,
		Escaped       			= 3
	}

	/// <summary>
	/// Bit 1 separates ByLayName from ByLayLink, and bit 2 separates ByObjName from ByObjLink, so
	/// one layer choice and one object choice combine by OR. ByLayName | ByObjName is 3, and
	/// ByLayLink | ByObjName is 2. Both Link members are 0, so they equal each other and HasFlag on
	/// either is always true. Test (value &amp; ByObjName) == 0 to detect ByObjLink.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum FindObject {
		ByLayLink   			= 0,
		ByLayName   			= 1,
		ByObjLink   			= 0,
		ByObjName   			= 2
	}

	[Serializable]
	public enum NudgeParam {
		MovePercent   			= 1,
		MoveDistance    		= 2
	}

	[Serializable]
	public enum Clash {
		None     				= 1,
		Touch    				= 2,
		Intersect				= 3,
		PrimInCur				= 4,
		CurInPrim				= 5
	}

	[Serializable]
	public enum DragFence {
		Ignore          		= 0,
		WholeItems      		= 1,
		PrimitiveVertices		= 2
	}

	[Serializable]
	public enum SelectionMode {
		Obj      				= 1,
		Prim      				= 2
	}

	/// <summary>
	/// Enforce is 0, so an unset NameAssist field reads as Enforce, not Ignore.
	/// </summary>
	[Serializable]
	public enum NameAssist {
		Enforce     			= 0,
		Warn      				= 1,
		Ignore      			= 2
	}

	/// <summary>
	/// Quality packs three fields into one int. The low four bits are the detail flags covered by
	/// DetailMask (1+2+4+8 = 15). Bits 0x0100 to 0x0400 hold a three-bit projection code that is
	/// read with PrjMask. The bits 0x2000, 0x4000 and 0x8000 make up HideMask (0xe000). For
	/// example, Line | Text | TwoD | PrjDiY is 0x0243; masking it with PrjMask gives 0x0200
	/// (PrjDiY), and masking it with DetailMask gives 3.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum Quality {
		Line 					= 1,
		Text 					= 2,
		Sel 					= 4,
		Photo 					= 8,
		DetailMask 				= 0x000f,
		TwoD 					= 0x0040,
		Perspective 			= 0x0080,
		/// <summary>
		/// The projection members are codes, not separate bits, and PrjIso is 0. PrjCabinet
		/// (0x0500) holds the bits of both PrjDiX and PrjPlanoY, and PrjTri equals PrjMask. Compare
		/// (q &amp; PrjMask) == member. HasFlag(PrjIso) is always true, and HasFlag(PrjDiX) is also
		/// true for PrjCabinet.
		/// </summary>
		PrjIso 					= 0x0000,
		PrjDiX 					= 0x0100,
		PrjDiY 					= 0x0200,
		PrjPlanoX 				= 0x0300,
		PrjPlanoY 				= 0x0400,
		PrjCabinet 				= 0x0500,
		PrjCavalier 			= 0x0600,
		PrjTri 					= 0x0700,
		PrjMask 				= 0x0700,
		/// <summary>
		/// WireLine (0x1000) lies outside HideMask, so masking with HideMask drops it and it must
		/// be tested on its own bit.
		/// </summary>
		WireLine 				= 0x1000,
		HideDotted 				= 0x2000,
		HideHidden 				= 0x4000,
		HideShaded 				= 0x8000,
		HideMask 				= 0xe000
	}

	/// <summary>
	/// These numbers, 0 to 2, do not match the Detail smooth-fade bits (0, 0x0080 and 0x0100). A
	/// direct cast between the two enums puts only Solid on its same-named Detail member.
	/// </summary>
	[Serializable]
	public enum SmoothFade {
		Solid        			= 0,
		Fade      				= 1,
		Omit      				= 2
	}

	/// <summary>
	/// Line, Text, Sel and Photo use the same four low bits as the same-named Quality members, so
	/// those names survive a cast between the two enums. The smooth-fade choice sits in bits 0x0080
	/// and 0x0100. SmoothFadeSolid is 0, so it is what a value reads as when neither bit is set,
	/// and HasFlag(SmoothFadeSolid) is always true.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum Detail {
		Line					= 0x0001,
		Text					= 0x0002,
		Sel						= 0x0004,
		Photo					= 0x0008,
		SmoothFadeSolid			= 0x0000,
		SmoothFadeFade			= 0x0080,
		SmoothFadeOmit			= 0x0100
	}

	/// <summary>
	/// Values are not contiguous (0 to 7, 101 to 103, then 500), so do not use them as array
	/// indexes or loop bounds; enumerate them with Enum.GetValues.
	/// </summary>
	[Serializable]
	public enum Proj {
		TwoD					= 0,
		Ortho					= 1,
		Iso						= 2,
		Dimetric				= 3,
		Trimetric				= 4,
		Plano					= 5,
		Cabinet					= 6,
		Cavalier				= 7,
		Persp1					= 101,
		Persp2					= 102,
		Persp3					= 103,
		Print					= 500
	}

	[Serializable]
	public enum ProjDirn {
		/// <summary>
		/// TopFrontLeft and TopFrontRight are built as sums of single directions, one decimal digit
		/// per axis. Top or Bottom sets the hundreds, Front or Back the tens, and Left or Right the
		/// units. For example, Top+Right+Front = 100+2+10 = 112, so value / 100 is 1, (value / 10)
		/// % 10 is 1 and value % 10 is 2. Free is 0 in every digit.
		/// </summary>
		Free     				= 0,
		Top      				= 100,
		Bottom   				= 200,
		Front    				= 10,
		Back     				= 20,
		Left     				= 1,
		Right    				= 2,
		TopFrontLeft 			= Top+Left+Front,
		TopFrontRight 			= Top+Right+Front,
		TopBackRight 			= 121,
		TopBackLeft 			= 122,
		/// <summary>
		/// Values from 230 up are named directions outside the digit scheme. No digit sum reaches
		/// them (the largest, Bottom+Back+Right, is 222), so never decode them digit by digit.
		/// </summary>
		X41     				= 230,
		Y41     				= 231,
		X60     				= 240,
		Y60     				= 241,
		XY45    				= 242
	}

	/// <summary>
	/// Numbered 0 to 10 with no gaps, so a value is a member exactly when it lies in that range.
	/// </summary>
	[Serializable]
	public enum StartFileType {
		CPJ 					= 0,
		WND 					= 1,
		MAN 					= 2,
		MTF 					= 3,
		STY 					= 4,
		AIF 					= 5,
		BIF 					= 6,
		DWG 					= 7,
		DXF 					= 8,
		CV7 					= 9,
		XML 					= 10
	}
	
	[Serializable]
	public enum SetNameFacet {
		None                    = 0,
		First                   = 1,
		Last                    = 2
	}
	
	[Serializable]
	public enum SetNameType {
		Dimension               = 0,
		Hatch                   = 1
	}

	/// <summary>
	/// This type shares its name with the Primitive members of HitGeometry and Snap. Those members
	/// are always reached through their own enum (HitGeometry.Primitive), so the bare name
	/// Primitive in this namespace means this type. Write is 2 and ReadOnly is 1, so 0 names
	/// neither.
	/// </summary>
	[Serializable]
	public enum Primitive {
		Write       			= 2,
		ReadOnly    			= 1
	}

	[Serializable]
	public enum DocViewType {
		Drawing       			= 1,
		Project       			= 2,
		Renderer       			= 3,
		ManFile       			= 4
	}

	[Serializable]
	public enum RenderQuality
	{		
		Unknown					= 0,
		Flat					= 3,
		Gouraud 				= 4,
		Phong 					= 5,
		Simplified 				= 4,		// Default to mean most simple available
		/// <summary>
		/// Preview and RTPreview share 6, Good and Full share 7, and Best and RTFull share 9, just
		/// as Simplified shares Gouraud's value. Enum.ToString on a shared value may return either
		/// name, so store and compare the number, not the name.
		/// </summary>
		Preview 				= 6,
		Good	 				= 7,
		Best	 				= 9,
		RTPreview	 			= 6,
		Full	 				= 7,
		RTFull		 			= 9
	}

	/// <summary>
	/// Landscape is 0 here but 2 in PaperOrient, while Portrait is 1 in both. Casting
	/// RenderOrient.Landscape to PaperOrient gives 0, which names no PaperOrient member.
	/// </summary>
	[Serializable]
	public enum RenderOrient {
		Portrait 				= 1,
		Landscape 				= 0
	}

	/// <summary>
	/// PHSERROR is 0, so an unset PhStat field reads as PHSERROR.
	/// </summary>
	[Serializable]
	public enum PhStat {	
		PHSERROR 				= 0,
		Editable 				= 1,
		Hittable 				= 2,
		Visible 				= 3,
		Invisible 				= 4
	}

	[Serializable]
	public enum Style {
		Attrib     				= 1,
		Char     				= 2,
		Line     				= 3,
		Light     				= 4,
		Material  				= 5,
		Schema     				= 6
	}

	[Serializable]
	public enum MatSubs {
		Off						= 0,
		On						= 1
	}

	[Serializable]
	public enum Sys {
		CadNoDocument			= 0,
		CadSingle				= 1,
		CadMulti				= 2
	}

	/// <summary>
	/// HideMode is not marked as flags, yet ShadedEdges is built as 4+8+2 = 14, which holds the
	/// Shaded (4) and Wireline (2) values plus 8. (m &amp; Shaded) != 0 is true for both Shaded and
	/// ShadedEdges, so use equality to tell them apart. Hidden is 0 and is the default.
	/// </summary>
	[Serializable]
	public enum HideMode {
		Hidden					= 0,
		Dotted					= 1,
		Wireline				= 2,
		Shaded					= 4,
		ShadedEdges				= 4+8+2
	}

	[Serializable]
	public enum SectionType {
		None    				= 0,
		Plane     				= 1,
		Cube    				= 2
	}

	[Serializable]
	public enum RBandArc {
		EEM     				= 0,
		P3      				= 1,
		CPP      				= 2,
		PBP       				= 3
	}

	[Serializable]
	public enum Slice {
		DelNone                 = 0,
		DelAbove                = 1,
		DelBelow                = 2,
		DelBetween				= 3

	}

	[Serializable]
	public enum Snip {
		DelNone                 = 0,
		DelInside				= 1,
		DelOutside              = 2
	}

	/// <summary>
	/// In, Out and On use 0, 1 and 2, the same numbers as the ScanPoly members of those names.
	/// Entire, Area and Volume start at 10, so a cast to ScanPoly only carries the first three.
	/// </summary>
	[Serializable]
	public enum ScanMode {
		In                      = 0,
		Out						= 1,
		On						= 2,
		Entire					= 10,
		Area					= 11,
		Volume					= 12
	}

	[Serializable]
	public enum Schedule {
		PromptIfSelected		= 0,
		UseSelection			= 1,
		IgnoreSelection			= 2
	}

	[Serializable]
	public enum ConfirmFileImport {
		Prompt					= 1,
		AcceptClash				= 2,
		FailOnClash				= 3
	}

	[Serializable]
	public enum PhotoKeep
	{
		Diagonal				= 0,
		Width					= 1,
		Height					= 2,
		Both					= 3
	}

	/// <summary>
	/// Window, WindowWidth, WindowHeight and Custom are 0 to 3, and the W-prefixed presets are 4 to
	/// 8, so value &gt;= W1280x1024 selects a preset.
	/// </summary>
	[Serializable]
	public enum RenderSize
	{
		Window					= 0,
		WindowWidth				= 1,
		WindowHeight			= 2,
		Custom					= 3,
		W1280x1024				= 4,
		W1024x960				= 5,
		W1024x768				= 6,
		W800x600				= 7,
		W640x480				= 8
	}

	[Serializable]
	public enum RenderConversion
	{
		Colour					= 0,
		GreyScale				= 1
	}

	/// <summary>
	/// Members are numbered 0 to 6 in listed order, so ordering comparisons such as &gt;= follow
	/// that order.
	/// </summary>
	[Serializable]
	public enum DXFVersion
	{
		AutoCAD12				= 0,
		AutoCAD13				= 1,
		AutoCAD14				= 2,
		AutoCAD2000				= 3,
		AutoCAD2004				= 4,
		AutoCAD2005				= 5,
		AutoCAD2007				= 6

	}

	/// <summary>
	/// The numbering has gaps (4, and 18 to 28), so a number within the range is not necessarily a
	/// member; check with Enum.IsDefined.
	/// </summary>
	[Serializable]
	public enum PrefViewControl {
		Toggle2D3D 				= 1,
		ExpandedView 			= 2,
		SendToBack 				= 3,
		ZoomRectangle 			= 5,
		ZoomIn 					= 6,
		ZoomOut 				= 7,
		DrawSelection 			= 8,
		DrawExtents 			= 9,
		ChangeCentre 			= 10,
		AxesXY 					= 11,
		Previous 				= 12,
		Next 					= 13,
		New 					= 14,
		Save 					= 15,
		Restore 				= 16,
		AlignSetAxes 			= 17,
		ZoomBar 				= 29,
		HScroll 				= 30,
		VScroll 				= 31,
		Round3D 				= 32,
		Wheel3D 				= 33,
		UpdateThumb 			= 34,
		AdvanceZoom 			= 35,
		FieldOfView 			= 36,
		Slide 					= 37,
		Orbit 					= 38,
		PanTilt 				= 39,
		Walk 					= 40,
		SaveAs					= 41
	}

	[Serializable]
	public enum InfoBar	{
		ZLock					= 1,
		SetEdit					= 2,
		HoverHighlight			= 3,
		SnapGuides				= 4
	}

	/// <summary>
	/// There is one bit per setting, from 0x0001 to 0x0200, and settings combine by OR; for
	/// example, Orient | Scale | Copies is 0x0031.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum PrintFlag {
		Orient					= 0x0001,
		PaperSz					= 0x0002,
		Length					= 0x0004,
		Width					= 0x0008,
		Scale					= 0x0010,
		Copies					= 0x0020,
		DefSrc					= 0x0040,
		Quality					= 0x0080,
		Colour					= 0x0100,
		Duplex					= 0x0200
	}

	/// <summary>
	/// Only bit 0x0040 is named, so any other set bit has no member name and Enum.ToString prints
	/// the value as a number.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum ShowGraffiti {
		IntersectionLines		= 0x0040
	}

	/// <summary>
	/// In is 1 and Out is 2 here, one higher than in ScanPoly and ScanMode, so casting PolyTest.In
	/// to ScanPoly gives Out.
	/// </summary>
	[Serializable]
	public enum PolyTest {
		In						= 1,
		Out						= 2
	}

	[Serializable]
	public enum ScanPoly {
		In						= 0,
		Out						= 1,
		On						= 2
	}

	/// <summary>
	/// Each Flip member is its Sel member plus 3 (FlipOn 5 = SelOn 2 + 3), and the Sel members use
	/// ScanPoly's 0, 1 and 2. So value % 3 gives the ScanPoly region, and value / 3 is 1 for a Flip
	/// member and 0 for a Sel member.
	/// </summary>
	[Serializable]
	public enum SelectionPoly {
		SelIn					= 0,
		SelOut					= 1,
		SelOn					= 2,
		FlipIn					= 3,
		FlipOut					= 4,
		FlipOn					= 5
	}

	[Serializable]
	public enum ScreenUpdate {
		Interactive				= 1,
		Bulk					= 2
	}

	[Serializable]
	public enum SnapCycle {
		Space					= 0,
		Home					= 1,
		End						= 2,
		Left					= 3,
		Right					= 4,
		Up						= 5,
		Down					= 6
	}

	[Serializable]
	public enum GuideStyle {
		DrawDot					= 2,
		DrawDash				= 3,
		DrawLDash				= 4,
		DrawSolid				= 5
	}

	[Serializable]
	public enum HitRadius {
		Standard				= 0,
		User					= 1
	}

	[Serializable]
	public enum PaperOrient {
		Portrait				= 1,
		Landscape				= 2
	}

	[Serializable]
	public enum PasteFormat {
		OleEmbed				= 1,
		OleEmbedIcon			= 2,
		OleLink					= 3,
		OleLinkIcon				= 4,
		Metafile				= 5,
		DIB						= 6,
		DdeLink					= 7,
		MicroGDS				= 8,
		Text					= 9,
		LinkedData				= 10
	}

	/// <summary>
	/// Bits 0x0008 and 0x0010 are skipped, so the members do not form a contiguous mask. They
	/// combine by OR; for example, Query | ToolBar | Properties is 0x0205.
	/// </summary>
	[Serializable]
	[System.Flags]
	public enum OptWindow {
		Query					= 0x0001,
		Dialog					= 0x0002,
		ToolBar					= 0x0004,
		ViewParam				= 0x0020,
		Navigate				= 0x0040,
		Organizer				= 0x0080,
		MiniWindowEditor		= 0x0100,
		Properties				= 0x0200
	}

	[Serializable]
	public enum Save {
		Prompt					= 0,
		DoNotSave				= 1,
		RequestSave				= 2,
		DoNotDisown				= 3
	}

	/// <summary>
	/// Values run from 65 to 86 with gaps, so iterate with Enum.GetValues rather than counting
	/// between the ends.
	/// </summary>
	[Serializable]
	public enum RightButton {
		Axes					= 65,
		Box						= 66,
		Centre					= 67,
		Dot						= 68,
		End						= 69,
		Face					= 70,
		Grid					= 71,
		Hook					= 72,
		Inside					= 73,
		Line					= 76,
		Middle					= 77,
		Normal					= 78,
		Origin					= 79,
		Point					= 80,
		Tangent					= 84,
		Vertex					= 86
	}

	/// <summary>
	/// Floating is -1, outside the 0 to 3 range of the four docked sides, so value &gt;= 0
	/// separates docked from floating.
	/// </summary>
	[Serializable]
	public enum Docking {
		Top						= 0,
		Bottom					= 1,
		Left					= 2,
		Right					= 3,
		Floating				= -1
	}

	/// <summary>
	/// Many members share a number with another member. C# rejects two aliases of one value as
	/// separate case labels in a switch, Enum.ToString may return any alias, and Enum.Parse on
	/// either name yields the same value, so key logic on the number.
	/// </summary>
	[Serializable]
	public	enum CMenu {
		FileNew					= 57600,
		FileOpen				= 57601,
		FileImport				= 5165,
		FileClose				= 57602,
		FileSave				= 5166,
		FileSaveAs				= 5243,
		FileSaveWindowAndLayers= 5593,
		FileSaveWindowAs		= 5620,
		FileWindowNew			= 5588,
		FileWindowClone			= 5619,
		FileWindowOpen			= 5589,
		FileWindowEdit			= 5184,
		FileWindowExport		= 5591,
		FileWindowClose			= 5592,
		FileWindowPageSetup		= 5652,
		FileOrigin				= 5158,
		FileDocumentProperties	= 5710,
		FileDocumentDefaults	= 5712,
		FilePreferences			= 5220,
		FileDefAliases			= 5468,
		FileAliases				= 5459,
		FileDatabaseLinks		= 5488,
		FileStylePath			= 5460,
		FilePrint				= 5218,
		FilePageSetup			= 5219,
		FileMapTblStyles		= 5444,
		FileMapTblEntities		= 5445,
		FileCStyleModify		= 5144,
		FileLStyleModify		= 5148,
		FileMStyleModify		= 5316,
		FileIStyleModify		= 5314,
		FileMnemDefs			= 5294,
		FileSchemaDef			= 5147,
		FileFontCompile			= 5168,
		FileMRU1				= 5653,
		FileMRU2				= 5654,
		FileMRU3				= 5655,
		FileMRU4				= 5656,
		FileMRU5				= 5657,
		FileMRU6				= 5658,
		FileMRU7				= 5659,
		FileMRU8				= 5660,
		FileMRU9				= 5661,
		FileMRU1W				= 5662,
		FileMRU2W				= 5663,
		FileMRU3W				= 5664,
		FileMRU4W				= 5665,
		FileMRU5W				= 5666,
		FileMRU6W				= 5667,
		FileMRU7W				= 5668,
		FileMRU8W				= 5669,
		FileMRU9W				= 5670,
		FileExit				= 57665,
		/// <summary>
		/// FileViewClose is 5592, the same value as FileWindowClose.
		/// </summary>
		FileViewClose			= 5592,
		FileCatalog				= 5122,
		FileLayerChange			= 5184,
	
		EditUndo				= 5155,
		EditRedo				= 5153,
		EditCut					= 5145,
		EditCopy				= 5143,
		EditPaste				= 5151,
		EditPasteLink			= 5152,
		EditDelete				= 5146,
		EditInstancePath		= 5456,
		EditInstanceOpen		= 5457,
		EditInstanceUpdate		= 5446,
		EditPhotoPath			= 5297,
		EditPhotoOpen			= 5216,
		EditRasterPath			= 5422,
		EditRasterOpen			= 5423,
		EditRasterUpdate		= 5424,
		EditManyPaths			= 5685,
		EditOleInsert			= 57856,
		EditOleLinks			= 57857,
		EditOleObject			= 57872,
		EditOleBoundary			= 5675,
		EditOleShowAll			= 5675,
		EditOleResetSize		= 5675,
		EditFence				= 5162,
		EditSelectAll			= 5249,
		EditDeselectAll			= 5132,
		EditPrim				= 5227,
		EditObject				= 5226,
		EditProjectLabel		= 5406,
		EditWorkspaceLabel		= 5477,
		EditSUFileLabel			= 5576,
		
		QueryAngle				= 5188,
		QueryArea				= 5189,
		QueryDetails			= 5225,
		QueryDistance			= 5190,
		QueryNumber				= 5191,
		QueryPathlen			= 5192,
		QueryPerimeter			= 5193,
		QueryPosition			= 5194,
		QueryRadius				= 5195,
		QuerySlope				= 5196,
		QueryVolume				= 5197,
		
		/// <summary>
		/// Each Meas member equals the Query member with the same suffix (MeasAngle and QueryAngle
		/// are both 5188), so the two rows are aliases of one set of values. QueryDetails (5225)
		/// has no Meas twin.
		/// </summary>
		MeasAngle				= 5188,
		MeasArea				= 5189,
		MeasDistance			= 5190,
		MeasNumber				= 5191,
		MeasPathlen				= 5192,
		MeasPerimeter			= 5193,
		MeasPosition			= 5194,
		MeasRadius				= 5195,
		MeasSlope				= 5196,
		MeasVolume				= 5197,
		
		PopupHitDefault			= 5499,
		PopupHitPreferred		= 5500,
		PopupHitAxes			= 5501,
		PopupHitBox				= 5502,
		PopupHitCentre			= 5503,
		PopupHitDot				= 5504,
		PopupHitEnd				= 5505,
		PopupHitFace			= 5506,
		PopupHitGrid			= 5507,
		PopupHitInside			= 5508,
		PopupHitLine			= 5509,
		PopupHitMiddle			= 5510,
		PopupHitNormal			= 5511,
		PopupHitOrigin			= 5512,
		PopupHitPoint			= 5513,
		PopupHitTangent			= 5514,
		PopupHitVertex			= 5515,
		
		SetAxesAngle			= 5111,
		SetAxesCentre			= 5112,
		SetAxesMove				= 5113,
		SetAxesNormal			= 5114,
		SetAxesOnOff			= 5115,
		SetAxesReset			= 5116,
		SetAxesScale			= 5117,
		SetAxesSpinX			= 5118,
		SetAxesSpinY			= 5119,
		SetAxesSpinZ			= 5120,
		SetCStyle				= 5250,
		SetColour				= 5251,
		SetEdit					= 5252,
		SetFacet				= 5253,
		SetGrid					= 5254,
		SetJustify				= 5255,
		SetLStyle				= 5256,
		SetMatAllFaces			= 5328,
		SetMatPerFace			= 5329,
		SetMatFromFace			= 5318,
		SetMatSelectFace		= 5302,
		SetIStyle				= 5319,
		SetName					= 5257,
		SetUnit					= 5258,
		
		ObjectNew				= 5201,
		ObjectFromSelection		= 5707,
		ObjectInsert			= 5343,
		ObjectLibrary			= 5185,
		/// <summary>
		/// ObjectInstanceOpen, ObjectInstanceUpdate and ObjectInstancePath repeat the values of
		/// EditInstanceOpen, EditInstanceUpdate and EditInstancePath.
		/// </summary>
		ObjectInstanceOpen		= 5457,
		ObjectInstanceUpdate	= 5446,
		ObjectInstancePath		= 5456,
		ObjectBurn				= 5443,
		ObjectAssemblyNew		= 5697,
		ObjectAssemblyFromSelection=5702,
		ObjectAssemblyOpen		= 5698,
		ObjectAssemblyClose		= 5699,
		ObjectAssemblyDissolve	= 5700,
		ObjectHook				= 5199,
		ObjectScale				= 5204,
		ObjectAttrib			= 5110,	
		ObjectList				= 5200,
		ObjectRenObj			= 5202,
		ObjectRenSel			= 5301,
		ObjectRenSequence		= 5259,
		ObjectGet				= 5170,	
		ObjectReplace			= 5203,
		ObjectSuper				= 5205,
		ObjectReposition		= 5206,
		ObjectFormat			= 5169,
		ObjectSchedule			= 5245,

		ConsArcACP				= 5104,
		ConsArcCPP				= 5105,
		ConsArcP3				= 5106,
		ConsArcEEM				= 5481,
		ConsArcRCPP				= 5107,
		ConsArcRPP				= 5482,
		ConsArrayPath			= 5213,
		ConsArrayPolar			= 5108,
		ConsArrayRect			= 5109,
		ConsCircleP2			= 5124,
		ConsCircleP3			= 5125,
		ConsCircleCP			= 5479,
		ConsCirclePC			= 5126,
		ConsCirclePPC			= 5478,
		ConsCircleRC			= 5127,
		ConsCircleRPP			= 5128,
		ConsCurveCloudRect		= 5671,
		ConsCurveCloudText		= 5672,
		ConsCurveConnArc		= 5673,
		ConsCurveTangentArcs	= 5674,
		ConsDimAngle			= 5134,
		ConsDimArcLen			= 5706,
		ConsDimChain			= 5135,
		ConsDimDatum			= 5136,
		ConsDimDistance			= 5137,
		ConsDimRadius			= 5138,
		ConsDimRun				= 5139,
		ConsDimShowUnit			= 5140,
		ConsDivAngle			= 5498,
		ConsDivDistance			= 5141,
		ConsDivPath				= 5142,
		ConsEllipse				= 5156,	
		ConsHatch				= 5172,
		ConsHelix				= 5782,
		ConsLine				= 5186,
		ConsLineFromText		= 5384,
		ConsLineFromPhoto		= 5386,
		ConsOLine				= 5210,
		ConsPolyCirc			= 5489,
		ConsPolyIn				= 5490,
		ConsPolySide			= 5491,
		ConsPhotoNew			= 5217,
		ConsRasterNew			= 5421,
		ConsRect				= 5233,	
		ConsEditRepeat			= 5154,
		ConsRuleX				= 5241,
		ConsRuleY				= 5242,
		ConsRuleA				= 5240,
		ConsRule2				= 5344,
		ConsTraceArea			= 5642,
		ConsTrace				= 5274,
		ConsTraceClosed			= 5495,
		ConsTraceSpaghetti		= 5686,
		ConsTextText			= 5272,
		
		AlterAlign				= 5102,
		AlterBreak				= 5121,
		AlterChamfer			= 5123,
		AlterChangeRadius		= 5483,
		AlterFacet				= 5161,
		AlterFillet				= 5167,
		AlterGlue				= 5171,
		AlterIntersect			= 5182,
		AlterJoin				= 5183,
		AlterMove				= 5149,	
		AlterTextEdit			= 5271,
		AlterTextWidth			= 5704,
		AlterRegenText			= 5235,
		/// <summary>
		/// AlterTextBurnIn shares 5384 with ConsLineFromText, and AlterPhotoBurnIn below shares
		/// 5386 with ConsLineFromPhoto.
		/// </summary>
		AlterTextBurnIn			= 5384,
		AlterPathDelete			= 5214,
		AlterPathLStyle			= 5523,
		AlterPathMove			= 5215,
		AlterPhotoBoundary		= 5749,
		AlterPhotoAspect		= 5646,
		AlterPhotoContent		= 5647,
		/// <summary>
		/// AlterPhotoPath and AlterPhotoOpen reuse the EditPhoto values. AlterRasterProperties,
		/// AlterRasterOpen and AlterRasterUpdate reuse the EditRaster values 5422 to 5424.
		/// </summary>
		AlterPhotoPath			= 5297,
		AlterPhotoOpen			= 5216,
		AlterPhotoBurnIn		= 5386,
		AlterPhotoShowAll		= 5795,
		AlterRasterBoundary		= 5777,
		AlterRasterProperties	= 5422,
		AlterRasterOpen			= 5423,
		AlterRasterUpdate		= 5424,
		AlterRasterShowAll		= 5779,
		AlterDimensionMerge		= 5711,
		AlterDimensionSplit		= 5714,	
		AlterReverse			= 5238,
		AlterSegDelete			= 5246,
		AlterSegMove			= 5247,
		AlterShadow				= 5261,
		AlterSmoothMidpt		= 5268,
		AlterSmoothVertex		= 5287,
		AlterSnip				= 5265,
		AlterSnipIn				= 5266,
		AlterSnipOut			= 5267,
		AlterTran2DRot			= 5275,
		AlterTran3DRot			= 5276,
		AlterTranEnlarge		= 5277,
		AlterTranMirror			= 5278,
		AlterTranStretch		= 5279,
		AlterTrim				= 5280,
		AlterVertexAdd			= 5282,
		AlterVertexDelete		= 5284,
		AlterVertexMove			= 5285,
		AlterVertexBox			= 5283,
		AlterVertexBoxTrim		= 5640,
		AlterVertexFence		= 5438,
		AlterVertexFenceTrim	= 5641,

		SolidClumpCreate		= 5129,
		SolidClumpUnclump		= 5281,
		SolidClumpFragment		= 5298,
		SolidClumpMeshClump		= 5741,
		SolidClumpTriang		= 5342,
		SolidClumpQuadFace		= 5374,
		SolidClumpHoles			= 5341,
		SolidClumpSmoothAng		= 5324,
		SolidClumpSmoothEdge	= 5432,

		SolidConsExtrude		= 5159,
		SolidConsDisplace		= 5676,
		SolidConsSweep			= 5270,
		SolidConsTaper			= 5130,
		SolidConsRevolve		= 5239,
		SolidConsRevolvePos		= 5427,
		SolidConsRevolveAngle	= 5428,
		SolidConsCone			= 5463,
		SolidConsCuboid			= 5429,
		SolidConsCylinder		= 5430,
		SolidConsSphere			= 5431,
		
		SolidBoolAdd			= 5338,
		SolidBoolRemove			= 5339,
		SolidBoolRemoveSel		= 5433,
		SolidBoolIntersect		= 5340,
		SolidBoolClash			= 5522,
		SolidBoolCarve			= 5467,
		SolidBoolPocket			= 5434,
		SolidBoolProfile		= 5435,	
		SolidBoolPunch			= 5466,
		SolidBoolSlice			= 5262,
		SolidBoolSliceAbove		= 5263,
		SolidBoolSliceBelow		= 5264,
		SolidBoolSliceBetween	= 5288,
		
		SolidFaceAdd			= 5679,
		SolidFaceDelete			= 5299,
		SolidFaceExtrude		= 5681,
		SolidFaceMerge			= 5682,
		SolidFaceMove			= 5300,
		SolidFaceSplit			= 5683,	
		SolidFaceMeshFace		= 5739,
		SolidFaceMeshSurface	= 5740,

		/// <summary>
		/// SolidMaterialAllFaces, SolidMaterialPerFace and SolidMaterialSelectFromFace carry the
		/// same numbers as SetMatAllFaces, SetMatPerFace and SetMatSelectFace.
		/// </summary>
		SolidMaterialAllFaces	= 5328,
		SolidMaterialPerSurface	= 5742,
		SolidMaterialPerFace	= 5329,
		SolidMaterialSolidToFaces	= 5743,
		SolidMaterialFacesToSolid	= 5745,
		SolidMaterialSelectFromFace	= 5302,

		SolidPatch				= 5295,
		SolidRuleSurf			= 5296,
		
		/// <summary>
		/// RenderNow and RenderRefresh are both 5305. RenderEnv and RenderEditEnvironment are both
		/// 5322, the value ViewRenderEnv also uses.
		/// </summary>
		RenderNow				= 5305,
		RenderSendEnvironment	= 5323,
		RenderEditEnvironment	= 5322,
		RenderOptions			= 5794,
		RenderRefresh			= 5305,
		RenderSendAll			= 5332,
		RenderSendGeometry		= 5333,
		RenderSendLights		= 5303,
		RenderSendView			= 5304,
		RenderQualFlat			= 5309,
		RenderQualGouraud		= 5310,
		RenderQualPhong			= 5311,
		RenderQualPreview		= 5312,
		RenderQualFull			= 5313,
		RenderQualRTPreview		= 5325,
		RenderQualRTFull		= 5326,
		RenderDefaultLight		= 5331,
		RenderMatSubs			= 5375,
		RenderPrint				= 5376,
		RenderSaveAs			= 5320,
		RenderToFile			= 5330,
		RenderEnv				= 5322,

		ViewHideModeDoFrontClip	= 5400,
		ViewHideOptFrontClipPoint=5401,
		ViewHideModeWireline	= 5291,
		ViewHideModeHideDotted	= 5179,
		ViewHideModeHide		= 5178,
		ViewHideModeShaded		= 5461,
		ViewHideModeShadeWithEdges= 5643,
		ViewSectionClipNone		= 5585,
		ViewSectionClipPlane	= 5586,
		ViewSectionClipCube		= 5587,
		ViewSectionClipOptions	= 5584,
		ViewSectionAlignView	= 5582,
		ViewHideOptSmooth100	= 5485,
		ViewHideOptSmooth50		= 5486,
		ViewHideOptSmooth0		= 5487,
		ViewHideOptShowIntersect= 5497,
		ViewRedraw				= 5234,
		ViewUpdateThumb			= 5625,
		ViewSave				= 5244,
		ViewRestore				= 5228,
		ViewNew					= 5419,
		ViewDuplicate			= 5439,
		ViewNewSection			= 5677,
		ViewPrevious			= 5364,
		ViewNext				= 5521,
		View2d					= 5648,
		View3d					= 5649,
		ViewPrintLayout			= 5650,
		ViewExpand				= 5442,
		ViewZoomReset			= 5583,
		ViewZoomRect			= 5365,
		ViewZoomInOut			= 5449,	
		ViewZoomIn				= 5368,
		ViewZoomOut				= 5369,
		ViewZoomToSel			= 5440,
		ViewZoomExtents			= 5363,
		ViewCentre				= 5366,
		ViewAxesXY				= 5286,
		ViewAlignAxes			= 5533,
		ViewAdvanceZoom			= 5765,
		ViewFieldOfView			= 5772,
		ViewSlide				= 5769,
		ViewOrbit				= 5768,
		ViewPanTilt				= 5771,
		ViewWalk				= 5770,
		ViewNudgeParams			= 5572,
		ViewNudgeLeft			= 5545,
		ViewNudgeRight			= 5546,
		ViewNudgeUp				= 5543,
		ViewNudgeDown			= 5544,
		ViewNudgeForward		= 5547,
		ViewNudgeBack			= 5548,
		ViewNudgeAdvModel		= 5552,
		ViewNudgeAdvSel			= 5553,
		ViewNudgeSwing			= 5540,
		ViewNudgeWalk			= 5541,
		ViewNudgeSlide			= 5542,
		ViewSimplifyLights		= 5773,
		ViewQuality				= 5224,
		ViewBlackAndWhite		= 5709,
		ViewRenderEnv			= 5322,
		
		/// <summary>
		/// Most Window members repeat a View value (WindowRedraw and ViewRedraw are both 5234). The
		/// Window3D hide and smoothing members repeat the ViewHideMode and ViewHideOpt values,
		/// while a few members such as Window2D3D (5367) have values of their own.
		/// </summary>
		WindowOrganizer			= 5122,
		WindowViewParam			= 5536,
		WindowNavigate			= 5516,
		WindowMiniEdit			= 5517,
		WindowDialog			= 5133,
		WindowQuery				= 5225,
		WindowProperties		= 5229,
		WindowToolbar			= 5273,
		WindowBottom			= 5362,
		WindowTileHorz			= 57651,
		WindowTileVert			= 57652,
		WindowCascade			= 57650,
		WindowArrange			= 57649,
		WindowRedraw			= 5234,
		WindowNewView			= 5419,
		WindowViewDuplicate		= 5439,
		WindowSaveView			= 5244,
		WindowRecallView		= 5228,
		WindowPrevious			= 5364,
		WindowExpand			= 5442,
		WindowZoomExtents		= 5363,
		WindowZoomInOut			= 5449,
		WindowZoomIn			= 5368,
		WindowZoomOut			= 5369,
		WindowZoomRect			= 5365,
		WindowZoomToSel			= 5440,
		WindowCentre			= 5366,
		WindowQuality			= 5224,
		Window2D3D				= 5367,
		Window3DViewXY			= 5286,
		Window3DProjection		= 5222,
		Window3DEye				= 5160,
		Window3DLook			= 5425,
		Window3DLineOfSight		= 5426,
		Window3DFrontClipPoint	= 5401,
		Window3DWireline		= 5291,
		Window3DDoFrontClip		= 5400,
		Window3DHideDotted		= 5179,
		Window3DHide			= 5178,
		Window3DShaded			= 5461,
		Window3DHideIntersect	= 5497,
		Window3DSmooth0			= 5487,
		Window3DSmooth50		= 5486,
		Window3DSmooth100		= 5485,

		HelpTopics				= 57667,
		HelpContext				= 57669,
		HelpWeb					= 32806,
		HelpAbout				= 5101,

		HiddenImply				= 7180,
		HiddenSelect			= 7248,
		HiddenApiActive			= 7221,
		
		OrganizerCloneWindows	= 5447,
		OrganizerDefAlias		= 5618,
		OrganizerEditDelete		= 5638,
		OrganizerEditCopy		= 5637,
		OrganizerEditPaste		= 5636,
		OrganizerEditStyle		= 5624,
		OrganizerExportLayers	= 5617,
		OrganizerExportWindows	= 5613,
		OrganizerFindLayers		= 5632,
		OrganizerFindWindows	= 5631,
		OrganizerInstanceObject	= 8040,
		OrganizerInsertObjectFrom= 5634,
		OrganizerNewStyle		= 5621,
		OrganizerNewStyleLike	= 5622,
		OrganizerOpenStyleFile	= 5623,
		/// <summary>
		/// OrganizerObjectInsert (5343) and OrganizerWindowNew (5588) repeat ObjectInsert and
		/// FileWindowNew.
		/// </summary>
		OrganizerObjectInsert	= 5343,
		OrganizerOpen			= 5600,
		OrganizerOpenForEdit	= 5635,
		OrganizerRename			= 5598,
		OrganizerRenameSpecial	= 5604,
		OrganizerMakeDefaultSavedView= 5150,
		OrganizerShowSavedView	= 5130,
		OrganizerWndPrincipal	= 5602,
		OrganizerPreview		= 1000,
		OrganizerDeleteWindows	= 5612,
		OrganizerSaveAllLayers	= 5614,
		OrganizerDisownAllLayers= 5615,
		OrganizerDeleteLayers	= 5616,
		OrganizerCStyleNew		= 5627,
		OrganizerLStyleNew		= 5629,
		OrganizerMStyleNew		= 5630,
		OrganizerIStyleNew		= 5628,
		OrganizerAStyleNew		= 5626,
		OrganizerWindowNew		= 5588,

		PlaceholderButton		= 5131,
		
		IndicatorZEqualsZero	= 1132,
		IndicatorHoverHighlight	= 1135,
		IndicatorEnableSnapGuides=1152

	}

}
