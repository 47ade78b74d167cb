/*
 * Hosts the ActiveBar2 ActiveX control on a Windows Forms form through AxHost and turns its COM
 * events into .NET events. After AxHost creates the control it calls AttachInterfaces, which keeps
 * the control's object as ocx. It then calls CreateSink, which advises an
 * AxActiveBar2EventMulticaster on the IActiveBar2Events connection point and keeps the cookie that
 * DetachSink gives back. Bands reads through the Ocx getter, which can also create and join an
 * object of a type loaded by name when GetOcx() has nothing. CreateHandle lets a
 * NotSupportedException from window creation pass in that case.
 */
using System;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using ActiveBar2Library;

namespace AxActiveBar2Library
{
    // The AxHost wrapper of the ActiveBar2 control: the events that AxActiveBar2EventMulticaster raises through
    // the RaiseOn* methods, the control's Bands, and the joining of the control (AttachInterfaces, CreateSink).
    [AxHost.Clsid("{4932cef4-2caa-11d2-a165-0060081c43d9}")]
    public class AxActiveBar2 : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds or the Ocx getter creates the object by type name;
        /// Bands reads it only through Ocx.
        /// </summary>
        private IActiveBar2 ocx;
        /// <summary>
        /// Created anew each time CreateSink runs; it is the object registered with the connection
        /// point.
        /// </summary>
        private AxActiveBar2EventMulticaster eventMulticaster;
        private IConnectionPoint connectionPoint;
        /// <summary>
        /// Cookie returned by Advise in CreateSink; DetachSink must pass the same value to
        /// Unadvise.
        /// </summary>
        private int cookie;

        /// <summary>
        /// The base constructor gets the control's CLSID, the same one as the AxHost.Clsid
        /// attribute on the class.
        /// </summary>
        public AxActiveBar2() : base("4932cef4-2caa-11d2-a165-0060081c43d9")
        {
        }

        public virtual Bands Bands
        {
            // Goes through Ocx rather than ocx. The first read may therefore create the object by
            // type name, and a read with no control at all throws InvalidActiveXStateException
            // instead of a NullReferenceException.
            get { return Ocx.Bands; }
        }

        /// <summary>
        /// These are the same 46 events in the same order as IActiveBar2Events_Event. The ones that
        /// share a name with an inherited Control event (MouseEnter, KeyDown, KeyUp, MouseDown,
        /// MouseMove, MouseUp, Resize, Click) carry an Event suffix here, so they stand beside the
        /// Control events instead of hiding them.
        /// </summary>
        public event System.EventHandler<IActiveBar2Events_ToolClickEvent> ToolClick;
        public event System.EventHandler<IActiveBar2Events_ResetEvent> Reset;
        public event System.EventHandler<IActiveBar2Events_NewToolbarEvent> NewToolbar;
        public event System.EventHandler<IActiveBar2Events_ComboDropEvent> ComboDrop;
        public event System.EventHandler<IActiveBar2Events_ComboSelChangeEvent> ComboSelChange;
        public event System.EventHandler<IActiveBar2Events_TextChangeEvent> TextChange;
        public event System.EventHandler<IActiveBar2Events_BandOpenEvent> BandOpen;
        public event System.EventHandler<IActiveBar2Events_BandCloseEvent> BandClose;
        public event System.EventHandler<IActiveBar2Events_ToolDblClickEvent> ToolDblClick;
        public event System.EventHandler<IActiveBar2Events_BandMoveEvent> BandMove;
        public event System.EventHandler<IActiveBar2Events_BandResizeEvent> BandResize;
        public event System.EventHandler<IActiveBar2Events_ErrorEvent> Error;
        /// <summary>
        /// DataReady, CustomizeBegin, ClickEvent and DblClick carry no event data and use plain
        /// EventHandler; their RaiseOn methods take System.EventArgs.
        /// </summary>
        public event System.EventHandler DataReady;
        public event System.EventHandler<IActiveBar2Events_MouseEnterEvent> MouseEnterEvent;
        public event System.EventHandler<IActiveBar2Events_MouseExitEvent> MouseExit;
        public event System.EventHandler<IActiveBar2Events_MenuItemEnterEvent> MenuItemEnter;
        public event System.EventHandler<IActiveBar2Events_MenuItemExitEvent> MenuItemExit;
        public event System.EventHandler<IActiveBar2Events_KeyDownEvent> KeyDownEvent;
        public event System.EventHandler<IActiveBar2Events_KeyUpEvent> KeyUpEvent;
        public event System.EventHandler<IActiveBar2Events_ChildBandChangeEvent> ChildBandChange;
        public event System.EventHandler CustomizeBegin;
        public event System.EventHandler<IActiveBar2Events_FileDropEvent> FileDrop;
        public event System.EventHandler<IActiveBar2Events_CustomizeEndEvent> CustomizeEnd;
        public event System.EventHandler<IActiveBar2Events_MouseDownEvent> MouseDownEvent;
        public event System.EventHandler<IActiveBar2Events_MouseMoveEvent> MouseMoveEvent;
        public event System.EventHandler<IActiveBar2Events_MouseUpEvent> MouseUpEvent;
        public event System.EventHandler<IActiveBar2Events_ResizeEvent> ResizeEvent;
        public event System.EventHandler<IActiveBar2Events_BandDockEvent> BandDock;
        public event System.EventHandler<IActiveBar2Events_BandUndockEvent> BandUndock;
        public event System.EventHandler<IActiveBar2Events_ToolResetEvent> ToolReset;
        public event System.EventHandler<IActiveBar2Events_ToolGotFocusEvent> ToolGotFocus;
        public event System.EventHandler<IActiveBar2Events_ToolLostFocusEvent> ToolLostFocus;
        public event System.EventHandler<IActiveBar2Events_WhatsThisHelpEvent> WhatsThisHelp;
        public event System.EventHandler<IActiveBar2Events_CustomizeHelpEvent> CustomizeHelp;
        public event System.EventHandler<IActiveBar2Events__ToolKeyDownEvent> _ToolKeyDown;
        public event System.EventHandler<IActiveBar2Events__ToolKeyUpEvent> _ToolKeyUp;
        public event System.EventHandler ClickEvent;
        public event System.EventHandler DblClick;
        public event System.EventHandler<IActiveBar2Events_CustomizeToolClickEvent> CustomizeToolClick;
        public event System.EventHandler<IActiveBar2Events__ToolKeyPressEvent> _ToolKeyPress;
        public event System.EventHandler<IActiveBar2Events__ToolComboCloseEvent> _ToolComboClose;
        public event System.EventHandler<IActiveBar2Events_ToolKeyDownEvent> ToolKeyDown;
        public event System.EventHandler<IActiveBar2Events_ToolKeyUpEvent> ToolKeyUp;
        public event System.EventHandler<IActiveBar2Events_ToolKeyPressEvent> ToolKeyPress;
        public event System.EventHandler<IActiveBar2Events_ToolComboCloseEvent> ToolComboClose;
        public event System.EventHandler<IActiveBar2Events_QueryUnloadEvent> QueryUnload;

        /// <summary>
        /// Each RaiseOn method invokes its event through ?., which reads the delegate field once.
        /// With no subscribers nothing happens, and a handler removed on another thread between
        /// check and call cannot cause a NullReferenceException. Handlers run on the calling
        /// thread, in the order they were added.
        /// </summary>
        internal void RaiseOnToolClick(object sender, IActiveBar2Events_ToolClickEvent e) { ToolClick?.Invoke(sender, e); }
        internal void RaiseOnReset(object sender, IActiveBar2Events_ResetEvent e) { Reset?.Invoke(sender, e); }
        internal void RaiseOnNewToolbar(object sender, IActiveBar2Events_NewToolbarEvent e) { NewToolbar?.Invoke(sender, e); }
        internal void RaiseOnComboDrop(object sender, IActiveBar2Events_ComboDropEvent e) { ComboDrop?.Invoke(sender, e); }
        internal void RaiseOnComboSelChange(object sender, IActiveBar2Events_ComboSelChangeEvent e) { ComboSelChange?.Invoke(sender, e); }
        internal void RaiseOnTextChange(object sender, IActiveBar2Events_TextChangeEvent e) { TextChange?.Invoke(sender, e); }
        internal void RaiseOnBandOpen(object sender, IActiveBar2Events_BandOpenEvent e) { BandOpen?.Invoke(sender, e); }
        internal void RaiseOnBandClose(object sender, IActiveBar2Events_BandCloseEvent e) { BandClose?.Invoke(sender, e); }
        internal void RaiseOnToolDblClick(object sender, IActiveBar2Events_ToolDblClickEvent e) { ToolDblClick?.Invoke(sender, e); }
        internal void RaiseOnBandMove(object sender, IActiveBar2Events_BandMoveEvent e) { BandMove?.Invoke(sender, e); }
        internal void RaiseOnBandResize(object sender, IActiveBar2Events_BandResizeEvent e) { BandResize?.Invoke(sender, e); }
        internal void RaiseOnError(object sender, IActiveBar2Events_ErrorEvent e) { Error?.Invoke(sender, e); }
        internal void RaiseOnDataReady(object sender, System.EventArgs e) { DataReady?.Invoke(sender, e); }
        internal void RaiseOnMouseEnterEvent(object sender, IActiveBar2Events_MouseEnterEvent e) { MouseEnterEvent?.Invoke(sender, e); }
        internal void RaiseOnMouseExit(object sender, IActiveBar2Events_MouseExitEvent e) { MouseExit?.Invoke(sender, e); }
        internal void RaiseOnMenuItemEnter(object sender, IActiveBar2Events_MenuItemEnterEvent e) { MenuItemEnter?.Invoke(sender, e); }
        internal void RaiseOnMenuItemExit(object sender, IActiveBar2Events_MenuItemExitEvent e) { MenuItemExit?.Invoke(sender, e); }
        internal void RaiseOnKeyDownEvent(object sender, IActiveBar2Events_KeyDownEvent e) { KeyDownEvent?.Invoke(sender, e); }
        internal void RaiseOnKeyUpEvent(object sender, IActiveBar2Events_KeyUpEvent e) { KeyUpEvent?.Invoke(sender, e); }
        internal void RaiseOnChildBandChange(object sender, IActiveBar2Events_ChildBandChangeEvent e) { ChildBandChange?.Invoke(sender, e); }
        internal void RaiseOnCustomizeBegin(object sender, System.EventArgs e) { CustomizeBegin?.Invoke(sender, e); }
        internal void RaiseOnFileDrop(object sender, IActiveBar2Events_FileDropEvent e) { FileDrop?.Invoke(sender, e); }
        internal void RaiseOnCustomizeEnd(object sender, IActiveBar2Events_CustomizeEndEvent e) { CustomizeEnd?.Invoke(sender, e); }
        internal void RaiseOnMouseDownEvent(object sender, IActiveBar2Events_MouseDownEvent e) { MouseDownEvent?.Invoke(sender, e); }
        internal void RaiseOnMouseMoveEvent(object sender, IActiveBar2Events_MouseMoveEvent e) { MouseMoveEvent?.Invoke(sender, e); }
        internal void RaiseOnMouseUpEvent(object sender, IActiveBar2Events_MouseUpEvent e) { MouseUpEvent?.Invoke(sender, e); }
        internal void RaiseOnResizeEvent(object sender, IActiveBar2Events_ResizeEvent e) { ResizeEvent?.Invoke(sender, e); }
        internal void RaiseOnBandDock(object sender, IActiveBar2Events_BandDockEvent e) { BandDock?.Invoke(sender, e); }
        internal void RaiseOnBandUndock(object sender, IActiveBar2Events_BandUndockEvent e) { BandUndock?.Invoke(sender, e); }
        internal void RaiseOnToolReset(object sender, IActiveBar2Events_ToolResetEvent e) { ToolReset?.Invoke(sender, e); }
        internal void RaiseOnToolGotFocus(object sender, IActiveBar2Events_ToolGotFocusEvent e) { ToolGotFocus?.Invoke(sender, e); }
        internal void RaiseOnToolLostFocus(object sender, IActiveBar2Events_ToolLostFocusEvent e) { ToolLostFocus?.Invoke(sender, e); }
        internal void RaiseOnWhatsThisHelp(object sender, IActiveBar2Events_WhatsThisHelpEvent e) { WhatsThisHelp?.Invoke(sender, e); }
        internal void RaiseOnCustomizeHelp(object sender, IActiveBar2Events_CustomizeHelpEvent e) { CustomizeHelp?.Invoke(sender, e); }
        internal void RaiseOn_ToolKeyDown(object sender, IActiveBar2Events__ToolKeyDownEvent e) { _ToolKeyDown?.Invoke(sender, e); }
        internal void RaiseOn_ToolKeyUp(object sender, IActiveBar2Events__ToolKeyUpEvent e) { _ToolKeyUp?.Invoke(sender, e); }
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) { ClickEvent?.Invoke(sender, e); }
        internal void RaiseOnDblClick(object sender, System.EventArgs e) { DblClick?.Invoke(sender, e); }
        internal void RaiseOnCustomizeToolClick(object sender, IActiveBar2Events_CustomizeToolClickEvent e) { CustomizeToolClick?.Invoke(sender, e); }
        internal void RaiseOn_ToolKeyPress(object sender, IActiveBar2Events__ToolKeyPressEvent e) { _ToolKeyPress?.Invoke(sender, e); }
        internal void RaiseOn_ToolComboClose(object sender, IActiveBar2Events__ToolComboCloseEvent e) { _ToolComboClose?.Invoke(sender, e); }
        internal void RaiseOnToolKeyDown(object sender, IActiveBar2Events_ToolKeyDownEvent e) { ToolKeyDown?.Invoke(sender, e); }
        internal void RaiseOnToolKeyUp(object sender, IActiveBar2Events_ToolKeyUpEvent e) { ToolKeyUp?.Invoke(sender, e); }
        internal void RaiseOnToolKeyPress(object sender, IActiveBar2Events_ToolKeyPressEvent e) { ToolKeyPress?.Invoke(sender, e); }
        internal void RaiseOnToolComboClose(object sender, IActiveBar2Events_ToolComboCloseEvent e) { ToolComboClose?.Invoke(sender, e); }
        internal void RaiseOnQueryUnload(object sender, IActiveBar2Events_QueryUnloadEvent e) { QueryUnload?.Invoke(sender, e); }

        protected override void CreateSink()
        {
            try
            {
                // Built before the lookup so that Advise has a sink to register.
                eventMulticaster = new AxActiveBar2EventMulticaster(this);
                // If AttachInterfaces left ocx null, the cast yields null and the next call throws
                // NullReferenceException. An object without this connection point or without
                // IConnectionPointContainer also throws here, and the catch drops each case,
                // leaving no events.
                Guid iid = typeof(IActiveBar2Events).GUID;
                ((IConnectionPointContainer)ocx).FindConnectionPoint(ref iid, out connectionPoint);
                // The cookie is kept for DetachSink.
                connectionPoint.Advise(eventMulticaster, out cookie);
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                // If CreateSink never advised, connectionPoint is null and this call throws; the
                // catch drops that, so no exception leaves this method.
                connectionPoint.Unadvise(cookie);
            }
            catch (Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                // A control object that does not implement IActiveBar2 makes the cast throw and
                // the catch leaves ocx null. Since GetOcx() is then non-null, the Ocx getter skips
                // the by-name path and throws InvalidActiveXStateException.
                ocx = (IActiveBar2)GetOcx();
            }
            catch (Exception)
            {
            }
        }

        // Mono hook. Mono has no COM/ActiveX: there GetOcx() stays null, AttachInterfaces and CreateSink are never
        // called and AxHost.CreateHandle throws NotSupportedException. Then the control object is the stand-in
        // class named below (stubs/ActiveBar2, found by name, so this assembly takes no reference to it), joined
        // on first use as AttachInterfaces and CreateSink join the real control; the wrapper gets no window.
        private const string StandInTypeName = "ActiveBar2Library.ActiveBar2StandIn, Stubs.ActiveBar2";

        private IActiveBar2 Ocx
        {
            get
            {
                // Worked case with no ActiveX object: ocx and GetOcx() are null and Type.GetType
                // resolves the name, so one instance is created and joined. Later reads find ocx
                // set and return it without creating another. If the named assembly cannot be
                // found, Type.GetType returns null and the getter throws below.
                if (ocx == null && GetOcx() == null && Type.GetType(StandInTypeName) != null)
                {
                    ocx = (IActiveBar2)Activator.CreateInstance(Type.GetType(StandInTypeName));
                    // CreateSink casts the new object to IConnectionPointContainer, so events
                    // arrive only if that type implements it. Otherwise the failure stays inside
                    // CreateSink's catch and the object is still returned.
                    CreateSink();
                }
                // Reached with ocx null when the ActiveX object exists but is not an IActiveBar2,
                // or when neither it nor the named type is available. The exception names the
                // Bands property get, the only reader of Ocx here.
                if (ocx == null) throw new InvalidActiveXStateException("Bands", ActiveXInvokeKind.PropertyGet);
                return ocx;
            }
        }

        /// <summary>
        /// The when filter is checked before the catch is chosen, so a NotSupportedException is
        /// dropped only while GetOcx() is null and the wrapper then simply has no window. With a
        /// real control, or for any other exception, the exception from base.CreateHandle still
        /// reaches the caller.
        /// </summary>
        protected override void CreateHandle()
        {
            try
            {
                base.CreateHandle();
            }
            catch (NotSupportedException) when (GetOcx() == null)
            {
            }
        }
    }
}
