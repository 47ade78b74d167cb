/*
 * Help handler that receives a Band and a Tool as COM interfaces plus an integer HelpId, all input
 * only.
 */
namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void IActiveBar2Events_WhatsThisHelpEventHandler([In, MarshalAs(UnmanagedType.Interface)] Band Band, [In, MarshalAs(UnmanagedType.Interface)] Tool Tool, [In] int HelpId);
}
