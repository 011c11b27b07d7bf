// Stand-in for DevExpress (not available here): XtraTreeList.TreeList, mapped onto a WinForms TreeView.
// Nodes keep one value per column; a node shows the texts of the visible columns. Check state, focus, selection and
// expand state are kept on the nodes, and the TreeList events are raised from the TreeView's.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.LookAndFeel;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.ViewInfo;

namespace DevExpress.XtraTreeList.ViewInfo
{
    public class TreeListViewInfo
    {
        public TreeListViewInfo(TreeList treeList) { TreeList = treeList; }
        public TreeList TreeList { get; private set; }
        /// <summary>Indent of the first column's text: the level indent plus the image.</summary>
        public virtual int FirstColumnIndent { get { return TreeList.Indent + (TreeList.ImageList != null ? TreeList.ImageList.ImageSize.Width + 3 : 0); } }
    }

    public class TreeListCellToolTipInfo
    {
        public TreeListCellToolTipInfo(TreeListNode node, TreeListColumn column, object obj) { Node = node; Column = column; Object = obj; }
        public TreeListNode Node { get; private set; }
        public TreeListColumn Column { get; private set; }
        public object Object { get; private set; }
    }
}

namespace DevExpress.XtraTreeList.Blending
{
    public class AlphaStyles
    {
        private readonly Dictionary<string, int> _values = new Dictionary<string, int>();
        public void AddReplace(string key, int alpha) { _values[key] = alpha; }
        public int this[string key] { get { int v; return _values.TryGetValue(key, out v) ? v : 255; } }
    }

    public class XtraTreeListBlending : Component
    {
        public XtraTreeListBlending() { AlphaStyles = new AlphaStyles(); }
        public XtraTreeListBlending(IContainer container) : this() { if (container != null) container.Add(this); }
        public AlphaStyles AlphaStyles { get; private set; }
        public TreeList TreeListControl { get; set; }
        public bool Enabled { get; set; }
    }
}

namespace DevExpress.XtraTreeList
{
    public enum LineStyle { None, Percent50, Dark, Light, Wide, Large, Solid, Dash, Dot, DashDot, DashDotDot, DotDash }
    public enum HitInfoType { None, Empty, Cell, Button, StateImage, SelectImage, Column, ColumnEdge, RowIndicator, Row, PreviewArea, BehindColumn, FilterPanel }
    public enum DragNodesMode { None, Single, Multiple }
    public enum DropNodesMode { Default, Standard, Advanced }
    public enum TreeListDragNodesMode { None, Standard, Advanced, Single }
    public enum DragInsertPosition { None, AsChild, Before, After }

    public class TreeListOptionsBehavior
    {
        public TreeListOptionsBehavior() { Editable = true; AllowExpandOnDblClick = true; }
        public bool Editable { get; set; }
        public bool AutoChangeParent { get; set; }
        public bool ImmediateEditor { get; set; }
        public bool PopulateServiceColumns { get; set; }
        public bool ResizeNodes { get; set; }
        public bool AllowIndeterminateCheckState { get; set; }
        public bool SmartMouseHover { get; set; }
        public bool AllowExpandOnDblClick { get; set; }
        public bool AutoFocusNewNode { get; set; }
        public TreeListDragNodesMode DragNodes { get; set; }
        public bool KeepSelectedOnClick { get; set; }
        public bool ShowEditorOnMouseUp { get; set; }
        public bool EnableFiltering { get; set; }
    }

    public class TreeListOptionsDragAndDrop
    {
        public DragNodesMode DragNodesMode { get; set; }
        public DropNodesMode DropNodesMode { get; set; }
    }

    public class TreeListOptionsLayout { public bool AddNewColumns { get; set; } }
    public class TreeListOptionsMenu { public bool EnableColumnMenu { get; set; } public bool EnableFooterMenu { get; set; } }
    public class TreeListOptionsNavigation { public bool AutoFocusNewNode { get; set; } public bool MoveOnEdit { get; set; } public bool AutoMoveRowFocus { get; set; } public bool EnterMovesNextColumn { get; set; } public bool UseTabKey { get; set; } }

    public class TreeListOptionsSelection
    {
        public TreeListOptionsSelection() { EnableAppearanceFocusedCell = true; EnableAppearanceFocusedRow = true; }
        public bool EnableAppearanceFocusedCell { get; set; }
        public bool EnableAppearanceFocusedRow { get; set; }
        public bool MultiSelect { get; set; }
    }

    public class TreeListOptionsView
    {
        private readonly TreeList _owner;
        private bool _showCheckBoxes, _showRoot = true;
        internal TreeListOptionsView(TreeList owner) { _owner = owner; ShowIndicator = true; ShowColumns = true; ShowHorzLines = true; ShowVertLines = true; }
        public bool ShowIndicator { get; set; }
        public bool ShowColumns { get; set; }
        public bool ShowHorzLines { get; set; }
        public bool ShowVertLines { get; set; }
        public bool ShowRoot { get { return _showRoot; } set { _showRoot = value; _owner.ShowRootLines = value; } }
        public bool ShowCheckBoxes { get { return _showCheckBoxes; } set { _showCheckBoxes = value; _owner.CheckBoxes = value; if (value) _owner.SyncAllChecks(); } }
        public bool ShowButtons { get { return _owner.ShowPlusMinus; } set { _owner.ShowPlusMinus = value; } }
        public bool ShowFocusedFrame { get; set; }
        public bool AutoWidth { get; set; }
    }

    public class TreeListAppearanceCollection
    {
        public TreeListAppearanceCollection()
        {
            FocusedRow = new AppearanceObject(); SelectedRow = new AppearanceObject(); FocusedCell = new AppearanceObject();
            Row = new AppearanceObject(); TreeLine = new AppearanceObject(); HeaderPanel = new AppearanceObject();
            Empty = new AppearanceObject(); EvenRow = new AppearanceObject(); OddRow = new AppearanceObject(); HideSelectionRow = new AppearanceObject();
        }
        public AppearanceObject FocusedRow { get; private set; }
        public AppearanceObject SelectedRow { get; private set; }
        public AppearanceObject FocusedCell { get; private set; }
        public AppearanceObject Row { get; private set; }
        public AppearanceObject TreeLine { get; private set; }
        public AppearanceObject HeaderPanel { get; private set; }
        public AppearanceObject Empty { get; private set; }
        public AppearanceObject EvenRow { get; private set; }
        public AppearanceObject OddRow { get; private set; }
        public AppearanceObject HideSelectionRow { get; private set; }
    }

    /// <summary>The selected nodes. Without MultiSelect it holds the focused node.</summary>
    public class TreeListMultiSelection : IEnumerable
    {
        private readonly TreeList _owner;
        private readonly List<TreeListNode> _items = new List<TreeListNode>();
        internal TreeListMultiSelection(TreeList owner) { _owner = owner; }
        public int Count { get { return _items.Count; } }
        public TreeListNode this[int index] { get { return _items[index]; } }
        public bool Contains(TreeListNode node) { return _items.Contains(node); }
        public void Add(TreeListNode node) { if (node != null && !_items.Contains(node)) { _items.Add(node); _owner.PaintSelection(node); _owner.OnSelectionChanged(); } }
        public void Add(IEnumerable nodes) { foreach (TreeListNode n in nodes) Add(n); }
        public void Remove(TreeListNode node) { if (_items.Remove(node)) { _owner.PaintSelection(node); _owner.OnSelectionChanged(); } }
        public void Clear() { var old = _items.ToArray(); _items.Clear(); foreach (var n in old) _owner.PaintSelection(n); if (old.Length > 0) _owner.OnSelectionChanged(); }
        public void Set(TreeListNode node) { Clear(); Add(node); }
        public IEnumerator GetEnumerator() { return new List<TreeListNode>(_items).GetEnumerator(); }
    }

    public class TreeListHitInfo
    {
        public TreeListNode Node { get; set; }
        public TreeListColumn Column { get; set; }
        public HitInfoType HitInfoType { get; set; }
        public Point MousePoint { get; set; }
    }

    public class NodeEventArgs : EventArgs
    {
        public NodeEventArgs(TreeListNode node) { Node = node; }
        public TreeListNode Node { get; private set; }
    }
    public delegate void NodeEventHandler(object sender, NodeEventArgs e);

    public class FocusedNodeChangedEventArgs : NodeEventArgs
    {
        public FocusedNodeChangedEventArgs(TreeListNode oldNode, TreeListNode node) : base(node) { OldNode = oldNode; }
        public TreeListNode OldNode { get; private set; }
    }
    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);

    public class BeforeFocusNodeEventArgs : NodeEventArgs
    {
        public BeforeFocusNodeEventArgs(TreeListNode oldNode, TreeListNode node) : base(node) { OldNode = oldNode; CanFocus = true; }
        public TreeListNode OldNode { get; private set; }
        public bool CanFocus { get; set; }
    }
    public delegate void BeforeFocusNodeEventHandler(object sender, BeforeFocusNodeEventArgs e);

    public class BeforeExpandEventArgs : NodeEventArgs
    {
        public BeforeExpandEventArgs(TreeListNode node) : base(node) { CanExpand = true; }
        public bool CanExpand { get; set; }
    }
    public delegate void BeforeExpandEventHandler(object sender, BeforeExpandEventArgs e);

    public class BeforeCollapseEventArgs : NodeEventArgs
    {
        public BeforeCollapseEventArgs(TreeListNode node) : base(node) { CanCollapse = true; }
        public bool CanCollapse { get; set; }
    }
    public delegate void BeforeCollapseEventHandler(object sender, BeforeCollapseEventArgs e);

    public class CheckNodeEventArgs : NodeEventArgs
    {
        public CheckNodeEventArgs(TreeListNode node, CheckState prevState, CheckState state) : base(node) { PrevState = prevState; State = state; CanCheck = true; }
        public CheckState PrevState { get; private set; }
        public CheckState State { get; set; }
        public bool CanCheck { get; set; }
    }
    public delegate void CheckNodeEventHandler(object sender, CheckNodeEventArgs e);

    public class CellValueChangedEventArgs : NodeEventArgs
    {
        public CellValueChangedEventArgs(TreeListColumn column, TreeListNode node, object value) : base(node) { Column = column; Value = value; }
        public TreeListColumn Column { get; private set; }
        public object Value { get; set; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class GetCustomNodeCellStyleEventArgs : NodeEventArgs
    {
        public GetCustomNodeCellStyleEventArgs(TreeListColumn column, TreeListNode node, AppearanceObject appearance) : base(node) { Column = column; Appearance = appearance; }
        public TreeListColumn Column { get; private set; }
        public AppearanceObject Appearance { get; private set; }
    }
    public delegate void GetCustomNodeCellStyleEventHandler(object sender, GetCustomNodeCellStyleEventArgs e);

    public class CustomDrawNodeCellEventArgs : GetCustomNodeCellStyleEventArgs
    {
        public CustomDrawNodeCellEventArgs(TreeListColumn column, TreeListNode node, AppearanceObject appearance) : base(column, node, appearance) { }
        public bool Handled { get; set; }
        public string CellText { get; set; }
    }
    public delegate void CustomDrawNodeCellEventHandler(object sender, CustomDrawNodeCellEventArgs e);

    public class GetSelectImageEventArgs : NodeEventArgs
    {
        public GetSelectImageEventArgs(TreeListNode node, bool focusedNode, int imageIndex) : base(node) { FocusedNode = focusedNode; NodeImageIndex = imageIndex; }
        public bool FocusedNode { get; private set; }
        public int NodeImageIndex { get; set; }
    }
    public delegate void GetSelectImageEventHandler(object sender, GetSelectImageEventArgs e);

    public class GetStateImageEventArgs : NodeEventArgs
    {
        public GetStateImageEventArgs(TreeListNode node, int imageIndex) : base(node) { NodeImageIndex = imageIndex; }
        public int NodeImageIndex { get; set; }
    }
    public delegate void GetStateImageEventHandler(object sender, GetStateImageEventArgs e);

    public class CalcNodeDragImageIndexEventArgs : NodeEventArgs
    {
        public CalcNodeDragImageIndexEventArgs(TreeListNode node, int imageIndex, Point pt, DragEventArgs dragArgs) : base(node) { ImageIndex = imageIndex; PtClient = pt; DragArgs = dragArgs; }
        public int ImageIndex { get; set; }
        public Point PtClient { get; private set; }
        public DragEventArgs DragArgs { get; private set; }
    }
    public delegate void CalcNodeDragImageIndexEventHandler(object sender, CalcNodeDragImageIndexEventArgs e);

    public class TreeListMenuItemClickEventArgs : EventArgs
    {
        public TreeListMenuItemClickEventArgs(TreeListColumn column, string menuItem) { Column = column; MenuItem = menuItem; }
        public TreeListColumn Column { get; private set; }
        public string MenuItem { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void TreeListMenuItemClickEventHandler(object sender, TreeListMenuItemClickEventArgs e);

    public class DXDragEventArgs : EventArgs
    {
        public DXDragEventArgs(DragEventArgs args, TreeListNode node, TreeListNode targetNode, DragInsertPosition position)
        { Args = args; Node = node; TargetNode = targetNode; DragInsertPosition = position; }
        public DragEventArgs Args { get; private set; }
        public TreeListNode Node { get; private set; }
        public TreeListNode TargetNode { get; private set; }
        public DragInsertPosition DragInsertPosition { get; private set; }
        public DragDropEffects Effect { get { return Args.Effect; } set { Args.Effect = value; } }
    }

    /// <summary>The tree list: a TreeView whose nodes are TreeListNodes.</summary>
    public class TreeList : TreeView, ISupportInitialize
    {
        private readonly TreeListNodes _nodes;
        private TreeListNode _focused;
        private int _nextId;
        private int _loadCount;
        private int _syncing;
        private object _selectImageList, _stateImageList;
        private BorderStyles _borderStyle = BorderStyles.Default;
        private TreeListViewInfo _viewInfo;
        private TreeListNode _editNode;
        private TreeListNode _postedNode; // the node whose edited value CellValueChanged handlers may still cancel
        private object[] _postedOldValues;
        private bool _focusCancelled;
        private bool _gettingFocus;

        public TreeList()
        {
            _nodes = new TreeListNodes(this, null);
            Columns = new TreeListColumnCollection(this);
            Selection = new TreeListMultiSelection(this);
            OptionsBehavior = new TreeListOptionsBehavior();
            OptionsView = new TreeListOptionsView(this);
            OptionsSelection = new TreeListOptionsSelection();
            OptionsMenu = new TreeListOptionsMenu();
            OptionsLayout = new TreeListOptionsLayout();
            OptionsDragAndDrop = new TreeListOptionsDragAndDrop();
            OptionsNavigation = new TreeListOptionsNavigation();
            Appearance = new TreeListAppearanceCollection();
            RepositoryItems = new RepositoryItemCollection();
            LookAndFeel = new UserLookAndFeel(this);
            HideSelection = false;
            FullRowSelect = false;
        }

        public new TreeListNodes Nodes { get { return _nodes; } }
        public TreeListColumnCollection Columns { get; private set; }
        public TreeListMultiSelection Selection { get; private set; }
        public TreeListOptionsBehavior OptionsBehavior { get; private set; }
        public TreeListOptionsView OptionsView { get; private set; }
        public TreeListOptionsSelection OptionsSelection { get; private set; }
        public TreeListOptionsMenu OptionsMenu { get; private set; }
        public TreeListOptionsLayout OptionsLayout { get; private set; }
        public TreeListOptionsDragAndDrop OptionsDragAndDrop { get; private set; }
        public TreeListOptionsNavigation OptionsNavigation { get; private set; }
        public TreeListAppearanceCollection Appearance { get; private set; }
        public RepositoryItemCollection RepositoryItems { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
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
        public object ColumnsImageList { get; set; }
        public string ImageIndexFieldName { get; set; }
        public string KeyFieldName { get; set; } = "ID";
        public string ParentFieldName { get; set; } = "ParentID";
        public int TreeLevelWidth { get { return Indent; } set { Indent = Math.Max(value, 1); } }
        public bool HasFocus { get { return ContainsFocus; } }

        public TreeListViewInfo ViewInfo { get { if (_viewInfo == null) _viewInfo = CreateViewInfo(); return _viewInfo; } }
        protected virtual TreeListViewInfo CreateViewInfo() { return new TreeListViewInfo(this); }

        public new BorderStyles BorderStyle
        {
            get { return _borderStyle; }
            set
            {
                _borderStyle = value;
                base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None
                    : value == BorderStyles.Style3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle;
            }
        }

        public LineStyle TreeLineStyle { get { return ShowLines ? LineStyle.Percent50 : LineStyle.None; } set { ShowLines = value != LineStyle.None; } }

        /// <summary>Images for the nodes' ImageIndex/SelectImageIndex (an ImageList or an ImageCollection).</summary>
        public object SelectImageList
        {
            get { return _selectImageList; }
            set
            {
                Unwatch(_selectImageList);
                _selectImageList = value;
                Watch(value);
                ImageList = ImageHelper.ToImageList(value);
            }
        }

        /// <summary>Images for the nodes' StateImageIndex.</summary>
        public new object StateImageList
        {
            get { return _stateImageList; }
            set
            {
                Unwatch(_stateImageList);
                _stateImageList = value;
                Watch(value);
                if (!CheckBoxes) base.StateImageList = ImageHelper.ToImageList(value);
            }
        }

        // An ImageCollection often gets its images after it is assigned: the image lists follow its changes.
        private void Watch(object images) { var c = images as ImageCollection; if (c != null) c.Changed += ImagesChanged; }
        private void Unwatch(object images) { var c = images as ImageCollection; if (c != null) c.Changed -= ImagesChanged; }
        private void ImagesChanged(object sender, EventArgs e)
        {
            if (sender == _selectImageList) ImageList = ImageHelper.ToImageList(sender);
            if (sender == _stateImageList && !CheckBoxes) base.StateImageList = ImageHelper.ToImageList(sender);
            RefreshTexts();
        }

        // ---- events ----
        public event FocusedNodeChangedEventHandler FocusedNodeChanged;
        public event BeforeFocusNodeEventHandler BeforeFocusNode;
        public event NodeEventHandler AfterFocusNode;
        public new event BeforeExpandEventHandler BeforeExpand;
        public new event NodeEventHandler AfterExpand;
        public new event BeforeCollapseEventHandler BeforeCollapse;
        public new event NodeEventHandler AfterCollapse;
        public event CheckNodeEventHandler BeforeCheckNode;
        public event NodeEventHandler AfterCheckNode;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event CancelEventHandler ShowingEditor;
        public event GetCustomNodeCellStyleEventHandler NodeCellStyle;
        public event CustomDrawNodeCellEventHandler CustomDrawNodeCell;
        public event GetSelectImageEventHandler GetSelectImage;
        public event GetStateImageEventHandler GetStateImage;
        public event CalcNodeDragImageIndexEventHandler CalcNodeDragImageIndex;
        public event TreeListMenuItemClickEventHandler TreeListMenuItemClick;
        /// <summary>Raised when a node joins or leaves Selection.</summary>
        public event EventHandler SelectionChanged;
        internal void OnSelectionChanged() { var h = SelectionChanged; if (h != null) h(this, EventArgs.Empty); }

        public void BeginInit() { }
        public void EndInit() { RefreshTexts(); }

        // ---- nodes ----
        public void BeginUnboundLoad() { _loadCount++; BeginUpdate(); }
        public void EndUnboundLoad()
        {
            if (_loadCount > 0) _loadCount--;
            EndUpdate();
            if (_loadCount == 0 && _pendingStyle.Count > 0 && IsHandleCreated && !_styleScheduled) { _styleScheduled = true; BeginInvoke((MethodInvoker)ApplyPendingStyles); }
        }

        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode) { return AppendNode(nodeData, parentNode, (System.Data.DataRow)null); }

        // A bound node has its data row before it may be focused: the focus handlers read its fields.
        private TreeListNode AppendNode(object nodeData, TreeListNode parentNode, System.Data.DataRow row)
        {
            var node = new TreeListNode(this, parentNode, _nextId++) { Row = row };
            node.SetValues(nodeData);
            var owner = parentNode == null ? _nodes : parentNode.Nodes;
            owner.Items.Add(node);
            RefreshNode(node);
            var coll = parentNode == null ? base.Nodes : parentNode.View.Nodes;
            _syncing++;
            try { coll.Add(node.View); } finally { _syncing--; }
            if (CheckBoxes) SyncCheck(node);
            if (OptionsBehavior.AutoFocusNewNode || OptionsNavigation.AutoFocusNewNode) FocusedNode = node;
            // As DevExpress's AppendNode, the first node appended to an empty tree is focused.
            else if (parentNode == null && _nodes.Count == 1) FocusedNode = node;
            return node;
        }

        public TreeListNode AppendNode(object nodeData, int parentNodeId)
        {
            return AppendNode(nodeData, parentNodeId < 0 ? null : FindNodeByID(parentNodeId));
        }

        public TreeListNode AppendNode(object nodeData, int parentNodeId, int imageIndex, int selectImageIndex, int stateImageIndex)
        {
            var n = AppendNode(nodeData, parentNodeId);
            n.ImageIndex = imageIndex;
            n.SelectImageIndex = selectImageIndex;
            n.StateImageIndex = stateImageIndex;
            return n;
        }

        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode, object tag)
        {
            var n = AppendNode(nodeData, parentNode);
            n.Tag = tag;
            return n;
        }

        public void DeleteNode(TreeListNode node)
        {
            if (node == null) return;
            var owner = node.Owner;
            if (owner == null || !owner.Items.Contains(node)) return;
            bool hadFocus = _focused != null && (_focused == node || _focused.HasAsParent(node));
            RemoveFromSelection(node);
            owner.Items.Remove(node);
            _syncing++;
            try { RemoveView(node.View); } finally { _syncing--; }
            if (hadFocus) ChangeFocus(SelectedNode == null ? null : SelectedNode.Tag as TreeListNode);
        }

        private void RemoveFromSelection(TreeListNode node)
        {
            foreach (TreeListNode n in Selection) if (n == node || n.HasAsParent(node)) Selection.Remove(n);
        }

        public void ClearNodes()
        {
            _syncing++;
            // Nothing selected first: Mono collapses a selected node it removes, which needs the window (gone once disposed).
            try { SelectedNode = null; base.Nodes.Clear(); } finally { _syncing--; }
            _nodes.Items.Clear();
            Selection.Clear();
            _nextId = 0;
            ChangeFocus(null);
        }

        public TreeListNode FindNodeByID(int id)
        {
            foreach (var n in AllNodes(_nodes)) if (n.Id == id) return n;
            return null;
        }

        public TreeListNode FindNodeByFieldValue(string fieldName, object value)
        {
            foreach (var n in AllNodes(_nodes))
            {
                var v = n.GetValue(fieldName);
                if (Equals(v, value) || (v != null && value != null && v.ToString() == value.ToString())) return n;
            }
            return null;
        }

        public TreeListNode FindNodeByKeyID(object keyId) { return FindNodeByFieldValue(KeyFieldName, keyId); }

        public TreeListNode GetNodeByVisibleIndex(int visibleIndex)
        {
            int i = 0;
            foreach (var n in VisibleNodes(_nodes)) { if (i == visibleIndex) return n; i++; }
            return null;
        }

        public int GetVisibleIndexByNode(TreeListNode node)
        {
            int i = 0;
            foreach (var n in VisibleNodes(_nodes)) { if (n == node) return i; i++; }
            return -1;
        }

        public int GetNodeIndex(TreeListNode node)
        {
            var owner = node == null ? null : node.Owner;
            return owner == null ? -1 : owner.IndexOf(node);
        }

        public object GetDataRecordByNode(TreeListNode node) { return node == null ? null : node.Values; }

        internal static IEnumerable<TreeListNode> AllNodes(TreeListNodes nodes)
        {
            foreach (var n in nodes)
            {
                yield return n;
                foreach (var c in AllNodes(n.Nodes)) yield return c;
            }
        }

        private static IEnumerable<TreeListNode> VisibleNodes(TreeListNodes nodes)
        {
            foreach (var n in nodes)
            {
                if (!n.Visible) continue;
                yield return n;
                if (n.Expanded) foreach (var c in VisibleNodes(n.Nodes)) yield return c;
            }
        }

        /// <summary>Moves the node to this position among its siblings.</summary>
        public void SetNodeIndex(TreeListNode node, int index)
        {
            if (node == null) return;
            MoveNode(node, node.ParentNode, index);
        }

        // ---- data binding: a DataTable (or DataView) gives one node per row, linked by KeyFieldName / ParentFieldName ----
        private object _dataSource;
        public object DataSource
        {
            get { return _dataSource; }
            set { _dataSource = value; BindDataSource(); }
        }

        private System.Data.DataTable _boundTable;

        private void BindDataSource()
        {
            ClearNodes();
            if (_boundTable != null) { _boundTable.RowChanged -= BoundTable_RowChanged; _boundTable = null; }
            var table = _dataSource as System.Data.DataTable;
            var view = _dataSource as System.Data.DataView;
            if (view != null) table = view.Table;
            if (table == null) return;
            _boundTable = table;
            table.RowChanged += BoundTable_RowChanged;
            var rows = new List<System.Data.DataRow>();
            if (view != null) foreach (System.Data.DataRowView rv in view) rows.Add(rv.Row);
            else foreach (System.Data.DataRow r in table.Rows) if (r.RowState != System.Data.DataRowState.Deleted) rows.Add(r);
            string keyField = KeyFieldName, parentField = ParentFieldName;
            bool linked = !string.IsNullOrEmpty(keyField) && !string.IsNullOrEmpty(parentField) && table.Columns.Contains(keyField) && table.Columns.Contains(parentField);
            var keys = new HashSet<string>();
            var children = new Dictionary<string, List<System.Data.DataRow>>();
            var roots = new List<System.Data.DataRow>();
            if (linked) foreach (var r in rows) keys.Add(Convert.ToString(r[keyField]));
            foreach (var r in rows)
            {
                string parent = linked ? Convert.ToString(r[parentField]) : null;
                if (parent == null || !keys.Contains(parent) || parent == Convert.ToString(r[keyField])) { roots.Add(r); continue; }
                List<System.Data.DataRow> list;
                if (!children.TryGetValue(parent, out list)) children.Add(parent, list = new List<System.Data.DataRow>());
                list.Add(r);
            }
            BeginUnboundLoad();
            try { foreach (var r in roots) AppendRow(r, null, linked ? keyField : null, children); }
            finally { EndUnboundLoad(); }
        }

        // A row added to the bound table after binding becomes a node under the row its ParentFieldName names.
        private void BoundTable_RowChanged(object sender, System.Data.DataRowChangeEventArgs e)
        {
            if (e.Action != System.Data.DataRowAction.Add) return;
            var table = e.Row.Table;
            bool linked = !string.IsNullOrEmpty(KeyFieldName) && !string.IsNullOrEmpty(ParentFieldName) && table.Columns.Contains(KeyFieldName) && table.Columns.Contains(ParentFieldName);
            TreeListNode parent = null;
            if (linked)
            {
                var parentKey = Convert.ToString(e.Row[ParentFieldName]);
                foreach (var n in AllNodes(_nodes))
                    if (n.Row != null && Convert.ToString(n.Row[KeyFieldName]) == parentKey) { parent = n; break; }
            }
            AppendRow(e.Row, parent, null, null);
        }

        private void AppendRow(System.Data.DataRow row, TreeListNode parent, string keyField, Dictionary<string, List<System.Data.DataRow>> children)
        {
            var values = new object[Columns.Count];
            for (int i = 0; i < Columns.Count; i++)
            {
                var f = Columns[i].FieldName;
                if (!string.IsNullOrEmpty(f) && row.Table.Columns.Contains(f)) values[i] = row[f];
            }
            var node = AppendNode(values, parent, row);
            if (!string.IsNullOrEmpty(ImageIndexFieldName) && row.Table.Columns.Contains(ImageIndexFieldName) && !(row[ImageIndexFieldName] is DBNull))
                node.ImageIndex = Convert.ToInt32(row[ImageIndexFieldName]);
            List<System.Data.DataRow> list;
            if (keyField != null && children.TryGetValue(Convert.ToString(row[keyField]), out list))
                foreach (var c in list) AppendRow(c, node, keyField, children);
        }

        public void MoveNode(TreeListNode node, TreeListNode newParent, int index)
        {
            if (node == null || node == newParent || (newParent != null && newParent.HasAsParent(node))) return;
            var old = node.Owner;
            old.Items.Remove(node);
            _syncing++;
            try
            {
                RemoveView(node.View);
                node.ParentNode = newParent;
                var owner = newParent == null ? _nodes : newParent.Nodes;
                index = Math.Max(0, Math.Min(index, owner.Items.Count));
                owner.Items.Insert(index, node);
                if (node.Visible) (newParent == null ? base.Nodes : newParent.View.Nodes).Insert(ViewIndex(node), node.View);
                // A moved node keeps its focus.
                if (node == _focused && node.Visible) SelectedNode = node.View;
            }
            finally { _syncing--; }
        }

        /// <summary>Where a node's TreeNode goes among its siblings: after the visible ones before it.</summary>
        private int ViewIndex(TreeListNode node)
        {
            int i = 0;
            foreach (var s in node.Owner) { if (s == node) break; if (s.Visible) i++; }
            return i;
        }

        // Mono's TreeView numbers the rows after a removed node on from the node before it, even one hidden in a
        // collapsed parent, whose number is stale: the rows below then drew over the rows above. Within an update it
        // skips that, and at the update's end numbers every row again if a shown one went.
        private void RemoveView(TreeNode view) { BeginUpdate(); try { view.Remove(); } finally { EndUpdate(); } }

        internal void UpdateNodeVisibility(TreeListNode node)
        {
            _syncing++;
            try
            {
                if (!node.Visible) { if (node.View.TreeView != null || node.View.Parent != null) RemoveView(node.View); }
                else if (node.View.TreeView == null && node.View.Parent == null)
                {
                    var coll = node.ParentNode == null ? base.Nodes : node.ParentNode.View.Nodes;
                    coll.Insert(ViewIndex(node), node.View);
                }
            }
            finally { _syncing--; }
        }

        // ---- display ----
        internal List<TreeListColumn> VisibleColumns()
        {
            var list = new List<TreeListColumn>();
            foreach (TreeListColumn c in Columns) if (c.Visible) list.Add(c);
            list.Sort((a, b) => a.VisibleIndex.CompareTo(b.VisibleIndex));
            return list;
        }

        internal void RefreshTexts()
        {
            foreach (var n in AllNodes(_nodes)) RefreshNode(n);
        }

        /// <summary>Sets the node's text now; its images and style (from the handlers) follow when the tree is idle,
        /// as the handlers expect the node to be complete (its Tag set).</summary>
        internal void RefreshNode(TreeListNode node)
        {
            var cols = VisibleColumns();
            var sb = new StringBuilder();
            if (cols.Count == 0) sb.Append(node.GetDisplayText(0));
            for (int i = 0; i < cols.Count; i++)
            {
                var t = node.GetDisplayText(cols[i]);
                if (i > 0) { if (t.Length == 0) continue; sb.Append("   "); }
                sb.Append(t);
            }
            if (node.View.Text != sb.ToString()) node.View.Text = sb.ToString();
            ScheduleStyle(node);
        }

        private readonly HashSet<TreeListNode> _pendingStyle = new HashSet<TreeListNode>();
        private bool _styleScheduled;

        private void ScheduleStyle(TreeListNode node)
        {
            _pendingStyle.Add(node);
            if (_styleScheduled || !IsHandleCreated || _loadCount > 0) return;
            _styleScheduled = true;
            BeginInvoke((MethodInvoker)ApplyPendingStyles);
        }

        private void ApplyPendingStyles()
        {
            _styleScheduled = false;
            var nodes = new List<TreeListNode>(_pendingStyle);
            _pendingStyle.Clear();
            foreach (var n in nodes) if (n.TreeList == this && n.Owner != null && n.Owner.Items.Contains(n)) ApplyStyle(n);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (_pendingStyle.Count > 0 && !_styleScheduled) { _styleScheduled = true; BeginInvoke((MethodInvoker)ApplyPendingStyles); }
        }

        private void ApplyStyle(TreeListNode node)
        {
            var view = node.View;
            var cols = VisibleColumns();
            int image = node.ImageIndex, select = node.SelectImageIndex >= 0 ? node.SelectImageIndex : node.ImageIndex;
            if (GetSelectImage != null)
            {
                var e = new GetSelectImageEventArgs(node, false, image);
                GetSelectImage(this, e);
                image = e.NodeImageIndex;
                var f = new GetSelectImageEventArgs(node, true, select);
                GetSelectImage(this, f);
                select = f.NodeImageIndex;
            }
            if (ImageList != null)
            {
                view.ImageIndex = image;
                view.SelectedImageIndex = select;
            }
            int state = node.StateImageIndex;
            if (GetStateImage != null) { var s = new GetStateImageEventArgs(node, state); GetStateImage(this, s); state = s.NodeImageIndex; }
            if (!CheckBoxes && base.StateImageList != null) view.StateImageIndex = state;

            Color back = Color.Empty;
            if (NodeCellStyle != null || CustomDrawNodeCell != null)
            {
                var app = new AppearanceObject();
                app.Font = Font;
                app.ForeColor = ForeColor;
                app.BackColor = BackColor;
                var col = cols.Count > 0 ? cols[0] : (Columns.Count > 0 ? Columns[0] : null);
                if (NodeCellStyle != null) NodeCellStyle(this, new GetCustomNodeCellStyleEventArgs(col, node, app));
                if (CustomDrawNodeCell != null) CustomDrawNodeCell(this, new CustomDrawNodeCellEventArgs(col, node, app));
                view.NodeFont = app.Font == Font ? null : app.Font;
                view.ForeColor = app.ForeColor == ForeColor ? Color.Empty : app.ForeColor;
                if (app.BackColor != BackColor) back = app.BackColor;
            }
            if (Selection.Contains(node) && node != _focused) back = SystemColors.GradientInactiveCaption;
            view.BackColor = back;
        }

        internal void PaintSelection(TreeListNode node) { RefreshNode(node); }

        public void RefreshDataSource() { RefreshTexts(); }
        public void BestFitColumns() { }
        public void BeginSort() { BeginUpdate(); }
        public void EndSort() { EndUpdate(); }
        public void CollapseAll() { base.CollapseAll(); }
        public void LayoutChanged() { RefreshTexts(); }

        // ---- checks ----
        internal void SyncCheck(TreeListNode node)
        {
            if (!CheckBoxes) return;
            bool c = node.CheckState != CheckState.Unchecked;
            if (node.View.Checked == c) return;
            _syncing++;
            try { node.View.Checked = c; } finally { _syncing--; }
        }

        internal void SyncAllChecks() { foreach (var n in AllNodes(_nodes)) SyncCheck(n); }

        public void SetNodeCheckState(TreeListNode node, CheckState state, bool recursive)
        {
            node.CheckState = state;
            if (recursive) foreach (var c in node.Nodes) SetNodeCheckState(c, state, true);
        }

        protected override void OnBeforeCheck(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCheck(e);
            if (_syncing > 0) return;
            var node = e.Node.Tag as TreeListNode;
            if (node == null) return;
            var prev = node.CheckState;
            var args = new CheckNodeEventArgs(node, prev, prev == CheckState.Checked ? CheckState.Unchecked : CheckState.Checked);
            if (BeforeCheckNode != null) BeforeCheckNode(this, args);
            if (!args.CanCheck) { e.Cancel = true; return; }
            node.SetCheckStateOnly(args.State);
        }

        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            if (_syncing > 0) return;
            var node = e.Node.Tag as TreeListNode;
            if (node == null) return;
            // The view shows the state the BeforeCheckNode handlers chose.
            if (e.Node.Checked != (node.CheckState != CheckState.Unchecked)) BeginInvokeSync(node);
            if (AfterCheckNode != null) AfterCheckNode(this, new NodeEventArgs(node));
        }

        private void BeginInvokeSync(TreeListNode node)
        {
            if (IsHandleCreated) BeginInvoke((MethodInvoker)(() => SyncCheck(node)));
            else SyncCheck(node);
        }

        // ---- expand ----
        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            var node = e.Node.Tag as TreeListNode;
            if (node == null || _syncing > 0) return;
            var args = new BeforeExpandEventArgs(node);
            if (BeforeExpand != null) BeforeExpand(this, args);
            e.Cancel = !args.CanExpand;
        }

        protected override void OnAfterExpand(TreeViewEventArgs e)
        {
            base.OnAfterExpand(e);
            var node = e.Node.Tag as TreeListNode;
            if (node == null) return;
            node.SetExpandedState(true);
            if (AfterExpand != null) AfterExpand(this, new NodeEventArgs(node));
        }

        protected override void OnBeforeCollapse(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCollapse(e);
            var node = e.Node.Tag as TreeListNode;
            if (node == null || _syncing > 0) return;
            var args = new BeforeCollapseEventArgs(node);
            if (BeforeCollapse != null) BeforeCollapse(this, args);
            e.Cancel = !args.CanCollapse;
        }

        protected override void OnAfterCollapse(TreeViewEventArgs e)
        {
            base.OnAfterCollapse(e);
            var node = e.Node.Tag as TreeListNode;
            if (node == null) return;
            node.SetExpandedState(false);
            if (AfterCollapse != null) AfterCollapse(this, new NodeEventArgs(node));
        }

        // ---- focus and selection ----
        public TreeListNode FocusedNode
        {
            get { return _focused; }
            set
            {
                if (value == _focused) return;
                // No focused node: no row of the view is selected either.
                if (value == null) { _syncing++; try { SelectedNode = null; } finally { _syncing--; } ChangeFocus(null); return; }
                _focusCancelled = false;
                SelectedNode = value.View;
                // Without a handle (or for a hidden node) the TreeView raises no selection events.
                if (_focused != value && !_focusCancelled) ChangeFocus(value);
            }
        }

        public TreeListColumn FocusedColumn { get; set; }

        protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
        {
            base.OnBeforeSelect(e);
            if (_syncing > 0) return;
            var node = e.Node == null ? null : e.Node.Tag as TreeListNode;
            if (node == null || node == _focused) return;
            // The focus alone focuses no row (Mono's TreeView selects its top row when it gets the focus with none).
            if (_gettingFocus) { e.Cancel = true; return; }
            var args = new BeforeFocusNodeEventArgs(_focused, node);
            if (BeforeFocusNode != null) BeforeFocusNode(this, args);
            e.Cancel = !args.CanFocus;
            _focusCancelled = e.Cancel;
        }

        protected override void OnGotFocus(EventArgs e)
        {
            _gettingFocus = true;
            try { base.OnGotFocus(e); } finally { _gettingFocus = false; }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            // With no row selected Mono's TreeView moves by no arrow key: Up or Down focuses the top row.
            if (SelectedNode == null && TopNode != null && (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down)) { SelectedNode = TopNode; return; }
            base.OnKeyDown(e);
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            // A node moved or removed by the code changes no focus.
            if (_syncing > 0) return;
            var node = e.Node == null ? null : e.Node.Tag as TreeListNode;
            bool multi = OptionsSelection.MultiSelect && (ModifierKeys & (Keys.Control | Keys.Shift)) != 0 && e.Action != TreeViewAction.Unknown;
            if (multi && node != null)
            {
                if (Selection.Contains(node) && node != _focused && (ModifierKeys & Keys.Control) != 0) Selection.Remove(node);
                else Selection.Add(node);
                ChangeFocus(node, false);
            }
            else ChangeFocus(node);
        }

        private void ChangeFocus(TreeListNode node, bool resetSelection = true)
        {
            var old = _focused;
            _focused = node;
            // As in DevExpress, the focus moves (FocusedNodeChanged) before the selection follows it.
            if (old != node && FocusedNodeChanged != null) FocusedNodeChanged(this, new FocusedNodeChangedEventArgs(old, node));
            if (resetSelection) { Selection.Clear(); if (node != null) Selection.Add(node); }
            if (old != null) RefreshNode(old);
            if (node != null) RefreshNode(node);
            if (old == node) return;
            if (AfterFocusNode != null && node != null) AfterFocusNode(this, new NodeEventArgs(node));
        }

        public void SelectAll() { foreach (var n in AllNodes(_nodes)) Selection.Add(n); }
        public void SetFocusedNode(TreeListNode node) { FocusedNode = node; }
        public void MakeNodeVisible(TreeListNode node) { if (node != null) node.View.EnsureVisible(); }

        // ---- hit test ----
        public TreeListHitInfo CalcHitInfo(Point pt)
        {
            var hi = new TreeListHitInfo { MousePoint = pt, HitInfoType = HitInfoType.Empty };
            var tn = GetNodeAt(pt);
            if (tn == null) return hi;
            hi.Node = tn.Tag as TreeListNode;
            hi.HitInfoType = HitInfoType.Row;
            var cols = VisibleColumns();
            var b = tn.Bounds;
            if (b.Contains(pt))
            {
                hi.HitInfoType = HitInfoType.Cell;
                hi.Column = cols.Count > 0 ? cols[0] : (Columns.Count > 0 ? Columns[0] : null);
            }
            else if (pt.X < b.Left)
            {
                int imageW = ImageList != null ? ImageList.ImageSize.Width : 0;
                int stateW = base.StateImageList != null || CheckBoxes ? 16 : 0;
                if (imageW > 0 && pt.X >= b.Left - imageW - 3) hi.HitInfoType = HitInfoType.SelectImage;
                else if (stateW > 0 && pt.X >= b.Left - imageW - stateW - 6) hi.HitInfoType = HitInfoType.StateImage;
                else hi.HitInfoType = HitInfoType.Button;
            }
            return hi;
        }

        // ---- drag and drop ----
        private bool DragEnabled
        {
            get { return OptionsDragAndDrop.DragNodesMode != DragNodesMode.None || OptionsBehavior.DragNodes != TreeListDragNodesMode.None; }
        }

        protected override void OnItemDrag(ItemDragEventArgs e)
        {
            base.OnItemDrag(e);
            var tn = e.Item as TreeNode;
            var node = tn == null ? null : tn.Tag as TreeListNode;
            if (node != null && DragEnabled) DoDragDrop(node, DragDropEffects.Move | DragDropEffects.Copy);
        }

        public DXDragEventArgs GetDXDragEventArgs(DragEventArgs e)
        {
            var node = e.Data == null ? null : e.Data.GetData(typeof(TreeListNode)) as TreeListNode;
            var pt = PointToClient(new Point(e.X, e.Y));
            var tn = GetNodeAt(pt);
            var target = tn == null ? null : tn.Tag as TreeListNode;
            var pos = DragInsertPosition.None;
            if (target != null)
            {
                var b = tn.Bounds;
                int quarter = Math.Max(b.Height / 4, 1);
                pos = pt.Y < b.Top + quarter ? DragInsertPosition.Before : pt.Y >= b.Bottom - quarter ? DragInsertPosition.After : DragInsertPosition.AsChild;
            }
            return new DXDragEventArgs(e, node, target, pos);
        }

        protected override void OnDragOver(DragEventArgs e)
        {
            var node = e.Data == null ? null : e.Data.GetData(typeof(TreeListNode)) as TreeListNode;
            if (node != null && node.TreeList == this && DragEnabled) e.Effect = DragDropEffects.Move;
            if (node != null && CalcNodeDragImageIndex != null)
            {
                var dx = GetDXDragEventArgs(e);
                if (dx.TargetNode != null)
                {
                    var args = new CalcNodeDragImageIndexEventArgs(dx.TargetNode, 0, PointToClient(new Point(e.X, e.Y)), e);
                    CalcNodeDragImageIndex(this, args);
                    if (args.ImageIndex < 0) e.Effect = DragDropEffects.None;
                }
            }
            base.OnDragOver(e);
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            var dx = GetDXDragEventArgs(e);
            base.OnDragDrop(e);
            // Unless a handler refused the drop (Effect None), the dragged node moves to the drop place.
            var node = dx.Node;
            if (e.Effect == DragDropEffects.None || node == null || node.TreeList != this || !DragEnabled) return;
            if (node.Owner == null || !node.Owner.Items.Contains(node)) return;
            var target = dx.TargetNode;
            if (target == null) { MoveNode(node, null, _nodes.Count); return; }
            if (target == node || target.HasAsParent(node) || target.Owner == null || !target.Owner.Items.Contains(target)) return;
            switch (dx.DragInsertPosition)
            {
                case DragInsertPosition.Before: MoveNode(node, target.ParentNode, GetNodeIndex(target) - (node.Owner == target.Owner && GetNodeIndex(node) < GetNodeIndex(target) ? 1 : 0)); break;
                case DragInsertPosition.After: MoveNode(node, target.ParentNode, GetNodeIndex(target) + 1 - (node.Owner == target.Owner && GetNodeIndex(node) < GetNodeIndex(target) ? 1 : 0)); break;
                default: MoveNode(node, target, target.Nodes.Count); break;
            }
        }

        // ---- editing (the first visible column's value, through the TreeView's label editor) ----
        private TreeListColumn EditColumn()
        {
            var cols = VisibleColumns();
            if (FocusedColumn != null && FocusedColumn.Visible) return FocusedColumn;
            return cols.Count > 0 ? cols[0] : (Columns.Count > 0 ? Columns[0] : null);
        }

        public void ShowEditor()
        {
            var node = _focused;
            var col = EditColumn();
            if (node == null || !OptionsBehavior.Editable || (col != null && (!col.OptionsColumn.AllowEdit || col.OptionsColumn.ReadOnly))) return;
            var c = new CancelEventArgs();
            if (ShowingEditor != null) ShowingEditor(this, c);
            if (c.Cancel) return;
            _editNode = node;
            LabelEdit = true;
            node.View.Text = node.GetDisplayText(col == null ? (object)0 : col);
            node.View.BeginEdit();
        }

        public void CloseEditor() { EndCurrentEdit(); }
        public void HideEditor() { CancelCurrentEdit(); }

        public void CancelCurrentEdit()
        {
            if (_editNode != null && _editNode.View.IsEditing) _editNode.View.EndEdit(true);
            if (_postedNode != null) { _postedNode.SetValues(_postedOldValues); if (_postedNode.TreeList != null) RefreshNode(_postedNode); _postedNode = null; }
        }

        public void EndCurrentEdit()
        {
            _postedNode = null;
            if (_editNode != null && _editNode.View.IsEditing) _editNode.View.EndEdit(false);
        }

        protected override void OnBeforeLabelEdit(NodeLabelEditEventArgs e)
        {
            base.OnBeforeLabelEdit(e);
            if (_editNode == null || e.Node != _editNode.View) e.CancelEdit = true;
        }

        protected override void OnAfterLabelEdit(NodeLabelEditEventArgs e)
        {
            base.OnAfterLabelEdit(e);
            var node = _editNode;
            _editNode = null;
            LabelEdit = false;
            e.CancelEdit = true; // the node text is rebuilt from the values
            if (node == null) return;
            if (e.Label != null)
            {
                var col = EditColumn();
                var args = new CellValueChangedEventArgs(col, node, e.Label);
                if (CellValueChanging != null) CellValueChanging(this, args);
                // As in DevExpress, the node's edit lasts while CellValueChanged runs: CancelCurrentEdit takes back
                // every value set on the node since the editor opened, EndCurrentEdit keeps them.
                _postedOldValues = (object[])node.Values.Clone();
                _postedNode = node;
                node.SetValue(col == null ? (object)0 : col, args.Value);
                try { if (CellValueChanged != null) CellValueChanged(this, new CellValueChangedEventArgs(col, node, args.Value)); }
                finally { _postedNode = null; }
            }
            if (IsHandleCreated) BeginInvoke((MethodInvoker)(() => RefreshNode(node)));
            else RefreshNode(node);
        }

        protected override void OnNodeMouseDoubleClick(TreeNodeMouseClickEventArgs e)
        {
            base.OnNodeMouseDoubleClick(e);
        }

        protected virtual void RaiseTreeListMenuItemClick(TreeListMenuItemClickEventArgs e)
        {
            if (TreeListMenuItemClick != null) TreeListMenuItemClick(this, e);
        }
    }

    internal static class ImageHelper
    {
        /// <summary>An ImageList for an ImageList or an ImageCollection (or null).</summary>
        public static ImageList ToImageList(object images)
        {
            var list = images as ImageList;
            if (list != null) return list;
            var coll = images as ImageCollection;
            return coll == null ? null : coll.ToImageList();
        }
    }
}
