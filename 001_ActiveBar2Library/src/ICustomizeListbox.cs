/*
 * Drives a COM customize list. Add takes a BSTR name and a BandTypes value, Rename takes a BSTR,
 * and Delete and Reset take no arguments. Font follows the get_/let_/set_ pattern on a stdole
 * StdFont, with let_ passing by value and set_ passing by reference, all under DispId -512.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;

    [Guid("89541525-2D31-11D2-A166-0060081C43D9"), ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface ICustomizeListbox
    {
        /// <summary>
        /// strName and btType have no In attribute, but by-value parameters are marshaled as input
        /// by default.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xbc)]
        void Add([MarshalAs(UnmanagedType.BStr)] string strName, BandTypes btType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xbd)]
        void Delete();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(190)]
        void Rename([MarshalAs(UnmanagedType.BStr)] string strNew);
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall)]
        void Reset();
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        StdFont get_Font();
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void let_Font([In, MarshalAs(UnmanagedType.Interface)] StdFont retval);
        /// <summary>
        /// The set_ form passes the StdFont by reference, the COM reference-assignment form of
        /// Font.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_Font([In, MarshalAs(UnmanagedType.Interface)] ref StdFont retval);
    }
}
