// A stand-in for the LanrorexFireApiCtl COM control, which these machines lack (Mono has no COM).
// Microsoft.VisualBasic's CreateObject("BraveNor.LanrorexFireApiCtl") makes this class (by its ProgId)
// when this assembly and BraveNor.dll are in the program's folder; callers use it as
// BraveNor.LanrorexFireApiCtl.
//
// It plays the COM object's part toward the interop library: it is an IConnectionPointContainer whose
// connection point for _ILanrorexFireApiCtlEvents keeps the advised sinks by cookie, and its six
// events are added and removed through the library's own _ILanrorexFireApiCtlEvents_EventProvider
// (made by reflection from the ComEventInterface attribute, as the runtime does for a COM object).
// Events are raised by calling each advised sink, always on the thread that created the object.
//
// It talks to the server stand-in (stubs/FireServer) over TCP with the line protocol in Wire.cs:
// every call is one request answered by its result code; events arrive on the same connection and
// are read by a background thread.
//
// Like the control, it keeps trying to reach the server: when the link of a logged-in session drops,
// or ConnectToServer finds no server, it tries again every few seconds with the same server, user and
// password, raising connect event 7 for each failed try; the server's own connect event 0 tells of
// the login. ConnectToServer and DisConnectToServer end the retrying.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;
using System.Windows.Forms;
using BraveNor;
using ComStandIn;
using FireWire;

namespace LanrorexFireApiCtlStandIn
{
    [ComVisible(true)]
    [ProgId("BraveNor.LanrorexFireApiCtl")]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class FireApiControl : LanrorexFireApiCtl, IConnectionPointContainer, IDisposable
    {
        /// <summary>pResult values besides 0 (success) and the codes the server returns.</summary>
        public const int NotConnected = 4, NoReply = 6, NotSupported = -1;
        /// <summary>How long a call waits for the server's result.</summary>
        public const int CallTimeoutMs = 5000;
        private const int ConnectTimeoutMs = 3000, DefaultPort = 9700, RetryMs = 3000;

        private readonly Control invoker;            // marshals events to the creating thread
        private readonly ConnectionPoint<_ILanrorexFireApiCtlEvents> point;
        private readonly object providerGate = new object();
        private _ILanrorexFireApiCtlEvents_Event provider;
        private volatile Link link;
        private readonly System.Windows.Forms.Timer retry = new System.Windows.Forms.Timer { Interval = RetryMs };
        private string[] login;                       // server, user and password of the last ConnectToServer

        public FireApiControl()
        {
            invoker = new Control();
            IntPtr unused = invoker.Handle;           // create the handle now, on this thread
            point = new ConnectionPoint<_ILanrorexFireApiCtlEvents>(this);
            retry.Tick += (s, e) => LogIn();
        }

        // ------------------------------------------------------------------ ILanrorexFireApiCtl

        public void ConnectToServer(string bstrServer, string bstrUserName, string bstrPassword, string bstrReserved, int lReserved, out int pResult)
        {
            login = new[] { bstrServer, bstrUserName, bstrPassword };
            pResult = LogIn();
        }

        /// <summary>Logs in with the last ConnectToServer's login; while the server can't be reached,
        /// says so (connect event 7) and tries again later.</summary>
        private int LogIn()
        {
            retry.Stop();
            Link old = link;
            if (old != null) old.Close();
            Link l = Link.Open(this, login[0]);
            int result = NotConnected;
            if (l != null)
            {
                link = l;
                result = Call("LOGIN", login[1], login[2]);
                if (result == 0)
                {
                    l.LoggedIn = true;
                    return result;
                }
                l.Close();
            }
            // a refused login is told by the server's own event (connect 6)
            if (result == NotConnected || result == NoReply)
            {
                RaiseSystem(0, 1, 7);                 // can't connect to the server
                retry.Start();
            }
            return result;
        }

        /// <summary>The link of a logged-in session dropped: try again later, unless it was ended here.</summary>
        private void Dropped(Link l)
        {
            try { invoker.BeginInvoke((MethodInvoker)delegate { if (!l.ClosedHere) retry.Start(); }); }
            catch (Exception) { }                     // disposed: nobody to tell
        }

        public void DisConnectToServer(out int pResult)
        {
            retry.Stop();
            Link l = link;
            if (l != null) l.Close();
            pResult = 0;
            RaiseSystem(0, 1, 1);                     // normal disconnect
        }

        public void IsConnected(out int pbConnected, out int pResult)
        {
            Link l = link;
            pbConnected = l != null && l.Up && l.LoggedIn ? 1 : 0;
            pResult = 0;
        }

        public void ResetController(int nControllerId, out int pResult) { pResult = Call("RESET", nControllerId); }
        public void MuteController(int nControllerId, int nReserved, out int pResult) { pResult = Call("MUTE", nControllerId); }
        public void ConfirmAlarm(int nControllerId, int nReserved, out int pResult) { pResult = Call("CONFIRM", nControllerId); }
        public void SetFireSystemTime(int nControllerId, out int pResult) { pResult = Call("SETTIME", nControllerId); }

        public void SetControllerState(int nControllerId, int bCanAuto, int bCanManual, int bCanSpurt, out int pResult)
        {
            pResult = Call("SETSTATE", nControllerId, bCanAuto, bCanManual, bCanSpurt);
        }

        public void SetControllerDelay(int nControllerId, int nDelayTime, ref int pResult)
        {
            pResult = Call("SETDELAY", nControllerId, nDelayTime);
        }

        public void SetDeviceState(int nControllerId, string bstrDeviceId, int nState, out int pResult)
        {
            pResult = Call("SETDEVICE", nControllerId, bstrDeviceId, nState);
        }

        public void GetSystemLog(string bstrSQL, out int pResult) { pResult = Call("GETLOG", bstrSQL); }

        public void AddSystemLog(string struser, string straction, string strcontent, string strcnt, ref int pResult)
        {
            pResult = Call("ADDLOG", struser, straction, strcontent, strcnt);
        }

        // Called by program code only from handlers that no control reaches: not supported by this stand-in.
        public void ClearController(int nControllerId, out int pResult) { pResult = NotSupported; }
        public void GetDeviceValue(int nControllerId, int nLoop, int nAddress, ref int pResult) { pResult = NotSupported; }
        public void ClientOperation(string strOperType, int nControllerId, int nValue, ref int pResult) { pResult = NotSupported; }

        // Members no program code reaches: not supported by this stand-in.
        public void ForceUpdateData(int nControllerId, string bstrDeviceId, int lReserved, out int pResult) { pResult = NotSupported; }
        public void DisableTaskbar(ref int pResult) { pResult = NotSupported; }
        public void DisableSystemKey(ref int pResult) { pResult = NotSupported; }
        public void PrintNote(byte nType, string bstrInput, ref int pResult) { pResult = NotSupported; }

        // ------------------------------------------------------------------ events (through the provider)

        private _ILanrorexFireApiCtlEvents_Event Provider
        {
            get
            {
                lock (providerGate)
                {
                    if (provider == null)
                    {
                        var attr = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(
                            typeof(_ILanrorexFireApiCtlEvents_Event), typeof(ComEventInterfaceAttribute));
                        provider = (_ILanrorexFireApiCtlEvents_Event)Activator.CreateInstance(attr.EventProvider,
                            BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { this }, null);
                    }
                    return provider;
                }
            }
        }

        public event _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler OnFireSystemEvent
        {
            add { Provider.OnFireSystemEvent += value; }
            remove { Provider.OnFireSystemEvent -= value; }
        }

        public event _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler OnFireDeviceEvent
        {
            add { Provider.OnFireDeviceEvent += value; }
            remove { Provider.OnFireDeviceEvent -= value; }
        }

        public event _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler OnFireCommandEvent
        {
            add { Provider.OnFireCommandEvent += value; }
            remove { Provider.OnFireCommandEvent -= value; }
        }

        public event _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler OnFireSyslogEvent
        {
            add { Provider.OnFireSyslogEvent += value; }
            remove { Provider.OnFireSyslogEvent -= value; }
        }

        public event _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler OnBeamInformationEvent
        {
            add { Provider.OnBeamInformationEvent += value; }
            remove { Provider.OnBeamInformationEvent -= value; }
        }

        public event _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler OnDeviceValue
        {
            add { Provider.OnDeviceValue += value; }
            remove { Provider.OnDeviceValue -= value; }
        }

        /// <summary>Calls every advised sink, later, on the creating thread.</summary>
        private void Raise(Action<_ILanrorexFireApiCtlEvents> call)
        {
            try
            {
                invoker.BeginInvoke((MethodInvoker)delegate
                {
                    foreach (_ILanrorexFireApiCtlEvents sink in point.Sinks())
                    {
                        // As with COM, a failing handler does not stop the others nor the control.
                        try { call(sink); }
                        catch (Exception ex) { Console.Error.WriteLine("LanrorexFireApiCtl stand-in: event handler failed: " + ex); }
                    }
                });
            }
            catch (Exception) { }                     // disposed: nobody to tell
        }

        private void RaiseSystem(short controller, short type, int value)
        {
            Raise(s => s.OnFireSystemEvent(controller, type, value));
        }

        /// <summary>Turns one EVT line into an event; lines of unknown kinds are ignored.</summary>
        private void OnEventLine(string[] f)
        {
            Func<int, string> s = i => i < f.Length ? f[i] : "";
            Func<int, short> i16 = i => (short)Wire.Int(s(i), 0);
            Func<int, int> i32 = i => Wire.Int(s(i), 0);
            switch (s(1))
            {
                case "SYS": RaiseSystem(i16(2), i16(3), i32(4)); break;
                case "DEV":
                    Raise(k => k.OnFireDeviceEvent(i16(2), s(3), s(4), i16(5), s(6), s(7), s(8), i16(9)));
                    break;
                case "CMD": Raise(k => k.OnFireCommandEvent(i16(2), s(3), i32(4))); break;
                case "LOG": Raise(k => k.OnFireSyslogEvent(s(2), s(3), s(4), s(5), s(6))); break;
                case "BEAM": Raise(k => k.OnBeamInformationEvent(s(2))); break;
                case "VAL": Raise(k => k.OnDeviceValue(i16(2), i32(3), i32(4), i16(5))); break;
            }
        }

        // ------------------------------------------------------------------ IConnectionPointContainer

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_ILanrorexFireApiCtlEvents).GUID)
            {
                ppCP = null;
                throw new COMException("No such connection point", ConnectionPoint<_ILanrorexFireApiCtlEvents>.NoConnection);
            }
            ppCP = point;
        }

        // ------------------------------------------------------------------ the link to the server

        /// <summary>Sends one request and waits for its result.</summary>
        private int Call(string verb, params object[] args)
        {
            Link l = link;
            return l == null ? NotConnected : l.Call(verb, args);
        }

        private sealed class Link
        {
            private readonly FireApiControl owner;
            private readonly TcpClient tcp;
            private readonly StreamWriter output;
            private readonly object gate = new object();
            private int lastId, waitId;
            private int? result;
            private volatile bool up = true, closedHere, serverSaidWhy;
            public volatile bool LoggedIn;

            public bool Up { get { return up; } }
            public bool ClosedHere { get { return closedHere; } }

            private Link(FireApiControl owner, TcpClient tcp)
            {
                this.owner = owner;
                this.tcp = tcp;
                output = new StreamWriter(tcp.GetStream(), Wire.Utf8);
                new Thread(ReadLoop) { IsBackground = true, Name = "LanrorexFireApiCtl reader" }.Start();
            }

            /// <summary>Connects to "host:port" (port 9700 when left out); null when nobody answers.</summary>
            public static Link Open(FireApiControl owner, string server)
            {
                string host = (server ?? "").Trim();
                int port = DefaultPort, colon = host.LastIndexOf(':');
                if (colon >= 0)
                {
                    port = Wire.Int(host.Substring(colon + 1), -1);
                    host = host.Substring(0, colon);
                }
                if (host.Length == 0 || port <= 0 || port > 65535) return null;
                var tcp = new TcpClient();
                try
                {
                    IAsyncResult ar = tcp.BeginConnect(host, port, null, null);
                    if (!ar.AsyncWaitHandle.WaitOne(ConnectTimeoutMs)) { tcp.Close(); return null; }
                    tcp.EndConnect(ar);
                    tcp.NoDelay = true;
                    return new Link(owner, tcp);
                }
                catch (Exception)
                {
                    tcp.Close();
                    return null;
                }
            }

            public int Call(string verb, object[] args)
            {
                lock (gate)
                {
                    if (!up) return NotConnected;
                    int id = ++lastId;
                    waitId = id;
                    result = null;
                    var fields = new List<object> { "REQ", id, verb };
                    fields.AddRange(args);
                    try
                    {
                        output.Write(Wire.Join(fields.ToArray()) + "\n");
                        output.Flush();
                    }
                    catch (Exception)
                    {
                        waitId = 0;
                        return NotConnected;
                    }
                    DateTime end = DateTime.UtcNow.AddMilliseconds(CallTimeoutMs);
                    while (result == null && up)
                    {
                        int left = (int)(end - DateTime.UtcNow).TotalMilliseconds;
                        if (left <= 0 || !Monitor.Wait(gate, left)) break;
                    }
                    waitId = 0;
                    return result ?? (up ? NoReply : NotConnected);
                }
            }

            public void Close()
            {
                closedHere = true;
                up = false;
                try { tcp.Close(); } catch (Exception) { }
                lock (gate) Monitor.PulseAll(gate);
            }

            private void ReadLoop()
            {
                try
                {
                    var input = new StreamReader(tcp.GetStream(), Wire.Utf8);
                    string line;
                    while ((line = input.ReadLine()) != null)
                    {
                        string[] f = Wire.Split(line);
                        if (f[0] == "RES" && f.Length >= 3)
                        {
                            lock (gate)
                            {
                                if (Wire.Int(f[1], -1) == waitId)
                                {
                                    result = Wire.Int(f[2], NoReply);
                                    Monitor.PulseAll(gate);
                                }
                            }
                        }
                        else if (f[0] == "EVT")
                        {
                            // connect 3 (server stopped) or 6 (refused) already tell why the link ends
                            if (f.Length >= 5 && f[1] == "SYS" && f[3] == "1" && (f[4] == "3" || f[4] == "6")) serverSaidWhy = true;
                            owner.OnEventLine(f);
                        }
                    }
                }
                catch (Exception) { }
                bool wasUp = up;
                up = false;
                lock (gate) Monitor.PulseAll(gate);
                try { tcp.Close(); } catch (Exception) { }
                if (wasUp && !closedHere && LoggedIn)
                {
                    if (!serverSaidWhy) owner.RaiseSystem(0, 1, 2);   // disconnected by the server side
                    owner.Dropped(this);
                }
            }
        }

        // ------------------------------------------------------------------ IDisposable

        /// <summary>Ends the link quietly and disposes the event provider (which unadvises its sinks),
        /// as the runtime does when a COM object is finally released.</summary>
        public void Dispose()
        {
            retry.Dispose();
            Link l = link;
            if (l != null) l.Close();
            IDisposable p;
            lock (providerGate) { p = provider as IDisposable; provider = null; }
            if (p != null) p.Dispose();
            invoker.Dispose();
        }
    }
}
