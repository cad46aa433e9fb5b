/*
 * Wraps native CAD entry points on MCad as static methods, and every one follows the same
 * sequence: call MCad.CadClearErrors, make one native call, then test the integer it returns. Most
 * wrappers treat a zero result as failure and pass the public name, such as "Cad.CurPriGlue", to
 * ApiErrorException. The enumeration-style wrappers (DocFirst, DocNext, DocViewFirst, DocViewNext,
 * FaceNextLoop, FaceScanLoop) and GetCurLayLink use ApiErrorExceptionIfAny instead, and the
 * enumerators report through a bool whether the native side produced an item. Text comes back
 * through a StringBuilder whose Capacity tells the native side how much room it has, and arrays
 * are pinned with fixed only for the length of the call.
 */
using System.Text;

namespace Dravarel.MGDS
{
        public partial class Cad
        {
                #region API Method definitions

                /// <summary>
                /// The three link integers go to the native side exactly as given, with no range or
                /// sign check here, so a bad link shows up only as a zero result.
                /// </summary>
                public static void CurPriGlue (int llink, int olink, int plink) {
                        MCad.CadClearErrors ();
                        // The name handed to ApiErrorException is the public wrapper name, not the
                        // native entry point, so the failure is labelled Cad.CurPriGlue rather
                        // than CadCurPriGlue; every wrapper below repeats this naming.
                        int ret = MCad.CadCurPriGlue (llink, olink, plink);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriGlue");
                }

                /// <summary>
                /// Vector can be pinned with fixed in GetClumpPts, so it is an unmanaged struct and
                /// reaches this method as a copy. Passing that copy by ref gives the native side
                /// the address of this method's own parameter, and nothing it writes there goes
                /// back to the caller.
                /// </summary>
                public static void CurPriIntersect (Vector fromPos, int llink, int olink, int plink, Vector toPos) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriIntersect (ref fromPos, llink, olink, plink, ref toPos);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriIntersect");
                }

                /// <summary>
                /// Takes the same arguments in the same order as CurPriIntersect: a start position,
                /// the link triple, then an end position. Both positions go by ref from local
                /// copies.
                /// </summary>
                public static void CurPriJoin (Vector fromPos, int llink, int olink, int plink, Vector toPos) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriJoin (ref fromPos, llink, olink, plink, ref toPos);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriJoin");
                }

                /// <summary>
                /// CurPriLinestyle and CurPriStyle further down both take a string named lstyle but
                /// call different native functions, CadCurPriLinestyle and CadCurPriStyle, so they
                /// are not interchangeable.
                /// </summary>
                public static void CurPriLinestyle (string lstyle) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriLinestyle (lstyle);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriLinestyle");
                }

                /// <summary>
                /// Takes only plink, unlike CurPrimitive below, which sends the full llink, olink,
                /// plink triple.
                /// </summary>
                public static void CurPriLink (int plink) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriLink (plink);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriLink");
                }

                /// <summary>
                /// The same triple as CurPriGlue, sent to a different native function. The wrapper
                /// gives zero as its only failure signal.
                /// </summary>
                public static void CurPrimitive (int llink, int olink, int plink) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPrimitive (llink, olink, plink);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPrimitive");
                }

                /// <summary>
                /// copyPri, byScale and rotation go by value. from and moveTo go by ref from this
                /// method's own copies, so the caller's vectors stay as they were whatever the
                /// native move does.
                /// </summary>
                public static void CurPriMove (bool copyPri, Vector from, Vector moveTo, double byScale, double rotation) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriMove (copyPri, ref from, ref moveTo, byScale, rotation);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriMove");
                }

                /// <summary>
                /// orient is a single vector sent by ref from the local parameter copy.
                /// </summary>
                public static void CurPriRotate (Vector orient) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriRotate (ref orient);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriRotate");
                }

                /// <summary>
                /// smooth goes to the native side as a double with no bounds check, so values such
                /// as zero or negatives are left for the native call to accept or reject.
                /// </summary>
                public static void CurPriSmooth (double smooth) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriSmooth (smooth);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriSmooth");
                }

                /// <summary>
                /// The options string goes through unparsed, and only a zero return is treated as
                /// failure.
                /// </summary>
                public static void CurPriSmoothLine (bool copyPri, string options) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriSmoothLine (copyPri, options);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriSmoothLine");
                }

                /// <summary>
                /// See CurPriLinestyle: same parameter name, different native target.
                /// </summary>
                public static void CurPriStyle (string lstyle) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriStyle (lstyle);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriStyle");
                }

                /// <summary>
                /// CadCurPriTextW has no MCad prefix, so C# resolves it to a member of this partial
                /// class or its bases rather than MCad. This is the only CurPri wrapper routed that
                /// way.
                /// </summary>
                public static void CurPriText (string priText) {
                        MCad.CadClearErrors ();
                        int ret = CadCurPriTextW (priText);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriText");
                }

                /// <summary>
                /// axes goes by ref from the method's parameter, and yFactor goes by value next to
                /// it.
                /// </summary>
                public static void CurPriTextAxes (Axes axes, double yFactor) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriTextAxes (ref axes, yFactor);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriTextAxes");
                }

                public static void CurPriTextProperty (string options) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriTextProperty (options);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriTextProperty");
                }

                /// <summary>
                /// The two trim positions go by ref from local copies, as in CurPriIntersect.
                /// </summary>
                public static void CurPriTrim (Vector fromPos, Vector toPos) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriTrim (ref fromPos, ref toPos);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriTrim");
                }

                /// <summary>
                /// wrap is a plain double with no local validation.
                /// </summary>
                public static void CurPriWrap (double wrap) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPriWrap (wrap);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPriWrap");
                }

                /// <summary>
                /// Sets the label from a string. A null or empty prjLabel is sent as is, with no
                /// check in this wrapper.
                /// </summary>
                public static void CurPrjLabel (string prjLabel) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurPrjLabel (prjLabel);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurPrjLabel");
                }

                /// <summary>
                /// Takes a view name, unlike CurProjectionFromSetWnd further down, which takes no
                /// arguments.
                /// </summary>
                public static void CurProjectionFromSetWndView (string viewName) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionFromSetWndView (viewName);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionFromSetWndView");
                }

                /// <summary>
                /// The centre and three half-extent vectors all go by ref from this method's
                /// copies. The wrapper checks none of them, including whether they are mutually
                /// perpendicular.
                /// </summary>
                public static void CurProjectionSectionCube (Vector centre, Vector halfX, Vector halfY, Vector halfZ) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionSectionCube (ref centre, ref halfX, ref halfY, ref halfZ);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionSectionCube");
                }

                /// <summary>
                /// Takes no arguments, so zero is the only possible failure report.
                /// </summary>
                public static void CurProjectionSectionNone () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionSectionNone ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionSectionNone");
                }

                /// <summary>
                /// iPlane goes by value as an int, and the point and normal go by ref. A
                /// zero-length normal is not rejected here.
                /// </summary>
                public static void CurProjectionSectionPlane (int iPlane, Vector pointInPlane, Vector normal) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionSectionPlane (iPlane, ref pointInPlane, ref normal);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionSectionPlane");
                }

                /// <summary>
                /// Sends a flag and two style names in one native call, so a failure cannot be
                /// traced to one argument from this side.
                /// </summary>
                public static void CurProjectionSectionStyle (bool closeCutFaces, string cutFaceMatstyle, string cutFaceLinestyle) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionSectionStyle (closeCutFaces, cutFaceMatstyle, cutFaceLinestyle);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionSectionStyle");
                }

                /// <summary>
                /// The bool goes through directly, and any marshalling of it is set by the MCad
                /// declaration.
                /// </summary>
                public static void CurProjectionBlackAndWhite (bool enable) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionBlackAndWhite (enable);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionBlackAndWhite");
                }

                /// <summary>
                /// dimension is an unchecked int.
                /// </summary>
                public static void CurProjectionDefault (int dimension) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionDefault (dimension);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionDefault");
                }

                /// <summary>
                /// Detail is sent as its enum type. C# lets an undefined value of an enum reach
                /// this point, so range checking is left to the native side.
                /// </summary>
                public static void CurProjectionDetail (Detail cpdetail) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionDetail (cpdetail);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionDetail");
                }

                /// <summary>
                /// A single flag. Compare ExpandView and ExpandViewIsActive further down, which act
                /// through separate native functions.
                /// </summary>
                public static void CurProjectionExpandView (bool expand) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionExpandView (expand);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionExpandView");
                }

                /// <summary>
                /// lo and hi go by ref from local copies, and angle goes by value. Nothing here
                /// checks that lo is below hi.
                /// </summary>
                public static void CurProjectionExtent (Vector lo, Vector hi, double angle) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionExtent (ref lo, ref hi, angle);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionExtent");
                }

                /// <summary>
                /// Takes no arguments, like CurProjectionFromSetWnd below.
                /// </summary>
                public static void CurProjectionFromCurPhoto () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionFromCurPhoto ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionFromCurPhoto");
                }

                /// <summary>
                /// The argument-free counterpart of CurProjectionFromSetWndView.
                /// </summary>
                public static void CurProjectionFromSetWnd () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionFromSetWnd ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionFromSetWnd");
                }

                /// <summary>
                /// ShowGraffiti goes as its enum type, so combined values are passed through as
                /// they are.
                /// </summary>
                public static void CurProjectionGraffiti (ShowGraffiti flags) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionGraffiti (flags);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionGraffiti");
                }

                /// <summary>
                /// eye and look are both local copies sent by ref. Equal vectors are not rejected
                /// here.
                /// </summary>
                public static void CurProjectionLOS (Vector eye, Vector look) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionLOS (ref eye, ref look);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionLOS");
                }

                /// <summary>
                /// angle has no local range check.
                /// </summary>
                public static void CurProjectionPerspAngle (double angle) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionPerspAngle (angle);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionPerspAngle");
                }

                /// <summary>
                /// HideMode goes directly to CadCurProjectionRenderStyle, and the wrapper does no
                /// mapping.
                /// </summary>
                public static void CurProjectionRenderStyle (HideMode style) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionRenderStyle (style);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionRenderStyle");
                }

                /// <summary>
                /// rotation and roll are separate doubles, in that order.
                /// </summary>
                public static void CurProjectionRotation (double rotation, double roll) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionRotation (rotation, roll);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionRotation");
                }

                /// <summary>
                /// The ProjDirn value is forwarded unchanged.
                /// </summary>
                public static void CurProjectionStandardDirection (ProjDirn dirn) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionStandardDirection (dirn);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionStandardDirection");
                }

                /// <summary>
                /// The Proj value is forwarded unchanged.
                /// </summary>
                public static void CurProjectionType (Proj projType) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionType (projType);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionType");
                }

                /// <summary>
                /// Takes no arguments, and zero is the only failure report.
                /// </summary>
                public static void CurProjectionViewAxesXY () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionViewAxesXY ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionViewAxesXY");
                }

                /// <summary>
                /// The two corners go by ref from local copies, and the ViewFix value goes as its
                /// enum.
                /// </summary>
                public static void CurProjectionViewBox (Vector lo, Vector hi, ViewFix limit) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionViewBox (ref lo, ref hi, limit);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionViewBox");
                }

                /// <summary>
                /// Takes the four coordinates as scalars in the order xlo, ylo, xhi, yhi, low
                /// corner then high corner. Swapped bounds are not caught here.
                /// </summary>
                public static void CurProjectionZoomExtent (double xlo, double ylo, double xhi, double yhi) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCurProjectionZoomExtent (xlo, ylo, xhi, yhi);
                        if (ret == 0)
                                ApiErrorException ("Cad.CurProjectionZoomExtent");
                }

                /// <summary>
                /// CutSelection and CutSelectionNoOLE call two separate native functions. Any
                /// difference between them lies wholly on the native side.
                /// </summary>
                public static void CutSelection () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCutSelection ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CutSelection");
                }

                public static void CutSelectionNoOLE () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadCutSelectionNoOLE ();
                        if (ret == 0)
                                ApiErrorException ("Cad.CutSelectionNoOLE");
                }

                /// <summary>
                /// The Save flag is forwarded with the layer link, so what happens to unsaved
                /// content is decided by the native call.
                /// </summary>
                public static void DeleteLayer (int llink, Save saveFlag) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteLayer (llink, saveFlag);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteLayer");
                }

                /// <summary>
                /// Both strings go through unchanged, and a duplicate link name is not checked
                /// here.
                /// </summary>
                public static void DatabaseLink (string nameOfLink, string connection) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDatabaseLink (nameOfLink, connection);
                        if (ret == 0)
                                ApiErrorException ("Cad.DatabaseLink");
                }

                /// <summary>
                /// AliasName goes as its enum type together with the alias name.
                /// </summary>
                public static void DeleteAliasDefinition (AliasName aliasType, string nameOfAlias) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteAliasDefinition (aliasType, nameOfAlias);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteAliasDefinition");
                }

                /// <summary>
                /// Takes only the name. Whether the name exists is found out only through the
                /// native result.
                /// </summary>
                public static void DeleteDatabaseLink (string nameOfLink) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteDatabaseLink (nameOfLink);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteDatabaseLink");
                }

                /// <summary>
                /// Takes two links, one fewer than DeletePrimitive below.
                /// </summary>
                public static void DeleteObject (int llink, int olink) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteObject (llink, olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteObject");
                }

                /// <summary>
                /// phaseNum is an unchecked int, and saveFlag works as in DeleteLayer.
                /// </summary>
                public static void DeletePhase (int phaseNum, Save saveFlag) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeletePhase (phaseNum, saveFlag);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeletePhase");
                }

                /// <summary>
                /// Takes the full link triple, matching CurPrimitive.
                /// </summary>
                public static void DeletePrimitive (int llink, int olink, int plink) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeletePrimitive (llink, olink, plink);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeletePrimitive");
                }

                /// <summary>
                /// Takes no arguments, and zero signals failure.
                /// </summary>
                public static void DeleteSelection () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteSelection ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteSelection");
                }

                /// <summary>
                /// The Style enum chooses the style kind, and sName names the style to delete.
                /// </summary>
                public static void DeleteStyle (Style styleType, string sName) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeleteStyle (styleType, sName);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteStyle");
                }

                /// <summary>
                /// CadDeleteWndNameW has no MCad prefix, so like CadCurPriTextW it resolves to a
                /// member of this partial class or its bases.
                /// </summary>
                public static void DeleteWndName (string windowName) {
                        MCad.CadClearErrors ();
                        int ret = CadDeleteWndNameW (windowName);
                        if (ret == 0)
                                ApiErrorException ("Cad.DeleteWndName");
                }

                /// <summary>
                /// Takes no arguments, and zero is the only failure report.
                /// </summary>
                public static void DeselectAll () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDeselectAll ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DeselectAll");
                }

                /// <summary>
                /// Works like DeleteLayer but calls CadDisownLayer, and the Save flag is forwarded
                /// unchanged.
                /// </summary>
                public static void DisownLayer (int llink, Save saveFlag) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDisownLayer (llink, saveFlag);
                        if (ret == 0)
                                ApiErrorException ("Cad.DisownLayer");
                }

                /// <summary>
                /// Takes only the Save flag, with no layer link.
                /// </summary>
                public static void DisownSetWndLayers (Save saveFlag) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDisownSetWndLayers (saveFlag);
                        if (ret == 0)
                                ApiErrorException ("Cad.DisownSetWndLayers");
                }

                /// <summary>
                /// The builder is made before errors are cleared, with a fixed capacity of 1281
                /// characters. Its Capacity is passed so the native side knows the size of the
                /// buffer it may fill.
                /// </summary>
                public static void DocActivate (out string docName) {
                        StringBuilder str_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocActivateF (str_sb, str_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocActivate");
                        // docName is read from the buffer only after the zero-result check, so the
                        // out value holds whatever the native call left in it.
                        docName = str_sb.ToString ();
                }

                public static void DocActivatePrj () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocActivatePrj ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DocActivatePrj");
                }

                /// <summary>
                /// ret is used twice. A zero result first goes to ApiErrorException, and then the
                /// same integer and wrapper name go to FN.DialogResult, whose value this method
                /// returns.
                /// </summary>
                public static System.Windows.Forms.DialogResult DocClose (Save drgSave) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocClose (drgSave);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocClose");
                        return FN.DialogResult (ret, "Cad.DocClose");
                }

                /// <summary>
                /// byName is sent along with docNameOrID, so the one string is read as a name or an
                /// ID depending on that flag on the native side.
                /// </summary>
                public static void DocFind (bool byName, string docNameOrID) {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocFind (byName, docNameOrID);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocFind");
                }

                /// <summary>
                /// Unlike DocNext, this separates a plain end of enumeration from a real error by
                /// asking CadErrorOccurred about the RequiresDocument error.
                /// </summary>
                public static bool DocFirst (out string docID) {
                        StringBuilder str_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocFirstF (str_sb, str_sb.Capacity);
                        // An example: if the native call returns 0 and CadErrorOccurred reports
                        // RequiresDocument, the comparison with BOOL.FALSE fails, no error helper
                        // is called, and the method returns false with docID taken from the
                        // buffer. If it returns 0 without that error, ApiErrorExceptionIfAny is
                        // called.
                        if (ret == 0 && (MCad.CadErrorOccurred(AppErrorType.MGDS, AppError.RequiresDocument) == (int)BOOL.FALSE))
                                ApiErrorExceptionIfAny ("Cad.DocFirst");
                        docID = str_sb.ToString ();
                        // True only for a nonzero native result, which is the signal that an item
                        // was produced.
                        return ret != 0;
                }

                public static void DocGetCurID (out string docID) {
                        // IDs use a SMALL_BUFSIZE buffer, while the name getters in this class use
                        // 1281.
                        StringBuilder str_sb = new StringBuilder (SMALL_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocGetCurIDF (str_sb, str_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocGetCurID");
                        // The out string is copied from the buffer after the check, as in
                        // DocActivate.
                        docID = str_sb.ToString ();
                }

                public static void DocGetCurName (out string docName) {
                        StringBuilder str_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        // Fills the same 1281-character buffer as DocActivate.
                        int ret = MCad.CadDocGetCurNameF (str_sb, str_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocGetCurName");
                        docName = str_sb.ToString ();
                }

                /// <summary>
                /// Like DocGetCurID but calls CadDocGetIDF, and it uses the same SMALL_BUFSIZE
                /// capacity.
                /// </summary>
                public static void DocGetID (out string docID) {
                        StringBuilder str_sb = new StringBuilder (SMALL_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocGetIDF (str_sb, str_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocGetID");
                        docID = str_sb.ToString ();
                }

                /// <summary>
                /// Like DocGetCurName but calls CadDocGetNameF.
                /// </summary>
                public static void DocGetName (out string docName) {
                        StringBuilder str_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocGetNameF (str_sb, str_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.DocGetName");
                        docName = str_sb.ToString ();
                }

                public static DocViewType DocGetViewType () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocGetViewType ();
                        // Zero counts as failure, so no DocViewType with the value zero can come
                        // back through the normal path.
                        if (ret == 0)
                                ApiErrorException ("Cad.DocGetViewType");
                        // A C# enum cast does not check that the value is a defined member, so an
                        // unexpected nonzero code is returned as is.
                        return (DocViewType) ret;
                }

                public static bool DocNext (out string docID) {
                        StringBuilder str_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDocNextF (str_sb, str_sb.Capacity);
                        // Unlike DocFirst, there is no RequiresDocument filter, so any zero result
                        // goes straight to ApiErrorExceptionIfAny.
                        if (ret == 0)
                                ApiErrorExceptionIfAny ("Cad.DocNext");
                        // docID is set from the buffer whether or not an item was produced, so on
                        // a false return it holds whatever the native call left there.
                        docID = str_sb.ToString ();
                        return ret != 0;
                }

                public static void DocResynch () {
                        MCad.CadClearErrors ();
                        // Takes no arguments, and zero signals failure.
                        int ret = MCad.CadDocResynch ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DocResynch");
                }

                public static System.Windows.Forms.DialogResult DocSave () {
                        MCad.CadClearErrors ();
                        // Shares DocClose's handling: the zero check, then FN.DialogResult on the
                        // same ret.
                        int ret = MCad.CadDocSave ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DocSave");
                        return FN.DialogResult (ret, "Cad.DocSave");
                }

                public static bool DocViewFirst (out int viewID) {
                        MCad.CadClearErrors ();
                        // viewID is an out parameter passed straight to the native function, so
                        // the value the caller gets is the one the native call wrote.
                        int ret = MCad.CadDocViewFirst (out viewID);
                        if (ret == 0)
                                ApiErrorExceptionIfAny ("Cad.DocViewFirst");
                        // True means a view ID was produced, and zero means the enumeration ended
                        // or ApiErrorExceptionIfAny was called.
                        return ret != 0;
                }

                public static bool DocViewNext (out int viewID) {
                        MCad.CadClearErrors ();
                        // Continues with the same out-and-bool pattern as DocViewFirst.
                        int ret = MCad.CadDocViewNext (out viewID);
                        if (ret == 0)
                                ApiErrorExceptionIfAny ("Cad.DocViewNext");
                        return ret != 0;
                }

                public static Snapped DragSelection (out Vector toPos, ref string snap, string prompt,
                                Snap snapType, Vector fromPt, bool useSelection, DragFence useFence,
                                string dragOptions) {
                        // The buffer starts with the caller's snap text and has a capacity of
                        // TINY_BUFSIZE. If snap is longer than that, StringBuilder enlarges its
                        // capacity to fit, and the larger Capacity is what goes to the native
                        // side.
                        StringBuilder snap_sb = new StringBuilder (snap, TINY_BUFSIZE);
                        MCad.CadClearErrors ();
                        // fromPt goes by ref from this method's parameter copy, toPos is filled
                        // through out, and the text in snap_sb is overwritten by the native side.
                        int ret = MCad.CadDragSelectionF (
                                out toPos, snap_sb, snap_sb.Capacity,
                                prompt, snapType, ref fromPt, useSelection, useFence, dragOptions);
                        if (ret == 0)
                                ApiErrorException ("Cad.DragSelection");
                        // The ref parameter snap is replaced with the buffer's final text, so the
                        // caller sees the edited string.
                        snap = snap_sb.ToString ();
                        // Any nonzero ret is returned as a Snapped value without checking that it
                        // is a defined member.
                        return (Snapped) ret;
                }

                public static void DrawExtent () {
                        MCad.CadClearErrors ();
                        // Takes no arguments, like DrawLastView.
                        int ret = MCad.CadDrawExtent ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DrawExtent");
                }

                public static void DrawLastView () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadDrawLastView ();
                        if (ret == 0)
                                ApiErrorException ("Cad.DrawLastView");
                }

                public static void Echo (string echoStr) {
                        MCad.CadClearErrors ();
                        // The string goes through unchanged, and the wrapper does no formatting.
                        int ret = MCad.CadEcho (echoStr);
                        if (ret == 0)
                                ApiErrorException ("Cad.Echo");
                }

                public static void Ellipse (Vector centre, Vector majorAxis, Vector minorAxis) {
                        MCad.CadClearErrors ();
                        // All three vectors go by ref from local copies. Degenerate axes are not
                        // rejected here.
                        int ret = MCad.CadEllipse (ref centre, ref majorAxis, ref minorAxis);
                        if (ret == 0)
                                ApiErrorException ("Cad.Ellipse");
                }

                public static void EnableMenuCommand (string menuName, bool enable) {
                        MCad.CadClearErrors ();
                        // menuName and the enable flag go through as given.
                        int ret = MCad.CadEnableMenuCommand (menuName, enable);
                        if (ret == 0)
                                ApiErrorException ("Cad.EnableMenuCommand");
                }

                public static void Exit (Save drgSave, Save prefSave) {
                        MCad.CadClearErrors ();
                        // The two Save flags go through independently, in the order drgSave then
                        // prefSave.
                        int ret = MCad.CadExit (drgSave, prefSave);
                        if (ret == 0)
                                ApiErrorException ("Cad.Exit");
                }

                public static void ExpandView () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadExpandView ();
                        if (ret == 0)
                                ApiErrorException ("Cad.ExpandView");
                }

                public static bool ExpandViewIsActive () {
                        MCad.CadClearErrors ();
                        // This function reports failure as -1 rather than zero, because zero is a
                        // valid answer here.
                        int ret = MCad.CadExpandViewIsActive ();
                        if (ret == -1)
                                ApiErrorException ("Cad.ExpandViewIsActive");
                        // An example: -1 goes to the error path, 0 returns false, and any other
                        // value, such as 1, returns true.
                        return ret != 0;
                }

                public static void ExportView (string fileName, string formatOptions) {
                        MCad.CadClearErrors ();
                        // fileName and formatOptions go through unchanged, and nothing is returned
                        // to the caller.
                        int ret = MCad.CadExportView (fileName, formatOptions);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExportView");
                }

                public static string Export (string fileName, string formatOptions) {
                        MCad.CadClearErrors ();
                        // Unlike ExportView, this returns text, so errors are cleared first and
                        // then a LONG_BUFSIZE result buffer is made.
                        StringBuilder res_sb = new StringBuilder (LONG_BUFSIZE);
                        // CadExportF has no MCad prefix, so it resolves to a member of this
                        // partial class or its bases.
                        int ret = CadExportF (fileName, formatOptions, res_sb, res_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.Export");
                        // The returned string is whatever the native call wrote into res_sb.
                        return res_sb.ToString ();
                }

                public static void ExtCopyObject (string filename, int llink, int olink) {
                        MCad.CadClearErrors ();
                        // filename and the two links go through without checks.
                        int ret = MCad.CadExtCopyObject (filename, llink, olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtCopyObject");
                }

                public static void ExtInstanceObject (string filename, string lname, int llink, string oname, int olink) {
                        MCad.CadClearErrors ();
                        // Passes both names and links, so the native side gets the name and the
                        // link for the layer and for the object.
                        int ret = MCad.CadExtInstanceObject (filename, lname, llink, oname, olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtInstanceObject");
                }

                public static void ExtrudeSel (Vector fromPos, Vector toPos) {
                        MCad.CadClearErrors ();
                        // Both positions go by ref from local copies.
                        int ret = MCad.CadExtrudeSel (ref fromPos, ref toPos);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtrudeSel");
                }

                public static void ExtrudeSelBy (Vector extruVec, Vector scalePos, double scaleVal, bool copy) {
                        MCad.CadClearErrors ();
                        // extruVec and scalePos go by ref from copies, while scaleVal and copy go
                        // by value.
                        int ret = MCad.CadExtrudeSelBy (ref extruVec, ref scalePos, scaleVal, copy);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtrudeSelBy");
                }

                public static void ExtrudeSelToPlane (Vector alongVec, Vector planePos, Vector planeNormal, bool copy) {
                        MCad.CadClearErrors ();
                        // All three vectors go by ref from local copies. A zero normal is not
                        // caught here.
                        int ret = MCad.CadExtrudeSelToPlane (ref alongVec, ref planePos, ref planeNormal, copy);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtrudeSelToPlane");
                }

                public static void ExtSplatInstance (string filename, string lname, int llink, string oname, int olink) {
                        MCad.CadClearErrors ();
                        // Has the same argument shape as ExtInstanceObject.
                        int ret = MCad.CadExtSplatInstance (filename, lname, llink, oname, olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtSplatInstance");
                }

                public static void ExtSplatObject (string filename, int llink, int olink) {
                        MCad.CadClearErrors ();
                        // Has the same argument shape as ExtCopyObject.
                        int ret = MCad.CadExtSplatObject (filename, llink, olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtSplatObject");
                }

                public static void ExtTransformInstance (string filename, string lname, int llink, string oname, int olink, ref Axes axes) {
                        MCad.CadClearErrors ();
                        // axes here is a ref parameter of the wrapper itself, so any change the
                        // native side makes reaches the caller's variable, unlike the by-value
                        // Axes in CurPriTextAxes.
                        int ret = MCad.CadExtTransformInstance (filename, lname, llink, oname, olink, ref axes);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtTransformInstance");
                }

                public static void ExtTransformObject (string filename, int llink, int olink, ref Axes axes) {
                        MCad.CadClearErrors ();
                        // Also forwards the caller's own axes by ref, so changes made by the
                        // native side are seen by the caller.
                        int ret = MCad.CadExtTransformObject (filename, llink, olink, ref axes);
                        if (ret == 0)
                                ApiErrorException ("Cad.ExtTransformObject");
                }

                public static bool FaceNextLoop () {
                        MCad.CadClearErrors ();
                        // Returns true only for a nonzero native result. A zero result goes to
                        // ApiErrorExceptionIfAny.
                        int ret = MCad.CadFaceNextLoop ();
                        if (ret == 0)
                                ApiErrorExceptionIfAny ("Cad.FaceNextLoop");
                        return ret != 0;
                }

                public static bool FaceScanLoop () {
                        MCad.CadClearErrors ();
                        // Uses the same bool convention as FaceNextLoop.
                        int ret = MCad.CadFaceScanLoop ();
                        if (ret == 0)
                                ApiErrorExceptionIfAny ("Cad.FaceScanLoop");
                        return ret != 0;
                }

                public static void FragmentSel () {
                        MCad.CadClearErrors ();
                        // Takes no arguments, and zero signals failure.
                        int ret = MCad.CadFragmentSel ();
                        if (ret == 0)
                                ApiErrorException ("Cad.FragmentSel");
                }

                public static Snapped GetArg (out Vector argPos, ref string snap, string prompt, Snap snapType) {
                        // Like DragSelection, the snap buffer starts with the caller's text, and
                        // its capacity grows if that text is longer than TINY_BUFSIZE.
                        StringBuilder snap_sb = new StringBuilder (snap, TINY_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetArgF (out argPos, snap_sb, snap_sb.Capacity, prompt, snapType);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetArg");
                        snap = snap_sb.ToString ();
                        // Any nonzero ret is returned as Snapped without validation.
                        return (Snapped) ret;
                }

                public static void GetAliasDefinition (AliasName aliasType, string nameOfAlias, out string path, out bool expandable) {
                        // The path buffer has a capacity of MEDIUM_BUFSIZE, and expandable is set
                        // directly by the native call as an out parameter.
                        StringBuilder path_sb = new StringBuilder (MEDIUM_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetAliasDefinitionF (aliasType, nameOfAlias, path_sb, path_sb.Capacity, out expandable);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetAliasDefinition");
                        // path is copied from the buffer only after the zero check.
                        path = path_sb.ToString ();
                }

                public static Snapped GetArgDrag (out Vector argPos, out string snap,
                                string allowSnaps, string prompt, Snap snapType, string options,
                                Axes sourceAxes, ref Axes destAxes, int nItems, PriTriple[] itemArray) {
                        // snap is an out parameter here, so unlike GetArg the buffer starts empty
                        // and no caller text is sent in.
                        StringBuilder snap_sb = new StringBuilder (TINY_BUFSIZE);
                        // nItems may be smaller than the array but not larger. An example: nItems
                        // 5 with an array of length 3 goes to ApiArraySizeError, while length 8
                        // with nItems 5 passes. A null itemArray throws on .Length before this
                        // check.
                        if (itemArray.Length < nItems)
                                ApiArraySizeError ("Cad.GetArgDrag", "itemArray");
                        MCad.CadClearErrors ();
                        int ret;
                        unsafe {
                                // fixed keeps the array from moving while the native side reads
                                // it, and the pointer is valid only inside this block. For an
                                // empty array, C# sets the pointer to null.
                                fixed (PriTriple * itemArray_ptr = itemArray) {
                                        // sourceAxes is a by-value parameter sent by ref, so
                                        // writes to it stay local, while destAxes is the caller's
                                        // own ref variable.
                                        ret = MCad.CadGetArgDragF (out argPos, snap_sb, snap_sb.Capacity, allowSnaps, prompt, snapType,
                                                                options, ref sourceAxes, ref destAxes, nItems, itemArray_ptr);
                                }
                        }
                        if (ret == 0)
                                ApiErrorException ("Cad.GetArgDrag");
                        // snap is assigned after the check from whatever the native call wrote.
                        snap = snap_sb.ToString ();
                        return (Snapped) ret;
                }

                public static void GetAttVal (string mnemonic, out string attr) {
                        // The attribute buffer has a capacity of MEDIUM_BUFSIZE, and the mnemonic
                        // goes through unchanged.
                        StringBuilder attr_sb =
                                new StringBuilder (MEDIUM_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetAttValF (mnemonic, attr_sb, attr_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetAttVal");
                        attr = attr_sb.ToString ();
                }

                public static void GetCheckMenuCommand (out bool check, string menuName) {
                        MCad.CadClearErrors ();
                        // check is set by the native side as an out parameter, and the method
                        // returns nothing else.
                        int ret = MCad.CadGetCheckMenuCommand (out check, menuName);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetCheckMenuCommand");
                }

                public static void GetClumpCurFace (out int faceNum, out int loopNum) {
                        MCad.CadClearErrors ();
                        // Both outs come straight from the native call.
                        int ret = MCad.CadGetClumpCurFace (out faceNum, out loopNum);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetClumpCurFace");
                }

                public static void GetClumpFaceMaterial (out string material) {
                        // Uses the same 1281-character capacity as the document-name buffers.
                        StringBuilder material_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetClumpFaceMaterialF (material_sb, material_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetClumpFaceMaterial");
                        material = material_sb.ToString ();
                }

                public static void GetClumpMaterial (out string material) {
                        StringBuilder material_sb = new StringBuilder (1281);
                        MCad.CadClearErrors ();
                        // Like GetClumpFaceMaterial but calls CadGetClumpMaterialF.
                        int ret = MCad.CadGetClumpMaterialF (material_sb, material_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetClumpMaterial");
                        material = material_sb.ToString ();
                }

                public static int GetClumpNP () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetClumpNP ();
                        // -1 marks failure, so a count of zero is a valid result and is returned
                        // without any error call.
                        if (ret == -1)
                                ApiErrorException ("Cad.GetClumpNP");
                        return ret;
                }

                public static int GetClumpNumFaces () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetClumpNumFaces ();
                        // Uses the same -1 convention as GetClumpNP.
                        if (ret == -1)
                                ApiErrorException ("Cad.GetClumpNumFaces");
                        return ret;
                }

                public static void GetClumpPt (int i, out Vector pos) {
                        MCad.CadClearErrors ();
                        // The index i is not checked against GetClumpNP here, so an out-of-range
                        // index is found only through a zero result.
                        int ret = MCad.CadGetClumpPt (i, out pos);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetClumpPt");
                }

                public static void GetClumpPts (int nPoints,
                                Vector[] pointArray) {
                        // An example: nPoints 4 with a pointArray of length 3 goes to
                        // ApiArraySizeError, while length 10 passes and the native side gets a
                        // pointer to element 0.
                        if (pointArray.Length < nPoints)
                                ApiArraySizeError ("Cad.GetClumpPts", "pointArray");
                        MCad.CadClearErrors ();
                        int ret = 0;
                        unsafe {
                                // The array is pinned only while the native call runs. Vector must
                                // be an unmanaged struct for fixed to accept it.
                                fixed (Vector * pointArray_ptr = pointArray) {
                                       ret = MCad.CadGetClumpPts (nPoints, pointArray_ptr);
                                }
                        }
                        if (ret == 0)
                                ApiErrorException ("Cad.GetClumpPts");
                }

                public static void GetCurInstance (out string filename, out string lname, out int llink,
                                out string oname, out int olink) {
                        // Each string has its own buffer size: WIN_MAX_PATH for the file, and
                        // layer- and object-specific sizes for the two names.
                        StringBuilder filename_sb = new StringBuilder (WIN_MAX_PATH);
                        StringBuilder lname_sb = new StringBuilder (LAYER_NAME_BUFSIZE);
                        StringBuilder oname_sb = new StringBuilder (OBJECT_NAME_BUFSIZE);
                        MCad.CadClearErrors ();
                        // Every buffer is passed with its own Capacity, and the two link integers
                        // come back through out.
                        int ret = MCad.CadGetCurInstanceF (filename_sb, filename_sb.Capacity, lname_sb, lname_sb.Capacity, out llink,
                                                oname_sb, oname_sb.Capacity, out olink);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetCurInstance");
                        // All three strings are copied out after the check, in the same order the
                        // buffers were passed.
                        filename = filename_sb.ToString ();
                        lname = lname_sb.ToString ();
                        oname = oname_sb.ToString ();
                }

                public static void GetCurLayType (out string asyType) {
                        // The layer type uses a SMALL_BUFSIZE buffer.
                        StringBuilder asyType_sb = new StringBuilder (SMALL_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetCurLayTypeF (asyType_sb, asyType_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetCurLayType");
                        asyType = asyType_sb.ToString ();
                }

                public static void GetCurLayLabel (out string layLabel) {
                        // The label buffer has a capacity of LABEL_BUFSIZE.
                        StringBuilder layLabel_sb = new StringBuilder (LABEL_BUFSIZE);
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetCurLayLabelF (layLabel_sb, layLabel_sb.Capacity);
                        if (ret == 0)
                                ApiErrorException ("Cad.GetCurLayLabel");
                        layLabel = layLabel_sb.ToString ();
                }

                public static int GetCurLayLink () {
                        MCad.CadClearErrors ();
                        int ret = MCad.CadGetCurLayLink ();
                        // -1 is the failure value, and it leads to ApiErrorExceptionIfAny rather
                        // than ApiErrorException.
                        if (ret == -1)
                                ApiErrorExceptionIfAny ("Cad.GetCurLayLink");
                        // ret is returned unchanged, so a caller can receive -1.
                        return ret;
                }
                #endregion
        }
}
