// Tests of the interop library's event plumbing (_ILanrorexFireApiCtlEvents_EventProvider and
// _ILanrorexFireApiCtlEvents_SinkHelper in Interop.BraveNor.cs), through the LanrorexFireApiCtl
// stand-in created as a caller creates it: CreateObject("BraveNor.LanrorexFireApiCtl").
// An event is made by connecting to a port where no server listens: the control then raises
// system event (0, 1, 7) on the creating thread, which these tests pump.
// Caveat: removing the last handler of an event makes the provider call Marshal.ReleaseComObject,
// which throws for the (managed) stand-in, so no test removes the last one.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using BraveNor;
using Microsoft.VisualBasic;
using Xunit;

namespace BraveNor.Tests
{
    public class EventPlumbingTests
    {
        private static LanrorexFireApiCtl Create()
        {
            return (LanrorexFireApiCtl)Interaction.CreateObject("BraveNor.LanrorexFireApiCtl");
        }

        private static void ConnectToNoServer(LanrorexFireApiCtl ctl)
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            int result;
            ctl.ConnectToServer("127.0.0.1:" + port, "user", "password", "", 0, out result);
            Assert.NotEqual(0, result);
        }

        /// <summary>Pumps this thread's messages until the condition holds (or 3 s), then 200 ms more.</summary>
        private static void Pump(Func<bool> until)
        {
            var sw = Stopwatch.StartNew();
            while (!until() && sw.ElapsedMilliseconds < 3000) { Application.DoEvents(); Thread.Sleep(10); }
            sw.Restart();
            while (sw.ElapsedMilliseconds < 200) { Application.DoEvents(); Thread.Sleep(10); }
        }

        [Fact]
        public void EventAddedThroughTheProviderReachesItsHandlerOnly()
        {
            var ctl = Create();
            try
            {
                var got = new List<string>();
                int devices = 0;
                ctl.OnFireSystemEvent += (c, t, v) => got.Add(c + " " + t + " " + v);
                ctl.OnFireDeviceEvent += (c, id, d, s, tn, z, lc, p) => devices++;
                ConnectToNoServer(ctl);
                Pump(() => got.Count > 0);
                Assert.Equal(new[] { "0 1 7" }, got);
                Assert.Equal(0, devices);
            }
            finally { ((IDisposable)ctl).Dispose(); }
        }

        [Fact]
        public void HandlerAddedTwiceIsCalledTwice()
        {
            var ctl = Create();
            try
            {
                int calls = 0;
                _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler handler = (c, t, v) => calls++;
                ctl.OnFireSystemEvent += handler;
                ctl.OnFireSystemEvent += handler;
                ConnectToNoServer(ctl);
                Pump(() => calls >= 2);
                Assert.Equal(2, calls);

                ctl.OnFireSystemEvent -= handler;       // one of the two (not the last handler)
                ConnectToNoServer(ctl);
                Pump(() => calls >= 3);
                Assert.Equal(3, calls);
            }
            finally { ((IDisposable)ctl).Dispose(); }
        }
    }
}
