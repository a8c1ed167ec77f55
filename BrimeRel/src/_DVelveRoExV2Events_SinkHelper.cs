/*
 * Receives the component's _DVelveRoExV2Events callbacks and forwards each one to the delegate
 * stored for that event, doing nothing when that delegate is null. The event provider creates one
 * sink per subscription and sets only one of its four delegate fields.
 */
namespace BrimeRel {
	using System.Runtime.InteropServices;

	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DVelveRoExV2Events_SinkHelper: _DVelveRoExV2Events {
		
		public _DVelveRoExV2Events_OnAddConferenceEventEventHandler m_OnAddConferenceEventDelegate = null;
		public _DVelveRoExV2Events_OnConnectionEventEventHandler m_OnConnectionEventDelegate = null;
		public _DVelveRoExV2Events_OnTextEventEventHandler m_OnTextEventDelegate = null;
		public _DVelveRoExV2Events_OnStatusEventEventHandler m_OnStatusEventDelegate = null;
	
		/// <summary>
		/// Cookie returned by Advise; Unadvise needs it to detach this sink.
		/// </summary>
		public int m_dwCookie;
		
		public void OnAddConferenceEvent(string IP,int Port) {
			if((m_OnAddConferenceEventDelegate != null)) {
				m_OnAddConferenceEventDelegate(IP,Port);
				return;
			}
		}
		
		public void OnConnectionEvent(string IP,int Port) {
			if((m_OnConnectionEventDelegate != null)) {
				m_OnConnectionEventDelegate(IP,Port);
				return;
			}
		}
		
		public void OnTextEvent(string TextMsg,string IP,int Port) {
			if((m_OnTextEventDelegate != null)) {
				m_OnTextEventDelegate(TextMsg,IP,Port);
				return;
			}
		}
		
		public void OnStatusEvent(int StatusCode,string IP,int Port) {
			if((m_OnStatusEventDelegate != null)) {
				m_OnStatusEventDelegate(StatusCode,IP,Port);
				return;
			}
		}
		
		/// <summary>
		/// Internal constructor, so only code in this assembly, such as the event provider, creates
		/// sinks.
		/// </summary>
		internal _DVelveRoExV2Events_SinkHelper() {
		}
	}
}
