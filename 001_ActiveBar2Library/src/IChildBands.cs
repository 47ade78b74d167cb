/*
 * Has the same collection shape as IBands: Item at DispId 0, Count, Add, Remove, an enumerator and
 * RemoveAll. It adds a background picture and a current child band, each exposed through get_,
 * let_ and set_ methods that share one DispId. Unlike IBands it has no InsertBand and is not
 * flagged hidden. RemoveAll shares DispId 0x44 with IBands.RemoveAll.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;
    using System.Collections;
    using System.Reflection;

    [Guid("28C83C92-DFAF-11D2-A2B2-0060081C43D9"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual), DefaultMember("Item"), ComImport]
    public interface IChildBands : IEnumerable
    {
        /// <summary>
        /// Index is a VARIANT passed by reference, so a caller must hold it in an object variable
        /// before the call.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
        Band Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        short Count();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        Band Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// Converted to IEnumerator by the same custom marshaler IBands uses, so foreach over child
        /// bands works.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc((short) 0x40), DispId(-4), MethodImpl(MethodImplOptions.InternalCall)]
        IEnumerator GetEnumerator();
        /// <summary>
        /// Returns the background as a stdole StdPicture. let_ passes a new picture by value and
        /// set_ passes it by reference.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0xab), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        StdPicture get_PictureBackground();
        [DispId(0xab), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void let_PictureBackground([In, MarshalAs(UnmanagedType.Interface)] StdPicture retval);
        [DispId(0xab), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_PictureBackground([In, MarshalAs(UnmanagedType.Interface)] ref StdPicture retval);
        /// <summary>
        /// CurrentChildBand uses the same three-way accessor pattern, here on a Band under DispId
        /// 0x11a.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        Band get_CurrentChildBand();
        [DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_CurrentChildBand([In, MarshalAs(UnmanagedType.Interface)] ref Band retval);
        [DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void let_CurrentChildBand([In, MarshalAs(UnmanagedType.Interface)] Band retval);
        /// <summary>
        /// Declared last, so in this dual interface its vtable slot follows let_CurrentChildBand,
        /// and moving it would shift early-bound calls.
        /// </summary>
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveAll();
    }
}
