/*
 * Keeps the state of one sink object for the marquee element's second event interface: the
 * connection cookie and one delegate field per event. The provider fills in the delegate fields as
 * handlers are added or removed, and advises the sink on the element's connection point. The
 * engine then calls the sink's interface members by DispId, and the matching field receives the
 * event object. All fields are public, so the provider and the sink's own members share them
 * directly with nothing in between.
 */
namespace MSHTML
{
    /// <summary>
    /// The sink's state: the cookie its connection point gave when it was advised, and one
    /// delegate per event, set by HTMLMarqueeElementEvents2_EventProvider.
    /// </summary>
    public sealed partial class HTMLMarqueeElementEvents2_SinkHelper : HTMLMarqueeElementEvents2
    {
        /// <summary>
        /// Zero by default until the connection point hands back a cookie on advise. That value is
        /// the only key for unadvising this sink later, so it must stay unchanged while the sink is
        /// connected; overwriting it leaves the live connection with no way to be removed.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// A null field means no handler is attached for that event. Each event has its own
        /// delegate type, so a handler built for one event cannot be stored in another event's
        /// field even when the signatures match. The onstart type takes the event object and
        /// returns nothing.
        /// </summary>
        public HTMLMarqueeElementEvents2_onstartEventHandler m_onstartDelegate;
        public HTMLMarqueeElementEvents2_onfinishEventHandler m_onfinishDelegate;
        /// <summary>
        /// Like onstart, the onbounce handler type returns nothing, so a bounce cannot be cancelled
        /// through it.
        /// </summary>
        public HTMLMarqueeElementEvents2_onbounceEventHandler m_onbounceDelegate;
        /// <summary>
        /// The fields from here on carry the same event names as the HTMLTextContainerEvents
        /// delegates. Each still uses its own marquee delegate type, so a handler from that set
        /// cannot be stored here.
        /// </summary>
        public HTMLMarqueeElementEvents2_onselectEventHandler m_onselectDelegate;
        public HTMLMarqueeElementEvents2_onchangeEventHandler m_onchangeDelegate;
        public HTMLMarqueeElementEvents2_onmousewheelEventHandler m_onmousewheelDelegate;
        public HTMLMarqueeElementEvents2_onresizeendEventHandler m_onresizeendDelegate;
        public HTMLMarqueeElementEvents2_onresizestartEventHandler m_onresizestartDelegate;
        public HTMLMarqueeElementEvents2_onmoveendEventHandler m_onmoveendDelegate;
        public HTMLMarqueeElementEvents2_onmovestartEventHandler m_onmovestartDelegate;
        public HTMLMarqueeElementEvents2_oncontrolselectEventHandler m_oncontrolselectDelegate;
        public HTMLMarqueeElementEvents2_onmoveEventHandler m_onmoveDelegate;
        public HTMLMarqueeElementEvents2_onfocusoutEventHandler m_onfocusoutDelegate;
        public HTMLMarqueeElementEvents2_onfocusinEventHandler m_onfocusinDelegate;
        public HTMLMarqueeElementEvents2_onbeforeactivateEventHandler m_onbeforeactivateDelegate;
        public HTMLMarqueeElementEvents2_onbeforedeactivateEventHandler m_onbeforedeactivateDelegate;
        public HTMLMarqueeElementEvents2_ondeactivateEventHandler m_ondeactivateDelegate;
        public HTMLMarqueeElementEvents2_onactivateEventHandler m_onactivateDelegate;
        public HTMLMarqueeElementEvents2_onmouseleaveEventHandler m_onmouseleaveDelegate;
        public HTMLMarqueeElementEvents2_onmouseenterEventHandler m_onmouseenterDelegate;
        public HTMLMarqueeElementEvents2_onpageEventHandler m_onpageDelegate;
        public HTMLMarqueeElementEvents2_onlayoutcompleteEventHandler m_onlayoutcompleteDelegate;
        public HTMLMarqueeElementEvents2_onreadystatechangeEventHandler m_onreadystatechangeDelegate;
        public HTMLMarqueeElementEvents2_oncellchangeEventHandler m_oncellchangeDelegate;
        public HTMLMarqueeElementEvents2_onrowsinsertedEventHandler m_onrowsinsertedDelegate;
        public HTMLMarqueeElementEvents2_onrowsdeleteEventHandler m_onrowsdeleteDelegate;
        public HTMLMarqueeElementEvents2_oncontextmenuEventHandler m_oncontextmenuDelegate;
        public HTMLMarqueeElementEvents2_onpasteEventHandler m_onpasteDelegate;
        public HTMLMarqueeElementEvents2_onbeforepasteEventHandler m_onbeforepasteDelegate;
        public HTMLMarqueeElementEvents2_oncopyEventHandler m_oncopyDelegate;
        public HTMLMarqueeElementEvents2_onbeforecopyEventHandler m_onbeforecopyDelegate;
        public HTMLMarqueeElementEvents2_oncutEventHandler m_oncutDelegate;
        public HTMLMarqueeElementEvents2_onbeforecutEventHandler m_onbeforecutDelegate;
        public HTMLMarqueeElementEvents2_ondropEventHandler m_ondropDelegate;
        public HTMLMarqueeElementEvents2_ondragleaveEventHandler m_ondragleaveDelegate;
        public HTMLMarqueeElementEvents2_ondragoverEventHandler m_ondragoverDelegate;
        public HTMLMarqueeElementEvents2_ondragenterEventHandler m_ondragenterDelegate;
        public HTMLMarqueeElementEvents2_ondragendEventHandler m_ondragendDelegate;
        public HTMLMarqueeElementEvents2_ondragEventHandler m_ondragDelegate;
        public HTMLMarqueeElementEvents2_onresizeEventHandler m_onresizeDelegate;
        public HTMLMarqueeElementEvents2_onblurEventHandler m_onblurDelegate;
        public HTMLMarqueeElementEvents2_onfocusEventHandler m_onfocusDelegate;
        public HTMLMarqueeElementEvents2_onscrollEventHandler m_onscrollDelegate;
        public HTMLMarqueeElementEvents2_onpropertychangeEventHandler m_onpropertychangeDelegate;
        public HTMLMarqueeElementEvents2_onlosecaptureEventHandler m_onlosecaptureDelegate;
        public HTMLMarqueeElementEvents2_ondatasetcompleteEventHandler m_ondatasetcompleteDelegate;
        public HTMLMarqueeElementEvents2_ondataavailableEventHandler m_ondataavailableDelegate;
        public HTMLMarqueeElementEvents2_ondatasetchangedEventHandler m_ondatasetchangedDelegate;
        public HTMLMarqueeElementEvents2_onrowenterEventHandler m_onrowenterDelegate;
        public HTMLMarqueeElementEvents2_onrowexitEventHandler m_onrowexitDelegate;
        public HTMLMarqueeElementEvents2_onerrorupdateEventHandler m_onerrorupdateDelegate;
        public HTMLMarqueeElementEvents2_onafterupdateEventHandler m_onafterupdateDelegate;
        public HTMLMarqueeElementEvents2_onbeforeupdateEventHandler m_onbeforeupdateDelegate;
        public HTMLMarqueeElementEvents2_ondragstartEventHandler m_ondragstartDelegate;
        public HTMLMarqueeElementEvents2_onfilterchangeEventHandler m_onfilterchangeDelegate;
        public HTMLMarqueeElementEvents2_onselectstartEventHandler m_onselectstartDelegate;
        public HTMLMarqueeElementEvents2_onmouseupEventHandler m_onmouseupDelegate;
        public HTMLMarqueeElementEvents2_onmousedownEventHandler m_onmousedownDelegate;
        public HTMLMarqueeElementEvents2_onmousemoveEventHandler m_onmousemoveDelegate;
        public HTMLMarqueeElementEvents2_onmouseoverEventHandler m_onmouseoverDelegate;
        public HTMLMarqueeElementEvents2_onmouseoutEventHandler m_onmouseoutDelegate;
        public HTMLMarqueeElementEvents2_onkeyupEventHandler m_onkeyupDelegate;
        public HTMLMarqueeElementEvents2_onkeydownEventHandler m_onkeydownDelegate;
        public HTMLMarqueeElementEvents2_onkeypressEventHandler m_onkeypressDelegate;
        public HTMLMarqueeElementEvents2_ondblclickEventHandler m_ondblclickDelegate;
        /// <summary>
        /// The onclick handler type returns bool, and that answer goes back to the element. If this
        /// field holds several combined handlers, invoking it yields only the last one's answer,
        /// because a multicast delegate returns the result of its final call. With no handler
        /// attached, the element gets false.
        /// </summary>
        public HTMLMarqueeElementEvents2_onclickEventHandler m_onclickDelegate;
        public HTMLMarqueeElementEvents2_onhelpEventHandler m_onhelpDelegate;
    }
}
