/*
 * Exposes a COM collection of Tool objects to .NET and defines a three-value tracking style
 * enumeration. ToolsClass has no managed bodies: the runtime dispatches each extern method to the
 * underlying COM object, so behavior, bounds and errors come from the component, and a failing
 * HRESULT is raised as a managed exception. Tools enter through Add, Insert or InsertTool, are
 * read through Item, ItemById or enumeration, and leave through Remove, DeleteTool or RemoveAll.
 */
namespace ActiveBar2Library
{
    /// <summary>
    /// ComImport with ClassInterfaceType 0 (None) means no managed class interface is generated, so
    /// calls reach the object through Tools and ITools. TypeLibType 2 (FCanCreate) marks the
    /// coclass as creatable. DefaultMember makes Item the default member for late-bound callers.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("89541533-2D31-11D2-A166-0060081C43D9")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [global::System.Reflection.DefaultMemberAttribute("Item")]
    public class ToolsClass : Tools, ITools, global::System.Collections.IEnumerable
    {
        
        /// <summary>
        /// DispId 0 is the COM default member. Index is marshaled by reference as a VARIANT, so a
        /// boxed number or string both reach the component unchanged. Which kinds it accepts, and
        /// how it numbers positions, is decided there.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern Tool Item([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// The count returns as a 16-bit short, so this signature cannot report more than 32767
        /// tools.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1)]
        public virtual extern short Count();

        /// <summary>
        /// Returns the new tool's interface. toolid crosses as a 32-bit int and Name as a BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(2)]
        public virtual extern Tool Add([global::System.Runtime.InteropServices.InAttribute()] int toolid, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// Index follows the same VARIANT rule as Item, so a value that works for lookup is the
        /// same shape used here.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(3)]
        public virtual extern void Remove([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);

        /// <summary>
        /// Clears the collection in one COM call instead of a loop of Remove calls on a changing
        /// collection.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(68)]
        public virtual extern void RemoveAll();

        /// <summary>
        /// Flag 64 is FHidden, which hides the method from type-library browsers without changing
        /// how it is called. fClone is a managed bool marshaled to COM's boolean form.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [global::System.Runtime.InteropServices.DispIdAttribute(69)]
        public virtual extern void InsertTool([global::System.Runtime.InteropServices.InAttribute()] int Index, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] Tool pTool, [global::System.Runtime.InteropServices.InAttribute()] bool fClone);

        /// <summary>
        /// Also hidden (flag 64). The returned Tool comes back as a COM interface pointer wrapped
        /// for managed use.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(42)]
        public virtual extern Tool CreateTool();

        /// <summary>
        /// Takes the Tool object itself rather than an index, unlike Remove.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(72)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        public virtual extern void DeleteTool([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] Tool pTool);

        /// <summary>
        /// The destination is another Tools interface, so any object implementing it can receive
        /// the copy.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [global::System.Runtime.InteropServices.DispIdAttribute(46)]
        public virtual extern void CopyTo([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] Tools pTools);
        
        /// <summary>
        /// Not hidden, unlike InsertTool, and it takes no clone flag.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(125)]
        public virtual extern void Insert([global::System.Runtime.InteropServices.InAttribute()] int Index, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
        
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler wraps the component's IEnumVARIANT in
        /// a managed IEnumerator, which is what lets foreach work through IEnumerable. The
        /// CustomMarshalers assembly named here must load at runtime.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(-4)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, C" +
            "ustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50" +
            "a3a")]
        public virtual extern global::System.Collections.IEnumerator GetEnumerator();

        /// <summary>
        /// Looks a tool up by a plain 32-bit ID instead of a VARIANT position. That keeps it
        /// separate from Item's indexing.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(138)]
        public virtual extern Tool ItemById([global::System.Runtime.InteropServices.InAttribute()] int ID);
    }
    
}

namespace ActiveBar2Library
{

    /// <summary>
    /// Values cross to COM as the integers 0, 1 and 2, so the numbers must stay as they are to
    /// match the component.
    /// </summary>
    [global::System.Runtime.InteropServices.GuidAttribute("89541541-2D31-11D2-A166-0060081C43D9")]
    public enum TrackingStyles {
        
        ddTSNone = 0,
        
        ddTSBevel = 1,
        
        ddTSColor = 2,
    }
}
