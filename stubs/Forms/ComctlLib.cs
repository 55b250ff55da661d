// Stand-in for the ComctlLib type library (Microsoft Windows Common Controls 5.0): the TabStrip's tab
// collection and tabs, as the forms call them. The tabs hand on to the pages of a WinForms TabControl
// (see AxComctlLib.AxTabStrip).
using System;
using System.Windows.Forms;

namespace ComctlLib
{
    public enum TabWidthStyleConstants
    {
        tabJustified = 0,
        tabNonJustified = 1,
        tabFixed = 2
    }

    public interface ITab
    {
        string Caption { get; set; }
        string Key { get; }
        short Index { get; }
        bool Selected { get; set; }
    }

    public class Tab : ITab
    {
        private readonly AxComctlLib.AxTabStrip owner;

        internal Tab(AxComctlLib.AxTabStrip owner, TabPage page, string key)
        {
            this.owner = owner;
            Page = page;
            Key = key;
        }

        internal TabPage Page { get; private set; }

        public string Key { get; private set; }

        public string Caption
        {
            get { return Page.Text; }
            set { Page.Text = value; }
        }

        // 1-based, as in the ActiveX control.
        public short Index
        {
            get { return (short)(owner.Tabs.IndexOf(this) + 1); }
        }

        // Selecting a tab from code raises the strip's Click event, as the ActiveX control did.
        public bool Selected
        {
            get { return owner.SelectedItem == this; }
            set { if (value) owner.SelectedItem = this; }
        }
    }

    public class Tabs : System.Collections.IEnumerable
    {
        private readonly AxComctlLib.AxTabStrip owner;
        private readonly System.Collections.Generic.List<Tab> items = new System.Collections.Generic.List<Tab>();

        internal Tabs(AxComctlLib.AxTabStrip owner)
        {
            this.owner = owner;
        }

        public short Count
        {
            get { return (short)items.Count; }
        }

        // Index is 1-based or a key.
        public Tab this[object index]
        {
            get { return items[Find(index)]; }
        }

        public Tab ControlDefault(object index)
        {
            return this[index];
        }

        public Tab Add(object Index = null, object Key = null, object Caption = null)
        {
            TabPage page = new TabPage(Caption == null ? "" : Caption.ToString());
            Tab tab = new Tab(owner, page, Key == null ? "" : Key.ToString());
            int at = Index == null ? items.Count : Convert.ToInt32(Index) - 1;
            items.Insert(at, tab);
            owner.Strip.TabPages.Insert(at, page);
            return tab;
        }

        public void Remove(object index)
        {
            int at = Find(index);
            owner.Strip.TabPages.Remove(items[at].Page);
            items.RemoveAt(at);
        }

        public void Clear()
        {
            items.Clear();
            owner.Strip.TabPages.Clear();
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }

        internal int IndexOf(Tab tab)
        {
            return items.IndexOf(tab);
        }

        internal Tab ForPage(TabPage page)
        {
            return items.Find(t => t.Page == page);
        }

        private int Find(object index)
        {
            if (index is string)
            {
                int found = items.FindIndex(t => t.Key == (string)index);
                if (found < 0)
                    throw new ArgumentException("Element not found");
                return found;
            }
            int at = Convert.ToInt32(index) - 1;
            if (at < 0 || at >= items.Count)
                throw new ArgumentOutOfRangeException("index");
            return at;
        }
    }
}
