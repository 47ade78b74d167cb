/*
 * Exposes a COM control and its customize-listbox events to .NET. ActiveBar2Class sends each of
 * its members to the COM object by dispatch ID, and listbox events reach managed handlers through
 * a COM connection point. For each handler added, ICustomizeListboxEvents_EventProvider creates a
 * fresh ICustomizeListboxEvents_SinkHelper that holds only that delegate. It advises the
 * connection point with the helper and keeps the helper, with its cookie, in a list. The COM
 * source calls every advised helper, and each helper forwards only the event whose delegate it
 * holds. Removing the last helper releases the connection point, so the next add starts over
 * through Init.
 */
#pragma warning disable 1591

namespace ActiveBar2Library
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Receives the calls from the COM event source. It is hidden in the type library and has no
    /// class interface, so COM reaches it only through ICustomizeListboxEvents. Each instance is
    /// built for one subscription, so at most one of its four delegates is set, and the other three
    /// calls fall through their null checks without doing anything.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class ICustomizeListboxEvents_SinkHelper : ICustomizeListboxEvents
    {
        /// <summary>
        /// Handler for a band selection change. Only add_SelChangeBand sets it, and
        /// remove_SelChangeBand compares against it to find this helper again.
        /// </summary>
        public ICustomizeListboxEvents_SelChangeBandEventHandler m_SelChangeBandDelegate;
        /// <summary>
        /// The category, tool and error handlers follow the same pattern: each is set only by its
        /// own add_ method, on a helper created for that one call.
        /// </summary>
        public ICustomizeListboxEvents_SelChangeCategoryEventHandler m_SelChangeCategoryDelegate;
        public ICustomizeListboxEvents_SelChangeToolEventHandler m_SelChangeToolDelegate;
        public ICustomizeListboxEvents_ErrorEventHandler m_ErrorDelegate;
        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise for this helper. The matching remove_ method
        /// passes it to Unadvise, so it must stay unchanged while the helper is advised.
        /// </summary>
        public int m_dwCookie;

        public void SelChangeBand(Band band)
        {
            // Null when this helper was created for another event; the call from the COM source is
            // then ignored.
            if (m_SelChangeBandDelegate != null)
            {
                m_SelChangeBandDelegate(band);
            }
        }

        public void SelChangeCategory(string category)
        {
            if (m_SelChangeCategoryDelegate != null)
            {
                m_SelChangeCategoryDelegate(category);
            }
        }

        public void SelChangeTool(Tool tool)
        {
            if (m_SelChangeToolDelegate != null)
            {
                m_SelChangeToolDelegate(tool);
            }
        }

        /// <summary>
        /// All seven arguments reach the handler unchanged and in the same order, including the
        /// ReturnString and ReturnBool objects received from the caller.
        /// </summary>
        public void Error(short number, ReturnString description, int scode, string source, string helpFile, int helpContext, ReturnBool cancelDisplay)
        {
            if (m_ErrorDelegate != null)
            {
                m_ErrorDelegate(number, description, scode, source, helpFile, helpContext, cancelDisplay);
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly creates helpers. Every field starts empty; the
        /// provider fills in the cookie and one delegate only after Advise returns.
        /// </summary>
        internal ICustomizeListboxEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_SelChangeBandDelegate = null;
            m_SelChangeCategoryDelegate = null;
            m_SelChangeToolDelegate = null;
            m_ErrorDelegate = null;
        }
    }


    internal sealed partial class ICustomizeListboxEvents_EventProvider : ICustomizeListboxEvents_Event, System.IDisposable
    {
        /// <summary>
        /// The COM object given to the constructor, cast to IConnectionPointContainer. Init asks it
        /// for the event connection point, and it is kept for the provider's whole life so the
        /// lookup can be repeated after a full removal.
        /// </summary>
        System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One ICustomizeListboxEvents_SinkHelper per added handler, in the order they were added,
        /// shared across all four events. It is null before the first add and again after the last
        /// helper is removed.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until the first add and again after the last removal. Each add_ method tests it to
        /// decide whether Init must run first.
        /// </summary>
        System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the event interface whose ID is given as a byte array,
        /// then starts an empty helper list. It replaces any existing list, so it must run only
        /// while m_ConnectionPoint is null, as each add_ method checks.
        /// </summary>
        void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            System.Guid tempGuid = new System.Guid(new byte[] { 0x26, 0x15, 0x54, 0x89, 0x31, 0x2D, 0xD2, 0x11, 0xA1, 0x66, 0x00, 0x60, 0x08, 0x1C, 0x43, 0xD9 });
            // A failing result here is raised as an exception before either field is assigned, so
            // the provider stays in its earlier state and a later add_ call tries Init again.
            m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            m_ConnectionPoint = tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public void add_SelChangeBand(ICustomizeListboxEvents_SelChangeBandEventHandler val)
        {
            // Locking the provider serializes every add and remove. Init then runs once, and the
            // list and the connection point change together.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // A new helper for every call, even when the same delegate is added twice, so each
                // subscription gets its own cookie and its own list entry.
                ICustomizeListboxEvents_SinkHelper helper = new ICustomizeListboxEvents_SinkHelper();
                int tempint = 0;
                // Advise runs before the delegate is stored, so an event raised during this call
                // finds a null delegate and is dropped. If Advise throws, the helper is never
                // added to the list.
                m_ConnectionPoint.Advise(helper, out tempint);
                helper.m_dwCookie = tempint;
                helper.m_SelChangeBandDelegate = val;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Scans the helpers in the order they were added and removes only the first whose
        /// SelChangeBand delegate equals val; a delegate added twice needs two removes. A handler
        /// that was never added, or a call made before any add, changes nothing.
        /// </summary>
        public void remove_SelChangeBand(ICustomizeListboxEvents_SelChangeBandEventHandler val)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    // limit is the count before removal, so limit > 1 means other helpers, for any
                    // of the four events, stay advised. Example: with a band helper and an error
                    // helper, removing the band handler sees limit 2 and keeps the connection
                    // point. Removing the error handler next sees limit 1 and releases it.
                    System.Int32 limit = m_aEventSinkHelpers.Count;
                    System.Int32 index = 0;
                    if (index < limit) do
                        {
                            ICustomizeListboxEvents_SinkHelper tempHelper = (ICustomizeListboxEvents_SinkHelper)m_aEventSinkHelpers[index];
                            // Delegate equality compares the target and the method, so a new
                            // delegate over the same method and object matches the one added
                            // earlier.
                            if ((tempHelper.m_SelChangeBandDelegate != null) && tempHelper.m_SelChangeBandDelegate.Equals(val))
                            {
                                // The helper leaves the list before Unadvise is called, so if
                                // Unadvise throws, the entry is already gone while the cookie may
                                // still be registered on the COM side.
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(tempHelper.m_dwCookie);
                                if (limit > 1)
                                {
                                    break;
                                }
                                // The last helper is gone: the connection point is released and
                                // both fields are nulled. The next add_ call then runs Init again
                                // and gets a fresh connection point and list.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                        }
                        while (index < limit);
                }
            }
        }

        /// <summary>
        /// Same steps as add_SelChangeBand, storing the handler in the category slot of a new
        /// helper. A category event raised during Advise is dropped in the same way.
        /// </summary>
        public void add_SelChangeCategory(ICustomizeListboxEvents_SelChangeCategoryEventHandler val)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                ICustomizeListboxEvents_SinkHelper helper = new ICustomizeListboxEvents_SinkHelper();
                int tempint = 0;
                m_ConnectionPoint.Advise(helper, out tempint);
                helper.m_dwCookie = tempint;
                helper.m_SelChangeCategoryDelegate = val;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Same scan as remove_SelChangeBand, matching on the category delegate. limit still counts
        /// helpers for every event, so a remaining tool or error helper keeps the connection point
        /// alive.
        /// </summary>
        public void remove_SelChangeCategory(ICustomizeListboxEvents_SelChangeCategoryEventHandler val)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    System.Int32 limit = m_aEventSinkHelpers.Count;
                    System.Int32 index = 0;
                    if (index < limit) do
                        {
                            ICustomizeListboxEvents_SinkHelper tempHelper = (ICustomizeListboxEvents_SinkHelper)m_aEventSinkHelpers[index];
                            if ((tempHelper.m_SelChangeCategoryDelegate != null) && tempHelper.m_SelChangeCategoryDelegate.Equals(val))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(tempHelper.m_dwCookie);
                                if (limit > 1)
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                        }
                        while (index < limit);
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing the handler in the tool slot. It shares
        /// the one connection point and helper list with them.
        /// </summary>
        public void add_SelChangeTool(ICustomizeListboxEvents_SelChangeToolEventHandler val)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                ICustomizeListboxEvents_SinkHelper helper = new ICustomizeListboxEvents_SinkHelper();
                int tempint = 0;
                m_ConnectionPoint.Advise(helper, out tempint);
                helper.m_dwCookie = tempint;
                helper.m_SelChangeToolDelegate = val;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removes the first helper whose tool delegate equals val. The connection point is
        /// released only when that helper was the only entry in the list.
        /// </summary>
        public void remove_SelChangeTool(ICustomizeListboxEvents_SelChangeToolEventHandler val)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    System.Int32 limit = m_aEventSinkHelpers.Count;
                    System.Int32 index = 0;
                    if (index < limit) do
                        {
                            ICustomizeListboxEvents_SinkHelper tempHelper = (ICustomizeListboxEvents_SinkHelper)m_aEventSinkHelpers[index];
                            if ((tempHelper.m_SelChangeToolDelegate != null) && tempHelper.m_SelChangeToolDelegate.Equals(val))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(tempHelper.m_dwCookie);
                                if (limit > 1)
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                        }
                        while (index < limit);
                }
            }
        }

        /// <summary>
        /// Error handlers also get one helper each. An error handler added alone is therefore
        /// enough to create and keep the connection point.
        /// </summary>
        public void add_Error(ICustomizeListboxEvents_ErrorEventHandler val)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                ICustomizeListboxEvents_SinkHelper helper = new ICustomizeListboxEvents_SinkHelper();
                int tempint = 0;
                m_ConnectionPoint.Advise(helper, out tempint);
                helper.m_dwCookie = tempint;
                helper.m_ErrorDelegate = val;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Same removal pattern, matched on the error delegate. Helpers whose error slot is null
        /// are skipped even if another of their delegates equals val.
        /// </summary>
        public void remove_Error(ICustomizeListboxEvents_ErrorEventHandler val)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    System.Int32 limit = m_aEventSinkHelpers.Count;
                    System.Int32 index = 0;
                    if (index < limit) do
                        {
                            ICustomizeListboxEvents_SinkHelper tempHelper = (ICustomizeListboxEvents_SinkHelper)m_aEventSinkHelpers[index];
                            if ((tempHelper.m_ErrorDelegate != null) && tempHelper.m_ErrorDelegate.Equals(val))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(tempHelper.m_dwCookie);
                                if (limit > 1)
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                        }
                        while (index < limit);
                }
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException when container does not implement
        /// IConnectionPointContainer. No connection point is requested until the first add_ call.
        /// </summary>
        public ICustomizeListboxEvents_EventProvider(object container)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        /// <summary>
        /// Calls Finalize directly, then takes the object off the finalization queue so the garbage
        /// collector does not run the finalizer again after Dispose.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }

    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("4932CEF4-2CAA-11D2-A165-0060081C43D9")]
    [System.Runtime.InteropServices.TypeLibType(((System.Int16)(38)))]
    [System.Runtime.InteropServices.ComSourceInterfaces(typeof(IActiveBar2Events))]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public partial class ActiveBar2Class : IActiveBar2, ActiveBar2, IActiveBar2Events_Event
    {
        /// <summary>
        /// Every member of this class is an extern InternalCall carrying a DispId, so each call
        /// goes to the COM object, and the DispId selects the member there. get_Font returns the
        /// font as a StdFont interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(-512)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern stdole.StdFont get_Font();

        /// <summary>
        /// let_Font and set_Font share DispId -512 with get_Font. let passes the font by value as a
        /// property put, while set_Font passes it by ref as a put by reference.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-512)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void let_Font([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] stdole.StdFont retval);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-512)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void set_Font([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] ref stdole.StdFont retval);

        /// <summary>
        /// The picture property uses the same get, let and set triple, all under DispId -523, with
        /// values marshaled as StdPicture interfaces.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(-523)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern stdole.StdPicture get_picture();

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-523)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void let_picture([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] stdole.StdPicture retval);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-523)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void set_picture([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] ref stdole.StdPicture retval);

        /// <summary>
        /// A second font property with its own DispId 142, separate from Font. Its three accessors
        /// follow the same let-by-value and set-by-ref split.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(142)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern stdole.StdFont get_ControlFont();

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(142)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void let_ControlFont([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] stdole.StdFont retval);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(142)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void set_ControlFont([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] ref stdole.StdFont retval);

        /// <summary>
        /// Takes no arguments and returns nothing; any layout change happens inside the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(38)]
        public virtual extern void RecalcLayout();

        /// <summary>
        /// Passes a CustomizeTypes value through as its enum number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(90)]
        public virtual extern void Customize([System.Runtime.InteropServices.In()] CustomizeTypes nCustomize);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(91)]
        public virtual extern void ReleaseFocus();

        /// <summary>
        /// Returns a VARIANT, marshaled as object through UnmanagedType.Struct. BandName and
        /// FileName travel as BSTRs, and SerializeOptions is passed as its SaveOptionTypes number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispId(107)]
        public virtual extern object Save([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string BandName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string FileName, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// vData is a VARIANT passed by ref, so any change the COM side makes to it is copied back
        /// into the caller's variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(108)]
        public virtual extern void Load([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string BandName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct), System.Runtime.InteropServices.In()] ref object vData, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// Same shape as Save without a band name: FileName as a BSTR and the result as a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispId(242)]
        public virtual extern object SaveLayoutChanges([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string FileName, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// Takes its data as a by-ref VARIANT, like Load, together with the same SaveOptionTypes
        /// argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(243)]
        public virtual extern void LoadLayoutChanges([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct), System.Runtime.InteropServices.In()] ref object vData, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// No arguments and no result; the call goes to DispId -552 on the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        public virtual extern void About();

        /// <summary>
        /// A parameterless call on DispId 137.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(137)]
        public virtual extern void Refresh();

        /// <summary>
        /// A parameterless call on DispId 159, with no result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(159)]
        public virtual extern void OnSysColorChanged();

        /// <summary>
        /// Third font property, DispId 293, with the same get, let and set triple as Font and
        /// ControlFont.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(293)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern stdole.StdFont get_ChildBandFont();

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(293)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void let_ChildBandFont([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] stdole.StdFont retval);

        /// <summary>
        /// The by-ref put for ChildBandFont, the counterpart of let_ChildBandFont.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(293)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void set_ChildBandFont([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface), System.Runtime.InteropServices.In()] ref stdole.StdFont retval);

        /// <summary>
        /// szSound is sent as a BSTR and stType as its SoundTypes number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(180)]
        public virtual extern void PlaySound([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string szSound, [System.Runtime.InteropServices.In()] SoundTypes stType);

        /// <summary>
        /// Index picks the entry as a LocalizationTypes number, and LocaleString is sent as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(128)]
        public virtual extern void Localize([System.Runtime.InteropServices.In()] LocalizationTypes Index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string LocaleString);

        /// <summary>
        /// hWndChild is a window handle carried as an int under the OLE_HANDLE alias, and the menu
        /// name travels as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(289)]
        public virtual extern void RegisterChildMenu([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")] int hWndChild, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string strChildMenuName);

        /// <summary>
        /// Returns a VARIANT built from the given file name and options, in the same shape as
        /// SaveLayoutChanges.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispId(304)]
        public virtual extern object SaveMenuUsageData([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In()] string szFileName, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// vData is a by-ref VARIANT, so changes made by the COM side come back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(305)]
        public virtual extern void LoadMenuUsageData([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct), System.Runtime.InteropServices.In()] ref object vData, [System.Runtime.InteropServices.In()] SaveOptionTypes SerializeOptions);

        /// <summary>
        /// A parameterless call on DispId 306.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(306)]
        public virtual extern void ClearMenuUsageData();

        /// <summary>
        /// Only a let accessor is declared here, so the property can be written but not read or put
        /// by reference. The value is marshaled as IDispatch, so the object passed must expose that
        /// interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(324)]
        [System.Runtime.CompilerServices.SpecialName]
        public virtual extern void let_ClientAreaControl([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch), System.Runtime.InteropServices.In()] object p0);

        /// <summary>
        /// x and y are passed as plain ints, and the result comes back as a Tool interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(330)]
        public virtual extern Tool GetToolFromPosition([System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);

        /// <summary>
        /// Same as GetToolFromPosition but returns a Band interface for the point.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispId(331)]
        public virtual extern Band GetBandFromPosition([System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);

        /// <summary>
        /// The Tool argument is marshaled as an interface pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(341)]
        public virtual extern void ApplyAll([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Tool Tool);
    }

    /// <summary>
    /// Two exclusive choices numbered 0 and 1, passed to COM as these numbers.
    /// </summary>
    [System.Runtime.InteropServices.Guid("4B48629D-56DD-4CD7-82A5-4ECAA499B940")]
    public enum AttachTypes
    {
        ddatMDI = 0,
        ddatSDI = 1,
    }

    /// <summary>
    /// Three exclusive choices numbered 0 to 2, starting at ddASNone = 0.
    /// </summary>
    [System.Runtime.InteropServices.Guid("9AFEB401-82E6-11D2-A1F7-0060081C43D9")]
    public enum AutoSizeChildrenTypes
    {
        ddASNone = 0,
        ddASProportional = 1,
        ddASClientArea = 2,
    }

    /// <summary>
    /// Each value is a separate bit, so values can be combined without clashing. For example,
    /// ddBODockAreas | ddBOPopups = 1 + 4 = 5, which still shows both bits.
    /// </summary>
    [System.Runtime.InteropServices.Guid("698CFEC4-8BDC-4E46-9AC7-FA97B0192711")]
    public enum BackgroundOptionsTypes
    {
        ddBODockAreas = 1,
        ddBOFloat = 2,
        ddBOPopups = 4,
        ddBOClientArea = 8,
    }
}

#pragma warning restore 1591
