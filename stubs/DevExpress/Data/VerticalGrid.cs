// Stand-in for DevExpress (not available here): XtraVerticalGrid (PropertyGridControl, rows, events), mapped onto the WinForms PropertyGrid.
// Rows wrap the PropertyGrid's GridItems; the row events are raised from the PropertyGrid's events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraVerticalGrid.Events;
using DevExpress.XtraVerticalGrid.Rows;

namespace DevExpress.XtraVerticalGrid.Rows
{
    public class RowProperties
    {
        private readonly BaseRow _row;
        internal RowProperties(BaseRow row) { _row = row; ImageIndex = -1; }
        public string FieldName { get { var pd = _row.Item.PropertyDescriptor; return pd == null ? "" : pd.Name; } }
        public string Caption { get { return _row.Item.Label ?? ""; } set { } }
        public bool ReadOnly
        {
            get { return _readOnly || (_row.Item.PropertyDescriptor != null && _row.Item.PropertyDescriptor.IsReadOnly); }
            set { _readOnly = value; }
        }
        private bool _readOnly;
        public int ImageIndex { get; set; }
        public object Value { get { return _row.Item.Value; } }
        public RepositoryItem RowEdit { get; set; }
    }

    /// <summary>A row of the property grid: one GridItem (a category or a property).</summary>
    public class BaseRow
    {
        internal readonly GridItem Item;
        private readonly PropertyGridControl _grid;

        internal BaseRow(PropertyGridControl grid, GridItem item)
        {
            _grid = grid;
            Item = item;
            Properties = new RowProperties(this);
            Appearance = new AppearanceObject();
            Visible = true;
            Height = 16;
        }

        public RowProperties Properties { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public bool Visible { get; set; }
        public int Height { get; set; }
        public object Tag { get; set; }
        public string Name { get { return "row" + (Item.PropertyDescriptor != null ? Item.PropertyDescriptor.Name : Item.Label); } }
        public bool Expanded { get { return Item.Expanded; } set { if (Item.Expandable) Item.Expanded = value; } }
        public bool HasChildren { get { return Item.GridItems.Count > 0; } }

        public int Level
        {
            get
            {
                int l = 0;
                for (var p = Item.Parent; p != null && p.GridItemType != GridItemType.Root; p = p.Parent) l++;
                return l;
            }
        }

        public int Index
        {
            get
            {
                var p = Item.Parent;
                if (p == null) return 0;
                int i = 0;
                foreach (GridItem g in p.GridItems) { if (g == Item) return i; i++; }
                return -1;
            }
        }

        public BaseRow ParentRow { get { var p = Item.Parent; return p == null || p.GridItemType == GridItemType.Root ? null : _grid.RowOf(p); } }

        public IList<BaseRow> ChildRows
        {
            get { var l = new List<BaseRow>(); foreach (GridItem g in Item.GridItems) l.Add(_grid.RowOf(g)); return l; }
        }
    }

    public class CategoryRow : BaseRow { internal CategoryRow(PropertyGridControl g, GridItem i) : base(g, i) { } }
    public class EditorRow : BaseRow { internal EditorRow(PropertyGridControl g, GridItem i) : base(g, i) { } }

    public class DefaultEditor
    {
        public DefaultEditor(Type editingType, RepositoryItem editor) { EditingType = editingType; Editor = editor; }
        public Type EditingType { get; private set; }
        public RepositoryItem Editor { get; private set; }
    }
}

namespace DevExpress.XtraVerticalGrid.Events
{
    public class RowEventArgs : EventArgs
    {
        public RowEventArgs(BaseRow row) { Row = row; }
        public BaseRow Row { get; private set; }
    }

    public class CellValueChangedEventArgs : RowEventArgs
    {
        public CellValueChangedEventArgs(BaseRow row, int recordIndex, object value) : base(row) { RecordIndex = recordIndex; Value = value; }
        public int RecordIndex { get; private set; }
        public object Value { get; private set; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class FocusedRowChangedEventArgs : RowEventArgs
    {
        public FocusedRowChangedEventArgs(BaseRow row, BaseRow oldRow) : base(row) { OldRow = oldRow; }
        public BaseRow OldRow { get; private set; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class GetCustomRowCellEditEventArgs : RowEventArgs
    {
        public GetCustomRowCellEditEventArgs(BaseRow row, int recordIndex, RepositoryItem item) : base(row) { RecordIndex = recordIndex; RepositoryItem = item; }
        public int RecordIndex { get; private set; }
        public RepositoryItem RepositoryItem { get; set; }
    }
    public delegate void GetCustomRowCellEditEventHandler(object sender, GetCustomRowCellEditEventArgs e);

    public class CustomDrawRowHeaderCellEventArgs : RowEventArgs
    {
        public CustomDrawRowHeaderCellEventArgs(BaseRow row, string caption) : base(row) { Caption = caption; Appearance = new AppearanceObject(); }
        public string Caption { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void CustomDrawRowHeaderCellEventHandler(object sender, CustomDrawRowHeaderCellEventArgs e);

    public class CustomDrawRowValueCellEventArgs : RowEventArgs
    {
        public CustomDrawRowValueCellEventArgs(BaseRow row, int recordIndex, object cellValue, string cellText) : base(row) { RecordIndex = recordIndex; CellValue = cellValue; CellText = cellText; Appearance = new AppearanceObject(); }
        public int RecordIndex { get; private set; }
        public object CellValue { get; private set; }
        public string CellText { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void CustomDrawRowValueCellEventHandler(object sender, CustomDrawRowValueCellEventArgs e);
}

namespace DevExpress.XtraVerticalGrid
{
    public enum HitInfoTypeEnum { None, Border, Band, Row, RowEdge, HeaderCell, HeaderCellImage, ValueCell, ExpandButton, CustomizationForm, Empty }

    public class VGridHitInfo
    {
        public BaseRow Row { get; set; }
        public HitInfoTypeEnum HitInfoType { get; set; }
        public Point PtMouse { get; set; }
    }

    public class VGridOptionsBehavior
    {
        public VGridOptionsBehavior() { ResizeRowHeaders = true; ResizeRowValues = true; Editable = true; }
        public bool ResizeRowHeaders { get; set; }
        public bool ResizeRowValues { get; set; }
        public bool Editable { get; set; }
    }

    /// <summary>Editors per property type, as the code registers them.</summary>
    public class DefaultEditorsCollection : CollectionBase
    {
        public DefaultEditor this[int index] { get { return (DefaultEditor)List[index]; } }
        public int Add(Type type, RepositoryItem editor) { return List.Add(new DefaultEditor(type, editor)); }
        public int Add(DefaultEditor editor) { return List.Add(editor); }
        public void AddRange(DefaultEditor[] editors) { foreach (var e in editors) List.Add(e); }
        public RepositoryItem this[Type type] { get { foreach (DefaultEditor e in List) if (e.EditingType == type) return e.Editor; return null; } }
    }

    /// <summary>The property grid: a WinForms PropertyGrid whose items are shown as rows.</summary>
    public class PropertyGridControl : PropertyGrid, ISupportInitialize
    {
        private readonly Dictionary<GridItem, BaseRow> _rows = new Dictionary<GridItem, BaseRow>();
        private BaseRow _focusedRow;
        private int _dataUpdate;

        public PropertyGridControl()
        {
            DefaultEditors = new DefaultEditorsCollection();
            RepositoryItems = new RepositoryItemCollection();
            OptionsBehavior = new VGridOptionsBehavior();
            ToolbarVisible = false;
            HelpVisible = false;
        }

        public DefaultEditorsCollection DefaultEditors { get; private set; }
        public RepositoryItemCollection RepositoryItems { get; private set; }

        protected override Type DefaultTabType { get { return typeof(CheckRowsTab); } }

        /// <summary>
        /// The properties tab, whose Boolean rows are edited as DevExpress's check editor edits them: the value is set as a
        /// Boolean and shown as True/False, whatever TypeConverter the property names (that one goes on serving the rest).
        /// A category named as one of the properties (Background, Border) gets a trailing space: Mono, sorting by category,
        /// takes that property's row for the category and drops both, with every row of that category.
        /// </summary>
        private class CheckRowsTab : System.Windows.Forms.PropertyGridInternal.PropertiesTab
        {
            public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object component, Attribute[] attributes)
            {
                var props = base.GetProperties(context, component, attributes);
                if (props == null) return null;
                var names = new HashSet<string>();
                foreach (PropertyDescriptor p in props) { names.Add(p.Name); names.Add(p.DisplayName); }
                var l = new PropertyDescriptor[props.Count];
                for (int i = 0; i < l.Length; i++)
                {
                    var p = props[i];
                    bool check = p.PropertyType == typeof(bool) && !(p.Converter is BooleanConverter);
                    bool named = p.Category != null && names.Contains(p.Category);
                    l[i] = check || named ? new CheckRowDescriptor(p, check, named ? p.Category + " " : p.Category) : p;
                }
                return new PropertyDescriptorCollection(l);
            }
        }

        private class CheckRowDescriptor : PropertyDescriptor
        {
            private readonly PropertyDescriptor _inner;
            private readonly TypeConverter _converter;
            private readonly string _category;
            public CheckRowDescriptor(PropertyDescriptor inner, bool check, string category) : base(inner) { _inner = inner; _converter = check ? new BooleanConverter() : inner.Converter; _category = category; }
            public override TypeConverter Converter { get { return _converter; } }
            public override Type ComponentType { get { return _inner.ComponentType; } }
            public override bool IsReadOnly { get { return _inner.IsReadOnly; } }
            public override Type PropertyType { get { return _inner.PropertyType; } }
            public override string DisplayName { get { return _inner.DisplayName; } }
            public override string Description { get { return _inner.Description; } }
            public override string Category { get { return _category; } }
            public override object GetValue(object component) { return _inner.GetValue(component); }
            public override void SetValue(object component, object value) { _inner.SetValue(component, value); }
            public override bool CanResetValue(object component) { return _inner.CanResetValue(component); }
            public override void ResetValue(object component) { _inner.ResetValue(component); }
            public override bool ShouldSerializeValue(object component) { return _inner.ShouldSerializeValue(component); }
            public override object GetEditor(Type editorBaseType) { return _inner.GetEditor(editorBaseType); }
        }
        public VGridOptionsBehavior OptionsBehavior { get; private set; }
        public object ImageList { get; set; }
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
        public int TopVisibleRowIndex { get; set; }
        public bool AutoGenerateRows { get; set; }

        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event GetCustomRowCellEditEventHandler CustomRecordCellEdit;
        public event GetCustomRowCellEditEventHandler CustomRecordCellEditForEditing;
        public event CustomDrawRowHeaderCellEventHandler CustomDrawRowHeaderCell;
        public event CustomDrawRowValueCellEventHandler CustomDrawRowValueCell;
        public event CancelEventHandler ShowingEditor;

        public void BeginInit() { }
        public void EndInit() { }

        public new object[] SelectedObjects
        {
            get { return base.SelectedObjects; }
            set { if (value == null) base.SelectedObject = null; else base.SelectedObjects = value; }
        }

        internal BaseRow RowOf(GridItem item)
        {
            if (item == null) return null;
            BaseRow row;
            if (!_rows.TryGetValue(item, out row))
            {
                row = item.GridItemType == GridItemType.Category ? (BaseRow)new CategoryRow(this, item) : new EditorRow(this, item);
                _rows[item] = row;
            }
            return row;
        }

        private GridItem RootItem()
        {
            var g = SelectedGridItem;
            while (g != null && g.Parent != null) g = g.Parent;
            return g;
        }

        /// <summary>The top-level rows.</summary>
        public IList<BaseRow> Rows
        {
            get
            {
                var l = new List<BaseRow>();
                var root = RootItem();
                if (root != null) foreach (GridItem g in root.GridItems) l.Add(RowOf(g));
                return l;
            }
        }

        private IEnumerable<GridItem> AllItems(GridItem parent)
        {
            if (parent == null) yield break;
            foreach (GridItem g in parent.GridItems)
            {
                yield return g;
                foreach (var c in AllItems(g)) yield return c;
            }
        }

        public BaseRow FocusedRow
        {
            get { return RowOf(SelectedGridItem); }
            set { if (value != null) SelectedGridItem = value.Item; }
        }

        public BaseRow GetRowByFieldName(string fieldName)
        {
            foreach (var g in AllItems(RootItem()))
                if (g.PropertyDescriptor != null && PathOf(g) == fieldName) return RowOf(g);
            return null;
        }

        // A nested property's field name is its path from the top property ("Font.Weight"), as in DevExpress.
        private static string PathOf(GridItem g)
        {
            var p = g.Parent;
            return p == null || p.PropertyDescriptor == null ? g.PropertyDescriptor.Name : PathOf(p) + "." + g.PropertyDescriptor.Name;
        }

        public PropertyDescriptor GetPropertyDescriptor(BaseRow row) { return row == null ? null : row.Item.PropertyDescriptor; }

        public VGridHitInfo CalcHitInfo(Point pt) { return new VGridHitInfo { PtMouse = pt }; }

        public void BeginDataUpdate() { _dataUpdate++; }
        public void EndDataUpdate() { if (_dataUpdate > 0) _dataUpdate--; if (_dataUpdate == 0) Refresh(); }
        public void RetrieveFields() { Refresh(); }
        public void ShowEditor() { Focus(); }
        // Mono's grid keeps the focused row's editor open: the editor HideEditor closes opens again at once, so the row's
        // next edit has its own ShowingEditor, as DevExpress raises it when it opens the editor for the next edit.
        public void HideEditor() { if (SelectedGridItem != null && SelectedGridItem.GridItemType == GridItemType.Property && ShowingEditor != null) ShowingEditor(this, new CancelEventArgs()); }
        public void CloseEditor() { }
        public void UpdateRows() { Refresh(); }

        protected override void OnSelectedObjectsChanged(EventArgs e)
        {
            _rows.Clear();
            base.OnSelectedObjectsChanged(e);
            _rowEventsDue = true;
            RaiseRowEvents();
            // Mono focuses the new objects' first row without raising SelectedGridItemChanged; DevExpress tells the new
            // focused row (FocusedRowChanged, ShowingEditor for typing straight into it).
            if (SelectedGridItem != null) OnSelectedGridItemChanged(new SelectedGridItemChangedEventArgs(null, SelectedGridItem));
        }

        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); RaiseRowEvents(); }

        private bool _rowEventsDue;

        /// <summary>
        /// The per-row events handlers use to configure rows, once per filling of the grid. As DevExpress reads values only
        /// to draw the rows it shows, a hidden grid (the Property panel with no page open) waits until it is shown.
        /// </summary>
        private void RaiseRowEvents()
        {
            if (!_rowEventsDue || !Visible) return;
            _rowEventsDue = false;
            if (CustomRecordCellEdit == null && CustomRecordCellEditForEditing == null && CustomDrawRowHeaderCell == null && CustomDrawRowValueCell == null) return;
            foreach (var g in AllItems(RootItem()))
            {
                var row = RowOf(g);
                if (g.GridItemType == GridItemType.Property)
                {
                    var ed = new GetCustomRowCellEditEventArgs(row, 0, g.PropertyDescriptor == null ? null : DefaultEditors[g.PropertyDescriptor.PropertyType]);
                    if (CustomRecordCellEdit != null) CustomRecordCellEdit(this, ed);
                    if (CustomRecordCellEditForEditing != null) CustomRecordCellEditForEditing(this, ed);
                    row.Properties.RowEdit = ed.RepositoryItem;
                    if (CustomDrawRowValueCell != null)
                    {
                        object v = null;
                        try { v = g.Value; } catch { }
                        CustomDrawRowValueCell(this, new CustomDrawRowValueCellEventArgs(row, 0, v, v == null ? "" : Convert.ToString(v)));
                    }
                }
                if (CustomDrawRowHeaderCell != null) CustomDrawRowHeaderCell(this, new CustomDrawRowHeaderCellEventArgs(row, g.Label ?? ""));
            }
        }

        protected override void OnSelectedGridItemChanged(SelectedGridItemChangedEventArgs e)
        {
            base.OnSelectedGridItemChanged(e);
            var old = _focusedRow;
            _focusedRow = RowOf(e.NewSelection);
            if (e.NewSelection != null && e.NewSelection.GridItemType == GridItemType.Property && ShowingEditor != null) ShowingEditor(this, new CancelEventArgs());
            if (FocusedRowChanged != null) FocusedRowChanged(this, new FocusedRowChangedEventArgs(_focusedRow, old));
        }

        protected override void OnPropertyValueChanged(PropertyValueChangedEventArgs e)
        {
            var row = RowOf(e.ChangedItem);
            object value = e.ChangedItem == null ? null : e.ChangedItem.Value;
            if (CellValueChanging != null) CellValueChanging(this, new CellValueChangedEventArgs(row, 0, value));
            base.OnPropertyValueChanged(e);
            if (CellValueChanged != null) CellValueChanged(this, new CellValueChangedEventArgs(row, 0, value));
        }
    }

    public class PropertyDescriptionAppearances
    {
        public PropertyDescriptionAppearances() { Caption = new AppearanceObject(); Description = new AppearanceObject(); Panel = new AppearanceObject(); }
        public AppearanceObject Caption { get; private set; }
        public AppearanceObject Description { get; private set; }
        public AppearanceObject Panel { get; private set; }
    }

    /// <summary>Shows the caption and description of the property grid's focused row.</summary>
    public class PropertyDescriptionControl : Control
    {
        private PropertyGridControl _grid;

        public PropertyDescriptionControl()
        {
            Appearance = new PropertyDescriptionAppearances();
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public PropertyDescriptionAppearances Appearance { get; private set; }

        public PropertyGridControl PropertyGrid
        {
            get { return _grid; }
            set
            {
                if (_grid != null) _grid.SelectedGridItemChanged -= GridItemChanged;
                _grid = value;
                if (_grid != null) _grid.SelectedGridItemChanged += GridItemChanged;
                Invalidate();
            }
        }

        private void GridItemChanged(object sender, SelectedGridItemChangedEventArgs e) { Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var item = _grid == null ? null : _grid.SelectedGridItem;
            if (item == null) return;
            var capFont = Appearance.Caption.IsFontSet ? Appearance.Caption.Font : new Font(Font, FontStyle.Bold);
            var capColor = Appearance.Caption.ForeColor.IsEmpty ? ForeColor : Appearance.Caption.ForeColor;
            var descColor = Appearance.Description.ForeColor.IsEmpty ? ForeColor : Appearance.Description.ForeColor;
            int h = TextRenderer.MeasureText("Ag", capFont).Height;
            TextRenderer.DrawText(e.Graphics, item.Label ?? "", capFont, new Rectangle(2, 2, Width - 4, h), capColor, TextFormatFlags.EndEllipsis);
            var desc = item.PropertyDescriptor == null ? "" : item.PropertyDescriptor.Description;
            TextRenderer.DrawText(e.Graphics, desc ?? "", Appearance.Description.IsFontSet ? Appearance.Description.Font : Font,
                new Rectangle(2, h + 4, Width - 4, Math.Max(Height - h - 6, 1)), descColor, TextFormatFlags.WordBreak);
        }
    }
}
