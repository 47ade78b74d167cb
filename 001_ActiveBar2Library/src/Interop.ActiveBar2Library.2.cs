/*
 * Declares .NET views of a COM toolbar-and-menu component's classes, enums and structs, so managed
 * code can create bands, band collections, combo lists and a customization list box and call into
 * them. Each class is marked ComImport and has no body of its own. Every extern method is routed
 * by the runtime to the COM object named by the class Guid, and each method's DispId fixes which
 * COM member it reaches. BandsClass and ChildBandsClass hand out Band objects and expose a COM
 * enumerator as IEnumerable, so foreach works over them. The enums carry the integer values that
 * the COM side receives for flags, band types, styles and docking areas.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType((short) 2), Guid("89541531-2D31-11D2-A166-0060081C43D9"), ClassInterface((short) 0), ComImport]
    public partial class BandClass : IBand, Band
    {
        /// <summary>
        /// get_, set_ and let_ share DispId 17, so together they form one COM property. get reads
        /// the active Tool, set assigns it by reference (property putref) and let assigns it by
        /// value (property put).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17), SpecialName][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Tool get_ActiveTool();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17), SpecialName]
        public virtual extern void set_ActiveTool([In, MarshalAs(UnmanagedType.Interface)] ref Tool retval);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17), SpecialName]
        public virtual extern void let_ActiveTool([In, MarshalAs(UnmanagedType.Interface)] Tool retval);
        /// <summary>
        /// TypeLibFunc(0x40) marks a member as hidden in the type library, as on every DSG-prefixed
        /// member here. Such members stay callable but do not show in object browsers. Clone hands
        /// back a new Band.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x33), TypeLibFunc(0x40)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Band Clone();
        /// <summary>
        /// Unlike Clone, CopyTo writes into a Band that the caller already holds and passes in as
        /// pBand.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x34), TypeLibFunc(0x40)]
        public virtual extern void CopyTo([In, MarshalAs(UnmanagedType.Interface)] Band pBand);
        /// <summary>
        /// Width and height come back only through the out parameters w and h, so read them after
        /// the call returns. dx, dy and bandType are inputs only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40), DispId(0x35)]
        public virtual extern void DSGGetSize([In] int dx, [In] int dy, [In] int bandType, out int w, out int h);
        /// <summary>
        /// hdc crosses as an int typed as stdole.OLE_HANDLE, and the drawing targets the rectangle
        /// given by x, y, w and h.
        /// </summary>
        [TypeLibFunc(0x40), DispId(0x36), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DSGDraw([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h);
        /// <summary>
        /// Both results come back through out parameters. DSGSetDropLoc takes the same dropIndex
        /// and direction pair as inputs, so the two values can be passed straight on to it.
        /// </summary>
        [DispId(0x41), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void DSGCalcDropIndex([In] int x, [In] int y, out int dropIndex, out int direction);
        [TypeLibFunc(0x40), DispId(0x3f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DSGInsertTool([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Tool pTool);
        /// <summary>
        /// Returns the hit index through an out parameter. DSGCalcHitEx below uses a different
        /// DispId and reports through pHit instead.
        /// </summary>
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x3d)]
        public virtual extern void DSGCalcHit([In] int x, [In] int y, out int Index);
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x40)]
        public virtual extern void DSGDrawSelection([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int Width, [In] int Index);
        /// <summary>
        /// Each parameter is marshaled as a VARIANT and marked Optional, so callers may leave any
        /// of them out. PopupMenuEx takes fixed ints instead and returns a bool.
        /// </summary>
        [DispId(0x4a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void PopupMenu([In, MarshalAs(UnmanagedType.Struct), Optional] object Flags, [In, MarshalAs(UnmanagedType.Struct), Optional] object x, [Optional, In, MarshalAs(UnmanagedType.Struct)] object y);
        [DispId(0x61), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DSGSetDropLoc([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] int dropIndex, [In] int direction);
        /// <summary>
        /// DispId -550 is the standard OLE dispatch id for Refresh.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-550)]
        public virtual extern void Refresh();
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x71)]
        public virtual extern void DSGCalcHitEx([In] int x, [In] int y, out int pHit);
        [DispId(0x9c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool PopupMenuEx([In] int Flags, [In] int x, [In] int y, [In] int Left, [In] int Top, [In] int right, [In] int bottom);
        [TypeLibFunc(0x40), DispId(0x11c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool IsChild();
        /// <summary>
        /// DispId -523 is the standard picture property id. As with ActiveTool, get reads the
        /// picture, let assigns it by value and set assigns it by reference.
        /// </summary>
        [DispId(-523), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture get_picture();
        [DispId(-523), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void let_picture([In, MarshalAs(UnmanagedType.Interface)] stdole.StdPicture retval);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-523), SpecialName]
        public virtual extern void set_picture([In, MarshalAs(UnmanagedType.Interface)] ref stdole.StdPicture retval);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40), DispId(0xdd)]
        public virtual extern void DragDropExchange([In, MarshalAs(UnmanagedType.IUnknown)] object pStream, [In] bool vbSave);
        /// <summary>
        /// Tool is marshaled as a VARIANT passed by ref, so the caller must put the value in an
        /// object variable first. The result is a 16-bit short.
        /// </summary>
        [DispId(0x14d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetToolIndex([In, MarshalAs(UnmanagedType.Struct)] ref object Tool);
    }

    /// <summary>
    /// Every member is a distinct bit, so values combine with |. For example, ddBFDockTop |
    /// ddBFDockLeft | ddBFFloat = 1 + 4 + 0x10 = 0x15, and a single bit is tested with (flags &amp;
    /// BandFlags.ddBFFloat) != 0. The enum has no [Flags] attribute, so ToString on a combined
    /// value such as 0x15 prints "21" rather than member names.
    /// </summary>
    [Guid("8954153F-2D31-11D2-A166-0060081C43D9")]
    public enum BandFlags
    {
        ddBFDetach = 0x80,
        ddBFHide = 0x40,
        ddBFCustomize = 0x20,
        ddBFFloat = 0x10,
        /// <summary>
        /// The four docking bits (1, 2, 4, 8) fill the low four bits, and the behavior bits start
        /// at 0x10.
        /// </summary>
        ddBFDockLeft = 4,
        ddBFDockRight = 8,
        ddBFDockTop = 1,
        ddBFDockBottom = 2,
        ddBFFixed = 0x100,
        ddBFStretch = 0x200,
        ddBFPopupFlipUp = 0x400,
        ddBFSizer = 0x800,
        ddBFClose = 0x1000,
        ddBFFlat = 0x2000,
        ddBFExpand = 0x4000
    }

    /// <summary>
    /// The explicit values do not follow declaration order, so ddBTChildMenuBar is 4 even though it
    /// is listed second. The COM side receives these numbers.
    /// </summary>
    [Guid("89541542-2D31-11D2-A166-0060081C43D9")]
    public enum BandTypes
    {
        ddBTMenuBar = 1,
        ddBTChildMenuBar = 4,
        ddBTPopup = 2,
        ddBTStatusBar = 3,
        ddBTNormal = 0
    }

    /// <summary>
    /// DefaultMember("Item") makes Item the default member for late-bound callers. Count returns a
    /// 16-bit short.
    /// </summary>
    [Guid("89541530-2D31-11D2-A166-0060081C43D9"), ClassInterface((short) 0), TypeLibType((short) 2), DefaultMember("Item"), ComImport]
    public class BandsClass : IBands, Bands, IEnumerable
    {
        /// <summary>
        /// Index crosses as a VARIANT by ref, so the caller must put the index in an object
        /// variable and pass it with ref.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Band Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short Count();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Band Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RemoveAll();
        /// <summary>
        /// Unlike Item and Remove, InsertBand takes a plain int position together with the Band to
        /// insert.
        /// </summary>
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(70)]
        public virtual extern void InsertBand([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Band pBand);
        /// <summary>
        /// DispId -4 is the standard new-enum id. The custom marshaler wraps the returned COM
        /// IEnumVARIANT as an IEnumerator. That is why foreach works over this class, but each
        /// element arrives typed as object and must be cast to Band.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalCookie="", MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Left is 0, Center is 1 and Right is 2, whatever the order in which they are listed.
    /// </summary>
    [Guid("36DE4900-0FAB-11D3-B9A8-0060081C43D9")]
    public enum CaptionAlignmentTypes
    {
        ddCACenter = 1,
        ddCALeft = 0,
        ddCARight = 2
    }

    /// <summary>
    /// A counted array: pElems points to cElems 32-bit values in unmanaged memory.
    /// ComConversionLoss records that the element type of the pointer was not kept, so read the
    /// values with Marshal.Copy into an int[] of length cElems. With Pack=4, pElems sits at offset
    /// 4, which makes the struct 8 bytes in a 32-bit process and 12 bytes in a 64-bit one.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=4), ComConversionLoss]
    public struct CADWORD
    {
        public uint cElems;
        [ComConversionLoss]
        public IntPtr pElems;
    }

    /// <summary>
    /// Same layout as CADWORD, but here pElems points to cElems wide-string pointers. Read each
    /// pointer with Marshal.ReadIntPtr at offset i * IntPtr.Size, then convert it with
    /// Marshal.PtrToStringUni.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=4), ComConversionLoss]
    public struct CALPOLESTR
    {
        public uint cElems;
        [ComConversionLoss]
        public IntPtr pElems;
    }

    /// <summary>
    /// The explicit values run from 0 to 5, with ddCPStandard as 0.
    /// </summary>
    [Guid("89541543-2D31-11D2-A166-0060081C43D9")]
    public enum CaptionPositionTypes
    {
        ddCPStandard = 0,
        ddCPLeft = 1,
        ddCPRight = 2,
        ddCPAbove = 3,
        ddCPBelow = 4,
        ddCPCenter = 5
    }

    /// <summary>
    /// The values are implicit (0, 1, 2, in listed order), so reordering these members would change
    /// the numbers sent to the COM object. The same holds for every enum below that has no explicit
    /// values.
    /// </summary>
    [Guid("9AE3EBB4-CDCD-11D2-A28C-0060081C43D9")]
    public enum ChildBandBackgroundStyles
    {
        ddBSNormal,
        ddBSGradient,
        ddBSPicture
    }

    /// <summary>
    /// Offers the same collection members as BandsClass, including the VARIANT Index, default Item
    /// and enumerator. It adds a background picture and a current child band, and has no
    /// InsertBand.
    /// </summary>
    [Guid("28C83C91-DFAF-11D2-A2B2-0060081C43D9"), TypeLibType((short) 2), ClassInterface((short) 0), ComImport, DefaultMember("Item")]
    public class ChildBandsClass : IChildBands, ChildBands, IEnumerable
    {
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Band Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short Count();
        [return: MarshalAs(UnmanagedType.Interface)][DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Band Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(-4), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalCookie="", MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        [return: MarshalAs(UnmanagedType.Interface)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xab), SpecialName]
        public virtual extern stdole.StdPicture get_PictureBackground();
        [DispId(0xab), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void let_PictureBackground([In, MarshalAs(UnmanagedType.Interface)] stdole.StdPicture retval);
        [SpecialName, DispId(0xab), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_PictureBackground([In, MarshalAs(UnmanagedType.Interface)] ref stdole.StdPicture retval);
        /// <summary>
        /// CurrentChildBand follows the same get/set/let pattern under DispId 0x11a: set passes the
        /// Band by reference, let passes it by value.
        /// </summary>
        [SpecialName, DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Band get_CurrentChildBand();
        [DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_CurrentChildBand([In, MarshalAs(UnmanagedType.Interface)] ref Band retval);
        [DispId(0x11a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void let_CurrentChildBand([In, MarshalAs(UnmanagedType.Interface)] Band retval);
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RemoveAll();
    }

    /// <summary>
    /// Listed order gives ddCBSNone the value 0 through ddCBSRightTabs the value 7.
    /// </summary>
    [Guid("28C83C93-DFAF-11D2-A2B2-0060081C43D9")]
    public enum ChildBandStyles
    {
        ddCBSNone,
        ddCBSToolbarTopTabs,
        ddCBSToolbarBottomTabs,
        ddCBSSlidingTabs,
        ddCBSTopTabs,
        ddCBSBottomTabs,
        ddCBSLeftTabs,
        ddCBSRightTabs
    }

    /// <summary>
    /// The items are strings. Item returns a BSTR converted to string, and Remove takes its Index
    /// as a VARIANT by ref.
    /// </summary>
    [Guid("89541537-2D31-11D2-A166-0060081C43D9"), TypeLibType((short) 2), ClassInterface((short) 0), ComImport]
    public class ComboListClass : IComboList, ComboList
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// DispId -554 is the standard OLE Clear dispatch id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-554)]
        public virtual extern void Clear();
        [DispId(0x75), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short Count();
        /// <summary>
        /// Unlike Remove and Item, InsertItem takes a plain int position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x79)]
        public virtual extern void InsertItem([In] int Index, [In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// pComboList is In/Out and passed by ref, so after the call the caller's variable may hold
        /// a different ComboList reference.
        /// </summary>
        [DispId(0x2e), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CopyTo([In, Out, MarshalAs(UnmanagedType.Interface)] ref ComboList pComboList);
    }

    /// <summary>
    /// Numerically, ddCBSSortedReadOnly (3) equals ddCBSReadOnly | ddCBSSorted (1 | 2), but each of
    /// the four styles is its own value here.
    /// </summary>
    [Guid("89541550-2D31-11D2-A166-0060081C43D9")]
    public enum ComboStyles
    {
        ddCBSNormal,
        ddCBSReadOnly,
        ddCBSSorted,
        ddCBSSortedReadOnly
    }

    /// <summary>
    /// By listed order, ddCBApplication is 0, ddCBUser is 1, ddCBDetached is 2 and ddCBSystem is 3.
    /// </summary>
    [Guid("900AF530-094F-11D3-B993-0060081C43D9")]
    public enum CreatedByTypes
    {
        ddCBApplication,
        ddCBUser,
        ddCBDetached,
        ddCBSystem
    }

    /// <summary>
    /// ddCTNone is 0, so a default-initialized field of this type reads as ddCTNone.
    /// </summary>
    [Guid("31636C21-5ECA-11D2-A1B4-0060081C43D9")]
    public enum CustomToolTypes
    {
        ddCTNone,
        ddCTCustomTool,
        ddCTCustomTool2
    }

    [TypeLibType((short) 34), ComImport, ClassInterface((short) 0), ComSourceInterfaces("ActiveBar2Library.ICustomizeListboxEvents\0\0"), Guid("8954153B-2D31-11D2-A166-0060081C43D9")]
    public partial class CustomizeListboxClass : ICustomizeListbox, CustomizeListbox, ICustomizeListboxEvents_Event
    {
        /// <summary>
        /// The class also implements the event interface named in ComSourceInterfaces, so managed
        /// handlers can be attached to the list box's COM events. btType crosses as its underlying
        /// int.
        /// </summary>
        [DispId(0xbc), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Add([MarshalAs(UnmanagedType.BStr)] string strName, BandTypes btType);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xbd)]
        public virtual extern void Delete();
        [DispId(190), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Rename([MarshalAs(UnmanagedType.BStr)] string strNew);
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Reset();
        /// <summary>
        /// DispId -512 is the standard font property id. get reads the font, let assigns it by
        /// value and set assigns it by reference.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)][DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern stdole.StdFont get_Font();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-512)]
        public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface)] stdole.StdFont retval);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-512), SpecialName]
        public virtual extern void set_Font([In, MarshalAs(UnmanagedType.Interface)] ref stdole.StdFont retval);
    }

    /// <summary>
    /// By listed order, ddCTBands is 0, ddCTCategories is 1 and ddCTTools is 2.
    /// </summary>
    [Guid("8954154C-2D31-11D2-A166-0060081C43D9")]
    public enum CustomizeListboxTypes
    {
        ddCTBands,
        ddCTCategories,
        ddCTTools
    }

    /// <summary>
    /// There are only two values: ddCTCustomizeStart is 0 and ddCTCustomizeStop is 1.
    /// </summary>
    [Guid("8954154F-2D31-11D2-A166-0060081C43D9")]
    public enum CustomizeTypes
    {
        ddCTCustomizeStart,
        ddCTCustomizeStop
    }

    /// <summary>
    /// The docking areas run from 0 for ddDATop to 5 for ddDAPopup, in listed order. These are
    /// separate values, not bits like the docking flags in BandFlags.
    /// </summary>
    [Guid("89541540-2D31-11D2-A166-0060081C43D9")]
    public enum DockingAreaTypes
    {
        ddDATop,
        ddDABottom,
        ddDALeft,
        ddDARight,
        ddDAFloat,
        ddDAPopup
    }

    /// <summary>
    /// The values run from 0 for dd3DNone to 4 for dd3DInsetHeavy.
    /// </summary>
    [Guid("9AE3EBB3-CDCD-11D2-A28C-0060081C43D9")]
    public enum Font3DTypes
    {
        dd3DNone,
        dd3DRaisedLight,
        dd3DRaisedHeavy,
        dd3DInsetLight,
        dd3DInsetHeavy
    }

    /// <summary>
    /// The values run from 0 for ddGSNone to 7 for ddGSCaption. Adding a member anywhere but the
    /// end would shift the values after it.
    /// </summary>
    [Guid("31636C20-5ECA-11D2-A1B4-0060081C43D9")]
    public enum GrabHandleStyles
    {
        ddGSNone,
        ddGSNormal,
        ddGSDot,
        ddGSSlash,
        ddGSStripe,
        ddGSIE,
        ddGSFlat,
        ddGSCaption
    }
}
