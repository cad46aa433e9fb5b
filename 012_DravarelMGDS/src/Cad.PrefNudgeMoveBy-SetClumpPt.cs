using System;
using System.Runtime.InteropServices;
using System.Text;

namespace Dravarel.MGDS
{
    public partial class Cad
    {
        /// <summary>
        /// Sets nudge movement in <B>HOME</B>/<B>UP</B>/<B>DOWN</B>/<B>LEFT</B>/<B>RIGHT</B>/<B>+/-</B> keys.
        /// </summary>
        /// <param name="move">distance</param>
        /// <param name="shiftMove">shifted distance</param>
        /// <returns>void</returns>
        public static void PrefNudgeMoveBy(
            double move,
            double shiftMove)
        {
            // Errors are cleared before every native call so that a failure reported afterwards
            // belongs to this call and not to an earlier one. Every wrapper in this class follows
            // the same clear, call, check order.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefNudgeMoveBy(
                move,
                shiftMove);
            // A zero return is the application's rejection signal. Any non-zero value counts as
            // success and is discarded.
            if (ret == 0)
            {
                // The label names the public wrapper, so a reported error points at the
                // caller-facing method rather than the native entry point.
                ApiErrorException("Cad.PrefNudgeMoveBy");
            }
        }

        /// <summary>
        /// Sets the nudge movement mode.
        /// </summary>
        /// <param name="mode">the mode</param>
        /// <returns>void</returns>
        public static void PrefNudgeMoveMode(
            NudgeParam mode)
        {
            // Cleared first for the same reason as in every wrapper: only errors raised by this
            // call may reach the check below.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefNudgeMoveMode(
                mode);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefNudgeMoveMode");
            }
        }

        /// <summary>
        /// Sets the nudge movement in percent.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefNudgeMovePercent(
            double move,
            double shiftMove)
        {
            // The two values go through unchanged. No range is enforced here, so the application
            // alone decides what percentages it accepts.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefNudgeMovePercent(
                move,
                shiftMove);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefNudgeMovePercent");
            }
        }

        /// <summary>
        /// Sets the nudge angular distance.
        /// </summary>
        /// <param name="ang">angle</param>
        /// <param name="shiftAng">shifted angle</param>
        /// <returns>void</returns>
        public static void PrefNudgeSwing(
            double ang,
            double shiftAng)
        {
            // The angles are passed through without conversion. Their unit is whatever the
            // application expects.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefNudgeSwing(
                ang,
                shiftAng);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefNudgeSwing");
            }
        }

        /// <summary>
        /// Sets the nudge zoom scale size.
        /// </summary>
        /// <param name="zoom">zoom scale</param>
        /// <param name="shiftZoom">shifted zoom scale</param>
        /// <returns>void</returns>
        public static void PrefNudgeZoom(
            double zoom,
            double shiftZoom)
        {
            // The zoom values are not checked here. A zero or negative scale is left for the
            // application to reject through the zero return.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefNudgeZoom(
                zoom,
                shiftZoom);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefNudgeZoom");
            }
        }

        /// <summary>
        /// Specifies which ObjectAssist applic to use.
        /// </summary>
        /// <param name="applic">IMP/Version4 etc.</param>
        /// <returns>void</returns>
        public static void PrefObjAssistApplic(
            NameAssist applic)
        {
            // The enum value crosses to the native side as is, so a value cast from an undefined
            // integer is not caught here.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefObjAssistApplic(
                applic);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefObjAssistApplic");
            }
        }

        /// <summary>
        /// Specifies an ObjectAssist configuration file.
        /// </summary>
        /// <param name="fileName">name of object assist cfg file</param>
        /// <returns>void</returns>
        public static void PrefObjAssistCfg(
            string fileName)
        {
            // The file name is handed over as given. Whether the file exists is only known through
            // the application's return value.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefObjAssistCfg(
                fileName);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefObjAssistCfg");
            }
        }

        /// <summary>
        /// Specifies whether placing depth 2 components results in a list of primitives being
        /// shown or a list of icons generated.
        /// </summary>
        /// <param name="openAsIcons">true - representation as icons</param>
        /// <returns>void</returns>
        public static void PrefOpenAs(
            bool openAsIcons)
        {
            // The flag chooses between the icon and the primitive-list representation. False
            // selects the list.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefOpenAs(
                openAsIcons);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefOpenAs");
            }
        }

        /// <summary>
        /// Sets the distance between the primitives being scanned when the rectangle select method is used.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefPLOHatchSpacing(
            double spacing)
        {
            // The spacing is passed through without a sign or zero check.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefPLOHatchSpacing(spacing);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefPLOHatchSpacing");
            }
        }

        /// <summary>
        /// Specifies the number of pens that the plotter uses.
        /// </summary>
        /// <param name="nPens">number of pens</param>
        /// <returns>void</returns>
        public static void PrefPLOPens(
            int nPens)
        {
            // The pen count is not range-checked here.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefPLOPens(nPens);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefPLOPens");
            }
        }

        /// <summary>
        /// Specifies the plotter drawing area size.
        /// </summary>
        /// <param name="width">plotter drawing area</param>
        /// <param name="height">plotter drawing area</param>
        /// <returns>void</returns>
        public static void PrefPLOSize(
            double width,
            double height)
        {
            // Width and height go through unvalidated. A rejected size surfaces only as the zero
            // return.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefPLOSize(width, height);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefPLOSize");
            }
        }

        /// <summary>
        /// Specifies the project directory to use.
        /// </summary>
        /// <param name="directory">path to project directory</param>
        /// <returns>void</returns>
        public static void PrefProjectDefault(
            string directory)
        {
            // The directory string is forwarded as given. An invalid path is reported by the
            // application, not detected here.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefProjectDefault(
                directory);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefProjectDefault");
            }
        }

        /// <summary>
        /// Sets the raster cache as a percentage of the available PC memory.
        /// </summary>
        /// <param name="percentage">percentage of available PC memory</param>
        /// <returns>void</returns>
        public static void PrefRasterCache(
            int percentage)
        {
            // The percentage is forwarded without clamping, so values outside 0 to 100 depend on
            // the application's own check.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRasterCache(
                percentage);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRasterCache");
            }
        }

        /// <summary>
        /// Specifies whether System Option 1 is used or not.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefRasterOpt1(
            bool useOpt)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRasterOpt1(useOpt);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRasterOpt1");
            }
        }

        /// <summary>
        /// Specifies whether System Option 2 is used or not.
        /// </summary>
        /// <param name="useOpt">true if used</param>
        /// <returns>void</returns>
        public static void PrefRasterOpt2(
            bool useOpt)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRasterOpt2(useOpt);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRasterOpt2");
            }
        }

        /// <summary>
        /// Deletes a file path variable.
        /// </summary>
        /// <param name="name">name of variable to remove</param>
        /// <returns>void</returns>
        public static void PrefRemoveTemplate(
            string name)
        {
            // Removing a name that the application rejects or does not know is reported through
            // the zero return.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRemoveTemplate(name);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRemoveTemplate");
            }
        }

        /// <summary>
        /// Sets the update policy for how tiles created in render mode are handled when the
        /// display window is refreshed.
        /// </summary>
        /// <param name="conversion">whether to convert to dots when refresh occurs</param>
        /// <returns>void</returns>
        public static void PrefRenderConversion(
            RenderConversion conversion)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRenderConversion(conversion);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRenderConversion");
            }
        }

        /// <summary>
        /// Sets the render image size.
        /// </summary>
        public static void PrefRenderImageSize(
            RenderSize imgSize,
            bool fixAspect,
            int imgW,
            int imgH)
        {
            // All four values go in one call. imgW and imgH are sent even when imgSize or
            // fixAspect may make the application ignore them.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRenderImageSize(
                imgSize,
                fixAspect,
                imgW,
                imgH);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRenderImageSize");
            }
        }

        /// <summary>
        /// Specifies whether the right mouse button produces an <ESC> sequence when clicked.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefRightBtn(
            RightButton rightBtn)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefRightBtn(rightBtn);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefRightBtn");
            }
        }

        /// <summary>
        /// Sets the default selection colour.
        /// </summary>
        /// <param name="colour">colour</param>
        /// <returns>void</returns>
        public static void PrefSelectCol(
            int colour)
        {
            // The colour is an integer whose encoding is defined by the application. It is
            // forwarded unchanged.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefSelectCol(
                colour);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefSelectCol");
            }
        }

        /// <summary>
        /// Specifies a default naming method to use in the Set Name box.
        /// </summary>
        /// <param name="sn_type">ADAPS/Unique/...</param>
        /// <returns>void</returns>
        public static void PrefSetName(
            SetNameType sn_type,
            SetNameFacet sn_value)
        {
            // Type and facet are set together in one call, so they cannot be changed independently
            // through this wrapper.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefSetName(
                sn_type,
                sn_value);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefSetName");
            }
        }

        /// <summary>
        /// Specifies whether primitives detected but not snapped are highlighted when you move the pointer over them.
        /// </summary>
        /// <param name="show">true to highlight</param>
        /// <returns>void</returns>
        public static void PrefShowSnapErrors(
            bool show)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefShowSnapErrors(show);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefShowSnapErrors");
            }
        }

        /// <summary>
        /// Toggles - Text Expressions
        /// </summary>
        public static void PrefShowTextFormulas(
            bool show)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefShowTextFormulas(show);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefShowTextFormulas");
            }
        }

        /// <summary>
        /// Specifies whether zero inch values are shown as 0.0" (true) or 0'-0.0" (false).
        /// </summary>
        /// <returns>void</returns>
        public static void PrefShowZeroInches(
            bool show)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefShowZeroInches(show);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefShowZeroInches");
            }
        }

        /// <summary>
        /// Specifies the snap cycle key.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefSnapCycle(
            SnapCycle key)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefSnapCycle(
                key);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefSnapCycle");
            }
        }

        /// <summary>
        /// Specifies whether only visible primitives are snapped.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefSnapHiddenLine(
            bool respect)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefSnapHiddenLine(
                respect);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefSnapHiddenLine");
            }
        }

        /// <summary>
        /// Specifies snap behaviour.
        /// </summary>
        /// <param name="snapAsWord">snap as a word</param>
        /// <returns>void</returns>
        public static void PrefSnapsAsWords(
            bool snapAsWord)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefSnapsAsWords(
                snapAsWord);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefSnapsAsWords");
            }
        }

        /// <summary>
        /// Specifies whether a Component Info window is held open, displaying the values of
        /// the star attributes for the last component selected.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefStarAttrib(
            bool showStarAttrib)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefStarAttrib(showStarAttrib);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefStarAttrib");
            }
        }

        /// <summary>
        /// Specifies the directory that the file name $MGDSTEMPLATES points to.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefTemplates(
            string directory)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefTemplates(
                directory);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefTemplates");
            }
        }

        /// <summary>
        /// Specifies the text snap direction (LEFT, RIGHT, ABOVE, BELOW).
        /// </summary>
        /// <returns>void</returns>
        public static void PrefTextDir(
            string txtDir)
        {
            // The direction is a free-form string. Only the application decides which words it
            // accepts.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefTextDir(
                txtDir);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefTextDir");
            }
        }

        /// <summary>
        /// Specifies the file name used for the external raster editor.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefTiffEditor(
            string fileName)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefTiffEditor(
                fileName);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefTiffEditor");
            }
        }

        /// <summary>
        /// Specifies whether 2D/3D mode is enabled or not.
        /// </summary>
        /// <param name="setting">true - enable</param>
        /// <returns>void</returns>
        public static void PrefViewC2D3D(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewC2D3D(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewC2D3D");
            }
        }

        /// <summary>
        /// Specifies whether Horizontal 3D mode is enabled or not.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefViewC3dHoriz(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewC3dHoriz(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewC3dHoriz");
            }
        }

        /// <summary>
        /// Specifies whether Vertical 3D mode is enabled or not.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefViewC3dVert(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewC3dVert(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewC3dVert");
            }
        }

        /// <summary>
        /// Specifies whether Change Centre is enabled or not.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefViewCChgCentre(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCChgCentre(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCChgCentre");
            }
        }

        /// <summary>
        /// Toggles view control box between expanded and contracted states.
        /// </summary>
        public static void PrefViewCExpanded(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCExpanded(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCExpanded");
            }
        }

        /// <summary>
        /// Specifies whether Change View is enabled or not.
        /// </summary>
        /// <returns>void</returns>
        public static void PrefViewCNew(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCNew(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCNew");
            }
        }

        /// <summary>
        /// Specifies whether View Control Boxes #1-#6 display on the screen or not.
        /// </summary>
        /// <param name="buttonID">button identifier</param>
        /// <param name="buttonVisib">visibility - hide or show</param>
        /// <returns>void</returns>
        public static void PrefViewControl(
            PrefViewControl buttonID,
            ButtonVis buttonVisib)
        {
            // Button and visibility travel together, so each call affects one view control box.
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewControl(
                buttonID,
                buttonVisib);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewControl");
            }
        }

        /// <summary>
        /// Specifies whether View Control Box is vertical or horizontal.
        /// </summary>
        /// <param name="setting">vertical or horizontal</param>
        /// <returns>void</returns>
        public static void PrefViewCOrient(
            ViewControlOrient setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCOrient(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCOrient");
            }
        }

        /// <summary>
        /// Specifies whether Previous is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCPrevious(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCPrevious(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCPrevious");
            }
        }

        /// <summary>
        /// Specifies whether To Back is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCToBack(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCToBack(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCToBack");
            }
        }

        /// <summary>
        /// Specifies whether Continuous Zoom/Pan is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomBar(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomBar(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomBar");
            }
        }

        /// <summary>
        /// Specifies whether Zoom Extents is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomExtents(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomExtents(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomExtents");
            }
        }

        /// <summary>
        /// Specifies whether Zoom In is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomIn(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomIn(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomIn");
            }
        }

        /// <summary>
        /// Specifies whether Zoom Out is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomOut(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomOut(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomOut");
            }
        }

        /// <summary>
        /// Specifies whether zoom pop-up is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomPopup(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomPopup(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomPopup");
            }
        }

        /// <summary>
        /// Specifies whether Zoom Rectangle is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomRect(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomRect(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomRect");
            }
        }

        /// <summary>
        /// Specifies whether view zoom to selected is enabled or not.
        /// </summary>
        /// <param name="setting">true - enabled</param>
        /// <returns>void</returns>
        public static void PrefViewCZoomSel(
            bool setting)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadPrefViewCZoomSel(setting);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrefViewCZoomSel");
            }
        }

        /// <summary>
        /// Returns the ids of the next primitive found with the primitive scan calls Cad.PrimScan and
        /// prim_scan_area. This function is typically called in a loop after primitive scan to process
        /// a sequence of primitives.
        /// </summary>
        /// <param name="llink">link on layer currently being scanned</param>
        /// <param name="olink">link on object currently being scanned</param>
        /// <param name="plink">link for the primitive found</param>
        /// <param name="copy">copies ids from rather than points map if true, otherwise provides details</param>
        /// <returns>void</returns>
        public static void PrimitiveGet(
            int llink,
            int olink,
            int plink,
            bool copy)
        {
            // The three links identify layer, object and primitive. They are normally the values
            // produced by a preceding scan.
            MCad.CadClearErrors();
            int ret = MCad.CadPrimitiveGet(
                llink, olink, plink, copy);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrimitiveGet");
            }
        }

        /// <summary>
        /// Scans for the next primitive found during the scanning starts with Cad.PrimScan,
        /// Cad.PrimScanArea and Cad.PrimScanPoly. This function is typically called within a
        /// loop to process sequences of primitives.
        /// </summary>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimNext()
        {
            // PrimNext returns true while more primitives remain in the scan started by one of the
            // PrimScan calls.
            MCad.CadClearErrors();
            int ret = MCad.CadPrimNext();
            // For scan calls a zero return is also the normal "nothing (more) found" answer, so it
            // is not treated as a failure by itself.
            if (ret == 0)
            {
                // Only errors the application actually recorded are reported. A plain "no more
                // primitives" leaves the error list empty and the method returns false.
                ApiErrorExceptionIfAny("Cad.PrimNext");
            }
            // The non-zero result is collapsed to a bool, so any richer status value from the
            // native call is lost.
            return (ret != 0);
        }

        /// <summary>
        /// Primitive scan detection at the snap point. A location just manually picked is used as
        /// the point of scanning for components and primitives. Primitives found can be found through
        /// Cad.PrimitiveGet function. This function is typically called before all primitive edit commands.
        /// </summary>
        /// <param name="scanEH">scan handling (FIRST/FOUND/ALL)</param>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimScan(
            string scanEH)
        {
            // Clearing first matters here: an error left over from earlier would otherwise be
            // raised by the "nothing found" path.
            MCad.CadClearErrors();
            int ret = MCad.CadPrimScan(
                scanEH);
            if (ret == 0)
            {
                // A zero return with no recorded error means no primitive was found at the snap
                // point, and false is returned.
                ApiErrorExceptionIfAny("Cad.PrimScan");
            }
            return (ret != 0);
        }

        /// <summary>
        /// Primitive scan detection at the window corners. The corners of the display window given
        /// in the arguments are used as the bounding box for primitive scan.
        /// </summary>
        /// <param name="scanEH">scan handling (THOROUGH/FOUND/ALL)</param>
        /// <param name="left">X-position coordinates</param>
        /// <param name="top">Y-position coordinates</param>
        /// <param name="right">X-position coordinates</param>
        /// <param name="bottom">Y-position coordinates</param>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimScanArea(
            string scanEH,
            double left,
            double top,
            double right,
            double bottom)
        {
            // Clearing first keeps a stale error from turning an empty area scan into a reported
            // failure.
            MCad.CadClearErrors();
            // The corners are passed in left, top, right, bottom order. No check makes left less
            // than right or top differ from bottom.
            int ret = MCad.CadPrimScanArea(
                scanEH,
                left, top,
                right, bottom);
            if (ret == 0)
            {
                // An empty area gives false without an error. Only a recorded error is reported.
                ApiErrorExceptionIfAny("Cad.PrimScanArea");
            }
            return (ret != 0);
        }

        /// <summary>
        /// Primitive scan detection mode set for polygon select within a user defined polygon
        /// (ie. not a snappable object) through the Cad.SelectPoly calls.
        /// </summary>
        /// <param name="scan">ALL/INSIDE/OUTSIDE/LIMIT mode</param>
        /// <param name="scanEH">RUBBER/MATCH/FIRST/FOUND/ALL handling</param>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimScanPoly(
            ScanPoly scan,
            string scanEH)
        {
            // Clearing first so that the "no match" result is told apart from a real failure.
            MCad.CadClearErrors();
            int ret = MCad.CadPrimScanPoly(
                scan,
                scanEH);
            if (ret == 0)
            {
                // No primitive inside, outside or crossing the polygon yields false. Only a
                // recorded error is reported.
                ApiErrorExceptionIfAny("Cad.PrimScanPoly");
            }
            return (ret != 0);
        }

        /// <summary>
        /// Primitive scan detection mode set for polygon select within the last snapped
        /// primitives (ie. this polygon select is limited to primitives, not the primitive
        /// scanning object like the Cad.SelectPoly calls).
        /// </summary>
        /// <param name="scan">ALL/INSIDE/OUTSIDE/LIMIT mode</param>
        /// <param name="scanEH">RUBBER/MATCH/FIRST/FOUND/ALL handling</param>
        /// <param name="llink">link on layer</param>
        /// <param name="olink">link on object</param>
        /// <param name="plink">link for the primitive</param>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimScanPrimPoly(
            ScanPoly scan,
            string scanEH,
            int llink,
            int olink,
            int plink)
        {
            // Clearing first so that only errors from this polygon scan are seen.
            MCad.CadClearErrors();
            int ret = MCad.CadPrimScanPrimPoly(
                scan,
                scanEH,
                llink, olink, plink);
            if (ret == 0)
            {
                // As with the other scans, zero alone means nothing was found, and an error is
                // raised only if one was recorded.
                ApiErrorExceptionIfAny("Cad.PrimScanPrimPoly");
            }
            return (ret != 0);
        }

        /// <summary>
        /// Primitive scan detection in an XYZ volume. The arguments gives the bounding volume
        /// corners in global coordinates.
        /// </summary>
        /// <param name="pt1">bottom corners</param>
        /// <param name="pt2">top corners</param>
        /// <returns>true if a primitive was found</returns>
        public static bool PrimScanVolume(
            Snap typeCode,
            Cad.Vector pt1,
            Cad.Vector pt2)
        {
            // Clearing first so that only errors from this volume scan are seen.
            MCad.CadClearErrors();
            // pt1 and pt2 are this method's own parameters, so reassignment through ref by the
            // native side never reaches the caller's variables.
            int ret = MCad.CadPrimScanVolume(
                typeCode,
                ref pt1, ref pt2);
            if (ret == 0)
            {
                // An empty volume gives false. Only a recorded error is reported.
                ApiErrorExceptionIfAny("Cad.PrimScanVolume");
            }
            return (ret != 0);
        }

        /// <summary>
        /// Specifies the name of the window to synchronise with when using
        /// multiple display window synchronisation.
        /// </summary>
        /// <param name="windowName">title window name</param>
        /// <returns>void</returns>
        public static void PrincipalWndName(
            string windowName)
        {
            MCad.CadClearErrors();
            // This entry point is called on the class itself rather than through MCad, unlike the
            // other wrappers here.
            int ret = CadPrincipalWndNameW(windowName);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrincipalWndName");
            }
        }

        /// <summary>
        /// Programs an upsize window depending of the printing option.
        /// </summary>
        /// <param name="printOption">printer orientation</param>
        /// <remarks>value - landscape/portrait</remarks>
        public static void PrinterSetup(
            string printOption,
            string value)
        {
            MCad.CadClearErrors();
            // Both option and value are free-form strings interpreted only by the application.
            int ret = MCad.CadPrinterSetup(
                printOption, value);
            if (ret == 0)
            {
                ApiErrorException("Cad.PrinterSetup");
            }
        }

        /// <summary>
        /// Puts an informative comment in the CAD command window, which has
        /// no effect on the CAD.
        /// </summary>
        /// <param name="promptStr">comment to be logged in the command window</param>
        /// <returns>void</returns>
        public static void Prompt(
            string promptStr)
        {
            MCad.CadClearErrors();
            // The text is only logged in the command window. A zero return still means the
            // application refused it.
            int ret = MCad.CadPrompt(promptStr);
            if (ret == 0)
            {
                ApiErrorException("Cad.Prompt");
            }
        }

        /// <summary>
        /// Converts triangular faces of the currently selected icons back to quadrilaterals.
        /// </summary>
        public static void QuadFaces()
        {
            MCad.CadClearErrors();
            // This acts on the current icon selection, so selection must be set up first.
            int ret = MCad.CadQuadFaces();
            if (ret == 0)
            {
                ApiErrorException("Cad.QuadFaces");
            }
        }

        /// <summary>
        /// Recalls the last view specified with a save view call.
        /// </summary>
        /// <returns>void</returns>
        public static void RecallView()
        {
            MCad.CadClearErrors();
            // This restores whatever the last SaveView stored. Calling it before any SaveView
            // depends on the application's own handling.
            int ret = MCad.CadRecallView();
            if (ret == 0)
            {
                ApiErrorException("Cad.RecallView");
            }
        }

        /// <summary>
        /// Re-applies the last ’undo’ operation.
        /// </summary>
        /// <returns>void</returns>
        public static void Redo()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRedo();
            if (ret == 0)
            {
                ApiErrorException("Cad.Redo");
            }
        }

        /// <summary>
        /// Writes all the instance definitions back to the data base.
        /// </summary>
        /// <returns>void</returns>
        public static void RefreshInstances()
        {
            MCad.CadClearErrors();
            // This writes to the database. A failure is reported after the application may already
            // have written part of the data.
            int ret = MCad.CadRefreshInstances();
            if (ret == 0)
            {
                ApiErrorException("Cad.RefreshInstances");
            }
        }

        /// <summary>
        /// Regenerates all the instances in the drawing to reflect the
        /// current text expression values or regenerate text following a change
        /// in the text parameters.
        /// </summary>
        /// <returns>void</returns>
        public static void RegenText()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRegenText();
            if (ret == 0)
            {
                ApiErrorException("Cad.RegenText");
            }
        }

        /// <summary>
        /// Removes all holes from currently selected 3D solid shapes.
        /// </summary>
        /// <returns>void</returns>
        public static void RemoveHoles()
        {
            MCad.CadClearErrors();
            // This acts only on the current selection of 3D solid shapes.
            int ret = MCad.CadRemoveHoles();
            if (ret == 0)
            {
                ApiErrorException("Cad.RemoveHoles");
            }
        }

        /// <summary>
        /// Removes the specified command from all menus.
        /// </summary>
        /// <param name="menuName">name of command</param>
        /// <returns>void</returns>
        public static void RemoveMenuCommand(
            string menuName)
        {
            MCad.CadClearErrors();
            // The name must match the command name as the application knows it.
            int ret = MCad.CadRemoveMenuCommand(menuName);
            if (ret == 0)
            {
                ApiErrorException("Cad.RemoveMenuCommand");
            }
        }

        /// <summary>
        /// Specifies the file image size.
        /// </summary>
        /// <param name="imageWidth">width</param>
        /// <param name="imageHeight">height</param>
        /// <returns>void</returns>
        public static void RenderFileSize(
            int imageWidth,
            int imageHeight)
        {
            MCad.CadClearErrors();
            // The sizes are not checked for zero or negative values here.
            int ret = MCad.CadRenderFileSize(
                imageWidth,
                imageHeight);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderFileSize");
            }
        }

        /// <summary>
        /// Specifies the file orientation.
        /// </summary>
        /// <param name="orient">orientation of the image being rendered (portrait/landscape)</param>
        /// <returns>void</returns>
        public static void RenderOrientation(
            RenderOrient orient)
        {
            MCad.CadClearErrors();
            // The orientation applies to later render output, not to an image already produced.
            int ret = MCad.CadRenderOrientation(orient);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderOrientation");
            }
        }

        /// <summary>
        /// Specifies the render quality.
        /// </summary>
        /// <param name="quality">rendering quality</param>
        /// <returns>void</returns>
        public static void RenderQuality(
            RenderQuality quality)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRenderQuality(quality);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderQuality");
            }
        }

        /// <summary>
        /// Regenerates the rendered image.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderRefresh()
        {
            // This regenerates from the current settings, so setting changes should be applied
            // before calling it.
            MCad.CadClearErrors();
            int ret = MCad.CadRenderRefresh();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderRefresh");
            }
        }

        /// <summary>
        /// Cause a rendering run to generate an image, based on all of the rendering settings File Image
        /// Size, Quality, and Orientation selection.
        /// </summary>
        /// <param name="filename">file to process for generated image</param>
        /// <param name="width">width in pixels of image</param>
        /// <param name="height">height in pixels of image</param>
        /// <param name="depth">image depth in bits</param>
        /// <returns>void</returns>
        public static void RenderToFile(
            string filename,
            int width,
            int height,
            int depth)
        {
            MCad.CadClearErrors();
            // The width, height and depth given here are forwarded together with the file name.
            // Their accepted ranges are decided by the application.
            int ret = MCad.CadRenderToFile(
                filename,
                width, height, depth);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderToFile");
            }
        }

        /// <summary>
        /// Calls all of the following rendering functions that update geometry, view, environment and lighting.
        /// Only the functions that correspond to parameter changes takes effect.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderUpdateAll()
        {
            MCad.CadClearErrors();
            // This runs the individual update steps, and only steps whose parameters changed take
            // effect.
            int ret = MCad.CadRenderUpdateAll();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderUpdateAll");
            }
        }

        /// <summary>
        /// Updates the environment settings shown as highlighted buttons on the Rendering Environment
        /// panel from the database.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderUpdateEnv()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRenderUpdateEnv();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderUpdateEnv");
            }
        }

        /// <summary>
        /// Updates the geometry settings: Colour, Transparency and Surface Type from the database.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderUpdateGeometry()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRenderUpdateGeometry();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderUpdateGeometry");
            }
        }

        /// <summary>
        /// Updates the lighting settings for Position, Intensity and Color from the database.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderUpdateLights()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRenderUpdateLights();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderUpdateLights");
            }
        }

        /// <summary>
        /// Updates the viewpoint and distance settings from the database and also actual viewing geometry
        /// to be used in rendering.
        /// </summary>
        /// <returns>void</returns>
        public static void RenderUpdateView()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRenderUpdateView();
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderUpdateView");
            }
        }

        /// <summary>
        /// Writes a render window image to file in the specified format.
        /// </summary>
        /// <param name="filename">file name</param>
        /// <param name="depth">File image depth in bits</param>
        /// <returns>void</returns>
        public static void RenderViewSave(
            string filename,
            int depth)
        {
            MCad.CadClearErrors();
            // Depth is in bits and is forwarded without checking.
            int ret = MCad.CadRenderViewSave(
                filename,
                depth);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenderViewSave");
            }
        }

        /// <summary>
        /// Opens a dialog box to rename the selected objects using object name and joint name data.
        /// </summary>
        /// <param name="objName">name of component</param>
        /// <returns>void</returns>
        public static void RenSelection(
            string objName)
        {
            MCad.CadClearErrors();
            // This opens a dialog in the application, so the call may wait on user input.
            int ret = MCad.CadRenSelection(objName);
            if (ret == 0)
            {
                ApiErrorException("Cad.RenSelection");
            }
        }

        /// <summary>
        /// Resets the selected aliases in the model to look like the MEALS character emulation created a CAD graphic.
        /// </summary>
        /// <param name="aliasType">layer/object/primitive</param>
        public static void ResetAlias(
            AliasName aliasType)
        {
            MCad.CadClearErrors();
            // This affects aliases of the chosen kind on the current selection.
            int ret = MCad.CadResetAlias(aliasType);
            if (ret == 0)
            {
                ApiErrorException("Cad.ResetAlias");
            }
        }

        /// <summary>
        /// Restores last layer viewing styles.
        /// </summary>
        /// <returns>void</returns>
        public static void ResetLayer()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadResetLayer();
            if (ret == 0)
            {
                ApiErrorException("Cad.ResetLayer");
            }
        }

        /// <summary>
        /// Restores last object viewing styles.
        /// </summary>
        /// <returns>void</returns>
        public static void ResetObject()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadResetObject();
            if (ret == 0)
            {
                ApiErrorException("Cad.ResetObject");
            }
        }

        /// <summary>
        /// Restores last primitive viewing styles.
        /// </summary>
        /// <returns>void</returns>
        public static void ResetPrim()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadResetPrim();
            if (ret == 0)
            {
                ApiErrorException("Cad.ResetPrim");
            }
        }

        /// <summary>
        /// Resets the last menu command. No arguments.
        /// </summary>
        /// <returns>void</returns>
        public static void RestoreMenuState()
        {
            MCad.CadClearErrors();
            // This restores the last menu command state. It takes no input.
            int ret = MCad.CadRestoreMenuState();
            if (ret == 0)
            {
                ApiErrorException("Cad.RestoreMenuState");
            }
        }

        /// <summary>
        /// Reverses the positions of the origin and end point of the selected lines. No arguments.
        /// </summary>
        /// <returns>void</returns>
        public static void ReverseSel()
        {
            MCad.CadClearErrors();
            // This acts only on the currently selected lines.
            int ret = MCad.CadReverseSel();
            if (ret == 0)
            {
                ApiErrorException("Cad.ReverseSel");
            }
        }

        /// <summary>
        /// Revolves a draft curve, 2D polyline shape or face of a 3D solid shape from a start
        /// angle to a finish angle (default 360 degrees) around a pivot point and perpendicular to the plane
        /// of the object being revolved, creating a 3D solid shape.
        /// </summary>
        /// <returns>void</returns>
        public static void RevolveSel()
        {
            MCad.CadClearErrors();
            // This uses the application's default angles. RevolveSelAngle takes explicit ones.
            int ret = MCad.CadRevolveSel();
            if (ret == 0)
            {
                ApiErrorException("Cad.RevolveSel");
            }
        }

        /// <summary>
        /// Revolves a draft curve, 2D polyline shape or face of a 3D solid shape from a start
        /// angle to a finish angle (default 360 degrees) around a pivot point and perpendicular to the plane
        /// of the object being revolved, creating a 3D solid shape.
        /// </summary>
        /// <param name="startAngle">starting angle</param>
        /// <param name="endAngle">end angle</param>
        /// <returns>void</returns>
        public static void RevolveSelAngle(
            double startAngle,
            double endAngle)
        {
            MCad.CadClearErrors();
            // Start and end are forwarded as given. No ordering between them is enforced here.
            int ret = MCad.CadRevolveSelAngle(
                startAngle,
                endAngle);
            if (ret == 0)
            {
                ApiErrorException("Cad.RevolveSelAngle");
            }
        }

        /// <summary>
        /// Revolves the selection about a position through an angle.
        /// </summary>
        public static void RevolveSelPos(
            Cad.Vector pos,
            double angle)
        {
            MCad.CadClearErrors();
            // pos is a local copy, so reassignment through ref does not reach the caller.
            int ret = MCad.CadRevolveSelPos(
                ref pos,
                angle);
            if (ret == 0)
            {
                ApiErrorException("Cad.RevolveSelPos");
            }
        }

        /// <summary>
        /// Performs rubber band arc.
        /// </summary>
        /// <param name="argPos">position of snapped point</param>
        /// <param name="snap">snap type string</param>
        /// <param name="prompt">prompt string</param>
        /// <param name="snapType">Whether snapping is allowed</param>
        /// <param name="startPt">rubber band start point</param>
        /// <param name="arcMode">what points are used to define the arc</param>
        /// <param name="extraPt">extra point</param>
        /// <param name="bulge">bulge value</param>
        /// <returns>how operator finished</returns>
        public static Snapped RubberBandArc(
            out Cad.Vector argPos,
            ref string snap,
            string prompt,
            Snap snapType,
            Cad.Vector startPt,
            RBandArc arcMode,
            Cad.Vector extraPt,
            double bulge)
        {
            // The buffer starts with the caller's snap text and has room for TINY_BUFSIZE
            // characters. If snap is longer, the builder grows to hold it, and the larger capacity
            // is what gets passed on.
            StringBuilder snap_sb = new StringBuilder(snap, TINY_BUFSIZE);
            MCad.CadClearErrors();
            // snap_sb.Capacity is passed as the buffer size so that the native side knows how many
            // characters it may write back into snap_sb.
            int ret = MCad.CadRubberBandArcF(
                out argPos,
                snap_sb, snap_sb.Capacity,
                prompt,
                snapType,
                ref startPt,
                arcMode,
                ref extraPt,
                bulge);
            // Zero is both the rejection signal and the value the Snapped cast would see, so a
            // rejected call is reported before any result is returned.
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandArc");
            }
            // snap is overwritten with whatever the application left in the buffer, which may
            // differ from the text passed in.
            snap = snap_sb.ToString();
            // The raw return code is cast straight to Snapped. A code outside its defined values
            // still converts without error.
            return (Snapped)ret;
        }

        /// <summary>
        /// Performs rubber band circle. argpos indicates where pointer was last snapped to.
        /// </summary>
        /// <param name="argPos">position of snapped point</param>
        /// <param name="snap">snap type string</param>
        /// <param name="prompt">prompt string</param>
        /// <param name="snapType">Whether snapping is allowed</param>
        /// <param name="centre">centre of rubber band circle in global coordinates</param>
        /// <returns>how operator finished</returns>
        public static Snapped RubberBandCircle(
            out Cad.Vector argPos,
            ref string snap,
            string prompt,
            Snap snapType,
            Cad.Vector centre)
        {
            // This is seeded from snap with TINY_BUFSIZE capacity, as in RubberBandArc. The
            // capacity is also the size reported to the native call.
            StringBuilder snap_sb = new StringBuilder(snap, TINY_BUFSIZE);
            MCad.CadClearErrors();
            // argPos is always assigned because it is an out parameter, even when the call is
            // rejected.
            int ret = MCad.CadRubberBandCircleF(
                out argPos,
                snap_sb, snap_sb.Capacity,
                prompt,
                snapType,
                ref centre);
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandCircle");
            }
            // The caller's snap string is replaced with the text returned in the buffer.
            snap = snap_sb.ToString();
            // The return code is cast unchecked to Snapped.
            return (Snapped)ret;
        }

        /// <summary>
        /// performs Rubber band line. argpos indicates where pointer was last snapped to.
        /// </summary>
        /// <param name="argPos">position of snapped point</param>
        /// <param name="snap">snap type string</param>
        /// <param name="prompt">prompt string</param>
        /// <param name="snapType">Whether snapping is allowed</param>
        /// <param name="startPt">start point of rubber band line in global coordinates</param>
        /// <param name="lineOptions">ALIGNED/FOUND/DIMENSION options</param>
        /// <returns>how operator finished.</returns>
        public static Snapped RubberBandLine(
            out Cad.Vector argPos,
            ref string snap,
            string prompt,
            Snap snapType,
            Cad.Vector startPt,
            string lineOptions)
        {
            // Same buffer scheme as the other rubber-band calls: seeded from snap, with its
            // capacity passed along.
            StringBuilder snap_sb = new StringBuilder(snap, TINY_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadRubberBandLineF(
                out argPos,
                snap_sb, snap_sb.Capacity,
                prompt,
                snapType,
                ref startPt,
                lineOptions);
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandLine");
            }
            // snap receives the buffer contents written back by the application.
            snap = snap_sb.ToString();
            // The return code is cast unchecked to Snapped.
            return (Snapped)ret;
        }

        /// <summary>
        /// Performs rubber band NPointPolyline function.
        /// </summary>
        /// <param name="nPoints">maximum number of points</param>
        /// <param name="startPtGiven">start point was passed in</param>
        /// <param name="startPt">start point of rubber band in global coordinates</param>
        /// <returns>how operator finished</returns>
        public static FenceStatus RubberBandNP(
            int nPoints,
            bool startPtGiven,
            Cad.Vector startPt)
        {
            MCad.CadClearErrors();
            // startPt is sent even when startPtGiven is false. The flag tells the application
            // whether to use it.
            int ret = MCad.CadRubberBandNP(
                nPoints,
                startPtGiven,
                ref startPt);
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandNP");
            }
            // The return code is cast unchecked to FenceStatus, so undefined codes pass through as
            // numeric enum values.
            return (FenceStatus)ret;
        }

        /// <summary>
        /// rubber band rectangular fence
        /// </summary>
        /// <returns>how operator finished</returns>
        public static FenceStatus RubberBandRect()
        {
            MCad.CadClearErrors();
            // This is an interactive fence with no inputs. The result comes only from the return
            // code.
            int ret = MCad.CadRubberBandRect();
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandRect");
            }
            // The return code is cast unchecked to FenceStatus.
            return (FenceStatus)ret;
        }

        /// <summary>
        /// Performs rubber band rectangle.
        /// </summary>
        /// <param name="argPos">position of snapped point</param>
        /// <param name="snap">snap type string</param>
        /// <param name="prompt">prompt string</param>
        /// <param name="snapType">Whether snapping is allowed</param>
        /// <param name="startPt">rubber band start point</param>
        /// <param name="rectOptions">NORMAL/GRID/GROUND options</param>
        /// <returns>how operator finished</returns>
        public static Snapped RubberBandRectangle(
            out Cad.Vector argPos,
            ref string snap,
            string prompt,
            Snap snapType,
            Cad.Vector startPt,
            string rectOptions)
        {
            // Same buffer scheme as the other rubber-band calls: seeded from snap, with its
            // capacity passed along.
            StringBuilder snap_sb = new StringBuilder(snap, TINY_BUFSIZE);
            MCad.CadClearErrors();
            int ret = MCad.CadRubberBandRectangleF(
                out argPos,
                snap_sb, snap_sb.Capacity,
                prompt,
                snapType,
                ref startPt,
                rectOptions);
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberBandRectangle");
            }
            // snap is replaced with the text the application wrote back.
            snap = snap_sb.ToString();
            // The return code is cast unchecked to Snapped.
            return (Snapped)ret;
        }

        /// <summary>
        /// rubber band fence
        /// </summary>
        /// <returns>how operator finished</returns>
        public static FenceStatus RubberFence()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadRubberFence();
            if (ret == 0)
            {
                ApiErrorException("Cad.RubberFence");
            }
            // The return code is cast unchecked to FenceStatus.
            return (FenceStatus)ret;
        }

        /// <summary>
        /// Saves the current drawing.
        /// </summary>
        /// <param name="fileName">file name to save as</param>
        /// <returns>void</returns>
        public static void SaveAs(
            string fileName)
        {
            MCad.CadClearErrors();
            // The file name is forwarded as given. Overwrite behaviour is decided by the
            // application.
            int ret = MCad.CadSaveAs(fileName);
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveAs");
            }
        }

        /// <summary>
        /// Writes a bitmap image of the graphics data displayed to the named file and image size specified.
        /// </summary>
        /// <param name="fileName">file name to save as</param>
        /// <param name="width">width of file image</param>
        /// <param name="height">height of file image</param>
        /// <returns>void</returns>
        public static void SaveAsBmp(
            string fileName,
            int width,
            int height)
        {
            MCad.CadClearErrors();
            // Width and height set the output image size independently of the window size.
            int ret = MCad.CadSaveAsBmp(
                fileName,
                width, height);
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveAsBmp");
            }
        }

        /// <summary>
        /// <para warning="The Cad.RenderToFile() function is the preferred method for generating image files">
        /// Writes an ePix image of the graphics data displayed to the named file and image size specified.
        /// </para>
        /// </summary>
        /// <param name="fileName">file name to save as</param>
        /// <param name="width">width of file image</param>
        /// <param name="height">height of file image</param>
        /// <returns>void</returns>
        [Obsolete("use Cad.RenderToFile()")]
        public static void SaveAsEpix(
            string fileName,
            int width,
            int height)
        {
            MCad.CadClearErrors();
            // Kept callable despite the Obsolete attribute, so existing callers only get a
            // compiler warning.
            int ret = MCad.CadSaveAsEpix(
                fileName,
                width, height);
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveAsEpix");
            }
        }

        /// <summary>
        /// Writes graphics data for components shown in the 3D VRML95 (.wrl) format.
        /// </summary>
        /// <param name="fileName">file name to save as</param>
        /// <param name="selectionOnlyFlag">true - selection only</param>
        /// <returns>void</returns>
        public static void SaveAsWRL(
            string fileName,
            bool selectionOnlyFlag)
        {
            MCad.CadClearErrors();
            // With the flag set, only the current selection is written.
            int ret = MCad.CadSaveAsWRL(
                fileName,
                selectionOnlyFlag);
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveAsWRL");
            }
        }

        /// <summary>
        /// Specifies the layer (set appropriate selection beforehand) which should be saved to the file.
        /// </summary>
        /// <param name="llink">layer of the file to be saved</param>
        /// <returns>void</returns>
        public static void SaveLayer(
            int llink)
        {
            MCad.CadClearErrors();
            // The wanted selection must already be set, since only the layer link is passed here.
            int ret = MCad.CadSaveLayer(llink);
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveLayer");
            }
        }

        /// <summary>
        /// Saves the current settings for the CAD module to the CAD preferences file $MGDSPREF.
        /// </summary>
        /// <returns>void</returns>
        public static void SavePreferences()
        {
            MCad.CadClearErrors();
            // This writes the current settings to the preferences file, so values set by the Pref
            // calls persist only after this.
            int ret = MCad.CadSavePreferences();
            if (ret == 0)
            {
                ApiErrorException("Cad.SavePreferences");
            }
        }

        /// <summary>
        /// Saves the settings of layers to file.
        /// </summary>
        /// <returns>void</returns>
        public static void SaveSetWndLayers()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSaveSetWndLayers();
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveSetWndLayers");
            }
        }

        /// <summary>
        /// Writes all the component definitions to file which are in the display window.
        /// </summary>
        /// <returns>void</returns>
        public static void SaveSetWndOnly()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSaveSetWndOnly();
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveSetWndOnly");
            }
        }

        /// <summary>
        /// Remembers the current view to be recalled through the Cad.RecallView call.
        /// No arguments.
        /// </summary>
        /// <returns>void</returns>
        public static void SaveView()
        {
            MCad.CadClearErrors();
            // Only one view is remembered, so each call replaces the one RecallView would restore.
            int ret = MCad.CadSaveView();
            if (ret == 0)
            {
                ApiErrorException("Cad.SaveView");
            }
        }

        /// <summary>
        /// Removes and restores all the symbols to which this function has been applied.
        /// </summary>
        /// <param name="selectOption">NORMAL(center to center)/SPACE(gap)</param>
        /// <returns>void</returns>
        public static void Schedule(
            Schedule selectOption)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSchedule(selectOption);
            if (ret == 0)
            {
                ApiErrorException("Cad.Schedule");
            }
        }

        /// <summary>
        /// Sets the component whose origin is nearest to the input point.
        /// </summary>
        /// <returns>void</returns>
        public static void SelectAdd()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSelectAdd();
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectAdd");
            }
        }

        /// <summary>
        /// Selects all components in the visible display area.
        /// </summary>
        /// <returns>void</returns>
        public static void SelectAll()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSelectAll();
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectAll");
            }
        }

        /// <summary>
        /// Returns with a list of ‘name’ and ‘fileThickness’ of the tags currently selected.
        /// </summary>
        /// <param name="copy">returns components rather than primitives</param>
        /// <returns>void</returns>
        public static void SelectionGet(
            bool copy)
        {
            MCad.CadClearErrors();
            // The flag chooses components over primitives in the returned list.
            int ret = MCad.CadSelectionGet(copy);
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectionGet");
            }
        }

        /// <summary>
        /// Selects that component on the layer which currently has initial snap. The snap point
        /// should be manually picked beforehand.
        /// </summary>
        /// <returns>void</returns>
        public static void SelectObject()
        {
            MCad.CadClearErrors();
            // This depends on a snap point picked beforehand. Without one, the application's zero
            // return is reported.
            int ret = MCad.CadSelectObject();
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectObject");
            }
        }

        /// <summary>
        /// Uses a polygon to select the primitives that lie inside or outside the polygon. The
        /// function is useful for graphical selection within a user defined polygon.
        /// </summary>
        /// <param name="selMode">ALL/FIRST/NEXT/LIMIT/OUTSIDE</param>
        /// <returns>void</returns>
        public static void SelectPoly(
            SelectionPoly selMode)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSelectPoly(selMode);
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectPoly");
            }
        }

        /// <summary>
        /// Selects the input primitive found during the scanning that is triggered by primitive
        /// scan commands such as Cad.PrimScan, just as with the input of the edit command
        /// primedit. There may be more than one primitive selected if they lie within the bounds of the pointer.
        /// </summary>
        /// <returns>void</returns>
        public static void SelectPrim()
        {
            MCad.CadClearErrors();
            // This acts on the result of a preceding primitive scan.
            int ret = MCad.CadSelectPrim();
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectPrim");
            }
        }

        /// <summary>
        /// Uses a polygon to select primitives that lie inside/outside or intersect the polygon.
        /// The function is useful to select the parts of the graphical object selection that has been
        /// implicitly picked through the edit command primedit.
        /// </summary>
        /// <param name="selMode">ALL/INSIDE/OUTSIDE/LIMIT</param>
        /// <param name="llink">link on layer</param>
        /// <param name="olink">link on object</param>
        /// <param name="plink">link for the primitive</param>
        /// <returns>void</returns>
        public static void SelectPrimPoly(
            SelectionPoly selMode,
            int llink,
            int olink,
            int plink)
        {
            MCad.CadClearErrors();
            // The links name the primitive whose polygon limits the selection. They are normally
            // taken from a prior scan.
            int ret = MCad.CadSelectPrimPoly(
                selMode,
                llink, olink, plink);
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectPrimPoly");
            }
        }

        /// <summary>
        /// Removes objects from the selection set that have been or are about to be selected.
        /// </summary>
        /// <returns>void</returns>
        public static void SelectRemove()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSelectRemove();
            if (ret == 0)
            {
                ApiErrorException("Cad.SelectRemove");
            }
        }

        /// <summary>
        /// Moves the selected objects in the display window to the back.
        /// </summary>
        /// <returns>void</returns>
        public static void SendToBack()
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSendToBack();
            if (ret == 0)
            {
                ApiErrorException("Cad.SendToBack");
            }
        }

        /// <summary>
        /// Specifies a name for aliases on focus, primitive, object or layer.
        /// </summary>
        /// <param name="aliasType">PRIMITIVE/OBJECT/LAYER/WINDOW/ROBOT</param>
        /// <param name="nameOfAlias">name of alias</param>
        /// <returns>void</returns>
        public static void SetAlias(
            AliasName aliasType,
            string nameOfAlias)
        {
            MCad.CadClearErrors();
            // Type and name are set together. The name is not checked here.
            int ret = MCad.CadSetAlias(
                aliasType,
                nameOfAlias);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAlias");
            }
        }

        /// <summary>
        /// Specifies the default angle units to be used by the system.
        /// </summary>
        /// <param name="units">DEGREES</param>
        /// <param name="dp">number of decimal points</param>
        /// <returns>void</returns>
        public static void SetAngle(
            string units,
            int dp)
        {
            MCad.CadClearErrors();
            // The decimal-place count is not range-checked here.
            int ret = MCad.CadSetAngle(units, dp);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAngle");
            }
        }

        /// <summary>
        /// Specifies new axes transformation.
        /// </summary>
        /// <param name="axes">matrix</param>
        /// <param name="wrt">WORLD or LOCAL transform</param>
        /// <returns>void</returns>
        public static void SetAxes(
            ref Cad.Axes axes,
            AxesRelative wrt)
        {
            MCad.CadClearErrors();
            // axes is the caller's own variable passed by ref, so any change the native side makes
            // to it is visible to the caller.
            int ret = MCad.CadSetAxes(
                ref axes,
                wrt);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAxes");
            }
        }

        /// <summary>
        /// Specifies the current axis collim angle.
        /// </summary>
        /// <param name="orient">3D vector for collim angle</param>
        /// <returns>void</returns>
        public static void SetAxesAngle(
            Cad.Vector orient)
        {
            MCad.CadClearErrors();
            // orient is a local copy, so reassignment through ref does not reach the caller.
            int ret = MCad.CadSetAxesAngle(ref orient);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAxesAngle");
            }
        }

        /// <summary>
        /// Specifies the global origin of the current axes transformation.
        /// </summary>
        /// <param name="org">3D vector of origin</param>
        /// <returns>void</returns>
        public static void SetAxesOrg(
            Cad.Vector org)
        {
            MCad.CadClearErrors();
            // org is a local copy, so reassignment through ref does not reach the caller.
            int ret = MCad.CadSetAxesOrg(ref org);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAxesOrg");
            }
        }

        /// <summary>
        /// Specifies the current scale for the axes markers.
        /// </summary>
        /// <param name="axesScale">magnitude of scale</param>
        /// <returns>void</returns>
        public static void SetAxesScale(
            double axesScale)
        {
            MCad.CadClearErrors();
            // The scale is not checked for zero or sign here.
            int ret = MCad.CadSetAxesScale(axesScale);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAxesScale");
            }
        }

        /// <summary>
        /// Specifies the visibility of the axes markers.
        /// </summary>
        /// <param name="show">true - show</param>
        /// <returns>void</returns>
        public static void SetAxesShow(
            bool show)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSetAxesShow(show);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetAxesShow");
            }
        }

        /// <summary>
        /// Sets a named character style.
        /// </summary>
        /// <param name="cstyle">character style name</param>
        /// <returns>void</returns>
        public static void SetCharStyle(
            string cstyle)
        {
            MCad.CadClearErrors();
            int ret = MCad.CadSetCharStyle(cstyle);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetCharStyle");
            }
        }

        /// <summary>
        /// Toggles the check and uncheck states of a named menu command.
        /// </summary>
        /// <param name="menuName">name of command</param>
        /// <param name="check">true - check</param>
        /// <returns>void</returns>
        public static void SetCheckMenuCommand(
            string menuName,
            bool check)
        {
            MCad.CadClearErrors();
            // Check and uncheck share one call. The bool chooses the state rather than toggling
            // it.
            int ret = MCad.CadSetCheckMenuCommand(
                menuName,
                check);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetCheckMenuCommand");
            }
        }

        /// <summary>
        /// Changes the material of a selected clump face to that specified.
        /// </summary>
        /// <param name="material">valid material name</param>
        /// <returns>void</returns>
        public static void SetClumpFaceMaterial(
            string material)
        {
            MCad.CadClearErrors();
            // The material name must be one the application knows. Otherwise the zero return is
            // reported.
            int ret = MCad.CadSetClumpFaceMaterial(material);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetClumpFaceMaterial");
            }
        }

        /// <summary>
        /// Changes the material of all faces of selected clumps to that specified.
        /// </summary>
        /// <param name="material">valid material name</param>
        /// <returns>void</returns>
        public static void SetClumpMaterial(
            string material)
        {
            MCad.CadClearErrors();
            // This applies to every face of the selected clumps, not only the selected face.
            int ret = MCad.CadSetClumpMaterial(material);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetClumpMaterial");
            }
        }

        /// <summary>
        /// Sets a point (point edit required first) of the currently edited clump to given co-ordinates.
        /// </summary>
        /// <param name="i">point array index</param>
        /// <param name="pos">new absolute position values</param>
        /// <returns>void</returns>
        public static void SetClumpPt(
            int i,
            Cad.Vector pos)
        {
            MCad.CadClearErrors();
            // The index is not bounds-checked here, and point edit must already be active. pos is
            // a local copy, so reassignment through ref stays local.
            int ret = MCad.CadSetClumpPt(i, ref pos);
            if (ret == 0)
            {
                ApiErrorException("Cad.SetClumpPt");
            }
        }
    }
}
