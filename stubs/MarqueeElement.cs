// Stand-in for a marquee element of the HTML engine's page (MSHTML's COM object cannot be had here):
// a managed object with the element's connection point for HTMLMarqueeElementEvents2. It keeps each
// advised sink under a cookie and raises an event on every sink the way the engine does, through
// the event interface's method with the event's DispId. Compiled into 003_MSHTML's example and test.
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using MSHTML;

namespace MSHTML.Stubs
{
    /// <summary>
    /// The event object the engine hands each handler; Type names the event.
    /// </summary>
    public class EventObj : IHTMLEventObj
    {
        public string Type;
        public EventObj(string type) { Type = type; }
    }

    public class MarqueeElement : IConnectionPointContainer, IConnectionPoint
    {
        private const int CONNECT_E_NOCONNECTION = unchecked((int)0x80040200);
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int lastCookie;

        /// <summary>Each Advise and Unadvise in order, e.g. "Advise 1", "Unadvise 1".</summary>
        public readonly List<string> Calls = new List<string>();

        public int SinkCount { get { return sinks.Count; } }

        /// <summary>
        /// Raises the event with this DispId on every advised sink and returns the last sink's
        /// answer (null for a void event).
        /// </summary>
        public object Fire(int dispId, IHTMLEventObj evt) {
            MethodInfo method = null;
            foreach (MethodInfo m in typeof(HTMLMarqueeElementEvents2).GetMethods())
                if (m.GetCustomAttribute<DispIdAttribute>().Value == dispId)
                    method = m;
            object result = null;
            foreach (object sink in new List<object>(sinks.Values))
                result = method.Invoke(sink, new object[] { evt });
            return result;
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) {
            if (riid != typeof(HTMLMarqueeElementEvents2).GUID)
                throw new COMException("no connection point for " + riid, CONNECT_E_NOCONNECTION);
            ppCP = this;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) {
            throw new NotImplementedException();
        }

        public void GetConnectionInterface(out Guid pIID) {
            pIID = typeof(HTMLMarqueeElementEvents2).GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) {
            ppCPC = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie) {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, (HTMLMarqueeElementEvents2)pUnkSink);
            Calls.Add("Advise " + pdwCookie);
        }

        public void Unadvise(int dwCookie) {
            if (!sinks.Remove(dwCookie))
                throw new COMException("no sink with cookie " + dwCookie, CONNECT_E_NOCONNECTION);
            Calls.Add("Unadvise " + dwCookie);
        }

        public void EnumConnections(out IEnumConnections ppEnum) {
            throw new NotImplementedException();
        }
    }
}
