// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// DevExpress.XtraGrid: GridControl hosts one DataGridView per view; a view maps the data source and its GridColumns onto it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    public enum ColumnFilterMode { Value, DisplayText }
    public enum ColumnSortMode { Default, Value, DisplayText }

    /// <summary>Shows its DataSource through MainView; a level whose RelationName names a relation of the
    /// source's table shows the child rows of the focused row through its LevelTemplate, below the main view.</summary>
    public class GridControl : UserControl, ISupportInitialize
    {
        readonly SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal, Panel2Collapsed = true };
        object dataSource;
        BaseView mainView;
        ColumnView detail;
        BindingSource master;
        EventHandler follow;
        ToolTipController toolTip;
        int init;
        public GridControl() { Controls.Add(split); Size = new Size(400, 200); }

        public object DataSource { get => dataSource; set { dataSource = value; Rebind(); } }
        public BaseView MainView
        {
            get => mainView;
            set { mainView = value; if (value != null) value.GridControl = this; Rebind(); }
        }
        public BaseViewCollection ViewCollection { get; } = new BaseViewCollection();
        public GridLevelNode LevelTree { get; } = new GridLevelNode();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public object MenuManager { get; set; }
        public GridEmbeddedNavigator EmbeddedNavigator { get; } = new GridEmbeddedNavigator();
        public ToolTipController ToolTipController { get => toolTip; set => toolTip = value; }

        internal void Rebind()
        {
            if (init > 0) return;
            split.Panel1.Controls.Clear(); split.Panel2.Controls.Clear();
            split.Panel2Collapsed = true;
            detail = null;
            if (master != null) master.CurrentChanged -= follow;
            if (!(mainView is ColumnView main)) return;
            split.Panel1.Controls.Add(main.Host);
            main.Bind(dataSource);
            foreach (GridLevelNode node in LevelTree.Nodes)
            {
                if (!(node.LevelTemplate is ColumnView dv) || string.IsNullOrEmpty(node.RelationName)) continue;
                var table = (main.Source?.List as DataView)?.Table;
                if (table == null || !table.ChildRelations.Contains(node.RelationName)) continue;
                dv.GridControl = this;
                split.Panel2.Controls.Add(dv.Host);
                split.Panel2Collapsed = false;
                dv.Bind(new BindingSource(main.Source, node.RelationName));
                // The child rows follow the focused row (Mono's BindingSource keeps the first row's).
                var source = master = main.Source; string relation = node.RelationName;
                follow = (s, e) => dv.Bind(new BindingSource(source, relation));
                master.CurrentChanged += follow;
                detail = dv;
                // Only the first matching level node is shown. DevExpress can show several
                // relations as detail tabs under each expanded master row.
                break;
            }
        }

        internal void Hook(DataGridView g)
        {
            g.Click += (s, e) => OnClick(e);
            g.DoubleClick += (s, e) => OnDoubleClick(e);
            g.KeyDown += (s, e) => OnKeyDown(e);
            g.MouseMove += (s, e) => toolTip?.Query(this, PointToClient(g.PointToScreen(e.Location)));
        }

        public void RefreshDataSource()
        {
            if (mainView is ColumnView v && v.Source != null) { v.Source.ResetBindings(false); v.UpdateFooter(); }
            else Rebind();
        }

        /// <summary>The view whose rows lie under a point given in this control's coordinates.</summary>
        public BaseView GetViewAt(Point pt)
        {
            foreach (var v in new[] { mainView as ColumnView, detail })
                if (v != null && v.Grid.Visible && v.Grid.ClientRectangle.Contains(v.Grid.PointToClient(PointToScreen(pt)))) return v;
            return null;
        }

        public void ExportToXls(string filePath) => (mainView as ColumnView)?.Export(filePath, false);
        public void ExportToXlsx(string filePath) => (mainView as ColumnView)?.Export(filePath, true);

        public void BeginInit() => init++;
        public void EndInit() { if (--init == 0) Rebind(); }
    }

    public class GridEmbeddedNavigator { public Padding Margin { get; set; } }

    public class BaseViewCollection : CollectionBase
    {
        public void AddRange(BaseView[] views) { foreach (var v in views) List.Add(v); }
    }

    public class GridLevelNode
    {
        public BaseView LevelTemplate { get; set; }
        public string RelationName { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }
    public class GridLevelNodeCollection : CollectionBase
    {
        public void AddRange(GridLevelNode[] nodes) { foreach (var n in nodes) List.Add(n); }
    }

    /// <summary>A total over a column's rows (footer) or over group rows.</summary>
    public class GridSummaryItem
    {
        internal GridSummaryItemCollection Owner;
        SummaryItemType type;
        string fieldName, format;
        void Changed() => Owner?.OnChanged();
        public SummaryItemType SummaryType { get => type; set { type = value; Changed(); } }
        public string FieldName { get => fieldName; set { fieldName = value; Changed(); } }
        public string DisplayFormat { get => format; set { format = value; Changed(); } }
        internal string Text(ColumnView view, GridColumn column)
        {
            var field = string.IsNullOrEmpty(FieldName) ? column?.FieldName : FieldName;
            var vals = Enumerable.Range(0, view.RowCount).Select(h => view.GetRowCellValue(h, field)).Where(v => v != null && !(v is DBNull)).ToList();
            object r;
            switch (SummaryType)
            {
                case SummaryItemType.Count: r = vals.Count; break;
                case SummaryItemType.Sum: r = vals.Sum(v => ToDec(v)); break;
                // Min, Max, Average and Custom give no text here, so they drop out of the footer.
                // DevExpress computes Min, Max and Average, and raises an event so the code can
                // supply Custom totals.
                default: return "";
            }
            var f = string.IsNullOrEmpty(DisplayFormat) ? "{0}" : DisplayFormat.Contains("{0") ? DisplayFormat : "{0:" + DisplayFormat + "}";
            try { return string.Format(f, r); } catch (FormatException) { return Convert.ToString(r); }
        }
        static decimal ToDec(object v) { try { return Convert.ToDecimal(v); } catch (Exception) { return 0; } }
    }
    public class GridColumnSummaryItem : GridSummaryItem
    {
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(SummaryItemType type) { SummaryType = type; }
        public GridColumnSummaryItem(SummaryItemType type, string fieldName, string displayFormat) { SummaryType = type; FieldName = fieldName; DisplayFormat = displayFormat; }
    }
    public class GridGroupSummaryItem : GridSummaryItem
    {
        public GridGroupSummaryItem() { }
        /// <summary>
        /// showInColumn is ignored here. In DevExpress it names the column under which the group
        /// summary is shown.
        /// </summary>
        public GridGroupSummaryItem(SummaryItemType type, string fieldName, GridColumn showInColumn, string displayFormat) { SummaryType = type; FieldName = fieldName; DisplayFormat = displayFormat; }
    }
    public class GridSummaryItemCollection : CollectionBase
    {
        internal event Action Changed;
        internal void OnChanged() => Changed?.Invoke();
        protected override void OnInsertComplete(int index, object value) { ((GridSummaryItem)value).Owner = this; OnChanged(); }
        public GridSummaryItem this[int index] => (GridSummaryItem)List[index];
        public int Add(GridSummaryItem item) => List.Add(item);
        public void AddRange(GridSummaryItem[] items) { foreach (var i in items) List.Add(i); }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public enum FixedStyle { None, Left, Right }

    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AllowShowHide { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public DefaultBoolean AllowSort { get; set; }
    }
    public class OptionsColumnFilter { public bool AllowFilter { get; set; } = true; public bool AllowAutoFilter { get; set; } = true; }
    public class OptionsColumnEditForm { public DefaultBoolean Visible { get; set; } }

    /// <summary>A column of a view: field, caption, place, width, format and editor.</summary>
    public class GridColumn : Component
    {
        internal ColumnView view;
        string caption = "", fieldName = "";
        bool visible;
        int visibleIndex = -1, width = 75, groupIndex = -1;
        RepositoryItem columnEdit;
        FixedStyle fixedStyle;
        void Changed() => view?.LayoutChanged();
        public string Name { get; set; }
        public string Caption { get => caption; set { caption = value; Changed(); } }
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public bool Visible
        {
            get => visible;
            set { if (visible == value) return; visible = value; if (value && visibleIndex < 0) visibleIndex = view?.Columns.Cast<GridColumn>().Count(c => c.visible) ?? 0; Changed(); }
        }
        public int VisibleIndex
        {
            get => visible ? visibleIndex : -1;
            set { visibleIndex = value; visible = value >= 0; Changed(); }
        }
        public int Width { get => width; set { width = value; Changed(); } }
        public int MinWidth { get; set; }
        public RepositoryItem ColumnEdit { get => columnEdit; set { columnEdit = value; Changed(); } }
        public FixedStyle Fixed { get => fixedStyle; set { fixedStyle = value; Changed(); } }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public OptionsColumnEditForm OptionsEditForm { get; } = new OptionsColumnEditForm();
        /// <summary>
        /// FilterMode and SortMode are stored but never read here. DevExpress filters and sorts a
        /// column by display text when they say so.
        /// </summary>
        public ColumnFilterMode FilterMode { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public GridSummaryItemCollection Summary { get; } = new GridSummaryItemCollection();
        /// <summary>The column's first summary, made when it has none.</summary>
        public GridColumnSummaryItem SummaryItem
        {
            get { if (Summary.Count == 0) Summary.Add(new GridColumnSummaryItem()); return Summary[0] as GridColumnSummaryItem; }
        }
        public GridColumn() { Summary.Changed += () => view?.UpdateFooter(); }
        public string ToolTip { get; set; }
        public UnboundColumnType UnboundType { get; set; }
        public int GroupIndex { get => groupIndex; set { groupIndex = value; view?.ApplySort(); } }
        public void Group() => GroupIndex = view?.GroupCount ?? 0;
        /// <summary>Type of the column's values: the data field's type, or the one UnboundType names.</summary>
        public Type ColumnType => view?.FieldType(this) ?? typeof(object);
    }

    public class GridColumnCollection : CollectionBase, IEnumerable<GridColumn>
    {
        readonly ColumnView view;
        internal GridColumnCollection(ColumnView v) { view = v; }
        public GridColumn this[int index] => (GridColumn)List[index];
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public int Add(GridColumn column) => List.Add(column);
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) List.Add(c); }
        internal int Pos(GridColumn c) => List.IndexOf(c);
        public GridColumn ColumnByFieldName(string fieldName) =>
            this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.Ordinal)) ??
            this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        protected override void OnInsertComplete(int index, object value) { ((GridColumn)value).view = view; view.LayoutChanged(); }
        protected override void OnRemoveComplete(int index, object value) { ((GridColumn)value).view = null; view.LayoutChanged(); }
        protected override void OnClearComplete() => view.LayoutChanged();
        IEnumerator<GridColumn> IEnumerable<GridColumn>.GetEnumerator() => InnerList.Cast<GridColumn>().GetEnumerator();
    }

    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }
    public class GridColumnSortInfoCollection : CollectionBase
    {
        readonly ColumnView view;
        internal GridColumnSortInfoCollection(ColumnView v) { view = v; }
        public void AddRange(GridColumnSortInfo[] items) { foreach (var i in items) List.Add(i); view.ApplySort(); }
        internal IEnumerable<GridColumnSortInfo> Items => List.Cast<GridColumnSortInfo>();
    }

    public class LayoutViewColumn : GridColumn
    {
        public DevExpress.XtraGrid.Views.Layout.LayoutViewField LayoutViewField { get; set; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    using DevExpress.XtraGrid.Views.Grid;

    public abstract class BaseView : Component, ISupportInitialize
    {
        GridControl grid;
        public GridControl GridControl { get => grid; set { grid = value; OnGridChanged(); } }
        internal virtual void OnGridChanged() { }
        public string Name { get; set; }
        public int DetailHeight { get; set; }
        public string ViewCaption { get; set; }
        private protected int init;
        public void BeginInit() => init++;
        public void EndInit() { if (--init == 0) LayoutChanged(); }
        internal virtual void LayoutChanged() { }
    }

    public class CustomColumnDataEventArgs : EventArgs
    {
        readonly Func<int> listIndex;
        internal CustomColumnDataEventArgs(GridColumn column, Func<int> listIndex, object row, bool isGet, object value)
        { Column = column; this.listIndex = listIndex; Row = row; IsGetData = isGet; Value = value; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex => listIndex();
        public object Row { get; }
        public bool IsGetData { get; }
        public bool IsSetData => !IsGetData;
        public object Value { get; set; }
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    /// <summary>A view with columns over a DataGridView. Row handles are the positions of the rows in the
    /// view's sorted and filtered order; group rows are not drawn, so no handle is a group row.</summary>
    public class ColumnView : BaseView
    {
        internal readonly Panel Host = new Panel { Dock = DockStyle.Fill };
        internal readonly GridHost Grid;
        internal readonly TextBox FindBox = new TextBox { Dock = DockStyle.Top, Visible = false };
        internal readonly Label Footer = new Label { Dock = DockStyle.Bottom, Visible = false, AutoSize = false, Height = 20, TextAlign = ContentAlignment.MiddleLeft };
        internal BindingSource Source;
        readonly Dictionary<GridColumn, DataGridViewColumn> map = new Dictionary<GridColumn, DataGridViewColumn>();
        readonly Dictionary<(object, GridColumn), object> unbound = new Dictionary<(object, GridColumn), object>();
        int sortLock;
        internal const int InvalidRowHandle = int.MinValue;

        public ColumnView()
        {
            Grid = new GridHost(this);
            Columns = new GridColumnCollection(this);
            SortInfo = new GridColumnSortInfoCollection(this);
            Host.Controls.Add(Grid); Host.Controls.Add(FindBox); Host.Controls.Add(Footer);
            FindBox.TextChanged += (s, e) => ApplyFind();
        }
        public GridColumnCollection Columns { get; }
        public GridColumnSortInfoCollection SortInfo { get; }
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        GridControl hooked;
        internal override void OnGridChanged() { if (GridControl != null && hooked != GridControl) { hooked = GridControl; GridControl.Hook(Grid); } }

        internal void Bind(object dataSource)
        {
            unbound.Clear();
            if (dataSource == null) { Source = null; Grid.DataSource = null; return; }
            var filter = (dataSource as DataView)?.RowFilter;
            Source = dataSource as BindingSource ?? new BindingSource { DataSource = dataSource };
            // A DataView keeps its filter (Mono's BindingSource resets it).
            if (!string.IsNullOrEmpty(filter)) Source.Filter = filter;
            if (Columns.Count == 0)
            {
                init++;
                foreach (PropertyDescriptor pd in Source.GetItemProperties(null))
                    if (!typeof(IList).IsAssignableFrom(pd.PropertyType) || pd.PropertyType == typeof(byte[])) Columns.Add(new GridColumn { FieldName = pd.Name, Caption = pd.Name, Name = "col" + pd.Name, Visible = true, VisibleIndex = Columns.Count });
                init--;
            }
            Grid.DataSource = Source;
            LayoutChanged();
            ApplySort();
        }

        PropertyDescriptor Property(string field) => Source?.GetItemProperties(null).Find(field ?? "", true);

        internal override void LayoutChanged()
        {
            if (init > 0) return;
            ApplyOptions();
            foreach (var c in map.Keys.Where(k => !Columns.Cast<GridColumn>().Contains(k)).ToList()) { Grid.Columns.Remove(map[c]); map.Remove(c); }
            var order = Columns.Cast<GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ThenBy(c => Columns.Pos(c)).ToList();
            foreach (GridColumn c in Columns)
            {
                Type kind = c.ColumnEdit is RepositoryItemCheckEdit ? typeof(DataGridViewCheckBoxColumn)
                    : c.ColumnEdit is RepositoryItemPictureEdit || c.ColumnEdit is RepositoryItemImageComboBox ? typeof(DataGridViewImageColumn)
                    : typeof(DataGridViewTextBoxColumn);
                if (!map.TryGetValue(c, out var dc) || dc.GetType() != kind)
                {
                    if (dc != null) Grid.Columns.Remove(dc);
                    dc = (DataGridViewColumn)Activator.CreateInstance(kind);
                    if (dc is DataGridViewImageColumn ic) { ic.DefaultCellStyle.NullValue = null; ic.ImageLayout = DataGridViewImageCellLayout.Zoom; }
                    Grid.Columns.Add(dc);
                    map[c] = dc;
                }
                var pd = c.UnboundType == UnboundColumnType.Bound ? Property(c.FieldName) : null;
                dc.DataPropertyName = pd?.Name ?? "";
                dc.Name = c.Name ?? c.FieldName;
                dc.HeaderText = string.IsNullOrEmpty(c.Caption) ? c.FieldName : c.Caption;
                dc.Width = Math.Max(c.Width, Math.Max(c.MinWidth, 5));
                dc.ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly;
                dc.Resizable = c.OptionsColumn.AllowSize ? DataGridViewTriState.True : DataGridViewTriState.False;
                dc.SortMode = pd != null && c.OptionsColumn.AllowSort != DefaultBoolean.False ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                dc.ToolTipText = c.ToolTip ?? "";
                c.AppearanceCell.ApplyTo(dc.DefaultCellStyle);
                c.AppearanceHeader.ApplyTo(dc.HeaderCell.Style);
                dc.Visible = c.Visible;
            }
            for (int i = 0; i < order.Count; i++) map[order[i]].DisplayIndex = i;
            // Columns fixed to the Right are not frozen here. DevExpress keeps them pinned to the
            // grid's right edge.
            foreach (var c in order) map[c].Frozen = c.Fixed == FixedStyle.Left;
            UpdateFooter();
        }

        internal virtual void ApplyOptions() { }

        internal GridColumn ColumnOf(int dgvIndex) => dgvIndex < 0 ? null : map.FirstOrDefault(p => p.Value.Index == dgvIndex).Key;
        GridColumn Col(object column) => column as GridColumn ?? Columns.ColumnByFieldName(column as string) ?? (column is string f ? new GridColumn { FieldName = f, view = null } : null);
        static object Key(object row) => row is DataRowView v ? v.Row : row;

        internal object CellValue(int handle, GridColumn c)
        {
            var row = GetRow(handle);
            if (row == null || c == null) return null;
            var pd = c.UnboundType == UnboundColumnType.Bound ? Property(c.FieldName) : null;
            if (pd != null) return pd.GetValue(row);
            if (c.view != this) return null;
            unbound.TryGetValue((Key(row), c), out var value);
            if (CustomUnboundColumnData == null) return value;
            var e = new CustomColumnDataEventArgs(c, () => SourceIndex(row), row, true, value);
            CustomUnboundColumnData(this, e);
            return e.Value;
        }

        int SourceIndex(object row) => row is DataRowView v ? v.Row.Table.Rows.IndexOf(v.Row) : Source?.IndexOf(row) ?? -1;

        internal Type FieldType(GridColumn c)
        {
            switch (c.UnboundType)
            {
                case UnboundColumnType.Bound: return Property(c.FieldName)?.PropertyType;
                case UnboundColumnType.Integer: return typeof(int);
                case UnboundColumnType.Decimal: return typeof(decimal);
                case UnboundColumnType.DateTime: return typeof(DateTime);
                case UnboundColumnType.String: return typeof(string);
                case UnboundColumnType.Boolean: return typeof(bool);
                default: return typeof(object);
            }
        }

        public int RowCount => Source?.Count ?? 0;
        public object GetRow(int rowHandle) => Source != null && rowHandle >= 0 && rowHandle < Source.Count ? Source[rowHandle] : null;
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public DataRow GetFocusedDataRow() => GetDataRow(FocusedRowHandle);
        public object GetRowCellValue(int rowHandle, GridColumn column) => CellValue(rowHandle, column);
        public object GetRowCellValue(int rowHandle, string fieldName) => CellValue(rowHandle, Col(fieldName));
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) => DisplayText(column, CellValue(rowHandle, column));
        public string GetRowCellDisplayText(int rowHandle, string fieldName) => GetRowCellDisplayText(rowHandle, Col(fieldName));
        internal static string DisplayText(GridColumn c, object v)
        {
            if (v == null || v is DBNull) return "";
            if (c != null && c.DisplayFormat.FormatType != FormatType.None && !string.IsNullOrEmpty(c.DisplayFormat.FormatString)) return c.DisplayFormat.Format(v);
            if (c?.ColumnEdit != null && !string.IsNullOrEmpty(c.ColumnEdit.DisplayFormat.FormatString)) return c.ColumnEdit.DisplayFormat.Format(v);
            return Convert.ToString(v);
        }

        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            var row = GetRow(rowHandle);
            if (row == null || column == null) return;
            var pd = column.UnboundType == UnboundColumnType.Bound ? Property(column.FieldName) : null;
            if (row is DataRowView drv && pd != null) drv.Row[pd.Name] = value ?? DBNull.Value;
            else if (pd != null) pd.SetValue(row, value);
            else if (column.view == this)
            {
                unbound[(Key(row), column)] = value;
                CustomUnboundColumnData?.Invoke(this, new CustomColumnDataEventArgs(column, () => SourceIndex(row), row, false, value));
            }
            if (rowHandle < Grid.RowCount) Grid.InvalidateRow(rowHandle);
            UpdateFooter();
        }
        public void SetRowCellValue(int rowHandle, string fieldName, object value) => SetRowCellValue(rowHandle, Col(fieldName), value);

        /// <summary>A value typed into the grid; one typed into the new-item row first adds and commits a new item
        /// to the data source, with list events off, as the grid already shows that row.</summary>
        internal void PushCellValue(int rowHandle, GridColumn column, object value)
        {
            if (Source != null && rowHandle == Source.Count && Source.AllowNew)
            {
                Source.RaiseListChangedEvents = false;
                try
                {
                    var item = Source.AddNew();
                    SetRowCellValue(rowHandle = Source.IndexOf(item), column, value);
                    (item as IEditableObject)?.EndEdit();
                    (Source.List as ICancelAddNew)?.EndNew(rowHandle);
                    ((ICancelAddNew)Source).EndNew(rowHandle);
                }
                finally { Source.RaiseListChangedEvents = true; }
                return;
            }
            SetRowCellValue(rowHandle, column, value);
        }

        public int FocusedRowHandle
        {
            get => Grid.CurrentCell?.RowIndex ?? (RowCount > 0 && Grid.CurrentRow != null ? Grid.CurrentRow.Index : InvalidRowHandle);
            set
            {
                if (value < 0 || value >= Grid.RowCount) return;
                var col = Grid.CurrentCell?.ColumnIndex ?? Grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Select(c => c.Index).DefaultIfEmpty(-1).First();
                try { if (col >= 0) Grid.CurrentCell = Grid.Rows[value].Cells[col]; }
                catch (InvalidOperationException) { }
            }
        }
        public GridColumn FocusedColumn
        {
            get => ColumnOf(Grid.CurrentCell?.ColumnIndex ?? -1);
            set { if (value != null && map.TryGetValue(value, out var dc) && dc.Visible && Grid.CurrentCell != null) Grid.CurrentCell = Grid.Rows[Grid.CurrentCell.RowIndex].Cells[dc.Index]; }
        }

        public int[] GetSelectedRows()
        {
            return Grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).Where(i => i < RowCount).OrderBy(i => i).ToArray();
        }
        public void ClearSelection() => Grid.ClearSelection();
        public void UnselectRow(int rowHandle) { if (rowHandle >= 0 && rowHandle < Grid.RowCount) Grid.Rows[rowHandle].Selected = false; }

        public void DeleteRow(int rowHandle) { if (GetRow(rowHandle) != null) Source.RemoveAt(rowHandle); }
        public void DeleteSelectedRows() { foreach (var h in GetSelectedRows().OrderByDescending(i => i)) DeleteRow(h); }

        /// <summary>
        /// Columns are fitted to all cells whatever OptionsView.BestFitMode says, unlike
        /// DevExpress, which honours that mode.
        /// </summary>
        public void BestFitColumns() => Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

        public void BeginSort() => sortLock++;
        public void EndSort() { if (--sortLock <= 0) { sortLock = 0; ApplySort(); } }
        int groupCount;
        /// <summary>Number of grouped columns; setting it groups by the first SortInfo entries.</summary>
        public int GroupCount { get => Math.Max(groupCount, Columns.Cast<GridColumn>().Count(c => c.GroupIndex >= 0)); set { groupCount = value; ApplySort(); } }
        public void ClearGrouping() { BeginSort(); groupCount = 0; foreach (GridColumn c in Columns) c.GroupIndex = -1; EndSort(); }
        /// <summary>Orders the rows by the grouped columns, then by SortInfo (sources that can sort: DataView and the like).</summary>
        internal void ApplySort()
        {
            // A source that cannot sort, such as a plain list, stays in its own order here.
            // DevExpress sorts and groups any source in its own data layer.
            if (sortLock > 0 || init > 0 || Source == null || !Source.SupportsSorting) return;
            var keys = Columns.Cast<GridColumn>().Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex).Select(c => (c, ColumnSortOrder.Ascending))
                .Concat(SortInfo.Items.Select(s => (s.Column, s.SortOrder)))
                .Select(k => (p: Property(k.Item1?.FieldName), o: k.Item2)).Where(k => k.p != null && k.o != ColumnSortOrder.None)
                .GroupBy(k => k.p.Name).Select(g => g.First())
                .Select(k => new ListSortDescription(k.p, k.o == ColumnSortOrder.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending)).ToArray();
            if (keys.Length > 0) Source.ApplySort(new ListSortDescriptionCollection(keys));
        }

        public void ShowFindPanel() { FindBox.Visible = true; FindBox.Focus(); }
        public void HideFindPanel() { FindBox.Text = ""; FindBox.Visible = false; }
        public bool IsFindPanelVisible => FindBox.Visible;
        /// <summary>Find panel: keeps the rows where some shown bound column contains the typed text.</summary>
        void ApplyFind()
        {
            // The search runs only on sources that support filtering and only against bound
            // columns' values. The DevExpress find panel searches the shown text of any source.
            if (Source == null || !Source.SupportsFiltering) return;
            var text = FindBox.Text.Trim().Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]");
            var cols = Columns.Cast<GridColumn>().Where(c => c.Visible).Select(c => Property(c.FieldName)).Where(p => p != null).ToList();
            Source.Filter = text.Length == 0 || cols.Count == 0 ? null : string.Join(" OR ", cols.Select(p => "CONVERT([" + p.Name + "], 'System.String') LIKE '%" + text + "%'"));
            UpdateFooter();
        }

        internal void UpdateFooter()
        {
            if (!ShowsFooter) { Footer.Visible = false; return; }
            var parts = Columns.Cast<GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex)
                .SelectMany(c => c.Summary.Cast<GridSummaryItem>().Select(s => s.Text(this, c))).Where(t => t.Length > 0).ToList();
            // All summaries share one label line under the grid, not cells under each column as in
            // the DevExpress footer.
            Footer.Text = string.Join("    ", parts);
            Footer.Visible = parts.Count > 0;
        }
        internal virtual bool ShowsFooter => false;

        /// <summary>Visible columns, in the order shown, with their values per row.</summary>
        internal (List<GridColumn> cols, IEnumerable<object[]> rows) Snapshot()
        {
            var cols = Columns.Cast<GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
            return (cols, Enumerable.Range(0, RowCount).Select(h => cols.Select(c => CellValue(h, c)).ToArray()));
        }

        internal void Export(string path, bool xlsx) => Export_.Write(this, path, xlsx);

        /// <summary>
        /// A plain tab-separated text dialog takes the place of the DevExpress print preview of a
        /// printable document.
        /// </summary>
        public void ShowPrintPreview()
        {
            var (cols, rows) = Snapshot();
            var text = string.Join("\t", cols.Select(c => string.IsNullOrEmpty(c.Caption) ? c.FieldName : c.Caption)) + Environment.NewLine +
                       string.Join(Environment.NewLine, rows.Select(r => string.Join("\t", r.Select((v, i) => DisplayText(cols[i], v)))));
            using (var f = new Form { Text = "Vista previa", Size = new Size(800, 600), StartPosition = FormStartPosition.CenterParent })
            {
                f.Controls.Add(new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9), Text = text });
                f.ShowDialog(GridControl?.FindForm());
            }
        }

        internal virtual void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            if (c != null && e.Value != null && !(e.Value is DBNull) && !(Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn) && !(Grid.Columns[e.ColumnIndex] is DataGridViewImageColumn))
            { var t = DisplayText(c, e.Value); if (t != Convert.ToString(e.Value)) { e.Value = t; e.FormattingApplied = true; } }
        }
        internal virtual bool OnMouseDown(MouseEventArgs e) => false;
        internal virtual bool OnValidating(int row, int col, object value, out string error) { error = null; return true; }
    }

    /// <summary>The DataGridView of one view: unbound cells ask the view, formats and row styles come from the view.</summary>
    internal class GridHost : DataGridView
    {
        readonly ColumnView view;
        public GridHost(ColumnView v)
        {
            view = v;
            Dock = DockStyle.Fill; AutoGenerateColumns = false; VirtualMode = true;
            AllowUserToAddRows = false; AllowUserToDeleteRows = false; AllowUserToResizeRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect; RowHeadersWidth = 24;
            BackgroundColor = SystemColors.Window;
            DataError += (s, e) => e.ThrowException = false;
            CellValueNeeded += (s, e) => e.Value = view.CellValue(e.RowIndex, view.ColumnOf(e.ColumnIndex));
            CellValuePushed += (s, e) => view.PushCellValue(e.RowIndex, view.ColumnOf(e.ColumnIndex), e.Value);
            CellFormatting += (s, e) => view.OnCellFormatting(e);
            CellValidating += (s, e) =>
            {
                if (!IsCurrentCellDirty) return;
                if (!view.OnValidating(e.RowIndex, e.ColumnIndex, e.FormattedValue, out var err)) { e.Cancel = true; Rows[e.RowIndex].ErrorText = err ?? ""; }
                else Rows[e.RowIndex].ErrorText = "";
            };
            DataBindingComplete += (s, e) => view.UpdateFooter();
        }
        /// <summary>Mono's grid would call AddNew on the bound list here and, re-entering itself, commit that item
        /// empty and leave the typed values on a second, uncommitted one; the view adds the item when a value is typed.</summary>
        protected override void OnUserAddedRow(DataGridViewRowEventArgs e) { }
        protected override void OnMouseDown(MouseEventArgs e) { if (!view.OnMouseDown(e)) base.OnMouseDown(e); }
        protected override void OnPaint(PaintEventArgs e) { view.ApplyOptions(); base.OnPaint(e); }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;
    using DevExpress.XtraGrid.Views.Grid.ViewInfo;
    using DevExpress.XtraEditors.Controls;

    public enum GridMultiSelectMode { RowSelect, CheckBoxRowSelect }
    public enum NewItemRowPosition { None, Top, Bottom }
    public enum GridBestFitMode { Default, Fast, Full }

    public class GridOptionsBehavior { public bool Editable { get; set; } = true; public bool ReadOnly { get; set; } public bool AllowAddRows { get; set; } public bool AllowDeleteRows { get; set; } }
    public class GridOptionsView
    {
        /// <summary>
        /// ShowGroupPanel, ShowPreview and ShowViewCaption are stored but never read here, so no
        /// group panel, preview text or caption bar appears.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true; public bool ShowFooter { get; set; } public bool ShowPreview { get; set; }
        public bool ShowPreviewRowLines { get; set; } public bool ShowViewCaption { get; set; } public bool ColumnAutoWidth { get; set; } = true;
        public bool AutoCalcPreviewLineCount { get; set; } public GridBestFitMode BestFitMode { get; set; } public NewItemRowPosition NewItemRowPosition { get; set; }
    }
    public class GridOptionsSelection
    {
        public bool MultiSelect { get; set; } public GridMultiSelectMode MultiSelectMode { get; set; } public int CheckBoxSelectorColumnWidth { get; set; }
        public DefaultBoolean ShowCheckBoxSelectorInGroupRow { get; set; } public DefaultBoolean ShowCheckBoxSelectorInColumnHeader { get; set; }
        public bool EnableAppearanceFocusedRow { get; set; } = true;
    }
    public class GridOptionsCustomization { public bool AllowGroup { get; set; } = true; }
    public class GridOptionsFind { public bool AlwaysVisible { get; set; } public DevExpress.XtraEditors.FindMode FindMode { get; set; } }
    public class GridOptionsMenu { public bool ShowFooterItem { get; set; } public bool ShowGroupSummaryEditorItem { get; set; } }
    public class GridOptionsNavigation { public bool AutoMoveRowFocus { get; set; } public bool EnterMoveNextColumn { get; set; } }
    public class GridOptionsPrint
    {
        public bool AutoWidth { get; set; } = true; public bool ExpandAllDetails { get; set; } public bool PrintDetails { get; set; }
        public bool PrintHorzLines { get; set; } = true; public bool PrintVertLines { get; set; } = true; public bool PrintPreview { get; set; }
        public DefaultBoolean ShowPrintExportProgress { get; set; }
    }
    public class GridOptionsEditForm { public int EditFormColumnCount { get; set; } }
    public class GridViewAppearances { public AppearanceObject Preview { get; } = new AppearanceObject(); }

    public class RowStyleEventArgs : EventArgs
    {
        public RowStyleEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);

    /// <summary>The table view: options, row styles, hit test and in-cell editing.</summary>
    public class GridView : ColumnView
    {
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        /// <summary>
        /// OptionsMenu, OptionsNavigation, OptionsPrint and OptionsEditForm are stored but never
        /// read here, so, unlike in DevExpress, setting them changes nothing.
        /// </summary>
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridOptionsNavigation OptionsNavigation { get; } = new GridOptionsNavigation();
        public GridOptionsPrint OptionsPrint { get; } = new GridOptionsPrint();
        public GridOptionsEditForm OptionsEditForm { get; } = new GridOptionsEditForm();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        /// <summary>
        /// Group summaries are never computed or shown here, since no group rows are drawn.
        /// </summary>
        public GridSummaryItemCollection GroupSummary { get; } = new GridSummaryItemCollection();
        /// <summary>
        /// PreviewFieldName, NewItemRowText and FixedLineWidth are only stored. DevExpress draws
        /// the preview text under each row, the prompt in the new-item row and the line beside
        /// fixed columns.
        /// </summary>
        public string PreviewFieldName { get; set; }
        public string NewItemRowText { get; set; }
        public int FixedLineWidth { get; set; }
        public IList<GridColumn> VisibleColumns => Columns.Cast<GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();

        public event RowStyleEventHandler RowStyle;
        public event MouseEventHandler MouseDown;
        public event BaseContainerValidateEditorEventHandler ValidatingEditor;

        /// <summary>Group rows are not drawn, so no row handle is a group row.</summary>
        public bool IsGroupRow(int rowHandle) => false;
        /// <summary>
        /// Empty here, since no group rows exist to expand.
        /// </summary>
        public void ExpandAllGroups() { }
        public void ShowEditor() => Grid.BeginEdit(true);

        internal override bool ShowsFooter => OptionsView.ShowFooter;

        internal override void ApplyOptions()
        {
            var g = Grid;
            bool ro = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
            if (g.ReadOnly != ro) g.ReadOnly = ro;
            // MultiSelectMode is not read, so CheckBoxRowSelect adds no check-box selector column
            // as it does in DevExpress.
            if (g.MultiSelect != OptionsSelection.MultiSelect) g.MultiSelect = OptionsSelection.MultiSelect;
            // The DataGridView always puts its new-item row last, so NewItemRowPosition.Top still
            // shows it at the bottom, unlike DevExpress.
            bool add = !ro && (OptionsBehavior.AllowAddRows || OptionsView.NewItemRowPosition != NewItemRowPosition.None) && (Source?.AllowNew ?? false);
            if (g.AllowUserToAddRows != add) g.AllowUserToAddRows = add;
            if (g.AllowUserToDeleteRows != OptionsBehavior.AllowDeleteRows) g.AllowUserToDeleteRows = OptionsBehavior.AllowDeleteRows;
            var mode = OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            if (g.AutoSizeColumnsMode != mode) g.AutoSizeColumnsMode = mode;
            if (OptionsFind.AlwaysVisible && !FindBox.Visible) FindBox.Visible = true;
        }

        internal override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            base.OnCellFormatting(e);
            if (RowStyle == null || e.RowIndex < 0 || e.RowIndex >= RowCount) return;
            var a = new RowStyleEventArgs(e.RowIndex);
            RowStyle(this, a);
            a.Appearance.ApplyTo(e.CellStyle);
        }

        internal override bool OnMouseDown(MouseEventArgs e)
        {
            if (MouseDown == null) return false;
            var p = GridControl != null ? GridControl.PointToClient(Grid.PointToScreen(e.Location)) : e.Location;
            var a = new DXMouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta);
            MouseDown(this, a);
            return a.Handled;
        }

        internal override bool OnValidating(int row, int col, object value, out string error)
        {
            error = null;
            if (ValidatingEditor == null) return true;
            var a = new BaseContainerValidateEditorEventArgs(value);
            ValidatingEditor(this, a);
            error = a.ErrorText;
            return a.Valid;
        }

        /// <summary>What lies under a point given in the GridControl's coordinates.</summary>
        public GridHitInfo CalcHitInfo(Point pt)
        {
            var p = GridControl != null ? Grid.PointToClient(GridControl.PointToScreen(pt)) : pt;
            var h = Grid.HitTest(p.X, p.Y);
            var info = new GridHitInfo { RowHandle = h.RowIndex, Column = ColumnOf(h.ColumnIndex) };
            switch (h.Type)
            {
                case DataGridViewHitTestType.Cell: info.HitTest = GridHitTest.RowCell; break;
                // GridHitTest.GroupPanel is never returned here, because no group panel is drawn.
                case DataGridViewHitTestType.ColumnHeader: info.HitTest = GridHitTest.Column; info.RowHandle = InvalidRowHandle; break;
                case DataGridViewHitTestType.RowHeader: info.HitTest = GridHitTest.RowIndicator; break;
                default: info.HitTest = GridHitTest.None; info.RowHandle = InvalidRowHandle; break;
            }
            return info;
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, RowCell, Column, RowIndicator, GroupPanel }
    public class GridHitInfo
    {
        public int RowHandle { get; internal set; }
        public GridColumn Column { get; internal set; }
        public GridHitTest HitTest { get; internal set; }
        public bool InRowCell => HitTest == GridHitTest.RowCell;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public delegate void BaseContainerValidateEditorEventHandler(object sender, BaseContainerValidateEditorEventArgs e);
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    using DevExpress.XtraGrid.Views.Grid;

    /// <summary>A header over a set of columns; the stand-in shows the columns without the band row.</summary>
    public class GridBand
    {
        public string Caption { get; set; }
        public string Name { get; set; }
        public int VisibleIndex { get; set; }
        public int Width { get; set; }
        public int MinWidth { get; set; }
        public List<BandedGridColumn> Columns { get; } = new List<BandedGridColumn>();
    }
    public class GridBandCollection : CollectionBase
    {
        public void AddRange(GridBand[] bands) { foreach (var b in bands) List.Add(b); }
    }
    public class BandedGridColumn : GridColumn { }
    public class BandedGridView : GridView { public GridBandCollection Bands { get; } = new GridBandCollection(); }
    public class AdvBandedGridView : BandedGridView { }
}

namespace DevExpress.XtraGrid.Views.Layout
{
    using DevExpress.XtraGrid.Views.Base;
    using DevExpress.XtraLayout;

    public class LayoutViewField : LayoutControlItem { public int EditorPreferredWidth { get; set; } }
    public class LayoutViewCard : LayoutControlGroup { public GroupElementLocation HeaderButtonsLocation { get; set; } }
    /// <summary>Card view; the stand-in shows its rows as a table.</summary>
    public class LayoutView : ColumnView { public LayoutViewCard TemplateCard { get; set; } }
}
