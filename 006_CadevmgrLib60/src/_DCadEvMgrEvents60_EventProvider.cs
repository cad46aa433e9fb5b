/*
 * Connects a COM event source to .NET delegates through the standard connection-point protocol.
 * The constructor keeps the source as an IConnectionPointContainer. The first add accessor calls
 * Init to find the connection point for one outgoing interface. Every add then advises a fresh
 * sink helper that carries the returned cookie and the one handler passed to that call. Each
 * remove accessor finds the helper holding an equal delegate in that event's slot, unadvises it by
 * cookie and drops it. Removing the last helper releases the connection point and clears both
 * fields, so a later add starts over through Init, and every add and remove runs under a monitor
 * lock on the provider instance.
 */
namespace CadevmgrLib60
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;
    using System.Collections;
    internal sealed partial class _DCadEvMgrEvents60_EventProvider : _DCadEvMgrEvents60_Event, IDisposable
    {
        // Methods
        public _DCadEvMgrEvents60_EventProvider(object container)
        {
            // The cast happens once, here. A source that doesn't implement
            // IConnectionPointContainer makes the constructor throw InvalidCastException. A null
            // container passes the cast and fails only on the first add, when Init calls through
            // the null reference. No connection is made yet: the connection point and helper list
            // stay null until a handler is added.
            this.m_ConnectionPointContainer = (IConnectionPointContainer) container;
        }

        /// <summary>
        /// Called only from the add accessors, under their lock, and only when m_ConnectionPoint is
        /// null. It asks the stored container for the connection point of the outgoing interface
        /// named by the GUID below and starts an empty helper list. Both fields are therefore set
        /// together when it returns, which the add code relies on when it advises and then appends.
        /// </summary>
        private void Init()
        {
            IConnectionPoint point;
            // These sixteen bytes are the identifier of the outgoing event interface. The
            // Guid(byte[]) constructor requires exactly sixteen bytes, and changing any of them
            // makes the lookup ask the source for a different interface.
            Guid guid = new Guid(new byte[] { 160, 10, 230, 141, 220, 235, 209, 17, 188, 31, 0, 96, 151, 12, 50, 74 });
            // With these interop signatures a failing HRESULT from the source comes back as an
            // exception. It is thrown before either field is assigned, so the calling add stores
            // nothing and the next add tries Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out point);
            // Assigned only after the lookup has returned, so a failed lookup leaves the provider
            // in its all-null starting state.
            this.m_ConnectionPoint = point;
            // The list is created afresh here. It is null whenever m_ConnectionPoint is null,
            // because the last remove clears both fields at once.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes a CurDocChange handler. Each call makes its own sink helper and its own
        /// advise, so adding the same delegate twice yields two helpers with two cookies, and the
        /// source sends each call to both. Two removes are then needed to undo it.
        /// </summary>
        public void add_CurDocChange(_DCadEvMgrEvents60_CurDocChangeEventHandler value)
        {
            // Locks on the provider itself, a lock shared by every add and remove, so the lazy
            // Init, the advise and the list update happen as one step per caller. Other code that
            // locks this same instance also waits here.
            Monitor.Enter(this);
            try
            {
                // Null means either that no handler was ever added or that the last one was
                // removed; in both cases Init rebuilds the connection point and the list.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // A fresh helper per subscription keeps every cookie distinct, which is what lets
                // a remove unadvise one handler without disturbing the others.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the source and returns its cookie. If Advise throws,
                // the helper is never stored, so the list holds only helpers that were actually
                // advised.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                // The cookie is the only key Unadvise accepts later, so it has to live on the
                // helper that the remove path will find.
                helper.m_dwCookie = cookie;
                // Only this event's slot is set, so removes for other events skip the helper. A
                // null value is still advised and stored, but no remove can match it, because
                // every remove checks for a non-null slot before comparing.
                helper.m_CurDocChangeDelegate = value;
                // Appending after the advise keeps list order equal to subscription order, which
                // decides which of two equal delegates a remove finds first.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Releasing in finally means an exception from Init or Advise doesn't leave later
                // subscribers blocked on the lock.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurDocClose handler through the same steps as the other add accessors.
        /// Example: with no handlers yet, the first call runs Init, advises, and leaves one helper
        /// in the list. A second CurDocClose handler then adds a second helper with its own cookie,
        /// giving a count of two.
        /// </summary>
        public void add_CurDocClose(_DCadEvMgrEvents60_CurDocCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // A separate helper, even when a CurDocChange helper already exists, because each
                // helper fills only one slot.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CurDocCloseDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhase handler. The lock is the same one the remove accessors take, so a
        /// subscription can't interleave with a removal that is tearing down the connection point.
        /// The add either sees the old connection or runs Init afresh.
        /// </summary>
        public void add_CurPhase(_DCadEvMgrEvents60_CurPhaseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // New helper; the cookie returned by Advise is what remove_CurPhase will later
                // pass to Unadvise.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CurPhaseDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseCharStyle handler. Init runs only when m_ConnectionPoint is null.
        /// Once any handler of any event is attached, later adds for this or any other event reuse
        /// the same connection point and list.
        /// </summary>
        public void add_CurPhaseCharStyle(_DCadEvMgrEvents60_CurPhaseCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler lands in the CurPhaseCharStyle slot only; remove_CurPhaseCharStyle
                // compares this slot and no other.
                helper.m_CurPhaseCharStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseColour handler. If Advise throws, the exception leaves through the
        /// finally and no helper is recorded. If Init had just run in the same call, the connection
        /// point and empty list stay set for the next add.
        /// </summary>
        public void add_CurPhaseColour(_DCadEvMgrEvents60_CurPhaseColourEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // One helper per call, so two CurPhaseColour handlers produce two independent
                // advises on the source.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CurPhaseColourDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseInclusion handler. The cookie from Advise is stored before the
        /// helper enters the list, so any helper a remove finds already holds the value Unadvise
        /// needs.
        /// </summary>
        public void add_CurPhaseInclusion(_DCadEvMgrEvents60_CurPhaseInclusionEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored after the advise; the helper holds the cookie first and then the handler
                // that remove_CurPhaseInclusion will compare against.
                helper.m_CurPhaseInclusionDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseLineStyle handler. Helpers are appended in call order. If the same
        /// delegate is added twice, remove_CurPhaseLineStyle takes out the earlier helper first and
        /// the later one stays advised until a second remove.
        /// </summary>
        public void add_CurPhaseLineStyle(_DCadEvMgrEvents60_CurPhaseLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CurPhaseLineStyle slot is filled; all other slots on this helper are
                // left as the new helper has them.
                helper.m_CurPhaseLineStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhasePen handler. Passing null still advises a helper and stores it.
        /// Because every remove tests for a non-null slot, that helper is never matched, and it
        /// keeps the list count above one.
        /// </summary>
        public void add_CurPhasePen(_DCadEvMgrEvents60_CurPhasePenEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The value goes into the CurPhasePen slot exactly as given, with no null check.
                helper.m_CurPhasePenDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseStatus handler. Example: after one CurDocChange handler and one
        /// CurPhaseStatus handler the list holds two helpers. Removing either leaves the other, and
        /// the connection point stays open until both are gone.
        /// </summary>
        public void add_CurPhaseStatus(_DCadEvMgrEvents60_CurPhaseStatusEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The CurPhaseStatus slot is the field remove_CurPhaseStatus looks at when it
                // searches.
                helper.m_CurPhaseStatusDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurViewChange handler. After every earlier handler has been removed, the
        /// fields are null again. This call then runs Init, gets a fresh connection point from the
        /// container and starts a new list.
        /// </summary>
        public void add_CurViewChange(_DCadEvMgrEvents60_CurViewChangeEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // The provider keeps this helper in its list until a matching remove unadvises it.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CurViewChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurViewClose handler. The work happens under the instance lock: the Init
        /// check, the advise and the append are not seen half-done by a concurrent add or remove on
        /// another thread.
        /// </summary>
        public void add_CurViewClose(_DCadEvMgrEvents60_CurViewCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CurViewClose slot is set, so this helper is invisible to every remove
                // except remove_CurViewClose.
                helper.m_CurViewCloseDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurViewExtents handler. Equal delegates added in separate calls are not
        /// merged. Each gets its own helper, cookie and advise, so the source delivers to each
        /// once.
        /// </summary>
        public void add_CurViewExtents(_DCadEvMgrEvents60_CurViewExtentsEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // A new helper per call; the list grows by exactly one when this method returns
                // normally.
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CurViewExtentsDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurViewSave handler. The connection point is looked up lazily, so a
        /// provider that never receives a handler never calls FindConnectionPoint on its container.
        /// </summary>
        public void add_CurViewSave(_DCadEvMgrEvents60_CurViewSaveEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the CurViewSave slot for remove_CurViewSave to compare by delegate
                // equality.
                helper.m_CurViewSaveDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CustomCommand handler. The cookie comes from the source's Advise and is
        /// opaque here. It is kept unchanged on the helper and handed back to Unadvise on removal.
        /// </summary>
        public void add_CustomCommand(_DCadEvMgrEvents60_CustomCommandEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The CustomCommand slot holds the handler; the remaining slots are not touched.
                helper.m_CustomCommandDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an EditDelete handler. If Init throws because the source has no matching
        /// connection point, no helper is created and the fields stay null. The exception reaches
        /// the caller after the lock is released.
        /// </summary>
        public void add_EditDelete(_DCadEvMgrEvents60_EditDeleteEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The EditDelete slot is the only one this add fills on the new helper.
                helper.m_EditDeleteDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an EditPlaceItem handler. The helper list holds helpers for all events
        /// together. Its count therefore reflects every live subscription, which is what the remove
        /// accessors test to decide when to release the connection point.
        /// </summary>
        public void add_EditPlaceItem(_DCadEvMgrEvents60_EditPlaceItemEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the EditPlaceItem slot after the cookie, so the helper is complete
                // before it is appended.
                helper.m_EditPlaceItemDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a LayerName handler. Adding the same delegate three times leaves three
        /// helpers. Three calls to remove_LayerName are then needed before the source stops
        /// delivering to it.
        /// </summary>
        public void add_LayerName(_DCadEvMgrEvents60_LayerNameEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the LayerName slot is assigned on this helper.
                helper.m_LayerNameDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a LayerOwnership handler, reusing the connection point that any earlier add
        /// has already set up.
        /// </summary>
        public void add_LayerOwnership(_DCadEvMgrEvents60_LayerOwnershipEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The LayerOwnership slot receives the value; remove_LayerOwnership checks it for
                // null before calling Equals.
                helper.m_LayerOwnershipDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a LayerUpdate handler. The list grows only after Advise succeeds, so its
        /// count always equals the number of advised helpers this provider still tracks.
        /// </summary>
        public void add_LayerUpdate(_DCadEvMgrEvents60_LayerUpdateEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Held in the LayerUpdate slot until a matching remove drops the helper.
                helper.m_LayerUpdateDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an MgdsActivate handler. Example: with an empty provider, this call runs
        /// Init, advises the helper and stores it. The list count is then one, so a single matching
        /// remove releases the connection point again.
        /// </summary>
        public void add_MgdsActivate(_DCadEvMgrEvents60_MgdsActivateEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The MgdsActivate slot is the only one set here.
                helper.m_MgdsActivateDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an MgdsClose handler. Advise runs while the instance lock is held, so other
        /// adds and removes on this provider wait until the source has returned the cookie.
        /// </summary>
        public void add_MgdsClose(_DCadEvMgrEvents60_MgdsCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Placed in the MgdsClose slot for remove_MgdsClose to find.
                helper.m_MgdsCloseDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an MgdsPosition handler. It follows the shared add pattern: lazy Init, a
        /// fresh helper, Advise, then cookie, delegate and append, in that order.
        /// </summary>
        public void add_MgdsPosition(_DCadEvMgrEvents60_MgdsPositionEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the MgdsPosition slot is filled, so removes for other events pass over this
                // helper.
                helper.m_MgdsPositionDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SelectionList handler. A handler added here and one added through another
        /// accessor share the one connection point. Both are tracked in the same list, each with
        /// its own cookie.
        /// </summary>
        public void add_SelectionList(_DCadEvMgrEvents60_SelectionListEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the SelectionList slot; equality on this slot is all that
                // remove_SelectionList checks.
                helper.m_SelectionListDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SelectionMode handler. If the source rejects the advise, the exception
        /// surfaces here and the list is left exactly as it was before the call.
        /// </summary>
        public void add_SelectionMode(_DCadEvMgrEvents60_SelectionModeEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The SelectionMode slot holds the handler for this subscription.
                helper.m_SelectionModeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Snap handler. Every add appends, so the helper for the most recent Snap
        /// subscription sits last and is the one a search from the front reaches last.
        /// </summary>
        public void add_Snap(_DCadEvMgrEvents60_SnapEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the Snap slot is assigned on this helper.
                helper.m_SnapDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetAxes handler. The lock spans the whole body, so Init is never run twice
        /// concurrently and two first subscribers can't each create their own list.
        /// </summary>
        public void add_SetAxes(_DCadEvMgrEvents60_SetAxesEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the SetAxes slot, where remove_SetAxes compares it.
                helper.m_SetAxesDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetCharStyle handler. Each subscription costs one Advise on the source and
        /// one list entry until it is removed.
        /// </summary>
        public void add_SetCharStyle(_DCadEvMgrEvents60_SetCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The SetCharStyle slot is the only one set.
                helper.m_SetCharStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetEditCharStyle handler. Its helper is distinct from any SetCharStyle
        /// helper. The two remove accessors compare different slots, so removing one never affects
        /// the other.
        /// </summary>
        public void add_SetEditCharStyle(_DCadEvMgrEvents60_SetEditCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler lands in the SetEditCharStyle slot.
                helper.m_SetEditCharStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetEditColour handler. The cookie and the delegate are both written before
        /// the append, so the helper is complete when it becomes visible in the list.
        /// </summary>
        public void add_SetEditColour(_DCadEvMgrEvents60_SetEditColourEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the SetEditColour slot for remove_SetEditColour.
                helper.m_SetEditColourDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetEditLineStyle handler. When the provider has been emptied by removes,
        /// this call re-runs Init and reconnects through the container kept since construction.
        /// </summary>
        public void add_SetEditLineStyle(_DCadEvMgrEvents60_SetEditLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the SetEditLineStyle slot is filled.
                helper.m_SetEditLineStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetEditMaterial handler. Duplicate subscriptions are allowed and each
        /// counts separately toward the list count used by the removes.
        /// </summary>
        public void add_SetEditMaterial(_DCadEvMgrEvents60_SetEditMaterialEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Placed in the SetEditMaterial slot on the new helper.
                helper.m_SetEditMaterialDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetEditObject handler. Failure in Init or Advise propagates to the caller,
        /// and the finally below still releases the lock.
        /// </summary>
        public void add_SetEditObject(_DCadEvMgrEvents60_SetEditObjectEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The SetEditObject slot holds this handler; no other slot is set.
                helper.m_SetEditObjectDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetLayer handler. Each advise produces its own cookie on the source, and
        /// the helper keeps it so this particular subscription can be ended later on its own.
        /// </summary>
        public void add_SetLayer(_DCadEvMgrEvents60_SetLayerEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the SetLayer slot and compared there by remove_SetLayer.
                helper.m_SetLayerDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetLineStyle handler, with the same lazy Init and one-helper-per-call rule
        /// as every other add accessor.
        /// </summary>
        public void add_SetLineStyle(_DCadEvMgrEvents60_SetLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the SetLineStyle slot is assigned.
                helper.m_SetLineStyleDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetObject handler. The helper stays advised as long as it is in the list;
        /// only a matching remove unadvises it.
        /// </summary>
        public void add_SetObject(_DCadEvMgrEvents60_SetObjectEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The SetObject slot receives the value.
                helper.m_SetObjectDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SetUnits handler. Example: two SetUnits adds and one SetAxes add leave
        /// three helpers. Removing both SetUnits handlers leaves the count at one, so the
        /// connection point stays open for the SetAxes handler.
        /// </summary>
        public void add_SetUnits(_DCadEvMgrEvents60_SetUnitsEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the SetUnits slot for remove_SetUnits.
                helper.m_SetUnitsDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurDocChange handler. It walks the helpers from the front and compares
        /// only the CurDocChange slot. Helpers made for other events have this slot unset and are
        /// passed over, and the first helper whose delegate equals the value is removed and nothing
        /// else.
        /// </summary>
        public void remove_CurDocChange(_DCadEvMgrEvents60_CurDocChangeEventHandler value)
        {
            // Takes the same instance lock as the add accessors, so the search, the unadvise and
            // any release can't interleave with a subscription.
            Monitor.Enter(this);
            try
            {
                // The list is null before the first add and after the last remove, so a remove at
                // those times does nothing and throws nothing.
                if (this.m_aEventSinkHelpers != null)
                {
                    // Read before RemoveAt and reused below as the size the list had before this
                    // removal. The loop never continues past a removal, because it breaks straight
                    // after, so the stale bound is never used to index.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Delegate Equals compares target and method, so a new delegate built from
                        // the same instance method matches one added earlier. A null value never
                        // matches, and a handler never added falls through the loop with nothing
                        // changed.
                        if ((helper.m_CurDocChangeDelegate != null) && helper.m_CurDocChangeDelegate.Equals(value))
                        {
                            // Removed from the list first; the helper reference stays in the local
                            // so its cookie is still available for Unadvise.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // The cookie saved by the matching add tells the source which advised
                            // sink to stop calling.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // count is the size before removal, so count <= 1 means the helper
                            // just removed was the last one. Example: with two helpers, the first
                            // remove sees count 2 and keeps the connection; the second sees count
                            // 1 and releases it.
                            if (count <= 1)
                            {
                                // Drops the runtime's reference to the connection point once no
                                // helper is advised on it any longer.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                // Clearing both fields together restores the starting state, so
                                // the next add runs Init again.
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Stopping at the first match removes exactly one subscription per
                            // call and avoids indexing the list after RemoveAt shifted it.
                            break;
                        }
                    }
                }
            }
            finally
            {
                // Released in finally, so an exception from Unadvise doesn't leave the lock held.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurDocClose handler. The count tested below counts helpers for every
        /// event, not just CurDocClose. The connection point therefore stays open while any handler
        /// of any event is still attached.
        /// </summary>
        public void remove_CurDocClose(_DCadEvMgrEvents60_CurDocCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only helpers with a non-null CurDocClose slot are compared; helpers for
                        // other events are skipped.
                        if ((helper.m_CurDocCloseDelegate != null) && helper.m_CurDocCloseDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // True only when this was the sole helper in the whole list.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhase handler. If the same delegate was added twice, one call
        /// removes only the earlier helper, and the later one keeps receiving until a second
        /// remove.
        /// </summary>
        public void remove_CurPhase(_DCadEvMgrEvents60_CurPhaseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Equality is checked on the CurPhase slot alone.
                        if ((helper.m_CurPhaseDelegate != null) && helper.m_CurPhaseDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseCharStyle handler. When the value matches nothing, the loop
        /// ends without touching the list or the connection point, so removing an unknown handler
        /// is harmless.
        /// </summary>
        public void remove_CurPhaseCharStyle(_DCadEvMgrEvents60_CurPhaseCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurPhaseCharStyleDelegate != null) && helper.m_CurPhaseCharStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise with the cookie that the matching add stored on this
                            // helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseColour handler. Example: with helpers [CurPhaseColour A,
        /// CurPhaseColour B], removing B checks index 0 (no match), then index 1, removes it, and
        /// leaves A advised.
        /// </summary>
        public void remove_CurPhaseColour(_DCadEvMgrEvents60_CurPhaseColourEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The CurPhaseColour slot is the only field compared.
                        if ((helper.m_CurPhaseColourDelegate != null) && helper.m_CurPhaseColourDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseInclusion handler. After the last helper goes, both fields
        /// become null. A following remove of any kind then exits at the null check.
        /// </summary>
        public void remove_CurPhaseInclusion(_DCadEvMgrEvents60_CurPhaseInclusionEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurPhaseInclusionDelegate != null) && helper.m_CurPhaseInclusionDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Clearing the list too is what makes later removes stop at the
                                // null check instead of searching an empty list.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseLineStyle handler, searching in subscription order and stopping
        /// at the first equal delegate.
        /// </summary>
        public void remove_CurPhaseLineStyle(_DCadEvMgrEvents60_CurPhaseLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurPhaseLineStyleDelegate != null) && helper.m_CurPhaseLineStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Tells the source to stop calling this helper; the cookie identifies
                            // it among all helpers advised on the same connection point.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhasePen handler. A helper stored for a null value has an unset
        /// slot, so the non-null test skips it and it is never removed here.
        /// </summary>
        public void remove_CurPhasePen(_DCadEvMgrEvents60_CurPhasePenEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Non-null test first, then delegate equality on the CurPhasePen slot.
                        if ((helper.m_CurPhasePenDelegate != null) && helper.m_CurPhasePenDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseStatus handler. The lock makes the read of count, the removal
        /// and the release one step, so no add can slip a helper in between and be left on a
        /// released connection point.
        /// </summary>
        public void remove_CurPhaseStatus(_DCadEvMgrEvents60_CurPhaseStatusEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurPhaseStatusDelegate != null) && helper.m_CurPhaseStatusDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Release happens only for the last helper; earlier removals leave the
                            // connection point in place.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurViewChange handler. Delegates are compared with Equals rather than
        /// by reference, so an equal but separately created delegate still finds its helper.
        /// </summary>
        public void remove_CurViewChange(_DCadEvMgrEvents60_CurViewChangeEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the CurViewChange slot only.
                        if ((helper.m_CurViewChangeDelegate != null) && helper.m_CurViewChangeDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurViewClose handler. When other helpers remain, the method returns
        /// after Unadvise with m_ConnectionPoint still set for them.
        /// </summary>
        public void remove_CurViewClose(_DCadEvMgrEvents60_CurViewCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurViewCloseDelegate != null) && helper.m_CurViewCloseDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise by the helper's own cookie, leaving every other advised
                            // helper in place.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurViewExtents handler. Nothing happens when the list is null, when no
        /// helper holds an equal CurViewExtents delegate, or when the value is null.
        /// </summary>
        public void remove_CurViewExtents(_DCadEvMgrEvents60_CurViewExtentsEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The match test reads the CurViewExtents slot only.
                        if ((helper.m_CurViewExtentsDelegate != null) && helper.m_CurViewExtentsDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurViewSave handler. It walks the list in subscription order, so the
        /// oldest equal subscription is removed first.
        /// </summary>
        public void remove_CurViewSave(_DCadEvMgrEvents60_CurViewSaveEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CurViewSaveDelegate != null) && helper.m_CurViewSaveDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // The cookie from the matching add is passed back to the source here.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CustomCommand handler. Example: three helpers of mixed events give
        /// count 3. Removing the CustomCommand one leaves two, and the connection point stays
        /// because 3 is not &lt;= 1.
        /// </summary>
        public void remove_CustomCommand(_DCadEvMgrEvents60_CustomCommandEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Equality on the CustomCommand slot decides the match.
                        if ((helper.m_CustomCommandDelegate != null) && helper.m_CustomCommandDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one EditDelete handler. The break after a match means at most one helper is
        /// removed per call, whatever the number of duplicates.
        /// </summary>
        public void remove_EditDelete(_DCadEvMgrEvents60_EditDeleteEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Helpers made for other events have this slot unset and are passed over.
                        if ((helper.m_EditDeleteDelegate != null) && helper.m_EditDeleteDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one EditPlaceItem handler. Once the last helper of any kind is removed, the
        /// connection point is released and the container is asked again on the next add.
        /// </summary>
        public void remove_EditPlaceItem(_DCadEvMgrEvents60_EditPlaceItemEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the EditPlaceItem slot of each helper in turn.
                        if ((helper.m_EditPlaceItemDelegate != null) && helper.m_EditPlaceItemDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one LayerName handler. If the list is non-null but holds no LayerName
        /// helper, the loop runs to the end and nothing changes.
        /// </summary>
        public void remove_LayerName(_DCadEvMgrEvents60_LayerNameEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_LayerNameDelegate != null) && helper.m_LayerNameDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // The helper has already been taken out of the list; this stops the
                            // source calling it.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one LayerOwnership handler, using the same search, unadvise and last-helper
        /// release as the other remove accessors.
        /// </summary>
        public void remove_LayerOwnership(_DCadEvMgrEvents60_LayerOwnershipEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the LayerOwnership slot is checked for a match.
                        if ((helper.m_LayerOwnershipDelegate != null) && helper.m_LayerOwnershipDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one LayerUpdate handler. The size saved before RemoveAt is what the release
        /// test uses, so a list of one becomes empty and triggers the release in the same call.
        /// </summary>
        public void remove_LayerUpdate(_DCadEvMgrEvents60_LayerUpdateEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_LayerUpdateDelegate != null) && helper.m_LayerUpdateDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // count here still holds the pre-removal size.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one MgdsActivate handler. Removing a handler that was already removed finds
        /// no match and returns quietly.
        /// </summary>
        public void remove_MgdsActivate(_DCadEvMgrEvents60_MgdsActivateEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the MgdsActivate slot with delegate Equals.
                        if ((helper.m_MgdsActivateDelegate != null) && helper.m_MgdsActivateDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one MgdsClose handler. While the lock is held, concurrent adds wait, so
        /// they see either the old connection point or the cleared fields, never a mix.
        /// </summary>
        public void remove_MgdsClose(_DCadEvMgrEvents60_MgdsCloseEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_MgdsCloseDelegate != null) && helper.m_MgdsCloseDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the matching helper by its cookie.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one MgdsPosition handler. Example: one helper in the list, count 1.
        /// Removing it unadvises, releases the connection point and nulls both fields.
        /// </summary>
        public void remove_MgdsPosition(_DCadEvMgrEvents60_MgdsPositionEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Matches on the MgdsPosition slot only.
                        if ((helper.m_MgdsPositionDelegate != null) && helper.m_MgdsPositionDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SelectionList handler, leaving helpers for every other event untouched
        /// even when they hold the same delegate object in another slot.
        /// </summary>
        public void remove_SelectionList(_DCadEvMgrEvents60_SelectionListEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the SelectionList slot is tested.
                        if ((helper.m_SelectionListDelegate != null) && helper.m_SelectionListDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SelectionMode handler. When nothing matches, neither Unadvise nor the
        /// release runs.
        /// </summary>
        public void remove_SelectionMode(_DCadEvMgrEvents60_SelectionModeEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The SelectionMode slot is compared by delegate equality.
                        if ((helper.m_SelectionModeDelegate != null) && helper.m_SelectionModeDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one Snap handler. Duplicates are removed one per call, oldest first.
        /// </summary>
        public void remove_Snap(_DCadEvMgrEvents60_SnapEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_SnapDelegate != null) && helper.m_SnapDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Cookie-based Unadvise for just this subscription.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetAxes handler. The release branch runs only when this removal empties
        /// the list.
        /// </summary>
        public void remove_SetAxes(_DCadEvMgrEvents60_SetAxesEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the SetAxes slot only.
                        if ((helper.m_SetAxesDelegate != null) && helper.m_SetAxesDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetCharStyle handler. Helpers holding a SetEditCharStyle handler are
        /// not considered, since only the SetCharStyle slot is compared.
        /// </summary>
        public void remove_SetCharStyle(_DCadEvMgrEvents60_SetCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the SetCharStyle slot.
                        if ((helper.m_SetCharStyleDelegate != null) && helper.m_SetCharStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetEditCharStyle handler, searching from the front and stopping at the
        /// first equal delegate.
        /// </summary>
        public void remove_SetEditCharStyle(_DCadEvMgrEvents60_SetEditCharStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_SetEditCharStyleDelegate != null) && helper.m_SetEditCharStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Stops the source calling the matched helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetEditColour handler. A null list or an unmatched value leaves all
        /// state as it was.
        /// </summary>
        public void remove_SetEditColour(_DCadEvMgrEvents60_SetEditColourEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The SetEditColour slot decides the match.
                        if ((helper.m_SetEditColourDelegate != null) && helper.m_SetEditColourDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetEditLineStyle handler. The connection point is released only when no
        /// helper of any event remains.
        /// </summary>
        public void remove_SetEditLineStyle(_DCadEvMgrEvents60_SetEditLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_SetEditLineStyleDelegate != null) && helper.m_SetEditLineStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Pre-removal count of one means the list is now empty.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetEditMaterial handler. With duplicates, the earliest equal
        /// subscription is the one removed.
        /// </summary>
        public void remove_SetEditMaterial(_DCadEvMgrEvents60_SetEditMaterialEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the SetEditMaterial slot is compared.
                        if ((helper.m_SetEditMaterialDelegate != null) && helper.m_SetEditMaterialDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetEditObject handler, following the same search-unadvise-release
        /// sequence as the other remove accessors.
        /// </summary>
        public void remove_SetEditObject(_DCadEvMgrEvents60_SetEditObjectEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_SetEditObjectDelegate != null) && helper.m_SetEditObjectDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise with the helper's stored cookie.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetLayer handler. After a release, the next add of any event reconnects
        /// through Init.
        /// </summary>
        public void remove_SetLayer(_DCadEvMgrEvents60_SetLayerEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the SetLayer slot only.
                        if ((helper.m_SetLayerDelegate != null) && helper.m_SetLayerDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetLineStyle handler; the loop ends at the first match, so later equal
        /// helpers stay advised.
        /// </summary>
        public void remove_SetLineStyle(_DCadEvMgrEvents60_SetLineStyleEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the SetLineStyle slot.
                        if ((helper.m_SetLineStyleDelegate != null) && helper.m_SetLineStyleDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetObject handler. The search never looks at SetEditObject slots, so
        /// the two kinds of handler are removed independently.
        /// </summary>
        public void remove_SetObject(_DCadEvMgrEvents60_SetObjectEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The SetObject slot is compared with delegate Equals.
                        if ((helper.m_SetObjectDelegate != null) && helper.m_SetObjectDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one SetUnits handler. When this is the last helper, the provider returns to
        /// its initial state with both fields null.
        /// </summary>
        public void remove_SetUnits(_DCadEvMgrEvents60_SetUnitsEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the SetUnits slot is tested.
                        if ((helper.m_SetUnitsDelegate != null) && helper.m_SetUnitsDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CommandEnd handler with the shared add pattern: lock, lazy Init, fresh
        /// helper, Advise, then cookie, delegate and append.
        /// </summary>
        public void add_CommandEnd(_DCadEvMgrEvents60_CommandEndEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CommandEnd slot is set on this helper.
                helper.m_CommandEndDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CommandStart handler. Each call adds one helper and one advise, even for a
        /// delegate already subscribed.
        /// </summary>
        public void add_CommandStart(_DCadEvMgrEvents60_CommandStartEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The CommandStart slot holds this handler for remove_CommandStart to match.
                helper.m_CommandStartDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a PrintEnd handler. If Advise fails, the helper is dropped and the list is
        /// unchanged.
        /// </summary>
        public void add_PrintEnd(_DCadEvMgrEvents60_PrintEndEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the PrintEnd slot only.
                helper.m_PrintEndDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a PrintStart handler, reusing the current connection point or creating one
        /// through Init when none is held.
        /// </summary>
        public void add_PrintStart(_DCadEvMgrEvents60_PrintStartEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The PrintStart slot receives the value.
                helper.m_PrintStartDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CommandEnd handler. It removes the first helper whose CommandEnd slot
        /// equals the value and releases the connection point if that helper was the last of any
        /// kind.
        /// </summary>
        public void remove_CommandEnd(_DCadEvMgrEvents60_CommandEndEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the CommandEnd slot only.
                        if ((helper.m_CommandEndDelegate != null) && helper.m_CommandEndDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CommandStart handler; a value that was never added, or null, changes
        /// nothing.
        /// </summary>
        public void remove_CommandStart(_DCadEvMgrEvents60_CommandStartEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the CommandStart slot.
                        if ((helper.m_CommandStartDelegate != null) && helper.m_CommandStartDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one PrintEnd handler. Example: helpers [PrintEnd, PrintStart], count 2.
        /// Removing PrintEnd leaves one helper and keeps the connection point.
        /// </summary>
        public void remove_PrintEnd(_DCadEvMgrEvents60_PrintEndEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the PrintEnd slot is tested.
                        if ((helper.m_PrintEndDelegate != null) && helper.m_PrintEndDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one PrintStart handler. If it was the only helper left, the connection
        /// point is released and both fields are nulled.
        /// </summary>
        public void remove_PrintStart(_DCadEvMgrEvents60_PrintStartEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the PrintStart slot with delegate Equals.
                        if ((helper.m_PrintStartDelegate != null) && helper.m_PrintStartDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CommandCallback handler. The cookie returned by Advise is kept on the
        /// helper so this one subscription can be undone later.
        /// </summary>
        public void add_CommandCallback(_DCadEvMgrEvents60_CommandCallbackEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CommandCallback slot is set.
                helper.m_CommandCallbackDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CommandKeyCallback handler. Its helper is separate from any CommandCallback
        /// helper, and the two are removed through different slots.
        /// </summary>
        public void add_CommandKeyCallback(_DCadEvMgrEvents60_CommandKeyCallbackEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the CommandKeyCallback slot.
                helper.m_CommandKeyCallbackDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CustomControl handler; the lock keeps the lazy Init and the append together
        /// for concurrent callers.
        /// </summary>
        public void add_CustomControl(_DCadEvMgrEvents60_CustomControlEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The CustomControl slot holds the handler.
                helper.m_CustomControlDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CustomMenu handler. Adding it again makes a second helper, with its own
        /// cookie, that needs its own remove.
        /// </summary>
        public void add_CustomMenu(_DCadEvMgrEvents60_CustomMenuEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CustomMenu slot is assigned.
                helper.m_CustomMenuDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CustomMenuPopup handler. Its helper is tracked apart from CustomMenu
        /// helpers, and removal compares only its own slot.
        /// </summary>
        public void add_CustomMenuPopup(_DCadEvMgrEvents60_CustomMenuPopupEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the CustomMenuPopup slot.
                helper.m_CustomMenuPopupDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a DynamicPos handler. A null value is advised and kept, but remove_DynamicPos
        /// skips helpers with an unset slot, so it can't be taken out.
        /// </summary>
        public void add_DynamicPos(_DCadEvMgrEvents60_DynamicPosEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The DynamicPos slot receives the value as given.
                helper.m_DynamicPosDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseLink handler, sharing the single connection point with every other
        /// subscription on this provider.
        /// </summary>
        public void add_CurPhaseLink(_DCadEvMgrEvents60_CurPhaseLinkEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the CurPhaseLink slot is filled.
                helper.m_CurPhaseLinkDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a CurPhaseMaterial handler. When the provider is empty, this call looks up
        /// the connection point again through Init before advising.
        /// </summary>
        public void add_CurPhaseMaterial(_DCadEvMgrEvents60_CurPhaseMaterialEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DCadEvMgrEvents60_SinkHelper helper = new _DCadEvMgrEvents60_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the CurPhaseMaterial slot.
                helper.m_CurPhaseMaterialDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CommandCallback handler. The search skips CommandKeyCallback helpers,
        /// because it compares the CommandCallback slot alone.
        /// </summary>
        public void remove_CommandCallback(_DCadEvMgrEvents60_CommandCallbackEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the CommandCallback slot.
                        if ((helper.m_CommandCallbackDelegate != null) && helper.m_CommandCallbackDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CommandKeyCallback handler, removing the earliest equal subscription
        /// and stopping there.
        /// </summary>
        public void remove_CommandKeyCallback(_DCadEvMgrEvents60_CommandKeyCallbackEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the CommandKeyCallback slot is compared.
                        if ((helper.m_CommandKeyCallbackDelegate != null) && helper.m_CommandKeyCallbackDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CustomControl handler. A null list means nothing was subscribed, and
        /// the method returns without touching the source.
        /// </summary>
        public void remove_CustomControl(_DCadEvMgrEvents60_CustomControlEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the CustomControl slot with delegate Equals.
                        if ((helper.m_CustomControlDelegate != null) && helper.m_CustomControlDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CustomMenu handler. The connection point survives while other helpers
        /// remain, since the release test uses the total count.
        /// </summary>
        public void remove_CustomMenu(_DCadEvMgrEvents60_CustomMenuEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the CustomMenu slot.
                        if ((helper.m_CustomMenuDelegate != null) && helper.m_CustomMenuDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CustomMenuPopup handler; helpers for CustomMenu are not considered.
        /// </summary>
        public void remove_CustomMenuPopup(_DCadEvMgrEvents60_CustomMenuPopupEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Only the CustomMenuPopup slot is tested.
                        if ((helper.m_CustomMenuPopupDelegate != null) && helper.m_CustomMenuPopupDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one DynamicPos handler. Duplicates are removed one per call, starting with
        /// the earliest.
        /// </summary>
        public void remove_DynamicPos(_DCadEvMgrEvents60_DynamicPosEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Compares the DynamicPos slot only.
                        if ((helper.m_DynamicPosDelegate != null) && helper.m_DynamicPosDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseLink handler. If it was the last helper, the provider is reset
        /// so the next add re-runs Init.
        /// </summary>
        public void remove_CurPhaseLink(_DCadEvMgrEvents60_CurPhaseLinkEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Match on the CurPhaseLink slot.
                        if ((helper.m_CurPhaseLinkDelegate != null) && helper.m_CurPhaseLinkDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one CurPhaseMaterial handler. It follows the same search, Unadvise and
        /// last-helper release as every other remove accessor.
        /// </summary>
        public void remove_CurPhaseMaterial(_DCadEvMgrEvents60_CurPhaseMaterialEventHandler value)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DCadEvMgrEvents60_SinkHelper helper = (_DCadEvMgrEvents60_SinkHelper) this.m_aEventSinkHelpers[i];
                        // The CurPhaseMaterial slot is the only field compared.
                        if ((helper.m_CurPhaseMaterialDelegate != null) && helper.m_CurPhaseMaterialDelegate.Equals(value))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Touches neither m_ConnectionPoint nor the helper list; helpers are unadvised, and the
        /// connection point released, only through the remove accessors.
        /// </summary>
        public void Dispose()
        {
            // No finalizer backs this class, so there is no teardown to run here.
            GC.SuppressFinalize(this);
        }

        // Fields
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until the first add and again after the last remove; it is set and cleared together
        /// with the helper list.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Set once by the constructor and kept, so Init can look up the connection point again
        /// each time the provider is emptied and reused.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
    }
}
