// Stand-in for the tools of the ActiveBar2 toolbar control (its Tool and Tools objects; the ActiveX control is not
// available here): a tool holds its id, name, caption and enabled/visible flags, and a click on it (PerformClick)
// raises ToolClick on the control's sinks.
namespace ActiveBar2Library
{
    using System.Collections;
    using System.Collections.Generic;
    using stdole;
    using static ActiveBar2StandIn;

    public class ToolsStandIn : Tools
    {
        private readonly ActiveBar2StandIn bar;
        private readonly List<Tool> items = new List<Tool>();

        internal ToolsStandIn(ActiveBar2StandIn bar) { this.bar = bar; }

        public Tool Add(int toolid, string Name)
        {
            Tool tool = new ToolStandIn(bar, toolid, Name);
            items.Add(tool);
            return tool;
        }

        public Tool Item(ref object Index) => Find(items, Index, t => t.Name);
        public Tool ItemById(int ID) => items.Find(t => t.ID == ID);
        public short Count() => (short)items.Count;
        public void Remove(ref object Index) => items.Remove(Item(ref Index));
        public void RemoveAll() => items.Clear();
        public IEnumerator GetEnumerator() => items.GetEnumerator();

        // Not used by the wrapper or the library; required by ITools.
        void ITools.InsertTool(int Index, Tool pTool, bool fClone) => throw NotHere();
        Tool ITools.CreateTool() => throw NotHere();
        void ITools.DeleteTool(Tool pTool) => throw NotHere();
        void ITools.CopyTo(Tools pTools) => throw NotHere();
        void ITools.Insert(int Index, Tool Tool) => throw NotHere();
    }

    public class ToolStandIn : Tool
    {
        private readonly ActiveBar2StandIn bar;

        internal ToolStandIn(ActiveBar2StandIn bar, int id, string name)
        {
            this.bar = bar;
            ID = id;
            Name = name;
            Caption = name;
            Enabled = true;
            Visible = true;
        }

        public int ID { get; }
        public string Name { get; }
        public string Caption { get; set; }
        public bool Enabled { get; set; }
        public bool Visible { get; set; }

        // The user clicks the tool: a shown, enabled tool raises ToolClick with itself.
        public void PerformClick()
        {
            if (Enabled && Visible) bar.Raise(sink => sink.ToolClick(this));
        }

        // Not used by the wrapper or the library; required by ITool.
        object ITool.get_Custom() => throw NotHere();
        void ITool.set_Custom(ref object retval) => throw NotHere();
        void ITool.let_Custom(object retval) => throw NotHere();
        void ITool.DrawPict(int hdc, int x, int y, int w, int h, bool Enabled) => throw NotHere();
        Tool ITool.Clone() => throw NotHere();
        void ITool.CopyTo(ref Tool pDest) => throw NotHere();
        void ITool.GetSize(short bandType, out int cx, out int cy) => throw NotHere();
        void ITool.ExtDraw(int hdc, int x, int y, int w, int h, short bandType, bool fSel) => throw NotHere();
        void ITool.SetPicture(ImageTypes Index, StdPicture picture, object color) => throw NotHere();
        void ITool.SetPictureMask(ImageTypes Index, StdPicture mask) => throw NotHere();
        void ITool.GetMaskColor(out uint mcolor) => throw NotHere();
        StdPicture ITool.GetPicture(ImageTypes Index) => throw NotHere();
        void ITool.SetFocus() => throw NotHere();
        void ITool.DragDropExchange(object pStream, bool vSave) => throw NotHere();
        void ITool.CBClear() => throw NotHere();
        void ITool._CBAddItem(string Item, int Index) => throw NotHere();
        void ITool.CBRemoveItem(int Index) => throw NotHere();
        string ITool.get_List(int Index) => throw NotHere();
        void ITool.set_List(int Index, string Item) => throw NotHere();
        int ITool.get_MaskBitmap(ImageTypes Index) => throw NotHere();
        void ITool.set_MaskBitmap(ImageTypes Index, int hBitmap) => throw NotHere();
        void ITool.set_CBItemData(int Index, int Data) => throw NotHere();
        int ITool.get_CBItemData(int Index) => throw NotHere();
        void ITool.CBAddItem(string Item, object Index) => throw NotHere();
    }
}
