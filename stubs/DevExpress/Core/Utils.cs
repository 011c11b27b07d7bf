// Stand-in for DevExpress (not available here): DevExpress.Utils enums, appearance objects and helpers, mapped onto WinForms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False = 1, Default = 2 }
    public enum HorzAlignment { Default = 0, Near = 1, Center = 2, Far = 3 }
    public enum VertAlignment { Default = 0, Top = 1, Center = 2, Bottom = 3 }
    public enum WordWrap { Default = 0, Wrap = 1, NoWrap = 2 }
    public enum Trimming { Default = 0, None = 1, Character = 2, Word = 3, EllipsisCharacter = 4, EllipsisWord = 5, EllipsisPath = 6 }
    public enum Locations { Default = 0, Left = 1, Top = 2, Right = 3, Bottom = 4 }
    public enum EditorShowMode { Default = 0, MouseDown = 1, MouseUp = 2, Click = 3, MouseDownFocused = 4 }
    public enum FormatType { None = 0, Numeric = 1, DateTime = 2, Custom = 3 }
    public enum GroupElementLocation { Default = 0, BeforeText = 1, AfterText = 2 }

    internal static class DefaultBooleanExt
    {
        public static bool ToBool(this DefaultBoolean v, bool def) { return v == DefaultBoolean.Default ? def : v == DefaultBoolean.True; }
    }

    /// <summary>Which appearance settings are in force.</summary>
    public class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseImage { get; set; }
        public bool UseTextOptions { get; set; }
    }

    /// <summary>Text layout settings of an appearance.</summary>
    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }

        public StringFormat GetStringFormat()
        {
            var sf = new StringFormat();
            sf.Alignment = HAlignment == HorzAlignment.Center ? StringAlignment.Center : HAlignment == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            sf.LineAlignment = VAlignment == VertAlignment.Center ? StringAlignment.Center : VAlignment == VertAlignment.Bottom ? StringAlignment.Far : StringAlignment.Near;
            if (WordWrap == WordWrap.NoWrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
            switch (Trimming)
            {
                case Trimming.None: sf.Trimming = StringTrimming.None; break;
                case Trimming.Character: sf.Trimming = StringTrimming.Character; break;
                case Trimming.Word: sf.Trimming = StringTrimming.Word; break;
                case Trimming.EllipsisCharacter: sf.Trimming = StringTrimming.EllipsisCharacter; break;
                case Trimming.EllipsisWord: sf.Trimming = StringTrimming.EllipsisWord; break;
                case Trimming.EllipsisPath: sf.Trimming = StringTrimming.EllipsisPath; break;
            }
            return sf;
        }

        public ContentAlignment ToContentAlignment(ContentAlignment def)
        {
            if (HAlignment == HorzAlignment.Default && VAlignment == VertAlignment.Default) return def;
            int col = HAlignment == HorzAlignment.Center ? 1 : HAlignment == HorzAlignment.Far ? 2 : 0;
            int row = VAlignment == VertAlignment.Center || VAlignment == VertAlignment.Default ? 1 : VAlignment == VertAlignment.Bottom ? 2 : 0;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
    }

    /// <summary>Colours, font and text layout of a control or element. Setting a value raises Changed so the owner can show it.</summary>
    public class AppearanceObject : IDisposable
    {
        private Color _backColor = Color.Empty, _backColor2 = Color.Empty, _borderColor = Color.Empty, _foreColor = Color.Empty;
        private Font _font;
        private Image _image;

        public AppearanceObject()
        {
            Options = new AppearanceOptions();
            TextOptions = new TextOptions();
        }

        public event EventHandler Changed;
        protected void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }

        public AppearanceOptions Options { get; private set; }
        public TextOptions TextOptions { get; private set; }
        public Color BackColor { get { return _backColor; } set { _backColor = value; Options.UseBackColor = !value.IsEmpty; OnChanged(); } }
        public Color BackColor2 { get { return _backColor2; } set { _backColor2 = value; OnChanged(); } }
        public Color BorderColor { get { return _borderColor; } set { _borderColor = value; OnChanged(); } }
        public Color ForeColor { get { return _foreColor; } set { _foreColor = value; Options.UseForeColor = !value.IsEmpty; OnChanged(); } }
        public Font Font { get { return _font ?? Control.DefaultFont; } set { _font = value; Options.UseFont = value != null; OnChanged(); } }
        public bool IsFontSet { get { return _font != null; } }
        public Image Image { get { return _image; } set { _image = value; OnChanged(); } }
        public LinearGradientMode GradientMode { get; set; }

        public StringFormat GetStringFormat() { return TextOptions.GetStringFormat(); }

        public void DrawString(DevExpress.Utils.Drawing.GraphicsCache cache, string text, Rectangle bounds, Font font, StringFormat format)
        {
            Color fore = _foreColor.IsEmpty ? SystemColors.ControlText : _foreColor;
            using (var b = new SolidBrush(fore))
                cache.Graphics.DrawString(text, font ?? Font, b, bounds, format);
        }

        public void DrawString(DevExpress.Utils.Drawing.GraphicsCache cache, string text, Rectangle bounds)
        {
            DrawString(cache, text, bounds, Font, GetStringFormat());
        }

        /// <summary>Shows the appearance's colours and font on a WinForms control.</summary>
        public void ApplyTo(Control c)
        {
            if (c == null) return;
            if (!_backColor.IsEmpty) { try { c.BackColor = _backColor; } catch (ArgumentException) { } }
            if (!_foreColor.IsEmpty) c.ForeColor = _foreColor;
            if (_font != null) c.Font = _font;
        }

        public virtual void Assign(AppearanceObject source)
        {
            if (source == null) return;
            _backColor = source._backColor; _backColor2 = source._backColor2; _borderColor = source._borderColor;
            _foreColor = source._foreColor; _font = source._font; _image = source._image; GradientMode = source.GradientMode;
            OnChanged();
        }

        public void Reset() { _backColor = _backColor2 = _borderColor = _foreColor = Color.Empty; _font = null; _image = null; OnChanged(); }

        public void Dispose() { }
    }

    public class AppearanceObjectEx : AppearanceObject { }

    [Serializable]
    public class SerializableAppearanceObject : AppearanceObject { }

    /// <summary>A key combination shown beside a command.</summary>
    public class KeyShortcut
    {
        public static readonly KeyShortcut Empty = new KeyShortcut(Keys.None);
        public KeyShortcut(Keys key) { Key = key; }
        public KeyShortcut() : this(Keys.None) { }
        public Keys Key { get; set; }
        public bool IsExist { get { return Key != Keys.None; } }
        public override string ToString() { return IsExist ? new KeysConverter().ConvertToString(Key) : string.Empty; }
    }

    /// <summary>Mouse event arguments with a Handled flag.</summary>
    public class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons buttons, int clicks, int x, int y, int delta) : base(buttons, clicks, x, y, delta) { }
        public bool Handled { get; set; }
        public static DXMouseEventArgs GetMouseArgs(MouseEventArgs e)
        {
            return e as DXMouseEventArgs ?? new DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);
        }
    }
}

namespace DevExpress.Utils.Drawing
{
    public enum ObjectState { Normal = 0, Hot = 1, Pressed = 2, Disabled = 4, Selected = 8 }

    /// <summary>Holds the Graphics that custom-draw handlers paint on.</summary>
    public class GraphicsCache : IDisposable
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public GraphicsCache(PaintEventArgs e) : this(e.Graphics) { }
        public Graphics Graphics { get; private set; }
        public void Dispose() { }
    }
}

namespace DevExpress.Utils.VisualEffects
{
    /// <summary>Keeps the owner control; adorners are not drawn.</summary>
    public class AdornerUIManager : Component, ISupportInitialize
    {
        public AdornerUIManager() { }
        public void BeginInit() { }
        public void EndInit() { }
        public AdornerUIManager(IContainer container) { container?.Add(this); }
        public Control Owner { get; set; }
    }
}
