// Stands in for the connection point an ActiveX control offers for its outgoing event interface:
// the stand-ins keep the advised sinks here and raise their events by calling them.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ActiveXHost
{
    public sealed class ConnectionPoint : IConnectionPoint
    {
        private readonly IConnectionPointContainer container;
        private readonly Type eventInterface;
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int lastCookie;

        public ConnectionPoint(IConnectionPointContainer container, Type eventInterface)
        {
            this.container = container;
            this.eventInterface = eventInterface;
        }

        /// <summary>Calls every advised sink, in the order they were advised.</summary>
        public void Raise<T>(Action<T> call)
        {
            foreach (T sink in sinks.Values.OfType<T>().ToList())
            {
                call(sink);
            }
        }

        /// <summary>The container's FindConnectionPoint: only this event interface is offered.</summary>
        public void Find(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != eventInterface.GUID)
            {
                // CONNECT_E_NOCONNECTION
                throw new COMException("Keine Verbindung für {" + riid + "}", unchecked((int)0x80040200));
            }
            ppCP = this;
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = eventInterface.GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = container;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            if (!eventInterface.IsInstanceOfType(pUnkSink))
            {
                throw new InvalidCastException(pUnkSink.GetType() + " implementiert " + eventInterface + " nicht.");
            }
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            sinks.Remove(dwCookie);
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }
    }
}
