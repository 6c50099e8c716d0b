// Stand-in for the connection points of the DynaZip zip and unzip ActiveX controls: the event
// interface's sinks that a host connects with Advise (as AxHost.ConnectionPointCookie does) and
// that the control calls when it raises an event.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace DynaZip
{
    internal sealed class EventSinks<T> : IConnectionPoint where T : class
    {
        private readonly IConnectionPointContainer mOwner;
        private readonly Dictionary<int, T> mSinks = new Dictionary<int, T>();
        private int miNextCookie = 1;

        public EventSinks(IConnectionPointContainer owner) { mOwner = owner; }

        /// <summary>The connected sinks, in the order they were connected.</summary>
        public T[] All { get { lock (mSinks) return new List<T>(mSinks.Values).ToArray(); } }

        /// <summary>This point, when riid names the event interface T; otherwise no connection, as COM answers.</summary>
        public IConnectionPoint Find(Guid riid)
        {
            if (riid != typeof(T).GUID) Marshal.ThrowExceptionForHR(unchecked((int)0x80040200));
            return this;
        }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(T).GUID; }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = mOwner; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            T sink = pUnkSink as T;
            if (sink == null) throw new InvalidCastException("The sink does not implement " + typeof(T).Name + ".");
            lock (mSinks)
            {
                pdwCookie = miNextCookie++;
                mSinks.Add(pdwCookie, sink);
            }
        }

        public void Unadvise(int dwCookie) { lock (mSinks) mSinks.Remove(dwCookie); }

        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotImplementedException(); }
    }
}
