/*
 * Declares the delegate types that .NET code uses to attach handlers to a label element's events,
 * one delegate per event in the HTMLLabelEvents set. None of the delegates takes parameters, so a
 * handler gets no event data through its signature. Each delegate returns either bool or void, and
 * a handler must match the exact shape of the event it subscribes to. In the HTML event model, a
 * false value returned from a handler cancels the event's default action.
 */
namespace MSHTML
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComVisible(false) keeps this delegate type from being exposed to COM clients, so it serves
    /// only as a .NET callback type. The bool return lets a handler report back before deactivation
    /// goes ahead.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onbeforedeactivateEventHandler();

    /// <summary>
    /// A void delegate passes nothing back to the event source, so a handler of this type cannot
    /// cancel anything through a return value.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onbeforeeditfocusEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onbeforepasteEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onbeforeupdateEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onblurEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_oncellchangeEventHandler();

    /// <summary>
    /// The bool a click handler returns goes back to the event source as the handler's result;
    /// returning false is the usual way to suppress the default click action.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onclickEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_oncontextmenuEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_oncontrolselectEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_oncopyEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_oncutEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondataavailableEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondatasetchangedEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondatasetcompleteEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondblclickEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondeactivateEventHandler();

    /// <summary>
    /// The drag group mixes both shapes. ondrag, ondragenter, ondragover, ondragstart and ondrop
    /// return bool, while ondragend and ondragleave return void, so each handler has to match its
    /// own delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondragEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondragendEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondragenterEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_ondragleaveEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondragoverEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondragstartEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_ondropEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onerrorupdateEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onfilterchangeEventHandler();

    /// <summary>
    /// All focus-related delegates here (onfocus, onfocusin, onfocusout) return void, unlike
    /// onbeforedeactivate above.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onfocusEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onfocusinEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onfocusoutEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onhelpEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onkeydownEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onkeypressEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onkeyupEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onlayoutcompleteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onlosecaptureEventHandler();

    /// <summary>
    /// Every mouse delegate in this file returns void except onmousewheel, which returns bool.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmousedownEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseenterEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseleaveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmousemoveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseoutEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseoverEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseupEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onmousewheelEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmoveEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onmoveendEventHandler();

    /// <summary>
    /// For move and resize, only the start events (onmovestart, onresizestart) return bool. The
    /// ongoing and end events return void.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onmovestartEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onpageEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onpasteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onpropertychangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onreadystatechangeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onresizeEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onresizeendEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onresizestartEventHandler();

    /// <summary>
    /// onrowenter returns void, while onrowexit below returns bool.
    /// </summary>
    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onrowenterEventHandler();

    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onrowexitEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onrowsdeleteEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onrowsinsertedEventHandler();

    [ComVisible(false)]
    public delegate void HTMLLabelEvents_onscrollEventHandler();

    /// <summary>
    /// onselectstart returns bool, so a handler can pass false back at the start of a selection.
    /// </summary>
    [ComVisible(false)]
    public delegate bool HTMLLabelEvents_onselectstartEventHandler();
}
