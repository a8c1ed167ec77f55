// Stand-in for System.Windows.Forms.AxHost, the ActiveX host. Mono's AxHost cannot host ActiveX
// controls (its CreateHandle throws NotSupportedException off Windows) and there is no COM to
// create one with. This class sits in namespace AxBrimeRel so that AxVelveRoExV2 binds to it;
// EndInit creates the managed class that carries the control's CLSID as its Guid, in place of COM
// activation, and disposal shuts that object down.
namespace AxBrimeRel {
    using System;
    using System.ComponentModel;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    public class AxHost : Control, ISupportInitialize {

        private readonly Guid clsid;

        private object ocx;

        public AxHost(string clsid) {
            this.clsid = new Guid(clsid);
        }

        /// <summary>
        /// The designer's saved control state; the stand-in keeps it and reads nothing from it.
        /// </summary>
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public object GetOcx() {
            return this.ocx;
        }

        protected virtual void AttachInterfaces() {
        }

        protected virtual void CreateSink() {
        }

        protected virtual void DetachSink() {
        }

        public void BeginInit() {
        }

        /// <summary>
        /// Creates the object registered for the CLSID, then lets the wrapper take its interfaces
        /// and connect its event sink.
        /// </summary>
        public void EndInit() {
            Type registered = typeof(AxHost).Assembly.GetTypes().Single(
                t => !t.IsImport && Attribute.IsDefined(t, typeof(GuidAttribute)) && t.GUID == this.clsid);
            this.ocx = Activator.CreateInstance(registered);
            this.AttachInterfaces();
            this.CreateSink();
        }

        protected override void Dispose(bool disposing) {
            if (disposing && this.ocx != null) {
                this.DetachSink();
                ((IDisposable)this.ocx).Dispose();
                this.ocx = null;
            }
            base.Dispose(disposing);
        }

        [AttributeUsage(AttributeTargets.Class)]
        public sealed class ClsidAttribute : Attribute {
            public ClsidAttribute(string clsid) {
                this.Value = clsid;
            }

            public string Value { get; }
        }

        public enum ActiveXInvokeKind {
            MethodInvoke
        }

        public class InvalidActiveXStateException : Exception {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + " of " + name + " before the control exists") {
            }
        }

        /// <summary>
        /// Advises the sink on the source's connection point for the events interface;
        /// Disconnect unadvises it.
        /// </summary>
        public class ConnectionPointCookie {
            private UCOMIConnectionPoint connectionPoint;

            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface) {
                Guid iid = eventInterface.GUID;
                ((UCOMIConnectionPointContainer)source).FindConnectionPoint(ref iid, out this.connectionPoint);
                this.connectionPoint.Advise(sink, out this.cookie);
            }

            public void Disconnect() {
                if (this.connectionPoint != null) {
                    this.connectionPoint.Unadvise(this.cookie);
                    this.connectionPoint = null;
                }
            }
        }
    }
}
