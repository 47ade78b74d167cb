/*
 * Key-down handler with only keycode and shift, both passed by value. No Tool is given, and
 * changes never return.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events__ToolKeyDownEventHandler([In] short keycode, [In] short shift);
}
