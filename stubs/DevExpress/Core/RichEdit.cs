// Stand-in for DevExpress (not available here): DevExpress.XtraRichEdit (RichEditControl and its options, rich-edit bar editors), mapped onto WinForms' RichTextBox.
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraRichEdit
{
    public enum DocumentCapability { Default = 0, Disabled = 1, Enabled = 2, Hidden = 3 }
    public enum RichEditRulerVisibility { Auto = 0, Visible = 1, Hidden = 2 }
    public enum RichEditViewType { PrintLayout = 0, Draft = 1, Simple = 2 }

    public class RichEditBehaviorOptions { public DocumentCapability ShowPopupMenu { get; set; } }
    public class RichEditDocumentCapabilitiesOptions { public DocumentCapability Hyperlinks { get; set; } }
    public class RichEditRulerOptions { public RichEditRulerVisibility Visibility { get; set; } }
    public class RichEditHyperlinkOptions
    {
        public Keys ModifierKeys { get; set; } = Keys.Control;
        public bool ShowToolTip { get; set; } = true;
    }

    public class RichEditControlOptions
    {
        public RichEditBehaviorOptions Behavior { get; } = new RichEditBehaviorOptions();
        public RichEditDocumentCapabilitiesOptions DocumentCapabilities { get; } = new RichEditDocumentCapabilitiesOptions();
        public RichEditRulerOptions HorizontalRuler { get; } = new RichEditRulerOptions();
        public RichEditRulerOptions VerticalRuler { get; } = new RichEditRulerOptions();
        public RichEditHyperlinkOptions Hyperlinks { get; } = new RichEditHyperlinkOptions();
    }

    public class SimpleView { public Padding Padding { get; set; } }
    public class RichEditViewRepository { public SimpleView SimpleView { get; } = new SimpleView(); }

    /// <summary>A hyperlink of the document: its target and the text it shows.</summary>
    public class Hyperlink
    {
        public Hyperlink(string navigateUri, string text) { NavigateUri = navigateUri; Text = text; }
        public string NavigateUri { get; private set; }
        public string Text { get; private set; }
        public string Anchor { get { return string.Empty; } }
    }

    public class HyperlinkClickEventArgs : EventArgs
    {
        public HyperlinkClickEventArgs(Hyperlink hyperlink, Keys modifierKeys) { Hyperlink = hyperlink; ModifierKeys = modifierKeys; }
        public Hyperlink Hyperlink { get; private set; }
        public Keys ModifierKeys { get; private set; }
        public bool Handled { get; set; }
    }
    public delegate void HyperlinkClickEventHandler(object sender, HyperlinkClickEventArgs e);

    /// <summary>A rich text box. RtfText loads RTF; a click on a HYPERLINK field raises HyperlinkClick with its target.</summary>
    public class RichEditControl : RichTextBox
    {
        private readonly List<Hyperlink> _links = new List<Hyperlink>();
        private static readonly Regex FieldLink = new Regex("HYPERLINK\\s+\"(?<uri>[^\"]*)\".*?\\\\fldrslt\\s*(?<text>(\\{[^{}]*\\}|[^{}])*)", RegexOptions.Singleline);
        // A whole HYPERLINK field, replaced by its result group: WinForms' RichTextBox under Mono drops a field's text.
        private static readonly Regex Field = new Regex("\\{\\\\field\\s*\\{\\\\\\*\\\\fldinst\\s+HYPERLINK[^{}]*\\}\\s*\\{\\\\fldrslt\\s*(?<text>(\\{[^{}]*\\}|[^{}])*)\\}\\s*\\}");
        // RTF given before the window exists waits for it, as in .NET: Mono's text box gives all its text the control's font
        // and colour when the window is made, which drops the RTF's and leaves lines that its layout stops on.
        private string _rtfToLoad;

        public RichEditControl() { DetectUrls = false; }

        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        public RichEditViewRepository Views { get; } = new RichEditViewRepository();
        public RichEditViewType ActiveViewType { get; set; }
        public object MenuManager { get; set; }
        public event HyperlinkClickEventHandler HyperlinkClick;

        public string RtfText
        {
            get { return _rtfToLoad ?? Rtf; }
            set
            {
                if (!IsHandleCreated) { _rtfToLoad = value ?? string.Empty; return; }
                _links.Clear();
                string rtf = value ?? string.Empty;
                foreach (Match m in FieldLink.Matches(rtf))
                {
                    string text = Regex.Replace(m.Groups["text"].Value, "\\\\[a-z]+-?\\d* ?|[{}]", "").Trim();
                    _links.Add(new Hyperlink(m.Groups["uri"].Value, text));
                }
                if (rtf.StartsWith("{\\rtf", StringComparison.Ordinal)) Rtf = Field.Replace(rtf, "{${text}}"); else Text = rtf;
            }
        }

        public IList<Hyperlink> Hyperlinks { get { return _links; } }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            string rtf = _rtfToLoad;
            _rtfToLoad = null;
            if (rtf != null) RtfText = rtf;
        }

        private Hyperlink LinkAt(int charIndex)
        {
            string all = Text;
            int from = 0;
            foreach (var l in _links)
            {
                if (string.IsNullOrEmpty(l.Text)) continue;
                int i = all.IndexOf(l.Text, from, StringComparison.Ordinal);
                if (i < 0) i = all.IndexOf(l.Text, StringComparison.Ordinal);
                if (i < 0) continue;
                if (charIndex >= i && charIndex < i + l.Text.Length) return l;
                from = i + l.Text.Length;
            }
            return null;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left || Options.DocumentCapabilities.Hyperlinks == DocumentCapability.Disabled) return;
            var mods = Control.ModifierKeys;
            if (Options.Hyperlinks.ModifierKeys != Keys.None && (mods & Options.Hyperlinks.ModifierKeys) != Options.Hyperlinks.ModifierKeys) return;
            var link = LinkAt(GetCharIndexFromPosition(e.Location));
            if (link != null) RaiseHyperlinkClick(link, mods);
        }

        protected override void OnLinkClicked(LinkClickedEventArgs e)
        {
            base.OnLinkClicked(e);
            string t = e.LinkText ?? string.Empty;
            Hyperlink link = _links.Find(l => l.NavigateUri == t || l.Text == t);
            if (link == null && t.IndexOf('#') >= 0) { string u = t.Substring(t.IndexOf('#') + 1); link = _links.Find(l => l.NavigateUri == u) ?? new Hyperlink(u, t); }
            RaiseHyperlinkClick(link ?? new Hyperlink(t, t), Control.ModifierKeys);
        }

        public bool RaiseHyperlinkClick(Hyperlink link, Keys mods)
        {
            var e = new HyperlinkClickEventArgs(link, mods);
            HyperlinkClick?.Invoke(this, e);
            return e.Handled;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right && Options.Behavior.ShowPopupMenu == DocumentCapability.Disabled) return;
            base.OnMouseDown(e);
        }
    }
}

namespace DevExpress.XtraRichEdit.Design
{
    /// <summary>Font-size list of a rich-edit bar (combo of sizes).</summary>
    public class RepositoryItemRichEditFontSizeEdit : RepositoryItemComboBox
    {
        public RepositoryItemRichEditFontSizeEdit()
        {
            foreach (var s in new[] { 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72 }) Items.Add(s);
        }
        public RichEditControl Control { get; set; }
    }

    /// <summary>Paragraph-style list of a rich-edit bar.</summary>
    public class RepositoryItemRichEditStyleEdit : RepositoryItemComboBox
    {
        public RichEditControl Control { get; set; }
    }
}
