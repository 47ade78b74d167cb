// Stand-in for the bands of the ActiveBar2 toolbar control (its Band and Bands objects; the ActiveX control is not
// available here): a band holds its name, caption and tools.
namespace ActiveBar2Library
{
    using System.Collections;
    using System.Collections.Generic;
    using stdole;
    using static ActiveBar2StandIn;

    /// <summary>
    /// Keeps a control's bands in a list: Add makes a band whose caption starts as its name and
    /// whose tool list points back to the same control, while Item and Remove look a band up by
    /// 0-based position or case-insensitive name, throwing ArgumentException when none matches.
    /// Members marked unused throw NotSupportedException.
    /// </summary>
    public class BandsStandIn : Bands
    {
        private readonly ActiveBar2StandIn bar;
        private readonly List<Band> items = new List<Band>();

        internal BandsStandIn(ActiveBar2StandIn bar) { this.bar = bar; }

        // The control that holds the bands.
        public ActiveBar2StandIn Bar => bar;

        public Band Add(string Name)
        {
            Band band = new BandStandIn(bar, Name);
            items.Add(band);
            return band;
        }

        public Band Item(ref object Index) => Find(items, Index, b => b.Name);
        public short Count() => (short)items.Count;
        public void Remove(ref object Index) => items.Remove(Item(ref Index));
        public void RemoveAll() => items.Clear();
        public IEnumerator GetEnumerator() => items.GetEnumerator();

        // Not used by the wrapper or the library; required by IBands.
        void IBands.InsertBand(int Index, Band pBand) => throw NotHere();
    }

    public class BandStandIn : Band
    {
        internal BandStandIn(ActiveBar2StandIn bar, string name)
        {
            Name = name;
            Caption = name;
            Tools = new ToolsStandIn(bar);
        }

        public string Name { get; }
        public string Caption { get; set; }
        public Tools Tools { get; }

        // Not used by the wrapper or the library; required by IBand.
        Tool IBand.get_ActiveTool() => throw NotHere();
        void IBand.set_ActiveTool(ref Tool retval) => throw NotHere();
        void IBand.let_ActiveTool(Tool retval) => throw NotHere();
        Band IBand.Clone() => throw NotHere();
        void IBand.CopyTo(Band pBand) => throw NotHere();
        void IBand.DSGGetSize(int dx, int dy, int bandType, out int w, out int h) => throw NotHere();
        void IBand.DSGDraw(int hdc, int x, int y, int w, int h) => throw NotHere();
        void IBand.DSGCalcDropIndex(int x, int y, out int dropIndex, out int direction) => throw NotHere();
        void IBand.DSGInsertTool(int Index, Tool pTool) => throw NotHere();
        void IBand.DSGCalcHit(int x, int y, out int Index) => throw NotHere();
        void IBand.DSGDrawSelection(int hdc, int x, int y, int Width, int Index) => throw NotHere();
        void IBand.PopupMenu(object Flags, object x, object y) => throw NotHere();
        void IBand.DSGSetDropLoc(int hdc, int x, int y, int w, int h, int dropIndex, int direction) => throw NotHere();
        void IBand.Refresh() => throw NotHere();
        void IBand.DSGCalcHitEx(int x, int y, out int pHit) => throw NotHere();
        bool IBand.PopupMenuEx(int Flags, int x, int y, int Left, int Top, int right, int bottom) => throw NotHere();
        bool IBand.IsChild() => throw NotHere();
        StdPicture IBand.get_picture() => throw NotHere();
        void IBand.let_picture(StdPicture retval) => throw NotHere();
        void IBand.set_picture(ref StdPicture retval) => throw NotHere();
        void IBand.DragDropExchange(object pStream, bool vbSave) => throw NotHere();
        short IBand.GetToolIndex(ref object Tool) => throw NotHere();
    }
}
