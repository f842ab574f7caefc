/*
 * Drives a stub marquee element that raises events by DispId and returns the answer its connected
 * sinks give. Two facts check delivery, disposal and the returned answer, and then the defaults
 * when nothing is hooked.
 */
using System.Collections.Generic;
using MSHTML;
using MSHTML.Stubs;
using Xunit;

namespace MSHTML.Tests
{
    /// <summary>
    /// Marquee events reach handlers through HTMLMarqueeElementEvents2_EventProvider and the sink it
    /// advises on the element's connection point, raised by DispId as the engine raises them.
    /// </summary>
    public class MarqueeEventsTests
    {
        /// <summary>
        /// These must equal the DispIds the sink maps to onstart, onbounce, onclick and ondblclick,
        /// or the assertions below stop holding.
        /// </summary>
        const int OnStart = 1011, OnBounce = 1009, OnClick = -600, OnDblClick = -601;

        [Fact]
        public void SinkForwardsEventObjectToHookedHandlersAndReturnsTheirAnswerUntilDisposed()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            HTMLMarqueeElementEvents2_EventProvider other = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            List<IHTMLEventObj> seen = new List<IHTMLEventObj>();
            events.onstart += e => seen.Add(e);
            events.onclick += e => { seen.Add(e); return true; };
            other.onstart += e => seen.Add(e);
            other.onbounce += e => seen.Add(e);
            EventObj start = new EventObj("start"), click = new EventObj("click");

            marquee.Fire(OnStart, start);
            // Dispose unadvises the provider's one sink by its cookie, once; the other provider's stays.
            other.Dispose();
            other.Dispose();
            marquee.Fire(OnStart, start);
            Assert.Equal(true, marquee.Fire(OnClick, click));
            // The first start reaches both providers' onstart handlers, giving two entries. After
            // other is disposed, the second start reaches only events, giving the third, and the
            // click adds the fourth. other's onbounce is never raised.
            Assert.Equal(new IHTMLEventObj[] { start, start, start, click }, seen);
        }

        [Fact]
        public void UnhookedEventsDoNothingAndCancelableOnesReturnFalse()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            int clicks = 0;
            HTMLMarqueeElementEvents2_onclickEventHandler onclick = e => { clicks++; return true; };
            events.onclick += onclick;

            // Raising an event that has no handler must not throw.
            marquee.Fire(OnBounce, new EventObj("bounce"));
            Assert.Equal(false, marquee.Fire(OnDblClick, new EventObj("dblclick")));
            events.onclick -= onclick;
            // After -= removes the only onclick handler, a click falls back to false, and clicks
            // staying 0 shows the handler never ran.
            Assert.Equal(false, marquee.Fire(OnClick, new EventObj("click")));
            Assert.Equal(0, clicks);
        }
    }
}
