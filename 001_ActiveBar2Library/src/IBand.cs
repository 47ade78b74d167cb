/*
 * Binds to an existing COM band object, so each call runs through interop rather than a managed
 * body. Each property is split into get_, let_ and set_ methods that share one DispId: let_ passes
 * the value itself and set_ passes it by reference. The DSG methods exchange device-context
 * handles and integer positions. DSGSetDropLoc takes dropIndex and direction parameters named like
 * the outputs of DSGCalcDropIndex. Because the interface is dual, early-bound calls go by vtable
 * slot in declaration order, so members must keep their order.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;

    /// <summary>
    /// The Guid must match the native interface identity. ComImport means the runtime supplies the
    /// calls, and FHidden keeps the interface out of type browsers.
    /// </summary>
    [Guid("89541520-2D31-11D2-A166-0060081C43D9"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden), ComImport]
    public interface IBand
    {
        /// <summary>
        /// ActiveTool reader. Its two writers below share DispId 0x11 and differ only in how the
        /// Tool is passed.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        Tool get_ActiveTool();
        /// <summary>
        /// The set_ form passes the Tool by reference, which is the COM reference-assignment form
        /// of the property.
        /// </summary>
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_ActiveTool([In, MarshalAs(UnmanagedType.Interface)] ref Tool retval);
        /// <summary>
        /// The let_ form passes the Tool by value.
        /// </summary>
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void let_ActiveTool([In, MarshalAs(UnmanagedType.Interface)] Tool retval);
        /// <summary>
        /// Returns the copy as a Band interface, while CopyTo takes the destination Band as input
        /// only.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40)]
        Band Clone();
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40), DispId(0x34)]
        void CopyTo([In, MarshalAs(UnmanagedType.Interface)] Band pBand);
        /// <summary>
        /// dx, dy and bandType go in, and w and h come back as out parameters, so callers need not
        /// initialize them.
        /// </summary>
        [DispId(0x35), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40)]
        void DSGGetSize([In] int dx, [In] int dy, [In] int bandType, out int w, out int h);
        /// <summary>
        /// hdc is an OLE_HANDLE carried as a 32-bit int, and the other four values are plain
        /// integer coordinates and sizes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40), DispId(0x36)]
        void DSGDraw([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h);
        /// <summary>
        /// Both results are out parameters, filled from the x and y position passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41), TypeLibFunc((short) 0x40)]
        void DSGCalcDropIndex([In] int x, [In] int y, out int dropIndex, out int direction);
        [DispId(0x3f), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40)]
        void DSGInsertTool([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Tool pTool);
        [TypeLibFunc((short) 0x40), DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void DSGCalcHit([In] int x, [In] int y, out int Index);
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40), DispId(0x40)]
        void DSGDrawSelection([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int Width, [In] int Index);
        /// <summary>
        /// Each argument is Optional and marshaled as a VARIANT, so callers may omit any of them.
        /// PopupMenuEx below takes plain ints instead and returns a bool.
        /// </summary>
        [DispId(0x4a), MethodImpl(MethodImplOptions.InternalCall)]
        void PopupMenu([In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags, [In, Optional, MarshalAs(UnmanagedType.Struct)] object x, [In, Optional, MarshalAs(UnmanagedType.Struct)] object y);
        [DispId(0x61), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void DSGSetDropLoc([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] int dropIndex, [In] int direction);
        /// <summary>
        /// Uses the same negative DispId as ICustomHost.Refresh.
        /// </summary>
        [DispId(-550), MethodImpl(MethodImplOptions.InternalCall)]
        void Refresh();
        /// <summary>
        /// Returns a single out int named pHit, where DSGCalcHit returns an Index.
        /// </summary>
        [DispId(0x71), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x40)]
        void DSGCalcHitEx([In] int x, [In] int y, out int pHit);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x9c)]
        bool PopupMenuEx([In] int Flags, [In] int x, [In] int y, [In] int Left, [In] int Top, [In] int right, [In] int bottom);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11c), TypeLibFunc((short) 0x40)]
        bool IsChild();
        /// <summary>
        /// The picture accessors share DispId -523 and follow the get_/let_/set_ pattern with a
        /// stdole StdPicture.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(-523), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        StdPicture get_picture();
        [DispId(-523), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void let_picture([In, MarshalAs(UnmanagedType.Interface)] StdPicture retval);
        [DispId(-523), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_picture([In, MarshalAs(UnmanagedType.Interface)] ref StdPicture retval);
        /// <summary>
        /// pStream is marshaled as IUnknown, so the managed side passes it as a plain object.
        /// </summary>
        [DispId(0xdd), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void DragDropExchange([In, MarshalAs(UnmanagedType.IUnknown)] object pStream, [In] bool vbSave);
        /// <summary>
        /// The tool goes across as a VARIANT by reference, so the caller must hold it in an object
        /// variable. The result is a short.
        /// </summary>
        [DispId(0x14d), MethodImpl(MethodImplOptions.InternalCall)]
        short GetToolIndex([In, MarshalAs(UnmanagedType.Struct)] ref object Tool);
        // Added: name, caption and tools of the band (missing from the shipped source; dispatch ids not known here).
        string Name { [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// Caption is the only one of these three with a setter, and it takes a BSTR. Like Name and
        /// Tools it has no DispId, so early-bound calls rely on its position after GetToolIndex.
        /// </summary>
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// Read-only, and returns the Tools collection as a COM interface.
        /// </summary>
        Tools Tools { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
