// Stand-in for DevExpress (not available here): XtraGrid (GridControl, GridView, LayoutView, columns, hit info), mapped onto a WinForms DataGridView.
// The grid shows its DataSource; the view's columns pick, order and caption the shown fields; the focused row and hit
// tests come from the DataGridView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid
{
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }

    public class ViewRepositoryCollection : CollectionBase
    {
        public BaseView this[int index] { get { return (BaseView)List[index]; } }
        public int Add(BaseView view) { return List.Add(view); }
        public void AddRange(BaseView[] views) { foreach (var v in views) List.Add(v); }
    }

    public class NavigatorButton { public NavigatorButton() { Visible = true; Enabled = true; } public bool Visible { get; set; } public bool Enabled { get; set; } public string Hint { get; set; } }

    public class NavigatorButtons
    {
        public NavigatorButtons()
        {
            First = new NavigatorButton(); PrevPage = new NavigatorButton(); Prev = new NavigatorButton(); Next = new NavigatorButton();
            NextPage = new NavigatorButton(); Last = new NavigatorButton(); Append = new NavigatorButton(); Remove = new NavigatorButton();
            Edit = new NavigatorButton(); EndEdit = new NavigatorButton(); CancelEdit = new NavigatorButton();
        }
        public NavigatorButton First { get; private set; }
        public NavigatorButton PrevPage { get; private set; }
        public NavigatorButton Prev { get; private set; }
        public NavigatorButton Next { get; private set; }
        public NavigatorButton NextPage { get; private set; }
        public NavigatorButton Last { get; private set; }
        public NavigatorButton Append { get; private set; }
        public NavigatorButton Remove { get; private set; }
        public NavigatorButton Edit { get; private set; }
        public NavigatorButton EndEdit { get; private set; }
        public NavigatorButton CancelEdit { get; private set; }
    }

    public class ControlNavigatorSettings
    {
        public ControlNavigatorSettings() { Buttons = new NavigatorButtons(); }
        public NavigatorButtons Buttons { get; private set; }
        public string TextStringFormat { get; set; }
    }

    /// <summary>The grid control: a DataGridView showing DataSource through its MainView's columns.</summary>
    public class GridControl : DataGridView, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        private BaseView _mainView;
        private int _updateCount;

        public GridControl()
        {
            ViewCollection = new ViewRepositoryCollection();
            RepositoryItems = new RepositoryItemCollection();
            EmbeddedNavigator = new ControlNavigatorSettings();
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = false;
            BackgroundColor = SystemColors.Window;
            BorderStyle = System.Windows.Forms.BorderStyle.None;
            RowHeadersWidth = 24;
            VerticalScrollBar.VisibleChanged += (s, e) => FitColumns();
        }

        public BaseView MainView
        {
            get { return _mainView; }
            set { _mainView = value; if (value != null) { value.GridControl = this; ApplyView(); } }
        }

        public BaseView DefaultView { get { return _mainView; } }
        public BaseView FocusedView { get { return _mainView; } }
        public ViewRepositoryCollection ViewCollection { get; private set; }
        public RepositoryItemCollection RepositoryItems { get; private set; }
        public ControlNavigatorSettings EmbeddedNavigator { get; private set; }
        public bool UseEmbeddedNavigator { get; set; }
        public object MenuManager { get; set; }
        private ToolTipController _toolTipController;
        public ToolTipController ToolTipController
        {
            get { return _toolTipController; }
            set
            {
                if (_toolTipController != null) _toolTipController.RemoveClientControl(this);
                _toolTipController = value;
                if (value != null) value.AddClientControl(this);
            }
        }

        /// <summary>
        /// The focused row stays in view when the grid grows. Mono's grid focused on its last row while it had no room for one
        /// (a form's Load, before its layout) puts its first shown row past the end and shows no row at all, even once it is
        /// bigger; focusing the current cell again scrolls it back into view.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            if (CurrentCell != null && DisplayedRowCount(true) == 0) CurrentCell = CurrentCell;
            FitColumns();
        }

        /// <summary>
        /// A grid painted after it is bound shows its rows from the first, as many as fit: Mono scrolled a row focused in
        /// between (the Open dialog's Load focuses the last Recent card) to the bottom edge even where it was partly in view,
        /// hiding the first card. Focusing the current cell again brings it into view where it is not among them.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            if (_bound)
            {
                _bound = false;
                VerticalScrollBar.Value = 0;
                base.OnResize(EventArgs.Empty); // Mono takes the first shown row from the scroll bar's value there
                if (CurrentCell != null && CurrentCell.RowIndex >= DisplayedRowCount(true)) CurrentCell = CurrentCell;
            }
            base.OnPaint(e);
        }

        private bool _bound;

        /// <summary>
        /// A grid view's ColumnAutoWidth (DevExpress's default): the shown columns share the client width in proportion to the
        /// widths the view gave them (kept as FillWeight), none below its MinWidth; a fixed-width column keeps its width and
        /// one with a MaxWidth keeps at most that.
        /// </summary>
        private void FitColumns()
        {
            var gv = _mainView as GridView;
            if (gv == null || !gv.OptionsView.ColumnAutoWidth) return;
            int room = ClientSize.Width - (RowHeadersVisible ? RowHeadersWidth : 0) - (VerticalScrollBar.Visible ? VerticalScrollBar.Width : 0), x = 0;
            float weight = 0, sum = 0;
            var fit = new List<DataGridViewColumn>();
            foreach (DataGridViewColumn dc in Columns)
            {
                var col = gv.ColumnOf(dc);
                if (!dc.Visible) continue;
                if (col != null && col.MaxWidth > 0) dc.Width = Math.Max(dc.MinimumWidth, Math.Min(dc.Width, col.MaxWidth));
                if (col != null && (col.OptionsColumn.FixedWidth || col.MaxWidth > 0)) room -= dc.Width;
                else { fit.Add(dc); weight += dc.FillWeight; }
            }
            foreach (var dc in fit)
            {
                sum += dc.FillWeight;
                int next = (int)Math.Round(room * sum / weight);
                dc.Width = Math.Max(dc.MinimumWidth, next - x);
                x = next;
            }
        }

        public BaseView GetViewAt(Point pt) { return ClientRectangle.Contains(pt) ? _mainView : null; }

        public void BeginInit() { _updateCount++; }
        public void EndInit() { if (_updateCount > 0) _updateCount--; ApplyView(); }
        public void BeginUpdate() { _updateCount++; }
        public void EndUpdate() { if (_updateCount > 0) _updateCount--; ApplyView(); }
        /// <summary>
        /// Shows the data source's current rows. A list that tells its changes (a DataTable's view, a BindingList) has
        /// already passed them to the rows, so the grid is only repainted: Mono's CurrencyManager.Refresh moves the current
        /// row before the DataGridView has its rows again (ArgumentOutOfRange on the first row of an empty table).
        /// </summary>
        public void RefreshDataSource()
        {
            var cm = CurrencyManagerOf();
            if (cm != null && cm.List is IBindingList) Invalidate();
            else if (cm != null) cm.Refresh();
            ApplyView();
        }

        internal CurrencyManager CurrencyManagerOf()
        {
            if (DataSource == null || BindingContext == null) return null;
            try { return (CurrencyManager)BindingContext[DataSource, DataMember]; } catch { return null; }
        }

        protected override void OnDataBindingComplete(DataGridViewBindingCompleteEventArgs e)
        {
            base.OnDataBindingComplete(e);
            _bound = true;
            _picturesFor = null; // Mono bound the grid again: it made its own columns again, after the pictures
            ApplyView();
        }

        /// <summary>Shows, orders and captions the DataGridView columns after the view's columns.</summary>
        internal void ApplyView()
        {
            var view = _mainView as ColumnView;
            if (view == null || _updateCount > 0 || _addingPictures) return;
            var gv = view as GridView;
            bool editable = view.OptionsBehavior.Editable;
            ReadOnly = !editable;
            if (gv != null)
            {
                RowHeadersVisible = gv.OptionsView.ShowIndicator;
                ColumnHeadersVisible = gv.OptionsView.ShowColumnHeaders;
                AllowUserToResizeColumns = gv.OptionsCustomization.AllowColumnResizing;
                AllowUserToOrderColumns = gv.OptionsCustomization.AllowColumnMoving;
                if (gv.RowHeight > 0) RowTemplate.Height = gv.RowHeight;
                CellBorderStyle = gv.OptionsView.ShowHorzLines || gv.OptionsView.ShowVertLines ? DataGridViewCellBorderStyle.Single : DataGridViewCellBorderStyle.None;
            }
            else
            {
                RowHeadersVisible = false;
                var lv = view as Views.Layout.LayoutView;
                if (lv != null && lv.CardMinSize.Height > 0) RowTemplate.Height = Math.Min(lv.CardMinSize.Height / 2, 200);
            }
            AllowUserToAddRows = editable && view.OptionsBehavior.AllowAddRows != DefaultBoolean.False && view.OptionsBehavior.AllowAddRows != DefaultBoolean.Default;
            AllowUserToDeleteRows = editable && view.OptionsBehavior.AllowDeleteRows == DefaultBoolean.True;
            // Mono's DataGridView makes no column for a byte[] field, which DevExpress's grid shows as a picture.
            var cm = CurrencyManagerOf();
            var table = cm == null ? null : cm.List is System.Data.DataView ? ((System.Data.DataView)cm.List).Table : null;
            _addingPictures = true; // Mono binds a grid again when it gets its first column, which would run ApplyView within this one
            // A grid bound again (to a new source, or by Mono when it gets its handle) lays out as on its first binding:
            // Mono kept the pictures added before ahead of the columns it made again, so they go and come back after them.
            if (_picturesFor != DataSource) { foreach (var dc in _pictures) Columns.Remove(dc); _pictures.Clear(); _picturesFor = DataSource; }
            foreach (GridColumn c in view.Columns)
                if (table != null && !string.IsNullOrEmpty(c.FieldName) && table.Columns.Contains(c.FieldName) && table.Columns[c.FieldName].DataType == typeof(byte[]) && !HasBoundColumn(c.FieldName))
                {
                    var pc = new DataGridViewImageColumn { DataPropertyName = c.FieldName, Name = c.FieldName };
                    _pictures.Add(pc);
                    Columns.Add(pc);
                }
            _addingPictures = false;
            if (Columns.Count == 0) return;
            bool haveColumns = view.Columns.Count > 0;
            int order = 0;
            var shown = new List<KeyValuePair<int, DataGridViewColumn>>();
            foreach (DataGridViewColumn dc in Columns)
            {
                var col = view.Columns.ColumnByFieldName(dc.DataPropertyName);
                if (col == null) { dc.Visible = !haveColumns; continue; }
                col.BoundColumn = dc;
                // DevExpress shows a grid view's column once its designer set it visible, beside its caption in a localizable
                // form's resources; the resources here hold captions alone, so one with neither caption nor VisibleIndex stays hidden.
                dc.Visible = col.Visible && (gv == null || col.VisibleIndexSet || !string.IsNullOrEmpty(col.Caption));
                dc.HeaderText = col.OptionsColumn.ShowCaption && !(col is Columns.LayoutViewColumn lvc && lvc.LayoutViewField?.TextVisible == false) ? (string.IsNullOrEmpty(col.Caption) ? col.FieldName : col.Caption) : "";
                dc.ReadOnly = !editable || !col.OptionsColumn.AllowEdit || col.OptionsColumn.ReadOnly;
                if (col.Width > 0) dc.FillWeight = dc.Width = col.Width;
                if (col.MinWidth > 0) dc.MinimumWidth = Math.Min(col.MinWidth, 65535);
                if (col.OptionsColumn.FixedWidth || !col.OptionsColumn.AllowSize) dc.Resizable = DataGridViewTriState.False;
                bool sortable = (gv == null || gv.OptionsCustomization.AllowSort) && col.OptionsColumn.AllowSort;
                dc.SortMode = sortable ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                if (col.AppearanceCell.Font != null && col.AppearanceCell.Options.UseFont) dc.DefaultCellStyle.Font = col.AppearanceCell.Font;
                if (col.AppearanceCell.Options.UseForeColor) dc.DefaultCellStyle.ForeColor = col.AppearanceCell.ForeColor;
                if (col.AppearanceCell.Options.UseBackColor) dc.DefaultCellStyle.BackColor = col.AppearanceCell.BackColor;
                if (!string.IsNullOrEmpty(col.DisplayFormat.FormatString)) dc.DefaultCellStyle.Format = col.DisplayFormat.FormatString;
                var img = dc as DataGridViewImageColumn;
                if (img != null) img.ImageLayout = DataGridViewImageCellLayout.Zoom;
                shown.Add(new KeyValuePair<int, DataGridViewColumn>(col.VisibleIndexSet ? col.VisibleIndex : 1000 + view.Columns.IndexOf(col), dc));
            }
            shown.Sort((a, b) => a.Key.CompareTo(b.Key));
            foreach (var kv in shown) kv.Value.DisplayIndex = Math.Min(order++, Columns.Count - 1);
            FitColumns();
        }

        /// <summary>A navigator's button acts on the main view: it moves the focused row, or removes it where the view lets rows be deleted.</summary>
        internal void DoNavigatorAction(DevExpress.XtraEditors.NavigatorButtonType type)
        {
            var view = _mainView as ColumnView;
            if (view == null) return;
            switch (type)
            {
                case DevExpress.XtraEditors.NavigatorButtonType.First: view.MoveFirst(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Prev: view.MovePrev(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Next: view.MoveNext(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Last: view.MoveLast(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Remove: if (view.OptionsBehavior.AllowDeleteRows == DefaultBoolean.True) view.DeleteRow(view.FocusedRowHandle); break;
            }
        }

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            base.OnCellFormatting(e);
            // An empty picture cell stays blank (Mono's image cell throws on DBNull and draws a cross for null).
            if (e.ColumnIndex >= 0 && Columns[e.ColumnIndex] is DataGridViewImageColumn && (e.Value == null || e.Value is DBNull)) { e.Value = _noPicture; e.FormattingApplied = true; }
        }

        private static readonly Bitmap _noPicture = new Bitmap(1, 1);
        private bool _addingPictures;
        private readonly List<DataGridViewColumn> _pictures = new List<DataGridViewColumn>();
        private object _picturesFor;

        private bool HasBoundColumn(string field)
        {
            foreach (DataGridViewColumn dc in Columns) if (dc.DataPropertyName == field) return true;
            return false;
        }

        protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e)
        {
            // A cell value that cannot be shown (e.g. bytes that are no picture) stays blank.
            base.OnDataError(false, e);
        }

        protected override void OnCellContentClick(DataGridViewCellEventArgs e) { base.OnCellContentClick(e); CommitTick(); }
        protected override void OnKeyUp(KeyEventArgs e) { base.OnKeyUp(e); if (e.KeyCode == Keys.Space) CommitTick(); }

        /// <summary>
        /// A tick commits at once, as the grid's check editor does, once the column editor's EditValueChanging lets it; a
        /// cancelled tick keeps the old value. (Mono's check box cell toggles in edit mode and tells no dirty state.)
        /// </summary>
        private void CommitTick()
        {
            var cell = CurrentCell as DataGridViewCheckBoxCell;
            if (cell == null || !cell.IsInEditMode || !cell.EditingCellValueChanged) return;
            var view = _mainView as ColumnView;
            var col = view == null ? null : view.ColumnOf(cell.OwningColumn);
            if (col == null || col.ColumnEdit == null || col.ColumnEdit.RaiseEditValueChanging(this, new ChangingEventArgs(cell.Value, cell.EditedFormattedValue))) EndEdit();
            else CancelEdit();
            cell.EditingCellValueChanged = false;
            InvalidateCell(cell);
        }

        protected override void OnCellValueChanged(DataGridViewCellEventArgs e)
        {
            base.OnCellValueChanged(e);
            var view = _mainView as ColumnView;
            if (view == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var col = view.ColumnOf(Columns[e.ColumnIndex]);
            view.RaiseCellValueChanged(new CellValueChangedEventArgs(e.RowIndex, col, Rows[e.RowIndex].Cells[e.ColumnIndex].Value));
        }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            base.OnCurrentCellChanged(e);
            var view = _mainView as ColumnView;
            if (view != null) view.OnFocusChanged();
        }

        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); if (_mainView != null) _mainView.RaiseMouseDown(e); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); if (_mainView != null) _mainView.RaiseMouseUp(e); }
        protected override void OnClick(EventArgs e) { base.OnClick(e); if (_mainView != null) _mainView.RaiseClick(e); }
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); if (_mainView != null) _mainView.RaiseDoubleClick(e); }
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            var view = _mainView as ColumnView;
            if (!e.Handled && view != null && e.KeyCode == Keys.Delete && AllowUserToDeleteRows == false && view.OptionsBehavior.AllowDeleteRows == DefaultBoolean.True)
                view.DeleteRow(view.FocusedRowHandle);
        }

        protected override void OnUserDeletingRow(DataGridViewRowCancelEventArgs e)
        {
            base.OnUserDeletingRow(e);
            var view = _mainView as ColumnView;
            if (view != null && !e.Cancel)
            {
                var args = new DevExpress.Data.RowDeletingEventArgs(e.Row.Index, e.Row.DataBoundItem);
                view.RaiseRowDeleting(args);
                e.Cancel = args.Cancel;
            }
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public OptionsColumn() { AllowEdit = true; AllowFocus = true; AllowMove = true; AllowSize = true; AllowSort = true; ShowCaption = true; ShowInCustomizationForm = true; TabStop = true; AllowShowHide = true; AllowIncrementalSearch = true; }
        public bool AllowEdit { get; set; }
        public DefaultBoolean AllowMerge { get; set; }
        public bool FixedWidth { get; set; }
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowGroup { get; set; }
        public bool AllowFocus { get; set; }
        public bool AllowMove { get; set; }
        public bool AllowIncrementalSearch { get; set; }
        public bool AllowShowHide { get; set; }
        public bool AllowSize { get; set; }
        public bool AllowSort { get; set; }
        public bool ShowCaption { get; set; }
        public bool ShowInCustomizationForm { get; set; }
        public bool TabStop { get; set; }
    }

    public class OptionsColumnFilter
    {
        public DefaultBoolean ImmediateUpdatePopupDateFilterOnCheck { get; set; }
        public bool AllowFilter { get; set; }
    }

    /// <summary>A grid column: the field it shows, its caption, visibility and options.</summary>
    public class GridColumn
    {
        private bool _visible = true;
        private int _visibleIndex = -1;

        public GridColumn()
        {
            OptionsColumn = new OptionsColumn();
            OptionsFilter = new OptionsColumnFilter();
            AppearanceHeader = new AppearanceObject();
            AppearanceCell = new AppearanceObject();
            DisplayFormat = new FormatInfo();
        }

        public string Name { get; set; }
        public string FieldName { get; set; }
        public string Caption { get; set; }
        public string FieldNameSortGroup { get; set; }
        public int Width { get; set; }
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public object Tag { get; set; }
        public RepositoryItem ColumnEdit { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public DevExpress.Data.UnboundColumnType UnboundType { get; set; }
        public OptionsColumn OptionsColumn { get; private set; }
        public OptionsColumnFilter OptionsFilter { get; private set; }
        public AppearanceObject AppearanceHeader { get; private set; }
        public AppearanceObject AppearanceCell { get; private set; }
        public FormatInfo DisplayFormat { get; private set; }
        public ColumnView View { get; internal set; }
        internal DataGridViewColumn BoundColumn { get; set; }
        internal bool VisibleIndexSet { get; private set; }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; if (BoundColumn != null) BoundColumn.Visible = value; }
        }

        public int VisibleIndex
        {
            get { return _visible ? _visibleIndex : -1; }
            set { _visibleIndex = value; VisibleIndexSet = true; Visible = value >= 0; }
        }

        public int AbsoluteIndex { get { return View == null ? -1 : View.Columns.IndexOf(this); } }

        /// <summary>The type of the field's values in the data source.</summary>
        public Type ColumnType
        {
            get
            {
                if (BoundColumn != null && BoundColumn.ValueType != null) return BoundColumn.ValueType;
                var grid = View == null ? null : View.GridControl;
                var table = grid == null ? null : ColumnView.TableOf(grid.DataSource);
                if (table != null && FieldName != null && table.Columns.Contains(FieldName)) return table.Columns[FieldName].DataType;
                return typeof(object);
            }
        }

        public override string ToString() { return string.IsNullOrEmpty(Caption) ? (FieldName ?? "") : Caption; }
    }

    public class LayoutViewColumn : GridColumn
    {
        public Views.Layout.LayoutViewField LayoutViewField { get; set; }
    }

    public class GridColumnCollection : CollectionBase
    {
        private readonly ColumnView _view;
        public GridColumnCollection(ColumnView view) { _view = view; }

        public GridColumn this[int index] { get { return (GridColumn)List[index]; } }
        public GridColumn this[string fieldName] { get { return ColumnByFieldName(fieldName) ?? ColumnByName(fieldName); } }
        public GridColumn Add() { var c = new GridColumn(); List.Add(c); return c; }
        public GridColumn Add(GridColumn column) { List.Add(column); return column; }
        public GridColumn AddField(string fieldName) { var c = new GridColumn { FieldName = fieldName, Caption = fieldName }; List.Add(c); return c; }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) List.Add(c); }
        public int IndexOf(GridColumn column) { return List.IndexOf(column); }
        public void Remove(GridColumn column) { List.Remove(column); }

        public GridColumn ColumnByFieldName(string fieldName)
        {
            foreach (GridColumn c in List) if (string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)) return c;
            return null;
        }

        public GridColumn ColumnByName(string name)
        {
            foreach (GridColumn c in List) if (c.Name == name) return c;
            return null;
        }

        protected override void OnInsertComplete(int index, object value) { ((GridColumn)value).View = _view; }
    }

    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, DevExpress.Data.ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; private set; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; private set; }
    }

    public class GridColumnSortInfoCollection : CollectionBase
    {
        public GridColumnSortInfo this[int index] { get { return (GridColumnSortInfo)List[index]; } }
        public void AddRange(GridColumnSortInfo[] infos) { foreach (var i in infos) List.Add(i); }
        public int Add(GridColumnSortInfo info) { return List.Add(info); }
        public void ClearAndAddRange(GridColumnSortInfo[] infos, int groupCount) { List.Clear(); AddRange(infos); }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ScrollVisibility { Auto, Never, Always }
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; private set; }
        public GridColumn Column { get; private set; }
        public object Value { get; private set; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; private set; }
        public int FocusedRowHandle { get; private set; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class ColumnViewOptionsBehavior
    {
        public ColumnViewOptionsBehavior() { Editable = true; AllowAddRows = AllowDeleteRows = DefaultBoolean.Default; }
        public bool Editable { get; set; }
        public EditorShowMode EditorShowMode { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public ScrollVisibility ScrollVisibility { get; set; }
        public bool ReadOnly { get { return !Editable; } set { Editable = !value; } }
    }

    public class ColumnViewOptionsFilter
    {
        public bool AllowFilterEditor { get; set; }
        public bool AllowColumnMRUFilterList { get; set; }
        public bool AllowMRUFilterList { get; set; }
    }

    /// <summary>A view of a grid control; its mouse events come from the grid.</summary>
    public abstract class BaseView : Component, ISupportInitialize
    {
        private GridControl _grid;
        public string Name { get; set; }
        public GridControl GridControl
        {
            get { return _grid; }
            set { _grid = value; if (value != null && value.MainView == null) value.MainView = this; }
        }
        public object Tag { get; set; }
        public BorderStyles BorderStyle { get; set; }

        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event EventHandler Click;
        public event EventHandler DoubleClick;

        internal void RaiseMouseDown(MouseEventArgs e) { if (MouseDown != null) MouseDown(this, e); }
        internal void RaiseMouseUp(MouseEventArgs e) { if (MouseUp != null) MouseUp(this, e); }
        internal void RaiseClick(EventArgs e) { if (Click != null) Click(this, MouseArgs(e)); }
        internal void RaiseDoubleClick(EventArgs e) { if (DoubleClick != null) DoubleClick(this, MouseArgs(e)); }

        /// <summary>Click arguments carry the mouse position in grid coordinates (handlers read X and Y).</summary>
        private EventArgs MouseArgs(EventArgs e)
        {
            if (e is DevExpress.Utils.DXMouseEventArgs) return e;
            var m = e as MouseEventArgs;
            if (m != null) return new DevExpress.Utils.DXMouseEventArgs(m.Button, m.Clicks, m.X, m.Y, m.Delta);
            if (_grid == null) return e;
            var p = _grid.PointToClient(Control.MousePosition);
            return new DevExpress.Utils.DXMouseEventArgs(Control.MouseButtons == MouseButtons.None ? MouseButtons.Left : Control.MouseButtons, 1, p.X, p.Y, 0);
        }

        public void BeginInit() { }
        public void EndInit() { if (_grid != null) _grid.ApplyView(); }
        public virtual void RefreshData() { if (_grid != null) _grid.RefreshDataSource(); }
        public virtual void LayoutChanged() { if (_grid != null) _grid.ApplyView(); }
        public void BeginUpdate() { if (_grid != null) _grid.BeginUpdate(); }
        public void EndUpdate() { if (_grid != null) _grid.EndUpdate(); }
        /// <summary>Commits the cell being edited.</summary>
        public void CloseEditor() { if (_grid != null) _grid.EndEdit(); }
    }

    /// <summary>A view with columns over the grid's rows; a row handle is the displayed row's index.</summary>
    public abstract class ColumnView : BaseView
    {
        protected ColumnView()
        {
            Columns = new GridColumnCollection(this);
            SortInfo = new GridColumnSortInfoCollection();
            OptionsBehavior = CreateOptionsBehavior();
            OptionsFilter = CreateOptionsFilter();
        }

        protected virtual ColumnViewOptionsBehavior CreateOptionsBehavior() { return new ColumnViewOptionsBehavior(); }
        protected virtual ColumnViewOptionsFilter CreateOptionsFilter() { return new ColumnViewOptionsFilter(); }

        public GridColumnCollection Columns { get; private set; }
        public GridColumnSortInfoCollection SortInfo { get; private set; }
        public ColumnViewOptionsBehavior OptionsBehavior { get; private set; }
        public ColumnViewOptionsFilter OptionsFilter { get; private set; }
        public int GroupCount { get; set; }

        public event CellValueChangedEventHandler CellValueChanged;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event DevExpress.Data.RowDeletingEventHandler RowDeleting;

        internal void RaiseCellValueChanged(CellValueChangedEventArgs e) { if (CellValueChanged != null) CellValueChanged(this, e); }
        internal void RaiseRowDeleting(DevExpress.Data.RowDeletingEventArgs e) { if (RowDeleting != null) RowDeleting(this, e); }

        private int _lastFocused = GridControl.InvalidRowHandle;
        internal void OnFocusChanged()
        {
            int now = FocusedRowHandle;
            if (now == _lastFocused) return;
            int prev = _lastFocused;
            _lastFocused = now;
            if (FocusedRowChanged != null) FocusedRowChanged(this, new FocusedRowChangedEventArgs(prev, now));
        }

        internal GridColumn ColumnOf(DataGridViewColumn dc)
        {
            if (dc == null) return null;
            foreach (GridColumn c in Columns) if (c.BoundColumn == dc) return c;
            return Columns.ColumnByFieldName(dc.DataPropertyName);
        }

        internal static DataTable TableOf(object source)
        {
            var t = source as DataTable;
            if (t != null) return t;
            var v = source as DataView;
            if (v != null) return v.Table;
            var ds = source as DataSet;
            if (ds != null && ds.Tables.Count > 0) return ds.Tables[0];
            var bs = source as BindingSource;
            if (bs != null) return TableOf(bs.DataSource);
            return null;
        }

        private bool ValidHandle(int rowHandle)
        {
            return GridControl != null && rowHandle >= 0 && rowHandle < GridControl.Rows.Count && !GridControl.Rows[rowHandle].IsNewRow;
        }

        public int RowCount { get { return GridControl == null ? 0 : GridControl.Rows.Count - (GridControl.AllowUserToAddRows ? 1 : 0); } }
        public int DataRowCount { get { return RowCount; } }

        public int FocusedRowHandle
        {
            get { return GridControl == null || GridControl.CurrentCell == null ? GridControl.InvalidRowHandle : GridControl.CurrentCell.RowIndex; }
            set
            {
                if (!ValidHandle(value)) return;
                var row = GridControl.Rows[value];
                foreach (DataGridViewCell cell in row.Cells)
                    if (cell.Visible) { GridControl.CurrentCell = cell; break; }
                OnFocusChanged();
            }
        }

        public GridColumn FocusedColumn
        {
            get { return GridControl == null || GridControl.CurrentCell == null ? null : ColumnOf(GridControl.Columns[GridControl.CurrentCell.ColumnIndex]); }
            set
            {
                if (value == null || value.BoundColumn == null || GridControl == null || GridControl.CurrentCell == null) return;
                GridControl.CurrentCell = GridControl.Rows[GridControl.CurrentCell.RowIndex].Cells[value.BoundColumn.Index];
            }
        }

        public object GetRow(int rowHandle) { return ValidHandle(rowHandle) ? GridControl.Rows[rowHandle].DataBoundItem : null; }
        public object GetFocusedRow() { return GetRow(FocusedRowHandle); }

        public DataRow GetDataRow(int rowHandle)
        {
            var drv = GetRow(rowHandle) as DataRowView;
            return drv == null ? null : drv.Row;
        }

        public DataRow GetFocusedDataRow() { return GetDataRow(FocusedRowHandle); }

        /// <summary>Index of the row in the data source (the table's row order).</summary>
        public int GetDataSourceRowIndex(int rowHandle)
        {
            var item = GetRow(rowHandle);
            if (item == null) return -1;
            var drv = item as DataRowView;
            if (drv != null) return drv.Row.Table.Rows.IndexOf(drv.Row);
            var list = GridControl.DataSource as IList;
            return list != null ? list.IndexOf(item) : rowHandle;
        }

        public int GetRowHandle(int dataSourceIndex)
        {
            if (GridControl == null) return GridControl.InvalidRowHandle;
            for (int i = 0; i < GridControl.Rows.Count; i++) if (GetDataSourceRowIndex(i) == dataSourceIndex) return i;
            return GridControl.InvalidRowHandle;
        }

        private static string FieldOf(object column)
        {
            var c = column as GridColumn;
            return c != null ? c.FieldName : column as string;
        }

        public object GetRowCellValue(int rowHandle, object column)
        {
            var item = GetRow(rowHandle);
            var field = FieldOf(column);
            if (item == null || field == null) return null;
            var prop = TypeDescriptor.GetProperties(item).Find(field, true);
            return prop == null ? null : prop.GetValue(item);
        }

        public void SetRowCellValue(int rowHandle, object column, object value)
        {
            var item = GetRow(rowHandle);
            var field = FieldOf(column);
            if (item == null || field == null) return;
            var prop = TypeDescriptor.GetProperties(item).Find(field, true);
            if (prop == null) return;
            prop.SetValue(item, value);
            GridControl.InvalidateRow(rowHandle);
            var col = column as GridColumn ?? Columns.ColumnByFieldName(field);
            RaiseCellValueChanged(new CellValueChangedEventArgs(rowHandle, col, value));
        }

        public object GetFocusedRowCellValue(object column) { return GetRowCellValue(FocusedRowHandle, column); }
        public void SetFocusedRowCellValue(object column, object value) { SetRowCellValue(FocusedRowHandle, column, value); }
        public string GetRowCellDisplayText(int rowHandle, object column) { var v = GetRowCellValue(rowHandle, column); return v == null ? "" : Convert.ToString(v); }

        public void SelectRow(int rowHandle)
        {
            if (ValidHandle(rowHandle)) GridControl.Rows[rowHandle].Selected = true;
        }

        public void ClearSelection() { if (GridControl != null) GridControl.ClearSelection(); }

        public int[] GetSelectedRows()
        {
            var list = new List<int>();
            if (GridControl != null) foreach (DataGridViewRow r in GridControl.SelectedRows) list.Add(r.Index);
            list.Sort();
            return list.ToArray();
        }

        public void DeleteRow(int rowHandle)
        {
            if (!ValidHandle(rowHandle)) return;
            var args = new DevExpress.Data.RowDeletingEventArgs(rowHandle, GetRow(rowHandle));
            RaiseRowDeleting(args);
            if (args.Cancel) return;
            var drv = args.Row as DataRowView;
            if (drv != null) drv.Row.Delete();
            else { var list = GridControl.DataSource as IList; if (list != null && !list.IsReadOnly) list.Remove(args.Row); }
        }

        public void DeleteSelectedRows() { var rows = GetSelectedRows(); for (int i = rows.Length - 1; i >= 0; i--) DeleteRow(rows[i]); }

        public void RefreshEditor(bool updateEditorValue)
        {
            if (GridControl != null && GridControl.IsCurrentCellDirty) GridControl.CommitEdit(DataGridViewDataErrorContexts.Commit);
            if (GridControl != null) GridControl.Invalidate();
        }

        public void ShowEditor() { if (GridControl != null) GridControl.BeginEdit(true); }
        public void HideEditor() { if (GridControl != null) GridControl.CancelEdit(); }
        public bool PostEditor() { return GridControl == null || GridControl.EndEdit(); }
        public void UpdateCurrentRow() { if (GridControl != null) GridControl.EndEdit(); }
        public void MoveFirst() { FocusedRowHandle = 0; }
        public void MoveLast() { FocusedRowHandle = RowCount - 1; }
        public void MoveNext() { if (FocusedRowHandle + 1 < RowCount) FocusedRowHandle = FocusedRowHandle + 1; }
        public void MovePrev() { if (FocusedRowHandle > 0) FocusedRowHandle = FocusedRowHandle - 1; }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;

    public class GridOptionsBehavior : ColumnViewOptionsBehavior { }
    public class GridOptionsFilter : ColumnViewOptionsFilter { }

    public class GridOptionsCustomization
    {
        public GridOptionsCustomization() { AllowGroup = true; AllowQuickHideColumns = true; AllowColumnMoving = true; AllowSort = true; AllowColumnResizing = true; AllowFilter = true; }
        public bool AllowGroup { get; set; }
        public bool AllowQuickHideColumns { get; set; }
        public bool AllowColumnMoving { get; set; }
        public bool AllowSort { get; set; }
        public bool AllowColumnResizing { get; set; }
        public bool AllowFilter { get; set; }
        public bool AllowRowSizing { get; set; }
    }

    public class GridOptionsMenu
    {
        public bool EnableColumnMenu { get; set; }
        public bool EnableFooterMenu { get; set; }
        public bool EnableGroupPanelMenu { get; set; }
    }

    public class GridOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; }
        public bool EnableAppearanceFocusedRow { get; set; }
        public bool EnableAppearanceHideSelection { get; set; }
        public bool UseIndicatorForSelection { get; set; }
        public bool MultiSelect { get; set; }
    }

    public class GridOptionsView
    {
        public GridOptionsView() { ShowGroupPanel = true; ShowIndicator = true; ShowHorzLines = true; ShowVertLines = true; ShowColumnHeaders = true; ShowGroupExpandCollapseButtons = true; ColumnAutoWidth = true; }
        public bool ShowGroupPanel { get; set; }
        public bool ShowIndicator { get; set; }
        public bool ShowGroupExpandCollapseButtons { get; set; }
        public bool ShowDetailButtons { get; set; }
        public bool ShowHorzLines { get; set; }
        public bool ShowPreviewRowLines { get; set; }
        public bool ShowVertLines { get; set; }
        public bool ShowColumnHeaders { get; set; }
        public bool ColumnAutoWidth { get; set; }
    }

    public class GridViewAppearances
    {
        public GridViewAppearances() { SelectedRow = new AppearanceObject(); FocusedRow = new AppearanceObject(); Row = new AppearanceObject(); HeaderPanel = new AppearanceObject(); FocusedCell = new AppearanceObject(); }
        public AppearanceObject SelectedRow { get; private set; }
        public AppearanceObject FocusedRow { get; private set; }
        public AppearanceObject FocusedCell { get; private set; }
        public AppearanceObject Row { get; private set; }
        public AppearanceObject HeaderPanel { get; private set; }
    }

    /// <summary>A value and its text, as the grid's filter lists hold them.</summary>
    public class FilterItem
    {
        public FilterItem(string text, object value) { Text = text; Value = value; }
        public string Text { get; set; }
        public object Value { get; set; }
        public override string ToString() { return Text; }
    }

    /// <summary>The table view of a grid control.</summary>
    public class GridView : ColumnView
    {
        public GridView()
        {
            OptionsCustomization = new GridOptionsCustomization();
            OptionsView = new GridOptionsView();
            OptionsMenu = new GridOptionsMenu();
            OptionsSelection = new GridOptionsSelection();
            Appearance = new GridViewAppearances();
        }
        public GridView(GridControl grid) : this() { GridControl = grid; }

        public GridOptionsCustomization OptionsCustomization { get; private set; }
        public GridOptionsView OptionsView { get; private set; }
        public GridOptionsMenu OptionsMenu { get; private set; }
        public GridOptionsSelection OptionsSelection { get; private set; }
        public new GridOptionsBehavior OptionsBehavior { get { return (GridOptionsBehavior)base.OptionsBehavior; } }
        public new GridOptionsFilter OptionsFilter { get { return (GridOptionsFilter)base.OptionsFilter; } }
        protected override ColumnViewOptionsBehavior CreateOptionsBehavior() { return new GridOptionsBehavior(); }
        protected override ColumnViewOptionsFilter CreateOptionsFilter() { return new GridOptionsFilter(); }
        public GridViewAppearances Appearance { get; private set; }
        public Rectangle CustomizationFormBounds { get; set; }
        public int RowHeight { get; set; }
        public int ViewCaptionHeight { get; set; }

        public void ExpandAllGroups() { }
        public void CollapseAllGroups() { }

        public GridHitInfo CalcHitInfo(int x, int y) { return CalcHitInfo(new Point(x, y)); }

        public GridHitInfo CalcHitInfo(Point pt)
        {
            var hi = new GridHitInfo { HitPoint = pt, RowHandle = GridControl.InvalidRowHandle, HitTest = GridHitTest.None };
            var grid = GridControl;
            if (grid == null) return hi;
            var ht = grid.HitTest(pt.X, pt.Y);
            switch (ht.Type)
            {
                case DataGridViewHitTestType.Cell:
                    hi.RowHandle = ht.RowIndex;
                    hi.Column = ColumnOf(grid.Columns[ht.ColumnIndex]);
                    hi.HitTest = GridHitTest.RowCell;
                    break;
                case DataGridViewHitTestType.RowHeader:
                    hi.RowHandle = ht.RowIndex;
                    hi.HitTest = GridHitTest.RowIndicator;
                    break;
                case DataGridViewHitTestType.ColumnHeader:
                    hi.Column = ColumnOf(grid.Columns[ht.ColumnIndex]);
                    hi.HitTest = GridHitTest.Column;
                    break;
                default:
                    if (grid.ClientRectangle.Contains(pt)) hi.HitTest = GridHitTest.EmptyRow;
                    break;
            }
            return hi;
        }

        public GridViewInfo GetViewInfo() { return new GridViewInfo(this); }

        /// <summary>Writes the shown columns and rows as an HTML table.</summary>
        public void ExportToHtml(string filePath)
        {
            using (var w = new StreamWriter(filePath, false, Encoding.UTF8)) ExportToHtml(w);
        }

        public void ExportToHtml(Stream stream)
        {
            var w = new StreamWriter(stream, Encoding.UTF8);
            ExportToHtml(w);
            w.Flush();
        }

        private void ExportToHtml(TextWriter w)
        {
            var cols = new List<DataGridViewColumn>();
            if (GridControl != null) foreach (DataGridViewColumn c in GridControl.Columns) if (c.Visible) cols.Add(c);
            cols.Sort((a, b) => a.DisplayIndex.CompareTo(b.DisplayIndex));
            w.WriteLine("<html><head><meta http-equiv=\"Content-Type\" content=\"text/html; charset=utf-8\"></head><body><table border=\"1\" cellspacing=\"0\">");
            w.Write("<tr>");
            foreach (var c in cols) w.Write("<th>" + System.Net.WebUtility.HtmlEncode(c.HeaderText) + "</th>");
            w.WriteLine("</tr>");
            for (int r = 0; r < RowCount; r++)
            {
                w.Write("<tr>");
                foreach (var c in cols)
                {
                    var v = GridControl.Rows[r].Cells[c.Index].FormattedValue;
                    w.Write("<td>" + System.Net.WebUtility.HtmlEncode(v is string ? (string)v : Convert.ToString(GridControl.Rows[r].Cells[c.Index].Value)) + "</td>");
                }
                w.WriteLine("</tr>");
            }
            w.WriteLine("</table></body></html>");
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, Row, RowCell, RowIndicator, Column, ColumnEdge, EmptyRow, GroupPanel, Footer }

    public class GridHitInfo
    {
        public int RowHandle { get; set; }
        public GridColumn Column { get; set; }
        public GridHitTest HitTest { get; set; }
        public Point HitPoint { get; set; }
        public bool InRow { get { return HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator || HitTest == GridHitTest.Row; } }
        public bool InRowCell { get { return HitTest == GridHitTest.RowCell; } }
        public bool InColumn { get { return HitTest == GridHitTest.Column; } }
        public bool InColumnPanel { get { return HitTest == GridHitTest.Column; } }
        public bool IsValid { get { return HitTest != GridHitTest.None; } }
    }

    public class GridRowInfo
    {
        public GridRowInfo(int rowHandle, Rectangle bounds) { RowHandle = rowHandle; Bounds = bounds; }
        public int RowHandle { get; private set; }
        public Rectangle Bounds { get; private set; }
    }

    public class GridViewInfo
    {
        private readonly GridView _view;
        public GridViewInfo(GridView view) { _view = view; }

        /// <summary>The shown row's bounds in grid coordinates, or Nothing when it is not shown.</summary>
        public GridRowInfo GetGridRowInfo(int rowHandle)
        {
            var grid = _view.GridControl;
            if (grid == null || rowHandle < 0 || rowHandle >= grid.Rows.Count) return null;
            var r = grid.GetRowDisplayRectangle(rowHandle, false);
            return r.IsEmpty ? null : new GridRowInfo(rowHandle, r);
        }
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    public class GridBand
    {
        public GridBand() { Columns = new List<GridColumn>(); }
        public string Caption { get; set; }
        public string Name { get; set; }
        public bool Visible { get; set; }
        public int VisibleIndex { get; set; }
        public int Width { get; set; }
        public List<GridColumn> Columns { get; private set; }
    }
}

namespace DevExpress.XtraGrid.Views.Layout
{
    using DevExpress.XtraGrid.Views.Base;
    using DevExpress.XtraLayout;

    public enum FocusRectStyle { Default, None, CardFocus, FieldFocus }
    public enum LayoutViewMode { SingleRecord, Row, Column, MultiRow, MultiColumn, Carousel }

    public class LayoutViewOptionsCarouselMode
    {
        public float BottomCardAlphaLevel { get; set; }
        public float BottomCardFading { get; set; }
        public float BottomCardScale { get; set; }
        public int CardCount { get; set; }
        public Point CenterOffset { get; set; }
        public int FrameCount { get; set; }
        public int FrameDelay { get; set; }
        public float PitchAngle { get; set; }
        public int Radius { get; set; }
        public float RollAngle { get; set; }
    }

    public class LayoutViewOptionsView
    {
        public bool AllowHotTrackFields { get; set; }
        public FocusRectStyle FocusRectStyle { get; set; }
        public bool ShowCardCaption { get; set; }
        public bool ShowCardExpandButton { get; set; }
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ShowHeaderPanel { get; set; }
        public LayoutViewMode ViewMode { get; set; }
    }

    public class LayoutViewOptionsCustomization { public bool AllowFilter { get; set; } public bool AllowSort { get; set; } }
    public class LayoutViewOptionsItemText { public int TextToControlDistance { get; set; } }
    public class LayoutViewAppearances { public LayoutViewAppearances() { CardCaption = new AppearanceObject(); } public AppearanceObject CardCaption { get; private set; } }

    /// <summary>A card of the layout view; its fields are laid out as XtraLayout items.</summary>
    public class LayoutViewCard : LayoutControlGroup
    {
        public GroupElementLocation HeaderButtonsLocation { get; set; }
    }

    public class LayoutViewField : LayoutControlItem
    {
        public int EditorPreferredWidth { get; set; }
        public LayoutViewColumn Column { get; internal set; }
        public string FieldName { get { return Column == null ? null : Column.FieldName; } }
    }

    /// <summary>Card view of a grid control; shown as rows with one cell per field.</summary>
    public class LayoutView : ColumnView
    {
        public LayoutView()
        {
            OptionsCarouselMode = new LayoutViewOptionsCarouselMode();
            OptionsView = new LayoutViewOptionsView();
            OptionsCustomization = new LayoutViewOptionsCustomization();
            OptionsItemText = new LayoutViewOptionsItemText();
            Appearance = new LayoutViewAppearances();
        }
        public LayoutViewOptionsCarouselMode OptionsCarouselMode { get; private set; }
        public LayoutViewOptionsView OptionsView { get; private set; }
        public LayoutViewOptionsCustomization OptionsCustomization { get; private set; }
        public LayoutViewOptionsItemText OptionsItemText { get; private set; }
        public LayoutViewAppearances Appearance { get; private set; }
        public Size CardMinSize { get; set; }
        public int CardVertInterval { get; set; }
        public int CardHorzInterval { get; set; }
        public LayoutViewCard TemplateCard { get; set; }

        public ViewInfo.LayoutViewHitInfo CalcHitInfo(Point pt)
        {
            var hi = new ViewInfo.LayoutViewHitInfo();
            var grid = GridControl;
            if (grid == null) return hi;
            var ht = grid.HitTest(pt.X, pt.Y);
            if (ht.Type == DataGridViewHitTestType.Cell)
            {
                hi.RowHandle = ht.RowIndex;
                var col = ColumnOf(grid.Columns[ht.ColumnIndex]) as LayoutViewColumn;
                hi.Column = col;
                if (col != null && col.LayoutViewField != null) { col.LayoutViewField.Column = col; hi.HitField = col.LayoutViewField; }
            }
            return hi;
        }
    }
}

namespace DevExpress.XtraGrid.Views.Layout.ViewInfo
{
    public class LayoutViewHitInfo
    {
        public LayoutViewHitInfo() { RowHandle = GridControl.InvalidRowHandle; }
        public int RowHandle { get; set; }
        public LayoutViewColumn Column { get; set; }
        public LayoutViewField HitField { get; set; }
        public bool InField { get { return HitField != null; } }
        public bool InCard { get { return RowHandle >= 0; } }
    }
}
