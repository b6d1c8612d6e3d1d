using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
namespace ProgressControls.Controls
{
	
	public class ProgressBar : Control
	{
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}
		private int _Value;
		public int Value {
			get { return _Value; }
			set {
				_Value = value;
				// Only raises ProgressChanged; it does not call Invalidate, so the bar repaints
				// only when something else triggers it.
				if (ProgressChangedEvent != null) {
					ProgressChangedEvent(this, new EventArgs());
				}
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
		public delegate void ProgressChangedEventHandler(object sender, EventArgs e);
		
		private ProgressChangedEventHandler ProgressChangedEvent;
		public event ProgressChangedEventHandler ProgressChanged {
			add { ProgressChangedEvent = (ProgressChangedEventHandler) System.Delegate.Combine(ProgressChangedEvent, value); }
			remove { ProgressChangedEvent = (ProgressChangedEventHandler) System.Delegate.Remove(ProgressChangedEvent, value); }
		}
		public ProgressBar()
		{
			ThemeColor = Color.Firebrick;
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
			Minimum = 0;
			Maximum = 100;
			Value = 50;
		}
		
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);

			e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

			var rec = new Rectangle(2, 2, Width - 5, Height - 5);
			var p = RectanglePath(rec, 10);
			var recGradBrush = new LinearGradientBrush(rec, Color.FromArgb(31, 31, 31), Color.FromArgb(51, 51, 51), 90);

			e.Graphics.FillPath(recGradBrush, p);

			// Range fraction; Maximum equal to Minimum makes this throw, and there is no catch
			// here.
			decimal progress = (Value - Minimum) / (decimal) (Maximum - Minimum);

			// Fill width scales the inner width by the fraction: Width 205 at 0.5 gives 100 px.
			// Values above Maximum give a bar wider than the track; at or below Minimum nothing is filled.
			var recProgress = new Rectangle(2, 2, Convert.ToInt32((Width - 5) * progress), Height - 6);
			if (recProgress.Width > 0) {
				var prog = RectanglePath(recProgress, 11);
				var progGradBrush = new LinearGradientBrush(recProgress, ThemeColor, Color.FromArgb(190, ThemeColor), 90);
				progGradBrush.SetSigmaBellShape(1);
				e.Graphics.FillPath(progGradBrush, prog);
			}

		}
		
		/// <summary>
		/// Builds a closed rounded-rectangle path clockwise from the top edge; a radius under 1
		/// gives a plain rectangle. The straight edges end at width minus the full diameter, not
		/// minus the radius, so they stop short and each arc joins them with a line segment.
		/// </summary>
		private GraphicsPath RectanglePath(RectangleF r, float radius)
		{
			float d = 2 * radius;
			GraphicsPath p = new GraphicsPath();
			{
				if (radius < 1) {
					p.AddRectangle(r);
				} else {
					p.AddLine(r.X + radius, r.Y, r.X + r.Width - d, r.Y);
					p.AddArc(r.X + r.Width - d, r.Y, d, d, 270, 90);
					p.AddLine(r.X + r.Width, r.Y + radius, r.X + r.Width, r.Y + r.Height - d);
					p.AddArc(r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 90);
					p.AddLine(r.X + r.Width - d, r.Y + r.Height, r.X + radius, r.Y + r.Height);
					p.AddArc(r.X, r.Y + r.Height - d, d, d, 90, 90);
					p.AddLine(r.X, r.Y + r.Height - d, r.X, r.Y + radius);
					p.AddArc(r.X, r.Y, d, d, 180, 90);
				}
				p.CloseFigure();
			}
			return p;
		}
		
	}
	
}
