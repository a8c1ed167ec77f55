/*
 * Connects managed event handlers to the component's COM connection point for _DVelveRoExV2Events.
 * Init looks the connection point up lazily on the first add. Each added handler gets its own sink
 * helper, which is Advised separately and kept, with its cookie, in one list shared by all four
 * events. A remove finds the matching sink and Unadvises it by cookie; once the last sink of any
 * kind is gone, the connection point is released so the next add starts over with Init.
 */
namespace BrimeRel {

	using System;
	using System.Runtime.InteropServices;
	using System.Collections;
	
	sealed partial class _DVelveRoExV2Events_EventProvider: _DVelveRoExV2Events_Event, IDisposable {
		
		UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds every live sink helper for all four events. It is null before the first add and
		/// again after the last remove.
		/// </summary>
		ArrayList m_aEventSinkHelpers;
		UCOMIConnectionPoint m_ConnectionPoint;
		
		private void Init() {
			// Interface id of the event source interface; FindConnectionPoint looks up the
			// container's connection point by it.
			Guid tmpIID = typeof(_DVelveRoExV2Events).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out m_ConnectionPoint);
			m_aEventSinkHelpers = new ArrayList();
		}
		
		public void add_OnAddConferenceEvent(_DVelveRoExV2Events_OnAddConferenceEventEventHandler handler) {
			// Locking the instance serializes adds and removes, so the list, the connection point
			// and their null state change together.
			lock(this) {
				if((m_ConnectionPoint == null)) {
					Init();
				}
				_DVelveRoExV2Events_SinkHelper tmpSinkHelper = new _DVelveRoExV2Events_SinkHelper();
				// Advise registers the sink before its delegate is set, so a callback arriving in
				// between finds a null delegate and is ignored. The cookie written into m_dwCookie
				// is what remove later passes to Unadvise.
				m_ConnectionPoint.Advise(tmpSinkHelper, out tmpSinkHelper.m_dwCookie);
				tmpSinkHelper.m_OnAddConferenceEventDelegate = handler;
				// Adding the same handler twice creates two sinks, so it runs twice per event and
				// needs two removes.
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}
		
		public void remove_OnAddConferenceEvent(_DVelveRoExV2Events_OnAddConferenceEventEventHandler handler) {
			lock(this) {
				int count;
				// A null list means nothing is subscribed: count is 0, and the method returns
				// without any change.
				count = ((m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count);
				int index;
				index = 0;
				if((0 < count)) {
					do {
						_DVelveRoExV2Events_SinkHelper tmpSinkHelper = ((_DVelveRoExV2Events_SinkHelper)(m_aEventSinkHelpers[index]));
						// Only sinks created for this event kind have this delegate set. The first
						// sink whose delegate equals the handler is removed; an unknown handler
						// changes nothing.
						if(((tmpSinkHelper.m_OnAddConferenceEventDelegate != null) 
									&& tmpSinkHelper.m_OnAddConferenceEventDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
							// count is the list size before RemoveAt, so 1 means the list is now
							// empty. With one OnTextEvent and one OnStatusEvent handler, removing
							// the first keeps the connection point. Removing the second releases
							// it and nulls both fields, so the next add runs Init again.
							if((count == 1)) {
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// break stops after one match, which also keeps index from running
							// past the shortened list.
							break;
						}
						index = (index + 1);
					}
					while((index < count));
				}
			}
		}
		
		/// <summary>
		/// Same pattern as the OnAddConferenceEvent accessors, applied to the OnConnectionEvent
		/// delegate field.
		/// </summary>
		public void add_OnConnectionEvent(_DVelveRoExV2Events_OnConnectionEventEventHandler handler) {
			lock(this) {
				if((m_ConnectionPoint == null)) {
					Init();
				}
				_DVelveRoExV2Events_SinkHelper tmpSinkHelper = new _DVelveRoExV2Events_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out tmpSinkHelper.m_dwCookie);
				tmpSinkHelper.m_OnConnectionEventDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}
		
		public void remove_OnConnectionEvent(_DVelveRoExV2Events_OnConnectionEventEventHandler handler) {
			lock(this) {
				int count;
				count = ((m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count);
				int index;
				index = 0;
				if((0 < count)) {
					do {
						_DVelveRoExV2Events_SinkHelper tmpSinkHelper = ((_DVelveRoExV2Events_SinkHelper)(m_aEventSinkHelpers[index]));
						if(((tmpSinkHelper.m_OnConnectionEventDelegate != null) 
									&& tmpSinkHelper.m_OnConnectionEventDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
							if((count == 1)) {
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
						index = (index + 1);
					}
					while((index < count));
				}
			}
		}
		
		public void add_OnTextEvent(_DVelveRoExV2Events_OnTextEventEventHandler handler) {
			lock(this) {
				if((m_ConnectionPoint == null)) {
					Init();
				}
				_DVelveRoExV2Events_SinkHelper tmpSinkHelper = new _DVelveRoExV2Events_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out tmpSinkHelper.m_dwCookie);
				tmpSinkHelper.m_OnTextEventDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}
		
		public void remove_OnTextEvent(_DVelveRoExV2Events_OnTextEventEventHandler handler) {
			lock(this) {
				int count;
				count = ((m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count);
				int index;
				index = 0;
				if((0 < count)) {
					do {
						_DVelveRoExV2Events_SinkHelper tmpSinkHelper = ((_DVelveRoExV2Events_SinkHelper)(m_aEventSinkHelpers[index]));
						if(((tmpSinkHelper.m_OnTextEventDelegate != null) 
									&& tmpSinkHelper.m_OnTextEventDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
							if((count == 1)) {
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
						index = (index + 1);
					}
					while((index < count));
				}
			}
		}
		
		public void add_OnStatusEvent(_DVelveRoExV2Events_OnStatusEventEventHandler handler) {
			lock(this) {
				if((m_ConnectionPoint == null)) {
					Init();
				}
				_DVelveRoExV2Events_SinkHelper tmpSinkHelper = new _DVelveRoExV2Events_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out tmpSinkHelper.m_dwCookie);
				tmpSinkHelper.m_OnStatusEventDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}
		
		public void remove_OnStatusEvent(_DVelveRoExV2Events_OnStatusEventEventHandler handler) {
			lock(this) {
				int count;
				count = ((m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count);
				int index;
				index = 0;
				if((0 < count)) {
					do {
						_DVelveRoExV2Events_SinkHelper tmpSinkHelper = ((_DVelveRoExV2Events_SinkHelper)(m_aEventSinkHelpers[index]));
						if(((tmpSinkHelper.m_OnStatusEventDelegate != null) 
									&& tmpSinkHelper.m_OnStatusEventDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
							if((count == 1)) {
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
						index = (index + 1);
					}
					while((index < count));
				}
			}
		}
		
		/// <summary>
		/// Only stores the container; no COM call is made until the first add. The cast throws
		/// InvalidCastException if the object does not implement UCOMIConnectionPointContainer.
		/// </summary>
		public _DVelveRoExV2Events_EventProvider(object pConnectionPointContainer) {
			m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(pConnectionPointContainer));
		}
		
		/// <summary>
		/// Runs the Finalize cleanup directly; SuppressFinalize then stops the garbage collector
		/// from running it a second time.
		/// </summary>
		public void Dispose() {
			Finalize();
			System.GC.SuppressFinalize(this);
		}
	}
}
