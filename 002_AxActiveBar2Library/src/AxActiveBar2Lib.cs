/*
 * Turns callbacks from the ActiveBar2 COM event interface into argument objects that are handed to
 * an AxActiveBar2 control. Each IActiveBar2Events_* class holds one callback's parameters in
 * public fields that its constructor fills in order, with no checks or conversion.
 * AxActiveBar2EventMulticaster implements IActiveBar2Events. Each of its methods builds the
 * matching holder, or a bare System.EventArgs when the callback has no parameters, and passes it
 * to one RaiseOn method of the parent, with the parent as sender. For callbacks with ref or out
 * parameters, the method reads the holder's field back after the RaiseOn call returns, so a value
 * changed on the holder reaches the caller.
 */
using System;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using System.Windows.Forms;
using ActiveBar2Library;
using AxHost = System.Windows.Forms.AxHost;
namespace AxActiveBar2Library
{
    /// <summary>
    /// Carries the tool from a ToolClick callback. Nothing reads the field back after the parent
    /// call, so assigning a different tool to it has no effect on the caller.
    /// </summary>
    public class IActiveBar2Events_ToolClickEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolClickEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// Holds the band name passed with a Reset callback exactly as received. The constructor does
    /// not check it, so it can be null or empty if the caller sent that.
    /// </summary>
    public class IActiveBar2Events_ResetEvent {
        public string bandName;
        public IActiveBar2Events_ResetEvent(string bandName) {
            this.bandName = bandName;
        }
    }

    /// <summary>
    /// name is stored as the ReturnString object received, not as a string. NewToolbar never
    /// assigns the field back to its parameter, unlike the ref parameters handled further down.
    /// </summary>
    public class IActiveBar2Events_NewToolbarEvent {
        public ActiveBar2Library.ReturnString name;
        public IActiveBar2Events_NewToolbarEvent(ActiveBar2Library.ReturnString name) {
            this.name = name;
        }
    }

    /// <summary>
    /// ComboDrop, ComboSelChange and TextChange each get their own holder with the same single tool
    /// field, so each event keeps a distinct argument type.
    /// </summary>
    public class IActiveBar2Events_ComboDropEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ComboDropEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_ComboSelChangeEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ComboSelChangeEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_TextChangeEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_TextChangeEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// Pairs the band being opened with the ReturnBool cancel argument. BandOpen does not read
    /// cancel back after the parent call; the object only travels on to the parent.
    /// </summary>
    public class IActiveBar2Events_BandOpenEvent {
        public ActiveBar2Library.Band band;
        public ActiveBar2Library.ReturnBool cancel;
        public IActiveBar2Events_BandOpenEvent(ActiveBar2Library.Band band, ActiveBar2Library.ReturnBool cancel) {
            this.band = band;
            this.cancel = cancel;
        }
    }

    public class IActiveBar2Events_BandCloseEvent {
        public ActiveBar2Library.Band band;
        public IActiveBar2Events_BandCloseEvent(ActiveBar2Library.Band band) {
            this.band = band;
        }
    }

    public class IActiveBar2Events_ToolDblClickEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolDblClickEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// BandMove, BandClose, BandDock, BandUndock and ChildBandChange holders each carry only the
    /// band the callback names.
    /// </summary>
    public class IActiveBar2Events_BandMoveEvent {
        public ActiveBar2Library.Band band;
        public IActiveBar2Events_BandMoveEvent(ActiveBar2Library.Band band) {
            this.band = band;
        }
    }

    /// <summary>
    /// widths and heights are typed object because the callback receives them by ref as object.
    /// After the parent call, BandResize copies these two fields back to the caller, but bandWidth
    /// and bandHeight are never copied back.
    /// </summary>
    public class IActiveBar2Events_BandResizeEvent {
        public ActiveBar2Library.Band band;
        public object widths;
        public object heights;
        public int bandWidth;
        public int bandHeight;
        public IActiveBar2Events_BandResizeEvent(ActiveBar2Library.Band band, object widths, object heights, int bandWidth, int bandHeight) {
            this.band = band;
            this.widths = widths;
            this.heights = heights;
            this.bandWidth = bandWidth;
            this.bandHeight = bandHeight;
        }
    }

    /// <summary>
    /// Keeps all seven Error callback values in parameter order. Only description and cancelDisplay
    /// are Return* objects; number, scode, source, helpFile and helpContext are plain values, and
    /// Error writes none of them back.
    /// </summary>
    public class IActiveBar2Events_ErrorEvent {
        public short number;
        public ActiveBar2Library.ReturnString description;
        public int scode;
        public string source;
        public string helpFile;
        public int helpContext;
        public ActiveBar2Library.ReturnBool cancelDisplay;
        public IActiveBar2Events_ErrorEvent(short number, ActiveBar2Library.ReturnString description, int scode, string source, string helpFile, int helpContext, ActiveBar2Library.ReturnBool cancelDisplay) {
            this.number = number;
            this.description = description;
            this.scode = scode;
            this.source = source;
            this.helpFile = helpFile;
            this.helpContext = helpContext;
            this.cancelDisplay = cancelDisplay;
        }
    }

    /// <summary>
    /// MouseEnter, MouseExit, MenuItemEnter and MenuItemExit holders each carry the single tool the
    /// pointer or menu selection is on.
    /// </summary>
    public class IActiveBar2Events_MouseEnterEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_MouseEnterEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_MouseExitEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_MouseExitEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_MenuItemEnterEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_MenuItemEnterEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_MenuItemExitEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_MenuItemExitEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// keycode and shift stay shorts as received. KeyDown and KeyUp pass them along without writing
    /// anything back to the caller.
    /// </summary>
    public class IActiveBar2Events_KeyDownEvent {
        public short keycode;
        public short shift;
        public IActiveBar2Events_KeyDownEvent(short keycode, short shift) {
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    public class IActiveBar2Events_KeyUpEvent {
        public short keycode;
        public short shift;
        public IActiveBar2Events_KeyUpEvent(short keycode, short shift) {
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    public class IActiveBar2Events_ChildBandChangeEvent {
        public ActiveBar2Library.Band band;
        public IActiveBar2Events_ChildBandChangeEvent(ActiveBar2Library.Band band) {
            this.band = band;
        }
    }

    /// <summary>
    /// Pairs the band with the dropped file name. The string is stored unchecked, so it may be null
    /// or empty.
    /// </summary>
    public class IActiveBar2Events_FileDropEvent {
        public ActiveBar2Library.Band band;
        public string fileName;
        public IActiveBar2Events_FileDropEvent(ActiveBar2Library.Band band, string fileName) {
            this.band = band;
            this.fileName = fileName;
        }
    }

    /// <summary>
    /// bModified is the flag CustomizeEnd receives, stored as is.
    /// </summary>
    public class IActiveBar2Events_CustomizeEndEvent {
        public bool bModified;
        public IActiveBar2Events_CustomizeEndEvent(bool bModified) {
            this.bModified = bModified;
        }
    }

    /// <summary>
    /// button and shift are shorts and x and y are floats, stored without conversion. The down,
    /// move and up holders have the same layout but are separate types, so code written for one
    /// cannot take another.
    /// </summary>
    public class IActiveBar2Events_MouseDownEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public IActiveBar2Events_MouseDownEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class IActiveBar2Events_MouseMoveEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public IActiveBar2Events_MouseMoveEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class IActiveBar2Events_MouseUpEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public IActiveBar2Events_MouseUpEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// left, top, width and height are stored as given ints. Nothing checks that width or height is
    /// non-negative.
    /// </summary>
    public class IActiveBar2Events_ResizeEvent {
        public int left;
        public int top;
        public int width;
        public int height;
        public IActiveBar2Events_ResizeEvent(int left, int top, int width, int height) {
            this.left = left;
            this.top = top;
            this.width = width;
            this.height = height;
        }
    }

    public class IActiveBar2Events_BandDockEvent {
        public ActiveBar2Library.Band band;
        public IActiveBar2Events_BandDockEvent(ActiveBar2Library.Band band) {
            this.band = band;
        }
    }

    public class IActiveBar2Events_BandUndockEvent {
        public ActiveBar2Library.Band band;
        public IActiveBar2Events_BandUndockEvent(ActiveBar2Library.Band band) {
            this.band = band;
        }
    }

    /// <summary>
    /// ToolReset, ToolGotFocus and ToolLostFocus holders each carry only the affected tool.
    /// </summary>
    public class IActiveBar2Events_ToolResetEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolResetEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_ToolGotFocusEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolGotFocusEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    public class IActiveBar2Events_ToolLostFocusEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolLostFocusEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// Carries both a band and a tool plus the integer helpId, all stored as received, so either
    /// object may be null if the caller passes null.
    /// </summary>
    public class IActiveBar2Events_WhatsThisHelpEvent {
        public ActiveBar2Library.Band band;
        public ActiveBar2Library.Tool tool;
        public int helpId;
        public IActiveBar2Events_WhatsThisHelpEvent(ActiveBar2Library.Band band, ActiveBar2Library.Tool tool, int helpId) {
            this.band = band;
            this.tool = tool;
            this.helpId = helpId;
        }
    }

    /// <summary>
    /// controlId is the short that CustomizeHelp receives.
    /// </summary>
    public class IActiveBar2Events_CustomizeHelpEvent {
        public short controlId;
        public IActiveBar2Events_CustomizeHelpEvent(short controlId) {
            this.controlId = controlId;
        }
    }

    /// <summary>
    /// Holds only keycode and shift, matching the two parameters that _ToolKeyDown receives.
    /// </summary>
    public class IActiveBar2Events__ToolKeyDownEvent {
        public short keycode;
        public short shift;
        public IActiveBar2Events__ToolKeyDownEvent(short keycode, short shift) {
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// Same three fields as the ToolKeyUp holder. _ToolKeyUp does not copy keycode back, because
    /// its parameter is not by ref.
    /// </summary>
    public class IActiveBar2Events__ToolKeyUpEvent {
        public ActiveBar2Library.Tool tool;
        public short keycode;
        public short shift;
        public IActiveBar2Events__ToolKeyUpEvent(ActiveBar2Library.Tool tool, short keycode, short shift) {
            this.tool = tool;
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    public class IActiveBar2Events_CustomizeToolClickEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_CustomizeToolClickEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// keyascii is an int here. _ToolKeyPress passes it by value, so a changed value stays on the
    /// holder.
    /// </summary>
    public class IActiveBar2Events__ToolKeyPressEvent {
        public ActiveBar2Library.Tool tool;
        public int keyascii;
        public IActiveBar2Events__ToolKeyPressEvent(ActiveBar2Library.Tool tool, int keyascii) {
            this.tool = tool;
            this.keyascii = keyascii;
        }
    }

    public class IActiveBar2Events__ToolComboCloseEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events__ToolComboCloseEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// Of this holder's three fields, only keycode is copied back to the caller, into ToolKeyDown's
    /// ref argument after the parent call. Changes to tool or shift are dropped.
    /// </summary>
    public class IActiveBar2Events_ToolKeyDownEvent {
        public ActiveBar2Library.Tool tool;
        public short keycode;
        public short shift;
        public IActiveBar2Events_ToolKeyDownEvent(ActiveBar2Library.Tool tool, short keycode, short shift) {
            this.tool = tool;
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    public class IActiveBar2Events_ToolKeyUpEvent {
        public ActiveBar2Library.Tool tool;
        public short keycode;
        public short shift;
        public IActiveBar2Events_ToolKeyUpEvent(ActiveBar2Library.Tool tool, short keycode, short shift) {
            this.tool = tool;
            this.keycode = keycode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// keyascii is copied back into ToolKeyPress's ref argument once the parent call returns.
    /// </summary>
    public class IActiveBar2Events_ToolKeyPressEvent {
        public ActiveBar2Library.Tool tool;
        public int keyascii;
        public IActiveBar2Events_ToolKeyPressEvent(ActiveBar2Library.Tool tool, int keyascii) {
            this.tool = tool;
            this.keyascii = keyascii;
        }
    }

    public class IActiveBar2Events_ToolComboCloseEvent {
        public ActiveBar2Library.Tool tool;
        public IActiveBar2Events_ToolComboCloseEvent(ActiveBar2Library.Tool tool) {
            this.tool = tool;
        }
    }

    /// <summary>
    /// The constructor takes nothing, so cancel starts at the default 0. If nothing assigns it
    /// during RaiseOnQueryUnload, the caller's out argument receives that 0.
    /// </summary>
    public class IActiveBar2Events_QueryUnloadEvent {
        public short cancel;
        public IActiveBar2Events_QueryUnloadEvent() {
        }
    }

	/// <summary>
	/// With ClassInterfaceType.None, COM callers reach this class only through the interfaces it
	/// implements, here IActiveBar2Events, and no class interface is exposed.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxActiveBar2EventMulticaster : IActiveBar2Events {
		/// <summary>
		/// parent is both the target of every forwarded callback and the sender passed with each
		/// event. It is set only in the constructor; if it were null, every callback would throw
		/// NullReferenceException at its RaiseOn call.
		/// </summary>
		private AxActiveBar2 parent;
		public AxActiveBar2EventMulticaster(AxActiveBar2 parent) {
			this.parent = parent;
		}

        /// <summary>
        /// Every method is virtual, so a subclass can override a single callback and still inherit
        /// forwarding for the rest. Each call builds a new holder, so no state carries between
        /// callbacks.
        /// </summary>
        public virtual void ToolClick(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolClickEvent e = new IActiveBar2Events_ToolClickEvent(tool);
            parent.RaiseOnToolClick(parent, e);
        }

        public virtual void Reset(string bandName) {
            IActiveBar2Events_ResetEvent e = new IActiveBar2Events_ResetEvent(bandName);
            parent.RaiseOnReset(parent, e);
        }

        public virtual void NewToolbar(ActiveBar2Library.ReturnString name) {
            IActiveBar2Events_NewToolbarEvent e = new IActiveBar2Events_NewToolbarEvent(name);
            parent.RaiseOnNewToolbar(parent, e);
        }

        public virtual void ComboDrop(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ComboDropEvent e = new IActiveBar2Events_ComboDropEvent(tool);
            parent.RaiseOnComboDrop(parent, e);
        }

        public virtual void ComboSelChange(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ComboSelChangeEvent e = new IActiveBar2Events_ComboSelChangeEvent(tool);
            parent.RaiseOnComboSelChange(parent, e);
        }

        public virtual void TextChange(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_TextChangeEvent e = new IActiveBar2Events_TextChangeEvent(tool);
            parent.RaiseOnTextChange(parent, e);
        }

        public virtual void BandOpen(ActiveBar2Library.Band band, ActiveBar2Library.ReturnBool cancel) {
            IActiveBar2Events_BandOpenEvent e = new IActiveBar2Events_BandOpenEvent(band, cancel);
            parent.RaiseOnBandOpen(parent, e);
        }

        public virtual void BandClose(ActiveBar2Library.Band band) {
            IActiveBar2Events_BandCloseEvent e = new IActiveBar2Events_BandCloseEvent(band);
            parent.RaiseOnBandClose(parent, e);
        }

        public virtual void ToolDblClick(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolDblClickEvent e = new IActiveBar2Events_ToolDblClickEvent(tool);
            parent.RaiseOnToolDblClick(parent, e);
        }

        public virtual void BandMove(ActiveBar2Library.Band band) {
            IActiveBar2Events_BandMoveEvent e = new IActiveBar2Events_BandMoveEvent(band);
            parent.RaiseOnBandMove(parent, e);
        }

        /// <summary>
        /// Handles the two ref parameters by copying widths and heights into the holder, raising,
        /// then assigning the holder's values back. If the parent call replaces e.widths with a new
        /// array object, the caller's widths now points to that object; if nothing changes, the
        /// same references come back unchanged.
        /// </summary>
        public virtual void BandResize(ActiveBar2Library.Band band, ref object widths, ref object heights, int bandWidth, int bandHeight) {
            IActiveBar2Events_BandResizeEvent e = new IActiveBar2Events_BandResizeEvent(band, widths, heights, bandWidth, bandHeight);
            parent.RaiseOnBandResize(parent, e);
            widths = e.widths;
            heights = e.heights;
        }

        /// <summary>
        /// Error only forwards its values. The Return* objects are handed on as received, and
        /// nothing is assigned back after RaiseOnError.
        /// </summary>
        public virtual void Error(short number, ActiveBar2Library.ReturnString description, int scode, string source, string helpFile, int helpContext, ActiveBar2Library.ReturnBool cancelDisplay) {
            IActiveBar2Events_ErrorEvent e = new IActiveBar2Events_ErrorEvent(number, description, scode, source, helpFile, helpContext, cancelDisplay);
            parent.RaiseOnError(parent, e);
        }

        /// <summary>
        /// DataReady has no parameters, so a plain EventArgs instance stands in for a holder.
        /// </summary>
        public virtual void DataReady() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDataReady(parent, e);
        }

        public virtual void MouseEnter(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_MouseEnterEvent e = new IActiveBar2Events_MouseEnterEvent(tool);
            parent.RaiseOnMouseEnterEvent(parent, e);
        }

        public virtual void MouseExit(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_MouseExitEvent e = new IActiveBar2Events_MouseExitEvent(tool);
            parent.RaiseOnMouseExit(parent, e);
        }

        public virtual void MenuItemEnter(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_MenuItemEnterEvent e = new IActiveBar2Events_MenuItemEnterEvent(tool);
            parent.RaiseOnMenuItemEnter(parent, e);
        }

        public virtual void MenuItemExit(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_MenuItemExitEvent e = new IActiveBar2Events_MenuItemExitEvent(tool);
            parent.RaiseOnMenuItemExit(parent, e);
        }

        public virtual void KeyDown(short keycode, short shift) {
            IActiveBar2Events_KeyDownEvent e = new IActiveBar2Events_KeyDownEvent(keycode, shift);
            parent.RaiseOnKeyDownEvent(parent, e);
        }

        public virtual void KeyUp(short keycode, short shift) {
            IActiveBar2Events_KeyUpEvent e = new IActiveBar2Events_KeyUpEvent(keycode, shift);
            parent.RaiseOnKeyUpEvent(parent, e);
        }

        public virtual void ChildBandChange(ActiveBar2Library.Band band) {
            IActiveBar2Events_ChildBandChangeEvent e = new IActiveBar2Events_ChildBandChangeEvent(band);
            parent.RaiseOnChildBandChange(parent, e);
        }

        /// <summary>
        /// Like DataReady, CustomizeBegin forwards an empty EventArgs.
        /// </summary>
        public virtual void CustomizeBegin() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnCustomizeBegin(parent, e);
        }

        public virtual void FileDrop(ActiveBar2Library.Band band, string fileName) {
            IActiveBar2Events_FileDropEvent e = new IActiveBar2Events_FileDropEvent(band, fileName);
            parent.RaiseOnFileDrop(parent, e);
        }

        public virtual void CustomizeEnd(bool bModified) {
            IActiveBar2Events_CustomizeEndEvent e = new IActiveBar2Events_CustomizeEndEvent(bModified);
            parent.RaiseOnCustomizeEnd(parent, e);
        }

        /// <summary>
        /// Mouse coordinates pass through as floats exactly as received; no scaling or unit
        /// conversion happens here.
        /// </summary>
        public virtual void MouseDown(short button, short shift, float x, float y) {
            IActiveBar2Events_MouseDownEvent e = new IActiveBar2Events_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, e);
        }

        public virtual void MouseMove(short button, short shift, float x, float y) {
            IActiveBar2Events_MouseMoveEvent e = new IActiveBar2Events_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, e);
        }

        public virtual void MouseUp(short button, short shift, float x, float y) {
            IActiveBar2Events_MouseUpEvent e = new IActiveBar2Events_MouseUpEvent(button, shift, x, y);
            parent.RaiseOnMouseUpEvent(parent, e);
        }

        /// <summary>
        /// The four ints go into the holder unchanged and nothing is read back after
        /// RaiseOnResizeEvent.
        /// </summary>
        public virtual void Resize(int left, int top, int width, int height) {
            IActiveBar2Events_ResizeEvent e = new IActiveBar2Events_ResizeEvent(left, top, width, height);
            parent.RaiseOnResizeEvent(parent, e);
        }

        public virtual void BandDock(ActiveBar2Library.Band band) {
            IActiveBar2Events_BandDockEvent e = new IActiveBar2Events_BandDockEvent(band);
            parent.RaiseOnBandDock(parent, e);
        }

        public virtual void BandUndock(ActiveBar2Library.Band band) {
            IActiveBar2Events_BandUndockEvent e = new IActiveBar2Events_BandUndockEvent(band);
            parent.RaiseOnBandUndock(parent, e);
        }

        public virtual void ToolReset(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolResetEvent e = new IActiveBar2Events_ToolResetEvent(tool);
            parent.RaiseOnToolReset(parent, e);
        }

        public virtual void ToolGotFocus(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolGotFocusEvent e = new IActiveBar2Events_ToolGotFocusEvent(tool);
            parent.RaiseOnToolGotFocus(parent, e);
        }

        public virtual void ToolLostFocus(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolLostFocusEvent e = new IActiveBar2Events_ToolLostFocusEvent(tool);
            parent.RaiseOnToolLostFocus(parent, e);
        }

        /// <summary>
        /// Both band and tool are forwarded together, so a handler receives whichever of them the
        /// caller supplied.
        /// </summary>
        public virtual void WhatsThisHelp(ActiveBar2Library.Band band, ActiveBar2Library.Tool tool, int helpId) {
            IActiveBar2Events_WhatsThisHelpEvent e = new IActiveBar2Events_WhatsThisHelpEvent(band, tool, helpId);
            parent.RaiseOnWhatsThisHelp(parent, e);
        }

        public virtual void CustomizeHelp(short controlId) {
            IActiveBar2Events_CustomizeHelpEvent e = new IActiveBar2Events_CustomizeHelpEvent(controlId);
            parent.RaiseOnCustomizeHelp(parent, e);
        }

        public virtual void _ToolKeyDown(short keycode, short shift) {
            IActiveBar2Events__ToolKeyDownEvent e = new IActiveBar2Events__ToolKeyDownEvent(keycode, shift);
            parent.RaiseOn_ToolKeyDown(parent, e);
        }

        public virtual void _ToolKeyUp(ActiveBar2Library.Tool tool, short keycode, short shift) {
            IActiveBar2Events__ToolKeyUpEvent e = new IActiveBar2Events__ToolKeyUpEvent(tool, keycode, shift);
            parent.RaiseOn_ToolKeyUp(parent, e);
        }

        /// <summary>
        /// Click and DblClick carry no parameters and forward an empty EventArgs, the same pattern
        /// as DataReady.
        /// </summary>
        public virtual void Click() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnClickEvent(parent, e);
        }

        public virtual void DblClick() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDblClick(parent, e);
        }

        public virtual void CustomizeToolClick(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_CustomizeToolClickEvent e = new IActiveBar2Events_CustomizeToolClickEvent(tool);
            parent.RaiseOnCustomizeToolClick(parent, e);
        }

        public virtual void _ToolKeyPress(ActiveBar2Library.Tool tool, int keyascii) {
            IActiveBar2Events__ToolKeyPressEvent e = new IActiveBar2Events__ToolKeyPressEvent(tool, keyascii);
            parent.RaiseOn_ToolKeyPress(parent, e);
        }

        public virtual void _ToolComboClose(ActiveBar2Library.Tool tool) {
            IActiveBar2Events__ToolComboCloseEvent e = new IActiveBar2Events__ToolComboCloseEvent(tool);
            parent.RaiseOn_ToolComboClose(parent, e);
        }

        /// <summary>
        /// Copies keycode into the holder, raises, then assigns e.keycode back to the ref argument.
        /// Example: the caller passes 65; if e.keycode is set to 0 during RaiseOnToolKeyDown, the
        /// caller sees 0 afterwards; if nothing touches it, the caller still sees 65.
        /// </summary>
        public virtual void ToolKeyDown(ActiveBar2Library.Tool tool, ref short keycode, short shift) {
            IActiveBar2Events_ToolKeyDownEvent e = new IActiveBar2Events_ToolKeyDownEvent(tool, keycode, shift);
            parent.RaiseOnToolKeyDown(parent, e);
            keycode = e.keycode;
        }

        /// <summary>
        /// Same write-back as ToolKeyDown: only keycode returns to the caller, and shift is passed
        /// by value.
        /// </summary>
        public virtual void ToolKeyUp(ActiveBar2Library.Tool tool, ref short keycode, short shift) {
            IActiveBar2Events_ToolKeyUpEvent e = new IActiveBar2Events_ToolKeyUpEvent(tool, keycode, shift);
            parent.RaiseOnToolKeyUp(parent, e);
            keycode = e.keycode;
        }

        /// <summary>
        /// keyascii goes in and comes back through the holder. Example: 97 passed in and set to 65
        /// during RaiseOnToolKeyPress comes back as 65.
        /// </summary>
        public virtual void ToolKeyPress(ActiveBar2Library.Tool tool, ref int keyascii) {
            IActiveBar2Events_ToolKeyPressEvent e = new IActiveBar2Events_ToolKeyPressEvent(tool, keyascii);
            parent.RaiseOnToolKeyPress(parent, e);
            keyascii = e.keyascii;
        }

        /// <summary>
        /// ToolComboClose has no by-ref parameter, so nothing is copied back.
        /// </summary>
        public virtual void ToolComboClose(ActiveBar2Library.Tool tool) {
            IActiveBar2Events_ToolComboCloseEvent e = new IActiveBar2Events_ToolComboCloseEvent(tool);
            parent.RaiseOnToolComboClose(parent, e);
        }

        /// <summary>
        /// An out parameter must be assigned before return, so cancel is set from e.cancel after
        /// the parent call. It is 0 unless something assigned the field during RaiseOnQueryUnload.
        /// </summary>
        public virtual void QueryUnload(out short cancel) {
            IActiveBar2Events_QueryUnloadEvent e = new IActiveBar2Events_QueryUnloadEvent();
            parent.RaiseOnQueryUnload(parent, e);
            cancel = e.cancel;
        }
	}
}
