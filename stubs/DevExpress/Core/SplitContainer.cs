// Stand-in for DevExpress (not available here): DevExpress.XtraEditors.SplitContainerControl and its view info (splitter layout, drag, collapse), mapped onto WinForms panels.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Drawing;

namespace DevExpress.XtraEditors
{
    /// <summary>One side of a SplitContainerControl; may show a caption bar.</summary>
    public class SplitGroupPanel : Panel
    {
        private bool _showCaption;
        public SplitGroupPanel() { AppearanceCaption = new AppearanceObject(); Appearance = new AppearanceObject(); Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; private set; }
        public AppearanceObject AppearanceCaption { get; private set; }
        public Locations CaptionLocation { get; set; }
        public int MinSize { get; set; }
        private DevExpress.XtraEditors.Controls.BorderStyles _border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
        public new DevExpress.XtraEditors.Controls.BorderStyles BorderStyle
        {
            get { return _border; }
            set { _border = value; base.BorderStyle = value == DevExpress.XtraEditors.Controls.BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        public bool ShowCaption
        {
            get { return _showCaption; }
            set { _showCaption = value; Padding = value ? new Padding(0, 20, 0, 0) : Padding.Empty; Invalidate(); }
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!_showCaption) return;
            var r = new Rectangle(0, 0, Width, 20);
            using (var b = new SolidBrush(SystemColors.ControlLight)) e.Graphics.FillRectangle(b, r);
            TextRenderer.DrawText(e.Graphics, Text, AppearanceCaption.Font, new Rectangle(4, 0, Width - 8, 20), SystemColors.ControlText, TextFormatFlags.VerticalCenter);
        }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
    }

    /// <summary>Two panels beside (Horizontal) or above each other, divided by a splitter the user drags.
    /// SplitterPosition is measured from the fixed panel's edge; CollapsePanel names the panel the splitter button folds away.</summary>
    public class SplitContainerControl : Control, ISupportInitialize
    {
        private bool _horizontal = true, _collapsed;
        private int _splitterPosition = 100;
        private SplitFixedPanel _fixedPanel = SplitFixedPanel.Panel1;
        private SplitCollapsePanel _collapsePanel = SplitCollapsePanel.None;
        private SplitPanelVisibility _panelVisibility = SplitPanelVisibility.Both;
        private SplitContainerViewInfo _info;
        private bool _dragging;
        private int _dragOffset;

        public SplitContainerControl()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            Panel1 = new SplitGroupPanel { Name = "Panel1" };
            Panel2 = new SplitGroupPanel { Name = "Panel2" };
            Controls.Add(Panel1);
            Controls.Add(Panel2);
            Appearance = new AppearanceObject();
            LookAndFeel = new DevExpress.LookAndFeel.UserLookAndFeel(this);
        }

        public SplitGroupPanel Panel1 { get; private set; }
        public SplitGroupPanel Panel2 { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; private set; }
        public bool FireScrollEventOnMouseWheel { get; set; }
        public bool AlwaysScrollActiveControlIntoView { get; set; }
        /// <summary>Image shown beside the panels' captions.</summary>
        public Image CaptionImage { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public bool IsSplitterFixed { get; set; }
        public bool ShowCaption { get; set; }

        public event EventHandler SplitterPositionChanged;
        public event EventHandler SplitterMoved;
        public event SplitGroupPanelCollapsingEventHandler SplitGroupPanelCollapsing;
        public event EventHandler SplitGroupPanelCollapsed;

        /// <summary>The layout of panels and splitter, made by CreateContainerInfo.</summary>
        public SplitContainerViewInfo ContainerInfo { get { if (_info == null) _info = CreateContainerInfo(); return _info; } }
        protected virtual SplitContainerViewInfo CreateContainerInfo() { return new SplitContainerViewInfo(this); }

        public bool Horizontal { get { return _horizontal; } set { _horizontal = value; LayoutPanels(); } }
        public SplitFixedPanel FixedPanel { get { return _fixedPanel; } set { _fixedPanel = value; LayoutPanels(); } }
        public SplitCollapsePanel CollapsePanel { get { return _collapsePanel; } set { _collapsePanel = value; LayoutPanels(); } }
        public SplitPanelVisibility PanelVisibility { get { return _panelVisibility; } set { _panelVisibility = value; LayoutPanels(); } }

        public int SplitterPosition
        {
            get { return _splitterPosition; }
            set
            {
                if (value < 0) value = 0;
                if (value == _splitterPosition) return;
                _splitterPosition = value;
                LayoutPanels();
                SplitterPositionChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public bool Collapsed
        {
            get { return _collapsed; }
            set
            {
                if (_collapsed == value) return;
                var e = new SplitGroupPanelCollapsingEventArgs(value);
                SplitGroupPanelCollapsing?.Invoke(this, e);
                if (e.Cancel) return;
                _collapsed = value;
                LayoutPanels();
                SplitGroupPanelCollapsed?.Invoke(this, EventArgs.Empty);
            }
        }

        public void SetPanelCollapsed(bool collapsed) { Collapsed = collapsed; }
        public void SwapPanels() { var p = Panel1; Panel1 = Panel2; Panel2 = p; LayoutPanels(); }

        protected internal void LayoutPanels()
        {
            if (Panel1 == null || Panel2 == null) return;
            var info = ContainerInfo;
            info.Calc();
            Panel1.Visible = !info.Panel1Bounds.IsEmpty;
            Panel2.Visible = !info.Panel2Bounds.IsEmpty;
            if (Panel1.Visible) Panel1.Bounds = info.Panel1Bounds;
            if (Panel2.Visible) Panel2.Bounds = info.Panel2Bounds;
            Invalidate();
        }

        protected override void OnLayout(LayoutEventArgs levent) { base.OnLayout(levent); LayoutPanels(); }
        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); if (Visible) LayoutPanels(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var s = ContainerInfo.Splitter;
            if (s.Bounds.IsEmpty) return;
            Color c = s.Info.State == ObjectState.Hot || s.Info.State == ObjectState.Pressed ? SystemColors.ControlDark : SystemColors.Control;
            using (var b = new SolidBrush(c)) e.Graphics.FillRectangle(b, s.Bounds);
            if (_collapsePanel != SplitCollapsePanel.None && !s.Button.IsEmpty)
                using (var b = new SolidBrush(SystemColors.ControlDarkDark)) e.Graphics.FillRectangle(b, s.Button);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var s = ContainerInfo.Splitter;
            s.MousePosition = e.Location;
            if (e.Button != MouseButtons.Left) return;
            if (s.MouseInButton && _collapsePanel != SplitCollapsePanel.None) { Collapsed = !Collapsed; return; }
            if (_collapsed || IsSplitterFixed || !s.Bounds.Contains(e.Location)) return;
            _dragging = true;
            var helper = ContainerInfo.Helper;
            _dragOffset = helper.GetNear(e.Location) - helper.GetNear(s.Bounds);
            s.Info.State = ObjectState.Pressed;
            Capture = true;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var info = ContainerInfo;
            var s = info.Splitter;
            s.MousePosition = e.Location;
            bool over = s.Bounds.Contains(e.Location);
            if (_dragging || (over && !_collapsed && !IsSplitterFixed && !s.MouseInButton))
                Cursor.Current = Cursor = _horizontal ? Cursors.VSplit : Cursors.HSplit;
            else if (Cursor != Cursors.Default) Cursor = Cursors.Default;
            var st = _dragging ? ObjectState.Pressed : over ? ObjectState.Hot : ObjectState.Normal;
            if (s.Info.State != st) { s.Info.State = st; Invalidate(s.Bounds); }
            if (!_dragging) return;
            var h = info.Helper;
            var r = DisplayRectangle;
            int near = h.GetNear(e.Location) - _dragOffset - h.GetNear(r);
            int pos = _fixedPanel == SplitFixedPanel.Panel2 ? h.GetFar(r) - h.GetNear(r) - near - info.SplitterSize : near;
            SplitterPosition = info.GetSplitRange().CheckPosition(pos);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (_dragging) { ContainerInfo.Splitter.StopSplit(true); }
        }

        internal void EndDrag(bool raise)
        {
            if (!_dragging) return;
            _dragging = false;
            Capture = false;
            ContainerInfo.Splitter.Info.State = ObjectState.Normal;
            Invalidate();
            if (raise) SplitterMoved?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (!_dragging) { ContainerInfo.Splitter.Info.State = ObjectState.Normal; ContainerInfo.Splitter.MousePosition = new Point(-1, -1); Cursor = Cursors.Default; Invalidate(); }
        }

        public void BeginInit() { SuspendLayout(); }
        public void EndInit() { ResumeLayout(true); LayoutPanels(); }
    }
}

namespace DevExpress.XtraEditors.Drawing
{
    /// <summary>The allowed splitter positions.</summary>
    public class SplitRange
    {
        public SplitRange() { Min = 0; Max = int.MaxValue; }
        public SplitRange(int min, int max) { Min = min; Max = max; }
        public int Min { get; set; }
        public int Max { get; set; }
        public int CheckPosition(int position) { if (position > Max) position = Max; if (position < Min) position = Min; return position; }
    }

    /// <summary>State of a drawn element (hot, pressed).</summary>
    public class ObjectInfoArgs
    {
        public ObjectState State { get; set; }
        public Rectangle Bounds { get; set; }
    }

    /// <summary>Where the splitter and its collapse button are, and whether the mouse is on the button.</summary>
    public class SplitterInfo
    {
        private readonly SplitContainerControl _owner;
        internal SplitterInfo(SplitContainerControl owner) { _owner = owner; Info = new ObjectInfoArgs(); MousePosition = new Point(-1, -1); }
        public Rectangle Bounds { get; set; }
        public Rectangle Button { get; set; }
        public ObjectInfoArgs Info { get; private set; }
        internal Point MousePosition { get; set; }
        public bool MouseInButton { get { return !Button.IsEmpty && Button.Contains(MousePosition); } }
        public void StopSplit(bool apply) { _owner.EndDrag(apply); }
    }

    /// <summary>Computes the panels' and the splitter's bounds of a SplitContainerControl.</summary>
    public class SplitContainerViewInfo
    {
        /// <summary>Reads the coordinate along the split direction (X when the panels stand side by side).</summary>
        public class SplitHelper
        {
            private readonly SplitContainerViewInfo _info;
            public SplitHelper(SplitContainerViewInfo info) { _info = info; }
            private bool H { get { return _info.Owner.Horizontal; } }
            public int GetNear(Point p) { return H ? p.X : p.Y; }
            public int GetNear(Rectangle r) { return H ? r.Left : r.Top; }
            public int GetFar(Rectangle r) { return H ? r.Right : r.Bottom; }
            public int GetSize(Rectangle r) { return H ? r.Width : r.Height; }
        }

        public SplitContainerViewInfo(SplitContainerControl container)
        {
            Owner = container;
            Splitter = new SplitterInfo(container);
            Helper = new SplitHelper(this);
        }

        public SplitContainerControl Owner { get; private set; }
        public SplitterInfo Splitter { get; private set; }
        protected internal SplitHelper Helper { get; private set; }
        public Rectangle ClientRectangle { get; protected set; }
        public Rectangle Panel1Bounds { get; protected set; }
        public Rectangle Panel2Bounds { get; protected set; }
        public int SplitterSize { get { return GetSplitterSize(); } }

        protected virtual int GetSplitterSize() { return 6; }

        public virtual SplitRange GetSplitRange()
        {
            int total = Helper.GetSize(ClientRectangle) - GetSplitterSize();
            int min1 = Math.Max(0, Owner.Panel1.MinSize), min2 = Math.Max(0, Owner.Panel2.MinSize);
            bool p2Fixed = Owner.FixedPanel == SplitFixedPanel.Panel2;
            return new SplitRange(p2Fixed ? min2 : min1, Math.Max(p2Fixed ? min2 : min1, total - (p2Fixed ? min1 : min2)));
        }

        public void Calc()
        {
            ClientRectangle = Owner.DisplayRectangle;
            CreateInfo();
            UpdatePanelBounds();
        }

        protected virtual void CreateInfo()
        {
            Panel1Bounds = Panel2Bounds = Rectangle.Empty;
            Splitter.Bounds = Splitter.Button = Rectangle.Empty;
        }

        protected virtual void UpdatePanelBounds()
        {
            var r = ClientRectangle;
            var o = Owner;
            if (o.PanelVisibility == SplitPanelVisibility.Panel1) { Panel1Bounds = r; return; }
            if (o.PanelVisibility == SplitPanelVisibility.Panel2) { Panel2Bounds = r; return; }
            int split = GetSplitterSize();
            int total = Helper.GetSize(r);
            int near;
            if (o.Collapsed && o.CollapsePanel == SplitCollapsePanel.Panel1) near = 0;
            else if (o.Collapsed && o.CollapsePanel == SplitCollapsePanel.Panel2) near = total - split;
            else if (o.Collapsed) near = o.FixedPanel == SplitFixedPanel.Panel2 ? total - split : 0;
            else near = o.FixedPanel == SplitFixedPanel.Panel2 ? total - split - o.SplitterPosition : o.SplitterPosition;
            near = Math.Max(0, Math.Min(Math.Max(0, total - split), near));
            int far = total - near - split;
            if (o.Horizontal)
            {
                Panel1Bounds = near > 0 ? new Rectangle(r.X, r.Y, near, r.Height) : Rectangle.Empty;
                Splitter.Bounds = new Rectangle(r.X + near, r.Y, split, r.Height);
                Panel2Bounds = far > 0 ? new Rectangle(r.X + near + split, r.Y, far, r.Height) : Rectangle.Empty;
                if (o.CollapsePanel != SplitCollapsePanel.None) Splitter.Button = new Rectangle(Splitter.Bounds.X, r.Y + (r.Height - 40) / 2, split, 40);
            }
            else
            {
                Panel1Bounds = near > 0 ? new Rectangle(r.X, r.Y, r.Width, near) : Rectangle.Empty;
                Splitter.Bounds = new Rectangle(r.X, r.Y + near, r.Width, split);
                Panel2Bounds = far > 0 ? new Rectangle(r.X, r.Y + near + split, r.Width, far) : Rectangle.Empty;
                if (o.CollapsePanel != SplitCollapsePanel.None) Splitter.Button = new Rectangle(r.X + (r.Width - 40) / 2, Splitter.Bounds.Y, 40, split);
            }
        }
    }
}
