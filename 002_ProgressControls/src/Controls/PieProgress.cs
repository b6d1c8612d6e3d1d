using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
namespace ProgressControls.Controls
{
	
	public class PieProgress : Control
	{
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}
		
		public PieProgress()
		{
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
			ThemeColor = Color.Firebrick;
			Minimum = 0;
			Maximum = 100;
			Value = 50;
		}
		private int _Value;
		public int Value {
			get { return _Value; }
			// Setting Value does not repaint; call Invalidate after changing it.
			set { _Value = value; }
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
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);

			e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

			var Circle = new Rectangle(0, 0, Width - 2, Height - 2);

			// Fraction of the range; 360 times it gives the sweep, so 25 in 0..100 fills a quarter
			// pie from twelve o'clock. Value is not clamped and Maximum equal to Minimum throws.
			decimal progress = (Value - Minimum) / (decimal) (Maximum - Minimum);

			e.Graphics.DrawEllipse(Pens.Silver, Circle);
			e.Graphics.FillEllipse(new LinearGradientBrush(Circle, Color.FromArgb(31, 31, 31), Color.FromArgb(51, 51, 51), 90), Circle);

			// Inset 5 px on each side of the background circle so a ring of the dark disc shows
			// around the pie.
			var pie = new Rectangle(5, 5, Width - 12, Height - 12);
			var hatch = new HatchBrush(HatchStyle.WideUpwardDiagonal, this.ThemeColor, Color.FromArgb(190, ThemeColor));

			e.Graphics.FillPie(hatch, pie, 270, Convert.ToSingle(360 * progress));
		}
	}
	
}
