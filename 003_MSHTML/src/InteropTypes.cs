namespace MSHTML
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Only this handler in the file is from the Events2 family: it receives the event object as an
    /// explicit COM interface argument, while every HTMLTextContainerEvents_ handler below takes no
    /// arguments and must read event state elsewhere.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents2_onselectstartEventHandler([In, MarshalAs(UnmanagedType.Interface)] IHTMLEventObj pEvtObj);

    /// <summary>
    /// FDispatchable marks these signatures as calls made through IDispatch, so the parameter list
    /// and return type have to match the dispatch interface the page raises; changing either breaks
    /// binding to the event source.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onactivateEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onafterupdateEventHandler();

    /// <summary>
    /// A bool return here lets the handler report back to the page whether the default action
    /// should go ahead. Handlers declared void cannot cancel anything, so turning a void into bool,
    /// or the reverse, changes the contract with the event source and is not a local edit.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforeactivateEventHandler();

    /// <summary>
    /// The before-copy, before-cut and before-paste handlers return bool so that they can cancel
    /// the operation before the clipboard is touched; the copy, cut and paste handlers further down
    /// also return bool.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforecopyEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforecutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforedeactivateEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onbeforeeditfocusEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforepasteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onbeforeupdateEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onblurEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_oncellchangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onchangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onclickEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncontextmenuEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncontrolselectEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncopyEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_oncutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondataavailableEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondatasetchangedEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondatasetcompleteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondblclickEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondeactivateEventHandler();

    /// <summary>
    /// Among the drag handlers, drag, dragenter, dragover, dragstart and drop return bool, while
    /// dragend and dragleave are void and so cannot cancel anything.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondragendEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragenterEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_ondragleaveEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragoverEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondragstartEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_ondropEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onerrorupdateEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfilterchangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusinEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onfocusoutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onhelpEventHandler();

    /// <summary>
    /// Key-down and key-up are void, but key-press returns bool. Only key-press can report a cancel
    /// back to the page from this delegate set.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onkeydownEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onkeypressEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onkeyupEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onlayoutcompleteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onlosecaptureEventHandler();

    /// <summary>
    /// All the mouse movement and button handlers here are void; only mousewheel, further down,
    /// returns bool.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmousedownEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseenterEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseleaveEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmousemoveEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseoutEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseoverEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmouseupEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onmousewheelEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmoveEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onmoveendEventHandler();

    /// <summary>
    /// Move-start and resize-start return bool so they can cancel before the operation begins;
    /// move, move-end, resize and resize-end are void.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onmovestartEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onpageEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onpasteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onpropertychangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onreadystatechangeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onresizeEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onresizeendEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onresizestartEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowenterEventHandler();

    /// <summary>
    /// Row-exit returns bool while row-enter, rows-delete and rows-inserted are void, so only
    /// leaving a row can be refused through these signatures.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onrowexitEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowsdeleteEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onrowsinsertedEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onscrollEventHandler();

    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate void HTMLTextContainerEvents_onselectEventHandler();

    /// <summary>
    /// This is the argument-free counterpart of the Events2 select-start handler at the top of the
    /// file; both return bool, but they are separate types and cannot be swapped for one another.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable), ComVisible(false)]
    public delegate bool HTMLTextContainerEvents_onselectstartEventHandler();
}
