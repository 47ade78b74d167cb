/*
 * Forwards each call made through the IActiveBar2Events interface to a delegate field of the same
 * name, so managed code can handle these events by assigning delegates. Each interface method
 * reads its own field and, if a delegate is present, invokes it with the arguments exactly as
 * received; otherwise the call has no effect. The public fields are the only state, and the
 * constructor starts them all at null or zero. Parameters declared ref or out carry values set by
 * the handler back to the caller, while every other argument travels one way only.
 */
#pragma warning disable 1591

namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System;
    
    
    /// <summary>
    /// The FHidden flag is passed as its Int16 value, which the attribute's short overload accepts,
    /// and marks the class hidden in a type library. ClassInterfaceType.None stops COM interop from
    /// exposing a class interface, so COM clients reach this object only through the interfaces it
    /// implements, here IActiveBar2Events.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((System.Int16)(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)))]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class IActiveBar2Events_SinkHelper : IActiveBar2Events
    {
        
        /// <summary>
        /// Each delegate field backs the interface method of the same name. A null field makes that
        /// method a no-op, and a multicast delegate stored here runs all of its handlers in order
        /// on one call.
        /// </summary>
        public IActiveBar2Events_ToolClickEventHandler m_ToolClickDelegate;
        
        public IActiveBar2Events_ResetEventHandler m_ResetDelegate;
        
        public IActiveBar2Events_NewToolbarEventHandler m_NewToolbarDelegate;
        
        public IActiveBar2Events_ComboDropEventHandler m_ComboDropDelegate;
        
        public IActiveBar2Events_ComboSelChangeEventHandler m_ComboSelChangeDelegate;
        
        public IActiveBar2Events_TextChangeEventHandler m_TextChangeDelegate;
        
        public IActiveBar2Events_BandOpenEventHandler m_BandOpenDelegate;
        
        public IActiveBar2Events_BandCloseEventHandler m_BandCloseDelegate;
        
        public IActiveBar2Events_ToolDblClickEventHandler m_ToolDblClickDelegate;
        
        public IActiveBar2Events_BandMoveEventHandler m_BandMoveDelegate;
        
        public IActiveBar2Events_BandResizeEventHandler m_BandResizeDelegate;
        
        public IActiveBar2Events_ErrorEventHandler m_ErrorDelegate;
        
        public IActiveBar2Events_DataReadyEventHandler m_DataReadyDelegate;
        
        public IActiveBar2Events_MouseEnterEventHandler m_MouseEnterDelegate;
        
        public IActiveBar2Events_MouseExitEventHandler m_MouseExitDelegate;
        
        public IActiveBar2Events_MenuItemEnterEventHandler m_MenuItemEnterDelegate;
        
        public IActiveBar2Events_MenuItemExitEventHandler m_MenuItemExitDelegate;
        
        public IActiveBar2Events_KeyDownEventHandler m_KeyDownDelegate;
        
        public IActiveBar2Events_KeyUpEventHandler m_KeyUpDelegate;
        
        public IActiveBar2Events_ChildBandChangeEventHandler m_ChildBandChangeDelegate;
        
        public IActiveBar2Events_CustomizeBeginEventHandler m_CustomizeBeginDelegate;
        
        public IActiveBar2Events_FileDropEventHandler m_FileDropDelegate;
        
        public IActiveBar2Events_CustomizeEndEventHandler m_CustomizeEndDelegate;
        
        public IActiveBar2Events_MouseDownEventHandler m_MouseDownDelegate;
        
        public IActiveBar2Events_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public IActiveBar2Events_MouseUpEventHandler m_MouseUpDelegate;
        
        public IActiveBar2Events_ResizeEventHandler m_ResizeDelegate;
        
        public IActiveBar2Events_BandDockEventHandler m_BandDockDelegate;
        
        public IActiveBar2Events_BandUndockEventHandler m_BandUndockDelegate;
        
        public IActiveBar2Events_ToolResetEventHandler m_ToolResetDelegate;
        
        public IActiveBar2Events_ToolGotFocusEventHandler m_ToolGotFocusDelegate;
        
        public IActiveBar2Events_ToolLostFocusEventHandler m_ToolLostFocusDelegate;
        
        public IActiveBar2Events_WhatsThisHelpEventHandler m_WhatsThisHelpDelegate;
        
        public IActiveBar2Events_CustomizeHelpEventHandler m_CustomizeHelpDelegate;
        
        public IActiveBar2Events__ToolKeyDownEventHandler m__ToolKeyDownDelegate;
        
        public IActiveBar2Events__ToolKeyUpEventHandler m__ToolKeyUpDelegate;
        
        public IActiveBar2Events_ClickEventHandler m_ClickDelegate;
        
        public IActiveBar2Events_DblClickEventHandler m_DblClickDelegate;
        
        public IActiveBar2Events_CustomizeToolClickEventHandler m_CustomizeToolClickDelegate;
        
        public IActiveBar2Events__ToolKeyPressEventHandler m__ToolKeyPressDelegate;
        
        public IActiveBar2Events__ToolComboCloseEventHandler m__ToolComboCloseDelegate;
        
        public IActiveBar2Events_ToolKeyDownEventHandler m_ToolKeyDownDelegate;
        
        public IActiveBar2Events_ToolKeyUpEventHandler m_ToolKeyUpDelegate;
        
        public IActiveBar2Events_ToolKeyPressEventHandler m_ToolKeyPressDelegate;
        
        public IActiveBar2Events_ToolComboCloseEventHandler m_ToolComboCloseDelegate;
        
        public IActiveBar2Events_QueryUnloadEventHandler m_QueryUnloadDelegate;
        
        /// <summary>
        /// Starts at zero from the constructor; it is public, so any code holding the sink can read
        /// or assign it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The delegate runs synchronously on the calling thread, so this interface call does not
        /// return until the handler finishes. An exception thrown by the handler leaves this
        /// method, because nothing here catches it.
        /// </summary>
        public void ToolClick(Tool tool)
        {
             // Invoking a null delegate throws NullReferenceException, so the null test comes
             // first; with no handler attached the event is dropped silently.
             if((m_ToolClickDelegate != null))
            {
                m_ToolClickDelegate(tool);
                return;
            }
        }
        
        public void Reset(string name)
        {
             if((m_ResetDelegate != null))
            {
                m_ResetDelegate(name);
                return;
            }
        }
        
        /// <summary>
        /// Unlike Reset, which gets a plain string, NewToolbar passes its ReturnString argument
        /// through untouched; this method reads nothing back from it and returns nothing itself.
        /// </summary>
        public void NewToolbar(ReturnString name)
        {
             if((m_NewToolbarDelegate != null))
            {
                m_NewToolbarDelegate(name);
                return;
            }
        }
        
        /// <summary>
        /// ComboDrop, ComboSelChange and TextChange share the same one-argument shape and differ
        /// only in which field they read, so a handler attached to one never fires for the others.
        /// </summary>
        public void ComboDrop(Tool tool)
        {
             if((m_ComboDropDelegate != null))
            {
                m_ComboDropDelegate(tool);
                return;
            }
        }
        
        public void ComboSelChange(Tool tool)
        {
             if((m_ComboSelChangeDelegate != null))
            {
                m_ComboSelChangeDelegate(tool);
                return;
            }
        }
        
        public void TextChange(Tool tool)
        {
             if((m_TextChangeDelegate != null))
            {
                m_TextChangeDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// The ReturnBool cancel argument goes to the handler as received; any effect of setting it
        /// depends on that type, not on this method.
        /// </summary>
        public void BandOpen(Band band, ReturnBool cancel)
        {
             if((m_BandOpenDelegate != null))
            {
                m_BandOpenDelegate(band, cancel);
                return;
            }
        }
        
        public void BandClose(Band band)
        {
             if((m_BandCloseDelegate != null))
            {
                m_BandCloseDelegate(band);
                return;
            }
        }
        
        public void ToolDblClick(Tool tool)
        {
             if((m_ToolDblClickDelegate != null))
            {
                m_ToolDblClickDelegate(tool);
                return;
            }
        }
        
        public void BandMove(Band band)
        {
             if((m_BandMoveDelegate != null))
            {
                m_BandMoveDelegate(band);
                return;
            }
        }
        
        /// <summary>
        /// newWidth and newHeight are ref object while oldWidth and oldHeight are plain ints, so
        /// only the new size can be changed by a handler.
        /// </summary>
        public void BandResize(Band band, ref object newWidth, ref object newHeight, int oldWidth, int oldHeight)
        {
             if((m_BandResizeDelegate != null))
            {
                // Passing by ref forwards the caller's own storage locations: if a handler assigns
                // newWidth = 200, the caller's variable holds 200 after this returns. With no
                // handler, both keep the values they came in with, and with a multicast delegate
                // each handler sees what the previous one left.
                m_BandResizeDelegate(band, ref newWidth, ref newHeight, oldWidth, oldHeight);
                return;
            }
        }
        
        /// <summary>
        /// All seven arguments are forwarded in declaration order; number and scode are not
        /// interpreted here, and only the handler decides what to do with description and
        /// cancelDisplay.
        /// </summary>
        public void Error(short number, ReturnString description, int scode, string source, string helpFile, int helpContext, ReturnBool cancelDisplay)
        {
             if((m_ErrorDelegate != null))
            {
                m_ErrorDelegate(number, description, scode, source, helpFile, helpContext, cancelDisplay);
                return;
            }
        }
        
        /// <summary>
        /// Parameterless events such as this one, CustomizeBegin, Click and DblClick carry no data;
        /// the handler learns only that the event occurred.
        /// </summary>
        public void DataReady()
        {
             if((m_DataReadyDelegate != null))
            {
                m_DataReadyDelegate();
                return;
            }
        }
        
        public void MouseEnter(Tool tool)
        {
             if((m_MouseEnterDelegate != null))
            {
                m_MouseEnterDelegate(tool);
                return;
            }
        }
        
        public void MouseExit(Tool tool)
        {
             if((m_MouseExitDelegate != null))
            {
                m_MouseExitDelegate(tool);
                return;
            }
        }
        
        public void MenuItemEnter(Tool tool)
        {
             if((m_MenuItemEnterDelegate != null))
            {
                m_MenuItemEnterDelegate(tool);
                return;
            }
        }
        
        public void MenuItemExit(Tool tool)
        {
             if((m_MenuItemExitDelegate != null))
            {
                m_MenuItemExitDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// keyCode and shift are passed by value, so a handler cannot change them for the caller;
        /// ToolKeyDown below takes keyCode by ref instead.
        /// </summary>
        public void KeyDown(short keyCode, short shift)
        {
             if((m_KeyDownDelegate != null))
            {
                m_KeyDownDelegate(keyCode, shift);
                return;
            }
        }
        
        public void KeyUp(short keyCode, short shift)
        {
             if((m_KeyUpDelegate != null))
            {
                m_KeyUpDelegate(keyCode, shift);
                return;
            }
        }
        
        public void ChildBandChange(Band band)
        {
             if((m_ChildBandChangeDelegate != null))
            {
                m_ChildBandChangeDelegate(band);
                return;
            }
        }
        
        /// <summary>
        /// CustomizeBegin and CustomizeEnd use separate fields, so handlers for the start and end
        /// of customizing must be attached independently.
        /// </summary>
        public void CustomizeBegin()
        {
             if((m_CustomizeBeginDelegate != null))
            {
                m_CustomizeBeginDelegate();
                return;
            }
        }
        
        public void FileDrop(Band band, string fileName)
        {
             if((m_FileDropDelegate != null))
            {
                m_FileDropDelegate(band, fileName);
                return;
            }
        }
        
        /// <summary>
        /// changed is forwarded as received; this method draws no conclusion from it.
        /// </summary>
        public void CustomizeEnd(bool changed)
        {
             if((m_CustomizeEndDelegate != null))
            {
                m_CustomizeEndDelegate(changed);
                return;
            }
        }
        
        /// <summary>
        /// MouseDown, MouseMove and MouseUp share one signature, two shorts for button and shift
        /// plus float coordinates, all forwarded by value and unchanged.
        /// </summary>
        public void MouseDown(short button, short shift, float x, float y)
        {
             if((m_MouseDownDelegate != null))
            {
                m_MouseDownDelegate(button, shift, x, y);
                return;
            }
        }
        
        public void MouseMove(short button, short shift, float x, float y)
        {
             if((m_MouseMoveDelegate != null))
            {
                m_MouseMoveDelegate(button, shift, x, y);
                return;
            }
        }
        
        public void MouseUp(short button, short shift, float x, float y)
        {
             if((m_MouseUpDelegate != null))
            {
                m_MouseUpDelegate(button, shift, x, y);
                return;
            }
        }
        
        /// <summary>
        /// left, top, width and height reach the handler as given; zero or negative sizes are
        /// neither checked nor clamped here.
        /// </summary>
        public void Resize(int left, int top, int width, int height)
        {
             if((m_ResizeDelegate != null))
            {
                m_ResizeDelegate(left, top, width, height);
                return;
            }
        }
        
        public void BandDock(Band band)
        {
             if((m_BandDockDelegate != null))
            {
                m_BandDockDelegate(band);
                return;
            }
        }
        
        public void BandUndock(Band band)
        {
             if((m_BandUndockDelegate != null))
            {
                m_BandUndockDelegate(band);
                return;
            }
        }
        
        public void ToolReset(Tool tool)
        {
             if((m_ToolResetDelegate != null))
            {
                m_ToolResetDelegate(tool);
                return;
            }
        }
        
        public void ToolGotFocus(Tool tool)
        {
             if((m_ToolGotFocusDelegate != null))
            {
                m_ToolGotFocusDelegate(tool);
                return;
            }
        }
        
        public void ToolLostFocus(Tool tool)
        {
             if((m_ToolLostFocusDelegate != null))
            {
                m_ToolLostFocusDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// Both band and tool are forwarded together with helpContextId, so the handler receives
        /// the whole context in one call.
        /// </summary>
        public void WhatsThisHelp(Band band, Tool tool, int helpContextId)
        {
             if((m_WhatsThisHelpDelegate != null))
            {
                m_WhatsThisHelpDelegate(band, tool, helpContextId);
                return;
            }
        }
        
        public void CustomizeHelp(short id)
        {
             if((m_CustomizeHelpDelegate != null))
            {
                m_CustomizeHelpDelegate(id);
                return;
            }
        }
        
        /// <summary>
        /// Unlike _ToolKeyUp and ToolKeyDown, this method receives no Tool argument, only keyCode
        /// and shift, both by value.
        /// </summary>
        public void _ToolKeyDown(short keyCode, short shift)
        {
             if((m__ToolKeyDownDelegate != null))
            {
                m__ToolKeyDownDelegate(keyCode, shift);
                return;
            }
        }
        
        /// <summary>
        /// Here keyCode is by value, so the handler can read the key but cannot alter it; ToolKeyUp
        /// is the variant that takes it by ref.
        /// </summary>
        public void _ToolKeyUp(Tool tool, short keyCode, short shift)
        {
             if((m__ToolKeyUpDelegate != null))
            {
                m__ToolKeyUpDelegate(tool, keyCode, shift);
                return;
            }
        }
        
        public void Click()
        {
             if((m_ClickDelegate != null))
            {
                m_ClickDelegate();
                return;
            }
        }
        
        public void DblClick()
        {
             if((m_DblClickDelegate != null))
            {
                m_DblClickDelegate();
                return;
            }
        }
        
        /// <summary>
        /// Uses its own field, separate from m_ToolClickDelegate, so a handler for ordinary tool
        /// clicks does not run for this call.
        /// </summary>
        public void CustomizeToolClick(Tool tool)
        {
             if((m_CustomizeToolClickDelegate != null))
            {
                m_CustomizeToolClickDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// keyAscii is by value here, whereas ToolKeyPress takes it by ref; handlers on
        /// m__ToolKeyPressDelegate cannot change the value the caller keeps.
        /// </summary>
        public void _ToolKeyPress(Tool tool, int keyAscii)
        {
             if((m__ToolKeyPressDelegate != null))
            {
                m__ToolKeyPressDelegate(tool, keyAscii);
                return;
            }
        }
        
        /// <summary>
        /// _ToolComboClose and ToolComboClose read different fields, so a handler attached to one
        /// is not called for the other.
        /// </summary>
        public void _ToolComboClose(Tool tool)
        {
             if((m__ToolComboCloseDelegate != null))
            {
                m__ToolComboCloseDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// Because keyCode is ref, a handler can rewrite it: if the caller passes 13 and the
        /// handler sets keyCode to 0, the caller reads 0 once this returns. shift stays by value.
        /// </summary>
        public void ToolKeyDown(Tool tool, ref short keyCode, short shift)
        {
             if((m_ToolKeyDownDelegate != null))
            {
                m_ToolKeyDownDelegate(tool, ref keyCode, shift);
                return;
            }
        }
        
        /// <summary>
        /// Same ref pattern as ToolKeyDown; with no handler attached, keyCode comes back exactly as
        /// it was passed.
        /// </summary>
        public void ToolKeyUp(Tool tool, ref short keyCode, short shift)
        {
             if((m_ToolKeyUpDelegate != null))
            {
                m_ToolKeyUpDelegate(tool, ref keyCode, shift);
                return;
            }
        }
        
        /// <summary>
        /// With keyAscii by ref, a handler that changes 97 to 65 leaves 65 in the caller's variable
        /// after the call; a multicast chain passes each handler the value left by the previous
        /// one.
        /// </summary>
        public void ToolKeyPress(Tool tool, ref int keyAscii)
        {
             if((m_ToolKeyPressDelegate != null))
            {
                m_ToolKeyPressDelegate(tool, ref keyAscii);
                return;
            }
        }
        
        public void ToolComboClose(Tool tool)
        {
             if((m_ToolComboCloseDelegate != null))
            {
                m_ToolComboCloseDelegate(tool);
                return;
            }
        }
        
        /// <summary>
        /// C# requires an out parameter to be assigned on every path before returning, so cancel is
        /// set to 0 first; with no handler attached the caller always receives 0.
        /// </summary>
        public void QueryUnload(out short cancel)
        {
            cancel = 0;
             if((m_QueryUnloadDelegate != null))
            {
                // An attached handler must assign cancel itself, and its value replaces the 0.
                // With a multicast delegate, every handler writes the same location, so the last
                // handler's assignment is what the caller gets.
                m_QueryUnloadDelegate(out cancel);
                return;
            }
        }
        
        /// <summary>
        /// Being internal, this constructor can be called only from within this assembly, not by
        /// outside code.
        /// </summary>
        internal IActiveBar2Events_SinkHelper()
            : 
                base()
        {
            // Every field is set to zero or null, so a new sink has no handlers and each interface
            // method does nothing until a delegate field is assigned.
            this.m_dwCookie = 0;
            // The resets follow the same order as the field declarations, one per interface
            // method, which makes it simple to check that a newly added delegate field is cleared
            // here too.
            this.m_ToolClickDelegate = null;
            this.m_ResetDelegate = null;
            this.m_NewToolbarDelegate = null;
            this.m_ComboDropDelegate = null;
            this.m_ComboSelChangeDelegate = null;
            this.m_TextChangeDelegate = null;
            this.m_BandOpenDelegate = null;
            this.m_BandCloseDelegate = null;
            this.m_ToolDblClickDelegate = null;
            this.m_BandMoveDelegate = null;
            this.m_BandResizeDelegate = null;
            this.m_ErrorDelegate = null;
            this.m_DataReadyDelegate = null;
            this.m_MouseEnterDelegate = null;
            this.m_MouseExitDelegate = null;
            this.m_MenuItemEnterDelegate = null;
            this.m_MenuItemExitDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_ChildBandChangeDelegate = null;
            this.m_CustomizeBeginDelegate = null;
            this.m_FileDropDelegate = null;
            this.m_CustomizeEndDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_ResizeDelegate = null;
            this.m_BandDockDelegate = null;
            this.m_BandUndockDelegate = null;
            this.m_ToolResetDelegate = null;
            this.m_ToolGotFocusDelegate = null;
            this.m_ToolLostFocusDelegate = null;
            this.m_WhatsThisHelpDelegate = null;
            this.m_CustomizeHelpDelegate = null;
            this.m__ToolKeyDownDelegate = null;
            this.m__ToolKeyUpDelegate = null;
            this.m_ClickDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_CustomizeToolClickDelegate = null;
            this.m__ToolKeyPressDelegate = null;
            this.m__ToolComboCloseDelegate = null;
            this.m_ToolKeyDownDelegate = null;
            this.m_ToolKeyUpDelegate = null;
            this.m_ToolKeyPressDelegate = null;
            this.m_ToolComboCloseDelegate = null;
            this.m_QueryUnloadDelegate = null;
        }
    }
}
