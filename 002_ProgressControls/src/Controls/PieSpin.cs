using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace ProgressControls.Controls
{
	public class PieSpin : Control
	{

		public PieSpin()
		{
			main.Interval = 50;
			Maximum = 100;
			Value = 50;
			this.Size = new Size(300, 300);
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
			ThemeColor = Color.Firebrick;
		}

		private int val;
		public int Value {
			get { return val; }
			set {
				val = value;
				Invalidate();
			}
		}
		private int _Maximum;
		public int Maximum {
			get { return _Maximum; }
			set { _Maximum = value; }
		}
		private int _Minimum;
		public int Minimum {
			get { return _Minimum; }
			set { _Minimum = value; }
		}
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}

		public void StartAuto(int IntervalAsMs= 50, int Step = 5)
		{
			main.Interval = IntervalAsMs;
			// Each call replaces the previous Tick handler, so only the latest Step applies.
			main.Tick -= autoTick;
			autoTick = (sender, e) => {
				// Each tick adds Step until Value passes Maximum, then wraps to 0, so Value can
				// run one step past Maximum (with Step 5 and Maximum 100 the last painted value is
				// 105). The wrap goes to 0, not to Minimum.
				Value = Value <= Maximum ? Value + Step : 0;
			};
			main.Tick += autoTick;
			main.Start();
		}
		private EventHandler autoTick;
		private Timer main = new Timer();
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			try {
				e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

				// Fraction of the range that is filled; 50 in 0..100 gives 0.5, a 180 degree arc.
				// When Maximum equals Minimum the division throws, and the catch below drops the
				// whole paint.
				decimal progress = (Value - Minimum) / (decimal) (Maximum - Minimum);
				var rec = new Rectangle(5, 5, Width - 15, Height - 15);
				var whitedge = new Pen(ThemeColor, 10);
				whitedge.StartCap = LineCap.Round;
				whitedge.EndCap = LineCap.Round;
				var recGradBrush = new LinearGradientBrush(rec, Color.FromArgb(31, 31, 31), Color.FromArgb(51, 51, 51), 90);
				// The arc is drawn first and the filled ellipse over the same rectangle second, so
				// only the outer half of the 10 px pen shows as a ring around the disc.
				e.Graphics.DrawArc(whitedge, rec, 270, Convert.ToSingle(360 * progress));
				e.Graphics.FillEllipse(recGradBrush, rec);

				if (Image != null) {
					// Centres the image; a 300x300 control with a 100x100 image puts it at (100,
					// 100).
					var point = new Point(Convert.ToInt32(Math.Round((Width - this.Image.Width) * 0.5)), Convert.ToInt32(Math.Round((Height - this.Image.Height) * 0.5)));
					e.Graphics.DrawImage(this.Image, point);
				}
			} catch (Exception ex) {
			}
		}
		private Image _Image;
		public Image Image {
			get { return _Image; }
			set { _Image = value; }
		}
		public void StopAuto()
		{
			main.Stop();
		}
	}

}
