/*
 * Turns the element's connection-point callbacks into .NET events. The element is kept as an
 * IConnectionPointContainer, and the sink helper's public methods take the engine's calls and
 * invoke the delegate fields that the event accessors here combine handlers into. No connection is
 * made until the first handler is added, and that add does the lookup and the Advise while it
 * holds the provider's lock. The shared state is three fields, all guarded by lock(this): the
 * container, the connection point and the sink, whose cookie ties the two together. Dispose undoes
 * the Advise, and any later add starts a new connection from the container that is still held.
 */
namespace MSHTML
{
    using System;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// Hooks handlers to a marquee element's events. The first handler added finds the element's
    /// connection point for HTMLMarqueeElementEvents2, advises one sink and keeps its cookie in the
    /// sink; every handler then goes to that sink's delegate field. Dispose unadvises the sink.
    /// </summary>
    public sealed class HTMLMarqueeElementEvents2_EventProvider : IDisposable
    {
        /// <summary>
        /// Held for the provider's whole life and never cleared, so Sink() can look up the
        /// connection point again after Dispose has dropped it.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Null until the first add and again after Dispose. It is set before m_sink, so whenever
        /// m_sink is non-null this field is non-null too, which Dispose relies on when it calls
        /// Unadvise.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Holds the single sink per connection, and null means nothing is advised. The remove
        /// accessors test this field instead of calling Sink(), so removing a handler never opens a
        /// connection.
        /// </summary>
        private HTMLMarqueeElementEvents2_SinkHelper m_sink;

        /// <summary>
        /// The element is only cast and stored, and no COM call happens until a handler is added.
        /// </summary>
        public HTMLMarqueeElementEvents2_EventProvider(object element) {
            // An object that lacks IConnectionPointContainer makes this cast throw
            // InvalidCastException at construction. A null element passes the cast and fails only
            // at the first add, when Sink() calls through the null field.
            m_ConnectionPointContainer = (IConnectionPointContainer)element;
        }

        /// <summary>
        /// Has no lock of its own. Every caller is an add accessor that already holds lock(this),
        /// which stops two threads from advising two sinks at once, so any new caller must take the
        /// same lock first.
        /// </summary>
        private HTMLMarqueeElementEvents2_SinkHelper Sink() {
            if (m_sink == null) {
                // The IID is read from the event interface's type, so the connection point
                // requested is the one for the outgoing interface whose methods the sink helper
                // carries.
                Guid iid = typeof(HTMLMarqueeElementEvents2).GUID;
                // The IID is passed by ref as the interop signature requires. A failing HRESULT
                // surfaces as an exception here, before m_sink is assigned.
                m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
                // The new sink starts with a zero cookie and every delegate null, so until the
                // caller's += runs below it drops void events and answers false for bool ones.
                HTMLMarqueeElementEvents2_SinkHelper sink = new HTMLMarqueeElementEvents2_SinkHelper();
                // The out argument writes the cookie straight into the new sink's field, so the
                // sink itself carries the value that Dispose later passes to Unadvise.
                m_ConnectionPoint.Advise(sink, out sink.m_dwCookie);
                // Assigned only after Advise returns. If either COM call throws, m_sink stays
                // null, the handler being added is not stored, and the next add repeats the lookup
                // and the Advise.
                m_sink = sink;
            }
            // Later adds skip the branch and get this same instance, so every event shares one
            // Advise and one cookie.
            return m_sink;
        }

        public void Dispose() {
            // Uses the same monitor as the accessors, so Dispose cannot run in the middle of a
            // first add. Outside code that locks on this provider object also contends for this
            // monitor.
            lock (this) {
                // A second Dispose, or a Dispose when no handler was ever added, finds no sink and
                // returns without any COM call.
                if (m_sink == null)
                    return;
                // If Unadvise throws, the two fields below keep their values and the provider
                // still counts as advised.
                m_ConnectionPoint.Unadvise(m_sink.m_dwCookie);
                // Clearing both fields puts the provider back in its state before the first add.
                // Handlers held by the dropped sink are not carried over, so a later add advises a
                // new sink that has only the new handler.
                m_ConnectionPoint = null;
                m_sink = null;
            }
        }

        /// <summary>
        /// Every add accessor calls Sink(), so the first handler added to any of these events opens
        /// the connection for all of them. The delegate field combines handlers, so adding the same
        /// handler twice makes it run twice per event, and a single remove then takes out only one
        /// of the two.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onstartEventHandler onstart {
            add { lock (this) Sink().m_onstartDelegate += value; }
            // With no sink yet this does nothing. Removing the last handler leaves the field null
            // but keeps the sink advised, so the engine keeps calling in until Dispose. Removing a
            // handler that was never added leaves the field unchanged.
            remove { lock (this) if (m_sink != null) m_sink.m_onstartDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onfinishEventHandler onfinish {
            add { lock (this) Sink().m_onfinishDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onfinishDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbounceEventHandler onbounce {
            add { lock (this) Sink().m_onbounceDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbounceDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onselectEventHandler onselect {
            add { lock (this) Sink().m_onselectDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onselectDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onchangeEventHandler onchange {
            add { lock (this) Sink().m_onchangeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onchangeDelegate -= value; }
        }

        /// <summary>
        /// The sink returns this handler's bool to the engine and returns false when no handler is
        /// present. With several handlers combined, the value passed back is the last one's: one
        /// handler that returns true, then a second that returns false, gives false.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onmousewheelEventHandler onmousewheel {
            add { lock (this) Sink().m_onmousewheelDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmousewheelDelegate -= value; }
        }

        /// <summary>
        /// The sink method for this end event is void, while onresizestart below goes through a
        /// bool method. Only the start handler's answer reaches the engine.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onresizeendEventHandler onresizeend {
            add { lock (this) Sink().m_onresizeendDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onresizeendDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onresizestartEventHandler onresizestart {
            add { lock (this) Sink().m_onresizestartDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onresizestartDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmoveendEventHandler onmoveend {
            add { lock (this) Sink().m_onmoveendDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmoveendDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmovestartEventHandler onmovestart {
            add { lock (this) Sink().m_onmovestartDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmovestartDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_oncontrolselectEventHandler oncontrolselect {
            add { lock (this) Sink().m_oncontrolselectDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_oncontrolselectDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmoveEventHandler onmove {
            // This handler is called from a void sink method, so it cannot pass a result back,
            // unlike the onmovestart handler above.
            add { lock (this) Sink().m_onmoveDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmoveDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onfocusoutEventHandler onfocusout {
            add { lock (this) Sink().m_onfocusoutDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onfocusoutDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onfocusinEventHandler onfocusin {
            add { lock (this) Sink().m_onfocusinDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onfocusinDelegate -= value; }
        }

        /// <summary>
        /// A bool at the sink, so a handler added here decides the value the engine gets for the
        /// before-activate event. The onactivate handler further down has no such return path.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onbeforeactivateEventHandler onbeforeactivate {
            add { lock (this) Sink().m_onbeforeactivateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforeactivateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbeforedeactivateEventHandler onbeforedeactivate {
            add { lock (this) Sink().m_onbeforedeactivateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforedeactivateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondeactivateEventHandler ondeactivate {
            add { lock (this) Sink().m_ondeactivateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondeactivateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onactivateEventHandler onactivate {
            add { lock (this) Sink().m_onactivateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onactivateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmouseleaveEventHandler onmouseleave {
            add { lock (this) Sink().m_onmouseleaveDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmouseleaveDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmouseenterEventHandler onmouseenter {
            add { lock (this) Sink().m_onmouseenterDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmouseenterDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onpageEventHandler onpage {
            add { lock (this) Sink().m_onpageDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onpageDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onlayoutcompleteEventHandler onlayoutcomplete {
            add { lock (this) Sink().m_onlayoutcompleteDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onlayoutcompleteDelegate -= value; }
        }

        /// <summary>
        /// Void at the sink. The handler gets the event object unchanged, and any exception it
        /// throws is not caught by the sink.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onreadystatechangeEventHandler onreadystatechange {
            add { lock (this) Sink().m_onreadystatechangeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onreadystatechangeDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_oncellchangeEventHandler oncellchange {
            add { lock (this) Sink().m_oncellchangeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_oncellchangeDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onrowsinsertedEventHandler onrowsinserted {
            add { lock (this) Sink().m_onrowsinsertedDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onrowsinsertedDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onrowsdeleteEventHandler onrowsdelete {
            add { lock (this) Sink().m_onrowsdeleteDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onrowsdeleteDelegate -= value; }
        }

        /// <summary>
        /// The context-menu and clipboard events from here through onbeforecut are routed through
        /// bool sink methods. Each handler's result, or false when none is added, is what the
        /// engine gets back.
        /// </summary>
        public event HTMLMarqueeElementEvents2_oncontextmenuEventHandler oncontextmenu {
            add { lock (this) Sink().m_oncontextmenuDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_oncontextmenuDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onpasteEventHandler onpaste {
            add { lock (this) Sink().m_onpasteDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onpasteDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbeforepasteEventHandler onbeforepaste {
            add { lock (this) Sink().m_onbeforepasteDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforepasteDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_oncopyEventHandler oncopy {
            add { lock (this) Sink().m_oncopyDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_oncopyDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbeforecopyEventHandler onbeforecopy {
            add { lock (this) Sink().m_onbeforecopyDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforecopyDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_oncutEventHandler oncut {
            add { lock (this) Sink().m_oncutDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_oncutDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbeforecutEventHandler onbeforecut {
            add { lock (this) Sink().m_onbeforecutDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforecutDelegate -= value; }
        }

        /// <summary>
        /// Drop, drag-over and drag-enter handlers return their bool through the sink. The
        /// drag-leave and drag-end handlers below are called from void methods.
        /// </summary>
        public event HTMLMarqueeElementEvents2_ondropEventHandler ondrop {
            add { lock (this) Sink().m_ondropDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondropDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragleaveEventHandler ondragleave {
            add { lock (this) Sink().m_ondragleaveDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragleaveDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragoverEventHandler ondragover {
            add { lock (this) Sink().m_ondragoverDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragoverDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragenterEventHandler ondragenter {
            add { lock (this) Sink().m_ondragenterDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragenterDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragendEventHandler ondragend {
            add { lock (this) Sink().m_ondragendDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragendDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragEventHandler ondrag {
            add { lock (this) Sink().m_ondragDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onresizeEventHandler onresize {
            add { lock (this) Sink().m_onresizeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onresizeDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onblurEventHandler onblur {
            add { lock (this) Sink().m_onblurDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onblurDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onfocusEventHandler onfocus {
            add { lock (this) Sink().m_onfocusDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onfocusDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onscrollEventHandler onscroll {
            add { lock (this) Sink().m_onscrollDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onscrollDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onpropertychangeEventHandler onpropertychange {
            add { lock (this) Sink().m_onpropertychangeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onpropertychangeDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onlosecaptureEventHandler onlosecapture {
            add { lock (this) Sink().m_onlosecaptureDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onlosecaptureDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondatasetcompleteEventHandler ondatasetcomplete {
            add { lock (this) Sink().m_ondatasetcompleteDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondatasetcompleteDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondataavailableEventHandler ondataavailable {
            add { lock (this) Sink().m_ondataavailableDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondataavailableDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondatasetchangedEventHandler ondatasetchanged {
            add { lock (this) Sink().m_ondatasetchangedDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondatasetchangedDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onrowenterEventHandler onrowenter {
            add { lock (this) Sink().m_onrowenterDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onrowenterDelegate -= value; }
        }

        /// <summary>
        /// Row exit is one of the data-binding events that passes a bool back, like onerrorupdate
        /// and onbeforeupdate. Row enter and the dataset events do not.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onrowexitEventHandler onrowexit {
            add { lock (this) Sink().m_onrowexitDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onrowexitDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onerrorupdateEventHandler onerrorupdate {
            add { lock (this) Sink().m_onerrorupdateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onerrorupdateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onafterupdateEventHandler onafterupdate {
            add { lock (this) Sink().m_onafterupdateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onafterupdateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onbeforeupdateEventHandler onbeforeupdate {
            add { lock (this) Sink().m_onbeforeupdateDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onbeforeupdateDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondragstartEventHandler ondragstart {
            add { lock (this) Sink().m_ondragstartDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondragstartDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onfilterchangeEventHandler onfilterchange {
            add { lock (this) Sink().m_onfilterchangeDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onfilterchangeDelegate -= value; }
        }

        /// <summary>
        /// Select-start returns the handler's bool through the sink. With no handler added, the
        /// engine receives false.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onselectstartEventHandler onselectstart {
            add { lock (this) Sink().m_onselectstartDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onselectstartDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmouseupEventHandler onmouseup {
            add { lock (this) Sink().m_onmouseupDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmouseupDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmousedownEventHandler onmousedown {
            add { lock (this) Sink().m_onmousedownDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmousedownDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmousemoveEventHandler onmousemove {
            // Mouse move, like the up, down, over and out events around it, is called from a void
            // sink method. A handler here runs for its side effects only.
            add { lock (this) Sink().m_onmousemoveDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmousemoveDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmouseoverEventHandler onmouseover {
            add { lock (this) Sink().m_onmouseoverDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmouseoverDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onmouseoutEventHandler onmouseout {
            add { lock (this) Sink().m_onmouseoutDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onmouseoutDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onkeyupEventHandler onkeyup {
            add { lock (this) Sink().m_onkeyupDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onkeyupDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_onkeydownEventHandler onkeydown {
            add { lock (this) Sink().m_onkeydownDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onkeydownDelegate -= value; }
        }

        /// <summary>
        /// Key press is the only key event whose handler result goes back through the sink. Key up
        /// and key down are void.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onkeypressEventHandler onkeypress {
            add { lock (this) Sink().m_onkeypressDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onkeypressDelegate -= value; }
        }

        public event HTMLMarqueeElementEvents2_ondblclickEventHandler ondblclick {
            add { lock (this) Sink().m_ondblclickDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_ondblclickDelegate -= value; }
        }

        /// <summary>
        /// Worked case: with no handler the sink returns false for a click. After one handler that
        /// returns true is added, the engine receives true, and once that handler is removed it
        /// receives false again, because the field is back to null.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onclickEventHandler onclick {
            add { lock (this) Sink().m_onclickDelegate += value; }
            remove { lock (this) if (m_sink != null) m_sink.m_onclickDelegate -= value; }
        }

        /// <summary>
        /// Help is handled like click and double-click, with a bool result returned through the
        /// sink.
        /// </summary>
        public event HTMLMarqueeElementEvents2_onhelpEventHandler onhelp {
            add { lock (this) Sink().m_onhelpDelegate += value; }
            // The last accessor keeps the same lock and null test as the rest, so a remove after
            // Dispose does nothing and cannot create a new sink.
            remove { lock (this) if (m_sink != null) m_sink.m_onhelpDelegate -= value; }
        }
    }
}
