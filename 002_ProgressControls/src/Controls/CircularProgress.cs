using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
namespace ProgressControls.Controls
{
	
	public class CircularProgress : Control
	{
		private int _TickThickness;
		public int TickThickness {
			get { return _TickThickness; }
			set { _TickThickness = value; }
		}
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}
		private int _AnimationSpeed;
		public int AnimationSpeed {
			get { return _AnimationSpeed; }
			set {
				_AnimationSpeed = value;
				// Sets the timer period in milliseconds directly; a larger value makes the spin
				// slower, and zero is rejected by the Windows Forms timer.
				main.Interval = value;
			}
		}
		
		public CircularProgress()
		{
			TickThickness = 5;
			AnimationSpeed = 100;
			main.Interval = AnimationSpeed;
			// Autostart is still false at this point, so the timer always starts disabled; set
			// Autostart to run it.
			main.Enabled = Autostart;
			TickWidth = 140;
			_Autostart = false;
			Angle1 = 270;
			Angle2 = 90;
			ThemeColor = Color.Firebrick;
			TickStyle = Styles.Rounded;
			this.Size = new Size(55, 55);
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
			main.Tick += Tick;
		}

		private Timer main = new Timer();
		private int _TickWidth;
		public int TickWidth {
			get { return _TickWidth; }
			set { _TickWidth = value; }
		}
		private Styles _TickStyle;
		public Styles TickStyle {
			get { return _TickStyle; }
			set { _TickStyle = value; }
		}
		private bool _Autostart;
		public bool Autostart {
			get { return _Autostart; }
			set {
				_Autostart = value;
				main.Enabled = value;
			}
		}
		private void Tick(object sender, object e)
		{
			// The two arcs stay 180 degrees apart and turn 20 degrees per tick. TranslateToAngel
			// subtracts 360 once, so inputs up to 720 land in 0..360.
			Angle1 = TranslateToAngel(Angle1 + 20);
			Invalidate();
			Angle2 = TranslateToAngel(Angle1 + 180);
			Invalidate();
		}

		int Angle1;
		int Angle2;
		public int TranslateToAngel(int angle)
		{
			if (angle > 360) {
				return angle - 360;
			} else {
				return angle;
			}
		}
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			try {
				e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

				var rec = new Rectangle(10, 10, Width - 20, Height - 20);
				var whitedge = new Pen(ThemeColor, TickThickness);

				switch (TickStyle) {
					case Styles.Square:
						whitedge.EndCap = LineCap.Square;
						whitedge.StartCap = LineCap.Square;
						break;
					case Styles.Rounded:
						whitedge.EndCap = LineCap.Round;
						whitedge.StartCap = LineCap.Round;
						break;
					case Styles.Arrow:
						whitedge.EndCap = LineCap.ArrowAnchor;
						whitedge.StartCap = LineCap.Flat;
						break;
				}

				// TickWidth is the sweep of each arc in degrees. 140 leaves a 40 degree gap
				// between the two arcs.
				e.Graphics.DrawArc(whitedge, rec, Angle1, TickWidth);
				e.Graphics.DrawArc(whitedge, rec, Angle2, TickWidth);
			} catch (Exception ex) {
			}
		}
		
		public enum Styles : int
		{
			Rounded,
			Square,
			Arrow
		}
	}
	
}
