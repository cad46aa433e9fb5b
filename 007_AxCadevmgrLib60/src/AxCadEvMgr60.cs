/*
 * Wraps the host's event-manager COM object in a Windows Forms control that republishes its
 * notifications as .NET events. The form's initialization calls EndInit, which first creates the
 * object by ProgId into ocx and then builds an event multicaster for this control and advises it
 * on the object's _DCadEvMgrEvents60 connection point, keeping the returned cookie. The internal
 * RaiseOn methods fire the public events, passing sender and argument objects through unchanged.
 * Dispose unadvises with the saved cookie, and the Initialize setter is the one outbound call,
 * made late bound on ocx. Failures in creating or connecting are caught and dropped, so a missing
 * class leaves a control that never fires and whose Initialize setter throws.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace AxCadevmgrLib60
{
    // Windows Forms wrapper of the host's event-manager control (the COM class CadEvMgr60).
    // This machine has no ActiveX hosting (an AxHost can't be shown), so the wrapper is a plain
    // control that a form can hold and hide: it makes the COM class the way this machine makes COM
    // classes (CreateObject, by ProgId) and hands its event multicaster to the class's connection
    // point for _DCadEvMgrEvents60.

    [
        DesignTimeVisible(true),
        AxHost.Clsid("{559f1770-ebdd-11d1-965c-0000f875a70e}"),
        DefaultEvent("MgdsActivate")
    ]

    public class AxCadEvMgr60 : Control, ISupportInitialize
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds. Because it is typed as object, Initialize reaches
        /// it through IDispatch by name, and the cast in CreateSink is a QueryInterface on it.
        /// </summary>
        private object ocx;        // ActiveX control, late bound: Initialize is a dispatch property.
        /// <summary>
        /// Created in CreateSink with this control before the connection point is looked up, so it
        /// exists even when advising later fails.
        /// </summary>
        private AxCadEvMgr60EventMulticaster eventMulticaster;         // Event multicaster.
        /// <summary>
        /// Set by FindConnectionPoint in CreateSink and kept so that DetachSink unadvises on the
        /// same point; it stays null if the lookup never succeeded.
        /// </summary>
        private IConnectionPoint connectionPoint;        // The control's source of events.
        /// <summary>
        /// The value Advise returns. Unadvise needs this same value to find the subscription, so it
        /// must not change between CreateSink and DetachSink; if Advise never ran it is 0.
        /// </summary>
        private int cookie;        // Reference to current event sink.
        private AxHost.State ocxState;

        // Events.

        public event _DCadEvMgrEvents60_MgdsActivateEventHandler MgdsActivate;
        /// <summary>
        /// The 48 events follow DispIds 1 to 48 of _DCadEvMgrEvents60 in order, one per event
        /// method, and the RaiseOn methods below keep that same order.
        /// </summary>
        public event EventHandler MgdsClose;
        public event _DCadEvMgrEvents60_MgdsPositionEventHandler MgdsPosition;
        public event _DCadEvMgrEvents60_CurDocChangeEventHandler CurDocChange;
        public event _DCadEvMgrEvents60_CurDocCloseEventHandler CurDocClose;
        public event _DCadEvMgrEvents60_CurViewChangeEventHandler CurViewChange;
        public event _DCadEvMgrEvents60_CurViewCloseEventHandler CurViewClose;
        public event _DCadEvMgrEvents60_CurViewSaveEventHandler CurViewSave;
        public event _DCadEvMgrEvents60_CurViewExtentsEventHandler CurViewExtents;
        /// <summary>
        /// Events whose COM method has no parameters (MgdsClose, EditDelete, EditPlaceItem,
        /// LayerUpdate, PrintEnd) use plain EventHandler, and their RaiseOn methods pass an
        /// EventArgs; every other event has its own argument type.
        /// </summary>
        public event EventHandler EditDelete;
        public event EventHandler EditPlaceItem;
        public event _DCadEvMgrEvents60_LayerNameEventHandler LayerName;
        public event _DCadEvMgrEvents60_LayerOwnershipEventHandler LayerOwnership;
        public event EventHandler LayerUpdate;
        public event _DCadEvMgrEvents60_CurPhaseEventHandler CurPhase;
        public event _DCadEvMgrEvents60_CurPhaseStatusEventHandler CurPhaseStatus;
        public event _DCadEvMgrEvents60_CurPhaseColourEventHandler CurPhaseColour;
        public event _DCadEvMgrEvents60_CurPhaseInclusionEventHandler CurPhaseInclusion;
        public event _DCadEvMgrEvents60_CurPhaseLineStyleEventHandler CurPhaseLineStyle;
        public event _DCadEvMgrEvents60_CurPhaseCharStyleEventHandler CurPhaseCharStyle;
        public event _DCadEvMgrEvents60_CurPhasePenEventHandler CurPhasePen;
        public event _DCadEvMgrEvents60_SelectionListEventHandler SelectionList;
        public event _DCadEvMgrEvents60_SelectionModeEventHandler SelectionMode;
        public event _DCadEvMgrEvents60_SnapEventHandler Snap;
        public event _DCadEvMgrEvents60_SetAxesEventHandler SetAxes;
        public event _DCadEvMgrEvents60_SetCharStyleEventHandler SetCharStyle;
        public event _DCadEvMgrEvents60_SetLayerEventHandler SetLayer;
        public event _DCadEvMgrEvents60_SetLineStyleEventHandler SetLineStyle;
        public event _DCadEvMgrEvents60_SetObjectEventHandler SetObject;
        public event _DCadEvMgrEvents60_SetUnitsEventHandler SetUnits;
        public event _DCadEvMgrEvents60_SetEditObjectEventHandler SetEditObject;
        public event _DCadEvMgrEvents60_SetEditLineStyleEventHandler SetEditLineStyle;
        public event _DCadEvMgrEvents60_SetEditCharStyleEventHandler SetEditCharStyle;
        public event _DCadEvMgrEvents60_SetEditMaterialEventHandler SetEditMaterial;
        public event _DCadEvMgrEvents60_CustomMenuEventHandler CustomMenu;
        public event _DCadEvMgrEvents60_CommandStartEventHandler CommandStart;
        public event _DCadEvMgrEvents60_CommandEndEventHandler CommandEnd;
        public event _DCadEvMgrEvents60_PrintStartEventHandler PrintStart;
        public event EventHandler PrintEnd;
        public event _DCadEvMgrEvents60_CommandCallbackEventHandler CommandCallback;
        public event _DCadEvMgrEvents60_CommandKeyCallbackEventHandler CommandKeyCallback;
        public event _DCadEvMgrEvents60_CustomMenuPopupEventHandler CustomMenuPopup;
        public event _DCadEvMgrEvents60_CustomControlEventHandler CustomControl;
        public event _DCadEvMgrEvents60_CustomCommandEventHandler CustomCommand;
        public event _DCadEvMgrEvents60_DynamicPosEventHandler DynamicPos;
        public event _DCadEvMgrEvents60_CurPhaseLinkEventHandler CurPhaseLink;
        public event _DCadEvMgrEvents60_SetEditColourEventHandler SetEditColour;
        public event _DCadEvMgrEvents60_CurPhaseMaterialEventHandler CurPhaseMaterial;

        /// <summary>
        /// The control's persisted state, as the designer sets it (Nothing when the form's
        /// resources hold none).
        /// </summary>
        public AxHost.State OcxState
        {
            get { return ocxState; }
            set { ocxState = value; }
        }

        /// <summary>
        /// True switches the host's event manager on, so its events reach this control; False
        /// switches it off.
        /// </summary>
        public bool Initialize
        {
            // Write-only: there is no getter, so the current on or off state can't be read back
            // through this wrapper.
            set
            {
                // Checked before any dispatch call, so a failed AttachInterfaces, or a set made
                // before EndInit, raises an explicit ActiveX-state error rather than failing
                // inside CallByName.
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Initialize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // CallType.Let makes this a by-name property assignment through IDispatch, so the
                // COM object must expose a writable property called Initialize.
                Interaction.CallByName(ocx, "Initialize", CallType.Let, value);
            }
        }

        /// <summary>
        /// Does nothing; all work waits for EndInit, so setting Initialize between BeginInit and
        /// EndInit throws, because ocx is still null then.
        /// </summary>
        public void BeginInit()
        {
        }

        // The control is made once the designer has set its properties.
        public void EndInit()
        {
            // AttachInterfaces must run first, since CreateSink casts ocx to find the connection
            // point; in the other order the cast fails silently and no events are delivered. Each
            // call of EndInit creates a new object and overwrites ocx, connectionPoint and cookie.
            AttachInterfaces();
            CreateSink();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // The sink is unadvised only when disposing is true, so a finalizer pass makes no
                // COM call; it happens before base.Dispose, while the control is still intact.
                DetachSink();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the COM object; this is the only place ocx is assigned.
        /// </summary>
        private void AttachInterfaces()
        {
            // CreateObject looks up the ProgId and returns a late-bound instance; the catch
            // swallows every exception, such as an unregistered ProgId, leaving ocx as the only
            // sign of the outcome.
            try
            {
                // If the class can't be made, ocx stays null and Initialize says so.
                ocx = Interaction.CreateObject("CadevmgrLib60.CadEvMgr60");
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Subscribes the multicaster to the COM object's events; this is the only place
        /// connectionPoint and cookie are set.
        /// </summary>
        private void CreateSink()
        {
            // All steps share one try block, so a failure in any step skips the rest: a null ocx
            // casts to null and FindConnectionPoint then throws, an object without
            // IConnectionPointContainer fails the cast, and an unknown IID stops Advise.
            try
            {
                // If ocx is null or the connection fails, no events will arrive.
                eventMulticaster = new AxCadEvMgr60EventMulticaster(this);
                // The IID comes from the GuidAttribute on the _DCadEvMgrEvents60 interop
                // interface, so editing that attribute changes which connection point is
                // requested; it is a local because FindConnectionPoint takes it by ref.
                Guid events = typeof(CadevmgrLib60._DCadEvMgrEvents60).GUID;
                ((IConnectionPointContainer) ocx).FindConnectionPoint(ref events, out connectionPoint);
                // Hands the multicaster to the COM object as its event sink; from here the object
                // holds a reference to it and calls it for each event until Unadvise.
                connectionPoint.Advise(eventMulticaster, out cookie);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Drops the subscription made by CreateSink; it is called only from Dispose.
        /// </summary>
        private void DetachSink()
        {
            try
            {
                // If CreateSink never obtained a connection point, connectionPoint is null and
                // this throws; the catch absorbs that and any COM error, so Dispose always goes on
                // to base.Dispose.
                connectionPoint.Unadvise(cookie);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Each RaiseOn method forwards sender and e unchanged to the matching public event, and
        /// only when at least one handler is attached; with none the notification is dropped. Being
        /// internal, they can be called from within this assembly but not by code that uses the
        /// control.
        /// </summary>
        internal void RaiseOnMgdsActivate(object sender, _DCadEvMgrEvents60_MgdsActivateEvent e)
        {
            if (MgdsActivate != null) MgdsActivate(sender, e);
        }

        /// <summary>
        /// Like the other argument-less events, this passes the EventArgs it is given rather than a
        /// per-event argument object.
        /// </summary>
        internal void RaiseOnMgdsClose(object sender, EventArgs e)
        {
            if (MgdsClose != null) MgdsClose(sender, e);
        }

        internal void RaiseOnMgdsPosition(object sender, _DCadEvMgrEvents60_MgdsPositionEvent e)
        {
            if (MgdsPosition != null) MgdsPosition(sender, e);
        }

        internal void RaiseOnCurDocChange(object sender, _DCadEvMgrEvents60_CurDocChangeEvent e)
        {
            if (CurDocChange != null) CurDocChange(sender, e);
        }

        internal void RaiseOnCurDocClose(object sender, _DCadEvMgrEvents60_CurDocCloseEvent e)
        {
            if (CurDocClose != null) CurDocClose(sender, e);
        }

        internal void RaiseOnCurViewChange(object sender, _DCadEvMgrEvents60_CurViewChangeEvent e)
        {
            if (CurViewChange != null) CurViewChange(sender, e);
        }

        internal void RaiseOnCurViewClose(object sender, _DCadEvMgrEvents60_CurViewCloseEvent e)
        {
            if (CurViewClose != null) CurViewClose(sender, e);
        }

        internal void RaiseOnCurViewSave(object sender, _DCadEvMgrEvents60_CurViewSaveEvent e)
        {
            if (CurViewSave != null) CurViewSave(sender, e);
        }

        internal void RaiseOnCurViewExtents(object sender, _DCadEvMgrEvents60_CurViewExtentsEvent e)
        {
            if (CurViewExtents != null) CurViewExtents(sender, e);
        }

        internal void RaiseOnEditDelete(object sender, EventArgs e)
        {
            if (EditDelete != null) EditDelete(sender, e);
        }

        internal void RaiseOnEditPlaceItem(object sender, EventArgs e)
        {
            if (EditPlaceItem != null) EditPlaceItem(sender, e);
        }

        internal void RaiseOnLayerName(object sender, _DCadEvMgrEvents60_LayerNameEvent e)
        {
            if (LayerName != null) LayerName(sender, e);
        }

        internal void RaiseOnLayerOwnership(object sender, _DCadEvMgrEvents60_LayerOwnershipEvent e)
        {
            if (LayerOwnership != null) LayerOwnership(sender, e);
        }

        internal void RaiseOnLayerUpdate(object sender, EventArgs e)
        {
            if (LayerUpdate != null) LayerUpdate(sender, e);
        }

        internal void RaiseOnCurPhase(object sender, _DCadEvMgrEvents60_CurPhaseEvent e)
        {
            if (CurPhase != null) CurPhase(sender, e);
        }

        internal void RaiseOnCurPhaseStatus(object sender, _DCadEvMgrEvents60_CurPhaseStatusEvent e)
        {
            if (CurPhaseStatus != null) CurPhaseStatus(sender, e);
        }

        internal void RaiseOnCurPhaseColour(object sender, _DCadEvMgrEvents60_CurPhaseColourEvent e)
        {
            if (CurPhaseColour != null) CurPhaseColour(sender, e);
        }

        internal void RaiseOnCurPhaseInclusion(object sender, _DCadEvMgrEvents60_CurPhaseInclusionEvent e)
        {
            if (CurPhaseInclusion != null) CurPhaseInclusion(sender, e);
        }

        internal void RaiseOnCurPhaseLineStyle(object sender, _DCadEvMgrEvents60_CurPhaseLineStyleEvent e)
        {
            if (CurPhaseLineStyle != null) CurPhaseLineStyle(sender, e);
        }

        internal void RaiseOnCurPhaseCharStyle(object sender, _DCadEvMgrEvents60_CurPhaseCharStyleEvent e)
        {
            if (CurPhaseCharStyle != null) CurPhaseCharStyle(sender, e);
        }

        internal void RaiseOnCurPhasePen(object sender, _DCadEvMgrEvents60_CurPhasePenEvent e)
        {
            if (CurPhasePen != null) CurPhasePen(sender, e);
        }

        internal void RaiseOnSelectionList(object sender, _DCadEvMgrEvents60_SelectionListEvent e)
        {
            if (SelectionList != null) SelectionList(sender, e);
        }

        internal void RaiseOnSelectionMode(object sender, _DCadEvMgrEvents60_SelectionModeEvent e)
        {
            if (SelectionMode != null) SelectionMode(sender, e);
        }

        /// <summary>
        /// Snap, like every other event here, has its own argument type, so a handler receives the
        /// values in one argument object rather than as separate parameters.
        /// </summary>
        internal void RaiseOnSnap(object sender, _DCadEvMgrEvents60_SnapEvent e)
        {
            if (Snap != null) Snap(sender, e);
        }

        internal void RaiseOnSetAxes(object sender, _DCadEvMgrEvents60_SetAxesEvent e)
        {
            if (SetAxes != null) SetAxes(sender, e);
        }

        internal void RaiseOnSetCharStyle(object sender, _DCadEvMgrEvents60_SetCharStyleEvent e)
        {
            if (SetCharStyle != null) SetCharStyle(sender, e);
        }

        internal void RaiseOnSetLayer(object sender, _DCadEvMgrEvents60_SetLayerEvent e)
        {
            if (SetLayer != null) SetLayer(sender, e);
        }

        internal void RaiseOnSetLineStyle(object sender, _DCadEvMgrEvents60_SetLineStyleEvent e)
        {
            if (SetLineStyle != null) SetLineStyle(sender, e);
        }

        internal void RaiseOnSetObject(object sender, _DCadEvMgrEvents60_SetObjectEvent e)
        {
            if (SetObject != null) SetObject(sender, e);
        }

        internal void RaiseOnSetUnits(object sender, _DCadEvMgrEvents60_SetUnitsEvent e)
        {
            if (SetUnits != null) SetUnits(sender, e);
        }

        internal void RaiseOnSetEditObject(object sender, _DCadEvMgrEvents60_SetEditObjectEvent e)
        {
            if (SetEditObject != null) SetEditObject(sender, e);
        }

        internal void RaiseOnSetEditLineStyle(object sender, _DCadEvMgrEvents60_SetEditLineStyleEvent e)
        {
            if (SetEditLineStyle != null) SetEditLineStyle(sender, e);
        }

        internal void RaiseOnSetEditCharStyle(object sender, _DCadEvMgrEvents60_SetEditCharStyleEvent e)
        {
            if (SetEditCharStyle != null) SetEditCharStyle(sender, e);
        }

        internal void RaiseOnSetEditMaterial(object sender, _DCadEvMgrEvents60_SetEditMaterialEvent e)
        {
            if (SetEditMaterial != null) SetEditMaterial(sender, e);
        }

        internal void RaiseOnCustomMenu(object sender, _DCadEvMgrEvents60_CustomMenuEvent e)
        {
            if (CustomMenu != null) CustomMenu(sender, e);
        }

        internal void RaiseOnCommandStart(object sender, _DCadEvMgrEvents60_CommandStartEvent e)
        {
            if (CommandStart != null) CommandStart(sender, e);
        }

        internal void RaiseOnCommandEnd(object sender, _DCadEvMgrEvents60_CommandEndEvent e)
        {
            if (CommandEnd != null) CommandEnd(sender, e);
        }

        internal void RaiseOnPrintStart(object sender, _DCadEvMgrEvents60_PrintStartEvent e)
        {
            if (PrintStart != null) PrintStart(sender, e);
        }

        internal void RaiseOnPrintEnd(object sender, EventArgs e)
        {
            if (PrintEnd != null) PrintEnd(sender, e);
        }

        /// <summary>
        /// CommandCallback and CommandKeyCallback stay separate events with separate argument
        /// types, so a handler attached to one never receives the other's notifications.
        /// </summary>
        internal void RaiseOnCommandCallback(object sender, _DCadEvMgrEvents60_CommandCallbackEvent e)
        {
            if (CommandCallback != null) CommandCallback(sender, e);
        }

        internal void RaiseOnCommandKeyCallback(object sender, _DCadEvMgrEvents60_CommandKeyCallbackEvent e)
        {
            if (CommandKeyCallback != null) CommandKeyCallback(sender, e);
        }

        internal void RaiseOnCustomMenuPopup(object sender, _DCadEvMgrEvents60_CustomMenuPopupEvent e)
        {
            if (CustomMenuPopup != null) CustomMenuPopup(sender, e);
        }

        internal void RaiseOnCustomControl(object sender, _DCadEvMgrEvents60_CustomControlEvent e)
        {
            if (CustomControl != null) CustomControl(sender, e);
        }

        internal void RaiseOnCustomCommand(object sender, _DCadEvMgrEvents60_CustomCommandEvent e)
        {
            if (CustomCommand != null) CustomCommand(sender, e);
        }

        internal void RaiseOnDynamicPos(object sender, _DCadEvMgrEvents60_DynamicPosEvent e)
        {
            if (DynamicPos != null) DynamicPos(sender, e);
        }

        internal void RaiseOnCurPhaseLink(object sender, _DCadEvMgrEvents60_CurPhaseLinkEvent e)
        {
            if (CurPhaseLink != null) CurPhaseLink(sender, e);
        }

        internal void RaiseOnSetEditColour(object sender, _DCadEvMgrEvents60_SetEditColourEvent e)
        {
            if (SetEditColour != null) SetEditColour(sender, e);
        }

        internal void RaiseOnCurPhaseMaterial(object sender, _DCadEvMgrEvents60_CurPhaseMaterialEvent e)
        {
            // The last of the 48 raise methods; adding an event needs both a public event above
            // and a matching RaiseOn method here, kept in DispId order.
            if (CurPhaseMaterial != null) CurPhaseMaterial(sender, e);
        }
    }
}
