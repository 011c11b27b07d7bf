// Stand-in for DevExpress (not available here): DevExpress.XtraEditors editors (TextEdit, ButtonEdit, ComboBoxEdit, CheckEdit, SpinEdit, ...), mapped onto the matching WinForms controls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    /// <summary>What hosts (bars, grids) use of any editor: its value and the event telling it changed.
    /// The editors derive from different WinForms controls, so this is an interface.</summary>
    public interface BaseEdit
    {
        object EditValue { get; set; }
        event EventHandler EditValueChanged;
        string EditorTypeName { get; }
    }

    /// <summary>What every editor shares: settings (Properties), value and look.</summary>
    internal class EditCore
    {
        private readonly Control _owner;
        public EditCore(Control owner) { _owner = owner; LookAndFeel = new UserLookAndFeel(owner); }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public object StyleController;
        public object MenuManager;
        public ToolTipController ToolTipController;
        public SuperToolTip SuperTip;
        public string ToolTip;

        public void SetTips(ToolTipController c)
        {
            if (ToolTipController != null && ToolTipController != c) ToolTipController.RemoveClientControl(_owner);
            ToolTipController = c;
            c?.AddClientControl(_owner);
            var ctl = c ?? ToolTipController.DefaultController;
            if (SuperTip != null) ctl.SetSuperTip(_owner, SuperTip);
            else if (!string.IsNullOrEmpty(ToolTip)) ctl.SetToolTip(_owner, ToolTip);
        }
    }

    // ---------------------------------------------------------------- TextEdit family

    /// <summary>A one-line text editor (TextBox). EditValue follows the text.</summary>
    public class TextEdit : TextBox, ISupportInitialize, BaseEdit
    {
        private RepositoryItemTextEdit _properties;
        internal readonly EditCore Core;
        private object _editValue;
        private string _lastText = string.Empty;
        private bool _settingValue, _reverting;

        public TextEdit()
        {
            Core = new EditCore(this);
            UseProperties(CreateRepositoryItem());
        }

        protected virtual RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemTextEdit(); }

        // A click in the text is taken by DevExpress's inner text box: the edit itself reports no mouse capture change.
        protected override void OnMouseCaptureChanged(EventArgs e) { }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) { _properties.PropertiesChanged -= Properties_Changed; }
            var p = item as RepositoryItemTextEdit;
            if (p == null) { p = CreateRepositoryItem(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            ApplyProperties();
        }

        private void Properties_Changed(object sender, EventArgs e) { ApplyProperties(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemTextEdit Properties { get { return _properties; } }

        protected virtual void ApplyProperties()
        {
            var p = _properties;
            base.ReadOnly = p.ReadOnly;
            base.MaxLength = p.MaxLength > 0 ? p.MaxLength : 32767;
            if (!Multiline) base.PasswordChar = p.PasswordChar;
            base.UseSystemPasswordChar = p.UseSystemPasswordChar;
            base.CharacterCasing = p.CharacterCasing;
            base.BorderStyle = p.BorderStyle == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.Fixed3D;
            p.Appearance.ApplyTo(this);
            var h = p.Appearance.TextOptions.HAlignment;
            TextAlign = h == HorzAlignment.Center ? HorizontalAlignment.Center : h == HorzAlignment.Far ? HorizontalAlignment.Right : HorizontalAlignment.Left;
        }

        public new bool ReadOnly { get { return _properties.ReadOnly; } set { _properties.ReadOnly = value; } }
        /// <summary>Whether the text box itself takes typing (set by the editor's style, not by Properties.ReadOnly).</summary>
        protected void SetTextReadOnly(bool value) { base.ReadOnly = value; }
        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public string ToolTip { get { return Core.ToolTip; } set { Core.ToolTip = value; Core.SetTips(Core.ToolTipController); } }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool IsModified { get { return Modified; } set { Modified = value; } }
        /// <summary>Whether the editor or one of its parts has the keyboard focus.</summary>
        public bool EditorContainsFocus { get { return ContainsFocus; } }
        public virtual string EditorTypeName { get { return "TextEdit"; } }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        /// <summary>The edited value: what was set, or the text the user typed.</summary>
        [Bindable(true)]
        public virtual object EditValue
        {
            get { return _editValue; }
            set
            {
                if (Equals(value, _editValue) && Text == ToDisplay(value)) return;
                _settingValue = true;
                try { _editValue = value; base.Text = ToDisplay(value); _lastText = base.Text; }
                finally { _settingValue = false; }
                OnEditValueChanged();
            }
        }

        public override string Text
        {
            get { return base.Text; }
            set { base.Text = value; }
        }

        protected virtual string ToDisplay(object value)
        {
            if (value == null || value is DBNull) return string.Empty;
            var p = _properties;
            if (p != null && p.Mask.UseMaskAsDisplayFormat && value is IFormattable && !string.IsNullOrEmpty(p.Mask.EditMask))
            {
                try { return ((IFormattable)value).ToString(p.Mask.EditMask, CultureInfo.CurrentCulture); } catch (FormatException) { }
            }
            return p != null ? p.DisplayFormat.GetDisplayText(value) : Convert.ToString(value);
        }

        protected virtual void OnEditValueChanged()
        {
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        protected bool RaiseEditValueChanging(object oldValue, object newValue)
        {
            var e = new ChangingEventArgs(oldValue, newValue);
            EditValueChanging?.Invoke(this, e);
            if (!e.Cancel) _properties.RaiseEditValueChanging(this, e);
            return !e.Cancel;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (_settingValue || _reverting) return;
            string t = base.Text;
            if (t == _lastText) return;
            if (!RaiseEditValueChanging(_editValue, t))
            {
                _reverting = true;
                try { base.Text = _lastText; } finally { _reverting = false; }
                return;
            }
            _lastText = t;
            _editValue = t;
            OnEditValueChanged();
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (!_properties.Mask.AcceptsChar(e.KeyChar)) e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            _properties.RaiseKeyDown(this, e);
            base.OnKeyDown(e);
        }

        protected override void OnValidating(CancelEventArgs e)
        {
            base.OnValidating(e);
            _properties.RaiseValidating(this, e);
        }

        protected override void OnClick(EventArgs e) { base.OnClick(e); _properties.RaiseClick(this); }

        public bool DoValidate() { var e = new CancelEventArgs(); OnValidating(e); return !e.Cancel; }
        public void Reset() { EditValue = null; }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A text editor with buttons at its right; a click raises ButtonClick with the button.</summary>
    public class ButtonEdit : TextEdit
    {
        private readonly List<Button> _buttons = new List<Button>();

        protected override RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemButtonEdit(); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemButtonEdit Properties { get { return (RepositoryItemButtonEdit)base.Properties; } }
        public override string EditorTypeName { get { return "ButtonEdit"; } }

        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = base.Properties as RepositoryItemButtonEdit;
            if (p == null) return;
            if (p.TextEditStyle != TextEditStyles.Standard) SetTextReadOnly(true);
            foreach (var b in _buttons) { Controls.Remove(b); b.Dispose(); }
            _buttons.Clear();
            foreach (EditorButton eb in p.Buttons)
            {
                if (!eb.Visible) continue;
                var btn = new Button
                {
                    Text = eb.Image == null ? eb.DisplayText : string.Empty, Image = eb.Image, Enabled = eb.Enabled, Tag = eb,
                    Dock = eb.IsLeft ? DockStyle.Left : DockStyle.Right, Width = eb.Width > 0 ? eb.Width : 20, Cursor = Cursors.Default,
                    FlatStyle = FlatStyle.Flat, TabStop = false, Font = new Font(Control.DefaultFont.FontFamily, 7f)
                };
                btn.FlatAppearance.BorderSize = 0;
                btn.Click += (s, e) => PerformClick((EditorButton)((Control)s).Tag);
                _buttons.Add(btn);
                Controls.Add(btn);
            }
        }

        public void PerformClick(EditorButton button)
        {
            if (button == null || !Enabled) return;
            var e = new ButtonPressedEventArgs(button);
            ButtonPressed?.Invoke(this, e);
            ButtonClick?.Invoke(this, e);
            var p = base.Properties as RepositoryItemButtonEdit;
            p?.RaiseButtonClick(this, e);
            OnButtonClick(button);
        }

        protected virtual void OnButtonClick(EditorButton button) { }
    }

    /// <summary>A button edit whose buttons open a drop-down (ShowPopup/ClosePopup).</summary>
    public class PopupBaseEdit : ButtonEdit
    {
        private ToolStripDropDown _dropDown;
        private Control _popupContent;

        public event EventHandler Popup;
        public event CancelEventHandler QueryPopUp;
        public event ClosedEventHandler Closed;
        public event CloseUpEventHandler CloseUp;

        public bool IsPopupOpen { get { return _dropDown != null && _dropDown.Visible; } }

        protected virtual Control GetPopupContent() { return null; }
        protected virtual void OnPopupClosing(bool accept) { }

        protected override void OnButtonClick(EditorButton button)
        {
            if (IsPopupOpen) ClosePopup(); else ShowPopup();
        }

        public virtual void ShowPopup()
        {
            var q = new CancelEventArgs();
            QueryPopUp?.Invoke(this, q);
            var pb = base.Properties as RepositoryItemPopupBase;
            if (q.Cancel || (pb != null && !pb.RaiseQueryPopUp(this))) return;
            _popupContent = GetPopupContent();
            if (_popupContent == null) return;
            if (_dropDown == null)
            {
                _dropDown = new ToolStripDropDown { AutoSize = true, Padding = Padding.Empty };
                _dropDown.Closed += DropDown_Closed;
            }
            _dropDown.Items.Clear();
            if (_popupContent.Width < Width) _popupContent.Width = Width;
            var host = new ToolStripControlHost(_popupContent) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false, Size = _popupContent.Size };
            // Mono's host disposes its control from the finalizer (off the UI thread): a host dropped undisposed must not reach it.
            GC.SuppressFinalize(host);
            _popupContent.Visible = true;
            _dropDown.Items.Add(host);
            Popup?.Invoke(this, EventArgs.Empty);
            pb?.RaisePopup(this);
            _dropDown.Show(this, new Point(0, Height));
        }

        private PopupCloseMode _closeMode = PopupCloseMode.Normal;
        private void DropDown_Closed(object sender, ToolStripDropDownClosedEventArgs e)
        {
            OnPopupClosing(_closeMode != PopupCloseMode.Cancel);
            var ce = new CloseUpEventArgs(EditValue, _closeMode != PopupCloseMode.Cancel);
            CloseUp?.Invoke(this, ce);
            var args = new ClosedEventArgs(_closeMode);
            Closed?.Invoke(this, args);
            (base.Properties as RepositoryItemPopupBase)?.RaiseClosed(this, args);
            _closeMode = PopupCloseMode.Normal;
            if (_dropDown != null) _dropDown.Items.Clear();
        }

        public virtual void ClosePopup() { _closeMode = PopupCloseMode.Normal; if (IsPopupOpen) _dropDown.Close(); }
        public void CancelPopup() { _closeMode = PopupCloseMode.Cancel; if (IsPopupOpen) _dropDown.Close(); }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            var pb = base.Properties as RepositoryItemPopupBase;
            if (e.KeyCode == Keys.Down && e.Alt || (pb != null && pb.CloseUpKey != null && pb.CloseUpKey.IsExist && e.KeyData == pb.CloseUpKey.Key))
            {
                if (IsPopupOpen) ClosePopup(); else ShowPopup();
                e.Handled = true;
            }
            base.OnKeyDown(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && _dropDown != null) { _dropDown.Items.Clear(); _dropDown.Dispose(); _dropDown = null; }
            base.Dispose(disposing);
        }
    }

    /// <summary>Opens its Properties.PopupControl under the editor.</summary>
    public class PopupContainerEdit : PopupBaseEdit
    {
        protected override RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemPopupContainerEdit(); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemPopupContainerEdit Properties { get { return (RepositoryItemPopupContainerEdit)base.Properties; } }
        public override string EditorTypeName { get { return "PopupContainerEdit"; } }
        protected override Control GetPopupContent()
        {
            var pc = Properties.PopupControl;
            if (pc != null) { pc.OwnerEdit = this; if (pc.Parent != null && !(pc.Parent is ToolStrip)) pc.Parent.Controls.Remove(pc); }
            return pc;
        }
    }

    /// <summary>The panel a PopupContainerEdit shows as its drop-down.</summary>
    public class PopupContainerControl : PanelControl
    {
        public PopupContainerControl() { Visible = false; }
        public PopupContainerEdit OwnerEdit { get; internal set; }
        public bool AlwaysScrollActiveControlIntoView { get; set; }
        internal RepositoryItemPopupContainerEdit ShownBy { get; set; }
        public RepositoryItemPopupContainerEdit PopupContainerProperties { get { return OwnerEdit?.Properties ?? ShownBy; } }
    }

    /// <summary>A button edit listing check boxes in its drop-down; EditValue is the checked values joined by the separator.</summary>
    public class CheckedComboBoxEdit : PopupBaseEdit
    {
        private CheckedListBox _list;
        protected override RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemCheckedComboBoxEdit(); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemCheckedComboBoxEdit Properties { get { return (RepositoryItemCheckedComboBoxEdit)base.Properties; } }
        public override string EditorTypeName { get { return "CheckedComboBoxEdit"; } }

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            SetTextReadOnly(true);
            RefreshEditValue();
        }

        private void RefreshEditValue()
        {
            var p = base.Properties as RepositoryItemCheckedComboBoxEdit;
            if (p == null) return;
            string v = string.Join(p.SeparatorChar + " ", p.Items.GetCheckedValues().Select(o => Convert.ToString(o)).ToArray());
            if (!Equals(base.EditValue as string ?? string.Empty, v)) base.EditValue = v;
        }

        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                var p = Properties;
                var wanted = new HashSet<string>(Convert.ToString(value ?? string.Empty).Split(p.SeparatorChar).Select(s => s.Trim()).Where(s => s.Length > 0));
                p.Items.BeginUpdate();
                foreach (CheckedListBoxItem i in p.Items) i.SetStateSilently(wanted.Contains(Convert.ToString(i.Value)) ? CheckState.Checked : CheckState.Unchecked);
                p.Items.EndUpdate();
                RefreshEditValue();
            }
        }

        public void CheckAll() { foreach (CheckedListBoxItem i in Properties.Items) i.SetStateSilently(CheckState.Checked); RefreshEditValue(); }
        public void SetEditValue(object value) { EditValue = value; }

        protected override Control GetPopupContent()
        {
            _list = new CheckedListBox { CheckOnClick = true, BorderStyle = System.Windows.Forms.BorderStyle.None, IntegralHeight = false };
            foreach (CheckedListBoxItem i in Properties.Items) _list.Items.Add(i, i.CheckState);
            _list.Height = Math.Min(300, Math.Max(40, Properties.Items.Count * 18 + 6));
            _list.ItemCheck += (s, e) =>
            {
                Properties.Items[e.Index].SetStateSilently(e.NewValue);
                BeginInvoke((MethodInvoker)RefreshEditValue);
            };
            return _list;
        }
    }

    /// <summary>A multi-line text editor.</summary>
    public class MemoEdit : TextEdit
    {
        public MemoEdit() { Multiline = true; AcceptsReturn = true; ScrollBars = ScrollBars.Vertical; }
        protected override RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemMemoEdit(); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemMemoEdit Properties { get { return (RepositoryItemMemoEdit)base.Properties; } }
        public override string EditorTypeName { get { return "MemoEdit"; } }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = base.Properties as RepositoryItemMemoEdit;
            if (p == null) return;
            Multiline = true;
            ScrollBars = p.ScrollBars;
            WordWrap = p.WordWrap;
            AcceptsReturn = p.AcceptsReturn;
            AcceptsTab = p.AcceptsTab;
        }
    }

    /// <summary>A colour picker: the text shows the colour, the button opens a ColorDialog.</summary>
    public class ColorEdit : PopupBaseEdit
    {
        private Color _color = Color.Empty;
        protected override RepositoryItemTextEdit CreateRepositoryItem() { return new RepositoryItemColorEdit(); }
        public Color Color { get { return _color; } set { EditValue = value; } }
        public override object EditValue
        {
            get { return _color; }
            set
            {
                _color = value is Color ? (Color)value : value == null ? Color.Empty : ColorTranslator.FromHtml(Convert.ToString(value));
                base.EditValue = _color.IsEmpty ? null : (object)(_color.IsNamedColor ? _color.Name : ColorTranslator.ToHtml(_color));
            }
        }
        protected override void OnButtonClick(EditorButton button)
        {
            using (var d = new ColorDialog { Color = _color.IsEmpty ? Color.Black : _color, FullOpen = true })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) EditValue = d.Color;
        }
    }

    /// <summary>A date picker.</summary>
    public class DateEdit : DateTimePicker, BaseEdit
    {
        private RepositoryItemDateEdit _properties = new RepositoryItemDateEdit();
        internal void UseProperties(RepositoryItem item) { _properties = item as RepositoryItemDateEdit ?? _properties; _properties.OwnerEdit = this; }
        public RepositoryItemDateEdit Properties { get { return _properties; } }
        public string EditorTypeName { get { return "DateEdit"; } }
        public event EventHandler EditValueChanged;
        public object EditValue { get { return Value; } set { if (value is DateTime) Value = (DateTime)value; } }
        public DateTime DateTime { get { return Value; } set { Value = value; } }
        protected override void OnValueChanged(EventArgs eventargs)
        {
            base.OnValueChanged(eventargs);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }
    }

    // ---------------------------------------------------------------- ComboBox family

    /// <summary>A combo box whose items are Properties.Items; EditValue is the selected item (or the typed text).</summary>
    public class ComboBoxEdit : ComboBox, ISupportInitialize, BaseEdit
    {
        private RepositoryItemComboBox _properties;
        internal readonly EditCore Core;
        private object _editValue;
        private bool _filling, _reverting;
        private int _lastIndex = -1;

        public ComboBoxEdit()
        {
            Core = new EditCore(this);
            UseProperties(CreateRepositoryItem());
        }

        protected virtual RepositoryItemComboBox CreateRepositoryItem() { return new RepositoryItemComboBox(); }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Properties_Changed;
            var p = item as RepositoryItemComboBox;
            if (p == null) { p = CreateRepositoryItem(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            ApplyProperties();
        }

        private void Properties_Changed(object sender, EventArgs e) { ApplyProperties(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemComboBox Properties { get { return _properties; } }

        protected virtual IEnumerable GetItems() { return _properties.Items; }

        protected virtual void ApplyProperties()
        {
            var p = _properties;
            DropDownStyle = p.TextEditStyle == TextEditStyles.Standard && !p.ReadOnly ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            if (p.DropDownRows > 0) MaxDropDownItems = Math.Max(1, Math.Min(100, p.DropDownRows));
            if (p.DropDownItemHeight > 0) ItemHeight = p.DropDownItemHeight;
            p.Appearance.ApplyTo(this);
            object keep = _editValue;
            _filling = true;
            try
            {
                BeginUpdate();
                base.Items.Clear();
                foreach (var i in GetItems()) base.Items.Add(i);
                EndUpdate();
                SelectValue(keep);
            }
            finally { _filling = false; }
            _lastIndex = SelectedIndex;
        }

        private void SelectValue(object value)
        {
            int idx = IndexOfValue(value);
            if (idx >= 0) { SelectedIndex = idx; return; }
            SelectedIndex = -1;
            if (DropDownStyle == ComboBoxStyle.DropDown) base.Text = ValueText(value);
        }

        protected virtual int IndexOfValue(object value)
        {
            if (value == null) return -1;
            int i = base.Items.IndexOf(value);
            if (i >= 0) return i;
            string s = value as string;
            if (s != null) for (int k = 0; k < base.Items.Count; k++) if (Convert.ToString(base.Items[k]) == s) return k;
            return -1;
        }
        protected virtual object ItemValue(object item) { return item; }
        protected virtual string ValueText(object value) { return value == null || value is DBNull ? string.Empty : Convert.ToString(value); }

        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public string ToolTip { get { return Core.ToolTip; } set { Core.ToolTip = value; Core.SetTips(Core.ToolTipController); } }
        public bool ReadOnly { get { return _properties.ReadOnly; } set { _properties.ReadOnly = value; } }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool IsModified { get; set; }
        public virtual string EditorTypeName { get { return "ComboBoxEdit"; } }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        [Bindable(true)]
        public virtual object EditValue
        {
            get { return _editValue; }
            set
            {
                if (Equals(value, _editValue)) return;
                _filling = true;
                try { _editValue = value; SelectValue(value); _lastIndex = SelectedIndex; }
                finally { _filling = false; }
                OnEditValueChanged();
            }
        }

        // As in DevExpress, text set in code becomes the edit value, and SelectedItem is the edit value (that text, not the item it names).
        public override string Text { get { return base.Text; } set { if (value != base.Text) EditValue = value; } }

        public new object SelectedItem
        {
            get { var i = base.SelectedItem; return i != null && !Equals(ItemValue(i), _editValue) ? _editValue : i; }
            set { int i = IndexOfValue(value); if (i < 0 && value != null) i = base.Items.IndexOf(value); SelectedIndex = i; }
        }

        protected virtual void OnEditValueChanged()
        {
            IsModified = true;
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        private bool Changing(object newValue)
        {
            var e = new ChangingEventArgs(_editValue, newValue);
            EditValueChanging?.Invoke(this, e);
            if (!e.Cancel) _properties.RaiseEditValueChanging(this, e);
            return !e.Cancel;
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (_filling || _reverting) { base.OnSelectedIndexChanged(e); return; }
            object nv = SelectedIndex >= 0 ? ItemValue(base.Items[SelectedIndex]) : (DropDownStyle == ComboBoxStyle.DropDown ? (object)base.Text : null);
            if (SelectedIndex >= 0 && !Changing(nv))
            {
                _reverting = true;
                try { SelectedIndex = _lastIndex; } finally { _reverting = false; }
                return;
            }
            _lastIndex = SelectedIndex;
            bool changed = !Equals(nv, _editValue);
            _editValue = nv;
            base.OnSelectedIndexChanged(e);
            _properties.RaiseSelectedIndexChanged(this);
            if (changed) OnEditValueChanged();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (_filling || _reverting || DropDownStyle != ComboBoxStyle.DropDown || SelectedIndex >= 0) return;
            string t = base.Text;
            if (Equals(t, _editValue as string)) return;
            if (!Changing(t)) return;
            _editValue = t;
            OnEditValueChanged();
        }

        protected override void OnKeyDown(KeyEventArgs e) { _properties.RaiseKeyDown(this, e); base.OnKeyDown(e); }
        protected override void OnValidating(CancelEventArgs e) { base.OnValidating(e); _properties.RaiseValidating(this, e); }
        // Mono's text box keeps the scroll it took while it was narrower than its text (a layout laid out before its form has
        // its size): once wider, a combo that is not being edited shows its text from the start, as it does in DevExpress.
        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            if (!Focused && DropDownStyle == ComboBoxStyle.DropDown && Width > 40) Select(0, 0);
        }

        public void ShowPopup() { DroppedDown = true; }
        public void ClosePopup() { DroppedDown = false; }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A combo box of ImageComboBoxItems; EditValue is the selected item's Value.</summary>
    public class ImageComboBoxEdit : ComboBoxEdit
    {
        public ImageComboBoxEdit() { DrawMode = DrawMode.OwnerDrawFixed; }
        protected override RepositoryItemComboBox CreateRepositoryItem() { return new RepositoryItemImageComboBox(); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new RepositoryItemImageComboBox Properties { get { return (RepositoryItemImageComboBox)base.Properties; } }
        public override string EditorTypeName { get { return "ImageComboBoxEdit"; } }
        protected override IEnumerable GetItems() { var p = base.Properties as RepositoryItemImageComboBox; return p != null ? (IEnumerable)p.Items : new object[0]; }
        protected override object ItemValue(object item) { var i = item as ImageComboBoxItem; return i != null ? i.Value : item; }
        protected override int IndexOfValue(object value)
        {
            if (value is ImageComboBoxItem) return base.Items.IndexOf(value);
            for (int k = 0; k < base.Items.Count; k++)
            {
                var i = base.Items[k] as ImageComboBoxItem;
                if (i != null && (Equals(i.Value, value) || (value != null && i.Value != null && i.Value.GetType() == value.GetType() && i.Value.ToString() == value.ToString()))) return k;
            }
            return -1;
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var p = base.Properties as RepositoryItemImageComboBox;
            if (p == null) return;
            var imgs = p.SmallImages ?? p.LargeImages;
            var ic = imgs as ImageCollection;
            if (ic != null) ItemHeight = Math.Max(ItemHeight, Math.Min(64, ic.ImageSize.Height + 2));
        }
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index >= 0 && e.Index < base.Items.Count)
            {
                var item = base.Items[e.Index] as ImageComboBoxItem;
                var p = Properties;
                int x = e.Bounds.X + 2;
                if (item != null && item.ImageIndex >= 0)
                {
                    var img = ImageCollection.GetImageListImage(p.SmallImages ?? p.LargeImages, item.ImageIndex);
                    if (img != null)
                    {
                        int h = Math.Min(img.Height, e.Bounds.Height);
                        int w = img.Height == 0 ? 0 : img.Width * h / img.Height;
                        e.Graphics.DrawImage(img, new Rectangle(x, e.Bounds.Y + (e.Bounds.Height - h) / 2, w, h));
                        x += w + 4;
                    }
                }
                TextRenderer.DrawText(e.Graphics, Convert.ToString(base.Items[e.Index]), Font, new Rectangle(x, e.Bounds.Y, e.Bounds.Right - x, e.Bounds.Height), e.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            }
            e.DrawFocusRectangle();
        }
    }

    /// <summary>A combo box of font names.</summary>
    public class FontEdit : ComboBoxEdit
    {
        protected override RepositoryItemComboBox CreateRepositoryItem() { return new RepositoryItemFontEdit(); }
    }

    // ---------------------------------------------------------------- Spin

    /// <summary>A numeric editor (NumericUpDown). MinValue = MaxValue = 0 means no limits.</summary>
    public class SpinEdit : NumericUpDown, ISupportInitialize, BaseEdit
    {
        private RepositoryItemSpinEdit _properties;
        internal readonly EditCore Core;
        private decimal _lastValue;
        private bool _setting;

        public SpinEdit()
        {
            Core = new EditCore(this);
            UseProperties(new RepositoryItemSpinEdit());
        }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Properties_Changed;
            var p = item as RepositoryItemSpinEdit;
            if (p == null) { p = new RepositoryItemSpinEdit(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            ApplyProperties();
        }
        private void Properties_Changed(object sender, EventArgs e) { ApplyProperties(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemSpinEdit Properties { get { return _properties; } }

        private void ApplyProperties()
        {
            var p = _properties;
            _setting = true;
            try
            {
                bool limited = p.MinValue != 0 || p.MaxValue != 0;
                Minimum = limited ? p.MinValue : -1000000000m;
                Maximum = limited ? Math.Max(p.MinValue, p.MaxValue) : 1000000000m;
                int digits = p.Mask.DecimalDigits;
                DecimalPlaces = !p.IsFloatValue ? 0 : digits >= 0 ? Math.Min(digits, 10) : 2;
                Increment = p.Increment <= 0 ? 1 : p.Increment;
                base.ReadOnly = p.ReadOnly;
                InterceptArrowKeys = !p.ReadOnly;
                p.Appearance.ApplyTo(this);
                if (Value < Minimum) Value = Minimum;
                if (Value > Maximum) Value = Maximum;
            }
            finally { _setting = false; }
            _lastValue = Value;
        }

        public new bool ReadOnly { get { return _properties.ReadOnly; } set { _properties.ReadOnly = value; } }
        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public bool IsModified { get; set; }
        public string EditorTypeName { get { return "SpinEdit"; } }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event SpinEventHandler Spin;

        [Bindable(true)]
        public object EditValue
        {
            get { return Value; }
            set
            {
                decimal d = 0;
                if (value != null && !(value is DBNull))
                {
                    try { d = Convert.ToDecimal(value, CultureInfo.CurrentCulture); }
                    catch (FormatException) { decimal.TryParse(Convert.ToString(value), NumberStyles.Any, CultureInfo.InvariantCulture, out d); }
                }
                if (d < Minimum) d = Minimum;
                if (d > Maximum) d = Maximum;
                Value = d;
            }
        }

        protected override void OnValueChanged(EventArgs e)
        {
            if (_setting) { base.OnValueChanged(e); return; }
            var ce = new ChangingEventArgs(_lastValue, Value);
            EditValueChanging?.Invoke(this, ce);
            if (!ce.Cancel) _properties.RaiseEditValueChanging(this, ce);
            if (ce.Cancel) { _setting = true; try { Value = _lastValue; } finally { _setting = false; } return; }
            _lastValue = Value;
            IsModified = true;
            base.OnValueChanged(e);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        private bool RaiseSpin(bool up)
        {
            var e = new SpinEventArgs(up);
            Spin?.Invoke(this, e);
            _properties.RaiseSpin(this, e);
            return e.Handled || _properties.ReadOnly;
        }
        public override void UpButton() { if (!RaiseSpin(true)) base.UpButton(); }
        public override void DownButton() { if (!RaiseSpin(false)) base.DownButton(); }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (!_properties.IsFloatValue && (e.KeyChar == '.' || e.KeyChar == ',')) e.Handled = true;
            base.OnKeyPress(e);
        }
        protected override void OnValidating(CancelEventArgs e) { base.OnValidating(e); _properties.RaiseValidating(this, e); }
        /// <summary>Leaving the editor commits the typed number, as Enter does (Mono's NumericUpDown doesn't on its own).</summary>
        protected override void OnLeave(EventArgs e) { if (UserEdit) ValidateEditText(); base.OnLeave(e); }

        public new void BeginInit() { base.BeginInit(); _properties.BeginInit(); }
        public new void EndInit() { _properties.EndInit(); base.EndInit(); }
    }

    // ---------------------------------------------------------------- Check

    /// <summary>A check box whose caption is Properties.Caption; EditValue is True/False (Nothing when grayed).</summary>
    public class CheckEdit : CheckBox, ISupportInitialize, BaseEdit
    {
        private RepositoryItemCheckEdit _properties;
        internal readonly EditCore Core;
        private bool _setting;
        private CheckState _lastState;

        public CheckEdit()
        {
            Core = new EditCore(this);
            UseProperties(new RepositoryItemCheckEdit());
        }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Properties_Changed;
            var p = item as RepositoryItemCheckEdit;
            if (p == null) { p = new RepositoryItemCheckEdit(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            ApplyProperties();
        }
        private void Properties_Changed(object sender, EventArgs e) { ApplyProperties(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemCheckEdit Properties { get { return _properties; } }

        private void ApplyProperties()
        {
            var p = _properties;
            base.Text = p.Caption;
            ThreeState = p.AllowGrayed;
            AutoCheck = !p.ReadOnly;
            p.Appearance.ApplyTo(this);
            TextAlign = p.Appearance.TextOptions.ToContentAlignment(ContentAlignment.MiddleLeft);
        }

        public override string Text { get { return base.Text; } set { if (_properties != null) _properties.Caption = value; else base.Text = value; } }
        public bool ReadOnly { get { return _properties.ReadOnly; } set { _properties.ReadOnly = value; } }
        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public string ToolTip { get { return Core.ToolTip; } set { Core.ToolTip = value; Core.SetTips(Core.ToolTipController); } }
        public bool AutoSizeInLayoutControl { get; set; }
        public bool IsModified { get; set; }
        public string EditorTypeName { get { return "CheckEdit"; } }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        [Bindable(true)]
        public object EditValue
        {
            get
            {
                switch (CheckState)
                {
                    case CheckState.Checked: return _properties.ValueChecked;
                    case CheckState.Unchecked: return _properties.ValueUnchecked;
                    default: return _properties.ValueGrayed;
                }
            }
            set
            {
                if (value != null && Equals(value, _properties.ValueChecked)) CheckState = CheckState.Checked;
                else if (value != null && Equals(value, _properties.ValueUnchecked)) CheckState = CheckState.Unchecked;
                else
                {
                    bool? b = DX.ToBool(value);
                    CheckState = b == null ? (ThreeState ? CheckState.Indeterminate : CheckState.Unchecked) : b.Value ? CheckState.Checked : CheckState.Unchecked;
                }
            }
        }

        protected override void OnCheckStateChanged(EventArgs e)
        {
            if (_setting) return;
            var ce = new ChangingEventArgs(StateValue(_lastState), EditValue);
            EditValueChanging?.Invoke(this, ce);
            if (!ce.Cancel) _properties.RaiseEditValueChanging(this, ce);
            if (ce.Cancel) { _setting = true; try { CheckState = _lastState; } finally { _setting = false; } return; }
            _lastState = CheckState;
            IsModified = true;
            if (Checked && _properties.RadioGroupIndex >= 0 && Parent != null)
                foreach (Control c in Parent.Controls)
                {
                    var other = c as CheckEdit;
                    if (other != null && other != this && other._properties.RadioGroupIndex == _properties.RadioGroupIndex) other.Checked = false;
                }
            base.OnCheckStateChanged(e);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        private object StateValue(CheckState s) { return s == CheckState.Checked ? _properties.ValueChecked : s == CheckState.Unchecked ? _properties.ValueUnchecked : _properties.ValueGrayed; }

        protected override void OnClick(EventArgs e)
        {
            if (_properties.RadioGroupIndex >= 0 && Checked) { base.OnClick(e); return; }
            base.OnClick(e);
        }

        /// <summary>
        /// The grayed state is drawn as DevExpress's skins draw it, a dimmed box with no tick: Mono's grey tick reads as
        /// checked (the page sections dialog's ticks of sections that follow the template).
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (CheckState != CheckState.Indeterminate) return;
            var box = new Rectangle(2, (Height - 13) / 2 + 2, 9, 9);
            e.Graphics.FillRectangle(SystemBrushes.Control, box);
            box.Inflate(-2, -2);
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, box);
        }

        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A push button that stays down (CheckBox drawn as a button). Buttons sharing a GroupIndex are exclusive.</summary>
    public class CheckButton : CheckBox
    {
        private object _imageList;
        public CheckButton() { Appearance = System.Windows.Forms.Appearance.Button; TextAlign = ContentAlignment.MiddleCenter; }
        public int GroupIndex { get; set; } = -1;
        public object StyleController { get; set; }
        public new object ImageList { get { return _imageList; } set { _imageList = value; base.ImageList = ImageCollection.AsImageList(value); ImageIndex = _imageIndex; } }
        private int _imageIndex = -1;
        /// <summary>An index past the list's end shows its last image, as the .NET button does (Mono's throws when painting).</summary>
        public new int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; base.ImageIndex = base.ImageList == null ? value : Math.Min(value, base.ImageList.Images.Count - 1); } }
        private ImageLocation _imageLocation;
        public ImageLocation ImageLocation
        {
            get { return _imageLocation; }
            set { _imageLocation = value; ImageAlign = DX.ToContent(value, ContentAlignment.MiddleLeft); TextImageRelation = DX.ToRelation(value); }
        }
        protected override void OnCheckedChanged(EventArgs e)
        {
            if (Checked && GroupIndex >= 0 && Parent != null)
                foreach (Control c in Parent.Controls)
                {
                    var o = c as CheckButton;
                    if (o != null && o != this && o.GroupIndex == GroupIndex) o.Checked = false;
                }
            base.OnCheckedChanged(e);
        }
        protected override void OnClick(EventArgs e)
        {
            if (GroupIndex >= 0 && Checked) { return; }
            base.OnClick(e);
        }
    }

    // ---------------------------------------------------------------- Radio group

    /// <summary>A panel of radio buttons made from Properties.Items; EditValue is the chosen item's Value.</summary>
    public class RadioGroup : Panel, ISupportInitialize, BaseEdit
    {
        private RepositoryItemRadioGroup _properties;
        internal readonly EditCore Core;
        private readonly List<RadioButton> _radios = new List<RadioButton>();
        private int _selectedIndex = -1;
        private object _pendingValue;
        private bool _building;

        public RadioGroup()
        {
            Core = new EditCore(this);
            UseProperties(new RepositoryItemRadioGroup());
        }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Properties_Changed;
            var p = item as RepositoryItemRadioGroup;
            if (p == null) { p = new RepositoryItemRadioGroup(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            Rebuild();
        }
        private void Properties_Changed(object sender, EventArgs e) { Rebuild(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemRadioGroup Properties { get { return _properties; } }

        private void Rebuild()
        {
            _building = true;
            try
            {
                SuspendLayout();
                foreach (var r in _radios) { Controls.Remove(r); r.Dispose(); }
                _radios.Clear();
                var p = _properties;
                BorderStyle = p.BorderStyle == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle;
                p.Appearance.ApplyTo(this);
                for (int i = 0; i < p.Items.Count; i++)
                {
                    var it = p.Items[i];
                    var rb = new RadioButton { Text = it.Description, Enabled = it.Enabled && !p.ReadOnly, Tag = i, AutoCheck = false, TextAlign = ContentAlignment.MiddleLeft };
                    rb.Click += Radio_Click;
                    _radios.Add(rb);
                    Controls.Add(rb);
                }
                if (_pendingValue != null) { int i = p.Items.GetItemIndexByValue(_pendingValue); if (i >= 0) _selectedIndex = i; }
                if (_selectedIndex >= _radios.Count) _selectedIndex = -1;
                for (int i = 0; i < _radios.Count; i++) _radios[i].Checked = i == _selectedIndex;
                ResumeLayout(false);
                LayoutRadios();
            }
            finally { _building = false; }
        }

        private void LayoutRadios()
        {
            int n = _radios.Count;
            if (n == 0) return;
            int cols = _properties.Columns > 0 ? _properties.Columns : n;
            var area = DisplayRectangle;
            int rows = (n + cols - 1) / cols;
            int w = Math.Max(20, area.Width / cols);
            int h = Math.Max(18, area.Height / Math.Max(1, rows));
            if (_properties.Columns <= 0 && w < 60) { cols = 1; rows = n; w = area.Width; h = Math.Max(18, area.Height / n); }
            for (int i = 0; i < n; i++)
                _radios[i].Bounds = new Rectangle(area.X + (i % cols) * w + 2, area.Y + (i / cols) * h, w - 4, Math.Min(h, 24) < 18 ? 18 : Math.Min(h, Math.Max(18, h)));
        }

        protected override void OnLayout(LayoutEventArgs levent) { base.OnLayout(levent); LayoutRadios(); }

        private void Radio_Click(object sender, EventArgs e)
        {
            if (_properties.ReadOnly) return;
            SelectedIndex = (int)((Control)sender).Tag;
            Focus();
        }

        public event EventHandler SelectedIndexChanged;
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        public int SelectedIndex
        {
            get { return _selectedIndex; }
            set
            {
                if (value < -1 || value >= _properties.Items.Count) value = -1;
                if (value == _selectedIndex) return;
                object oldV = EditValue;
                object newV = value >= 0 ? _properties.Items[value].Value : null;
                if (!_building)
                {
                    var ce = new ChangingEventArgs(oldV, newV);
                    EditValueChanging?.Invoke(this, ce);
                    if (!ce.Cancel) _properties.RaiseEditValueChanging(this, ce);
                    if (ce.Cancel) return;
                }
                _selectedIndex = value;
                _pendingValue = null;
                for (int i = 0; i < _radios.Count; i++) _radios[i].Checked = i == value;
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
                _properties.RaiseEditValueChanged(this);
            }
        }

        [Bindable(true)]
        public object EditValue
        {
            get { return _selectedIndex >= 0 && _selectedIndex < _properties.Items.Count ? _properties.Items[_selectedIndex].Value : _pendingValue; }
            set
            {
                int i = _properties.Items.GetItemIndexByValue(value);
                if (i < 0) { _pendingValue = value; SelectedIndex = -1; return; }
                SelectedIndex = i;
            }
        }

        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public string ToolTip { get { return Core.ToolTip; } set { Core.ToolTip = value; Core.SetTips(Core.ToolTipController); } }
        public string EditorTypeName { get { return "RadioGroup"; } }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    // ---------------------------------------------------------------- Pictures

    /// <summary>A picture box; EditValue is the Image, or its PNG bytes when PictureStoreMode is ByteArray.</summary>
    public class PictureEdit : PictureBox, ISupportInitialize, BaseEdit
    {
        private RepositoryItemPictureEdit _properties;
        internal readonly EditCore Core;
        private ContextMenuStrip _menu;

        public PictureEdit()
        {
            Core = new EditCore(this);
            UseProperties(new RepositoryItemPictureEdit());
        }

        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Properties_Changed;
            var p = item as RepositoryItemPictureEdit;
            if (p == null) { p = new RepositoryItemPictureEdit(); p.Assign(item); }
            _properties = p;
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Properties_Changed;
            ApplyProperties();
        }
        private void Properties_Changed(object sender, EventArgs e) { ApplyProperties(); }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemPictureEdit Properties { get { return _properties; } }

        private void ApplyProperties()
        {
            var p = _properties;
            switch (p.SizeMode)
            {
                case PictureSizeMode.Stretch: base.SizeMode = PictureBoxSizeMode.StretchImage; break;
                case PictureSizeMode.Zoom: case PictureSizeMode.Squeeze: base.SizeMode = PictureBoxSizeMode.Zoom; break;
                default: base.SizeMode = p.PictureAlignment == ContentAlignment.MiddleCenter ? PictureBoxSizeMode.CenterImage : PictureBoxSizeMode.Normal; break;
            }
            BorderStyle = p.BorderStyle == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle;
            if (!p.Appearance.BackColor.IsEmpty) { try { BackColor = p.Appearance.BackColor; } catch (ArgumentException) { } }
            if (p.ErrorImage != null) ErrorImage = p.ErrorImage;
            if (p.InitialImage != null) InitialImage = p.InitialImage;
            if (p.ShowMenu && !p.ReadOnly) EnsureMenu(); else if (ContextMenuStrip == _menu) ContextMenuStrip = null;
            Invalidate();
        }

        // With no picture the editor shows its NullText, centred.
        protected override void OnPaint(PaintEventArgs pe)
        {
            base.OnPaint(pe);
            if (base.Image == null && !string.IsNullOrEmpty(_properties.NullText))
                TextRenderer.DrawText(pe.Graphics, _properties.NullText, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
        }

        private void EnsureMenu()
        {
            if (_menu == null)
            {
                _menu = new ContextMenuStrip();
                _menu.Items.Add("Load...", null, (s, e) => LoadImage());
                _menu.Items.Add("Save...", null, (s, e) => SaveImage());
                _menu.Items.Add("Delete", null, (s, e) => EditValue = null);
            }
            if (ContextMenuStrip == null) ContextMenuStrip = _menu;
        }

        public object StyleController { get { return Core.StyleController; } set { Core.StyleController = value; } }
        public object MenuManager { get { return Core.MenuManager; } set { Core.MenuManager = value; } }
        public UserLookAndFeel LookAndFeel { get { return Core.LookAndFeel; } }
        public ToolTipController ToolTipController { get { return Core.ToolTipController ?? ToolTipController.DefaultController; } set { Core.SetTips(value); } }
        public SuperToolTip SuperTip { get { return Core.SuperTip; } set { Core.SuperTip = value; Core.SetTips(Core.ToolTipController); } }
        public string ToolTip { get { return Core.ToolTip; } set { Core.ToolTip = value; Core.SetTips(Core.ToolTipController); } }
        public bool IsModified { get; set; }
        public string EditorTypeName { get { return "PictureEdit"; } }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        public new Image Image
        {
            get { return base.Image; }
            set { SetImage(value); }
        }

        private void SetImage(Image img)
        {
            if (ReferenceEquals(img, base.Image)) return;
            var ce = new ChangingEventArgs(EditValue, img);
            EditValueChanging?.Invoke(this, ce);
            if (!ce.Cancel) _properties.RaiseEditValueChanging(this, ce);
            if (ce.Cancel) return;
            base.Image = img;
            IsModified = true;
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }

        [Bindable(true)]
        public object EditValue
        {
            get
            {
                if (base.Image == null) return null;
                if (_properties.PictureStoreMode != PictureStoreMode.ByteArray) return base.Image;
                using (var ms = new MemoryStream()) { base.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png); return ms.ToArray(); }
            }
            set
            {
                var bytes = value as byte[];
                if (bytes != null) { using (var ms = new MemoryStream(bytes)) SetImage(new Bitmap(Image.FromStream(ms))); return; }
                SetImage(value as Image);
            }
        }

        /// <summary>Asks for a picture file and shows it.</summary>
        public void LoadImage()
        {
            using (var d = new OpenFileDialog { Filter = "Images|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.tif;*.tiff|All files|*.*" })
            {
                if (d.ShowDialog(FindForm()) != DialogResult.OK) return;
                using (var fs = File.OpenRead(d.FileName)) SetImage(Image.FromStream(new MemoryStream(ReadAll(fs))));
            }
        }

        public void SaveImage()
        {
            if (base.Image == null) return;
            using (var d = new SaveFileDialog { Filter = "PNG|*.png|JPEG|*.jpg|Bitmap|*.bmp" })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) base.Image.Save(d.FileName);
        }

        private static byte[] ReadAll(Stream s) { using (var ms = new MemoryStream()) { s.CopyTo(ms); return ms.ToArray(); } }

        /// <summary>Animated images run as soon as they are shown; nothing else to start.</summary>
        public void StartAnimation() { if (base.Image != null && ImageAnimator.CanAnimate(base.Image)) ImageAnimator.Animate(base.Image, (s, e) => Invalidate()); }
        public void StopAnimation() { if (base.Image != null) ImageAnimator.StopAnimate(base.Image, (s, e) => { }); }

        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A picture editor (PictureBox) with its settings.</summary>
    public class ImageEdit : PictureBox, ISupportInitialize, BaseEdit
    {
        private RepositoryItemImageEdit _properties = new RepositoryItemImageEdit();
        internal void UseProperties(RepositoryItem item) { _properties = item as RepositoryItemImageEdit ?? _properties; _properties.OwnerEdit = this; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemImageEdit Properties { get { return _properties; } }
        public string EditorTypeName { get { return "ImageEdit"; } }
        public object StyleController { get; set; }
        public event EventHandler EditValueChanged;
        public object EditValue { get { return Image; } set { Image = value as Image; EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    // ---------------------------------------------------------------- Progress / track bars

    /// <summary>A progress bar; EditValue / Position is its value.</summary>
    public class ProgressBarControl : ProgressBar, ISupportInitialize, BaseEdit
    {
        private RepositoryItemProgressBar _properties;
        public ProgressBarControl() { UseProperties(new RepositoryItemProgressBar()); }
        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Changed;
            _properties = item as RepositoryItemProgressBar ?? new RepositoryItemProgressBar();
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Changed;
            Changed(null, null);
        }
        private void Changed(object s, EventArgs e) { Minimum = _properties.Minimum; Maximum = Math.Max(_properties.Minimum, _properties.Maximum); Step = _properties.Step; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemProgressBar Properties { get { return _properties; } }
        public string EditorTypeName { get { return "ProgressBarControl"; } }
        public object StyleController { get; set; }
        public event EventHandler EditValueChanged;
        public int Position { get { return Value; } set { Value = Math.Max(Minimum, Math.Min(Maximum, value)); EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        public object EditValue { get { return Value; } set { Position = value == null || value is DBNull ? Minimum : Convert.ToInt32(value); } }
        public new void PerformStep() { Position = Value + Step; }
        public new void Increment(int value) { Position = Value + value; }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A progress bar that runs continuously (marquee).</summary>
    public class MarqueeProgressBarControl : ProgressBar, ISupportInitialize, BaseEdit
    {
        private RepositoryItemMarqueeProgressBar _properties;
        public MarqueeProgressBarControl() { Style = ProgressBarStyle.Marquee; UseProperties(new RepositoryItemMarqueeProgressBar()); }
        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Changed;
            _properties = item as RepositoryItemMarqueeProgressBar ?? new RepositoryItemMarqueeProgressBar();
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Changed;
            Changed(null, null);
        }
        private void Changed(object s, EventArgs e) { MarqueeAnimationSpeed = Math.Max(1, _properties.MarqueeAnimationSpeed); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemMarqueeProgressBar Properties { get { return _properties; } }
        public object StyleController { get; set; }
        public event EventHandler EditValueChanged;
        private object _value;
        /// <summary>The caption (kept; the bar runs whatever it holds).</summary>
        public object EditValue { get { return _value; } set { _value = value; EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        public string EditorTypeName { get { return "MarqueeProgressBarControl"; } }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }

    /// <summary>A track bar; EditValue is its value.</summary>
    public class TrackBarControl : TrackBar, ISupportInitialize, BaseEdit
    {
        private RepositoryItemTrackBar _properties;
        private int _last;
        public TrackBarControl() { UseProperties(new RepositoryItemTrackBar()); }
        internal void UseProperties(RepositoryItem item)
        {
            if (_properties != null) _properties.PropertiesChanged -= Changed;
            _properties = item as RepositoryItemTrackBar ?? new RepositoryItemTrackBar();
            _properties.OwnerEdit = this;
            _properties.PropertiesChanged += Changed;
            Changed(null, null);
        }
        private void Changed(object s, EventArgs e) { Minimum = _properties.Minimum; Maximum = Math.Max(_properties.Minimum, _properties.Maximum); TickFrequency = Math.Max(1, _properties.TickFrequency); _last = Value; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemTrackBar Properties { get { return _properties; } }
        public string EditorTypeName { get { return "TrackBarControl"; } }
        public event EventHandler EditValueChanged;
        public object EditValue { get { return Value; } set { Value = Math.Max(Minimum, Math.Min(Maximum, Convert.ToInt32(value ?? 0))); } }
        protected override void OnValueChanged(EventArgs e)
        {
            var ce = new ChangingEventArgs(_last, Value);
            _properties.RaiseEditValueChanging(this, ce);
            if (ce.Cancel) { Value = _last; return; }
            _last = Value;
            base.OnValueChanged(e);
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            _properties.RaiseEditValueChanged(this);
        }
        public void BeginInit() { _properties.BeginInit(); }
        public void EndInit() { _properties.EndInit(); }
    }
}
