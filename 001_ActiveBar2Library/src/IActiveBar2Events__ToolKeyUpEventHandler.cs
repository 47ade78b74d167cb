/*
 * Key-up handler with Tool, keycode and shift all passed by value, so nothing a handler sets flows
 * back.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events__ToolKeyUpEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool, [In] short keycode, [In] short shift);
}
