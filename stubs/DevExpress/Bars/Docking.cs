// Stand-in for DevExpress (not available here): DockManager and DockPanel (docked, resizable panels with tabbed or split containers, layout saved as plain XML), mapped onto WinForms panels.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using DevExpress.Utils;
using DevExpress.XtraBars.Docking2010;

namespace DevExpress.XtraBars.Docking
{
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
    public enum DockVisibility { Visible, Hidden, AutoHide }
    public enum TabsPosition { Bottom, Top, Left, Right }

    public class DockPanelOptions
    {
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowMaximizeButton { get; set; } = true;
        public bool ShowAutoHideButton { get; set; } = true;
        public bool FloatOnDblClick { get; set; } = true;
        public bool AllowDockTop { get; set; } = true;
        public bool AllowDockBottom { get; set; } = true;
        public bool AllowDockLeft { get; set; } = true;
        public bool AllowDockRight { get; set; } = true;
        public bool AllowDockFill { get; set; } = true;
        public bool AllowFloating { get; set; } = true;
        public bool ResizeDirection { get; set; }
    }

    public class DockingOptions
    {
        public bool FloatOnDblClick { get; set; } = true;
        public bool HideImmediatelyOnAutoHide { get; set; }
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowCaptionOnMouseHover { get; set; }
    }

    public class DockManagerSerializationOptions
    {
        public bool RestoreDockPanelsText { get; set; } = true;
    }

    public class ActivePanelChangedEventArgs : EventArgs
    {
        public ActivePanelChangedEventArgs(DockPanel panel, DockPanel oldPanel) { Panel = panel; OldPanel = oldPanel; }
        public DockPanel Panel { get; private set; }
        public DockPanel OldPanel { get; private set; }
    }
    public delegate void ActivePanelChangedEventHandler(object sender, ActivePanelChangedEventArgs e);

    public class DockPanelEventArgs : EventArgs
    {
        public DockPanelEventArgs(DockPanel panel) { Panel = panel; }
        public DockPanel Panel { get; private set; }
    }
    public delegate void DockPanelEventHandler(object sender, DockPanelEventArgs e);

    public class EndDockingEventArgs : DockPanelEventArgs
    {
        public EndDockingEventArgs(DockPanel panel) : base(panel) { }
    }
    public delegate void EndDockingEventHandler(object sender, EndDockingEventArgs e);

    public class EndSizingEventArgs : DockPanelEventArgs
    {
        public EndSizingEventArgs(DockPanel panel) : base(panel) { }
    }
    public delegate void EndSizingEventHandler(object sender, EndSizingEventArgs e);

    public class DockPanelCancelEventArgs : DockPanelEventArgs
    {
        public DockPanelCancelEventArgs(DockPanel panel) : base(panel) { }
        public bool Cancel { get; set; }
    }
    public delegate void DockPanelCancelEventHandler(object sender, DockPanelCancelEventArgs e);

    public class RootPanelCollection : CollectionBase
    {
        readonly DockManager manager;
        internal RootPanelCollection(DockManager manager) { this.manager = manager; }
        public DockPanel this[int index] { get { return (DockPanel)List[index]; } }
        public int Add(DockPanel p) { if (List.Contains(p)) return List.IndexOf(p); return List.Add(p); }
        public void AddRange(DockPanel[] panels) { foreach (var p in panels) Add(p); }
        public bool Contains(DockPanel p) { return List.Contains(p); }
        protected override void OnInsertComplete(int index, object value) { manager.Register((DockPanel)value); }
    }

    public class HiddenPanelCollection : RootPanelCollection
    {
        internal HiddenPanelCollection(DockManager manager) : base(manager) { }
    }

    public class DockPanelCollection : IEnumerable
    {
        internal readonly List<DockPanel> list = new List<DockPanel>();
        public int Count { get { return list.Count; } }
        public DockPanel this[int index] { get { return list[index]; } }
        public DockPanel this[string name] { get { foreach (var p in list) if (p.Name == name) return p; return null; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        public bool Contains(DockPanel p) { return list.Contains(p); }
    }

    /// <summary>Knows every dock panel of a form; saves and restores their places and sizes as plain XML.</summary>
    public class DockManager : Component, ISupportInitialize
    {
        readonly DockPanelCollection panels = new DockPanelCollection();
        DockPanel activePanel;
        Control form;
        int initializing;

        public DockManager() : this(null) { }
        public DockManager(IContainer container)
        {
            if (container != null) container.Add(this);
            RootPanels = new RootPanelCollection(this);
            HiddenPanels = new HiddenPanelCollection(this);
            DockingOptions = new DockingOptions();
            SerializationOptions = new DockManagerSerializationOptions();
            TopZIndexControls = new StringCollection();
        }

        public event ActivePanelChangedEventHandler ActivePanelChanged;
        public event EndDockingEventHandler EndDocking;
        public event EndSizingEventHandler EndSizing;
        public event DockPanelCancelEventHandler ClosingPanel;
        public event DockPanelEventHandler ClosedPanel;
        public event DockPanelEventHandler VisibilityChanged;

        public DockPanelCollection Panels { get { return panels; } }
        public RootPanelCollection RootPanels { get; private set; }
        public HiddenPanelCollection HiddenPanels { get; private set; }
        public DockingOptions DockingOptions { get; private set; }
        public DockManagerSerializationOptions SerializationOptions { get; private set; }
        public StringCollection TopZIndexControls { get; private set; }
        public BarAndDockingController Controller { get; set; }
        public object Images { get; set; }
        public object MenuManager { get; set; }
        public bool IsInitializing { get { return initializing > 0; } }

        public Control Form
        {
            get { return form; }
            set { form = value; }
        }

        public DockPanel ActivePanel
        {
            get { return activePanel; }
            set
            {
                if (activePanel == value) return;
                var old = activePanel;
                activePanel = value;
                if (value != null) value.Activate();
                var h = ActivePanelChanged;
                if (h != null) h(this, new ActivePanelChangedEventArgs(value, old));
            }
        }

        internal void Register(DockPanel p)
        {
            if (p == null) return;
            p.manager = this;
            if (!panels.list.Contains(p)) panels.list.Add(p);
            foreach (Control c in p.AllChildPanels()) Register((DockPanel)c);
        }

        internal void RaiseClosing(DockPanelCancelEventArgs e) { var h = ClosingPanel; if (h != null) h(this, e); }
        internal void RaiseClosed(DockPanel p) { var h = ClosedPanel; if (h != null) h(this, new DockPanelEventArgs(p)); }
        internal void RaiseVisibilityChanged(DockPanel p) { var h = VisibilityChanged; if (h != null) h(this, new DockPanelEventArgs(p)); }
        internal void RaiseEndSizing(DockPanel p) { var h = EndSizing; if (h != null) h(this, new EndSizingEventArgs(p)); }
        internal void RaiseEndDocking(DockPanel p) { var h = EndDocking; if (h != null) h(this, new EndDockingEventArgs(p)); }

        public void BeginInit() { initializing++; }
        public void EndInit()
        {
            if (initializing > 0) initializing--;
            if (initializing > 0) return;
            foreach (DockPanel p in panels) p.Arrange();
        }
        public void BeginUpdate() { initializing++; }
        public void EndUpdate() { EndInit(); }
        public void ForceInitialize() { }

        public DockPanel AddPanel(DockingStyle dock)
        {
            var p = new DockPanel();
            Register(p);
            RootPanels.Add(p);
            if (form != null) form.Controls.Add(p);
            p.Dock = dock;
            return p;
        }

        // ---- layout as plain XML: one <Panel> element per panel, in Panels order

        public void SaveLayoutToXml(string path)
        {
            using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write)) SaveLayoutToStream(fs);
        }

        public void RestoreLayoutFromXml(string path)
        {
            using (var fs = new FileStream(path, FileMode.Open, FileAccess.Read)) RestoreLayoutFromStream(fs);
        }

        public void SaveLayoutToStream(Stream stream)
        {
            var settings = new XmlWriterSettings { Indent = true, Encoding = new System.Text.UTF8Encoding(false), CloseOutput = false };
            using (var w = XmlWriter.Create(stream, settings))
            {
                w.WriteStartElement("DockManagerLayout");
                foreach (DockPanel p in panels)
                {
                    w.WriteStartElement("Panel");
                    w.WriteAttributeString("Name", p.Name ?? "");
                    w.WriteAttributeString("ID", p.ID.ToString());
                    w.WriteAttributeString("Text", p.Text ?? "");
                    w.WriteAttributeString("Dock", p.Dock.ToString());
                    w.WriteAttributeString("Visibility", p.Visibility.ToString());
                    w.WriteAttributeString("Width", p.Width.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("Height", p.Height.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("OriginalWidth", p.OriginalSize.Width.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("OriginalHeight", p.OriginalSize.Height.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("FloatX", p.FloatLocation.X.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("FloatY", p.FloatLocation.Y.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("FloatWidth", p.FloatSize.Width.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("FloatHeight", p.FloatSize.Height.ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("Tabbed", p.Tabbed ? "true" : "false");
                    w.WriteAttributeString("ActiveChild", p.ActiveChild == null ? "" : p.ActiveChild.Name);
                    w.WriteAttributeString("Parent", p.ParentPanel == null ? "" : p.ParentPanel.Name);
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }

        public void RestoreLayoutFromStream(Stream stream)
        {
            var doc = new XmlDocument();
            doc.Load(stream);
            if (doc.DocumentElement == null || doc.DocumentElement.Name != "DockManagerLayout")
                throw new XmlException("Not a dock layout.");
            var later = new List<KeyValuePair<DockPanel, XmlElement>>();
            foreach (XmlNode n in doc.DocumentElement.ChildNodes)
            {
                var e = n as XmlElement;
                if (e == null || e.Name != "Panel") continue;
                DockPanel p = null;
                Guid id;
                if (Guid.TryParse(e.GetAttribute("ID"), out id) && id != Guid.Empty)
                    foreach (DockPanel q in panels) if (q.ID == id) { p = q; break; }
                if (p == null) p = panels[e.GetAttribute("Name")];
                if (p == null) continue;
                if (SerializationOptions.RestoreDockPanelsText && e.HasAttribute("Text")) p.Text = e.GetAttribute("Text");
                p.Dock = (DockingStyle)Enum.Parse(typeof(DockingStyle), e.GetAttribute("Dock"));
                p.OriginalSize = new Size(Int(e, "OriginalWidth"), Int(e, "OriginalHeight"));
                p.FloatLocation = new Point(Int(e, "FloatX"), Int(e, "FloatY"));
                p.FloatSize = new Size(Int(e, "FloatWidth"), Int(e, "FloatHeight"));
                p.Size = new Size(Int(e, "Width"), Int(e, "Height"));
                later.Add(new KeyValuePair<DockPanel, XmlElement>(p, e));
            }
            foreach (var kv in later)
            {
                var p = kv.Key; var e = kv.Value;
                p.Visibility = (DockVisibility)Enum.Parse(typeof(DockVisibility), e.GetAttribute("Visibility"));
                var ac = e.GetAttribute("ActiveChild");
                if (!string.IsNullOrEmpty(ac) && panels[ac] != null && panels[ac].ParentPanel == p) p.ActiveChild = panels[ac];
            }
            // The panels inside a container are laid out again within it (stacked or as tabs).
            foreach (DockPanel p in panels) if (p.ParentPanel == null) p.Arrange();
        }

        static int Int(XmlElement e, string name)
        {
            int v;
            return int.TryParse(e.GetAttribute(name), NumberStyles.Integer, CultureInfo.InvariantCulture, out v) ? v : 0;
        }
    }

    /// <summary>Where a dock panel's own controls go.</summary>
    [ToolboxItem(false)]
    public class ControlContainer : Panel
    {
        public ControlContainer() { Dock = DockStyle.Fill; }
        public DockPanel Panel { get { return Parent as DockPanel ?? (Parent != null ? Parent.Parent as DockPanel : null); } }
    }

    public class CustomHeaderButtonCollection : CollectionBase
    {
        public IButton this[int index] { get { return (IButton)List[index]; } }
        public int Add(IButton b) { return List.Add(b); }
        public void AddRange(IButton[] buttons) { foreach (var b in buttons) Add(b); }
    }

    /// <summary>A button in a dock panel's caption.</summary>
    public class CustomHeaderButton : IButton
    {
        public CustomHeaderButton() { Properties = new ButtonProperties(); }
        public CustomHeaderButton(string caption, Image image, int imageIndex, HorizontalImageLocation imageLocation, ButtonStyle style,
            string toolTip, bool useCaption, int visibleIndex, bool enabled, SuperToolTip superTip, bool visible, bool isChecked,
            bool checkedState, SerializableAppearanceObject appearance, object tag, string groupName, int groupIndex) : this()
        {
            Properties.Caption = caption; Properties.Image = image; Properties.ImageIndex = imageIndex; Properties.ImageLocation = imageLocation;
            Properties.Style = style; Properties.ToolTip = toolTip; Properties.UseCaption = useCaption; Properties.VisibleIndex = visibleIndex;
            Properties.Enabled = true; Properties.SuperTip = superTip; Properties.Visible = true; Properties.Checked = isChecked;
            Properties.Appearance = appearance; Properties.Tag = tag; Properties.GroupName = groupName; Properties.GroupIndex = groupIndex;
        }
        public ButtonProperties Properties { get; private set; }
    }

    /// <summary>A panel docked to a side of its form (or inside a container panel), with a caption bar and a resize edge.</summary>
    [ToolboxItem(false)]
    public class DockPanel : Panel, ISupportInitialize
    {
        internal DockManager manager;
        readonly Panel header;
        readonly Label caption;
        readonly FlowLayoutPanel headerButtons;
        TabControl tabs;
        DockingStyle dock = DockingStyle.Float;
        DockVisibility visibility = DockVisibility.Visible;
        Size originalSize;
        bool tabbed;
        DockPanel activeChild;
        bool resizing;
        Point resizeStart;
        Size resizeStartSize;
        const int Grip = 4;

        public DockPanel()
        {
            Options = new DockPanelOptions();
            Appearance = new AppearanceObject();
            CustomHeaderButtons = new CustomHeaderButtonCollection();
            header = new Panel { Dock = DockStyle.Top, Height = 20, BackColor = SystemColors.ActiveCaption };
            caption = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft, ForeColor = SystemColors.ActiveCaptionText, AutoEllipsis = true };
            headerButtons = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, WrapContents = false, Padding = Padding.Empty, Margin = Padding.Empty };
            header.Controls.Add(caption);
            header.Controls.Add(headerButtons);
            Controls.Add(header);
            caption.MouseDown += (s, e) => Focus();
            caption.MouseDown += (s, e) => { if (manager != null) manager.ActivePanel = this; };
        }

        public event ButtonEventHandler CustomButtonClick;
        public event DockPanelCancelEventHandler ClosingPanel;
        public event DockPanelEventHandler ClosedPanel;
        public event DockPanelEventHandler VisibilityChanged;

        public void BeginInit() { }
        public void EndInit() { }
        public DockPanelOptions Options { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public CustomHeaderButtonCollection CustomHeaderButtons { get; private set; }
        public Guid ID { get; set; }
        public bool FloatVertical { get; set; }
        public Size FloatSize { get; set; }
        public Point FloatLocation { get; set; }
        public DockingStyle SavedDock { get; set; }
        public int SavedIndex { get; set; }
        public DockPanel SavedParent { get; set; }
        public TabsPosition TabsPosition { get; set; }
        public string Hint { get; set; }
        public Image Image { get; set; }
        public int ImageIndex { get; set; }
        public bool IsTab { get { return ParentPanel != null && ParentPanel.Tabbed; } }

        public DockManager DockManager
        {
            get
            {
                for (var p = this; p != null; p = p.ParentPanel) if (p.manager != null) return p.manager;
                return null;
            }
        }

        public DockPanel ParentPanel
        {
            get
            {
                for (var c = Parent; c != null; c = c.Parent)
                {
                    var p = c as DockPanel; if (p != null) return p;
                    if (c is Form) return null;
                }
                return null;
            }
        }

        public DockPanel RootPanel { get { var p = this; while (p.ParentPanel != null) p = p.ParentPanel; return p; } }

        public int Count { get { return ChildPanels().Count; } }
        public DockPanel this[int index] { get { return ChildPanels()[index]; } }

        public ControlContainer ControlContainer
        {
            get { foreach (Control c in Controls) { var cc = c as ControlContainer; if (cc != null) return cc; } return null; }
        }

        public override string Text
        {
            get { return base.Text; }
            set { base.Text = value; if (caption != null) caption.Text = value; if (tabPage != null) tabPage.Text = value; }
        }

        public Size OriginalSize
        {
            get { return originalSize; }
            set { originalSize = value; ApplyOriginalSize(); }
        }

        public new DockingStyle Dock
        {
            get { return dock; }
            set
            {
                dock = value;
                // A panel inside a container is placed by the container (Arrange); given the whole container here, as a restored
                // layout's Dock="Fill" did, Mono's late notice of that size outlived the container's stacking and hid its other panels.
                if (ParentPanel != null) return;
                switch (value)
                {
                    case DockingStyle.Left: base.Dock = DockStyle.Left; break;
                    case DockingStyle.Right: base.Dock = DockStyle.Right; break;
                    case DockingStyle.Top: base.Dock = DockStyle.Top; break;
                    case DockingStyle.Bottom: base.Dock = DockStyle.Bottom; break;
                    case DockingStyle.Fill: base.Dock = DockStyle.Fill; break;
                    default: base.Dock = DockStyle.None; break;
                }
                ApplyOriginalSize();
                UpdateGripPadding();
            }
        }

        void ApplyOriginalSize()
        {
            if (ParentPanel != null) return;
            if ((dock == DockingStyle.Left || dock == DockingStyle.Right) && originalSize.Width > 0) Width = originalSize.Width;
            if ((dock == DockingStyle.Top || dock == DockingStyle.Bottom) && originalSize.Height > 0) Height = originalSize.Height;
        }

        void UpdateGripPadding()
        {
            if (ParentPanel != null) { Padding = Padding.Empty; return; }
            switch (dock)
            {
                case DockingStyle.Left: Padding = new Padding(0, 0, Grip, 0); break;
                case DockingStyle.Right: Padding = new Padding(Grip, 0, 0, 0); break;
                case DockingStyle.Top: Padding = new Padding(0, 0, 0, Grip); break;
                case DockingStyle.Bottom: Padding = new Padding(0, Grip, 0, 0); break;
                default: Padding = Padding.Empty; break;
            }
        }

        public DockVisibility Visibility
        {
            get { return visibility; }
            set
            {
                if (visibility == value) return;
                visibility = value;
                // Showing a panel that stands in a hidden container shows the container too.
                var parent = ParentPanel;
                if (value != DockVisibility.Hidden && parent != null && parent.visibility == DockVisibility.Hidden) parent.Visibility = DockVisibility.Visible;
                ApplyVisibility();
                var h = VisibilityChanged; if (h != null) h(this, new DockPanelEventArgs(this));
                var m = DockManager; if (m != null) m.RaiseVisibilityChanged(this);
            }
        }

        void ApplyVisibility()
        {
            bool show = visibility != DockVisibility.Hidden;
            var parent = ParentPanel;
            if (parent != null && parent.tabbed) parent.ShowTab(this, show);
            else Visible = show;
        }

        public bool Tabbed
        {
            get { return tabbed; }
            set
            {
                tabbed = value;
                var m = DockManager;
                if (m == null || !m.IsInitializing) Arrange();
            }
        }

        public DockPanel ActiveChild
        {
            get { return activeChild; }
            set
            {
                activeChild = value;
                if (tabs != null && value != null && value.tabPage != null && tabs.TabPages.Contains(value.tabPage)) tabs.SelectedTab = value.tabPage;
            }
        }

        public new void Show()
        {
            var parent = ParentPanel;
            if (parent != null) parent.Show();
            Visibility = DockVisibility.Visible;
            base.Show();
            if (parent != null && parent.tabbed) parent.ActiveChild = this;
        }

        public new void Hide() { Visibility = DockVisibility.Hidden; }

        public void Close()
        {
            var e = new DockPanelCancelEventArgs(this);
            var h = ClosingPanel; if (h != null) h(this, e);
            var m = DockManager;
            if (!e.Cancel && m != null) m.RaiseClosing(e);
            if (e.Cancel) return;
            Visibility = DockVisibility.Hidden;
            var c = ClosedPanel; if (c != null) c(this, new DockPanelEventArgs(this));
            if (m != null) m.RaiseClosed(this);
        }

        internal void Activate()
        {
            var parent = ParentPanel;
            if (parent != null && parent.tabbed) parent.ActiveChild = this;
        }

        protected override void OnEnter(EventArgs e)
        {
            base.OnEnter(e);
            var m = DockManager;
            if (m != null && ChildPanels().Count == 0) m.ActivePanel = this;
        }

        internal List<DockPanel> ChildPanels()
        {
            var list = new List<DockPanel>();
            foreach (Control c in Controls) { var p = c as DockPanel; if (p != null) list.Add(p); }
            if (tabs != null) foreach (TabPage tp in tabs.TabPages) foreach (Control c in tp.Controls) { var p = c as DockPanel; if (p != null) list.Add(p); }
            foreach (var p in hiddenTabs) if (!list.Contains(p)) list.Add(p);
            list.Sort((a, b) => a.order.CompareTo(b.order));
            return list;
        }

        internal IEnumerable<DockPanel> AllChildPanels()
        {
            foreach (var p in ChildPanels())
            {
                yield return p;
                foreach (var q in p.AllChildPanels()) yield return q;
            }
        }

        int order;
        static int nextOrder;
        TabPage tabPage;
        readonly List<DockPanel> hiddenTabs = new List<DockPanel>();

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            var p = e.Control as DockPanel;
            if (p != null)
            {
                if (p.order == 0) p.order = ++nextOrder;
                header.Visible = false;
                p.UpdateGripPadding();
                var m = DockManager;
                if (m != null) { m.Register(p); if (!m.IsInitializing) Arrange(); }
            }
            else if (e.Control != header) e.Control.BringToFront();
        }

        // The caption bar and its header buttons belong to the panel itself: a Clear of its Controls keeps them.
        protected override ControlCollection CreateControlsInstance() { return new PanelControls(this); }
        class PanelControls : ControlCollection
        {
            public PanelControls(DockPanel owner) : base(owner) { }
            public override void Clear()
            {
                var header = ((DockPanel)Owner).header;
                for (int i = Count - 1; i >= 0; i--) if (this[i] != header) Remove(this[i]);
            }
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            UpdateGripPadding();
            if (Parent != null && !(Parent is DockPanel) && !(Parent is TabPage) && ParentPanel == null)
            {
                SendToBack();
                OuterControls.Arrange(Parent);
            }
        }

        /// <summary>Lays out child panels: as tabs when Tabbed, else stacked along the container.</summary>
        internal void Arrange()
        {
            var children = ChildPanels();
            if (children.Count == 0)
            {
                header.Visible = true;
                header.SendToBack();
                UpdateButtons();
                return;
            }
            header.Visible = false;
            SuspendLayout();
            if (tabbed)
            {
                if (tabs == null)
                {
                    tabs = new PanelTabs { Dock = DockStyle.Fill };
                    tabs.Alignment = TabsPosition == TabsPosition.Top ? TabAlignment.Top : TabAlignment.Bottom;
                    tabs.SelectedIndexChanged += (s, e) =>
                    {
                        var tp = tabs.SelectedTab;
                        if (tp != null) { activeChild = (DockPanel)tp.Tag; var m = DockManager; if (m != null && !m.IsInitializing) m.ActivePanel = activeChild; }
                    };
                    Controls.Add(tabs);
                }
                foreach (var c in children)
                {
                    if (c.tabPage == null) c.tabPage = new TabPage(c.Text) { Tag = c };
                    if (c.Parent != c.tabPage) c.tabPage.Controls.Add(c);
                    c.base_Dock(DockStyle.Fill);
                    c.Visible = true;
                    c.header.Visible = false;
                    ShowTab(c, c.visibility != DockVisibility.Hidden);
                }
                if (activeChild != null) ActiveChild = activeChild;
            }
            else
            {
                bool vertical = dock != DockingStyle.Top && dock != DockingStyle.Bottom;
                int n = children.Count;
                for (int i = 0; i < n; i++)
                {
                    var c = children[i];
                    if (c.Parent != this) Controls.Add(c);
                    c.base_Dock(i == n - 1 ? DockStyle.Fill : vertical ? DockStyle.Top : DockStyle.Left);
                    c.Visible = c.visibility != DockVisibility.Hidden;
                }
                Share();
                for (int i = n - 1; i >= 0; i--) children[i].SendToBack();
                for (int i = 0; i < n; i++) if (children[i].Dock != DockingStyle.Fill) children[i].BringToFront();
                children[n - 1].BringToFront();
            }
            ResumeLayout();
            foreach (var c in children) c.Arrange();
        }

        void base_Dock(DockStyle d) { base.Dock = d; Padding = Padding.Empty; }

        // Stacked panels share their container's length in proportion to their sizes (designed or saved), as in DevExpress,
        // and again each time the container is resized; the last one fills what the others leave.
        void Share()
        {
            var children = ChildPanels();
            if (tabbed || children.Count < 2) return;
            bool vertical = dock != DockingStyle.Top && dock != DockingStyle.Bottom;
            Func<DockPanel, int> size = c => Math.Max(1, vertical ? (c.OriginalSize.Height > 0 ? c.OriginalSize.Height : c.Height) : (c.OriginalSize.Width > 0 ? c.OriginalSize.Width : c.Width));
            int room = vertical ? DisplayRectangle.Height : DisplayRectangle.Width, sum = 0;
            foreach (var c in children) sum += size(c);
            for (int i = 0; i < children.Count - 1; i++)
                if (vertical) children[i].Height = room * size(children[i]) / sum; else children[i].Width = room * size(children[i]) / sum;
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Share();
        }

        internal void ShowTab(DockPanel child, bool show)
        {
            if (tabs == null || child.tabPage == null) { child.Visible = show; return; }
            bool has = tabs.TabPages.Contains(child.tabPage);
            if (show && !has)
            {
                hiddenTabs.Remove(child);
                int index = 0;
                foreach (TabPage tp in tabs.TabPages) if (((DockPanel)tp.Tag).order < child.order) index++;
                tabs.TabPages.Insert(index, child.tabPage);
            }
            else if (!show && has)
            {
                if (!hiddenTabs.Contains(child)) hiddenTabs.Add(child);
                tabs.TabPages.Remove(child.tabPage);
            }
        }

        void UpdateButtons()
        {
            headerButtons.Controls.Clear();
            foreach (IButton b in CustomHeaderButtons)
            {
                var bp = b.Properties;
                if (!bp.Visible) continue;
                var btn = new Button { Text = bp.Image == null || bp.UseCaption ? bp.Caption : "", Image = bp.Image, AutoSize = true, FlatStyle = FlatStyle.Flat, Height = 18, Margin = Padding.Empty };
                btn.FlatAppearance.BorderSize = 0;
                var button = b;
                btn.Click += (s, e) => { var h = CustomButtonClick; if (h != null) h(this, new ButtonEventArgs(button)); };
                headerButtons.Controls.Add(btn);
            }
            if (Options.ShowCloseButton)
            {
                var close = new Button { Text = "x", Width = 20, Height = 18, FlatStyle = FlatStyle.Flat, Margin = Padding.Empty };
                close.FlatAppearance.BorderSize = 0;
                close.Click += (s, e) => Close();
                headerButtons.Controls.Add(close);
            }
        }

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            if (ChildPanels().Count == 0) UpdateButtons();
        }

        // ---- resizing by dragging the inner edge of a root panel

        bool OnGrip(Point p)
        {
            if (ParentPanel != null) return false;
            switch (dock)
            {
                case DockingStyle.Left: return p.X >= Width - Grip;
                case DockingStyle.Right: return p.X < Grip;
                case DockingStyle.Top: return p.Y >= Height - Grip;
                case DockingStyle.Bottom: return p.Y < Grip;
            }
            return false;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left && OnGrip(e.Location))
            {
                resizing = true; resizeStart = PointToScreen(e.Location); resizeStartSize = Size; Capture = true;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (resizing)
            {
                var p = PointToScreen(e.Location);
                int dx = p.X - resizeStart.X, dy = p.Y - resizeStart.Y;
                switch (dock)
                {
                    case DockingStyle.Left: Width = Math.Max(Grip * 4, resizeStartSize.Width + dx); break;
                    case DockingStyle.Right: Width = Math.Max(Grip * 4, resizeStartSize.Width - dx); break;
                    case DockingStyle.Top: Height = Math.Max(Grip * 4, resizeStartSize.Height + dy); break;
                    case DockingStyle.Bottom: Height = Math.Max(Grip * 4, resizeStartSize.Height - dy); break;
                }
            }
            else
            {
                Cursor = OnGrip(e.Location) ? (dock == DockingStyle.Left || dock == DockingStyle.Right ? Cursors.VSplit : Cursors.HSplit) : Cursors.Default;
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (!resizing) return;
            resizing = false; Capture = false;
            originalSize = Size;
            var m = DockManager; if (m != null) m.RaiseEndSizing(this);
        }

        // A root panel given a height at the top or bottom takes at most the room left by the bars, tabs and panels docked beside it, as in DevExpress.
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            if ((specified & BoundsSpecified.Height) != 0 && ParentPanel == null && Parent != null && Parent.ClientSize.Height > 0 && (dock == DockingStyle.Top || dock == DockingStyle.Bottom))
            {
                int room = Parent.DisplayRectangle.Height;
                foreach (Control c in Parent.Controls)
                    if (c != this && c.Visible && (c.Dock == DockStyle.Top || c.Dock == DockStyle.Bottom)) room -= c.Height;
                height = Math.Min(height, Math.Max(room, Grip * 4));
            }
            base.SetBoundsCore(x, y, width, height, specified);
        }

        // A click on a tab gives its panel the focus (a hidden one can't take it: the tab's change activates it).
        class PanelTabs : TabControl
        {
            protected override void OnMouseDown(MouseEventArgs e)
            {
                for (int i = 0; i < TabCount; i++) if (GetTabRect(i).Contains(e.Location)) ((DockPanel)TabPages[i].Tag).Focus();
                base.OnMouseDown(e);
            }
        }
    }
}

namespace DevExpress.XtraBars.Docking2010
{
    public enum HorizontalImageLocation { Default, BeforeText, AfterText }
    public enum ButtonStyle { PushButton, CheckButton }

    public class ButtonProperties
    {
        public string Caption { get; set; }
        public Image Image { get; set; }
        public int ImageIndex { get; set; }
        public HorizontalImageLocation ImageLocation { get; set; }
        public ButtonStyle Style { get; set; }
        public string ToolTip { get; set; }
        public bool UseCaption { get; set; }
        public int VisibleIndex { get; set; }
        public bool Enabled { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool Visible { get; set; }
        public bool Checked { get; set; }
        public SerializableAppearanceObject Appearance { get; set; }
        public object Tag { get; set; }
        public string GroupName { get; set; }
        public int GroupIndex { get; set; }
    }

    public interface IButton
    {
        ButtonProperties Properties { get; }
    }

    public class ButtonEventArgs : EventArgs
    {
        public ButtonEventArgs(IButton button) { Button = button; }
        public IButton Button { get; private set; }
    }
    public delegate void ButtonEventHandler(object sender, ButtonEventArgs e);

    public class ViewEventArgs : EventArgs
    {
        public ViewEventArgs(Views.BaseView view) { View = view; }
        public Views.BaseView View { get; private set; }
    }
    public delegate void ViewEventHandler(object sender, ViewEventArgs args);

    public class ViewCollection : CollectionBase
    {
        public Views.BaseView this[int index] { get { return (Views.BaseView)List[index]; } }
        public int Add(Views.BaseView v) { return List.Add(v); }
        public void AddRange(Views.BaseView[] views) { foreach (var v in views) Add(v); }
    }

    /// <summary>Shows the MDI children of its MdiParent as tabs.</summary>
    public class DocumentManager : Component, ISupportInitialize
    {
        readonly DevExpress.XtraTabbedMdi.MdiTabStrip strip = new DevExpress.XtraTabbedMdi.MdiTabStrip();
        Views.BaseView view;

        public DocumentManager() : this(null) { }
        public DocumentManager(IContainer container)
        {
            if (container != null) container.Add(this);
            ViewCollection = new ViewCollection();
        }

        public event ViewEventHandler ViewChanged;

        public BarAndDockingController BarAndDockingController { get; set; }
        public object MenuManager { get; set; }
        public ViewCollection ViewCollection { get; private set; }
        public Form MdiParent { get { return strip.MdiParent; } set { strip.MdiParent = value; } }
        public Control ContainerControl { get; set; }

        public Views.BaseView View
        {
            get { return view; }
            set
            {
                if (view == value) return;
                view = value;
                if (value != null) value.Manager = this;
                var h = ViewChanged; if (h != null) h(this, new ViewEventArgs(value));
            }
        }

        internal DevExpress.XtraTabbedMdi.MdiTabStrip Strip { get { return strip; } }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    public abstract class BaseView : Component, ISupportInitialize
    {
        protected BaseView() { }
        protected BaseView(IContainer container) { if (container != null) container.Add(this); }
        public DocumentManager Manager { get; internal set; }
        public Form ActiveDocument { get { return Manager == null || Manager.MdiParent == null ? null : Manager.MdiParent.ActiveMdiChild; } }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class DocumentGroup { }

    public class DockingContainer
    {
        public object Element { get; set; }
    }

    public class TabbedView : BaseView
    {
        public TabbedView() { RootContainer = new DockingContainer(); }
        public TabbedView(IContainer container) : base(container) { RootContainer = new DockingContainer(); }
        public DockingContainer RootContainer { get; private set; }
    }
}
