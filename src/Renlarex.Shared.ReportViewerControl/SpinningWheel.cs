/*
 * Draws a Windows Forms wait indicator as a ring of spokes with fading opacity. A timer steps a
 * rotation offset and repaints the control, so the bright spoke appears to travel around the ring
 * while Active is set. OnPaint draws the spokes from the offset and the current size, then draws
 * Text centered beneath the ring. The spokes are painted whether or not Active is set, so a
 * stopped wheel shows a still frame.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// The Windows Forms wait indicator of the report viewer: spokes around a circle, turning while
    /// Active, with the control's Text centered below it.
    /// </summary>
    [ToolboxItem(false)]
    public class SpinningWheel : Control
    {
        public enum StylePresets
        {
            Custom,
            Firefox
        }

        /// <summary>
        /// A Windows Forms timer, so each tick runs on the UI thread and can call Invalidate
        /// directly.
        /// </summary>
        private readonly Timer _timer;
        /// <summary>
        /// The rotation step, kept between 0 and NumberSpoke - 1 by the tick handler.
        /// </summary>
        private int _offset;
        private StylePresets _stylePreset;

        public SpinningWheel()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            Color = Color.DarkGray;
            NumberSpoke = 12;
            SpokeThickness = 4;
            InnerCircleRadius = 8;
            OuterCircleRadius = 16;
            _timer = new Timer { Interval = 100 };
            _timer.Tick += (s, e) =>
            {
                // Math.Max keeps the modulo from dividing by zero when NumberSpoke is zero or
                // negative; with 12 spokes the offset runs 0..11 and then wraps to 0.
                _offset = (_offset + 1) % Math.Max(1, NumberSpoke);
                Invalidate();
            };
        }

        public Color Color { get; set; }
        public int InnerCircleRadius { get; set; }
        public int OuterCircleRadius { get; set; }
        public int NumberSpoke { get; set; }
        public int SpokeThickness { get; set; }

        /// <summary>Milliseconds between two steps of the wheel.</summary>
        public int RotationSpeed
        {
            get { return _timer.Interval; }
            // The timer rejects an interval of zero or less, so such values are raised to 1.
            set { _timer.Interval = Math.Max(1, value); }
        }

        /// <summary>The Firefox preset: twelve short thick spokes.</summary>
        public StylePresets StylePreset
        {
            get { return _stylePreset; }
            set
            {
                _stylePreset = value;
                // Setting Custom keeps the current sizes and speed.
                if (value == StylePresets.Firefox)
                {
                    NumberSpoke = 12;
                    SpokeThickness = 4;
                    InnerCircleRadius = 6;
                    OuterCircleRadius = 7;
                    RotationSpeed = 80;
                }
            }
        }

        public bool Active
        {
            get { return _timer.Enabled; }
            set
            {
                _timer.Enabled = value;
                Invalidate();
            }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.SmoothingMode = SmoothingMode.HighQuality;
            var center = new PointF(Width / 2f, Height / 2f);
            // This is the same guard as the tick, so a NumberSpoke of zero still draws one spoke
            // instead of dividing by zero.
            var spokes = Math.Max(1, NumberSpoke);
            for (var i = 0; i < spokes; i++)
            {
                var angle = 2 * Math.PI * ((i + _offset) % spokes) / spokes;
                // Integer division: with 12 spokes, i = 0 gets alpha 21 and i = 11 gets 255.
                // Adding _offset to the angle moves this brightness sequence one slot (30°) per
                // tick.
                var alpha = 255 * (i + 1) / spokes;
                using (var pen = new Pen(Color.FromArgb(alpha, Color), SpokeThickness) { StartCap = LineCap.Round, EndCap = LineCap.Round })
                {
                    var cos = (float)Math.Cos(angle);
                    var sin = (float)Math.Sin(angle);
                    // Angle 0 points right and y grows downward, so rising angles go clockwise on
                    // screen.
                    g.DrawLine(pen, center.X + InnerCircleRadius * cos, center.Y + InnerCircleRadius * sin, center.X + OuterCircleRadius * cos, center.Y + OuterCircleRadius * sin);
                }
            }
            if (!string.IsNullOrEmpty(Text))
            {
                var size = g.MeasureString(Text, Font);
                using (var brush = new SolidBrush(ForeColor))
                    g.DrawString(Text, Font, brush, center.X - size.Width / 2, center.Y + OuterCircleRadius + 8);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                _timer.Dispose();
            base.Dispose(disposing);
        }
    }
}
