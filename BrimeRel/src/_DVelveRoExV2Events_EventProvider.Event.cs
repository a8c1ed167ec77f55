/*
 * Routes the explicit _DVelveRoExV2Events_Event accessors to the provider's add_ and remove_
 * methods. Tears the provider down by unadvising every sink helper it still holds and releasing
 * its connection point.
 */
namespace BrimeRel {

	using System;
	using System.Runtime.InteropServices;
	
	sealed partial class _DVelveRoExV2Events_EventProvider {
		
		/// <summary>
		/// Explicit members: callers reach these events only through a _DVelveRoExV2Events_Event
		/// reference.
		/// </summary>
		event _DVelveRoExV2Events_OnAddConferenceEventEventHandler _DVelveRoExV2Events_Event.OnAddConferenceEvent {
			add { add_OnAddConferenceEvent(value); }
			remove { remove_OnAddConferenceEvent(value); }
		}
		
		event _DVelveRoExV2Events_OnConnectionEventEventHandler _DVelveRoExV2Events_Event.OnConnectionEvent {
			add { add_OnConnectionEvent(value); }
			remove { remove_OnConnectionEvent(value); }
		}
		
		event _DVelveRoExV2Events_OnTextEventEventHandler _DVelveRoExV2Events_Event.OnTextEvent {
			add { add_OnTextEvent(value); }
			remove { remove_OnTextEvent(value); }
		}
		
		event _DVelveRoExV2Events_OnStatusEventEventHandler _DVelveRoExV2Events_Event.OnStatusEvent {
			add { add_OnStatusEvent(value); }
			remove { remove_OnStatusEvent(value); }
		}
		
		/// <summary>
		/// Ends the connection of every sink still advised and releases the connection point.
		/// Teardown must not throw, so a failure here is swallowed.
		/// </summary>
		public void Finalize() {
			lock(this) {
				try {
					if((m_ConnectionPoint != null)) {
						foreach(_DVelveRoExV2Events_SinkHelper tmpSinkHelper in m_aEventSinkHelpers) {
							m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						}
						m_aEventSinkHelpers = null;
						UCOMIConnectionPoint tmpConnectionPoint = m_ConnectionPoint;
						// Clearing the field before the release makes a second call find null and
						// do nothing.
						m_ConnectionPoint = null;
						Marshal.ReleaseComObject(tmpConnectionPoint);
					}
				}
				catch(Exception) {
				}
			}
		}
	}
}
