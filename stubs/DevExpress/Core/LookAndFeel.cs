// Stand-in for DevExpress (not available here): DevExpress.LookAndFeel / Skins / UserSkins, mapped onto WinForms as plain settings that keep the skin name.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat = 0, UltraFlat = 1, Style3D = 2, Office2003 = 3, Skin = 4 }

    /// <summary>Skin and style of a control, or the application default (Default).</summary>
    public class UserLookAndFeel : IDisposable
    {
        private static UserLookAndFeel _default;
        private string _skinName = "DevExpress Style";
        private LookAndFeelStyle _style = LookAndFeelStyle.Skin;
        private bool _useDefault = true;

        public UserLookAndFeel(object owner) { Owner = owner; }

        public static UserLookAndFeel Default
        {
            get { if (_default == null) _default = new UserLookAndFeel(null) { _useDefault = false }; return _default; }
        }

        public object Owner { get; private set; }
        public bool IsDefault { get { return ReferenceEquals(this, _default); } }

        private EventHandler _styleChanged;
        /// <summary>Raised when this look-and-feel's skin or style changes (also when the default changes and this one follows it).</summary>
        public event EventHandler StyleChanged
        {
            add { _styleChanged += value; if (!IsDefault) Default._followers += OnDefaultChanged; }
            remove { _styleChanged -= value; if (!IsDefault && _styleChanged == null) Default._followers -= OnDefaultChanged; }
        }
        private EventHandler _followers;
        private void OnDefaultChanged(object sender, EventArgs e) { if (UseDefaultLookAndFeel) _styleChanged?.Invoke(this, e); }
        protected void RaiseStyleChanged()
        {
            _styleChanged?.Invoke(this, EventArgs.Empty);
            _followers?.Invoke(this, EventArgs.Empty);
        }

        public string SkinName
        {
            get { return _skinName; }
            set { if (_skinName != value) { _skinName = value; RaiseStyleChanged(); } }
        }
        public LookAndFeelStyle Style
        {
            get { return _style; }
            set { if (_style != value) { _style = value; RaiseStyleChanged(); } }
        }
        public bool UseDefaultLookAndFeel
        {
            get { return !IsDefault && _useDefault; }
            set { if (_useDefault != value) { _useDefault = value; RaiseStyleChanged(); } }
        }
        public bool UseWindowsXPTheme { get; set; }

        public UserLookAndFeel ActiveLookAndFeel { get { return UseDefaultLookAndFeel ? Default : this; } }
        public string ActiveSkinName { get { return ActiveLookAndFeel._skinName; } }
        public LookAndFeelStyle ActiveStyle { get { return ActiveLookAndFeel._style; } }

        public void SetSkinStyle(string skinName)
        {
            _style = LookAndFeelStyle.Skin;
            _useDefault = false;
            SkinName = skinName;
        }
        public void SetStyle(LookAndFeelStyle style, bool useWindowsXPTheme, bool useDefaultLookAndFeel)
        {
            _style = style; UseWindowsXPTheme = useWindowsXPTheme; _useDefault = useDefaultLookAndFeel; RaiseStyleChanged();
        }
        public void SetDefaultStyle() { UseDefaultLookAndFeel = true; }
        public void Reset() { _useDefault = true; RaiseStyleChanged(); }
        public void Assign(UserLookAndFeel source)
        {
            if (source == null) return;
            _skinName = source._skinName; _style = source._style; _useDefault = source._useDefault; RaiseStyleChanged();
        }
        public void Dispose() { if (!IsDefault) Default._followers -= OnDefaultChanged; }
    }

    /// <summary>The form's component that holds the application default look-and-feel.</summary>
    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel { get { return UserLookAndFeel.Default; } }
    }
}

namespace DevExpress.Skins
{
    using DevExpress.LookAndFeel;

    /// <summary>A registered skin, by name.</summary>
    public class SkinContainer
    {
        public SkinContainer(string skinName) { SkinName = skinName; }
        public string SkinName { get; private set; }
        public override string ToString() { return SkinName; }
    }

    public class SkinContainerCollection : IEnumerable
    {
        private readonly List<SkinContainer> _list = new List<SkinContainer>();
        public int Count { get { return _list.Count; } }
        public SkinContainer this[int index] { get { return _list[index]; } }
        public SkinContainer this[string name] { get { return _list.Find(s => string.Equals(s.SkinName, name, StringComparison.OrdinalIgnoreCase)); } }
        internal void Add(string name) { if (this[name] == null) _list.Add(new SkinContainer(name)); }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }

    /// <summary>The list of known skins. Skin assemblies are found by their skin classes (SkinInfo1: name, prefix).</summary>
    public class SkinManager
    {
        private static SkinManager _default;
        private readonly SkinContainerCollection _skins = new SkinContainerCollection();

        public SkinManager()
        {
            foreach (var s in new[] { "DevExpress Style", "DevExpress Dark Style", "Office 2013", "Office 2016 Colorful", "Black", "Blue", "Seven Classic", "VS2010" }) _skins.Add(s);
        }

        public static SkinManager Default { get { if (_default == null) _default = new SkinManager(); return _default; } }
        public SkinContainerCollection Skins { get { return _skins; } }
        public static bool AllowFormSkins { get; private set; }
        public static void EnableFormSkins() { AllowFormSkins = true; }
        public static void DisableFormSkins() { AllowFormSkins = false; }

        public void RegisterSkin(string name) { _skins.Add(name); }

        public void RegisterAssembly(Assembly assembly)
        {
            if (assembly == null) return;
            Type[] types;
            try { types = assembly.GetExportedTypes(); } catch (Exception) { return; }
            foreach (var t in types)
            {
                var p = t.GetProperty("SkinInfo1", BindingFlags.Public | BindingFlags.Instance);
                if (p == null || p.PropertyType != typeof(string[]) || t.GetConstructor(Type.EmptyTypes) == null) continue;
                var info = (string[])p.GetValue(Activator.CreateInstance(t), null);
                if (info != null && info.Length > 0 && !string.IsNullOrEmpty(info[0])) _skins.Add(info[0]);
            }
        }
    }

    public class SkinColor
    {
        public SkinColor(Color back, Color fore) { BackColor = back; ForeColor = fore; }
        public Color BackColor { get; private set; }
        public Color ForeColor { get; private set; }
    }

    public class SkinElement
    {
        public SkinElement(string name, SkinColor color) { ElementName = name; Color = color; }
        public string ElementName { get; private set; }
        public SkinColor Color { get; private set; }
    }

    /// <summary>A skin's elements; only their colours are kept.</summary>
    public class Skin
    {
        private readonly bool _dark;
        public Skin(string name) { Name = name; _dark = name != null && (name.IndexOf("Dark", StringComparison.OrdinalIgnoreCase) >= 0 || name == "DrabeVia" || name == "Black"); }
        public string Name { get; private set; }
        public SkinElement this[string elementName]
        {
            get
            {
                return _dark ? new SkinElement(elementName, new SkinColor(System.Drawing.Color.FromArgb(45, 45, 48), System.Drawing.Color.Gainsboro))
                             : new SkinElement(elementName, new SkinColor(SystemColors.Control, SystemColors.ControlText));
            }
        }
    }

    public static class CommonSkins
    {
        public const string SkinForm = "Form";
        public const string SkinGroupPanel = "GroupPanel";
        public const string SkinButton = "Button";
        public static Skin GetSkin(UserLookAndFeel lookAndFeel) { return new Skin(lookAndFeel == null ? UserLookAndFeel.Default.ActiveSkinName : lookAndFeel.ActiveSkinName); }
    }
}

namespace DevExpress.UserSkins
{
    /// <summary>Registers the bonus skin names.</summary>
    public static class BonusSkins
    {
        public static void Register()
        {
            foreach (var s in new[] { "Coffee", "Liquid Sky", "London Liquid Sky", "Glass Oceans", "Stardust", "Xmas 2008 Blue", "Valentine", "McSkin", "Summer 2008", "Pumpkin", "Dark Side", "Springtime", "Darkroom", "Foggy", "High Contrast", "Seven", "Sharp", "Sharp Plus", "The Asphalt World", "Blueprint", "Whiteprint", "Caramel", "Money Twins", "Lilian", "iMaginary" })
                DevExpress.Skins.SkinManager.Default.RegisterSkin(s);
        }
    }
}
