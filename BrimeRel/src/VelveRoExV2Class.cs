/*
 * Wraps a COM class identified by the Guid on the class: constructing VelveRoExV2Class creates
 * that COM object. Every method here is extern, so its body runs inside the component while the
 * runtime only marshals arguments and results. Each method is reached through the dispatch id in
 * its DispId attribute, and strings cross the boundary as BSTRs. The four events are extern as
 * well and belong to the _DVelveRoExV2Events source interface named by ComSourceInterfaces; the
 * sink helper in this namespace implements that interface's callbacks.
 */
namespace BrimeRel {

	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// ComImport ties the class to the CLSID in Guid, so the class has no managed implementation.
	/// ClassInterface None means no class interface is generated, and callers reach members through
	/// the implemented interfaces. In the ComSourceInterfaces string, names are separated by null
	/// characters and the list ends with a double null.
	/// </summary>
	[ComImport()]
	[Guid("C000D3FF-31FC-49A5-9D92-A807C8AE75B6")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ComSourceInterfaces("BrimeRel._DVelveRoExV2Events\0\0")]
	public class VelveRoExV2Class: _DVelveRoExV2, VelveRoExV2, _DVelveRoExV2Events_Event {
		
		/// <summary>
		/// DispId values must match the component's dispatch ids exactly; renumbering one would
		/// send calls to a different member. PreserveSig keeps the declared signature, so the bool
		/// that comes back is the method's own result.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool Initialize(int ListenPort);
		
		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void UnInitialize();
		
		/// <summary>
		/// ToIP is marshaled as a BSTR. TimeOut is passed through as an int with no conversion, so
		/// its unit is whatever the component uses.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool Connect([MarshalAs(UnmanagedType.BStr)] string ToIP, int ToPort, int TimeOut);
		
		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool Disconnect();
		
		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool SetSpkVolume(int Volume);
		
		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetSpkVolume();
		
		[DispId(7)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool SetMicVolume(int Volume);
		
		[DispId(8)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetMicVolume();
		
		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool AcceptIncomingCall([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
		
		[DispId(10)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool CancelIncomingCall([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
		
		[DispId(11)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool StartRecording();
		
		[DispId(12)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool StopRecording();
		
		[DispId(13)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool ResetRecording();
		
		[DispId(14)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool SaveRecordingToFile([MarshalAs(UnmanagedType.BStr)] string FileName);
		
		[DispId(15)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool AddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
		
		[DispId(16)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool AcceptAddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
		
		[DispId(17)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool CancelAddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
		
		[DispId(18)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool SendTxtMsg([MarshalAs(UnmanagedType.BStr)] string TextMsg);
		
		/// <summary>
		/// This is the component's own member at DispId 19, not Marshal.GetLastWin32Error, so its
		/// value comes from the component and not from the Win32 last-error state.
		/// </summary>
		[DispId(19)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetLastError();
		
		[DispId(20)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool SetLicenceKey([MarshalAs(UnmanagedType.BStr)] string LicenceKey);
		
		/// <summary>
		/// The busy and not-available switches return void, so the caller gets no result telling
		/// whether the state change took effect.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void DisableBusyState();
		
		[DispId(22)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void EnableBusyState();
		
		[DispId(23)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void DisableNotAvailableState();
		
		[DispId(24)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void EnableNotAvailableState();
		
		[DispId(25)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool MuteMic(bool Mute);
		
		[DispId(26)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern bool MuteSpk(bool Mute);
		
		/// <summary>
		/// Byte totals and data rates come back as a 32-bit int, whose largest value is
		/// 2,147,483,647.
		/// </summary>
		[DispId(27)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetOutBoundTotalBytes();
		
		[DispId(28)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetInBoundTotalBytes();
		
		[DispId(29)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetOutBoundDataRate();
		
		[DispId(30)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern int GetInBoundDataRate();
		
		/// <summary>
		/// These event accessors have no managed body. The delegate signatures match the sink
		/// helper's callbacks; for example, an OnConnectionEvent handler receives IP and Port.
		/// </summary>
		public virtual extern event _DVelveRoExV2Events_OnStatusEventEventHandler OnStatusEvent;
		
		public virtual extern event _DVelveRoExV2Events_OnTextEventEventHandler OnTextEvent;
		
		public virtual extern event _DVelveRoExV2Events_OnConnectionEventEventHandler OnConnectionEvent;
		
		public virtual extern event _DVelveRoExV2Events_OnAddConferenceEventEventHandler OnAddConferenceEvent;
	}
}
