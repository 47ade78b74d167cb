/*
 * Declares the managed view of a COM dual interface for a bar control, so .NET code can reach its
 * fonts, picture, layout, customization, persistence, sound, localization and hit-testing members.
 * Each method is marked InternalCall with runtime code type, so there is no managed body and the
 * interop layer forwards every call to the underlying COM object. Properties appear as separate
 * get_, let_ and set_ methods sharing one DispId, matching the COM property get, put and putref
 * convention. Persistence members come in Save and Load pairs that pass their data as VARIANTs.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using stdole;

namespace ActiveBar2Library
{
    /// <summary>
    /// The Guid is the interface ID that the runtime asks the COM object for. The dual and
    /// dispatchable flags make the members reachable both through the vtable and through IDispatch.
    /// The vtable slots follow declaration order, so inserting or reordering members shifts every
    /// later slot.
    /// </summary>
    [ComImport, Guid("4932CEF2-2CAA-11D2-A165-0060081C43D9"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IActiveBar2
    {
        /// <summary>
        /// -512 is the standard OLE DispId for a Font property. The three Font accessors share it
        /// because they are the get, put and putref halves of one property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-512)]
        [return: MarshalAs(UnmanagedType.Interface)]
        StdFont get_Font();

        /// <summary>
        /// The let_ form passes the font by value as a property put.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-512)]
        void let_Font([In, MarshalAs(UnmanagedType.Interface)] StdFont retval);

        /// <summary>
        /// The set_ form passes the font by reference as a property putref, assigning the object
        /// itself rather than its value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-512)]
        void set_Font([In, MarshalAs(UnmanagedType.Interface)] ref StdFont retval);

        /// <summary>
        /// -523 is the standard OLE DispId for a Picture property, so the three picture accessors
        /// address one property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-523)]
        [return: MarshalAs(UnmanagedType.Interface)]
        StdPicture get_picture();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-523)]
        void let_picture([In, MarshalAs(UnmanagedType.Interface)] StdPicture retval);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-523)]
        void set_picture([In, MarshalAs(UnmanagedType.Interface)] ref StdPicture retval);

        /// <summary>
        /// ControlFont uses its own DispId, 142, so it is a separate property from Font despite
        /// having the same StdFont type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(142)]
        [return: MarshalAs(UnmanagedType.Interface)]
        StdFont get_ControlFont();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(142)]
        void let_ControlFont([In, MarshalAs(UnmanagedType.Interface)] StdFont retval);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(142)]
        void set_ControlFont([In, MarshalAs(UnmanagedType.Interface)] ref StdFont retval);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(38)]
        void RecalcLayout();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(90)]
        void Customize([In] CustomizeTypes nCustomize);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(91)]
        void ReleaseFocus();

        /// <summary>
        /// UnmanagedType.Struct on an object return marshals it as a VARIANT, and both names cross
        /// as BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(107)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Save([In, MarshalAs(UnmanagedType.BStr)] string BandName, [In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// vData is a VARIANT passed by reference. The In attribute keeps any change the callee
        /// makes from being copied back into the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(108)]
        void Load([In, MarshalAs(UnmanagedType.BStr)] string BandName, [In, MarshalAs(UnmanagedType.Struct)] ref object vData, [In] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// The result is returned as a VARIANT, in the same form LoadLayoutChanges accepts for
        /// vData.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(242)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object SaveLayoutChanges([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] SaveOptionTypes SerializeOptions);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(243)]
        void LoadLayoutChanges([In, MarshalAs(UnmanagedType.Struct)] ref object vData, [In] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// -552 is the standard OLE DispId for showing an About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-552)]
        void About();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(137)]
        void Refresh();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(159)]
        void OnSysColorChanged();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(293)]
        [return: MarshalAs(UnmanagedType.Interface)]
        StdFont get_ChildBandFont();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(293)]
        void let_ChildBandFont([In, MarshalAs(UnmanagedType.Interface)] StdFont retval);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(293)]
        void set_ChildBandFont([In, MarshalAs(UnmanagedType.Interface)] ref StdFont retval);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(180)]
        void PlaySound([In, MarshalAs(UnmanagedType.BStr)] string szSound, [In] SoundTypes stType);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(128)]
        void Localize([In] LocalizationTypes Index, [In, MarshalAs(UnmanagedType.BStr)] string LocaleString);

        /// <summary>
        /// The OLE_HANDLE alias carries the window handle as a 32-bit int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(289)]
        void RegisterChildMenu([In, ComAliasName("stdole.OLE_HANDLE")] int hWndChild, [In, MarshalAs(UnmanagedType.BStr)] string strChildMenuName);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(304)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object SaveMenuUsageData([In, MarshalAs(UnmanagedType.BStr)] string szFileName, [In] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// The data comes in as an in-only VARIANT by reference, as in Load.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(305)]
        void LoadMenuUsageData([In, MarshalAs(UnmanagedType.Struct)] ref object vData, [In] SaveOptionTypes SerializeOptions);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(306)]
        void ClearMenuUsageData();

        /// <summary>
        /// The control is marshalled as an IDispatch pointer. This interface declares no matching
        /// getter, so the property can only be written through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(324)]
        void let_ClientAreaControl([In, MarshalAs(UnmanagedType.IDispatch)] object p0);

        /// <summary>
        /// Returns the Tool found at the given x and y as a COM interface, marshalled back to the
        /// managed Tool type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(330)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tool GetToolFromPosition([In] int x, [In] int y);

        /// <summary>
        /// Does the same lookup as GetToolFromPosition but returns the Band at that point.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(331)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Band GetBandFromPosition([In] int x, [In] int y);

        /// <summary>
        /// The Tool is passed as an interface pointer, not a copy, so the callee works on the same
        /// COM object the caller holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(341)]
        void ApplyAll([In, MarshalAs(UnmanagedType.Interface)] Tool Tool);

        // Added: the bands of the bar (missing from the shipped source; dispatch id not known here).
        Bands Bands { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
