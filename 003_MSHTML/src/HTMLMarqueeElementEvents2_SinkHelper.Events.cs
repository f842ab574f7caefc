using System.Runtime.InteropServices;

namespace MSHTML
{
    [ClassInterface(ClassInterfaceType.None)]
    public sealed partial class HTMLMarqueeElementEvents2_SinkHelper
    {
        /// <summary>
        /// Every void handler follows this pattern: with no delegate set the event is dropped and
        /// nothing happens. With a delegate set, the event object is passed through unchanged. Any
        /// exception the delegate throws is not caught here and goes back to the caller.
        /// </summary>
        public void onstart(IHTMLEventObj a) {
            if (m_onstartDelegate == null)
                return;
            m_onstartDelegate(a);
        }
        public void onfinish(IHTMLEventObj a) {
            if (m_onfinishDelegate == null)
                return;
            m_onfinishDelegate(a);
        }
        public void onbounce(IHTMLEventObj a) {
            if (m_onbounceDelegate == null)
                return;
            m_onbounceDelegate(a);
        }
        public void onselect(IHTMLEventObj a) {
            if (m_onselectDelegate == null)
                return;
            m_onselectDelegate(a);
        }
        public void onchange(IHTMLEventObj a) {
            if (m_onchangeDelegate == null)
                return;
            m_onchangeDelegate(a);
        }
        /// <summary>
        /// Every bool-returning handler follows this pattern: with no delegate set it returns false
        /// without calling anything, and otherwise it returns exactly what the delegate returns.
        /// The engine therefore sees false for any cancelable event the program has not hooked. A
        /// maintainer who wants a different default for unhooked events must change each of these
        /// expressions.
        /// </summary>
        public bool onmousewheel(IHTMLEventObj a)
            => m_onmousewheelDelegate != null && m_onmousewheelDelegate(a);
        public void onresizeend(IHTMLEventObj a) {
            if (m_onresizeendDelegate == null)
                return;
            m_onresizeendDelegate(a);
        }
        /// <summary>
        /// The start of a resize is routed through a bool so its handler's answer reaches the
        /// engine. The matching end event at onresizeend is void, so any result from that handler
        /// cannot be returned.
        /// </summary>
        public bool onresizestart(IHTMLEventObj a)
            => m_onresizestartDelegate != null && m_onresizestartDelegate(a);
        public void onmoveend(IHTMLEventObj a) {
            if (m_onmoveendDelegate == null)
                return;
            m_onmoveendDelegate(a);
        }
        /// <summary>
        /// Move start returns the handler's result, while onmove and onmoveend are void and return
        /// nothing to the engine.
        /// </summary>
        public bool onmovestart(IHTMLEventObj a)
            => m_onmovestartDelegate != null && m_onmovestartDelegate(a);
        public bool oncontrolselect(IHTMLEventObj a)
            => m_oncontrolselectDelegate != null && m_oncontrolselectDelegate(a);
        public void onmove(IHTMLEventObj a) {
            if (m_onmoveDelegate == null)
                return;
            m_onmoveDelegate(a);
        }
        public void onfocusout(IHTMLEventObj a) {
            if (m_onfocusoutDelegate == null)
                return;
            m_onfocusoutDelegate(a);
        }
        public void onfocusin(IHTMLEventObj a) {
            if (m_onfocusinDelegate == null)
                return;
            m_onfocusinDelegate(a);
        }
        /// <summary>
        /// Both before-activate and before-deactivate return the handler's result. The activate and
        /// deactivate events that follow them are void.
        /// </summary>
        public bool onbeforeactivate(IHTMLEventObj a)
            => m_onbeforeactivateDelegate != null && m_onbeforeactivateDelegate(a);
        public bool onbeforedeactivate(IHTMLEventObj a)
            => m_onbeforedeactivateDelegate != null && m_onbeforedeactivateDelegate(a);
        public void ondeactivate(IHTMLEventObj a) {
            if (m_ondeactivateDelegate == null)
                return;
            m_ondeactivateDelegate(a);
        }
        public void onactivate(IHTMLEventObj a) {
            if (m_onactivateDelegate == null)
                return;
            m_onactivateDelegate(a);
        }
        public void onmouseleave(IHTMLEventObj a) {
            if (m_onmouseleaveDelegate == null)
                return;
            m_onmouseleaveDelegate(a);
        }
        public void onmouseenter(IHTMLEventObj a) {
            if (m_onmouseenterDelegate == null)
                return;
            m_onmouseenterDelegate(a);
        }
        public void onpage(IHTMLEventObj a) {
            if (m_onpageDelegate == null)
                return;
            m_onpageDelegate(a);
        }
        public void onlayoutcomplete(IHTMLEventObj a) {
            if (m_onlayoutcompleteDelegate == null)
                return;
            m_onlayoutcompleteDelegate(a);
        }
        public void onreadystatechange(IHTMLEventObj a) {
            if (m_onreadystatechangeDelegate == null)
                return;
            m_onreadystatechangeDelegate(a);
        }
        public void oncellchange(IHTMLEventObj a) {
            if (m_oncellchangeDelegate == null)
                return;
            m_oncellchangeDelegate(a);
        }
        public void onrowsinserted(IHTMLEventObj a) {
            if (m_onrowsinsertedDelegate == null)
                return;
            m_onrowsinsertedDelegate(a);
        }
        public void onrowsdelete(IHTMLEventObj a) {
            if (m_onrowsdeleteDelegate == null)
                return;
            m_onrowsdeleteDelegate(a);
        }
        /// <summary>
        /// All the clipboard handlers from here through onbeforecut return bool, both the
        /// before-events and the action events, so each one's delegate result goes back to the
        /// engine.
        /// </summary>
        public bool oncontextmenu(IHTMLEventObj a)
            => m_oncontextmenuDelegate != null && m_oncontextmenuDelegate(a);
        public bool onpaste(IHTMLEventObj a)
            => m_onpasteDelegate != null && m_onpasteDelegate(a);
        public bool onbeforepaste(IHTMLEventObj a)
            => m_onbeforepasteDelegate != null && m_onbeforepasteDelegate(a);
        public bool oncopy(IHTMLEventObj a)
            => m_oncopyDelegate != null && m_oncopyDelegate(a);
        public bool onbeforecopy(IHTMLEventObj a)
            => m_onbeforecopyDelegate != null && m_onbeforecopyDelegate(a);
        public bool oncut(IHTMLEventObj a)
            => m_oncutDelegate != null && m_oncutDelegate(a);
        public bool onbeforecut(IHTMLEventObj a)
            => m_onbeforecutDelegate != null && m_onbeforecutDelegate(a);
        /// <summary>
        /// Drop, drag-over and drag-enter return bool, but drag-leave and drag-end are void.
        /// Changing a handler between void and bool changes what the engine receives for that
        /// event.
        /// </summary>
        public bool ondrop(IHTMLEventObj a)
            => m_ondropDelegate != null && m_ondropDelegate(a);
        public void ondragleave(IHTMLEventObj a) {
            if (m_ondragleaveDelegate == null)
                return;
            m_ondragleaveDelegate(a);
        }
        public bool ondragover(IHTMLEventObj a)
            => m_ondragoverDelegate != null && m_ondragoverDelegate(a);
        public bool ondragenter(IHTMLEventObj a)
            => m_ondragenterDelegate != null && m_ondragenterDelegate(a);
        public void ondragend(IHTMLEventObj a) {
            if (m_ondragendDelegate == null)
                return;
            m_ondragendDelegate(a);
        }
        public bool ondrag(IHTMLEventObj a)
            => m_ondragDelegate != null && m_ondragDelegate(a);
        public void onresize(IHTMLEventObj a) {
            if (m_onresizeDelegate == null)
                return;
            m_onresizeDelegate(a);
        }
        public void onblur(IHTMLEventObj a) {
            if (m_onblurDelegate == null)
                return;
            m_onblurDelegate(a);
        }
        public void onfocus(IHTMLEventObj a) {
            if (m_onfocusDelegate == null)
                return;
            m_onfocusDelegate(a);
        }
        public void onscroll(IHTMLEventObj a) {
            if (m_onscrollDelegate == null)
                return;
            m_onscrollDelegate(a);
        }
        public void onpropertychange(IHTMLEventObj a) {
            if (m_onpropertychangeDelegate == null)
                return;
            m_onpropertychangeDelegate(a);
        }
        public void onlosecapture(IHTMLEventObj a) {
            if (m_onlosecaptureDelegate == null)
                return;
            m_onlosecaptureDelegate(a);
        }
        public void ondatasetcomplete(IHTMLEventObj a) {
            if (m_ondatasetcompleteDelegate == null)
                return;
            m_ondatasetcompleteDelegate(a);
        }
        public void ondataavailable(IHTMLEventObj a) {
            if (m_ondataavailableDelegate == null)
                return;
            m_ondataavailableDelegate(a);
        }
        public void ondatasetchanged(IHTMLEventObj a) {
            if (m_ondatasetchangedDelegate == null)
                return;
            m_ondatasetchangedDelegate(a);
        }
        public void onrowenter(IHTMLEventObj a) {
            if (m_onrowenterDelegate == null)
                return;
            m_onrowenterDelegate(a);
        }
        /// <summary>
        /// Among the data-binding events, row exit, error update and before update return bool. Row
        /// enter, after update and the dataset events are void.
        /// </summary>
        public bool onrowexit(IHTMLEventObj a)
            => m_onrowexitDelegate != null && m_onrowexitDelegate(a);
        public bool onerrorupdate(IHTMLEventObj a)
            => m_onerrorupdateDelegate != null && m_onerrorupdateDelegate(a);
        public void onafterupdate(IHTMLEventObj a) {
            if (m_onafterupdateDelegate == null)
                return;
            m_onafterupdateDelegate(a);
        }
        public bool onbeforeupdate(IHTMLEventObj a)
            => m_onbeforeupdateDelegate != null && m_onbeforeupdateDelegate(a);
        public bool ondragstart(IHTMLEventObj a)
            => m_ondragstartDelegate != null && m_ondragstartDelegate(a);
        public void onfilterchange(IHTMLEventObj a) {
            if (m_onfilterchangeDelegate == null)
                return;
            m_onfilterchangeDelegate(a);
        }
        public bool onselectstart(IHTMLEventObj a)
            => m_onselectstartDelegate != null && m_onselectstartDelegate(a);
        public void onmouseup(IHTMLEventObj a) {
            if (m_onmouseupDelegate == null)
                return;
            m_onmouseupDelegate(a);
        }
        public void onmousedown(IHTMLEventObj a) {
            if (m_onmousedownDelegate == null)
                return;
            m_onmousedownDelegate(a);
        }
        public void onmousemove(IHTMLEventObj a) {
            if (m_onmousemoveDelegate == null)
                return;
            m_onmousemoveDelegate(a);
        }
        public void onmouseover(IHTMLEventObj a) {
            if (m_onmouseoverDelegate == null)
                return;
            m_onmouseoverDelegate(a);
        }
        public void onmouseout(IHTMLEventObj a) {
            if (m_onmouseoutDelegate == null)
                return;
            m_onmouseoutDelegate(a);
        }
        public void onkeyup(IHTMLEventObj a) {
            if (m_onkeyupDelegate == null)
                return;
            m_onkeyupDelegate(a);
        }
        public void onkeydown(IHTMLEventObj a) {
            if (m_onkeydownDelegate == null)
                return;
            m_onkeydownDelegate(a);
        }
        /// <summary>
        /// Key press returns the handler's result, while key up and key down are void.
        /// </summary>
        public bool onkeypress(IHTMLEventObj a)
            => m_onkeypressDelegate != null && m_onkeypressDelegate(a);
        /// <summary>
        /// Click, double-click and help pass the handler's bool back. The mouse up, down, move,
        /// over and out handlers are void.
        /// </summary>
        public bool ondblclick(IHTMLEventObj a)
            => m_ondblclickDelegate != null && m_ondblclickDelegate(a);
        public bool onclick(IHTMLEventObj a)
            => m_onclickDelegate != null && m_onclickDelegate(a);
        public bool onhelp(IHTMLEventObj a)
            => m_onhelpDelegate != null && m_onhelpDelegate(a);

        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink. It starts
        /// with a zero cookie and every delegate null. Until a delegate is assigned, each void
        /// handler is a no-op and each bool handler returns false.
        /// </summary>
        internal HTMLMarqueeElementEvents2_SinkHelper() {
            // The cookie starts at zero here; HTMLMarqueeElementEvents2_EventProvider sets it when it
            // advises the sink and reads it to unadvise.
            m_dwCookie = 0;
            m_onstartDelegate = null;
            m_onfinishDelegate = null;
            m_onbounceDelegate = null;
            m_onselectDelegate = null;
            m_onchangeDelegate = null;
            m_onmousewheelDelegate = null;
            m_onresizeendDelegate = null;
            m_onresizestartDelegate = null;
            m_onmoveendDelegate = null;
            m_onmovestartDelegate = null;
            m_oncontrolselectDelegate = null;
            m_onmoveDelegate = null;
            m_onfocusoutDelegate = null;
            m_onfocusinDelegate = null;
            m_onbeforeactivateDelegate = null;
            m_onbeforedeactivateDelegate = null;
            m_ondeactivateDelegate = null;
            m_onactivateDelegate = null;
            m_onmouseleaveDelegate = null;
            m_onmouseenterDelegate = null;
            m_onpageDelegate = null;
            m_onlayoutcompleteDelegate = null;
            m_onreadystatechangeDelegate = null;
            m_oncellchangeDelegate = null;
            m_onrowsinsertedDelegate = null;
            m_onrowsdeleteDelegate = null;
            m_oncontextmenuDelegate = null;
            m_onpasteDelegate = null;
            m_onbeforepasteDelegate = null;
            m_oncopyDelegate = null;
            m_onbeforecopyDelegate = null;
            m_oncutDelegate = null;
            m_onbeforecutDelegate = null;
            m_ondropDelegate = null;
            m_ondragleaveDelegate = null;
            m_ondragoverDelegate = null;
            m_ondragenterDelegate = null;
            m_ondragendDelegate = null;
            m_ondragDelegate = null;
            m_onresizeDelegate = null;
            m_onblurDelegate = null;
            m_onfocusDelegate = null;
            m_onscrollDelegate = null;
            m_onpropertychangeDelegate = null;
            m_onlosecaptureDelegate = null;
            m_ondatasetcompleteDelegate = null;
            m_ondataavailableDelegate = null;
            m_ondatasetchangedDelegate = null;
            m_onrowenterDelegate = null;
            m_onrowexitDelegate = null;
            m_onerrorupdateDelegate = null;
            m_onafterupdateDelegate = null;
            m_onbeforeupdateDelegate = null;
            m_ondragstartDelegate = null;
            m_onfilterchangeDelegate = null;
            m_onselectstartDelegate = null;
            m_onmouseupDelegate = null;
            m_onmousedownDelegate = null;
            m_onmousemoveDelegate = null;
            m_onmouseoverDelegate = null;
            m_onmouseoutDelegate = null;
            m_onkeyupDelegate = null;
            m_onkeydownDelegate = null;
            m_onkeypressDelegate = null;
            m_ondblclickDelegate = null;
            m_onclickDelegate = null;
            m_onhelpDelegate = null;
        }   
    }
}
