/*
 * Exposes functions exported by mgdslink10.dll as static C# methods, so the rest of the program
 * can drive the native CAD library through platform invoke. Each declaration passes its arguments
 * straight through: strings go out as null-terminated ANSI text, and the int each function returns
 * comes back unchanged, without being checked or interpreted here. Text results come back through
 * a StringBuilder paired with a length argument. Arrays go through unsafe pointers sized by a
 * count the caller also passes. Parameterless calls that act, such as CadCurObjFlash or
 * CadObjectNext, work on state the native library holds, like a current layer, object, primitive,
 * phase, projection or scan position, so callers set that state first.
 */
using System.Runtime.InteropServices;
using System.Text;

namespace Dravarel.MGDS {
	/// <summary>
	/// Holds only static extern members and a private constructor, so it serves as a container for
	/// the imports and is never instantiated. The runtime loads the DLL on the first call to one of
	/// these methods, not when the class is first referenced. If mgdslink10.dll cannot be found
	/// then, that call throws DllNotFoundException, and a missing export throws
	/// EntryPointNotFoundException. None of the imports sets ExactSpelling, so with CharSet.Ansi
	/// the runtime may also try the export name with an A suffix.
	/// </summary>
	internal class MCad {
		/// <summary>
		/// Both strings are copied into temporary ANSI buffers for the duration of the call, so
		/// characters outside the system code page do not survive the conversion.
		/// CadInsertMenuCommand, CadEnableMenuCommand, CadSetCheckMenuCommand,
		/// CadGetCheckMenuCommand and CadRemoveMenuCommand take the same kind of menuName string,
		/// so a name used here can be passed to them unchanged.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadAddMenuCommand(string menuName, string cmdLine);

		/// <summary>
		/// The AliasName enum crosses as its underlying integer, so its numbering has to agree with
		/// what the native side expects. Because no MarshalAs is given, expandable travels as a
		/// four-byte Win32 BOOL. CadGetAliasDefinitionF, CadDeleteAliasDefinition, CadSetAlias and
		/// CadResetAlias take the same aliasType value, and the first two also key on nameOfAlias.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadAliasDefinition(AliasName aliasType, string nameOfAlias, string path, bool expandable);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadAlignSelection();

		/// <summary>
		/// The start point is not a parameter, so the arc begins from a position the native side
		/// already holds. CadMoveTo, CadLineTo and CadBulgeTo share this one-point-per-call shape.
		/// [In] ref sends each vector's address and marks it as input only. Because ref needs an
		/// assignable variable, callers must put both points in locals rather than pass
		/// expressions.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadArcTo([In] ref Cad.Vector viaPos, [In] ref Cad.Vector endPos);

		/// <summary>
		/// Four struct arguments go by reference, number as an int, separation as a double and
		/// rotate as a four-byte BOOL. from, start and endPath are all Cad.Vector, so swapping them
		/// still compiles and only shows up in the result. Keep the declared order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadArrayPathSel([In] ref Cad.Vector from, [In] ref Cad.PriTriple primitive, [In] ref Cad.Vector start, [In] ref Cad.Vector endPath, int number, double separation, bool rotate);

		/// <summary>
		/// startAngle and endAngle are passed as plain doubles, with no unit conversion here, so
		/// they reach the native side in whatever unit the caller supplies. rotate and whole each
		/// cross as a four-byte BOOL.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadArrayPolarSel([In] ref Cad.Vector from, [In] ref Cad.Vector centre, int number, double startAngle, double endAngle, bool rotate, bool whole);

		/// <summary>
		/// The two counts are separate ints, while spacing packs both step sizes into a single
		/// Cad.Vector passed by reference. No selection argument is passed, so the call works on
		/// whatever the native selection currently holds.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadArrayRectSel(int numberx, int numbery, [In] ref Cad.Vector spacing);

		/// <summary>
		/// CadAttDel and CadAttVal key an attribute by its mnemonic string. CadAttVal sends a value
		/// in attr as input text, and CadGetAttValF returns a value for the same mnemonic through a
		/// buffer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadAttDel(string mnemonic);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadAttVal(string mnemonic, string attr);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadBulgeTo(double bulge, [In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadBurnInCurInstance();

		/// <summary>
		/// The result is an int, not a bool. Nothing in this class converts it to a truth value, so
		/// callers compare it themselves. CadCanUndo below has the same shape.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCanRedo();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCanUndo();

		/// <summary>
		/// Belongs with CadGetNumErrorsOccurred, CadGetErrorsOccurred, CadGetErrorTextF and
		/// CadErrorOccurred, which all read or report error information without taking an
		/// error-list handle. That information must therefore sit in the native library between
		/// calls.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClearErrors();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClearUndo();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloneCurLayer(string nameOfAlias, bool isTemp);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloneSetWnd(bool cloneLayers);

		/// <summary>
		/// Save is an enum passed by value as its integer. The same type appears in
		/// CadCloseSetWndOnly, CadCloseWindow, CadDocClose, CadDeleteLayer, CadDeletePhase,
		/// CadDisownLayer, CadDisownSetWndLayers, CadCurPhaseLink and CadExit, so one set of values
		/// serves all of them.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloseFile(Save drgSave);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloseSetWndOnly(Save drgSave);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloseView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCloseWindow(Save drgSave);

		/// <summary>
		/// CadClumpScanFace and CadClumpNextFace take no arguments, so the face position they move
		/// through lives in the native library. CadClumpCurFace sets a face and loop by number, and
		/// CadGetClumpCurFace returns that pair through two out ints in the same order, faceNum
		/// then loopNum.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClumpCurFace(int faceNum, int loopNum);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClumpNextFace();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClumpScanFace();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadClumpSelection();

		/// <summary>
		/// pt is ref without [In], so it is marshalled both ways. The caller's vector goes in, and
		/// what the native side leaves there comes back in the same variable, so one local carries
		/// both the input point and the result. CadConvSetToNorm below has the identical shape.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadConvNormToSet(ref Cad.Vector pt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadConvSetToNorm(ref Cad.Vector pt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadConvStart();

		/// <summary>
		/// Extends the parameterless CadConvStart with a session id, a Conv.Ref value and a
		/// timeout, all passed by value. CadConvStop takes no arguments, so it has no way to name a
		/// session and acts on whatever the native side currently holds.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadConvStartEx(int sessionId, Conv.Ref refCount, int timeout);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadConvStop();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCopySelection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCopySelectionNoOLE();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateAssembly(string objName, [In] ref Cad.Vector pos);

		/// <summary>
		/// Unlike most creation calls here, the centre goes as two separate doubles instead of a
		/// Cad.Vector, so no third coordinate can be given. The three doubles are positional: a
		/// call of (10, 20, 5) sends x 10, y 20 and r 5.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateCircle(double x, double y, double r);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateCuboid([In] ref Cad.Vector pos1, [In] ref Cad.Vector pos2);

		/// <summary>
		/// Two radii are separate doubles, followed by the height h. The centre goes by [In] ref,
		/// so it must be a local variable.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateCylinder([In] ref Cad.Vector centre, double r1, double r2, double h);

		/// <summary>
		/// Takes a layer link and colour as ints, like CadCreatePhase and CadCreateLinkedLayer,
		/// plus a PhStat value. CadCurPhaseStatus takes the same enum.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateFastDrawPhase(int llink, int colour, PhStat phaseStatus);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateFile();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateLayer(string layName, string nameOfAlias);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateLinkedLayer(int llink, int colour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateMANFile();

		/// <summary>
		/// Has the same signature as CadCreateAssembly: a name sent as ANSI text and a position by
		/// [In] ref. The two can therefore be swapped in a call without any compiler warning.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateObject(string objName, [In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreatePhase(int llink, int colour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreatePhotoFromCurProjection(string sourceWnd, [In] ref Cad.Vector lo, [In] ref Cad.Vector hi, PhotoKeep constrain);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreatePhotoLV(Quality quality, [In] ref Cad.Vector eye, [In] ref Cad.Vector look, double angle, double rot, [In] ref Cad.DblExtent srcExt, string srcPhoto, [In] ref Cad.DblExtent destExt);

		/// <summary>
		/// primArray is a raw pointer to nPrims consecutive Cad.PriTriple values, and nothing
		/// checks that length across the boundary. The caller must pin a managed array with fixed,
		/// or stack-allocate the buffer, for the whole call. With three triples in an array arr,
		/// use fixed (Cad.PriTriple* p = arr) and pass nPrims 3. The call site needs an unsafe
		/// context, and tolerance passes straight through as a double.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadCreatePolygons(string objName, int nPrims, Cad.PriTriple* primArray, double tolerance);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateProject(string projfile, string desc);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateProjectFromTemplate(string tmplt, string projfile, string desc);

		/// <summary>
		/// The three raster calls place an image differently. This one fits it into a
		/// Cad.DblExtent. CadCreateRasterRes takes one dpi value, a centre, a rotation and a second
		/// extent. CadCreateRaster takes separate X and Y dpi, a centre, a rotation and an options
		/// string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateRasterRect(string srcImage, [In] ref Cad.DblExtent placement);

		/// <summary>
		/// cdeReservedForClipping still needs a real Cad.DblExtent variable, because [In] ref
		/// cannot take null.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateRasterRes(string srcImage, double dpi, [In] ref Cad.Vector centre, double rotation, [In] ref Cad.DblExtent cdeReservedForClipping);

		/// <summary>
		/// options is free text sent as an ANSI string, and no format is checked here. A null
		/// string is marshalled as a null pointer, not as empty text.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateRaster(string srcImage, double dpiX, double dpiY, [In] ref Cad.Vector centre, double rotation, string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateSphere([In] ref Cad.Vector centre, double r);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateTempLayer(string layName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateText(string newText, [In] ref Cad.Vector pos);

		/// <summary>
		/// Same as CadCreateText with an extra options string after the position. As everywhere in
		/// this class, that string goes as ANSI text, so characters outside the code page are lost.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateTextEx(string textStr, [In] ref Cad.Vector pos, string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateWindow();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateWnd();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateWndFromCurProjection();

		/// <summary>
		/// All seven arguments are strings, so the compiler cannot catch a swapped pair. The order
		/// is projfile, wsfile, desc, then the layer, window, raster and library alias names. A
		/// null passed for any of them arrives as a null pointer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCreateWorkspace(string projfile, string wsfile, string desc, string layerAlias, string windowAlias, string rasterAlias, string libraryAlias);

		/// <summary>
		/// The current-layer setters below come with getters of matching names. Name and label come
		/// back as text through a buffer, and the link comes back as a plain int from
		/// CadGetCurLayLink.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurLayFromSet();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurLayLabel(string layLabel);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurLayLink(int curLayLink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurLayName(string layName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjAxes([In] ref Cad.Vector orient);

		/// <summary>
		/// Takes the layer link and object link as two ints in the order llink, olink.
		/// CadSetObject, CadDeleteObject, CadObjectGet, CadExtCopyObject and CadGetLayerOfChild use
		/// the same order. Two ints swap silently, so keep that order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObject(int llink, int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjFlash();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjFromSet();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjHook([In] ref Cad.Vector hook);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjIsVirtual();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjLight(string light);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjLink(int curObjLink);

		/// <summary>
		/// copyObj crosses as a four-byte BOOL. from and moveTo go as input-only vectors, and
		/// byScale and rotation as doubles. CadCurPriMove has the identical shape for the current
		/// primitive.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjMove(bool copyObj, [In] ref Cad.Vector from, [In] ref Cad.Vector moveTo, double byScale, double rotation);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjName(string objName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurObjRotate([In] ref Cad.Vector orient);

		/// <summary>
		/// A general setter: phaseOption names the property and value carries it, both as text.
		/// CadGetCurPhaseF reads a property back with the same string-selector shape. The typed
		/// setters below, such as CadCurPhaseColour and CadCurPhasePen, each have a getter
		/// returning an int.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhase(string phaseOption, string value);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseColour(int colour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseCStyle(string cstyleName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseInc(string incList);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseLabel(string phaseLabel);

		/// <summary>
		/// The new phase is given by layer link, and saveOld is the shared Save enum.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseLink(int llink, Save saveOld);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseLStyle(string lstyleName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseNum(int phaseNum);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhasePen(int pen);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseReNum(int phaseNum);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPhaseStatus(PhStat status);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriBreak([In] ref Cad.Vector atPos);

		/// <summary>
		/// The other primitive is given as three separate ints, not a Cad.PriTriple, in the order
		/// llink, olink, plink. This matches CadCurPrimitive and CadSetPrimitive, so the ints read
		/// from those can be passed straight through.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriGlue(int llink, int olink, int plink);

		/// <summary>
		/// fromPos and toPos bracket the other primitive's three link ints. CadCurPriJoin below
		/// uses the same five-argument order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriIntersect([In] ref Cad.Vector fromPos, int llink, int olink, int plink, [In] ref Cad.Vector toPos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriJoin([In] ref Cad.Vector fromPos, int llink, int olink, int plink, [In] ref Cad.Vector toPos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriLinestyle(string lstyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriLink(int plink);

		/// <summary>
		/// Takes a full llink, olink, plink triple, while CadCurPriLink takes only the plink int.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPrimitive(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriMove(bool copyPri, [In] ref Cad.Vector from, [In] ref Cad.Vector moveTo, double byScale, double rotation);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriRotate([In] ref Cad.Vector orient);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriSmooth(double smooth);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriSmoothLine(bool copyPri, string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriStyle(string lstyle);

		/// <summary>
		/// axes goes by [In] ref and yFactor as a double. CadGetCurPriTextAxes returns the same two
		/// values through out parameters in the same order, so values read there can be sent back
		/// here.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriTextAxes([In] ref Cad.Axes axes, double yFactor);

		/// <summary>
		/// options is free text with no structure checked here. CadGetCurPriTextPropertyF reads one
		/// setting back by name into a buffer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriTextProperty(string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriTrim([In] ref Cad.Vector fromPos, [In] ref Cad.Vector toPos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPriWrap(double wrap);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurPrjLabel(string prjLabel);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionFromSetWndView(string viewName);

		/// <summary>
		/// Sends four input vectors: a centre and three half-vectors.
		/// CadGetCurProjectionSectionCube returns the same four through out parameters in the same
		/// order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionSectionCube([In] ref Cad.Vector centre, [In] ref Cad.Vector halfX, [In] ref Cad.Vector halfY, [In] ref Cad.Vector halfZ);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionSectionNone();

		/// <summary>
		/// iPlane is an int index. CadGetCurProjectionSectionPlane takes the same index to read a
		/// plane back, and CadGetCurProjectionSectionType reports a plane count through an out int.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionSectionPlane(int iPlane, [In] ref Cad.Vector pointInPlane, [In] ref Cad.Vector normal);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionSectionStyle(bool closeCutFaces, string cutFaceMatstyle, string cutFaceLinestyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionBlackAndWhite(bool enable);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionDefault(int dimension);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionDetail(Detail cpdetail);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionExpandView(bool expand);

		/// <summary>
		/// Sends lo, hi and an angle. The getter CadGetCurProjectionExtent returns only lo and hi,
		/// so the angle cannot be read back through that call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionExtent([In] ref Cad.Vector lo, [In] ref Cad.Vector hi, double angle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionFromCurPhoto();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionFromSetWnd();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionGraffiti(ShowGraffiti flags);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionLOS([In] ref Cad.Vector eye, [In] ref Cad.Vector look);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionPerspAngle(double angle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionRenderStyle(HideMode style);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionRotation(double rotation, double roll);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionStandardDirection(ProjDirn dirn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionType(Proj projType);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionViewAxesXY();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionViewBox([In] ref Cad.Vector lo, [In] ref Cad.Vector hi, ViewFix limit);

		/// <summary>
		/// The doubles go in the order xlo, ylo, xhi, yhi; a box from (0, 0) to (100, 50) is sent
		/// as 0, 0, 100, 50. CadZoomArea, CadGetZoomArea and CadWindowRedraw name their parameters
		/// left, top, right, bottom instead. Check which y each position holds before moving values
		/// between the two families.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCurProjectionZoomExtent(double xlo, double ylo, double xhi, double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCutSelection();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadCutSelectionNoOLE();

		/// <summary>
		/// Removes by layer link with the shared Save enum. CadDisownLayer has the same
		/// two-argument shape, so the two are easy to confuse in a call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteLayer(int llink, Save saveFlag);

		/// <summary>
		/// Both arguments are ANSI strings. CadGetDatabaseLinkF reads the connection text back for
		/// the same nameOfLink, and CadDeleteDatabaseLink removes it.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDatabaseLink(string nameOfLink, string connection);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteAliasDefinition(AliasName aliasType, string nameOfAlias);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteDatabaseLink(string nameOfLink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteObject(int llink, int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeletePhase(int phaseNum, Save saveFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeletePrimitive(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteSelection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeleteStyle(Style styleType, string sName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDeselectAll();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDisownLayer(int llink, Save saveFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDisownSetWndLayers(Save saveFlag);

		/// <summary>
		/// A StringBuilder parameter is marshalled as an in/out ANSI buffer. Its current text is
		/// sent in, and whatever the native side writes is copied back. The runtime sizes that
		/// native buffer from the builder's Capacity, so docName_max must not exceed it; for
		/// example, use new StringBuilder(260) with docName_max 260.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocActivateF(StringBuilder docName_sb, int docName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocActivatePrj();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocClose(Save drgSave);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocFind(bool byName, string docNameOrID);

		/// <summary>
		/// CadDocFirstF and CadDocNextF walk documents, returning an id as text each time.
		/// CadDocNextF takes no position argument, so the walk continues from state the native side
		/// keeps after CadDocFirstF.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocFirstF(StringBuilder docID_sb, int docID_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocGetCurIDF(StringBuilder docID_sb, int docID_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocGetCurNameF(StringBuilder docName_sb, int docName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocGetIDF(StringBuilder docID_sb, int docID_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocGetNameF(StringBuilder docName_sb, int docName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocGetViewType();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocNextF(StringBuilder docID_sb, int docID_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocResynch();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocSave();

		/// <summary>
		/// With out int, the variable's prior value is not sent; it holds only what the native side
		/// writes. CadDocViewNext continues the same walk with the same out shape.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocViewFirst(out int viewID);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDocViewNext(out int viewID);

		/// <summary>
		/// Brings together most of the marshalling forms in this class. toPos comes back through
		/// out, and snap text through snap_sb bounded by snap_max. prompt and dragOptions go in as
		/// ANSI strings, fromPt goes in by [In] ref, useSelection crosses as a BOOL, and Snap and
		/// DragFence go as integers. The rubber-band calls further down repeat the leading
		/// out-position, buffer, max, prompt and Snap pattern.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDragSelectionF(out Cad.Vector toPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType, [In] ref Cad.Vector fromPt, bool useSelection, DragFence useFence, string dragOptions);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDrawExtent();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadDrawLastView();

		/// <summary>
		/// CadEcho and CadPrompt each send one ANSI string and read nothing back.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadEcho(string echoStr);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadEllipse([In] ref Cad.Vector centre, [In] ref Cad.Vector majorAxis, [In] ref Cad.Vector minorAxis);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadEnableMenuCommand(string menuName, bool enable);

		/// <summary>
		/// Takes two enum values, both marshalled as integers, for the error type and code.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadErrorOccurred(AppErrorType errType, AppError errCode);

		/// <summary>
		/// Both arguments are the same Save enum, the first for drawings and the second for
		/// preferences, so a swapped pair compiles without warning.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExit(Save drgSave, Save prefSave);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExpandView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExpandViewIsActive();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExportView(string fileName, string formatOptions);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtCopyObject(string filename, int llink, int olink);

		/// <summary>
		/// The Instance variants name the target by filename, lname, llink, oname and olink. The
		/// Object variants use filename, llink and olink only. CadSetCurInstance and
		/// CadGetCurInstanceF use the same five-part order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtInstanceObject(string filename, string lname, int llink, string oname, int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtrudeSel([In] ref Cad.Vector fromPos, [In] ref Cad.Vector toPos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtrudeSelBy([In] ref Cad.Vector extruVec, [In] ref Cad.Vector scalePos, double scaleVal, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtrudeSelToPlane([In] ref Cad.Vector alongVec, [In] ref Cad.Vector planePos, [In] ref Cad.Vector planeNormal, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtSplatInstance(string filename, string lname, int llink, string oname, int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtSplatObject(string filename, int llink, int olink);

		/// <summary>
		/// axes is ref without [In], so it is marshalled both ways, and any change the native side
		/// makes is visible to the caller afterwards. CadExtTransformObject handles its axes the
		/// same way.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtTransformInstance(string filename, string lname, int llink, string oname, int olink, ref Cad.Axes axes);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadExtTransformObject(string filename, int llink, int olink, ref Cad.Axes axes);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadFaceNextLoop();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadFaceScanLoop();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadFragmentSel();

		/// <summary>
		/// argPos is filled through out, and snap text returns in snap_sb up to snap_max
		/// characters. prompt is sent as ANSI text and snapType as the Snap enum's integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetArgF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType);

		/// <summary>
		/// expandable is an out BOOL: the native side writes four bytes, and any nonzero value
		/// reads as true. The path returns through path_sb, which needs a Capacity of at least
		/// path_max.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetAliasDefinitionF(AliasName aliasType, string nameOfAlias, StringBuilder path_sb, int path_max, out bool expandable);

		/// <summary>
		/// sourceAxes is marked [In] but destAxes is plain ref, so only destAxes is set up to carry
		/// changes back. itemArray points to nItems Cad.PriTriple values that the caller must pin
		/// for the call. allowSnaps, prompt and options go as ANSI strings.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetArgDragF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string allowSnaps, string prompt, Snap snapType, string options, [In] ref Cad.Axes sourceAxes, ref Cad.Axes destAxes, int nItems, Cad.PriTriple* itemArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetAttValF(string mnemonic, StringBuilder attr_sb, int attr_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCheckMenuCommand(out bool check, string menuName);

		/// <summary>
		/// Both values come back through out ints and none go in. CadClumpCurFace takes the same
		/// pair as inputs.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpCurFace(out int faceNum, out int loopNum);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpFaceMaterialF(StringBuilder material_sb, int material_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpMaterialF(StringBuilder material_sb, int material_max);

		/// <summary>
		/// Returns a point count as the int result. CadGetClumpPt fetches one point by index into
		/// an out vector, and CadGetClumpPts copies a block. Size the block from this count: for 8
		/// points, stackalloc Cad.Vector[8] and pass nPoints 8.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpNP();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpNumFaces();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetClumpPt(int i, out Cad.Vector pos);

		/// <summary>
		/// The pointer must address at least nPoints writable Cad.Vector slots, because nothing
		/// checks that length across the boundary. CadSetClumpPts sends a buffer of the same layout
		/// the other way.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetClumpPts(int nPoints, Cad.Vector* pointArray);

		/// <summary>
		/// Returns five values at once. filename, lname and oname each come through their own
		/// buffer and max pair, while llink and olink come through out ints. CadSetCurInstance
		/// takes the same five as inputs in the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurInstanceF(StringBuilder filename_sb, int filename_max, StringBuilder lname_sb, int lname_max, out int llink, StringBuilder oname_sb, int oname_max, out int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurLayTypeF(StringBuilder asyType_sb, int asyType_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurLayLabelF(StringBuilder layLabel_sb, int layLabel_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurLayLink();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurLayNameF(StringBuilder layName_sb, int layName_max);

		/// <summary>
		/// Gives the current object's extent as two vectors. CadGetCurObjExtent below gives it as
		/// four doubles in xlo, ylo, xhi, yhi order instead.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObj3DExtent(out Cad.Vector pt1, out Cad.Vector pt2);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjArea(out double area);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjAxes(out Cad.Vector orient);

		/// <summary>
		/// The four out doubles follow the xlo, ylo, xhi, yhi order of CadCurProjectionZoomExtent.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjExtent(out double xlo, out double ylo, out double xhi, out double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjHook(out Cad.Vector hook);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjLen(out double objLen);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjLightF(StringBuilder light_sb, int light_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjLink();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjNameF(StringBuilder objName_sb, int objName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjScale(out double objScale);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjSurfArea(out double objArea);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjTypeF(StringBuilder objType_sb, int objType_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurObjVolume(out double objVolume);

		/// <summary>
		/// The selector phaseDetail goes in as text and the answer comes back in value_sb. Keep
		/// value_max within the builder's Capacity.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseF(string phaseDetail, StringBuilder value_sb, int value_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseColour();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseCStyleF(StringBuilder cstyleName_sb, int cstyleName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseIncF(StringBuilder incList_sb, int incList_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseLabelF(StringBuilder phaseLabel_sb, int phaseLabel_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseLink();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseLStyleF(StringBuilder lstyleName_sb, int lstyleName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseNum();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhasePen();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPhaseStatus();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPri3DExtent(out Cad.Vector pt1, out Cad.Vector pt2);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriArea(out double area);

		/// <summary>
		/// Takes a vertex index i and returns an axis vector and a bulge double through out
		/// parameters.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriBulge(int i, out Cad.Vector axis, out double bulge);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriLen(out double priLen);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriLinestyleF(StringBuilder style_sb, int style_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriLink();

		/// <summary>
		/// Returns the current primitive's point count as the int result. CadGetCurPriPts needs a
		/// buffer of that many vectors: for 4, use Cad.Vector* p = stackalloc Cad.Vector[4] and
		/// call CadGetCurPriPts(4, p). CadGetCurPriPt reads a single point by index instead.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriNP();

		/// <summary>
		/// statusEHVI is sent as ANSI text, and phaseArray needs room for maxPhases ints. Read no
		/// more than maxPhases entries from the buffer, whatever the int result is.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetCurPriPhases(string statusEHVI, int maxPhases, int *phaseArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriPt(int i, out Cad.Vector vec);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetCurPriPts(int nPoints, Cad.Vector *pointArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriSmooth(out double smooth);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriStyleF(StringBuilder style_sb, int style_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriSurfArea(out double priArea);

		/// <summary>
		/// Both outputs go through out, so neither variable's old value is sent. The pair matches
		/// the inputs of CadCurPriTextAxes.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriTextAxes(out Cad.Axes axes, out double yFactor);

		/// <summary>
		/// setting selects one text property by name, and its value returns in value_sb.
		/// CadCurPriTextProperty sets properties through a single options string instead.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriTextPropertyF(string setting, StringBuilder value_sb, int value_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriTypeF(StringBuilder priType_sb, int priType_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriVolume(out double priVolume);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPriWrap(out double wrap);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurPrjLabelF(StringBuilder prjLabel_sb, int prjLabel_max);

		/// <summary>
		/// The projection getters from here down return plain ints where the matching setter takes
		/// an enum or bool. Compare or cast the result to that type yourself, since nothing here
		/// does it.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionBlackAndWhite();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionDetail();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionExpandView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionExtent(out Cad.Vector lo, out Cad.Vector hi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionGraffiti();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionLOS(out Cad.Vector eye, out Cad.Vector look);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionPerspAngle(out double angle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionRenderStyle();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionRotation(out double rotation, out double roll);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionSectionCube(out Cad.Vector centre, out Cad.Vector halfX, out Cad.Vector halfY, out Cad.Vector halfZ);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionSectionPlane(int iPlane, out Cad.Vector pointInPlane, out Cad.Vector normal);

		/// <summary>
		/// Mixed outputs: closeCutFaces is an out BOOL, and the two style names each come through
		/// their own buffer and max pair. CadCurProjectionSectionStyle takes the same three as
		/// inputs.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionSectionStyleF(out bool closeCutFaces, StringBuilder cutFaceMatstyle_sb, int cutFaceMatstyle_max, StringBuilder cutFaceLinestyle_sb, int cutFaceLinestyle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetDatabaseLinkF(string nameOfLink, StringBuilder connection_sb, int connection_max);

		/// <summary>
		/// The plane count comes through out numPlanes, while the int result is a separate value
		/// returned alongside it.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionSectionType(out int numPlanes);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionStandardDirection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionType();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetCurProjectionZoomExtent(out double xlo, out double ylo, out double xhi, out double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetEntityMapNameF(StringBuilder filename_sb, int filename_max);

		/// <summary>
		/// The pointer comes first and its length second here, the reverse of CadGetClumpPts. Size
		/// the buffer from CadGetNumErrorsOccurred: 3 errors need an int[3] pinned with fixed and
		/// maxErrorList 3. CadGetErrorTextF returns text into a buffer instead of codes.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetErrorsOccurred(int* errorList, int maxErrorList);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumErrorsOccurred();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetErrorTextF(StringBuilder msgstring_sb, int msgstring_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetExtentOrigin(out Cad.Vector org);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetExtentSize(out double extSize);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetFaceLoopNP();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetFaceLoopPts(int nPoints, Cad.Vector* pointArray);

		/// <summary>
		/// Loop data comes in two forms: CadGetFaceLoopPts fills Cad.Vector slots and this call
		/// fills int slots. CadGetFaceLoopNP is the count declared alongside them. CadFaceScanLoop
		/// and CadFaceNextLoop move between loops with no arguments, and CadGetFaceNumLoops gives
		/// the loop count.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetFaceLoopVertices(int nVertices, int* vertexArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetFaceNumLoops();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetFreeMenuEvent(int nEvent);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetFreeToolbarEvent(int nEvent);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetInfoBarButton(InfoBar button);

		/// <summary>
		/// No count is passed, so the caller must supply a buffer at least as long as the native
		/// side writes, which the parameter name gives as nine. CadGetPhotoCorners and
		/// CadSetPhotoCorners work the same way with pointArray4.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetJustPts(Cad.Vector *pointArray9);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetLayerOfChild(int llink, int olink);

		/// <summary>
		/// olink comes back through out, while the int result is the call's only other output.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetLayerOfParent(int llink, out int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetMaterialSubs();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetMDISize(out int width, out int height);

		/// <summary>
		/// Mirrors CadMnemDefLV parameter for parameter. attType, maxNumList, min and max come back
		/// through out, and prompt and wordlist through two separate buffer and max pairs, in the
		/// same order as CadMnemDefLV's inputs.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetMnemDefLVF(string mnem, out AttributeType attType, out int maxNumList, out int min, out int max, StringBuilder prompt_sb, int prompt_max, StringBuilder wordlist_sb, int wordlist_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetMnemonicsF(StringBuilder mnem_sb, int mnem_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumMnemDefs();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumSelObj();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumSelPrim();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumSnapHits();

		/// <summary>
		/// Five counts come back in the fixed order nAtt, nChar, nLine, nLight, nMat. All are out
		/// int, so variables in the wrong order still compile.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetNumStyles(out int nAtt, out int nChar, out int nLine, out int nLight, out int nMat);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectAxes(out Cad.Axes axes);

		/// <summary>
		/// Filters by the wildcard string and returns a count, which sizes the buffer for
		/// CadGetObjectLinks under the same wildcard. The Area, Poly, PrimPoly and Volume variants
		/// pair with their Links versions in the same way.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectCount(string wildcard);

		/// <summary>
		/// The area is four doubles in left, top, right, bottom order, and scanEH is sent as ANSI
		/// text. The Volume variant takes two corner vectors instead.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectCountArea(string scanEH, string wildcard, double left, double top, double right, double bottom);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectCountPoly(ScanPoly scan, string scanEH, string wildcard);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectCountPrimPoly(ScanPoly scan, string scanEH, string wildcard, int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetObjectCountVolume(string scanEH, string wildcard, [In] ref Cad.Vector pt1, [In] ref Cad.Vector pt2);

		/// <summary>
		/// The buffer comes first, then wildcard, then maxLinks. With a count of 12, allocate
		/// twelve ints, pin them and pass maxLinks 12.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjectLinks(int* linkArray, string wildcard, int maxLinks);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjectLinksArea(int* linkArray, string scanEH, string wildcard, int maxLinks, double left, double top, double right, double bottom);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjectLinksPoly(int* linkArray, ScanPoly scan, string scanEH, string wildcard, int maxLinks);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjectLinksPrimPoly(int* linkArray, ScanPoly scan, string scanEH, string wildcard, int maxLinks, int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjectLinksVolume(int* linkArray, string scanEH, string wildcard, int maxLinks, [In] ref Cad.Vector pt1, [In] ref Cad.Vector pt2);

		/// <summary>
		/// Needs nObjs Cad.ObjPair slots, sized from CadGetNumSelObj. CadGetPriSelections does the
		/// same with Cad.PriTriple and CadGetNumSelPrim.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetObjSelections(int nObjs, Cad.ObjPair *objArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetOptWindowStatus();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetPhotoCorners(Cad.Vector* pointArray4);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPhotoExtent(out double xlo, out double ylo, out double xhi, out double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPhotoEye(out Cad.Vector eye);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPhotoLook(out Cad.Vector look);

		/// <summary>
		/// All three outputs come through out, and CadSetPhotoQuality takes them back as inputs in
		/// the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPhotoQuality(out Quality quality, out double angle, out double rotation);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPhotoSourceF(StringBuilder photoSource_sb, int photoSource_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPlotPaperSize(out double width, out double height);

		/// <summary>
		/// plotColour comes back as an out bool, but CadPlotOverrides takes plotColour as an int.
		/// Convert a read value explicitly before passing it back.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPlotSettings(out PaperOrient plotOrient, out int plotLength, out int plotWidth, out int plotDPI, out bool plotColour);

		/// <summary>
		/// Three parallel buffers each need room for nPoints entries: Cad.Vector points, double
		/// bulges and Cad.Vector axes. start picks the first vertex copied, so reading four
		/// vertices from vertex 2 uses start 2, nPoints 4 and buffers of 4. CadPolyline sends the
		/// same three-buffer layout without start.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetPolylinePts(int start, int nPoints, Cad.Vector* pointArray, double* bulgeArray, Cad.Vector* axisArray);

		/// <summary>
		/// A general preference reader keyed by name, with the value returned as text. The typed
		/// CadGetPref calls that follow cover single settings, and CadPrefF is the general writer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet = CharSet.Ansi)]
		public static extern int CadGetPrefF(string name, StringBuilder value_sb, int value_max);
		
		/// <summary>
		/// Typed preference getters with no arguments return the value as their int result. Text
		/// ones use a buffer pair, and numeric ones use out doubles. Each has a CadPref setter of
		/// matching name further down that takes the value directly.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBackgroundCol();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBackup();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBIFFormat();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBIFRetainItems();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBlankManFileF(StringBuilder path_sb, int path_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefBmpDibEditorF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefCheckOnOpen();
		
		/// <summary>
		/// Takes an int index and returns red, green and blue through out ints. CadGetPrefColourEx
		/// adds alpha as a fourth out value.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefColour(int colourIndex, out int red, out int green, out int blue);

		[DllImport("mgdslink10.dll", CharSet = CharSet.Ansi)]
		public static extern int CadGetPrefColourEx(int colourIndex, out int red, out int green, out int blue, out int alpha);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefCVFFilesF(StringBuilder directory_sb, int directory_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDefLayNameF(StringBuilder layName_sb, int layName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDefLight();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDefObjNameF(StringBuilder objName_sb, int objName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimAngleCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimAngleLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimArcLenCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimArcLenLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimChainCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimChainLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimDatumCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimDatumLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimDistCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimDistLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimFixedLeaders();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimObjScale();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimOvershoot(out double overshoot);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimRadiusCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimRadiusLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimRunCstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimRunLstyleF(StringBuilder style_sb, int style_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimThousands();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDimUndershoot(out double undershoot);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDWFCompress();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFBinary();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFExplodeF(StringBuilder wildcard_sb, int wildcard_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFLineTypeFileF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFPlaces();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFTextStyleFileF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDXFVersion();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefDynamicPointerPos();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefEpixEditorF(StringBuilder fileName_sb, int fileName_max);
		
		/// <summary>
		/// CadGetPrefFirstTemplateF and CadGetPrefNextTemplateF each return a name and file through
		/// two buffer pairs. The Next call takes no position, so it continues from native state.
		/// CadPrefAddTemplate and CadPrefRemoveTemplate change the same list.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefFirstTemplateF(StringBuilder name_sb, int name_max, StringBuilder file_sb, int file_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefFloatingPromptBar();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefGreeking();
		
		/// <summary>
		/// Returns seven values through out, in the same order CadPrefGuideStyle takes them as
		/// inputs. Six are ints, so a mis-ordered variable still compiles.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefGuideStyle(out GuideStyle pattern, out int width, out int colourIndex, out int red, out int green, out int blue, out int alpha);
		
		/// <summary>
		/// The angles travel as Cad.Vector values, not doubles, in a buffer of numberOfAngles
		/// elements. CadPrefGuides sends the same layout the other way.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetPrefGuides(int numberOfAngles, Cad.Vector *angles);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefHitRadius(out HitRadius method, out int normalHitRadius, out int bHitGeneral, out int bHitTextOnly);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefImagesDirF(StringBuilder imgDir_sb, int imgDir_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefJpegEditorF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefLayAssistApplic();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefLayAssistCfgF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefLayNamesUnique();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefMeasureDialogues();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefMenuCfgF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNextTemplateF(StringBuilder name_sb, int name_max, StringBuilder file_sb, int file_max);
		
		/// <summary>
		/// Each nudge preference is a pair of doubles, the plain value first and the shift value
		/// second. The matching CadPrefNudge setters take the pair in the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNudgeMoveBy(out double move, out double shiftMove);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNudgeMoveMode();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNudgeMovePercent(out double move, out double shiftMove);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNudgeSwing(out double ang, out double shiftAng);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefNudgeZoom(out double zoom, out double shiftZoom);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefObjAssistApplic();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefObjAssistCfgF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefOpenAs();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefPLOHatchSpacing(out double spacing);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefPLOPens();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefPLOSize(out double width, out double height);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefProjectDefaultF(StringBuilder directory_sb, int directory_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRasterCache();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRasterOpt1();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRasterOpt2();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRenderConversion();
		
		/// <summary>
		/// Mixes an enum, a BOOL and two ints, all returned through out. CadPrefRenderImageSize
		/// takes the same four in the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRenderImageSize(out RenderSize imgSize, out bool fixAspect, out int imgW, out int imgH);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefRightBtn();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefSelectCol();
		
		/// <summary>
		/// Takes a SetNameType selector and returns the value as an int. CadPrefSetName takes the
		/// selector plus a SetNameFacet value.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefSetName(SetNameType sn_type);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefShowSnapErrors();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefShowTextFormulas();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefShowZeroInches();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefSnapCycle();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefSnapHiddenLine();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefSnapsAsWords();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefStarAttrib();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefTemplatesF(StringBuilder directory_sb, int directory_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefTextDirF(StringBuilder txtDir_sb, int txtDir_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefTiffEditorF(StringBuilder fileName_sb, int fileName_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewC2D3D();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewC3dHoriz();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewC3dVert();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCChgCentre();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCExpanded();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCNew();
		
		/// <summary>
		/// A general getter for one view-control button, chosen by PrefViewControl. The
		/// CadGetPrefViewC calls around it each read a single button with no argument.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewControl(PrefViewControl buttonID);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCOrient();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCPrevious();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCToBack();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomBar();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomExtents();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomIn();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomOut();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomPopup();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomRect();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrefViewCZoomSel();
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPriCount();

		/// <summary>
		/// Pass at most the count from CadGetPriCount as maxLinks, and make sure linkArray has room
		/// for that many ints.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetPriLinks(int *linkArray, int maxLinks);

		/// <summary>
		/// printOption is the selector, and the value returns as text. CadPrinterSetup writes the
		/// same option as text.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetPrinterSetupF(string printOption, StringBuilder value_sb, int value_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetPriSelections(int nPrims, Cad.PriTriple *primArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetRenderFileSize(out int width, out int height);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetRenderOrientation();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetRenderQuality();

		/// <summary>
		/// The argument order here is pointer then count, the reverse of CadSetScanPoly and
		/// CadGetSelPoly. The types differ, so the compiler rejects a swapped call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetScanPoly(Cad.Vector *pointArray, int nPoints);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSelectMode();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetSelPoly(int nPoints, Cad.Vector *pointArray);

		/// <summary>
		/// Returns the point count that sizes the buffer for CadGetSelPoly.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSelPolyNP();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSessionCount();

		/// <summary>
		/// Size the int buffer from CadGetSessionCount and pass that size as maxSessionIDs.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadGetSessionIDs(int *sessionIDArray, int maxSessionIDs);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAliasF(AliasName aliasType, StringBuilder nameOfAlias_sb, int nameOfAlias_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAngleF(StringBuilder units_sb, int units_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAxes(out Cad.Axes axes);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAxesAngle(out Cad.Vector orient);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAxesOrg(out Cad.Vector org);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAxesScale(out double axesScale);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetAxesShow();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetCharStyleF(StringBuilder cstyle_sb, int cstyle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetColour();

		/// <summary>
		/// Returns an index plus red, green, blue and alpha through out ints. CadSetColourEx takes
		/// the same five inputs in the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetColourEx(out int colourIndex, out int red, out int green, out int blue, out int alpha);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetDataF(StringBuilder project_sb, int project_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetEditLineStyleF(StringBuilder lstyle_sb, int lstyle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetEditMaterialF(StringBuilder material_sb, int material_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetEditColourF(StringBuilder colour_sb, int colour_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetEditObjF(StringBuilder objName_sb, int objName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetEditTextF(StringBuilder cstyle_sb, int cstyle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetFacet();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetGrid(out double xgrid, out double ygrid);

		/// <summary>
		/// Like CadGetSetGrid but also returns options text. CadSetGridEx takes the same two
		/// doubles followed by an options string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetGridExF(out double xgrid, out double ygrid, StringBuilder options_sb, int options_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetJustF(StringBuilder just_sb, int just_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetLayLink();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetLightF(StringBuilder light_sb, int light_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetLineStyleF(StringBuilder lstyle_sb, int lstyle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetMaterialF(StringBuilder material_sb, int material_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetObjLink();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetUnitsF(StringBuilder units_sb, int units_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndAngle(out double wndAngle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndDefaultViewNameF(StringBuilder viewName_sb, int viewName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndDimension();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndExtent(out double xlo, out double ylo, out double xhi, out double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndEye(out Cad.Vector eyePos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndHandle();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndHide();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndLabelF(StringBuilder wndLabel_sb, int wndLabel_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndLook(out Cad.Vector lookAt);

		/// <summary>
		/// arg selects the paper setting, and its value comes back as text. CadSetWndPaper writes
		/// settings through one args string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndPaperF(string arg, StringBuilder value_sb, int value_max);

		/// <summary>
		/// Returns four ints in left, top, right, bottom order, which CadSetWndPos takes in the
		/// same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndPos(out int left, out int top, out int right, out int bottom);

		/// <summary>
		/// Returns a view count and an index through out. CadSetWndPreviousView takes an int index.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndPreviousViews(out int nViews, out int iPrev);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndProjection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndQuality();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndShowIntersect();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSetWndShowSmooth();

		/// <summary>
		/// Takes a hit index and fills a Cad.Hit through out. CadGetNumSnapHits returns the count
		/// of hits to read.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSnapHit(int hitNumber, out Cad.Hit hit);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSnapPos(out Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetStyleMapNameF(StringBuilder filename_sb, int filename_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetStylePathF(StringBuilder path_sb, int path_max);

		/// <summary>
		/// The two version numbers come through out ints, separate from the int result.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetSystemType(out int majVer, out int minVer);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetTitleF(StringBuilder cadTitle_sb, int cadTitle_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetViewNudgeMode();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetViewPaperSize(out double width, out double height);

		/// <summary>
		/// For the XML getters, the buffer and its max come before the name argument, the reverse
		/// of getters such as CadGetDatabaseLinkF. The setters CadSetXMLAttrstyle and the rest take
		/// a definition back as one ANSI string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLAttrstyleF(StringBuilder defn_sb, int defn_max, string name);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLCharstyleF(StringBuilder defn_sb, int defn_max, string name);

		/// <summary>
		/// Takes no name, since the current projection is implied. CadSetXMLCurProjection sends XML
		/// back as one ANSI string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLCurProjectionF(StringBuilder xml_sb, int xml_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLDoctypeF(StringBuilder doctype_sb, int doctype_max, string element);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLLightstyleF(StringBuilder defn_sb, int defn_max, string name);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLLinestyleF(StringBuilder defn_sb, int defn_max, string name);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLMatstyleF(StringBuilder defn_sb, int defn_max, string name);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetXMLSchemaF(StringBuilder defn_sb, int defn_max, string name);

		/// <summary>
		/// Four out doubles in left, top, right, bottom order. CadZoomArea takes the same four plus
		/// an int padding.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadGetZoomArea(out double left, out double top, out double right, out double bottom);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadHatchSel(double spacing);

		/// <summary>
		/// Takes an ANSI file name and a ConfirmFileImport value passed as its integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadImportFile(string fileName, ConfirmFileImport prompt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadImportThing(string fileName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadInfoBarButton(InfoBar button, bool setting);

		/// <summary>
		/// Three strings in the order InsBefore, NewItem, cmdline. All are strings, so a swap
		/// compiles without warning.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadInsertMenuCommand(string InsBefore, string NewItem, string cmdline);

		/// <summary>
		/// The Is-prefixed calls here return an int and take no output parameters, so callers turn
		/// the result into a truth value themselves.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurLayOwned();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurLayTemp();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurObjSelected();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurPriMirrored();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurPrimReadonly();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsCurPriSelected();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsEntityTableLoaded();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsObjectIncluded(string objname, string inclusionlist);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadIsStyleTableLoaded();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadKillInteractiveCmd();

		/// <summary>
		/// Converts a layer link to its path text. CadLayerLinkFromPath converts in the other
		/// direction and returns the link as its int result.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLayerPathFromLinkF(int llink, StringBuilder layPath_sb, int layPath_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLayerLinkFromPath(string layPath);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLayerNextF(StringBuilder layername_sb, int layername_max, out int llink);

		/// <summary>
		/// Filters with scanWild and hands back a layer name through the buffer and its link
		/// through out. CadLayerNextF has no filter argument, so it continues this scan from state
		/// the native side holds.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLayerScanStartF(string scanWild, StringBuilder layername_sb, int layername_max, out int llink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLinesFromCurPhoto();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLinesFromCurText();

		/// <summary>
		/// Sends one vector, like CadMoveTo and CadArcTo. The point goes by [In] ref, so it must be
		/// a local.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLineTo([In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLoadEntityTable(string filename);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLoadFormatFile(string filename);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLoadMenu(string filename, string section);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLoadStyleTable(string filename);

		/// <summary>
		/// pos is ref without [In], so it is marshalled both ways, and the caller may see an
		/// updated position after the call. editflag crosses as a BOOL.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadLocateHit(ref Cad.Vector pos, string hitcode, bool editflag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadMaterialSubs(MatSubs matSubs);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadMnemDefDel(string mnem);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadMnemDefLV(string mnem, AttributeType attType, int maxNumList, int min, int max, string prompt, string wordlist);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadMoveTo([In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectAxes(ref Cad.Axes axes);

		/// <summary>
		/// Takes layer and object links and a copy flag sent as a four-byte BOOL. CadPrimitiveGet
		/// adds plink ahead of its own copy flag.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectGet(int llink, int olink, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectList();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectNext();

		/// <summary>
		/// CadObjectScan and its Area, Layer, Poly, PrimPoly and Volume variants start a scan.
		/// CadObjectNext, which takes no arguments, advances it. The scanEH and wild filters go as
		/// ANSI text.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScan(string scanEH);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScanArea(string scanEH, string wild, double left, double top, double right, double bottom);

		/// <summary>
		/// Differs from the other object scans: it takes an explicit llink, a ScanMode value and
		/// lo, hi corner vectors, and names its filter scanE instead of scanEH.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScanLayer(int llink, string scanE, string wild, ScanMode extentType, [In] ref Cad.Vector lo, [In] ref Cad.Vector hi);

		/// <summary>
		/// The polygon itself is not a parameter, so it comes from state set earlier.
		/// CadSetScanPoly is the call that sends a polygon.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScanPoly(ScanPoly scan, string scanEH, string wild);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScanPrimPoly(ScanPoly scan, string scanEH, string wild, int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadObjectScanVolume(string scanEH, string wild, [In] ref Cad.Vector pt1, [In] ref Cad.Vector pt2);

		/// <summary>
		/// replaceFlag crosses as a four-byte BOOL alongside the file name and target layer link.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenBifInLayer(string fileName, int llink, bool replaceFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenFile(string fileName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenMANFile(string manFile, bool isReadOnly);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenProject(string prjName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenWndNamedView(string wndFile, bool isReadOnly, string viewName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOpenWndFromCurProjection(string wndFile, bool isReadOnly);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOptWindowStatus(OptWindow options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadOwnLayer(int llink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPaste();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPasteSpecial(PasteFormat desiredFormat);

		/// <summary>
		/// Two enums come first, then four ints. plotColour is an int here but an out bool in
		/// CadGetPlotSettings.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotOverrides(PrintFlag plotBits, PaperOrient plot_Orient, int plotLength, int plotWidth, int plotQuality, int plotColour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotResetToDefault();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotSetup();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotView(double scaleFactor);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotViewEx(string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPlotWnd();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPointInPoly([In] ref Cad.Vector pos);

		/// <summary>
		/// The point goes by [In] ref and the polygon primitive as an llink, olink, plink triple.
		/// CadPointInPoly takes only the point.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPointInPrimPoly([In] ref Cad.Vector pos, int llink, int olink, int plink);

		/// <summary>
		/// points, bulges and axes are parallel buffers each holding nPoints entries, and all three
		/// must stay pinned for the call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadPolyline(int nPoints, Cad.Vector* pointArray, double* bulgeArray, Cad.Vector* axisArray);

		/// <summary>
		/// Sends expressions as ANSI text, and returned text lands in setback_sb, which needs a
		/// Capacity of at least setback_max.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefF(string expressions, StringBuilder setback_sb, int setback_max);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefAddTemplate(string name, string file);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBackgroundCol(int colour);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBackup(Backup setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBIFFormat(BifFormat format);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBIFRetainItems(bool retain);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBlankManFile(string path);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefBmpDibEditor(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefCheckOnOpen(bool check);
		
		/// <summary>
		/// The four ints go in order: index, red, green, blue. CadGetPrefColour returns them
		/// through out in the same order.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefColour(int colour, int red, int green, int blue);

		[DllImport("mgdslink10.dll", CharSet = CharSet.Ansi)]
		public static extern int CadPrefColourEx(int colourIndex, int red, int green, int blue, int index);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefCopyProjectColours(bool toDefault);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefCVFFiles(string directory);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDefLayName(string layName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDefLight(bool defLight);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDefObjName(string objName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimAngleCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimAngleLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimArcLenCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimArcLenLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimChainCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimChainLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimDatumCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimDatumLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimDistCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimDistLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimFixedLeaders(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimObjScale(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimOvershoot(double overshoot);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimRadiusCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimRadiusLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimRunCstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimRunLstyle(string style);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimThousands(bool useThousandSeparator);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDimUndershoot(double undershoot);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDWFCompress(bool compress);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFBinary(bool binary);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFExplode(string wildcard);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFLineTypeFile(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFPlaces(int places);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFTextStyleFile(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDXFVersion(DXFVersion version);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefDynamicPointerPos(bool dynamic);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefEpixEditor(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefFloatingPromptBar(bool floating);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefGreeking(int greeking);
		
		/// <summary>
		/// Takes the seven values CadGetPrefGuideStyle returns, in the same order: an enum, then
		/// six ints.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefGuideStyle(GuideStyle pattern, int width, int colourIndex, int red, int green, int blue, int alpha);
		
		/// <summary>
		/// The buffer holds numberOfAngles Cad.Vector entries, read by the native side, and must be
		/// pinned for the call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadPrefGuides(int numberOfAngles, Cad.Vector *angles);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefHitRadius(HitRadius method, int normalHitRadius, int bHitGeneral, int bHitTextOnly);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefImagesDir(string imgDir);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefJpegEditor(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefLayAssistApplic(NameAssist applic);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefLayAssistCfg(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefLayNamesUnique(NameAssist setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefMeasureDialogues(bool dialogue);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefMenuCfg(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefNudgeMoveBy(double move, double shiftMove);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefNudgeMoveMode(NudgeParam mode);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefNudgeMovePercent(double move, double shiftMove);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefNudgeSwing(double ang, double shiftAng);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefNudgeZoom(double zoom, double shiftZoom);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefObjAssistApplic(NameAssist applic);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefObjAssistCfg(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefOpenAs(bool openAsIcons);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefPLOHatchSpacing(double spacing);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefPLOPens(int nPens);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefPLOSize(double width, double height);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefProjectDefault(string directory);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRasterCache(int percentage);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRasterOpt1(bool useOpt);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRasterOpt2(bool useOpt);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRemoveTemplate(string name);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRenderConversion(RenderConversion conversion);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRenderImageSize(RenderSize imgSize, bool fixAspect, int imgW, int imgH);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefRightBtn(RightButton rightBtn);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefSelectCol(int colour);
		
		/// <summary>
		/// Takes a SetNameType selector and a SetNameFacet value, both passed as integers.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefSetName(SetNameType sn_type, SetNameFacet sn_value);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefShowSnapErrors(bool show);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefShowTextFormulas(bool show);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefShowZeroInches(bool show);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefSnapCycle(SnapCycle key);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefSnapHiddenLine(bool respect);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefSnapsAsWords(bool snapAsWord);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefStarAttrib(bool showStarAttrib);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefTemplates(string directory);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefTextDir(string txtDir);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefTiffEditor(string fileName);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewC2D3D(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewC3dHoriz(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewC3dVert(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCChgCentre(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCExpanded(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCNew(bool setting);
		
		/// <summary>
		/// Takes a PrefViewControl selector and a ButtonVis value. The CadPrefViewC calls around it
		/// each take a single bool for one fixed button.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewControl(PrefViewControl buttonID, ButtonVis buttonVisib);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCOrient(ViewControlOrient setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCPrevious(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCToBack(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomBar(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomExtents(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomIn(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomOut(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomPopup(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomRect(bool setting);
		
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrefViewCZoomSel(bool setting);
		
		/// <summary>
		/// Takes a full primitive triple and a copy flag sent as a four-byte BOOL.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimitiveGet(int llink, int olink, int plink, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimNext();

		/// <summary>
		/// CadPrimScan and its variants start a primitive scan, and CadPrimNext, with no arguments,
		/// advances it. The Area and Poly variants take scanEH text, like the object scans.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimScan(string scanEH);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimScanArea(string scanEH, double left, double top, double right, double bottom);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimScanPoly(ScanPoly scan, string scanEH);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimScanPrimPoly(ScanPoly scan, string scanEH, int llink, int olink, int plink);

		/// <summary>
		/// Unlike the other primitive scans, this one takes a Snap value rather than a scanEH
		/// string, together with two corner vectors.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrimScanVolume(Snap typeCode, [In] ref Cad.Vector pt1, [In] ref Cad.Vector pt2);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrinterSetup(string printOption, string value);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadPrompt(string promptStr);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadQuadFaces();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRecallView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRedo();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRefreshInstances();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRegenText();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRemoveHoles();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRemoveMenuCommand(string menuName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderFileSize(int imageWidth, int imageHeight);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderOrientation(RenderOrient orient);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderQuality(RenderQuality quality);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderRefresh();

		/// <summary>
		/// Takes the file name with width, height and depth as ints. CadRenderViewSave takes only a
		/// file name and depth, and CadRenderFileSize sets width and height separately.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderToFile(string filename, int width, int height, int depth);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderUpdateAll();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderUpdateEnv();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderUpdateGeometry();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderUpdateLights();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderUpdateView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenderViewSave(string filename, int depth);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRenSelection(string objName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadResetAlias(AliasName aliasType);

		/// <summary>
		/// CadResetLayer, CadResetObject and CadResetPrim take no arguments and so act on the
		/// current layer, object and primitive held natively.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadResetLayer();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadResetObject();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadResetPrim();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRestoreMenuState();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadReverseSel();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRevolveSel();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRevolveSelAngle(double startAngle, double endAngle);

		/// <summary>
		/// The point goes by [In] ref with a single angle. CadRevolveSelAngle takes start and end
		/// angles instead, and CadRevolveSel takes nothing.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRevolveSelPos([In] ref Cad.Vector pos, double angle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandArcF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType, [In] ref Cad.Vector startPt, RBandArc arcMode, [In] ref Cad.Vector extraPt, double bulge);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandCircleF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType, [In] ref Cad.Vector centre);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandLineF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType, [In] ref Cad.Vector startPt, string lineOptions);

		/// <summary>
		/// startPt must be a real variable even when startPtGiven is false, because [In] ref cannot
		/// take null.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandNP(int nPoints, bool startPtGiven, [In] ref Cad.Vector startPt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandRect();

		/// <summary>
		/// Follows the rubber-band pattern: out position, snap buffer and max, prompt, Snap, then
		/// an [In] start point and an options string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberBandRectangleF(out Cad.Vector argPos, StringBuilder snap_sb, int snap_max, string prompt, Snap snapType, [In] ref Cad.Vector startPt, string rectOptions);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadRubberFence();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveAs(string fileName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveAsBmp(string fileName, int width, int height);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveAsEpix(string fileName, int width, int height);

		/// <summary>
		/// selectionOnlyFlag crosses as a four-byte BOOL after the ANSI file name.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveAsWRL(string fileName, bool selectionOnlyFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveLayer(int llink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSavePreferences();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveSetWndLayers();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveSetWndOnly();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSaveView();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSchedule(Schedule selectOption);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectAdd();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectAll();

		/// <summary>
		/// copy crosses as a four-byte BOOL. The selection is not a parameter, so it comes from
		/// native state.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectionGet(bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectObject();

		/// <summary>
		/// The selection polygon is not a parameter. CadSetSelPoly is the call that sends it, and
		/// selMode is passed as an integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectPoly(SelectionPoly selMode);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectPrim();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectPrimPoly(SelectionPoly selMode, int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSelectRemove();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSendToBack();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAlias(AliasName aliasType, string nameOfAlias);

		/// <summary>
		/// units goes as text and dp as an int. CadGetSetAngleF returns only the unit text, so dp
		/// cannot be read back through it. CadSetUnits has the same pair.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAngle(string units, int dp);

		/// <summary>
		/// axes is ref without [In], so it is marshalled both ways, and wrt is an AxesRelative
		/// value passed as its integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAxes(ref Cad.Axes axes, AxesRelative wrt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAxesAngle([In] ref Cad.Vector orient);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAxesOrg([In] ref Cad.Vector org);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAxesScale(double axesScale);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetAxesShow(bool show);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetCharStyle(string cstyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetCheckMenuCommand(string menuName, bool check);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetClumpFaceMaterial(string material);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetClumpMaterial(string material);

		/// <summary>
		/// Takes an int index and a vector by [In] ref, mirroring CadGetClumpPt, which returns the
		/// point through out.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetClumpPt(int i, [In] ref Cad.Vector pos);

		/// <summary>
		/// The buffer holds nPoints Cad.Vector values for the native side to read, and it must be
		/// pinned for the call.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadSetClumpPts(int nPoints, Cad.Vector *pointArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetColour(int colour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetColourEx(int colourIndex, int red, int green, int blue, int alpha);

		/// <summary>
		/// Takes filename, lname, llink, oname and olink, the order CadGetCurInstanceF returns them
		/// in.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetCurInstance(string filename, string lname, int llink, string oname, int olink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetCursorFromFile(string filename);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetEditLineStyle(string lstyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetEditMaterial(string material);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetEditColour(string colour);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetEditObj(string objName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetEditText(string cstyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetFaceMaterial(string material);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetFacet(int n);

		/// <summary>
		/// GridStatus comes first as an integer, then the two spacings. CadSetGridEx drops the
		/// status and adds an options string.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetGrid(GridStatus gridState, double xgrid, double ygrid);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetGridEx(double xgrid, double ygrid, string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetJust(string just);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetLayer(int llink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetLight(string light);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetLineStyle(string lstyle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetMousePos([In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetObject(int llink, int olink);

		/// <summary>
		/// No count is passed, so the buffer length is set on the native side, and the parameter
		/// name gives it as four.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadSetPhotoCorners(Cad.Vector* pointArray4);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoExtent(double xlo, double ylo, double xhi, double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoEye([In] ref Cad.Vector eyePos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoFromCurProjection(PhotoKeep constrain);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoLook([In] ref Cad.Vector lookPos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoQuality(Quality quality, double angle, double rotation);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPhotoSource(string photoSource);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetPrimitive(int llink, int olink, int plink);

		/// <summary>
		/// Count comes first, then the pointer, the reverse of CadGetScanPoly. The buffer must hold
		/// nPoints vectors and stay pinned.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadSetScanPoly(int nPoints, Cad.Vector *pointArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern unsafe int CadSetSelPoly(int nPoints, Cad.Vector *pointArray);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetSnapBitmap(string options);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetSnapPos([In] ref Cad.Vector pos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetSolidMaterial(string material);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetUnits(string units, int dp);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetViewNudgeMode(ViewNudge mode);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndAngle(double viewAngle);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndDefaultView(string viewName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndDeleteNamedView(string viewName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndDimension(WndDimension dimWnd);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndExtent(double xlo, double ylo, double xhi, double yhi);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndEye([In] ref Cad.Vector eyePos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndFromCurProjection();

		/// <summary>
		/// Takes the handle as a 32-bit int, matching the int returned by CadGetSetWndHandle. An
		/// IntPtr handle has to be narrowed to int to pass it here.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndHandle(int cadHwnd);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndHide(HideMode hidden);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndLabel(string wndLabel);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndLook([In] ref Cad.Vector lookAt);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndName(string wndName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndPaper(string args);

		/// <summary>
		/// Four ints in left, top, right, bottom order, as CadGetSetWndPos returns them.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndPos(int left, int top, int right, int bottom);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndPreviousView(int prev);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndProjection(WndProjection prjWnd);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndQuality(Quality wndQual);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndRenameView(string oldName, string newName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndRestoreNamedView(string viewName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndShowIntersect(bool show);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndShowSmooth(SmoothFade fade);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndViewFromCurProjection(string viewName);

		/// <summary>
		/// Starts a view-name scan filtered by wildcard and returns the first name through the
		/// buffer. CadSetWndViewNextF has no filter, so it continues this scan from native state.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndViewScanStartF(string wildcard, StringBuilder viewName_sb, int viewName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetWndViewNextF(StringBuilder viewName_sb, int viewName_max);

		/// <summary>
		/// Each XML setter sends one definition as a single ANSI string, with no length argument,
		/// so its end is marked only by the terminating null.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLAttrstyle(string defn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLCharstyle(string defn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLCurProjection(string xml);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLLightstyle(string defn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLLinestyle(string defn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLMatstyle(string defn);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSetXMLSchema(string defn);

		/// <summary>
		/// CadSliceSel and CadSnipSel act on the selection, each taking one enum passed as its
		/// integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSliceSel(Slice delFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSnipSel(Snip delFlag);

		/// <summary>
		/// Each solid call names the other body as an llink, olink, plink triple. The Selection and
		/// Workpiece variants add a copy flag sent as a four-byte BOOL.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidAdd(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidAddWorkpiece(int llink, int olink, int plink, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidCheckClash(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidIntersect(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidIntersectSelection(int llink, int olink, int plink, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidSubtract(int llink, int olink, int plink);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidSubtractSelection(int llink, int olink, int plink, bool copy);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSolidSubtractWorkpiece(int llink, int olink, int plink, bool copy);

		/// <summary>
		/// Takes a StartFileType value passed as its integer and a timeout as an int.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadStartMicroGDS(StartFileType fileType, int timeout);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadStylePath(string path);

		/// <summary>
		/// CadStyleScanF starts a scan of the given Style type and returns a name through the
		/// buffer. CadStyleScanNextF takes the same type and continues from native state.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadStyleScanF(Style styleType, StringBuilder sName_sb, int sName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadStyleScanNextF(Style styleType, StringBuilder sName_sb, int sName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadSweepSel([In] ref Cad.Vector pathStart, [In] ref Cad.Vector pathEnd, bool wholePri);

		/// <summary>
		/// dock is a Docking value passed as its integer. tbNameBeside names another toolbar as
		/// text, and xpos and ypos are ints.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarCustomCreate(string tbName, Docking dock, string tbNameBeside, int xpos, int ypos);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarDelete(string tbName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarEnableItem(string tbName, string tagName, bool enable);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetCheckButton(out bool check, string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetEditItemTextF(StringBuilder editText_sb, int editText_max, string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetItemCount(out int count, string tbName);

		/// <summary>
		/// Returns command text through a buffer and four values through out: index, a TBar control
		/// type, menuItem and userData. tbName and tagName come last, after all the outputs.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetItemInfoF(StringBuilder cmdLine_sb, int cmdLine_max, out int index, out TBar controlType, out int menuItem, out int userData, string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetListCount(out int count, string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarGetListCurSel(out int selct, string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertButton(string tbName, int insertBefore, string tagName, int resourceId);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertButtonFromFile(string tbName, int insertBefore, string tagName, string cmdLine, TBarButton buttonType, string toolTip, int userData, string bitmapFilename);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertButtonFromResource(string tbName, int insertBefore, string tagName, string cmdLine, TBarButton buttonType, string toolTip, int userData, string exeFilename, int resourceId, int buttonWidth, int bitmapIndex);

		/// <summary>
		/// Eleven arguments, several of them ints and strings in a row. Type checking will not
		/// catch most swaps, so follow the declared order exactly.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertControl(string tbName, int insertBefore, string tagName, TBar controlType, int width, int height, string contents, int unusedZero, int eventId, string toolTip, int userData);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertFlyout(string tbName, int insertBefore, string tagName, string flyoutName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarInsertStatus(string tbName, int insertBefore, string tagName, TBar controlType, int width, int height);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarIsVisible(string tbName, out bool visibleFlag);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarItemNextF(StringBuilder tagName_sb, int tagName_max);

		/// <summary>
		/// CadTBarItemScanF starts a walk over one toolbar's items by tbName. CadTBarItemNextF
		/// takes no toolbar name, so it continues from native state. CadTBarScanF and CadTBarNextF
		/// do the same over toolbars.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarItemScanF(StringBuilder tagName_sb, int tagName_max, string tbName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarNextF(StringBuilder tbName_sb, int tbName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarRemoveItem(string tbName, string tagName);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarScanF(StringBuilder tbName_sb, int tbName_max);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarSetCheckButton(string tbName, string tagName, bool check);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarSetItemText(string tbName, string tagName, string contents);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarSetListCurSel(string tbName, string tagName, int selct);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTBarVisible(string tbName, bool visibleFlag);

		/// <summary>
		/// The position goes by [In] ref, offsets, inc and options go as text, and timeout is an
		/// int.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTraceArea([In] ref Cad.Vector pos, string offsets, int timeout, string inc, string options);

		/// <summary>
		/// Both axes are ref without [In], so both are marshalled both ways. copy crosses as a
		/// four-byte BOOL. CadTransformCurPrimitive and CadTransformSelection share this shape.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTransformCurObject(bool copy, ref Cad.Axes from, ref Cad.Axes moveTo);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTransformCurPrimitive(bool copy, ref Cad.Axes from, ref Cad.Axes moveTo);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTransformSelection(bool copy, ref Cad.Axes from, ref Cad.Axes moveTo);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadTriangulate();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUnclumpSelection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUndo();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUndoDisable();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUndoEnable();

		/// <summary>
		/// CadUndoSetMarker, CadUndoEnable and CadUndoDisable take no arguments, so the undo state
		/// they change is held natively. CadCanUndo and CadCanRedo report on it as ints.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUndoSetMarker();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUnloadEntityTable();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUnloadStyleTable();

		/// <summary>
		/// whereAdd and the vertex ints that follow are indexes whose base is set on the native
		/// side. redraw crosses as a four-byte BOOL.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadVertexAdd(int whereAdd, [In] ref Cad.Vector pos, bool redraw);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadVertexDelete(int vertex, bool redraw);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadVertexMove(int vertex, [In] ref Cad.Vector pos, bool redraw);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadWindowArrange(Arrange arrangement);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadWindowRedraw(double left, double top, double right, double bottom);

		/// <summary>
		/// Four doubles in left, top, right, bottom order plus an int padding, matching the four
		/// values CadGetZoomArea returns.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadZoomArea(double left, double top, double right, double bottom, int padding);

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadZoomExtents();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadZoomSelection();

		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadUpdateViewThumbnail();

		/// <summary>
		/// Takes a ScreenUpdate value passed as its integer.
		/// </summary>
		[DllImport("mgdslink10.dll", CharSet=CharSet.Ansi)]
		public static extern int CadScreenUpdateMode(ScreenUpdate updateMode);

		/// <summary>
		/// Private and empty, so no instance of this class can be created from outside it, and
		/// callers reach every member as a static through MCad.
		/// </summary>
		private MCad() {
		}
	}
}
