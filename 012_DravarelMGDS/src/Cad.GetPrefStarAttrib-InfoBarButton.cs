using System;
using System.Text;
using System.IO;

using System.Runtime.InteropServices;

namespace Dravarel.MGDS {
    /// class <see cref="Cad"/>
    ///
    ///  <summary>
    ///  This class contains functions that affect the setup of the whole MGDS system, such as user preferences,
    ///  the current drawing settings, views and selections.
    ///  </summary>
    public partial class Cad {

        /// <summary>
        ///  Returns <b>true</b> if the star attribute preference is enabled otherwise
        ///  <b>false</b>.
        /// </summary>
        public static bool GetPrefStarAttrib() {
            // Errors are cleared first so that the failure check below sees only errors raised by
            // this call. The same clear-then-call-then-check order is used by every wrapper in
            // this class.
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefStarAttrib();
            // -1 signals failure. Any other non-zero value counts as enabled, not just 1.
            if( state == -1 ) {
                ApiErrorException("Cad.GetPrefStarAttrib");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  <para>
        ///  Returns the default directory of the templates as set in the user preferences.
        ///  </para>
        ///
        ///  <para>
        ///  Wraps CadGetPrefTemplatesF.
        ///  </para>
        /// </summary>
        ///
        /// <param name="directory">
        ///  Name of the template directory.
        /// </param>
        public static void GetPrefTemplates(out string directory) {
            // The capacity is passed to native code as the maximum number of characters it may
            // write, so the result is limited to what fits in this buffer.
            StringBuilder path = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            // For string queries, 0 means failure, whereas flag queries use -1.
            int status = MCad.CadGetPrefTemplatesF(path, path.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPrefTemplates");
            }
            // The string is read only after the status check, so a failed call never produces a
            // value.
            directory = path.ToString();
        }

        /// <summary>
        ///  Returns the text directory specified in the user
        ///  preferences.
        /// </summary>
        ///
        /// <param name="txtDir">
        ///  Name of the text directory.
        /// </param>
        public static void GetPrefTextDir(out string txtDir) {
            StringBuilder path = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int status = MCad.CadGetPrefTextDirF(path, path.Capacity);
            // Unlike GetPrefTemplates, the text is copied out before the status is checked.
            txtDir = path.ToString();
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPrefTextDir");
            }
        }

        /// <summary>
        ///  Returns the editor used for TIFF files as set in the user preferences.
        /// </summary>
        ///
        /// <param name="fileName">
        ///  Returns the filename for the editor used for inspecting TIFF files.
        /// </param>
        public static void GetPrefTiffEditor(out string fileName) {
            StringBuilder path = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int status = MCad.CadGetPrefTiffEditorF(path, path.Capacity);
            // The out value is assigned before the failure check, as in GetPrefTextDir.
            fileName = path.ToString();
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPrefTiffEditor");
            }
        }

        /// <summary>
        ///  Returns <b>true</b> if the 2D/3D view
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewC2D3D() {
            MCad.CadClearErrors();
            // Same convention as the other view-control flags: -1 is failure, and any non-zero
            // value is true.
            int state = MCad.CadGetPrefViewC2D3D();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewC2D3D");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the 3D horizontal view
        ///  control is enabled in the user
        ///  preferences otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewC3dHoriz() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewC3dHoriz();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewC3dHoriz");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the 3D vertical view
        ///  control is active in the user's
        ///  preferences otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewC3dVert() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewC3dVert();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewC3dVert");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the change centre view
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCChgCentre() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCChgCentre();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCChgCentre");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the view expanded
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCExpanded() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCExpanded();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCExpanded");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the New view
        ///  control is active in the user
        ///  preferences otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCNew() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCNew();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCNew");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns the value of one of the buttons of the view
        ///  control in the user preferences.
        /// </summary>
        ///
        /// <param name="buttonID">
        ///  Enumerator with all buttons.
        /// </param>
        public static ButtonVis GetPrefViewControl(PrefViewControl buttonID) {
            MCad.CadClearErrors();
            // The button enumeration value is passed straight through to native code.
            int state = MCad.CadGetPrefViewControl(buttonID);
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewControl");
            }
            // The raw integer is cast directly. A value with no matching ButtonVis member is still
            // returned, because C# enum casts do not validate the value.
            return (ButtonVis)state;
        }

        /// <summary>
        ///  Returns the orientation of the view
        ///  control in the user preferences.
        /// </summary>
        public static ViewControlOrient GetPrefViewCOrient() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCOrient();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCOrient");
            }
            // As with ButtonVis, an undefined orientation code is returned as is, without
            // validation.
            return (ViewControlOrient)state;
        }

        /// <summary>
        ///  Returns <b>true</b> if the Previous view
        ///  control is active in the user preferences otherwise
        ///  <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCPrevious() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCPrevious();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCPrevious");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the view control to-back
        ///  setting is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCToBack() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCToBack();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCToBack");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the zoom bar view control
        ///  is enabled in the user preferences.
        /// </summary>
        public static bool GetPrefViewCZoomBar() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomBar();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomBar");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the zoom extents
        ///  control is active in the
        ///  user preferences otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomExtents() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomExtents();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomExtents");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the Zoom In view
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomIn() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomIn();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomIn");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> when the Zoom Out view
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomOut() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomOut();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomOut");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the Zoom Popup view control
        ///  is active in user's preferences otherwise
        ///  <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomPopup() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomPopup();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomPopup");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the Zoom Rect view control
        ///  is active in the user's preferences otherwise
        ///  <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomRect() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomRect();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomRect");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns <b>true</b> if the Zoom Selection view
        ///  control is active in the user preferences
        ///  otherwise <b>false</b>.
        /// </summary>
        public static bool GetPrefViewCZoomSel() {
            MCad.CadClearErrors();
            int state = MCad.CadGetPrefViewCZoomSel();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetPrefViewCZoomSel");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Returns the number of principal links currently held.
        /// </summary>
        public static int GetPriCount() {
            MCad.CadClearErrors();
            // A count of 0 is a valid result; only -1 is treated as failure.
            int priCount = MCad.CadGetPriCount();
            if( priCount == -1 ) {
                Cad.ApiErrorException("Cad.GetPriCount");
            }
            return priCount;
        }

        /// <summary>
        ///  Returns an integer array containing the principal links currently held.
        /// </summary>
        public static int[] GetPriLinks() {
            // Links are fetched in rounds: each round asks how many links the next round holds,
            // grows the array by that much and unpacks them straight into the new tail. The array
            // starts null, and Array.Resize creates it on the first round.
            MCad.CadClearErrors();
            int[] priLinkArray = null;      // Grown as links are unpacked.
            int unpackIndex = 0;            // Next free index in the array.
            // This starts at 1 only so the loop body runs at least once; the first query
            // overwrites it before it is used as a size.
            int opLinkCount = 1;            // Count of links in the current operation.
            int count = 0;
            // The loop repeats while the last unpack delivered fewer links than its round
            // announced, and stops once a round is fully unpacked. For example, if the first round
            // announces 5 and unpacks 5, the loop ends with an array of length 5. If the first
            // round announces 0, the array is resized to length 0, nothing is unpacked and an
            // empty (non-null) array is returned.
            while( count < opLinkCount ) {
                // Query the count of new links to add to the array.
                opLinkCount = Cad.CadGetPriLinksOperation(unpackIndex);
                // The -1 check must come before the resize, because a count of -1 would make the
                // new length smaller than unpackIndex.
                if( opLinkCount == -1 ) {
                    Cad.ApiErrorException("Cad.GetPriLinks");
                }
                // Add more room for the new links.
                Array.Resize<int>(ref priLinkArray, unpackIndex + opLinkCount);
                // Add the new links.
                unsafe {
                    // The array is pinned only for the duration of the native call, so the garbage
                    // collector cannot move it while native code writes into it. The write starts
                    // at unpackIndex so earlier rounds are not overwritten. For a zero-length
                    // array, fixed yields a null pointer.
                    fixed( int* iPtr = priLinkArray ) {
                        count = Cad.CadUnpackPriLinks(opLinkCount, iPtr + unpackIndex);
                    }
                }
                // The -1 check comes before unpackIndex is advanced, so a failed round never moves
                // the write position.
                if( count == -1 ) {
                    Cad.ApiErrorException("Cad.GetPriLinks");
                }
                // Move on past the unpacked links.
                unpackIndex += count;
            } // Repeat until we are done.

            return priLinkArray;
        }

        /// <summary>
        ///  Gets the principal links currently held.
        /// </summary>
        ///
        /// <param name="linkArray">
        ///  Pre-allocated container with elements of the item type <c>int</c>.
        /// </param>
        ///
        /// <param name="maxLinks">
        ///  Maximum number of links to return; must not exceed the length of <c>linkArray</c>.
        /// </param>
        ///
        /// <returns cref="Int32">
        ///  Number of principal links returned in the input parameter <c>linkArray</c>.
        /// </returns>
        public static int GetPriLinks(int[] linkArray, int maxLinks) {
            // The length is checked before pinning so that native code, which writes up to
            // maxLinks ints, cannot write past the end of the managed array.
            if( linkArray.Length < maxLinks ) {
                Cad.ApiArraySizeError("Cad.GetPriLinks", "linkArray");
            }
            MCad.CadClearErrors();
            int n;
            unsafe {
                // The array stays pinned only while the native call fills it.
                fixed( int* iPtr = linkArray ) {
                    n = MCad.CadGetPriLinks(iPtr, maxLinks);
                }
            }
            // Any count other than -1, including 0, is returned as the number of links written.
            // Elements beyond that count are left as they were.
            if( n == -1 ) {
                Cad.ApiErrorException("Cad.GetPriLinks");
            }
            return n;
        }

        /// <summary>
        ///  Get the name of the principal window.
        /// </summary>
        ///
        /// <param name="wndName">
        ///  Name of the principal window.
        /// </param>
        public static void GetPrincipalWndName(out string wndName) {
            StringBuilder name = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = Cad.CadGetPrincipalWndNameWF(name, name.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPrincipalWndName");
            }
            wndName = name.ToString();
        }

        /// <summary>
        ///  Gets the value of a printer setup option.
        /// </summary>
        ///
        /// <param name="printOption">
        ///  Name of the printer setup option to query.
        /// </param>
        ///
        /// <param name="value">
        ///  Value of the option.
        /// </param>
        public static void GetPrinterSetup(string printOption, out string value) {
            // This buffer is sized by MEDIUM_BUFSIZE rather than 1281, so long option values are
            // limited by that constant.
            StringBuilder result = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            // printOption is passed through unchanged; whether a name is recognised is decided by
            // native code, and an unknown name surfaces as status 0.
            int status = MCad.CadGetPrinterSetupF(printOption, result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPrinterSetup");
            }
            value = result.ToString();
        }

        /// <summary>
        ///  Returns the selection information of the primitives.
        /// </summary>
        ///
        /// <param name="nPrims">
        ///  The number of selected primitives
        /// </param>
        ///
        /// <param name="primArray">
        ///  An array to store the selection information; at least <c>nPrims</c> long.
        /// </param>
        public static void GetPriSelections(int nPrims, Cad.PriTriple[] primArray) {
            // nPrims is the number of PriTriple entries native code will write, so the array must
            // hold at least that many. Longer arrays are accepted, and their extra elements are
            // left untouched.
            if( primArray.Length < nPrims ) {
                Cad.ApiArraySizeError("Cad.GetPriSelections", "primArray");
            }
            MCad.CadClearErrors();
            int status;
            unsafe {
                // The array is pinned so its address stays fixed while the native call writes
                // PriTriple structs into it. This relies on the managed layout of PriTriple
                // matching the native one.
                fixed( PriTriple* p = primArray ) {
                    status = MCad.CadGetPriSelections(nPrims, p);
                }
            }
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetPriSelections");
            }
        }

        /// <summary>
        ///  Current width and height if rendering to a file.
        /// </summary>
        ///
        /// <param name="width">
        ///  File width
        /// </param>
        ///
        /// <param name="height">
        ///  File height
        /// </param>
        public static void GetRenderFileSize(out int width, out int height) {
            MCad.CadClearErrors();
            // width and height are filled by native code even when the call fails, and in that
            // case they are not meaningful.
            int status = MCad.CadGetRenderFileSize(out width, out height);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetRenderFileSize");
            }
        }

        /// <summary>
        ///  Returns the render orientation.
        /// </summary>
        public static RenderOrient GetRenderOrientation() {
            MCad.CadClearErrors();
            int orientation = MCad.CadGetRenderOrientation();
            if( orientation == -1 ) {
                Cad.ApiErrorException("Cad.GetRenderOrientation");
            }
            // The cast does not check that the code is a defined RenderOrient member.
            return (RenderOrient)orientation;
        }

        /// <summary>
        ///  Returns the current render quality.
        /// </summary>
        public static RenderQuality GetRenderQuality() {
            MCad.CadClearErrors();
            int ImageQuality = MCad.CadGetRenderQuality();
            if( ImageQuality == -1 ) {
                Cad.ApiErrorException("Cad.GetRenderQuality");
            }
            return (RenderQuality)ImageQuality;
        }

        /// <summary>
        ///  Gets the points of the scan polygon.
        /// </summary>
        ///
        /// <param name="pointArray">
        ///  The array of Vector structures.
        /// </param>
        ///
        /// <param name="nPoints">
        ///  Number of points in the polygon.
        /// </param>
        public static void GetScanPoly(Cad.Vector[] pointArray, int nPoints) {
            // The native call writes nPoints Vector structs, so an array shorter than that is
            // rejected before any memory is touched.
            if( pointArray.Length < nPoints ) {
                Cad.ApiArraySizeError("Cad.GetScanPoly", "pointArray");
            }
            MCad.CadClearErrors();
            int status;
            unsafe {
                // The array is pinned for the native write; the points come back in place, and the
                // method has no return value.
                fixed( Cad.Vector* p = pointArray ) {
                    status = MCad.CadGetScanPoly(p, nPoints);
                }
            }
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetScanPoly");
            }
        }

        /// <summary>
        ///  Returns the current selection mode.
        /// </summary>
        public static SelectionMode GetSelectMode() {
            MCad.CadClearErrors();
            int selectMode = MCad.CadGetSelectMode();
            if( selectMode == -1 ) {
                Cad.ApiErrorException("Cad.GetSelectMode");
            }
            return (SelectionMode)selectMode;
        }

        /// <summary>
        ///  Gets the points of the polygon used to select elements.
        /// </summary>
        ///
        /// <param name="nPoints">
        ///  Number of points in polygon.
        /// </param>
        ///
        /// <param name="pointArray">
        ///  An array to store the selection polygon.
        /// </param>
        public static void GetSelPoly(int nPoints, Cad.Vector[] pointArray) {
            // Same size rule as GetScanPoly: the array must hold at least nPoints vectors. Note
            // that the argument order here is count first, then array.
            if( pointArray.Length < nPoints ) {
                Cad.ApiArraySizeError("Cad.GetSelPoly", "pointArray");
            }
            MCad.CadClearErrors();
            int status;
            unsafe {
                // The array stays pinned only while native code fills it with the polygon points.
                fixed( Cad.Vector* p = pointArray ) {
                    status = MCad.CadGetSelPoly(nPoints, p);
                }
            }
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSelPoly");
            }
        }

        /// <summary>
        ///  Gets the number of points in the selection polygon.
        /// </summary>
        public static int GetSelPolyNP() {
            MCad.CadClearErrors();
            int NP = MCad.CadGetSelPolyNP();
            // Zero is the failure value here, unlike the -1 used by most count queries, so a
            // polygon with no points cannot be told apart from a failure.
            if( NP == 0 ) {
                Cad.ApiErrorException("Cad.GetSelPolyNP");
            }
            return NP;
        }

        /// <summary>
        ///  Returns the number of currently open sessions.
        /// </summary>
        public static int GetSessionCount() {
            MCad.CadClearErrors();
            // Zero open sessions is a valid count; only -1 signals failure.
            int sessionCount = MCad.CadGetSessionCount();
            if( sessionCount == -1 ) {
                Cad.ApiErrorException("Cad.GetSessionCount");
            }
            return sessionCount;
        }

        /// <summary>
        ///  Returns the IDs of the open sessions.
        /// </summary>
        ///
        /// <param name="sessionIDArray">
        ///  The array into which the session IDs will be returned.
        /// </param>
        ///
        /// <param name="maxSessionIDs">
        ///  Maximum number of IDs to return; must not exceed the length of <c>sessionIDArray</c>.
        /// </param>
        ///
        /// <returns cref="System.Int32">
        ///  Returns the actual number of sessions in the array.
        /// </returns>
        public static int GetSessionIDs(int[] sessionIDArray, int maxSessionIDs) {
            // The array must hold maxSessionIDs ints, because native code may fill that many
            // slots.
            if( sessionIDArray.Length < maxSessionIDs ) {
                Cad.ApiArraySizeError("Cad.GetSessionIDs", "sessionIDArray");
            }
            MCad.CadClearErrors();
            int n;
            unsafe {
                // The array is pinned while native code writes the session IDs.
                fixed( int* p = sessionIDArray ) {
                    n = MCad.CadGetSessionIDs(p, maxSessionIDs);
                }
            }
            // A result of 0 can also mean there are simply no sessions open, so an exception is
            // raised only if an error was actually recorded. Errors were cleared just before the
            // call, so any recorded error belongs to this call.
            if( n == 0 ) {
                Cad.ApiErrorExceptionIfAny("Cad.GetSessionIDs");
            }
            return n;
        }

        /// <summary>
        ///  Get the name associated with an alias.
        /// </summary>
        ///
        /// <param name="aliasType">
        ///  Type of required alias
        /// </param>
        ///
        /// <param name="nameOfAlias">
        ///  String for query result.
        /// </param>
        public static void GetSetAlias(AliasName aliasType, out string nameOfAlias) {
            StringBuilder name = new StringBuilder(1281);
            MCad.CadClearErrors();
            // The alias type enumeration value is passed to native code unchanged.
            int status = MCad.CadGetSetAliasF(aliasType, name, name.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetAlias");
            }
            nameOfAlias = name.ToString();
        }

        /// <summary>
        ///  Gets the current angle and angle units.
        /// </summary>
        ///
        /// <param name="units">
        ///  Result buffer for obtaining the angle units.
        /// </param>
        public static int GetSetAngle(out string units) {
            // SMALL_BUFSIZE limits the unit name length; it is smaller than the 1281 used for
            // names and paths.
            StringBuilder result = new StringBuilder(SMALL_BUFSIZE);
            MCad.CadClearErrors();
            // The return value is the number of decimal places for angles, with -1 reserved for
            // failure.
            int places = MCad.CadGetSetAngleF(result, result.Capacity);
            if( places == -1 ) {
                Cad.ApiErrorException("Cad.GetSetAngle");
            }
            // The unit text is only meaningful after a successful call, which is why it is read
            // after the check.
            units = result.ToString();
            return places;
        }

        /// <summary>
        ///  Queries the current axes settings.
        /// </summary>
        ///
        /// <param name="axes">
        ///  An Axes struct for obtaining the axes settings.
        /// </param>
        public static void GetSetAxes(out Cad.Axes axes) {
            MCad.CadClearErrors();
            // The axes struct is filled in place by native code; on failure its contents are
            // whatever native code left there.
            int status = MCad.CadGetSetAxes(out axes);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetAxes");
            }
        }

        /// <summary>
        ///  Queries the current axes orientation.
        /// </summary>
        ///
        /// <param name="orient">
        ///  A Vector for axes orientation.
        /// </param>
        public static void GetSetAxesAngle(out Cad.Vector orient) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetAxesAngle(out orient);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetAxesAngle");
            }
        }

        /// <summary>
        ///  Queries the current axes origin position.
        /// </summary>
        ///
        /// <param name="org">
        ///  A Vector for the axes origin coordinates.
        /// </param>
        public static void GetSetAxesOrg(out Cad.Vector org) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetAxesOrg(out org);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetAxesOrg");
            }
        }

        /// <summary>
        ///  Queries the current axes scale.
        /// </summary>
        ///
        /// <param name="axesScale">
        ///  A variable for the axes scale.
        /// </param>
        public static void GetSetAxesScale(out double axesScale) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetAxesScale(out axesScale);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetAxesScale");
            }
        }

        /// <summary>
        ///  Queries whether the current axes are displayed. Returns <b>true</b> if they are, <b>false</b>
        ///  otherwise.
        /// </summary>
        public static bool GetSetAxesShow() {
            MCad.CadClearErrors();
            // -1 is failure; any other non-zero value means the axes are shown.
            int flag = MCad.CadGetSetAxesShow();
            if( flag == -1 ) {
                Cad.ApiErrorException("Cad.GetSetAxesShow");
            }
            return (flag != 0 ? true : false);
        }

        /// <summary>
        ///  Gets the current character style name.
        /// </summary>
        ///
        /// <param name="cstyle">
        ///  Result buffer for obtaining style name.
        /// </param>
        public static void GetSetCharStyle(out string cstyle) {
            StringBuilder result = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetCharStyleF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetCharStyle");
            }
            cstyle = result.ToString();
        }

        /// <summary>
        ///  Gets the current colour.
        /// </summary>
        public static int GetSetColour() {
            MCad.CadClearErrors();
            // The colour number doubles as the status, so -1 can never be a valid colour number.
            int colorNumber = MCad.CadGetSetColour();
            if( colorNumber == -1 ) {
                Cad.ApiErrorException("Cad.GetSetColour");
            }
            return colorNumber;
        }

        /// <summary>
        /// Get the current colour with its index, RGB and alpha components.
        /// </summary>
        /// <param name="colourIndex">
        ///  Colour index.
        /// </param>
        /// <param name="red">
        ///  Red component.
        /// </param>
        /// <param name="green">
        ///  Green component.
        /// </param>
        /// <param name="blue">
        ///  Blue component.
        /// </param>
        /// <param name="alpha">
        ///  Alpha component.
        /// </param>
        public static void GetSetColourEx(out int colourIndex, out int red, out int green, out int blue, out int alpha) {
            MCad.CadClearErrors();
            // All five components come from a single call, so they describe the same colour.
            // Status 0 means none of them can be relied on.
            int status = MCad.CadGetSetColourEx(out colourIndex, out red, out green, out blue, out alpha);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetColourEx");
            }
        }

        /// <summary>
        ///  Gets the current data name.
        /// </summary>
        ///
        /// <param name="project">
        ///  Result buffer for the data name.
        /// </param>
        public static void GetSetData(out string project) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetDataF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetData");
            }
            project = result.ToString();
        }

        /// <summary>
        ///  Gets the name of the current edit linestyle.
        /// </summary>
        ///
        /// <param name="lstyle">
        ///  Result buffer for obtaining linestyle name.
        /// </param>
        public static void GetSetEditLineStyle(out string lstyle) {
            StringBuilder result = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetEditLineStyleF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetEditLineStyle");
            }
            lstyle = result.ToString();
        }

        /// <summary>
        ///  Gets the current edit material.
        /// </summary>
        ///
        /// <param name="material">
        ///  Result buffer for the material name.
        /// </param>
        public static void GetSetEditMaterial(out string material) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetEditMaterialF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetEditMaterial");
            }
            material = result.ToString();
        }

        /// <summary>
        ///  Gets the current edit colour.
        /// </summary>
        ///
        /// <param name="colour">
        ///  Result buffer for the colour.
        /// </param>
        public static void GetSetEditColour(out string colour) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetEditColourF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetEditColour");
            }
            colour = result.ToString();
        }

        /// <summary>
        ///  Gets the name of the object being edited.
        /// </summary>
        ///
        /// <param name="objName">
        ///  Result buffer for obtaining the object name.
        /// </param>
        public static void GetSetEditObj(out string objName) {
            StringBuilder result = new StringBuilder(OBJECT_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetEditObjF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetEditObj");
            }
            objName = result.ToString();
        }

        /// <summary>
        ///  Gets the current style for editing text.
        /// </summary>
        ///
        /// <param name="cstyle">
        ///  Result buffer for obtaining style name.
        /// </param>
        public static void GetSetEditText(out string cstyle) {
            StringBuilder result = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetEditTextF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetEditText");
            }
            cstyle = result.ToString();
        }

        /// <summary>
        ///  Gets the current facet value.
        /// </summary>
        public static int GetSetFacet() {
            MCad.CadClearErrors();
            // -1 is reserved for failure, so it is never a valid facet value.
            int facetValue = MCad.CadGetSetFacet();
            if( facetValue == -1 ) {
                Cad.ApiErrorException("Cad.GetSetFacet");
            }
            return facetValue;
        }

        /// <summary>
        ///  Gets the grid spacing and status.
        /// </summary>
        ///
        /// <param name="xgrid">
        ///  Result buffer for obtaining x-grid spacing.
        /// </param>
        ///
        /// <param name="ygrid">
        ///  Result buffer for obtaining y-grid spacing.
        /// </param>
        public static GridStatus GetSetGrid(out double xgrid, out double ygrid) {
            MCad.CadClearErrors();
            // The return value carries both the grid status and the error flag: -1 is failure, and
            // any other value is cast to GridStatus.
            int status = MCad.CadGetSetGrid(out xgrid, out ygrid);
            if( status == -1 ) {
                Cad.ApiErrorException("Cad.GetSetGrid");
            }
            return (GridStatus)status;
        }

        /// <summary>
        ///  Gets the grid spacing and options.
        /// </summary>
        ///
        /// <param name="xgrid">
        ///  Result buffer for obtaining x-grid spacing.
        /// </param>
        ///
        /// <param name="ygrid">
        ///  Result buffer for obtaining y-grid spacing.
        /// </param>
        ///
        /// <param name="options">
        ///  Buffer for obtaining grid options.
        /// </param>
        public static void GetSetGridEx(out double xgrid, out double ygrid, out string options) {
            StringBuilder result = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            // Unlike GetSetGrid, this call reports failure with 0, and the grid status comes back
            // as text in options.
            int status = MCad.CadGetSetGridExF(out xgrid, out ygrid, result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetGridEx");
            }
            options = result.ToString();
        }

        /// <summary>
        ///  Gets the current justification.
        /// </summary>
        ///
        /// <param name="just">
        ///  Result buffer for the justification name.
        /// </param>
        public static void GetSetJust(out string just) {
            // Justification names must fit in SMALL_BUFSIZE characters.
            StringBuilder result = new StringBuilder(SMALL_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetJustF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetJust");
            }
            just = result.ToString();
        }

        /// <summary>
        ///  Gets the current layer link.
        /// </summary>
        public static int GetSetLayLink() {
            MCad.CadClearErrors();
            int layLink = MCad.CadGetSetLayLink();
            // -1 may be a legitimate "no layer link" answer, so failure is reported only if this
            // call actually recorded an error.
            if( layLink == -1 ) {
                Cad.ApiErrorExceptionIfAny("Cad.GetSetLayLink");
            }
            return layLink;
        }

        /// <summary>
        ///  Returns the name of the current light.
        /// </summary>
        ///
        /// <param name="light">
        ///  Result buffer for the light name.
        /// </param>
        public static void GetSetLight(out string light) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetLightF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetLight");
            }
            light = result.ToString();
        }

        /// <summary>
        ///  Gets the name of the current linestyle.
        /// </summary>
        ///
        /// <param name="lstyle">
        ///  Result buffer for the linestyle name.
        /// </param>
        public static void GetSetLineStyle(out string lstyle) {
            StringBuilder result = new StringBuilder(STYLE_NAME_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetLineStyleF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetLineStyle");
            }
            lstyle = result.ToString();
        }

        /// <summary>
        ///  Returns the name of the current material.
        /// </summary>
        ///
        /// <param name="material">
        ///  Result buffer for the material name.
        /// </param>
        public static void GetSetMaterial(out string material) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetMaterialF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetMaterial");
            }
            material = result.ToString();
        }

        /// <summary>
        ///  Gets the current object link.
        /// </summary>
        public static int GetSetObjLink() {
            MCad.CadClearErrors();
            int objLink = MCad.CadGetSetObjLink();
            // As with the layer link, -1 is treated as a failure only when an error was recorded
            // after the clear above.
            if( objLink == -1 ) {
                Cad.ApiErrorExceptionIfAny("Cad.GetSetObjLink");
            }
            return objLink;
        }

        /// <summary>
        ///  Gets the current units setting.
        /// </summary>
        ///
        /// <param name="units">
        ///  Result buffer for obtaining the distance units.
        /// </param>
        public static int GetSetUnits(out string units) {
            StringBuilder result = new StringBuilder(SMALL_BUFSIZE);
            MCad.CadClearErrors();
            // As with GetSetAngle, the returned number is the decimal places, and -1 is reserved
            // for failure.
            int places = MCad.CadGetSetUnitsF(result, result.Capacity);
            if( places == -1 ) {
                Cad.ApiErrorException("Cad.GetSetUnits");
            }
            units = result.ToString();
            return places;
        }

        /// <summary>
        ///  Gets the current rotation angle of the window.
        /// </summary>
        ///
        /// <param name="wndAngle">
        ///  Result buffer for the window angle.
        /// </param>
        public static void GetSetWndAngle(out double wndAngle) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndAngle(out wndAngle);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndAngle");
            }
        }

        /// <summary>
        ///  Gets the name of the window's default view.
        /// </summary>
        ///
        /// <param name="viewName">
        ///  Result buffer for retrieving default view name.
        /// </param>
        public static void GetSetWndDefaultViewName(out string viewName) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndDefaultViewNameF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndDefaultViewName");
            }

            viewName = result.ToString();
        }

        /// <summary>
        ///  Gets the current window dimension.
        /// </summary>
        public static WndDimension GetSetWndDimension() {
            MCad.CadClearErrors();
            // -1 is failure; other values are cast to WndDimension without checking.
            int dimensions = MCad.CadGetSetWndDimension();
            if( dimensions == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndDimension");
            }
            return (WndDimension)dimensions;
        }

        /// <summary>
        ///  Gets the current window extent.
        /// </summary>
        ///
        /// <param name="xlo">
        ///  Result buffer for view x low coordinate.
        /// </param>
        ///
        /// <param name="ylo">
        ///  Result buffer for view y low coordinate.
        /// </param>
        ///
        /// <param name="xhi">
        ///  Result buffer for view x high coordinate.
        /// </param>
        ///
        /// <param name="yhi">
        ///  Result buffer for view y high coordinate.
        /// </param>
        public static void GetSetWndExtent(out double xlo, out double ylo, out double xhi, out double yhi) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndExtent(out xlo, out ylo, out xhi, out yhi);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndExtent");
            }
        }

        /// <summary>
        ///  Gets the position of the eye of the window.
        /// </summary>
        ///
        /// <param name="eyePos">
        ///  Vector for storing the eye position.
        /// </param>
        public static void GetSetWndEye(out Cad.Vector eyePos) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndEye(out eyePos);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndEye");
            }
        }

        /// <summary>
        ///  Gets the window's handle.
        /// </summary>
        public static int GetSetWndHandle() {
            MCad.CadClearErrors();
            int handle = MCad.CadGetSetWndHandle();
            // A handle of 0 is treated as failure, so 0 is never returned.
            if( handle == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndHandle");
            }
            return handle;
        }

        /// <summary>
        ///  Gets the current hidden line mode.
        /// </summary>
        public static HideMode GetSetWndHide() {
            MCad.CadClearErrors();
            int mode = MCad.CadGetSetWndHide();
            if( mode == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndHide");
            }
            return (HideMode)mode;
        }

        /// <summary>
        ///  Gets the label of the current window.
        /// </summary>
        ///
        /// <param name="wndLabel">
        ///  Result buffer for the window label.
        /// </param>
        public static void GetSetWndLabel(out string wndLabel) {
            // The label buffer uses its own LABEL_BUFSIZE rather than the 1281 used for names.
            StringBuilder result = new StringBuilder(LABEL_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndLabelF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndLabel");
            }
            wndLabel = result.ToString();
        }

        /// <summary>
        ///  Gets the position the window is looking at.
        /// </summary>
        ///
        /// <param name="lookAt">
        ///  Vector for storing the target position.
        /// </param>
        public static void GetSetWndLook(out Cad.Vector lookAt) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndLook(out lookAt);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndLook");
            }
        }

        /// <summary>
        ///  Gets the name of the currently selected window.
        /// </summary>
        ///
        /// <param name="wndName">
        ///  Result buffer for the window name.
        /// </param>
        public static void GetSetWndName(out string wndName) {
            StringBuilder result = new StringBuilder(1281);
            MCad.CadClearErrors();
            // This calls the Cad-level entry point CadGetSetWndNameWF rather than the MCad one
            // used by most wrappers, in the same way as GetPrincipalWndName.
            int status = Cad.CadGetSetWndNameWF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndName");
            }
            wndName = result.ToString();
        }

        /// <summary>
        ///  Query the current state of a specified window paper field.
        /// </summary>
        ///
        /// <param name="arg">
        ///  Paper field to query.
        /// </param>
        ///
        /// <param name="value">
        ///  Result buffer for the value of the paper field.
        /// </param>
        public static void GetSetWndPaper(string arg, out string value) {
            StringBuilder result = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            // The field name in arg is interpreted by native code. The value comes back as text of
            // at most MEDIUM_BUFSIZE characters.
            int status = MCad.CadGetSetWndPaperF(arg, result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndPaper");
            }
            value = result.ToString();
        }

        /// <summary>
        ///  Gets the current position of the window.
        /// </summary>
        ///
        /// <param name="left">
        ///  Left edge of the window.
        /// </param>
        ///
        /// <param name="top">
        ///  Top edge of the window.
        /// </param>
        ///
        /// <param name="right">
        ///  Right edge of the window.
        /// </param>
        ///
        /// <param name="bottom">
        ///  Bottom edge of the window.
        /// </param>
        public static void GetSetWndPos(out int left, out int top, out int right, out int bottom) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSetWndPos(out left, out top, out right, out bottom);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndPos");
            }
        }

        /// <summary>
        ///  Gets the number of stored previous views and the index of the current view.
        /// </summary>
        ///
        /// <param name="nViews">
        ///  Number of stored previous views.
        /// </param>
        ///
        /// <param name="iPrev">
        ///  Index of the current view.
        /// </param>
        public static void GetSetWndPreviousViews(out int nViews, out int iPrev) {
            MCad.CadClearErrors();
            // Both counts come from one call, so iPrev is consistent with nViews at the moment of
            // the query.
            int status = MCad.CadGetSetWndPreviousViews(out nViews, out iPrev);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSetWndPreviousViews");
            }
        }

        /// <summary>
        ///  Gets the current projection mode.
        /// </summary>
        public static WndProjection GetSetWndProjection() {
            MCad.CadClearErrors();
            int projection = MCad.CadGetSetWndProjection();
            if( projection == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndProjection");
            }
            return (WndProjection)projection;
        }

        /// <summary>
        ///  Gets the current display quality of the active window.
        /// </summary>
        public static Quality GetSetWndQuality() {
            MCad.CadClearErrors();
            // The display quality is returned directly in the status, with -1 reserved for
            // failure.
            int status = MCad.CadGetSetWndQuality();
            if( status == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndQuality");
            }
            return (Quality)status;
        }

        /// <summary>
        ///  Gets the show intersections mode.
        /// </summary>
        public static bool GetSetWndShowIntersect() {
            MCad.CadClearErrors();
            int state = MCad.CadGetSetWndShowIntersect();
            if( state == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndShowIntersect");
            }
            return (state != 0 ? true : false);
        }

        /// <summary>
        ///  Gets the SMOOTH/FADE drawing mode.
        /// </summary>
        public static SmoothFade GetSetWndShowSmooth() {
            MCad.CadClearErrors();
            int mode = MCad.CadGetSetWndShowSmooth();
            if( mode == -1 ) {
                Cad.ApiErrorException("Cad.GetSetWndShowSmooth");
            }
            return (SmoothFade)mode;
        }

        /// <summary>
        ///  Gets the data of a snap hit.
        /// </summary>
        ///
        /// <param name="hitNumber">
        ///  Number of the hit to query.
        /// </param>
        ///
        /// <param name="hit">
        ///  Info on the requested hit.
        /// </param>
        public static void GetSnapHit(int hitNumber, out Cad.Hit hit) {
            MCad.CadClearErrors();
            // hitNumber is passed through unchecked; an out-of-range number is reported by native
            // code as status 0.
            int status = MCad.CadGetSnapHit(hitNumber, out hit);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSnapHit");
            }
        }

        /// <summary>
        ///  Gets the snap position.
        /// </summary>
        ///
        /// <param name="pos">
        ///  Coordinates of the snap position.
        /// </param>
        public static void GetSnapPos(out Cad.Vector pos) {
            MCad.CadClearErrors();
            int status = MCad.CadGetSnapPos(out pos);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetSnapPos");
            }
        }

        /// <summary>
        ///  Get the name of the style map file.
        /// </summary>
        ///
        /// <param name="filename">
        ///  String buffer for file path.
        /// </param>
        public static void GetStyleMapName(out string filename) {
            StringBuilder result = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int status = MCad.CadGetStyleMapNameF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetStyleMapName");
            }
            filename = result.ToString();
        }

        /// <summary>
        ///  Get the path of the style directory.
        /// </summary>
        ///
        /// <param name="path">
        ///  Style file path.
        /// </param>
        public static void GetStylePath(out string path) {
            StringBuilder result = new StringBuilder(WIN_MAX_PATH);
            MCad.CadClearErrors();
            int status = MCad.CadGetStylePathF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetStylePath");
            }
            path = result.ToString();
        }

        /// <summary>
        ///  Query the system type and version.
        /// </summary>
        ///
        /// <param name="majVer">
        ///  Major version.
        /// </param>
        ///
        /// <param name="minVer">
        ///  Minor version number.
        /// </param>
        public static Sys GetSystemType(out int majVer, out int minVer) {
            MCad.CadClearErrors();
            int systemType = MCad.CadGetSystemType(out majVer, out minVer);
            // A system type of 0 is passed back as (Sys)0 unless the call recorded an error. In
            // that case majVer and minVer hold whatever native code wrote.
            if( systemType == 0 ) {
                Cad.ApiErrorExceptionIfAny("Cad.GetSystemType");
            }
            return (Sys)systemType;
        }

        /// <summary>
        ///  Gets the title.
        /// </summary>
        ///
        /// <param name="cadTitle">
        ///  Result buffer for the title.
        /// </param>
        public static void GetTitle(out string cadTitle) {
            StringBuilder title = new StringBuilder(MEDIUM_BUFSIZE);
            MCad.CadClearErrors();
            // Titles are limited to MEDIUM_BUFSIZE characters.
            int status = MCad.CadGetTitleF(title, title.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetTitle");
            }
            cadTitle = title.ToString();
        }

        /// <summary>
        ///  Gets the current view nudge mode.
        /// </summary>
        public static ViewNudge GetViewNudgeMode() {
            MCad.CadClearErrors();
            int viewNudgeMode = MCad.CadGetViewNudgeMode();
            if( viewNudgeMode == -1 ) {
                Cad.ApiErrorException("Cad.GetViewNudgeMode");
            }
            return (ViewNudge)viewNudgeMode;
        }

        /// <summary>
        ///  Gets the current paper size of the view.
        /// </summary>
        ///
        /// <param name="width">
        ///  Result buffer for obtaining paper width.
        /// </param>
        ///
        /// <param name="height">
        ///  Result buffer for obtaining paper height.
        /// </param>
        public static void GetViewPaperSize(out double width, out double height) {
            MCad.CadClearErrors();
            int status = MCad.CadGetViewPaperSize(out width, out height);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetViewPaperSize");
            }
        }

        /// <summary>
        ///  Gets the XML definition of the named attribute style.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML attribute string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of the attribute style to get.
        /// </param>
        public static void GetXMLAttrstyle(out string defn, string name) {
            // XML definitions use the largest buffer, LONG_BUFSIZE. A definition longer than that
            // cannot be returned in full.
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            // For these XML queries the buffer and capacity come before the name, which is the
            // reverse of the order of the public parameters.
            int status = MCad.CadGetXMLAttrstyleF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLAttrstyle");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the named character style.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML character style string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of XML character style to get.
        /// </param>
        public static void GetXMLCharstyle(out string defn, string name) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLCharstyleF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLCharstyle");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the current projection.
        /// </summary>
        ///
        /// <param name="xml">
        ///  Buffer for current projection string.
        /// </param>
        public static void GetXMLCurProjection(out string xml) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLCurProjectionF(result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLCurProjection");
            }
            xml = result.ToString();
        }

        /// <summary>
        ///  Gets the XML doctype for an element.
        /// </summary>
        ///
        /// <param name="doctype">
        ///  Buffer for XML doctype.
        /// </param>
        ///
        /// <param name="element">
        ///  Element to get the doctype for.
        /// </param>
        public static void GetXMLDoctype(out string doctype, string element) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            // The element name follows the buffer arguments, in the same order as the style
            // queries.
            int status = MCad.CadGetXMLDoctypeF(result, result.Capacity, element);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLDoctype");
            }
            doctype = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the named light style.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML lightstyle string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of lightstyle to get.
        /// </param>
        public static void GetXMLLightstyle(out string defn, string name) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLLightstyleF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLLightstyle");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the named line style.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML linestyle string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of linestyle to get.
        /// </param>
        public static void GetXMLLinestyle(out string defn, string name) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLLinestyleF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLLinestyle");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the named material style.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML matstyle string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of matstyle to get.
        /// </param>
        public static void GetXMLMatstyle(out string defn, string name) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLMatstyleF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLMatstyle");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the XML definition of the named schema.
        /// </summary>
        ///
        /// <param name="defn">
        ///  Buffer for returned XML schema string.
        /// </param>
        ///
        /// <param name="name">
        ///  Name of schema to get.
        /// </param>
        public static void GetXMLSchema(out string defn, string name) {
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            MCad.CadClearErrors();
            int status = MCad.CadGetXMLSchemaF(result, result.Capacity, name);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetXMLSchema");
            }
            defn = result.ToString();
        }

        /// <summary>
        ///  Gets the zoom area rectangle.
        /// </summary>
        ///
        /// <param name="left">
        ///  Result buffer for left edge of the rectangle.
        /// </param>
        ///
        /// <param name="top">
        ///  Result buffer for top edge of the rectangle.
        /// </param>
        ///
        /// <param name="right">
        ///  Result buffer for right edge of the rectangle.
        /// </param>
        ///
        /// <param name="bottom">
        ///  Result buffer for bottom edge of the rectangle.
        /// </param>
        public static void GetZoomArea(out double left, out double top, out double right, out double bottom) {
            MCad.CadClearErrors();
            int status = MCad.CadGetZoomArea(out left, out top, out right, out bottom);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.GetZoomArea");
            }
        }

        /// <summary>
        ///  Hatches the current selection.
        /// </summary>
        ///
        /// <param name="spacing">
        ///  Spacing between hatch lines.
        /// </param>
        public static void HatchSel(double spacing) {
            MCad.CadClearErrors();
            // spacing is passed unchanged; native code decides which values are accepted, and a
            // rejected value is reported as status 0.
            int status = MCad.CadHatchSel(spacing);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.HatchSel");
            }
        }

        /// <summary>
        ///  Imports a file with the given format options and returns the resulting message.
        /// </summary>
        ///
        /// <param name="fileName">
        ///  Name of file to import.
        /// </param>
        ///
        /// <param name="formatOptions">
        ///  Format options as one string.
        /// </param>
        public static string Import(string fileName, string formatOptions) {
            // Errors are cleared before the buffer is built here; the order makes no difference,
            // since nothing between the clear and the call touches native state.
            MCad.CadClearErrors();
            StringBuilder result = new StringBuilder(LONG_BUFSIZE);
            // This uses the Cad-level CadImportF, and the message text it produces is capped at
            // LONG_BUFSIZE characters.
            int status = Cad.CadImportF(fileName, formatOptions, result, result.Capacity);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.Import");
            }
            // The message is returned only on success; a failed import does not return its partial
            // message text.
            return result.ToString();
        }

        /// <summary>
        ///  Imports a file, confirming with the user as specified.
        /// </summary>
        ///
        /// <param name="fileName">
        ///  Name of file to import.
        /// </param>
        ///
        /// <param name="prompt">
        ///  How to confirm the import.
        /// </param>
        public static void ImportFile(string fileName, ConfirmFileImport prompt) {
            MCad.CadClearErrors();
            // The prompt enumeration value chooses how the import is confirmed and is passed
            // through as is.
            int status = MCad.CadImportFile(fileName, prompt);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.ImportFile");
            }
        }

        /// <summary>
        ///  Imports a thing file.
        /// </summary>
        ///
        /// <param name="fileName">
        ///  Name of file to import.
        /// </param>
        public static void ImportThing(string fileName) {
            MCad.CadClearErrors();
            int status = MCad.CadImportThing(fileName);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.ImportThing");
            }
        }

        /// <summary>
        ///  Sets the state of a button on the information bar.
        /// </summary>
        ///
        /// <param name="button">
        ///  Button to set.
        /// </param>
        ///
        /// <param name="setting">
        ///  <b>true</b> to turn the button on, <b>false</b> to turn it off.
        /// </param>
        public static void InfoBarButton(InfoBar button, bool setting) {
            MCad.CadClearErrors();
            // The bool is passed directly; the conversion to the native representation depends on
            // how CadInfoBarButton is declared.
            int status = MCad.CadInfoBarButton(button, setting);
            if( status == 0 ) {
                Cad.ApiErrorException("Cad.InfoBarButton");
            }
        }
    }
}
