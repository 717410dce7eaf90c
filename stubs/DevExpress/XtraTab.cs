// Stands in for DevExpress (DevExpress.XtraTab): a tab control over the plain TabControl.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);

    /// <summary>
    /// These arguments carry nothing here, unlike DevExpress's TabPageChangedEventArgs, which give
    /// the new Page and the PrevPage.
    /// </summary>
    public class TabPageChangedEventArgs : EventArgs { }

    public class XtraTabPage : TabPage { }

    /// <summary>The pages of an XtraTabControl.</summary>
    public class XtraTabPageCollection
    {
        readonly XtraTabControl owner;
        internal XtraTabPageCollection(XtraTabControl owner) { this.owner = owner; }
        public void AddRange(XtraTabPage[] pages)
        {
            foreach (var p in pages) if (p != null) owner.AddPage(p);
        }
    }

    /// <summary>A TabControl whose selection is reported by SelectedPageChanged.</summary>
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        XtraTabPage pending, last;
        DefaultBoolean multiLine = DefaultBoolean.Default;

        public XtraTabControl() { TabPages = new XtraTabPageCollection(this); }

        public event TabPageChangedEventHandler SelectedPageChanged;

        public new XtraTabPageCollection TabPages { get; }

        public DefaultBoolean MultiLine
        {
            get => multiLine;
            set { multiLine = value; Multiline = value == DefaultBoolean.True; }
        }

        public XtraTabPage SelectedTabPage
        {
            get => SelectedTab as XtraTabPage;
            set
            {
                // A page chosen before it is added is selected once it is added.
                if (value != null && !base.TabPages.Contains(value)) { pending = value; return; }
                SelectedTab = value;
            }
        }

        internal void AddPage(XtraTabPage page)
        {
            base.TabPages.Add(page);
            if (page == pending) { pending = null; SelectedTab = page; }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            var now = SelectedTabPage;
            if (now == last) return;
            last = now;
            SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs());
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
