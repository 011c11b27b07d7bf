// Stand-in for DevExpress (not available here): DevExpress.XtraEditors forms, user controls, enums, editor buttons, masks and event arguments, mapped onto WinForms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public enum FormBorderEffect { Default = 0, None = 1, Shadow = 2, Glow = 3 }
    public enum HighlightStyle { Default = 0, Standard = 1, Skin = 2 }
    public enum ImageAlignToText { None = 0, LeftTop, LeftCenter, LeftBottom, RightTop, RightCenter, RightBottom, TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight }
    public enum ImageLocation { Default = 0, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight }
    public enum LabelAutoSizeMode { Default = 0, None = 1, Horizontal = 2, Vertical = 3 }
    public enum NavigatorButtonType { Custom = 0, First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit }
    public enum SplitCollapsePanel { None = 0, Panel1 = 1, Panel2 = 2 }
    public enum SplitFixedPanel { None = 0, Panel1 = 1, Panel2 = 2 }
    public enum SplitPanelVisibility { Both = 0, Panel1 = 1, Panel2 = 2 }

    internal static class DX
    {
        public static ContentAlignment ToContent(ImageLocation l, ContentAlignment def)
        {
            switch (l)
            {
                case ImageLocation.TopLeft: return ContentAlignment.TopLeft;
                case ImageLocation.TopCenter: return ContentAlignment.TopCenter;
                case ImageLocation.TopRight: return ContentAlignment.TopRight;
                case ImageLocation.MiddleLeft: return ContentAlignment.MiddleLeft;
                case ImageLocation.MiddleCenter: return ContentAlignment.MiddleCenter;
                case ImageLocation.MiddleRight: return ContentAlignment.MiddleRight;
                case ImageLocation.BottomLeft: return ContentAlignment.BottomLeft;
                case ImageLocation.BottomCenter: return ContentAlignment.BottomCenter;
                case ImageLocation.BottomRight: return ContentAlignment.BottomRight;
            }
            return def;
        }

        public static TextImageRelation ToRelation(ImageLocation l)
        {
            switch (l)
            {
                case ImageLocation.TopLeft: case ImageLocation.TopCenter: case ImageLocation.TopRight: return TextImageRelation.ImageAboveText;
                case ImageLocation.BottomLeft: case ImageLocation.BottomCenter: case ImageLocation.BottomRight: return TextImageRelation.TextAboveImage;
                case ImageLocation.MiddleRight: return TextImageRelation.TextBeforeImage;
                case ImageLocation.MiddleCenter: return TextImageRelation.Overlay;
            }
            return TextImageRelation.ImageBeforeText;
        }

        public static bool? ToBool(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is bool) return (bool)v;
            if (v is CheckState) return (CheckState)v == CheckState.Indeterminate ? (bool?)null : (CheckState)v == CheckState.Checked;
            var s = v as string;
            if (s != null) { bool b; if (bool.TryParse(s, out b)) return b; int n; if (int.TryParse(s, out n)) return n != 0; return null; }
            try { return Convert.ToDouble(v) != 0; } catch (Exception) { return null; }
        }
    }

    /// <summary>A form with an appearance and a look-and-feel.</summary>
    public class XtraForm : Form
    {
        public XtraForm()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; private set; }
        public FormBorderEffect FormBorderEffect { get; set; }
        public DefaultBoolean AllowFormGlass { get; set; }
        public DefaultBoolean AllowFormSkin { get; set; }
        public bool AllowMdiBar { get; set; }

        // A modal form closed by setting its DialogResult closes with CloseReason.None in WinForms, UserClosing being the
        // close box or Close() (WM_CLOSE); Mono says UserClosing for both: the form's FormClosing gets None there. A form
        // disposed by its code raises no FormClosing in WinForms; Mono's modal loop raises it after the Dispose.
        private bool _inWmClose;
        protected override void WndProc(ref Message m)
        {
            if (m.Msg != 0x10) { base.WndProc(ref m); return; }
            _inWmClose = true;
            try
            {
                var active = ActiveForm;
                if (IsMdiChild && (!Enabled || (active != null && active != this && active.Modal))) CloseUnderModal();
                else base.WndProc(ref m);
            }
            finally { _inWmClose = false; }
        }
        // WinForms closes a document its code closes while a modal form is shown (the page editors that a maintenance job of the
        // modal preferences closes); Mono ignores that WM_CLOSE, for a form disabled by the modal loop or with a modal form
        // active, and the document stayed open with its tab. It closes here as Mono closes a form otherwise: closing events,
        // then Dispose.
        private void CloseUnderModal()
        {
            var cancel = new CancelEventArgs();
            OnClosing(cancel);
            var closing = new FormClosingEventArgs(CloseReason.UserClosing, cancel.Cancel);
            OnFormClosing(closing);
            if (closing.Cancel) return;
            OnClosed(EventArgs.Empty);
            OnFormClosed(new FormClosedEventArgs(CloseReason.UserClosing));
            Dispose();
        }
        // WinForms ends the modal loop of a form its code disposes and gives the input back to the windows that loop
        // disabled; Mono ends the loop but leaves them disabled. A modal form disposed while shown ends its loop first,
        // through its DialogResult, with no FormClosing, as in WinForms.
        private bool _endingModal;
        protected override void Dispose(bool disposing)
        {
            if (disposing && Modal && Visible && !IsDisposed && DialogResult == DialogResult.None) { _endingModal = true; DialogResult = DialogResult.Cancel; }
            base.Dispose(disposing);
        }
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (_endingModal || (IsDisposed && !_inWmClose)) return;
            if (!Modal || _inWmClose || e.CloseReason != CloseReason.UserClosing || DialogResult == DialogResult.None) { base.OnFormClosing(e); return; }
            var byResult = new FormClosingEventArgs(CloseReason.None, e.Cancel);
            base.OnFormClosing(byResult);
            e.Cancel = byResult.Cancel;
        }
        // WinForms starts each ShowDialog with no DialogResult; Mono keeps the last showing's, so a reused dialog closed by
        // its close box returned that one (OK) instead of Cancel.
        protected override void SetVisibleCore(bool value) { if (value && Modal && !Visible) DialogResult = DialogResult.None; base.SetVisibleCore(value); }
        // WinForms lays a form's docked controls out when its window is made, before Load; Mono only after Load, so a Load
        // handler read them at their designer sizes (the frame editor centred its picture in a 200x100 panel).
        protected override void OnLoad(EventArgs e) { PerformLayout(); base.OnLoad(e); }
    }

    /// <summary>A user control with an appearance and a look-and-feel.</summary>
    public class XtraUserControl : UserControl
    {
        public XtraUserControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            LookAndFeel = new UserLookAndFeel(this);
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; private set; }
    }

    public class SplitGroupPanelCollapsingEventArgs : CancelEventArgs
    {
        public SplitGroupPanelCollapsingEventArgs(bool collapsing) { Collapsing = collapsing; }
        public bool Collapsing { get; private set; }
    }
    public delegate void SplitGroupPanelCollapsingEventHandler(object sender, SplitGroupPanelCollapsingEventArgs e);

    /// <summary>One button of a ControlNavigator.</summary>
    public class NavigatorButton
    {
        public NavigatorButton(NavigatorButtonType type, string hint) { ButtonType = type; Hint = hint; Visible = true; Enabled = true; ImageIndex = -1; }
        public NavigatorButtonType ButtonType { get; private set; }
        public string Hint { get; set; }
        public bool Visible { get; set; }
        public bool Enabled { get; set; }
        public int ImageIndex { get; set; }
        public object Tag { get; set; }
    }

    public class NavigatorButtonClickEventArgs : EventArgs
    {
        public NavigatorButtonClickEventArgs(NavigatorButton button) { Button = button; }
        public NavigatorButton Button { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void NavigatorButtonClickEventHandler(object sender, NavigatorButtonClickEventArgs e);
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { NoBorder = 0, Simple = 1, Flat = 2, HotFlat = 3, UltraFlat = 4, Style3D = 5, Office2003 = 6, Default = 7, SimpleStyle2 = 8 }
    public enum ButtonPredefines { Glyph = 0, Close = 1, Right = 2, Left = 3, Up = 4, Down = 5, Ellipsis = 6, Minus = 7, Plus = 8, OK = 9, Delete = 10, Undo = 11, Redo = 12, SpinUp = 13, SpinDown = 14, SpinRight = 15, SpinLeft = 16, Combo = 17, DropDown = 18, Search = 19, Clear = 20, Separator = 21 }
    public enum TextEditStyles { Standard = 0, DisableTextEditor = 1, HideTextEditor = 2 }
    public enum CheckStyles { Standard = 0, Radio = 1, UserDefined = 2 }
    public enum StyleIndeterminate { Unchecked = 0, Inactive = 1, Checked = 2, Grayed = 3 }
    public enum PictureSizeMode { Clip = 0, Stretch = 1, Zoom = 2, Squeeze = 3, StretchHorizontal = 4, StretchVertical = 5 }
    public enum PictureStoreMode { Default = 0, Image = 1, ByteArray = 2 }
    public enum SpinStyles { Vertical = 0, Horizontal = 1 }

    /// <summary>A button shown in a button edit.</summary>
    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; Visible = true; Enabled = true; Width = -1; Appearance = new AppearanceObject(); Caption = string.Empty; }
        public EditorButton(object tag, ButtonPredefines kind) : this(kind) { Tag = tag; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, DevExpress.XtraEditors.ImageLocation imageLocation, Image image)
            : this(kind)
        {
            Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; ImageLocation = imageLocation; Image = image;
        }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, DevExpress.XtraEditors.ImageLocation imageLocation, Image image,
            KeyShortcut shortcut, AppearanceObject appearance, string toolTip, object tag, SuperToolTip superTip, bool enableImageTransparency)
            : this(kind, caption, width, enabled, visible, isLeft, imageLocation, image)
        {
            Shortcut = shortcut; if (appearance != null) Appearance.Assign(appearance); ToolTip = toolTip; Tag = tag; SuperTip = superTip;
        }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public bool Enabled { get; set; }
        public bool Visible { get; set; }
        public bool IsLeft { get; set; }
        public DevExpress.XtraEditors.ImageLocation ImageLocation { get; set; }
        public Image Image { get; set; }
        public KeyShortcut Shortcut { get; set; }
        public AppearanceObject Appearance { get; private set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool IsDefaultButton { get; set; }
        public int Index { get { return Collection == null ? -1 : Collection.IndexOf(this); } }
        internal EditorButtonCollection Collection { get; set; }

        /// <summary>Text shown on the button.</summary>
        public string DisplayText
        {
            get
            {
                if (!string.IsNullOrEmpty(Caption)) return Caption;
                switch (Kind)
                {
                    case ButtonPredefines.Ellipsis: return "...";
                    case ButtonPredefines.Close: case ButtonPredefines.Delete: case ButtonPredefines.Clear: return "x";
                    case ButtonPredefines.Plus: return "+";
                    case ButtonPredefines.Minus: return "-";
                    case ButtonPredefines.OK: return "OK";
                    case ButtonPredefines.Combo: case ButtonPredefines.DropDown: case ButtonPredefines.Down: case ButtonPredefines.SpinDown: return "\u25BC";
                    case ButtonPredefines.Up: case ButtonPredefines.SpinUp: return "\u25B2";
                    case ButtonPredefines.Left: case ButtonPredefines.SpinLeft: return "<";
                    case ButtonPredefines.Right: case ButtonPredefines.SpinRight: return ">";
                    case ButtonPredefines.Search: return "?";
                }
                return string.Empty;
            }
        }
    }

    public class EditorButtonCollection : CollectionBase
    {
        public event EventHandler CollectionChanged;
        public EditorButton this[int index] { get { return (EditorButton)List[index]; } }
        public int Add(EditorButton button) { return List.Add(button); }
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) List.Add(b); }
        public void Insert(int index, EditorButton button) { List.Insert(index, button); }
        public void Remove(EditorButton button) { List.Remove(button); }
        public int IndexOf(EditorButton button) { return List.IndexOf(button); }
        public bool Contains(EditorButton button) { return List.Contains(button); }
        public int VisibleCount { get { int n = 0; foreach (EditorButton b in List) if (b.Visible) n++; return n; } }
        protected override void OnInsertComplete(int index, object value) { ((EditorButton)value).Collection = this; CollectionChanged?.Invoke(this, EventArgs.Empty); }
        protected override void OnRemoveComplete(int index, object value) { ((EditorButton)value).Collection = null; CollectionChanged?.Invoke(this, EventArgs.Empty); }
        protected override void OnClearComplete() { CollectionChanged?.Invoke(this, EventArgs.Empty); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; private set; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; private set; }
        public object NewValue { get; set; }
    }
    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);

    public class SpinEventArgs : EventArgs
    {
        public SpinEventArgs(bool isSpinUp) { IsSpinUp = isSpinUp; }
        public bool IsSpinUp { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void SpinEventHandler(object sender, SpinEventArgs e);

    public class ItemCheckEventArgs : EventArgs
    {
        public ItemCheckEventArgs(int index, CheckState state) { Index = index; State = state; }
        public int Index { get; private set; }
        public CheckState State { get; private set; }
    }
    public delegate void ItemCheckEventHandler(object sender, ItemCheckEventArgs e);

    public enum PopupCloseMode { Normal = 0, Immediate = 1, Cancel = 2, ButtonClick = 3, CloseUpKey = 4 }
    public class ClosedEventArgs : EventArgs
    {
        public ClosedEventArgs(PopupCloseMode closeMode) { CloseMode = closeMode; }
        public PopupCloseMode CloseMode { get; private set; }
    }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);

    public class CloseUpEventArgs : EventArgs
    {
        public CloseUpEventArgs(object value, bool acceptValue) { Value = value; AcceptValue = acceptValue; }
        public object Value { get; set; }
        public bool AcceptValue { get; set; }
    }
    public delegate void CloseUpEventHandler(object sender, CloseUpEventArgs e);
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None = 0, DateTime = 1, DateTimeAdvancingCaret = 2, Numeric = 3, RegEx = 4, Regular = 5, Simple = 6, Custom = 7, TimeSpan = 8, TimeSpanAdvancingCaret = 9 }
    public enum AutoCompleteType { Default = 0, None = 1, Strong = 2, Optimistic = 3 }

    /// <summary>The input mask of a text editor.</summary>
    public class MaskProperties
    {
        public MaskProperties() { EditMask = string.Empty; PlaceHolder = '_'; SaveLiteral = true; ShowPlaceHolders = true; }
        public string EditMask { get; set; }
        public MaskType MaskType { get; set; }
        public AutoCompleteType AutoComplete { get; set; }
        public bool ShowPlaceHolders { get; set; }
        public bool UseMaskAsDisplayFormat { get; set; }
        public char PlaceHolder { get; set; }
        public bool SaveLiteral { get; set; }
        public bool BeepOnError { get; set; }
        public bool IgnoreMaskBlank { get; set; }

        /// <summary>Digits after the decimal separator a numeric mask ("n2", "f0", "d", "#,##0.00") allows; -1 when it says nothing.</summary>
        public int DecimalDigits
        {
            get
            {
                string m = (EditMask ?? string.Empty).Trim();
                if (m.Length == 0) return -1;
                char c = char.ToLowerInvariant(m[0]);
                if ((c == 'n' || c == 'f' || c == 'c' || c == 'p') )
                {
                    int n; if (m.Length == 1) return 2; return int.TryParse(m.Substring(1), out n) ? n : -1;
                }
                if (c == 'd') return 0;
                int dot = m.IndexOf('.');
                if (dot < 0) return m.IndexOfAny(new[] { '0', '#' }) >= 0 ? 0 : -1;
                int k = 0; for (int i = dot + 1; i < m.Length && (m[i] == '0' || m[i] == '#'); i++) k++;
                return k;
            }
        }

        /// <summary>Whether a key typed into an editor with this mask is accepted.</summary>
        public bool AcceptsChar(char ch)
        {
            if (char.IsControl(ch)) return true;
            if (MaskType != MaskType.Numeric) return true;
            if (char.IsDigit(ch) || ch == '-') return true;
            string sep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
            return DecimalDigits != 0 && (ch == '.' || ch == ',' || sep.IndexOf(ch) >= 0);
        }
    }
}
