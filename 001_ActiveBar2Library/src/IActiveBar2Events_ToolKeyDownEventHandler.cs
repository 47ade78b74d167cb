/*
 * Key-down handler. keycode is passed by reference, so a handler's new value flows back to the
 * caller, while shift is input only.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events_ToolKeyDownEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool, [In, Out] ref short keycode, [In] short shift);
}
