/*
 * Hosts a COM ActiveX control as a Windows Forms control, identified by the class id passed to the
 * base constructor. Method calls on AxVelveRoExV2 are forwarded to the native interface held in
 * ocx. Native events come back through AxVelveRoExV2EventMulticaster. AxHost calls
 * AttachInterfaces to fetch the native object, then CreateSink to subscribe the multicaster to the
 * control's event interface, and DetachSink to drop that subscription. Each incoming event is
 * packed into a small argument object and passed to the matching Raise method, which invokes the
 * handlers callers attached through the public events.
 */
namespace AxBrimeRel {
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// DefaultEvent makes OnStatusEvent the event the Forms designer wires up for this control, and
    /// the Clsid attribute carries the same class id string that the constructor passes to AxHost.
    /// </summary>
    [DefaultEventAttribute("OnStatusEvent")]
    [ClsidAttribute("{c000d3ff-31fc-49a5-9d92-a807c8ae75b6}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxVelveRoExV2 : AxHost {
        
        /// <summary>
        /// Native interface of the hosted control, set by AttachInterfaces. It is null until then,
        /// or if the cast there fails, and every public method checks it before forwarding a call.
        /// </summary>
        private BrimeRel._DVelveRoExV2 ocx;
        
        /// <summary>
        /// Receives the native events. It is created in CreateSink with this control as its parent
        /// so it can route each event back to the Raise methods.
        /// </summary>
        private AxVelveRoExV2EventMulticaster eventMulticaster;
        
        /// <summary>
        /// Subscription handle from connecting the multicaster to the native event interface;
        /// DetachSink ends the subscription through it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Backing delegate for OnAddConferenceEvent, null while no handler is attached, which the
        /// matching Raise method checks before invoking. The other three handler fields follow the
        /// same pattern for their own events.
        /// </summary>
        private _DVelveRoExV2Events_OnAddConferenceEventEventHandler onAddConferenceEventEvent;
        
        private _DVelveRoExV2Events_OnConnectionEventEventHandler onConnectionEventEvent;
        
        private _DVelveRoExV2Events_OnTextEventEventHandler onTextEventEvent;
        
        private _DVelveRoExV2Events_OnStatusEventEventHandler onStatusEventEvent;
        
        /// <summary>
        /// Passing the class id lets AxHost create the native control. ocx stays null until AxHost
        /// later calls AttachInterfaces, so no method can be forwarded from inside the constructor.
        /// </summary>
        public AxVelveRoExV2() : 
                base("c000d3ff-31fc-49a5-9d92-a807c8ae75b6") {
        }
        
        public event _DVelveRoExV2Events_OnAddConferenceEventEventHandler OnAddConferenceEvent {
            // Synchronized locks on this instance for all eight add and remove accessors.
            // Concurrent subscribe and unsubscribe calls therefore cannot lose a handler while the
            // combined delegate is read, rebuilt and stored back.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                // Delegate.Combine treats a null field as empty, so the first handler attached
                // simply becomes the field's value.
                this.onAddConferenceEventEvent = ((_DVelveRoExV2Events_OnAddConferenceEventEventHandler)(System.Delegate.Combine(this.onAddConferenceEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                // Delegate.Remove drops the last matching entry in the invocation list. Removing
                // the only handler sets the field back to null, and removing a handler that was
                // never attached leaves the field unchanged.
                this.onAddConferenceEventEvent = ((_DVelveRoExV2Events_OnAddConferenceEventEventHandler)(System.Delegate.Remove(this.onAddConferenceEventEvent, value)));
            }
        }
        
        public event _DVelveRoExV2Events_OnConnectionEventEventHandler OnConnectionEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onConnectionEventEvent = ((_DVelveRoExV2Events_OnConnectionEventEventHandler)(System.Delegate.Combine(this.onConnectionEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onConnectionEventEvent = ((_DVelveRoExV2Events_OnConnectionEventEventHandler)(System.Delegate.Remove(this.onConnectionEventEvent, value)));
            }
        }
        
        public event _DVelveRoExV2Events_OnTextEventEventHandler OnTextEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onTextEventEvent = ((_DVelveRoExV2Events_OnTextEventEventHandler)(System.Delegate.Combine(this.onTextEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onTextEventEvent = ((_DVelveRoExV2Events_OnTextEventEventHandler)(System.Delegate.Remove(this.onTextEventEvent, value)));
            }
        }
        
        public event _DVelveRoExV2Events_OnStatusEventEventHandler OnStatusEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onStatusEventEvent = ((_DVelveRoExV2Events_OnStatusEventEventHandler)(System.Delegate.Combine(this.onStatusEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onStatusEventEvent = ((_DVelveRoExV2Events_OnStatusEventEventHandler)(System.Delegate.Remove(this.onStatusEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Each forwarding method checks ocx first. A call made before the native control is
        /// attached, or after attaching failed, throws InvalidActiveXStateException naming the
        /// method instead of a NullReferenceException. Otherwise the native result is returned
        /// unchanged.
        /// </summary>
        public virtual int GetInBoundDataRate() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetInBoundDataRate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetInBoundDataRate();
        }
        
        public virtual int GetOutBoundDataRate() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetOutBoundDataRate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetOutBoundDataRate();
        }
        
        public virtual int GetInBoundTotalBytes() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetInBoundTotalBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetInBoundTotalBytes();
        }
        
        public virtual int GetOutBoundTotalBytes() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetOutBoundTotalBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetOutBoundTotalBytes();
        }
        
        /// <summary>
        /// The returned bool comes straight from the native control; this wrapper neither checks
        /// nor translates it.
        /// </summary>
        public virtual bool MuteSpk(bool mute) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("MuteSpk", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.MuteSpk(mute);
        }
        
        public virtual bool MuteMic(bool mute) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("MuteMic", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.MuteMic(mute);
        }
        
        /// <summary>
        /// The void methods forward the call and report nothing back. GetLastError is the only way
        /// shown here to read any native status afterwards.
        /// </summary>
        public virtual void EnableNotAvailableState() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EnableNotAvailableState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EnableNotAvailableState();
        }
        
        public virtual void DisableNotAvailableState() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisableNotAvailableState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DisableNotAvailableState();
        }
        
        public virtual void EnableBusyState() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EnableBusyState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EnableBusyState();
        }
        
        public virtual void DisableBusyState() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisableBusyState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DisableBusyState();
        }
        
        /// <summary>
        /// The key string is passed through as given and is not kept anywhere in this class.
        /// </summary>
        public virtual bool SetLicenceKey(string licenceKey) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetLicenceKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetLicenceKey(licenceKey);
        }
        
        /// <summary>
        /// Only reads the native control's error value; nothing in this wrapper sets or clears it.
        /// </summary>
        public virtual int GetLastError() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetLastError", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetLastError();
        }
        
        public virtual bool SendTxtMsg(string textMsg) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SendTxtMsg", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SendTxtMsg(textMsg);
        }
        
        /// <summary>
        /// No range or format checking is applied to iP or port here; both values go to the native
        /// control exactly as passed.
        /// </summary>
        public virtual bool CancelAddInConf(string iP, int port) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CancelAddInConf", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CancelAddInConf(iP, port);
        }
        
        /// <summary>
        /// timeOut, like iP and port, is forwarded unvalidated, with no unit or limit enforced by
        /// this wrapper.
        /// </summary>
        public virtual bool AcceptAddInConf(string iP, int port, int timeOut) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AcceptAddInConf", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AcceptAddInConf(iP, port, timeOut);
        }
        
        public virtual bool AddInConf(string iP, int port, int timeOut) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AddInConf", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddInConf(iP, port, timeOut);
        }
        
        public virtual bool SaveRecordingToFile(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveRecordingToFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SaveRecordingToFile(fileName);
        }
        
        public virtual bool ResetRecording() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ResetRecording", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ResetRecording();
        }
        
        public virtual bool StopRecording() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StopRecording", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.StopRecording();
        }
        
        public virtual bool StartRecording() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StartRecording", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.StartRecording();
        }
        
        /// <summary>
        /// Takes the same address and port pair as AcceptIncomingCall, minus the timeout, and
        /// forwards both unchanged.
        /// </summary>
        public virtual bool CancelIncomingCall(string iP, int port) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CancelIncomingCall", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CancelIncomingCall(iP, port);
        }
        
        public virtual bool AcceptIncomingCall(string iP, int port, int timeOut) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AcceptIncomingCall", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AcceptIncomingCall(iP, port, timeOut);
        }
        
        public virtual int GetMicVolume() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetMicVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetMicVolume();
        }
        
        /// <summary>
        /// The volume is forwarded without clamping, so any allowed range is decided by the native
        /// control.
        /// </summary>
        public virtual bool SetMicVolume(int volume) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetMicVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMicVolume(volume);
        }
        
        public virtual int GetSpkVolume() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetSpkVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSpkVolume();
        }
        
        public virtual bool SetSpkVolume(int volume) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetSpkVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetSpkVolume(volume);
        }
        
        public virtual bool Disconnect() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Disconnect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Disconnect();
        }
        
        /// <summary>
        /// Connect, Disconnect, Initialize and UnInitialize are all plain forwards. The wrapper
        /// enforces no order among them beyond requiring ocx to be set.
        /// </summary>
        public virtual bool Connect(string toIP, int toPort, int timeOut) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Connect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Connect(toIP, toPort, timeOut);
        }
        
        public virtual void UnInitialize() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UnInitialize", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UnInitialize();
        }
        
        /// <summary>
        /// listenPort is passed through unvalidated, and the bool result is the native control's
        /// own.
        /// </summary>
        public virtual bool Initialize(int listenPort) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Initialize", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Initialize(listenPort);
        }
        
        /// <summary>
        /// Uses this.ocx as the event source, so it depends on AttachInterfaces having run first.
        /// If creating the multicaster or connecting throws, the exception is caught, and the
        /// control goes on working without raising any of its four events.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxVelveRoExV2EventMulticaster(this);
                // ConnectionPointCookie subscribes the multicaster on the connection point for the
                // _DVelveRoExV2Events interface, which the multicaster implements by its class
                // declaration.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(BrimeRel._DVelveRoExV2Events));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Ends the subscription made in CreateSink so the native control stops calling into the
        /// multicaster; any exception from Disconnect is caught and dropped.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// GetOcx returns the native object AxHost created, and the cast gives the interface the
        /// forwarding methods call. If the cast throws, ocx keeps its previous value, and while
        /// that is null every method throws InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((BrimeRel._DVelveRoExV2)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Called only by the multicaster. The null check skips the call when no handler is
        /// attached, and attached handlers run in attach order on the thread that delivered the
        /// native event.
        /// </summary>
        internal void RaiseOnOnAddConferenceEvent(object sender, _DVelveRoExV2Events_OnAddConferenceEventEvent e) {
            if ((this.onAddConferenceEventEvent != null)) {
                this.onAddConferenceEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern as the other Raise methods; the sender passed in is the parent control.
        /// </summary>
        internal void RaiseOnOnConnectionEvent(object sender, _DVelveRoExV2Events_OnConnectionEventEvent e) {
            if ((this.onConnectionEventEvent != null)) {
                this.onConnectionEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnOnTextEvent(object sender, _DVelveRoExV2Events_OnTextEventEvent e) {
            if ((this.onTextEventEvent != null)) {
                this.onTextEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnOnStatusEvent(object sender, _DVelveRoExV2Events_OnStatusEventEvent e) {
            if ((this.onStatusEventEvent != null)) {
                this.onStatusEventEvent(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Argument object for OnAddConferenceEvent. Its public fields hold the values exactly as the
    /// native event passed them and can be changed by any handler.
    /// </summary>
    public class _DVelveRoExV2Events_OnAddConferenceEventEvent {
        
        public string iP;
        
        public int port;
        
        public _DVelveRoExV2Events_OnAddConferenceEventEvent(string iP, int port) {
            this.iP = iP;
            this.port = port;
        }
    }
    
    /// <summary>
    /// Argument object for OnConnectionEvent, carrying the remote address and port from the native
    /// event.
    /// </summary>
    public class _DVelveRoExV2Events_OnConnectionEventEvent {
        
        public string iP;
        
        public int port;
        
        public _DVelveRoExV2Events_OnConnectionEventEvent(string iP, int port) {
            this.iP = iP;
            this.port = port;
        }
    }
    
    /// <summary>
    /// Argument object for OnTextEvent. textMsg is the message string as delivered, with no
    /// decoding or trimming in this code.
    /// </summary>
    public class _DVelveRoExV2Events_OnTextEventEvent {
        
        public string textMsg;
        
        public string iP;
        
        public int port;
        
        public _DVelveRoExV2Events_OnTextEventEvent(string textMsg, string iP, int port) {
            this.textMsg = textMsg;
            this.iP = iP;
            this.port = port;
        }
    }
    
    /// <summary>
    /// statusCode stays a raw integer; this code maps it to no names and does not interpret it.
    /// </summary>
    public class _DVelveRoExV2Events_OnStatusEventEvent {
        
        public int statusCode;
        
        public string iP;
        
        public int port;
        
        public _DVelveRoExV2Events_OnStatusEventEvent(int statusCode, string iP, int port) {
            this.statusCode = statusCode;
            this.iP = iP;
            this.port = port;
        }
    }
    
    /// <summary>
    /// Implements the native event interface: each callback copies its arguments into a new
    /// argument object and calls the parent's matching Raise method.
    /// </summary>
    public class AxVelveRoExV2EventMulticaster : BrimeRel._DVelveRoExV2Events {
        
        /// <summary>
        /// The control that owns this sink, set once in the constructor and never replaced.
        /// </summary>
        private AxVelveRoExV2 parent;
        
        public AxVelveRoExV2EventMulticaster(AxVelveRoExV2 parent) {
            this.parent = parent;
        }
        
        /// <summary>
        /// The sender passed on is the parent control, not this multicaster, so handlers can cast
        /// the sender to AxVelveRoExV2.
        /// </summary>
        public virtual void OnAddConferenceEvent(string iP, int port) {
            _DVelveRoExV2Events_OnAddConferenceEventEvent e = new _DVelveRoExV2Events_OnAddConferenceEventEvent(iP, port);
            this.parent.RaiseOnOnAddConferenceEvent(parent, e);
        }
        
        /// <summary>
        /// Same as OnAddConferenceEvent: the parent, not this multicaster, is passed as sender.
        /// </summary>
        public virtual void OnConnectionEvent(string iP, int port) {
            _DVelveRoExV2Events_OnConnectionEventEvent e = new _DVelveRoExV2Events_OnConnectionEventEvent(iP, port);
            this.parent.RaiseOnOnConnectionEvent(parent, e);
        }
        
        /// <summary>
        /// The three native arguments are copied in order into the new argument object before the
        /// parent raises OnTextEvent.
        /// </summary>
        public virtual void OnTextEvent(string textMsg, string iP, int port) {
            _DVelveRoExV2Events_OnTextEventEvent e = new _DVelveRoExV2Events_OnTextEventEvent(textMsg, iP, port);
            this.parent.RaiseOnOnTextEvent(parent, e);
        }
        
        /// <summary>
        /// statusCode, iP and port are wrapped together so handlers of OnStatusEvent get them as
        /// one object.
        /// </summary>
        public virtual void OnStatusEvent(int statusCode, string iP, int port) {
            _DVelveRoExV2Events_OnStatusEventEvent e = new _DVelveRoExV2Events_OnStatusEventEvent(statusCode, iP, port);
            this.parent.RaiseOnOnStatusEvent(parent, e);
        }
    }
    
    /// <summary>
    /// Handler signature for OnAddConferenceEvent; the sender is the AxVelveRoExV2 control and e
    /// carries iP and port.
    /// </summary>
    public delegate void _DVelveRoExV2Events_OnAddConferenceEventEventHandler(object sender, _DVelveRoExV2Events_OnAddConferenceEventEvent e);
    
    public delegate void _DVelveRoExV2Events_OnConnectionEventEventHandler(object sender, _DVelveRoExV2Events_OnConnectionEventEvent e);
    
    /// <summary>
    /// Handler signature for OnStatusEvent, the default event; e carries statusCode along with iP
    /// and port.
    /// </summary>
    public delegate void _DVelveRoExV2Events_OnStatusEventEventHandler(object sender, _DVelveRoExV2Events_OnStatusEventEvent e);
    
    public delegate void _DVelveRoExV2Events_OnTextEventEventHandler(object sender, _DVelveRoExV2Events_OnTextEventEvent e);
}
