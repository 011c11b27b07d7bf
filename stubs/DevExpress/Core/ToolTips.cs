// Stand-in for DevExpress (not available here): DevExpress.Utils super tool tips and ToolTipController, mapped onto WinForms' ToolTip.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum ToolTipType { Default = 0, Standard = 1, SuperTip = 2, Flyout = 3 }
    public enum ToolTipIconSize { Small = 0, Large = 1 }
    public enum ToolTipIconType { None = 0, Application, Asterisk, Error, Exclamation, Hand, Information, Question, Warning, WindLogo }
    public enum ToolTipLocation { Default = 0, BottomLeft, BottomCenter, BottomRight, TopLeft, TopCenter, TopRight, LeftTop, LeftCenter, LeftBottom, RightTop, RightCenter, RightBottom, Fixed }

    public abstract class BaseToolTipItem
    {
        public abstract string GetText();
    }

    /// <summary>A text line (with optional image) of a super tool tip.</summary>
    public class ToolTipItem : BaseToolTipItem
    {
        public ToolTipItem() { Appearance = new AppearanceObject(); }
        public string Text { get; set; }
        public Image Image { get; set; }
        public Font Font { get { return Appearance.Font; } set { Appearance.Font = value; } }
        public int LeftIndent { get; set; }
        public DefaultBoolean AllowHtmlText { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public override string GetText() { return Text ?? string.Empty; }
    }

    public class ToolTipTitleItem : ToolTipItem { }

    public class ToolTipSeparatorItem : BaseToolTipItem
    {
        public override string GetText() { return "----"; }
    }

    public class ToolTipItemCollection : CollectionBase
    {
        public BaseToolTipItem this[int index] { get { return (BaseToolTipItem)List[index]; } }
        public int Add(BaseToolTipItem item) { return List.Add(item); }
        public ToolTipItem Add(string text) { var i = new ToolTipItem { Text = text }; List.Add(i); return i; }
        public ToolTipTitleItem AddTitle(string text) { var i = new ToolTipTitleItem { Text = text }; List.Add(i); return i; }
        public ToolTipSeparatorItem AddSeparator() { var i = new ToolTipSeparatorItem(); List.Add(i); return i; }
        public void Insert(int index, BaseToolTipItem item) { List.Insert(index, item); }
        public void Remove(BaseToolTipItem item) { List.Remove(item); }
    }

    /// <summary>Title, contents and footer that SuperToolTip.Setup turns into items.</summary>
    public class SuperToolTipSetupArgs
    {
        public SuperToolTipSetupArgs()
        {
            Title = new ToolTipItem(); Contents = new ToolTipItem(); Footer = new ToolTipItem();
        }
        public ToolTipItem Title { get; private set; }
        public ToolTipItem Contents { get; private set; }
        public ToolTipItem Footer { get; private set; }
        public bool ShowFooterSeparator { get; set; }
        public bool AllowHtmlText { get; set; }
    }

    /// <summary>A tool tip made of items; shown as their text.</summary>
    public class SuperToolTip
    {
        public SuperToolTip() { Items = new ToolTipItemCollection(); }
        public ToolTipItemCollection Items { get; private set; }
        public DefaultBoolean AllowHtmlText { get; set; }
        public int MaxWidth { get; set; }
        public bool FixedTooltipWidth { get; set; }
        public Padding Padding { get; set; }
        public bool IsEmpty { get { return Items.Count == 0; } }

        public void Setup(SuperToolTipSetupArgs args)
        {
            Items.Clear();
            if (args == null) return;
            if (!string.IsNullOrEmpty(args.Title.Text) || args.Title.Image != null)
                Items.Add(new ToolTipTitleItem { Text = args.Title.Text, Image = args.Title.Image });
            if (!string.IsNullOrEmpty(args.Contents.Text) || args.Contents.Image != null)
                Items.Add(new ToolTipItem { Text = args.Contents.Text, Image = args.Contents.Image, AllowHtmlText = args.Contents.AllowHtmlText });
            if (!string.IsNullOrEmpty(args.Footer.Text))
            {
                if (args.ShowFooterSeparator) Items.Add(new ToolTipSeparatorItem());
                Items.Add(new ToolTipTitleItem { Text = args.Footer.Text, Font = args.Footer.IsFontSet() ? args.Footer.Font : null });
            }
        }

        /// <summary>Plain text of all items (html tags removed), one per line.</summary>
        public string ToPlainText()
        {
            var sb = new StringBuilder();
            foreach (BaseToolTipItem i in Items)
            {
                string t = i.GetText();
                if (i is ToolTipItem) t = Regex.Replace(t.Replace("<br>", "\n").Replace("<br />", "\n").Replace("<br/>", "\n"), "<[^>]+>", "");
                if (sb.Length > 0) sb.AppendLine();
                sb.Append(t);
            }
            return sb.ToString();
        }

        public string GetTitle()
        {
            foreach (BaseToolTipItem i in Items) if (i is ToolTipTitleItem) return ((ToolTipItem)i).Text;
            return null;
        }
    }

    internal static class ToolTipItemExt
    {
        public static bool IsFontSet(this ToolTipItem i) { return i.Appearance.IsFontSet; }
    }

    /// <summary>What a tool tip shows for an object under the mouse.</summary>
    public class ToolTipControlInfo
    {
        public ToolTipControlInfo() { }
        public ToolTipControlInfo(object obj, string text) { Object = obj; Text = text; }
        public ToolTipControlInfo(object obj, string text, string title) : this(obj, text) { Title = title; }
        public ToolTipControlInfo(object obj, string text, ToolTipIconType iconType) : this(obj, text) { IconType = iconType; }
        public ToolTipControlInfo(object obj, string text, bool immediateToolTip, ToolTipIconType iconType) : this(obj, text) { ImmediateToolTip = immediateToolTip; IconType = iconType; }
        public object Object { get; set; }
        public string Text { get; set; }
        public string Title { get; set; }
        public ToolTipIconType IconType { get; set; }
        public bool ImmediateToolTip { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public Image ToolTipImage { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public Point ToolTipPosition { get; set; } = new Point(-10000, -10000);
        public ToolTipLocation ToolTipLocation { get; set; }
        public bool HasPosition { get { return ToolTipPosition.X != -10000; } }
    }

    public class ToolTipControllerGetActiveObjectInfoEventArgs : EventArgs
    {
        public ToolTipControllerGetActiveObjectInfoEventArgs(Control control, object selectedObject, ToolTipControlInfo info, Point controlMousePosition)
        {
            SelectedControl = control; SelectedObject = selectedObject; Info = info; ControlMousePosition = controlMousePosition;
        }
        public Control SelectedControl { get; private set; }
        public object SelectedObject { get; set; }
        public ToolTipControlInfo Info { get; set; }
        public Point ControlMousePosition { get; private set; }
    }

    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public ToolTipControllerShowEventArgs() { Show = true; AutoHide = true; }
        public Control SelectedControl { get; set; }
        public object SelectedObject { get; set; }
        public string ToolTip { get; set; }
        public string Title { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool Show { get; set; }
        public bool AutoHide { get; set; }
        public ToolTipLocation ToolTipLocation { get; set; }
        public ToolTipIconType IconType { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public Image ToolTipImage { get; set; }
    }

    public delegate void ToolTipControllerGetActiveObjectInfoEventHandler(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e);
    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);

    /// <summary>Shows tool tips for its client controls: asks GetActiveObjectInfo what is under the mouse,
    /// lets BeforeShow change it, and shows it with a WinForms ToolTip.</summary>
    public class ToolTipController : Component
    {
        private static ToolTipController _default;
        private readonly ToolTip _tip = new ToolTip();
        private readonly Dictionary<Control, string> _texts = new Dictionary<Control, string>();
        private readonly Dictionary<Control, SuperToolTip> _superTips = new Dictionary<Control, SuperToolTip>();
        private readonly List<Control> _clients = new List<Control>();
        private Control _shownOn;
        private object _shownObject;

        public ToolTipController() { _tip.ShowAlways = true; }
        public ToolTipController(IContainer container) : this() { container?.Add(this); }

        public static ToolTipController DefaultController
        {
            get { if (_default == null) _default = new ToolTipController(); return _default; }
        }

        public event ToolTipControllerGetActiveObjectInfoEventHandler GetActiveObjectInfo;
        public event ToolTipControllerBeforeShowEventHandler BeforeShow;

        public bool Active { get { return _tip.Active; } set { _tip.Active = value; } }
        public bool AllowHtmlText { get; set; }
        public int AutoPopDelay { get { return _tip.AutoPopDelay; } set { _tip.AutoPopDelay = value; } }
        public int InitialDelay { get { return _tip.InitialDelay; } set { _tip.InitialDelay = value; } }
        public int ReshowDelay { get { return _tip.ReshowDelay; } set { _tip.ReshowDelay = value; } }
        public ToolTipIconSize IconSize { get; set; }
        public ToolTipIconType IconType { get; set; }
        public int ImageIndex { get; set; }
        public object ImageList { get; set; }
        public int RoundRadius { get; set; }
        public bool Rounded { get; set; }
        public bool ShowBeak { get; set; }
        public ToolTipLocation ToolTipLocation { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public bool CloseOnClick { get; set; }
        public bool KeepWhileHovered { get; set; }
        public bool ShowShadow { get; set; }

        /// <summary>Lets this controller show tool tips over <paramref name="control"/>.</summary>
        public void AddClientControl(Control control)
        {
            if (control == null || _clients.Contains(control)) return;
            _clients.Add(control);
            control.MouseMove += Client_MouseMove;
            control.MouseLeave += Client_MouseLeave;
            control.Disposed += (s, e) => RemoveClientControl((Control)s);
        }

        public void RemoveClientControl(Control control)
        {
            if (control == null || !_clients.Remove(control)) return;
            control.MouseMove -= Client_MouseMove;
            control.MouseLeave -= Client_MouseLeave;
        }

        public void SetToolTip(Control control, string text)
        {
            if (control == null) return;
            if (string.IsNullOrEmpty(text)) _texts.Remove(control); else _texts[control] = text;
            AddClientControl(control);
        }
        public string GetToolTip(Control control) { string t; return control != null && _texts.TryGetValue(control, out t) ? t : null; }

        public void SetSuperTip(Control control, SuperToolTip superTip)
        {
            if (control == null) return;
            if (superTip == null) _superTips.Remove(control); else _superTips[control] = superTip;
            AddClientControl(control);
        }
        public SuperToolTip GetSuperTip(Control control) { SuperToolTip t; return control != null && _superTips.TryGetValue(control, out t) ? t : null; }

        public void SetAllowHtmlText(Control control, DefaultBoolean value) { }
        public void SetTitle(Control control, string title) { }
        public void SetToolTipIconType(Control control, ToolTipIconType type) { }

        private void Client_MouseLeave(object sender, EventArgs e)
        {
            if (ReferenceEquals(sender, _shownOn)) HideHint();
        }

        private void Client_MouseMove(object sender, MouseEventArgs e)
        {
            var control = (Control)sender;
            ToolTipControlInfo info = null;
            string text = GetToolTip(control);
            SuperToolTip super = GetSuperTip(control);
            if (text != null || super != null) info = new ToolTipControlInfo(control, text) { SuperTip = super };
            var args = new ToolTipControllerGetActiveObjectInfoEventArgs(control, null, info, e.Location);
            GetActiveObjectInfo?.Invoke(this, args);
            info = args.Info;
            if (info == null) { if (ReferenceEquals(control, _shownOn)) HideHint(); return; }
            if (ReferenceEquals(control, _shownOn) && Equals(info.Object, _shownObject)) return;
            Show(info, control);
        }

        private void Show(ToolTipControlInfo info, Control control)
        {
            var show = new ToolTipControllerShowEventArgs
            {
                SelectedControl = control, SelectedObject = info.Object, ToolTip = info.Text, Title = info.Title,
                SuperTip = info.SuperTip, ToolTipLocation = info.ToolTipLocation, IconType = info.IconType,
                ToolTipType = info.ToolTipType, ToolTipImage = info.ToolTipImage
            };
            BeforeShow?.Invoke(this, show);
            if (!show.Show) return;
            string text = show.SuperTip != null && !show.SuperTip.IsEmpty ? show.SuperTip.ToPlainText() : show.ToolTip;
            if (string.IsNullOrEmpty(text) || string.IsNullOrEmpty(text.Trim())) return;
            Control target = control;
            if (target == null) target = Form.ActiveForm;
            if (target == null || target.IsDisposed) return;
            Point p = info.HasPosition ? target.PointToClient(info.ToolTipPosition) : target.PointToClient(Cursor.Position + new Size(0, 20));
            _tip.ToolTipTitle = show.SuperTip == null ? (show.Title ?? string.Empty) : string.Empty;
            _shownOn = target; _shownObject = info.Object;
            if (show.AutoHide) _tip.Show(text, target, p, Math.Max(500, AutoPopDelay)); else _tip.Show(text, target, p);
        }

        public void ShowHint(ToolTipControlInfo info) { if (info != null) Show(info, info.Object as Control); }
        public void ShowHint(ToolTipControlInfo info, Control control) { if (info != null) Show(info, control); }
        public void ShowHint(string text, Control control, ToolTipLocation location)
        {
            Show(new ToolTipControlInfo(control, text) { ToolTipLocation = location }, control);
        }
        public void ShowHint(string text, Point screenPosition)
        {
            Show(new ToolTipControlInfo(null, text) { ToolTipPosition = screenPosition }, null);
        }
        public void ShowHint(string text) { ShowHint(text, Cursor.Position); }

        public void HideHint()
        {
            if (_shownOn != null && !_shownOn.IsDisposed) _tip.Hide(_shownOn);
            _shownOn = null; _shownObject = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { foreach (var c in _clients.ToArray()) RemoveClientControl(c); _tip.Dispose(); }
            base.Dispose(disposing);
        }
    }

    /// <summary>The form-wide tool tip controller the designer drops on a form.</summary>
    public class DefaultToolTipController : Component
    {
        public DefaultToolTipController() { }
        public DefaultToolTipController(IContainer container) { container?.Add(this); }
        public ToolTipController DefaultController { get { return ToolTipController.DefaultController; } }
        public void SetAllowHtmlText(Control control, DefaultBoolean value) { }
        public void SetToolTip(Control control, string text) { ToolTipController.DefaultController.SetToolTip(control, text); }
        public void SetSuperTip(Control control, SuperToolTip tip) { ToolTipController.DefaultController.SetSuperTip(control, tip); }
        public void SetTitle(Control control, string title) { }
        public void SetToolTipIconType(Control control, ToolTipIconType type) { }
    }
}
