// Stand-in for the connection point that an ActiveX control keeps for its event interface: the
// sinks advised on it, each under a cookie, which the control calls when it fires an event.
namespace StandIns
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    public sealed class ConnectionPoint : IConnectionPoint
    {
        /// <summary>
        /// CONNECT_E_NOCONNECTION: no connection point for the interface, or no sink for the cookie.
        /// </summary>
        internal const int NoConnection = unchecked((int)0x80040200);

        private readonly Type eventInterface;
        private readonly IConnectionPointContainer container;
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int lastCookie;

        public ConnectionPoint(IConnectionPointContainer container, Type eventInterface)
        {
            this.container = container;
            this.eventInterface = eventInterface;
        }

        /// <summary>
        /// Finds this point for the container's FindConnectionPoint, or refuses another interface.
        /// </summary>
        internal IConnectionPoint For(Guid riid)
        {
            if (riid != this.eventInterface.GUID)
            {
                throw new COMException("No connection point for {" + riid + "}", NoConnection);
            }
            return this;
        }

        /// <summary>
        /// Calls each advised sink; a sink that throws does not stop the others.
        /// </summary>
        internal void Fire<T>(Action<T> call)
        {
            T[] targets;
            lock (this.sinks)
            {
                targets = this.sinks.Values.Cast<T>().ToArray();
            }
            foreach (T sink in targets)
            {
                try
                {
                    call(sink);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine("event handler failed: " + ex);
                }
            }
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            if (!this.eventInterface.IsInstanceOfType(pUnkSink))
            {
                throw new InvalidCastException("The sink does not implement " + this.eventInterface.Name);
            }
            lock (this.sinks)
            {
                pdwCookie = ++this.lastCookie;
                this.sinks.Add(pdwCookie, pUnkSink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (this.sinks)
            {
                if (!this.sinks.Remove(dwCookie))
                {
                    throw new COMException("No sink advised under cookie " + dwCookie, NoConnection);
                }
            }
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = this.eventInterface.GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = this.container;
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }
    }
}
