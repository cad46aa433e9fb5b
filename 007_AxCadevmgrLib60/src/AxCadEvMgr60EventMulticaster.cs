/*
 * Bridges COM event callbacks from the CadevmgrLib60 event source into .NET events. The
 * multicaster implements the _DCadEvMgrEvents60 sink interface. Each callback packs its arguments
 * into a per-event object, or a plain EventArgs when it has none, and passes it to the matching
 * RaiseOn method of the AxCadEvMgr60 it was built with, giving that control as sender. For
 * callbacks with ref parameters, the event object's members are copied back into those parameters
 * afterwards, so values a handler leaves there return to the COM caller. Callbacks with by-value
 * parameters only notify.
 */
using System;

namespace AxCadevmgrLib60
{

    // Event delegates.

    public delegate void _DCadEvMgrEvents60_MgdsActivateEventHandler(object sender, _DCadEvMgrEvents60_MgdsActivateEvent e);

    /// <summary>
    /// Each delegate here is the handler type for one multicaster callback, taking the raising
    /// control as sender and that callback's own argument object.
    /// </summary>
    public delegate void _DCadEvMgrEvents60_MgdsPositionEventHandler(object sender, _DCadEvMgrEvents60_MgdsPositionEvent e);

    public delegate void _DCadEvMgrEvents60_CurDocChangeEventHandler(object sender, _DCadEvMgrEvents60_CurDocChangeEvent e);

    public delegate void _DCadEvMgrEvents60_CurDocCloseEventHandler(object sender, _DCadEvMgrEvents60_CurDocCloseEvent e);

    public delegate void _DCadEvMgrEvents60_CurViewChangeEventHandler(object sender, _DCadEvMgrEvents60_CurViewChangeEvent e);

    public delegate void _DCadEvMgrEvents60_CurViewCloseEventHandler(object sender, _DCadEvMgrEvents60_CurViewCloseEvent e);

    public delegate void _DCadEvMgrEvents60_CurViewSaveEventHandler(object sender, _DCadEvMgrEvents60_CurViewSaveEvent e);

    public delegate void _DCadEvMgrEvents60_CurViewExtentsEventHandler(object sender, _DCadEvMgrEvents60_CurViewExtentsEvent e);

    public delegate void _DCadEvMgrEvents60_LayerNameEventHandler(object sender, _DCadEvMgrEvents60_LayerNameEvent e);

    public delegate void _DCadEvMgrEvents60_LayerOwnershipEventHandler(object sender, _DCadEvMgrEvents60_LayerOwnershipEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseStatusEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseStatusEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseColourEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseColourEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseInclusionEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseInclusionEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseLineStyleEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseLineStyleEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseCharStyleEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseCharStyleEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhasePenEventHandler(object sender, _DCadEvMgrEvents60_CurPhasePenEvent e);

    /// <summary>
    /// Event argument objects for ref callbacks are read back after the raise, so a handler's
    /// changes to their members travel back to the caller.
    /// </summary>
    public delegate void _DCadEvMgrEvents60_SelectionListEventHandler(object sender, _DCadEvMgrEvents60_SelectionListEvent e);

    public delegate void _DCadEvMgrEvents60_SelectionModeEventHandler(object sender, _DCadEvMgrEvents60_SelectionModeEvent e);

    public delegate void _DCadEvMgrEvents60_SnapEventHandler(object sender, _DCadEvMgrEvents60_SnapEvent e);

    public delegate void _DCadEvMgrEvents60_SetAxesEventHandler(object sender, _DCadEvMgrEvents60_SetAxesEvent e);

    public delegate void _DCadEvMgrEvents60_SetCharStyleEventHandler(object sender, _DCadEvMgrEvents60_SetCharStyleEvent e);

    public delegate void _DCadEvMgrEvents60_SetLayerEventHandler(object sender, _DCadEvMgrEvents60_SetLayerEvent e);

    public delegate void _DCadEvMgrEvents60_SetLineStyleEventHandler(object sender, _DCadEvMgrEvents60_SetLineStyleEvent e);

    public delegate void _DCadEvMgrEvents60_SetObjectEventHandler(object sender, _DCadEvMgrEvents60_SetObjectEvent e);

    public delegate void _DCadEvMgrEvents60_SetUnitsEventHandler(object sender, _DCadEvMgrEvents60_SetUnitsEvent e);

    public delegate void _DCadEvMgrEvents60_SetEditObjectEventHandler(object sender, _DCadEvMgrEvents60_SetEditObjectEvent e);

    public delegate void _DCadEvMgrEvents60_SetEditLineStyleEventHandler(object sender, _DCadEvMgrEvents60_SetEditLineStyleEvent e);

    public delegate void _DCadEvMgrEvents60_SetEditCharStyleEventHandler(object sender, _DCadEvMgrEvents60_SetEditCharStyleEvent e);

    public delegate void _DCadEvMgrEvents60_SetEditMaterialEventHandler(object sender, _DCadEvMgrEvents60_SetEditMaterialEvent e);

    public delegate void _DCadEvMgrEvents60_CustomMenuEventHandler(object sender, _DCadEvMgrEvents60_CustomMenuEvent e);

    public delegate void _DCadEvMgrEvents60_CommandStartEventHandler(object sender, _DCadEvMgrEvents60_CommandStartEvent e);

    public delegate void _DCadEvMgrEvents60_CommandEndEventHandler(object sender, _DCadEvMgrEvents60_CommandEndEvent e);

    public delegate void _DCadEvMgrEvents60_PrintStartEventHandler(object sender, _DCadEvMgrEvents60_PrintStartEvent e);

    public delegate void _DCadEvMgrEvents60_CommandCallbackEventHandler(object sender, _DCadEvMgrEvents60_CommandCallbackEvent e);

    public delegate void _DCadEvMgrEvents60_CommandKeyCallbackEventHandler(object sender, _DCadEvMgrEvents60_CommandKeyCallbackEvent e);

    public delegate void _DCadEvMgrEvents60_CustomMenuPopupEventHandler(object sender, _DCadEvMgrEvents60_CustomMenuPopupEvent e);

    public delegate void _DCadEvMgrEvents60_CustomControlEventHandler(object sender, _DCadEvMgrEvents60_CustomControlEvent e);

    public delegate void _DCadEvMgrEvents60_CustomCommandEventHandler(object sender, _DCadEvMgrEvents60_CustomCommandEvent e);

    public delegate void _DCadEvMgrEvents60_DynamicPosEventHandler(object sender, _DCadEvMgrEvents60_DynamicPosEvent e);

    public delegate void _DCadEvMgrEvents60_CurPhaseLinkEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseLinkEvent e);

    public delegate void _DCadEvMgrEvents60_SetEditColourEventHandler(object sender, _DCadEvMgrEvents60_SetEditColourEvent e);

    /// <summary>
    /// Handlers for callbacks with no arguments are not declared here; those callbacks pass a plain
    /// System.EventArgs to their RaiseOn methods.
    /// </summary>
    public delegate void _DCadEvMgrEvents60_CurPhaseMaterialEventHandler(object sender, _DCadEvMgrEvents60_CurPhaseMaterialEvent e);

    // Event multicaster.

    [System.Runtime.InteropServices.ClassInterfaceAttribute(
        System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxCadEvMgr60EventMulticaster : CadevmgrLib60._DCadEvMgrEvents60
    {
        /// <summary>
        /// Host control that receives every raised event; it is both the target of the RaiseOn
        /// calls and the sender handed to handlers, and it is never replaced after construction.
        /// </summary>
        private AxCadEvMgr60 parent;

        /// <summary>
        /// A null parent is accepted here but makes every later callback throw a
        /// NullReferenceException at its RaiseOn call.
        /// </summary>
        public AxCadEvMgr60EventMulticaster(AxCadEvMgr60 parent)
        {
            this.parent = parent;
        }

        #region metodos

        
        /// <summary>
        /// Shows the pattern most callbacks follow: wrap the ref values in an event object, raise,
        /// then copy the object's members back into the ref parameters.
        /// </summary>
        public virtual void MgdsActivate(ref short active)
        {
            _DCadEvMgrEvents60_MgdsActivateEvent e = new _DCadEvMgrEvents60_MgdsActivateEvent(active);
            // If a handler throws, the exception leaves this method before the copy-back, so
            // active is not assigned from the event object.
            parent.RaiseOnMgdsActivate(parent, e);
            // Example: if a handler sets e.active to 0, active holds 0 when MgdsActivate returns
            // to the COM caller.
            active = e.active;
        }

        public virtual void MgdsClose()
        {
            // No data accompanies this callback, so a fresh empty EventArgs is passed and nothing
            // is written back.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnMgdsClose(parent, e);
        }
         
        /// <summary>
        /// Carries two rectangles, the frm* set and the cli* set, each as left, top, right and
        /// bottom integers, all of them two-way.
        /// </summary>
        public virtual void MgdsPosition(ref int frmLeft, ref int frmTop, ref int frmRight, ref int frmBottom, ref int cliLeft, ref int cliTop, ref int cliRight, ref int cliBottom)
        {
            _DCadEvMgrEvents60_MgdsPositionEvent e = new _DCadEvMgrEvents60_MgdsPositionEvent(frmLeft, frmTop, frmRight, frmBottom, cliLeft, cliTop, cliRight, cliBottom);
            parent.RaiseOnMgdsPosition(parent, e);
            // All eight coordinates are copied back one by one, so a handler may adjust any single
            // edge and the rest return as the event object holds them.
            frmLeft = e.frmLeft;
            frmTop = e.frmTop;
            frmRight = e.frmRight;
            frmBottom = e.frmBottom;
            cliLeft = e.cliLeft;
            cliTop = e.cliTop;
            cliRight = e.cliRight;
            cliBottom = e.cliBottom;
        }
         
        /// <summary>
        /// Single string callbacks such as this one and the view callbacks below round-trip just
        /// that one string through the event object.
        /// </summary>
        public virtual void CurDocChange(ref string document)
        {
            _DCadEvMgrEvents60_CurDocChangeEvent e = new _DCadEvMgrEvents60_CurDocChangeEvent(document);
            parent.RaiseOnCurDocChange(parent, e);
            document = e.document;
        }
         
        public virtual void CurDocClose(ref string document)
        {
            _DCadEvMgrEvents60_CurDocCloseEvent e = new _DCadEvMgrEvents60_CurDocCloseEvent(document);
            parent.RaiseOnCurDocClose(parent, e);
            document = e.document;
        }
         
        public virtual void CurViewChange(ref string view)
        {
            _DCadEvMgrEvents60_CurViewChangeEvent e = new _DCadEvMgrEvents60_CurViewChangeEvent(view);
            parent.RaiseOnCurViewChange(parent, e);
            view = e.view;
        }
         
        public virtual void CurViewClose(ref string view)
        {
            _DCadEvMgrEvents60_CurViewCloseEvent e = new _DCadEvMgrEvents60_CurViewCloseEvent(view);
            parent.RaiseOnCurViewClose(parent, e);
            view = e.view;
        }
         
        public virtual void CurViewSave(ref string view)
        {
            _DCadEvMgrEvents60_CurViewSaveEvent e = new _DCadEvMgrEvents60_CurViewSaveEvent(view);
            parent.RaiseOnCurViewSave(parent, e);
            view = e.view;
        }
         
        /// <summary>
        /// View extents travel as doubles rather than the integer coordinates used by MgdsPosition.
        /// </summary>
        public virtual void CurViewExtents(ref double vwLeft, ref double vwTop, ref double vwRight, ref double vwBottom)
        {
            _DCadEvMgrEvents60_CurViewExtentsEvent e = new _DCadEvMgrEvents60_CurViewExtentsEvent(vwLeft, vwTop, vwRight, vwBottom);
            parent.RaiseOnCurViewExtents(parent, e);
            // The four extents are written back in the same left, top, right, bottom order as they
            // were passed in.
            vwLeft = e.vwLeft;
            vwTop = e.vwTop;
            vwRight = e.vwRight;
            vwBottom = e.vwBottom;
        }
         
        /// <summary>
        /// EditDelete and EditPlaceItem carry no arguments and are pure notifications.
        /// </summary>
        public virtual void EditDelete()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnEditDelete(parent, e);
        }
         
        public virtual void EditPlaceItem()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnEditPlaceItem(parent, e);
        }
         
        /// <summary>
        /// Both the link and the name are ref, so a handler can change either one before they
        /// return to the caller.
        /// </summary>
        public virtual void LayerName(ref int layerLink, ref string layerName)
        {
            _DCadEvMgrEvents60_LayerNameEvent e = new _DCadEvMgrEvents60_LayerNameEvent(layerLink, layerName);
            parent.RaiseOnLayerName(parent, e);
            layerLink = e.layerLink;
            layerName = e.layerName;
        }
         
        /// <summary>
        /// The status value is a short here, while the phase status callbacks below use an int.
        /// </summary>
        public virtual void LayerOwnership(ref int layerLink, ref short status)
        {
            _DCadEvMgrEvents60_LayerOwnershipEvent e = new _DCadEvMgrEvents60_LayerOwnershipEvent(layerLink, status);
            parent.RaiseOnLayerOwnership(parent, e);
            layerLink = e.layerLink;
            status = e.status;
        }
         
        /// <summary>
        /// Another argument-free notification with nothing to copy back.
        /// </summary>
        public virtual void LayerUpdate()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLayerUpdate(parent, e);
        }
         
        /// <summary>
        /// The CurPhase* callbacks all carry phaseNum and phaseLink first and one phase-specific
        /// value last, and copy back all three in that order.
        /// </summary>
        public virtual void CurPhase(ref int phaseNum, ref int phaseLink, ref int nReserved)
        {
            _DCadEvMgrEvents60_CurPhaseEvent e = new _DCadEvMgrEvents60_CurPhaseEvent(phaseNum, phaseLink, nReserved);
            parent.RaiseOnCurPhase(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            // nReserved is copied back like the other values, so whatever the event object holds
            // for it is returned.
            nReserved = e.nReserved;
        }
         
        public virtual void CurPhaseStatus(ref int phaseNum, ref int phaseLink, ref int status)
        {
            _DCadEvMgrEvents60_CurPhaseStatusEvent e = new _DCadEvMgrEvents60_CurPhaseStatusEvent(phaseNum, phaseLink, status);
            parent.RaiseOnCurPhaseStatus(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            status = e.status;
        }
         
        /// <summary>
        /// Colour here is an integer, unlike SetEditColour further down, which passes colour as a
        /// string.
        /// </summary>
        public virtual void CurPhaseColour(ref int phaseNum, ref int phaseLink, ref int colour)
        {
            _DCadEvMgrEvents60_CurPhaseColourEvent e = new _DCadEvMgrEvents60_CurPhaseColourEvent(phaseNum, phaseLink, colour);
            parent.RaiseOnCurPhaseColour(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            colour = e.colour;
        }
         
        /// <summary>
        /// Inclusion, line style, character style and material phase callbacks pass their third
        /// value as a string, while colour and pen pass an int.
        /// </summary>
        public virtual void CurPhaseInclusion(ref int phaseNum, ref int phaseLink, ref string inclusion)
        {
            _DCadEvMgrEvents60_CurPhaseInclusionEvent e = new _DCadEvMgrEvents60_CurPhaseInclusionEvent(phaseNum, phaseLink, inclusion);
            parent.RaiseOnCurPhaseInclusion(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            inclusion = e.inclusion;
        }
         
        public virtual void CurPhaseLineStyle(ref int phaseNum, ref int phaseLink, ref string lineStyle)
        {
            _DCadEvMgrEvents60_CurPhaseLineStyleEvent e = new _DCadEvMgrEvents60_CurPhaseLineStyleEvent(phaseNum, phaseLink, lineStyle);
            parent.RaiseOnCurPhaseLineStyle(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            lineStyle = e.lineStyle;
        }
         
        public virtual void CurPhaseCharStyle(ref int phaseNum, ref int phaseLink, ref string charStyle)
        {
            _DCadEvMgrEvents60_CurPhaseCharStyleEvent e = new _DCadEvMgrEvents60_CurPhaseCharStyleEvent(phaseNum, phaseLink, charStyle);
            parent.RaiseOnCurPhaseCharStyle(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            charStyle = e.charStyle;
        }
         
        public virtual void CurPhasePen(ref int phaseNum, ref int phaseLink, ref int pen)
        {
            _DCadEvMgrEvents60_CurPhasePenEvent e = new _DCadEvMgrEvents60_CurPhasePenEvent(phaseNum, phaseLink, pen);
            parent.RaiseOnCurPhasePen(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            pen = e.pen;
        }
         
        /// <summary>
        /// Only the count of selected items is passed, not the items themselves.
        /// </summary>
        public virtual void SelectionList(ref int itemCount)
        {
            _DCadEvMgrEvents60_SelectionListEvent e = new _DCadEvMgrEvents60_SelectionListEvent(itemCount);
            parent.RaiseOnSelectionList(parent, e);
            itemCount = e.itemCount;
        }
         
        /// <summary>
        /// Selection mode is a short value passed both ways.
        /// </summary>
        public virtual void SelectionMode(ref short mode)
        {
            _DCadEvMgrEvents60_SelectionModeEvent e = new _DCadEvMgrEvents60_SelectionModeEvent(mode);
            parent.RaiseOnSelectionMode(parent, e);
            mode = e.mode;
        }
         
        /// <summary>
        /// Seven two-way values: a point as x, y and z, a short snapCode, and three integer links.
        /// </summary>
        public virtual void Snap(ref double x, ref double y, ref double z, ref short snapCode, ref int layerLink, ref int verLink, ref int primLink)
        {
            _DCadEvMgrEvents60_SnapEvent e = new _DCadEvMgrEvents60_SnapEvent(x, y, z, snapCode, layerLink, verLink, primLink);
            parent.RaiseOnSnap(parent, e);
            // Each coordinate and link is copied back separately, so a handler can move the point
            // while keeping the links as they are, or the reverse.
            x = e.x;
            y = e.y;
            z = e.z;
            snapCode = e.snapCode;
            layerLink = e.layerLink;
            verLink = e.verLink;
            primLink = e.primLink;
        }
         
        /// <summary>
        /// Takes three doubles named with an O suffix, three with an R suffix and a scale factor,
        /// all written back after the raise.
        /// </summary>
        public virtual void SetAxes(ref double xO, ref double yO, ref double zO, ref double xR, ref double yR, ref double zR, ref double cadScale)
        {
            _DCadEvMgrEvents60_SetAxesEvent e = new _DCadEvMgrEvents60_SetAxesEvent(xO, yO, zO, xR, yR, zR, cadScale);
            parent.RaiseOnSetAxes(parent, e);
            xO = e.xO;
            yO = e.yO;
            zO = e.zO;
            xR = e.xR;
            yR = e.yR;
            zR = e.zR;
            // cadScale is copied back last, after the six axis values.
            cadScale = e.cadScale;
        }
         
        /// <summary>
        /// SetCharStyle, SetLayer and SetLineStyle each round-trip a single value.
        /// </summary>
        public virtual void SetCharStyle(ref string charStyle)
        {
            _DCadEvMgrEvents60_SetCharStyleEvent e = new _DCadEvMgrEvents60_SetCharStyleEvent(charStyle);
            parent.RaiseOnSetCharStyle(parent, e);
            charStyle = e.charStyle;
        }
         
        public virtual void SetLayer(ref int layerLink)
        {
            _DCadEvMgrEvents60_SetLayerEvent e = new _DCadEvMgrEvents60_SetLayerEvent(layerLink);
            parent.RaiseOnSetLayer(parent, e);
            layerLink = e.layerLink;
        }
         
        public virtual void SetLineStyle(ref string lineStyle)
        {
            _DCadEvMgrEvents60_SetLineStyleEvent e = new _DCadEvMgrEvents60_SetLineStyleEvent(lineStyle);
            parent.RaiseOnSetLineStyle(parent, e);
            lineStyle = e.lineStyle;
        }
         
        /// <summary>
        /// Both link values are two-way.
        /// </summary>
        public virtual void SetObject(ref int layerLink, ref int verLink)
        {
            _DCadEvMgrEvents60_SetObjectEvent e = new _DCadEvMgrEvents60_SetObjectEvent(layerLink, verLink);
            parent.RaiseOnSetObject(parent, e);
            layerLink = e.layerLink;
            verLink = e.verLink;
        }
         
        /// <summary>
        /// Units travel as a string and precision as a short; both are copied back.
        /// </summary>
        public virtual void SetUnits(ref string units, ref short precision)
        {
            _DCadEvMgrEvents60_SetUnitsEvent e = new _DCadEvMgrEvents60_SetUnitsEvent(units, precision);
            parent.RaiseOnSetUnits(parent, e);
            units = e.units;
            precision = e.precision;
        }
         
        /// <summary>
        /// The object filter string is returned as the event object holds it after the raise.
        /// </summary>
        public virtual void SetEditObject(ref string objectFilter)
        {
            _DCadEvMgrEvents60_SetEditObjectEvent e = new _DCadEvMgrEvents60_SetEditObjectEvent(objectFilter);
            parent.RaiseOnSetEditObject(parent, e);
            objectFilter = e.objectFilter;
        }
         
        /// <summary>
        /// The SetEdit* callbacks that take bNot pair that short with a string value and copy both
        /// back.
        /// </summary>
        public virtual void SetEditLineStyle(ref short bNot, ref string lineStyle)
        {
            _DCadEvMgrEvents60_SetEditLineStyleEvent e = new _DCadEvMgrEvents60_SetEditLineStyleEvent(bNot, lineStyle);
            parent.RaiseOnSetEditLineStyle(parent, e);
            bNot = e.bNot;
            lineStyle = e.lineStyle;
        }
         
        public virtual void SetEditCharStyle(ref short bNot, ref string charStyle)
        {
            _DCadEvMgrEvents60_SetEditCharStyleEvent e = new _DCadEvMgrEvents60_SetEditCharStyleEvent(bNot, charStyle);
            parent.RaiseOnSetEditCharStyle(parent, e);
            bNot = e.bNot;
            charStyle = e.charStyle;
        }
         
        public virtual void SetEditMaterial(ref short bNot, ref string material)
        {
            _DCadEvMgrEvents60_SetEditMaterialEvent e = new _DCadEvMgrEvents60_SetEditMaterialEvent(bNot, material);
            parent.RaiseOnSetEditMaterial(parent, e);
            bNot = e.bNot;
            material = e.material;
        }
         
        /// <summary>
        /// The menu identifier is ref, so it is written back from the event object after handlers
        /// run.
        /// </summary>
        public virtual void CustomMenu(ref int menuID)
        {
            _DCadEvMgrEvents60_CustomMenuEvent e = new _DCadEvMgrEvents60_CustomMenuEvent(menuID);
            parent.RaiseOnCustomMenu(parent, e);
            menuID = e.menuID;
        }
         
        /// <summary>
        /// CommandStart and CommandEnd share the same pair of arguments, a short bTransparent and
        /// an int commandId, and both copy them back.
        /// </summary>
        public virtual void CommandStart(ref short bTransparent, ref int commandId)
        {
            _DCadEvMgrEvents60_CommandStartEvent e = new _DCadEvMgrEvents60_CommandStartEvent(bTransparent, commandId);
            parent.RaiseOnCommandStart(parent, e);
            bTransparent = e.bTransparent;
            commandId = e.commandId;
        }
         
        public virtual void CommandEnd(ref short bTransparent, ref int commandId)
        {
            _DCadEvMgrEvents60_CommandEndEvent e = new _DCadEvMgrEvents60_CommandEndEvent(bTransparent, commandId);
            parent.RaiseOnCommandEnd(parent, e);
            bTransparent = e.bTransparent;
            commandId = e.commandId;
        }
         
        /// <summary>
        /// Both the file name and the printer name are two-way strings.
        /// </summary>
        public virtual void PrintStart(ref string filename, ref string printer)
        {
            _DCadEvMgrEvents60_PrintStartEvent e = new _DCadEvMgrEvents60_PrintStartEvent(filename, printer);
            parent.RaiseOnPrintStart(parent, e);
            filename = e.filename;
            printer = e.printer;
        }
         
        /// <summary>
        /// Argument-free counterpart of PrintStart.
        /// </summary>
        public virtual void PrintEnd()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnPrintEnd(parent, e);
        }
         
        /// <summary>
        /// The widest callback: ten ref values covering the command, a point, three links and a
        /// snap code, all copied back in declaration order.
        /// </summary>
        public virtual void CommandCallback(ref short bTransparent, ref int commandId, ref short cCode, ref double xP, ref double yP, ref double zP, ref int layerLink, ref int verLink, ref int primLink, ref short snapCode)
        {
            _DCadEvMgrEvents60_CommandCallbackEvent e = new _DCadEvMgrEvents60_CommandCallbackEvent(bTransparent, commandId, cCode, xP, yP, zP, layerLink, verLink, primLink, snapCode);
            parent.RaiseOnCommandCallback(parent, e);
            // Copy-back runs field by field, so the order of these assignments only matters if the
            // event object's members depend on one another.
            bTransparent = e.bTransparent;
            commandId = e.commandId;
            cCode = e.cCode;
            xP = e.xP;
            yP = e.yP;
            zP = e.zP;
            layerLink = e.layerLink;
            verLink = e.verLink;
            primLink = e.primLink;
            snapCode = e.snapCode;
        }
         
        /// <summary>
        /// Same ten arguments and copy-back as CommandCallback, raised through its own event.
        /// </summary>
        public virtual void CommandKeyCallback(ref short bTransparent, ref int commandId, ref short cCode, ref double xP, ref double yP, ref double zP, ref int layerLink, ref int verLink, ref int primLink, ref short snapCode)
        {
            _DCadEvMgrEvents60_CommandKeyCallbackEvent e = new _DCadEvMgrEvents60_CommandKeyCallbackEvent(bTransparent, commandId, cCode, xP, yP, zP, layerLink, verLink, primLink, snapCode);
            parent.RaiseOnCommandKeyCallback(parent, e);
            bTransparent = e.bTransparent;
            commandId = e.commandId;
            cCode = e.cCode;
            xP = e.xP;
            yP = e.yP;
            zP = e.zP;
            layerLink = e.layerLink;
            verLink = e.verLink;
            primLink = e.primLink;
            snapCode = e.snapCode;
        }
         
        /// <summary>
        /// Parameters are by value here, so nothing a handler changes in the event object reaches
        /// the caller.
        /// </summary>
        public virtual void CustomMenuPopup(short bTransparent, int eventID, short cCode, double xP, double yP, double zP, int layerLink, int verLink, int primLink, short snapCode)
        {
            _DCadEvMgrEvents60_CustomMenuPopupEvent e = new _DCadEvMgrEvents60_CustomMenuPopupEvent(bTransparent, eventID, cCode, xP, yP, zP, layerLink, verLink, primLink, snapCode);
            parent.RaiseOnCustomMenuPopup(parent, e);
        }
         
        /// <summary>
        /// Another by-value callback; the event object carries the text, list index, event id and
        /// user data one way only.
        /// </summary>
        public virtual void CustomControl(string text, int listIndex, int eventID, int userData)
        {
            _DCadEvMgrEvents60_CustomControlEvent e = new _DCadEvMgrEvents60_CustomControlEvent(text, listIndex, eventID, userData);
            parent.RaiseOnCustomControl(parent, e);
        }
         
        /// <summary>
        /// By-value notification; isChecked arrives as an int, not a bool.
        /// </summary>
        public virtual void CustomCommand(int eventID, int userData, int isChecked)
        {
            _DCadEvMgrEvents60_CustomCommandEvent e = new _DCadEvMgrEvents60_CustomCommandEvent(eventID, userData, isChecked);
            parent.RaiseOnCustomCommand(parent, e);
        }
         
        /// <summary>
        /// A point and snap code, all ref, copied back in the same order they were passed.
        /// </summary>
        public virtual void DynamicPos(ref double x, ref double y, ref double z, ref short snapCode)
        {
            _DCadEvMgrEvents60_DynamicPosEvent e = new _DCadEvMgrEvents60_DynamicPosEvent(x, y, z, snapCode);
            parent.RaiseOnDynamicPos(parent, e);
            x = e.x;
            y = e.y;
            z = e.z;
            snapCode = e.snapCode;
        }
         
        /// <summary>
        /// By value, unlike CurPhaseStatus, so the phase values here are not returned.
        /// </summary>
        public virtual void CurPhaseLink(int phaseNum, int phaseLink, int phaseStatus)
        {
            _DCadEvMgrEvents60_CurPhaseLinkEvent e = new _DCadEvMgrEvents60_CurPhaseLinkEvent(phaseNum, phaseLink, phaseStatus);
            parent.RaiseOnCurPhaseLink(parent, e);
        }
         
        /// <summary>
        /// Colour is a string here, and both bNot and colour are copied back.
        /// </summary>
        public virtual void SetEditColour(ref short bNot, ref string colour)
        {
            _DCadEvMgrEvents60_SetEditColourEvent e = new _DCadEvMgrEvents60_SetEditColourEvent(bNot, colour);
            parent.RaiseOnSetEditColour(parent, e);
            bNot = e.bNot;
            colour = e.colour;
        }
         
        /// <summary>
        /// Last of the phase callbacks; material is a string written back with the phase number and
        /// link.
        /// </summary>
        public virtual void CurPhaseMaterial(ref int phaseNum, ref int phaseLink, ref string material)
        {
            _DCadEvMgrEvents60_CurPhaseMaterialEvent e = new _DCadEvMgrEvents60_CurPhaseMaterialEvent(phaseNum, phaseLink, material);
            parent.RaiseOnCurPhaseMaterial(parent, e);
            phaseNum = e.phaseNum;
            phaseLink = e.phaseLink;
            material = e.material;
        }
        #endregion
    }
}
