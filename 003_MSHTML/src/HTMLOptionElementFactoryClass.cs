/*
 * Wraps a COM class for building option elements, with create as the default member, so a
 * late-bound call on the object itself runs create.
 */
namespace MSHTML
{
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), DefaultMember("create"), Guid("3050F38D-98B5-11CF-BB82-00AA00BDCE0B")]
    public class HTMLOptionElementFactoryClass : IHTMLOptionElementFactory, HTMLOptionElementFactory
    {
        /// <summary>
        /// Each argument is marshaled as a VARIANT, and any of them may be left out; the runtime
        /// forwards the call to the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IHTMLOptionElement create([MarshalAs(UnmanagedType.Struct), In, Optional] object text, [MarshalAs(UnmanagedType.Struct), In, Optional] object value, [MarshalAs(UnmanagedType.Struct), Optional, In] object defaultSelected, [MarshalAs(UnmanagedType.Struct), In, Optional] object selected);
    }
}
