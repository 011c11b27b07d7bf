// Stand-in for DevExpress (not available here): WizardControl and its pages (Back / Next / Finish / Cancel over a stack of page panels), mapped onto WinForms.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraWizard
{
    public enum Direction { Forward, Backward }
    public enum WizardStyle { Wizard97, WizardAero }

    [ToolboxItem(false)]
    public class BaseWizardPage : Panel, ISupportInitialize
    {
        bool allowNext = true, allowBack = true, allowCancel = true, allowFinish = true;
        public BaseWizardPage() { Dock = DockStyle.Fill; Visible = false; }
        public WizardControl Owner { get { return Parent as WizardControl; } }
        public bool AllowNext { get { return allowNext; } set { allowNext = value; Refresh(); } }
        public bool AllowBack { get { return allowBack; } set { allowBack = value; Refresh(); } }
        public bool AllowCancel { get { return allowCancel; } set { allowCancel = value; Refresh(); } }
        public bool AllowFinish { get { return allowFinish; } set { allowFinish = value; Refresh(); } }
        public void BeginInit() { }
        public void EndInit() { }
        public new void Refresh() { var w = Owner; if (w != null) w.UpdateButtons(); }
    }

    public class WizardPage : BaseWizardPage
    {
        public string DescriptionText { get; set; }
    }

    public class WelcomeWizardPage : BaseWizardPage
    {
        public string IntroductionText { get; set; }
        public string ProceedText { get; set; }
    }

    public class CompletionWizardPage : BaseWizardPage
    {
        public string FinishText { get; set; }
        public string ProceedText { get; set; }
    }

    public class WizardPageCollection : CollectionBase
    {
        readonly WizardControl owner;
        internal WizardPageCollection(WizardControl owner) { this.owner = owner; }
        public BaseWizardPage this[int index] { get { return (BaseWizardPage)List[index]; } }
        public int Add(BaseWizardPage page) { return List.Add(page); }
        public void AddRange(BaseWizardPage[] pages) { foreach (var p in pages) Add(p); }
        public int IndexOf(BaseWizardPage page) { return List.IndexOf(page); }
        public bool Contains(BaseWizardPage page) { return List.Contains(page); }
        public void Remove(BaseWizardPage page) { List.Remove(page); }
        protected override void OnInsertComplete(int index, object value)
        {
            var p = (BaseWizardPage)value;
            if (p.Parent != owner.Host) owner.Host.Controls.Add(p);
            if (owner.SelectedPage == null) owner.SelectedPage = p;
        }
    }

    public class WizardPageChangingEventArgs : CancelEventArgs
    {
        public WizardPageChangingEventArgs(BaseWizardPage prevPage, BaseWizardPage page, Direction direction) { PrevPage = prevPage; Page = page; Direction = direction; }
        public BaseWizardPage PrevPage { get; private set; }
        public BaseWizardPage Page { get; set; }
        public Direction Direction { get; private set; }
    }
    public delegate void WizardPageChangingEventHandler(object sender, WizardPageChangingEventArgs e);

    public class WizardPageChangedEventArgs : EventArgs
    {
        public WizardPageChangedEventArgs(BaseWizardPage prevPage, BaseWizardPage page, Direction direction) { PrevPage = prevPage; Page = page; Direction = direction; }
        public BaseWizardPage PrevPage { get; private set; }
        public BaseWizardPage Page { get; private set; }
        public Direction Direction { get; private set; }
    }
    public delegate void WizardPageChangedEventHandler(object sender, WizardPageChangedEventArgs e);

    /// <summary>
    /// A wizard: shows one page at a time above a row of Back / Next / Finish / Cancel buttons. SelectedPageChanging may pick
    /// another page (e.Page) or cancel the move; FinishClick and CancelClick are left to the form.
    /// </summary>
    public class WizardControl : Control, ISupportInitialize
    {
        readonly Panel host, buttons;
        readonly Button back, next, finish, cancel;
        BaseWizardPage selected;

        public WizardControl()
        {
            Pages = new WizardPageCollection(this);
            LookAndFeel = new DevExpress.LookAndFeel.UserLookAndFeel(this);
            host = new Panel { Dock = DockStyle.Fill };
            buttons = new Panel { Dock = DockStyle.Bottom, Height = 40 };
            back = new Button { Text = "< Back", Width = 80, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            next = new Button { Text = "Next >", Width = 80, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            finish = new Button { Text = "Finish", Width = 80, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            cancel = new Button { Text = "Cancel", Width = 80, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            buttons.Controls.AddRange(new Control[] { back, next, finish, cancel });
            buttons.Resize += (s, e) => PlaceButtons();
            back.Click += (s, e) => SetPreviousPage();
            next.Click += (s, e) => SetNextPage();
            finish.Click += (s, e) => PerformFinish();
            cancel.Click += (s, e) => PerformCancel();
            base.Controls.Add(host);
            base.Controls.Add(buttons);
            Dock = DockStyle.Fill;
            UseAcceptButton = true;
            UseCancelButton = true;
            PlaceButtons();
        }

        public event WizardPageChangingEventHandler SelectedPageChanging;
        public event WizardPageChangedEventHandler SelectedPageChanged;
        public event CancelEventHandler FinishClick;
        public event CancelEventHandler CancelClick;
        public event CancelEventHandler NextClick;
        public event CancelEventHandler PrevClick;

        public WizardPageCollection Pages { get; private set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; private set; }
        public WizardStyle WizardStyle { get; set; }
        public bool UseAcceptButton { get; set; }
        public bool UseCancelButton { get; set; }
        public Image Image { get; set; }
        public string NextText { get { return next.Text; } set { next.Text = value; } }
        public string PreviousText { get { return back.Text; } set { back.Text = value; } }
        public string FinishText { get { return finish.Text; } set { finish.Text = value; } }
        public string CancelText { get { return cancel.Text; } set { cancel.Text = value; } }
        internal Panel Host { get { return host; } }

        /// <summary>Pages added through Controls.Add go into the page area.</summary>
        public new ControlCollection Controls { get { return host.Controls; } }

        public BaseWizardPage SelectedPage
        {
            get { return selected; }
            set { Show(value, Direction.Forward, false); }
        }

        public int SelectedPageIndex { get { return selected == null ? -1 : Pages.IndexOf(selected); } }

        public void BeginInit() { }
        public void EndInit() { UpdateButtons(); }

        void PlaceButtons()
        {
            int x = buttons.ClientSize.Width - 8;
            foreach (var b in new[] { cancel, finish, next, back })
            {
                if (!b.Visible && b != cancel) continue;
                x -= b.Width;
                b.Location = new Point(x, 8);
                x -= 6;
            }
        }

        void Show(BaseWizardPage page, Direction dir, bool raise)
        {
            if (page == null || page == selected) return;
            var prev = selected;
            selected = page;
            foreach (Control c in host.Controls) if (c is BaseWizardPage && c != page) c.Visible = false;
            if (page.Parent != host) host.Controls.Add(page);
            page.Visible = true;
            page.BringToFront();
            UpdateButtons();
            if (raise)
            {
                var h = SelectedPageChanged; if (h != null) h(this, new WizardPageChangedEventArgs(prev, page, dir));
            }
        }

        internal void UpdateButtons()
        {
            int i = SelectedPageIndex;
            bool last = selected is CompletionWizardPage || (i >= 0 && i == Pages.Count - 1);
            back.Enabled = i > 0 && (selected == null || selected.AllowBack);
            next.Visible = !last;
            next.Enabled = selected == null || selected.AllowNext;
            finish.Visible = last;
            finish.Enabled = selected == null || selected.AllowFinish;
            cancel.Enabled = selected == null || selected.AllowCancel;
            PlaceButtons();
            var form = FindForm();
            if (form != null)
            {
                if (UseAcceptButton) form.AcceptButton = last ? finish : next;
                if (UseCancelButton) form.CancelButton = cancel;
            }
        }

        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); UpdateButtons(); }

        bool Raise(CancelEventHandler h)
        {
            var e = new CancelEventArgs();
            if (h != null) h(this, e);
            return !e.Cancel;
        }

        bool Move(Direction dir)
        {
            int i = SelectedPageIndex;
            int j = dir == Direction.Forward ? i + 1 : i - 1;
            var target = j >= 0 && j < Pages.Count ? Pages[j] : null;
            var e = new WizardPageChangingEventArgs(selected, target, dir);
            var h = SelectedPageChanging; if (h != null) h(this, e);
            if (e.Cancel || e.Page == null) return false;
            Show(e.Page, dir, true);
            return true;
        }

        public bool SetNextPage()
        {
            if (!Raise(NextClick)) return false;
            if (selected is CompletionWizardPage || SelectedPageIndex == Pages.Count - 1) { PerformFinish(); return false; }
            return Move(Direction.Forward);
        }

        public bool SetPreviousPage()
        {
            if (!Raise(PrevClick)) return false;
            return Move(Direction.Backward);
        }

        /// <summary>Raises FinishClick; true when not cancelled.</summary>
        public bool PerformFinish() { return Raise(FinishClick); }
        public bool PerformCancel() { return Raise(CancelClick); }
    }
}
