// Stand-in for DevExpress (not available here): RibbonForm, RibbonControl (pages > groups > item links, quick access toolbar, application menu) and gallery drop-downs, mapped onto WinForms (TabControl of ToolStrips, ContextMenuStrip).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon.Gallery;

namespace DevExpress.XtraBars.Ribbon
{
    [Flags]
    public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4, All = 7 }
    public enum RibbonVisibility { Auto, Visible, Hidden }
    public enum GallerySizeMode { None, Vertical, Both }
    public enum RibbonControlStyle { Default, Office2007, Office2010, Office2013, MacOffice, TabletOffice, OfficeUniversal }

    /// <summary>The form that carries a ribbon: finds its RibbonControl among its controls when none is set.</summary>
    public class RibbonForm : DevExpress.XtraEditors.XtraForm
    {
        RibbonControl ribbon;
        RibbonVisibility ribbonVisibility = RibbonVisibility.Auto;
        bool allowDisplayRibbon = true;

        public RibbonControl Ribbon
        {
            get { return ribbon; }
            set { ribbon = value; ApplyRibbonVisibility(); }
        }

        public RibbonVisibility RibbonVisibility
        {
            get { return ribbonVisibility; }
            set { ribbonVisibility = value; ApplyRibbonVisibility(); }
        }

        public bool AllowDisplayRibbon
        {
            get { return allowDisplayRibbon; }
            set { allowDisplayRibbon = value; ApplyRibbonVisibility(); }
        }

        public bool AllowFormSkin { get; set; }
        public Control StatusBar { get; set; }

        void ApplyRibbonVisibility()
        {
            if (ribbon == null) return;
            ribbon.Visible = allowDisplayRibbon && ribbonVisibility != RibbonVisibility.Hidden;
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            var r = e.Control as RibbonControl;
            if (r != null && ribbon == null) Ribbon = r;
        }
    }

    /// <summary>The ribbon's own item manager (its Items belong to the ribbon).</summary>
    public class RibbonBarManager : BarManager
    {
        internal RibbonBarManager(RibbonControl ribbon) : base(null) { Ribbon = ribbon; }
        public RibbonControl Ribbon { get; private set; }
        internal override BarItems CreateItems() { return new RibbonBarItems(this); }
        public new RibbonBarItems Items { get { return (RibbonBarItems)base.Items; } }
    }

    public class RibbonExpandCollapseItem : BarButtonItem { }

    public class RibbonQuickAccessToolbar
    {
        internal RibbonQuickAccessToolbar(RibbonQuickToolbarItemLinkCollection links) { ItemLinks = links; ShowCustomizeItem = true; }
        public RibbonQuickToolbarItemLinkCollection ItemLinks { get; private set; }
        public bool ShowCustomizeItem { get; set; }
    }

    public class RibbonQuickToolbarItemLinkCollection : BarItemLinkCollection
    {
        internal RibbonQuickToolbarItemLinkCollection(Action changed) : base(false, changed) { }
    }

    public class RibbonPageHeaderItemLinkCollection : BarItemLinkCollection
    {
        internal RibbonPageHeaderItemLinkCollection(Action changed) : base(false, changed) { }
    }

    public class RibbonPageGroupItemLinkCollection : BarItemLinkCollection
    {
        internal RibbonPageGroupItemLinkCollection(Action changed) : base(false, changed) { }
    }

    /// <summary>
    /// The ribbon: a tool strip (application menu button, quick access links, page header links) above a tab control
    /// with one tab per visible page; each page shows its groups side by side, each group a captioned ToolStrip of its links.
    /// </summary>
    public class RibbonControl : Control, ISupportInitialize
    {
        readonly RibbonBarManager manager;
        readonly RibbonPageCollection pages;
        readonly ToolStrip toolbarStrip;
        readonly ToolStripDropDownButton appButton;
        readonly TabControl tabs;
        readonly RibbonQuickToolbarItemLinkCollection quickLinks;
        readonly RibbonPageHeaderItemLinkCollection headerLinks;
        RibbonPage selectedPage;
        object appMenu;
        int initializing;
        bool syncingTabs;

        public RibbonControl()
        {
            manager = new RibbonBarManager(this);
            pages = new RibbonPageCollection(this);
            quickLinks = new RibbonQuickToolbarItemLinkCollection(RebuildToolbar);
            headerLinks = new RibbonPageHeaderItemLinkCollection(RebuildToolbar);
            Toolbar = new RibbonQuickAccessToolbar(quickLinks);
            ExpandCollapseItem = new RibbonExpandCollapseItem { Name = "" };
            Categories = new BarManagerCategoryCollection(manager);
            RepositoryItems = manager.RepositoryItems;

            toolbarStrip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top };
            appButton = new ToolStripDropDownButton { Text = "File", ShowDropDownArrow = false, DisplayStyle = ToolStripItemDisplayStyle.Text };
            var dummy = new ToolStripDropDown();
            dummy.Opening += (s, e) =>
            {
                e.Cancel = true;
                var dd = appMenu as IDXDropDownControl;
                if (dd != null && toolbarStrip.IsHandleCreated)
                    dd.ShowPopupFrom(null, toolbarStrip.PointToScreen(new Point(appButton.Bounds.Left, appButton.Bounds.Bottom)));
            };
            appButton.DropDown = dummy;
            tabs = new TabControl { Dock = DockStyle.Fill };
            tabs.SelectedIndexChanged += (s, e) =>
            {
                if (syncingTabs) return;
                var tp = tabs.SelectedTab;
                SetSelectedPage(tp == null ? null : (RibbonPage)tp.Tag);
            };
            Controls.Add(tabs);
            Controls.Add(toolbarStrip);
            Dock = DockStyle.Top;
            Height = 150;
            RebuildToolbar();
        }

        public event EventHandler SelectedPageChanged;

        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); OuterControls.Arrange(Parent); }

        public RibbonBarManager Manager { get { return manager; } }
        public RibbonBarItems Items { get { return manager.Items; } }
        public RibbonPageCollection Pages { get { return pages; } }
        public RibbonQuickAccessToolbar Toolbar { get; private set; }
        public RibbonQuickToolbarItemLinkCollection QuickToolbarItemLinks { get { return quickLinks; } }
        public RibbonPageHeaderItemLinkCollection PageHeaderItemLinks { get { return headerLinks; } }
        public RibbonExpandCollapseItem ExpandCollapseItem { get; private set; }
        public BarManagerCategoryCollection Categories { get; private set; }
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; private set; }
        public int MaxItemId { get; set; }
        public bool AllowMinimizeRibbon { get; set; }
        public bool Minimized { get; set; }
        public bool ShowToolbarCustomizeItem { get; set; }
        public bool ShowPageHeadersMode { get; set; }
        public bool TransparentEditors { get { return manager.TransparentEditors; } set { manager.TransparentEditors = value; } }
        public ToolTipController ToolTipController { get { return manager.ToolTipController; } set { manager.ToolTipController = value; } }
        public BarAndDockingController Controller { get { return manager.Controller; } set { manager.Controller = value; } }
        public object Images { get { return manager.Images; } set { manager.Images = value; } }
        public object LargeImages { get { return manager.LargeImages; } set { manager.LargeImages = value; } }
        public RibbonControlStyle RibbonStyle { get; set; }
        public object ApplicationIcon { get; set; }

        public string ApplicationButtonText
        {
            get { return appButton.Text; }
            set { appButton.Text = string.IsNullOrEmpty(value) ? "File" : value; }
        }

        public object ApplicationButtonDropDownControl
        {
            get { return appMenu; }
            set
            {
                appMenu = value;
                var am = value as ApplicationMenu; if (am != null && am.Ribbon == null) am.Ribbon = this;
                RebuildToolbar();
            }
        }

        /// <summary>The tab control that shows the pages.</summary>
        public TabControl PagesControl { get { return tabs; } }

        public RibbonPage SelectedPage
        {
            get { return selectedPage; }
            set { SetSelectedPage(value); }
        }

        void SetSelectedPage(RibbonPage page)
        {
            if (page != null && (!pages.Contains(page) || !page.Visible)) return;
            bool changed = page != selectedPage;
            selectedPage = page;
            if (page != null && tabs.SelectedTab != page.TabPage && tabs.TabPages.Contains(page.TabPage))
            {
                syncingTabs = true;
                try { tabs.SelectedTab = page.TabPage; } finally { syncingTabs = false; }
            }
            if (changed && initializing == 0) { var h = SelectedPageChanged; if (h != null) h(this, EventArgs.Empty); }
        }

        public void BeginInit() { initializing++; }
        public void EndInit()
        {
            if (initializing > 0) initializing--;
            if (initializing == 0) { SyncTabs(); RebuildToolbar(); }
        }

        public void ForceInitialize() { SyncTabs(); }
        public void Refresh(bool all) { Refresh(); }
        public void HideApplicationButtonContentControl() { var dd = appMenu as IDXDropDownControl; if (dd != null) dd.HidePopup(); }

        /// <summary>Shows the tabs of the visible pages in page order, keeping the selection.</summary>
        internal void SyncTabs()
        {
            if (initializing > 0) return;
            syncingTabs = true;
            try
            {
                var wanted = new List<TabPage>();
                foreach (RibbonPage p in pages) if (p.Visible) wanted.Add(p.TabPage);
                bool same = wanted.Count == tabs.TabPages.Count;
                for (int i = 0; same && i < wanted.Count; i++) same = tabs.TabPages[i] == wanted[i];
                if (!same)
                {
                    tabs.TabPages.Clear();
                    tabs.TabPages.AddRange(wanted.ToArray());
                }
            }
            finally { syncingTabs = false; }
            if (selectedPage == null || !selectedPage.Visible || !pages.Contains(selectedPage))
            {
                RibbonPage first = null;
                foreach (RibbonPage p in pages) if (p.Visible) { first = p; break; }
                SetSelectedPage(first);
            }
            else if (tabs.SelectedTab != selectedPage.TabPage)
            {
                syncingTabs = true;
                try { tabs.SelectedTab = selectedPage.TabPage; } finally { syncingTabs = false; }
            }
        }

        void RebuildToolbar()
        {
            if (toolbarStrip == null) return;
            toolbarStrip.SuspendLayout();
            var list = new List<ToolStripItem>();
            if (appMenu != null) list.Add(appButton);
            var tmp = new ToolStrip();
            quickLinks.FillInto(tmp.Items);
            foreach (ToolStripItem i in tmp.Items) list.Add(i);
            headerLinks.FillInto(tmp.Items);
            foreach (ToolStripItem i in tmp.Items) { i.Alignment = ToolStripItemAlignment.Right; list.Add(i); }
            tmp.Items.Clear();
            tmp.Dispose();
            toolbarStrip.Items.Clear();
            toolbarStrip.Items.AddRange(list.ToArray());
            toolbarStrip.ResumeLayout();
        }
    }

    public class RibbonPageCollection : CollectionBase
    {
        readonly RibbonControl ribbon;
        internal RibbonPageCollection(RibbonControl ribbon) { this.ribbon = ribbon; }
        public RibbonPage this[int index] { get { return (RibbonPage)List[index]; } }
        public RibbonPage this[string text] { get { foreach (RibbonPage p in List) if (p.Text == text || p.Name == text) return p; return null; } }
        public int Add(RibbonPage page) { return List.Add(page); }
        public RibbonPage Add(string text) { var p = new RibbonPage(text); Add(p); return p; }
        public void AddRange(RibbonPage[] pages) { foreach (var p in pages) Add(p); }
        public void Insert(int index, RibbonPage page) { List.Insert(index, page); }
        public void Remove(RibbonPage page) { List.Remove(page); }
        public bool Contains(RibbonPage page) { return List.Contains(page); }
        public int IndexOf(RibbonPage page) { return List.IndexOf(page); }
        protected override void OnInsertComplete(int index, object value) { ((RibbonPage)value).Ribbon = ribbon; ribbon.SyncTabs(); }
        protected override void OnRemoveComplete(int index, object value) { ((RibbonPage)value).Ribbon = null; ribbon.SyncTabs(); }
        protected override void OnClearComplete() { ribbon.SyncTabs(); }
    }

    /// <summary>A ribbon tab: its groups are laid out left to right on a TabPage.</summary>
    [ToolboxItem(false), DesignTimeVisible(false)]
    public class RibbonPage : Component
    {
        readonly TabPage tabPage;
        readonly FlowLayoutPanel flow;
        bool visible = true;

        public RibbonPage()
        {
            tabPage = new TabPage { Tag = this };
            flow = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true, FlowDirection = FlowDirection.LeftToRight };
            tabPage.Controls.Add(flow);
            Groups = new RibbonPageGroupCollection(this);
            Name = "";
        }
        public RibbonPage(string text) : this() { Text = text; }

        public RibbonControl Ribbon { get; internal set; }
        public RibbonPageGroupCollection Groups { get; private set; }
        public string Name { get; set; }
        public object Tag { get; set; }
        public int ImageIndex { get; set; }
        public Image Image { get; set; }
        public string KeyTip { get; set; }
        public string Text { get { return tabPage.Text; } set { tabPage.Text = value ?? ""; } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        public bool Visible
        {
            get { return visible; }
            set { if (visible == value) return; visible = value; if (Ribbon != null) Ribbon.SyncTabs(); }
        }

        internal TabPage TabPage { get { return tabPage; } }

        internal void RebuildGroups()
        {
            flow.SuspendLayout();
            flow.Controls.Clear();
            foreach (RibbonPageGroup g in Groups) flow.Controls.Add(g.Box);
            flow.ResumeLayout();
        }

        public override string ToString() { return Text; }
    }

    public class RibbonPageGroupCollection : CollectionBase
    {
        readonly RibbonPage page;
        internal RibbonPageGroupCollection(RibbonPage page) { this.page = page; }
        public RibbonPageGroup this[int index] { get { return (RibbonPageGroup)List[index]; } }
        public RibbonPageGroup this[string text] { get { foreach (RibbonPageGroup g in List) if (g.Text == text || g.Name == text) return g; return null; } }
        public int Add(RibbonPageGroup g) { return List.Add(g); }
        public RibbonPageGroup Add(string text) { var g = new RibbonPageGroup(text); Add(g); return g; }
        public void AddRange(RibbonPageGroup[] groups) { foreach (var g in groups) Add(g); }
        public void Remove(RibbonPageGroup g) { List.Remove(g); }
        public bool Contains(RibbonPageGroup g) { return List.Contains(g); }
        protected override void OnInsertComplete(int index, object value) { ((RibbonPageGroup)value).Page = page; page.RebuildGroups(); }
        protected override void OnRemoveComplete(int index, object value) { ((RibbonPageGroup)value).Page = null; page.RebuildGroups(); }
        protected override void OnClearComplete() { page.RebuildGroups(); }
    }

    /// <summary>A captioned group of item links on a ribbon page (a GroupBox holding a ToolStrip).</summary>
    [ToolboxItem(false), DesignTimeVisible(false)]
    public class RibbonPageGroup : Component
    {
        readonly GroupBox box;
        readonly ToolStrip strip;
        readonly RibbonPageGroupItemLinkCollection itemLinks;

        public RibbonPageGroup()
        {
            box = new GroupBox { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Padding = new Padding(2), Tag = this };
            strip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.None, AutoSize = true, CanOverflow = false };
            strip.RenderMode = ToolStripRenderMode.System;
            strip.Location = box.DisplayRectangle.Location;
            box.Controls.Add(strip);
            itemLinks = new RibbonPageGroupItemLinkCollection(Rebuild);
            Name = "";
            ShowCaptionButton = true;
            AllowTextClipping = true;
            AllowMinimize = true;
        }
        public RibbonPageGroup(string text) : this() { Text = text; }

        public event EventHandler CaptionButtonClick;

        public RibbonPage Page { get; internal set; }
        public RibbonControl Ribbon { get { return Page == null ? null : Page.Ribbon; } }
        public RibbonPageGroupItemLinkCollection ItemLinks { get { return itemLinks; } }
        public string Name { get; set; }
        public object Tag { get; set; }
        public bool ShowCaptionButton { get; set; }
        public bool AllowTextClipping { get; set; }
        public bool AllowMinimize { get; set; }
        public int ImageIndex { get; set; }
        public Image Glyph { get; set; }
        public string KeyTip { get; set; }
        public string Text { get { return box.Text; } set { box.Text = value ?? ""; } }
        public bool Visible { get { return box.Visible || !box.IsHandleCreated && visible; } set { visible = value; box.Visible = value; } }
        bool visible = true;

        internal Control Box { get { return box; } }

        public BarItemLink AddItem(BarItem item) { return itemLinks.Add(item); }
        public void PerformCaptionButtonClick() { var h = CaptionButtonClick; if (h != null) h(this, EventArgs.Empty); }

        void Rebuild()
        {
            strip.SuspendLayout();
            itemLinks.FillInto(strip.Items);
            strip.ResumeLayout();
        }

        public override string ToString() { return Text; }
    }

    /// <summary>The ribbon's application menu: a menu of links under the application button.</summary>
    public class ApplicationMenu : PopupMenuBase
    {
        public ApplicationMenu() : base(null) { }
        public ApplicationMenu(IContainer container) : base(container) { }
        public bool ShowRightPane { get; set; }
        public Control BottomPaneControlContainer { get; set; }
        public Control RightPaneControlContainer { get; set; }
        public int RightPaneWidth { get; set; }

        internal override void Fill(ToolStripDropDown target)
        {
            base.Fill(target);
            if (ShowRightPane && RightPaneControlContainer != null && !RightPaneControlContainer.IsDisposed)
            {
                RightPaneControlContainer.Visible = true;
                target.Items.Add(new ToolStripSeparator());
                target.Items.Add(new ToolStripControlHost(RightPaneControlContainer));
            }
            if (BottomPaneControlContainer != null && !BottomPaneControlContainer.IsDisposed)
            {
                BottomPaneControlContainer.Visible = true;
                target.Items.Add(new ToolStripSeparator());
                target.Items.Add(new ToolStripControlHost(BottomPaneControlContainer));
            }
        }
    }

    // ---------------------------------------------------------------- galleries

    public class GalleryItem
    {
        string caption = "";
        Image image, hoverImage;
        bool isChecked;
        public GalleryItem() { Visible = true; Enabled = true; }
        public GalleryItem(Image image, string caption, string description) : this() { this.image = image; this.caption = caption ?? ""; Description = description; }
        public GalleryItem(Image image, Image hoverImage, string caption, string description, int imageIndex, int hoverImageIndex, object tag, string hint)
            : this(image, caption, description) { this.hoverImage = hoverImage; ImageIndex = imageIndex; HoverImageIndex = hoverImageIndex; Tag = tag; Hint = hint; }

        internal GalleryItemGroup Group;
        internal event EventHandler Changed;
        void OnChanged() { var h = Changed; if (h != null) h(this, EventArgs.Empty); }

        public GalleryItemGroup GalleryGroup { get { return Group; } }
        public object Tag { get; set; }
        public object Value { get; set; }
        public string Hint { get; set; }
        public string Description { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public int ImageIndex { get; set; } = -1;
        public int HoverImageIndex { get; set; } = -1;
        public bool Visible { get; set; }
        public bool Enabled { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; OnChanged(); } }
        public Image Image { get { return image; } set { image = value; OnChanged(); } }
        public Image HoverImage { get { return hoverImage; } set { hoverImage = value; } }
        public bool Checked { get { return isChecked; } set { isChecked = value; OnChanged(); } }
        public override string ToString() { return caption; }
    }

    public class GalleryItemCollection : CollectionBase
    {
        readonly GalleryItemGroup group;
        internal GalleryItemCollection(GalleryItemGroup group) { this.group = group; }
        public GalleryItem this[int index] { get { return (GalleryItem)List[index]; } }
        public int Add(GalleryItem item) { return List.Add(item); }
        public void AddRange(GalleryItem[] items) { foreach (var i in items) Add(i); }
        public void Insert(int index, GalleryItem item) { List.Insert(index, item); }
        public void Remove(GalleryItem item) { List.Remove(item); }
        public bool Contains(GalleryItem item) { return List.Contains(item); }
        public int IndexOf(GalleryItem item) { return List.IndexOf(item); }
        protected override void OnInsertComplete(int index, object value) { ((GalleryItem)value).Group = group; }
    }

    public class GalleryItemGroup
    {
        public GalleryItemGroup() { Items = new GalleryItemCollection(this); Visible = true; Caption = ""; }
        public GalleryItemGroup(string caption) : this() { Caption = caption; }
        public GalleryItemCollection Items { get; private set; }
        public string Caption { get; set; }
        public string Name { get; set; }
        public bool Visible { get; set; }
        public object Tag { get; set; }
        public BaseGallery Gallery { get; internal set; }
        public override string ToString() { return Caption; }
    }

    public class GalleryItemGroupCollection : CollectionBase
    {
        readonly BaseGallery gallery;
        internal GalleryItemGroupCollection(BaseGallery gallery) { this.gallery = gallery; }
        public GalleryItemGroup this[int index] { get { return (GalleryItemGroup)List[index]; } }
        public GalleryItemGroup this[string caption] { get { foreach (GalleryItemGroup g in List) if (g.Caption == caption) return g; return null; } }
        public int Add(GalleryItemGroup g) { return List.Add(g); }
        public void AddRange(GalleryItemGroup[] groups) { foreach (var g in groups) Add(g); }
        public void Remove(GalleryItemGroup g) { List.Remove(g); }
        public void Insert(int index, GalleryItemGroup g) { List.Insert(index, g); }
        protected override void OnInsertComplete(int index, object value) { ((GalleryItemGroup)value).Gallery = gallery; }
    }

    public class GalleryItemClickEventArgs : EventArgs
    {
        public GalleryItemClickEventArgs(BaseGallery gallery, GalleryItem item) { Gallery = gallery; Item = item; }
        public BaseGallery Gallery { get; private set; }
        public GalleryItem Item { get; private set; }
    }
    public delegate void GalleryItemClickEventHandler(object sender, GalleryItemClickEventArgs e);

    public class GalleryItemEventArgs : EventArgs
    {
        public GalleryItemEventArgs(BaseGallery gallery, GalleryItem item) { Gallery = gallery; Item = item; }
        public BaseGallery Gallery { get; private set; }
        public GalleryItem Item { get; private set; }
    }
    public delegate void GalleryItemEventHandler(object sender, GalleryItemEventArgs e);

    /// <summary>A drop-down of a gallery (grouped picture buttons) above the menu links.</summary>
    public class GalleryDropDown : PopupMenuBase
    {
        public GalleryDropDown() : this(null) { }
        public GalleryDropDown(IContainer container) : base(container)
        {
            Gallery = new InDropDownGallery(this);
        }

        public event GalleryItemClickEventHandler GalleryItemClick;
        public event GalleryItemEventHandler GalleryItemHover;
        public event GalleryItemEventHandler GalleryItemLeave;

        public InDropDownGallery Gallery { get; private set; }
        Control lastView;

        internal void RaiseItemClick(GalleryItem item)
        {
            var h = GalleryItemClick; if (h != null) h(this, new GalleryItemClickEventArgs(Gallery, item));
        }
        internal void RaiseItemHover(GalleryItem item)
        {
            var h = GalleryItemHover; if (h != null) h(this, new GalleryItemEventArgs(Gallery, item));
        }
        internal void RaiseItemLeave(GalleryItem item)
        {
            var h = GalleryItemLeave; if (h != null) h(this, new GalleryItemEventArgs(Gallery, item));
        }

        internal override void Fill(ToolStripDropDown target)
        {
            base.Fill(target);
            if (lastView != null) { lastView.Dispose(); lastView = null; }
            var panel = Gallery.BuildView();
            if (panel == null) return;
            lastView = panel;
            var host = new ToolStripControlHost(panel) { AutoSize = false, Size = panel.Size };
            target.Items.Insert(0, host);
            if (target.Items.Count > 1) target.Items.Insert(1, new ToolStripSeparator());
        }
    }
}

namespace DevExpress.XtraBars.Ribbon.Gallery
{
    public enum CheckDrawMode { Default, OnlyImage, ImageAndText, OnlyText }

    public class GalleryAppearances
    {
        public GalleryAppearances()
        {
            ItemCaptionAppearance = new BarItemAppearances(); ItemDescriptionAppearance = new BarItemAppearances();
            GroupCaption = new AppearanceObject(); ItemCaption = new AppearanceObject(); ItemDescription = new AppearanceObject();
        }
        public BarItemAppearances ItemCaptionAppearance { get; private set; }
        public BarItemAppearances ItemDescriptionAppearance { get; private set; }
        public AppearanceObject GroupCaption { get; private set; }
        public AppearanceObject ItemCaption { get; private set; }
        public AppearanceObject ItemDescription { get; private set; }
    }

    public class BaseGallery
    {
        public BaseGallery()
        {
            Groups = new GalleryItemGroupCollection(this);
            Appearance = new GalleryAppearances();
            ImageSize = new Size(32, 32);
            HoverImageSize = new Size(64, 64);
            ColumnCount = 4;
            RowCount = 3;
            FixedImageSize = true;
            DrawImageBackground = true;
            ShowItemText = false;
        }
        public GalleryItemGroupCollection Groups { get; private set; }
        public GalleryAppearances Appearance { get; private set; }
        public Size ImageSize { get; set; }
        public Size HoverImageSize { get; set; }
        public int ColumnCount { get; set; }
        public int RowCount { get; set; }
        public bool AllowHoverImages { get; set; }
        public CheckDrawMode CheckDrawMode { get; set; }
        public bool DrawImageBackground { get; set; }
        public bool ShowItemText { get; set; }
        public bool FixedImageSize { get; set; }
        public Locations ItemImageLocation { get; set; }
        public GallerySizeMode SizeMode { get; set; }
        public bool AutoHideGallery { get; set; }
        public bool ShowGroupCaption { get; set; } = true;
        public object Images { get; set; }
        public object HoverImages { get; set; }

        public List<GalleryItem> GetCheckedItems()
        {
            var list = new List<GalleryItem>();
            foreach (GalleryItemGroup g in Groups) foreach (GalleryItem i in g.Items) if (i.Checked) list.Add(i);
            return list;
        }
        public List<GalleryItem> GetAllItems()
        {
            var list = new List<GalleryItem>();
            foreach (GalleryItemGroup g in Groups) foreach (GalleryItem i in g.Items) list.Add(i);
            return list;
        }
    }

    /// <summary>The gallery of a GalleryDropDown: shown as group captions over rows of picture buttons.</summary>
    public class InDropDownGallery : BaseGallery
    {
        readonly GalleryDropDown owner;
        internal InDropDownGallery(GalleryDropDown owner) { this.owner = owner; }
        public GalleryDropDown GalleryDropDown { get { return owner; } }

        internal Control BuildView()
        {
            bool any = false;
            foreach (GalleryItemGroup g in Groups) if (g.Visible && g.Items.Count > 0) any = true;
            if (!any) return null;
            int itemW = ShowItemText ? Math.Max(ImageSize.Width + 8, 160) : ImageSize.Width + 8;
            int itemH = Math.Max(ImageSize.Height + 8, ShowItemText ? 24 : 0);
            int cols = Math.Max(1, ColumnCount);
            var outer = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true, Margin = Padding.Empty };
            int width = cols * (itemW + 2) + 24, height = 0;
            foreach (GalleryItemGroup g in Groups)
            {
                if (!g.Visible || g.Items.Count == 0) continue;
                if (ShowGroupCaption && !string.IsNullOrEmpty(g.Caption))
                {
                    var cap = new Label { Text = g.Caption, AutoSize = false, Width = width - 24, Height = 18, Font = new Font(Control.DefaultFont, FontStyle.Bold) };
                    outer.Controls.Add(cap);
                    height += 20;
                }
                var grid = new FlowLayoutPanel { Width = width - 24, WrapContents = true, Margin = Padding.Empty };
                int visibleItems = 0;
                foreach (GalleryItem it in g.Items)
                {
                    if (!it.Visible) continue;
                    visibleItems++;
                    var item = it;
                    var b = new Button
                    {
                        Size = new Size(itemW, itemH),
                        Image = item.Image,
                        Text = ShowItemText ? item.Caption : "",
                        TextImageRelation = TextImageRelation.ImageBeforeText,
                        ImageAlign = ShowItemText ? ContentAlignment.MiddleLeft : ContentAlignment.MiddleCenter,
                        TextAlign = ContentAlignment.MiddleLeft,
                        Enabled = item.Enabled,
                        Margin = new Padding(1),
                        FlatStyle = FlatStyle.Flat
                    };
                    b.FlatAppearance.BorderSize = item.Checked ? 2 : 0;
                    if (!string.IsNullOrEmpty(item.Hint)) new ToolTip().SetToolTip(b, item.Hint);
                    b.Click += (s, e) => owner.RaiseItemClick(item);
                    b.MouseEnter += (s, e) => owner.RaiseItemHover(item);
                    b.MouseLeave += (s, e) => owner.RaiseItemLeave(item);
                    EventHandler changed = (s, e) => { b.Image = item.Image; b.FlatAppearance.BorderSize = item.Checked ? 2 : 0; };
                    item.Changed += changed;
                    b.Disposed += (s, e) => item.Changed -= changed;
                    grid.Controls.Add(b);
                }
                grid.Height = ((visibleItems + cols - 1) / cols) * (itemH + 2);
                outer.Controls.Add(grid);
                height += grid.Height;
            }
            int maxH = Math.Max(1, RowCount) * (itemH + 2) + 60;
            outer.Size = new Size(width, Math.Min(Math.Max(height + 8, 40), Math.Max(maxH, 200)));
            outer.MinimumSize = outer.MaximumSize = outer.Size; // Mono's drop-down gives a hosted control its preferred size
            return outer;
        }
    }
}
