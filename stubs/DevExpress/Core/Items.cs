// Stand-in for DevExpress (not available here): DevExpress.XtraEditors.Controls item collections (combo, image combo, checked list, radio group, image list box), mapped onto WinForms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>A list that tells its editor when it changes.</summary>
    public class NotifyingItemCollection : CollectionBase
    {
        private int _update;
        public event EventHandler CollectionChanged;
        protected void Changed() { if (_update == 0) CollectionChanged?.Invoke(this, EventArgs.Empty); }
        public void BeginUpdate() { _update++; }
        public void EndUpdate() { if (_update > 0) _update--; Changed(); }
        protected override void OnInsertComplete(int index, object value) { Changed(); }
        protected override void OnRemoveComplete(int index, object value) { Changed(); }
        protected override void OnSetComplete(int index, object oldValue, object newValue) { Changed(); }
        protected override void OnClearComplete() { Changed(); }
        internal void NotifyItemChanged() { Changed(); }
        public object[] ToArray() { var a = new object[Count]; InnerList.CopyTo(a); return a; }
    }

    public class ComboBoxItem
    {
        public ComboBoxItem(object value) { Value = value; }
        public object Value { get; set; }
        public override string ToString() { return Convert.ToString(Value); }
    }

    /// <summary>The items of a combo box (any objects).</summary>
    public class ComboBoxItemCollection : NotifyingItemCollection
    {
        public ComboBoxItemCollection(DevExpress.XtraEditors.Repository.RepositoryItemComboBox properties) { Properties = properties; }
        public DevExpress.XtraEditors.Repository.RepositoryItemComboBox Properties { get; private set; }
        public object this[int index] { get { return List[index]; } set { List[index] = value; } }
        public int Add(object item) { return List.Add(item); }
        public void AddRange(object[] items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void AddRange(ICollection items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void Insert(int index, object item) { List.Insert(index, item); }
        public void Remove(object item) { List.Remove(item); }
        public bool Contains(object item) { return List.Contains(item); }
        public int IndexOf(object item) { return List.IndexOf(item); }
    }

    public class ImageComboBoxItem
    {
        public ImageComboBoxItem() { ImageIndex = -1; Description = string.Empty; }
        public ImageComboBoxItem(object value) : this() { Value = value; if (value is int) ImageIndex = (int)value; }
        public ImageComboBoxItem(string description, object value) : this() { Description = description; Value = value; }
        public ImageComboBoxItem(string description, object value, int imageIndex) : this(description, value) { ImageIndex = imageIndex; }
        public ImageComboBoxItem(string description, int imageIndex) : this(description, (object)description, imageIndex) { }
        public string Description { get; set; }
        public object Value { get; set; }
        public int ImageIndex { get; set; }
        public override string ToString() { return string.IsNullOrEmpty(Description) ? Convert.ToString(Value) : Description; }
    }

    public class ImageComboBoxItemCollection : ComboBoxItemCollection
    {
        public ImageComboBoxItemCollection(DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox properties) : base(properties) { }
        public new ImageComboBoxItem this[int index] { get { return (ImageComboBoxItem)List[index]; } set { List[index] = value; } }
        public int Add(ImageComboBoxItem item) { return List.Add(item); }
        public void AddRange(ImageComboBoxItem[] items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public ImageComboBoxItem GetItem(object value)
        {
            foreach (ImageComboBoxItem i in List) if (Equals(i.Value, value) || (i.Value != null && value != null && i.Value.ToString() == value.ToString() && i.Value.GetType() == value.GetType())) return i;
            return null;
        }
        public int IndexOf(ImageComboBoxItem item) { return List.IndexOf(item); }
        public int GetItemIndex(object value) { var i = GetItem(value); return i == null ? -1 : List.IndexOf(i); }
        protected override void OnValidate(object value)
        {
            base.OnValidate(value);
            if (!(value is ImageComboBoxItem)) throw new ArgumentException("ImageComboBoxItem expected");
        }
    }

    /// <summary>An item of a checked list with its value, text and check state.</summary>
    public class CheckedListBoxItem
    {
        private CheckState _state;
        private bool _enabled = true;
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value) { Value = value; }
        public CheckedListBoxItem(object value, bool isChecked) : this(value) { _state = isChecked ? CheckState.Checked : CheckState.Unchecked; }
        public CheckedListBoxItem(object value, CheckState state) : this(value) { _state = state; }
        public CheckedListBoxItem(object value, string description) : this(value) { Description = description; }
        public CheckedListBoxItem(object value, string description, CheckState state) : this(value, description) { _state = state; }
        public CheckedListBoxItem(object value, string description, CheckState state, bool enabled) : this(value, description, state) { _enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public object Tag { get; set; }
        internal CheckedListBoxItemCollection Owner { get; set; }
        public CheckState CheckState { get { return _state; } set { if (_state != value) { _state = value; Owner?.NotifyItemChanged(); } } }
        public bool Enabled { get { return _enabled; } set { _enabled = value; Owner?.NotifyItemChanged(); } }
        internal void SetStateSilently(CheckState s) { _state = s; }
        public override string ToString() { return string.IsNullOrEmpty(Description) ? Convert.ToString(Value) : Description; }
    }

    public class CheckedListBoxItemCollection : NotifyingItemCollection
    {
        public CheckedListBoxItem this[int index] { get { return (CheckedListBoxItem)List[index]; } }
        public int Add(CheckedListBoxItem item) { return List.Add(item); }
        public int Add(object value) { return List.Add(value as CheckedListBoxItem ?? new CheckedListBoxItem(value)); }
        public int Add(object value, bool isChecked) { return List.Add(new CheckedListBoxItem(value, isChecked)); }
        public int Add(object value, CheckState state, bool enabled) { return List.Add(new CheckedListBoxItem(value, null, state, enabled)); }
        public int Add(object value, string description) { return List.Add(new CheckedListBoxItem(value, description)); }
        public int Add(object value, string description, CheckState state, bool enabled) { return List.Add(new CheckedListBoxItem(value, description, state, enabled)); }
        public void AddRange(CheckedListBoxItem[] items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void Insert(int index, CheckedListBoxItem item) { List.Insert(index, item); }
        public void Remove(CheckedListBoxItem item) { List.Remove(item); }
        public int IndexOf(CheckedListBoxItem item) { return List.IndexOf(item); }
        public CheckedListBoxItem GetItemByValue(object value) { foreach (CheckedListBoxItem i in List) if (Equals(i.Value, value)) return i; return null; }
        public List<object> GetCheckedValues() { var r = new List<object>(); foreach (CheckedListBoxItem i in List) if (i.CheckState == CheckState.Checked) r.Add(i.Value); return r; }
        protected override void OnInsertComplete(int index, object value) { ((CheckedListBoxItem)value).Owner = this; base.OnInsertComplete(index, value); }
        protected override void OnValidate(object value) { base.OnValidate(value); if (!(value is CheckedListBoxItem)) throw new ArgumentException("CheckedListBoxItem expected"); }
    }

    /// <summary>One choice of a radio group: its value and caption.</summary>
    public class RadioGroupItem
    {
        public RadioGroupItem() { Enabled = true; }
        public RadioGroupItem(object value, string description) : this() { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled) : this(value, description) { Enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public bool Enabled { get; set; }
        public object Tag { get; set; }
        public override string ToString() { return Description ?? Convert.ToString(Value); }
    }

    public class RadioGroupItemCollection : NotifyingItemCollection
    {
        public RadioGroupItem this[int index] { get { return (RadioGroupItem)List[index]; } }
        public int Add(RadioGroupItem item) { return List.Add(item); }
        public void AddRange(RadioGroupItem[] items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void Insert(int index, RadioGroupItem item) { List.Insert(index, item); }
        public void Remove(RadioGroupItem item) { List.Remove(item); }
        public int IndexOf(RadioGroupItem item) { return List.IndexOf(item); }
        public int GetItemIndexByValue(object value) { for (int i = 0; i < List.Count; i++) if (Equals(((RadioGroupItem)List[i]).Value, value) || (value != null && ((RadioGroupItem)List[i]).Value != null && Convert.ToString(((RadioGroupItem)List[i]).Value) == Convert.ToString(value))) return i; return -1; }
    }

    public class ImageListBoxItem
    {
        public ImageListBoxItem() { ImageIndex = -1; }
        public ImageListBoxItem(object value) : this() { Value = value; }
        public ImageListBoxItem(object value, int imageIndex) { Value = value; ImageIndex = imageIndex; }
        public ImageListBoxItem(object value, string description, int imageIndex) : this(value, imageIndex) { Description = description; }
        public object Value { get; set; }
        public string Description { get; set; }
        public int ImageIndex { get; set; }
        public override string ToString() { return string.IsNullOrEmpty(Description) ? Convert.ToString(Value) : Description; }
    }
}
