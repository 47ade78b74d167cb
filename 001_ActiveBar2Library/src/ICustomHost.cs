/*
 * Controls a hosted window through COM. hWin exposes the window handle as a 32-bit OLE_HANDLE, and
 * State reads or writes a short. Refresh and Close act on the native object. The properties are
 * written as C# properties, with the DispId repeated on the property and on each accessor.
 */
namespace ActiveBar2Library
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("89541524-2D31-11D2-A166-0060081C43D9"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden), ComImport]
    public interface ICustomHost
    {
        /// <summary>
        /// The setter takes the handle as a plain int tagged OLE_HANDLE, so handle values must fit
        /// in 32 bits.
        /// </summary>
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        int hWin { [return: ComAliasName("stdole.OLE_HANDLE")] [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] get; [param: In, ComAliasName("stdole.OLE_HANDLE")] [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] set; }
        [DispId(0x9a)]
        short State { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x9a)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall), DispId(0x9a)] set; }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-550)]
        void Refresh();
        [DispId(0x8f), MethodImpl(MethodImplOptions.InternalCall)]
        void Close();
    }
}
