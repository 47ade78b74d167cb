/*
 * Wraps the COM band collection: the native object handles Item, Add, Remove, RemoveAll and
 * InsertBand. GetEnumerator is converted from the COM enumerator so foreach works. Item carries
 * DispId 0, which together with DefaultMember("Item") makes it the default member for late-bound
 * indexing. Item and Remove take the index as a VARIANT by reference, and Count returns a short.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Reflection;

    [Guid("89541521-2D31-11D2-A166-0060081C43D9"), DefaultMember("Item"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden), ComImport]
    public interface IBands : IEnumerable
    {
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall)]
        Band Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        short Count();
        /// <summary>
        /// Add takes the new band's name as a BSTR and returns the created Band interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        Band Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x44)]
        void RemoveAll();
        /// <summary>
        /// Takes a plain int position, unlike Item and Remove, together with the Band to place
        /// there.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(70), TypeLibFunc((short) 0x40)]
        void InsertBand([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Band pBand);
        /// <summary>
        /// The custom marshaler wraps the COM enumerator returned under DispId -4 as an
        /// IEnumerator.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc((short) 0x40), DispId(-4), MethodImpl(MethodImplOptions.InternalCall)]
        IEnumerator GetEnumerator();
    }
}
