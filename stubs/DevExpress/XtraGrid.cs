// Stands in for DevExpress (DevExpress.XtraGrid, DevExpress.Data): a grid control over a DataGridView whose rows
// come from a DataTable; the GridView's columns pick their fields by FieldName, and unbound columns are
// filled through CustomUnboundColumnData. Row handles are row positions (the grid does not sort).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.Data
{
    public enum UnboundColumnType { Bound, Integer, String, Boolean, Object }
}

namespace DevExpress.XtraGrid
{
    public class ViewRepositoryCollection : List<BaseView> { }

    /// <summary>A DataGridView showing the rows of its DataSource through its MainView's columns.</summary>
    public class GridControl : DataGridView, ISupportInitialize
    {
        object dataSource;
        BaseView mainView;

        public GridControl()
        {
            AutoGenerateColumns = false;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AllowUserToOrderColumns = false;
            RowHeadersVisible = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = false;
            BackgroundColor = SystemColors.Window;
            EnableHeadersVisualStyles = false;
        }

        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public ViewRepositoryCollection ViewCollection { get; } = new ViewRepositoryCollection();

        public BaseView MainView
        {
            get => mainView;
            set { mainView = value; if (value != null) value.GridControl = this; Fill(); }
        }

        public new object DataSource
        {
            get => dataSource;
            set { dataSource = value; Fill(); }
        }

        internal void Fill() => (mainView as GridView)?.Populate();

        // The grid picks its first row when it is first shown; a row selected before that is selected again then.
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (mainView is GridView v && v.PendingRow >= 0)
                BeginInvoke(new MethodInvoker(() => { var r = v.PendingRow; v.PendingRow = -1; if (r >= 0) v.SelectRow(r); }));
        }

        /// <summary>
        /// BeginInit holds nothing back in this stub. DevExpress defers updates until EndInit, but
        /// here each DataSource or MainView assignment repopulates at once, and EndInit repopulates
        /// again.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { Fill(); }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ReadOnly { get; set; }
    }

    public class OptionsColumnFilter
    {
        public bool AllowAutoFilter { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool ImmediateUpdateAutoFilter { get; set; } = true;
    }

    /// <summary>A column of a GridView: FieldName names the source field (or the unbound value it holds).</summary>
    public class GridColumn : Component
    {
        string caption = "", fieldName = "";
        int visibleIndex = -1, width = 75;
        internal GridView View;

        public GridColumn()
        {
            AppearanceCell.Changed += (s, e) => Changed();
            AppearanceHeader.Changed += (s, e) => Changed();
        }

        void Changed() => View?.ColumnsChanged();

        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public RepositoryItem ColumnEdit { get; set; }
        public string Name { get; set; } = "";
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public DevExpress.Data.UnboundColumnType UnboundType { get; set; }

        public string Caption { get => caption; set { caption = value ?? ""; Changed(); } }
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }

        public bool Visible
        {
            get => visibleIndex >= 0;
            set { if (value && visibleIndex < 0) visibleIndex = int.MaxValue; if (!value) visibleIndex = -1; Changed(); }
        }

        public int VisibleIndex
        {
            get => visibleIndex;
            set { visibleIndex = value < 0 ? -1 : value; Changed(); }
        }
    }

    public class GridColumnCollection : IEnumerable<GridColumn>
    {
        readonly GridView view;
        readonly List<GridColumn> list = new List<GridColumn>();
        internal GridColumnCollection(GridView view) { this.view = view; }

        public void AddRange(GridColumn[] columns)
        {
            foreach (var c in columns) if (c != null) { c.View = view; list.Add(c); }
            view.ColumnsChanged();
        }

        /// <summary>The column with this field name; Nothing when there is none.</summary>
        public GridColumn this[string fieldName] => list.FirstOrDefault(c => c.FieldName == fieldName);

        public IEnumerator<GridColumn> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ShowButtonModeEnum { ShowForFocusedCell = 1 }

    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    /// <summary>
    /// These arguments carry no Value, unlike DevExpress's CellValueChangedEventArgs. A
    /// CellValueChanging handler here runs after the DataGridView has committed the edit, and
    /// GetRowCellValue still returns the old value while the handler runs.
    /// </summary>
    public class CellValueChangedEventArgs : EventArgs
    {
        internal CellValueChangedEventArgs(int rowHandle, GridColumn column) { RowHandle = rowHandle; Column = column; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
    }

    /// <summary>Asks for (IsGetData) the value of an unbound cell.</summary>
    public class CustomColumnDataEventArgs : EventArgs
    {
        internal CustomColumnDataEventArgs(GridColumn column, int rowHandle, object value, bool isGetData)
        {
            Column = column; RowHandle = rowHandle; Value = value; IsGetData = isGetData;
        }
        public GridColumn Column { get; }
        public int RowHandle { get; }
        public bool IsGetData { get; }
        public object Value { get; set; }
    }

    /// <summary>Base of the views a GridControl shows its data through.</summary>
    public class BaseView : Component, ISupportInitialize
    {
        GridControl grid;
        public string Name { get; set; } = "";

        public GridControl GridControl
        {
            get => grid;
            set { if (grid == value) return; grid = value; OnGridChanged(); }
        }

        internal virtual void OnGridChanged() { }
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { RowFocus, None }

    /// <summary>
    /// These options are stored but never read in this stub. Column moving and sorting stay off as
    /// the GridControl constructor and BuildColumns set them, and there is no filtering, whereas
    /// DevExpress applies all three.
    /// </summary>
    public class GridOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }

    /// <summary>
    /// The selection options are never read here. DevExpress uses them to decide how the focused
    /// cell and the focused and selected rows are drawn.
    /// </summary>
    public class GridOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool EnableAppearanceHideSelection { get; set; } = true;
        public bool UseIndicatorForSelection { get; set; } = true;
    }

    /// <summary>
    /// Only the even-row and odd-row switches are read. ShowGroupPanel is ignored and no group
    /// panel is ever drawn, while DevExpress shows one when it is true.
    /// </summary>
    public class GridOptionsView
    {
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public bool ShowGroupPanel { get; set; } = true;
    }

    /// <summary>
    /// BuildColumns and PaintRow read only HeaderPanel, Empty, Row, OddRow, EvenRow and
    /// SelectedRow. The other appearances are kept but have no effect in this stub, whereas
    /// DevExpress draws each of them.
    /// </summary>
    public class GridViewAppearances
    {
        public AppearanceObject ColumnFilterButton { get; } = new AppearanceObject();
        public AppearanceObject ColumnFilterButtonActive { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject FilterCloseButton { get; } = new AppearanceObject();
        public AppearanceObject FilterPanel { get; } = new AppearanceObject();
        public AppearanceObject FixedLine { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupButton { get; } = new AppearanceObject();
        public AppearanceObject GroupFooter { get; } = new AppearanceObject();
        public AppearanceObject GroupPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject HorzLine { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject RowSeparator { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject VertLine { get; } = new AppearanceObject();
    }

    /// <summary>The row-and-column view of a GridControl: builds the DataGridView's columns and rows.</summary>
    public class GridView : BaseView
    {
        int initCount;
        bool filling;
        readonly List<GridColumn> shown = new List<GridColumn>();
        // Cell values by row handle and column (source values, then what CustomUnboundColumnData gave).
        readonly List<Dictionary<GridColumn, object>> rows = new List<Dictionary<GridColumn, object>>();

        public GridView() { Columns = new GridColumnCollection(this); }

        public event CellValueChangedEventHandler CellValueChanging;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event EventHandler DoubleClick;

        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridColumnCollection Columns { get; }
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public string PaintStyleName { get; set; } = "";
        public ShowButtonModeEnum ShowButtonMode { get; set; }

        public override void BeginInit() { initCount++; }
        public override void EndInit() { if (initCount > 0) initCount--; Populate(); }

        internal override void OnGridChanged()
        {
            var g = GridControl;
            if (g == null) return;
            g.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
            g.CellValueChanged += OnGridCellValueChanged;
            g.CurrentCellDirtyStateChanged += (s, e) => { if (g.IsCurrentCellDirty && g.CurrentCell is DataGridViewCheckBoxCell) g.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            g.DataError += (s, e) => e.ThrowException = false;
            Populate();
        }

        internal void ColumnsChanged() => Populate();

        /// <summary>Rebuilds columns and rows from the data source.</summary>
        internal void Populate()
        {
            var g = GridControl;
            if (g == null || initCount > 0 || filling) return;
            filling = true;
            try
            {
                BuildColumns(g);
                rows.Clear();
                g.Rows.Clear();
                // The table's rows are copied once here. DevExpress follows later changes to a
                // bound DataTable, but in this stub they appear only after DataSource is set again
                // or a column change repopulates the view.
                var table = g.DataSource as DataTable;
                if (table == null) return;
                for (int r = 0; r < table.Rows.Count; r++)
                {
                    var src = table.Rows[r];
                    var cells = new Dictionary<GridColumn, object>();
                    foreach (var c in Columns)
                        cells[c] = table.Columns.Contains(c.FieldName) && src[c.FieldName] != DBNull.Value ? src[c.FieldName] : null;
                    rows.Add(cells);
                }
                for (int r = 0; r < rows.Count; r++)
                {
                    foreach (var c in Columns.Where(c => c.UnboundType != DevExpress.Data.UnboundColumnType.Bound))
                    {
                        var e = new CustomColumnDataEventArgs(c, r, rows[r][c], true);
                        CustomUnboundColumnData?.Invoke(this, e);
                        // This stub raises CustomUnboundColumnData only to fetch values.
                        // DevExpress also raises it with IsSetData when a user edits an unbound
                        // cell, while OnGridCellValueChanged here just stores the edit in rows.
                        rows[r][c] = e.Value;
                    }
                    g.Rows.Add(shown.Select(c => DisplayValue(c, rows[r][c])).ToArray());
                    PaintRow(g.Rows[r], r);
                }
                g.ClearSelection();
            }
            finally { filling = false; }
        }

        void BuildColumns(GridControl g)
        {
            shown.Clear();
            shown.AddRange(Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex));
            g.Columns.Clear();
            g.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft;
            Appearance.HeaderPanel.ApplyTo(g.ColumnHeadersDefaultCellStyle);
            if (Appearance.Empty.HasBackColor) g.BackgroundColor = Appearance.Empty.BackColor;
            Appearance.Row.ApplyTo(g.DefaultCellStyle);
            if (OptionsView.EnableAppearanceOddRow) Appearance.OddRow.ApplyTo(g.AlternatingRowsDefaultCellStyle);
            if (Appearance.SelectedRow.HasBackColor) g.DefaultCellStyle.SelectionBackColor = Appearance.SelectedRow.BackColor;
            if (Appearance.SelectedRow.HasForeColor) g.DefaultCellStyle.SelectionForeColor = Appearance.SelectedRow.ForeColor;
            foreach (var c in shown)
            {
                DataGridViewColumn col;
                if (c.ColumnEdit is RepositoryItemPictureEdit)
                    col = new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom, DefaultCellStyle = { NullValue = null } };
                else if (c.UnboundType == DevExpress.Data.UnboundColumnType.Boolean)
                    col = new DataGridViewCheckBoxColumn();
                else
                    col = new DataGridViewTextBoxColumn();
                col.Name = c.Name;
                col.HeaderText = c.Caption;
                col.Width = Math.Max(c.Width, 5);
                col.SortMode = DataGridViewColumnSortMode.NotSortable;
                col.ReadOnly = c.OptionsColumn.ReadOnly || !c.OptionsColumn.AllowEdit;
                col.Resizable = c.OptionsColumn.FixedWidth ? DataGridViewTriState.False : DataGridViewTriState.True;
                col.Tag = c;
                c.AppearanceCell.ApplyTo(col.DefaultCellStyle);
                c.AppearanceHeader.ApplyTo(col.HeaderCell.Style);
                g.Columns.Add(col);
            }
        }

        static object DisplayValue(GridColumn c, object v)
        {
            if (c.ColumnEdit is RepositoryItemPictureEdit) return v as Image;
            if (c.UnboundType == DevExpress.Data.UnboundColumnType.Boolean)
                try { return v != null && Convert.ToBoolean(v); } catch (FormatException) { return false; }
            return v;
        }

        void PaintRow(DataGridViewRow row, int handle)
        {
            var look = handle % 2 == 0 ? (OptionsView.EnableAppearanceEvenRow ? Appearance.EvenRow : null)
                                       : (OptionsView.EnableAppearanceOddRow ? Appearance.OddRow : null);
            look?.ApplyTo(row.DefaultCellStyle);
        }

        void OnGridCellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filling || e.RowIndex < 0 || e.RowIndex >= rows.Count || e.ColumnIndex < 0) return;
            var g = GridControl;
            if (!(g.Columns[e.ColumnIndex].Tag is GridColumn c)) return;
            var value = g.Rows[e.RowIndex].Cells[e.ColumnIndex].Value;
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(e.RowIndex, c));
            rows[e.RowIndex][c] = value;
        }

        /// <summary>The selected row handles (the focused row when none is marked).</summary>
        public int[] GetSelectedRows()
        {
            var g = GridControl;
            if (g == null) return new int[0];
            var sel = g.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToArray();
            if (sel.Length == 0 && g.CurrentCell != null) sel = new[] { g.CurrentCell.RowIndex };
            return sel;
        }

        internal int PendingRow = -1;

        public void SelectRow(int rowHandle)
        {
            var g = GridControl;
            if (g == null || rowHandle < 0 || rowHandle >= g.Rows.Count) return;
            if (!g.IsHandleCreated) PendingRow = rowHandle;
            g.ClearSelection();
            var row = g.Rows[rowHandle];
            row.Selected = true;
            var first = row.Cells.Cast<DataGridViewCell>().FirstOrDefault(x => x.Visible);
            if (first != null) try { g.CurrentCell = first; } catch (InvalidOperationException) { }
        }

        internal object GetRowCellValue(int rowHandle, GridColumn column)
        {
            if (column == null || rowHandle < 0 || rowHandle >= rows.Count) return null;
            return rows[rowHandle].TryGetValue(column, out var v) ? v : null;
        }

        public object GetRowCellValue(int rowHandle, string fieldName) => GetRowCellValue(rowHandle, Columns[fieldName]);

        /// <summary>The cell value as text ("" for an empty cell or unknown column).</summary>
        public string GetRowCellDisplayText(int rowHandle, GridColumn column)
        {
            var v = GetRowCellValue(rowHandle, column);
            // Convert.ToString ignores the column's DisplayFormat and editor, both of which
            // DevExpress applies when building display text.
            return v == null || v is Image ? "" : Convert.ToString(v) ?? "";
        }
    }
}
