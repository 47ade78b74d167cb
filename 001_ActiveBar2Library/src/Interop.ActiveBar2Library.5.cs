/*
 * Declares managed views of a COM toolbar library's types, so .NET code can call the COM objects
 * through the runtime's interop layer. Interfaces and classes here carry no bodies: every member
 * is an extern runtime call that the runtime forwards to the COM object by its dispatch ID. The
 * marshalling attributes set how arguments cross the boundary (BSTR strings, VARIANT-typed
 * objects, interface pointers). Enums carry fixed numeric values that the COM side reads, so their
 * declaration order does not matter but each number does.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Collection interface over Tool objects. DefaultMember("Item") together with DispId(0) on
    /// Item makes Item the default member, so late-bound callers can index the collection directly.
    /// It inherits IEnumerable so the collection can be walked with foreach.
    /// </summary>
    [ComImport, TypeLibType((short) 4176), DefaultMember("Item"), Guid("8954152F-2D31-11D2-A166-0060081C43D9")]
    public interface ITools : IEnumerable
    {
        /// <summary>
        /// Index is passed by reference as a VARIANT, so the same call can take whatever value
        /// types the COM side accepts as a key; the caller must box it into a local object variable
        /// because of the ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tool Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// Returns a 16-bit short, so a count above 32767 cannot be represented through this call.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short Count();
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tool Add([In] int toolid, [MarshalAs(UnmanagedType.BStr), In] string Name);
        /// <summary>
        /// Like Item, the key travels as a by-reference VARIANT, so the caller needs an object
        /// variable rather than a literal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x44)]
        void RemoveAll();
        /// <summary>
        /// Takes a position, a Tool and a boolean clone flag; the flag is forwarded unchanged to
        /// the COM object, which decides what cloning means.
        /// </summary>
        [TypeLibFunc(0x40), DispId(0x45), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InsertTool([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Tool pTool, [In] bool fClone);
        [DispId(0x2a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tool CreateTool();
        [TypeLibFunc(0x40), DispId(0x48), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeleteTool([In, MarshalAs(UnmanagedType.Interface)] Tool pTool);
        [DispId(0x2e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        void CopyTo([In, MarshalAs(UnmanagedType.Interface)] Tools pTools);
        [DispId(0x7d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Insert([In] int Index, [In, MarshalAs(UnmanagedType.Interface)] Tool Tool);
        /// <summary>
        /// DispId -4 is the COM enumerator ID. The custom marshaller turns the COM enumerator into
        /// an IEnumerator, and the new modifier hides IEnumerable.GetEnumerator, so foreach over an
        /// ITools goes through this call.
        /// </summary>
        [TypeLibFunc(0x40), DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Looks a tool up by an int ID, unlike Item, which takes a VARIANT index.
        /// </summary>
        [TypeLibFunc(0x40), DispId(0x8a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tool ItemById([In] int ID);
    }

    /// <summary>
    /// Shares the values 0 to 3 with ImageTypes but gives them other meanings, so a number from one
    /// enum must not be cast into the other.
    /// </summary>
    [Guid("8954154E-2D31-11D2-A166-0060081C43D9")]
    public enum ImageStyles
    {
        ddISDisabled = 3,
        ddISGray = 1,
        ddISMask = 2,
        ddISNormal = 0
    }

    /// <summary>
    /// Selects which image slot GetPicture, SetPicture, SetPictureMask and the MaskBitmap accessors
    /// on ToolClass act on.
    /// </summary>
    [Guid("07ADAEA0-2FED-11D3-B5E6-0060081C43D9")]
    public enum ImageTypes
    {
        ddITDisabled = 3,
        ddITHover = 2,
        ddITNormal = 0,
        ddITPressed = 1
    }

    [Guid("E1102892-75C9-4A33-9ABC-D14902E57424")]
    public enum LabelBevelStyles
    {
        ddLBFlat = 0,
        ddLBInset = 2,
        ddLBRaised = 1
    }

    [Guid("8954154D-2D31-11D2-A166-0060081C43D9")]
    public enum LabelStyles
    {
        ddLSCapitalLock = 2,
        ddLSDate = 5,
        ddLSInsert = 1,
        ddLSNormal = 0,
        ddLSNumberLock = 3,
        ddLSScrollLock = 4,
        ddLSTime = 6
    }

    /// <summary>
    /// Its fifty members use the values 0 through 49, each exactly once. The literals mix hex and
    /// decimal (for example 0x31 is 49 and 40 is 0x28), so check the numeric value before adding or
    /// renumbering an entry.
    /// </summary>
    [Guid("61F3F770-83D4-11D2-A1F8-0060081C43D9")]
    public enum LocalizationTypes
    {
        ddLTAddOrRemoveButton = 0x31,
        ddLTAlt = 0x2a,
        ddLTAssignButton = 0x1d,
        ddLTCancelButton = 0x18,
        ddLTCategoriesLabel = 0x19,
        ddLTCloseButton = 0x16,
        ddLTCloseWindowButton = 0x30,
        ddLTCommandDesc = 40,
        ddLTCommandLabel = 0x1a,
        ddLTCommandTab = 11,
        ddLTControl = 0x2b,
        ddLTCurrentKeysLabel = 0x1c,
        ddLTCustomCaption = 0,
        ddLTDeleteButton = 7,
        ddLTDeleteToolbarCaption = 8,
        ddLTDeleteToolString = 9,
        ddLTDescription = 0x20,
        ddLTKeyboardButton = 0x15,
        ddLTKeyboardCaption = 0x22,
        ddLTLargeIcons = 13,
        ddLTMANone = 0x11,
        ddLTMARandom = 0x12,
        ddLTMASlide = 0x13,
        ddLTMAUnfold = 0x14,
        ddLTMenuAnimationLabel = 0x10,
        ddLTMenuCustomize = 0x21,
        ddLTMenuShowMRUFirst = 0x23,
        ddLTMinimizeButton = 0x2e,
        ddLTModifySelection = 0x2d,
        ddLTMoreButton = 0x29,
        ddLTNewButton = 2,
        ddLTNewToolbarCaption = 3,
        ddLTOkButton = 0x17,
        ddLTOptionsTab = 12,
        ddLTOther = 0x26,
        ddLTPersonalizedMenu = 0x27,
        ddLTPressNewShortcutLabel = 0x1b,
        ddLTRemoveButton = 0x1e,
        ddLTRenameButton = 5,
        ddLTRenameCaption = 6,
        ddLTResetAllButton = 0x1f,
        ddLTResetButton = 10,
        ddLTResetUsageData = 0x25,
        ddLTRestoreButton = 0x2f,
        ddLTScreenTips = 14,
        ddLTShift = 0x2c,
        ddLTShortcutKeys = 15,
        ddLTShowFullMenuAfterDelay = 0x24,
        ddLTToolbarName = 4,
        ddLTToolbarTab = 1
    }

    [Guid("89541547-2D31-11D2-A166-0060081C43D9")]
    public enum MenuFontStyles
    {
        ddMSCustom = 1,
        ddMSSystem = 0
    }

    /// <summary>
    /// The animation values do not follow the listed order: Unfold is 0 and Slide is 1, so passing
    /// the wrong member changes behaviour without any error.
    /// </summary>
    [Guid("8954154B-2D31-11D2-A166-0060081C43D9")]
    public enum MenuStyles
    {
        ddMSAnimateNone = 2,
        ddMSAnimateRandom = 3,
        ddMSAnimateSlide = 1,
        ddMSAnimateUnfold = 0
    }

    [Guid("B8068060-34A9-11D3-B5EC-0060081C43D9")]
    public enum MenuVisibilityStyles
    {
        ddMVAlwaysVisible = 0,
        ddMVVisibleIfRecentlyUsed = 1
    }

    [Guid("8AB8EFF0-3891-11D3-B5F1-0060081C43D9")]
    public enum PersonalizedMenuTypes
    {
        ddPMDisabled = 0,
        ddPMDisplayOnClick = 2,
        ddPMDisplayOnHover = 1
    }

    [Guid("89541548-2D31-11D2-A166-0060081C43D9")]
    public enum PictureBackgroundStyles
    {
        ddPBSCentered = 0,
        ddPBSStretched = 1,
        ddPBSTiled = 2
    }

    [Guid("06FB5E80-49CF-11D3-B61B-0060081C43D9")]
    public enum PopupBannerBackgroundStyles
    {
        ddPBBSGradient = 1,
        ddPBBSNormal = 0
    }

    /// <summary>
    /// The values 1, 2 and 4 are distinct bits, so they can be combined numerically. The enum has
    /// no Flags attribute, though, so ToString on a combined value prints a number rather than
    /// member names.
    /// </summary>
    [Guid("16E16B2A-4F99-43A3-91FF-ADF9FBBBA101")]
    public enum PopupMenuFlagTypes
    {
        ddPopupMenuCenterAlign = 2,
        ddPopupMenuLeftAlign = 1,
        ddPopupMenuRightAlign = 4
    }

    /// <summary>
    /// The values 1, 2, 4 and 8 are distinct bits, so they can be combined numerically like
    /// PopupMenuFlagTypes. The enum likewise has no Flags attribute.
    /// </summary>
    [Guid("337BFAD0-8312-11D2-A1F7-0060081C43D9")]
    public enum SaveOptionTypes
    {
        ddSOByteArray = 2,
        ddSOFile = 1,
        ddSOResource = 4,
        ddSOStream = 8
    }

    /// <summary>
    /// COM-imported class implementing both IShortCut and ShortCut. DefaultMember names Value,
    /// which is not declared in this class body, so the default member comes from the interfaces.
    /// </summary>
    [ComImport, TypeLibType((short) 2), ClassInterface((short) 0), Guid("4FA6E110-359F-11D3-B5EE-0060081C43D9"), DefaultMember("Value")]
    public class ShortCutClass : IShortCut, ShortCut
    {
        /// <summary>
        /// DispId -554 is the stock dispatch ID for clear; ToolClass.CBClear uses the same ID on
        /// its own interface.
        /// </summary>
        [DispId(-554), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40), DispId(0x2d)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ShortCut Clone();
        /// <summary>
        /// Reads the key code stored at a 16-bit slot index; the valid range of nIndex is defined
        /// by the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x13d), TypeLibFunc(0x40)]
        public virtual extern int GetKeyCode([In] short nIndex);
        [DispId(0x13f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void IsEqual([In, MarshalAs(UnmanagedType.Interface)] ShortCut aShortCut);
        /// <summary>
        /// Stores a key code, a keyboard code and a shift flag together at slot nIndex, the same
        /// index that GetKeyCode reads back.
        /// </summary>
        [TypeLibFunc(0x40), DispId(0x13b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Set([In] short nIndex, [In] int nKeyCode, [In] int nKeyboardCode, [In] bool bShift);
        [TypeLibFunc(0x40), DispId(0x13c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetControlCode([In] int nControlCode);
    }

    [Guid("8954154A-2D31-11D2-A166-0060081C43D9")]
    public enum SoundTypes
    {
        ddSTFile = 0,
        ddSTSystem = 1
    }

    /// <summary>
    /// Each value equals row times three plus column, where top, center and bottom are rows 0, 1
    /// and 2 and left, center and right are columns 0, 1 and 2. For example, ddACenterBottom is 2 *
    /// 3 + 1 = 7.
    /// </summary>
    [Guid("A5A2D823-59D0-11D0-9C48-00A0C90F29FC")]
    public enum ToolAlignmentTypes
    {
        ddACenterBottom = 7,
        ddACenterCenter = 4,
        ddACenterTop = 1,
        ddALeftBottom = 6,
        ddALeftCenter = 3,
        ddALeftTop = 0,
        ddARightBottom = 8,
        ddARightCenter = 5,
        ddARightTop = 2
    }

    /// <summary>
    /// ddTASSpringBoth is 3, which is ddTASSpringWidth (1) combined bitwise with ddTASSpringHeight
    /// (2).
    /// </summary>
    [Guid("3A2FA96C-AFA9-4B90-9874-46758DBD5253")]
    public enum ToolAutoSizeTypes
    {
        ddTASNone = 0,
        ddTASSpringBoth = 3,
        ddTASSpringHeight = 2,
        ddTASSpringWidth = 1
    }

    [ComImport, ClassInterface((short) 0), TypeLibType((short) 2), Guid("89541532-2D31-11D2-A166-0060081C43D9")]
    public partial class ToolClass : ITool, Tool
    {
        /// <summary>
        /// ToolClass is declared partial, so it can span more than one file. The Custom property
        /// has three accessors sharing DispId 0x22: get, let taking the value directly, and set
        /// taking it by reference. All three marshal the value as IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x22)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object get_Custom();
        /// <summary>
        /// Index is an optional VARIANT, while _CBAddItem takes the same item with an int index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x16b)]
        public virtual extern void CBAddItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Uses the same stock clear dispatch ID as ShortCutClass.Clear, and CBRemoveItem uses the
        /// stock remove-item ID.
        /// </summary>
        [DispId(-554), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CBClear();
        [DispId(-555), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CBRemoveItem([In] int Index);
        /// <summary>
        /// DispId -553 is the stock add-item dispatch ID. The public CBAddItem uses its own ID
        /// 0x16b, so the two are separate entry points on the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-553), TypeLibFunc(0x40)]
        public virtual extern void _CBAddItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [In, Optional] int Index);
        [TypeLibFunc(0x40), DispId(0x2d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Tool Clone();
        /// <summary>
        /// pDest is passed in and out by reference, so the COM object may replace the caller's Tool
        /// variable as well as fill it.
        /// </summary>
        [DispId(0x2e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void CopyTo([In, Out, MarshalAs(UnmanagedType.Interface)] ref Tool pDest);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xdd), TypeLibFunc(0x40)]
        public virtual extern void DragDropExchange([In, MarshalAs(UnmanagedType.IUnknown)] object pStream, bool vSave);
        /// <summary>
        /// The device context handle crosses as a 32-bit int marked OLE_HANDLE, so the caller must
        /// narrow a native handle to int. The position and size are passed as given.
        /// </summary>
        [DispId(0x2c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void DrawPict([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] bool Enabled);
        [DispId(0x30), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void ExtDraw([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] short bandType, [In] bool fSel);
        [TypeLibFunc(0x40), DispId(60), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetMaskColor([ComAliasName("stdole.OLE_COLOR")] out uint mcolor);
        /// <summary>
        /// Returns both dimensions through out parameters for the given band type rather than as a
        /// return value.
        /// </summary>
        [DispId(0x2f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        public virtual extern void GetSize([In] short bandType, out int cx, out int cy);
        [DispId(0x3a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture GetPicture([In] ImageTypes Index);
        [DispId(0xe5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_List([In] int Index);
        /// <summary>
        /// Returns the mask as a 32-bit OLE_HANDLE int per image slot; set_MaskBitmap below writes
        /// the same slot under the same DispId 0xc6.
        /// </summary>
        [SpecialName, DispId(0xc6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        [return: ComAliasName("stdole.OLE_HANDLE")]
        public virtual extern int get_MaskBitmap([In] ImageTypes Index);
        /// <summary>
        /// let_Custom passes the object by value, while set_Custom passes it by reference. They
        /// correspond to the COM property-put and property-put-by-reference forms of the same
        /// property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x22)]
        public virtual extern void let_Custom([In, MarshalAs(UnmanagedType.IDispatch)] object retval);
        [SpecialName, DispId(0x22), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_Custom([In, MarshalAs(UnmanagedType.IDispatch)] ref object retval);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x8b)]
        public virtual extern void SetFocus();
        /// <summary>
        /// color is an optional VARIANT, so the picture can be set with or without a colour
        /// argument.
        /// </summary>
        [DispId(0x38), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetPicture([In] ImageTypes Index, [In, MarshalAs(UnmanagedType.Interface)] stdole.StdPicture picture, [MarshalAs(UnmanagedType.Struct), Optional, In] object color);
        [DispId(0x39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetPictureMask([In] ImageTypes Index, [In, MarshalAs(UnmanagedType.Interface)] stdole.StdPicture mask);
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0xc6)]
        public virtual extern void set_MaskBitmap([In] ImageTypes Index, [In, ComAliasName("stdole.OLE_HANDLE")] int hBitmap);
        /// <summary>
        /// CBItemData is an indexed property: the get and set accessors share DispId 0x103 and both
        /// address the entry by the same int Index. List follows the same pattern under DispId
        /// 0xe5.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x103)]
        public virtual extern int get_CBItemData([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x103)]
        public virtual extern void set_CBItemData([In] int Index, [In] int Data);
        [SpecialName, DispId(0xe5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_List([In] int Index, [In, MarshalAs(UnmanagedType.BStr)] string Item);
    }

    [Guid("2A424181-6F3D-11D2-A1D3-0060081C43D9")]
    public enum ToolStyles
    {
        ddSCheckedIconText = 4,
        ddSIcon = 2,
        ddSIconText = 3,
        ddSStandard = 0,
        ddSText = 1
    }

    /// <summary>
    /// Values 0 to 8 are each used once, but the listed order differs from the numbers; for example
    /// ddTTControl is 6 and ddTTEdit is 3.
    /// </summary>
    [Guid("89541544-2D31-11D2-A166-0060081C43D9")]
    public enum ToolTypes
    {
        ddTTButton = 0,
        ddTTButtonDropDown = 1,
        ddTTCombobox = 2,
        ddTTControl = 6,
        ddTTEdit = 3,
        ddTTForm = 7,
        ddTTLabel = 4,
        ddTTSeparator = 5,
        ddTTWindowList = 8
    }
}
