using System;
using MSHTML;
using MSHTML.Stubs;

namespace MSHTML.Example
{
    /// <summary>
    /// Hooks handlers to a marquee element's events through the event provider, has the element
    /// raise events on the sink it was advised, and prints what the handlers saw and returned.
    /// </summary>
    class Program
    {
        static void Main(string[] args)
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            events.onstart += e => Console.WriteLine("onstart handler saw " + ((EventObj)e).Type);
            events.onbounce += e => Console.WriteLine("onbounce handler saw " + ((EventObj)e).Type);
            events.onclick += e => { Console.WriteLine("onclick handler saw " + ((EventObj)e).Type + ", returns true"); return true; };
            Console.WriteLine(string.Join(", ", marquee.Calls));

            Fire(marquee, "start", 1011);
            Fire(marquee, "bounce", 1009);
            Fire(marquee, "finish", 1010);
            Fire(marquee, "click", -600);
            Fire(marquee, "dblclick", -601);

            events.Dispose();
            Console.WriteLine(string.Join(", ", marquee.Calls) + "; sinks left: " + marquee.SinkCount);
        }

        static void Fire(MarqueeElement marquee, string type, int dispId)
        {
            object result = marquee.Fire(dispId, new EventObj(type));
            Console.WriteLine("engine raised " + type + " (DispId " + dispId + "): " + (result == null ? "no result" : "handler result " + result));
        }
    }
}
