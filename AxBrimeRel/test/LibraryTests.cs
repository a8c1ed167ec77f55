namespace AxBrimeRel.Tests {
    using System;
    using System.Collections.Generic;
    using BrimeRel;
    using Stubs;
    using Xunit;

    public class LibraryTests {

        /// <summary>
        /// Lets the engine's timers run on this thread, as the window's message loop does.
        /// </summary>
        private static void Pump() {
            DateTime until = DateTime.Now.AddMilliseconds(100);
            while (DateTime.Now < until) {
                // DoEvents dispatches the pending timer messages; with no message loop running,
                // the Forms timers never tick and no event reaches a handler.
                System.Windows.Forms.Application.DoEvents();
            }
        }

        [Fact]
        public void WrapperThrowsInvalidActiveXStateBeforeItsEngineExists() {
            // BeginInit and EndInit are never called, so the host has no engine object and both
            // calls are expected to throw instead of returning a value.
            using (AxVelveRoExV2 control = new AxVelveRoExV2()) {
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => control.Initialize(41101));
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => control.GetInBoundDataRate());
            }
        }

        [Fact]
        public void WrapperForwardsCallsAndTurnsEngineEventsIntoDotNetEvents() {
            VelveRoEngine.Licensed = true;
            using (AxVelveRoExV2 control = new AxVelveRoExV2()) {
                // EndInit creates the engine whose Guid matches the control's CLSID, then calls
                // AttachInterfaces and CreateSink; without it every call below would throw as in
                // the first test.
                control.BeginInit();
                control.EndInit();
                List<string> statuses = new List<string>();
                control.OnStatusEvent += (sender, e) => statuses.Add(e.statusCode + " " + e.iP + ":" + e.port + (sender == control));
                Assert.True(control.Initialize(41102));
                // Nothing listens on 41103, so the call stays pending under its 20-second timeout
                // (deadline Now + 20000 ms) and only status 51 is queued.
                Assert.True(control.Connect("127.0.0.1", 41103, 20));
                Pump();
                Assert.Equal(new[] { "51 127.0.0.1:41103True" }, statuses);
                // A second Connect while the first call is still pending fails with error 12 and
                // queues no status.
                Assert.False(control.Connect("127.0.0.1", 41103, 20));
                Assert.Equal(12, control.GetLastError());
            }
        }

        [Fact]
        public void EventProviderAddsAndRemovesHandlersOnTheEngineConnectionPoint() {
            VelveRoEngine.Licensed = true;
            using (VelveRoEngine engine = new VelveRoEngine()) {
                _DVelveRoExV2Events_EventProvider provider = new _DVelveRoExV2Events_EventProvider(engine);
                _DVelveRoExV2Events_Event events = provider;
                List<string> heard = new List<string>();
                _DVelveRoExV2Events_OnStatusEventEventHandler first = (code, ip, port) => heard.Add("first " + code + " " + ip + ":" + port);
                events.OnAddConferenceEvent -= (ip, port) => { };
                events.OnConnectionEvent -= (ip, port) => { };
                events.OnTextEvent -= (ip, text, type) => { };
                events.OnStatusEvent -= first;
                // Each added handler gets its own sink and Advise connection, so two handlers here
                // mean two sinks on the engine's connection point.
                events.OnStatusEvent += first;
                events.OnStatusEvent += (code, ip, port) => heard.Add("second " + code);
                Assert.True(engine.Initialize(41104));
                engine.Connect("127.0.0.1", 41105, 20);
                Pump();
                events.OnStatusEvent -= first;
                engine.Disconnect();
                engine.Connect("127.0.0.1", 41105, 20);
                Pump();
                // The expected list holds no third "second 51", so after Dispose the remaining
                // sink must no longer be reached; removing first once more is expected not to
                // throw.
                provider.Dispose();
                events.OnStatusEvent -= first;
                engine.Disconnect();
                engine.Connect("127.0.0.1", 41105, 20);
                Pump();
                // Three Connects give three 51s: the first is heard by both handlers, the second
                // by second alone, the third by neither.
                Assert.Equal(new[] { "first 51 127.0.0.1:41105", "second 51", "second 51" }, heard);
            }
        }
    }
}
