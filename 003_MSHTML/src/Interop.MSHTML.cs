namespace MSHTML
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Delegates whose name ends in EventHandler and return bool are for events the page can
    /// cancel; the returned value is handed back to the engine, so a handler must return a value on
    /// every path. The void ones give the handler no way to affect the event.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onbeforedeactivateEventHandler();

    /// <summary>
    /// Returns void, unlike the bool-returning onbeforedeactivate and onbeforepaste, so this
    /// handler cannot veto the focus change. Changing the return type here alters the signature the
    /// event source expects and breaks existing subscribers.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onbeforeeditfocusEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onbeforepasteEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onbeforeupdateEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onblurEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_oncellchangeEventHandler();

    /// <summary>
    /// The attribute order differs from its neighbours but has no effect; both attributes apply the
    /// same way in any order.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate bool HTMLLabelEvents_onclickEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_oncontextmenuEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate bool HTMLLabelEvents_oncontrolselectEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_oncopyEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_oncutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_ondataavailableEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_ondatasetchangedEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_ondatasetcompleteEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondblclickEventHandler();

    /// <summary>
    /// Returns void while onbeforedeactivate returns bool: the cancellable step is the "before"
    /// event, and this one reports a change that has already happened.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_ondeactivateEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondragEventHandler();

    /// <summary>
    /// The drag sequence mixes kinds: ondrag, ondragenter, ondragover, ondragstart and ondrop
    /// return bool, while ondragend and ondragleave return void, so only the former can be
    /// cancelled.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_ondragendEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondragenterEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_ondragleaveEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondragoverEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondragstartEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_ondropEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onerrorupdateEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onfilterchangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onfocusEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onfocusinEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onfocusoutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate bool HTMLLabelEvents_onhelpEventHandler();

    /// <summary>
    /// onkeydown and onkeyup return void but onkeypress returns bool; of the three key delegates,
    /// only the keypress handler's result reaches the engine.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onkeydownEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate bool HTMLLabelEvents_onkeypressEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onkeyupEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onlayoutcompleteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onlosecaptureEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onmousedownEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseenterEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onmouseleaveEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onmousemoveEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseoutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onmouseoverEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onmouseupEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate bool HTMLLabelEvents_onmousewheelEventHandler();

    /// <summary>
    /// The move and resize families follow the same pattern: only the "start" delegate returns
    /// bool, so a handler can refuse to begin the operation, while the ongoing and "end"
    /// notifications cannot be cancelled.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onmoveEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onmoveendEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onmovestartEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onpageEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onpasteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onpropertychangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onreadystatechangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onresizeEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onresizeendEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onresizestartEventHandler();

    [TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public delegate void HTMLLabelEvents_onrowenterEventHandler();

    /// <summary>
    /// onrowexit returns bool while onrowenter, onrowsdelete and onrowsinserted return void, so of
    /// the row events only leaving a row can be cancelled.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onrowexitEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onrowsdeleteEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onrowsinsertedEventHandler();

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate void HTMLLabelEvents_onscrollEventHandler();

    /// <summary>
    /// None of these delegates take parameters; a handler that needs event details has to get them
    /// from somewhere other than its arguments.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public delegate bool HTMLLabelEvents_onselectstartEventHandler();
}
