// Stand-in for the ActiveBar2 toolbar control itself (the ActiveX control of CLSID 4932CEF4-2CAA-11D2-A165-0060081C43D9,
// not available here; Mono has no COM). It implements IActiveBar2 of 001 with real state (its bands and their tools)
// and is its own IActiveBar2Events connection point: the sinks that AxActiveBar2.CreateSink (002) or 001's event
// provider advise get the events. AxActiveBar2 makes it by this class name when GetOcx() is null (see its Mono hook).
// Nothing is drawn: a click or an unload comes from ToolStandIn.PerformClick and Unload.
namespace ActiveBar2Library
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using stdole;

    public class ActiveBar2StandIn : IActiveBar2, IConnectionPointContainer, IConnectionPoint
    {
        private readonly BandsStandIn bands;
        private readonly Dictionary<int, IActiveBar2Events> sinks = new Dictionary<int, IActiveBar2Events>();
        private int lastCookie;

        public ActiveBar2StandIn()
        {
            bands = new BandsStandIn(this);
        }

        public Bands Bands => bands;

        // The container is about to unload the control: every sink may cancel. Returns true (and drops the bands)
        // when none did.
        public bool Unload()
        {
            short cancel = 0;
            Raise(sink => { short c; sink.QueryUnload(out c); if (c != 0) cancel = c; });
            if (cancel != 0) return false;
            bands.RemoveAll();
            return true;
        }

        internal void Raise(Action<IActiveBar2Events> raise)
        {
            foreach (IActiveBar2Events sink in new List<IActiveBar2Events>(sinks.Values)) raise(sink);
        }

        // An item of a band or tool list by its 0-based position or by its name.
        internal static T Find<T>(List<T> items, object index, Func<T, string> name)
        {
            string key = index as string;
            int position = key == null ? Convert.ToInt32(index) : -1;
            T found = key != null ? items.Find(i => string.Equals(name(i), key, StringComparison.OrdinalIgnoreCase))
                    : position >= 0 && position < items.Count ? items[position] : default(T);
            if (found == null) throw new ArgumentException("No item " + index + ".", nameof(index));
            return found;
        }

        internal static Exception NotHere() => new NotSupportedException("Not in the ActiveBar2 stand-in.");

        // The one connection point: IActiveBar2Events.
        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(IActiveBar2Events).GUID) throw new COMException("No such connection point.", unchecked((int)0x80040200));
            ppCP = this;
        }

        void IConnectionPoint.Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, (IActiveBar2Events)pUnkSink);
        }

        void IConnectionPoint.Unadvise(int dwCookie) => sinks.Remove(dwCookie);
        void IConnectionPoint.GetConnectionInterface(out Guid pIID) => pIID = typeof(IActiveBar2Events).GUID;
        void IConnectionPoint.GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => ppCPC = this;
        void IConnectionPoint.EnumConnections(out IEnumConnections ppEnum) => throw NotHere();
        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw NotHere();

        // Not used by the wrapper or the library; required by IActiveBar2.
        StdFont IActiveBar2.get_Font() => throw NotHere();
        void IActiveBar2.let_Font(StdFont retval) => throw NotHere();
        void IActiveBar2.set_Font(ref StdFont retval) => throw NotHere();
        StdPicture IActiveBar2.get_picture() => throw NotHere();
        void IActiveBar2.let_picture(StdPicture retval) => throw NotHere();
        void IActiveBar2.set_picture(ref StdPicture retval) => throw NotHere();
        StdFont IActiveBar2.get_ControlFont() => throw NotHere();
        void IActiveBar2.let_ControlFont(StdFont retval) => throw NotHere();
        void IActiveBar2.set_ControlFont(ref StdFont retval) => throw NotHere();
        void IActiveBar2.RecalcLayout() => throw NotHere();
        void IActiveBar2.Customize(CustomizeTypes nCustomize) => throw NotHere();
        void IActiveBar2.ReleaseFocus() => throw NotHere();
        object IActiveBar2.Save(string BandName, string FileName, SaveOptionTypes SerializeOptions) => throw NotHere();
        void IActiveBar2.Load(string BandName, ref object vData, SaveOptionTypes SerializeOptions) => throw NotHere();
        object IActiveBar2.SaveLayoutChanges(string FileName, SaveOptionTypes SerializeOptions) => throw NotHere();
        void IActiveBar2.LoadLayoutChanges(ref object vData, SaveOptionTypes SerializeOptions) => throw NotHere();
        void IActiveBar2.About() => throw NotHere();
        void IActiveBar2.Refresh() => throw NotHere();
        void IActiveBar2.OnSysColorChanged() => throw NotHere();
        StdFont IActiveBar2.get_ChildBandFont() => throw NotHere();
        void IActiveBar2.let_ChildBandFont(StdFont retval) => throw NotHere();
        void IActiveBar2.set_ChildBandFont(ref StdFont retval) => throw NotHere();
        void IActiveBar2.PlaySound(string szSound, SoundTypes stType) => throw NotHere();
        void IActiveBar2.Localize(LocalizationTypes Index, string LocaleString) => throw NotHere();
        void IActiveBar2.RegisterChildMenu(int hWndChild, string strChildMenuName) => throw NotHere();
        object IActiveBar2.SaveMenuUsageData(string szFileName, SaveOptionTypes SerializeOptions) => throw NotHere();
        void IActiveBar2.LoadMenuUsageData(ref object vData, SaveOptionTypes SerializeOptions) => throw NotHere();
        void IActiveBar2.ClearMenuUsageData() => throw NotHere();
        void IActiveBar2.let_ClientAreaControl(object p0) => throw NotHere();
        Tool IActiveBar2.GetToolFromPosition(int x, int y) => throw NotHere();
        Band IActiveBar2.GetBandFromPosition(int x, int y) => throw NotHere();
        void IActiveBar2.ApplyAll(Tool Tool) => throw NotHere();
    }
}
