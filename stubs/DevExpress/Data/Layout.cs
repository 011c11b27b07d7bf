// Stand-in for DevExpress (not available here): XtraLayout (LayoutControl, groups, items, tabbed groups), mapped onto WinForms.
// Each item's control is placed at the item's Location and Size (scaled when the control is resized; a hidden item takes
// no room, and no item less than its least height, the layout scrolling instead), captions, group frames and separators
// are painted by the host; tabbed groups become a TabControl.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public struct Padding
    {
        public Padding(int left, int right, int top, int bottom) : this() { Left = left; Right = right; Top = top; Bottom = bottom; }
        public Padding(int all) : this(all, all, all, all) { }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public int Width { get { return Left + Right; } }
        public int Height { get { return Top + Bottom; } }
    }

    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }

    public class LayoutGroupEventArgs : EventArgs
    {
        public LayoutGroupEventArgs(LayoutGroup group) { Group = group; }
        public LayoutGroup Group { get; private set; }
    }

    public delegate void LayoutGroupEventHandler(object sender, LayoutGroupEventArgs e);
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize, UseDefaultSettings }
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AlignWithChildren, AutoSize, CustomSize }

    public class BaseLayoutItemOptionsToolTip
    {
        public string ToolTip { get; set; }
        public string ToolTipTitle { get; set; }
        public ToolTipIconType ToolTipIconType { get; set; }
        public string IconToolTip { get; set; }
    }

    public class LayoutGroupItemTextOptions
    {
        public TextAlignModeGroup TextAlignMode { get; set; }
        public int TextToControlDistance { get; set; }
    }

    public class OptionsCustomizationForm
    {
        public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; }
    }

    public class OptionsView
    {
        public bool UseSkinIndents { get; set; }
    }

    /// <summary>Base of every layout element: its place in the parent group and its caption.</summary>
    public abstract class BaseLayoutItem : Component, ISupportInitialize
    {
        private Point _location;
        private Size _size;
        private string _text = "";
        private bool _textVisible = true;
        private LayoutVisibility _visibility = LayoutVisibility.Always;
        private bool _paddingSet;
        private Utils.Padding _padding;
        private Utils.Padding _spacing;

        protected BaseLayoutItem()
        {
            AppearanceItemCaption = new AppearanceObject();
            OptionsToolTip = new BaseLayoutItemOptionsToolTip();
        }

        public string Name { get; set; }
        public object Tag { get; set; }
        public LayoutGroup Parent { get; internal set; }
        public Point Location { get { return _location; } set { _location = value; Changed(); } }
        public Size Size { get { return _size; } set { _size = value; Changed(); } }
        public int Width { get { return _size.Width; } set { Size = new Size(value, _size.Height); } }
        public int Height { get { return _size.Height; } set { Size = new Size(_size.Width, value); } }
        public virtual string Text { get { return _text; } set { _text = value ?? ""; Changed(); } }
        public bool TextVisible { get { return _textVisible; } set { _textVisible = value; Changed(); } }
        public Size TextSize { get; set; }
        public Locations TextLocation { get; set; }
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Utils.Padding Padding { get { return _padding; } set { _padding = value; _paddingSet = true; Changed(); } }
        public Utils.Padding Spacing { get { return _spacing; } set { _spacing = value; _paddingSet = true; Changed(); } }
        internal bool PaddingSet { get { return _paddingSet; } }
        public LayoutVisibility Visibility { get { return _visibility; } set { _visibility = value; Changed(); } }
        public string CustomizationFormText { get; set; }
        public bool ShowInCustomizationForm { get; set; }
        public bool AllowHotTrack { get; set; }
        public bool AllowHide { get; set; }
        public AppearanceObject AppearanceItemCaption { get; private set; }
        public AppearanceObject PaintAppearanceItemCaption { get { return AppearanceItemCaption; } }
        public BaseLayoutItemOptionsToolTip OptionsToolTip { get; private set; }
        public bool IsHidden { get { return !Shown; } }

        /// <summary>True when the item and all its parents are visible at run time.</summary>
        internal bool Shown
        {
            get
            {
                if (_visibility == LayoutVisibility.Never || _visibility == LayoutVisibility.OnlyInCustomization) return false;
                if (Parent != null && !Parent.Shown) return false;
                return true;
            }
        }

        internal LayoutControl Owner
        {
            get
            {
                BaseLayoutItem item = this;
                while (item.Parent != null) item = item.Parent;
                var g = item as LayoutControlGroup;
                return g == null ? null : g.OwnerControl;
            }
        }

        protected void Changed()
        {
            var owner = Owner;
            if (owner != null) owner.RequestLayout();
        }

        public virtual void BeginInit() { }
        public virtual void EndInit() { Changed(); }

        /// <summary>Controls hosted by this item (and its children), for showing/hiding and enabling.</summary>
        internal virtual IEnumerable<Control> HostedControls() { yield break; }
    }

    public class LayoutControlItem : BaseLayoutItem
    {
        private Control _control;
        private int _textToControlDistance = 5;

        public LayoutControlItem() { FillControlToClientArea = true; }
        public LayoutControlItem(LayoutControl layoutControl, Control control) : this()
        {
            Control = control;
            if (layoutControl != null && layoutControl.Root != null) layoutControl.Root.AddItem(this);
        }

        public Control Control
        {
            get { return _control; }
            set
            {
                _control = value;
                var owner = Owner;
                if (owner != null && value != null && value.Parent == null) owner.Controls.Add(value);
                Changed();
            }
        }
        public int TextToControlDistance { get { return _textToControlDistance; } set { _textToControlDistance = value; Changed(); } }
        public TextAlignModeItem TextAlignMode { get; set; }
        public ContentAlignment ControlAlignment { get; set; }
        public bool FillControlToClientArea { get; set; }
        public bool TrimClientAreaToControl { get; set; }
        public Image Image { get; set; }
        public int ImageToTextDistance { get; set; }
        public ContentAlignment ImageAlignment { get; set; }
        public int ImageIndex { get; set; }

        internal override IEnumerable<Control> HostedControls() { if (_control != null) yield return _control; }
    }

    public class EmptySpaceItem : BaseLayoutItem
    {
        public EmptySpaceItem() { TextVisible = false; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public bool FillControlToClientArea { get; set; }
    }

    public class SimpleLabelItem : BaseLayoutItem
    {
        public TextAlignModeItem TextAlignMode { get; set; }
    }

    public class SimpleSeparator : BaseLayoutItem
    {
        public SimpleSeparator() { TextVisible = false; }
    }

    public class SplitterItem : BaseLayoutItem
    {
        public SplitterItem() { TextVisible = false; }
    }

    public class LayoutGroupItemCollection : CollectionBase
    {
        private readonly LayoutGroup _owner;
        internal LayoutGroupItemCollection(LayoutGroup owner) { _owner = owner; }
        public BaseLayoutItem this[int index] { get { return (BaseLayoutItem)List[index]; } }
        public int Add(BaseLayoutItem item) { return List.Add(item); }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) List.Add(i); }
        public void Remove(BaseLayoutItem item) { List.Remove(item); }
        public bool Contains(BaseLayoutItem item) { return List.Contains(item); }
        public BaseLayoutItem FindByName(string name)
        {
            foreach (BaseLayoutItem i in List) if (i.Name == name) return i;
            return null;
        }
        protected override void OnInsertComplete(int index, object value)
        {
            var item = (BaseLayoutItem)value;
            item.Parent = _owner;
            var owner = _owner.Owner;
            if (owner != null) owner.AdoptControls(item);
            _owner.ItemsChanged();
        }
        protected override void OnRemoveComplete(int index, object value)
        {
            ((BaseLayoutItem)value).Parent = null;
            _owner.ItemsChanged();
        }
        protected override void OnClearComplete() { _owner.ItemsChanged(); }
    }

    /// <summary>A group of items laid out in the group's client area.</summary>
    public abstract class LayoutGroup : BaseLayoutItem
    {
        private bool _expanded = true;
        private bool _enabled = true;
        private int _updateCount;

        protected LayoutGroup()
        {
            Items = new LayoutGroupItemCollection(this);
            AppearanceGroup = new AppearanceObject();
            OptionsItemText = new LayoutGroupItemTextOptions();
            GroupBordersVisible = true;
        }

        public LayoutGroupItemCollection Items { get; private set; }
        public bool GroupBordersVisible { get; set; }
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public AppearanceObject AppearanceGroup { get; private set; }
        public LayoutGroupItemTextOptions OptionsItemText { get; private set; }
        public bool AllowCustomizeChildren { get; set; }
        public bool ExpandButtonVisible { get; set; }
        public bool ExpandOnDoubleClick { get; set; }
        public bool AllowDrawBackground { get; set; }
        public bool CaptionImageVisible { get; set; }
        public DefaultBoolean ShowTabPageCloseButton { get; set; }

        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                Changed();
                var owner = Owner;
                if (owner != null) owner.RaiseGroupExpandChanged(this);
            }
        }

        public bool Enabled
        {
            get { return _enabled; }
            set { _enabled = value; foreach (var c in HostedControls()) c.Enabled = value; }
        }

        public void BeginUpdate() { _updateCount++; }
        public void EndUpdate() { if (_updateCount > 0) _updateCount--; if (_updateCount == 0) Changed(); }

        public LayoutControlItem AddItem(string text, Control control)
        {
            var item = new LayoutControlItem { Text = text ?? "", TextVisible = !string.IsNullOrEmpty(text) };
            item.Name = control != null ? control.Name + "Item" : "";
            AddItem(item);
            item.Control = control;
            return item;
        }

        public BaseLayoutItem AddItem(BaseLayoutItem item)
        {
            // A new item goes below the items already there, across the group's width.
            int bottom = 0, right = 0;
            foreach (BaseLayoutItem i in Items) { bottom = Math.Max(bottom, i.Location.Y + i.Size.Height); right = Math.Max(right, i.Location.X + i.Size.Width); }
            if (item.Size.IsEmpty)
            {
                var lci = item as LayoutControlItem;
                int h = lci != null && lci.Control != null ? lci.Control.Height + 4 : 24;
                item.Size = new Size(right > 0 ? right : Math.Max(Size.Width - 20, 10), h);
            }
            item.Location = new Point(0, bottom);
            Items.Add(item);
            return item;
        }

        internal void ItemsChanged() { if (_updateCount == 0) Changed(); }

        internal override IEnumerable<Control> HostedControls()
        {
            foreach (BaseLayoutItem i in Items) foreach (var c in i.HostedControls()) yield return c;
        }
    }

    public class LayoutControlGroup : LayoutGroup
    {
        public LayoutControlGroup() { }
        internal LayoutControl OwnerControl { get; set; }
    }

    public class TabbedGroupsCollection : CollectionBase
    {
        private readonly TabbedControlGroup _owner;
        internal TabbedGroupsCollection(TabbedControlGroup owner) { _owner = owner; }
        public LayoutGroup this[int index] { get { return (LayoutGroup)List[index]; } }
        public int Add(LayoutGroup group) { return List.Add(group); }
        public void AddRange(BaseLayoutItem[] groups) { foreach (var g in groups) List.Add(g); }
        public int IndexOf(LayoutGroup group) { return List.IndexOf(group); }
        protected override void OnInsertComplete(int index, object value)
        {
            var g = (BaseLayoutItem)value;
            g.Parent = _owner;
            var owner = _owner.Owner;
            if (owner != null) owner.AdoptControls(g);
            _owner.PagesChanged();
        }
    }

    /// <summary>Groups shown as pages of a TabControl.</summary>
    public class TabbedControlGroup : LayoutGroup
    {
        private int _selectedIndex;
        internal TabControl TabControl;

        public TabbedControlGroup() { TabPages = new TabbedGroupsCollection(this); }

        public TabbedGroupsCollection TabPages { get; private set; }
        public event EventHandler SelectedPageChanged;

        public int SelectedTabPageIndex
        {
            get { return _selectedIndex; }
            set
            {
                _selectedIndex = value;
                if (TabControl != null && value >= 0 && value < TabControl.TabCount && TabControl.SelectedIndex != value) TabControl.SelectedIndex = value;
            }
        }

        public LayoutGroup SelectedTabPage
        {
            get { return _selectedIndex >= 0 && _selectedIndex < TabPages.Count ? TabPages[_selectedIndex] : null; }
            set { int i = TabPages.IndexOf(value); if (i >= 0) SelectedTabPageIndex = i; else _selectedIndex = -1; }
        }

        internal void PagesChanged() { ItemsChanged(); }

        internal void OnTabSelected(int index)
        {
            _selectedIndex = index;
            if (SelectedPageChanged != null) SelectedPageChanged(this, EventArgs.Empty);
        }

        internal override IEnumerable<Control> HostedControls()
        {
            foreach (LayoutGroup g in TabPages) foreach (var c in g.HostedControls()) yield return c;
        }
    }

    /// <summary>Hidden items of a layout control: their controls stay hidden.</summary>
    public class HiddenItemsCollection : CollectionBase
    {
        private readonly LayoutControl _owner;
        internal HiddenItemsCollection(LayoutControl owner) { _owner = owner; }
        public BaseLayoutItem this[int index] { get { return (BaseLayoutItem)List[index]; } }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) List.Add(i); }
        public int Add(BaseLayoutItem item) { return List.Add(item); }
        protected override void OnInsertComplete(int index, object value) { _owner.RequestLayout(); }
    }

    /// <summary>Places the controls of its Root group's items, and paints the captions, frames and separators.</summary>
    public class LayoutControl : Panel, ISupportInitialize
    {
        private LayoutControlGroup _root;
        private bool _initializing;
        private bool _inLayout;
        private readonly Dictionary<Control, List<PaintOp>> _paint = new Dictionary<Control, List<PaintOp>>();
        private readonly List<KeyValuePair<Rectangle, LayoutGroup>> _expandHeaders = new List<KeyValuePair<Rectangle, LayoutGroup>>();
        private readonly Dictionary<Control, Size[]> _ownSizes = new Dictionary<Control, Size[]>();
        private readonly Dictionary<BaseLayoutItem, int> _captions = new Dictionary<BaseLayoutItem, int>();
        private Point _laidAt;

        public LayoutControl()
        {
            HiddenItems = new HiddenItemsCollection(this);
            OptionsCustomizationForm = new OptionsCustomizationForm();
            OptionsView = new OptionsView();
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public LayoutControlGroup Root
        {
            get { return _root; }
            set
            {
                if (_root != null) _root.OwnerControl = null;
                _root = value;
                if (value != null) { value.OwnerControl = this; AdoptControls(value); }
                RequestLayout();
            }
        }

        public HiddenItemsCollection HiddenItems { get; private set; }
        public bool AllowCustomizationMenu { get; set; }
        public bool AllowCustomization { get; set; }
        public object Images { get; set; }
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
        public OptionsCustomizationForm OptionsCustomizationForm { get; private set; }
        public OptionsView OptionsView { get; private set; }

        public event LayoutGroupEventHandler GroupExpandChanged;

        internal void RaiseGroupExpandChanged(LayoutGroup group)
        {
            if (GroupExpandChanged != null) GroupExpandChanged(this, new LayoutGroupEventArgs(group));
        }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; RequestLayout(); }
        public void BeginUpdate() { _initializing = true; }
        public void EndUpdate() { _initializing = false; RequestLayout(); }
        public void BestFit() { RequestLayout(); }

        internal void RequestLayout()
        {
            if (_initializing || _inLayout) return;
            PerformLayout();
            Invalidate();
        }

        /// <summary>Controls of items added to the tree become children of this control.</summary>
        internal void AdoptControls(BaseLayoutItem item)
        {
            foreach (var c in item.HostedControls()) if (c.Parent == null) Controls.Add(c);
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (_initializing || _inLayout || _root == null) return;
            _inLayout = true;
            try
            {
                _paint.Clear();
                _expandHeaders.Clear();
                var hidden = new HashSet<BaseLayoutItem>();
                foreach (BaseLayoutItem h in HiddenItems)
                {
                    hidden.Add(h);
                    foreach (var c in h.HostedControls()) c.Visible = false;
                }
                FitCaptions(hidden);
                // With less room than its items' least heights, the layout scrolls, as DevExpress's does, across the
                // width left beside the scroll bar (which Mono's ClientSize doesn't take out).
                int least;
                Measure(_root, true, hidden, out _, out least);
                AutoScroll = least > ClientSize.Height;
                AutoScrollMinSize = new Size(0, AutoScroll ? least : 0);
                var r = DisplayRectangle;
                if (AutoScroll) r = new Rectangle(r.X, r.Y, Math.Min(ClientSize.Width, Width - SystemInformation.VerticalScrollBarWidth), least);
                _laidAt = r.Location;
                LayoutItem(_root, this, new Rectangle(r.X, r.Y, Math.Max(r.Width, 1), Math.Max(r.Height, 1)), hidden, true);
            }
            finally { _inLayout = false; }
            Invalidate(true);
        }

        private List<PaintOp> Ops(Control host)
        {
            List<PaintOp> list;
            if (!_paint.TryGetValue(host, out list)) { list = new List<PaintOp>(); _paint[host] = list; }
            return list;
        }

        private static bool FixedWidth(BaseLayoutItem i) { return i.SizeConstraintsType == SizeConstraintsType.Custom && i.MaxSize.Width > 0 && i.MaxSize.Width <= i.Size.Width; }
        private static bool FixedHeight(BaseLayoutItem i) { return i.SizeConstraintsType == SizeConstraintsType.Custom && i.MaxSize.Height > 0 && i.MaxSize.Height <= i.Size.Height; }

        /// <summary>
        /// The caption width of each shown item captioned beside its control, as DevExpress fits it: its TextSize where its
        /// size is custom, its text's width where it is auto-sized, else the widest text of the captions aligned with it (in
        /// the group that aligns its own, else in the whole layout).
        /// </summary>
        private void FitCaptions(HashSet<BaseLayoutItem> hidden)
        {
            _captions.Clear();
            var widest = new Dictionary<object, int>();
            var scopes = new Dictionary<BaseLayoutItem, object>();
            var items = new Stack<BaseLayoutItem>();
            items.Push(_root);
            while (items.Count > 0)
            {
                var i = items.Pop();
                if (!i.Shown || hidden.Contains(i)) continue;
                if (i is TabbedControlGroup) foreach (LayoutGroup p in ((TabbedControlGroup)i).TabPages) items.Push(p);
                else if (i is LayoutGroup) foreach (BaseLayoutItem c in ((LayoutGroup)i).Items) items.Push(c);
                var lci = i as LayoutControlItem;
                if (lci == null || !lci.TextVisible || lci.TextLocation == Locations.Top || lci.TextLocation == Locations.Bottom) continue;
                object scope = lci.TextAlignMode == TextAlignModeItem.CustomSize ? null : lci.TextAlignMode == TextAlignModeItem.AutoSize ? lci : (object)this;
                for (var g = lci.Parent; scope == this && g != null; g = g.Parent)
                {
                    var mode = g.OptionsItemText.TextAlignMode;
                    if (mode != TextAlignModeGroup.UseParentOptions) scope = mode == TextAlignModeGroup.CustomSize ? null : mode == TextAlignModeGroup.AutoSize ? lci : (object)g;
                }
                if (scope == null) { _captions[lci] = lci.TextSize.Width; continue; }
                int w, text = lci.Text.Length > 0 ? TextRenderer.MeasureText(lci.Text, CaptionFont(lci)).Width : 0;
                widest[scope] = widest.TryGetValue(scope, out w) ? Math.Max(w, text) : text;
                scopes[lci] = scope;
            }
            foreach (var kv in scopes) _captions[kv.Key] = widest[kv.Value];
        }

        private void LayoutItem(BaseLayoutItem item, Control host, Rectangle bounds, HashSet<BaseLayoutItem> hidden, bool isRoot)
        {
            bool shown = item.Shown && !hidden.Contains(item);
            if (!shown)
            {
                foreach (var c in item.HostedControls()) c.Visible = false;
                var t = item as TabbedControlGroup;
                if (t != null && t.TabControl != null) t.TabControl.Visible = false;
                return;
            }
            var tabbed = item as TabbedControlGroup;
            if (tabbed != null) { LayoutTabbed(tabbed, host, bounds, hidden); return; }
            var group = item as LayoutGroup;
            if (group != null) { LayoutGroupContent(group, host, bounds, hidden, isRoot); return; }

            var font = CaptionFont(item);
            var color = item.AppearanceItemCaption.ForeColor.IsEmpty ? ForeColor : item.AppearanceItemCaption.ForeColor;
            var inner = Deflate(bounds, item);
            if (item is SimpleLabelItem)
            {
                Ops(host).Add(PaintOp.Text(inner, item.Text, font, color, Align(item, true)));
                return;
            }
            if (item is SimpleSeparator)
            {
                bool horizontal = bounds.Width >= bounds.Height;
                Ops(host).Add(PaintOp.Line(horizontal
                    ? new Rectangle(bounds.X, bounds.Y + bounds.Height / 2, bounds.Width, 1)
                    : new Rectangle(bounds.X + bounds.Width / 2, bounds.Y, 1, bounds.Height)));
                return;
            }
            var lci = item as LayoutControlItem;
            if (lci == null) return;
            var area = inner;
            PaintOp caption = null;
            if (lci.TextVisible && (lci.Text.Length > 0 || lci.TextSize.Width > 0))
            {
                var measured = TextRenderer.MeasureText(lci.Text, font);
                int tw = _captions.ContainsKey(lci) ? _captions[lci] : measured.Width;
                int th = Math.Max(lci.TextSize.Height, measured.Height);
                int gap = lci.TextToControlDistance;
                // Beside its caption the control keeps at least its least width (its MinimumSize where set, else 40 px), as
                // DevExpress never shrinks an item below its caption and its control's minimum size: in an item squeezed
                // narrower (a layout laid out before its form has its size) the control runs past the item instead of keeping
                // no room (Mono's combo box created with no width loops when its caret is moved).
                int room = Math.Max(area.Width - tw - gap, lci.Control != null && lci.Control.MinimumSize.Width > 0 ? lci.Control.MinimumSize.Width : 40);
                Rectangle textRect;
                switch (lci.TextLocation)
                {
                    case Locations.Top:
                        textRect = new Rectangle(area.X, area.Y, area.Width, th);
                        area = new Rectangle(area.X, area.Y + th + gap, area.Width, Math.Max(area.Height - th - gap, 1));
                        break;
                    case Locations.Bottom:
                        textRect = new Rectangle(area.X, area.Bottom - th, area.Width, th);
                        area = new Rectangle(area.X, area.Y, area.Width, Math.Max(area.Height - th - gap, 1));
                        break;
                    case Locations.Right:
                        textRect = new Rectangle(area.X + room + gap, area.Y, tw, area.Height);
                        area = new Rectangle(area.X, area.Y, room, area.Height);
                        break;
                    default:
                        textRect = new Rectangle(area.X, area.Y, tw, area.Height);
                        area = new Rectangle(area.X + tw + gap, area.Y, room, area.Height);
                        break;
                }
                if (lci.Text.Length > 0) Ops(host).Add(caption = PaintOp.Text(textRect, lci.Text, font, color, Align(lci, lci.TextLocation == Locations.Top || lci.TextLocation == Locations.Bottom)));
            }
            var ctl = lci.Control;
            if (ctl == null) return;
            if (ctl.Parent != host) host.Controls.Add(ctl);
            // An item stretched past its MaxSize keeps its control in the client size that MaxSize leaves, placed by
            // ControlAlignment, as DevExpress does.
            if (lci.SizeConstraintsType == SizeConstraintsType.Custom)
            {
                int mw = lci.MaxSize.Width > 0 ? lci.MaxSize.Width - bounds.Width + area.Width : area.Width;
                int mh = lci.MaxSize.Height > 0 ? lci.MaxSize.Height - bounds.Height + area.Height : area.Height;
                if (mw < area.Width || mh < area.Height) area = AlignRect(area, new Size(Math.Max(Math.Min(mw, area.Width), 1), Math.Max(Math.Min(mh, area.Height), 1)), lci.ControlAlignment);
            }
            Size[] own = null;
            if (!lci.FillControlToClientArea)
            {
                // The control keeps its own size (the one it had before it was placed, or one the code gave it since),
                // cut to the item's area: a smaller area met once doesn't shrink it for good.
                if (!_ownSizes.TryGetValue(ctl, out own) || ctl.Size != own[1]) { own = new[] { ctl.Size, Size.Empty }; _ownSizes[ctl] = own; }
                var s = new Size(Math.Min(own[0].Width, area.Width), Math.Min(own[0].Height, area.Height));
                area = AlignRect(area, s, lci.ControlAlignment);
            }
            ctl.Bounds = area;
            // A caption beside a control lower than its item (a one-line editor keeps its own height) stays level with the
            // control, as DevExpress trims the item's client area to it.
            if (caption != null && ctl.Height < area.Height && lci.TextLocation != Locations.Top && lci.TextLocation != Locations.Bottom) caption.CentreOn(ctl.Top + ctl.Height / 2);
            // An auto-sized control wider than its item (Mono's AutoSize label grows to the right) takes the room of an
            // empty space item just before it on its row, as DevExpress widens such an item into it.
            if (ctl.AutoSize && ctl.Width > area.Width && lci.Parent != null)
                foreach (BaseLayoutItem e in lci.Parent.Items)
                    if (e is EmptySpaceItem && e.Location.Y == lci.Location.Y && e.Location.X + e.Width == lci.Location.X) ctl.Left = area.Right - Math.Min(ctl.Width, area.Width + e.Width);
            if (own != null) own[1] = ctl.Size;
            ctl.Visible = true;
        }

        private void LayoutGroupContent(LayoutGroup group, Control host, Rectangle bounds, HashSet<BaseLayoutItem> hidden, bool isRoot)
        {
            // Design-time extent of the items, and the indents around them (border, caption, padding).
            int extW = 0, extH = 0;
            foreach (BaseLayoutItem i in group.Items) { extW = Math.Max(extW, i.Location.X + i.Size.Width); extH = Math.Max(extH, i.Location.Y + i.Size.Height); }
            int extraW = Math.Max(group.Size.Width - extW, 0), extraH = Math.Max(group.Size.Height - extH, 0);
            int left, right, top, bottom;
            if (group.PaddingSet)
            {
                int pl = group.Padding.Left + group.Spacing.Left, pr = group.Padding.Right + group.Spacing.Right, pb = group.Padding.Bottom + group.Spacing.Bottom;
                int frame = Math.Max((extraW - pl - pr) / 2, 0);
                left = frame + pl; right = frame + pr; bottom = frame + pb;
            }
            else { left = right = bottom = extraW / 2; }
            bottom = Math.Min(bottom, extraH);
            top = extraH - bottom;

            bool framed = !isRoot && group.GroupBordersVisible && !(group.Parent is TabbedControlGroup);
            var font = group.AppearanceGroup.IsFontSet ? group.AppearanceGroup.Font : Font;
            int header = framed && group.TextVisible ? Math.Max(TextRenderer.MeasureText("Ag", font).Height + 4, 0) : 0;
            if (framed && !group.Expanded)
            {
                // A collapsed group shows only its header.
                var headerRect = new Rectangle(bounds.X, bounds.Y, bounds.Width, Math.Max(header, 20));
                Ops(host).Add(PaintOp.Frame(headerRect, "+ " + group.Text, font, headerRect.Height));
                _expandHeaders.Add(new KeyValuePair<Rectangle, LayoutGroup>(headerRect, group));
                foreach (var c in group.HostedControls()) c.Visible = false;
                return;
            }
            if (framed)
            {
                string caption = group.TextVisible ? (group.ExpandButtonVisible ? "- " : "") + group.Text : "";
                Ops(host).Add(PaintOp.Frame(bounds, caption, font, header));
                if (group.ExpandButtonVisible) _expandHeaders.Add(new KeyValuePair<Rectangle, LayoutGroup>(new Rectangle(bounds.X, bounds.Y, bounds.Width, Math.Max(header, 16)), group));
            }
            if (extW == 0 || extH == 0) return;
            var content = new Rectangle(bounds.X + left, bounds.Y + top, Math.Max(bounds.Width - left - right, 1), Math.Max(bounds.Height - top - bottom, 1));
            var xs = Edges(group, false, content.Width, hidden, out _, out _);
            var ys = Edges(group, true, content.Height, hidden, out _, out _);
            foreach (BaseLayoutItem i in group.Items)
            {
                if (!xs.ContainsKey(i)) { LayoutItem(i, host, Rectangle.Empty, hidden, false); continue; }
                int w = FixedWidth(i) ? i.Size.Width : xs[i][1] - xs[i][0];
                int h = FixedHeight(i) ? i.Size.Height : ys[i][1] - ys[i][0];
                LayoutItem(i, host, new Rectangle(content.X + xs[i][0], content.Y + ys[i][0], Math.Max(w, 1), Math.Max(h, 1)), hidden, false);
            }
        }

        /// <summary>
        /// Where the shown items of a group start and end along one axis in the room given, the room they take and their
        /// designed length less hidden bands: a band that no shown item covers (a hidden one's) takes none; a band across
        /// an item that can't grow keeps its length and the others share the rest (all are scaled when none can grow);
        /// no item gets less than its least length, so that they take more than the room when they don't fit in it.
        /// </summary>
        private Dictionary<BaseLayoutItem, int[]> Edges(LayoutGroup group, bool v, int room, HashSet<BaseLayoutItem> hidden, out int total, out int natural)
        {
            var items = new List<BaseLayoutItem>();
            var len = new Dictionary<BaseLayoutItem, int[]>(); // designed and least length
            var set = new SortedSet<int>();
            foreach (BaseLayoutItem i in group.Items)
            {
                if (!i.Shown || hidden.Contains(i)) continue;
                items.Add(i);
                var m = new int[2];
                Measure(i, v, hidden, out m[0], out m[1]);
                len[i] = m;
                set.Add(Start(i, v)); set.Add(Start(i, v) + m[0]);
            }
            var e = new List<int>(set);
            int n = e.Count - 1;
            var design = new int[e.Count];
            var free = new int[e.Count]; // the designed length of the bands below an edge that may grow
            var rest = new Dictionary<int, int>(); // the least room from an edge to the last one
            for (int k = 1; k <= n; k++)
            {
                var across = items.FindAll(i => Start(i, v) <= e[k - 1] && Start(i, v) + len[i][0] >= e[k]);
                design[k] = design[k - 1] + (across.Count > 0 ? e[k] - e[k - 1] : 0);
                free[k] = free[k - 1] + (across.Count > 0 && across.TrueForAll(i => len[i][1] < len[i][0]) ? e[k] - e[k - 1] : 0);
            }
            for (int k = n; k >= 0; k--)
            {
                rest[e[k]] = k < n ? rest[e[k + 1]] : 0;
                foreach (var i in items) if (Start(i, v) == e[k]) rest[e[k]] = Math.Max(rest[e[k]], rest[e[k] + len[i][0]] + len[i][1]);
            }
            natural = n < 0 ? 0 : design[n];
            total = n < 0 ? room : Math.Max(room, rest[e[0]]);
            var pos = new Dictionary<int, int>();
            for (int k = 0; k <= n; k++)
            {
                int least = k == 0 ? 0 : pos[e[k - 1]];
                foreach (var i in items) if (len[i][0] > 0 && Start(i, v) + len[i][0] == e[k]) least = Math.Max(least, pos[Start(i, v)] + len[i][1]);
                int scaled = design[n] == 0 ? 0 : free[n] == 0 ? (int)Math.Round(design[k] * (double)total / design[n])
                    : design[k] - free[k] + (int)Math.Round(free[k] * (double)Math.Max(total - design[n] + free[n], 0) / free[n]);
                pos[e[k]] = Math.Min(Math.Max(scaled, least), total - rest[e[k]]);
            }
            var places = new Dictionary<BaseLayoutItem, int[]>();
            foreach (var i in items) places[i] = new[] { pos[Start(i, v)], pos[Start(i, v) + len[i][0]] };
            return places;
        }

        private static int Start(BaseLayoutItem i, bool v) { return v ? i.Location.Y : i.Location.X; }

        /// <summary>
        /// The designed length of a shown item along an axis less its hidden bands, and its least length, at most that: none
        /// across; for a group its frame and the least length of its items (of its longest page for tabs); its MinSize when
        /// set; none for an empty space; the designed height of a one-line editor, button, label (of a line or two), caption
        /// or separator; for another control (a taller label too) its own least height (20 unless it sets one) and padding.
        /// </summary>
        private void Measure(BaseLayoutItem i, bool v, HashSet<BaseLayoutItem> hidden, out int length, out int least)
        {
            int size = v ? i.Size.Height : i.Size.Width, ext = 0, pages = 0;
            var c = i is LayoutControlItem ? ((LayoutControlItem)i).Control : null;
            length = size;
            if (i is TabbedControlGroup)
            {
                length = least = 0;
                foreach (LayoutGroup p in ((TabbedControlGroup)i).TabPages)
                {
                    int l, m;
                    Measure(p, v, hidden, out l, out m);
                    length = Math.Max(length, l); least = Math.Max(least, m); pages = Math.Max(pages, v ? p.Size.Height : p.Size.Width);
                }
                length += size - pages; least += size - pages;
            }
            else if (i is LayoutGroup)
            {
                foreach (BaseLayoutItem item in ((LayoutGroup)i).Items) ext = Math.Max(ext, Start(item, v) + (v ? item.Size.Height : item.Size.Width));
                Edges((LayoutGroup)i, v, 0, hidden, out least, out length);
                length += Math.Max(size - ext, 0); least += Math.Max(size - ext, 0);
            }
            else if (!v || i is EmptySpaceItem && i.SizeConstraintsType != SizeConstraintsType.Custom) least = 0;
            else if (i.SizeConstraintsType == SizeConstraintsType.Custom && i.MinSize.Height > 0) least = i.MinSize.Height;
            else if (c == null || (c is TextBoxBase ? !((TextBoxBase)c).Multiline : c is ComboBox || c is UpDownBase || c is ButtonBase || c is Label && size <= 2 * c.Font.Height + 4 || c is DateTimePicker)) least = size;
            else least = Math.Max(c.MinimumSize.Height, 20) + 4;
            length = Math.Max(length, 0);
            least = Math.Max(Math.Min(v ? least : 0, length), 0);
        }

        private void LayoutTabbed(TabbedControlGroup tabbed, Control host, Rectangle bounds, HashSet<BaseLayoutItem> hidden)
        {
            var tc = tabbed.TabControl;
            if (tc == null)
            {
                tc = new TabControl { Name = tabbed.Name };
                tabbed.TabControl = tc;
                tc.SelectedIndexChanged += (s, e) => { tabbed.OnTabSelected(tc.SelectedIndex); RequestLayout(); };
            }
            if (tc.Parent != host) host.Controls.Add(tc);
            // One tab page per group page, in order.
            while (tc.TabPages.Count < tabbed.TabPages.Count)
            {
                var page = new TabPage();
                page.Paint += HostPaint;
                page.MouseClick += HostMouseClick;
                tc.TabPages.Add(page);
            }
            for (int i = 0; i < tabbed.TabPages.Count; i++) tc.TabPages[i].Text = tabbed.TabPages[i].Text;
            tc.Bounds = bounds;
            tc.Visible = true;
            if (tabbed.SelectedTabPageIndex >= 0 && tabbed.SelectedTabPageIndex < tc.TabCount && tc.SelectedIndex != tabbed.SelectedTabPageIndex)
                tc.SelectedIndex = tabbed.SelectedTabPageIndex;
            for (int i = 0; i < tabbed.TabPages.Count; i++)
            {
                var page = tc.TabPages[i];
                var rect = page.ClientRectangle;
                if (rect.Width <= 0 || rect.Height <= 0) rect = new Rectangle(Point.Empty, tc.DisplayRectangle.Size);
                LayoutItem(tabbed.TabPages[i], page, rect, hidden, true);
                page.Invalidate();
            }
        }

        private Font CaptionFont(BaseLayoutItem item)
        {
            return item.AppearanceItemCaption.IsFontSet ? item.AppearanceItemCaption.Font : Font;
        }

        private static TextFormatFlags Align(BaseLayoutItem item, bool top)
        {
            var f = TextFormatFlags.EndEllipsis | (top ? TextFormatFlags.Top : TextFormatFlags.VerticalCenter);
            var to = item.AppearanceItemCaption.TextOptions;
            if (to.HAlignment == HorzAlignment.Far) f |= TextFormatFlags.Right;
            else if (to.HAlignment == HorzAlignment.Center) f |= TextFormatFlags.HorizontalCenter;
            if (to.WordWrap == WordWrap.Wrap) f |= TextFormatFlags.WordBreak;
            return f;
        }

        private static Rectangle Deflate(Rectangle r, BaseLayoutItem item)
        {
            int l = 2, rt = 2, t = 2, b = 2;
            if (item.PaddingSet)
            {
                l = item.Padding.Left + item.Spacing.Left; rt = item.Padding.Right + item.Spacing.Right;
                t = item.Padding.Top + item.Spacing.Top; b = item.Padding.Bottom + item.Spacing.Bottom;
            }
            return new Rectangle(r.X + l, r.Y + t, Math.Max(r.Width - l - rt, 1), Math.Max(r.Height - t - b, 1));
        }

        private static Rectangle AlignRect(Rectangle area, Size s, ContentAlignment a)
        {
            int x = area.X, y = area.Y;
            if (a == ContentAlignment.TopCenter || a == ContentAlignment.MiddleCenter || a == ContentAlignment.BottomCenter) x += (area.Width - s.Width) / 2;
            else if (a == ContentAlignment.TopRight || a == ContentAlignment.MiddleRight || a == ContentAlignment.BottomRight) x += area.Width - s.Width;
            if (a == ContentAlignment.MiddleLeft || a == ContentAlignment.MiddleCenter || a == ContentAlignment.MiddleRight) y += (area.Height - s.Height) / 2;
            else if (a == ContentAlignment.BottomLeft || a == ContentAlignment.BottomCenter || a == ContentAlignment.BottomRight) y += area.Height - s.Height;
            return new Rectangle(new Point(x, y), s);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // A scroll moves the controls and not what is painted: lay it out again where it is scrolled to.
            if (DisplayRectangle.Location != _laidAt) PerformLayout();
            base.OnPaint(e);
            HostPaint(this, e);
        }

        private void HostPaint(object sender, PaintEventArgs e)
        {
            List<PaintOp> ops;
            if (!_paint.TryGetValue((Control)sender, out ops)) return;
            foreach (var op in ops) op.Draw(e.Graphics, (Control)sender);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            HostMouseClick(this, e);
        }

        private void HostMouseClick(object sender, MouseEventArgs e)
        {
            foreach (var h in _expandHeaders.ToArray())
                if (h.Key.Contains(e.Location)) { h.Value.Expanded = !h.Value.Expanded; return; }
        }

        /// <summary>One thing painted by a host: a caption, a group frame or a separator line.</summary>
        private sealed class PaintOp
        {
            private int _kind;
            private Rectangle _rect;
            private string _text;
            private Font _font;
            private Color _color;
            private TextFormatFlags _flags;
            private int _header;

            public static PaintOp Text(Rectangle r, string text, Font f, Color c, TextFormatFlags flags) { return new PaintOp { _kind = 0, _rect = r, _text = text, _font = f, _color = c, _flags = flags }; }
            public static PaintOp Frame(Rectangle r, string text, Font f, int header) { return new PaintOp { _kind = 1, _rect = r, _text = text, _font = f, _header = header }; }
            public static PaintOp Line(Rectangle r) { return new PaintOp { _kind = 2, _rect = r }; }
            public void CentreOn(int y) { _rect.Y = y - _rect.Height / 2; }

            public void Draw(Graphics g, Control host)
            {
                switch (_kind)
                {
                    case 0:
                        TextRenderer.DrawText(g, _text, _font, _rect, _color, _flags);
                        break;
                    case 1:
                        using (var pen = new Pen(SystemColors.ControlDark))
                            g.DrawRectangle(pen, _rect.X, _rect.Y, _rect.Width - 1, _rect.Height - 1);
                        if (_header > 0)
                        {
                            var hr = new Rectangle(_rect.X + 1, _rect.Y + 1, _rect.Width - 2, _header - 1);
                            using (var b = new SolidBrush(SystemColors.ControlLight)) g.FillRectangle(b, hr);
                            TextRenderer.DrawText(g, _text, _font, new Rectangle(hr.X + 4, hr.Y, hr.Width - 8, hr.Height), host.ForeColor,
                                TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                        }
                        break;
                    default:
                        using (var pen = new Pen(SystemColors.ControlDark))
                            g.DrawLine(pen, _rect.X, _rect.Y, _rect.X + _rect.Width - 1, _rect.Y + _rect.Height - 1);
                        break;
                }
            }
        }
    }
}
