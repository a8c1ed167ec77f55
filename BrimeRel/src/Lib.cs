/*
 * Managed declarations for a COM component reached only through IDispatch. Calls go out through
 * _DVelveRoExV2, where every method is matched by its DispId. Callbacks come back through the
 * source interface _DVelveRoExV2Events and are turned into .NET events whose handlers use the
 * delegate types at the end of the file. VelveRoExV2 joins the outgoing methods and the events in
 * one type, and its CoClass attribute binds it to VelveRoExV2Class. Managed code therefore calls
 * methods and subscribes to events through that single interface.
 */
namespace BrimeRel {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport means the runtime supplies no implementation and binds to the COM interface with
    /// this GUID. Because the type is IDispatch-based, each call is sent through Invoke with its
    /// DispId, so the DispId values must match the component, not the order of declaration.
    /// </summary>
    [ComImport()]
    [Guid("C788307E-8EB4-46AD-91F4-80466604D7FA")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DVelveRoExV2 {
        /// <summary>
        /// PreserveSig keeps the declared signature as it stands, with no HRESULT rewriting. The
        /// bool result comes back from the dispatch call, and ListenPort is passed as a plain
        /// 32-bit int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        bool Initialize(int ListenPort);
        
        /// <summary>
        /// Returns nothing, so the caller gets no success flag here, unlike the bool-returning
        /// methods around it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void UnInitialize();
        
        /// <summary>
        /// The managed ToIP string is marshalled to a BSTR for the call, and the two ints travel as
        /// they are. The unit of TimeOut is set by the component, not by this declaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        bool Connect([MarshalAs(UnmanagedType.BStr)] string ToIP, int ToPort, int TimeOut);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        bool Disconnect();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        bool SetSpkVolume(int Volume);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        int GetSpkVolume();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        bool SetMicVolume(int Volume);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        int GetMicVolume();
        
        /// <summary>
        /// The IP and Port parameters have the same shape as the IP and Port that OnConnectionEvent
        /// and OnStatusEvent deliver. A handler can therefore pass those event arguments straight
        /// back to this method or to CancelIncomingCall.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(9)]
        bool AcceptIncomingCall([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        bool CancelIncomingCall([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
        
        /// <summary>
        /// The recording methods take no arguments and report only a bool. Of the four,
        /// SaveRecordingToFile alone carries data, a BSTR file name.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        bool StartRecording();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        bool StopRecording();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        bool ResetRecording();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        bool SaveRecordingToFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// These three methods have the same parameter shapes as the incoming-call pair above them.
        /// Their IP and Port match what OnAddConferenceEvent delivers.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        bool AddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        bool AcceptAddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port, int TimeOut);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(17)]
        bool CancelAddInConf([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        bool SendTxtMsg([MarshalAs(UnmanagedType.BStr)] string TextMsg);
        
        /// <summary>
        /// The result is an int code with no meaning given in this declaration. Besides StatusCode
        /// in OnStatusEvent, it is the only numeric code the interface exposes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(19)]
        int GetLastError();
        
        /// <summary>
        /// The key is sent to the component as a BSTR, and the component decides whether to accept
        /// it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        bool SetLicenceKey([MarshalAs(UnmanagedType.BStr)] string LicenceKey);
        
        /// <summary>
        /// The four state toggles return void, so their effect can't be checked through a return
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(21)]
        void DisableBusyState();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(22)]
        void EnableBusyState();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(23)]
        void DisableNotAvailableState();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(24)]
        void EnableNotAvailableState();
        
        /// <summary>
        /// The managed bool is passed through the dispatch call as a COM boolean.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(25)]
        bool MuteMic(bool Mute);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(26)]
        bool MuteSpk(bool Mute);
        
        /// <summary>
        /// Totals are declared as a 32-bit signed int, so they can't exceed 2,147,483,647 bytes,
        /// about 2 GB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(27)]
        int GetOutBoundTotalBytes();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(28)]
        int GetInBoundTotalBytes();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(29)]
        int GetOutBoundDataRate();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(30)]
        int GetInBoundDataRate();
    }
    
    /// <summary>
    /// Coclass interface: the dispatch interface and the event interface under the class's own
    /// name, so that callers can write new VelveRoExV2() for the creatable class.
    /// </summary>
    [ComImport()]
    [Guid("C788307E-8EB4-46AD-91F4-80466604D7FA")]
    [CoClass(typeof(VelveRoExV2Class))]
    public interface VelveRoExV2 : _DVelveRoExV2, _DVelveRoExV2Events_Event {
    }
    
    /// <summary>
    /// .NET events for the source interface; the event provider ties them to the connection point.
    /// </summary>
    [ComEventInterface(typeof(_DVelveRoExV2Events), typeof(_DVelveRoExV2Events_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _DVelveRoExV2Events_Event {
        /// <summary>
        /// Subscribing with += goes through this interface. Each event's handler type must be the
        /// matching delegate declared below.
        /// </summary>
        event _DVelveRoExV2Events_OnStatusEventEventHandler OnStatusEvent;
        
        event _DVelveRoExV2Events_OnTextEventEventHandler OnTextEvent;
        
        event _DVelveRoExV2Events_OnConnectionEventEventHandler OnConnectionEvent;
        
        event _DVelveRoExV2Events_OnAddConferenceEventEventHandler OnAddConferenceEvent;
    }
    
    /// <summary>
    /// The component raises its notifications through this interface, whose GUID differs from the
    /// one for outgoing calls. DispIds 1 to 4 must match the ones the component fires.
    /// </summary>
    [ComImport()]
    [Guid("C3F57BF2-1DD6-43F6-B054-68EA28E3321C")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DVelveRoExV2Events {
        
        /// <summary>
        /// The possible StatusCode values aren't defined in this declaration. IP is marshalled from
        /// a BSTR, and Port arrives as an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void OnStatusEvent(int StatusCode, [MarshalAs(UnmanagedType.BStr)] string IP, int Port);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void OnTextEvent([MarshalAs(UnmanagedType.BStr)] string TextMsg, [MarshalAs(UnmanagedType.BStr)] string IP, int Port);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void OnConnectionEvent([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void OnAddConferenceEvent([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
    }
    
    /// <summary>
    /// Delegate shapes mirror the event sink methods one to one. Parameter order and BSTR
    /// marshalling must stay equal to _DVelveRoExV2Events.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVelveRoExV2Events_OnStatusEventEventHandler(int StatusCode, [MarshalAs(UnmanagedType.BStr)] string IP, int Port);
    
    /// <summary>
    /// TextMsg comes first here, followed by IP and Port, the same order as OnTextEvent in the
    /// source interface.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVelveRoExV2Events_OnTextEventEventHandler([MarshalAs(UnmanagedType.BStr)] string TextMsg, [MarshalAs(UnmanagedType.BStr)] string IP, int Port);
    
    [ComVisible(false)]
    public delegate void _DVelveRoExV2Events_OnConnectionEventEventHandler([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
    
    /// <summary>
    /// This delegate has the same signature as the OnConnectionEvent delegate, so one method can
    /// handle both events. It still has to be subscribed to each event separately.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVelveRoExV2Events_OnAddConferenceEventEventHandler([MarshalAs(UnmanagedType.BStr)] string IP, int Port);
}
