// Stand-in for DevExpress (not available here): bar items, item links and their collections, mapped onto WinForms ToolStrip items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarButtonStyle { Default, Check, DropDown, CheckDropDown }
    public enum BarItemLinkAlignment { Default, Left, Right }
    public enum BarItemCaptionAlignment { Default, Top, Bottom, Left, Right }
    public enum MenuDrawMode { Default, SmallImagesText, LargeImagesText, LargeImagesTextDescription }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; private set; }
        public BarItemLink Link { get; private set; }
    }

    public class BarShortcut
    {
        public BarShortcut(Keys key) { Key = key; }
        public Keys Key { get; private set; }
        public override string ToString() { return Key == Keys.None ? "" : new KeysConverter().ConvertToString(Key); }
    }

    [Serializable]
    public class BarManagerCategory
    {
        [NonSerialized] internal BarManager manager;
        public BarManagerCategory() : this("", Guid.NewGuid()) { }
        public BarManagerCategory(string name, Guid guid) { Name = name; Guid = guid; Visible = true; }
        public BarManagerCategory(string name) : this(name, Guid.NewGuid()) { }
        public string Name { get; set; }
        public string Caption { get { return Name; } set { Name = value; } }
        public Guid Guid { get; set; }
        public bool Visible { get; set; }
        List<BarItem> ItemsOf()
        {
            var list = new List<BarItem>();
            if (manager != null)
                foreach (BarItem i in manager.Items) if (i.CategoryGuid == Guid) list.Add(i);
            return list;
        }
        public int GetItemCount() { return ItemsOf().Count; }
        public BarItem GetItem(int index) { return ItemsOf()[index]; }
    }

    public class BarManagerCategoryCollection : CollectionBase
    {
        readonly BarManager manager;
        internal BarManagerCategoryCollection(BarManager manager) { this.manager = manager; }
        public BarManagerCategory this[int index] { get { return (BarManagerCategory)List[index]; } }
        public BarManagerCategory this[string name]
        {
            get { foreach (BarManagerCategory c in List) if (c.Name == name) return c; return null; }
        }
        public BarManagerCategory this[Guid guid]
        {
            get { foreach (BarManagerCategory c in List) if (c.Guid == guid) return c; return null; }
        }
        public int Add(BarManagerCategory c) { if (c == null) return -1; c.manager = manager; return List.Add(c); }
        public BarManagerCategory Add(string name) { var c = new BarManagerCategory(name); Add(c); return c; }
        public void AddRange(BarManagerCategory[] categories) { foreach (var c in categories) Add(c); }
    }

    public class BarItemAppearances
    {
        public BarItemAppearances()
        {
            Normal = new AppearanceObject(); Hovered = new AppearanceObject(); Pressed = new AppearanceObject(); Disabled = new AppearanceObject();
        }
        public AppearanceObject Normal { get; private set; }
        public AppearanceObject Hovered { get; private set; }
        public AppearanceObject Pressed { get; private set; }
        public AppearanceObject Disabled { get; private set; }
    }

    /// <summary>Finds the picture at an index of an ImageList, an image collection or a list of images.</summary>
    internal static class BarImages
    {
        public static Image Get(object images, int index)
        {
            if (images == null || index < 0) return null;
            var il = images as ImageList;
            if (il != null) return index < il.Images.Count ? il.Images[index] : null;
            object list = images;
            if (!(images is IList))
            {
                var p = images.GetType().GetProperty("Images");
                list = p == null ? null : p.GetValue(images, null);
            }
            var l = list as IList;
            if (l != null && index < l.Count) return l[index] as Image;
            var ilc = list as ImageList.ImageCollection;
            if (ilc != null && index < ilc.Count) return ilc[index];
            return null;
        }
    }

    /// <summary>One appearance of an item inside a bar, menu or ribbon group: owns the ToolStripItem that shows it.</summary>
    public class BarItemLink
    {
        ToolStripItem tsi;
        bool beginGroup;

        internal BarItemLink(BarItem item, BarItemLinkCollection links)
        {
            Item = item; Links = links;
        }

        public BarItem Item { get; private set; }
        public BarItemLinkCollection Links { get; internal set; }
        public object Data { get; set; }
        public bool BeginGroup
        {
            get { return beginGroup; }
            set { beginGroup = value; if (Links != null) Links.Changed(); }
        }
        public string Caption { get { return Item.Caption; } }
        public Image Glyph { get { return Item.GetGlyph(false); } }
        public bool Visible { get { return Item.Visibility != BarItemVisibility.Never; } }
        public bool Enabled { get { return Item.Enabled; } }
        public bool IsLinkInMenu { get { return Links != null && Links.InMenu; } }
        public BarManager Manager { get { return Item.Manager; } }

        public Rectangle Bounds { get { return tsi == null ? Rectangle.Empty : tsi.Bounds; } }
        public Rectangle ScreenBounds
        {
            get
            {
                if (tsi == null || tsi.Owner == null || !tsi.Owner.IsHandleCreated) return Bounds;
                return tsi.Owner.RectangleToScreen(tsi.Bounds);
            }
        }

        internal bool HasToolStripItem { get { return tsi != null; } }
        internal ToolStripItem ToolStripItem
        {
            get
            {
                if (tsi == null)
                {
                    tsi = Item.CreateToolStripItem(this);
                    tsi.Tag = this;
                    tsi.MouseEnter += (s, e) => { var m = Item.Manager; if (m != null) m.OnHighlightedLinkChanged(this); };
                    tsi.MouseLeave += (s, e) => { var m = Item.Manager; if (m != null) m.OnHighlightedLinkChanged(null); };
                    Item.UpdateToolStripItem(this, tsi);
                }
                return tsi;
            }
        }
        internal void Update()
        {
            if (tsi == null) return;
            bool available = tsi.Available;
            Item.UpdateToolStripItem(this, tsi);
            // An item shown again is laid out in its bar (Mono lays out only the strip it was last shown in, none for an item never shown).
            if (tsi.Available != available && tsi.Owner != null) tsi.Owner.PerformLayout();
        }
        internal void Release()
        {
            if (tsi != null) { var t = tsi; tsi = null; if (t.Owner != null) t.Owner.Items.Remove(t); }
        }

        /// <summary>Where a drop-down opened from this link shows (screen coordinates).</summary>
        internal Point PopupPoint
        {
            get
            {
                if (tsi != null && tsi.Owner != null && tsi.Owner.IsHandleCreated)
                {
                    if (IsLinkInMenu) return tsi.Owner.PointToScreen(new Point(tsi.Bounds.Right, tsi.Bounds.Top));
                    return tsi.Owner.PointToScreen(new Point(tsi.Bounds.Left, tsi.Bounds.Bottom));
                }
                return Cursor.Position;
            }
        }

        public void PerformClick() { Item.RaiseClick(this); }
        public void Focus() { if (tsi != null) tsi.Select(); }
    }

    public class BarButtonItemLink : BarItemLink
    {
        internal BarButtonItemLink(BarItem item, BarItemLinkCollection links) : base(item, links) { }
        public new BarButtonItem Item { get { return (BarButtonItem)base.Item; } }
        public void ShowPopup() { Item.ShowDropDown(this); }
    }

    public class BarCheckItemLink : BarItemLink
    {
        internal BarCheckItemLink(BarItem item, BarItemLinkCollection links) : base(item, links) { }
        public new BarCheckItem Item { get { return (BarCheckItem)base.Item; } }
        public bool Checked { get { return Item.Checked; } set { Item.Checked = value; } }
    }

    public class BarItemLinkReadOnlyCollection : IEnumerable
    {
        internal readonly List<BarItemLink> list = new List<BarItemLink>();
        public int Count { get { return list.Count; } }
        public BarItemLink this[int index] { get { return list[index]; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        public bool Contains(BarItemLink link) { return list.Contains(link); }
        public int IndexOf(BarItemLink link) { return list.IndexOf(link); }
    }

    /// <summary>The links of a bar, menu, sub-menu or ribbon group. Any change calls back the owner, which redraws its ToolStrip.</summary>
    public class BarItemLinkCollection : BarItemLinkReadOnlyCollection
    {
        internal Action OnChanged;
        internal bool InMenu;
        int updating;

        public BarItemLinkCollection() { }
        internal BarItemLinkCollection(bool inMenu, Action onChanged) { InMenu = inMenu; OnChanged = onChanged; }

        internal void Changed() { if (updating == 0 && OnChanged != null) OnChanged(); }
        internal void BeginUpdate() { updating++; }
        internal void EndUpdate() { if (updating > 0) updating--; Changed(); }

        public virtual BarItemLink Add(BarItem item) { return Insert(list.Count, item); }
        public virtual BarItemLink Add(BarItem item, bool beginGroup)
        {
            var l = Add(item); l.BeginGroup = beginGroup; return l;
        }
        public BarItemLink Add(BarItem item, bool beginGroup, string keyTip) { return Add(item, beginGroup); }
        public void AddRange(BarItem[] items) { BeginUpdate(); try { foreach (var i in items) Add(i); } finally { EndUpdate(); } }
        public virtual BarItemLink Insert(int index, BarItem item)
        {
            if (item == null) return null;
            var link = item.CreateLink(this);
            item.links.list.Add(link);
            if (index < 0 || index > list.Count) index = list.Count;
            list.Insert(index, link);
            Changed();
            return link;
        }
        public BarItemLink Insert(BarItemLink before, BarItem item) { return Insert(before == null ? list.Count : list.IndexOf(before), item); }
        public void Remove(BarItemLink link)
        {
            if (link == null || !list.Remove(link)) return;
            link.Item.links.list.Remove(link);
            link.Release();
            Changed();
        }
        public void RemoveAt(int index) { Remove(list[index]); }
        public void Remove(BarItem item)
        {
            foreach (var l in list.ToArray()) if (l.Item == item) Remove(l);
        }
        public void Clear()
        {
            foreach (var l in list) { l.Item.links.list.Remove(l); l.Release(); }
            list.Clear();
            Changed();
        }

        /// <summary>Fills a ToolStrip item collection with the links' items (separators before BeginGroup links).</summary>
        internal void FillInto(ToolStripItemCollection target)
        {
            var items = new List<ToolStripItem>();
            foreach (var l in list)
            {
                if (l.BeginGroup && items.Count > 0) items.Add(new ToolStripSeparator());
                items.Add(l.ToolStripItem);
            }
            target.Clear();
            target.AddRange(items.ToArray());
        }
    }

    /// <summary>The designer's list of links: added to the owner's ItemLinks as they come.</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
    }

    public class LinksInfo : CollectionBase
    {
        readonly BarItemLinkCollection links;
        internal LinksInfo(BarItemLinkCollection links) { this.links = links; }
        public LinkPersistInfo this[int index] { get { return (LinkPersistInfo)List[index]; } }
        public int Add(LinkPersistInfo info)
        {
            if (info.Item != null) links.Add(info.Item, info.BeginGroup);
            return List.Add(info);
        }
        public void AddRange(LinkPersistInfo[] infos)
        {
            links.BeginUpdate();
            try { foreach (var i in infos) Add(i); } finally { links.EndUpdate(); }
        }
        protected override void OnClear() { links.Clear(); }
    }

    /// <summary>Base of all bar items. Property changes are shown on every link of the item.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public class BarItem : Component
    {
        internal readonly BarItemLinkReadOnlyCollection links = new BarItemLinkReadOnlyCollection();
        string caption = "", hint = "";
        Image glyph, largeGlyph, glyphDisabled;
        int imageIndex = -1, largeImageIndex = -1;
        bool enabled = true;
        BarItemVisibility visibility = BarItemVisibility.Always;
        BarItemPaintStyle paintStyle;
        Ribbon.RibbonItemStyles ribbonStyle = Ribbon.RibbonItemStyles.All;
        SuperToolTip superTip;
        int updating;

        public BarItem()
        {
            Appearance = new AppearanceObject();
            ItemAppearance = new BarItemAppearances();
            ItemInMenuAppearance = new BarItemAppearances();
            Name = "";
        }

        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemDoubleClick;
        public event ItemClickEventHandler ItemPress;
        internal bool HasItemClick { get { return ItemClick != null; } }

        public string Name { get; set; }
        public int Id { get; set; }
        public Guid CategoryGuid { get; set; }
        public BarManagerCategory Category { get { return Manager == null ? null : Manager.Categories[CategoryGuid]; } }
        public object Tag { get; set; }
        public string Description { get; set; }
        public bool CausesValidation { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public BarShortcut ItemShortcut { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public BarItemAppearances ItemAppearance { get; private set; }
        public BarItemAppearances ItemInMenuAppearance { get; private set; }
        public bool CloseSubMenuOnClick { get; set; }
        public int Width { get; set; }
        public DefaultBoolean AllowHtmlText { get; set; }

        BarManager manager;
        public BarManager Manager
        {
            get { return manager; }
            set { manager = value; Changed(); }
        }

        public string Caption { get { return caption; } set { caption = value ?? ""; Changed(); } }
        public string Hint { get { return hint; } set { hint = value ?? ""; Changed(); } }
        public Image Glyph { get { return glyph; } set { glyph = value; Changed(); } }
        public Image LargeGlyph { get { return largeGlyph; } set { largeGlyph = value; Changed(); } }
        public Image GlyphDisabled { get { return glyphDisabled; } set { glyphDisabled = value; } }
        public Image LargeGlyphDisabled { get; set; }
        public int ImageIndex { get { return imageIndex; } set { imageIndex = value; Changed(); } }
        public int LargeImageIndex { get { return largeImageIndex; } set { largeImageIndex = value; Changed(); } }
        public int ImageIndexDisabled { get; set; }
        public int LargeImageIndexDisabled { get; set; }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }
        public BarItemVisibility Visibility { get { return visibility; } set { visibility = value; Changed(); } }
        public BarItemPaintStyle PaintStyle { get { return paintStyle; } set { paintStyle = value; Changed(); } }
        public Ribbon.RibbonItemStyles RibbonStyle { get { return ribbonStyle; } set { ribbonStyle = value; Changed(); } }
        public SuperToolTip SuperTip { get { return superTip; } set { superTip = value; Changed(); } }

        public BarItemLinkReadOnlyCollection Links { get { return links; } }
        public bool IsLocked { get { return updating > 0; } }

        public virtual void BeginUpdate() { updating++; }
        public virtual void EndUpdate() { if (updating > 0) updating--; Changed(); }
        public void Refresh() { Changed(); }

        protected internal void Changed()
        {
            if (updating > 0) return;
            foreach (var l in links.list) l.Update();
        }

        public void PerformClick() { RaiseClick(links.Count > 0 ? links[0] : null); }

        internal virtual void RaiseClick(BarItemLink link) { OnClick(link); }

        // Closes the menus the item shows in, then runs its click once they are gone (posted), as the bar manager does.
        internal static void CloseMenusThenClick(ToolStripItem item, Action click)
        {
            var owner = item.Owner;
            for (var dd = owner as ToolStripDropDown; dd != null; dd = dd.OwnerItem == null ? null : dd.OwnerItem.Owner as ToolStripDropDown) dd.Close(ToolStripDropDownCloseReason.ItemClicked);
            if (owner is ToolStripDropDown && owner.IsHandleCreated) owner.BeginInvoke(click); else click();
        }

        protected virtual void OnClick(BarItemLink link)
        {
            var h = ItemClick;
            if (h != null) h(this, new ItemClickEventArgs(this, link));
        }
        protected void RaiseItemPress(BarItemLink link)
        {
            var h = ItemPress; if (h != null) h(this, new ItemClickEventArgs(this, link));
        }

        internal virtual BarItemLink CreateLink(BarItemLinkCollection links) { return new BarItemLink(this, links); }

        internal Image GetGlyph(bool large)
        {
            object images = null, largeImages = null;
            if (manager != null) { images = manager.Images; largeImages = manager.LargeImages; }
            if (large)
            {
                var l = largeGlyph ?? BarImages.Get(largeImages, largeImageIndex);
                if (l != null) return l;
            }
            return glyph ?? BarImages.Get(images, imageIndex);
        }

        internal bool UseLargeImage(BarItemLink link)
        {
            return !link.IsLinkInMenu && link.Links is Ribbon.RibbonPageGroupItemLinkCollection &&
                   (ribbonStyle == Ribbon.RibbonItemStyles.Large || (ribbonStyle == Ribbon.RibbonItemStyles.All && (largeGlyph != null || largeImageIndex >= 0)));
        }

        internal virtual ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            if (link.IsLinkInMenu) return new ToolStripMenuItem();
            return new ToolStripButton();
        }

        internal virtual void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            bool large = UseLargeImage(link);
            var img = GetGlyph(large);
            if (!enabled && glyphDisabled != null) img = glyphDisabled;
            t.Text = caption;
            t.Image = img;
            t.Name = Name;
            t.Enabled = enabled;
            t.Available = visibility != BarItemVisibility.Never && visibility != BarItemVisibility.OnlyInCustomizing;
            t.ToolTipText = hint;
            if (Appearance.Font != null && Appearance.Options.UseFont) t.Font = Appearance.Font;
            if (Appearance.Options.UseForeColor) t.ForeColor = Appearance.ForeColor;
            if (!link.IsLinkInMenu)
            {
                t.Alignment = Alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
                bool showText = img == null || paintStyle == BarItemPaintStyle.Caption || paintStyle == BarItemPaintStyle.CaptionGlyph ||
                                (link.Links is Ribbon.RibbonPageGroupItemLinkCollection && ribbonStyle != Ribbon.RibbonItemStyles.SmallWithoutText);
                if (paintStyle == BarItemPaintStyle.Caption && !(link.Links is Ribbon.RibbonPageGroupItemLinkCollection)) t.DisplayStyle = ToolStripItemDisplayStyle.Text;
                else t.DisplayStyle = showText ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
                if (large) { t.TextImageRelation = TextImageRelation.ImageAboveText; t.ImageScaling = ToolStripItemImageScaling.None; }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                foreach (var l in links.list.ToArray()) if (l.Links != null) l.Links.Remove(l);
                if (manager != null) manager.Items.Remove(this);
            }
            base.Dispose(disposing);
        }

        public override string ToString() { return string.IsNullOrEmpty(caption) ? Name : caption; }
    }

    /// <summary>A push button; ButtonStyle Check makes it a toggle (Down), DropDown gives it a drop-down arrow showing DropDownControl.</summary>
    public class BarButtonItem : BarItem
    {
        bool down, toggledThisClick;
        BarButtonStyle buttonStyle;

        public BarButtonItem() { AllowAllUp = false; }
        public BarButtonItem(BarManager manager, string caption) : this() { Caption = caption; if (manager != null) manager.Items.Add(this); }
        public BarButtonItem(BarManager manager, string caption, int imageIndex) : this(manager, caption) { ImageIndex = imageIndex; }

        public event ItemClickEventHandler DownChanged;

        public BarButtonStyle ButtonStyle { get { return buttonStyle; } set { buttonStyle = value; Changed(); } }
        public bool ActAsDropDown { get; set; }
        public IDXDropDownControl DropDownControl { get; set; }
        public bool DropDownEnabled { get; set; } = true;
        public bool AllowAllUp { get; set; }
        public int GroupIndex { get; set; }
        public bool RememberLastCommand { get; set; }

        public virtual bool CanDown { get { return buttonStyle == BarButtonStyle.Check || buttonStyle == BarButtonStyle.CheckDropDown; } }

        public bool Down
        {
            get { return down; }
            set
            {
                if (value && !CanDown) value = false;
                if (down == value) return;
                if (!value && GroupIndex != 0 && !AllowAllUp && ReferenceEquals(GroupOwner, this)) return;
                down = value;
                if (down && GroupIndex != 0)
                    foreach (var other in GroupMates()) if (other.down) { other.down = false; other.Changed(); other.RaiseDownChanged(); }
                Changed();
                RaiseDownChanged();
            }
        }

        BarButtonItem GroupOwner
        {
            get { foreach (var b in GroupMates()) if (b.down) return null; return this; }
        }

        IEnumerable<BarButtonItem> GroupMates()
        {
            var seen = new HashSet<BarItem> { this };
            var pool = new List<BarItem>();
            if (Manager != null) foreach (BarItem i in Manager.Items) pool.Add(i);
            foreach (var l in links.list) if (l.Links != null) foreach (BarItemLink o in l.Links) pool.Add(o.Item);
            foreach (var i in pool)
            {
                var b = i as BarButtonItem;
                if (b != null && seen.Add(b) && b.GroupIndex == GroupIndex) yield return b;
            }
        }

        void RaiseDownChanged()
        {
            var h = DownChanged;
            if (h != null) h(this, new ItemClickEventArgs(this, links.Count > 0 ? links[0] : null));
        }

        public void Toggle() { toggledThisClick = true; Down = !Down; }

        internal override void RaiseClick(BarItemLink link) { toggledThisClick = false; OnClick(link); }

        protected override void OnClick(BarItemLink link)
        {
            // A check button toggles once per click, unless a derived class already did.
            if (!toggledThisClick && CanDown && buttonStyle != BarButtonStyle.DropDown) Toggle();
            toggledThisClick = false;
            base.OnClick(link);
        }

        internal override BarItemLink CreateLink(BarItemLinkCollection links) { return new BarButtonItemLink(this, links); }

        internal void ShowDropDown(BarItemLink link)
        {
            var dd = DropDownControl;
            if (dd == null) return;
            dd.ShowPopupFrom(link, link == null ? Cursor.Position : link.PopupPoint);
        }

        bool HasDropDown { get { return (buttonStyle == BarButtonStyle.DropDown || buttonStyle == BarButtonStyle.CheckDropDown || ActAsDropDown) && DropDownControl != null; } }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            if (link.IsLinkInMenu)
            {
                var mi = new ToolStripMenuItem();
                // The menu is closed before the item's handler runs, as the bar manager does (the handler is posted): a handler that
                // waits (a dialog, another program) would otherwise keep the menu's pointer grab under Mono, and no window takes a click.
                mi.Click += (s, e) =>
                {
                    if (ActAsDropDown && DropDownControl != null) { ShowDropDown(link); return; }
                    CloseMenusThenClick(mi, () => RaiseClick(link));
                };
                return mi;
            }
            if (buttonStyle == BarButtonStyle.DropDown || buttonStyle == BarButtonStyle.CheckDropDown || ActAsDropDown)
            {
                var sb = new ToolStripSplitButton();
                var dummy = new ToolStripDropDown();
                // Mono opens no empty drop-down from the arrow: its release shows the menu then.
                bool opened = false;
                dummy.Opening += (s, e) => { e.Cancel = true; opened = true; ShowDropDown(link); };
                sb.MouseUp += (s, e) =>
                {
                    if (!opened && e.Button == MouseButtons.Left && sb.DropDownButtonBounds.Contains(e.Location)) ShowDropDown(link);
                    opened = false;
                };
                sb.DropDown = dummy;
                sb.ButtonClick += (s, e) => { if (ActAsDropDown) ShowDropDown(link); else RaiseClick(link); };
                return sb;
            }
            var b = new ToolStripButton();
            b.Click += (s, e) => RaiseClick(link);
            return b;
        }

        internal override void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            base.UpdateToolStripItem(link, t);
            var mi = t as ToolStripMenuItem;
            if (mi != null) mi.Checked = down;
            var b = t as ToolStripButton;
            if (b != null) b.Checked = down;
            if (ItemShortcut != null && mi != null && ItemShortcut.Key != Keys.None)
                mi.ShortcutKeyDisplayString = ItemShortcut.ToString();
        }
    }

    public class BarLargeButtonItem : BarButtonItem
    {
        public BarItemCaptionAlignment CaptionAlignment { get; set; }
        public int MinSize { get; set; }
    }

    /// <summary>A check button or menu entry; GroupIndex makes the items of one group exclusive.</summary>
    public class BarCheckItem : BarItem
    {
        bool isChecked;

        public BarCheckItem() { }
        public BarCheckItem(BarManager manager, bool check) : this() { isChecked = check; if (manager != null) manager.Items.Add(this); }
        public BarCheckItem(BarManager manager) : this(manager, false) { }

        public event ItemClickEventHandler CheckedChanged;

        public int GroupIndex { get; set; }
        public CheckBoxVisibility CheckBoxVisibility { get; set; }
        public object BindableChecked { get { return isChecked; } set { Checked = value is bool && (bool)value; } }

        public bool Checked
        {
            get { return isChecked; }
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value && GroupIndex != 0)
                {
                    var pool = new List<BarItem>();
                    if (Manager != null) foreach (BarItem i in Manager.Items) pool.Add(i);
                    foreach (var l in links.list) if (l.Links != null) foreach (BarItemLink o in l.Links) pool.Add(o.Item);
                    foreach (var i in pool)
                    {
                        var c = i as BarCheckItem;
                        if (c != null && c != this && c.GroupIndex == GroupIndex && c.isChecked) c.Checked = false;
                    }
                }
                Changed();
                var h = CheckedChanged;
                if (h != null) h(this, new ItemClickEventArgs(this, links.Count > 0 ? links[0] : null));
            }
        }

        internal override void RaiseClick(BarItemLink link)
        {
            if (GroupIndex == 0 || !isChecked) Checked = !isChecked;
            OnClick(link);
        }

        internal override BarItemLink CreateLink(BarItemLinkCollection links) { return new BarCheckItemLink(this, links); }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            ToolStripItem t = link.IsLinkInMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            t.Click += (s, e) => RaiseClick(link);
            return t;
        }

        internal override void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            base.UpdateToolStripItem(link, t);
            var mi = t as ToolStripMenuItem; if (mi != null) mi.Checked = isChecked;
            var b = t as ToolStripButton; if (b != null) b.Checked = isChecked;
        }
    }

    public enum CheckBoxVisibility { None, BeforeText, AfterText }

    /// <summary>A text label in a bar or status bar.</summary>
    public class BarStaticItem : BarItem
    {
        public StringAlignment TextAlignment { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles Border { get; set; }
        public int LeftIndent { get; set; }
        public int RightIndent { get; set; }
        public bool AutoSize { get; set; }
        public bool AllowRightClickInMenu { get; set; }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            if (link.IsLinkInMenu) { var m = new ToolStripMenuItem(); m.Click += (s, e) => RaiseClick(link); return m; }
            var l = new ToolStripLabel();
            l.Click += (s, e) => RaiseClick(link);
            return l;
        }

        internal override void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            base.UpdateToolStripItem(link, t);
            if (!link.IsLinkInMenu)
            {
                t.DisplayStyle = t.Image == null || PaintStyle == BarItemPaintStyle.CaptionGlyph || PaintStyle == BarItemPaintStyle.CaptionInMenu
                    ? (t.Image == null ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.ImageAndText) : ToolStripItemDisplayStyle.ImageAndText;
                var f = ItemAppearance.Normal.Font;
                if (f != null && ItemAppearance.Normal.Options.UseFont) t.Font = f;
                if (Width > 0) { t.AutoSize = false; t.Width = Width; }
                t.TextAlign = TextAlignment == StringAlignment.Near ? ContentAlignment.MiddleLeft
                            : TextAlignment == StringAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleCenter;
            }
        }
    }

    /// <summary>A sub-menu: a drop-down button in bars, a menu entry with children in menus. Popup is raised before it opens.</summary>
    public class BarSubItem : BarCustomContainerItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) : base(manager, caption) { }
        public BarSubItem(BarManager manager, string caption, BarItem[] items) : base(manager, caption, items) { }
    }

    /// <summary>Base of the items that hold links of their own and show them in a sub-menu.</summary>
    public class BarCustomContainerItem : BarItem
    {
        readonly BarItemLinkCollection itemLinks;
        readonly LinksInfo linksPersistInfo;
        readonly List<ToolStripDropDownItem> shown = new List<ToolStripDropDownItem>();

        public BarCustomContainerItem()
        {
            itemLinks = new BarItemLinkCollection(true, Rebuild);
            linksPersistInfo = new LinksInfo(itemLinks);
        }
        public BarCustomContainerItem(BarManager manager, string caption) : this() { Caption = caption; if (manager != null) manager.Items.Add(this); }
        public BarCustomContainerItem(BarManager manager, string caption, BarItem[] items) : this(manager, caption) { itemLinks.AddRange(items); }

        public event EventHandler Popup;
        public event EventHandler CloseUp;

        public BarItemLinkCollection ItemLinks { get { return itemLinks; } }
        public LinksInfo LinksPersistInfo { get { return linksPersistInfo; } }
        public MenuDrawMode MenuDrawMode { get; set; }
        public bool AllowDrawArrow { get; set; }
        public bool ShowNavigationHeader { get; set; }
        public int MenuCaption { get; set; }

        public BarItemLink AddItem(BarItem item) { return itemLinks.Add(item); }
        public void AddItems(BarItem[] items) { itemLinks.AddRange(items); }
        public BarItemLink InsertItem(BarItemLink before, BarItem item) { return itemLinks.Insert(before, item); }
        public void ClearLinks() { itemLinks.Clear(); }
        public override void BeginUpdate() { base.BeginUpdate(); itemLinks.BeginUpdate(); }
        public override void EndUpdate() { itemLinks.EndUpdate(); base.EndUpdate(); }

        void Rebuild()
        {
            foreach (var d in shown) itemLinks.FillInto(d.DropDownItems);
        }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            ToolStripDropDownItem d = link.IsLinkInMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            shown.Add(d);
            d.DropDownOpening += (s, e) =>
            {
                var h = Popup; if (h != null) h(this, EventArgs.Empty);
                itemLinks.FillInto(d.DropDownItems);
            };
            d.DropDownClosed += (s, e) => { var h = CloseUp; if (h != null) h(this, EventArgs.Empty); };
            // A handled click in a menu closes the menus and is posted, as a menu button's is: a handler that rebuilds the menu would
            // otherwise take the item out of it while its sub-menu shows. With no handler the click only opens the sub-menu.
            d.Click += (s, e) =>
            {
                if (!link.IsLinkInMenu || !HasItemClick) { OnClick(link); return; }
                CloseMenusThenClick(d, () => OnClick(link));
            };
            d.Disposed += (s, e) => shown.Remove(d);
            itemLinks.FillInto(d.DropDownItems);
            return d;
        }
    }

    /// <summary>A container whose links show in a sub-menu.</summary>
    public class BarLinkContainerItem : BarCustomContainerItem { }

    /// <summary>A row of buttons shown side by side in a ribbon group.</summary>
    public class BarButtonGroup : BarItem
    {
        readonly BarItemLinkCollection itemLinks;
        readonly List<ToolStrip> shown = new List<ToolStrip>();

        public BarButtonGroup()
        {
            itemLinks = new BarItemLinkCollection(false, Rebuild);
        }

        public BarItemLinkCollection ItemLinks { get { return itemLinks; } }
        public BarButtonGroupItemLinkCollection LinksPersistInfo { get { return null; } }
        public void AddItem(BarItem item) { itemLinks.Add(item); }
        public void AddItems(BarItem[] items) { itemLinks.AddRange(items); }

        void Rebuild() { foreach (var s in shown) { itemLinks.FillInto(s.Items); Fit(s); } }

        /// <summary>The host takes the size of its buttons (a painted strip: a transparent one paints black under Mono).</summary>
        static void Fit(ToolStrip strip) { var h = strip.Tag as ToolStripControlHost; if (h != null) h.Size = strip.PreferredSize; }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            var strip = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.None, AutoSize = true, Padding = Padding.Empty, CanOverflow = false };
            strip.RenderMode = ToolStripRenderMode.System;
            shown.Add(strip);
            itemLinks.FillInto(strip.Items);
            var host = new ToolStripControlHost(strip) { AutoSize = false };
            // Mono's host disposes its control from the finalizer (off the UI thread): a host dropped undisposed must not reach it.
            GC.SuppressFinalize(host);
            strip.Tag = host;
            Fit(strip);
            strip.LayoutCompleted += (s, e) => Fit(strip);
            host.Disposed += (s, e) => shown.Remove(strip);
            return host;
        }

        internal override void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            t.Name = Name;
            t.Available = Visibility != BarItemVisibility.Never;
            t.Enabled = Enabled;
        }
    }

    public class BarButtonGroupItemLinkCollection { }

    /// <summary>An item hosting its repository item's editor (RepositoryItem.CreateEditor) in the bar.</summary>
    public class BarEditItem : BarItem
    {
        DevExpress.XtraEditors.Repository.RepositoryItem edit;
        object editValue;
        readonly List<Control> editors = new List<Control>();
        bool syncing;

        public BarEditItem() { }
        public BarEditItem(BarManager manager, DevExpress.XtraEditors.Repository.RepositoryItem edit) : this() { Edit = edit; if (manager != null) manager.Items.Add(this); }

        public event EventHandler EditValueChanged;
        public event EventHandler ShowingEditor;
        public event EventHandler HiddenEditor;
        public event EventHandler ShownEditor;

        public int EditHeight { get; set; }
        public bool AutoHideEdit { get; set; }
        public bool AutoFillWidth { get; set; }
        public bool CanOpenEdit { get; set; } = true;
        public int EditWidth { get { return Width; } set { Width = value; } }

        public DevExpress.XtraEditors.Repository.RepositoryItem Edit
        {
            get { return edit; }
            set
            {
                edit = value;
                foreach (var l in links.list) l.Release();
                editors.Clear();
                if (links.Count > 0) foreach (var l in links.list) if (l.Links != null) l.Links.Changed();
            }
        }

        public object EditValue
        {
            get { return editValue; }
            set
            {
                bool same = Equals(editValue, value);
                editValue = value;
                syncing = true;
                try { foreach (var c in editors) SetEditorValue(c, value); }
                finally { syncing = false; }
                if (!same) { var h = EditValueChanged; if (h != null) h(this, EventArgs.Empty); }
            }
        }

        /// <summary>The editor shown for the first link, when one exists.</summary>
        public Control Editor { get { return editors.Count > 0 ? editors[0] : null; } }

        public void ShowEditor() { var c = Editor; if (c != null) c.Focus(); }
        public void HideEditor() { }

        static object GetEditorValue(Control c)
        {
            var be = c as DevExpress.XtraEditors.BaseEdit;
            if (be != null) return be.EditValue;
            return c.Text;
        }

        static void SetEditorValue(Control c, object value)
        {
            var be = c as DevExpress.XtraEditors.BaseEdit;
            if (be != null) be.EditValue = value;
            else c.Text = value == null ? "" : value.ToString();
        }

        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            Control c = edit != null ? edit.CreateEditor() : null;
            if (c == null) c = new TextBox();
            if (Width > 0) c.Width = Width;
            else if (c.Width < 60) c.Width = 100;
            if (EditHeight > 0) c.Height = EditHeight;
            editors.Add(c);
            syncing = true;
            try { SetEditorValue(c, editValue); } catch (Exception) { } finally { syncing = false; }
            bool edited = false;
            EventHandler onChange = (s, e) =>
            {
                if (syncing) return;
                edited = true;
                var v = GetEditorValue(c);
                if (Equals(v, editValue)) return;
                editValue = v;
                syncing = true;
                try { foreach (var o in editors) if (o != c) SetEditorValue(o, v); } finally { syncing = false; }
                var h = EditValueChanged; if (h != null) h(this, EventArgs.Empty);
            };
            var be = c as DevExpress.XtraEditors.BaseEdit;
            if (be != null) be.EditValueChanged += onChange; else c.TextChanged += onChange;
            c.Click += (s, e) => RaiseClick(link);
            Control shown = c;
            if (link.IsLinkInMenu && !string.IsNullOrEmpty(Caption))
            {
                // In a menu the item's caption, in the menus' font, stands left of its editor.
                var cap = new Label { Text = Caption, AutoSize = true, Font = SystemFonts.MenuFont };
                shown = new Panel { Size = new Size(cap.PreferredWidth + 6 + c.Width, Math.Max(c.Height, cap.PreferredHeight)) };
                cap.Location = new Point(0, (shown.Height - cap.PreferredHeight) / 2);
                c.Location = new Point(cap.PreferredWidth + 6, (shown.Height - c.Height) / 2);
                shown.Controls.Add(cap);
                shown.Controls.Add(c);
            }
            var host = new ToolStripControlHost(shown);
            // Mono's host disposes its control from the finalizer (off the UI thread): a host dropped undisposed must not reach it.
            GC.SuppressFinalize(host);
            host.Disposed += (s, e) => editors.Remove(c);
            if (link.IsLinkInMenu)
            {
                host.AutoSize = true;
                // DevExpress validates an editor in a menu (its repository item's Validating) on Enter, and when the menu
                // closes once it was edited, unless Esc cancels the edit: Mono's drop-down raises no Validating.
                Action validate = () =>
                {
                    edited = false;
                    var te = c as DevExpress.XtraEditors.TextEdit;
                    if (te != null) te.DoValidate(); else if (edit != null) edit.RaiseValidating(c, new CancelEventArgs());
                };
                c.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) validate(); };
                // Mono's drop-down menus don't take a hosted control in: the opened menu is given it.
                ToolStripDropDown hooked = null;
                host.OwnerChanged += (s, e) =>
                {
                    var dd = host.Owner as ToolStripDropDown;
                    if (dd == null || dd == hooked) return;
                    hooked = dd;
                    dd.Opened += (s2, e2) => { if (host.Owner == dd && shown.Parent != dd) dd.Controls.Add(shown); };
                    dd.Closed += (s2, e2) => { if (shown.Parent == dd) dd.Controls.Remove(shown); if (edited && e2.CloseReason != ToolStripDropDownCloseReason.Keyboard) validate(); edited = false; };
                };
            }
            // On a bar the editor keeps its width (Mono's host takes the editor's preferred width, none for a text box).
            else c.MinimumSize = new Size(c.Width, 0);
            return host;
        }

        internal override void UpdateToolStripItem(BarItemLink link, ToolStripItem t)
        {
            t.Name = Name;
            t.Enabled = Enabled;
            // Visible, not Available: Mono's Available leaves the hosted editor shown on the bar.
            t.Visible = Visibility != BarItemVisibility.Never && Visibility != BarItemVisibility.OnlyInCustomizing;
            t.ToolTipText = Hint;
            t.Alignment = Alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
        }
    }

    /// <summary>The item list of a BarManager: adding an item hands it the manager.</summary>
    public class BarItems : CollectionBase
    {
        readonly BarManager manager;
        internal BarItems(BarManager manager) { this.manager = manager; }
        public BarItem this[int index] { get { return (BarItem)List[index]; } }
        public BarItem this[string name] { get { foreach (BarItem i in List) if (i.Name == name) return i; return null; } }
        public int Add(BarItem item) { if (item == null) return -1; int i = List.IndexOf(item); return i >= 0 ? i : List.Add(item); }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(BarItem item) { if (item != null && List.Contains(item)) List.Remove(item); }
        public bool Contains(BarItem item) { return List.Contains(item); }
        public int IndexOf(BarItem item) { return List.IndexOf(item); }
        protected override void OnInsertComplete(int index, object value) { ((BarItem)value).Manager = manager; }
        protected override void OnRemoveComplete(int index, object value) { var i = (BarItem)value; if (i.Manager == manager) i.Manager = null; }
        protected override void OnClear() { foreach (BarItem i in List) if (i.Manager == manager) i.Manager = null; }
    }

    public class RibbonBarItems : BarItems
    {
        readonly BarManager manager;
        internal RibbonBarItems(BarManager manager) : base(manager) { this.manager = manager; }
        public BarCheckItem CreateCheckItem(string caption, bool check)
        {
            var item = new BarCheckItem { Caption = caption };
            item.Checked = check;
            Add(item);
            return item;
        }
        public BarButtonItem CreateButton(string caption) { var b = new BarButtonItem { Caption = caption }; Add(b); return b; }
    }

    public class HighlightedLinkChangedEventArgs : EventArgs
    {
        public HighlightedLinkChangedEventArgs(BarItemLink link, BarItemLink prevLink) { Link = link; PrevLink = prevLink; }
        public BarItemLink Link { get; private set; }
        public BarItemLink PrevLink { get; private set; }
    }
    public delegate void HighlightedLinkChangedEventHandler(object sender, HighlightedLinkChangedEventArgs e);
}
