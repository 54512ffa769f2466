// A stand-in for the fire-alarm server, which these machines lack. It listens on loopback for the
// LanrorexFireApiCtl stand-in (stubs/LanrorexFireApiCtl), checks logins against an SQLite file, answers
// the control's calls with results and events, keeps the system log, and plays the field side: lines
// typed on its console (stdin) make devices and panels report, and go to every logged-in client.
//
//   mono FireServer.exe <db-path> <port>        (users.txt beside the database seeds the users)
//
// The line protocol is in Wire.cs. Console commands: see Help below.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Threading;
using FireWire;

namespace FireServer
{
    internal static class Program
    {
        // DEVSTAT codes of the program (ClsLanrorexFire.DEVSTAT).
        private const int Restore = 0x8, Test = 0x9, Fire = 0x10, Start = 0x20, StopState = 0x40,
                          Switch = 0x80, Fault = 0x100, Isolation = 0x200, ReleaseIso = 0x400;
        // Results (the program's ClsCmdEvent.enumCmdRet where one fits).
        private const int Ok = 0, BadParam = 2, NotLoggedIn = 3, UnknownVerb = 255;

        private static readonly Dictionary<int, string> TypeNames = new Dictionary<int, string>
        {
            { 1, "Heat detector" }, { 2, "Flame detector" }, { 3, "Smoke detector" },
            { 4, "Manual call point" }, { 5, "Sounder" }, { 6, "Input module" },
            { 7, "Output module" }, { 12, "Fire pump" }, { 13, "Smoke fan" },
        };

        private static Db db;
        private static TcpListener listener;
        private static readonly List<Client> clients = new List<Client>();
        private static readonly Dictionary<string, string> locations = new Dictionary<string, string>();
        private static readonly ManualResetEvent stopped = new ManualResetEvent(false);
        private static int stopping;

        private static int Main(string[] args)
        {
            int port;
            if (args.Length != 2 || !int.TryParse(args[1], out port) || port <= 0 || port > 65535)
            {
                Console.Error.WriteLine("usage: mono FireServer.exe <db-path> <port>");
                return 2;
            }
            db = new Db(args[0]);
            listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Say("FireServer listening on {0}, log database {1}. Type 'help' for commands.",
                listener.LocalEndpoint, Path.GetFullPath(args[0]));

            new Thread(AcceptLoop) { IsBackground = true }.Start();
            new Thread(ConsoleLoop) { IsBackground = true }.Start();
            bool watched = false;
            if (Type.GetType("Mono.Runtime") != null)
            {
                try { WatchSignals(); watched = true; } catch (Exception) { }
            }
            if (!watched) Console.CancelKeyPress += (s, e) => { e.Cancel = true; Stop("Ctrl-C"); };
            stopped.WaitOne();
            return 0;
        }

        /// <summary>Under Mono: SIGTERM and SIGINT (Ctrl-C) stop the server like 'quit'.</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void WatchSignals()
        {
            var sigs = new[] { new Mono.Unix.UnixSignal(Mono.Unix.Native.Signum.SIGTERM),
                               new Mono.Unix.UnixSignal(Mono.Unix.Native.Signum.SIGINT) };
            new Thread(() => Stop(Mono.Unix.UnixSignal.WaitAny(sigs) == 0 ? "SIGTERM" : "SIGINT")) { IsBackground = true }.Start();
        }

        private static void Say(string format, params object[] args)
        {
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss ") + string.Format(format, args));
        }

        private static string Now()
        {
            return DateTime.Now.ToString(Db.TimeFormat, CultureInfo.InvariantCulture);
        }

        private static void Log(string user, string action, string content, int panel)
        {
            try { db.Log(user, action, content, panel.ToString(CultureInfo.InvariantCulture)); }
            catch (Exception ex) { Say("log failed: {0}", ex.Message); }
        }

        // ---------------------------------------------------------------- clients

        private sealed class Client
        {
            public readonly TcpClient Tcp;
            public readonly StreamReader In;
            private readonly StreamWriter output;
            public readonly string Peer;
            public string User;     // set once logged in

            public Client(TcpClient tcp)
            {
                Tcp = tcp;
                Peer = tcp.Client.RemoteEndPoint.ToString();
                In = new StreamReader(tcp.GetStream(), Wire.Utf8);
                output = new StreamWriter(tcp.GetStream(), Wire.Utf8);
            }

            public void Send(params object[] fields)
            {
                lock (output)
                {
                    try { output.Write(Wire.Join(fields) + "\n"); output.Flush(); }
                    catch (Exception) { }
                }
            }

            public void Close()
            {
                try { Tcp.Close(); } catch (Exception) { }
            }
        }

        private static void AcceptLoop()
        {
            while (true)
            {
                TcpClient tcp;
                try { tcp = listener.AcceptTcpClient(); }
                catch (Exception) { return; }   // listener stopped
                var c = new Client(tcp);
                lock (clients) clients.Add(c);
                new Thread(() => Serve(c)) { IsBackground = true }.Start();
            }
        }

        private static void Serve(Client c)
        {
            try
            {
                string line;
                while ((line = c.In.ReadLine()) != null)
                    if (!Handle(c, Wire.Split(line))) break;
            }
            catch (Exception) { }
            lock (clients) clients.Remove(c);
            c.Close();
            if (c.User != null && Thread.VolatileRead(ref stopping) == 0)
            {
                Say("{0} disconnected ({1})", c.User, c.Peer);
                Log(c.User, "Connect", "User " + c.User + " disconnected", 0);
            }
        }

        private static void Broadcast(params object[] fields)
        {
            Client[] all;
            lock (clients) all = clients.Where(x => x.User != null).ToArray();
            foreach (Client c in all) c.Send(fields);
        }

        // ---------------------------------------------------------------- requests

        /// <summary>Answers one request; false closes the connection.</summary>
        private static bool Handle(Client c, string[] f)
        {
            if (f.Length < 3 || f[0] != "REQ") return true;
            string id = f[1], verb = f[2];
            string[] a = f.Skip(3).ToArray();
            if (verb == "LOGIN") return Login(c, id, a);
            if (c.User == null) { c.Send("RES", id, NotLoggedIn); return true; }

            int panel = a.Length > 0 ? Wire.Int(a[0], -1) : -1;
            if (PanelVerbs.Contains(verb) && (panel < 0 || panel > 255)) { c.Send("RES", id, BadParam); return true; }
            switch (verb)
            {
                case "RESET":
                    PanelCommand(c, id, panel, 3, "Reset", "Reset", "Panel " + panel + " reset");
                    break;
                case "MUTE":
                    PanelCommand(c, id, panel, 5, "Mute", "Mute", "Panel " + panel + " muted");
                    break;
                case "CONFIRM":
                    PanelCommand(c, id, panel, 6, "Confirm", "Mute", "Panel " + panel + " alarm confirmed");
                    break;
                case "SETTIME":
                    PanelCommand(c, id, panel, -1, "Set time", "Adjust", "Panel " + panel + " time set to " + Now());
                    break;
                case "SETSTATE":
                    if (a.Length < 4) { c.Send("RES", id, BadParam); break; }
                    PanelCommand(c, id, panel, -1, "Set Panel stauts", "Adjust", string.Format(
                        "Panel {0} state set: auto {1}, manual {2}, spurt {3}", panel, OnOff(a[1]), OnOff(a[2]), OnOff(a[3])));
                    break;
                case "SETDELAY":
                    int delay = a.Length > 1 ? Wire.Int(a[1], -1) : -1;
                    if (delay < 0) { c.Send("RES", id, BadParam); break; }
                    PanelCommand(c, id, panel, -1, "Set Panel delay", "Adjust", "Panel " + panel + " delay set to " + delay);
                    break;
                case "SETDEVICE":
                    SetDevice(c, id, panel, a);
                    break;
                case "GETLOG":
                    GetLog(c, id, a.Length > 0 ? a[0] : "");
                    break;
                case "ADDLOG":
                    if (a.Length < 4) { c.Send("RES", id, BadParam); break; }
                    try
                    {
                        db.Log(a[0].Length > 0 ? a[0] : c.User, a[1], a[2], a[3]);
                        c.Send("RES", id, Ok);
                        Say("{0}: add log [{1}] {2}", c.User, a[1], a[2]);
                    }
                    catch (Exception ex) { c.Send("RES", id, BadParam); Say("add log failed: {0}", ex.Message); }
                    break;
                default:
                    c.Send("RES", id, UnknownVerb);
                    break;
            }
            return true;
        }

        private static readonly string[] PanelVerbs = { "RESET", "MUTE", "CONFIRM", "SETTIME", "SETSTATE", "SETDELAY", "SETDEVICE" };

        private static string OnOff(string v)
        {
            return Wire.Int(v, 0) != 0 ? "on" : "off";
        }

        private static bool Login(Client c, string id, string[] a)
        {
            string user = a.Length > 0 ? a[0] : "", password = a.Length > 1 ? a[1] : "";
            bool ok;
            try { ok = c.User == null && db.CheckUser(user, password); }
            catch (Exception ex) { Say("login check failed: {0}", ex.Message); ok = false; }
            if (!ok)
            {
                // the event goes first: the client closes the link once it has the result
                c.Send("EVT", "SYS", 0, 1, 6);
                c.Send("RES", id, NotLoggedIn);
                Say("login refused for '{0}' ({1})", user, c.Peer);
                Log(user, "Connect", "Login refused for user " + user, 0);
                return false;
            }
            c.User = user;
            c.Send("RES", id, Ok);
            c.Send("EVT", "SYS", 0, 1, 0);     // connected
            c.Send("EVT", "SYS", 0, 3, 0);     // download done
            Say("{0} logged in ({1})", user, c.Peer);
            Log(user, "Connect", "User " + user + " logged in", 0);
            return true;
        }

        /// <summary>A panel command: result, controller event to everyone (if any), command event to the caller.</summary>
        private static void PanelCommand(Client c, string id, int panel, int controllerEvent, string name, string action, string text)
        {
            c.Send("RES", id, Ok);
            if (controllerEvent >= 0) Broadcast("EVT", "SYS", panel, 2, controllerEvent);
            c.Send("EVT", "CMD", panel, name, Ok);
            Log(c.User, action, text, panel);
            Say("{0}: {1}", c.User, text);
        }

        private static void SetDevice(Client c, string id, int panel, string[] a)
        {
            string dev = a.Length > 1 ? a[1] : "";
            int opt = a.Length > 2 ? Wire.Int(a[2], -1) : -1;
            int[] states = { Start, StopState, Isolation, ReleaseIso };
            string[] actions = { "Start", "Stop", "Isolation", "Release" };
            int type = dev.Length > 2 ? Wire.Int(dev.Substring(dev.Length - 2), -1) : -1;
            if (opt < 0 || opt > 3 || type < 0)
            {
                c.Send("RES", id, BadParam);
                return;
            }
            string number = dev.Substring(0, dev.Length - 2);
            c.Send("RES", id, Ok);
            string text = DeviceEvent(panel, number, type, states[opt], null);
            Log(c.User, actions[opt], text + " by " + c.User, panel);
            Say("{0}: {1}", c.User, text);
        }

        private static void GetLog(Client c, string id, string sql)
        {
            List<string[]> rows;
            try { rows = db.QueryLog(sql); }
            catch (Exception ex)
            {
                c.Send("RES", id, BadParam);
                Say("{0}: log query failed: {1}", c.User, ex.Message);
                return;
            }
            c.Send("RES", id, Ok);
            foreach (string[] r in rows) c.Send("EVT", "LOG", r[0], r[1], r[2], r[3], r[4]);
            Say("{0}: log query, {1} row(s)", c.User, rows.Count);
        }

        // ---------------------------------------------------------------- field side (console)

        private static string TypeName(int type)
        {
            string name;
            string nn = type.ToString("00", CultureInfo.InvariantCulture);
            return TypeNames.TryGetValue(type, out name) ? nn + " " + name : nn;
        }

        /// <summary>Sends a device event to every client; returns a text for the log.</summary>
        private static string DeviceEvent(int panel, string number, int type, int status, string location)
        {
            string devId = number + type.ToString("00", CultureInfo.InvariantCulture);
            string key = panel + "/" + devId;
            lock (locations)
            {
                if (!string.IsNullOrEmpty(location)) locations[key] = location;
                else if (!locations.TryGetValue(key, out location)) location = "";
            }
            Broadcast("EVT", "DEV", panel, devId, Now() + location, status, TypeName(type), "", "", 0);
            string state = status == Fire ? "fire" : status == Fault ? "fault" : status == Switch ? "action"
                         : status == Test ? "test" : status == Isolation ? "isolation" : status == Restore ? "normal"
                         : status == Start ? "start" : status == StopState ? "stop" : status == ReleaseIso ? "release isolation"
                         : "state " + status;
            return string.Format("Panel {0} device {1} ({2}) {3}{4}", panel, devId, TypeName(type), state,
                                 location.Length > 0 ? ": " + location : "");
        }

        private static void ConsoleLoop()
        {
            // Reads only while stdin gives lines: with stdin at its end (/dev/null) the server keeps running.
            string line;
            try
            {
                while ((line = Console.In.ReadLine()) != null)
                {
                    try { Field(line.Trim()); }
                    catch (Exception ex) { Say("error: {0}", ex.Message); }
                }
            }
            catch (Exception) { }
        }

        private const string Help =
            "fire|fault|action|test|isolation|normal <panel> <devnumber> <type> [location text]\n" +
            "panelfault <panel> <bits>   commfault <panel>   noreply <panel>   restored <panel>\n" +
            "quit";

        private static void Field(string line)
        {
            if (line.Length == 0) return;
            string[] w = line.Split(new[] { ' ', '\t' }, 5, StringSplitOptions.RemoveEmptyEntries);
            string verb = w[0].ToLowerInvariant();
            int panel = w.Length > 1 ? Wire.Int(w[1], -1) : -1;
            switch (verb)
            {
                case "quit":
                    Stop("quit");
                    return;
                case "help":
                    Console.WriteLine(Help);
                    return;
                case "fire": case "fault": case "action": case "test": case "isolation": case "normal":
                    int type = w.Length > 3 ? Wire.Int(w[3], -1) : -1;
                    if (panel < 0 || panel > 255 || type < 0 || type > 99)
                    {
                        Console.WriteLine("usage: {0} <panel> <devnumber> <type 0-99> [location text]", verb);
                        return;
                    }
                    int status; string action;
                    switch (verb)
                    {
                        case "fire": status = Fire; action = "Fire"; break;
                        case "fault": status = Fault; action = "Fault"; break;
                        case "action": status = Switch; action = "Action"; break;
                        case "test": status = Test; action = "Action"; break;
                        case "isolation": status = Isolation; action = "Isolation"; break;
                        default: status = Restore; action = "Restore"; break;
                    }
                    string text = DeviceEvent(panel, w[2], type, status, w.Length > 4 ? w[4].Trim() : null);
                    Log("system", action, text, panel);
                    Say("field: {0}", text);
                    return;
                case "panelfault":
                    int bits = -1;
                    if (w.Length > 2)
                    {
                        string b = w[2].ToLowerInvariant();
                        if (b.StartsWith("0x")) int.TryParse(b.Substring(2), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out bits);
                        else bits = Wire.Int(b, -1);
                    }
                    if (panel < 0 || panel > 255 || bits < 0 || bits > 0x7FFF)
                    {
                        Console.WriteLine("usage: panelfault <panel> <bits, e.g. 1 or 0x41; 0 = clear>");
                        return;
                    }
                    Broadcast("EVT", "SYS", panel, 2, 256 + bits);
                    string ft = bits == 0 ? "Panel " + panel + " faults cleared" : string.Format("Panel {0} fault bits 0x{1:X2}", panel, bits);
                    Log("system", bits == 0 ? "Restore" : "Fault", ft, panel);
                    Say("field: {0}", ft);
                    return;
                case "commfault": case "noreply": case "restored":
                    if (panel < 0 || panel > 255)
                    {
                        Console.WriteLine("usage: {0} <panel>", verb);
                        return;
                    }
                    int value = verb == "commfault" ? 10 : verb == "noreply" ? 11 : 12;
                    string ct = verb == "commfault" ? "communication fault" : verb == "noreply" ? "does not reply" : "communication restored";
                    Broadcast("EVT", "SYS", panel, 1, value);
                    Log("system", verb == "restored" ? "Restore" : "Fault", "Panel " + panel + " " + ct, panel);
                    Say("field: panel {0} {1}", panel, ct);
                    return;
                default:
                    Console.WriteLine("unknown command '{0}'. Commands:\n{1}", w[0], Help);
                    return;
            }
        }

        // ---------------------------------------------------------------- stop

        private static void Stop(string why)
        {
            if (Interlocked.Exchange(ref stopping, 1) != 0) return;
            Say("stopping ({0})", why);
            try { listener.Stop(); } catch (Exception) { }
            Client[] all;
            lock (clients) all = clients.ToArray();
            foreach (Client c in all)
            {
                c.Send("EVT", "SYS", 0, 1, 3);     // server stopped
                c.Close();
            }
            try { db.Close(); } catch (Exception) { }
            stopped.Set();
        }
    }
}
