/*
 * Handler shape for a tool double-click; the Tool is marshaled as a COM interface.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events_ToolDblClickEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool);
}
