// Stand-in for AxComctlLib.AxSlider, the ActiveX wrapper of the Common Controls slider, which
// needs COM: a TrackBar with the slider's default range 0 to 10, the members that the designer
// sets, and the Change event raised when Value changes.
namespace AxComctlLib {
    using System;
    using System.Windows.Forms;

    public class AxSlider : TrackBar {

        public AxSlider() {
            // The designer's size holds, as it does for the ActiveX slider.
            this.AutoSize = false;
            this.ValueChanged += (sender, e) => this.Change?.Invoke(this, e);
        }

        public ContainerControl ContainingControl { get; set; }

        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public event EventHandler Change;
    }
}
