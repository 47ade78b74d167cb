/*
 * Declares the managed side of a COM event source: a dispatch interface whose members the control
 * invokes by DispId, and delegate types whose signatures mirror those members so managed code can
 * subscribe to each event. Calls arrive through IDispatch::Invoke, so the runtime picks the target
 * member from the DispId, not from the member's name or position. Each delegate takes the same
 * parameters, in the same order and with the same marshalling attributes, as the interface member
 * whose name follows the "IActiveBar2Events_" prefix. In-only arguments flow into the handler
 * only; ref and out parameters also carry a value back to the caller after the handler returns.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;
    using System;
    
    
    /// <summary>
    /// ComVisible(false) keeps this delegate, and each delegate below, out of what COM clients see;
    /// they serve only managed subscribers. Tool arrives as a COM interface reference (MarshalAs
    /// Interface), so the handler gets a reference to the control's tool object. Because the
    /// parameter is In-only and not ref, assigning a different object to it inside the handler
    /// stays local.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ToolClickEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// BandName is marshalled as a BSTR and converted to a managed string on the way in; since it
    /// is In-only and not ref, reassigning it in a handler never reaches the caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ResetEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string BandName);
    
    /// <summary>
    /// Name is handed over as an interface reference rather than as a string. The delegate returns
    /// void and the parameter is not ref, so any name the handler wants to supply can only be
    /// passed back by acting on that object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_NewToolbarEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnString Name);
    
    /// <summary>
    /// Same shape as the tool-click handler: one In-only Tool interface reference and a void
    /// return, so the handler cannot answer through a return value.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ComboDropEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Shares its signature with the combo-drop handler, so one method can be attached to both;
    /// they remain distinct events because the interface gives them different DispIds (78 and 79).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ComboSelChangeEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Band comes first and Cancel second, matching the interface member. Cancel is an interface
    /// reference, not a bool or a ref parameter; with a void return and no ref parameters, a
    /// handler can only give a result by acting on that object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandOpenEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnBool Cancel);
    
    /// <summary>
    /// Receives only the affected Band; the same one-Band signature is used by the move, dock,
    /// undock and child-band-change handlers, so a single method fits any of them.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandCloseEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);
    
    /// <summary>
    /// Like the close handler, only the Band is passed; no coordinates or sizes travel with this
    /// event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandMoveEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);
    
    /// <summary>
    /// Widths and Heights are ref object marshalled as UnmanagedType.Struct, which for object means
    /// a VARIANT; being In and Out, the handler sees the incoming values and whatever it stores is
    /// copied back when it returns. Example: assigning new int[] { 40, 60 } to Widths replaces the
    /// VARIANT the caller receives, while BandWidth and BandHeight are plain In ints whose changes
    /// stay local.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandResizeEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Widths, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Heights, [System.Runtime.InteropServices.InAttribute()] int BandWidth, [System.Runtime.InteropServices.InAttribute()] int BandHeight);
    
    /// <summary>
    /// Seven arguments in fixed order: Number (16-bit), Description as an interface reference,
    /// Scode (32-bit), Source and HelpFile as BSTR strings, HelpContext (32-bit) and CancelDisplay.
    /// CancelDisplay is not ref, so a handler passes a result by acting on the object, not by
    /// assigning a new one to the parameter.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ErrorEventHandler([System.Runtime.InteropServices.InAttribute()] short Number, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnString Description, [System.Runtime.InteropServices.InAttribute()] int Scode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Source, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string HelpFile, [System.Runtime.InteropServices.InAttribute()] int HelpContext, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnBool CancelDisplay);
    
    /// <summary>
    /// Takes no arguments, so a handler learns only that the event fired.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_DataReadyEventHandler();
    
    /// <summary>
    /// Paired with the exit handler below; both take only the Tool involved, as an In-only
    /// interface reference.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MouseEnterEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Same signature as the enter handler; subscribing to one does not deliver the other, since
    /// each maps to its own DispId (122 and 123).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MouseExitEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Menu-item enter and exit use the same one-Tool signature as mouse enter and exit, but they
    /// are separate events with their own DispIds (129 and 130), so subscribing to one pair does
    /// not deliver the other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MenuItemEnterEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Counterpart of the menu-item enter handler, with the identical single In-only Tool
    /// parameter.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MenuItemExitEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// keycode and shift are both 16-bit and In-only. Unlike the interface's ToolKeyDown member,
    /// which takes keycode by ref, a handler of this delegate cannot hand a different keycode back.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_KeyDownEventHandler([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);
    
    /// <summary>
    /// Identical to the key-down handler's signature, so a single method can handle both; keycode
    /// stays In-only here too.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_KeyUpEventHandler([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);
    
    /// <summary>
    /// Takes only the Band, with the same one-Band signature as the close, move, dock and undock
    /// handlers.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ChildBandChangeEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);
    
    /// <summary>
    /// No arguments; it is the matching CustomizeEnd handler that receives a bModified flag.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_CustomizeBeginEventHandler();
    
    /// <summary>
    /// Band comes first as an interface reference, then FileName as a BSTR converted to a managed
    /// string; each call carries exactly one FileName.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_FileDropEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
    
    /// <summary>
    /// bModified is an In-only bool; through a dispatch call it arrives inside a VARIANT and is
    /// converted to a managed bool before the handler runs.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_CustomizeEndEventHandler([System.Runtime.InteropServices.InAttribute()] bool bModified);
    
    /// <summary>
    /// Button and shift are 16-bit values, while x and y are single-precision floats, so
    /// coordinates can carry fractional parts; the move and up handlers share exactly this
    /// signature.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MouseDownEventHandler([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);
    
    /// <summary>
    /// Shares the four-argument signature with the down and up handlers, so one method can serve
    /// all three, though it must be subscribed to each event separately.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MouseMoveEventHandler([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);
    
    /// <summary>
    /// Same Button, shift, x, y order as the other two mouse handlers; all four arguments are
    /// In-only.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_MouseUpEventHandler([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);
    
    /// <summary>
    /// Four In-only ints in the order Left, Top, Width, Height; because all four share one type,
    /// swapping them in a handler still compiles, so the order has to be kept by hand.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ResizeEventHandler([System.Runtime.InteropServices.InAttribute()] int Left, [System.Runtime.InteropServices.InAttribute()] int Top, [System.Runtime.InteropServices.InAttribute()] int Width, [System.Runtime.InteropServices.InAttribute()] int Height);
    
    /// <summary>
    /// One-Band signature shared with the undock handler; the two are told apart only by event,
    /// with DispIds 291 and 292.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandDockEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);
    
    /// <summary>
    /// Counterpart of the dock handler, receiving the affected Band as an In-only interface
    /// reference.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_BandUndockEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);
    
    /// <summary>
    /// Mirrors the single-click handler's signature; in the interface the two are separated only by
    /// DispIds 320 and 321.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ToolDblClickEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Takes only the Tool; the band-level reset handler, by contrast, receives a band name as a
    /// string rather than an object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ToolResetEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Focus gained and lost share the one-Tool signature; each maps to its own DispId (85 and 86).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ToolGotFocusEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Counterpart of the got-focus handler, with the same single In-only Tool argument.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ToolLostFocusEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Three In-only arguments in the order Band, Tool, HelpId; HelpId is a 32-bit int, and both
    /// object arguments are interface references.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_WhatsThisHelpEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] int HelpId);
    
    /// <summary>
    /// ControlId is a 16-bit short, so it can only hold values from -32768 to 32767.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_CustomizeHelpEventHandler([System.Runtime.InteropServices.InAttribute()] short ControlId);
    
    /// <summary>
    /// No arguments; unlike the tool-click handler, this one is not told which tool, if any, was
    /// involved.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_ClickEventHandler();
    
    /// <summary>
    /// Also argument-free, and kept separate from Click by its own DispId (323 against -600).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_DblClickEventHandler();
    
    /// <summary>
    /// Takes one In-only Tool, like the ordinary tool-click handler, but it is bound to a different
    /// event (DispId 329).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_CustomizeToolClickEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// The double underscore comes from joining the interface name with the member name
    /// _ToolKeyPress. keyascii is In-only here, while the interface's ToolKeyPress member takes it
    /// by ref; the two are separate events (DispIds 348 and 358).
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events__ToolKeyPressEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] int keyascii);
    
    /// <summary>
    /// Pairs with the hidden _ToolComboClose member (DispId 349), not with ToolComboClose (359), so
    /// handlers of one are not called for the other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events__ToolComboCloseEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    
    /// <summary>
    /// Unlike the other tool-key delegates, this one has no Tool parameter, just keycode and shift,
    /// matching the hidden _ToolKeyDown member.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events__ToolKeyDownEventHandler([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);
    
    /// <summary>
    /// Takes Tool, keycode and shift, all In-only, so a handler cannot return a changed keycode
    /// through it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events__ToolKeyUpEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);
    
    /// <summary>
    /// Cancel is an out short, so every handler must assign it before returning or it will not
    /// compile, and the caller's prior value is not passed in. If several handlers are combined
    /// into one delegate, they share the same out variable and the last to run decides: one writing
    /// 1 followed by one writing 0 yields 0.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IActiveBar2Events_QueryUnloadEventHandler(out short Cancel);
    
    /// <summary>
    /// ComImport with InterfaceIsIDispatch makes this a dispinterface: the control calls
    /// IDispatch::Invoke with a DispId, and the runtime routes the call to the member carrying that
    /// DispId. Member order therefore does not matter, but each DispId must stay unique and
    /// unchanged. The Guid is the interface ID a sink is matched against.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("4932CEF3-2CAA-11D2-A165-0060081C43D9")]
    public interface IActiveBar2Events
    {
        
        /// <summary>
        /// PreserveSig stops the runtime from turning a failure HRESULT into an exception, and
        /// InternalCall with MethodCodeType.Runtime marks the body as supplied by the runtime
        /// rather than by C# code; the same attributes repeat on every member below. Renaming the
        /// method leaves dispatch unchanged, since only DispId 320 is matched.
        /// </summary>
        [System.Runtime.InteropServices.DispId(320)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolClick([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// BandName is passed as a BSTR; this member takes a name string, not a Band object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(76)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Reset([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string BandName);

        /// <summary>
        /// Name is an interface reference, which lets a sink pass a result back through the object
        /// even though the member returns void.
        /// </summary>
        [System.Runtime.InteropServices.DispId(77)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void NewToolbar([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnString Name);

        /// <summary>
        /// DispIds 78 and 79 sit next to each other for the drop and selection-change members,
        /// which share one signature.
        /// </summary>
        [System.Runtime.InteropServices.DispId(78)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ComboDrop([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        [System.Runtime.InteropServices.DispId(79)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ComboSelChange([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Uses the same Tool-only signature as the combo members, under DispId 80.
        /// </summary>
        [System.Runtime.InteropServices.DispId(80)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void TextChange([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Band and Cancel are both interface references; no ref or out parameter is involved.
        /// </summary>
        [System.Runtime.InteropServices.DispId(81)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandOpen([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnBool Cancel);

        /// <summary>
        /// DispId 82 follows BandOpen's 81; the numbers say nothing about the order in which the
        /// events fire.
        /// </summary>
        [System.Runtime.InteropServices.DispId(82)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandClose([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);

        /// <summary>
        /// DispId 321 sits next to ToolClick's 320 even though the member appears later; only the
        /// attribute value counts.
        /// </summary>
        [System.Runtime.InteropServices.DispId(321)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolDblClick([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// One-Band member under DispId 87; no position data is passed.
        /// </summary>
        [System.Runtime.InteropServices.DispId(87)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandMove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);

        /// <summary>
        /// Widths and Heights are VARIANTs passed by reference in both directions, so the caller
        /// reads whatever the sink leaves in them; BandWidth and BandHeight only flow in.
        /// </summary>
        [System.Runtime.InteropServices.DispId(88)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandResize([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Widths, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Heights, [System.Runtime.InteropServices.InAttribute()] int BandWidth, [System.Runtime.InteropServices.InAttribute()] int BandHeight);

        /// <summary>
        /// Argument order must match the control's exactly, since dispatch arguments are bound by
        /// position; Number and Scode differ in width (16-bit and 32-bit).
        /// </summary>
        [System.Runtime.InteropServices.DispId(111)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Error([System.Runtime.InteropServices.InAttribute()] short Number, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnString Description, [System.Runtime.InteropServices.InAttribute()] int Scode, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Source, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string HelpFile, [System.Runtime.InteropServices.InAttribute()] int HelpContext, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ReturnBool CancelDisplay);

        /// <summary>
        /// Parameterless member under DispId 120.
        /// </summary>
        [System.Runtime.InteropServices.DispId(120)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void DataReady();

        /// <summary>
        /// Enter and exit under DispIds 122 and 123 share a one-Tool signature.
        /// </summary>
        [System.Runtime.InteropServices.DispId(122)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MouseEnter([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        [System.Runtime.InteropServices.DispId(123)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MouseExit([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Menu-item enter and exit under DispIds 129 and 130 use the same one-Tool form as the
        /// mouse enter and exit members.
        /// </summary>
        [System.Runtime.InteropServices.DispId(129)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MenuItemEnter([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        [System.Runtime.InteropServices.DispId(130)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MenuItemExit([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Negative DispIds like this one come from the range OLE reserves for standard members;
        /// KeyDown, KeyUp, Click and the three mouse members all use values from it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-602)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void KeyDown([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// Same In-only keycode and shift pair as KeyDown, under DispId -604.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-604)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void KeyUp([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// One-Band member under DispId 283.
        /// </summary>
        [System.Runtime.InteropServices.DispId(283)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ChildBandChange([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);

        /// <summary>
        /// CustomizeBegin has DispId 257 while CustomizeEnd has 256; the lower number does not mean
        /// it fires first.
        /// </summary>
        [System.Runtime.InteropServices.DispId(257)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void CustomizeBegin();
        
        /// <summary>
        /// Band comes before FileName; FileName is marshalled as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(223)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileDrop([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// bModified is an In-only bool delivered inside the dispatch arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispId(256)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void CustomizeEnd([System.Runtime.InteropServices.InAttribute()] bool bModified);

        /// <summary>
        /// Mouse members take Button and shift as shorts and x, y as floats, under the
        /// standard-range DispIds -605, -606 and -607.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-605)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MouseDown([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);

        [System.Runtime.InteropServices.DispId(-606)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MouseMove([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);

        [System.Runtime.InteropServices.DispId(-607)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MouseUp([System.Runtime.InteropServices.InAttribute()] short Button, [System.Runtime.InteropServices.InAttribute()] short shift, [System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);

        /// <summary>
        /// Left, Top, Width and Height are all In-only ints, bound by position in that order.
        /// </summary>
        [System.Runtime.InteropServices.DispId(235)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Resize([System.Runtime.InteropServices.InAttribute()] int Left, [System.Runtime.InteropServices.InAttribute()] int Top, [System.Runtime.InteropServices.InAttribute()] int Width, [System.Runtime.InteropServices.InAttribute()] int Height);

        /// <summary>
        /// Dock and undock under DispIds 291 and 292, each receiving only the Band.
        /// </summary>
        [System.Runtime.InteropServices.DispId(291)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandDock([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);

        [System.Runtime.InteropServices.DispId(292)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void BandUndock([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band);

        /// <summary>
        /// One-Tool member under DispId 296.
        /// </summary>
        [System.Runtime.InteropServices.DispId(296)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolReset([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Focus members use DispIds 85 and 86, lower than most members declared before them;
        /// declaration order is irrelevant to dispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispId(85)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolGotFocus([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        [System.Runtime.InteropServices.DispId(86)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolLostFocus([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Band, Tool and a 32-bit HelpId, all In-only.
        /// </summary>
        [System.Runtime.InteropServices.DispId(301)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void WhatsThisHelp([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Band Band, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] int HelpId);

        /// <summary>
        /// ControlId is a 16-bit short.
        /// </summary>
        [System.Runtime.InteropServices.DispId(307)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void CustomizeHelp([System.Runtime.InteropServices.InAttribute()] short ControlId);

        /// <summary>
        /// TypeLibFunc FHidden only hides the member from type-library browsers; it can still be
        /// invoked through its DispId, and a class implementing this interface must still provide
        /// it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(310)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void _ToolKeyDown([System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// Hidden member taking Tool, keycode and shift, all In-only, under DispId 311.
        /// </summary>
        [System.Runtime.InteropServices.DispId(311)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void _ToolKeyUp([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] short keycode, [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// Click uses the standard-range DispId -600, while DblClick below uses 323.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-600)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Click();

        [System.Runtime.InteropServices.DispId(323)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void DblClick();

        /// <summary>
        /// One-Tool member under DispId 329.
        /// </summary>
        [System.Runtime.InteropServices.DispId(329)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void CustomizeToolClick([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Hidden member passing keyascii In-only; the visible ToolKeyPress passes it by ref.
        /// </summary>
        [System.Runtime.InteropServices.DispId(348)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void _ToolKeyPress([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, [System.Runtime.InteropServices.InAttribute()] int keyascii);

        /// <summary>
        /// Hidden one-Tool member under DispId 349, separate from ToolComboClose at 359.
        /// </summary>
        [System.Runtime.InteropServices.DispId(349)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void _ToolComboClose([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
        
        /// <summary>
        /// keycode is ref with In and Out, so the handler reads the incoming key and any value it
        /// assigns is copied back when it returns; shift stays In-only. Example: if the handler
        /// changes an incoming keycode of 13 to 0, the caller receives 0.
        /// </summary>
        [System.Runtime.InteropServices.DispId(360)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolKeyDown(
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, 
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short keycode, 
                    [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// Same ref keycode rule as ToolKeyDown; DispId 357 is lower than ToolKeyDown's 360, and
        /// the numbering has no effect on ordering.
        /// </summary>
        [System.Runtime.InteropServices.DispId(357)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolKeyUp(
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, 
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short keycode, 
                    [System.Runtime.InteropServices.InAttribute()] short shift);

        /// <summary>
        /// keyascii is a 32-bit int passed by ref in both directions, so a value the handler
        /// assigns goes back to the caller, unlike the hidden _ToolKeyPress, which receives it
        /// In-only.
        /// </summary>
        [System.Runtime.InteropServices.DispId(358)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolKeyPress(
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool, 
                    [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int keyascii);

        /// <summary>
        /// One-Tool member under DispId 359, distinct from the hidden _ToolComboClose at 349.
        /// </summary>
        [System.Runtime.InteropServices.DispId(359)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ToolComboClose([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);

        /// <summary>
        /// Cancel is out without an In attribute, so only the implementer's value travels, back to
        /// the caller, and an implementing method must assign it on every path before returning.
        /// </summary>
        [System.Runtime.InteropServices.DispId(373)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void QueryUnload(out short Cancel);
    }
}
