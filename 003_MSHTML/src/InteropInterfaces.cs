/*
 * Declares the engine's COM interfaces as managed types for the event object, the option factory,
 * the render style, the URN collection, the element and the document. Several come in pairs that
 * share one Guid: a dispatch interface holding the members, and a plain-named interface carrying
 * CoClass, which lets C# code write new HTMLOptionElementFactory() and get the matching class
 * object. Calls go through IDispatch, so the marshaling attributes on each argument and result
 * turn it into or out of a VARIANT. A caller starts from the document, whose body gives an
 * element, whose innerHTML gives the markup.
 */
namespace MSHTML
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The engine's interfaces that the classes and the event sinks here implement or hand on, and
    /// the document members the program calls. Each declares only the members used in this
    /// program, so each is bound through IDispatch by its DispId (InterfaceIsIDispatch), never by
    /// vtable slot, and a member left out here shifts nothing. Guids and DispIds are the engine's.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F32D-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLEventObj
    {
    }

    /// <summary>
    /// Declares no members, so it serves only as the typed result of the factory's create call.
    /// Reading an option's properties through it needs each one added here with the engine's
    /// DispId.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F211-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLOptionElement
    {
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F38C-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLOptionElementFactory
    {
        /// <summary>
        /// DispId 0 makes create the default member. Each parameter is an optional VARIANT, so C#
        /// lets a caller give only the leading ones, as in create("Red"), and the rest go as
        /// missing values rather than null.
        /// </summary>
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IHTMLOptionElement create([MarshalAs(UnmanagedType.Struct), In, Optional] object text, [MarshalAs(UnmanagedType.Struct), In, Optional] object value, [MarshalAs(UnmanagedType.Struct), In, Optional] object defaultSelected, [MarshalAs(UnmanagedType.Struct), In, Optional] object selected);
    }

    /// <summary>
    /// Shares its Guid with IHTMLOptionElementFactory and adds nothing. CoClass is what makes new
    /// HTMLOptionElementFactory() compile into creating HTMLOptionElementFactoryClass and casting
    /// the result to this interface.
    /// </summary>
    [ComImport, Guid("3050F38C-98B5-11CF-BB82-00AA00BDCE0B"), CoClass(typeof(HTMLOptionElementFactoryClass))]
    public interface HTMLOptionElementFactory : IHTMLOptionElementFactory
    {
    }

    /// <summary>
    /// The style strings travel as BSTR, while the three colour properties are objects marshaled as
    /// VARIANT, so their getters return whatever VARIANT the engine holds.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F6AE-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLRenderStyle
    {
        /// <summary>
        /// DispIds don't follow declaration order; textColor and textDecorationColor sit among the
        /// others. Reordering these properties does no harm, but changing a DispId binds the name
        /// to a different engine member.
        /// </summary>
        [DispId(-2147412946)]
        string textLineThroughStyle { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(-2147412945)]
        string textUnderlineStyle { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(-2147412944)]
        string textEffect { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(-2147412922)]
        object textColor { [return: MarshalAs(UnmanagedType.Struct)] get; [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(-2147412943)]
        object textBackgroundColor { [return: MarshalAs(UnmanagedType.Struct)] get; [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(-2147412923)]
        object textDecorationColor { [return: MarshalAs(UnmanagedType.Struct)] get; [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        /// <summary>
        /// Has no MarshalAs, so it crosses as a plain 32-bit integer.
        /// </summary>
        [DispId(-2147412942)]
        int renderingPriority { get; [param: In] set; }
        [DispId(-2147412924)]
        string defaultTextSelection { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(-2147412921)]
        string textDecoration { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F58B-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface DispHTMLRenderStyle
    {
    }

    /// <summary>
    /// new HTMLRenderStyle() creates HTMLRenderStyleClass, but this interface only exposes the
    /// empty DispHTMLRenderStyle. The properties above are reached by casting the object to
    /// IHTMLRenderStyle.
    /// </summary>
    [ComImport, Guid("3050F58B-98B5-11CF-BB82-00AA00BDCE0B"), CoClass(typeof(HTMLRenderStyleClass))]
    public interface HTMLRenderStyle : DispHTMLRenderStyle
    {
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F5E2-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLUrnCollection
    {
        /// <summary>
        /// DispId 0 makes item the default member; it returns the entry at index as a BSTR.
        /// </summary>
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string item([In] int index);
    }

    [ComImport, Guid("3050F5E2-98B5-11CF-BB82-00AA00BDCE0B"), CoClass(typeof(HTMLUrnCollectionClass))]
    public interface HTMLUrnCollection : IHTMLUrnCollection
    {
    }

    /// <summary>
    /// The element the document's body property returns; the program reads its markup.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("3050F1FF-98B5-11CF-BB82-00AA00BDCE0B")]
    public interface IHTMLElement
    {
        /// <summary>
        /// Both accessors pass the markup as a BSTR, converted to and from a .NET string.
        /// </summary>
        [DispId(-2147417086)]
        string innerHTML { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
    }

    /// <summary>
    /// The document a web browser control shows: the program prints it with execCommand("Print")
    /// and reads the body's markup.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("332C4425-26CB-11D0-B483-00C04FD90119")]
    public interface IHTMLDocument2
    {
        /// <summary>
        /// Get-only here, and typed as IHTMLElement so innerHTML is reachable without a cast.
        /// </summary>
        [DispId(1004)]
        IHTMLElement body { [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// The defaults let a caller write execCommand("Print"), which sends showUI false and value
        /// null; null goes as an empty VARIANT. The bool result is the engine's answer to the
        /// command.
        /// </summary>
        [DispId(1065)]
        bool execCommand([In, MarshalAs(UnmanagedType.BStr)] string cmdID, [In] bool showUI = false, [In, MarshalAs(UnmanagedType.Struct)] object value = null);
    }
}
