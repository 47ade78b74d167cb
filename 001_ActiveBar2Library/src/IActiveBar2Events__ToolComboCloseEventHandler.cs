/*
 * Combo-close handler with the same shape as its single-underscore counterpart, taking only the
 * Tool.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events__ToolComboCloseEventHandler([In, MarshalAs(UnmanagedType.Interface)] Tool Tool);
}
