// Stand-in for DevExpress (not available here): DevExpress.XtraEditors buttons, labels, panels, list boxes, scroll bar and navigator, mapped onto the matching WinForms controls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    /// <summary>A push button with an appearance, an image list (ImageCollection or ImageList) and an image location.</summary>
    public class SimpleButton : Button
    {
        private object _imageList;
        private ImageLocation _imageLocation;
        private ToolTipController _toolTipController;
        private SuperToolTip _superTip;

        public SimpleButton()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController { get; set; }
        public BorderStyles ButtonStyle { get; set; }
        public bool AutoWidthInLayoutControl { get; set; }
        public bool AllowFocus { get { return TabStop; } set { TabStop = value; SetStyle(ControlStyles.Selectable, value); } }
        public new object ImageList { get { return _imageList; } set { _imageList = value; base.ImageList = ImageCollection.AsImageList(value); ImageIndex = _imageIndex; } }
        private int _imageIndex = -1;
        /// <summary>An index past the list's end shows its last image, as the .NET button does (Mono's throws when painting); the index stays, as some forms keep a state in it.</summary>
        public new int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; base.ImageIndex = base.ImageList == null ? value : Math.Min(value, base.ImageList.Images.Count - 1); } }
        public ImageLocation ImageLocation
        {
            get { return _imageLocation; }
            set { _imageLocation = value; ImageAlign = DX.ToContent(value, ContentAlignment.MiddleLeft); TextImageRelation = DX.ToRelation(value); }
        }
        public ToolTipController ToolTipController { get { return _toolTipController ?? ToolTipController.DefaultController; } set { _toolTipController?.RemoveClientControl(this); _toolTipController = value; value?.AddClientControl(this); if (_superTip != null) ToolTipController.SetSuperTip(this, _superTip); } }
        public SuperToolTip SuperTip { get { return _superTip; } set { _superTip = value; ToolTipController.SetSuperTip(this, value); } }
        public string ToolTip { get { return ToolTipController.GetToolTip(this); } set { ToolTipController.SetToolTip(this, value); } }
    }

    public class DropDownButton : SimpleButton
    {
        public object DropDownControl { get; set; }
        public object MenuManager { get; set; }
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            var menu = DropDownControl as ContextMenuStrip;
            if (menu != null) menu.Show(this, new Point(0, Height));
            var popup = DropDownControl as DevExpress.XtraBars.IDXDropDownControl;
            if (popup != null) popup.ShowPopupFrom(null, PointToScreen(new Point(0, Height)));
        }
    }

    /// <summary>A label with an appearance (font, colours, text alignment).</summary>
    public class LabelControl : Label
    {
        private ImageAlignToText _imageAlignToText;
        private ToolTipController _toolTipController;
        public LabelControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => ApplyAppearance();
            LookAndFeel = new UserLookAndFeel(this);
        }
        private void ApplyAppearance()
        {
            Appearance.ApplyTo(this);
            if (Appearance.Image != null) Image = Appearance.Image;
            TextAlign = Appearance.TextOptions.ToContentAlignment(ContentAlignment.TopLeft);
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController { get; set; }
        public bool AllowHtmlString { get; set; }
        public bool LineVisible { get; set; }
        public LabelAutoSizeMode AutoSizeMode { get { return AutoSize ? LabelAutoSizeMode.Default : LabelAutoSizeMode.None; } set { AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal; } }
        public ImageAlignToText ImageAlignToText
        {
            get { return _imageAlignToText; }
            set { _imageAlignToText = value; if (value == ImageAlignToText.LeftCenter || value == ImageAlignToText.LeftTop || value == ImageAlignToText.LeftBottom) ImageAlign = ContentAlignment.MiddleLeft; }
        }
        public ToolTipController ToolTipController { get { return _toolTipController ?? ToolTipController.DefaultController; } set { _toolTipController?.RemoveClientControl(this); _toolTipController = value; value?.AddClientControl(this); } }
        public SuperToolTip SuperTip { get { return ToolTipController.GetSuperTip(this); } set { ToolTipController.SetSuperTip(this, value); } }
        public string ToolTip { get { return ToolTipController.GetToolTip(this); } set { ToolTipController.SetToolTip(this, value); } }
        protected override void OnPaint(PaintEventArgs e)
        {
            if (AllowHtmlString && Text != null && Text.IndexOf('<') >= 0)
            {
                string plain = System.Text.RegularExpressions.Regex.Replace(Text.Replace("<br>", "\n"), "<[^>]+>", "");
                TextRenderer.DrawText(e.Graphics, plain, Font, ClientRectangle, ForeColor, TextFormatFlags.WordBreak);
                return;
            }
            if (!string.IsNullOrEmpty(Text) && ClientSize.Height < TextRenderer.MeasureText(Text, Font).Height)
            {
                // A layout cell lower than a line of text: the line is drawn whole (GDI+ drops a line that doesn't fit).
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.NoClipping | TextFormatFlags.EndEllipsis);
                return;
            }
            base.OnPaint(e);
        }
    }

    /// <summary>A panel with an appearance and a DevExpress border style.</summary>
    public class PanelControl : Panel, ISupportInitialize
    {
        private BorderStyles _border = BorderStyles.Default;
        public PanelControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
            base.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController { get; set; }
        public new BorderStyles BorderStyle
        {
            get { return _border; }
            set { _border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : value == BorderStyles.Style3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        public Image ContentImage { get { return BackgroundImage; } set { BackgroundImage = value; } }
        public ContentAlignment ContentImageAlignment { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A group box with a caption.</summary>
    public class GroupControl : GroupBox, ISupportInitialize
    {
        public GroupControl()
        {
            Appearance = new AppearanceObject(); AppearanceCaption = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
        }
        public AppearanceObject Appearance { get; private set; }
        public AppearanceObject AppearanceCaption { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public bool ShowCaption { get; set; } = true;
        public Locations CaptionLocation { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public object StyleController { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A list box with an appearance; ItemCount is the number of items.</summary>
    public class ListBoxControl : ListBox, ISupportInitialize
    {
        private BorderStyles _border = BorderStyles.Default;
        public ListBoxControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
            IntegralHeight = false;
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController { get; set; }
        public bool HotTrackItems { get; set; }
        public int ItemCount { get { return Items.Count; } }
        public SortOrder SortOrder { get { return Sorted ? SortOrder.Ascending : SortOrder.None; } set { Sorted = value != SortOrder.None; } }
        public new BorderStyles BorderStyle
        {
            get { return _border; }
            set { _border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        public object GetItem(int index) { return index >= 0 && index < Items.Count ? Items[index] : null; }
        public object GetItemValue(int index) { return GetItem(index); }
        public void BeginInit() { }
        public void EndInit() { }
        // Once all its rows fit it shows them from the first, as DevExpress's does (Mono keeps the scroll it took while smaller).
        protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); if (Items.Count * ItemHeight <= ClientSize.Height) TopIndex = 0; }
    }

    /// <summary>A checked list of CheckedListBoxItems; ItemCheck is raised after the state changed.</summary>
    public class CheckedListBoxControl : CheckedListBox, ISupportInitialize
    {
        private readonly CheckedListBoxItemCollection _items = new CheckedListBoxItemCollection();
        private BorderStyles _border = BorderStyles.Default;
        private bool _filling;
        private int _update;

        public CheckedListBoxControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
            IntegralHeight = false;
            CheckOnClick = true;
            _items.CollectionChanged += (s, e) => Fill();
        }

        private void Fill()
        {
            if (_update > 0) return;
            _filling = true;
            try
            {
                int top = TopIndex, sel = SelectedIndex;
                base.BeginUpdate();
                base.Items.Clear();
                foreach (CheckedListBoxItem i in _items) base.Items.Add(i, i.CheckState);
                base.EndUpdate();
                if (sel < base.Items.Count && SelectionMode != SelectionMode.None) SelectedIndex = sel;
                if (top < base.Items.Count) TopIndex = top;
            }
            finally { _filling = false; }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new CheckedListBoxItemCollection Items { get { return _items; } }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController { get; set; }
        public bool HotTrackItems { get; set; }
        public int ItemCount { get { return _items.Count; } }
        public SortOrder SortOrder { get; set; }
        public new BorderStyles BorderStyle
        {
            get { return _border; }
            set { _border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }

        /// <summary>The checked items, as the item list holds them now.</summary>
        public new List<CheckedListBoxItem> CheckedItems
        {
            get { var r = new List<CheckedListBoxItem>(); foreach (CheckedListBoxItem i in _items) if (i.CheckState == CheckState.Checked) r.Add(i); return r; }
        }
        public List<int> CheckedIndicesList { get { var r = new List<int>(); for (int i = 0; i < _items.Count; i++) if (_items[i].CheckState == CheckState.Checked) r.Add(i); return r; } }

        public new event DevExpress.XtraEditors.Controls.ItemCheckEventHandler ItemCheck;

        protected override void OnItemCheck(System.Windows.Forms.ItemCheckEventArgs ice)
        {
            base.OnItemCheck(ice);
            if (_filling) return;
            if (ice.Index >= 0 && ice.Index < _items.Count)
            {
                var it = _items[ice.Index];
                if (!it.Enabled) { ice.NewValue = ice.CurrentValue; return; }
                it.SetStateSilently(ice.NewValue);
            }
            ItemCheck?.Invoke(this, new DevExpress.XtraEditors.Controls.ItemCheckEventArgs(ice.Index, ice.NewValue));
        }

        public new void SetItemChecked(int index, bool value) { SetItemCheckState(index, value ? CheckState.Checked : CheckState.Unchecked); }
        public new void SetItemCheckState(int index, CheckState value) { base.SetItemCheckState(index, value); }
        public new bool GetItemChecked(int index) { return _items[index].CheckState == CheckState.Checked; }
        public new CheckState GetItemCheckState(int index) { return _items[index].CheckState; }
        public void CheckAll() { for (int i = 0; i < _items.Count; i++) SetItemCheckState(i, CheckState.Checked); }
        public void UnCheckAll() { for (int i = 0; i < _items.Count; i++) SetItemCheckState(i, CheckState.Unchecked); }
        public object GetItemValue(int index) { return _items[index].Value; }

        public new void BeginUpdate() { _update++; base.BeginUpdate(); }
        public new void EndUpdate() { if (_update > 0) _update--; if (_update == 0) Fill(); base.EndUpdate(); }
        public void BeginInit() { _update++; }
        public void EndInit() { if (_update > 0) _update--; if (_update == 0) Fill(); }
    }

    /// <summary>A list box showing an image beside each item (ImageListBoxItem or plain objects).</summary>
    public class ImageListBoxControl : ListBoxControl
    {
        private object _imageList;
        public ImageListBoxControl() { DrawMode = DrawMode.OwnerDrawFixed; ItemHeight = 20; }
        public object ImageList
        {
            get { return _imageList; }
            set { _imageList = value; var ic = value as ImageCollection; if (ic != null) ItemHeight = Math.Max(ItemHeight, Math.Min(200, ic.ImageSize.Height + 4)); Invalidate(); }
        }
        public new ImageListBoxItemCollection Items { get { return new ImageListBoxItemCollection(base.Items); } }
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index >= 0 && e.Index < base.Items.Count)
            {
                var it = base.Items[e.Index] as ImageListBoxItem;
                int x = e.Bounds.X + 2;
                var img = it == null ? null : ImageCollection.GetImageListImage(_imageList, it.ImageIndex);
                if (img != null)
                {
                    int h = Math.Min(img.Height, e.Bounds.Height - 2); int w = img.Height == 0 ? 0 : img.Width * h / img.Height;
                    e.Graphics.DrawImage(img, new Rectangle(x, e.Bounds.Y + (e.Bounds.Height - h) / 2, w, h));
                    x += w + 4;
                }
                TextRenderer.DrawText(e.Graphics, Convert.ToString(base.Items[e.Index]), Font, new Rectangle(x, e.Bounds.Y, e.Bounds.Right - x, e.Bounds.Height), e.ForeColor, TextFormatFlags.VerticalCenter);
            }
            e.DrawFocusRectangle();
        }
    }

    /// <summary>A horizontal scroll bar.</summary>
    public class HScrollBar : System.Windows.Forms.HScrollBar
    {
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    /// <summary>The buttons of a ControlNavigator, by kind.</summary>
    public class NavigatorButtons
    {
        private readonly List<NavigatorButton> _all = new List<NavigatorButton>();
        public NavigatorButtons()
        {
            First = Make(NavigatorButtonType.First, "First"); PrevPage = Make(NavigatorButtonType.PrevPage, "Previous page");
            Prev = Make(NavigatorButtonType.Prev, "Previous"); Next = Make(NavigatorButtonType.Next, "Next");
            NextPage = Make(NavigatorButtonType.NextPage, "Next page"); Last = Make(NavigatorButtonType.Last, "Last");
            Append = Make(NavigatorButtonType.Append, "Append"); Remove = Make(NavigatorButtonType.Remove, "Delete");
            Edit = Make(NavigatorButtonType.Edit, "Edit"); EndEdit = Make(NavigatorButtonType.EndEdit, "End edit");
            CancelEdit = Make(NavigatorButtonType.CancelEdit, "Cancel edit");
        }
        private NavigatorButton Make(NavigatorButtonType t, string hint) { var b = new NavigatorButton(t, hint); _all.Add(b); return b; }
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
        public IList<NavigatorButton> All { get { return _all; } }
        public object ImageList { get; set; }
    }

    /// <summary>A row of record-navigation buttons; a click raises ButtonClick with the button, then, unless the handler set
    /// Handled, moves or removes the focused record of the NavigatableControl's view.</summary>
    public class ControlNavigator : FlowLayoutPanel
    {
        private static readonly Dictionary<NavigatorButtonType, string> Glyphs = new Dictionary<NavigatorButtonType, string>
        {
            { NavigatorButtonType.First, "|<" }, { NavigatorButtonType.PrevPage, "<<" }, { NavigatorButtonType.Prev, "<" },
            { NavigatorButtonType.Next, ">" }, { NavigatorButtonType.NextPage, ">>" }, { NavigatorButtonType.Last, ">|" },
            { NavigatorButtonType.Append, "+" }, { NavigatorButtonType.Remove, "-" }, { NavigatorButtonType.Edit, "e" },
            { NavigatorButtonType.EndEdit, "\u2713" }, { NavigatorButtonType.CancelEdit, "x" },
        };
        private readonly ToolTip _tips = new ToolTip();
        public ControlNavigator() { Buttons = new NavigatorButtons(); WrapContents = false; Height = 24; }
        public NavigatorButtons Buttons { get; private set; }
        public object NavigatableControl { get; set; }
        public object StyleController { get; set; }
        public bool ShowToolTips { get; set; }
        public event NavigatorButtonClickEventHandler ButtonClick;

        protected override void OnCreateControl() { base.OnCreateControl(); Build(); }

        private void Build()
        {
            Controls.Clear();
            foreach (var nb in Buttons.All)
            {
                if (!nb.Visible) continue;
                var img = ImageCollection.GetImageListImage(Buttons.ImageList, nb.ImageIndex);
                // Mono's button draws no text unless it is at least 9 px taller than the text's font.
                var b = new Button { Width = 24, Height = Math.Max(Font.Height + 9, Height - 4), Margin = new Padding(1), Tag = nb, Enabled = nb.Enabled, Image = img, Text = img == null ? Glyphs[nb.ButtonType] : string.Empty, FlatStyle = FlatStyle.Flat };
                _tips.SetToolTip(b, nb.Hint);
                b.Click += (s, e) => DoClick((NavigatorButton)((Control)s).Tag);
                Controls.Add(b);
            }
        }

        public void DoClick(NavigatorButton button)
        {
            var e = new NavigatorButtonClickEventArgs(button);
            ButtonClick?.Invoke(this, e);
            var grid = NavigatableControl as DevExpress.XtraGrid.GridControl;
            if (!e.Handled && grid != null) grid.DoNavigatorAction(button.ButtonType);
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>The items of an ImageListBoxControl (a view over its list).</summary>
    public class ImageListBoxItemCollection : IEnumerable
    {
        private readonly ListBox.ObjectCollection _inner;
        internal ImageListBoxItemCollection(ListBox.ObjectCollection inner) { _inner = inner; }
        public int Count { get { return _inner.Count; } }
        public object this[int index] { get { return _inner[index]; } }
        public int Add(object value) { return _inner.Add(value); }
        public int Add(object value, int imageIndex) { return _inner.Add(new ImageListBoxItem(value, imageIndex)); }
        public int Add(ImageListBoxItem item) { return _inner.Add(item); }
        public void AddRange(object[] items) { _inner.AddRange(items); }
        public void Clear() { _inner.Clear(); }
        public void Remove(object item) { _inner.Remove(item); }
        public void RemoveAt(int index) { _inner.RemoveAt(index); }
        public void Insert(int index, object item) { _inner.Insert(index, item); }
        public bool Contains(object item) { return _inner.Contains(item); }
        public int IndexOf(object item) { return _inner.IndexOf(item); }
        public IEnumerator GetEnumerator() { return _inner.GetEnumerator(); }
    }
}
