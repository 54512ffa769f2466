// Part of the COM control stand-ins (stubs/LanrorexFireApiCtl, stubs/LanrorexComCtl), which these
// machines lack: the one connection point each control offers its event provider, linked into both.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ComStandIn
{
    /// <summary>The connection point of the event interface TSink: the advised sinks by cookie.</summary>
    internal sealed class ConnectionPoint<TSink> : IConnectionPoint where TSink : class
    {
        public const int NoConnection = unchecked((int)0x80040200);   // CONNECT_E_NOCONNECTION
        private const int CannotConnect = unchecked((int)0x80040202); // CONNECT_E_CANNOTCONNECT

        private readonly IConnectionPointContainer owner;
        private readonly SortedDictionary<int, TSink> sinks = new SortedDictionary<int, TSink>();
        private int lastCookie;

        public ConnectionPoint(IConnectionPointContainer owner) { this.owner = owner; }

        public TSink[] Sinks()
        {
            lock (sinks) return sinks.Values.ToArray();
        }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(TSink).GUID; }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = owner; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            var sink = pUnkSink as TSink;
            if (sink == null) throw new COMException("Sink lacks the event interface", CannotConnect);
            lock (sinks)
            {
                pdwCookie = ++lastCookie;
                sinks.Add(pdwCookie, sink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (sinks)
                if (!sinks.Remove(dwCookie)) throw new COMException("No such cookie", NoConnection);
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }
    }
}
