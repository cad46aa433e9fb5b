/*
 * Bridges COM connection-point events to .NET delegates. A sink helper implements an event
 * interface, and each method the COM source calls is passed to the delegate stored in that sink,
 * or ignored if none is stored. The event provider wraps the source object as an
 * IConnectionPointContainer. On the first handler it looks up the connection point, then gives
 * each handler its own sink, registered with Advise and kept with its cookie. Removing a handler
 * unadvises the matching sink, and removing the last one releases the connection point so the next
 * add looks it up again. All add and remove work runs under a lock on the provider.
 */
using System;
using System.Security;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace CadevmgrLib60 {
	#region dispinterface _DMGDSListenerEvents
	/// <summary>
	/// The sink object handed to Advise for the MicroGDSStart event interface.
	/// ClassInterfaceType.None means COM clients see only the implemented event interface, not a
	/// generated class interface.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DMGDSListenerEvents_SinkHelper : _DMGDSListenerEvents {
		/// <summary>
		/// Handler for this sink. add_MicroGDSStart sets it, and remove_MicroGDSStart compares it
		/// with Equals to find which sink to unadvise.
		/// </summary>
		public _DMGDSListenerEvents_MicroGDSStartEventHandler m_MicroGDSStartDelegate;
		/// <summary>
		/// Cookie returned by Advise. Unadvise needs it to disconnect exactly this sink. It stays 0
		/// until the provider stores the real value.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// With no delegate stored the call returns normally and does nothing, so the COM source
		/// sees no error.
		/// </summary>
		public void MicroGDSStart(int a) {
			if (m_MicroGDSStartDelegate != null) {
				m_MicroGDSStartDelegate(a);
				return;
			} // end of if
		}
		/// <summary>
		/// Internal, so only code in this assembly such as the provider creates sinks. Both fields
		/// start empty and are filled in after Advise succeeds.
		/// </summary>
		internal _DMGDSListenerEvents_SinkHelper() {
			m_dwCookie = 0;
			m_MicroGDSStartDelegate = null;
		}
	}
	internal sealed partial class _DMGDSListenerEvents_EventProvider : _DMGDSListenerEvents_Event, System.IDisposable {
		/// <summary>
		/// The source object, set once in the constructor. Init uses it to find the connection
		/// point again after a full teardown.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Registered sinks in subscription order. It keeps each sink and its cookie alive for
		/// Unadvise. It is null before the first add and after the last remove.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Connection point for the event interface. Null means not yet looked up or released after
		/// the last remove, and add_MicroGDSStart uses that null to decide whether to call Init.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Finds the connection point by the event interface identifier and starts a fresh sink
		/// list. If the container has no point for that identifier, the call fails and no state is
		/// changed.
		/// </summary>
		private void Init() {
			IConnectionPoint pCP = null;
			// Guid(byte[]) needs exactly 16 bytes and reads them in its own field byte order, so
			// the array must stay in this exact form.
			System.Guid guid = new System.Guid(new byte[] { 232, 248, 162, 191, 174, 83, 211, 17, 154, 141, 0, 16, 90, 72, 250, 103 });
			// Request the connection point.
			m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
			// Assigned only after FindConnectionPoint returns, so a failed lookup leaves the field
			// null and the next add tries again.
			m_ConnectionPoint = pCP;
			// A new list is made each time, which replaces the null that remove_MicroGDSStart
			// leaves after the last handler goes.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		/// <summary>
		/// Each call makes a new sink and a separate Advise. Adding the same handler twice gives
		/// two subscriptions, the handler runs twice per event, and each remove takes away only one
		/// of them.
		/// </summary>
		public void add_MicroGDSStart(_DMGDSListenerEvents_MicroGDSStartEventHandler handler) {
			// Locking serializes the null check, Init and the list update against
			// remove_MicroGDSStart, so two threads cannot both run Init or change the list at the
			// same time.
			lock (this) {
				int dwCookie;
				// True on the first subscription and again after the last handler was removed.
				if (m_ConnectionPoint == null) {
					Init();
				} // end if
				// Create an EventSink
				_DMGDSListenerEvents_SinkHelper oSink = new _DMGDSListenerEvents_SinkHelper();
				// Connect the sink helper to the connection point
				m_ConnectionPoint.Advise(oSink, out dwCookie);
				//Store values in helper for use on Remove
				oSink.m_dwCookie = dwCookie;
				// Until this assignment the sink is advised but holds no delegate, so a callback
				// arriving in between is ignored by the sink.
				oSink.m_MicroGDSStartDelegate = handler;
				// Adding only after Advise succeeds means a failed Advise leaves no sink in the
				// list.
				m_aEventSinkHelpers.Add(oSink);
			}
			// End lock block
		}
		/// <summary>
		/// Searches from the start for the first sink whose delegate equals the handler and
		/// disconnects only that sink. A handler that was never added, or a call made before any
		/// add, changes nothing.
		/// </summary>
		public void remove_MicroGDSStart(_DMGDSListenerEvents_MicroGDSStartEventHandler handler) {
			lock (this) {
				if (m_aEventSinkHelpers != null) {
					_DMGDSListenerEvents_SinkHelper oSink;
					// Read once before the loop. The branches below break right after RemoveAt, so
					// the loop never reads past the shortened list.
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count) {
						do {
							oSink = (_DMGDSListenerEvents_SinkHelper)m_aEventSinkHelpers[index];
							// Delegate.Equals compares target and method, so a separately built
							// delegate for the same method and object still matches the stored
							// one.
							if (((oSink.m_MicroGDSStartDelegate != null) && oSink.m_MicroGDSStartDelegate.Equals(handler))) {
								m_aEventSinkHelpers.RemoveAt(index);
								// The stored cookie tells the source which sink to stop calling.
								// The sink is already out of the list, so it is no longer
								// referenced from here.
								m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
								// More than one sink before the removal means others remain, so
								// the connection point stays in use.
								if ((count > 1))
									break;
								// Reached only when the removed sink was the only one. For
								// example, add A and B (count 2), remove A: count is 2, so the
								// point stays. Then remove B: count is 1, so the point is released
								// and both fields are nulled, and the next add runs Init again.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
								break;
								// End if statement
							}
							// Advances only when this sink did not match, and the loop stops once
							// every one of the count entries has been checked.
							index = (index + 1);
						} while ((index < count));
						// End do loop
					}
				}
			}
			// End lock block
		}
		/// <summary>
		/// The cast throws InvalidCastException if obj is not a connection-point container. No
		/// lookup happens here, because the connection point is found on the first add.
		/// </summary>
		public _DMGDSListenerEvents_EventProvider(object obj) {
			m_ConnectionPointContainer = (IConnectionPointContainer)obj;
		}
		/// <summary>
		/// Current subscriptions are left as they are here. They end only through
		/// remove_MicroGDSStart.
		/// </summary>
		public void Dispose() {
			// No finalizer backs this class, so there is no teardown to run here.
			System.GC.SuppressFinalize(this);
		}
	}
	#endregion dispinterface _DMGDSListenerEvents
	#region dispinterface _DCadEvMgrEvents60
	/// <summary>
	/// Sink for the larger event interface. A single instance has a delegate slot for each event
	/// method, and each method forwards to its slot only when that slot is set. Events whose slot
	/// is null return without effect.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DCadEvMgrEvents60_SinkHelper : _DCadEvMgrEvents60 {
		/// <summary>
		/// Each field below holds the handler for the method of the same name. Null means that
		/// event is ignored by this sink.
		/// </summary>
		public _DCadEvMgrEvents60_MgdsActivateEventHandler m_MgdsActivateDelegate;
		public _DCadEvMgrEvents60_MgdsCloseEventHandler m_MgdsCloseDelegate;
		public _DCadEvMgrEvents60_MgdsPositionEventHandler m_MgdsPositionDelegate;
		public _DCadEvMgrEvents60_CurDocChangeEventHandler m_CurDocChangeDelegate;
		public _DCadEvMgrEvents60_CurDocCloseEventHandler m_CurDocCloseDelegate;
		public _DCadEvMgrEvents60_CurViewChangeEventHandler m_CurViewChangeDelegate;
		public _DCadEvMgrEvents60_CurViewCloseEventHandler m_CurViewCloseDelegate;
		public _DCadEvMgrEvents60_CurViewSaveEventHandler m_CurViewSaveDelegate;
		public _DCadEvMgrEvents60_CurViewExtentsEventHandler m_CurViewExtentsDelegate;
		public _DCadEvMgrEvents60_EditDeleteEventHandler m_EditDeleteDelegate;
		public _DCadEvMgrEvents60_EditPlaceItemEventHandler m_EditPlaceItemDelegate;
		public _DCadEvMgrEvents60_LayerNameEventHandler m_LayerNameDelegate;
		public _DCadEvMgrEvents60_LayerOwnershipEventHandler m_LayerOwnershipDelegate;
		public _DCadEvMgrEvents60_LayerUpdateEventHandler m_LayerUpdateDelegate;
		public _DCadEvMgrEvents60_CurPhaseEventHandler m_CurPhaseDelegate;
		public _DCadEvMgrEvents60_CurPhaseStatusEventHandler m_CurPhaseStatusDelegate;
		public _DCadEvMgrEvents60_CurPhaseColourEventHandler m_CurPhaseColourDelegate;
		public _DCadEvMgrEvents60_CurPhaseInclusionEventHandler m_CurPhaseInclusionDelegate;
		public _DCadEvMgrEvents60_CurPhaseLineStyleEventHandler m_CurPhaseLineStyleDelegate;
		public _DCadEvMgrEvents60_CurPhaseCharStyleEventHandler m_CurPhaseCharStyleDelegate;
		public _DCadEvMgrEvents60_CurPhasePenEventHandler m_CurPhasePenDelegate;
		public _DCadEvMgrEvents60_SelectionListEventHandler m_SelectionListDelegate;
		public _DCadEvMgrEvents60_SelectionModeEventHandler m_SelectionModeDelegate;
		public _DCadEvMgrEvents60_SnapEventHandler m_SnapDelegate;
		public _DCadEvMgrEvents60_SetAxesEventHandler m_SetAxesDelegate;
		public _DCadEvMgrEvents60_SetCharStyleEventHandler m_SetCharStyleDelegate;
		public _DCadEvMgrEvents60_SetLayerEventHandler m_SetLayerDelegate;
		public _DCadEvMgrEvents60_SetLineStyleEventHandler m_SetLineStyleDelegate;
		public _DCadEvMgrEvents60_SetObjectEventHandler m_SetObjectDelegate;
		public _DCadEvMgrEvents60_SetUnitsEventHandler m_SetUnitsDelegate;
		public _DCadEvMgrEvents60_SetEditObjectEventHandler m_SetEditObjectDelegate;
		public _DCadEvMgrEvents60_SetEditLineStyleEventHandler m_SetEditLineStyleDelegate;
		public _DCadEvMgrEvents60_SetEditCharStyleEventHandler m_SetEditCharStyleDelegate;
		public _DCadEvMgrEvents60_SetEditMaterialEventHandler m_SetEditMaterialDelegate;
		public _DCadEvMgrEvents60_CustomMenuEventHandler m_CustomMenuDelegate;
		public _DCadEvMgrEvents60_CommandStartEventHandler m_CommandStartDelegate;
		public _DCadEvMgrEvents60_CommandEndEventHandler m_CommandEndDelegate;
		public _DCadEvMgrEvents60_PrintStartEventHandler m_PrintStartDelegate;
		public _DCadEvMgrEvents60_PrintEndEventHandler m_PrintEndDelegate;
		public _DCadEvMgrEvents60_CommandCallbackEventHandler m_CommandCallbackDelegate;
		public _DCadEvMgrEvents60_CommandKeyCallbackEventHandler m_CommandKeyCallbackDelegate;
		public _DCadEvMgrEvents60_CustomMenuPopupEventHandler m_CustomMenuPopupDelegate;
		public _DCadEvMgrEvents60_CustomControlEventHandler m_CustomControlDelegate;
		public _DCadEvMgrEvents60_CustomCommandEventHandler m_CustomCommandDelegate;
		public _DCadEvMgrEvents60_DynamicPosEventHandler m_DynamicPosDelegate;
		public _DCadEvMgrEvents60_CurPhaseLinkEventHandler m_CurPhaseLinkDelegate;
		public _DCadEvMgrEvents60_SetEditColourEventHandler m_SetEditColourDelegate;
		public _DCadEvMgrEvents60_CurPhaseMaterialEventHandler m_CurPhaseMaterialDelegate;
		/// <summary>
		/// Cookie from Advise for this sink, kept so Unadvise can disconnect it. It is 0 until set.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// Parameters passed by ref go to the handler by reference, so values the handler assigns
		/// are what this method's caller gets back.
		/// </summary>
		public void MgdsActivate(ref short a) {
			if (m_MgdsActivateDelegate != null) {
				m_MgdsActivateDelegate(ref a);
				return;
			} // end of if
		}
		public void MgdsClose() {
			if (m_MgdsCloseDelegate != null) {
				m_MgdsCloseDelegate();
				return;
			} // end of if
		}
		/// <summary>
		/// All eight values go through by reference, so the handler can both read and replace each
		/// one for the caller.
		/// </summary>
		public void MgdsPosition(ref int a, ref int b, ref int c, ref int d, ref int e, ref int f, ref int g, ref int h) {
			if (m_MgdsPositionDelegate != null) {
				m_MgdsPositionDelegate(ref a, ref b, ref c, ref d, ref e, ref f, ref g, ref h);
				return;
			} // end of if
		}
		public void CurDocChange(ref string a) {
			if (m_CurDocChangeDelegate != null) {
				m_CurDocChangeDelegate(ref a);
				return;
			} // end of if
		}
		public void CurDocClose(ref string a) {
			if (m_CurDocCloseDelegate != null) {
				m_CurDocCloseDelegate(ref a);
				return;
			} // end of if
		}
		public void CurViewChange(ref string a) {
			if (m_CurViewChangeDelegate != null) {
				m_CurViewChangeDelegate(ref a);
				return;
			} // end of if
		}
		public void CurViewClose(ref string a) {
			if (m_CurViewCloseDelegate != null) {
				m_CurViewCloseDelegate(ref a);
				return;
			} // end of if
		}
		public void CurViewSave(ref string a) {
			if (m_CurViewSaveDelegate != null) {
				m_CurViewSaveDelegate(ref a);
				return;
			} // end of if
		}
		/// <summary>
		/// Four doubles by reference. The handler sees the incoming values and whatever it writes
		/// flows back.
		/// </summary>
		public void CurViewExtents(ref double a, ref double b, ref double c, ref double d) {
			if (m_CurViewExtentsDelegate != null) {
				m_CurViewExtentsDelegate(ref a, ref b, ref c, ref d);
				return;
			} // end of if
		}
		public void EditDelete() {
			if (m_EditDeleteDelegate != null) {
				m_EditDeleteDelegate();
				return;
			} // end of if
		}
		public void EditPlaceItem() {
			if (m_EditPlaceItemDelegate != null) {
				m_EditPlaceItemDelegate();
				return;
			} // end of if
		}
		public void LayerName(ref int a, ref string b) {
			if (m_LayerNameDelegate != null) {
				m_LayerNameDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void LayerOwnership(ref int a, ref short b) {
			if (m_LayerOwnershipDelegate != null) {
				m_LayerOwnershipDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void LayerUpdate() {
			if (m_LayerUpdateDelegate != null) {
				m_LayerUpdateDelegate();
				return;
			} // end of if
		}
		public void CurPhase(ref int a, ref int b, ref int c) {
			if (m_CurPhaseDelegate != null) {
				m_CurPhaseDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhaseStatus(ref int a, ref int b, ref int c) {
			if (m_CurPhaseStatusDelegate != null) {
				m_CurPhaseStatusDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhaseColour(ref int a, ref int b, ref int c) {
			if (m_CurPhaseColourDelegate != null) {
				m_CurPhaseColourDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhaseInclusion(ref int a, ref int b, ref string c) {
			if (m_CurPhaseInclusionDelegate != null) {
				m_CurPhaseInclusionDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhaseLineStyle(ref int a, ref int b, ref string c) {
			if (m_CurPhaseLineStyleDelegate != null) {
				m_CurPhaseLineStyleDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhaseCharStyle(ref int a, ref int b, ref string c) {
			if (m_CurPhaseCharStyleDelegate != null) {
				m_CurPhaseCharStyleDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void CurPhasePen(ref int a, ref int b, ref int c) {
			if (m_CurPhasePenDelegate != null) {
				m_CurPhasePenDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		public void SelectionList(ref int a) {
			if (m_SelectionListDelegate != null) {
				m_SelectionListDelegate(ref a);
				return;
			} // end of if
		}
		public void SelectionMode(ref short a) {
			if (m_SelectionModeDelegate != null) {
				m_SelectionModeDelegate(ref a);
				return;
			} // end of if
		}
		/// <summary>
		/// Mixed types, all by reference, passed through in the same order the source supplied
		/// them.
		/// </summary>
		public void Snap(ref double a, ref double b, ref double c, ref short d, ref int e, ref int f, ref int g) {
			if (m_SnapDelegate != null) {
				m_SnapDelegate(ref a, ref b, ref c, ref d, ref e, ref f, ref g);
				return;
			} // end of if
		}
		public void SetAxes(ref double a, ref double b, ref double c, ref double d, ref double e, ref double f, ref double g) {
			if (m_SetAxesDelegate != null) {
				m_SetAxesDelegate(ref a, ref b, ref c, ref d, ref e, ref f, ref g);
				return;
			} // end of if
		}
		public void SetCharStyle(ref string a) {
			if (m_SetCharStyleDelegate != null) {
				m_SetCharStyleDelegate(ref a);
				return;
			} // end of if
		}
		public void SetLayer(ref int a) {
			if (m_SetLayerDelegate != null) {
				m_SetLayerDelegate(ref a);
				return;
			} // end of if
		}
		public void SetLineStyle(ref string a) {
			if (m_SetLineStyleDelegate != null) {
				m_SetLineStyleDelegate(ref a);
				return;
			} // end of if
		}
		public void SetObject(ref int a, ref int b) {
			if (m_SetObjectDelegate != null) {
				m_SetObjectDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void SetUnits(ref string a, ref short b) {
			if (m_SetUnitsDelegate != null) {
				m_SetUnitsDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void SetEditObject(ref string a) {
			if (m_SetEditObjectDelegate != null) {
				m_SetEditObjectDelegate(ref a);
				return;
			} // end of if
		}
		public void SetEditLineStyle(ref short a, ref string b) {
			if (m_SetEditLineStyleDelegate != null) {
				m_SetEditLineStyleDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void SetEditCharStyle(ref short a, ref string b) {
			if (m_SetEditCharStyleDelegate != null) {
				m_SetEditCharStyleDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void SetEditMaterial(ref short a, ref string b) {
			if (m_SetEditMaterialDelegate != null) {
				m_SetEditMaterialDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void CustomMenu(ref int a) {
			if (m_CustomMenuDelegate != null) {
				m_CustomMenuDelegate(ref a);
				return;
			} // end of if
		}
		public void CommandStart(ref short a, ref int b) {
			if (m_CommandStartDelegate != null) {
				m_CommandStartDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void CommandEnd(ref short a, ref int b) {
			if (m_CommandEndDelegate != null) {
				m_CommandEndDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void PrintStart(ref string a, ref string b) {
			if (m_PrintStartDelegate != null) {
				m_PrintStartDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void PrintEnd() {
			if (m_PrintEndDelegate != null) {
				m_PrintEndDelegate();
				return;
			} // end of if
		}
		/// <summary>
		/// Ten arguments, all by reference, forwarded unchanged in position. CommandKeyCallback
		/// below has the same shape.
		/// </summary>
		public void CommandCallback(ref short a, ref int b, ref short c, ref double d, ref double e, ref double f, ref int g, ref int h, ref int i, ref short j) {
			if (m_CommandCallbackDelegate != null) {
				m_CommandCallbackDelegate(ref a, ref b, ref c, ref d, ref e, ref f, ref g, ref h, ref i, ref j);
				return;
			} // end of if
		}
		public void CommandKeyCallback(ref short a, ref int b, ref short c, ref double d, ref double e, ref double f, ref int g, ref int h, ref int i, ref short j) {
			if (m_CommandKeyCallbackDelegate != null) {
				m_CommandKeyCallbackDelegate(ref a, ref b, ref c, ref d, ref e, ref f, ref g, ref h, ref i, ref j);
				return;
			} // end of if
		}
		/// <summary>
		/// Unlike the two callbacks above, these arguments are by value, so anything the handler
		/// assigns to its parameters is not seen by the caller.
		/// </summary>
		public void CustomMenuPopup(short a, int b, short c, double d, double e, double f, int g, int h, int i, short j) {
			if (m_CustomMenuPopupDelegate != null) {
				m_CustomMenuPopupDelegate(a, b, c, d, e, f, g, h, i, j);
				return;
			} // end of if
		}
		/// <summary>
		/// By-value parameters, so the handler only receives the values and cannot pass changes
		/// back through them.
		/// </summary>
		public void CustomControl(string a, int b, int c, int d) {
			if (m_CustomControlDelegate != null) {
				m_CustomControlDelegate(a, b, c, d);
				return;
			} // end of if
		}
		/// <summary>
		/// By-value like CustomControl, so the handler's changes to the three ints stay local to
		/// it.
		/// </summary>
		public void CustomCommand(int a, int b, int c) {
			if (m_CustomCommandDelegate != null) {
				m_CustomCommandDelegate(a, b, c);
				return;
			} // end of if
		}
		public void DynamicPos(ref double a, ref double b, ref double c, ref short d) {
			if (m_DynamicPosDelegate != null) {
				m_DynamicPosDelegate(ref a, ref b, ref c, ref d);
				return;
			} // end of if
		}
		/// <summary>
		/// By value, unlike the other CurPhase methods, which pass their arguments by reference.
		/// </summary>
		public void CurPhaseLink(int a, int b, int c) {
			if (m_CurPhaseLinkDelegate != null) {
				m_CurPhaseLinkDelegate(a, b, c);
				return;
			} // end of if
		}
		public void SetEditColour(ref short a, ref string b) {
			if (m_SetEditColourDelegate != null) {
				m_SetEditColourDelegate(ref a, ref b);
				return;
			} // end of if
		}
		public void CurPhaseMaterial(ref int a, ref int b, ref string c) {
			if (m_CurPhaseMaterialDelegate != null) {
				m_CurPhaseMaterialDelegate(ref a, ref b, ref c);
				return;
			} // end of if
		}
		/// <summary>
		/// Sets the cookie to 0 and every slot to null, which are also the fields' default values,
		/// so a new sink ignores all events until slots are assigned.
		/// </summary>
		internal _DCadEvMgrEvents60_SinkHelper() {
			m_dwCookie = 0;
			m_MgdsActivateDelegate = null;
			m_MgdsCloseDelegate = null;
			m_MgdsPositionDelegate = null;
			m_CurDocChangeDelegate = null;
			m_CurDocCloseDelegate = null;
			m_CurViewChangeDelegate = null;
			m_CurViewCloseDelegate = null;
			m_CurViewSaveDelegate = null;
			m_CurViewExtentsDelegate = null;
			m_EditDeleteDelegate = null;
			m_EditPlaceItemDelegate = null;
			m_LayerNameDelegate = null;
			m_LayerOwnershipDelegate = null;
			m_LayerUpdateDelegate = null;
			m_CurPhaseDelegate = null;
			m_CurPhaseStatusDelegate = null;
			m_CurPhaseColourDelegate = null;
			m_CurPhaseInclusionDelegate = null;
			m_CurPhaseLineStyleDelegate = null;
			m_CurPhaseCharStyleDelegate = null;
			m_CurPhasePenDelegate = null;
			m_SelectionListDelegate = null;
			m_SelectionModeDelegate = null;
			m_SnapDelegate = null;
			m_SetAxesDelegate = null;
			m_SetCharStyleDelegate = null;
			m_SetLayerDelegate = null;
			m_SetLineStyleDelegate = null;
			m_SetObjectDelegate = null;
			m_SetUnitsDelegate = null;
			m_SetEditObjectDelegate = null;
			m_SetEditLineStyleDelegate = null;
			m_SetEditCharStyleDelegate = null;
			m_SetEditMaterialDelegate = null;
			m_CustomMenuDelegate = null;
			m_CommandStartDelegate = null;
			m_CommandEndDelegate = null;
			m_PrintStartDelegate = null;
			m_PrintEndDelegate = null;
			m_CommandCallbackDelegate = null;
			m_CommandKeyCallbackDelegate = null;
			m_CustomMenuPopupDelegate = null;
			m_CustomControlDelegate = null;
			m_CustomCommandDelegate = null;
			m_DynamicPosDelegate = null;
			m_CurPhaseLinkDelegate = null;
			m_SetEditColourDelegate = null;
			m_CurPhaseMaterialDelegate = null;
		}
	}
	#endregion dispinterface _DCadEvMgrEvents60
}
