// Stand-in for DevExpress (not available here): DevExpress.XtraEditors.Repository items (editor settings that make their WinForms editor), mapped onto WinForms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Repository
{
    public enum ExportMode { Default = 0, Value = 1, DisplayText = 2 }

    /// <summary>Settings of an editor. Hosts (bars, grids, tree lists) call CreateEditor to get a working WinForms editor.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        private int _lock;
        private bool _pending;
        private bool _readOnly;
        private string _nullText = string.Empty;

        public RepositoryItem()
        {
            Appearance = new AppearanceObject();
            AppearanceReadOnly = new AppearanceObject();
            AppearanceFocused = new AppearanceObject();
            AppearanceDisabled = new AppearanceObject();
            LookAndFeel = new UserLookAndFeel(this);
            Appearance.Changed += (s, e) => OnPropertiesChanged();
            AutoHeight = true; AllowFocused = true;
        }

        public event EventHandler PropertiesChanged;
        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CancelEventHandler Validating;
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event KeyEventHandler KeyDown;

        protected void Set<T>(ref T field, T value) { if (EqualityComparer<T>.Default.Equals(field, value)) return; field = value; OnPropertiesChanged(); }
        protected internal void OnPropertiesChanged()
        {
            if (_lock > 0) { _pending = true; return; }
            PropertiesChanged?.Invoke(this, EventArgs.Empty);
        }

        public string Name { get; set; }
        public object Tag { get; set; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; private set; }
        public AppearanceObject AppearanceReadOnly { get; private set; }
        public AppearanceObject AppearanceFocused { get; private set; }
        public AppearanceObject AppearanceDisabled { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public bool ReadOnly { get { return _readOnly; } set { Set(ref _readOnly, value); } }
        public string NullText { get { return _nullText; } set { Set(ref _nullText, value); } }
        public bool AllowFocused { get; set; }
        public bool AutoHeight { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public bool UseParentBackground { get; set; }
        public ExportMode ExportMode { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();

        /// <summary>The editor these settings belong to (the one that created or owns them).</summary>
        public Control OwnerEdit { get; internal set; }
        public virtual string EditorTypeName { get { return "TextEdit"; } }

        /// <summary>A new WinForms editor using these settings.</summary>
        public virtual Control CreateEditor() { var e = new TextEdit(); e.UseProperties(this); return e; }

        public virtual string GetDisplayText(object editValue)
        {
            if (editValue == null || editValue is DBNull) return NullText ?? string.Empty;
            return DisplayFormat.GetDisplayText(editValue);
        }

        internal void RaiseEditValueChanged(object sender) { EditValueChanged?.Invoke(sender, EventArgs.Empty); }
        internal bool RaiseEditValueChanging(object sender, ChangingEventArgs e) { EditValueChanging?.Invoke(sender, e); return !e.Cancel; }
        internal void RaiseValidating(object sender, CancelEventArgs e) { Validating?.Invoke(sender, e); }
        internal void RaiseClick(object sender) { Click?.Invoke(sender, EventArgs.Empty); }
        internal void RaiseDoubleClick(object sender) { DoubleClick?.Invoke(sender, EventArgs.Empty); }
        internal void RaiseKeyDown(object sender, KeyEventArgs e) { KeyDown?.Invoke(sender, e); }

        public void BeginInit() { _lock++; }
        public void EndInit() { if (_lock > 0) _lock--; if (_lock == 0) { _pending = false; PropertiesChanged?.Invoke(this, EventArgs.Empty); } }
        public void BeginUpdate() { BeginInit(); }
        public void EndUpdate() { EndInit(); }
        public void LockEvents() { _lock++; }
        public void UnLockEvents() { if (_lock > 0) _lock--; if (_lock == 0 && _pending) { _pending = false; PropertiesChanged?.Invoke(this, EventArgs.Empty); } }

        public virtual void Assign(RepositoryItem item)
        {
            if (item == null) return;
            ReadOnly = item.ReadOnly; NullText = item.NullText; AllowFocused = item.AllowFocused; BorderStyle = item.BorderStyle;
            Appearance.Assign(item.Appearance);
        }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        private int _maxLength;
        private char _passwordChar;
        private CharacterCasing _casing;
        public RepositoryItemTextEdit() { Mask = new MaskProperties(); NullValuePrompt = string.Empty; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public MaskProperties Mask { get; private set; }
        public int MaxLength { get { return _maxLength; } set { Set(ref _maxLength, value); } }
        public char PasswordChar { get { return _passwordChar; } set { Set(ref _passwordChar, value); } }
        public bool UseSystemPasswordChar { get; set; }
        public CharacterCasing CharacterCasing { get { return _casing; } set { Set(ref _casing, value); } }
        public DefaultBoolean AllowNullInput { get; set; }
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public bool ValidateOnEnterKey { get; set; }
        public HorzAlignment HorizontalAlignment { get; set; }
        public override string EditorTypeName { get { return "TextEdit"; } }
        public override Control CreateEditor() { var e = new TextEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        private TextEditStyles _textEditStyle;
        public RepositoryItemButtonEdit()
        {
            Buttons = new EditorButtonCollection();
            Buttons.CollectionChanged += (s, e) => OnPropertiesChanged();
            CreateDefaultButton();
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public EditorButtonCollection Buttons { get; private set; }
        public BorderStyles ButtonsStyle { get; set; }
        public TextEditStyles TextEditStyle { get { return _textEditStyle; } set { Set(ref _textEditStyle, value); } }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) { ButtonPressed?.Invoke(sender, e); ButtonClick?.Invoke(sender, e); }
        public virtual void CreateDefaultButton() { Buttons.Add(new EditorButton(ButtonPredefines.Ellipsis)); }
        public override string EditorTypeName { get { return "ButtonEdit"; } }
        public override Control CreateEditor() { var e = new ButtonEdit(); e.UseProperties(this); return e; }
    }

    public abstract class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool PopupSizeable { get; set; }
        public bool ShowPopupCloseButton { get; set; }
        public KeyShortcut CloseUpKey { get; set; } = new KeyShortcut(Keys.None);
        public event ClosedEventHandler Closed;
        public event EventHandler Popup;
        public event CancelEventHandler QueryPopUp;
        internal void RaiseClosed(object sender, ClosedEventArgs e) { Closed?.Invoke(sender, e); }
        internal void RaisePopup(object sender) { Popup?.Invoke(sender, EventArgs.Empty); }
        internal bool RaiseQueryPopUp(object sender) { var e = new CancelEventArgs(); QueryPopUp?.Invoke(sender, e); return !e.Cancel; }
        public override void CreateDefaultButton() { Buttons.Add(new EditorButton(ButtonPredefines.Combo)); }
    }

    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public RepositoryItemComboBox()
        {
            Items = new ComboBoxItemCollection(this);
            Items.CollectionChanged += (s, e) => OnPropertiesChanged();
            DropDownRows = 7;
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ComboBoxItemCollection Items { get; private set; }
        public int DropDownRows { get; set; }
        public int DropDownItemHeight { get; set; }
        public HighlightStyle HighlightedItemStyle { get; set; }
        public bool Sorted { get; set; }
        public bool AutoComplete { get; set; } = true;
        public event EventHandler SelectedIndexChanged;
        internal void RaiseSelectedIndexChanged(object sender) { SelectedIndexChanged?.Invoke(sender, EventArgs.Empty); }
        public override string EditorTypeName { get { return "ComboBoxEdit"; } }
        public override Control CreateEditor() { var e = new ComboBoxEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public RepositoryItemImageComboBox()
        {
            Items = new ImageComboBoxItemCollection(this);
            Items.CollectionChanged += (s, e) => OnPropertiesChanged();
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public new ImageComboBoxItemCollection Items { get; private set; }
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public override string EditorTypeName { get { return "ImageComboBoxEdit"; } }
        public override Control CreateEditor() { var e = new ImageComboBoxEdit(); e.UseProperties(this); return e; }
        public override string GetDisplayText(object editValue)
        {
            var item = Items.GetItem(editValue);
            return item != null ? item.Description : base.GetDisplayText(editValue);
        }
    }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupBase
    {
        public RepositoryItemCheckedComboBoxEdit()
        {
            Items = new CheckedListBoxItemCollection();
            Items.CollectionChanged += (s, e) => OnPropertiesChanged();
            SeparatorChar = ',';
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public CheckedListBoxItemCollection Items { get; private set; }
        public bool SelectAllItemVisible { get; set; }
        public char SeparatorChar { get; set; }
        public override string EditorTypeName { get { return "CheckedComboBoxEdit"; } }
        public override Control CreateEditor() { var e = new CheckedComboBoxEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase
    {
        PopupContainerControl popupControl;
        /// <summary>The panel shown as the drop-down; it learns the properties that show it (its PopupContainerProperties).</summary>
        public PopupContainerControl PopupControl
        {
            get { return popupControl; }
            set { popupControl = value; if (value != null) value.ShownBy = this; }
        }
        public override string EditorTypeName { get { return "PopupContainerEdit"; } }
        public override Control CreateEditor() { var e = new PopupContainerEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemColorEdit : RepositoryItemPopupBase
    {
        public bool ShowSystemColors { get; set; } = true;
        public bool ShowWebColors { get; set; } = true;
        public override string EditorTypeName { get { return "ColorEdit"; } }
        public override Control CreateEditor() { var e = new ColorEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit() { VistaTimeProperties = new RepositoryItemButtonEdit(); }
        public RepositoryItemButtonEdit VistaTimeProperties { get; private set; }
        public override string EditorTypeName { get { return "DateEdit"; } }
        public override Control CreateEditor() { var e = new DateEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemFontEdit : RepositoryItemComboBox
    {
        public RepositoryItemFontEdit()
        {
            TextEditStyle = TextEditStyles.DisableTextEditor;
            foreach (var f in FontFamily.Families) Items.Add(f.Name);
        }
        public override string EditorTypeName { get { return "FontEdit"; } }
    }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        private decimal _min, _max, _increment = 1;
        private bool _isFloat = true;
        public decimal MinValue { get { return _min; } set { Set(ref _min, value); } }
        public decimal MaxValue { get { return _max; } set { Set(ref _max, value); } }
        public decimal Increment { get { return _increment; } set { Set(ref _increment, value); } }
        public bool IsFloatValue { get { return _isFloat; } set { Set(ref _isFloat, value); } }
        public SpinStyles SpinStyle { get; set; }
        public event SpinEventHandler Spin;
        internal void RaiseSpin(object sender, SpinEventArgs e) { Spin?.Invoke(sender, e); }
        public override void CreateDefaultButton() { Buttons.Add(new EditorButton(ButtonPredefines.SpinUp)); }
        public override string EditorTypeName { get { return "SpinEdit"; } }
        public override Control CreateEditor() { var e = new SpinEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        private ScrollBars _scrollBars = ScrollBars.Vertical;
        private bool _wordWrap = true;
        public ScrollBars ScrollBars { get { return _scrollBars; } set { Set(ref _scrollBars, value); } }
        public bool WordWrap { get { return _wordWrap; } set { Set(ref _wordWrap, value); } }
        public bool AcceptsReturn { get; set; } = true;
        public bool AcceptsTab { get; set; }
        public override string EditorTypeName { get { return "MemoEdit"; } }
        public override Control CreateEditor() { var e = new MemoEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemMemoExEdit : RepositoryItemPopupBase
    {
        public ScrollBars ScrollBars { get; set; } = ScrollBars.Vertical;
        public bool WordWrap { get; set; } = true;
        public override string EditorTypeName { get { return "MemoExEdit"; } }
        public override Control CreateEditor() { var e = new MemoEdit(); var p = new RepositoryItemMemoEdit(); p.Assign(this); e.UseProperties(p); return e; }
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        private string _caption = "Check";
        private bool _allowGrayed;
        private CheckStyles _checkStyle;
        public string Caption { get { return _caption; } set { Set(ref _caption, value); } }
        public bool AllowGrayed { get { return _allowGrayed; } set { Set(ref _allowGrayed, value); } }
        public CheckStyles CheckStyle { get { return _checkStyle; } set { Set(ref _checkStyle, value); } }
        public int RadioGroupIndex { get; set; } = -1;
        public StyleIndeterminate NullStyle { get; set; }
        public bool FullFocusRect { get; set; }
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
        public object ValueGrayed { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
        public override string EditorTypeName { get { return "CheckEdit"; } }
        public override Control CreateEditor() { var e = new CheckEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemRadioGroup : RepositoryItem
    {
        private int _columns;
        public RepositoryItemRadioGroup()
        {
            Items = new RadioGroupItemCollection();
            Items.CollectionChanged += (s, e) => OnPropertiesChanged();
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RadioGroupItemCollection Items { get; private set; }
        public int Columns { get { return _columns; } set { Set(ref _columns, value); } }
        public override string EditorTypeName { get { return "RadioGroup"; } }
        public override Control CreateEditor() { var e = new RadioGroup(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
        private PictureSizeMode _sizeMode;
        private ContentAlignment _alignment = ContentAlignment.MiddleCenter;
        public PictureSizeMode SizeMode { get { return _sizeMode; } set { Set(ref _sizeMode, value); } }
        public PictureStoreMode PictureStoreMode { get; set; }
        public bool ShowMenu { get { return _showMenu; } set { Set(ref _showMenu, value); } }
        private bool _showMenu = true;
        public double ZoomAccelerationFactor { get; set; }
        public Image ErrorImage { get; set; }
        public Image InitialImage { get; set; }
        public ContentAlignment PictureAlignment { get { return _alignment; } set { Set(ref _alignment, value); } }
        public override string EditorTypeName { get { return "PictureEdit"; } }
        public override Control CreateEditor() { var e = new PictureEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemImageEdit : RepositoryItemPopupBase
    {
        public PictureSizeMode SizeMode { get; set; }
        public PictureStoreMode PictureStoreMode { get; set; }
        public override string EditorTypeName { get { return "ImageEdit"; } }
        public override Control CreateEditor() { var e = new ImageEdit(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        private int _min, _max = 100, _step = 10;
        public int Minimum { get { return _min; } set { Set(ref _min, value); } }
        public int Maximum { get { return _max; } set { Set(ref _max, value); } }
        public int Step { get { return _step; } set { Set(ref _step, value); } }
        public bool ShowTitle { get; set; }
        public bool PercentView { get; set; } = true;
        public override string EditorTypeName { get { return "ProgressBarControl"; } }
        public override Control CreateEditor() { var e = new ProgressBarControl(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemMarqueeProgressBar : RepositoryItem
    {
        private int _speed = 100;
        public int MarqueeAnimationSpeed { get { return _speed; } set { Set(ref _speed, value); } }
        public bool ShowTitle { get; set; }
        public override string EditorTypeName { get { return "MarqueeProgressBarControl"; } }
        public override Control CreateEditor() { var e = new MarqueeProgressBarControl(); e.UseProperties(this); return e; }
    }

    public class RepositoryItemTrackBar : RepositoryItem
    {
        private int _min, _max = 10, _tick = 1;
        public int Minimum { get { return _min; } set { Set(ref _min, value); } }
        public int Maximum { get { return _max; } set { Set(ref _max, value); } }
        public int TickFrequency { get { return _tick; } set { Set(ref _tick, value); } }
        public bool ShowValueToolTip { get; set; }
        public override string EditorTypeName { get { return "TrackBarControl"; } }
        public override Control CreateEditor() { var e = new TrackBarControl(); e.UseProperties(this); return e; }
    }

    /// <summary>A list of repository items (PersistentRepository, a host's RepositoryItems).</summary>
    public class RepositoryItemCollection : CollectionBase
    {
        public RepositoryItem this[int index] { get { return (RepositoryItem)List[index]; } }
        public RepositoryItem this[string name] { get { foreach (RepositoryItem i in List) if (i.Name == name) return i; return null; } }
        public int Add(RepositoryItem item) { return List.Contains(item) ? List.IndexOf(item) : List.Add(item); }
        public RepositoryItem Add(string editorTypeName)
        {
            RepositoryItem item;
            switch (editorTypeName)
            {
                case "CheckEdit": item = new RepositoryItemCheckEdit(); break;
                case "ComboBoxEdit": item = new RepositoryItemComboBox(); break;
                case "SpinEdit": item = new RepositoryItemSpinEdit(); break;
                case "ButtonEdit": item = new RepositoryItemButtonEdit(); break;
                case "MemoEdit": item = new RepositoryItemMemoEdit(); break;
                case "PictureEdit": item = new RepositoryItemPictureEdit(); break;
                default: item = new RepositoryItemTextEdit(); break;
            }
            Add(item);
            return item;
        }
        public void AddRange(RepositoryItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(RepositoryItem item) { List.Remove(item); }
        public bool Contains(RepositoryItem item) { return List.Contains(item); }
        public int IndexOf(RepositoryItem item) { return List.IndexOf(item); }
    }

    /// <summary>A component holding repository items shared by several hosts.</summary>
    public class PersistentRepository : Component
    {
        public PersistentRepository() { Items = new RepositoryItemCollection(); }
        public PersistentRepository(IContainer container) : this() { container?.Add(this); }
        public RepositoryItemCollection Items { get; private set; }
    }
}

namespace DevExpress.Utils
{
    /// <summary>How a value is turned into display text.</summary>
    public class FormatInfo
    {
        public FormatInfo() { FormatString = string.Empty; }
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; }
        public IFormatProvider Format { get; set; }
        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return string.Empty;
            if (FormatType != FormatType.None && !string.IsNullOrEmpty(FormatString))
            {
                try
                {
                    var f = value as IFormattable;
                    if (f != null && FormatString.IndexOf('{') < 0) return f.ToString(FormatString, Format);
                    return string.Format(Format, FormatString, value);
                }
                catch (FormatException) { }
            }
            return Convert.ToString(value);
        }
    }
}
