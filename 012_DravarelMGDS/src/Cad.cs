/*
 * Provides static .NET wrappers over a native CAD engine library, calling some imports declared
 * here and most through MCad. Each wrapper clears the engine's error state, makes one native call,
 * and on a failure code passes its qualified name to DoErrorException. That method reads the
 * engine's error text and error list and throws CadException. ApiErrorException always throws,
 * while ApiErrorExceptionIfAny lets a plain FALSE through when the engine recorded nothing, so
 * query wrappers can return false as an answer. Imports that fill text take a StringBuilder
 * together with the maximum length the engine may write into it.
 */
namespace Dravarel.MGDS {
using System.Text;
using System.Windows.Forms;
using System.Runtime.InteropServices;

public partial class Cad {

    const int MB_MAX_LEN = 5;

    const int LAYER_NAME_BUFSIZE = 1281;
    const int INCLUSION_LIST_BUFSIZE = 20001;
    const int LABEL_BUFSIZE = 636;
    const int OBJECT_NAME_BUFSIZE = 1281;
    const int STYLE_NAME_BUFSIZE = 1281;
    const int MNEM_BUFSIZE = 1281;
    const int MNEM_PROMPT_BUFSIZE = 1276;
    const int MNEM_WORDLIST_BUFSIZE = 1276;

    const int WIN_MAX_PATH = 1281;
    const int LONG_BUFSIZE = 65536 ;
    const int MEDIUM_BUFSIZE = 1024 ;
    const int SMALL_BUFSIZE = 128 ;
    const int TINY_BUFSIZE = 32 ;

     /// <summary>
     /// Declared locally rather than in MCad. textStr is marshaled as UTF-16 through LPWStr, but
     /// options has no MarshalAs, so it uses the DllImport default charset, which is ANSI. pos goes
     /// by reference.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadCreateFormattedTextF" )]
         static extern int  CadCreateFormattedTextF([MarshalAs(UnmanagedType.LPWStr)] string textStr,
                        [In]ref Vector pos, string options, double wrap);

     /// <summary>
     /// Same split as the formatted-text import above: priText crosses as UTF-16 and options with
     /// the default ANSI charset.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadCurPriFormattedTextF" )]
         static extern int  CadCurPriFormattedTextF([MarshalAs(UnmanagedType.LPWStr)] string priText,
                        string options);

     [DllImport("mgdslink10.dll", EntryPoint="CadCurPriTextW" )]
         static extern int  CadCurPriTextW([MarshalAs(UnmanagedType.LPWStr)] string priText);

     [DllImport("mgdslink10.dll", EntryPoint="CadDeleteWndNameW" )]
         static extern int  CadDeleteWndNameW([MarshalAs(UnmanagedType.LPWStr)] string windowName);

     /// <summary>
     /// result_sb is marshaled as a UTF-16 buffer for the engine to fill, and result_max should be
     /// its capacity. DoErrorException pairs err_sb with err_sb.Capacity in the same way.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadExportF" )]
         static extern int  CadExportF([MarshalAs(UnmanagedType.LPWStr)] string fileName,
                        [MarshalAs(UnmanagedType.LPWStr)] string formatOptions,
                        [MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder result_sb,
                        int result_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetCurPhaseNameWF" )]
         static extern int  CadGetCurPhaseNameWF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder phaseName_sb, int phaseName_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetCurPriExpandedTextWF" )]
         static extern int  CadGetCurPriExpandedTextWF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder priText_sb, int priText_max);

     /// <summary>
     /// The text buffer is wide and paired with its maximum length, while options, lacking
     /// MarshalAs, is marshaled as ANSI.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadGetCurPriFormattedTextF" )]
         static extern int  CadGetCurPriFormattedTextF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder priText_sb, int priText_max,
                        string options);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetCurPriTextWF" )]
         static extern int  CadGetCurPriTextWF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder priText_sb, int priText_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetPriLinksOperation" )]
         static extern int  CadGetPriLinksOperation(int offset);

     /// <summary>
     /// linkArray is a raw pointer, so the caller must pin a buffer holding at least maxLength ints
     /// for the whole call. DoErrorException uses fixed in the same way for CadGetErrorsOccurred.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadUnpackPriLinks" )]
         static unsafe extern int   CadUnpackPriLinks(int maxLength, int* linkArray);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetPrincipalWndNameWF" )]
         static extern int  CadGetPrincipalWndNameWF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder wndName_sb, int wndName_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadGetSetWndNameWF" )]
         static extern int  CadGetSetWndNameWF([MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder wndName_sb, int wndName_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadImportF" )]
         static extern int  CadImportF([MarshalAs(UnmanagedType.LPWStr)] string fileName,
                        [MarshalAs(UnmanagedType.LPWStr)] string formatOptions,
                        [MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder result_sb, int result_max);

     [DllImport("mgdslink10.dll", EntryPoint="CadNameSetWndW" )]
         static extern int  CadNameSetWndW([MarshalAs(UnmanagedType.LPWStr)] string newname);

     [DllImport("mgdslink10.dll", EntryPoint="CadOpenF" )]
         static extern int  CadOpenF([MarshalAs(UnmanagedType.LPWStr)] string fileName, [MarshalAs(UnmanagedType.LPWStr)] string formatOptions,
                        [MarshalAs(UnmanagedType.LPWStr)] System.Text.StringBuilder result_sb, int result_max);

     /// <summary>
     /// isReadOnly is a C# bool with no MarshalAs, so P/Invoke sends it as a 4-byte Win32 BOOL.
     /// </summary>
     [DllImport("mgdslink10.dll", EntryPoint="CadOpenWndW" )]
         static extern int  CadOpenWndW([MarshalAs(UnmanagedType.LPWStr)] string wndFile, bool isReadOnly);

     [DllImport("mgdslink10.dll", EntryPoint="CadPrincipalWndNameW" )]
         static extern int  CadPrincipalWndNameW([MarshalAs(UnmanagedType.LPWStr)] string windowName);


    /// <summary>
    /// With no access modifier this constructor is private, so outside code cannot create a Cad.
    /// Every member shown is static.
    /// </summary>
    Cad() {
    }

    /// <summary>
    /// Always throws. Passing true for always makes DoErrorException throw even when the engine
    /// left no text and no error list; in that case the generic app-error message becomes the
    /// label.
    /// </summary>
    internal static void ApiErrorException(string fn) {
        DoErrorException(fn, true, 0);
    }
    
    /// <summary>
    /// Also always throws. isiErrNum is a message-table number whose text is used only if the
    /// engine supplies no error text; passing 0 behaves exactly like the one-argument overload.
    /// </summary>
    internal static void ApiErrorException(string fn, int isiErrNum) {
        DoErrorException(fn, true, isiErrNum);
    }

    /// <summary>
    /// Throws only if the engine has error text or recorded errors. Otherwise it returns normally,
    /// so the caller can treat a FALSE return as an ordinary answer, as CanUndo and ClumpNextFace
    /// do.
    /// </summary>
    internal static void ApiErrorExceptionIfAny(string fn) {
        DoErrorException(fn, false, 0);
    }

    /// <summary>
    /// Picks the message in a fixed order: engine error text first, then the message for isiErrNum,
    /// then the generic app-error message. Example: with no engine text, isiErrNum 0 and one
    /// recorded error, the label falls through to the generic message and errtypes holds two ints.
    /// </summary>
    unsafe static void DoErrorException(string fn, bool always, int isiErrNum) {
        string label;
		// The buffer has room for 8192 characters, and its capacity is passed as the maximum the
		// engine may write.
		StringBuilder err_sb = new StringBuilder(8192) ;
		// A FALSE return means the engine could not supply its error text; the label stays empty
		// and the fallback message is used only if an exception is thrown.
		if (MCad.CadGetErrorTextF(err_sb, err_sb.Capacity) != (int)BOOL.FALSE) {
			label = err_sb.ToString() ;
        } else {
            label = string.Empty;
        }

        // The message table is consulted only when the engine gave no text and the caller supplied
        // a nonzero number. With 0 the label stays empty at this point.
        if (label.Length == 0 && isiErrNum != 0) {
            label = Marshal.PtrToStringUni(IsiMessage.isiMsg((uint)isiErrNum));
        }

        // Each error takes two ints, so 3 errors give a 6-element array. With a count of 0 the
        // array is empty but still created, so CadException always receives a non-null array.
        int nErrors = MCad.CadGetNumErrorsOccurred();
        int[] errtypes = new int[2*nErrors];
        if (nErrors > 0) {
            // The array is pinned so the engine can write into it; its max counts ints, two per
            // error, so it is the array's whole length.
            fixed (int *p = errtypes) {
                MCad.CadGetErrorsOccurred(p, errtypes.Length);
            }
        }
        
        // If always is false and the engine reported neither text nor errors, this block is
        // skipped and the method simply returns. That is how ApiErrorExceptionIfAny accepts a
        // quiet FALSE.
        if (always || label.Length > 0 || nErrors != 0) {
            // Reached when neither the engine nor isiErrNum produced text, so the thrown exception
            // does not carry an empty label.
            if (label.Length == 0) {
                label = Marshal.PtrToStringUni(IsiMessage.isiMsg(IsiMessage.IDS_ISI_CADLINK_APP_ERROR));
            }
            throw new CadException(label, fn, errtypes);
        }
    }
    
    /// <summary>
    /// Always throws, before any native call that reads an array. The message-table format string
    /// receives the parameter name, and the error-type list is empty because the engine was never
    /// reached.
    /// </summary>
    static void ApiArraySizeError(string fn, string arrayParam) {
        string errmsg = string.Format(Marshal.PtrToStringUni(IsiMessage.isiMsg(IsiMessage.IDS_ISI_CADLINK_ARRAY_ERROR)),arrayParam) ;
        throw new CadException(errmsg, fn, new int[0]);
    }
    


    /// <summary>
    /// Clearing first means any error text or list read after a failure belongs to this call and
    /// not to an earlier one. Every wrapper below follows this clear, call, check order.
    /// </summary>
    public static void AddMenuCommand(string menuName, string cmdLine) {
        MCad.CadClearErrors();
        int rc = MCad.CadAddMenuCommand(menuName, cmdLine);
        // FALSE is the failure code. In the void wrappers any other return value counts as success
        // and is discarded.
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.AddMenuCommand");
        }
    }

    public static void AliasDefinition(AliasName aliasType, string nameOfAlias, string path, bool expandable) {
        MCad.CadClearErrors();
        int rc = MCad.CadAliasDefinition(aliasType, nameOfAlias, path, expandable);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.AliasDefinition");
        }
    }

    public static void AlignSelection() {
        MCad.CadClearErrors();
        int rc = MCad.CadAlignSelection();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.AlignSelection");
        }
    }

    /// <summary>
    /// On success the engine's code is returned unchanged. Because a FALSE return throws first,
    /// callers only ever see values other than FALSE.
    /// </summary>
    public static int ArcTo(Vector viaPos, Vector endPos) {
        MCad.CadClearErrors();
        int rc = MCad.CadArcTo(ref viaPos, ref endPos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ArcTo");
        }
        return rc;
    }

    /// <summary>
    /// from, primitive, start and endPath are all handed to the engine by reference. number,
    /// separation and rotate go by value with no range checks here.
    /// </summary>
    public static void ArrayPathSel(Vector from, PriTriple primitive,
              Vector start, Vector endPath, int number, double separation, bool rotate) {
        MCad.CadClearErrors();
        int rc = MCad.CadArrayPathSel(ref from, ref primitive, ref start, ref endPath,
                                        number, separation, rotate);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ArrayPathSel");
        }
    }

    /// <summary>
    /// number and both angles are forwarded without checks; only a FALSE from the engine turns a
    /// bad value into a CadException.
    /// </summary>
    public static void ArrayPolarSel(Vector from, Vector centre, int number,
                double startAngle, double endAngle, bool rotate, bool whole) {
        MCad.CadClearErrors();
        int rc = MCad.CadArrayPolarSel(ref from, ref centre, number,
                                        startAngle, endAngle, rotate, whole);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ArrayPolarSel");
        }
    }

    /// <summary>
    /// numberx and numbery are not validated, so a zero or negative count reaches the engine as
    /// given.
    /// </summary>
    public static void ArrayRectSel(int numberx, int numbery, Vector spacing) {
        MCad.CadClearErrors();
        int rc = MCad.CadArrayRectSel(numberx, numbery, ref spacing);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ArrayRectSel");
        }
    }

    /// <summary>
    /// mnemonic is passed as given. An empty or unknown name is left to the engine, whose FALSE
    /// becomes a CadException.
    /// </summary>
    public static void AttDel(string mnemonic) {
        MCad.CadClearErrors();
        int rc = MCad.CadAttDel(mnemonic);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.AttDel");
        }
    }

    public static void AttVal(string mnemonic, string attr) {
        MCad.CadClearErrors();
        int rc = MCad.CadAttVal(mnemonic, attr);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.AttVal");
        }
    }

    /// <summary>
    /// bulge goes by value and pos by reference. Failure follows the usual FALSE rule.
    /// </summary>
    public static void BulgeTo(double bulge, Vector pos) {
        MCad.CadClearErrors();
        int rc = MCad.CadBulgeTo(bulge, ref pos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.BulgeTo");
        }
    }

    public static void BurnInCurInstance() {
        MCad.CadClearErrors();
        int rc = MCad.CadBurnInCurInstance();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.BurnInCurInstance");
        }
    }

    /// <summary>
    /// FALSE is a valid answer here, so the IfAny variant is used. A FALSE with no recorded error
    /// returns false, while a FALSE with error text or errors throws.
    /// </summary>
    public static bool CanRedo() {
        MCad.CadClearErrors();
        int rc = MCad.CadCanRedo();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorExceptionIfAny("Cad.CanRedo");
        }
        return (rc != (int)BOOL.FALSE);
    }

    /// <summary>
    /// Uses the same quiet-FALSE rule as CanRedo, and any non-FALSE code is reported as true.
    /// </summary>
    public static bool CanUndo() {
        MCad.CadClearErrors();
        int rc = MCad.CadCanUndo();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorExceptionIfAny("Cad.CanUndo");
        }
        return rc != (int)BOOL.FALSE;
    }

    public static void ClearUndo() {
        MCad.CadClearErrors();
        int rc = MCad.CadClearUndo();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ClearUndo");
        }
    }

    public static void CloneCurLayer(string nameOfAlias, bool isTemp) {
        MCad.CadClearErrors();
        int rc = MCad.CadCloneCurLayer(nameOfAlias, isTemp);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloneCurLayer");
        }
    }

    public static void CloneSetWnd(bool cloneLayers) {
        MCad.CadClearErrors();
        int rc = MCad.CadCloneSetWnd(cloneLayers);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloneSetWnd");
        }
    }

    /// <summary>
    /// A FALSE return throws before conversion, so FN.DialogResult only ever receives codes other
    /// than FALSE, together with this method's name.
    /// </summary>
    public static DialogResult CloseFile(Save drgSave) {
        MCad.CadClearErrors();
        int rc = MCad.CadCloseFile(drgSave);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloseFile");
        }
        return FN.DialogResult(rc, "Cad.CloseFile");
    }

    public static void CloseSetWndOnly(Save drgSave) {
        MCad.CadClearErrors();
        int rc = MCad.CadCloseSetWndOnly(drgSave);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloseSetWndOnly");
        }
    }

    public static void CloseView() {
        MCad.CadClearErrors();
        int rc = MCad.CadCloseView();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloseView");
        }
    }

    public static void CloseWindow(Save drgSave) {
        MCad.CadClearErrors();
        int rc = MCad.CadCloseWindow(drgSave);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CloseWindow");
        }
    }

    /// <summary>
    /// faceNum and loopNum are forwarded unchecked. An out-of-range pair surfaces only as a FALSE
    /// from the engine.
    /// </summary>
    public static void ClumpCurFace(int faceNum, int loopNum) {
        MCad.CadClearErrors();
        int rc = MCad.CadClumpCurFace(faceNum, loopNum);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ClumpCurFace");
        }
    }

    /// <summary>
    /// A loop can call this until it returns false without catching exceptions, provided the engine
    /// records no error for that final FALSE. A FALSE that does come with errors throws.
    /// </summary>
    public static bool ClumpNextFace() {
        MCad.CadClearErrors();
        int rc = MCad.CadClumpNextFace();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorExceptionIfAny("Cad.ClumpNextFace");
        }
        return rc != (int)BOOL.FALSE;
    }

    /// <summary>
    /// Same contract as ClumpNextFace: a quiet FALSE is a false answer, and a FALSE with recorded
    /// errors throws.
    /// </summary>
    public static bool ClumpScanFace() {
        MCad.CadClearErrors();
        int rc = MCad.CadClumpScanFace();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorExceptionIfAny("Cad.ClumpScanFace");
        }
        return rc != (int)BOOL.FALSE;
    }

    public static void ClumpSelection() {
        MCad.CadClearErrors();
        int rc = MCad.CadClumpSelection();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ClumpSelection");
        }
    }

    /// <summary>
    /// pt is handed on by ref, so whatever the engine writes to it reaches the caller's variable.
    /// The return code only signals failure.
    /// </summary>
    public static void ConvNormToSet(ref Vector pt) {
        MCad.CadClearErrors();
        int rc = MCad.CadConvNormToSet(ref pt);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ConvNormToSet");
        }
    }

    /// <summary>
    /// Works the same way as ConvNormToSet in the other direction. The converted point comes back
    /// through the ref argument, and FALSE throws.
    /// </summary>
    public static void ConvSetToNorm(ref Vector pt) {
        MCad.CadClearErrors();
        int rc = MCad.CadConvSetToNorm(ref pt);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.ConvSetToNorm");
        }
    }

    public static void CopySelection() {
        MCad.CadClearErrors();
        int rc = MCad.CadCopySelection();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CopySelection");
        }
    }

    public static void CopySelectionNoOLE() {
        MCad.CadClearErrors();
        int rc = MCad.CadCopySelectionNoOLE();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CopySelectionNoOLE");
        }
    }

    /// <summary>
    /// pos goes to the engine by reference and objName as given; failure follows the usual FALSE
    /// rule.
    /// </summary>
    public static void CreateAssembly(string objName, Vector pos) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateAssembly(objName, ref pos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateAssembly");
        }
    }


    /// <summary>
    /// The centre and radius travel as three plain doubles rather than a Vector, and r is not
    /// checked for zero or negative values here.
    /// </summary>
    public static void CreateCircle(double x, double y, double r) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateCircle(x, y, r);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateCircle");
        }
    }

    public static void CreateCuboid(Vector pos1, Vector pos2) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateCuboid(ref pos1, ref pos2);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateCuboid");
        }
    }

    public static void CreateCylinder(Vector centre, double r1, double r2, double h) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateCylinder(ref centre, r1, r2, h);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateCylinder");
        }
    }

    /// <summary>
    /// llink, colour and phaseStatus are forwarded as given, and a FALSE return throws under this
    /// method's name.
    /// </summary>
    public static void CreateFastDrawPhase(int llink,
                          int colour, PhStat phaseStatus) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateFastDrawPhase(llink, colour, phaseStatus);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateFastDrawPhase");
        }
    }

    public static void CreateFile() {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateFile();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateFile");
        }
    }

    public static void CreateLayer(string layName, string nameOfAlias) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateLayer(layName, nameOfAlias);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateLayer");
        }
    }

    /// <summary>
    /// Unlike the neighbouring create wrappers, this one goes through the import declared at the
    /// top of the class instead of MCad. wrap is passed straight through.
    /// </summary>
    public static void CreateFormattedText(string textStr, Vector pos, string options, double wrap) {
        MCad.CadClearErrors();
        int rc = CadCreateFormattedTextF(textStr, ref pos, options, wrap);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateFormattedText");
        }
    }

    public static void CreateLinkedLayer(int llink, int colour) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateLinkedLayer(llink, colour);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateLinkedLayer");
        }
    }

    public static void CreateMANFile() {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateMANFile();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateMANFile");
        }
    }

    public static void CreateObject(string objName, Vector pos) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateObject(objName, ref pos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateObject");
        }
    }

    public static void CreatePhase(int llink, int colour) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreatePhase(llink, colour);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreatePhase");
        }
    }

    /// <summary>
    /// lo and hi are passed by reference, and constrain is forwarded as the PhotoKeep value given.
    /// </summary>
    public static void CreatePhotoFromCurProjection(string sourceWnd,
                           Vector lo, Vector hi, PhotoKeep constrain) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreatePhotoFromCurProjection(sourceWnd, ref lo,
                                                      ref hi, constrain);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreatePhotoFromCurProjection");
        }
    }

    /// <summary>
    /// eye, look, srcExt and destExt go by reference, while the scalars and srcPhoto go by value.
    /// </summary>
    public static void CreatePhotoLV(Quality quality,
                        Vector eye, Vector look, double angle, double rot,
                        DblExtent srcExt, string srcPhoto, DblExtent destExt) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreatePhotoLV(quality, ref eye, ref look,
                            angle, rot, ref srcExt, srcPhoto, ref destExt);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreatePhotoLV");
        }
    }

    /// <summary>
    /// Passes the first nPrims triples of primArray to the engine and returns the engine's result.
    /// </summary>
    unsafe public static int CreatePolygons(string objName, int nPrims,
                               PriTriple[] primArray, double tolerance) {
        // The count is checked against the array before any native call, and ApiArraySizeError
        // throws. For example, nPrims 4 with a 3-element array throws naming primArray, while a
        // longer array is accepted. A null array throws NullReferenceException on Length.
        if (primArray.Length < nPrims) {
            ApiArraySizeError("Cad.CreatePolygons", "primArray");
        }
        // Cleared only after the size check, since a size error never reaches the engine.
        MCad.CadClearErrors();
        int perim;
        // fixed pins the array so the pointer stays valid while the engine reads it. For an empty
        // array the pointer is null.
        fixed (PriTriple* p = primArray) {
            perim = MCad.CadCreatePolygons(objName, nPrims, p, tolerance);
        }
        // Failure here is BOOL.ERROR, not FALSE, so a result equal to FALSE is returned to the
        // caller as a normal value rather than throwing.
        if (perim == (int)BOOL.ERROR) {
            ApiErrorException("Cad.CreatePolygons");
        }
        return perim;
    }

    public static void CreateProject(string projfile, string desc) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateProject(projfile, desc);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateProject");
        }
    }

    public static void CreateProjectFromTemplate(
                                    string tmplt, string projfile, string desc) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateProjectFromTemplate(tmplt, projfile, desc);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateProjectFromTemplate");
        }
    }

    public static void CreateRasterRect(string srcImage, DblExtent placement) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateRasterRect(srcImage, ref placement);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateRasterRect");
        }
    }

    /// <summary>
    /// cdeReservedForClipping is passed by reference alongside centre, and dpi and rotation go by
    /// value.
    /// </summary>
    public static void CreateRasterRes(string srcImage, double dpi,
                    Vector centre, double rotation, DblExtent cdeReservedForClipping) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateRasterRes(srcImage, dpi, ref centre, rotation,
                                        ref cdeReservedForClipping);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateRasterRes");
        }
    }

    /// <summary>
    /// Takes separate horizontal and vertical resolutions plus an options string, and otherwise
    /// follows the same by-reference rule for centre.
    /// </summary>
    public static void CreateRaster(string srcImage, double dpiX, double dpiY,
                                     Vector centre, double rotation, string options) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateRaster(srcImage, dpiX, dpiY,
                                               ref centre, rotation, options);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateRaster");
        }
    }

    public static void CreateSphere(Vector centre, double r) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateSphere(ref centre, r);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateSphere");
        }
    }

    /// <summary>
    /// Returns the engine's code on success. A FALSE return throws, so the caller never receives
    /// FALSE.
    /// </summary>
    public static int CreateTempLayer(string layName) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateTempLayer(layName);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateTempLayer");
        }
        return rc;
    }

    public static void CreateText(string newText, Vector pos) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateText(newText, ref pos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateText");
        }
    }

    public static void CreateTextEx(string textStr, Vector pos, string options) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateTextEx(textStr, ref pos, options);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateTextEx");
        }
    }

    public static void CreateWindow() {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateWindow();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateWindow");
        }
    }

    public static void CreateWnd() {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateWnd();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateWnd");
        }
    }

    public static void CreateWndFromCurProjection() {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateWndFromCurProjection();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateWndFromCurProjection");
        }
    }

    /// <summary>
    /// All seven strings are forwarded in order without checks. A FALSE from the engine throws
    /// under this method's name.
    /// </summary>
    public static void CreateWorkspace(
                    string projfile,
                    string wsfile,
                    string desc,
                    string layerAlias,
                    string windowAlias,
                    string rasterAlias,
                    string libraryAlias) {
        MCad.CadClearErrors();
        int rc = MCad.CadCreateWorkspace(projfile, wsfile, desc,
                                layerAlias,
                                windowAlias,
                                rasterAlias,
                                libraryAlias);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CreateWorkspace");
        }
    }

    public static void CurLayFromSet() {
        MCad.CadClearErrors();
        int rc = MCad.CadCurLayFromSet();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurLayFromSet");
        }
    }

    public static void CurLayLabel(string layLabel) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurLayLabel(layLabel);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurLayLabel");
        }
    }

    public static void CurLayLink(int curLayLink) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurLayLink(curLayLink);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurLayLink");
        }
    }

    public static void CurLayName(string layName) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurLayName(layName);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurLayName");
        }
    }

    public static void CurObjAxes(Vector orient) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjAxes(ref orient);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjAxes");
        }
    }

    public static void CurObject(int llink, int olink) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObject(llink, olink);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObject");
        }
    }

    public static void CurObjFlash() {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjFlash();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjFlash");
        }
    }

    public static void CurObjFromSet() {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjFromSet();
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjFromSet");
        }
    }

    public static void CurObjHook(Vector hook) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjHook(ref hook);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjHook");
        }
    }

    /// <summary>
    /// BOOL.ERROR is the only failure code here. FALSE and any other value are answers, mapped to
    /// false and true.
    /// </summary>
    public static bool CurObjIsVirtual() {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjIsVirtual();
        if (rc == (int)BOOL.ERROR) {
            ApiErrorException("Cad.CurObjIsVirtual");
        }
        return rc != (int)BOOL.FALSE;
    }

    public static void CurObjLight(string light) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjLight(light);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjLight");
        }
    }

    public static void CurObjLink(int curObjLink) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjLink(curObjLink);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjLink");
        }
    }

    /// <summary>
    /// from and moveTo go by reference, and copyObj, byScale and rotation by value.
    /// </summary>
    public static void CurObjMove(bool copyObj,
                  Vector from, Vector moveTo, double byScale, double rotation) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjMove(copyObj, ref from, ref moveTo, byScale, rotation);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjMove");
        }
    }

    public static void CurObjName(string objName) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjName(objName);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjName");
        }
    }

    public static void CurObjRotate(Vector orient) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurObjRotate(ref orient);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurObjRotate");
        }
    }

    /// <summary>
    /// Both strings are forwarded as given, and only a FALSE return is treated as failure.
    /// </summary>
    public static void CurPhase(string phaseOption, string value) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhase(phaseOption, value);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhase");
        }
    }

    public static void CurPhaseColour(int colour) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseColour(colour);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseColour");
        }
    }

    public static void CurPhaseCStyle(string cstyleName) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseCStyle(cstyleName);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseCStyle");
        }
    }

    public static void CurPhaseInc(string incList) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseInc(incList);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseInc");
        }
    }

    public static void CurPhaseLabel(string phaseLabel) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseLabel(phaseLabel);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseLabel");
        }
    }

    /// <summary>
    /// saveOld is forwarded as the Save value given, and failure follows the usual FALSE rule.
    /// </summary>
    public static void CurPhaseLink(int llink, Save saveOld) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseLink(llink, saveOld);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseLink");
        }
    }

    public static void CurPhaseLStyle(string lstyleName) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseLStyle(lstyleName);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseLStyle");
        }
    }

    /// <summary>
    /// A FALSE return throws unless the engine recorded the MGDS InvalidPhaseNum error. In that
    /// case it returns false, so callers can probe phase numbers; a FALSE with only some other
    /// error still throws.
    /// </summary>
    public static bool CurPhaseNum(int phaseNum) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseNum(phaseNum);
        if (rc == (int)BOOL.FALSE &&
                MCad.CadErrorOccurred(AppErrorType.MGDS, AppError.InvalidPhaseNum) == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseNum");
        }
        return rc != (int)BOOL.FALSE;
    }

    public static void CurPhasePen(int pen) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhasePen(pen);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhasePen");
        }
    }

    public static void CurPhaseReNum(int phaseNum) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseReNum(phaseNum);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseReNum");
        }
    }

    /// <summary>
    /// status is forwarded as the PhStat value given, and a FALSE return throws.
    /// </summary>
    public static void CurPhaseStatus(PhStat status) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPhaseStatus(status);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPhaseStatus");
        }
    }

    /// <summary>
    /// atPos is passed by reference, and failure follows the usual FALSE rule.
    /// </summary>
    public static void CurPriBreak(Vector atPos) {
        MCad.CadClearErrors();
        int rc = MCad.CadCurPriBreak(ref atPos);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPriBreak");
        }
    }

    /// <summary>
    /// Uses the local import, so priText crosses as UTF-16 and options as ANSI. A FALSE return
    /// throws.
    /// </summary>
    public static void CurPriFormattedText(string priText, string options) {
        MCad.CadClearErrors();
        int rc = CadCurPriFormattedTextF(priText, options);
        if (rc == (int)BOOL.FALSE) {
            ApiErrorException("Cad.CurPriFormattedText");
        }
    }

}
} // Namespace
