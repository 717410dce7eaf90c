// Stands in for DevExpress (DevExpress.XtraBars): a bar manager whose bars become ToolStrips (the main menu
// a MenuStrip) inside the bar dock controls; button items raise ItemClick, sub items open drop-downs.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;

namespace DevExpress.XtraBars
{
    public enum BarDockStyle { Top = 1 }

    public enum BarItemPaintStyle { Standard, CaptionGlyph }

    /// <summary>Which of a link's own settings are in force.</summary>
    [Flags]
    public enum BarLinkUserDefines { None = 0, PaintStyle = 1 }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemClickEventArgs : EventArgs { }

    /// <summary>Skin settings of a bar controller (kept, not drawn).</summary>
    public class BarAndDockingControllerLookAndFeel : UserLookAndFeel { }

    public class BarManagerProperties
    {
        public bool AllowLinkLighting { get; set; } = true;
    }

    /// <summary>Shared look settings of bars and dock panels (kept, not drawn).</summary>
    public class BarAndDockingController : Component, ISupportInitialize
    {
        public BarAndDockingController(IContainer container) { container?.Add(this); }
        public BarAndDockingControllerLookAndFeel LookAndFeel { get; } = new BarAndDockingControllerLookAndFeel();
        public BarManagerProperties PropertiesBar { get; } = new BarManagerProperties();
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>One entry of a bar or sub menu: which item, and with which paint style.</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }

        public LinkPersistInfo(BarLinkUserDefines userDefines, BarItem item, BarItemPaintStyle paintStyle)
        {
            Item = item; UserDefines = userDefines; PaintStyle = paintStyle;
        }

        // The values beside the item count only where userDefines names them.
        public LinkPersistInfo(BarLinkUserDefines userDefines, bool beginGroup, BarItem item, bool visible)
        {
            Item = item; UserDefines = userDefines;
        }

        public LinkPersistInfo(BarLinkUserDefines userDefines, BarItem item, string caption, bool beginGroup, bool mostRecentlyUsed,
            bool visible, int width, object keyTip, BarItemPaintStyle paintStyle)
        {
            Item = item; UserDefines = userDefines; PaintStyle = paintStyle;
        }

        internal BarItem Item { get; }
        internal BarLinkUserDefines UserDefines { get; }
        internal BarItemPaintStyle PaintStyle { get; }
        internal BarItemPaintStyle EffectivePaintStyle =>
            (UserDefines & BarLinkUserDefines.PaintStyle) != 0 ? PaintStyle : BarItemPaintStyle.Standard;
    }

    /// <summary>The links of a bar or sub item, in order.</summary>
    public class LinksInfo : List<LinkPersistInfo>
    {
        internal event EventHandler Changed;
        public new void AddRange(IEnumerable<LinkPersistInfo> links)
        {
            base.AddRange(links.Where(l => l != null && l.Item != null));
            Changed?.Invoke(this, EventArgs.Empty);
        }
    }

    /// <summary>Base of bar items: caption, glyph and enabled state are mirrored on every ToolStrip item that shows it.</summary>
    public class BarItem : Component
    {
        string caption = "";
        Image glyph;
        bool enabled = true;
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();

        public string Caption
        {
            get => caption;
            set { caption = value ?? ""; foreach (var v in Views) { v.Text = caption; v.ToolTipText = caption; } }
        }

        public Image Glyph
        {
            get => glyph;
            set { glyph = value; foreach (var v in Views) v.Image = glyph; }
        }

        public bool Enabled
        {
            get => enabled;
            set { enabled = value; foreach (var v in Views) v.Enabled = value; }
        }

        public int Id { get; set; }
        public string Name { get; set; } = "";

        internal virtual ToolStripItem CreateView(bool inMenu, BarItemPaintStyle style)
        {
            ToolStripItem v = inMenu ? new ToolStripMenuItem() : (ToolStripItem)new ToolStripButton();
            Setup(v, inMenu, style);
            return v;
        }

        internal void Setup(ToolStripItem v, bool inMenu, BarItemPaintStyle style)
        {
            v.Text = caption;
            v.Image = glyph;
            v.Enabled = enabled;
            v.Name = Name;
            v.Tag = this;
            if (!inMenu)
                v.DisplayStyle = style == BarItemPaintStyle.CaptionGlyph || glyph == null
                    ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
            v.ToolTipText = caption;
            Views.Add(v);
            v.Disposed += (s, e) => Views.Remove(v);
        }
    }

    /// <summary>A command button in a bar or menu.</summary>
    public class BarButtonItem : BarItem
    {
        public event ItemClickEventHandler ItemClick;

        internal override ToolStripItem CreateView(bool inMenu, BarItemPaintStyle style)
        {
            var v = base.CreateView(inMenu, style);
            // a drop-down (the bar's overflow, a menu) closes before the handler runs, also when it throws
            v.Click += (s, e) => { (v.GetCurrentParent() as ToolStripDropDown)?.Close(); ItemClick?.Invoke(this, new ItemClickEventArgs()); };
            return v;
        }
    }

    /// <summary>A sub menu: a drop-down holding its own links.</summary>
    public class BarSubItem : BarItem
    {
        public BarSubItem()
        {
            LinksPersistInfo.Changed += (s, e) => { foreach (var v in Views.OfType<ToolStripDropDownItem>()) Fill(v); };
        }

        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();

        internal override ToolStripItem CreateView(bool inMenu, BarItemPaintStyle style)
        {
            ToolStripDropDownItem v = inMenu ? new ToolStripMenuItem() : (ToolStripDropDownItem)new ToolStripDropDownButton();
            Setup(v, inMenu, style);
            Fill(v);
            return v;
        }

        void Fill(ToolStripDropDownItem v)
        {
            var old = v.DropDownItems.Cast<ToolStripItem>().ToList();
            v.DropDownItems.Clear();
            foreach (var o in old) o.Dispose();
            foreach (var link in LinksPersistInfo)
                if (link.Item != this) v.DropDownItems.Add(link.Item.CreateView(true, link.EffectivePaintStyle));
        }
    }

    public class OptionsBar
    {
        public bool MultiLine { get; set; }
        public bool UseWholeRow { get; set; }
    }

    /// <summary>A tool bar (or the main menu) shown as a ToolStrip in the manager's dock control.</summary>
    public class Bar : Component
    {
        BarManager manager;
        string text = "";
        ToolStrip strip;

        public Bar()
        {
            LinksPersistInfo.Changed += (s, e) => Rebuild();
        }

        public string BarName { get; set; } = "";
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public OptionsBar OptionsBar { get; } = new OptionsBar();

        public string Text
        {
            get => text;
            set { text = value ?? ""; if (strip != null) strip.Text = text; }
        }

        internal BarManager Manager
        {
            get => manager;
            set { manager = value; Rebuild(); }
        }

        internal ToolStrip Strip => strip;

        internal bool IsMainMenu => manager != null && manager.MainMenu == this;

        internal void Rebuild()
        {
            if (manager == null || !manager.Ready) return;
            bool menu = IsMainMenu;
            if (strip == null || (strip is MenuStrip) != menu)
            {
                strip?.Dispose();
                strip = menu ? new MenuStrip() : new ToolStrip();
                strip.GripStyle = ToolStripGripStyle.Hidden;
                strip.Dock = System.Windows.Forms.DockStyle.None;
                strip.AutoSize = true;
                strip.Text = text;
                strip.Name = BarName;
            }
            var old = strip.Items.Cast<ToolStripItem>().ToList();
            strip.Items.Clear();
            foreach (var o in old) o.Dispose();
            foreach (var link in LinksPersistInfo)
                strip.Items.Add(link.Item.CreateView(false, link.EffectivePaintStyle));
            strip.Visible = strip.Items.Count > 0;
            manager.Place(this);
        }
    }

    /// <summary>An edge of the host where the bars dock; it stacks its bars and sizes itself to them.</summary>
    public class BarDockControl : Panel
    {
        public BarDockControl()
        {
            TabStop = false;
        }

        internal IEnumerable<Bar> Bars => Controls.OfType<ToolStrip>().Select(s => s.Tag as Bar).Where(b => b != null);

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            bool vertical = Dock == DockStyle.Left || Dock == DockStyle.Right;
            int pos = 0;
            foreach (var bar in Bars.OrderBy(b => b.DockRow).ThenBy(b => b.DockCol))
            {
                var s = bar.Strip;
                if (s == null || !s.Visible) continue;
                s.Location = new Point(0, pos); s.Width = Width; pos += s.Height;
            }
            if (Dock == DockStyle.Fill || Dock == DockStyle.None) return;
            if (vertical) { if (Width != pos) Width = pos; }
            else if (Height != pos) Height = pos;
        }
    }

    public class BarDockControls : List<BarDockControl>
    {
        public new void Add(BarDockControl control)
        {
            if (control == null) return;
            // Dock controls not given an edge take the edges in the order top, bottom, left, right.
            if (control.Dock == DockStyle.None)
            {
                DockStyle[] order = { DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right };
                if (Count < order.Length) control.Dock = order[Count];
            }
            base.Add(control);
        }
    }

    public class Bars : List<Bar>
    {
        readonly BarManager manager;
        internal Bars(BarManager manager) { this.manager = manager; }
        public new void AddRange(IEnumerable<Bar> bars)
        {
            var list = bars.Where(b => b != null).ToList();
            base.AddRange(list);
            foreach (var b in list) b.Manager = manager;
        }
    }

    public class BarItems : List<BarItem> { }

    /// <summary>Owns the bars and items of one host control and builds their ToolStrips once initialised.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        int initCount;
        Control form;
        Bar mainMenu;

        public BarManager(IContainer container) { Bars = new Bars(this); container?.Add(this); }

        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool ShowFullMenus { get; set; }
        public Bars Bars { get; }
        public BarAndDockingController Controller { get; set; }
        public BarDockControls DockControls { get; } = new BarDockControls();
        public BarItems Items { get; } = new BarItems();
        public int MaxItemId { get; set; }

        public Control Form
        {
            get => form;
            set { form = value; RebuildAll(); }
        }

        public Bar MainMenu
        {
            get => mainMenu;
            set { mainMenu = value; RebuildAll(); }
        }

        internal bool Ready => initCount == 0 && form != null;

        public void BeginInit() { initCount++; }

        public void EndInit()
        {
            if (initCount > 0) initCount--;
            RebuildAll();
        }

        void RebuildAll()
        {
            if (!Ready) return;
            foreach (var b in Bars) b.Rebuild();
        }

        // Puts a bar's ToolStrip into the dock control of its edge (or onto the host's top when there is none).
        internal void Place(Bar bar)
        {
            var strip = bar.Strip;
            strip.Tag = bar;
            var edge = DockStyle.Top;
            Control host = DockControls.FirstOrDefault(d => d.Dock == edge);
            if (host == null)
            {
                host = form;
                strip.Dock = edge;
            }
            if (strip.Parent != host)
            {
                strip.Parent?.Controls.Remove(strip);
                host.Controls.Add(strip);
                if (strip is MenuStrip ms && form is Form f && f.MainMenuStrip == null) f.MainMenuStrip = ms;
            }
            host.PerformLayout();
        }
    }
}

namespace DevExpress.XtraBars.Docking.Helpers
{
    /// <summary>A list of names holding each name once.</summary>
    public class StringUniqueCollection : List<string>
    {
        public new void AddRange(IEnumerable<string> names)
        {
            foreach (var n in names) if (!Contains(n)) Add(n);
        }
    }
}

namespace DevExpress.XtraBars.Docking
{
    /// <summary>Dock-panel manager of a host; the host has no dock panels, so it keeps its settings only.</summary>
    public class DockManager : Component, ISupportInitialize
    {
        public DockManager(IContainer container) { container?.Add(this); }
        public BarAndDockingController Controller { get; set; }
        public Control Form { get; set; }
        public Helpers.StringUniqueCollection TopZIndexControls { get; } = new Helpers.StringUniqueCollection();
        public void BeginInit() { }
        public void EndInit() { }
    }
}
