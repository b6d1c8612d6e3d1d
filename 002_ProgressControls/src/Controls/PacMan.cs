using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
namespace ProgressControls.Controls
{
	public class PacMan : Control
	{
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}

		private Timer main = new Timer();
		
		public PacMan()
		{
			main.Interval = 200;
			// Autostart is still false here, so the timer is off until Autostart is set to true.
			main.Enabled = Autostart;
			Angle = 270;
			Angle2 = 30;
			_Autostart = false;
			ThemeColor = Color.Firebrick;
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
			main.Tick += Tick;
		}
		
		private void Tick(object sender, object e)
		{
			// Toggles between a 270 degree pie starting at 30 degrees and a 340 degree pie
			// starting at 360 degrees, which opens and closes the mouth every 200 ms.
			Angle = (Angle == 270) ? 340 : 270;
			Angle2 = (Angle2 == 30) ? 360 : 30;
			Invalidate();
		}
		private bool _Autostart;
		public bool Autostart {
			get { return _Autostart; }
			set {
				_Autostart = value;
				if (value) {
					main.Start();
				} else {
					main.Stop();
				}
			}
		}
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			e.Graphics.SmoothingMode = SmoothingMode.HighQuality;
			var rec = new Rectangle(0, 0, Width - 2, Height - 2);
			e.Graphics.FillPie(new SolidBrush(ThemeColor), rec, Angle2, Angle);
		}
		int Angle;
		int Angle2;
	}
	
}
