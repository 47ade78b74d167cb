/*
 * Manages a COM list of strings. AddItem and InsertItem pass names as BSTRs, the latter with an
 * int position. Item reads an entry back by a VARIANT index, and Remove and Clear drop entries.
 * Count returns a short.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [Guid("89541523-2D31-11D2-A166-0060081C43D9"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual), ComImport]
    public interface IComboList
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// The entry comes back as a BSTR converted to a managed string. The index is a VARIANT by
        /// reference.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
        string Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(-554), MethodImpl(MethodImplOptions.InternalCall)]
        void Clear();
        [DispId(0x75), MethodImpl(MethodImplOptions.InternalCall)]
        short Count();
        [DispId(0x79), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertItem([In] int Index, [In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// The target ComboList is passed by reference in both directions, so the callee may
        /// replace the caller's reference.
        /// </summary>
        [DispId(0x2e), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void CopyTo([In, Out, MarshalAs(UnmanagedType.Interface)] ref ComboList pComboList);
    }
}
