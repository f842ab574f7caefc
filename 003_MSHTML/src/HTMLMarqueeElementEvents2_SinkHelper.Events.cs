/*
 * Relays events from an HTML marquee element to .NET delegates, with one public method per event
 * that passes the received IHTMLEventObj to a matching delegate field. The methods come in two
 * shapes. Void methods return at once when their delegate is null and otherwise invoke it. Bool
 * methods evaluate to false when their delegate is null and otherwise return whatever the delegate
 * returns. The internal constructor clears the cookie and every delegate field, so a new instance
 * forwards nothing until handlers are stored in those fields.
 */
using System.Runtime.InteropServices;

namespace MSHTML
{
    [ClassInterface(ClassInterfaceType.None)]
    public sealed partial class HTMLMarqueeElementEvents2_SinkHelper
    {
        /// <summary>
        /// Void shape: the event has no result to hand back, so the method only decides whether a
        /// handler exists and, if so, runs it.
        /// </summary>
        public void onstart(IHTMLEventObj pEvtObj) {
            // A null field means nobody subscribed; the event is dropped silently rather than
            // raising a NullReferenceException back to the caller.
            if (m_onstartDelegate == null)
                return;
            // The event object is passed through unchanged, so the handler sees exactly what the
            // caller supplied, and any exception the handler throws leaves this method uncaught.
            m_onstartDelegate(pEvtObj);
        }
        /// <summary>
        /// Same void shape as onstart: no handler means no effect, otherwise one delegate call.
        /// </summary>
        public void onfinish(IHTMLEventObj pEvtObj) {
            if (m_onfinishDelegate == null)
                return;
            m_onfinishDelegate(pEvtObj);
        }
        /// <summary>
        /// Void shape again; nothing here distinguishes bounce from start or finish beyond which
        /// field is read.
        /// </summary>
        public void onbounce(IHTMLEventObj pEvtObj) {
            if (m_onbounceDelegate == null)
                return;
            m_onbounceDelegate(pEvtObj);
        }
        public void onselect(IHTMLEventObj pEvtObj) {
            if (m_onselectDelegate == null)
                return;
            m_onselectDelegate(pEvtObj);
        }
        public void onchange(IHTMLEventObj pEvtObj) {
            if (m_onchangeDelegate == null)
                return;
            m_onchangeDelegate(pEvtObj);
        }
        /// <summary>
        /// Bool shape: &amp;&amp; short-circuits, so the delegate is invoked only when the field is
        /// non-null. With no handler the result is false; with a handler returning true the result
        /// is true.
        /// </summary>
        public bool onmousewheel(IHTMLEventObj pEvtObj)
            => m_onmousewheelDelegate != null && m_onmousewheelDelegate(pEvtObj);
        public void onresizeend(IHTMLEventObj pEvtObj) {
            if (m_onresizeendDelegate == null)
                return;
            m_onresizeendDelegate(pEvtObj);
        }
        /// <summary>
        /// Resize start returns bool while resizeend above is void; the return type is part of this
        /// method's signature, so changing it changes what callers bind to.
        /// </summary>
        public bool onresizestart(IHTMLEventObj pEvtObj)
            => m_onresizestartDelegate != null && m_onresizestartDelegate(pEvtObj);
        public void onmoveend(IHTMLEventObj pEvtObj) {
            if (m_onmoveendDelegate == null)
                return;
            m_onmoveendDelegate(pEvtObj);
        }
        /// <summary>
        /// Same pairing as resize: movestart yields the handler's bool, moveend and move below are
        /// void.
        /// </summary>
        public bool onmovestart(IHTMLEventObj pEvtObj)
            => m_onmovestartDelegate != null && m_onmovestartDelegate(pEvtObj);
        /// <summary>
        /// Returns false when unsubscribed, otherwise the handler's own answer, unmodified.
        /// </summary>
        public bool oncontrolselect(IHTMLEventObj pEvtObj)
            => m_oncontrolselectDelegate != null && m_oncontrolselectDelegate(pEvtObj);
        public void onmove(IHTMLEventObj pEvtObj) {
            if (m_onmoveDelegate == null)
                return;
            m_onmoveDelegate(pEvtObj);
        }
        /// <summary>
        /// Focusout and focusin are both void, unlike onbeforeactivate and onbeforedeactivate,
        /// which follow and return bool.
        /// </summary>
        public void onfocusout(IHTMLEventObj pEvtObj) {
            if (m_onfocusoutDelegate == null)
                return;
            m_onfocusoutDelegate(pEvtObj);
        }
        public void onfocusin(IHTMLEventObj pEvtObj) {
            if (m_onfocusinDelegate == null)
                return;
            m_onfocusinDelegate(pEvtObj);
        }
        /// <summary>
        /// The handler's bool is returned as is; with no handler the result is false, never true.
        /// </summary>
        public bool onbeforeactivate(IHTMLEventObj pEvtObj)
            => m_onbeforeactivateDelegate != null && m_onbeforeactivateDelegate(pEvtObj);
        public bool onbeforedeactivate(IHTMLEventObj pEvtObj)
            => m_onbeforedeactivateDelegate != null && m_onbeforedeactivateDelegate(pEvtObj);
        /// <summary>
        /// Deactivate and activate carry no result, so only the null guard and the call remain.
        /// </summary>
        public void ondeactivate(IHTMLEventObj pEvtObj) {
            if (m_ondeactivateDelegate == null)
                return;
            m_ondeactivateDelegate(pEvtObj);
        }
        public void onactivate(IHTMLEventObj pEvtObj) {
            if (m_onactivateDelegate == null)
                return;
            m_onactivateDelegate(pEvtObj);
        }
        public void onmouseleave(IHTMLEventObj pEvtObj) {
            if (m_onmouseleaveDelegate == null)
                return;
            m_onmouseleaveDelegate(pEvtObj);
        }
        public void onmouseenter(IHTMLEventObj pEvtObj) {
            if (m_onmouseenterDelegate == null)
                return;
            m_onmouseenterDelegate(pEvtObj);
        }
        /// <summary>
        /// Void shape; with no handler stored the call returns immediately.
        /// </summary>
        public void onpage(IHTMLEventObj pEvtObj) {
            if (m_onpageDelegate == null)
                return;
            m_onpageDelegate(pEvtObj);
        }
        public void onlayoutcomplete(IHTMLEventObj pEvtObj) {
            if (m_onlayoutcompleteDelegate == null)
                return;
            m_onlayoutcompleteDelegate(pEvtObj);
        }
        /// <summary>
        /// Readystatechange follows the void shape; a missing handler makes the call a no-op.
        /// </summary>
        public void onreadystatechange(IHTMLEventObj pEvtObj) {
            if (m_onreadystatechangeDelegate == null)
                return;
            m_onreadystatechangeDelegate(pEvtObj);
        }
        public void oncellchange(IHTMLEventObj pEvtObj) {
            if (m_oncellchangeDelegate == null)
                return;
            m_oncellchangeDelegate(pEvtObj);
        }
        /// <summary>
        /// Void shape for row insertion; the delegate receives the event object as given.
        /// </summary>
        public void onrowsinserted(IHTMLEventObj pEvtObj) {
            if (m_onrowsinsertedDelegate == null)
                return;
            m_onrowsinsertedDelegate(pEvtObj);
        }
        public void onrowsdelete(IHTMLEventObj pEvtObj) {
            if (m_onrowsdeleteDelegate == null)
                return;
            m_onrowsdeleteDelegate(pEvtObj);
        }
        /// <summary>
        /// Context menu returns bool: false when unsubscribed, else the handler's value.
        /// </summary>
        public bool oncontextmenu(IHTMLEventObj pEvtObj)
            => m_oncontextmenuDelegate != null && m_oncontextmenuDelegate(pEvtObj);
        /// <summary>
        /// The clipboard methods (paste, copy, cut and their before-variants) all use the bool
        /// shape.
        /// </summary>
        public bool onpaste(IHTMLEventObj pEvtObj)
            => m_onpasteDelegate != null && m_onpasteDelegate(pEvtObj);
        public bool onbeforepaste(IHTMLEventObj pEvtObj)
            => m_onbeforepasteDelegate != null && m_onbeforepasteDelegate(pEvtObj);
        public bool oncopy(IHTMLEventObj pEvtObj)
            => m_oncopyDelegate != null && m_oncopyDelegate(pEvtObj);
        public bool onbeforecopy(IHTMLEventObj pEvtObj)
            => m_onbeforecopyDelegate != null && m_onbeforecopyDelegate(pEvtObj);
        public bool oncut(IHTMLEventObj pEvtObj)
            => m_oncutDelegate != null && m_oncutDelegate(pEvtObj);
        public bool onbeforecut(IHTMLEventObj pEvtObj)
            => m_onbeforecutDelegate != null && m_onbeforecutDelegate(pEvtObj);
        /// <summary>
        /// In the drag family, drop, dragover, dragenter, drag and dragstart return bool, while
        /// dragleave and dragend are void; keep each method's shape as it is when editing.
        /// </summary>
        public bool ondrop(IHTMLEventObj pEvtObj)
            => m_ondropDelegate != null && m_ondropDelegate(pEvtObj);
        /// <summary>
        /// Void shape: no result is produced for dragleave.
        /// </summary>
        public void ondragleave(IHTMLEventObj pEvtObj) {
            if (m_ondragleaveDelegate == null)
                return;
            m_ondragleaveDelegate(pEvtObj);
        }
        public bool ondragover(IHTMLEventObj pEvtObj)
            => m_ondragoverDelegate != null && m_ondragoverDelegate(pEvtObj);
        public bool ondragenter(IHTMLEventObj pEvtObj)
            => m_ondragenterDelegate != null && m_ondragenterDelegate(pEvtObj);
        public void ondragend(IHTMLEventObj pEvtObj) {
            if (m_ondragendDelegate == null)
                return;
            m_ondragendDelegate(pEvtObj);
        }
        public bool ondrag(IHTMLEventObj pEvtObj)
            => m_ondragDelegate != null && m_ondragDelegate(pEvtObj);
        /// <summary>
        /// Resize is void here, unlike onresizestart, which returns bool.
        /// </summary>
        public void onresize(IHTMLEventObj pEvtObj) {
            if (m_onresizeDelegate == null)
                return;
            m_onresizeDelegate(pEvtObj);
        }
        public void onblur(IHTMLEventObj pEvtObj) {
            if (m_onblurDelegate == null)
                return;
            m_onblurDelegate(pEvtObj);
        }
        public void onfocus(IHTMLEventObj pEvtObj) {
            if (m_onfocusDelegate == null)
                return;
            m_onfocusDelegate(pEvtObj);
        }
        public void onscroll(IHTMLEventObj pEvtObj) {
            if (m_onscrollDelegate == null)
                return;
            m_onscrollDelegate(pEvtObj);
        }
        /// <summary>
        /// Propertychange uses the void shape, with the same guard-then-call steps.
        /// </summary>
        public void onpropertychange(IHTMLEventObj pEvtObj) {
            if (m_onpropertychangeDelegate == null)
                return;
            m_onpropertychangeDelegate(pEvtObj);
        }
        public void onlosecapture(IHTMLEventObj pEvtObj) {
            if (m_onlosecaptureDelegate == null)
                return;
            m_onlosecaptureDelegate(pEvtObj);
        }
        /// <summary>
        /// The dataset and data-availability methods are void, while onrowexit, onerrorupdate and
        /// onbeforeupdate below return bool.
        /// </summary>
        public void ondatasetcomplete(IHTMLEventObj pEvtObj) {
            if (m_ondatasetcompleteDelegate == null)
                return;
            m_ondatasetcompleteDelegate(pEvtObj);
        }
        public void ondataavailable(IHTMLEventObj pEvtObj) {
            if (m_ondataavailableDelegate == null)
                return;
            m_ondataavailableDelegate(pEvtObj);
        }
        public void ondatasetchanged(IHTMLEventObj pEvtObj) {
            if (m_ondatasetchangedDelegate == null)
                return;
            m_ondatasetchangedDelegate(pEvtObj);
        }
        public void onrowenter(IHTMLEventObj pEvtObj) {
            if (m_onrowenterDelegate == null)
                return;
            m_onrowenterDelegate(pEvtObj);
        }
        /// <summary>
        /// Returns false with no handler; otherwise returns whatever the row-exit handler reports.
        /// </summary>
        public bool onrowexit(IHTMLEventObj pEvtObj)
            => m_onrowexitDelegate != null && m_onrowexitDelegate(pEvtObj);
        public bool onerrorupdate(IHTMLEventObj pEvtObj)
            => m_onerrorupdateDelegate != null && m_onerrorupdateDelegate(pEvtObj);
        public void onafterupdate(IHTMLEventObj pEvtObj) {
            if (m_onafterupdateDelegate == null)
                return;
            m_onafterupdateDelegate(pEvtObj);
        }
        /// <summary>
        /// Bool shape; an unsubscribed before-update event always yields false.
        /// </summary>
        public bool onbeforeupdate(IHTMLEventObj pEvtObj)
            => m_onbeforeupdateDelegate != null && m_onbeforeupdateDelegate(pEvtObj);
        public bool ondragstart(IHTMLEventObj pEvtObj)
            => m_ondragstartDelegate != null && m_ondragstartDelegate(pEvtObj);
        public void onfilterchange(IHTMLEventObj pEvtObj) {
            if (m_onfilterchangeDelegate == null)
                return;
            m_onfilterchangeDelegate(pEvtObj);
        }
        /// <summary>
        /// Selectstart returns the handler's bool, or false when none is stored.
        /// </summary>
        public bool onselectstart(IHTMLEventObj pEvtObj)
            => m_onselectstartDelegate != null && m_onselectstartDelegate(pEvtObj);
        /// <summary>
        /// The mouse button and movement methods are all void; only onmousewheel among the mouse
        /// events returns bool.
        /// </summary>
        public void onmouseup(IHTMLEventObj pEvtObj) {
            if (m_onmouseupDelegate == null)
                return;
            m_onmouseupDelegate(pEvtObj);
        }
        public void onmousedown(IHTMLEventObj pEvtObj) {
            if (m_onmousedownDelegate == null)
                return;
            m_onmousedownDelegate(pEvtObj);
        }
        public void onmousemove(IHTMLEventObj pEvtObj) {
            if (m_onmousemoveDelegate == null)
                return;
            m_onmousemoveDelegate(pEvtObj);
        }
        public void onmouseover(IHTMLEventObj pEvtObj) {
            if (m_onmouseoverDelegate == null)
                return;
            m_onmouseoverDelegate(pEvtObj);
        }
        public void onmouseout(IHTMLEventObj pEvtObj) {
            if (m_onmouseoutDelegate == null)
                return;
            m_onmouseoutDelegate(pEvtObj);
        }
        /// <summary>
        /// Keyup and keydown are void, while keypress below returns bool.
        /// </summary>
        public void onkeyup(IHTMLEventObj pEvtObj) {
            if (m_onkeyupDelegate == null)
                return;
            m_onkeyupDelegate(pEvtObj);
        }
        public void onkeydown(IHTMLEventObj pEvtObj) {
            if (m_onkeydownDelegate == null)
                return;
            m_onkeydownDelegate(pEvtObj);
        }
        /// <summary>
        /// Bool shape: the handler's value passes straight through, and false is returned when no
        /// handler is stored.
        /// </summary>
        public bool onkeypress(IHTMLEventObj pEvtObj)
            => m_onkeypressDelegate != null && m_onkeypressDelegate(pEvtObj);
        /// <summary>
        /// Double click follows the same bool shape as click.
        /// </summary>
        public bool ondblclick(IHTMLEventObj pEvtObj)
            => m_ondblclickDelegate != null && m_ondblclickDelegate(pEvtObj);
        /// <summary>
        /// With a handler returning false the method returns false, and with no handler it also
        /// returns false, so the caller cannot tell the two cases apart.
        /// </summary>
        public bool onclick(IHTMLEventObj pEvtObj)
            => m_onclickDelegate != null && m_onclickDelegate(pEvtObj);
        /// <summary>
        /// Help is the last bool method: false unless a stored handler returns true.
        /// </summary>
        public bool onhelp(IHTMLEventObj pEvtObj)
            => m_onhelpDelegate != null && m_onhelpDelegate(pEvtObj);

        /// <summary>
        /// The internal constructor limits creation to code in the same assembly, which is also
        /// where the cookie described below is managed.
        /// </summary>
        internal HTMLMarqueeElementEvents2_SinkHelper() {
            // The cookie starts at zero here; HTMLMarqueeElementEvents2_EventProvider sets it when it
            // advises the sink and reads it to unadvise.
            m_dwCookie = 0;
            // From here on every delegate field is set to null, so right after construction each
            // void method returns without calling anything and each bool method returns false.
            m_onstartDelegate = null;
            m_onfinishDelegate = null;
            m_onbounceDelegate = null;
            m_onselectDelegate = null;
            m_onchangeDelegate = null;
            // The bool-shaped handlers are cleared the same way as the void ones; a null field is
            // what makes their methods fall back to false.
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
            // Clearing the drag and drop delegates means drag events reaching a new instance have
            // no effect until handlers are stored.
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
            // The help delegate is the last field cleared; after this the instance holds no
            // handlers at all.
            m_onhelpDelegate = null;
        }   
    }
}
