// Stand-in for DevExpress (not available here): DevExpress.XtraTab (XtraTabControl / XtraTabPage), mapped onto WinForms' TabControl / TabPage.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    public enum ClosePageButtonShowMode { Default = 0, InActiveTabPageHeader, InActiveTabPageHeaderAndOnMouseHover, InAllTabPageHeaders, InAllTabPagesAndTabControlHeader, InActiveTabPageAndTabControlHeader, InTabControlHeader }
    public enum TabHeaderLocation { Top = 0, Bottom = 1, Left = 2, Right = 3 }

    public class TabPageChangedEventArgs : EventArgs
    {
        public TabPageChangedEventArgs(XtraTabPage prevPage, XtraTabPage page) { PrevPage = prevPage; Page = page; }
        public XtraTabPage PrevPage { get; private set; }
        public XtraTabPage Page { get; private set; }
    }
    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);

    public class TabPageChangingEventArgs : TabPageChangedEventArgs
    {
        public TabPageChangingEventArgs(XtraTabPage prevPage, XtraTabPage page) : base(prevPage, page) { }
        public bool Cancel { get; set; }
    }
    public delegate void TabPageChangingEventHandler(object sender, TabPageChangingEventArgs e);

    /// <summary>Appearances of a tab page's header and client area.</summary>
    public class PageAppearance
    {
        public AppearanceObject Header { get; } = new AppearanceObject();
        public AppearanceObject HeaderActive { get; } = new AppearanceObject();
        public AppearanceObject HeaderDisabled { get; } = new AppearanceObject();
        public AppearanceObject HeaderHotTracked { get; } = new AppearanceObject();
        public AppearanceObject PageClient { get; } = new AppearanceObject();
    }

    /// <summary>A tab page; PageVisible hides its tab, PageEnabled stops it being chosen.</summary>
    public class XtraTabPage : TabPage
    {
        private bool _pageVisible = true, _pageEnabled = true;
        private Image _image;
        public XtraTabPage() { Appearance = new PageAppearance(); Appearance.PageClient.Changed += (s, e) => Appearance.PageClient.ApplyTo(this); }
        public XtraTabPage(string text) : this() { Text = text; }
        public PageAppearance Appearance { get; private set; }
        public XtraTabControl TabControl { get { return Owner; } }
        internal XtraTabControl Owner { get; set; }
        public bool PageVisible
        {
            get { return _pageVisible; }
            set { if (_pageVisible == value) return; _pageVisible = value; Owner?.UpdatePageVisibility(this); }
        }
        public bool PageEnabled
        {
            get { return _pageEnabled; }
            set { _pageEnabled = value; Enabled = value; Owner?.Invalidate(); }
        }
        public Image Image { get { return _image; } set { _image = value; Owner?.UpdateImages(); } }
        public DefaultBoolean ShowCloseButton { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string Tooltip { get { return ToolTipText; } set { ToolTipText = value; } }
    }

    public class XtraTabPageCollection : IEnumerable<XtraTabPage>
    {
        private readonly XtraTabControl _owner;
        internal XtraTabPageCollection(XtraTabControl owner) { _owner = owner; }
        public int Count { get { return _owner.AllPages.Count; } }
        public XtraTabPage this[int index] { get { return _owner.AllPages[index]; } }
        public XtraTabPage Add(string text) { var p = new XtraTabPage(text); Add(p); return p; }
        public XtraTabPage Add() { return Add(string.Empty); }
        public void Add(XtraTabPage page) { _owner.AddPage(page, _owner.AllPages.Count); }
        public void AddRange(XtraTabPage[] pages) { foreach (var p in pages) Add(p); }
        public void Insert(int index, XtraTabPage page) { _owner.AddPage(page, index); }
        public void Remove(XtraTabPage page) { _owner.RemovePage(page); }
        public void RemoveAt(int index) { _owner.RemovePage(_owner.AllPages[index]); }
        public void Clear() { foreach (var p in _owner.AllPages.ToArray()) _owner.RemovePage(p); }
        public bool Contains(XtraTabPage page) { return _owner.AllPages.Contains(page); }
        public int IndexOf(XtraTabPage page) { return _owner.AllPages.IndexOf(page); }
        public IEnumerator<XtraTabPage> GetEnumerator() { return _owner.AllPages.GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A tab control of XtraTabPages. SelectedPageChanging may cancel a change; SelectedPageChanged follows it.</summary>
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        internal readonly List<XtraTabPage> AllPages = new List<XtraTabPage>();
        private readonly XtraTabPageCollection _pages;
        private bool _internal;
        private XtraTabPage _prev;
        private object _images;
        private ImageList _pageImages;
        private DefaultBoolean _showTabHeader = DefaultBoolean.Default;

        public XtraTabControl()
        {
            _pages = new XtraTabPageCollection(this);
            Appearance = new AppearanceObject();
            AppearancePage = new PageAppearance();
            LookAndFeel = new DevExpress.LookAndFeel.UserLookAndFeel(this);
        }

        public new AppearanceObject Appearance { get; private set; }
        public PageAppearance AppearancePage { get; private set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; private set; }
        public new XtraTabPageCollection TabPages { get { return _pages; } }
        public ClosePageButtonShowMode ClosePageButtonShowMode { get; set; }
        public TabHeaderLocation HeaderLocation
        {
            get { return (TabHeaderLocation)(int)Alignment; }
            set { Alignment = value == TabHeaderLocation.Bottom ? TabAlignment.Bottom : value == TabHeaderLocation.Left ? TabAlignment.Left : value == TabHeaderLocation.Right ? TabAlignment.Right : TabAlignment.Top; }
        }
        public event TabPageChangedEventHandler SelectedPageChanged;
        public event TabPageChangingEventHandler SelectedPageChanging;
        public event EventHandler CloseButtonClick;

        public object Images { get { return _images; } set { _images = value; UpdateImages(); } }

        public DefaultBoolean ShowTabHeader
        {
            get { return _showTabHeader; }
            set
            {
                _showTabHeader = value;
                if (value == DefaultBoolean.False) { base.Appearance = TabAppearance.FlatButtons; ItemSize = new Size(0, 1); SizeMode = TabSizeMode.Fixed; }
                else { base.Appearance = TabAppearance.Normal; SizeMode = TabSizeMode.Normal; ItemSize = new Size(0, 18); }
            }
        }

        public XtraTabPage SelectedTabPage
        {
            get { return SelectedTab as XtraTabPage; }
            set { if (value == null) return; if (!value.PageVisible) return; SelectedTab = value; }
        }
        public int SelectedTabPageIndex
        {
            get { return SelectedTabPage == null ? -1 : AllPages.IndexOf(SelectedTabPage); }
            set { if (value >= 0 && value < AllPages.Count) SelectedTabPage = AllPages[value]; }
        }

        internal void AddPage(XtraTabPage page, int index)
        {
            if (AllPages.Contains(page)) return;
            if (index < 0 || index > AllPages.Count) index = AllPages.Count;
            AllPages.Insert(index, page);
            page.Owner = this;
            UpdatePageVisibility(page);
            UpdateImages();
        }

        internal void RemovePage(XtraTabPage page)
        {
            if (!AllPages.Remove(page)) return;
            _internal = true;
            try { base.TabPages.Remove(page); } finally { _internal = false; }
            page.Owner = null;
        }

        internal void UpdatePageVisibility(XtraTabPage page)
        {
            bool shown = base.TabPages.Contains(page);
            _internal = true;
            try
            {
                if (page.PageVisible && !shown)
                {
                    int pos = 0;
                    foreach (var p in AllPages) { if (p == page) break; if (base.TabPages.Contains(p)) pos++; }
                    base.TabPages.Insert(pos, page);
                }
                else if (!page.PageVisible && shown) base.TabPages.Remove(page);
            }
            finally { _internal = false; }
        }

        internal void UpdateImages()
        {
            var il = ImageCollection.AsImageList(_images);
            bool any = false;
            foreach (var p in AllPages) if (p.Image != null) any = true;
            if (any)
            {
                if (_pageImages == null) _pageImages = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new Size(16, 16) };
                _pageImages.Images.Clear();
                if (il != null) foreach (Image i in il.Images) _pageImages.Images.Add(i);
                foreach (var p in AllPages) if (p.Image != null) { _pageImages.Images.Add(p.Image); p.ImageIndex = _pageImages.Images.Count - 1; }
                ImageList = _pageImages;
            }
            else ImageList = il;
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            var p = e.Control as XtraTabPage;
            if (!_internal && p != null && !AllPages.Contains(p)) { AllPages.Add(p); p.Owner = this; }
        }

        protected override void OnControlRemoved(ControlEventArgs e)
        {
            base.OnControlRemoved(e);
            var p = e.Control as XtraTabPage;
            if (!_internal && p != null) { AllPages.Remove(p); p.Owner = null; }
        }

        protected override void OnSelecting(TabControlCancelEventArgs e)
        {
            base.OnSelecting(e);
            if (e.Cancel || _internal) return;
            var page = e.TabPage as XtraTabPage;
            if (page != null && !page.PageEnabled) { e.Cancel = true; return; }
            var args = new TabPageChangingEventArgs(_prev, page);
            SelectedPageChanging?.Invoke(this, args);
            if (args.Cancel) e.Cancel = true;
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (_internal) return;
            var cur = SelectedTabPage;
            if (cur == _prev) return;
            var old = _prev;
            _prev = cur;
            SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(old, cur));
        }

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            // The page shown first counts as selected then (from none), once its form has loaded: its
            // SelectedPageChanged handler fills it, as for a page chosen later.
            var cur = SelectedTabPage;
            _prev = cur;
            if (cur != null && SelectedPageChanged != null)
                BeginInvoke((Action)(() => { if (!IsDisposed && _prev == cur && SelectedTabPage == cur) SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(null, cur)); }));
        }

        // Mono's TabControl, its handle made again (its form shown again), shows the selected page but leaves the page shown
        // before visible over it: the body of the tab selected while the form was hidden stayed under the old page.
        protected override void CreateHandle()
        {
            base.CreateHandle();
            if (SelectedTab != null) foreach (TabPage p in base.TabPages) if (p != SelectedTab) ((Control)p).Visible = false;
        }

        public void BeginInit() { }
        public void EndInit() { _prev = SelectedTabPage; }
        public void MakePageVisible(XtraTabPage page) { if (page != null) page.PageVisible = true; }
        internal void RaiseCloseButtonClick(object page) { CloseButtonClick?.Invoke(page, EventArgs.Empty); }
    }
}
