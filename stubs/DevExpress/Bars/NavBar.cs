// Stand-in for DevExpress (not available here): NavBarControl (groups of item links, hit testing, custom-drawn links, drag of links, layout saved as plain XML), mapped onto an owner-drawn WinForms control.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using System.Xml;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraNavBar.ViewInfo;

namespace DevExpress.XtraNavBar
{
    public enum LinkSelectionModeType { None, OneInGroup, OneInControl, OneInGroupAndAllowAutoSelect }
    [Flags] public enum NavBarDragDrop { None = 0, Default = 1, AllowDrag = 2, AllowDrop = 4, AllowOuterDrop = 8 }
    public enum NavBarViewKind { Default, ExplorerBar, SideBar, NavigationPane }
    public enum SkinExplorerBarViewScrollStyle { Default, ScrollBar, ScrollButtons }
    public enum NavBarHintObjectType { None, Group, GroupLink, Item = GroupLink, NavBarItemLink = GroupLink }

    public class NavBarAppearances
    {
        public NavBarAppearances()
        {
            Item = new AppearanceObject(); ItemHotTracked = new AppearanceObject(); ItemPressed = new AppearanceObject();
            GroupHeader = new AppearanceObject(); GroupHeaderActive = new AppearanceObject(); Background = new AppearanceObject();
            GroupBackground = new AppearanceObject();
        }
        public AppearanceObject Item { get; private set; }
        public AppearanceObject ItemHotTracked { get; private set; }
        public AppearanceObject ItemPressed { get; private set; }
        public AppearanceObject GroupHeader { get; private set; }
        public AppearanceObject GroupHeaderActive { get; private set; }
        public AppearanceObject Background { get; private set; }
        public AppearanceObject GroupBackground { get; private set; }
    }

    public class OptionsNavPane
    {
        public int ExpandedWidth { get; set; }
        public bool ShowExpandButton { get; set; } = true;
        public bool ShowOverflowButton { get; set; } = true;
        public bool ShowOverflowPanel { get; set; } = true;
    }

    [ToolboxItem(false), DesignTimeVisible(false)]
    public class NavBarItem : Component
    {
        internal readonly List<NavBarItemLink> links = new List<NavBarItemLink>();
        string caption = "";
        public NavBarItem() { Appearance = new AppearanceObject(); Visible = true; Enabled = true; Name = ""; SmallImageIndex = -1; LargeImageIndex = -1; }
        public NavBarItem(string caption) : this() { this.caption = caption ?? ""; }

        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;

        internal NavBarControl NavBar;
        public NavBarControl NavBarControl { get { return NavBar; } }
        public string Name { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; Invalidate(); } }
        public string Hint { get; set; }
        public object Tag { get; set; }
        public Image SmallImage { get { return smallImage; } set { smallImage = value; Invalidate(); } }
        Image smallImage;
        public Image LargeImage { get; set; }
        public int SmallImageIndex { get; set; }
        public int LargeImageIndex { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Invalidate(); } }
        bool visible;
        public bool Enabled { get { return enabled; } set { enabled = value; Invalidate(); } }
        bool enabled;
        public AppearanceObject Appearance { get; private set; }
        public SuperToolTip SuperTip { get; set; }
        public bool CanDrag { get; set; } = true;
        public IList<NavBarItemLink> Links { get { return links.AsReadOnly(); } }

        internal void RaiseClicked(NavBarItemLink l) { var h = LinkClicked; if (h != null) h(this, new NavBarLinkEventArgs(l)); }
        internal void RaisePressed(NavBarItemLink l) { var h = LinkPressed; if (h != null) h(this, new NavBarLinkEventArgs(l)); }
        void Invalidate() { if (NavBar != null) NavBar.LayoutChanged(); }

        internal Image GetSmallImage()
        {
            if (smallImage != null) return smallImage;
            return NavBar == null ? null : DevExpress.XtraBars.BarImages.Get(NavBar.SmallImages, SmallImageIndex);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                foreach (var l in links.ToArray()) if (l.Group != null) l.Group.ItemLinks.Remove(l);
                if (NavBar != null) NavBar.Items.Remove(this);
            }
            base.Dispose(disposing);
        }
        public override string ToString() { return caption; }
    }

    public class NavBarItemLink
    {
        internal NavBarItemLink(NavBarItem item) { Item = item; }
        public NavBarItem Item { get; private set; }
        public NavBarGroup Group { get; internal set; }
        public NavBarControl NavBar { get { return Item.NavBar ?? (Group == null ? null : Group.NavBar); } }
        public string ItemName { get { return Item.Name; } }
        public string Caption { get { return Item.Caption; } }
        public bool Visible { get { return Item.Visible; } }
        public bool Enabled { get { return Item.Enabled; } }
        public Image GetImage() { return Item.GetSmallImage(); }
        public void PerformClick()
        {
            var nb = NavBar;
            if (nb != null) nb.ClickLink(this);
            else Item.RaiseClicked(this);
        }
        public override string ToString() { return Caption; }
    }

    public class NavLinkCollection : IEnumerable
    {
        readonly NavBarGroup group;
        internal readonly List<NavBarItemLink> list = new List<NavBarItemLink>();
        internal NavLinkCollection(NavBarGroup group) { this.group = group; }
        public int Count { get { return list.Count; } }
        public NavBarItemLink this[int index] { get { return list[index]; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        public NavBarItemLink Add(NavBarItem item)
        {
            var nb = group.NavBar;
            if (nb != null && item.NavBar == null) nb.Items.Add(item);
            var l = new NavBarItemLink(item) { Group = group };
            item.links.Add(l);
            list.Add(l);
            if (nb != null) nb.LayoutChanged();
            return l;
        }
        public void AddRange(NavBarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(NavBarItemLink l)
        {
            if (!list.Remove(l)) return;
            l.Item.links.Remove(l);
            if (group.NavBar != null) group.NavBar.LayoutChanged();
        }
        public void Clear() { foreach (var l in list.ToArray()) Remove(l); }
        public int IndexOf(NavBarItemLink l) { return list.IndexOf(l); }
    }

    [ToolboxItem(false), DesignTimeVisible(false)]
    public class NavBarGroup : Component
    {
        bool expanded;
        string caption = "";
        public NavBarGroup() { ItemLinks = new NavLinkCollection(this); Visible = true; Name = ""; Appearance = new AppearanceObject(); }
        public NavBarGroup(string caption) : this() { this.caption = caption ?? ""; }

        internal NavBarControl NavBar;
        public NavBarControl NavBarControl { get { return NavBar; } }
        public NavLinkCollection ItemLinks { get; private set; }
        public string Name { get; set; }
        public object Tag { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; if (NavBar != null) NavBar.LayoutChanged(); } }
        public string Hint { get; set; }
        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public bool Visible { get { return visible; } set { visible = value; if (NavBar != null) NavBar.LayoutChanged(); } }
        bool visible;

        public bool Expanded
        {
            get { return expanded; }
            set
            {
                if (expanded == value) return;
                expanded = value;
                if (NavBar != null) NavBar.OnGroupExpandedChanged(this);
            }
        }

        /// <summary>Adds a new item to the control and a link to it in this group.</summary>
        public NavBarItemLink AddItem()
        {
            var item = new NavBarItem();
            if (NavBar != null) NavBar.Items.Add(item);
            return ItemLinks.Add(item);
        }

        public override string ToString() { return caption; }
    }

    public class NavBarGroupCollection : CollectionBase
    {
        readonly NavBarControl nav;
        internal NavBarGroupCollection(NavBarControl nav) { this.nav = nav; }
        public NavBarGroup this[int index] { get { return (NavBarGroup)List[index]; } }
        public NavBarGroup this[string name] { get { foreach (NavBarGroup g in List) if (g.Name == name) return g; return null; } }
        public NavBarGroup Add() { var g = new NavBarGroup(); Add(g); return g; }
        public int Add(NavBarGroup g) { return List.Add(g); }
        public void AddRange(NavBarGroup[] groups) { foreach (var g in groups) Add(g); }
        public void Remove(NavBarGroup g) { List.Remove(g); }
        public void Insert(int index, NavBarGroup g) { List.Insert(index, g); }
        public int IndexOf(NavBarGroup g) { return List.IndexOf(g); }
        public bool Contains(NavBarGroup g) { return List.Contains(g); }
        internal void Move(NavBarGroup g, int index)
        {
            InnerList.Remove(g);
            InnerList.Insert(Math.Min(index, InnerList.Count), g);
        }
        protected override void OnInsertComplete(int index, object value)
        {
            var g = (NavBarGroup)value; g.NavBar = nav;
            foreach (NavBarItemLink l in g.ItemLinks) if (l.Item.NavBar == null) nav.Items.Add(l.Item);
            nav.LayoutChanged();
        }
        protected override void OnRemoveComplete(int index, object value) { ((NavBarGroup)value).NavBar = null; nav.LayoutChanged(); }
    }

    public class NavItemCollection : CollectionBase
    {
        readonly NavBarControl nav;
        internal NavItemCollection(NavBarControl nav) { this.nav = nav; }
        public NavBarItem this[int index] { get { return (NavBarItem)List[index]; } }
        public NavBarItem this[string name] { get { foreach (NavBarItem i in List) if (i.Name == name) return i; return null; } }
        public NavBarItem Add() { var i = new NavBarItem(); Add(i); return i; }
        public int Add(NavBarItem item) { if (List.Contains(item)) return List.IndexOf(item); return List.Add(item); }
        public void AddRange(NavBarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(NavBarItem item) { if (List.Contains(item)) List.Remove(item); }
        protected override void OnInsertComplete(int index, object value) { ((NavBarItem)value).NavBar = nav; }
        protected override void OnRemoveComplete(int index, object value)
        {
            var item = (NavBarItem)value;
            foreach (var l in item.links.ToArray()) if (l.Group != null) l.Group.ItemLinks.Remove(l);
            item.NavBar = null;
            nav.LayoutChanged();
        }
    }

    public class NavBarGroupEventArgs : EventArgs
    {
        public NavBarGroupEventArgs(NavBarGroup group) { Group = group; }
        public NavBarGroup Group { get; private set; }
    }
    public delegate void NavBarGroupEventHandler(object sender, NavBarGroupEventArgs e);

    public class NavBarLinkEventArgs : EventArgs
    {
        public NavBarLinkEventArgs(NavBarItemLink link) { Link = link; }
        public NavBarItemLink Link { get; private set; }
    }
    public delegate void NavBarLinkEventHandler(object sender, NavBarLinkEventArgs e);

    public class NavBarHitInfo
    {
        public NavBarHitInfo(NavBarControl navBar) { NavBar = navBar; }
        public NavBarControl NavBar { get; private set; }
        public Point HitPoint { get; internal set; }
        public NavBarGroup Group { get; internal set; }
        public NavBarItemLink Link { get; internal set; }
        public bool InGroupCaption { get; internal set; }
        public bool InGroupButton { get; internal set; }
        public bool InLink { get; internal set; }
        public bool InGroup { get { return Group != null; } }
    }

    /// <summary>
    /// The navigation bar: a column of group captions, each followed by its item links when expanded.
    /// Links are drawn by the control (CustomDrawLink lets callers draw them), clicked, pressed and dragged.
    /// </summary>
    public class NavBarControl : Control, ISupportInitialize
    {
        const int HeaderHeight = 24, ButtonWidth = 20;
        NavBarViewInfo viewInfo;
        NavBarGroup activeGroup;
        NavBarItemLink hotLink, pressedLink, selectedLink;
        Point dragStart;
        int updating;
        readonly VScrollBar scroll;
        int contentHeight;

        public NavBarControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            Groups = new NavBarGroupCollection(this);
            Items = new NavItemCollection(this);
            Appearance = new NavBarAppearances();
            OptionsNavPane = new OptionsNavPane();
            viewInfo = new NavBarViewInfo(this);
            scroll = new VScrollBar { Dock = DockStyle.Right, Visible = false };
            scroll.ValueChanged += (s, e) => Invalidate();
            Controls.Add(scroll);
            BackColor = SystemColors.Window;
            LinkSelectionMode = LinkSelectionModeType.None;
            DragDropFlags = NavBarDragDrop.Default;
            AllowSelectedLink = true;
        }

        public event NavBarGroupEventHandler GroupExpanded;
        public event NavBarGroupEventHandler GroupCollapsed;
        public event NavBarGroupEventHandler ActiveGroupChanged;
        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;
        public event NavBarLinkEventHandler SelectedLinkChanged;
        public event CustomDrawNavBarElementEventHandler CustomDrawLink;
        public event CustomDrawNavBarElementEventHandler CustomDrawGroupCaption;

        public NavBarGroupCollection Groups { get; private set; }
        public NavItemCollection Items { get; private set; }
        public NavBarAppearances Appearance { get; private set; }
        public OptionsNavPane OptionsNavPane { get; private set; }
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public LinkSelectionModeType LinkSelectionMode { get; set; }
        public NavBarDragDrop DragDropFlags { get; set; }
        public bool AllowSelectedLink { get; set; }
        public int NavigationPaneMaxVisibleGroups { get; set; }
        public int ShowHintInterval { get; set; }
        public string ContentButtonHint { get; set; }
        public SkinExplorerBarViewScrollStyle SkinExplorerBarViewScrollStyle { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public object View { get; set; }
        public NavBarViewKind PaintStyleKind { get; set; }
        public string PaintStyleName { get; set; }
        public bool StoreDefaultPaintStyleName { get; set; }
        public bool ShowGroupHint { get; set; }
        public bool ShowLinkHint { get; set; } = true;

        public NavBarGroup ActiveGroup
        {
            get { return activeGroup; }
            set
            {
                if (activeGroup == value) return;
                activeGroup = value;
                var h = ActiveGroupChanged; if (h != null) h(this, new NavBarGroupEventArgs(value));
                LayoutChanged();
            }
        }

        public NavBarItemLink SelectedLink
        {
            get { return selectedLink; }
            set
            {
                if (selectedLink == value) return;
                selectedLink = value;
                var h = SelectedLinkChanged; if (h != null) h(this, new NavBarLinkEventArgs(value));
                Invalidate();
            }
        }

        public NavBarItemLink HotTrackedLink { get { return hotLink; } }
        public NavBarItemLink PressedLink { get { return pressedLink; } }

        public void BeginInit() { }
        public void EndInit() { LayoutChanged(); }
        public void BeginUpdate() { updating++; }
        public void EndUpdate() { if (updating > 0) updating--; LayoutChanged(); }

        internal void LayoutChanged()
        {
            if (updating > 0) return;
            viewInfo.Calc();
            Invalidate();
        }

        internal void OnGroupExpandedChanged(NavBarGroup g)
        {
            if (g.Expanded) { var h = GroupExpanded; if (h != null) h(this, new NavBarGroupEventArgs(g)); }
            else { var h = GroupCollapsed; if (h != null) h(this, new NavBarGroupEventArgs(g)); }
            LayoutChanged();
        }

        internal int ScrollOffset { get { return scroll.Visible ? scroll.Value : 0; } }
        internal int ContentWidth { get { return ClientSize.Width - (scroll.Visible ? scroll.Width : 0); } }

        internal void SetContentHeight(int h)
        {
            contentHeight = h;
            bool need = h > ClientSize.Height && ClientSize.Height > 0;
            if (scroll.Visible != need) scroll.Visible = need;
            if (need)
            {
                scroll.Maximum = h;
                scroll.LargeChange = Math.Max(1, ClientSize.Height);
                scroll.SmallChange = 20;
                if (scroll.Value > h - ClientSize.Height) scroll.Value = Math.Max(0, h - ClientSize.Height);
            }
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); LayoutChanged(); }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!scroll.Visible) return;
            int v = scroll.Value - Math.Sign(e.Delta) * scroll.SmallChange * 3;
            scroll.Value = Math.Max(0, Math.Min(v, scroll.Maximum - scroll.LargeChange + 1));
        }

        public NavBarHitInfo CalcHitInfo(Point pt)
        {
            var hi = new NavBarHitInfo(this) { HitPoint = pt };
            var p = new Point(pt.X, pt.Y + ScrollOffset);
            foreach (var gi in viewInfo.groups)
            {
                if (gi.Header.Contains(p))
                {
                    hi.Group = gi.Group;
                    hi.InGroupCaption = true;
                    hi.InGroupButton = p.X >= gi.Header.Right - ButtonWidth;
                    return hi;
                }
                if (gi.Bounds.Contains(p)) hi.Group = gi.Group;
            }
            foreach (var li in viewInfo.links.Values)
            {
                if (li.Bounds.Contains(p)) { hi.Link = li.Link; hi.InLink = true; hi.Group = li.Link.Group; return hi; }
            }
            return hi;
        }

        internal void ClickLink(NavBarItemLink link)
        {
            if (link == null || !link.Enabled) return;
            if (AllowSelectedLink && LinkSelectionMode != LinkSelectionModeType.None) SelectedLink = link;
            link.Item.RaiseClicked(link);
            var h = LinkClicked; if (h != null) h(this, new NavBarLinkEventArgs(link));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var hi = CalcHitInfo(e.Location);
            if (e.Button != MouseButtons.Left) return;
            if (hi.InLink && hi.Link.Enabled)
            {
                pressedLink = hi.Link;
                dragStart = e.Location;
                hi.Link.Item.RaisePressed(hi.Link);
                var h = LinkPressed; if (h != null) h(this, new NavBarLinkEventArgs(hi.Link));
                Invalidate();
            }
            else if (hi.InGroupButton)
            {
                hi.Group.Expanded = !hi.Group.Expanded;
                ActiveGroup = hi.Group;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (pressedLink != null && e.Button == MouseButtons.Left && (DragDropFlags & NavBarDragDrop.None) == 0 && DragDropFlags != NavBarDragDrop.None)
            {
                var sz = SystemInformation.DragSize;
                if (Math.Abs(e.X - dragStart.X) > sz.Width || Math.Abs(e.Y - dragStart.Y) > sz.Height)
                {
                    var link = pressedLink;
                    pressedLink = null;
                    Invalidate();
                    DoDragDrop(link, DragDropEffects.Copy | DragDropEffects.Move);
                    return;
                }
            }
            var hi = CalcHitInfo(e.Location);
            var hot = hi.InLink ? hi.Link : null;
            if (hot != hotLink) { hotLink = hot; Invalidate(); }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Left) return;
            var hi = CalcHitInfo(e.Location);
            var pressed = pressedLink;
            pressedLink = null;
            if (pressed != null && hi.InLink && hi.Link == pressed) ClickLink(pressed);
            Invalidate();
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (hotLink != null) { hotLink = null; Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.TranslateTransform(0, -ScrollOffset);
            var font = Appearance.Item.Font ?? Font;
            var headerFont = new Font(Font, FontStyle.Bold);
            foreach (var gi in viewInfo.groups)
            {
                var r = gi.Header;
                using (var b = new SolidBrush(SystemColors.Control)) g.FillRectangle(b, r);
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1);
                int x = r.X + 4;
                if (gi.Group.SmallImage != null) { g.DrawImage(gi.Group.SmallImage, x, r.Y + (r.Height - 16) / 2, 16, 16); x += 20; }
                TextRenderer.DrawText(g, gi.Group.Caption, headerFont, new Rectangle(x, r.Y, r.Width - x - ButtonWidth, r.Height), SystemColors.ControlText,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
                TextRenderer.DrawText(g, gi.Group.Expanded ? "\u25B2" : "\u25BC", Font, new Rectangle(r.Right - ButtonWidth, r.Y, ButtonWidth, r.Height), SystemColors.ControlText,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
            }
            foreach (var li in viewInfo.links.Values)
            {
                li.State = li.Link == pressedLink ? ObjectState.Pressed : li.Link == hotLink ? ObjectState.Hot
                         : li.Link == selectedLink ? ObjectState.Selected : ObjectState.Normal;
                if (!li.Link.Enabled) li.State = ObjectState.Disabled;
                var image = li.Link.GetImage();
                var appearance = li.Link.Item.Appearance.Options.UseForeColor || li.Link.Item.Appearance.Options.UseFont ? li.Link.Item.Appearance : Appearance.Item;
                if (appearance.Font == null) appearance.Font = font;
                using (var cache = new GraphicsCache(e))
                {
                    var args = new CustomDrawNavBarElementEventArgs(li, g, cache, appearance, li.Link.Caption, image, li.Bounds);
                    var h = CustomDrawLink;
                    if (h != null) h(this, args);
                    if (args.Handled) continue;
                }
                if (li.State == ObjectState.Hot || li.State == ObjectState.Pressed || li.State == ObjectState.Selected)
                    using (var b = new SolidBrush(Color.FromArgb(li.State == ObjectState.Hot ? 60 : 110, SystemColors.Highlight))) g.FillRectangle(b, li.Bounds);
                if (image != null) g.DrawImage(image, li.ImageRectangle.X + (li.ImageRectangle.Width - Math.Min(image.Width, 32)) / 2,
                    li.ImageRectangle.Y + (li.ImageRectangle.Height - Math.Min(image.Height, 32)) / 2, Math.Min(image.Width, 32), Math.Min(image.Height, 32));
                var color = !li.Link.Enabled ? SystemColors.GrayText : appearance.Options.UseForeColor ? appearance.ForeColor : ForeColor;
                TextRenderer.DrawText(g, li.Link.Caption, appearance.Font ?? font, li.RealCaptionRectangle, color,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
            }
            headerFont.Dispose();
        }

        // ---- layout as plain XML: groups in order with caption, expanded state and item names

        public void SaveToXml(string path)
        {
            var settings = new XmlWriterSettings { Indent = true };
            using (var w = XmlWriter.Create(path, settings))
            {
                w.WriteStartElement("NavBarLayout");
                foreach (NavBarGroup g in Groups)
                {
                    w.WriteStartElement("Group");
                    w.WriteAttributeString("Name", g.Name ?? "");
                    w.WriteAttributeString("Caption", g.Caption ?? "");
                    w.WriteAttributeString("Expanded", g.Expanded ? "true" : "false");
                    w.WriteAttributeString("Visible", g.Visible ? "true" : "false");
                    w.WriteAttributeString("Active", g == activeGroup ? "true" : "false");
                    foreach (NavBarItemLink l in g.ItemLinks)
                    {
                        w.WriteStartElement("Link");
                        w.WriteAttributeString("Item", l.ItemName ?? "");
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }

        public void RestoreFromXml(string path)
        {
            var doc = new XmlDocument();
            doc.Load(path);
            if (doc.DocumentElement == null || doc.DocumentElement.Name != "NavBarLayout") throw new XmlException("Not a navigation bar layout.");
            BeginUpdate();
            try
            {
                int index = 0;
                foreach (XmlNode n in doc.DocumentElement.ChildNodes)
                {
                    var e = n as XmlElement;
                    if (e == null || e.Name != "Group") continue;
                    var g = Groups[e.GetAttribute("Name")];
                    if (g == null) continue;
                    Groups.Move(g, index++);
                    g.Caption = e.GetAttribute("Caption");
                    g.Visible = e.GetAttribute("Visible") != "false";
                    g.Expanded = e.GetAttribute("Expanded") == "true";
                    if (e.GetAttribute("Active") == "true") ActiveGroup = g;
                    var names = new List<string>();
                    foreach (XmlNode ln in e.ChildNodes) { var le = ln as XmlElement; if (le != null && le.Name == "Link") names.Add(le.GetAttribute("Item")); }
                    foreach (var name in names)
                    {
                        var item = Items[name];
                        if (item == null) continue;
                        bool inGroup = false;
                        foreach (NavBarItemLink l in g.ItemLinks) if (l.Item == item) inGroup = true;
                        if (!inGroup)
                        {
                            foreach (var l in item.links.ToArray()) if (l.Group != null) l.Group.ItemLinks.Remove(l);
                            g.ItemLinks.Add(item);
                        }
                    }
                }
            }
            finally { EndUpdate(); }
        }
    }
}

namespace DevExpress.XtraNavBar.ViewInfo
{
    /// <summary>Chooses the look of a NavBarControl (kept as a setting).</summary>
    public class SkinExplorerBarViewInfoRegistrator
    {
        public string ViewName { get { return "SkinExplorerView"; } }
    }

    public class NavBarHintInfo
    {
        public NavBarHintInfo(NavBarHintObjectType type, object hintObject) { ObjectType = type; HintObject = hintObject; }
        public NavBarHintObjectType ObjectType { get; private set; }
        public object HintObject { get; private set; }
    }

    public class NavGroupInfoArgs
    {
        internal NavGroupInfoArgs(NavBarGroup group) { Group = group; }
        public NavBarGroup Group { get; private set; }
        public Rectangle Header { get; internal set; }
        public Rectangle Bounds { get; internal set; }
    }

    public class NavLinkInfoArgs
    {
        internal NavLinkInfoArgs(NavBarItemLink link) { Link = link; }
        public NavBarItemLink Link { get; private set; }
        public Rectangle Bounds { get; internal set; }
        public Rectangle ImageRectangle { get; set; }
        public Rectangle RealCaptionRectangle { get; set; }
        public Rectangle CaptionRectangle { get { return RealCaptionRectangle; } }
        public ObjectState State { get; set; }
    }

    /// <summary>Where each group header and link of a NavBarControl lies.</summary>
    public class NavBarViewInfo
    {
        readonly NavBarControl nav;
        internal readonly List<NavGroupInfoArgs> groups = new List<NavGroupInfoArgs>();
        internal readonly Dictionary<NavBarItemLink, NavLinkInfoArgs> links = new Dictionary<NavBarItemLink, NavLinkInfoArgs>();

        internal NavBarViewInfo(NavBarControl nav) { this.nav = nav; }
        public NavBarControl NavBar { get { return nav; } }

        public NavLinkInfoArgs GetLinkInfo(NavBarItemLink link)
        {
            NavLinkInfoArgs li;
            return link != null && links.TryGetValue(link, out li) ? li : null;
        }

        internal void Calc()
        {
            groups.Clear(); links.Clear();
            int w = nav.ContentWidth, y = 0;
            foreach (NavBarGroup g in nav.Groups)
            {
                if (!g.Visible) continue;
                var gi = new NavGroupInfoArgs(g) { Header = new Rectangle(0, y, w, 24) };
                y += 24;
                int top = y;
                if (g.Expanded)
                {
                    foreach (NavBarItemLink l in g.ItemLinks)
                    {
                        if (!l.Visible) continue;
                        var img = l.GetImage();
                        int h = Math.Max(22, (img == null ? 16 : Math.Min(img.Height, 32)) + 6);
                        int imgW = img == null ? 0 : Math.Min(img.Width, 32) + 8;
                        var li = new NavLinkInfoArgs(l)
                        {
                            Bounds = new Rectangle(2, y, w - 4, h),
                            ImageRectangle = new Rectangle(4, y, imgW, h),
                            RealCaptionRectangle = new Rectangle(4 + imgW, y, Math.Max(0, w - 8 - imgW), h)
                        };
                        links[l] = li;
                        y += h;
                    }
                }
                gi.Bounds = new Rectangle(0, gi.Header.Y, w, y - gi.Header.Y);
                groups.Add(gi);
                y += 2;
            }
            nav.SetContentHeight(y);
        }
    }

    public class CustomDrawNavBarElementEventArgs : EventArgs
    {
        public CustomDrawNavBarElementEventArgs(NavLinkInfoArgs info, Graphics graphics, GraphicsCache cache, AppearanceObject appearance, string caption, Image image, Rectangle bounds)
        {
            ObjectInfo = info; Graphics = graphics; Cache = cache; Appearance = appearance; Caption = caption; Image = image; RealBounds = bounds;
        }
        public NavLinkInfoArgs ObjectInfo { get; private set; }
        public Graphics Graphics { get; private set; }
        public GraphicsCache Cache { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public string Caption { get; private set; }
        public Image Image { get; private set; }
        public Rectangle RealBounds { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void CustomDrawNavBarElementEventHandler(object sender, CustomDrawNavBarElementEventArgs e);
}
