/*
 * Declares a COM event interface, reachable only through IDispatch, which managed code can
 * implement as a sink so that an HTML anchor's event source can call into it. The source never
 * calls these members by name or by vtable slot. It calls IDispatch::Invoke with the number given
 * in each DispId attribute, and the runtime routes that call to the member carrying the same
 * number. None of the members takes arguments. Members that return bool pass a value back in the
 * Invoke result, and void members return nothing to the caller.
 */
namespace MSHTML {
    
    
    /// <summary>
    /// FDispatchable together with InterfaceIsIDispatch means calls arrive only through late-bound
    /// Invoke, so declaration order and vtable layout play no part in matching a call to a member.
    /// FHidden only affects how the type is listed in a type library. ComImport marks this as a
    /// description of an existing COM interface, so the Guid below must stay exactly as it is: a
    /// sink is matched to the source by that identifier, and an altered value leaves the sink
    /// unreachable.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("3050F29D-98B5-11CF-BB82-00AA00BDCE0B")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.ComImport()]
    public interface HTMLAnchorEvents {
        
        /// <summary>
        /// The caller sees only the DispId value, never the member name. Renaming a method is
        /// harmless, but editing this number cuts the handler off, because Invoke calls carrying
        /// the old number no longer find a target. Every member here repeats the same PreserveSig
        /// and InternalCall pair, and a new member should copy it to stay consistent with the rest.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418102)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onhelp();
        
        /// <summary>
        /// The numbers fall into three ranges: small negatives such as this one, large negatives,
        /// and small positives further down. Each value appears only once in the interface, and any
        /// added member needs an unused number, since that number is all that tells members apart.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-600)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onclick();
        
        /// <summary>
        /// Like onclick, this member returns bool. The value reaches the source through Invoke's
        /// result. How the source acts on true or false is decided outside this interface, so a
        /// sink should not assume either value is ignored.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-601)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondblclick();
        
        /// <summary>
        /// This member carries -603 and comes before onkeydown, which carries -602. Numbers need
        /// not be in order or contiguous, because the runtime looks up the target by value rather
        /// than by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-603)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onkeypress();
        
        /// <summary>
        /// This is a void member, so a sink implementing it has nothing to hand back. Any outcome
        /// has to come from side effects inside the handler rather than from a return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-602)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onkeydown();
        
        /// <summary>
        /// The key members mix return types: onkeypress returns bool while onkeydown and onkeyup
        /// return void. Changing a declared return type changes what the source receives from
        /// Invoke, so these types must stay as declared.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-604)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onkeyup();
        
        /// <summary>
        /// This member uses a large negative DispId, while neighbouring mouse members use small
        /// negative ones. Both kinds are handled identically by the runtime's dispatch, so nothing
        /// here depends on which range a number falls in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418103)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmouseout();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418104)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmouseover();
        
        /// <summary>
        /// No member receives event details as parameters. A handler that needs details such as
        /// coordinates cannot get them from this call's arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-606)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmousemove();
        
        [System.Runtime.InteropServices.DispIdAttribute(-605)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmousedown();
        
        [System.Runtime.InteropServices.DispIdAttribute(-607)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmouseup();
        
        /// <summary>
        /// This is a bool member. A sink that implements the interface but does not explicitly
        /// return a meaningful value still hands the source whatever the method returns, so each
        /// bool handler should return a deliberate value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418100)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onselectstart();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418095)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onfilterchange();
        
        /// <summary>
        /// ondragstart, ondrag, ondragenter, ondragover and ondrop return bool, while ondragend and
        /// ondragleave return void. Only the bool members give the sink a way to send a value back
        /// during the drag sequence.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418101)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondragstart();
        
        /// <summary>
        /// The update members are paired by return type: onbeforeupdate and onerrorupdate return
        /// bool, and onafterupdate returns void. Only the "before" and "error" calls have a channel
        /// for a reply.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418108)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforeupdate();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418107)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onafterupdate();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418099)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onerrorupdate();
        
        /// <summary>
        /// onrowexit returns bool and onrowenter returns void, so of the two only the exit call
        /// receives a value from the sink.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418106)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onrowexit();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418105)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onrowenter();
        
        /// <summary>
        /// These data members take no arguments and return nothing. A sink learns only that the
        /// numbered call arrived, not which data it concerns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418098)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondatasetchanged();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418097)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondataavailable();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418096)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondatasetcomplete();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418094)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onlosecapture();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418093)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onpropertychange();
        
        /// <summary>
        /// This member uses a small positive DispId, 1014, like the group of members that follows
        /// it. The number is matched exactly like the negative ones.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1014)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onscroll();
        
        /// <summary>
        /// onfocus and onblur carry adjacent large negative numbers and return void. Dispatch is
        /// still by exact value, so adjacency has no effect.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418111)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onfocus();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418112)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onblur();
        
        [System.Runtime.InteropServices.DispIdAttribute(1016)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onresize();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418092)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondrag();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418091)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondragend();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418090)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondragenter();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418089)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondragover();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418088)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondragleave();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418087)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool ondrop();
        
        /// <summary>
        /// The cut, copy and paste members come in "before" and plain pairs, all returning bool.
        /// Each pair has distinct numbers, so a sink can tell the advance call from the action
        /// call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418083)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforecut();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418086)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool oncut();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418082)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforecopy();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418085)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool oncopy();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418081)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforepaste();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418084)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onpaste();
        
        /// <summary>
        /// This bool member uses the small positive number 1023. Its return value travels back
        /// through Invoke in the same way as the negative-numbered bool members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1023)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool oncontextmenu();
        
        /// <summary>
        /// onrowsdelete, onrowsinserted and oncellchange return void and take no arguments. A
        /// handler receives only the fact of the call and must look up the affected rows or cells
        /// elsewhere.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-2147418080)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onrowsdelete();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onrowsinserted();
        
        [System.Runtime.InteropServices.DispIdAttribute(-2147418078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void oncellchange();
        
        /// <summary>
        /// This member uses -609, a small negative number. Its order here, after the row and cell
        /// members, has no bearing on dispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-609)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onreadystatechange();
        
        /// <summary>
        /// From here on, every member uses a small positive DispId between 1027 and 1049. Like the
        /// others, these numbers must match what the source sends, and a mismatch fails silently
        /// because the call simply finds no member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1027)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onbeforeeditfocus();
        
        [System.Runtime.InteropServices.DispIdAttribute(1030)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onlayoutcomplete();
        
        [System.Runtime.InteropServices.DispIdAttribute(1031)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onpage();
        
        /// <summary>
        /// onbeforedeactivate (1034) is declared before onbeforeactivate (1047) even though its
        /// number is lower. Placement and numeric order are independent, because lookup is by value
        /// alone.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1034)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforedeactivate();
        
        [System.Runtime.InteropServices.DispIdAttribute(1047)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onbeforeactivate();
        
        [System.Runtime.InteropServices.DispIdAttribute(1035)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmove();
        
        /// <summary>
        /// This member returns bool, while nearby onmove and onmoveend return void. Only the bool
        /// members in this group give the sink a return path to the source.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1036)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool oncontrolselect();
        
        /// <summary>
        /// onmovestart and onresizestart return bool, and their matching "end" members return void.
        /// Only the start call of each pair can receive a value from the sink.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1038)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onmovestart();
        
        [System.Runtime.InteropServices.DispIdAttribute(1039)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmoveend();
        
        [System.Runtime.InteropServices.DispIdAttribute(1040)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onresizestart();
        
        [System.Runtime.InteropServices.DispIdAttribute(1041)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onresizeend();
        
        /// <summary>
        /// onmouseenter and onmouseleave are void, with consecutive numbers 1042 and 1043. They are
        /// separate from onmouseover and onmouseout, which carry different DispIds, so each pair
        /// reaches its own handlers.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1042)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmouseenter();
        
        [System.Runtime.InteropServices.DispIdAttribute(1043)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onmouseleave();
        
        /// <summary>
        /// This member takes 1033, a number lower than its neighbours. It is still found by exact
        /// value, so its place in the list does not matter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1033)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool onmousewheel();
        
        /// <summary>
        /// onactivate and ondeactivate return void, unlike their "before" counterparts, which
        /// return bool. A sink can send back a value only from the earlier call of each pair.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1044)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onactivate();
        
        [System.Runtime.InteropServices.DispIdAttribute(1045)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ondeactivate();
        
        /// <summary>
        /// onfocusin and onfocusout use 1048 and 1049. These numbers are distinct from those of
        /// onfocus and onblur, so each of the four calls reaches a different member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1048)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onfocusin();
        
        [System.Runtime.InteropServices.DispIdAttribute(1049)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void onfocusout();
    }
}
