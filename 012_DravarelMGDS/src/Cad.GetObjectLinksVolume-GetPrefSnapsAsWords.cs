/*
 * Wraps getters from the native MCad layer as static members of the partial Cad class, turning
 * their C-style integer status codes into .NET return values, out parameters, strings and enum
 * values. Each method runs the same steps: check the caller's array sizes, call
 * MCad.CadClearErrors, make one native call, and pass a failure status to an error helper before
 * producing results. Getters that return a value treat -1 as failure; getters that fill out
 * parameters or buffers treat 0 as failure. Arrays are pinned with fixed only for the length of
 * the native call. Strings come back through StringBuilder buffers whose Capacity is passed as the
 * size limit.
 */
using System;
using System.Text;
using M = Dravarel.MGDS;
using MCad = Dravarel.MGDS.MCad;
namespace Dravarel.MGDS
{
    public partial class Cad
    {
        /// <summary>
        /// Passes linkArray, scanEH, wildcard, maxLinks and the two points to the native
        /// CadGetObjectLinksVolume and returns its count. The size check runs before anything is
        /// pinned, so a linkArray shorter than maxLinks goes to ApiArraySizeError. For example,
        /// Length 10 with maxLinks 20 fails, while Length 20 with maxLinks 10 passes and leaves the
        /// extra slots for the native side to ignore or use.
        /// </summary>
        public static unsafe int
        GetObjectLinksVolume(int[] linkArray, string scanEH,
                             string wildcard, int maxLinks,
                             Vector pt1, Vector pt2)
        {
            if(linkArray.Length < maxLinks) ApiArraySizeError("Cad.GetObjectLinksVolume",
                                                              "linkArray");
            // Every method in this file calls this immediately before its native call. A new
            // wrapper should keep the same clear, call, then check order, so the status test
            // always follows a fresh clear.
            MCad.CadClearErrors();
            int ret;
            // fixed pins linkArray so the garbage collector cannot move it while native code holds
            // ptrA. The pointer is valid only inside this single statement. An empty array is
            // pinned as a null pointer.
            fixed(int* ptrA = linkArray)
                ret = MCad.CadGetObjectLinksVolume(ptrA, scanEH, wildcard,
                                                   maxLinks, ref pt1, ref pt2);
            // -1 is the only failure value for this call. A count of 0 is an ordinary result and
            // is returned unchanged.
            if(ret == -1) ApiErrorException("Cad.GetObjectLinksVolume");
            /* It is the callers responsibility to check the return value against maxLinks */
            return(ret);
        }

        /// <summary>
        /// Hands nObjs and a pinned objArray to CadGetObjSelections, which receives the array as an
        /// ObjPair pointer. objArray needs at least nObjs entries; for example, nObjs 3 with a
        /// 2-element array is reported through ApiArraySizeError. Unlike the count-returning
        /// getters, this one uses 0 as its failure code and returns nothing.
        /// </summary>
        public static unsafe void
        GetObjSelections(int nObjs, ObjPair[] objArray)
        {
            if(objArray.Length < nObjs) ApiArraySizeError("Cad.GetObjSelections",
                                                          "objArray");
            MCad.CadClearErrors();
            int ret;
            fixed(ObjPair* ptrA = objArray)
                ret = MCad.CadGetObjSelections(nObjs, ptrA);
            if(ret == 0) ApiErrorException("Cad.GetObjSelections");
        }

        /// <summary>
        /// Casts the native status straight to OptWindow after the -1 check. C# enum casts do no
        /// range validation, so any other integer the native side returns becomes an OptWindow
        /// value even if no member has that number.
        /// </summary>
        public static OptWindow
        GetOptWindowStatus()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetOptWindowStatus();
            if(ret == -1) ApiErrorException("Cad.GetOptWindowStatus");
            return((OptWindow) ret);
        }

        /// <summary>
        /// Requires at least four Vector slots; with Length 3 the size check fires before anything
        /// is pinned. No length is passed to the native call, so this four-element minimum is the
        /// only bound the wrapper enforces.
        /// </summary>
        public static unsafe void
        GetPhotoCorners(Vector[] pointArray4)
        {
            if(pointArray4.Length < 4) ApiArraySizeError("Cad.GetPhotoCorners",
                                                         "pointArray4");
            MCad.CadClearErrors();
            int ret;
            fixed(Vector* ptrA = pointArray4)
                ret = MCad.CadGetPhotoCorners(ptrA);
            if(ret == 0) ApiErrorException("Cad.GetPhotoCorners");
        }

        /// <summary>
        /// All four doubles are out parameters assigned by the native call itself; this wrapper
        /// does no assignment of its own. A status of 0 marks failure.
        /// </summary>
        public static void
        GetPhotoExtent(out double xlo, out double ylo,
                       out double xhi, out double yhi)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPhotoExtent(out xlo, out ylo,
                                             out xhi, out yhi);
            if(ret == 0) ApiErrorException("Cad.GetPhotoExtent");
        }

        /// <summary>
        /// Same out-parameter pattern as GetPhotoExtent, but with a single Vector; 0 marks failure.
        /// </summary>
        public static void
        GetPhotoEye(out Vector eye)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPhotoEye(out eye);
            if(ret == 0) ApiErrorException("Cad.GetPhotoEye");
        }

        /// <summary>
        /// Same pattern as GetPhotoEye, filling the look Vector; 0 marks failure.
        /// </summary>
        public static void
        GetPhotoLook(out Vector look)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPhotoLook(out look);
            if(ret == 0) ApiErrorException("Cad.GetPhotoLook");
        }

        /// <summary>
        /// Three outputs come from one native call, so quality, angle and rotation are always read
        /// together. A status of 0 is the only failure case checked.
        /// </summary>
        public static void
        GetPhotoQuality(out Quality quality,
                        out double angle, out double rotation)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPhotoQuality(out quality, out angle, out rotation);
            if(ret == 0) ApiErrorException("Cad.GetPhotoQuality");
        }

        /// <summary>
        /// Allocates a StringBuilder of MEDIUM_BUFSIZE and passes its Capacity as the limit, so the
        /// native side is told exactly how much it may write. The text is read with ToString only
        /// after the status check. Every string getter below follows this pattern, with a size
        /// constant chosen per value.
        /// </summary>
        public static void
        GetPhotoSource(out string photoSource)
        {
            StringBuilder sb_photoSource = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            // The F-suffixed native entry point is the buffer-and-length form used by every string
            // getter in this file.
            int ret = MCad.CadGetPhotoSourceF(sb_photoSource, sb_photoSource.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPhotoSource");
            photoSource = sb_photoSource.ToString();
        }

        public static void
        GetPlotPaperSize(out double width, out double height)
        {
            MCad.CadClearErrors();
            // Width and height are filled together by one native call; 0 marks failure.
            int ret = MCad.CadGetPlotPaperSize(out width, out height);
            if(ret == 0) ApiErrorException("Cad.GetPlotPaperSize");
        }

        /// <summary>
        /// One native call fills five outputs of mixed types, including the PaperOrient enum and a
        /// bool, so every argument must stay in the order the native signature expects.
        /// </summary>
        public static void
        GetPlotSettings(out PaperOrient plotOrient,
                        out int plotLength, out int plotWidth,
                        out int plotDPI, out bool plotColour)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPlotSettings(out plotOrient, out plotLength,
                                              out plotWidth, out plotDPI, out plotColour);
            if(ret == 0) ApiErrorException("Cad.GetPlotSettings");
        }

        /// <summary>
        /// Copies nPoints polyline entries beginning at start into three caller arrays. pointArray
        /// needs nPoints slots, while bulgeArray and axisArray each need one fewer. For example,
        /// nPoints 4 needs lengths of at least 4, 3 and 3. With nPoints 1, both smaller arrays may
        /// be empty, and they are then pinned as null pointers.
        /// </summary>
        public static unsafe void
        GetPolylinePts(int start, int nPoints, Vector[] pointArray,
                       double[] bulgeArray, Vector[] axisArray)
        {
            if(pointArray.Length < nPoints) ApiArraySizeError("Cad.GetPolylinePts",
                                                              "pointArray");
            // nPoints - 1 can be negative when nPoints is 0, and then this comparison never fails.
            if(bulgeArray.Length < nPoints - 1) ApiArraySizeError("Cad.GetPolylinePts",
                                                                  "bulgeArray");
            if(axisArray.Length < nPoints - 1) ApiArraySizeError("Cad.GetPolylinePts",
                                                                 "axisArray");
            MCad.CadClearErrors();
            int ret;
            // Three stacked fixed statements pin all the arrays for the same native call and
            // release them together when it ends. Native code must not keep any of these pointers
            // afterwards.
            fixed(Vector* ptrP = pointArray)
            fixed(double* ptrB = bulgeArray)
            fixed(Vector* ptrA = axisArray)
                ret = MCad.CadGetPolylinePts(start, nPoints, ptrP, ptrB, ptrA);
            if(ret == 0) ApiErrorException("Cad.GetPolylinePts");
        }

        /// <summary>
        /// Looks up a preference by its name string and returns the text in a MEDIUM_BUFSIZE
        /// buffer. A status of 0 marks failure, for example when the native side reports the name
        /// as not found.
        /// </summary>
        public static void
        GetPref(string name, out string value)
        {
            StringBuilder sb_value = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefF(name, sb_value, sb_value.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPref");
            value = sb_value.ToString();
        }

        /// <summary>
        /// Returns the raw integer from the native side. Only -1 counts as failure, so 0 and every
        /// other value, including other negative numbers, are passed through as valid results.
        /// </summary>
        public static int
        GetPrefBackgroundCol()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBackgroundCol();
            if(ret == -1) ApiErrorException("Cad.GetPrefBackgroundCol");
            return(ret);
        }

        /// <summary>
        /// Same -1 check as the int getters, followed by an unchecked cast to the Backup enum.
        /// </summary>
        public static Backup
        GetPrefBackup()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBackup();
            if(ret == -1) ApiErrorException("Cad.GetPrefBackup");
            return((Backup) ret);
        }

        /// <summary>
        /// Unchecked cast to BifFormat after the -1 check.
        /// </summary>
        public static BifFormat
        GetPrefBIFFormat()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBIFFormat();
            if(ret == -1) ApiErrorException("Cad.GetPrefBIFFormat");
            return((BifFormat) ret);
        }

        /// <summary>
        /// Converts the native int to bool: -1 is failure, 0 becomes false, and any other value
        /// becomes true. For example, a return of 1 or 2 both give true. The bool getters further
        /// down use the same mapping.
        /// </summary>
        public static bool
        GetPrefBIFRetainItems()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBIFRetainItems();
            if(ret == -1) ApiErrorException("Cad.GetPrefBIFRetainItems");
            return((ret != 0));
        }

        /// <summary>
        /// Path-valued preferences use a WIN_MAX_PATH buffer rather than MEDIUM_BUFSIZE. A path
        /// longer than that capacity cannot be returned in full through this buffer.
        /// </summary>
        public static void
        GetPrefBlankManFile(out string path)
        {
            StringBuilder sb_path = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBlankManFileF(sb_path, sb_path.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefBlankManFile");
            path = sb_path.ToString();
        }

        /// <summary>
        /// Same path-buffer pattern, returning the editor file name.
        /// </summary>
        public static void
        GetPrefBmpDibEditor(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefBmpDibEditorF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefBmpDibEditor");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Standard bool mapping: -1 is failure and any nonzero value is true.
        /// </summary>
        public static bool
        GetPrefCheckOnOpen()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefCheckOnOpen();
            if(ret == -1) ApiErrorException("Cad.GetPrefCheckOnOpen");
            return((ret != 0));
        }

        /// <summary>
        /// colourIndex selects the entry to read; red, green and blue are filled by one native
        /// call. A status of 0 marks failure, for example for an index the native side rejects.
        /// </summary>
        public static void
        GetPrefColour(int colourIndex,
                      out int red, out int green, out int blue)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefColour(colourIndex,
                                            out red, out green, out blue);
            if(ret == 0) ApiErrorException("Cad.GetPrefColour");
        }

        /// <summary>
        /// Same lookup as GetPrefColour, plus an alpha out parameter, through a separate native
        /// entry point.
        /// </summary>
        public static void
        GetPrefColourEx(int colourIndex, out int red, out int green,
                        out int blue, out int alpha)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefColourEx(colourIndex, out red, out green,
                                              out blue, out alpha);
            if(ret == 0) ApiErrorException("Cad.GetPrefColourEx");
        }

        /// <summary>
        /// Directory path returned through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefCVFFiles(out string directory)
        {
            StringBuilder sb_directory = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefCVFFilesF(sb_directory, sb_directory.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefCVFFiles");
            directory = sb_directory.ToString();
        }

        /// <summary>
        /// The buffer is sized by LAYER_NAME_BUFSIZE, so it matches layer-name limits rather than
        /// path limits.
        /// </summary>
        public static void
        GetPrefDefLayName(out string layName)
        {
            StringBuilder sb_layName = new StringBuilder(LAYER_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDefLayNameF(sb_layName, sb_layName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDefLayName");
            layName = sb_layName.ToString();
        }

        /// <summary>
        /// Marked Obsolete with the given message but still calls the native getter and applies the
        /// usual bool mapping, so existing callers keep getting a value.
        /// </summary>
        [Obsolete("No longer a default light")]
        public static bool
        GetPrefDefLight()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDefLight();
            if(ret == -1) ApiErrorException("Cad.GetPrefDefLight");
            return((ret != 0));
        }

        /// <summary>
        /// Sized by OBJECT_NAME_BUFSIZE; otherwise the same string-getter steps as above.
        /// </summary>
        public static void
        GetPrefDefObjName(out string objName)
        {
            StringBuilder sb_objName = new StringBuilder(OBJECT_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDefObjNameF(sb_objName, sb_objName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDefObjName");
            objName = sb_objName.ToString();
        }

        /// <summary>
        /// First of several Cstyle and Lstyle pairs for each dimension kind. Each pair shares
        /// STYLE_NAME_BUFSIZE and differs only in the native function it calls, so a change to one
        /// getter usually needs to be mirrored in its partner.
        /// </summary>
        public static void
        GetPrefDimAngleCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimAngleCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimAngleCstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Lstyle partner of the angle getter above, with the same buffer size and failure code.
        /// </summary>
        public static void
        GetPrefDimAngleLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimAngleLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimAngleLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Arc-length pair, using the same style-buffer pattern.
        /// </summary>
        public static void
        GetPrefDimArcLenCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimArcLenCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimArcLenCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimArcLenLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimArcLenLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimArcLenLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Chain pair, using the same pattern.
        /// </summary>
        public static void
        GetPrefDimChainCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimChainCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimChainCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimChainLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimChainLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimChainLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Datum pair, using the same pattern.
        /// </summary>
        public static void
        GetPrefDimDatumCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimDatumCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimDatumCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimDatumLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimDatumLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimDatumLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Distance pair, using the same pattern.
        /// </summary>
        public static void
        GetPrefDimDistCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimDistCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimDistCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimDistLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimDistLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimDistLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Standard bool mapping: -1 is failure, 0 is false, any other value is true.
        /// </summary>
        public static bool
        GetPrefDimFixedLeaders()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimFixedLeaders();
            if(ret == -1) ApiErrorException("Cad.GetPrefDimFixedLeaders");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping, as above.
        /// </summary>
        public static bool
        GetPrefDimObjScale()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimObjScale();
            if(ret == -1) ApiErrorException("Cad.GetPrefDimObjScale");
            return((ret != 0));
        }

        /// <summary>
        /// A single double read through an out parameter. This is a void getter, so 0 marks
        /// failure, not -1.
        /// </summary>
        public static void
        GetPrefDimOvershoot(out double overshoot)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimOvershoot(out overshoot);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimOvershoot");
        }

        /// <summary>
        /// Radius pair, using the same style-buffer pattern as the other dimension kinds.
        /// </summary>
        public static void
        GetPrefDimRadiusCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimRadiusCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimRadiusCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimRadiusLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimRadiusLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimRadiusLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Run pair, using the same pattern.
        /// </summary>
        public static void
        GetPrefDimRunCstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimRunCstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimRunCstyle");
            style = sb_style.ToString();
        }

        public static void
        GetPrefDimRunLstyle(out string style)
        {
            StringBuilder sb_style = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimRunLstyleF(sb_style, sb_style.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimRunLstyle");
            style = sb_style.ToString();
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefDimThousands()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimThousands();
            if(ret == -1) ApiErrorException("Cad.GetPrefDimThousands");
            return((ret != 0));
        }

        /// <summary>
        /// Counterpart of GetPrefDimOvershoot, with the same out-double pattern and 0 as failure.
        /// </summary>
        public static void
        GetPrefDimUndershoot(out double undershoot)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDimUndershoot(out undershoot);
            if(ret == 0) ApiErrorException("Cad.GetPrefDimUndershoot");
        }

        /// <summary>
        /// Marked Obsolete but still functional; it uses the -1 failure check and nonzero-is-true
        /// mapping.
        /// </summary>
        [Obsolete("Setting removed")]
        public static bool
        GetPrefDWFCompress()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDWFCompress();
            if(ret == -1) ApiErrorException("Cad.GetPrefDWFCompress");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefDXFBinary()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFBinary();
            if(ret == -1) ApiErrorException("Cad.GetPrefDXFBinary");
            return((ret != 0));
        }

        /// <summary>
        /// Uses a literal capacity of 1025+256, which is 1281 characters, instead of one of the
        /// shared buffer constants. The wildcard text is limited to what fits in that buffer.
        /// </summary>
        public static void
        GetPrefDXFExplode(out string wildcard)
        {
            StringBuilder sb_wildcard = new StringBuilder(1025+256);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFExplodeF(sb_wildcard, sb_wildcard.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDXFExplode");
            wildcard = sb_wildcard.ToString();
        }

        /// <summary>
        /// File path returned through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefDXFLineTypeFile(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFLineTypeFileF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDXFLineTypeFile");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Returns the raw integer; only -1 is treated as failure, and 0 passes through as a valid
        /// setting.
        /// </summary>
        public static int
        GetPrefDXFPlaces()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFPlaces();
            if(ret == -1) ApiErrorException("Cad.GetPrefDXFPlaces");
            return(ret);
        }

        /// <summary>
        /// Same path-buffer pattern as the line-type file getter.
        /// </summary>
        public static void
        GetPrefDXFTextStyleFile(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFTextStyleFileF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefDXFTextStyleFile");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Unchecked cast to DXFVersion after the -1 check.
        /// </summary>
        public static DXFVersion
        GetPrefDXFVersion()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDXFVersion();
            if(ret == -1) ApiErrorException("Cad.GetPrefDXFVersion");
            return((DXFVersion) ret);
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefDynamicPointerPos()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefDynamicPointerPos();
            if(ret == -1) ApiErrorException("Cad.GetPrefDynamicPointerPos");
            return((ret != 0));
        }

        /// <summary>
        /// Editor path through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefEpixEditor(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefEpixEditorF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefEpixEditor");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Reads a template name and file into two separately sized buffers and returns whether the
        /// native call gave a nonzero status. It has the same shape as GetPrefNextTemplate, and the
        /// two share this return convention.
        /// </summary>
        public static bool
        GetPrefFirstTemplate(out string name, out string file)
        {
            StringBuilder sb_name = new StringBuilder(MEDIUM_BUFSIZE);
            StringBuilder sb_file = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefFirstTemplateF(sb_name, sb_name.Capacity,
                                                    sb_file, sb_file.Capacity);
            // A status of 0 goes to ApiErrorExceptionIfAny rather than ApiErrorException, so 0 is
            // not reported as an error on its own. It can reach the caller as a false return.
            if(ret == 0) ApiErrorExceptionIfAny("Cad.GetPrefFirstTemplate");
            // Both strings are assigned whatever the result, so the out parameters are always set
            // as C# requires. When the result is false they hold whatever the buffers contain.
            name = sb_name.ToString();
            file = sb_file.ToString();
            // Nonzero status becomes true, and 0 becomes false when no error was raised above.
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefFloatingPromptBar()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefFloatingPromptBar();
            if(ret == -1) ApiErrorException("Cad.GetPrefFloatingPromptBar");
            return((ret != 0));
        }

        /// <summary>
        /// Raw integer result; only -1 is failure.
        /// </summary>
        public static int
        GetPrefGreeking()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefGreeking();
            if(ret == -1) ApiErrorException("Cad.GetPrefGreeking");
            return(ret);
        }

        /// <summary>
        /// Seven outputs from one native call: the GuideStyle pattern, width, a colour index, and
        /// separate RGBA channels. All seven are filled together, so the argument order must match
        /// the native signature exactly.
        /// </summary>
        public static void
        GetPrefGuideStyle(out GuideStyle pattern,
                          out int width, out int colourIndex,
                          out int red, out int green, out int blue,
                          out int alpha)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefGuideStyle(out pattern, out width,
                                                out colourIndex, out red,
                                                out green, out blue, out alpha);
            if(ret == 0) ApiErrorException("Cad.GetPrefGuideStyle");
        }

        /// <summary>
        /// angles must hold at least numberOfAngles Vectors, which are pinned for the native call.
        /// The native result is returned as is unless it is -1; for example, Length 5 with
        /// numberOfAngles 8 is reported through ApiArraySizeError first.
        /// </summary>
        public static unsafe int
        GetPrefGuides(int numberOfAngles, Vector[] angles)
        {
            if(angles.Length < numberOfAngles) ApiArraySizeError("Cad.GetPrefGuides",
                                                                 "angles");
            MCad.CadClearErrors();
            int ret;
            fixed(Vector* ptrA = angles)
                ret = MCad.CadGetPrefGuides(numberOfAngles, ptrA);
            if(ret == -1) ApiErrorException("Cad.GetPrefGuides");
            return(ret);
        }

        /// <summary>
        /// Fills the HitRadius method and three ints in one call; 0 marks failure.
        /// </summary>
        public static void
        GetPrefHitRadius(out HitRadius method,
                         out int normalHitRadius, out int bHitGeneral, out int bHitTextOnly)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefHitRadius(out method, out normalHitRadius,
                                               out bHitGeneral, out bHitTextOnly);
            if(ret == 0) ApiErrorException("Cad.GetPrefHitRadius");
        }

        /// <summary>
        /// Directory path returned through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefImagesDir(out string imgDir)
        {
            StringBuilder sb_imgDir = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefImagesDirF(sb_imgDir, sb_imgDir.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefImagesDir");
            imgDir = sb_imgDir.ToString();
        }

        /// <summary>
        /// Same path-buffer pattern as the other editor getters.
        /// </summary>
        public static void
        GetPrefJpegEditor(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefJpegEditorF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefJpegEditor");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Casts to NameAssist after the -1 check; GetPrefLayNamesUnique and GetPrefObjAssistApplic
        /// return the same enum type.
        /// </summary>
        public static NameAssist
        GetPrefLayAssistApplic()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefLayAssistApplic();
            if(ret == -1) ApiErrorException("Cad.GetPrefLayAssistApplic");
            return((NameAssist) ret);
        }

        /// <summary>
        /// Configuration file path through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefLayAssistCfg(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefLayAssistCfgF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefLayAssistCfg");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Unchecked cast to NameAssist after the -1 check.
        /// </summary>
        public static NameAssist
        GetPrefLayNamesUnique()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefLayNamesUnique();
            if(ret == -1) ApiErrorException("Cad.GetPrefLayNamesUnique");
            return((NameAssist) ret);
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefMeasureDialogues()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefMeasureDialogues();
            if(ret == -1) ApiErrorException("Cad.GetPrefMeasureDialogues");
            return((ret != 0));
        }

        /// <summary>
        /// File path through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefMenuCfg(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefMenuCfgF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefMenuCfg");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Same buffers, failure handling and bool result as GetPrefFirstTemplate, but it calls the
        /// Next native entry point. Zero goes to ApiErrorExceptionIfAny and otherwise becomes a
        /// false return.
        /// </summary>
        public static bool
        GetPrefNextTemplate(out string name, out string file)
        {
            StringBuilder sb_name = new StringBuilder(MEDIUM_BUFSIZE);
            StringBuilder sb_file = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNextTemplateF(sb_name, sb_name.Capacity,
                                                   sb_file, sb_file.Capacity);
            if(ret == 0) ApiErrorExceptionIfAny("Cad.GetPrefNextTemplate");
            name = sb_name.ToString();
            file = sb_file.ToString();
            return((ret != 0));
        }

        /// <summary>
        /// Each nudge getter fills a plain value and a shift value from one native call; 0 marks
        /// failure.
        /// </summary>
        public static void
        GetPrefNudgeMoveBy(out double move, out double shiftMove)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNudgeMoveBy(out move, out shiftMove);
            if(ret == 0) ApiErrorException("Cad.GetPrefNudgeMoveBy");
        }

        /// <summary>
        /// Unchecked cast to NudgeParam after the -1 check.
        /// </summary>
        public static NudgeParam
        GetPrefNudgeMoveMode()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNudgeMoveMode();
            if(ret == -1) ApiErrorException("Cad.GetPrefNudgeMoveMode");
            return((NudgeParam) ret);
        }

        /// <summary>
        /// Percent form of the move pair, with the same two-double pattern.
        /// </summary>
        public static void
        GetPrefNudgeMovePercent(out double move, out double shiftMove)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNudgeMovePercent(out move, out shiftMove);
            if(ret == 0) ApiErrorException("Cad.GetPrefNudgeMovePercent");
        }

        /// <summary>
        /// Angle pair with the same two-double pattern.
        /// </summary>
        public static void
        GetPrefNudgeSwing(out double ang, out double shiftAng)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNudgeSwing(out ang, out shiftAng);
            if(ret == 0) ApiErrorException("Cad.GetPrefNudgeSwing");
        }

        /// <summary>
        /// Zoom pair with the same two-double pattern.
        /// </summary>
        public static void
        GetPrefNudgeZoom(out double zoom, out double shiftZoom)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefNudgeZoom(out zoom, out shiftZoom);
            if(ret == 0) ApiErrorException("Cad.GetPrefNudgeZoom");
        }

        /// <summary>
        /// Casts to NameAssist like the layer counterpart above.
        /// </summary>
        public static NameAssist
        GetPrefObjAssistApplic()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefObjAssistApplic();
            if(ret == -1) ApiErrorException("Cad.GetPrefObjAssistApplic");
            return((NameAssist) ret);
        }

        /// <summary>
        /// Configuration file path through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefObjAssistCfg(out string fileName)
        {
            StringBuilder sb_fileName = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefObjAssistCfgF(sb_fileName, sb_fileName.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefObjAssistCfg");
            fileName = sb_fileName.ToString();
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefOpenAs()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefOpenAs();
            if(ret == -1) ApiErrorException("Cad.GetPrefOpenAs");
            return((ret != 0));
        }

        /// <summary>
        /// Single out double; 0 marks failure.
        /// </summary>
        public static void
        GetPrefPLOHatchSpacing(out double spacing)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefPLOHatchSpacing(out spacing);
            if(ret == 0) ApiErrorException("Cad.GetPrefPLOHatchSpacing");
        }

        /// <summary>
        /// Raw integer result; only -1 is failure.
        /// </summary>
        public static int
        GetPrefPLOPens()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefPLOPens();
            if(ret == -1) ApiErrorException("Cad.GetPrefPLOPens");
            return(ret);
        }

        /// <summary>
        /// Width and height filled together; 0 marks failure.
        /// </summary>
        public static void
        GetPrefPLOSize(out double width, out double height)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefPLOSize(out width, out height);
            if(ret == 0) ApiErrorException("Cad.GetPrefPLOSize");
        }

        /// <summary>
        /// Directory path through a WIN_MAX_PATH buffer.
        /// </summary>
        public static void
        GetPrefProjectDefault(out string directory)
        {
            StringBuilder sb_directory = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefProjectDefaultF(sb_directory, sb_directory.Capacity);
            if(ret == 0) ApiErrorException("Cad.GetPrefProjectDefault");
            directory = sb_directory.ToString();
        }

        /// <summary>
        /// Raw integer result; 0 is a valid value and only -1 is failure.
        /// </summary>
        public static int
        GetPrefRasterCache()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRasterCache();
            if(ret == -1) ApiErrorException("Cad.GetPrefRasterCache");
            return(ret);
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefRasterOpt1()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRasterOpt1();
            if(ret == -1) ApiErrorException("Cad.GetPrefRasterOpt1");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping, the same as GetPrefRasterOpt1 but with its own native entry
        /// point.
        /// </summary>
        public static bool
        GetPrefRasterOpt2()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRasterOpt2();
            if(ret == -1) ApiErrorException("Cad.GetPrefRasterOpt2");
            return((ret != 0));
        }

        /// <summary>
        /// Unchecked cast to RenderConversion after the -1 check.
        /// </summary>
        public static RenderConversion
        GetPrefRenderConversion()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRenderConversion();
            if(ret == -1) ApiErrorException("Cad.GetPrefRenderConversion");
            return((RenderConversion) ret);
        }

        /// <summary>
        /// Fills a RenderSize choice, a fixAspect flag and two integer dimensions in one call; 0
        /// marks failure.
        /// </summary>
        public static void
        GetPrefRenderImageSize(out RenderSize imgSize, out bool fixAspect,
                               out int imgW, out int imgH)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRenderImageSize(out imgSize, out fixAspect,
                                                     out imgW, out imgH);
            if(ret == 0) ApiErrorException("Cad.GetPrefRenderImageSize");
        }

        /// <summary>
        /// Unchecked cast to RightButton after the -1 check.
        /// </summary>
        public static RightButton
        GetPrefRightBtn()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefRightBtn();
            if(ret == -1) ApiErrorException("Cad.GetPrefRightBtn");
            return((RightButton) ret);
        }

        /// <summary>
        /// Raw integer result; only -1 is failure.
        /// </summary>
        public static int
        GetPrefSelectCol()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefSelectCol();
            if(ret == -1) ApiErrorException("Cad.GetPrefSelectCol");
            return(ret);
        }

        /// <summary>
        /// The SetNameType argument goes to the native call unchanged, and the result is cast to
        /// SetNameFacet. Different sn_type values can therefore give different facets from the same
        /// wrapper.
        /// </summary>
        public static SetNameFacet
        GetPrefSetName(SetNameType sn_type)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefSetName(sn_type);
            if(ret == -1) ApiErrorException("Cad.GetPrefSetName");
            return((SetNameFacet) ret);
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefShowSnapErrors()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefShowSnapErrors();
            if(ret == -1) ApiErrorException("Cad.GetPrefShowSnapErrors");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefShowTextFormulas()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefShowTextFormulas();
            if(ret == -1) ApiErrorException("Cad.GetPrefShowTextFormulas");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefShowZeroInches()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefShowZeroInches();
            if(ret == -1) ApiErrorException("Cad.GetPrefShowZeroInches");
            return((ret != 0));
        }

        /// <summary>
        /// Unchecked cast to SnapCycle after the -1 check.
        /// </summary>
        public static SnapCycle
        GetPrefSnapCycle()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefSnapCycle();
            if(ret == -1) ApiErrorException("Cad.GetPrefSnapCycle");
            return((SnapCycle) ret);
        }

        /// <summary>
        /// Standard bool mapping.
        /// </summary>
        public static bool
        GetPrefSnapHiddenLine()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefSnapHiddenLine();
            if(ret == -1) ApiErrorException("Cad.GetPrefSnapHiddenLine");
            return((ret != 0));
        }

        /// <summary>
        /// Standard bool mapping: -1 is failure, 0 is false, and any other value is true.
        /// </summary>
        public static bool
        GetPrefSnapsAsWords()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadGetPrefSnapsAsWords();
            if(ret == -1) ApiErrorException("Cad.GetPrefSnapsAsWords");
            return((ret != 0));
        }
    }
}
