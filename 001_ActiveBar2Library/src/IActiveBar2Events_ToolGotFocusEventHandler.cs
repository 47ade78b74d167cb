/*
 * Handler shape for a tool gaining focus; that Tool arrives as a COM interface.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events_ToolGotFocusEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool);
}
