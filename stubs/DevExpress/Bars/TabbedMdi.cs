// Stand-in for DevExpress (not available here): tabbed MDI (XtraTabbedMdiManager), the open MDI documents shown as tabs of a WinForms TabControl.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraTabbedMdi
{
    public class XtraMdiTabPage
    {
        internal readonly TabPage tab;
        internal XtraMdiTabPage(Form child)
        {
            MdiChild = child;
            tab = new TabPage(child.Text) { Tag = this };
        }
        public Form MdiChild { get; private set; }
        public string Text { get { return tab.Text; } set { tab.Text = value; } }
        public string Tooltip { get { return tab.ToolTipText; } set { tab.ToolTipText = value; } }
        public string TooltipTitle { get; set; }
        public DevExpress.Utils.ToolTipIconType TooltipIconType { get; set; }
        public Image Image { get; set; }
        public bool ShowCloseButton { get; set; } = true;
    }

    public class XtraMdiTabPageCollection : IEnumerable
    {
        internal readonly List<XtraMdiTabPage> list = new List<XtraMdiTabPage>();
        public int Count { get { return list.Count; } }
        public XtraMdiTabPage this[int index] { get { return list[index]; } }
        public XtraMdiTabPage this[Form child] { get { foreach (var p in list) if (p.MdiChild == child) return p; return null; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }

    public class MdiTabPageEventArgs : EventArgs
    {
        public MdiTabPageEventArgs(XtraMdiTabPage page) { Page = page; }
        public XtraMdiTabPage Page { get; private set; }
    }
    public delegate void MdiTabPageEventHandler(object sender, MdiTabPageEventArgs e);

    /// <summary>A tab strip over the MDI area: one tab per open child, following activation and closing.</summary>
    internal class MdiTabStrip
    {
        readonly TabControl tabs;
        readonly XtraMdiTabPageCollection pages = new XtraMdiTabPageCollection();
        Form parent;
        bool syncing;

        internal Action<XtraMdiTabPage> Added, Removed, Selected;

        public MdiTabStrip()
        {
            tabs = new TabControl { Dock = DockStyle.Top, Height = 24, Visible = false };
            tabs.SelectedIndexChanged += (s, e) =>
            {
                if (syncing || tabs.SelectedTab == null) return;
                var p = (XtraMdiTabPage)tabs.SelectedTab.Tag;
                if (p.MdiChild != null && !p.MdiChild.IsDisposed) Activate(p.MdiChild);
                if (Selected != null) Selected(p);
            };
            tabs.MouseUp += (s, e) =>
            {
                if (e.Button != MouseButtons.Middle) return;
                for (int i = 0; i < tabs.TabCount; i++)
                    if (tabs.GetTabRect(i).Contains(e.Location)) { ((XtraMdiTabPage)tabs.TabPages[i].Tag).MdiChild.Close(); break; }
            };
        }

        public XtraMdiTabPageCollection Pages { get { return pages; } }
        public TabControl Tabs { get { return tabs; } }

        public XtraMdiTabPage SelectedPage
        {
            get { return tabs.SelectedTab == null ? null : (XtraMdiTabPage)tabs.SelectedTab.Tag; }
            set { if (value != null && tabs.TabPages.Contains(value.tab)) tabs.SelectedTab = value.tab; }
        }

        public Form MdiParent
        {
            get { return parent; }
            set
            {
                if (parent == value) return;
                if (parent != null) { parent.MdiChildActivate -= OnChildActivate; parent.Controls.Remove(tabs); }
                parent = value;
                if (parent != null)
                {
                    parent.MdiChildActivate += OnChildActivate;
                    parent.Controls.Add(tabs);
                }
            }
        }

        void OnChildActivate(object sender, EventArgs e)
        {
            var child = parent.ActiveMdiChild;
            if (child == null) return;
            var page = pages[child];
            if (page == null)
            {
                page = new XtraMdiTabPage(child);
                pages.list.Add(page);
                child.FormClosed += (s, a) => Remove(page);
                child.Disposed += (s, a) => Remove(page); // Mono disposes a form closed from its own FormClosing with no FormClosed
                child.TextChanged += (s, a) => page.Text = child.Text;
                // A document that takes the focus (Form.Focus(), as the site tree's open of a page already open calls) comes to the front as by its tab;
                // one that Mono has brought to the front itself (a click into it, with no MdiChildActivate) gets its tab selected.
                child.GotFocus += (s, a) => { if (parent == null || child.IsDisposed) return; if (parent.ActiveMdiChild != child) SelectedPage = page; else if (SelectedPage != page) OnChildActivate(parent, a); };
                syncing = true;
                try { tabs.TabPages.Add(page.tab); } finally { syncing = false; }
                tabs.Visible = true;
                Fill(child);
                if (Added != null) Added(page);
            }
            syncing = true;
            try { tabs.SelectedTab = page.tab; } finally { syncing = false; }
        }

        void Remove(XtraMdiTabPage page)
        {
            if (!pages.list.Remove(page)) return;
            syncing = true;
            try { tabs.TabPages.Remove(page.tab); } finally { syncing = false; }
            tabs.Visible = pages.Count > 0;
            if (Removed != null) Removed(page);
            // The document that comes to the front after a close is activated, as its tab is.
            if (parent != null && parent.IsHandleCreated)
                parent.BeginInvoke((Action)(() => { var next = parent.IsDisposed ? null : parent.ActiveMdiChild; if (next != null && !next.IsDisposed) Activate(next); }));
        }

        // A document brought to the front gets its Activated event, as in DevExpress; Mono raises none
        // for a child that takes the focus it remembers, or that is left in front by a close.
        void Activate(Form child)
        {
            bool raised = false;
            EventHandler seen = (s, e) => raised = true;
            child.Activated += seen;
            Fill(child);
            child.Activate();
            child.Activated -= seen;
            if (!raised) typeof(Form).GetMethod("OnActivated", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(child, new object[] { EventArgs.Empty });
        }

        // In DevExpress's tabbed MDI every document fills the tab area, with no title bar. Mono draws a document brought to the
        // front (by its tab, by a close, or opened new) at its normal bounds with its title bar, while WindowState reads Maximized:
        // it is maximized, and once Mono has shown it, set Normal and Maximized again, which draws it maximized.
        void Fill(Form child)
        {
            if (child.WindowState != FormWindowState.Maximized) child.WindowState = FormWindowState.Maximized;
            parent.BeginInvoke((Action)(() => { if (!child.IsDisposed && parent.ActiveMdiChild == child) { child.WindowState = FormWindowState.Normal; child.WindowState = FormWindowState.Maximized; } }));
        }
    }

    /// <summary>Shows each MDI child of MdiParent as a tab.</summary>
    public class XtraTabbedMdiManager : Component, ISupportInitialize
    {
        readonly MdiTabStrip strip = new MdiTabStrip();

        public XtraTabbedMdiManager() : this(null) { }
        public XtraTabbedMdiManager(IContainer container)
        {
            if (container != null) container.Add(this);
            strip.Added = p => { var h = PageAdded; if (h != null) h(this, new MdiTabPageEventArgs(p)); };
            strip.Removed = p => { var h = PageRemoved; if (h != null) h(this, new MdiTabPageEventArgs(p)); };
            strip.Selected = p => { var h = SelectedPageChanged; if (h != null) h(this, EventArgs.Empty); };
        }

        public event MdiTabPageEventHandler PageAdded;
        public event MdiTabPageEventHandler PageRemoved;
        public event EventHandler SelectedPageChanged;

        public Form MdiParent { get { return strip.MdiParent; } set { strip.MdiParent = value; } }
        public XtraMdiTabPageCollection Pages { get { return strip.Pages; } }
        public XtraMdiTabPage SelectedPage { get { return strip.SelectedPage; } set { strip.SelectedPage = value; } }
        public DevExpress.XtraTab.ClosePageButtonShowMode ClosePageButtonShowMode { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowToolTips { get; set; }
        public object Images { get; set; }
        public object Controller { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
