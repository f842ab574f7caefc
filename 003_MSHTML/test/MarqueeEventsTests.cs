using System;
using System.Reflection;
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
        const int OnStart = 1011, OnBounce = 1009, OnClick = -600, OnDblClick = -601;

        [Fact]
        public void SinkForwardsEventObjectToHookedHandlersAndReturnsTheirAnswer()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            IHTMLEventObj started = null, clicked = null;
            events.onstart += e => started = e;
            events.onclick += e => { clicked = e; return true; };
            EventObj start = new EventObj("start"), click = new EventObj("click");

            Assert.Null(marquee.Fire(OnStart, start));
            Assert.Equal(true, marquee.Fire(OnClick, click));
            Assert.Same(start, started);
            Assert.Same(click, clicked);
        }

        [Fact]
        public void UnhookedEventsDoNothingAndCancelableOnesReturnFalse()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            int clicks = 0;
            HTMLMarqueeElementEvents2_onclickEventHandler onclick = e => { clicks++; return true; };
            events.onclick += onclick;

            Assert.Null(marquee.Fire(OnBounce, new EventObj("bounce")));
            Assert.Equal(false, marquee.Fire(OnDblClick, new EventObj("dblclick")));
            events.onclick -= onclick;
            Assert.Equal(false, marquee.Fire(OnClick, new EventObj("click")));
            Assert.Equal(0, clicks);
        }

        [Fact]
        public void HandlerExceptionGoesBackToTheEngine()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider events = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            events.onstart += e => { throw new InvalidOperationException("handler failed"); };

            TargetInvocationException ex = Assert.Throws<TargetInvocationException>(() => marquee.Fire(OnStart, new EventObj("start")));
            Assert.IsType<InvalidOperationException>(ex.InnerException);
        }

        [Fact]
        public void ProviderAdvisesOnceKeepsTheCookieAndUnadvises()
        {
            MarqueeElement marquee = new MarqueeElement();
            HTMLMarqueeElementEvents2_EventProvider first = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            HTMLMarqueeElementEvents2_EventProvider second = new HTMLMarqueeElementEvents2_EventProvider(marquee);
            second.Dispose();
            Assert.Empty(marquee.Calls);

            first.onstart += e => { };
            second.onstart += e => { };
            second.onclick += e => true;
            second.onbounce += e => { };
            Assert.Equal(new[] { "Advise 1", "Advise 2" }, marquee.Calls);

            second.Dispose();
            second.Dispose();
            Assert.Equal(new[] { "Advise 1", "Advise 2", "Unadvise 2" }, marquee.Calls);
            Assert.Equal(1, marquee.SinkCount);
        }
    }
}
