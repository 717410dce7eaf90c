// Stands in for DevExpress (DevExpress.XtraTreeList): a multi-column tree shown in a details ListView;
// child rows are indented under their parent and open or close with a click on their marker or the arrow keys.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList.Data
{
    public enum UnboundColumnType { String = 1 }
}

namespace DevExpress.XtraTreeList
{
    public enum LineStyle { Solid = 1 }

    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);
    public delegate void GetCustomNodeCellStyleEventHandler(object sender, GetCustomNodeCellStyleEventArgs e);
    public delegate void NodeChangedEventHandler(object sender, NodeChangedEventArgs e);

    /// <summary>
    /// Only the new Node is passed. DevExpress's arguments also give the OldNode.
    /// </summary>
    public class FocusedNodeChangedEventArgs : EventArgs
    {
        internal FocusedNodeChangedEventArgs(TreeListNode node) { Node = node; }
        public TreeListNode Node { get; }
    }

    /// <summary>
    /// No Column is passed, unlike DevExpress. A handler called for each cell of a row here cannot
    /// tell which column it is styling.
    /// </summary>
    public class GetCustomNodeCellStyleEventArgs : EventArgs
    {
        internal GetCustomNodeCellStyleEventArgs(TreeListNode node, AppearanceObject appearance)
        {
            Node = node; Appearance = appearance;
        }
        public TreeListNode Node { get; }
        public AppearanceObject Appearance { get; }
    }

    /// <summary>
    /// These arguments are empty here, whereas DevExpress's NodeChangedEventArgs name the Node and
    /// the kind of change.
    /// </summary>
    public class NodeChangedEventArgs : EventArgs { }

    /// <summary>
    /// Only Row, EvenRow and OddRow are read, by PaintRow. The other appearances have no effect in
    /// this stub, though DevExpress draws each of them.
    /// </summary>
    public class TreeListAppearanceCollection
    {
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupButton { get; } = new AppearanceObject();
        public AppearanceObject GroupFooter { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject HorzLine { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject TreeLine { get; } = new AppearanceObject();
        public AppearanceObject VertLine { get; } = new AppearanceObject();
    }

    /// <summary>
    /// Editable is never read, and the ListView here never lets a cell be edited because LabelEdit
    /// is off. In DevExpress, a true value lets users edit cells.
    /// </summary>
    public class TreeListOptionsBehavior
    {
        public bool Editable { get; set; } = true;
    }

    /// <summary>
    /// EnableAppearanceFocusedCell is never read here. The focused row is drawn only as the
    /// ListView's own selection.
    /// </summary>
    public class TreeListOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
    }

    public class TreeListOptionsView
    {
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
    }

    /// <summary>A tree of rows with named columns, shown in a details ListView.</summary>
    public class TreeList : ListView, ISupportInitialize
    {
        const int IndentChars = 3;
        readonly Dictionary<int, TreeListNode> byId = new Dictionary<int, TreeListNode>();
        readonly List<TreeListColumn> shown = new List<TreeListColumn>();
        int nextId, updateCount;
        bool dirty, columnsDirty, rebuilding, flushPosted;
        TreeListNode focused;

        public TreeList()
        {
            View = View.Details;
            FullRowSelect = true;
            HideSelection = false;
            MultiSelect = false;
            LabelEdit = false;
            Columns = new TreeListColumnCollection(this);
            Nodes = new TreeListNodes(this, null);
        }

        public event FocusedNodeChangedEventHandler FocusedNodeChanged;
        public event GetCustomNodeCellStyleEventHandler NodeCellStyle;
        public event NodeChangedEventHandler NodeChanged;

        public TreeListAppearanceCollection Appearance { get; } = new TreeListAppearanceCollection();
        public bool BestFitVisibleOnly { get; set; }
        public new TreeListColumnCollection Columns { get; }
        public object ColumnsImageList { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public TreeListNodes Nodes { get; }
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();
        /// <summary>
        /// TreeLineStyle is never read and no tree lines are drawn. Child rows are shown only by
        /// indenting the first column's text.
        /// </summary>
        public LineStyle TreeLineStyle { get; set; }

        public object SelectImageList
        {
            get => SmallImageList;
            set => SmallImageList = value as ImageList;
        }

        /// <summary>
        /// FocusedNode is read-only here, unlike DevExpress, where it can also be set. Focus moves
        /// only when the user selects a row, or when the focused node is removed or the nodes are
        /// cleared.
        /// </summary>
        public TreeListNode FocusedNode => focused;

        /// <summary>Adds a node whose cells take the given values column by column; parentNodeId -1 puts it at the top level.</summary>
        public TreeListNode AppendNode(object nodeData, int parentNodeId, int imageIndex, int selectImageIndex, int stateImageIndex)
        {
            // selectImageIndex and stateImageIndex are ignored, unlike DevExpress, which shows the
            // select image on the focused node and the state image beside the node image.
            byId.TryGetValue(parentNodeId, out var parent);
            var owner = parent != null ? parent.Nodes : Nodes;
            var node = new TreeListNode(this, nextId++, owner, imageIndex);
            if (nodeData is IEnumerable values && !(nodeData is string))
            {
                int i = 0;
                foreach (var v in values) node.Cells[i++] = v;
            }
            else if (nodeData != null) node.Cells[0] = nodeData;
            byId[node.Id] = node;
            owner.Add(node);
            MarkDirty();
            NodeChanged?.Invoke(this, new NodeChangedEventArgs());
            return node;
        }

        public void ClearNodes()
        {
            Nodes.Clear();
            byId.Clear();
            SetFocused(null);
            MarkDirty();
        }

        /// <summary>Removes the node, with its children, from the level that holds it.</summary>
        public void DeleteNode(TreeListNode node) => node?.Owner?.Remove(node);

        public void ExpandAll()
        {
            foreach (var n in All(Nodes)) n.Expanded = true;
            MarkDirty();
        }

        public void MakeNodeVisible(TreeListNode node)
        {
            if (node == null) return;
            for (var p = node.ParentNode; p != null; p = p.ParentNode)
                if (!p.Expanded) { p.Expanded = true; MarkDirty(); }
            Flush();
            node.View?.EnsureVisible();
        }

        public new void BeginUpdate() { updateCount++; base.BeginUpdate(); }

        public new void EndUpdate()
        {
            if (updateCount > 0) updateCount--;
            if (updateCount == 0) Flush();
            base.EndUpdate();
        }

        public override void Refresh()
        {
            Flush();
            foreach (var n in All(Nodes)) if (n.View != null) PaintRow(n);
            base.Refresh();
        }

        public void BeginInit() { updateCount++; }

        public void EndInit()
        {
            if (updateCount > 0) updateCount--;
            ColumnsChanged();
        }

        internal static IEnumerable<TreeListNode> All(TreeListNodes nodes)
        {
            foreach (var n in nodes)
            {
                yield return n;
                foreach (var c in All(n.Nodes)) yield return c;
            }
        }

        internal void Forget(TreeListNode node)
        {
            foreach (var n in new[] { node }.Concat(All(node.Nodes)))
            {
                byId.Remove(n.Id);
                if (n == focused) SetFocused(null);
            }
            MarkDirty();
        }

        internal void ColumnsChanged() { columnsDirty = true; MarkDirty(); }

        internal void MarkDirty()
        {
            dirty = true;
            if (updateCount > 0 || rebuilding) return;
            if (IsHandleCreated && !IsDisposed && !flushPosted)
            {
                flushPosted = true;
                BeginInvoke(new MethodInvoker(() => { flushPosted = false; Flush(); }));
            }
        }

        internal void CellChanged(TreeListNode node)
        {
            if (node.View != null && !dirty) FillRow(node);
            NodeChanged?.Invoke(this, new NodeChangedEventArgs());
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Flush();
        }

        void Flush()
        {
            if (!dirty || rebuilding || updateCount > 0 || IsDisposed) return;
            rebuilding = true;
            try
            {
                base.BeginUpdate();
                if (columnsDirty) BuildColumns();
                foreach (var n in All(Nodes)) n.View = null;
                Items.Clear();
                int row = 0;
                foreach (var n in Nodes) AddRows(n, 0, ref row);
                if (focused?.View != null) { focused.View.Selected = true; focused.View.Focused = true; }
                dirty = false;
            }
            finally
            {
                base.EndUpdate();
                rebuilding = false;
            }
        }

        void BuildColumns()
        {
            columnsDirty = false;
            shown.Clear();
            shown.AddRange(Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex));
            base.Columns.Clear();
            foreach (var c in shown)
                base.Columns.Add(new ColumnHeader { Text = c.Caption, Width = Math.Max(c.Width, c.MinWidth), Name = c.Name });
        }

        void AddRows(TreeListNode node, int level, ref int row)
        {
            node.Level = level;
            node.Row = row++;
            var item = new ListViewItem { Tag = node, UseItemStyleForSubItems = false, ImageIndex = node.ImageIndex };
            for (int i = 1; i < shown.Count; i++) item.SubItems.Add("");
            node.View = item;
            FillRow(node);
            Items.Add(item);
            if (node.Expanded)
                foreach (var c in node.Nodes) AddRows(c, level + 1, ref row);
        }

        string Prefix(TreeListNode node)
        {
            var marker = node.Nodes.Count == 0 ? "  " : node.Expanded ? "- " : "+ ";
            return new string(' ', node.Level * IndentChars) + marker;
        }

        void FillRow(TreeListNode node)
        {
            var item = node.View;
            if (shown.Count == 0) { item.Text = Prefix(node); return; }
            for (int i = 0; i < shown.Count; i++)
            {
                var text = Convert.ToString(node.GetValue(shown[i])) ?? "";
                item.SubItems[i].Text = i == 0 ? Prefix(node) + text : text;
            }
            PaintRow(node);
        }

        // Row colours from the appearances, then per cell as the NodeCellStyle handlers set them.
        void PaintRow(TreeListNode node)
        {
            var item = node.View;
            var rowLook = Appearance.Row;
            if (OptionsView.EnableAppearanceEvenRow && node.Row % 2 == 0) rowLook = Appearance.EvenRow;
            else if (OptionsView.EnableAppearanceOddRow && node.Row % 2 == 1) rowLook = Appearance.OddRow;
            for (int i = 0; i < shown.Count && i < item.SubItems.Count; i++)
            {
                var look = new AppearanceObject();
                look.BackColor = rowLook.HasBackColor ? rowLook.BackColor : Appearance.Row.HasBackColor ? Appearance.Row.BackColor : BackColor;
                look.ForeColor = rowLook.HasForeColor ? rowLook.ForeColor : Appearance.Row.HasForeColor ? Appearance.Row.ForeColor : ForeColor;
                NodeCellStyle?.Invoke(this, new GetCustomNodeCellStyleEventArgs(node, look));
                var sub = item.SubItems[i];
                if (look.BackColor.A == 255) sub.BackColor = look.BackColor;
                sub.ForeColor = look.ForeColor;
                if (look.Font != null) sub.Font = look.Font;
            }
        }

        void SetFocused(TreeListNode node)
        {
            if (node == focused) return;
            var old = focused;
            focused = node;
            FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(node));
            // The focused row is drawn without the custom cell colours, the others with them.
            if (old?.View != null) PaintRow(old);
            if (node?.View != null) PaintRow(node);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (rebuilding) return;
            if (SelectedItems.Count > 0) SetFocused(SelectedItems[0].Tag as TreeListNode);
        }

        void Toggle(TreeListNode node, bool? expand = null)
        {
            if (node == null || node.Nodes.Count == 0) return;
            bool want = expand ?? !node.Expanded;
            if (want == node.Expanded) return;
            node.Expanded = want;
            MarkDirty();
            Flush();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var hit = HitTest(e.Location);
            if (hit.Item?.Tag is TreeListNode node && hit.Item.SubItems.Count > 0 && hit.SubItem == hit.Item.SubItems[0])
            {
                int left = hit.Item.SubItems[0].Bounds.Left + (SmallImageList != null ? SmallImageList.ImageSize.Width : 0);
                int markerEnd = left + TextRenderer.MeasureText(Prefix(node), Font).Width;
                if (e.X <= markerEnd) Toggle(node);
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (focused == null) return;
            if (e.KeyCode == Keys.Right || e.KeyCode == Keys.Add) { Toggle(focused, true); e.Handled = true; }
            else if (e.KeyCode == Keys.Left || e.KeyCode == Keys.Subtract) { Toggle(focused, false); e.Handled = true; }
        }
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    /// <summary>A column of a TreeList; FieldName (or Name) is how the code finds its cells.</summary>
    public class TreeListColumn : Component
    {
        string caption = "";
        int visibleIndex = -1, width = 75, minWidth;
        internal TreeList Owner;
        internal int AbsoluteIndex;

        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public string FieldName { get; set; } = "";
        public string Name { get; set; } = "";
        public DevExpress.XtraTreeList.Data.UnboundColumnType UnboundType { get; set; }

        public string Caption { get => caption; set { caption = value ?? ""; Owner?.ColumnsChanged(); } }
        public int MinWidth { get => minWidth; set { minWidth = value; Owner?.ColumnsChanged(); } }
        public int Width { get => width; set { width = value; Owner?.ColumnsChanged(); } }

        public bool Visible
        {
            get => visibleIndex >= 0;
            set { if (value && visibleIndex < 0) visibleIndex = int.MaxValue; if (!value) visibleIndex = -1; Owner?.ColumnsChanged(); }
        }

        public int VisibleIndex
        {
            get => visibleIndex;
            set { visibleIndex = value < 0 ? -1 : value; Owner?.ColumnsChanged(); }
        }
    }

    public class TreeListColumnCollection : IEnumerable<TreeListColumn>
    {
        readonly TreeList owner;
        readonly List<TreeListColumn> list = new List<TreeListColumn>();
        internal TreeListColumnCollection(TreeList owner) { this.owner = owner; }

        public void AddRange(TreeListColumn[] columns)
        {
            foreach (var c in columns)
            {
                if (c == null) continue;
                c.Owner = owner;
                c.AbsoluteIndex = list.Count;
                list.Add(c);
            }
            owner.ColumnsChanged();
        }

        /// <summary>The column with this field name (or else this name); Nothing when there is none.</summary>
        public TreeListColumn this[string fieldName] =>
            list.FirstOrDefault(c => c.FieldName == fieldName) ?? list.FirstOrDefault(c => c.Name == fieldName);

        internal TreeListColumn At(int index) => index >= 0 && index < list.Count ? list[index] : null;

        public IEnumerator<TreeListColumn> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>One row of a TreeList with its cell values and child rows.</summary>
    public class TreeListNode
    {
        internal readonly Dictionary<int, object> Cells = new Dictionary<int, object>();
        internal TreeListNodes Owner;
        internal ListViewItem View;
        internal int Level, Row, ImageIndex;
        /// <summary>
        /// Expanded, Level and ParentNode are internal here, while DevExpress's TreeListNode
        /// exposes them publicly. In this stub, the only ways to open or close a node are
        /// ExpandAll, MakeNodeVisible and the click and arrow-key handlers.
        /// </summary>
        internal bool Expanded;

        internal TreeListNode(TreeList tree, int id, TreeListNodes owner, int imageIndex)
        {
            TreeList = tree; Id = id; Owner = owner; ImageIndex = imageIndex;
            Nodes = new TreeListNodes(tree, this);
        }

        public int Id { get; }
        public TreeList TreeList { get; }
        public TreeListNodes Nodes { get; }
        internal TreeListNode ParentNode => Owner?.ParentNode;

        // A column is given as the column itself, its field name or name, or its index.
        TreeListColumn Find(object columnID)
        {
            switch (columnID)
            {
                case TreeListColumn c: return c.Owner == TreeList ? c : null;
                case string s: return TreeList.Columns[s];
                case null: return null;
                default:
                    try { return TreeList.Columns.At(Convert.ToInt32(columnID)); }
                    catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return null; }
            }
        }

        /// <summary>The cell value of a column; Nothing for an unknown column or an empty cell.</summary>
        public object GetValue(object columnID)
        {
            var c = Find(columnID);
            return c != null && Cells.TryGetValue(c.AbsoluteIndex, out var v) ? v : null;
        }

        /// <summary>Sets the cell value of a column (an unknown column is ignored).</summary>
        public void SetValue(object columnID, object value)
        {
            var c = Find(columnID);
            if (c == null) return;
            Cells[c.AbsoluteIndex] = value;
            TreeList.CellChanged(this);
        }

        public object this[object columnID]
        {
            get => GetValue(columnID);
            set => SetValue(columnID, value);
        }
    }

    /// <summary>The child rows of a node, or the top rows of a tree.</summary>
    public class TreeListNodes : IEnumerable<TreeListNode>
    {
        readonly TreeList tree;
        readonly List<TreeListNode> list = new List<TreeListNode>();

        internal TreeListNodes(TreeList tree, TreeListNode parent) { this.tree = tree; ParentNode = parent; }

        internal TreeListNode ParentNode { get; }

        public int Count => list.Count;

        public TreeListNode this[int index] => list[index];

        public void Remove(TreeListNode node)
        {
            if (node == null || !list.Remove(node)) return;
            node.Owner = null;
            tree.Forget(node);
        }

        internal void Add(TreeListNode node) => list.Add(node);
        internal void Clear() => list.Clear();

        public IEnumerator<TreeListNode> GetEnumerator() => list.ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
