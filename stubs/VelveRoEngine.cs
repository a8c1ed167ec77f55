// Stand-in for the native VelveRo call-engine ActiveX control (CLSID C000D3FF-...), which needs COM
// and Windows. Its network work is real: UDP datagrams between running copies of the program, each
// on its own listen port. Its sound devices are plain stand-ins: the microphone gives a steady tone,
// the speaker drops what it is given. It accepts no licence key. Windows Forms timers drive it, so
// its events are raised on the thread that created it (the window's), as the control's are.
namespace Stubs {
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Net.Sockets;
    using System.Runtime.InteropServices;
    using System.Text;
    using System.Windows.Forms;
    using BrimeRel;

    [Guid("C000D3FF-31FC-49A5-9D92-A807C8AE75B6")]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class VelveRoEngine : _DVelveRoExV2, UCOMIConnectionPointContainer, IDisposable {

        /// <summary>
        /// No key is accepted; only a test's own call sets this, so that tests begin behind the
        /// licence.
        /// </summary>
        public static bool Licensed;

        private const int SampleRate = 8000;
        private const int FrameMs = 20;
        private const int FrameSamples = SampleRate * FrameMs / 1000;
        private const int DropAfterMs = 5000;

        // Datagram kinds: the first byte of every datagram.
        private const byte Call = (byte)'C', Accept = (byte)'A', Reject = (byte)'R', Busy = (byte)'B',
            NotAvailable = (byte)'N', InConversation = (byte)'X', Bye = (byte)'E', Invite = (byte)'I',
            Join = (byte)'J', Decline = (byte)'D', AddMember = (byte)'M', Text = (byte)'T',
            Voice = (byte)'V', KeepAlive = (byte)'K';

        private readonly EventConnectionPoint events = new EventConnectionPoint();
        private readonly Timer timer = new Timer { Interval = 10 };
        // Events wait here for their own timer, so that a handler that opens a modal box holds
        // back only the events after it, while the network work goes on.
        private readonly Timer raiser = new Timer { Interval = 10 };
        private readonly Queue<Action<_DVelveRoExV2Events>> raised = new Queue<Action<_DVelveRoExV2Events>>();
        private readonly Stopwatch clock = Stopwatch.StartNew();
        private readonly ByteCounter inBound = new ByteCounter(), outBound = new ByteCounter();

        private Socket socket;
        private readonly byte[] received = new byte[65536];
        private int lastError;
        private bool busy, notAvailable, micMuted, spkMuted, recording;
        private int spkVolume = 125, micVolume = 125;

        // The conversation's members, with the time each was last heard from.
        private readonly Dictionary<IPEndPoint, long> members = new Dictionary<IPEndPoint, long>();
        private readonly List<IPEndPoint> incomingCalls = new List<IPEndPoint>();
        private readonly List<IPEndPoint> invitations = new List<IPEndPoint>();
        private IPEndPoint calling, adding;
        private long callingDeadline, addingDeadline;

        private long frameClockStart, framesDone;
        private double tonePhase;
        private readonly int[] speakerFrame = new int[FrameSamples];
        private readonly MemoryStream recorded = new MemoryStream();

        public VelveRoEngine() {
            this.timer.Tick += (sender, e) => this.Work();
            this.raiser.Tick += (sender, e) => {
                while (this.raised.Count > 0) {
                    this.events.Raise(this.raised.Dequeue());
                }
                if (!this.Online) {
                    this.raiser.Stop();
                }
            };
        }

        private bool Online => this.socket != null;

        private long Now => this.clock.ElapsedMilliseconds;

        private bool Fail(int code) {
            this.lastError = code;
            return false;
        }

        public bool SetLicenceKey(string LicenceKey) {
            return Licensed || this.Fail(17);
        }

        public bool Initialize(int ListenPort) {
            if (!Licensed) {
                return this.Fail(17);
            }
            if (this.Online) {
                return this.Fail(16);
            }
            Socket opened = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);
            try {
                // Mono reuses addresses by default; a port that another socket holds must fail.
                opened.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, false);
                opened.Bind(new IPEndPoint(IPAddress.Any, ListenPort));
            }
            catch (Exception) {
                opened.Close();
                return this.Fail(16);
            }
            this.socket = opened;
            this.timer.Start();
            this.raiser.Start();
            return true;
        }

        public void UnInitialize() {
            if (!this.Online) {
                this.lastError = 10;
                return;
            }
            this.Disconnect();
            this.incomingCalls.Clear();
            this.invitations.Clear();
            this.timer.Stop();
            this.socket.Close();
            this.socket = null;
        }

        public bool Connect(string ToIP, int ToPort, int TimeOut) {
            if (!this.Online) {
                return this.Fail(10);
            }
            if (this.members.Count > 0) {
                return this.Fail(11);
            }
            if (this.calling != null) {
                return this.Fail(12);
            }
            IPEndPoint peer = Parse(ToIP, ToPort);
            if (peer == null) {
                return this.Fail(0);
            }
            this.calling = peer;
            this.callingDeadline = this.Now + TimeOut * 1000L;
            this.Send(peer, Call);
            this.RaiseStatus(51, peer);
            return true;
        }

        /// <summary>
        /// Ends the conversation, the call being placed and the add that waits; the others get 54.
        /// </summary>
        public bool Disconnect() {
            if (!this.Online) {
                return this.Fail(10);
            }
            foreach (IPEndPoint peer in this.members.Keys.Concat(new[] { this.calling, this.adding }).Where(p => p != null).ToList()) {
                this.Send(peer, Bye);
            }
            this.members.Clear();
            this.calling = null;
            this.adding = null;
            return true;
        }

        public bool AcceptIncomingCall(string IP, int Port, int TimeOut) {
            return this.Answer(this.incomingCalls, IP, Port, Accept);
        }

        public bool CancelIncomingCall(string IP, int Port) {
            return this.Answer(this.incomingCalls, IP, Port, Reject);
        }

        public bool AddInConf(string IP, int Port, int TimeOut) {
            if (!this.Online) {
                return this.Fail(10);
            }
            if (this.members.Count == 0) {
                return this.Fail(23);
            }
            if (this.adding != null) {
                return this.Fail(21);
            }
            IPEndPoint peer = Parse(IP, Port);
            if (peer == null) {
                return this.Fail(0);
            }
            if (this.members.ContainsKey(peer)) {
                return this.Fail(22);
            }
            this.adding = peer;
            this.addingDeadline = this.Now + TimeOut * 1000L;
            this.Send(peer, Invite);
            this.RaiseStatus(59, peer);
            return true;
        }

        public bool AcceptAddInConf(string IP, int Port, int TimeOut) {
            return this.Answer(this.invitations, IP, Port, Join);
        }

        public bool CancelAddInConf(string IP, int Port) {
            return this.Answer(this.invitations, IP, Port, Decline);
        }

        /// <summary>
        /// Answers the call or the invitation that waits from this address; Accept and Join make
        /// the one who asked a member.
        /// </summary>
        private bool Answer(List<IPEndPoint> waiting, string ip, int port, byte answer) {
            IPEndPoint peer = Parse(ip, port);
            if (!this.Online) {
                return this.Fail(10);
            }
            if (!waiting.Remove(peer)) {
                return this.Fail(15);
            }
            if (answer == Accept || answer == Join) {
                this.members[peer] = this.Now;
            }
            this.Send(peer, answer);
            return true;
        }

        public bool SendTxtMsg(string TextMsg) {
            if (!this.Online) {
                return this.Fail(10);
            }
            if (this.members.Count == 0) {
                return this.Fail(0);
            }
            byte[] payload = Encoding.UTF8.GetBytes(TextMsg);
            foreach (IPEndPoint peer in this.members.Keys.ToList()) {
                this.outBound.Add(this.Send(peer, Text, payload), this.Now);
            }
            return true;
        }

        public bool SetSpkVolume(int Volume) {
            this.spkVolume = Volume;
            return true;
        }

        public int GetSpkVolume() {
            return this.spkVolume;
        }

        public bool SetMicVolume(int Volume) {
            this.micVolume = Volume;
            return true;
        }

        public int GetMicVolume() {
            return this.micVolume;
        }

        public bool MuteMic(bool Mute) {
            this.micMuted = Mute;
            return true;
        }

        public bool MuteSpk(bool Mute) {
            this.spkMuted = Mute;
            return true;
        }

        public void EnableBusyState() {
            this.busy = true;
        }

        public void DisableBusyState() {
            this.busy = false;
        }

        public void EnableNotAvailableState() {
            this.notAvailable = true;
        }

        public void DisableNotAvailableState() {
            this.notAvailable = false;
        }

        public bool StartRecording() {
            this.recording = true;
            return true;
        }

        public bool StopRecording() {
            this.recording = false;
            return true;
        }

        public bool ResetRecording() {
            this.recorded.SetLength(0);
            return true;
        }

        /// <summary>
        /// Writes the recorded sound as a PCM WAV file: 8 kHz, 16-bit, mono.
        /// </summary>
        public bool SaveRecordingToFile(string FileName) {
            FileStream file;
            try {
                file = new FileStream(FileName, FileMode.Create, FileAccess.Write);
            }
            catch (Exception) {
                return this.Fail(20);
            }
            using (BinaryWriter writer = new BinaryWriter(file)) {
                int dataSize = (int)this.recorded.Length;
                writer.Write(Encoding.ASCII.GetBytes("RIFF"));
                writer.Write(36 + dataSize);
                writer.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
                writer.Write(16);
                writer.Write((short)1);
                writer.Write((short)1);
                writer.Write(SampleRate);
                writer.Write(SampleRate * 2);
                writer.Write((short)2);
                writer.Write((short)16);
                writer.Write(Encoding.ASCII.GetBytes("data"));
                writer.Write(dataSize);
                this.recorded.WriteTo(file);
            }
            return true;
        }

        public int GetLastError() {
            return this.lastError;
        }

        public int GetOutBoundTotalBytes() {
            return (int)this.outBound.Total;
        }

        public int GetInBoundTotalBytes() {
            return (int)this.inBound.Total;
        }

        public int GetOutBoundDataRate() {
            return this.outBound.Rate(this.Now);
        }

        public int GetInBoundDataRate() {
            return this.inBound.Rate(this.Now);
        }

        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) {
            throw new NotImplementedException();
        }

        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) {
            if (riid != typeof(_DVelveRoExV2Events).GUID) {
                throw new COMException("No connection point for this interface", unchecked((int)0x80040200));
            }
            ppCP = this.events;
        }

        public void Dispose() {
            if (this.Online) {
                this.UnInitialize();
            }
            this.timer.Dispose();
            this.raiser.Dispose();
        }

        private static IPEndPoint Parse(string ip, int port) {
            IPAddress address;
            return IPAddress.TryParse(ip, out address) && port > 0 && port < 65536 ? new IPEndPoint(address, port) : null;
        }

        private void RaiseStatus(int code, IPEndPoint peer) {
            this.raised.Enqueue(sink => sink.OnStatusEvent(code, peer.Address.ToString(), peer.Port));
        }

        private int Send(IPEndPoint peer, byte kind, byte[] payload = null) {
            byte[] datagram = new byte[1 + (payload?.Length ?? 0)];
            datagram[0] = kind;
            payload?.CopyTo(datagram, 1);
            try {
                this.socket.SendTo(datagram, peer);
            }
            catch (SocketException) {
            }
            return datagram.Length;
        }

        /// <summary>
        /// One timer tick: handles what arrived, ends what timed out, then sends the frames due.
        /// </summary>
        private void Work() {
            while (this.Online && this.socket.Available > 0) {
                EndPoint from = new IPEndPoint(IPAddress.Any, 0);
                int length;
                try {
                    length = this.socket.ReceiveFrom(this.received, ref from);
                }
                catch (SocketException) {
                    continue;
                }
                if (length > 0) {
                    this.Handle((IPEndPoint)from, this.received[0], this.received.Skip(1).Take(length - 1).ToArray(), length);
                }
            }
            if (this.calling != null && this.Now > this.callingDeadline) {
                IPEndPoint peer = this.calling;
                this.Send(peer, Bye);
                this.calling = null;
                this.RaiseStatus(50, peer);
            }
            if (this.adding != null && this.Now > this.addingDeadline) {
                IPEndPoint peer = this.adding;
                this.Send(peer, Bye);
                this.adding = null;
                this.RaiseStatus(62, peer);
            }
            foreach (IPEndPoint peer in this.members.Where(m => this.Now - m.Value > DropAfterMs).Select(m => m.Key).ToList()) {
                this.members.Remove(peer);
                this.RaiseStatus(52, peer);
            }
            this.SendFrames();
        }

        private void Handle(IPEndPoint peer, byte kind, byte[] payload, int length) {
            bool member = this.members.ContainsKey(peer);
            if (member) {
                this.members[peer] = this.Now;
            }
            switch (kind) {
                case Call:
                case Invite:
                    if (this.busy) {
                        this.Send(peer, Busy);
                    } else if (this.notAvailable) {
                        this.Send(peer, NotAvailable);
                    } else if (this.members.Count > 0) {
                        this.Send(peer, InConversation);
                    } else if (kind == Call) {
                        this.incomingCalls.Add(peer);
                        this.raised.Enqueue(sink => sink.OnConnectionEvent(peer.Address.ToString(), peer.Port));
                    } else {
                        this.invitations.Add(peer);
                        this.raised.Enqueue(sink => sink.OnAddConferenceEvent(peer.Address.ToString(), peer.Port));
                    }
                    break;
                case Busy:
                    this.Answered(peer, 55);
                    break;
                case NotAvailable:
                    this.Answered(peer, 56);
                    break;
                case InConversation:
                    this.Answered(peer, 58);
                    break;
                case Reject:
                    this.Answered(peer, 57);
                    break;
                case Decline:
                    this.Answered(peer, 61);
                    break;
                case Accept:
                    if (peer.Equals(this.calling)) {
                        this.calling = null;
                        this.members[peer] = this.Now;
                        this.RaiseStatus(53, peer);
                    }
                    break;
                case Join:
                    if (peer.Equals(this.adding)) {
                        this.adding = null;
                        // Each member and the newcomer learn of each other, so that everyone
                        // reaches everyone.
                        foreach (IPEndPoint other in this.members.Keys.ToList()) {
                            this.Send(other, AddMember, Encoding.ASCII.GetBytes(peer.ToString()));
                            this.Send(peer, AddMember, Encoding.ASCII.GetBytes(other.ToString()));
                        }
                        this.members[peer] = this.Now;
                        this.RaiseStatus(60, peer);
                    }
                    break;
                case AddMember:
                    string[] address = Encoding.ASCII.GetString(payload).Split(':');
                    IPEndPoint added = Parse(address[0], int.Parse(address[1]));
                    if (member && added != null) {
                        this.members[added] = this.Now;
                    }
                    break;
                case Bye:
                    if (this.members.Remove(peer) | this.incomingCalls.Remove(peer) | this.invitations.Remove(peer)) {
                        this.RaiseStatus(54, peer);
                    }
                    break;
                case Text:
                    if (member) {
                        this.inBound.Add(length, this.Now);
                        string text = Encoding.UTF8.GetString(payload);
                        this.raised.Enqueue(sink => sink.OnTextEvent(text, peer.Address.ToString(), peer.Port));
                    }
                    break;
                case Voice:
                    if (member) {
                        this.inBound.Add(length, this.Now);
                        this.Play(payload);
                    }
                    break;
            }
        }

        /// <summary>
        /// A callee's answer ends the call being placed or the add that waits for it.
        /// </summary>
        private void Answered(IPEndPoint peer, int status) {
            if (peer.Equals(this.calling)) {
                this.calling = null;
            } else if (peer.Equals(this.adding)) {
                this.adding = null;
            } else {
                return;
            }
            this.RaiseStatus(status, peer);
        }

        /// <summary>
        /// The speaker stand-in: mixes what it is given, at its volume, into the current frame,
        /// which only the recording keeps.
        /// </summary>
        private void Play(byte[] pcm) {
            if (this.spkMuted) {
                return;
            }
            for (int i = 0; i < FrameSamples && 2 * i + 1 < pcm.Length; i++) {
                this.speakerFrame[i] += BitConverter.ToInt16(pcm, 2 * i) * this.spkVolume / 250;
            }
        }

        /// <summary>
        /// The microphone stand-in: a steady 440 Hz tone scaled by the mic volume.
        /// </summary>
        private short[] Microphone() {
            short[] frame = new short[FrameSamples];
            for (int i = 0; i < FrameSamples; i++) {
                frame[i] = (short)(Math.Sin(this.tonePhase) * 8000 * this.micVolume / 250);
                this.tonePhase += 2 * Math.PI * 440 / SampleRate;
            }
            return frame;
        }

        /// <summary>
        /// In a conversation, every 20 ms: the microphone's frame to each member (a keep-alive while
        /// it is muted), and the frame's sound, mic and speaker mixed, to the recording.
        /// </summary>
        private void SendFrames() {
            long due = (this.Now - this.frameClockStart) / FrameMs;
            if (this.members.Count == 0 || due - this.framesDone > 50) {
                this.frameClockStart = this.Now;
                this.framesDone = 0;
                Array.Clear(this.speakerFrame, 0, FrameSamples);
                return;
            }
            for (; this.framesDone < due && this.members.Count > 0; this.framesDone++) {
                short[] mic = this.micMuted ? new short[FrameSamples] : this.Microphone();
                byte[] pcm = new byte[FrameSamples * 2];
                Buffer.BlockCopy(mic, 0, pcm, 0, pcm.Length);
                foreach (IPEndPoint peer in this.members.Keys.ToList()) {
                    if (this.micMuted) {
                        this.Send(peer, KeepAlive);
                    } else {
                        this.outBound.Add(this.Send(peer, Voice, pcm), this.Now);
                    }
                }
                if (this.recording) {
                    BinaryWriter writer = new BinaryWriter(this.recorded);
                    for (int i = 0; i < FrameSamples; i++) {
                        writer.Write((short)Math.Max(short.MinValue, Math.Min(short.MaxValue, mic[i] + this.speakerFrame[i])));
                    }
                }
                Array.Clear(this.speakerFrame, 0, FrameSamples);
            }
        }

        /// <summary>
        /// Bytes of sound and text that crossed the socket: the total, and those of the last second.
        /// Signalling and keep-alives are not counted.
        /// </summary>
        private sealed class ByteCounter {
            private readonly Queue<KeyValuePair<long, int>> recent = new Queue<KeyValuePair<long, int>>();

            public long Total { get; private set; }

            public void Add(int bytes, long now) {
                this.Total += bytes;
                this.recent.Enqueue(new KeyValuePair<long, int>(now, bytes));
            }

            public int Rate(long now) {
                while (this.recent.Count > 0 && now - this.recent.Peek().Key >= 1000) {
                    this.recent.Dequeue();
                }
                return this.recent.Sum(entry => entry.Value);
            }
        }

        /// <summary>
        /// The connection point for _DVelveRoExV2Events: the advised sinks, called for each event.
        /// </summary>
        private sealed class EventConnectionPoint : UCOMIConnectionPoint {
            private readonly Dictionary<int, _DVelveRoExV2Events> sinks = new Dictionary<int, _DVelveRoExV2Events>();
            private int nextCookie = 1;

            /// <summary>
            /// The sink is cast directly, so a sink that lacks _DVelveRoExV2Events throws
            /// InvalidCastException; a COM connection point instead fails Advise with
            /// CONNECT_E_CANNOTCONNECT.
            /// </summary>
            public void Advise(object pUnkSink, out int pdwCookie) {
                pdwCookie = this.nextCookie++;
                this.sinks.Add(pdwCookie, (_DVelveRoExV2Events)pUnkSink);
            }

            /// <summary>
            /// An unknown or already removed cookie is ignored in this stub; a COM connection
            /// point's Unadvise fails with CONNECT_E_NOCONNECTION.
            /// </summary>
            public void Unadvise(int dwCookie) {
                this.sinks.Remove(dwCookie);
            }

            public void Raise(Action<_DVelveRoExV2Events> call) {
                foreach (_DVelveRoExV2Events sink in this.sinks.Values.ToList()) {
                    call(sink);
                }
            }

            public void GetConnectionInterface(out Guid pIID) {
                pIID = typeof(_DVelveRoExV2Events).GUID;
            }

            public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) {
                throw new NotImplementedException();
            }

            public void EnumConnections(out UCOMIEnumConnections ppEnum) {
                throw new NotImplementedException();
            }
        }
    }
}
