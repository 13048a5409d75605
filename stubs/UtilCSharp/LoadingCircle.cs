// Stand-in for the LoadingCircle control of UtilCSharp: a spinner that, while Active, draws
// NumberSpoke spokes between two radii, fading in colour, and turns them one step every
// RotationSpeed milliseconds. Written from this program's calls.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace UtilCSharp
{
    public class LoadingCircle : Control
    {
        public enum StylePresets
        {
            MacOSX,
            Custom
        }

        private readonly Timer timer = new Timer();
        private StylePresets stylePreset = StylePresets.Custom;
        private int position;

        public LoadingCircle()
        {
            DoubleBuffered = true;
            timer.Interval = 100;
            timer.Tick += (s, e) =>
            {
                position = (position + 1) % Math.Max(NumberSpoke, 1);
                Invalidate();
            };
        }

        public Color Color { get; set; } = Color.DarkGray;
        public int InnerCircleRadius { get; set; } = 5;
        public int OuterCircleRadius { get; set; } = 11;
        public int NumberSpoke { get; set; } = 12;
        public int SpokeThickness { get; set; } = 2;

        public bool Active
        {
            get { return timer.Enabled; }
            set
            {
                timer.Enabled = value;
                Invalidate();
            }
        }

        public int RotationSpeed
        {
            get { return timer.Interval; }
            set { timer.Interval = value; }
        }

        public StylePresets StylePreset
        {
            get { return stylePreset; }
            set
            {
                stylePreset = value;
                if (value == StylePresets.MacOSX)
                {
                    InnerCircleRadius = 5;
                    OuterCircleRadius = 11;
                    NumberSpoke = 12;
                    SpokeThickness = 2;
                }
                Invalidate();
            }
        }

        // The spoke at the current position is drawn in full colour; each spoke behind it is
        // fainter.
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!Active || NumberSpoke < 1)
                return;
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            float cx = Width / 2f, cy = Height / 2f;
            for (int i = 0; i < NumberSpoke; i++)
            {
                double angle = 2 * Math.PI * (position - i) / NumberSpoke;
                int alpha = 255 - i * 230 / NumberSpoke;
                using (var pen = new Pen(Color.FromArgb(alpha, Color), SpokeThickness))
                {
                    pen.StartCap = pen.EndCap = LineCap.Round;
                    e.Graphics.DrawLine(pen,
                        cx + (float)(InnerCircleRadius * Math.Cos(angle)), cy + (float)(InnerCircleRadius * Math.Sin(angle)),
                        cx + (float)(OuterCircleRadius * Math.Cos(angle)), cy + (float)(OuterCircleRadius * Math.Sin(angle)));
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                timer.Dispose();
            base.Dispose(disposing);
        }
    }
}
