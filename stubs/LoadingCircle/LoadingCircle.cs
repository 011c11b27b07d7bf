// Stand-in for MRG.Controls.UI.LoadingCircle (a spinner control, no package): a plain control that draws
// NumberSpoke spokes between InnerCircleRadius and OuterCircleRadius and, while Active, turns them every
// RotationSpeed milliseconds.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace MRG.Controls.UI
{
    public class LoadingCircle : Control
    {
        public enum StylePresets
        {
            Custom,
            MacOSX
        }

        private readonly Timer _Timer = new Timer();
        private int _Position;
        private int _NumberSpoke = 12;
        private int _SpokeThickness = 2;
        private int _InnerCircleRadius = 5;
        private int _OuterCircleRadius = 11;
        private Color _Color = Color.DarkGray;
        private StylePresets _StylePreset;

        public LoadingCircle()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
            _Timer.Interval = 80;
            _Timer.Tick += (s, e) => { _Position = (_Position + 1) % Math.Max(1, _NumberSpoke); Invalidate(); };
        }

        [DefaultValue(false)]
        public bool Active
        {
            get { return _Timer.Enabled; }
            set { _Timer.Enabled = value; Invalidate(); }
        }

        public Color Color { get { return _Color; } set { _Color = value; Invalidate(); } }
        public int NumberSpoke { get { return _NumberSpoke; } set { _NumberSpoke = Math.Max(1, value); Invalidate(); } }
        public int SpokeThickness { get { return _SpokeThickness; } set { _SpokeThickness = Math.Max(1, value); Invalidate(); } }
        public int InnerCircleRadius { get { return _InnerCircleRadius; } set { _InnerCircleRadius = value; Invalidate(); } }
        public int OuterCircleRadius { get { return _OuterCircleRadius; } set { _OuterCircleRadius = value; Invalidate(); } }
        /// <summary>Milliseconds between two steps of the rotation.</summary>
        public int RotationSpeed { get { return _Timer.Interval; } set { if (value > 0) _Timer.Interval = value; } }

        /// <summary>MacOSX: 12 thin spokes from radius 5 to 11.</summary>
        public StylePresets StylePreset
        {
            get { return _StylePreset; }
            set
            {
                _StylePreset = value;
                if (value == StylePresets.MacOSX) SetCircleAppearance(12, 2, 5, 11);
            }
        }

        public void SetCircleAppearance(int numberSpoke, int spokeThickness, int innerCircleRadius, int outerCircleRadius)
        {
            NumberSpoke = numberSpoke;
            SpokeThickness = spokeThickness;
            InnerCircleRadius = innerCircleRadius;
            OuterCircleRadius = outerCircleRadius;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            PointF center = new PointF(Width / 2f, Height / 2f);
            for (int i = 0; i < _NumberSpoke; i++)
            {
                // The spoke at the current position is the darkest; the ones behind it fade out.
                int age = (_Position - i + _NumberSpoke) % _NumberSpoke;
                int alpha = Active ? 255 - age * 200 / _NumberSpoke : 80;
                double angle = 2 * Math.PI * i / _NumberSpoke;
                float cos = (float)Math.Cos(angle), sin = (float)Math.Sin(angle);
                using (var pen = new Pen(Color.FromArgb(alpha, _Color), _SpokeThickness) { StartCap = LineCap.Round, EndCap = LineCap.Round })
                {
                    e.Graphics.DrawLine(pen, center.X + cos * _InnerCircleRadius, center.Y + sin * _InnerCircleRadius,
                        center.X + cos * _OuterCircleRadius, center.Y + sin * _OuterCircleRadius);
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _Timer.Dispose();
            base.Dispose(disposing);
        }
    }
}
