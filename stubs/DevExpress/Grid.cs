// Stand-in for DevExpress.XtraGrid (no registry serves DevExpress): GridControl hosts a DataGridView that shows the
// rows of its DataSource; GridView maps columns, focus, selection, cell values and the events the forms handle.
// Row handles are the visible row indexes. Written from the project's callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Internal;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid
{
    public class GridLevelNode
    {
        public string RelationName { get; set; }
        public Views.Base.BaseView LevelTemplate { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }
    public class GridLevelNodeCollection : List<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) => base.AddRange(nodes);
    }

    /// <summary>A footer or group summary of a field (kept; the stand-in grid shows no footer).</summary>
    public class GridSummaryItem
    {
        public string FieldName { get; set; }
    }
    public class GridGroupSummaryItem : GridSummaryItem { }
    public class GridColumnSummaryItem : GridSummaryItem { }

    public class ViewCollection : List<BaseView>
    {
        public void AddRange(BaseView[] views) => base.AddRange(views);
    }

    public class ControlNavigator { public Padding Margin { get; set; } public bool Visible { get; set; } }

    /// <summary>Shows its MainView's rows in a DataGridView.</summary>
    public class GridControl : UserControl, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = int.MinValue + 1;
        internal readonly DataGridView Grid;
        object dataSource; string dataMember = ""; BaseView mainView;
        public GridControl()
        {
            Grid = new DataGridView
            {
                Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersWidth = 24, BackgroundColor = SystemColors.Window,
                // No editor stays open on the focused cell: when the list is reset, Mono commits an open editor into the new rows (CellValueChanged) or fails on it.
                MultiSelect = false, EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            };
            Grid.DataError += (s, e) => e.ThrowException = false;
            Controls.Add(Grid);
        }
        public object DataSource { get => dataSource; set { dataSource = value; MainView?.Bind(); } }
        public string DataMember { get => dataMember; set { dataMember = value ?? ""; MainView?.Bind(); } }
        public BaseView MainView
        {
            get => mainView;
            set { mainView?.Detach(); mainView = value; if (value != null) { value.GridControl = this; value.Attach(Grid); value.Bind(); } }
        }
        /// <summary>
        /// The setter ignores its value and the getter always gives MainView, unlike DevExpress,
        /// where setting FocusedView moves focus to that view among the grid's views.
        /// </summary>
        public BaseView FocusedView { get => MainView; set { } }
        public ViewCollection ViewCollection { get; } = new ViewCollection();
        public IEnumerable<BaseView> Views => ViewCollection;
        /// <summary>
        /// The level tree, ViewCollection and ShowOnlyPredefinedDetails are only stored and no
        /// detail view is ever shown, unlike DevExpress, which opens the views of the level tree as
        /// details under master rows.
        /// </summary>
        public GridLevelNode LevelTree { get; } = new GridLevelNode();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        /// <summary>
        /// The navigator only stores Margin and Visible and nothing is drawn for it, unlike
        /// DevExpress, which shows record navigation buttons in the grid when Visible is true.
        /// </summary>
        public ControlNavigator EmbeddedNavigator { get; } = new ControlNavigator();
        public object MenuManager { get; set; }
        public bool ShowOnlyPredefinedDetails { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public void RefreshDataSource() => MainView?.RefreshData();
        public void BeginUpdate() => Grid.SuspendLayout();
        public void EndUpdate() { Grid.ResumeLayout(); MainView?.RefreshData(); }
        public void ForceInitialize() { Initialized = true; MainView?.Bind(); }
        /// <summary>As in the real grid, the view starts (and reports its focused row) once shown, after the form's Load, unless forced.</summary>
        internal bool Initialized;
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (!Initialized) BeginInvoke((Action)(() => { if (IsDisposed || Initialized) return; Initialized = true; MainView?.CheckFocusChanged(); }));
        }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>Plain CSV-like export of the visible cells.</summary>
        public void Print() => XtraPrinting.PlainPrint.Print((MainView as ColumnView)?.ToText("\t") ?? "", Name);
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        internal Action changed;
        bool allowEdit = true, readOnly;
        public bool AllowEdit { get => allowEdit; set { allowEdit = value; changed?.Invoke(); } }
        public bool ReadOnly { get => readOnly; set { readOnly = value; changed?.Invoke(); } }
        public bool AllowFocus { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public DefaultBoolean AllowSort { get; set; }
        public bool AllowMove { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
    }

    /// <summary>A grid column: FieldName, Caption, visibility and order, in-place editor and display format.</summary>
    public class GridColumn
    {
        string caption, fieldName = ""; bool visible; int visibleIndex = -1; int width = 75; RepositoryItem edit;
        internal ColumnView View;
        void Changed() => View?.RebuildColumns();
        public GridColumn() { OptionsColumn.changed = Changed; }
        public string Name { get; set; }
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public string Caption { get => caption; set { caption = value; Changed(); } }
        public string GetCaption() => string.IsNullOrEmpty(caption) ? fieldName : caption;
        public bool Visible { get => visible; set { if (visible == value) return; visible = value; if (value && visibleIndex < 0) visibleIndex = View?.Columns.Count(c => c.visible) ?? 0; if (!value) visibleIndex = -1; Changed(); } }
        public int VisibleIndex { get => visibleIndex; set { visibleIndex = value; visible = value >= 0; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        // A lookup's items are copied into the column when it is built, so it is built again when the form fills the lookup later (in Load).
        public RepositoryItem ColumnEdit { get => edit; set { if (edit is RepositoryItemLookUpEditBase) edit.PropertiesChanged -= EditChanged; edit = value; if (value is RepositoryItemLookUpEditBase) value.PropertiesChanged += EditChanged; Changed(); } }
        void EditChanged(object sender, EventArgs e) => Changed();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public Data.UnboundColumnType UnboundType { get; set; }
        /// <summary>
        /// SortOrder is only stored and never applied to the rows, unlike DevExpress, where setting
        /// it sorts the view by that column.
        /// </summary>
        public Data.ColumnSortOrder SortOrder { get; set; }
        public Type ColumnType { get; internal set; } = typeof(object);
        public override string ToString() => GetCaption();
    }
    public class ColumnFilterInfo
    {
        public ColumnFilterInfo(string filterString, string displayText) { FilterString = filterString; DisplayText = displayText; }
        public string FilterString { get; }
        public string DisplayText { get; }
    }
    public class OptionsColumnFilter { public bool AllowFilter { get; set; } = true; public bool AllowAutoFilter { get; set; } = true; }

    public class GridColumnCollection : CollectionBase, IEnumerable<GridColumn>
    {
        readonly ColumnView view;
        readonly List<GridColumn> list = new List<GridColumn>();
        internal GridColumnCollection(ColumnView view) { this.view = view; }
        public new int Count => list.Count;
        public GridColumn this[int index] => list[index];
        public GridColumn this[string fieldName] => list.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)) ?? list.FirstOrDefault(c => c.Name == fieldName);
        public GridColumn Add() { var c = new GridColumn { Visible = true }; Add(c); return c; }
        public void Add(GridColumn c) { c.View = view; if (c.Visible && c.VisibleIndex < 0) c.VisibleIndex = list.Count(x => x.Visible); list.Add(c); view.RebuildColumns(); }
        public void AddRange(GridColumn[] cols) { foreach (var c in cols) { c.View = view; list.Add(c); } view.RebuildColumns(); }
        public void Remove(GridColumn c) { list.Remove(c); view.RebuildColumns(); }
        public new void Clear() { list.Clear(); view.RebuildColumns(); }
        public int IndexOf(GridColumn c) => list.IndexOf(c);
        public bool Contains(GridColumn c) => list.Contains(c);
        public new IEnumerator<GridColumn> GetEnumerator() => list.GetEnumerator();
        IEnumerator<GridColumn> IEnumerable<GridColumn>.GetEnumerator() => list.GetEnumerator();
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public class ViewAppearances
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
    }

    public class OptionsBehavior
    {
        internal Action changed;
        bool editable = true, allowAdd, allowDelete;
        public bool Editable { get => editable; set { editable = value; changed?.Invoke(); } }
        public bool ReadOnly { get => !editable; set => Editable = !value; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
    }
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click, MouseDownFocused }

    public class OptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }
    public class OptionsDetail
    {
        public bool AllowOnlyOneMasterRowExpanded { get; set; }
        public bool AllowZoomDetail { get; set; } = true;
        public bool EnableMasterViewMode { get; set; } = true;
        public DefaultBoolean ShowDetailTabs { get; set; }
        public bool SmartDetailExpand { get; set; } = true;
        public DetailExpandButtonMode SmartDetailExpandButtonMode { get; set; }
        public bool AllowExpandEmptyDetails { get; set; }
    }
    public class OptionsSelection
    {
        internal Action changed; bool multi;
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool UseIndicatorForSelection { get; set; }
        public bool MultiSelect { get => multi; set { multi = value; changed?.Invoke(); } }
    }
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public class OptionsView
    {
        internal Action changed; bool showHeaders = true, showIndicator = true, autoWidth = true;
        public bool ColumnAutoWidth { get => autoWidth; set { autoWidth = value; changed?.Invoke(); } }
        /// <summary>
        /// NewItemRowPosition is only stored and no new item row appears, unlike DevExpress, which
        /// shows an empty row at the top or bottom for entering a record.
        /// </summary>
        public NewItemRowPosition NewItemRowPosition { get; set; }
        public bool ShowColumnHeaders { get => showHeaders; set { showHeaders = value; changed?.Invoke(); } }
        public bool ShowDetailButtons { get; set; } = true;
        public bool ShowFooter { get; set; }
        public bool ShowGroupExpandCollapseButtons { get; set; } = true;
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowHorizontalLines { get; set; } = true;
        public bool ShowVerticalLines { get; set; } = true;
        public bool ShowIndicator { get => showIndicator; set { showIndicator = value; changed?.Invoke(); } }
        public bool ShowViewCaption { get; set; }
    }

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

    public class CustomDrawEventArgs : EventArgs
    {
        public CustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance) { Cache = cache; Bounds = bounds; Appearance = appearance; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public bool Handled { get; set; }
    }

    public class RowCellCustomDrawEventArgs : CustomDrawEventArgs
    {
        public RowCellCustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, int rowHandle, GridColumn column, object cellValue, string displayText)
            : base(cache, bounds, appearance) { RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
    }
    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);

    public class RowCellAlignmentEventArgs : EventArgs
    {
        public int RowHandle { get; set; }
        public GridColumn Column { get; set; }
        public HorzAlignment HorzAlignment { get; set; }
    }

    public class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, int listSourceRowIndex, object row, object value, bool isGetData) { Column = column; ListSourceRowIndex = listSourceRowIndex; Row = row; Value = value; IsGetData = isGetData; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex { get; }
        public object Row { get; }
        public object Value { get; set; }
        public bool IsGetData { get; }
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    public class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public GridColumn Column { get; set; }
        public object Value { get; set; }
        public string DisplayText { get; set; }
        public int ListSourceRowIndex { get; set; }
    }

    /// <summary>Base of the views; a view is attached to its GridControl's DataGridView.</summary>
    public class BaseView : Component, ISupportInitialize
    {
        protected DataGridView Dgv;
        public GridControl GridControl { get; set; }
        public string Name { get; set; }
        public object Tag { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// BeginUpdate does nothing here, unlike DevExpress, which holds back the view's repainting
        /// until the matching EndUpdate; EndUpdate here just reloads the data.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => RefreshData();
        internal virtual void Attach(DataGridView dgv) { Dgv = dgv; }
        internal virtual void Detach() { Dgv = null; }
        internal virtual void Bind() { }
        internal virtual void CheckFocusChanged() { }
        public virtual void RefreshData() { }
        public void Invalidate() => Dgv?.Invalidate();
        public bool Focus() => Dgv?.Focus() ?? false;

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;
        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event MouseEventHandler MouseMove;
        public event KeyEventHandler KeyDown;
        public event KeyPressEventHandler KeyPress;
        public event KeyEventHandler KeyUp;
        protected void HookControlEvents(DataGridView g)
        {
            g.Click += (s, e) => Click?.Invoke(this, e);
            g.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
            g.GotFocus += (s, e) => GotFocus?.Invoke(this, e);
            g.LostFocus += (s, e) => LostFocus?.Invoke(this, e);
            g.MouseDown += (s, e) => MouseDown?.Invoke(this, DXMouseEventArgs.GetMouseArgs(e));
            g.MouseUp += (s, e) => MouseUp?.Invoke(this, DXMouseEventArgs.GetMouseArgs(e));
            g.MouseMove += (s, e) => MouseMove?.Invoke(this, e);
            g.KeyDown += (s, e) => KeyDown?.Invoke(this, e);
            g.KeyPress += (s, e) => KeyPress?.Invoke(this, e);
            g.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
        }

        /// <summary>Layout saved as XML: column order, width and visibility.</summary>
        public virtual void SaveLayoutToXml(string path) { }
        public virtual void SaveLayoutToXml(Stream stream) { }
        public virtual void RestoreLayoutFromXml(string path) { }
        public virtual void RestoreLayoutFromXml(Stream stream) { }
    }

    /// <summary>A view with columns over the data source rows.</summary>
    public class ColumnView : BaseView
    {
        IList list; bool building; int lastFocused = GridControl.InvalidRowHandle; BindingSource hooked;
        public ColumnView() { Columns = new GridColumnCollection(this); OptionsBehavior.changed = ApplyOptions; OptionsView.changed = ApplyOptions; OptionsSelection.changed = ApplyOptions; }
        public GridColumnCollection Columns { get; }
        /// <summary>
        /// These appearances are never applied to the DataGridView, unlike DevExpress, which paints
        /// rows, the focused row and the header panel with them; only a column's AppearanceCell
        /// font and alignment reach the cells here.
        /// </summary>
        public ViewAppearances Appearance { get; } = new ViewAppearances();
        public OptionsBehavior OptionsBehavior { get; } = new OptionsBehavior();
        public OptionsCustomization OptionsCustomization { get; } = new OptionsCustomization();
        public OptionsSelection OptionsSelection { get; } = new OptionsSelection();
        public OptionsView OptionsView { get; } = new OptionsView();
        public OptionsDetail OptionsDetail { get; } = new OptionsDetail();
        /// <summary>
        /// The filter string and ActiveFilter are only stored, so no row is ever hidden, unlike
        /// DevExpress, which filters the view's rows by the active filter.
        /// </summary>
        public string ActiveFilterString { get; set; } = "";
        public ViewFilter ActiveFilter { get; } = new ViewFilter();
        public Rectangle CustomizationFormBounds { get; set; }
        public IList<GridColumn> VisibleColumns => Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
        public object DataSource => list;

        internal override void Attach(DataGridView g)
        {
            base.Attach(g);
            HookControlEvents(g);
            g.CurrentCellChanged += (s, e) => CheckFocusChanged();
            g.CellValueChanged += (s, e) => { if (e.RowIndex >= 0 && e.ColumnIndex >= 0) OnCellValueChanged(e.RowIndex, ColumnOf(e.ColumnIndex)); };
            g.CurrentCellDirtyStateChanged += (s, e) => { if (g.IsCurrentCellDirty && (g.CurrentCell is DataGridViewCheckBoxCell || g.CurrentCell is DataGridViewComboBoxCell)) g.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            g.CellFormatting += OnCellFormatting;
            g.CellPainting += OnCellPainting;
            g.CellBeginEdit += (s, e) => { var ce = new CancelEventArgs(); RaiseShowingEditor(ce); e.Cancel = ce.Cancel; };
            g.SelectionChanged += (s, e) => RaiseSelectionChanged();
            g.CellClick += (s, e) => { if (e.RowIndex >= 0) RaiseRowClick(e.RowIndex, ColumnOf(e.ColumnIndex)); };
            g.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) ShowPopupMenu(e.Location); };
            g.ColumnDisplayIndexChanged += (s, e) => { if (!building) { var c = ColumnOf(e.Column.Index); if (c != null) { c.GetType(); RaiseColumnPositionChanged(c); } } };
            g.ColumnWidthChanged += (s, e) => { if (!building && ColumnOf(e.Column.Index) is GridColumn c) { building = true; c.Width = e.Column.Width; building = false; } };
            ApplyOptions();
        }

        internal override void Bind()
        {
            if (Dgv == null || GridControl == null) return;
            var ds = GridControl.DataSource;
            list = ListHelper.GetList(ds, GridControl.DataMember);
            // Mono's grid rebuilds its rows on the metadata change of a new list before its currency manager brings a
            // position beyond that list back (deleting the focused last row then throws): bring it back first.
            if (ds is BindingSource b && b != hooked) { hooked = b; var cm = b.CurrencyManager; cm.MetaDataChanged += (s, e) => { if (cm.Position >= cm.Count) cm.Refresh(); }; }
            if (Columns.Count == 0 && OptionsBehavior.AutoPopulateColumns && ds != null) PopulateColumns();
            building = true;
            try { Dgv.DataSource = null; Dgv.DataMember = ""; Dgv.DataSource = ds is BindingSource || ds is IListSource ? ds : list; if (ds is System.Data.DataSet) Dgv.DataMember = GridControl.DataMember; }
            catch (Exception) { }
            finally { building = false; }
            RebuildColumns();
            CheckFocusChanged();
        }

        public void PopulateColumns()
        {
            if (GridControl == null) return;
            var l = ListHelper.GetList(GridControl.DataSource, GridControl.DataMember);
            int i = 0;
            foreach (PropertyDescriptor pd in ListHelper.GetProperties(l))
            {
                if (Columns[pd.Name] != null) continue;
                var c = new GridColumn { FieldName = pd.Name, Caption = pd.DisplayName, Name = "col" + pd.Name };
                c.ColumnType = pd.PropertyType;
                c.VisibleIndex = pd.IsBrowsable ? i++ : -1;
                c.View = this; Columns.AddRange(new[] { c });
            }
        }
        public void PopulateColumns(object dataSource) => PopulateColumns();

        bool rebuildPending;
        internal void RebuildColumns()
        {
            if (Dgv == null || building) return;
            // A view with no columns gets one per field once it has a data source, as in the real grid.
            if (Columns.Count == 0 && OptionsBehavior.AutoPopulateColumns && GridControl?.DataSource != null) PopulateColumns();
            if (!Dgv.IsHandleCreated) { if (!rebuildPending) { rebuildPending = true; Dgv.HandleCreated += (s, e) => { rebuildPending = false; RebuildColumns(); CheckFocusChanged(); }; } return; }
            int keep = Dgv.CurrentCell?.RowIndex ?? -1;
            building = true;
            try
            {
                Dgv.Columns.Clear();
                var props = list == null ? null : ListHelper.GetProperties(list);
                foreach (var c in VisibleColumns)
                {
                    var pd = props?.Find(c.FieldName, true);
                    if (pd != null) c.ColumnType = pd.PropertyType;
                    DataGridViewColumn col;
                    if (c.ColumnEdit is RepositoryItemLookUpEditBase lk)
                    {
                        var cc = new DataGridViewComboBoxColumn { DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing, FlatStyle = FlatStyle.Flat };
                        cc.ValueType = pd?.PropertyType ?? typeof(object);
                        foreach (var row in ListHelper.GetList(lk.DataSource)) cc.Items.Add(new LookupCell(lk.ValueOf(row), ListHelper.Text(lk.DisplayOf(row))));
                        cc.ValueMember = "Value"; cc.DisplayMember = "Text";
                        col = cc;
                    }
                    else if (c.ColumnEdit is RepositoryItemCheckEdit || (c.ColumnEdit == null && (pd?.PropertyType == typeof(bool) || pd?.PropertyType == typeof(bool?))))
                        col = new DataGridViewCheckBoxColumn();
                    else if (c.ColumnEdit is RepositoryItemImageEdit || c.ColumnEdit is RepositoryItemPictureEdit || pd?.PropertyType == typeof(Image))
                        col = new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom };
                    else col = new DataGridViewTextBoxColumn();
                    col.Name = c.Name ?? c.FieldName;
                    col.HeaderText = c.OptionsColumn.ShowCaption ? c.GetCaption() : "";
                    col.Tag = c;
                    if (pd != null) col.DataPropertyName = pd.Name;
                    col.ReadOnly = pd == null || pd.IsReadOnly || !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly;
                    col.Width = Math.Max(20, c.Width);
                    col.ToolTipText = c.ToolTip;
                    // Every column sorts on a header click through the DataGridView whatever
                    // AllowSort or OptionsCustomization.AllowSort say, and StartSorting is never
                    // raised, unlike DevExpress, which honours those options and raises
                    // StartSorting before it sorts.
                    col.SortMode = DataGridViewColumnSortMode.Automatic;
                    if (col is DataGridViewComboBoxColumn) col.SortMode = DataGridViewColumnSortMode.Automatic;
                    Dgv.Columns.Add(col);
                }
                ApplyOptions();
                int ci = FirstVisibleColumnIndex();
                if (keep >= 0 && keep < Dgv.Rows.Count && ci >= 0) try { Dgv.CurrentCell = Dgv.Rows[keep].Cells[ci]; } catch (InvalidOperationException) { }
            }
            finally { building = false; }
        }

        sealed class LookupCell
        {
            public LookupCell(object v, string t) { Value = v; Text = t; }
            public object Value { get; }
            public string Text { get; }
        }

        void ApplyOptions()
        {
            if (Dgv == null) return;
            Dgv.ReadOnly = !OptionsBehavior.Editable;
            Dgv.ColumnHeadersVisible = OptionsView.ShowColumnHeaders;
            Dgv.RowHeadersVisible = OptionsView.ShowIndicator;
            Dgv.MultiSelect = OptionsSelection.MultiSelect;
            Dgv.AutoSizeColumnsMode = OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            Dgv.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            Dgv.RowTemplate.Height = RowHeight > 2 ? RowHeight : Dgv.RowTemplate.Height;
        }
        int rowHeight = -1;
        public int RowHeight { get => rowHeight; set { rowHeight = value; ApplyOptions(); } }

        internal GridColumn ColumnOf(int dgvColumnIndex) => dgvColumnIndex >= 0 && Dgv != null && dgvColumnIndex < Dgv.Columns.Count ? Dgv.Columns[dgvColumnIndex].Tag as GridColumn : null;
        int DgvColumnOf(GridColumn c) { if (Dgv == null || c == null) return -1; foreach (DataGridViewColumn col in Dgv.Columns) if (col.Tag == c) return col.Index; return -1; }

        public int RowCount => Dgv?.Rows.Count ?? list?.Count ?? 0;
        public bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < RowCount;
        public int GetRowHandle(int dataSourceIndex)
        {
            if (Dgv == null || list == null || dataSourceIndex < 0 || dataSourceIndex >= list.Count) return GridControl.InvalidRowHandle;
            var item = list[dataSourceIndex];
            for (int i = 0; i < Dgv.Rows.Count; i++) if (Equals(Dgv.Rows[i].DataBoundItem, item)) return i;
            return GridControl.InvalidRowHandle;
        }
        public int GetDataSourceRowIndex(int rowHandle) { var r = GetRow(rowHandle); return r == null || list == null ? -1 : list.IndexOf(r); }

        public object GetRow(int rowHandle)
        {
            if (rowHandle == GridControl.NewItemRowHandle) return newRow;
            if (Dgv != null && rowHandle >= 0 && rowHandle < Dgv.Rows.Count) return Dgv.Rows[rowHandle].DataBoundItem;
            if (Dgv == null && list != null && rowHandle >= 0 && rowHandle < list.Count) return list[rowHandle];
            return null;
        }
        public object GetFocusedRow() => GetRow(FocusedRowHandle);

        public int FocusedRowHandle
        {
            get => Dgv?.CurrentCell != null ? Dgv.CurrentCell.RowIndex : (RowCount > 0 && Dgv == null ? 0 : GridControl.InvalidRowHandle);
            set
            {
                if (Dgv == null || value < 0 || value >= Dgv.Rows.Count) return;
                if (GridControl != null) GridControl.Initialized = true;
                int ci = Dgv.CurrentCell?.ColumnIndex ?? FirstVisibleColumnIndex();
                if (ci < 0) return;
                try { Dgv.CurrentCell = Dgv.Rows[value].Cells[ci]; Dgv.ClearSelection(); Dgv.Rows[value].Selected = true; } catch (InvalidOperationException) { }
                CheckFocusChanged();
            }
        }
        int FirstVisibleColumnIndex() { foreach (DataGridViewColumn c in Dgv.Columns) if (c.Visible) return c.Index; return -1; }

        public GridColumn FocusedColumn
        {
            get => Dgv?.CurrentCell == null ? null : ColumnOf(Dgv.CurrentCell.ColumnIndex);
            set { int ci = DgvColumnOf(value); if (ci >= 0 && Dgv.CurrentCell != null) Dgv.CurrentCell = Dgv.Rows[Dgv.CurrentCell.RowIndex].Cells[ci]; }
        }

        internal override void CheckFocusChanged()
        {
            if (building || GridControl?.Initialized == false) return;
            int now = FocusedRowHandle;
            if (now == lastFocused) return;
            int prev = lastFocused; lastFocused = now;
            OnFocusedRowChanged(new FocusedRowChangedEventArgs(prev, now));
        }
        protected virtual void OnFocusedRowChanged(FocusedRowChangedEventArgs e) { FocusedRowChanged?.Invoke(this, e); FocusedRowObjectChanged?.Invoke(this, e); }

        public object GetRowCellValue(int rowHandle, GridColumn column) => column == null ? null : GetRowCellValue(rowHandle, column.FieldName);
        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var row = GetRow(rowHandle);
            if (row == null) return null;
            var c = Columns[fieldName];
            if (c != null && c.UnboundType != Data.UnboundColumnType.Bound)
            {
                var e = new CustomColumnDataEventArgs(c, GetDataSourceRowIndex(rowHandle), row, null, true);
                CustomUnboundColumnData?.Invoke(this, e);
                return e.Value;
            }
            return ListHelper.GetValue(row, fieldName);
        }
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            if (column == null) return;
            if (ListHelper.SetValue(GetRow(rowHandle), column.FieldName, value)) { RefreshRow(rowHandle); OnCellValueChanged(rowHandle, column); }
        }

        void OnCellValueChanged(int rowHandle, GridColumn c)
        {
            if (c == null) return;
            var value = GetRowCellValue(rowHandle, c);
            if (c.ColumnEdit != null)
            {
                using (var ed = c.ColumnEdit.CreateEditor()) ed.EditValue = value;
            }
            var e = new CellValueChangedEventArgs(rowHandle, c, value);
            // CellValueChanging is raised here only after the value is stored, just before
            // CellValueChanged and with the same arguments, unlike DevExpress, which raises it
            // while the user is still editing, before the value is posted.
            CellValueChanging?.Invoke(this, e);
            CellValueChanged?.Invoke(this, e);
        }

        internal string DisplayText(GridColumn c, object value)
        {
            if (c == null) return ListHelper.Text(value);
            if (c.DisplayFormat.FormatType != FormatType.None && !string.IsNullOrEmpty(c.DisplayFormat.FormatString)) return c.DisplayFormat.GetDisplayText(value);
            if (c.ColumnEdit != null) return c.ColumnEdit.GetDisplayText(value);
            return ListHelper.Text(value);
        }

        void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0) return;
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            var col = Dgv.Columns[e.ColumnIndex];
            if (string.IsNullOrEmpty(col.DataPropertyName)) e.Value = GetRowCellValue(e.RowIndex, c);
            if (col is DataGridViewTextBoxColumn)
            {
                e.Value = DisplayText(c, e.Value);
                e.FormattingApplied = true;
            }
            else if (col is DataGridViewImageColumn && !(e.Value is Image)) { e.Value = RepositoryItemImageEdit.ToImage(e.Value); e.FormattingApplied = true; }
            // A value the lookup does not list (a new row's blank enum) shows empty, as the real lookup does.
            else if (col is DataGridViewComboBoxColumn cb && !cb.Items.Cast<LookupCell>().Any(i => Equals(i.Value, e.Value))) { e.Value = ""; e.FormattingApplied = true; }
            var app = new AppearanceObject();
            RowStyle?.Invoke(this, new RowStyleEventArgs(e.RowIndex, app));
            // CellValue is never set on these arguments here, so handlers read null, unlike
            // DevExpress, which passes the value of the cell being styled.
            RowCellStyle?.Invoke(this, new RowCellStyleEventArgs(e.RowIndex, c, app));
            if (!app.BackColor.IsEmpty) e.CellStyle.BackColor = app.BackColor;
            if (!app.ForeColor.IsEmpty) e.CellStyle.ForeColor = app.ForeColor;
            if (app.Font != null) e.CellStyle.Font = app.Font;
            if (c.AppearanceCell.Font != null && c.AppearanceCell.Options.UseFont) e.CellStyle.Font = c.AppearanceCell.Font;
            if (c.AppearanceCell.TextOptions.HAlignment == HorzAlignment.Far) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            else if (c.AppearanceCell.TextOptions.HAlignment == HorzAlignment.Center) e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
        }

        void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            var app = new AppearanceObject { BackColor = e.CellStyle.BackColor, ForeColor = e.CellStyle.ForeColor, Font = e.CellStyle.Font };
            var cache = new GraphicsCache(e.Graphics);
            if (e.RowIndex < 0)
            {
                if (CustomDrawColumnHeader == null) return;
                var h = new ColumnHeaderCustomDrawEventArgs(cache, e.CellBounds, app, c);
                CustomDrawColumnHeader(this, h);
                e.Handled = h.Handled;
                return;
            }
            if (CustomDrawCell == null) return;
            var a = new RowCellCustomDrawEventArgs(cache, e.CellBounds, app, e.RowIndex, c, GetRowCellValue(e.RowIndex, c), Convert.ToString(e.FormattedValue));
            CustomDrawCell(this, a);
            if (a.Handled) { e.Handled = true; return; }
            if (app.BackColor != e.CellStyle.BackColor || app.ForeColor != e.CellStyle.ForeColor || app.Font != e.CellStyle.Font || a.DisplayText != Convert.ToString(e.FormattedValue))
            {
                e.PaintBackground(e.CellBounds, false);
                using (var b = new SolidBrush(app.BackColor)) e.Graphics.FillRectangle(b, Rectangle.Inflate(e.CellBounds, -1, -1));
                TextRenderer.DrawText(e.Graphics, a.DisplayText, app.Font ?? Dgv.Font, e.CellBounds, app.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
                e.Handled = true;
            }
        }

        protected virtual void ShowPopupMenu(Point p) { }
        protected virtual void RaiseShowingEditor(CancelEventArgs e) => ShowingEditor?.Invoke(this, e);
        protected virtual void RaiseSelectionChanged() => SelectionChanged?.Invoke(this, new Data.SelectionChangedEventArgs(CollectionChangeAction.Refresh, FocusedRowHandle));
        protected virtual void RaiseRowClick(int rowHandle, GridColumn c) { }
        protected virtual void RaiseColumnPositionChanged(GridColumn c) => ColumnPositionChanged?.Invoke(c, EventArgs.Empty);

        public override void RefreshData()
        {
            if (Dgv == null) return;
            int h = FocusedRowHandle;
            list = ListHelper.GetList(GridControl?.DataSource, GridControl?.DataMember);
            if (GridControl?.DataSource is BindingSource bs) bs.ResetBindings(false);
            else { building = true; try { Dgv.DataSource = null; Dgv.DataSource = GridControl?.DataSource is IListSource ? GridControl.DataSource : list; } finally { building = false; } }
            Dgv.Refresh();
            if (h >= 0 && h < Dgv.Rows.Count) FocusedRowHandle = h;
            CheckFocusChanged();
        }
        public void RefreshRow(int rowHandle) { if (Dgv != null && rowHandle >= 0 && rowHandle < Dgv.Rows.Count) Dgv.InvalidateRow(rowHandle); }
        public void RefreshRowCell(int rowHandle, GridColumn column) => RefreshRow(rowHandle);
        public void SelectRow(int rowHandle) { if (IsValidRowHandle(rowHandle)) Dgv.Rows[rowHandle].Selected = true; }
        public void UnselectRow(int rowHandle) { if (IsValidRowHandle(rowHandle)) Dgv.Rows[rowHandle].Selected = false; }
        public void SelectAll() => Dgv?.SelectAll();
        public void ClearSelection() => Dgv?.ClearSelection();
        public bool IsRowSelected(int rowHandle) => IsValidRowHandle(rowHandle) && Dgv.Rows[rowHandle].Selected;
        public int SelectedRowsCount => Dgv?.SelectedRows.Count ?? 0;
        public int[] GetSelectedRows()
        {
            if (Dgv == null) return new int[0];
            var r = Dgv.SelectedRows.Cast<DataGridViewRow>().Select(x => x.Index).OrderBy(x => x).ToArray();
            return r.Length == 0 && FocusedRowHandle >= 0 ? new[] { FocusedRowHandle } : r;
        }
        public void DeleteRow(int rowHandle)
        {
            var row = GetRow(rowHandle);
            if (row == null) return;
            if (GridControl?.DataSource is BindingSource bs) bs.Remove(row);
            else if (row is System.Data.DataRowView drv) drv.Delete();
            else if (list != null && !list.IsReadOnly && !list.IsFixedSize) list.Remove(row);
            RefreshData();
        }
        /// <summary>The row AddNewRow added last: the real grid gives it for NewItemRowHandle.</summary>
        object newRow;
        /// <summary>Adds a row through the data source's AddNew and raises InitNewRow.</summary>
        public void AddNewRow()
        {
            object added = null;
            if (GridControl?.DataSource is BindingSource bs) added = bs.AddNew();
            else if (list is IBindingList bl && bl.AllowNew) added = bl.AddNew();
            else if (list is System.Data.DataView dv) added = dv.AddNew();
            RefreshData();
            int h = RowCount - 1;
            if (added != null) for (int i = 0; i < RowCount; i++) if (Equals(GetRow(i), added)) h = i;
            FocusedRowHandle = h;
            newRow = added;
            // The handle given here is the new row's visible index, unlike DevExpress, where the
            // added row is the new item row and InitNewRow reports GridControl.NewItemRowHandle.
            InitNewRow?.Invoke(this, new InitNewRowEventArgs(h));
        }
        /// <summary>
        /// This always returns true after ending any open cell edit, unlike DevExpress, which
        /// returns false when the editor's value fails validation and is not posted.
        /// </summary>
        public bool PostEditor() { Dgv?.EndEdit(); return true; }

        internal string ToText(string sep)
        {
            var cols = VisibleColumns;
            var lines = new List<string> { string.Join(sep, cols.Select(c => c.GetCaption())) };
            for (int i = 0; i < RowCount; i++) lines.Add(string.Join(sep, cols.Select(c => DisplayText(c, GetRowCellValue(i, c)))));
            return string.Join(Environment.NewLine, lines);
        }

        /// <summary>
        /// The XML holds only each column's field, name, visible index and width under a Layout
        /// root, unlike DevExpress layout files, which also keep sorting, filtering and other view
        /// settings in their own format.
        /// </summary>
        public override void SaveLayoutToXml(string path) => new XDocument(LayoutXml()).Save(path);
        public override void SaveLayoutToXml(Stream stream) => new XDocument(LayoutXml()).Save(stream);
        XElement LayoutXml() => new XElement("Layout", Columns.Select(c => new XElement("Column", new XAttribute("Field", c.FieldName ?? ""), new XAttribute("Name", c.Name ?? ""), new XAttribute("VisibleIndex", c.VisibleIndex), new XAttribute("Width", c.Width))));
        public override void RestoreLayoutFromXml(string path) { if (File.Exists(path)) using (var s = File.OpenRead(path)) RestoreLayoutFromXml(s); }
        public override void RestoreLayoutFromXml(Stream stream)
        {
            XDocument d;
            try { d = XDocument.Load(stream); } catch (System.Xml.XmlException) { return; }
            building = true;
            try
            {
                foreach (var x in d.Root.Elements("Column"))
                {
                    var c = Columns.FirstOrDefault(k => k.Name == (string)x.Attribute("Name") && k.FieldName == (string)x.Attribute("Field"));
                    if (c == null) continue;
                    c.VisibleIndex = (int)x.Attribute("VisibleIndex"); c.Width = (int)x.Attribute("Width");
                }
            }
            finally { building = false; }
            RebuildColumns();
        }

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event FocusedRowObjectChangedEventHandler FocusedRowObjectChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event ColumnHeaderCustomDrawEventHandler CustomDrawColumnHeader;
        public event RowCellStyleEventHandler RowCellStyle;
        public event RowStyleEventHandler RowStyle;
        public event CancelEventHandler ShowingEditor;
        public event Data.SelectionChangedEventHandler SelectionChanged;
        public event EventHandler ColumnPositionChanged;
        public event InitNewRowEventHandler InitNewRow;
        /// <summary>
        /// Unbound column values are only read through this event here and never written back
        /// through it, unlike DevExpress, which also raises it to set a value after an unbound cell
        /// is edited.
        /// </summary>
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event EventHandler StartSorting;
    }
    public delegate void FocusedRowObjectChangedEventHandler(object sender, FocusedRowChangedEventArgs e);
    public class BaseEditHolder { }
    public class ViewFilter : List<ViewColumnFilterInfo> { }
    public class ViewColumnFilterInfo
    {
        public ViewColumnFilterInfo(GridColumn column, ColumnFilterInfo filter) { Column = column; Filter = filter; }
        public GridColumn Column { get; }
        public ColumnFilterInfo Filter { get; }
    }

    public class ColumnViewDataController
    {
        readonly ColumnView view;
        internal ColumnViewDataController(ColumnView view) { this.view = view; }
        public object GetRow(int rowHandle) => view.GetRow(rowHandle);
    }
}

namespace DevExpress.Data
{
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum NewItemRowPosition { None, Top, Bottom }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum DetailExpandButtonMode { Default, AlwaysEnabled, CheckAllDetails, CheckDefaultDetail }
    public enum GridMenuType { User, Summary, Column, Group, Row }

    public class RowCellStyleEventArgs : EventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, AppearanceObject appearance) { RowHandle = rowHandle; Column = column; Appearance = appearance; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; set; }
    }
    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);

    public class RowStyleEventArgs : EventArgs
    {
        public RowStyleEventArgs(int rowHandle, AppearanceObject appearance) { RowHandle = rowHandle; Appearance = appearance; }
        public int RowHandle { get; }
        public AppearanceObject Appearance { get; }
    }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);

    public class ColumnHeaderCustomDrawEventArgs : CustomDrawEventArgs
    {
        public ColumnHeaderCustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, GridColumn column) : base(cache, bounds, appearance) { Column = column; }
        public GridColumn Column { get; }
        public ObjectInfoArgs Info => new ObjectInfoArgs { Bounds = Bounds, Cache = Cache };
        public ObjectPainter Painter => new ObjectPainter();
    }
    /// <summary>
    /// DrawObject draws nothing here, so a CustomDrawColumnHeader handler that calls
    /// Painter.DrawObject(Info) and sets Handled leaves the header blank, unlike DevExpress, which
    /// paints the default header there.
    /// </summary>
    public class ObjectPainter { public void DrawObject(ObjectInfoArgs info) { } }
    public delegate void ColumnHeaderCustomDrawEventHandler(object sender, ColumnHeaderCustomDrawEventArgs e);

    public class InitNewRowEventArgs : EventArgs
    {
        public InitNewRowEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
    }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);

    public class RowClickEventArgs : MouseEventArgs
    {
        public RowClickEventArgs(MouseEventArgs e, int rowHandle) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public bool Handled { get; set; }
        public Point Location => new Point(X, Y);
    }
    public delegate void RowClickEventHandler(object sender, RowClickEventArgs e);

    public class CustomRowCellEditEventArgs : EventArgs
    {
        public CustomRowCellEditEventArgs(int rowHandle, GridColumn column, RepositoryItem item) { RowHandle = rowHandle; Column = column; RepositoryItem = item; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public RepositoryItem RepositoryItem { get; set; }
    }
    public delegate void CustomRowCellEditEventHandler(object sender, CustomRowCellEditEventArgs e);

    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(GridMenuType menuType, Menu.GridViewMenu menu, GridHitInfo hitInfo) { MenuType = menuType; Menu = menu; HitInfo = hitInfo; }
        public GridMenuType MenuType { get; }
        public Menu.GridViewMenu Menu { get; set; }
        public GridHitInfo HitInfo { get; }
        public bool Allow { get; set; } = true;
        public Point Point => HitInfo?.HitPoint ?? Point.Empty;
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public class GridViewAppearances : ViewAppearances { }

    /// <summary>The table view.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(GridControl grid) { grid.MainView = this; }
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        /// <summary>
        /// GroupCount is fixed at 0 and rows are never grouped, unlike DevExpress, where it gives
        /// the number of columns the view is grouped by.
        /// </summary>
        public int GroupCount => 0;

        /// <summary>Where a point in the grid falls.</summary>
        public GridHitInfo CalcHitInfo(Point p)
        {
            var h = new GridHitInfo { HitPoint = p, RowHandle = GridControl.InvalidRowHandle };
            if (Dgv == null) return h;
            var t = Dgv.HitTest(p.X, p.Y);
            if (t.RowIndex >= 0) { h.RowHandle = t.RowIndex; h.InRow = true; }
            h.Column = ColumnOf(t.ColumnIndex);
            h.InColumn = t.Type == DataGridViewHitTestType.ColumnHeader;
            h.InRowCell = t.Type == DataGridViewHitTestType.Cell;
            return h;
        }
        public GridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new Point(x, y));

        protected override void ShowPopupMenu(Point p)
        {
            var hit = CalcHitInfo(p);
            var menu = new Menu.GridViewMenu(this);
            var e = new PopupMenuShowingEventArgs(hit.InColumn ? GridMenuType.Column : GridMenuType.Row, menu, hit);
            PopupMenuShowing?.Invoke(this, e);
            if (e.Allow && e.Menu != null && e.Menu.Items.Count > 0) e.Menu.ToContextMenu().Show(Dgv, p);
        }
        protected override void RaiseRowClick(int rowHandle, GridColumn c)
        {
            // RowClick gets one click at point (0, 0) here, unlike DevExpress, which passes the
            // real mouse position and click count.
            var m = new RowClickEventArgs(new MouseEventArgs(Control.MouseButtons == MouseButtons.None ? MouseButtons.Left : Control.MouseButtons, 1, 0, 0, 0), rowHandle);
            RowClick?.Invoke(this, m);
            RowCellClick?.Invoke(this, new RowCellClickEventArgs(rowHandle, c));
        }
        protected override void RaiseShowingEditor(CancelEventArgs e)
        {
            base.RaiseShowingEditor(e);
            // This is raised only as an editor is about to open, and a RepositoryItem the handler
            // assigns is ignored, unlike DevExpress, which raises it for cells as they are shown
            // and uses the assigned editor for that cell.
            if (CustomRowCellEdit != null && FocusedColumn != null)
                CustomRowCellEdit(this, new CustomRowCellEditEventArgs(FocusedRowHandle, FocusedColumn, FocusedColumn.ColumnEdit));
        }
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event RowClickEventHandler RowClick;
        public event RowCellClickEventHandler RowCellClick;
        public event CustomRowCellEditEventHandler CustomRowCellEdit;
        /// <summary>
        /// CustomSummaryCalculate is never raised here, unlike DevExpress, which raises it to
        /// compute custom footer and group summaries.
        /// </summary>
        public event Data.CustomSummaryEventHandler CustomSummaryCalculate;
    }

    public class RowCellClickEventArgs : EventArgs
    {
        public RowCellClickEventArgs(int rowHandle, GridColumn column) { RowHandle = rowHandle; Column = column; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
    }
    public delegate void RowCellClickEventHandler(object sender, RowCellClickEventArgs e);
}

namespace DevExpress.Data
{
    public delegate void CustomSummaryEventHandler(object sender, CustomSummaryEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public class GridHitInfo
    {
        public Point HitPoint { get; set; }
        public int RowHandle { get; set; }
        public GridColumn Column { get; set; }
        public bool InRow { get; set; }
        public bool InRowCell { get; set; }
        public bool InDataRow => InRow;
        public bool InColumn { get; set; }
        public bool IsValid => true;
    }
}

namespace DevExpress.XtraGrid.Menu
{
    /// <summary>The grid's context menu; its items show in a ContextMenuStrip.</summary>
    public class GridViewMenu : Utils.Menu.DXPopupMenu
    {
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; }
    }
}

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>Card layout view; shown as a table like GridView.</summary>
    public class LayoutView : ColumnView
    {
        public LayoutView() { }
        public LayoutView(GridControl grid) { grid.MainView = this; }
    }
}
