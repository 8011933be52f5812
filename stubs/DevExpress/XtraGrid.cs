// Stand-in for DevExpress XtraGrid (not served), built on Windows Forms: GridControl is a DataGridView; its
// GridView holds the columns, reads the rows from DataSource, keeps the focused and selected rows (row handle =
// visible row index), raises RowClick, FocusedRowChanged, SelectionChanged, CellValueChanged, and raises
// CustomColumnDisplayText, CustomUnboundColumnData, RowStyle and RowCellStyle while the rows are drawn.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid
{
    /// <summary>
    /// A WinForms table stands in for the grid. Setting DataSource or MainView on the control hands
    /// the data to the main ColumnView, which wraps the data as a list and keeps an index map from
    /// row handle to list position. On each Rebuild the view clears and refills the DataGridView
    /// rows, recreates its columns only when the visible GridColumns changed, and sorts by group
    /// index and then sort order. Cells are read and written through property descriptors along
    /// dotted field paths, so edits in the table flow back into the source objects, and a _filling
    /// flag mutes the view's own events while rows are refilled.
    /// </summary>
    public enum ColumnFilterMode { Value, DisplayText }
    public enum ColumnGroupInterval { Default, Value, Date, DateMonth, DateYear, DateRange, Alphabetical, DisplayText }
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }

    public class GridLevelNode
    {
        public string RelationName { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }
    public class GridLevelNodeCollection : List<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) { base.AddRange(nodes); }
    }
    public class GridLevelTree : GridLevelNode { }

    public class GridSummaryItem
    {
        public GridSummaryItem() { }
        public GridSummaryItem(SummaryItemType type, string fieldName, string displayFormat) { SummaryType = type; FieldName = fieldName; DisplayFormat = displayFormat; }
        public SummaryItemType SummaryType { get; set; }
        public string FieldName { get; set; }
        public string DisplayFormat { get; set; }
        public object Tag { get; set; }
    }
    public class GridColumnSummaryItem : GridSummaryItem
    {
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(SummaryItemType type, string fieldName, string displayFormat) : base(type, fieldName, displayFormat) { }
        public GridColumnSummaryItem(SummaryItemType type, string fieldName, string displayFormat, object tag) : base(type, fieldName, displayFormat) { Tag = tag; }
    }
    public class GridColumnSummaryItemCollection : List<GridColumnSummaryItem>
    {
        public void AddRange(GridSummaryItem[] items) { foreach (var i in items) Add(i as GridColumnSummaryItem ?? new GridColumnSummaryItem(i.SummaryType, i.FieldName, i.DisplayFormat)); }
    }

    public class ViewCollection : List<BaseView>
    {
        public void AddRange(BaseView[] views) { base.AddRange(views); }
    }

    public class GridEmbeddedNavigator : DevExpress.XtraEditors.NavigatorBase { }

    /// <summary>The grid: a DataGridView that shows its MainView. DataSource is passed to the main view.</summary>
    public class GridControl : DataGridView, ISupportInitialize
    {
        private BaseView _mainView;
        private object _dataSource;

        public GridControl()
        {
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AutoGenerateColumns = false;
            RowHeadersVisible = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = false;
            BackgroundColor = SystemColors.Window;
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            DataError += (s, e) => e.ThrowException = false;
        }

        public const int InvalidRowHandle = int.MinValue;
        public BaseView MainView
        {
            get => _mainView;
            set
            {
                _mainView = value;
                if (value != null) { value.GridControl = this; if (!ViewCollection.Contains(value)) ViewCollection.Add(value); (value as ColumnView)?.Attach(this); if (_dataSource != null) (value as ColumnView)?.SetDataSource(_dataSource); }
            }
        }
        public ViewCollection ViewCollection { get; } = new ViewCollection();
        /// <summary>
        /// Nodes added here, and views in ViewCollection other than MainView, are stored but never
        /// displayed in this stub, whereas DevExpress shows them as detail views under master rows.
        /// </summary>
        public GridLevelTree LevelTree { get; } = new GridLevelTree();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public GridEmbeddedNavigator EmbeddedNavigator { get; } = new GridEmbeddedNavigator();
        public bool ShowOnlyPredefinedDetails { get; set; }
        public object MenuManager { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public event KeyEventHandler EditorKeyUp;
        public event KeyEventHandler EditorKeyDown;

        public new object DataSource
        {
            get => _dataSource;
            set { _dataSource = value; (_mainView as ColumnView)?.SetDataSource(value); OnDataSourceChanged(EventArgs.Empty); }
        }

        public void RefreshDataSource() { (_mainView as ColumnView)?.RefreshData(); }
        public void BeginInit() { }
        public void EndInit() { (_mainView as ColumnView)?.EndInit(); }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); (_mainView as ColumnView)?.Refit(); }
        /// <summary>
        /// Both calls are empty in this stub, so changes made between them take effect at once,
        /// whereas DevExpress holds back repainting until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }

        protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
        {
            base.OnEditingControlShowing(e);
            e.Control.KeyUp -= EditingKeyUp; e.Control.KeyUp += EditingKeyUp;
            e.Control.KeyDown -= EditingKeyDown; e.Control.KeyDown += EditingKeyDown;
            (_mainView as ColumnView)?.RaiseShownEditor(e.Control);
        }
        private void EditingKeyUp(object sender, KeyEventArgs e) => EditorKeyUp?.Invoke(this, e);
        private void EditingKeyDown(object sender, KeyEventArgs e) => EditorKeyDown?.Invoke(this, e);
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowSort { get; set; } = DefaultBoolean.Default;
        public bool AllowFocus { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool ShowInExpressionEditor { get; set; } = true;
    }
    public class OptionsColumnFilter { public bool AllowAutoFilter { get; set; } = true; public bool AllowFilter { get; set; } = true; }
    public class OptionsEditForm { public DefaultBoolean Visible { get; set; } }

    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder order) { Column = column; SortOrder = order; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }
    public class GridColumnSortInfoCollection : List<GridColumnSortInfo>
    {
        public void AddRange(GridColumnSortInfo[] infos) { foreach (var i in infos) { i.Column.SortOrder = i.SortOrder; Add(i); } }
    }

    /// <summary>A column: which field of the row it shows (FieldName, may be a path like "Account.Name"), and how.</summary>
    public class GridColumn : Component
    {
        private bool _visible;
        private int _visibleIndex = -1;
        private string _caption;
        private int _width = 75;
        internal event EventHandler Changed;
        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        public string Name { get; set; }
        public string FieldName { get; set; } = "";
        public string FieldNameSortGroup { get; set; }
        public string Caption { get => string.IsNullOrEmpty(_caption) ? FieldName : _caption; set { _caption = value; OnChanged(); } }
        public bool Visible { get => _visible; set { _visible = value; if (value && _visibleIndex < 0) _visibleIndex = int.MaxValue; if (!value) _visibleIndex = -1; OnChanged(); } }
        public int VisibleIndex { get => _visibleIndex; set { _visibleIndex = value; _visible = value >= 0; OnChanged(); } }
        public int Width { get => _width; set { _width = value; OnChanged(); } }
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public RepositoryItem ColumnEdit { get; set; }
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public OptionsEditForm OptionsEditForm { get; } = new OptionsEditForm();
        public ColumnFilterMode FilterMode { get; set; }
        public ColumnGroupInterval GroupInterval { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public ColumnSortOrder SortOrder { get; set; }
        public int GroupIndex { get; set; } = -1;
        public UnboundColumnType UnboundType { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public GridColumnSummaryItemCollection Summary { get; } = new GridColumnSummaryItemCollection();
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public bool ReadOnly => OptionsColumn.ReadOnly || !OptionsColumn.AllowEdit;
        public ColumnView View { get; internal set; }
        public bool IsUnbound => UnboundType != UnboundColumnType.Bound;
        /// <summary>
        /// Empty in this stub, whereas DevExpress resizes the column to fit its header and cell
        /// contents.
        /// </summary>
        public void BestFit() { }
        public override string ToString() => Caption;
    }

    public class GridColumnCollection : List<GridColumn>
    {
        private readonly ColumnView _view;
        internal GridColumnCollection(ColumnView view) { _view = view; }
        public new void Add(GridColumn c) { Attach(c); base.Add(c); _view.ColumnsChanged(); }
        public GridColumn AddField(string fieldName) { var c = new GridColumn { FieldName = fieldName, Name = "col" + fieldName }; Add(c); return c; }
        public GridColumn AddVisible(string fieldName) { var c = AddField(fieldName); c.Visible = true; return c; }
        public GridColumn AddVisible(string fieldName, string caption) { var c = AddVisible(fieldName); c.Caption = caption; return c; }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) { Attach(c); base.Add(c); } _view.ColumnsChanged(); }
        public new void Clear() { base.Clear(); _view.ColumnsChanged(); }
        public new bool Remove(GridColumn c) { var r = base.Remove(c); _view.ColumnsChanged(); return r; }
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        private void Attach(GridColumn c) { c.View = _view; c.Changed -= _view.ColumnChanged; c.Changed += _view.ColumnChanged; }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum GridAnimationType { Default, AnimateAllContent, AnimateFocusedItem, NeverAnimate }

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public CustomColumnDisplayTextEventArgs(GridColumn column, object value, string displayText, int listSourceRowIndex, int rowHandle)
        { Column = column; Value = value; DisplayText = displayText; ListSourceRowIndex = listSourceRowIndex; RowHandle = rowHandle; }
        public GridColumn Column { get; }
        public object Value { get; }
        public string DisplayText { get; set; }
        public int ListSourceRowIndex { get; }
        public int RowHandle { get; }
    }
    public delegate void CustomColumnDisplayTextEventHandler(object sender, CustomColumnDisplayTextEventArgs e);

    public class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, int listSourceRowIndex, object row, object value, bool isGetData)
        { Column = column; ListSourceRowIndex = listSourceRowIndex; Row = row; Value = value; IsGetData = isGetData; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex { get; }
        public object Row { get; }
        public object Value { get; set; }
        public bool IsGetData { get; }
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    public class InvalidRowExceptionEventArgs : EventArgs
    {
        public InvalidRowExceptionEventArgs(Exception exception, int rowHandle, object row) { Exception = exception; ErrorText = exception?.Message; RowHandle = rowHandle; Row = row; }
        public Exception Exception { get; }
        public string ErrorText { get; set; }
        public string WindowCaption { get; set; } = "Error";
        public int RowHandle { get; }
        public object Row { get; }
        public ExceptionMode ExceptionMode { get; set; } = ExceptionMode.DisplayError;
    }
    public delegate void InvalidRowExceptionEventHandler(object sender, InvalidRowExceptionEventArgs e);


    public class OptionsLayoutGrid { public string LayoutVersion { get; set; } = ""; public bool StoreAllOptions { get; set; } public bool StoreAppearance { get; set; } }

    public abstract class BaseView : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public DevExpress.XtraGrid.GridControl GridControl { get; set; }
        public object Tag { get; set; }
        public int DetailHeight { get; set; }
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        /// <summary>
        /// Empty here as on the control, so there is no batching, whereas DevExpress defers view
        /// updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void LayoutChanged() { (this as ColumnView)?.Rebuild(); }
        public void Invalidate() { GridControl?.Invalidate(); }
    }

    /// <summary>The row and column logic of a grid view. Rows are the items of DataSource in visible order;
    /// a row handle is the visible index.</summary>
    public class ColumnView : BaseView
    {
        private IList _list = new ArrayList();
        private List<int> _order = new List<int>();
        private object _dataSource;
        private int _focused = int.MinValue;
        private bool _filling;
        internal DevExpress.XtraGrid.GridControl Grid;

        public ColumnView() { Columns = new GridColumnCollection(this); }

        public GridColumnCollection Columns { get; }
        public GridColumnSortInfoCollection SortInfo { get; } = new GridColumnSortInfoCollection();
        public OptionsLayoutGrid OptionsLayout { get; } = new OptionsLayoutGrid();
        public GridColumn FocusedColumn
        {
            get { var c = Grid?.CurrentCell; return c == null ? Columns.FirstOrDefault(x => x.Visible) : Grid.Columns[c.ColumnIndex].Tag as GridColumn; }
            set { if (Grid == null || value == null) return; var dc = Grid.Columns.Cast<DataGridViewColumn>().FirstOrDefault(x => x.Tag == value); if (dc != null && Grid.CurrentRow != null) Grid.CurrentCell = Grid.Rows[Grid.CurrentRow.Index].Cells[dc.Index]; }
        }
        public object FocusedValue => FocusedColumn == null ? null : GetRowCellValue(FocusedRowHandle, FocusedColumn);
        public object ActiveEditor => Grid?.EditingControl;
        public object DataSource => _dataSource is IListSource ls ? ls.GetList() : _dataSource;
        public int RowCount => _order.Count;
        public int DataRowCount => _order.Count;

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event DevExpress.Data.SelectionChangedEventHandler SelectionChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event CustomColumnDisplayTextEventHandler CustomColumnDisplayText;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event InvalidRowExceptionEventHandler InvalidRowException;
        public event BaseContainerValidateEditorEventHandler ValidatingEditor;
        public event ConvertEditValueEventHandler CustomFilterDisplayText;
        public event EventHandler ShownEditor;
        public event EventHandler DataSourceChanged;
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;
        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseMove;
        public event MouseEventHandler MouseUp;
        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;
        public event LayoutAllowEventHandler BeforeLoadLayout;

        internal void Attach(DevExpress.XtraGrid.GridControl grid)
        {
            if (Grid == grid) return;
            Grid = grid;
            // Single selection: the focused row is the selected one by the time FocusedRowChanged is raised.
            grid.CurrentCellChanged += (s, e) => { if (!_filling && !grid.MultiSelect && grid.CurrentRow != null && !grid.CurrentRow.Selected) { grid.ClearSelection(); grid.CurrentRow.Selected = true; } CheckFocus(); };
            grid.SelectionChanged += (s, e) => { if (!_filling) SelectionChanged?.Invoke(this, new DevExpress.Data.SelectionChangedEventArgs(DevExpress.Data.CollectionChangeAction.Refresh, -1)); };
            grid.CellFormatting += OnCellFormatting;
            grid.CellValueChanged += OnGridCellValueChanged;
            grid.CellValidating += OnGridCellValidating;
            grid.CurrentCellDirtyStateChanged += (s, e) => { if (grid.CurrentCell is DataGridViewCheckBoxCell && grid.IsCurrentCellDirty) grid.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            grid.CellMouseClick += OnGridCellMouseClick;
            grid.Click += (s, e) => Click?.Invoke(this, e);
            grid.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
            grid.GotFocus += (s, e) => GotFocus?.Invoke(this, e);
            grid.LostFocus += (s, e) => LostFocus?.Invoke(this, e);
            grid.MouseDown += (s, e) => MouseDown?.Invoke(this, e);
            grid.MouseMove += (s, e) => MouseMove?.Invoke(this, e);
            grid.MouseUp += (s, e) => MouseUp?.Invoke(this, e);
            grid.KeyDown += (s, e) => KeyDown?.Invoke(this, e);
            grid.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
            grid.ColumnHeaderMouseClick += OnHeaderClick;
            ApplyOptions();
            Rebuild();
        }

        protected virtual void ApplyOptions() { }

        /// <summary>Options set after the view joined its grid take effect here (end of the designer's
        /// initialisation, handle creation).</summary>
        internal void Refit() { if (Grid == null) return; ApplyOptions(); Rebuild(); }
        public override void EndInit() => Refit();

        private bool IsBoolColumn(GridColumn c)
        {
            if (c.ColumnEdit is RepositoryItemCheckEdit || c.UnboundType == UnboundColumnType.Boolean) return true;
            if (c.ColumnEdit != null || c.IsUnbound || string.IsNullOrEmpty(c.FieldName) || c.FieldName.Contains(".")) return false;
            var t = ItemType();
            var p = t == null ? null : TypeDescriptor.GetProperties(t).Find(c.FieldName, true);
            return p != null && (p.PropertyType == typeof(bool) || p.PropertyType == typeof(bool?));
        }
        internal virtual void OnGridCellMouseClick(object sender, DataGridViewCellMouseEventArgs e) { }
        internal void RaiseShownEditor(Control editor) => ShownEditor?.Invoke(this, EventArgs.Empty);

        internal void SetDataSource(object value)
        {
            if (_list is IBindingList old) old.ListChanged -= OnListChanged;
            _dataSource = value;
            if (value is BindingSource bs) _list = bs;
            else if (value is IListSource ls) _list = ls.GetList();
            else if (value is IList l) _list = l;
            else if (value is IEnumerable en) _list = en.Cast<object>().ToList();
            else _list = new ArrayList();
            if (_list is IBindingList bl) bl.ListChanged += OnListChanged;
            AutoPopulate();
            Rebuild();
            DataSourceChanged?.Invoke(this, EventArgs.Empty);
        }

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (_filling) return;
            if (e.ListChangedType == ListChangedType.ItemChanged && e.NewIndex >= 0) { int h = GetRowHandle(e.NewIndex); if (h >= 0) { FillRow(h); return; } }
            RefreshData();
        }

        protected virtual bool AutoPopulateColumns => true;

        private void AutoPopulate()
        {
            if (Columns.Count > 0 || !AutoPopulateColumns || _list.Count == 0 && ItemType() == null) return;
            var t = ItemType();
            if (t == null) return;
            int i = 0;
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(t))
                if (p.IsBrowsable) Columns.Add(new GridColumn { FieldName = p.Name, Name = "col" + p.Name, VisibleIndex = i++ });
        }

        private Type ItemType()
        {
            if (_list.Count > 0 && _list[0] != null) return _list[0].GetType();
            var t = _list.GetType();
            if (t.IsGenericType) return t.GetGenericArguments()[0];
            return null;
        }

        internal void ColumnsChanged() { if (Grid != null) Rebuild(); }
        internal void ColumnChanged(object sender, EventArgs e) { if (Grid != null && !_filling) Rebuild(); }

        /// <summary>Reads the rows again from the data source and refills the grid.</summary>
        public void RefreshData() { Rebuild(); }
        public void RefreshRow(int rowHandle) { FillRow(rowHandle); }
        public void RefreshRowCell(int rowHandle, GridColumn column) { FillRow(rowHandle); }
        public void UpdateCurrentRow() { Grid?.EndEdit(); }
        public bool PostEditor() { return Grid?.EndEdit() ?? true; }

        internal void Rebuild()
        {
            if (Grid == null) return;
            _filling = true;
            try
            {
                int focused = FocusedRowHandle;
                int top = Grid.Rows.Count > 0 ? Grid.FirstDisplayedScrollingRowIndex : -1;
                var selected = new HashSet<object>(GetSelectedRows().Select(GetRow).Where(r => r != null));
                Grid.Rows.Clear();
                var visible = Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
                if (!SameColumns(visible))
                {
                    Grid.Columns.Clear();
                    foreach (var c in visible)
                    {
                        DataGridViewColumn dc;
                        if (IsBoolColumn(c)) dc = new DataGridViewCheckBoxColumn();
                        else if (c.ColumnEdit is RepositoryItemPictureEdit) dc = new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom };
                        else dc = new DataGridViewTextBoxColumn();
                        dc.HeaderText = c.OptionsColumn.ShowCaption ? c.Caption : "";
                        dc.Name = c.Name ?? c.FieldName;
                        dc.Tag = c;
                        dc.MinimumWidth = Math.Max(2, c.MinWidth);
                        dc.FillWeight = Math.Max(1, c.Width);
                        dc.ReadOnly = c.ReadOnly || !Editable;
                        dc.SortMode = DataGridViewColumnSortMode.Programmatic;
                        if (c.SortOrder != ColumnSortOrder.None) dc.HeaderCell.SortGlyphDirection = c.SortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : SortOrder.Descending;
                        Grid.Columns.Add(dc);
                    }
                }
                _order = Enumerable.Range(0, _list.Count).ToList();
                // GroupIndex only adds a leading sort key in this stub and creates no group rows,
                // so every row handle is a non-negative data row index, whereas DevExpress shows
                // grouped data under group rows with negative handles.
                var sorts = Columns.Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex).Concat(Columns.Where(c => c.GroupIndex < 0 && c.SortOrder != ColumnSortOrder.None)).ToList();
                if (sorts.Count > 0)
                {
                    IOrderedEnumerable<int> sorted = null;
                    foreach (var c in sorts)
                    {
                        Func<int, object> key = i => SortKey(GetListValue(i, c));
                        bool desc = c.SortOrder == ColumnSortOrder.Descending;
                        sorted = sorted == null ? (desc ? _order.OrderByDescending(key, SafeComparer.Instance) : _order.OrderBy(key, SafeComparer.Instance))
                                                : (desc ? sorted.ThenByDescending(key, SafeComparer.Instance) : sorted.ThenBy(key, SafeComparer.Instance));
                    }
                    _order = sorted.ToList();
                }
                for (int h = 0; h < _order.Count && Grid.ColumnCount > 0; h++)
                {
                    int r = Grid.Rows.Add();
                    FillCells(h, Grid.Rows[r]);
                }
                Grid.ClearSelection();
                foreach (DataGridViewRow row in Grid.Rows) if (selected.Contains(GetRow(row.Index))) row.Selected = true;
                if (focused >= 0 && focused < _order.Count && Grid.ColumnCount > 0) { Grid.CurrentCell = Grid.Rows[focused].Cells[FirstVisibleCell()]; }
                if (top > 0 && top < Grid.Rows.Count) { try { Grid.FirstDisplayedScrollingRowIndex = top; } catch (InvalidOperationException) { } }
            }
            finally { _filling = false; }
            CheckFocus();
        }

        private int FirstVisibleCell() { for (int i = 0; i < Grid.ColumnCount; i++) if (Grid.Columns[i].Visible) return i; return 0; }

        private sealed class SafeComparer : IComparer<object>
        {
            internal static readonly SafeComparer Instance = new SafeComparer();
            public int Compare(object x, object y)
            {
                try { return Comparer<object>.Default.Compare(x, y); }
                catch (ArgumentException) { return string.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCulture); }
            }
        }

        private static object SortKey(object v) => v == null || v is IComparable ? v : v.ToString();

        private bool SameColumns(List<GridColumn> visible)
        {
            if (Grid.Columns.Count != visible.Count) return false;
            for (int i = 0; i < visible.Count; i++)
            {
                var dc = Grid.Columns[i];
                if (dc.Tag != visible[i] || dc.HeaderText != (visible[i].OptionsColumn.ShowCaption ? visible[i].Caption : "")) return false;
                if (dc is DataGridViewCheckBoxColumn != IsBoolColumn(visible[i]) || dc.ReadOnly != (visible[i].ReadOnly || !Editable)) return false;
            }
            return true;
        }

        private void FillRow(int rowHandle)
        {
            if (Grid == null || rowHandle < 0 || rowHandle >= Grid.Rows.Count) return;
            _filling = true;
            try { FillCells(rowHandle, Grid.Rows[rowHandle]); } finally { _filling = false; }
            Grid.InvalidateRow(rowHandle);
        }

        private void FillCells(int rowHandle, DataGridViewRow row)
        {
            for (int i = 0; i < Grid.Columns.Count; i++)
            {
                var c = (GridColumn)Grid.Columns[i].Tag;
                var v = GetRowCellValue(rowHandle, c);
                if (Grid.Columns[i] is DataGridViewCheckBoxColumn) v = v is bool ? v : (object)false;
                if (Grid.Columns[i] is DataGridViewImageColumn && !(v is Image)) v = v is byte[] b && b.Length > 0 ? SafeImage(b) : null;
                row.Cells[i].Value = v;
            }
        }

        private static Image SafeImage(byte[] b) { try { return Image.FromStream(new MemoryStream(b)); } catch (ArgumentException) { return null; } }

        private object GetListValue(int listIndex, GridColumn c)
        {
            if (listIndex < 0 || listIndex >= _list.Count) return null;
            var row = _list[listIndex];
            if (c.IsUnbound || string.IsNullOrEmpty(c.FieldName))
            {
                var e = new CustomColumnDataEventArgs(c, listIndex, row, null, true);
                CustomUnboundColumnData?.Invoke(this, e);
                return e.Value;
            }
            // A list of plain values (strings, numbers) shows each value itself in the field "Column".
            if (c.FieldName == "Column" && (row is string || row is ValueType)) return row;
            return ReadPath(row, c.FieldName);
        }

        internal static object ReadPath(object row, string path)
        {
            object v = row;
            foreach (var part in path.Split('.'))
            {
                if (v == null) return null;
                if (v is System.Data.DataRowView drv) { v = drv.Row.Table.Columns.Contains(part) ? drv[part] : null; continue; }
                var p = TypeDescriptor.GetProperties(v).Find(part, true);
                if (p == null) return null;
                v = p.GetValue(v);
            }
            return v;
        }

        private static void WritePath(object row, string path, object value)
        {
            var parts = path.Split('.');
            object target = row;
            for (int i = 0; i < parts.Length - 1 && target != null; i++) target = ReadPath(target, parts[i]);
            if (target == null) return;
            var p = TypeDescriptor.GetProperties(target).Find(parts[parts.Length - 1], true);
            if (p == null || p.IsReadOnly) return;
            var t = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            if (value != null && !t.IsInstanceOfType(value))
                value = value is string s && s.Length == 0 && p.PropertyType != typeof(string) ? null : Convert.ChangeType(value, t, System.Globalization.CultureInfo.CurrentCulture);
            p.SetValue(target, value);
        }

        public object GetRow(int rowHandle) => rowHandle >= 0 && rowHandle < _order.Count && _order[rowHandle] < _list.Count ? _list[_order[rowHandle]] : null;
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public int GetRowHandle(int listSourceIndex) => _order.IndexOf(listSourceIndex);
        public int GetDataSourceRowIndex(int rowHandle) => rowHandle >= 0 && rowHandle < _order.Count ? _order[rowHandle] : -1;
        public int GetVisibleRowHandle(int visibleIndex) => visibleIndex >= 0 && visibleIndex < _order.Count ? visibleIndex : int.MinValue;
        public bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < _order.Count;

        public object GetRowCellValue(int rowHandle, GridColumn column) => column == null || !IsValidRowHandle(rowHandle) ? null : GetListValue(_order[rowHandle], column);
        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var c = Columns.ColumnByFieldName(fieldName);
            return c != null ? GetRowCellValue(rowHandle, c) : ReadPath(GetRow(rowHandle), fieldName);
        }
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) => DisplayText(column, GetRowCellValue(rowHandle, column), rowHandle);
        public string GetRowCellDisplayText(int rowHandle, string fieldName) => GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName));

        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            var row = GetRow(rowHandle);
            if (row == null || column == null) return;
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, value));
            if (column.IsUnbound) CustomUnboundColumnData?.Invoke(this, new CustomColumnDataEventArgs(column, _order[rowHandle], row, value, false));
            else WritePath(row, column.FieldName, value);
            FillRow(rowHandle);
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, value));
        }
        public void SetRowCellValue(int rowHandle, string fieldName, object value) => SetRowCellValue(rowHandle, Columns.ColumnByFieldName(fieldName), value);

        internal string DisplayText(GridColumn c, object value, int rowHandle)
        {
            string text;
            if (value == null) text = "";
            else if (!string.IsNullOrEmpty(c.DisplayFormat.FormatString) && value is IFormattable f)
                text = c.DisplayFormat.FormatString.Contains("{") ? string.Format(c.DisplayFormat.FormatString, value) : f.ToString(c.DisplayFormat.FormatString, null);
            else if (c.ColumnEdit is RepositoryItemLookUpEditBase lk) text = Convert.ToString(lk.GetDisplayValueByKeyValue(value));
            else text = Convert.ToString(value);
            if (CustomColumnDisplayText != null)
            {
                var e = new CustomColumnDisplayTextEventArgs(c, value, text, GetDataSourceRowIndex(rowHandle), rowHandle);
                CustomColumnDisplayText(this, e);
                text = e.DisplayText;
            }
            return text;
        }

        internal virtual void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var c = Grid.Columns[e.ColumnIndex].Tag as GridColumn;
            if (c == null) return;
            if (!(Grid.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn) && !(Grid.Columns[e.ColumnIndex] is DataGridViewImageColumn))
            {
                e.Value = DisplayText(c, GetRowCellValue(e.RowIndex, c), e.RowIndex);
                e.FormattingApplied = true;
            }
            StyleCell(e.RowIndex, c, e.CellStyle);
        }

        internal virtual void StyleCell(int rowHandle, GridColumn c, DataGridViewCellStyle style) { c.AppearanceCell.ApplyTo(style); }

        private void OnGridCellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            if (_filling || e.RowIndex < 0 || !Grid.IsCurrentCellInEditMode || ValidatingEditor == null) return;
            var args = new BaseContainerValidateEditorEventArgs(e.FormattedValue);
            ValidatingEditor(this, args);
            if (!args.Valid)
            {
                e.Cancel = true;
                // The stub reports an editor value rejected by ValidatingEditor through
                // InvalidRowException, whereas DevExpress raises InvalidValueException for this
                // case.
                var inv = new InvalidRowExceptionEventArgs(new Exception(args.ErrorText), e.RowIndex, GetRow(e.RowIndex));
                InvalidRowException?.Invoke(this, inv);
                if (inv.ExceptionMode == ExceptionMode.DisplayError) MessageBox.Show(inv.ErrorText, inv.WindowCaption);
                else if (inv.ExceptionMode == ExceptionMode.NoAction || inv.ExceptionMode == ExceptionMode.Ignore) { e.Cancel = false; Grid.CancelEdit(); }
            }
        }

        private void OnGridCellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (_filling || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var c = Grid.Columns[e.ColumnIndex].Tag as GridColumn;
            var value = Grid.Rows[e.RowIndex].Cells[e.ColumnIndex].Value;
            try { SetRowCellValue(e.RowIndex, c, value); }
            catch (Exception ex)
            {
                var inv = new InvalidRowExceptionEventArgs(ex, e.RowIndex, GetRow(e.RowIndex));
                InvalidRowException?.Invoke(this, inv);
                if (inv.ExceptionMode == ExceptionMode.ThrowException) throw;
                if (inv.ExceptionMode == ExceptionMode.DisplayError) MessageBox.Show(inv.ErrorText, inv.WindowCaption);
                FillRow(e.RowIndex);
            }
        }

        private void OnHeaderClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left || !(Grid.Columns[e.ColumnIndex].Tag is GridColumn c) || c.OptionsColumn.AllowSort == DefaultBoolean.False) return;
            var order = c.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending;
            foreach (var other in Columns) if (other.GroupIndex < 0) other.SortOrder = ColumnSortOrder.None;
            c.SortOrder = order;
            Rebuild();
        }

        protected virtual bool Editable => true;

        // focus and selection
        public int FocusedRowHandle
        {
            get => Grid?.CurrentCell != null ? Grid.CurrentCell.RowIndex : (_order.Count > 0 && Grid == null ? 0 : int.MinValue);
            set
            {
                if (Grid == null || value < 0 || value >= Grid.Rows.Count || Grid.ColumnCount == 0) return;
                Grid.CurrentCell = Grid.Rows[value].Cells[Grid.CurrentCell?.ColumnIndex ?? FirstVisibleCell()];
                CheckFocus();
            }
        }

        private void CheckFocus()
        {
            if (_filling) return;
            int now = FocusedRowHandle;
            if (now == _focused) return;
            int prev = _focused;
            _focused = now;
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, now));
        }

        public int[] GetSelectedRows()
        {
            if (Grid == null) return new int[0];
            var rows = Grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).ToList();
            if (rows.Count == 0) rows = Grid.SelectedCells.Cast<DataGridViewCell>().Select(c => c.RowIndex).Distinct().ToList();
            rows.Sort();
            return rows.ToArray();
        }
        public int SelectedRowsCount => GetSelectedRows().Length;
        public bool IsRowSelected(int rowHandle) => Grid != null && rowHandle >= 0 && rowHandle < Grid.Rows.Count && Grid.Rows[rowHandle].Selected;
        public void SelectRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < Grid.Rows.Count) Grid.Rows[rowHandle].Selected = true; }
        public void UnselectRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < Grid.Rows.Count) Grid.Rows[rowHandle].Selected = false; }
        public void SelectAll() { Grid?.SelectAll(); }
        public void ClearSelection() { Grid?.ClearSelection(); }

        public void DeleteRow(int rowHandle)
        {
            var row = GetRow(rowHandle);
            if (row == null) return;
            _filling = true;
            try { _list.Remove(row); } finally { _filling = false; }
            Rebuild();
        }

        /// <summary>Adds a new item of the list's item type, focuses and selects it.</summary>
        public void AddNewRow()
        {
            object item = null;
            if (_list is IBindingList bl && bl.AllowNew) { _filling = true; try { item = bl.AddNew(); } finally { _filling = false; } }
            else
            {
                var t = ItemType();
                if (t == null || _list.IsFixedSize || _list.IsReadOnly) return;
                item = Activator.CreateInstance(t);
                _filling = true; try { _list.Add(item); } finally { _filling = false; }
            }
            Rebuild();
            int h = GetRowHandle(_list.IndexOf(item));
            ClearSelection();
            FocusedRowHandle = h;
            SelectRow(h);
        }

        /// <summary>
        /// This stub writes its own small XML with only the version and each column's name, visible
        /// index, width, sort order and group index, so its files do not match the layout format
        /// that DevExpress saves and restores.
        /// </summary>
        public void SaveLayoutToStream(Stream stream)
        {
            var doc = new XElement("Layout", new XAttribute("Version", OptionsLayout.LayoutVersion ?? ""),
                Columns.Select(c => new XElement("Column", new XAttribute("Name", c.Name ?? c.FieldName), new XAttribute("VisibleIndex", c.VisibleIndex),
                    new XAttribute("Width", c.Width), new XAttribute("SortOrder", c.SortOrder), new XAttribute("GroupIndex", c.GroupIndex))));
            doc.Save(stream);
            stream.Flush();
        }

        public void RestoreLayoutFromStream(Stream stream)
        {
            XElement doc;
            try { doc = XElement.Load(stream); } catch (System.Xml.XmlException) { return; }
            var e = new LayoutUpgradeEventArgs((string)doc.Attribute("Version") ?? "");
            BeforeLoadLayout?.Invoke(this, e);
            if (!e.Allow) return;
            _filling = true;
            try
            {
                foreach (var x in doc.Elements("Column"))
                {
                    var c = Columns.FirstOrDefault(k => (k.Name ?? k.FieldName) == (string)x.Attribute("Name"));
                    if (c == null) continue;
                    c.VisibleIndex = (int)x.Attribute("VisibleIndex");
                    c.Width = (int)x.Attribute("Width");
                    c.SortOrder = (ColumnSortOrder)Enum.Parse(typeof(ColumnSortOrder), (string)x.Attribute("SortOrder"));
                    c.GroupIndex = (int)x.Attribute("GroupIndex");
                }
            }
            finally { _filling = false; }
            Rebuild();
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ExceptionMode { DisplayError, ThrowException, NoAction, Ignore }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum GridMenuType { User, Summary, Column, Group, Row, AutoFilter }

    public class GridOptionsView
    {
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowFooter { get; set; }
        public bool ShowColumnHeaders { get; set; } = true;
        public DevExpress.XtraGrid.Views.Base.GridAnimationType AnimationType { get; set; }
        public NewItemRowPosition NewItemRowPosition { get; set; }
    }
    public enum NewItemRowPosition { None, Top, Bottom }
    public class GridOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AutoExpandAllGroups { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
    }
    public class GridOptionsSelection
    {
        public bool MultiSelect { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
    }
    public class GridOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
    }
    public class GridOptionsFind { public bool ShowCloseButton { get; set; } = true; public bool AlwaysVisible { get; set; } public bool AllowFindPanel { get; set; } = true; }
    public class GridOptionsMenu { public bool EnableColumnMenu { get; set; } = true; public bool EnableFooterMenu { get; set; } = true; public bool EnableGroupPanelMenu { get; set; } = true; public bool ShowAutoFilterRowItem { get; set; } = true; }

    public class GridViewAppearances
    {
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
    }

    public class RowStyleEventArgs : EventArgs
    {
        public RowStyleEventArgs(int rowHandle, AppearanceObject appearance) { RowHandle = rowHandle; Appearance = appearance; }
        public int RowHandle { get; }
        public AppearanceObject Appearance { get; }
    }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);

    public class RowCellStyleEventArgs : EventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, object cellValue, AppearanceObject appearance) { RowHandle = rowHandle; Column = column; CellValue = cellValue; Appearance = appearance; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public AppearanceObject Appearance { get; }
    }
    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);

    public class RowClickEventArgs : MouseEventArgs
    {
        public RowClickEventArgs(MouseEventArgs e, int rowHandle, GridHitInfo hitInfo) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { RowHandle = rowHandle; HitInfo = hitInfo; }
        public int RowHandle { get; }
        public GridHitInfo HitInfo { get; }
        public bool Handled { get; set; }
    }
    public delegate void RowClickEventHandler(object sender, RowClickEventArgs e);

    public class GridViewMenu : DevExpress.Utils.Menu.DXPopupMenu
    {
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; }
    }

    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(GridMenuType menuType, GridViewMenu menu, GridHitInfo hitInfo, Point point) { MenuType = menuType; Menu = menu; HitInfo = hitInfo; Point = point; }
        public bool Allow { get; set; } = true;
        public GridMenuType MenuType { get; }
        public GridViewMenu Menu { get; }
        public GridHitInfo HitInfo { get; }
        public Point Point { get; }
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    /// <summary>The table view of a grid: options, row styles, row clicks and hit tests on the DataGridView.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(DevExpress.XtraGrid.GridControl grid) { GridControl = grid; }
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public int FixedLineWidth { get; set; }
        private int _groupCount;
        public int GroupCount { get => Math.Max(_groupCount, Columns.Count(c => c.GroupIndex >= 0)); set => _groupCount = value; }

        public event RowStyleEventHandler RowStyle;
        public event RowCellStyleEventHandler RowCellStyle;
        public event RowClickEventHandler RowClick;
        public event PopupMenuShowingEventHandler PopupMenuShowing;

        protected override bool AutoPopulateColumns => OptionsBehavior.AutoPopulateColumns;
        protected override bool Editable => OptionsBehavior.Editable && !OptionsBehavior.ReadOnly;

        /// <summary>
        /// Only these options reach the DataGridView. Group panel, footer, find panel, menu,
        /// animation and focus-rectangle settings are kept but change nothing in this stub, whereas
        /// in DevExpress they alter what the view shows.
        /// </summary>
        protected override void ApplyOptions()
        {
            Grid.MultiSelect = OptionsSelection.MultiSelect;
            Grid.ColumnHeadersVisible = OptionsView.ShowColumnHeaders;
            Grid.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            Grid.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing;
            Grid.ReadOnly = !Editable;
            Grid.MouseClick -= OnGridMouseClick; Grid.MouseClick += OnGridMouseClick;
        }

        public void InvalidateRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < Grid.Rows.Count) Grid.InvalidateRow(rowHandle); }

        internal override void StyleCell(int rowHandle, GridColumn c, DataGridViewCellStyle style)
        {
            base.StyleCell(rowHandle, c, style);
            var a = new AppearanceObject();
            a.Assign(Appearance.Row);
            // RowStyle is raised once for every cell being formatted, so a handler runs once per
            // visible column of a row, whereas DevExpress raises it once per row.
            RowStyle?.Invoke(this, new RowStyleEventArgs(rowHandle, a));
            RowCellStyle?.Invoke(this, new RowCellStyleEventArgs(rowHandle, c, GetRowCellValue(rowHandle, c), a));
            a.ApplyTo(style);
        }

        internal override void OnGridCellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0) return;
            var cell = Grid.GetCellDisplayRectangle(Math.Max(0, e.ColumnIndex), e.RowIndex, false);
            var me = new MouseEventArgs(e.Button, e.Clicks, cell.X + e.X, cell.Y + e.Y, e.Delta);
            if (e.Button == MouseButtons.Right && !Grid.Rows[e.RowIndex].Selected)
            {
                if (!OptionsSelection.MultiSelect || (Control.ModifierKeys & (Keys.Control | Keys.Shift)) == 0) Grid.ClearSelection();
                FocusedRowHandle = e.RowIndex;
                Grid.Rows[e.RowIndex].Selected = true;
            }
            RowClick?.Invoke(this, new RowClickEventArgs(me, e.RowIndex, CalcHitInfo(me.Location)));
        }

        private void OnGridMouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right || PopupMenuShowing == null) return;
            var hit = CalcHitInfo(e.Location);
            var menu = new GridViewMenu(this);
            var args = new PopupMenuShowingEventArgs(hit.InRow ? GridMenuType.Row : hit.HitTest == GridHitTest.Column ? GridMenuType.Column : GridMenuType.User, menu, hit, e.Location);
            PopupMenuShowing(this, args);
            if (args.Allow && menu.Items.Count > 0) menu.ToStrip().Show(Grid, e.Location);
        }

        public GridHitInfo CalcHitInfo(Point pt)
        {
            var info = new GridHitInfo { HitPoint = pt, View = this };
            if (Grid == null) return info;
            var h = Grid.HitTest(pt.X, pt.Y);
            if (h.Type == DataGridViewHitTestType.Cell || h.Type == DataGridViewHitTestType.RowHeader)
            {
                info.RowHandle = h.RowIndex;
                info.HitTest = h.Type == DataGridViewHitTestType.Cell ? GridHitTest.RowCell : GridHitTest.RowIndicator;
            }
            else if (h.Type == DataGridViewHitTestType.ColumnHeader) info.HitTest = GridHitTest.Column;
            else info.HitTest = GridHitTest.EmptyRow;
            if (h.ColumnIndex >= 0 && h.ColumnIndex < Grid.Columns.Count) info.Column = Grid.Columns[h.ColumnIndex].Tag as GridColumn;
            return info;
        }
        public GridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new Point(x, y));

        public DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo GetViewInfo() => new DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo(this);
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, Column, RowCell, RowIndicator, EmptyRow, GroupPanel, Footer, RowEdge, ColumnEdge }

    public class GridHitInfo
    {
        public GridHitInfo() { }
        public int RowHandle { get; internal set; } = int.MinValue;
        public GridColumn Column { get; internal set; }
        public GridHitTest HitTest { get; internal set; }
        public Point HitPoint { get; internal set; }
        public GridView View { get; internal set; }
        public bool InRow => RowHandle >= 0;
        public bool InLink => false;
    }

    public class GridColumnInfoArgs
    {
        internal GridColumnInfoArgs(GridColumn column, Rectangle bounds) { Column = column; Bounds = bounds; }
        public GridColumn Column { get; }
        public Rectangle Bounds { get; }
    }

    /// <summary>Header cells of the shown columns, by column.</summary>
    public class GridColumnsInfo
    {
        private readonly GridView _view;
        internal GridColumnsInfo(GridView view) { _view = view; }
        public GridColumnInfoArgs this[GridColumn column]
        {
            get
            {
                var grid = _view.Grid;
                if (grid == null) return null;
                var dc = grid.Columns.Cast<DataGridViewColumn>().FirstOrDefault(c => c.Tag == column);
                if (dc == null) return null;
                var r = grid.GetColumnDisplayRectangle(dc.Index, false);
                return new GridColumnInfoArgs(column, new Rectangle(r.X, 0, r.Width, grid.ColumnHeadersHeight));
            }
        }
    }

    public class GridViewInfo
    {
        private readonly GridView _view;
        public GridViewInfo(GridView view) { _view = view; }
        public Rectangle Bounds => _view.GridControl?.ClientRectangle ?? Rectangle.Empty;
        public GridColumnsInfo ColumnsInfo => new GridColumnsInfo(_view);
    }
}

namespace DevExpress.Utils
{
    internal static class AppearanceGridExtensions
    {
        internal static void ApplyTo(this AppearanceObject a, DataGridViewCellStyle style)
        {
            if (a.Options.UseBackColor && !a.BackColor.IsEmpty) style.BackColor = a.BackColor;
            if (a.Options.UseForeColor && !a.ForeColor.IsEmpty) style.ForeColor = a.ForeColor;
            if (a.Options.UseFont && a.FontOrNull != null) style.Font = a.FontOrNull;
        }
    }
}
