/*
 * Declares the delegate types that managed code uses to receive events from an HTML text container
 * object through COM interop, one delegate per event. Each delegate's shape has to mirror the
 * matching dispatch member, because the event source invokes it through that signature: it returns
 * either void or bool, and takes either no parameters or a single event-object interface. Every
 * delegate is marked ComVisible(false), so none of them is exposed when the assembly is exported
 * to COM. The delegates share no state and need no call order.
 */
namespace MSHTML
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Unlike the parameterless delegates below, this one receives the event object. [In] marshals
    /// it only toward the handler, and MarshalAs(UnmanagedType.Interface) passes it as a COM
    /// interface pointer, which the runtime wraps for managed use. The bool result is returned to
    /// the object that raised the event.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents2_onselectstartEventHandler([In, MarshalAs(UnmanagedType.Interface)] IHTMLEventObj pEvtObj);

    /// <summary>
    /// These handlers are called through IDispatch, so the parameter list
    /// and return type have to match the dispatch interface the page raises; changing either breaks
    /// binding to the event source.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onactivateEventHandler();

    /// <summary>
    /// A void delegate hands no result back, so a handler of this type can only react to the event
    /// and cannot report a value to the source.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onafterupdateEventHandler();

    /// <summary>
    /// Bool-returning delegates such as this one pass their result back across the dispatch call.
    /// Changing bool to void, or void to bool, alters the signature the source expects.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforeactivateEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforecopyEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforecutEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforedeactivateEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onbeforeeditfocusEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforepasteEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforeupdateEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onblurEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_oncellchangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onchangeEventHandler();

    /// <summary>
    /// This click delegate returns bool, while the mouse press and release delegates further down
    /// return void. Their signatures are therefore not interchangeable.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onclickEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncontextmenuEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncontrolselectEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncopyEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncutEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondataavailableEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondatasetchangedEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondatasetcompleteEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondblclickEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondeactivateEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondragendEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragenterEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondragleaveEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragoverEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragstartEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondropEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onerrorupdateEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfilterchangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusinEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusoutEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onhelpEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onkeydownEventHandler();

    /// <summary>
    /// Of the three keyboard delegates, only this one returns bool. A method written for the
    /// keydown or keyup delegate needs a different return type before it can be assigned here.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onkeypressEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onkeyupEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onlayoutcompleteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onlosecaptureEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmousedownEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseenterEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseleaveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmousemoveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseoutEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseoverEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseupEventHandler();

    /// <summary>
    /// Among the mouse delegates, only this wheel delegate returns bool; the enter, leave, move,
    /// out and over delegates return void.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onmousewheelEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmoveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmoveendEventHandler();

    /// <summary>
    /// In both the move and resize groups, the start delegate returns bool while the matching
    /// during and end delegates return void. Each stage therefore needs a handler with its own
    /// return type.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onmovestartEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onpageEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onpasteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onpropertychangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onreadystatechangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onresizeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onresizeendEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onresizestartEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowenterEventHandler();

    /// <summary>
    /// The row-exit delegate returns bool, while the row-enter delegate above it returns void.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onrowexitEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowsdeleteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowsinsertedEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onscrollEventHandler();

    [ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onselectEventHandler();

    /// <summary>
    /// This parameterless delegate shares its event name with the single-argument delegate at the
    /// top of the namespace. Both return bool, but they match different dispatch interfaces and
    /// cannot stand in for each other.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onselectstartEventHandler();
}
