// DevExpress stand-in: DevExpress.XtraGrid (grid control, grid view, columns, hit info) drawn with a Windows Forms DataGridView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.Data
{
    /// <summary>Reads the rows and fields of a data source (DataTable, DataView, DataSet or list).</summary>
    internal static class ListHelper
    {
        internal static IList ToList(object ds)
        {
            DataSet set = ds as DataSet;
            if (set != null) return set.Tables.Count > 0 ? set.Tables[0].DefaultView : (IList)new object[0];
            IListSource src = ds as IListSource;
            if (src != null) return src.GetList();
            IList list = ds as IList;
            if (list != null) return list;
            IEnumerable e = ds as IEnumerable;
            return e != null && !(ds is string) ? new ArrayList(e.Cast<object>().ToArray()) : (IList)new object[0];
        }

        /// <summary>A view of its own over a table source, keeping the caller's filter and sort.</summary>
        internal static DataView ToView(object ds)
        {
            DataSet set = ds as DataSet;
            if (set != null && set.Tables.Count > 0) ds = set.Tables[0];
            DataTable t = ds as DataTable;
            if (t != null) return new DataView(t);
            DataView v = ds as DataView;
            return v == null || v.Table == null ? null : new DataView(v.Table, v.RowFilter, v.Sort, v.RowStateFilter);
        }

        internal static object GetValue(object row, string field)
        {
            if (row == null || string.IsNullOrEmpty(field)) return null;
            DataRowView drv = row as DataRowView;
            if (drv != null) return drv.Row.Table.Columns.Contains(field) ? drv[field] : null;
            PropertyDescriptor pd = TypeDescriptor.GetProperties(row).Find(field, true);
            return pd == null ? null : pd.GetValue(row);
        }

        internal static void SetValue(object row, string field, object value)
        {
            DataRowView drv = row as DataRowView;
            if (drv != null)
            {
                DataColumn c = drv.Row.Table.Columns[field];
                if (c == null) return;
                if (value == null || value is string && (string)value == "" && c.DataType != typeof(string)) value = DBNull.Value;
                drv.Row[c] = value;
                return;
            }
            PropertyDescriptor pd = row == null ? null : TypeDescriptor.GetProperties(row).Find(field, true);
            if (pd != null) pd.SetValue(row, value);
        }

        internal static object Key(object row) { DataRowView drv = row as DataRowView; return drv != null ? drv.Row : row; }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool ShowCaption { get; set; } = true;
        public DefaultBoolean AllowMerge { get; set; }
    }

    /// <summary>A grid column: shows the field FieldName under Caption when Visible, in VisibleIndex order.</summary>
    public class GridColumn : Component
    {
        string caption = "", fieldName = "";
        int visibleIndex = -1, width = 75;
        RepositoryItem columnEdit;
        internal GridView View;

        public string Name { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; Changed(); } }
        public string FieldName { get { return fieldName; } set { fieldName = value ?? ""; Changed(); } }
        public int Width { get { return width; } set { width = value; Changed(); } }
        public int MinWidth { get; set; }
        public RepositoryItem ColumnEdit { get { return columnEdit; } set { columnEdit = value; Changed(); } }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();

        public bool Visible
        {
            get { return visibleIndex >= 0; }
            set { if (value != Visible) VisibleIndex = value ? (View == null ? 0 : View.VisibleColumns.Count) : -1; }
        }

        public int VisibleIndex { get { return visibleIndex; } set { visibleIndex = Math.Max(-1, value); Changed(); } }

        internal void SetWidthQuietly(int w) { width = w; }
        void Changed() { if (View != null) View.LayoutChanged(); }

        internal string GetDisplayText(object value)
        {
            if (DisplayFormat.IsSet) return DisplayFormat.Format(value);
            if (columnEdit != null) return columnEdit.GetDisplayText(value);
            if (value == null || value is DBNull) return "";
            return value is DateTime ? ((DateTime)value).ToString("d") : value.ToString();
        }
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly GridView view;
        internal GridColumnCollection(GridView view) { this.view = view; }

        /// <summary>The column bound to a field, or null.</summary>
        public GridColumn this[string fieldName]
        {
            get { return this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)); }
        }

        public void AddRange(GridColumn[] columns) { foreach (GridColumn c in columns) Add(c); }
        protected override void InsertItem(int index, GridColumn item) { base.InsertItem(index, item); item.View = view; view.LayoutChanged(); }
        protected override void RemoveItem(int index) { this[index].View = null; base.RemoveItem(index); view.LayoutChanged(); }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public class BaseView : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public GridControl GridControl { get; set; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; private set; }
        public int FocusedRowHandle { get; private set; }
    }

    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Card
{
    public class CardView : BaseView { }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, RowCell, RowIndicator, Column, EmptyRow }

    public class GridHitInfo
    {
        public GridHitTest HitTest { get; internal set; }
        public int RowHandle { get; internal set; } = GridControl.InvalidRowHandle;
        public GridColumn Column { get; internal set; }
        public bool InRow { get { return HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator; } }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus }

    public class GridOptionsView
    {
        /// <summary>
        /// This value is only stored, and this grid draws no group panel and cannot group rows.
        /// DevExpress shows the group panel by default.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true;
        public bool ColumnAutoWidth { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool AllowCellMerge { get; set; }
        public bool ShowColumnHeaders { get; set; } = true;
    }

    public class GridOptionsBehavior { public bool Editable { get; set; } = true; public bool ReadOnly { get; set; } }
    public class GridOptionsSelection { public bool MultiSelect { get; set; } public bool EnableAppearanceFocusedCell { get; set; } = true; }
    public class GridOptionsCustomization { public bool AllowGroup { get; set; } = true; }
    public class GridOptionsFilter { public bool ShowAllTableValuesInFilterPopup { get; set; } }

    public class RowCellClickEventArgs : MouseEventArgs
    {
        public RowCellClickEventArgs(MouseEventArgs e, int rowHandle, GridColumn column) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { RowHandle = rowHandle; Column = column; }
        public int RowHandle { get; private set; }
        public GridColumn Column { get; private set; }
    }

    public delegate void RowCellClickEventHandler(object sender, RowCellClickEventArgs e);

    public class CellMergeEventArgs : EventArgs
    {
        public GridColumn Column { get; internal set; }
        public bool Merge { get; set; }
        public bool Handled { get; set; }
    }

    /// <summary>
    /// The rows of the grid's DataSource shown through the columns. Row handles are positions in the
    /// view (after filter and sort); focus and selection belong to the view, the grid mirrors them.
    /// </summary>
    public class GridView : BaseView
    {
        IList rows = new object[0];
        DataView own, source;
        string baseFilter = "";
        readonly Dictionary<GridColumn, string> autoFilter = new Dictionary<GridColumn, string>();
        int focused = GridControl.InvalidRowHandle;
        readonly SortedSet<int> selected = new SortedSet<int>();
        object focusedKey;
        List<object> selectedKeys = new List<object>();
        GridColumn focusedColumn;

        public GridView() { Columns = new GridColumnCollection(this); }

        public GridColumnCollection Columns { get; private set; }
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFilter OptionsFilter { get; } = new GridOptionsFilter();
        public BorderStyles BorderStyle { get; set; }
        public Rectangle CustomizationFormBounds { get; set; }
        public DrawFocusRectStyle FocusRectStyle { get; set; }

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event SelectionChangedEventHandler SelectionChanged;
        public event RowCellClickEventHandler RowCellClick;

        public int RowCount { get { return rows.Count; } }

        public List<GridColumn> VisibleColumns
        {
            get { return Columns.Where(c => c.Visible).Select((c, i) => new { c, i }).OrderBy(x => x.c.VisibleIndex).ThenBy(x => x.i).Select(x => x.c).ToList(); }
        }

        public int FocusedRowHandle
        {
            get { return focused; }
            set { if (value >= 0 && value < RowCount) SetFocus(value, true); }
        }

        public GridColumn FocusedColumn
        {
            get { return focusedColumn ?? VisibleColumns.FirstOrDefault(); }
            set { focusedColumn = value; Mirror(); }
        }

        public int SelectedRowsCount { get { return GetSelectedRows().Length; } }

        public int[] GetSelectedRows()
        {
            if (!OptionsSelection.MultiSelect) return focused >= 0 ? new[] { focused } : new int[0];
            return selected.Where(i => i < RowCount).ToArray();
        }

        public void SelectRow(int rowHandle)
        {
            if (rowHandle < 0 || rowHandle >= RowCount || !OptionsSelection.MultiSelect || !selected.Add(rowHandle)) return;
            Mirror();
            RaiseSelectionChanged();
        }

        public void ClearSelection()
        {
            if (selected.Count == 0) return;
            selected.Clear();
            Mirror();
            RaiseSelectionChanged();
        }

        public void SelectCell(int rowHandle, GridColumn column)
        {
            if (column != null) focusedColumn = column;
            FocusedRowHandle = rowHandle;
            SelectRow(rowHandle);
        }

        public object GetRow(int rowHandle) { return rowHandle >= 0 && rowHandle < RowCount ? rows[rowHandle] : null; }
        public object GetRowCellValue(int rowHandle, string fieldName) { return ListHelper.GetValue(GetRow(rowHandle), fieldName); }
        public object GetRowCellValue(int rowHandle, GridColumn column) { return column == null ? null : GetRowCellValue(rowHandle, column.FieldName); }
        public object GetFocusedRowCellValue(string fieldName) { return GetRowCellValue(focused, fieldName); }
        public object GetFocusedRowCellValue(GridColumn column) { return GetRowCellValue(focused, column); }
        public void SetRowCellValue(int rowHandle, GridColumn column, object value) { if (column != null) SetRowCellValue(rowHandle, column.FieldName, value); }

        public void SetRowCellValue(int rowHandle, string fieldName, object value)
        {
            object row = GetRow(rowHandle);
            if (row == null) return;
            ListHelper.SetValue(row, fieldName, value);
            if (own == null && Table != null) Table.RefreshRow(rowHandle);
        }

        /// <summary>The cell's text as shown: formatted by the column's DisplayFormat or editor.</summary>
        public string GetRowCellDisplayText(int rowHandle, string fieldName)
        {
            GridColumn c = Columns[fieldName];
            object v = GetRowCellValue(rowHandle, fieldName);
            return c != null ? c.GetDisplayText(v) : new GridColumn().GetDisplayText(v);
        }

        public string GetRowCellDisplayText(int rowHandle, GridColumn column) { return column == null ? "" : GetRowCellDisplayText(rowHandle, column.FieldName); }

        public void BestFitColumns() { if (Table != null) Table.BestFit(); }

        /// <summary>What lies under a point given in the grid control's client coordinates.</summary>
        public GridHitInfo CalcHitInfo(Point pt) { return Table == null ? new GridHitInfo() : Table.HitInfo(pt); }

        // ---- data and state ----

        internal GridTable Table { get { return GridControl != null && GridControl.MainView == this ? GridControl.Table : null; } }
        internal bool Editable { get { return OptionsBehavior.Editable && !OptionsBehavior.ReadOnly; } }

        internal void LayoutChanged() { if (Table != null) Table.ScheduleRebuild(true); }

        internal void DataSourceChanged(object ds)
        {
            if (own != null) own.ListChanged -= OwnListChanged;
            if (source != null) source.ListChanged -= SourceListChanged;
            own = ListHelper.ToView(ds);
            source = own != null ? ds as DataView : null;
            baseFilter = own != null ? own.RowFilter : "";
            autoFilter.Clear();
            if (own != null) own.ListChanged += OwnListChanged;
            if (source != null) source.ListChanged += SourceListChanged;
            rows = own ?? ListHelper.ToList(ds);
            if (Columns.Count == 0 && rows.Count > 0)
                foreach (PropertyDescriptor pd in own != null ? ((ITypedList)own).GetItemProperties(null) : TypeDescriptor.GetProperties(rows[0]))
                    Columns.Add(new GridColumn { FieldName = pd.Name, Caption = pd.Name, Visible = true });
            Reload(false);
        }

        /// <summary>A filter or sort set later on the bound DataView applies to the grid too.</summary>
        void SourceListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType != ListChangedType.Reset) return;
            if (source.Sort != own.Sort) own.Sort = source.Sort;
            if (source.RowFilter != baseFilter) { baseFilter = source.RowFilter; ApplyFilter(); }
        }

        void OwnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged) { if (Table != null) Table.RefreshRow(e.NewIndex); }
            else if (e.ListChangedType == ListChangedType.Reset || e.ListChangedType == ListChangedType.ItemAdded || e.ListChangedType == ListChangedType.ItemDeleted || e.ListChangedType == ListChangedType.ItemMoved)
                Reload(true);
        }

        /// <summary>After a data change: keep the focused and selected rows where they still exist, else focus the first row.</summary>
        void Reload(bool keep)
        {
            object fk = keep ? focusedKey : null;
            List<object> sk = keep ? selectedKeys : new List<object>();
            int[] before = selected.ToArray();
            selected.Clear();
            int prev = focused, next = RowCount > 0 ? 0 : GridControl.InvalidRowHandle;
            for (int i = 0; i < RowCount; i++)
            {
                object k = ListHelper.Key(rows[i]);
                if (fk != null && Equals(k, fk)) next = i;
                if (sk.Contains(k)) selected.Add(i);
            }
            if (!keep && next >= 0) selected.Add(next);
            focused = next;
            Snapshot();
            if (Table != null) Table.ScheduleRebuild(false);
            if (FocusedRowChanged != null && (prev != next || !keep && next >= 0)) FocusedRowChanged(this, new FocusedRowChangedEventArgs(prev, next));
            if (OptionsSelection.MultiSelect && (!before.SequenceEqual(selected) || !keep && selected.Count > 0)) RaiseSelectionChanged();
        }

        internal void SetFocus(int row, bool fromCode)
        {
            if (row == focused) { if (fromCode) Mirror(); return; }
            int prev = focused;
            focused = row;
            Snapshot();
            if (fromCode) Mirror();
            if (FocusedRowChanged != null) FocusedRowChanged(this, new FocusedRowChangedEventArgs(prev, row));
        }

        internal void SetFocusedColumnFromGrid(GridColumn c) { focusedColumn = c; }

        internal void SetSelectionFromGrid(IEnumerable<int> rowsSelected)
        {
            int[] now = rowsSelected.OrderBy(i => i).ToArray();
            if (now.SequenceEqual(selected)) return;
            selected.Clear();
            foreach (int i in now) selected.Add(i);
            Snapshot();
            if (OptionsSelection.MultiSelect) RaiseSelectionChanged();
        }

        internal bool IsSelected(int row) { return OptionsSelection.MultiSelect ? selected.Contains(row) : row == focused; }
        internal void RaiseRowCellClick(RowCellClickEventArgs e) { if (RowCellClick != null) RowCellClick(this, e); }
        void RaiseSelectionChanged() { Snapshot(); if (SelectionChanged != null) SelectionChanged(this, new SelectionChangedEventArgs()); }

        /// <summary>Remembers which data rows hold focus and selection, to find them again after the rows change.</summary>
        void Snapshot()
        {
            focusedKey = ListHelper.Key(GetRow(focused));
            selectedKeys = selected.Select(i => ListHelper.Key(GetRow(i))).ToList();
        }
        void Mirror() { if (Table != null) Table.MirrorState(); }

        /// <summary>Filters the view by the auto-filter row: each non-empty cell keeps rows whose text starts with it.</summary>
        internal string AutoFilterText(GridColumn c) { string t; return autoFilter.TryGetValue(c, out t) ? t : ""; }

        internal void SetAutoFilter(GridColumn c, string text)
        {
            // Auto-filtering only works when the source is a DataTable, DataView or DataSet,
            // because that is the only case where own is set. For a plain list the typed text is
            // ignored, whereas DevExpress filters any source.
            if (own == null || AutoFilterText(c) == text) return;
            autoFilter[c] = text;
            ApplyFilter();
        }

        void ApplyFilter()
        {
            List<string> parts = new List<string>();
            if (baseFilter != "") parts.Add("(" + baseFilter + ")");
            foreach (KeyValuePair<GridColumn, string> f in autoFilter)
                if (f.Value != "" && own.Table.Columns.Contains(f.Key.FieldName))
                    parts.Add("Convert([" + f.Key.FieldName.Replace("]", "\\]") + "], 'System.String') LIKE '" + EscapeLike(f.Value) + "%'");
            own.RowFilter = string.Join(" AND ", parts);
        }

        static string EscapeLike(string s)
        {
            string r = "";
            foreach (char ch in s) r += ch == '\'' ? "''" : "*%[]".IndexOf(ch) >= 0 ? "[" + ch + "]" : ch.ToString();
            return r;
        }

        internal void SortBy(GridColumn c)
        {
            // A header click sorts only table-backed sources and only by a real table column. The
            // first click sorts ascending, and the next click on the same column sorts descending.
            // List sources stay unsorted, unlike DevExpress, which sorts any data source.
            if (own == null || !own.Table.Columns.Contains(c.FieldName)) return;
            string asc = "[" + c.FieldName + "] ASC";
            own.Sort = own.Sort == asc ? "[" + c.FieldName + "] DESC" : asc;
        }
    }
}

namespace DevExpress.XtraGrid
{
    public class ViewCollection : Collection<BaseView>
    {
        public void AddRange(BaseView[] views) { foreach (BaseView v in views) Add(v); }
    }

    /// <summary>Shows its DataSource through its MainView; the rows are drawn by an inner DataGridView.</summary>
    public class GridControl : Control, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        public const int AutoFilterRowHandle = -999997;
        BaseView mainView;
        object dataSource;
        internal readonly GridTable Table;
        internal Action<int> RowPicked;

        public GridControl()
        {
            Table = new GridTable(this);
            Controls.Add(Table);
            Controls.Add(Table.FilterBar);
            Size = new Size(400, 200);
        }

        public ViewCollection ViewCollection { get; } = new ViewCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public object MenuManager { get; set; }

        public BaseView MainView
        {
            get { return mainView; }
            set
            {
                mainView = value;
                if (value == null) return;
                value.GridControl = this;
                GridView v = value as GridView;
                if (v != null) v.DataSourceChanged(dataSource);
                Table.ScheduleRebuild(true);
            }
        }

        public object DataSource
        {
            get { return dataSource; }
            set
            {
                dataSource = value;
                Table.HideEditor();
                GridView v = mainView as GridView;
                if (v != null) v.DataSourceChanged(value);
            }
        }

        internal GridView View { get { return mainView as GridView; } }
        internal void RaiseMouse(MouseEventArgs e, int clicks)
        {
            if (clicks == 0) OnMouseDown(e);
            else if (clicks == 1) { OnClick(e); OnMouseClick(e); }
            else { OnDoubleClick(e); OnMouseDoubleClick(e); }
        }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Table.RebuildNow(); }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>The drawn part of a grid: one DataGridView row per row handle, one column per visible GridColumn.</summary>
    internal class GridTable : DataGridView
    {
        readonly GridControl owner;
        internal readonly Panel FilterBar = new Panel { Dock = DockStyle.Top, Height = 22, Visible = false };
        bool dirty, layoutDirty = true, queued, selectionMoved;
        int sync, user;
        BaseEdit editor;

        internal GridTable(GridControl owner)
        {
            this.owner = owner;
            Dock = DockStyle.Fill;
            ReadOnly = true;
            AllowUserToAddRows = AllowUserToDeleteRows = AllowUserToResizeRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            EditMode = DataGridViewEditMode.EditProgrammatically;
            RowHeadersWidth = 24;
            BackgroundColor = SystemColors.Window;
            StandardTab = true;
            DoubleBuffered = true;
        }

        GridView View { get { return owner.View; } }

        internal void ScheduleRebuild(bool layout)
        {
            dirty = true;
            layoutDirty |= layout;
            if (queued || !owner.IsHandleCreated) return;
            queued = true;
            owner.BeginInvoke((Action)delegate { queued = false; if (dirty && !IsDisposed) RebuildNow(); });
        }

        void EnsureBuilt() { if (dirty) RebuildNow(); }

        internal void RebuildNow()
        {
            dirty = false;
            GridView v = View;
            HideEditor();
            sync++;
            try
            {
                Rows.Clear();
                if (v == null || layoutDirty) { Columns.Clear(); FilterBar.Controls.Clear(); }
                if (v == null) return;
                if (layoutDirty) BuildColumns(v);
                if (Columns.Count > 0 && v.RowCount > 0)
                {
                    Rows.Add(v.RowCount);
                    for (int r = 0; r < v.RowCount; r++) FillRow(r);
                }
            }
            finally { sync--; }
            MirrorState();
        }

        void BuildColumns(GridView v)
        {
            layoutDirty = false;
            foreach (GridColumn c in v.VisibleColumns)
                Columns.Add(new DataGridViewTextBoxColumn { HeaderText = c.OptionsColumn.ShowCaption ? c.Caption : "", Width = Math.Max(Math.Max(c.MinWidth, c.Width), 20), SortMode = DataGridViewColumnSortMode.Programmatic, Tag = c });
            ColumnHeadersVisible = v.OptionsView.ShowColumnHeaders;
            AutoSizeColumnsMode = v.OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            MultiSelect = v.OptionsSelection.MultiSelect;
            FilterBar.Visible = v.OptionsView.ShowAutoFilterRow;
            if (FilterBar.Visible) BuildFilterBar();
        }

        void FillRow(int r)
        {
            GridView v = View;
            for (int c = 0; c < Columns.Count; c++)
            {
                GridColumn col = (GridColumn)Columns[c].Tag;
                string text = v.GetRowCellDisplayText(r, col);
                bool merge = v.OptionsView.AllowCellMerge && col.OptionsColumn.AllowMerge != DefaultBoolean.False;
                // Merging is imitated by blanking a cell whose text equals the cell above it, so
                // the row keeps a separate empty cell. DevExpress instead draws one cell that
                // spans the run of equal values.
                Rows[r].Cells[c].Value = merge && r > 0 && v.GetRowCellDisplayText(r - 1, col) == text ? "" : text;
            }
        }

        internal void RefreshRow(int r)
        {
            if (dirty || r < 0 || r >= Rows.Count || View == null || r >= View.RowCount) return;
            sync++;
            try { FillRow(r); if (r + 1 < Rows.Count) FillRow(r + 1); }
            finally { sync--; }
        }

        /// <summary>Shows the view's focus and selection.</summary>
        internal void MirrorState()
        {
            GridView v = View;
            if (v == null) return;
            EnsureBuilt();
            sync++;
            try
            {
                int f = v.FocusedRowHandle;
                if (f >= 0 && f < Rows.Count && Columns.Count > 0)
                {
                    int ci = Math.Max(0, ColumnOf(v.FocusedColumn));
                    if (CurrentCell == null || CurrentCell.RowIndex != f || CurrentCell.ColumnIndex != ci) CurrentCell = Rows[f].Cells[ci];
                }
                else if (CurrentCell != null && Rows.Count == 0) CurrentCell = null;
                for (int r = 0; r < Rows.Count; r++)
                    if (Rows[r].Selected != v.IsSelected(r)) Rows[r].Selected = v.IsSelected(r);
            }
            finally { sync--; }
        }

        int ColumnOf(GridColumn c) { for (int i = 0; i < Columns.Count; i++) if (Columns[i].Tag == c) return i; return -1; }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            base.OnCurrentCellChanged(e);
            if (sync > 0 || user == 0 || View == null || CurrentCell == null) return;
            HideEditor();
            View.SetFocusedColumnFromGrid((GridColumn)Columns[CurrentCell.ColumnIndex].Tag);
            View.SetFocus(CurrentCell.RowIndex, false);
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            if (sync == 0 && user > 0) selectionMoved = true;
        }

        /// <summary>Runs a user action of the DataGridView; the selection it leaves is taken once at the end.</summary>
        T User<T>(Func<T> action)
        {
            user++;
            try { return action(); }
            finally
            {
                if (--user == 0 && selectionMoved && View != null)
                {
                    selectionMoved = false;
                    if (View.OptionsSelection.MultiSelect) View.SetSelectionFromGrid(SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index));
                }
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            HitTestInfo h = HitTest(e.X, e.Y);
            if (e.Button == MouseButtons.Right && h.RowIndex >= 0 && h.ColumnIndex >= 0 && View != null)
            {
                View.SetFocusedColumnFromGrid((GridColumn)Columns[h.ColumnIndex].Tag);
                View.FocusedRowHandle = h.RowIndex;
            }
            else if (h.Type == DataGridViewHitTestType.RowHeader && h.RowIndex >= 0 && View != null) View.FocusedRowHandle = h.RowIndex;
            User(() => { base.OnMouseDown(e); return 0; });
            owner.RaiseMouse(Translate(e), 0);
        }

        protected override void OnMouseMove(MouseEventArgs e) { User(() => { base.OnMouseMove(e); return 0; }); }
        protected override void OnMouseUp(MouseEventArgs e) { User(() => { base.OnMouseUp(e); return 0; }); }
        protected override bool ProcessDialogKey(Keys keyData) { return User(() => base.ProcessDialogKey(keyData)); }

        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); owner.RaiseMouse(Translate(e), 1); }
        protected override void OnMouseDoubleClick(MouseEventArgs e) { base.OnMouseDoubleClick(e); owner.RaiseMouse(Translate(e), 2); }
        MouseEventArgs Translate(MouseEventArgs e) { return new MouseEventArgs(e.Button, e.Clicks, e.X + Left, e.Y + Top, e.Delta); }

        protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseClick(e);
            if (View == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            GridColumn col = (GridColumn)Columns[e.ColumnIndex].Tag;
            Rectangle rc = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
            View.RaiseRowCellClick(new RowCellClickEventArgs(new MouseEventArgs(e.Button, e.Clicks, rc.X + e.X + Left, rc.Y + e.Y + Top, 0), e.RowIndex, col));
            if (owner.RowPicked != null && e.Button == MouseButtons.Left) owner.RowPicked(e.RowIndex);
            else if (e.Button == MouseButtons.Left) ShowEditor(e.RowIndex, e.ColumnIndex);
        }

        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnColumnHeaderMouseClick(e);
            if (View != null && e.Button == MouseButtons.Left) View.SortBy((GridColumn)Columns[e.ColumnIndex].Tag);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter && owner.RowPicked != null && CurrentCell != null) { owner.RowPicked(CurrentCell.RowIndex); return; }
            if ((e.KeyCode == Keys.F2 || e.KeyCode == Keys.Enter) && CurrentCell != null) { ShowEditor(CurrentCell.RowIndex, CurrentCell.ColumnIndex); e.Handled = true; return; }
            User(() => { base.OnKeyDown(e); return 0; });
        }

        protected override void OnScroll(ScrollEventArgs e) { HideEditor(); base.OnScroll(e); LayoutFilterBar(); }
        protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e) { base.OnColumnWidthChanged(e); HideEditor(); LayoutFilterBar(); }

        /// <summary>In-cell editing: an editor made from the column's ColumnEdit posts its value to the cell.</summary>
        void ShowEditor(int r, int c)
        {
            GridView v = View;
            GridColumn col = (GridColumn)Columns[c].Tag;
            if (!v.Editable || !col.OptionsColumn.AllowEdit || col.OptionsColumn.ReadOnly) return;
            HideEditor();
            BaseEdit ed = (col.ColumnEdit ?? new RepositoryItemTextEdit()).CreateEditor();
            ed.SetValue(v.GetRowCellValue(r, col), true);
            ed.Bounds = GetCellDisplayRectangle(c, r, false);
            ed.EditValueChanged += delegate { if (editor == ed) v.SetRowCellValue(r, col, ed.EditValue); };
            ed.Leave += delegate { BeginInvoke((Action)delegate { if (editor == ed && !ed.ContainsFocus) HideEditor(); }); };
            editor = ed;
            Controls.Add(ed);
            ed.Focus();
        }

        internal void HideEditor()
        {
            if (editor == null) return;
            BaseEdit ed = editor;
            editor = null;
            Controls.Remove(ed);
            ed.Dispose();
        }

        internal void BestFit()
        {
            EnsureBuilt();
            if (AutoSizeColumnsMode == DataGridViewAutoSizeColumnsMode.Fill) return;
            AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            foreach (DataGridViewColumn c in Columns) ((GridColumn)c.Tag).SetWidthQuietly(c.Width);
        }

        void BuildFilterBar()
        {
            foreach (DataGridViewColumn dc in Columns)
            {
                GridColumn col = (GridColumn)dc.Tag;
                TextBox t = new TextBox { Tag = dc, Text = View.AutoFilterText(col) };
                t.TextChanged += delegate { View.SetAutoFilter(col, t.Text); };
                FilterBar.Controls.Add(t);
            }
            LayoutFilterBar();
        }

        void LayoutFilterBar()
        {
            if (!FilterBar.Visible) return;
            int x = RowHeadersVisible ? RowHeadersWidth : 0;
            foreach (Control t in FilterBar.Controls)
            {
                DataGridViewColumn dc = (DataGridViewColumn)t.Tag;
                if (dc.DataGridView == null) continue;
                t.SetBounds(x - HorizontalScrollingOffset, 0, dc.Width, FilterBar.Height);
                x += dc.Width;
            }
        }

        internal GridHitInfo HitInfo(Point pt)
        {
            GridHitInfo hi = new GridHitInfo();
            EnsureBuilt();
            if (FilterBar.Visible && FilterBar.Bounds.Contains(pt)) { hi.HitTest = GridHitTest.RowCell; hi.RowHandle = GridControl.AutoFilterRowHandle; return hi; }
            HitTestInfo h = HitTest(pt.X - Left, pt.Y - Top);
            if (h.Type == DataGridViewHitTestType.Cell) { hi.HitTest = GridHitTest.RowCell; hi.RowHandle = h.RowIndex; hi.Column = (GridColumn)Columns[h.ColumnIndex].Tag; }
            else if (h.Type == DataGridViewHitTestType.RowHeader) { hi.HitTest = GridHitTest.RowIndicator; hi.RowHandle = h.RowIndex; }
            else if (h.Type == DataGridViewHitTestType.ColumnHeader) { hi.HitTest = GridHitTest.Column; hi.Column = (GridColumn)Columns[h.ColumnIndex].Tag; }
            else hi.HitTest = GridHitTest.EmptyRow;
            return hi;
        }
    }
}
