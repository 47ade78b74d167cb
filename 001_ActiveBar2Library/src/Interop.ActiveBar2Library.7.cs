#pragma warning disable 1591

// The interop types that the other files of this assembly name but that were not shipped with them:
// the coclass interfaces, the event interfaces and their providers, ReturnString/ReturnBool, and the
// events and added properties of the coclasses (the classes themselves stand in the other files).
namespace ActiveBar2Library
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// The CoClass attribute lets C# code write new ActiveBar2() and get an ActiveBar2Class.
    /// Deriving from IActiveBar2Events_Event as well puts the control's 46 events on the same
    /// interface as its methods.
    /// </summary>
    [ComImport, Guid("4932CEF2-2CAA-11D2-A165-0060081C43D9"), CoClass(typeof(ActiveBar2Class))]
    public interface ActiveBar2 : IActiveBar2, IActiveBar2Events_Event { }

    /// <summary>
    /// Each of the eight coclass interfaces from here down to Tools maps new X() to its XClass the
    /// same way. Only CustomizeListbox adds an event interface; the others expose only their
    /// I-interface.
    /// </summary>
    [ComImport, Guid("89541520-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(BandClass))]
    public interface Band : IBand { }

    [ComImport, Guid("89541521-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(BandsClass))]
    public interface Bands : IBands { }

    [ComImport, Guid("28C83C92-DFAF-11D2-A2B2-0060081C43D9"), CoClass(typeof(ChildBandsClass))]
    public interface ChildBands : IChildBands { }

    [ComImport, Guid("89541523-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(ComboListClass))]
    public interface ComboList : IComboList { }

    /// <summary>
    /// Joining ICustomizeListbox with ICustomizeListboxEvents_Event makes its four selection and
    /// error events subscribable through the coclass interface.
    /// </summary>
    [ComImport, Guid("89541525-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(CustomizeListboxClass))]
    public interface CustomizeListbox : ICustomizeListbox, ICustomizeListboxEvents_Event { }

    [ComImport, Guid("7FCDDEA0-359F-11D3-B5EE-0060081C43D9"), CoClass(typeof(ShortCutClass))]
    public interface ShortCut : IShortCut { }

    [ComImport, Guid("8954152E-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(ToolClass))]
    public interface Tool : ITool { }

    [ComImport, Guid("8954152F-2D31-11D2-A166-0060081C43D9"), CoClass(typeof(ToolsClass))]
    public interface Tools : ITools { }

    // By-reference results of the events (NewToolbar name, BandOpen cancel, Error description/cancel):
    // the handler reads or sets Value. Their type library ids are not known here, so none is given.
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface ReturnString { string Value { get; set; } }

    /// <summary>
    /// Same shape as ReturnString but with a bool Value. InterfaceIsDual exposes both interfaces
    /// through IDispatch as well as a vtable, so the control can reach Value either way.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface ReturnBool { bool Value { get; set; } }

    /// <summary>
    /// ComEventInterface names the COM source interface IActiveBar2Events and the provider type.
    /// When a handler is added to one of these events on a COM object, the runtime creates that
    /// provider for the object and forwards the add or remove to it. ComVisible(false) keeps this
    /// .NET-only interface out of what is exported to COM.
    /// </summary>
    [ComEventInterface(typeof(IActiveBar2Events), typeof(IActiveBar2Events_EventProvider)), TypeLibType((short)16), ComVisible(false)]
    public interface IActiveBar2Events_Event
    {
        /// <summary>
        /// The provider below has to implement each of these 46 events, and ActiveBar2Class
        /// declares the same list in the same order with the same handler types. A new event
        /// therefore has to be added in all three places.
        /// </summary>
        event IActiveBar2Events_ToolClickEventHandler ToolClick;
        event IActiveBar2Events_ResetEventHandler Reset;
        event IActiveBar2Events_NewToolbarEventHandler NewToolbar;
        event IActiveBar2Events_ComboDropEventHandler ComboDrop;
        event IActiveBar2Events_ComboSelChangeEventHandler ComboSelChange;
        event IActiveBar2Events_TextChangeEventHandler TextChange;
        event IActiveBar2Events_BandOpenEventHandler BandOpen;
        event IActiveBar2Events_BandCloseEventHandler BandClose;
        event IActiveBar2Events_ToolDblClickEventHandler ToolDblClick;
        event IActiveBar2Events_BandMoveEventHandler BandMove;
        event IActiveBar2Events_BandResizeEventHandler BandResize;
        event IActiveBar2Events_ErrorEventHandler Error;
        event IActiveBar2Events_DataReadyEventHandler DataReady;
        event IActiveBar2Events_MouseEnterEventHandler MouseEnter;
        event IActiveBar2Events_MouseExitEventHandler MouseExit;
        event IActiveBar2Events_MenuItemEnterEventHandler MenuItemEnter;
        event IActiveBar2Events_MenuItemExitEventHandler MenuItemExit;
        event IActiveBar2Events_KeyDownEventHandler KeyDown;
        event IActiveBar2Events_KeyUpEventHandler KeyUp;
        event IActiveBar2Events_ChildBandChangeEventHandler ChildBandChange;
        event IActiveBar2Events_CustomizeBeginEventHandler CustomizeBegin;
        event IActiveBar2Events_FileDropEventHandler FileDrop;
        event IActiveBar2Events_CustomizeEndEventHandler CustomizeEnd;
        event IActiveBar2Events_MouseDownEventHandler MouseDown;
        event IActiveBar2Events_MouseMoveEventHandler MouseMove;
        event IActiveBar2Events_MouseUpEventHandler MouseUp;
        event IActiveBar2Events_ResizeEventHandler Resize;
        event IActiveBar2Events_BandDockEventHandler BandDock;
        event IActiveBar2Events_BandUndockEventHandler BandUndock;
        event IActiveBar2Events_ToolResetEventHandler ToolReset;
        event IActiveBar2Events_ToolGotFocusEventHandler ToolGotFocus;
        event IActiveBar2Events_ToolLostFocusEventHandler ToolLostFocus;
        event IActiveBar2Events_WhatsThisHelpEventHandler WhatsThisHelp;
        event IActiveBar2Events_CustomizeHelpEventHandler CustomizeHelp;
        /// <summary>
        /// _ToolKeyDown, _ToolKeyUp, _ToolKeyPress and _ToolComboClose are separate events from
        /// ToolKeyDown, ToolKeyUp, ToolKeyPress and ToolComboClose further down, each with its own
        /// handler type. Subscribing to one does not subscribe to the other.
        /// </summary>
        event IActiveBar2Events__ToolKeyDownEventHandler _ToolKeyDown;
        event IActiveBar2Events__ToolKeyUpEventHandler _ToolKeyUp;
        event IActiveBar2Events_ClickEventHandler Click;
        event IActiveBar2Events_DblClickEventHandler DblClick;
        event IActiveBar2Events_CustomizeToolClickEventHandler CustomizeToolClick;
        event IActiveBar2Events__ToolKeyPressEventHandler _ToolKeyPress;
        event IActiveBar2Events__ToolComboCloseEventHandler _ToolComboClose;
        event IActiveBar2Events_ToolKeyDownEventHandler ToolKeyDown;
        event IActiveBar2Events_ToolKeyUpEventHandler ToolKeyUp;
        event IActiveBar2Events_ToolKeyPressEventHandler ToolKeyPress;
        event IActiveBar2Events_ToolComboCloseEventHandler ToolComboClose;
        event IActiveBar2Events_QueryUnloadEventHandler QueryUnload;
    }

    /// <summary>
    /// Same mechanism as IActiveBar2Events_Event for the customize list box: its source interface
    /// is ICustomizeListboxEvents and its provider is ICustomizeListboxEvents_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(ICustomizeListboxEvents), typeof(ICustomizeListboxEvents_EventProvider)), TypeLibType((short)16), ComVisible(false)]
    public interface ICustomizeListboxEvents_Event
    {
        event ICustomizeListboxEvents_SelChangeBandEventHandler SelChangeBand;
        event ICustomizeListboxEvents_SelChangeCategoryEventHandler SelChangeCategory;
        event ICustomizeListboxEvents_SelChangeToolEventHandler SelChangeTool;
        event ICustomizeListboxEvents_ErrorEventHandler Error;
    }

    // Joins each handler to the control's IActiveBar2Events connection point through its own sink helper.
    internal sealed class IActiveBar2Events_EventProvider : IActiveBar2Events_Event, IDisposable
    {
        IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per added handler, in order of adding. It is null before the first
        /// Add and again after Dispose, which is how Remove tells that nothing is joined.
        /// </summary>
        ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Found on the first Add and reused for every later Advise and Unadvise. It is set
        /// together with the list, and Dispose clears both.
        /// </summary>
        IConnectionPoint m_ConnectionPoint;

        public IActiveBar2Events_EventProvider(object container)
        {
            // The constructor only casts, so an object that is not an IConnectionPointContainer
            // fails here with InvalidCastException, before any handler is added.
            m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        /// <summary>
        /// Adds one handler: join is a lambda that stores the handler in one delegate field of a
        /// new helper. Three subscriptions, even to the same event, make three helpers, three
        /// Advise calls and three cookies, and the control then calls each helper separately.
        /// </summary>
        void Add(Action<IActiveBar2Events_SinkHelper> join)
        {
            // lock(this) turns the lazy setup, the Advise and the list update into one step for
            // concurrent subscribers; Remove and Dispose take the same lock.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    // On the first subscription, or the first after Dispose, the connection point
                    // is looked up by the interface id taken from IActiveBar2Events' Guid
                    // attribute. If FindConnectionPoint throws, the list is not created.
                    Guid iid = typeof(IActiveBar2Events).GUID;
                    m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
                    m_aEventSinkHelpers = new ArrayList();
                }
                IActiveBar2Events_SinkHelper helper = new IActiveBar2Events_SinkHelper();
                // The delegate goes into the helper before Advise, so the helper already holds its
                // handler by the time the control can first call it.
                join(helper);
                // Advise writes the cookie straight into the helper, and Remove and Dispose pass
                // it back to Unadvise. If Advise throws, the helper never reaches the list.
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removes one handler: joined reads the delegate field that the matching Add wrote, and
        /// val is the handler being removed. Delegate.Equals is true for the same method on the
        /// same target, so a handler built again from the same method and object still matches.
        /// </summary>
        void Remove(Func<IActiveBar2Events_SinkHelper, Delegate> joined, Delegate val)
        {
            lock (this)
            {
                // If no Add has run yet, or Dispose has run, there is nothing to remove and no
                // exception is thrown.
                if (m_aEventSinkHelpers == null) return;
                foreach (IActiveBar2Events_SinkHelper helper in m_aEventSinkHelpers)
                {
                    // Helpers that serve other events hold null in this field, so the null check
                    // skips them. A handler never added, or added to a different event, matches
                    // nothing and is ignored.
                    if (joined(helper) != null && joined(helper).Equals(val))
                    {
                        // Only the first match is removed, so a handler added twice needs two
                        // removes. The return right after is what allows the list to change inside
                        // the foreach, since an ArrayList enumerator throws if it moves on after a
                        // change.
                        m_aEventSinkHelpers.Remove(helper);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Every event below follows this pattern and differs only in the helper field. Add sends a
        /// new helper with value in that field through Add, and remove selects the same field for
        /// Remove, so the two accessors of one event always name the same field.
        /// </summary>
        public event IActiveBar2Events_ToolClickEventHandler ToolClick { add { Add(h => h.m_ToolClickDelegate = value); } remove { Remove(h => h.m_ToolClickDelegate, value); } }
        public event IActiveBar2Events_ResetEventHandler Reset { add { Add(h => h.m_ResetDelegate = value); } remove { Remove(h => h.m_ResetDelegate, value); } }
        public event IActiveBar2Events_NewToolbarEventHandler NewToolbar { add { Add(h => h.m_NewToolbarDelegate = value); } remove { Remove(h => h.m_NewToolbarDelegate, value); } }
        public event IActiveBar2Events_ComboDropEventHandler ComboDrop { add { Add(h => h.m_ComboDropDelegate = value); } remove { Remove(h => h.m_ComboDropDelegate, value); } }
        public event IActiveBar2Events_ComboSelChangeEventHandler ComboSelChange { add { Add(h => h.m_ComboSelChangeDelegate = value); } remove { Remove(h => h.m_ComboSelChangeDelegate, value); } }
        public event IActiveBar2Events_TextChangeEventHandler TextChange { add { Add(h => h.m_TextChangeDelegate = value); } remove { Remove(h => h.m_TextChangeDelegate, value); } }
        public event IActiveBar2Events_BandOpenEventHandler BandOpen { add { Add(h => h.m_BandOpenDelegate = value); } remove { Remove(h => h.m_BandOpenDelegate, value); } }
        public event IActiveBar2Events_BandCloseEventHandler BandClose { add { Add(h => h.m_BandCloseDelegate = value); } remove { Remove(h => h.m_BandCloseDelegate, value); } }
        public event IActiveBar2Events_ToolDblClickEventHandler ToolDblClick { add { Add(h => h.m_ToolDblClickDelegate = value); } remove { Remove(h => h.m_ToolDblClickDelegate, value); } }
        public event IActiveBar2Events_BandMoveEventHandler BandMove { add { Add(h => h.m_BandMoveDelegate = value); } remove { Remove(h => h.m_BandMoveDelegate, value); } }
        public event IActiveBar2Events_BandResizeEventHandler BandResize { add { Add(h => h.m_BandResizeDelegate = value); } remove { Remove(h => h.m_BandResizeDelegate, value); } }
        public event IActiveBar2Events_ErrorEventHandler Error { add { Add(h => h.m_ErrorDelegate = value); } remove { Remove(h => h.m_ErrorDelegate, value); } }
        public event IActiveBar2Events_DataReadyEventHandler DataReady { add { Add(h => h.m_DataReadyDelegate = value); } remove { Remove(h => h.m_DataReadyDelegate, value); } }
        public event IActiveBar2Events_MouseEnterEventHandler MouseEnter { add { Add(h => h.m_MouseEnterDelegate = value); } remove { Remove(h => h.m_MouseEnterDelegate, value); } }
        public event IActiveBar2Events_MouseExitEventHandler MouseExit { add { Add(h => h.m_MouseExitDelegate = value); } remove { Remove(h => h.m_MouseExitDelegate, value); } }
        public event IActiveBar2Events_MenuItemEnterEventHandler MenuItemEnter { add { Add(h => h.m_MenuItemEnterDelegate = value); } remove { Remove(h => h.m_MenuItemEnterDelegate, value); } }
        public event IActiveBar2Events_MenuItemExitEventHandler MenuItemExit { add { Add(h => h.m_MenuItemExitDelegate = value); } remove { Remove(h => h.m_MenuItemExitDelegate, value); } }
        public event IActiveBar2Events_KeyDownEventHandler KeyDown { add { Add(h => h.m_KeyDownDelegate = value); } remove { Remove(h => h.m_KeyDownDelegate, value); } }
        public event IActiveBar2Events_KeyUpEventHandler KeyUp { add { Add(h => h.m_KeyUpDelegate = value); } remove { Remove(h => h.m_KeyUpDelegate, value); } }
        public event IActiveBar2Events_ChildBandChangeEventHandler ChildBandChange { add { Add(h => h.m_ChildBandChangeDelegate = value); } remove { Remove(h => h.m_ChildBandChangeDelegate, value); } }
        public event IActiveBar2Events_CustomizeBeginEventHandler CustomizeBegin { add { Add(h => h.m_CustomizeBeginDelegate = value); } remove { Remove(h => h.m_CustomizeBeginDelegate, value); } }
        public event IActiveBar2Events_FileDropEventHandler FileDrop { add { Add(h => h.m_FileDropDelegate = value); } remove { Remove(h => h.m_FileDropDelegate, value); } }
        public event IActiveBar2Events_CustomizeEndEventHandler CustomizeEnd { add { Add(h => h.m_CustomizeEndDelegate = value); } remove { Remove(h => h.m_CustomizeEndDelegate, value); } }
        public event IActiveBar2Events_MouseDownEventHandler MouseDown { add { Add(h => h.m_MouseDownDelegate = value); } remove { Remove(h => h.m_MouseDownDelegate, value); } }
        public event IActiveBar2Events_MouseMoveEventHandler MouseMove { add { Add(h => h.m_MouseMoveDelegate = value); } remove { Remove(h => h.m_MouseMoveDelegate, value); } }
        public event IActiveBar2Events_MouseUpEventHandler MouseUp { add { Add(h => h.m_MouseUpDelegate = value); } remove { Remove(h => h.m_MouseUpDelegate, value); } }
        public event IActiveBar2Events_ResizeEventHandler Resize { add { Add(h => h.m_ResizeDelegate = value); } remove { Remove(h => h.m_ResizeDelegate, value); } }
        public event IActiveBar2Events_BandDockEventHandler BandDock { add { Add(h => h.m_BandDockDelegate = value); } remove { Remove(h => h.m_BandDockDelegate, value); } }
        public event IActiveBar2Events_BandUndockEventHandler BandUndock { add { Add(h => h.m_BandUndockDelegate = value); } remove { Remove(h => h.m_BandUndockDelegate, value); } }
        public event IActiveBar2Events_ToolResetEventHandler ToolReset { add { Add(h => h.m_ToolResetDelegate = value); } remove { Remove(h => h.m_ToolResetDelegate, value); } }
        public event IActiveBar2Events_ToolGotFocusEventHandler ToolGotFocus { add { Add(h => h.m_ToolGotFocusDelegate = value); } remove { Remove(h => h.m_ToolGotFocusDelegate, value); } }
        public event IActiveBar2Events_ToolLostFocusEventHandler ToolLostFocus { add { Add(h => h.m_ToolLostFocusDelegate = value); } remove { Remove(h => h.m_ToolLostFocusDelegate, value); } }
        public event IActiveBar2Events_WhatsThisHelpEventHandler WhatsThisHelp { add { Add(h => h.m_WhatsThisHelpDelegate = value); } remove { Remove(h => h.m_WhatsThisHelpDelegate, value); } }
        public event IActiveBar2Events_CustomizeHelpEventHandler CustomizeHelp { add { Add(h => h.m_CustomizeHelpDelegate = value); } remove { Remove(h => h.m_CustomizeHelpDelegate, value); } }
        public event IActiveBar2Events__ToolKeyDownEventHandler _ToolKeyDown { add { Add(h => h.m__ToolKeyDownDelegate = value); } remove { Remove(h => h.m__ToolKeyDownDelegate, value); } }
        public event IActiveBar2Events__ToolKeyUpEventHandler _ToolKeyUp { add { Add(h => h.m__ToolKeyUpDelegate = value); } remove { Remove(h => h.m__ToolKeyUpDelegate, value); } }
        public event IActiveBar2Events_ClickEventHandler Click { add { Add(h => h.m_ClickDelegate = value); } remove { Remove(h => h.m_ClickDelegate, value); } }
        public event IActiveBar2Events_DblClickEventHandler DblClick { add { Add(h => h.m_DblClickDelegate = value); } remove { Remove(h => h.m_DblClickDelegate, value); } }
        public event IActiveBar2Events_CustomizeToolClickEventHandler CustomizeToolClick { add { Add(h => h.m_CustomizeToolClickDelegate = value); } remove { Remove(h => h.m_CustomizeToolClickDelegate, value); } }
        public event IActiveBar2Events__ToolKeyPressEventHandler _ToolKeyPress { add { Add(h => h.m__ToolKeyPressDelegate = value); } remove { Remove(h => h.m__ToolKeyPressDelegate, value); } }
        public event IActiveBar2Events__ToolComboCloseEventHandler _ToolComboClose { add { Add(h => h.m__ToolComboCloseDelegate = value); } remove { Remove(h => h.m__ToolComboCloseDelegate, value); } }
        public event IActiveBar2Events_ToolKeyDownEventHandler ToolKeyDown { add { Add(h => h.m_ToolKeyDownDelegate = value); } remove { Remove(h => h.m_ToolKeyDownDelegate, value); } }
        public event IActiveBar2Events_ToolKeyUpEventHandler ToolKeyUp { add { Add(h => h.m_ToolKeyUpDelegate = value); } remove { Remove(h => h.m_ToolKeyUpDelegate, value); } }
        public event IActiveBar2Events_ToolKeyPressEventHandler ToolKeyPress { add { Add(h => h.m_ToolKeyPressDelegate = value); } remove { Remove(h => h.m_ToolKeyPressDelegate, value); } }
        public event IActiveBar2Events_ToolComboCloseEventHandler ToolComboClose { add { Add(h => h.m_ToolComboCloseDelegate = value); } remove { Remove(h => h.m_ToolComboCloseDelegate, value); } }
        public event IActiveBar2Events_QueryUnloadEventHandler QueryUnload { add { Add(h => h.m_QueryUnloadDelegate = value); } remove { Remove(h => h.m_QueryUnloadDelegate, value); } }

        /// <summary>
        /// Unadvises each joined helper by its cookie, then clears the list and the connection
        /// point. Afterwards Remove returns at once, so earlier handlers can no longer be removed
        /// one by one, while a new Add looks the connection point up again and starts a new list.
        /// </summary>
        public void Dispose()
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                    foreach (IActiveBar2Events_SinkHelper helper in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                m_aEventSinkHelpers = null;
                m_ConnectionPoint = null;
            }
        }
    }

    internal sealed partial class ICustomizeListboxEvents_EventProvider
    {
        /// <summary>
        /// These explicit implementations of ICustomizeListboxEvents_Event call this class's add_
        /// or remove_ method for the same event. Subscriptions made through the interface and
        /// through those methods therefore take the same path.
        /// </summary>
        event ICustomizeListboxEvents_SelChangeBandEventHandler ICustomizeListboxEvents_Event.SelChangeBand { add { add_SelChangeBand(value); } remove { remove_SelChangeBand(value); } }
        event ICustomizeListboxEvents_SelChangeCategoryEventHandler ICustomizeListboxEvents_Event.SelChangeCategory { add { add_SelChangeCategory(value); } remove { remove_SelChangeCategory(value); } }
        event ICustomizeListboxEvents_SelChangeToolEventHandler ICustomizeListboxEvents_Event.SelChangeTool { add { add_SelChangeTool(value); } remove { remove_SelChangeTool(value); } }
        event ICustomizeListboxEvents_ErrorEventHandler ICustomizeListboxEvents_Event.Error { add { add_Error(value); } remove { remove_Error(value); } }

        // Called by Dispose: unadvises the sinks still joined.
        void Finalize()
        {
            // Same teardown as IActiveBar2Events_EventProvider.Dispose: each cookie in the list is
            // unadvised, then both fields go to null. A second call finds a null list and
            // unadvises nothing.
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                    foreach (ICustomizeListboxEvents_SinkHelper helper in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                m_aEventSinkHelpers = null;
                m_ConnectionPoint = null;
            }
        }
    }

    public partial class ActiveBar2Class
    {
        /// <summary>
        /// Bands is returned as the Bands coclass interface, so a caller can use IBands members on
        /// it directly.
        /// </summary>
        public virtual extern Bands Bands { get; }
        /// <summary>
        /// These 46 events repeat those of IActiveBar2Events_Event in the same order and with the
        /// same handler types.
        /// </summary>
        public virtual extern event IActiveBar2Events_ToolClickEventHandler ToolClick;
        public virtual extern event IActiveBar2Events_ResetEventHandler Reset;
        public virtual extern event IActiveBar2Events_NewToolbarEventHandler NewToolbar;
        public virtual extern event IActiveBar2Events_ComboDropEventHandler ComboDrop;
        public virtual extern event IActiveBar2Events_ComboSelChangeEventHandler ComboSelChange;
        public virtual extern event IActiveBar2Events_TextChangeEventHandler TextChange;
        public virtual extern event IActiveBar2Events_BandOpenEventHandler BandOpen;
        public virtual extern event IActiveBar2Events_BandCloseEventHandler BandClose;
        public virtual extern event IActiveBar2Events_ToolDblClickEventHandler ToolDblClick;
        public virtual extern event IActiveBar2Events_BandMoveEventHandler BandMove;
        public virtual extern event IActiveBar2Events_BandResizeEventHandler BandResize;
        public virtual extern event IActiveBar2Events_ErrorEventHandler Error;
        public virtual extern event IActiveBar2Events_DataReadyEventHandler DataReady;
        public virtual extern event IActiveBar2Events_MouseEnterEventHandler MouseEnter;
        public virtual extern event IActiveBar2Events_MouseExitEventHandler MouseExit;
        public virtual extern event IActiveBar2Events_MenuItemEnterEventHandler MenuItemEnter;
        public virtual extern event IActiveBar2Events_MenuItemExitEventHandler MenuItemExit;
        public virtual extern event IActiveBar2Events_KeyDownEventHandler KeyDown;
        public virtual extern event IActiveBar2Events_KeyUpEventHandler KeyUp;
        public virtual extern event IActiveBar2Events_ChildBandChangeEventHandler ChildBandChange;
        public virtual extern event IActiveBar2Events_CustomizeBeginEventHandler CustomizeBegin;
        public virtual extern event IActiveBar2Events_FileDropEventHandler FileDrop;
        public virtual extern event IActiveBar2Events_CustomizeEndEventHandler CustomizeEnd;
        public virtual extern event IActiveBar2Events_MouseDownEventHandler MouseDown;
        public virtual extern event IActiveBar2Events_MouseMoveEventHandler MouseMove;
        public virtual extern event IActiveBar2Events_MouseUpEventHandler MouseUp;
        public virtual extern event IActiveBar2Events_ResizeEventHandler Resize;
        public virtual extern event IActiveBar2Events_BandDockEventHandler BandDock;
        public virtual extern event IActiveBar2Events_BandUndockEventHandler BandUndock;
        public virtual extern event IActiveBar2Events_ToolResetEventHandler ToolReset;
        public virtual extern event IActiveBar2Events_ToolGotFocusEventHandler ToolGotFocus;
        public virtual extern event IActiveBar2Events_ToolLostFocusEventHandler ToolLostFocus;
        public virtual extern event IActiveBar2Events_WhatsThisHelpEventHandler WhatsThisHelp;
        public virtual extern event IActiveBar2Events_CustomizeHelpEventHandler CustomizeHelp;
        public virtual extern event IActiveBar2Events__ToolKeyDownEventHandler _ToolKeyDown;
        public virtual extern event IActiveBar2Events__ToolKeyUpEventHandler _ToolKeyUp;
        public virtual extern event IActiveBar2Events_ClickEventHandler Click;
        public virtual extern event IActiveBar2Events_DblClickEventHandler DblClick;
        public virtual extern event IActiveBar2Events_CustomizeToolClickEventHandler CustomizeToolClick;
        public virtual extern event IActiveBar2Events__ToolKeyPressEventHandler _ToolKeyPress;
        public virtual extern event IActiveBar2Events__ToolComboCloseEventHandler _ToolComboClose;
        public virtual extern event IActiveBar2Events_ToolKeyDownEventHandler ToolKeyDown;
        public virtual extern event IActiveBar2Events_ToolKeyUpEventHandler ToolKeyUp;
        public virtual extern event IActiveBar2Events_ToolKeyPressEventHandler ToolKeyPress;
        public virtual extern event IActiveBar2Events_ToolComboCloseEventHandler ToolComboClose;
        public virtual extern event IActiveBar2Events_QueryUnloadEventHandler QueryUnload;
    }

    public partial class CustomizeListboxClass
    {
        /// <summary>
        /// These four events repeat ICustomizeListboxEvents_Event in its order and with its handler
        /// types.
        /// </summary>
        public virtual extern event ICustomizeListboxEvents_SelChangeBandEventHandler SelChangeBand;
        public virtual extern event ICustomizeListboxEvents_SelChangeCategoryEventHandler SelChangeCategory;
        public virtual extern event ICustomizeListboxEvents_SelChangeToolEventHandler SelChangeTool;
        public virtual extern event ICustomizeListboxEvents_ErrorEventHandler Error;
    }

    public partial class BandClass
    {
        /// <summary>
        /// Name has only a getter while Caption can also be set; Tools returns the Tools coclass
        /// interface.
        /// </summary>
        public virtual extern string Name { get; }
        public virtual extern string Caption { get; set; }
        public virtual extern Tools Tools { get; }
    }

    public partial class ToolClass
    {
        /// <summary>
        /// ID and Name are read-only here; Caption, Enabled and Visible can be set.
        /// </summary>
        public virtual extern int ID { get; }
        public virtual extern string Name { get; }
        public virtual extern string Caption { get; set; }
        public virtual extern bool Enabled { get; set; }
        public virtual extern bool Visible { get; set; }
    }
}

#pragma warning restore 1591
