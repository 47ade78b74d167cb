#pragma warning disable CS1591,CS0108,CS0114
#pragma warning disable 1591

namespace ActiveBar2Library
{
	using System;
	using System.Reflection;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using stdole;

	/// <summary>
	/// Flags 4112 are FHidden plus FDispatchable, and InterfaceType 2 is InterfaceIsIDispatch. This
	/// is a dispinterface: the event source reaches a sink through IDispatch::Invoke by DispId, so
	/// the DispIds must stay as they are, not the member order.
	/// </summary>
	[TypeLibType((short)4112)]
	[Guid("89541526-2D31-11D2-A166-0060081C43D9")]
	[ComImport]
	[InterfaceType((short)2)]
	public interface ICustomizeListboxEvents
	{
		[DispId(191)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SelChangeBand([In, MarshalAs(UnmanagedType.Interface)] Band pBand);

		[DispId(192)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SelChangeCategory([In, MarshalAs(UnmanagedType.BStr)] string strCategory);

		[DispId(193)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SelChangeTool([In, MarshalAs(UnmanagedType.Interface)] Tool pTool);

		/// <summary>
		/// PreserveSig keeps the raw signature, so a failure here is not turned into a managed
		/// exception. The method returns nothing, so a handler cannot answer through a return
		/// value.
		/// </summary>
		[DispId(111)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Error([In] short Number, [In, MarshalAs(UnmanagedType.Interface)] ReturnString Description, [In] int Scode, [In, MarshalAs(UnmanagedType.BStr)] string Source, [In, MarshalAs(UnmanagedType.BStr)] string HelpFile, [In] int HelpContext, [In, Out, MarshalAs(UnmanagedType.Interface)] ReturnBool CancelDisplay);
	}

	/// <summary>
	/// Same parameters and marshalling as SelChangeBand (DispId 191), so a sink can pass its
	/// arguments straight on. ComVisible(false) keeps the delegate out of any type library exported
	/// from this assembly.
	/// </summary>
	[ComVisible(false)]
	public delegate void ICustomizeListboxEvents_SelChangeBandEventHandler([In, MarshalAs(UnmanagedType.Interface)] Band pBand);

	[ComVisible(false)]
	public delegate void ICustomizeListboxEvents_SelChangeCategoryEventHandler([In, MarshalAs(UnmanagedType.BStr)] string strCategory);

	[ComVisible(false)]
	public delegate void ICustomizeListboxEvents_SelChangeToolEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool pTool);

	/// <summary>
	/// Mirrors all seven Error parameters in the same order and with the same marshalling,
	/// including the In/Out CancelDisplay.
	/// </summary>
	[ComVisible(false)]
	public delegate void ICustomizeListboxEvents_ErrorEventHandler([In] short Number, [In, MarshalAs(UnmanagedType.Interface)] ReturnString Description, [In] int Scode, [In, MarshalAs(UnmanagedType.BStr)] string Source, [In, MarshalAs(UnmanagedType.BStr)] string HelpFile, [In] int HelpContext, [In, Out, MarshalAs(UnmanagedType.Interface)] ReturnBool CancelDisplay);

	/// <summary>
	/// InterfaceType 1 is IUnknown-only, so calls go through the vtable by position. A derived
	/// ComImport interface does not inherit its base's slots, so the four IPerPropertyBrowsing
	/// methods are repeated first, in base order, and GetType follows as the fifth slot. Moving any
	/// of them would send every later call to the wrong function.
	/// </summary>
	[ComImport]
	[DefaultMember("GetDisplayString")]
	[Guid("6AFD2D9C-F2B0-4E83-8606-12427961722A")]
	[InterfaceType(1)]
	public interface IDDPerPropertyBrowsing : IPerPropertyBrowsing
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetDisplayString([In] int dispID, [MarshalAs(UnmanagedType.BStr)] out string pBstr);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void MapPropertyToPage([In] int dispID, out Guid pClsid);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetPredefinedStrings([In] int dispID, out CALPOLESTR pCaStringsOut, out CADWORD pCaCookiesOut);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetPredefinedValue([In] int dispID, [In] uint dwCookie, [Out, MarshalAs(UnmanagedType.Struct)] out object pVarOut);

		/// <summary>
		/// Takes a DispId and an out int, so it overloads Object.GetType() rather than replacing
		/// it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetType([In] int dispID, out int pnType);
	}

	/// <summary>
	/// Flags 80 are FHidden plus FDual, but InterfaceType 1 makes the runtime call only through the
	/// vtable, so members bind by declaration order. Images are named by int ids: CreateImage or
	/// CreateImageEx hands one out through nImageId, and the other methods take that id back.
	/// </summary>
	[Guid("89541527-2D31-11D2-A166-0060081C43D9")]
	[TypeLibType((short)80)]
	[ComImport]
	[InterfaceType(1)]
	public interface IImageMgr
	{
		/// <summary>
		/// OLE_HANDLE is a 32-bit handle, hence int. The getter and setter share DispId 140 as one
		/// COM property.
		/// </summary>
		[ComAliasName("stdole.OLE_HANDLE")]
		[DispId(140)]
		int Palette
		{
			[return: ComAliasName("stdole.OLE_HANDLE")]
			[DispId(140)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(140)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: In, ComAliasName("stdole.OLE_HANDLE")]
			set;
		}

		[DispId(199)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateImage(out int nImageId, [In] bool bDesignerCreated);

		[DispId(201)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateImageEx(out int nImageId, [In] int nCx, [In] int nCy, [In] bool bDesignerCreated, [In] bool bXPCached);

		[DispId(202)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddRefImage([In] int nImageId);

		[DispId(203)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void RefCntImage([In] int nImageId, out int nRefCnt);

		/// <summary>
		/// The id is passed by reference, so the callee may write a value back into the caller's
		/// variable.
		/// </summary>
		[DispId(204)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ReleaseImage([In] ref int nImageId);

		[DispId(205)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Size([In] int nImageId, out int nCx, out int nCy);

		[DispId(276)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PutImageBitmap([In] int nImageId, [In] bool vbDesignerCreated, [In, ComAliasName("stdole.OLE_HANDLE")] int hBitmap);

		/// <summary>
		/// The handle is the return value, not an HRESULT; a failing HRESULT becomes an exception
		/// before any handle is returned.
		/// </summary>
		[return: ComAliasName("stdole.OLE_HANDLE")]
		[DispId(275)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int GetImageBitmap([In] int nImageId, [In] bool vbUseMask);

		[DispId(277)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PutMaskBitmap([In] int nImageId, [In] bool vbDesignerCreated, [In, ComAliasName("stdole.OLE_HANDLE")] int hBitmap);

		[return: ComAliasName("stdole.OLE_HANDLE")]
		[DispId(278)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int GetMaskBitmap([In] int nImageId);

		/// <summary>
		/// nRop is passed through unchanged. isStyle has no In attribute, but as a by-value enum it
		/// is still marshalled inward only.
		/// </summary>
		[DispId(206)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BitBltEx([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int nImageId, [In] int nX, [In] int nY, [In] int nRop, ImageStyles isStyle);

		[DispId(207)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ScaleBlt([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int nImageId, [In] int nX, [In] int nY, [In] int nWidth, [In] int nHeight, [In] int nRop, ImageStyles isStyle);

		[DispId(208)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Compact();

		/// <summary>
		/// The sizes are shorts, so no argument can exceed 32767.
		/// </summary>
		[DispId(209)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BitmapInitialSize([In] short nCx, [In] short nCy, [In] short nSize);

		[DispId(210)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BitmapGrowBy([In] short nCx, [In] short nCy, [In] short nGrowBy);

		[DispId(211)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void MaskBitmapInitialSize([In] short nCx, [In] short nCy, [In] short nSize);

		[DispId(212)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void MaskBitmapGrowBy([In] short nCx, [In] short nCy, [In] short nGrowBy);

		/// <summary>
		/// IndexerName publishes this indexer as a COM property named MaskColor with DispId 244.
		/// For example, mgr[5] = 0x00FFFFFF sets it for image 5. OLE_COLOR is an unsigned 32-bit
		/// value, hence uint.
		/// </summary>
		[IndexerName("MaskColor")]
		[ComAliasName("stdole.OLE_COLOR")]
		[DispId(244)]
		uint this[[In] int nImageId]
		{
			[return: ComAliasName("stdole.OLE_COLOR")]
			[DispId(244)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(244)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: In, ComAliasName("stdole.OLE_COLOR")]
			set;
		}
	}

	/// <summary>
	/// The standard OLE IPerPropertyBrowsing interface under its own IID. Its methods are declared
	/// in vtable order, which IDDPerPropertyBrowsing repeats.
	/// </summary>
	[Guid("376BD3AA-3845-101B-84ED-08002B2EC713")]
	[DefaultMember("GetDisplayString")]
	[ComImport]
	[InterfaceType(1)]
	public interface IPerPropertyBrowsing
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetDisplayString([In] int dispID, [MarshalAs(UnmanagedType.BStr)] out string pBstr);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void MapPropertyToPage([In] int dispID, out Guid pClsid);

		/// <summary>
		/// Strings and cookies come back as parallel counted arrays. A cookie from pCaCookiesOut is
		/// what GetPredefinedValue later takes as dwCookie.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetPredefinedStrings([In] int dispID, out CALPOLESTR pCaStringsOut, out CADWORD pCaCookiesOut);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetPredefinedValue([In] int dispID, [In] uint dwCookie, [MarshalAs(UnmanagedType.Struct)] out object pVarOut);
	}

	/// <summary>
	/// With no InterfaceType attribute the runtime treats this as dual and calls through the vtable
	/// in declared order; flags 4160 are FDual plus FDispatchable. TypeLibFunc 64 marks the members
	/// hidden from browsers.
	/// </summary>
	[ComImport]
	[TypeLibType((short)4160)]
	[DefaultMember("Value")]
	[Guid("7FCDDEA0-359F-11D3-B5EE-0060081C43D9")]
	public interface IShortCut
	{
		[DispId(315)]
		[TypeLibFunc((short)64)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Set([In] short nIndex, [In] int nKeyCode, [In] int nKeyboardCode, [In] bool bShift);

		[TypeLibFunc((short)64)]
		[DispId(316)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetControlCode([In] int nControlCode);

		/// <summary>
		/// Shares DispId 45 with ITool.Clone without conflict, because DispIds are scoped to each
		/// interface.
		/// </summary>
		[TypeLibFunc((short)64)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(45)]
		ShortCut Clone();

		[DispId(-554)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Clear();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(317)]
		[TypeLibFunc((short)64)]
		int GetKeyCode([In] short nIndex);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(319)]
		[TypeLibFunc((short)64)]
		void IsEqual([In, MarshalAs(UnmanagedType.Interface)] ShortCut aShortCut);
	}

	/// <summary>
	/// Dual by default (flags 4176 are FHidden, FDual and FDispatchable), so every member below,
	/// including the SpecialName accessors, holds a vtable slot in exactly this order.
	/// </summary>
	[TypeLibType((short)4176)]
	[Guid("8954152E-2D31-11D2-A166-0060081C43D9")]
	[ComImport]
	public interface ITool
	{
		/// <summary>
		/// Custom is split into three methods sharing DispId 34, because C# cannot express both a
		/// by-value put (let_Custom) and a by-reference put (set_Custom) on one property.
		/// get_Custom reads it back as an IDispatch object.
		/// </summary>
		[return: MarshalAs(UnmanagedType.IDispatch)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(34)]
		[SpecialName]
		object get_Custom();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(34)]
		[SpecialName]
		void set_Custom([In, MarshalAs(UnmanagedType.IDispatch)] ref object retval);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(34)]
		[SpecialName]
		void let_Custom([In, MarshalAs(UnmanagedType.IDispatch)] object retval);

		[TypeLibFunc((short)64)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(44)]
		void DrawPict([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] bool Enabled);

		[TypeLibFunc((short)64)]
		[DispId(45)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Tool Clone();

		[DispId(46)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc((short)64)]
		void CopyTo([In, Out, MarshalAs(UnmanagedType.Interface)] ref Tool pDest);

		[TypeLibFunc((short)64)]
		[DispId(47)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetSize([In] short bandType, out int cx, out int cy);

		[DispId(48)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc((short)64)]
		void ExtDraw([In, ComAliasName("stdole.OLE_HANDLE")] int hdc, [In] int x, [In] int y, [In] int w, [In] int h, [In] short bandType, [In] bool fSel);

		/// <summary>
		/// color is an optional VARIANT. Leaving it out in C# passes Type.Missing, which the
		/// marshaller sends as a missing-parameter VARIANT.
		/// </summary>
		[DispId(56)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetPicture([In] ImageTypes Index, [In, MarshalAs(UnmanagedType.Interface)] StdPicture picture, [Optional, In, MarshalAs(UnmanagedType.Struct)] object color);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(57)]
		void SetPictureMask([In] ImageTypes Index, [In, MarshalAs(UnmanagedType.Interface)] StdPicture mask);

		[DispId(60)]
		[TypeLibFunc((short)64)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetMaskColor([ComAliasName("stdole.OLE_COLOR")] out uint mcolor);

		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(58)]
		StdPicture GetPicture([In] ImageTypes Index);

		[DispId(139)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetFocus();

		[TypeLibFunc((short)64)]
		[DispId(221)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void DragDropExchange([In, MarshalAs(UnmanagedType.IUnknown)] object pStream, bool vSave);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-554)]
		void CBClear();

		/// <summary>
		/// Index is an optional int, so omitting it passes 0. For example, _CBAddItem("Red") sends
		/// Index 0, whereas CBAddItem("Red") sends a missing VARIANT.
		/// </summary>
		[DispId(-553)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc((short)64)]
		void _CBAddItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [Optional, In] int Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-555)]
		void CBRemoveItem([In] int Index);

		/// <summary>
		/// List is a named, indexed COM property, and C# only offers unnamed indexers, so callers
		/// use get_List(2) and set_List(2, "x") directly.
		/// </summary>
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(229)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_List([In] int Index);

		[DispId(229)]
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void set_List([In] int Index, [In, MarshalAs(UnmanagedType.BStr)] string Item);

		[return: ComAliasName("stdole.OLE_HANDLE")]
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(198)]
		[TypeLibFunc((short)64)]
		int get_MaskBitmap([In] ImageTypes Index);

		[SpecialName]
		[TypeLibFunc((short)64)]
		[DispId(198)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void set_MaskBitmap([In] ImageTypes Index, [In, ComAliasName("stdole.OLE_HANDLE")] int hBitmap);

		/// <summary>
		/// The setter precedes the getter here, unlike the other pairs. The vtable follows this
		/// order, so swapping them would swap the two calls.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(259)]
		void set_CBItemData([In] int Index, [In] int Data);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(259)]
		int get_CBItemData([In] int Index);

		/// <summary>
		/// Index is a VARIANT, so an omitted argument arrives as Type.Missing, not 0, unlike
		/// _CBAddItem.
		/// </summary>
		[DispId(363)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CBAddItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [Optional, In, MarshalAs(UnmanagedType.Struct)] object Index);

		// Added: id, name, caption and state of the tool (missing from the shipped source; dispatch ids not known here).
		int ID { get; }
		string Name { [return: MarshalAs(UnmanagedType.BStr)] get; }
		string Caption { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
		bool Enabled { get; set; }
		bool Visible { get; set; }
	}
}
