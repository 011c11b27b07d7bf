// Stand-in for DevExpress (not available here): XtraTreeList columns and nodes (values per column, check state, expand), mapped onto WinForms TreeNode.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraTreeList.Data
{
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}

namespace DevExpress.XtraTreeList.Columns
{
    public class TreeListOptionsColumn
    {
        public TreeListOptionsColumn() { AllowEdit = true; AllowMove = true; AllowSort = true; AllowSize = true; AllowFocus = true; ShowInCustomizationForm = true; }
        public bool AllowEdit { get; set; }
        public bool AllowMove { get; set; }
        public bool AllowSort { get; set; }
        public bool ReadOnly { get; set; }
        public bool FixedWidth { get; set; }
        public bool AllowSize { get; set; }
        public bool AllowFocus { get; set; }
        public bool AllowMoveToCustomizationForm { get; set; }
        public bool ShowInCustomizationForm { get; set; }
    }

    /// <summary>A column: the node values at its index are shown in the node's text when it is visible.</summary>
    public class TreeListColumn
    {
        private bool _visible;
        private int _visibleIndex = -1;
        private string _caption = "";

        public TreeListColumn()
        {
            OptionsColumn = new TreeListOptionsColumn();
            AppearanceHeader = new AppearanceObject();
            AppearanceCell = new AppearanceObject();
            Width = 50;
        }

        public TreeList TreeList { get; internal set; }
        public string Name { get; set; }
        public string FieldName { get; set; }
        public string Caption { get { return _caption; } set { _caption = value ?? ""; } }
        public bool Visible { get { return _visible; } set { _visible = value; if (value && _visibleIndex < 0) _visibleIndex = TreeList == null ? 0 : TreeList.Columns.Count; Changed(); } }
        public int VisibleIndex { get { return _visible ? _visibleIndex : -1; } set { _visibleIndex = value; _visible = value >= 0; Changed(); } }
        public int Width { get; set; }
        public int MinWidth { get; set; }
        public object Tag { get; set; }
        public TreeListOptionsColumn OptionsColumn { get; private set; }
        public AppearanceObject AppearanceHeader { get; private set; }
        public AppearanceObject AppearanceCell { get; private set; }
        public RepositoryItem ColumnEdit { get; set; }
        public Data.UnboundColumnType UnboundType { get; set; }
        public string Format { get; set; }
        public int AbsoluteIndex { get { return TreeList == null ? -1 : TreeList.Columns.IndexOf(this); } }

        private void Changed() { if (TreeList != null) TreeList.RefreshTexts(); }
        public override string ToString() { return Caption.Length > 0 ? Caption : (FieldName ?? Name ?? ""); }
    }

    public class TreeListColumnCollection : CollectionBase
    {
        private readonly TreeList _owner;
        public TreeListColumnCollection(TreeList owner) { _owner = owner; }

        public TreeListColumn this[int index] { get { return (TreeListColumn)List[index]; } }
        public TreeListColumn this[string fieldName] { get { return ColumnByFieldName(fieldName); } }

        public TreeListColumn Add() { var c = new TreeListColumn(); List.Add(c); return c; }
        public TreeListColumn Add(TreeListColumn column) { List.Add(column); return column; }
        public void AddRange(TreeListColumn[] columns) { foreach (var c in columns) List.Add(c); }
        public void Remove(TreeListColumn column) { List.Remove(column); }
        public int IndexOf(TreeListColumn column) { return List.IndexOf(column); }
        public bool Contains(TreeListColumn column) { return List.Contains(column); }

        public TreeListColumn ColumnByFieldName(string fieldName)
        {
            foreach (TreeListColumn c in List) if (string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)) return c;
            return null;
        }

        public TreeListColumn ColumnByName(string name)
        {
            foreach (TreeListColumn c in List) if (c.Name == name) return c;
            return null;
        }

        protected override void OnInsertComplete(int index, object value)
        {
            ((TreeListColumn)value).TreeList = _owner;
            _owner.RefreshTexts();
        }
        protected override void OnRemoveComplete(int index, object value) { ((TreeListColumn)value).TreeList = null; _owner.RefreshTexts(); }
        protected override void OnClearComplete() { _owner.RefreshTexts(); }
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    using DevExpress.XtraTreeList.Columns;

    /// <summary>Child nodes of a node (or the top-level nodes of a tree).</summary>
    public class TreeListNodes : IEnumerable<TreeListNode>, IEnumerable
    {
        internal readonly List<TreeListNode> Items = new List<TreeListNode>();

        internal TreeListNodes(TreeList treeList, TreeListNode parent) { TreeList = treeList; ParentNode = parent; }

        public TreeList TreeList { get; private set; }
        public TreeListNode ParentNode { get; private set; }
        public int Count { get { return Items.Count; } }
        public TreeListNode this[int index] { get { return Items[index]; } }
        public TreeListNode FirstNode { get { return Items.Count > 0 ? Items[0] : null; } }
        public TreeListNode LastNode { get { return Items.Count > 0 ? Items[Items.Count - 1] : null; } }
        public int IndexOf(TreeListNode node) { return Items.IndexOf(node); }

        public TreeListNode Add(object nodeData) { return TreeList.AppendNode(nodeData, ParentNode); }

        public void Remove(TreeListNode node) { if (node != null && Items.Contains(node)) TreeList.DeleteNode(node); }

        public void Clear()
        {
            foreach (var n in Items.ToArray()) TreeList.DeleteNode(n);
        }

        public IEnumerator<TreeListNode> GetEnumerator() { return new List<TreeListNode>(Items).GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A node: one value per column, its children, check state, images and expand state. Shown by a TreeNode.</summary>
    public class TreeListNode
    {
        private object[] _values = new object[0];
        private CheckState _checkState;
        private int _imageIndex = -1, _selectImageIndex = -1, _stateImageIndex = -1;
        private bool _visible = true;
        private bool _expanded;
        private bool _hasChildren;
        internal readonly TreeNode View;

        internal TreeListNode(TreeList treeList, TreeListNode parent, int id)
        {
            TreeList = treeList;
            ParentNode = parent;
            Id = id;
            Nodes = new TreeListNodes(treeList, this);
            View = new TreeNode { Tag = this };
        }

        public TreeList TreeList { get; private set; }
        public TreeListNode ParentNode { get; internal set; }
        public TreeListNodes Nodes { get; private set; }
        public int Id { get; private set; }
        private object _tag;
        public object Tag { get { return _tag; } set { _tag = value; if (TreeList != null) TreeList.RefreshNode(this); } }
        public int Level { get { int l = 0; for (var p = ParentNode; p != null; p = p.ParentNode) l++; return l; } }
        public TreeListNode FirstNode { get { return Nodes.FirstNode; } }
        public TreeListNode LastNode { get { return Nodes.LastNode; } }
        internal TreeListNodes Owner { get { return ParentNode != null ? ParentNode.Nodes : (TreeList == null ? null : TreeList.Nodes); } }
        public TreeListNode NextNode { get { var o = Owner; int i = o == null ? -1 : o.IndexOf(this); return i >= 0 && i + 1 < o.Count ? o[i + 1] : null; } }
        public TreeListNode PrevNode { get { var o = Owner; int i = o == null ? -1 : o.IndexOf(this); return i > 0 ? o[i - 1] : null; } }

        public bool HasChildren
        {
            get { return _hasChildren || Nodes.Count > 0; }
            set { _hasChildren = value; }
        }

        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                _expanded = value;
                if (value) View.Expand(); else View.Collapse();
            }
        }
        internal void SetExpandedState(bool value) { _expanded = value; }

        public void ExpandAll()
        {
            Expanded = true;
            foreach (var n in Nodes) n.ExpandAll();
        }

        public bool Visible
        {
            get { return _visible; }
            set { if (_visible == value) return; _visible = value; if (TreeList != null) TreeList.UpdateNodeVisibility(this); }
        }

        public bool Selected
        {
            get { return TreeList != null && TreeList.Selection.Contains(this); }
            set
            {
                if (TreeList == null) return;
                if (value) { if (!TreeList.Selection.Contains(this)) TreeList.Selection.Add(this); }
                else TreeList.Selection.Remove(this);
            }
        }

        public bool Focused { get { return TreeList != null && TreeList.FocusedNode == this; } }

        public CheckState CheckState
        {
            get { return _checkState; }
            set { _checkState = value; if (TreeList != null) TreeList.SyncCheck(this); }
        }
        internal void SetCheckStateOnly(CheckState s) { _checkState = s; }

        public bool Checked
        {
            get { return _checkState == CheckState.Checked; }
            set { CheckState = value ? CheckState.Checked : CheckState.Unchecked; }
        }

        public int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; if (TreeList != null) TreeList.RefreshNode(this); } }
        public int SelectImageIndex { get { return _selectImageIndex; } set { _selectImageIndex = value; if (TreeList != null) TreeList.RefreshNode(this); } }
        public int StateImageIndex { get { return _stateImageIndex; } set { _stateImageIndex = value; if (TreeList != null) TreeList.RefreshNode(this); } }

        public bool HasAsParent(TreeListNode node)
        {
            for (var p = ParentNode; p != null; p = p.ParentNode) if (p == node) return true;
            return false;
        }

        internal int IndexOfColumn(object column)
        {
            var c = column as TreeListColumn;
            if (c != null) return TreeList == null ? -1 : TreeList.Columns.IndexOf(c);
            if (column is int) return (int)column;
            var s = column as string;
            if (s != null && TreeList != null)
            {
                c = TreeList.Columns.ColumnByFieldName(s) ?? TreeList.Columns.ColumnByName(s);
                return c == null ? -1 : TreeList.Columns.IndexOf(c);
            }
            if (column != null && column.GetType().IsPrimitive) return Convert.ToInt32(column);
            return -1;
        }

        /// <summary>The data row the node was made from (DataSource), which also answers for fields without a column.</summary>
        internal System.Data.DataRow Row { get; set; }

        public object GetValue(object column)
        {
            int i = IndexOfColumn(column);
            var s = column as string;
            if (i < 0 && s != null && Row != null && Row.Table.Columns.Contains(s)) return Row[s];
            return i >= 0 && i < _values.Length ? _values[i] : null;
        }

        public void SetValue(object column, object value)
        {
            int i = IndexOfColumn(column);
            var s = column as string;
            if (i < 0 && s != null && Row != null && Row.Table.Columns.Contains(s)) { Row[s] = value ?? DBNull.Value; return; }
            if (i < 0) return;
            if (i >= _values.Length) Array.Resize(ref _values, i + 1);
            _values[i] = value;
            if (TreeList != null) TreeList.RefreshNode(this);
        }

        public object this[object column]
        {
            get { return GetValue(column); }
            set { SetValue(column, value); }
        }

        public string GetDisplayText(object column)
        {
            var v = GetValue(column);
            return v == null || v is DBNull ? "" : Convert.ToString(v);
        }

        internal object[] Values { get { return _values; } }

        internal void SetValues(object data)
        {
            var row = data as System.Data.DataRow;
            if (row != null) { _values = (object[])row.ItemArray.Clone(); return; }
            var arr = data as Array;
            if (arr != null)
            {
                _values = new object[arr.Length];
                for (int i = 0; i < arr.Length; i++) _values[i] = arr.GetValue(i);
                return;
            }
            _values = data == null ? new object[0] : new[] { data };
        }
    }
}
