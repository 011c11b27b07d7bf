// Stand-in for DevExpress (not available here): BarManager, bars, dock controls, popup menus and popup containers, mapped onto WinForms ToolStrip / ContextMenuStrip.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { None = 0, Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }

    /// <summary>Something a bar button can drop down: popup menus, gallery drop-downs, popup containers.</summary>
    public interface IDXDropDownControl
    {
        void ShowPopupFrom(BarItemLink activator, Point screenPoint);
        void HidePopup();
        event EventHandler Popup;
        event EventHandler CloseUp;
    }

    public class BarOptions
    {
        public bool UseWholeRow { get; set; }
        public bool DrawDragBorder { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool MultiLine { get; set; }
        public bool DisableCustomization { get; set; }
        public bool DisableClose { get; set; }
        public bool AllowCollapse { get; set; }
        public bool DrawBorder { get; set; } = true;
        public bool AllowRename { get; set; }
        public bool RotateWhenVertical { get; set; }
        public bool DrawSizeGrip { get; set; }
    }

    public class BarManagerProperties
    {
        public bool AllowLinkLighting { get; set; } = true;
        public bool AllowLinkLightingLock { get; set; }
        public DefaultBoolean ShowLinksInMenu { get; set; }
        public Size DefaultGlyphSize { get; set; } = new Size(16, 16);
        public Size DefaultLargeGlyphSize { get; set; } = new Size(32, 32);
    }

    /// <summary>Shared look settings of bars and dock panels (kept, not drawn).</summary>
    public class BarAndDockingController : Component, ISupportInitialize
    {
        public BarAndDockingController() { PropertiesBar = new BarManagerProperties(); LookAndFeel = new DevExpress.LookAndFeel.UserLookAndFeel(this); }
        public BarAndDockingController(IContainer container) : this() { if (container != null) container.Add(this); }
        public BarManagerProperties PropertiesBar { get; private set; }
        public string PaintStyleName { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; private set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Holds the items and bars of a form; each bar is a ToolStrip placed in the dock control of its side.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        readonly BarItems items;
        readonly Bars bars;
        readonly BarDockControls dockControls;
        BarItemLink highlighted;
        Control form;
        int initializing;

        public BarManager() : this(null) { }
        public BarManager(IContainer container)
        {
            if (container != null) container.Add(this);
            items = CreateItems();
            bars = new Bars(this);
            dockControls = new BarDockControls(this);
            Categories = new BarManagerCategoryCollection(this);
            RepositoryItems = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
            AllowCustomization = true;
            AllowQuickCustomization = true;
            AllowShowToolbarsPopup = true;
            AllowMoveBarOnToolbar = true;
        }

        internal virtual BarItems CreateItems() { return new BarItems(this); }

        public event HighlightedLinkChangedEventHandler HighlightedLinkChanged;
        public event ItemClickEventHandler ItemClick;

        public BarItems Items { get { return items; } }
        public Bars Bars { get { return bars; } }
        public BarDockControls DockControls { get { return dockControls; } }
        public BarManagerCategoryCollection Categories { get; private set; }
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; private set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public int MaxItemId { get; set; }
        public Bar MainMenu { get; set; }
        public Bar StatusBar { get; set; }
        public bool AllowCustomization { get; set; }
        public bool AllowQuickCustomization { get; set; }
        public bool AllowMoveBarOnToolbar { get; set; }
        public bool AllowShowToolbarsPopup { get; set; }
        public bool DockingEnabled { get; set; }
        public bool TransparentEditors { get; set; }
        public bool ShowScreenTipsInToolbars { get; set; } = true;
        public bool UseAltKeyForMenu { get; set; } = true;
        public bool UseF10KeyForMenu { get; set; } = true;
        public BarAndDockingController Controller { get; set; }
        public ToolTipController ToolTipController { get; set; }

        public Control Form
        {
            get { return form; }
            set { form = value; PlaceBars(); }
        }

        public BarItemLink HighlightedLink { get { return highlighted; } }

        internal void OnHighlightedLinkChanged(BarItemLink link)
        {
            if (highlighted == link) return;
            var prev = highlighted;
            highlighted = link;
            var h = HighlightedLinkChanged;
            if (h != null) h(this, new HighlightedLinkChangedEventArgs(link, prev));
        }

        internal void RaiseItemClick(BarItem item, BarItemLink link)
        {
            var h = ItemClick; if (h != null) h(this, new ItemClickEventArgs(item, link));
        }

        public void BeginInit() { initializing++; }
        public void EndInit() { if (initializing > 0) initializing--; PlaceBars(); }
        public void ForceInitialize() { PlaceBars(); }
        public void BeginUpdate() { }
        public void EndUpdate() { }

        /// <summary>Closes every open menu of the application.</summary>
        public void CloseMenus()
        {
            foreach (var dd in PopupMenuBase.Open.ToArray()) dd.HidePopup();
        }

        internal BarDockControl DockControlFor(BarDockStyle style)
        {
            DockStyle d = style == BarDockStyle.Bottom ? DockStyle.Bottom : style == BarDockStyle.Left ? DockStyle.Left
                        : style == BarDockStyle.Right ? DockStyle.Right : DockStyle.Top;
            foreach (BarDockControl c in dockControls) if (c.Dock == d) return c;
            return null;
        }

        internal void PlaceBars()
        {
            if (initializing > 0) return;
            foreach (Bar b in bars) b.Place();
        }
    }

    public class Bars : CollectionBase
    {
        readonly BarManager manager;
        internal Bars(BarManager manager) { this.manager = manager; }
        public Bar this[int index] { get { return (Bar)List[index]; } }
        public Bar this[string name] { get { foreach (Bar b in List) if (b.BarName == name) return b; return null; } }
        public int Add(Bar bar) { return List.Add(bar); }
        public void AddRange(Bar[] bars) { foreach (var b in bars) Add(b); }
        public void Remove(Bar bar) { List.Remove(bar); }
        protected override void OnInsertComplete(int index, object value) { ((Bar)value).Manager = manager; }
    }

    public class BarDockControls : CollectionBase
    {
        readonly BarManager manager;
        internal BarDockControls(BarManager manager) { this.manager = manager; }
        public BarDockControl this[int index] { get { return (BarDockControl)List[index]; } }
        public BarDockControl this[BarDockStyle style] { get { return manager.DockControlFor(style); } }
        public int Add(BarDockControl c) { c.Manager = manager; int i = List.Add(c); manager.PlaceBars(); return i; }
    }

    /// <summary>A form side where bars dock: a panel that grows to the height (or width) of its tool strips.</summary>
    [ToolboxItem(false)]
    public class BarDockControl : Panel
    {
        public BarDockControl()
        {
            Appearance = new AppearanceObject();
            CausesValidation = false;
        }
        public BarManager Manager { get; set; }
        public AppearanceObject Appearance { get; private set; }

        internal void Fit()
        {
            bool vertical = Dock == DockStyle.Left || Dock == DockStyle.Right;
            int total = 0;
            foreach (Control c in Controls)
            {
                // A bar counts by its own Visible (Visible is false for every bar while its form or panel is hidden, and a
                // side laid out then at 0 px stays unmapped under Mono: the site tree's toolbar was never drawn).
                var strip = c as DevExpress.XtraBars.Controls.CustomBarControl;
                if (strip != null ? strip.Shown : c.Visible || !IsHandleCreated) total += vertical ? c.PreferredSize.Width : c.PreferredSize.Height;
            }
            if (Dock == DockStyle.None || Dock == DockStyle.Fill) return;
            // A side with no bar shown is hidden rather than laid out at 0 px: Mono unmaps a 0 px window and maps it again
            // only when it is given a size, and a size reported by X in between can make the bar's height the current one,
            // so the side stayed unmapped (the Styles panel's bar, hidden while the panel loads, shown for a page).
            if (total > 0) { if (vertical) Width = total; else Height = total; }
            Visible = total > 0;
        }

        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); Fit(); }
        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); if (!(this is StandaloneBarDockControl)) OuterControls.Arrange(Parent); }
        protected override void OnControlRemoved(ControlEventArgs e) { base.OnControlRemoved(e); Fit(); }
        // An empty side keeps no room (a panel's default 200 px would squeeze the form's content).
        protected override void OnDockChanged(EventArgs e) { base.OnDockChanged(e); Fit(); }
    }

    /// <summary>Keeps the ribbon and the bar dock controls outermost in their form (docked before dock panels and content).</summary>
    internal static class OuterControls
    {
        public static void Arrange(Control parent)
        {
            if (parent == null) return;
            var outer = new List<Control>();
            foreach (Control c in parent.Controls)
                if ((c is BarDockControl && !(c is StandaloneBarDockControl)) || c is Ribbon.RibbonControl) outer.Add(c);
            outer.Sort((a, b) => (a is Ribbon.RibbonControl ? 1 : 0).CompareTo(b is Ribbon.RibbonControl ? 1 : 0));
            foreach (var c in outer) c.SendToBack();
        }
    }

    /// <summary>A place in a form where standalone bars show.</summary>
    public class StandaloneBarDockControl : BarDockControl
    {
        public StandaloneBarDockControl() { AutoSizeInLayoutControl = true; }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool IsVertical { get; set; }
    }

    /// <summary>A toolbar: its links show in a ToolStrip docked in the manager's dock control for its DockStyle.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class Bar : Component
    {
        readonly BarItemLinkCollection itemLinks;
        readonly DevExpress.XtraBars.Controls.CustomBarControl barControl;
        BarDockStyle dockStyle = BarDockStyle.Top;
        StandaloneBarDockControl standalone;
        bool visible = true;
        string text = "";

        public Bar()
        {
            barControl = new DevExpress.XtraBars.Controls.CustomBarControl { GripStyle = ToolStripGripStyle.Hidden, Dock = System.Windows.Forms.DockStyle.Top, Stretch = true };
            itemLinks = new BarItemLinkCollection(false, Rebuild);
            LinksPersistInfo = new LinksInfo(itemLinks);
            OptionsBar = new BarOptions();
            Appearance = new AppearanceObject();
            BarName = "";
        }
        public Bar(BarManager manager) : this() { if (manager != null) manager.Bars.Add(this); }
        public Bar(BarManager manager, string name) : this(manager) { BarName = name; Text = name; }

        public BarManager Manager { get; internal set; }
        public string BarName { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; barControl.Text = text; } }
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public Point FloatLocation { get; set; }
        public Size FloatSize { get; set; }
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public LinksInfo LinksPersistInfo { get; private set; }
        public BarOptions OptionsBar { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public BarItemLinkCollection ItemLinks { get { return itemLinks; } }
        public Size Size { get { return barControl.Size; } }
        public Rectangle Bounds { get { return barControl.Bounds; } }
        public Control DockControl { get { return barControl.Parent; } }

        /// <summary>The ToolStrip that shows this bar.</summary>
        public ToolStrip Strip { get { return barControl; } }

        public BarDockStyle DockStyle
        {
            get { return dockStyle; }
            set { dockStyle = value; Place(); }
        }

        public StandaloneBarDockControl StandaloneBarDockControl
        {
            get { return standalone; }
            set { standalone = value; Place(); }
        }

        public bool Visible
        {
            get { return visible; }
            set
            {
                visible = value;
                barControl.Visible = value;
                var dc = barControl.Parent as BarDockControl; if (dc != null) dc.Fit();
            }
        }

        public BarItemLink AddItem(BarItem item) { return itemLinks.Add(item); }
        public void AddItems(BarItem[] items) { itemLinks.AddRange(items); }
        public BarItemLink InsertItem(BarItemLink before, BarItem item) { return itemLinks.Insert(before, item); }
        public void ClearLinks() { itemLinks.Clear(); }
        public void BeginUpdate() { itemLinks.BeginUpdate(); }
        public void EndUpdate() { itemLinks.EndUpdate(); }

        void Rebuild()
        {
            barControl.SuspendLayout();
            itemLinks.FillInto(barControl.Items);
            // The width its items need (not the strip's default 100 px): Mono's flow layout keeps each item where this lays it.
            barControl.Width = Math.Max(barControl.Width, barControl.PreferredSize.Width);
            barControl.ResumeLayout();
            var dc = barControl.Parent as BarDockControl; if (dc != null) dc.Fit();
        }

        internal void Place()
        {
            Control target = null;
            if (dockStyle == BarDockStyle.Standalone) target = standalone;
            else if (Manager != null) target = Manager.DockControlFor(dockStyle);
            if (target == null) return;
            if (dockStyle == BarDockStyle.Left || dockStyle == BarDockStyle.Right)
            {
                barControl.Dock = System.Windows.Forms.DockStyle.Left;
                barControl.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
            }
            else
            {
                barControl.Dock = System.Windows.Forms.DockStyle.Top;
                var style = OptionsBar.MultiLine ? ToolStripLayoutStyle.Flow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
                // Mono's flow layout leaves the items that the stack layout put in the overflow menu there, and its arrow
                // shown (a multi-line bar is placed as one line first): the strip is given its items anew.
                if (barControl.LayoutStyle != style) { barControl.LayoutStyle = style; barControl.OverflowButton.Visible = false; Rebuild(); }
            }
            if (Manager != null && Manager.StatusBar == this) barControl.RenderMode = ToolStripRenderMode.System;
            if (barControl.Parent != target)
            {
                var old = barControl.Parent as BarDockControl;
                target.Controls.Add(barControl);
                barControl.BringToFront();
                if (old != null) old.Fit();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) barControl.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>Base of the menus that drop down (PopupMenu, ApplicationMenu, GalleryDropDown): a ContextMenuStrip of links.</summary>
    [ToolboxItem(false)]
    public abstract class PopupMenuBase : Component, IDXDropDownControl, ISupportInitialize
    {
        internal static readonly List<PopupMenuBase> Open = new List<PopupMenuBase>();
        readonly BarItemLinkCollection itemLinks;
        protected readonly ContextMenuStrip menu;
        int updating;

        protected PopupMenuBase(IContainer container)
        {
            if (container != null) container.Add(this);
            menu = new ContextMenuStrip();
            itemLinks = new BarItemLinkCollection(true, Rebuild);
            LinksPersistInfo = new LinksInfo(itemLinks);
            menu.Opening += (s, e) =>
            {
                var h = BeforePopup; var ce = new CancelEventArgs();
                if (h != null) h(this, ce);
                if (ce.Cancel) { e.Cancel = true; return; }
                Fill(menu);
                var p = Popup; if (p != null) p(this, EventArgs.Empty);
                if (menu.Items.Count == 0) e.Cancel = true;
            };
            menu.Opened += (s, e) => { if (!Open.Contains(this)) Open.Add(this); };
            menu.Closed += (s, e) =>
            {
                Open.Remove(this);
                var h = CloseUp; if (h != null) h(this, EventArgs.Empty);
            };
        }

        public event CancelEventHandler BeforePopup;
        public event EventHandler Popup;
        public event EventHandler CloseUp;

        public string Name { get; set; }
        public BarManager Manager { get; set; }
        public Ribbon.RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get { return itemLinks; } }
        public LinksInfo LinksPersistInfo { get; private set; }
        public MenuDrawMode MenuDrawMode { get; set; }
        public string MenuCaption { get; set; }
        public bool ShowCaption { get; set; }
        public int MinWidth { get; set; }
        /// <summary>The link (or control) that opened the menu last.</summary>
        public object Activator { get; protected set; }
        public bool Visible { get { return menu.Visible; } }
        public bool Opened { get { return menu.Visible; } }

        /// <summary>The ContextMenuStrip that shows this menu.</summary>
        public ContextMenuStrip Menu { get { return menu; } }

        public BarItemLink AddItem(BarItem item) { return itemLinks.Add(item); }
        public void AddItems(BarItem[] items) { itemLinks.AddRange(items); }
        public BarItemLink InsertItem(BarItemLink before, BarItem item) { return itemLinks.Insert(before, item); }
        public void ClearLinks() { itemLinks.Clear(); }
        public void BeginUpdate() { updating++; itemLinks.BeginUpdate(); }
        public void EndUpdate() { if (updating > 0) updating--; itemLinks.EndUpdate(); }

        void Rebuild() { if (menu.Visible) Fill(menu); }
        internal virtual void Fill(ToolStripDropDown target) { itemLinks.FillInto(target.Items); }

        public void ShowPopup(Point p) { ShowPopupFrom(null, p); }
        public void ShowPopup(Point p, object activator) { Activator = activator; menu.Show(p); }
        public void ShowPopup(BarManager manager, Point p) { if (manager != null) Manager = manager; ShowPopupFrom(null, p); }
        public virtual void ShowPopupFrom(BarItemLink activator, Point screenPoint)
        {
            Activator = activator;
            menu.Show(screenPoint);
        }
        public void HidePopup() { if (menu.Visible) menu.Close(ToolStripDropDownCloseReason.CloseCalled); }
        public void BeginInit() { }
        public void EndInit() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing) menu.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A context menu of bar item links.</summary>
    public class PopupMenu : PopupMenuBase
    {
        public PopupMenu() : base(null) { }
        public PopupMenu(IContainer container) : base(container) { }
        public PopupMenu(BarManager manager) : base(null) { Manager = manager; }
    }

    /// <summary>A panel of any controls that drops down under a bar button (shown in a ToolStripDropDown).</summary>
    [ToolboxItem(false)]
    public class PopupControlContainer : Panel, IDXDropDownControl, ISupportInitialize
    {
        ToolStripDropDown dropDown;
        ToolStripControlHost host;
        Control homeParent;

        public PopupControlContainer()
        {
            Visible = false;
            CloseOnOuterMouseClick = true;
            CloseOnLostFocus = true;
            BorderStyle = BorderStyle.FixedSingle;
        }

        public event EventHandler Popup;
        public event EventHandler CloseUp;

        public BarManager Manager { get; set; }
        public Ribbon.RibbonControl Ribbon { get; set; }
        public bool CloseOnOuterMouseClick { get; set; }
        public bool CloseOnLostFocus { get; set; }
        public bool ShowSizeGrip { get; set; }
        public bool ShowCloseButton { get; set; }
        public Size FormMinimumSize { get; set; }
        public object Activator { get; private set; }
        public bool Opened { get { return dropDown != null && dropDown.Visible; } }

        public virtual void ShowPopup(BarManager manager, Point p)
        {
            if (manager != null) Manager = manager;
            if (dropDown == null)
            {
                homeParent = Parent;
                host = new ToolStripControlHost(this) { AutoSize = false, Margin = Padding.Empty, Padding = Padding.Empty };
                // Mono's host disposes its control from the finalizer (off the UI thread): a host dropped undisposed must not reach it.
                GC.SuppressFinalize(host);
                dropDown = new ToolStripDropDown { Padding = Padding.Empty, AutoSize = true };
                dropDown.Items.Add(host);
                dropDown.Closing += (s, e) =>
                {
                    if (!CloseOnOuterMouseClick && e.CloseReason == ToolStripDropDownCloseReason.AppClicked) e.Cancel = true;
                };
                dropDown.Closed += (s, e) => { var h = CloseUp; if (h != null) h(this, EventArgs.Empty); };
            }
            Visible = true;
            host.Size = Size;
            var pp = Popup; if (pp != null) pp(this, EventArgs.Empty);
            host.Size = Size;
            dropDown.Show(p);
        }
        public void ShowPopup(Point p) { ShowPopup(null, p); }

        public void ShowPopupFrom(BarItemLink activator, Point screenPoint)
        {
            Activator = activator;
            ShowPopup(Manager, screenPoint);
        }

        public void BeginInit() { }
        public void EndInit() { }

        public void HidePopup()
        {
            if (dropDown != null && dropDown.Visible) dropDown.Close(ToolStripDropDownCloseReason.CloseCalled);
        }
    }
}

namespace DevExpress.XtraBars.Controls
{
    /// <summary>The ToolStrip that shows a bar.</summary>
    public class CustomBarControl : ToolStrip
    {
        public CustomBarControl()
        {
            // A click on an item in the overflow menu, or in a sub-menu opened from it, closes the menu, as one on the bar
            // does (Mono leaves it open: the Styles panel's menu stayed over the program after Export > Export to a file).
            OverflowButton.DropDown.ItemClicked += (s, e) => { if (!(e.ClickedItem is ToolStripDropDownItem)) OverflowButton.HideDropDown(); };
            OverflowButton.DropDownOpening += (s, e) => { foreach (ToolStripItem i in Items) CloseOnSubMenuClick(i as ToolStripDropDownItem); };
        }

        readonly HashSet<ToolStripDropDownItem> subMenus = new HashSet<ToolStripDropDownItem>();

        void CloseOnSubMenuClick(ToolStripDropDownItem item)
        {
            if (item == null || !subMenus.Add(item)) return;
            item.DropDownOpening += (s, e) => { foreach (ToolStripItem i in item.DropDownItems) CloseOnSubMenuClick(i as ToolStripDropDownItem); };
            item.DropDownItemClicked += (s, e) =>
            {
                var sub = e.ClickedItem as ToolStripDropDownItem;
                if (sub == null || !sub.HasDropDownItems) OverflowButton.HideDropDown();
            };
            item.Disposed += (s, e) => subMenus.Remove(item);
        }

        /// <summary>The strip's own Visible, which a hidden parent doesn't change.</summary>
        internal bool Shown = true;
        protected override void SetVisibleCore(bool value) { Shown = value; base.SetVisibleCore(value); }

        // Mono lays the overflow menu out with the items it held while an item comes back to the bar, so that item keeps
        // its place in the menu and is drawn over the bar's first item: the bar is laid out once more, its items in place.
        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); LayoutEngine.Layout(this, e); }
    }
}

namespace DevExpress.XtraBars.Forms
{
    /// <summary>A sub-menu window (menus here are ToolStrip drop-downs; no window of this type is opened).</summary>
    public class SubMenuControlForm : Form { }
}
