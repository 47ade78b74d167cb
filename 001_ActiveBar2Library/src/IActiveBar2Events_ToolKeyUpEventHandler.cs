/*
 * Key-up handler. A handler may rewrite the by-reference keycode, and shift is input only.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events_ToolKeyUpEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool, [In, Out] ref short keycode, [In] short shift);
}
