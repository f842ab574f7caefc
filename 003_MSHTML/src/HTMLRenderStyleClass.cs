/*
 * Exposes a COM class to .NET code so that the class can be created and used through its
 * render-style interface. The class holds no managed logic. Each property is an extern accessor
 * whose body the runtime supplies: it forwards the call to the underlying COM object and marshals
 * values in both directions. String properties cross as BSTRs, color properties as VARIANTs, and
 * the priority as a plain integer. Every member is an explicit implementation, so callers reach it
 * through an IHTMLRenderStyle reference and not through the class type.
 */
namespace MSHTML
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid makes a new expression on the class ask COM to create the object
    /// registered under that class id. ClassInterfaceType.None stops the runtime from generating a
    /// class interface, so COM sees only the listed interfaces.
    /// </summary>
    [ComImport, Guid("3050F6AA-98B5-11CF-BB82-00AA00BDCE0B"), ClassInterface(ClassInterfaceType.None)]
    public class HTMLRenderStyleClass : DispHTMLRenderStyle, HTMLRenderStyle, IHTMLRenderStyle
    {
        /// <summary>
        /// Each property pairs a getter with a setter. The In flag on the setter's parameter marks
        /// the value as passed to the COM object only, with nothing copied back into the caller's
        /// argument.
        /// </summary>
        extern string IHTMLRenderStyle.textLineThroughStyle
        {
            // FBindable and FDisplayBind mark the property as bound to data and shown to users as
            // bindable; InternalCall means the runtime supplies the body.
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Under BSTR marshaling, a null string goes across as a null BSTR, and an empty string
        /// goes across as a zero-length BSTR.
        /// </summary>
        extern string IHTMLRenderStyle.textUnderlineStyle
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        extern string IHTMLRenderStyle.textEffect
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// MarshalAs Struct on an object marshals the value as a VARIANT. The caller may therefore
        /// pass a boxed number or a string, and the COM object decides which forms it accepts.
        /// </summary>
        extern object IHTMLRenderStyle.textColor
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.Struct)]
            set;
        }

        extern object IHTMLRenderStyle.textBackgroundColor
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.Struct)]
            set;
        }

        /// <summary>
        /// This property follows the same VARIANT pattern as the two color properties above it, so
        /// its getter returns whatever boxed type the COM object places in the VARIANT.
        /// </summary>
        extern object IHTMLRenderStyle.textDecorationColor
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.Struct)]
            set;
        }

        /// <summary>
        /// A 32-bit int has the same layout on both sides, so it needs no MarshalAs attribute.
        /// </summary>
        extern int IHTMLRenderStyle.renderingPriority
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In]
            set;
        }

        extern string IHTMLRenderStyle.defaultTextSelection
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// This property follows the same BSTR getter and setter pattern as the three text-style
        /// properties at the top of the class.
        /// </summary>
        extern string IHTMLRenderStyle.textDecoration
        {
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FBindable | TypeLibFuncFlags.FDisplayBind)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
    }
}
