/*
 * Declares a COM-imported class, bound by its GUID, whose runtime-provided item method returns a
 * string for an integer index.
 */
namespace MSHTML
{
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [DefaultMember("item"), Guid("3050F580-98B5-11CF-BB82-00AA00BDCE0B"), ClassInterface(ClassInterfaceType.None), ComImport()]
    public class HTMLUrnCollectionClass : IHTMLUrnCollection, HTMLUrnCollection
    {

        /// <summary>
        /// The BSTR result becomes a managed string; DispId(0) with DefaultMember makes item the
        /// default member for late-bound callers.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
        public virtual extern string item([In()] int index);
    }
}
