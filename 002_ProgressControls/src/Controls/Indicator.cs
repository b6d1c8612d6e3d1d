using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
namespace ProgressControls.Controls
{
	
	public class Indicator : Control
	{
		private Color _ThemeColor;
		public Color ThemeColor {
			get { return _ThemeColor; }
			set { _ThemeColor = value; }
		}
		private int _Maximum;
		public int Maximum {
			get { return _Maximum; }
			set { _Maximum = value; }
		}
		private int _Current;
		public int Current {
			get { return _Current; }
			set {
				_Current = value;
				if (ValueChangedEvent != null) {
					ValueChangedEvent(this, value);
				}
			}
		}
		public delegate void ValueChangedEventHandler(object sender, int NewValue);
		
		private ValueChangedEventHandler ValueChangedEvent;
		public event ValueChangedEventHandler ValueChanged {
			add { ValueChangedEvent = (ValueChangedEventHandler) System.Delegate.Combine(ValueChangedEvent, value); }
			remove { ValueChangedEvent = (ValueChangedEventHandler) System.Delegate.Remove(ValueChangedEvent, value); }
		}
		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);

			foreach (var rect in Rects) {
				if (rect.Contains(e.X, e.Y)) {
					CurrentRect = rect;
					Invalidate();
				}

			}
		}

		private List<Rectangle> Rects;
		private Rectangle CurrentRect;
		private Rectangle ClickedRect;
		protected override void OnMouseClick(MouseEventArgs e)
		{
			base.OnMouseClick(e);
			try {
				foreach (Rectangle rect in Rects) {
					if (rect.Contains(e.X, e.Y)) {
						ClickedRect = rect;
						Invalidate();
						// Setting Current raises ValueChanged with the 1-based index of the
						// clicked dot.
						this.Current = Rects.IndexOf(rect) + 1;
					}

				}
			} catch (Exception ex) {
			}
		}
		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// An empty rectangle serves as "no hover"; the paint code compares against it.
			CurrentRect = new Rectangle();
			Invalidate();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

			var rec = new Rectangle(2, 2, Width - 5, Height - 5);

			var recGradBrush = new LinearGradientBrush(rec, Color.FromArgb(31, 31, 31), Color.FromArgb(51, 51, 51), 90);
			// Rects is rebuilt on every paint and is the only hit-test data for mouse moves and
			// clicks, so nothing is clickable before the first paint.
			Rects.Clear();
			// Only the Y of this point is used; the dots always start at x 20 and step 15 px, so
			// the horizontal centring value is ignored.
			var p = new Point(Convert.ToInt32(Math.Round((Width - Maximum * 15) * 0.5)), Convert.ToInt32(Math.Round((Height - 10) * 0.5)));
			{
				var itemx = 5;
				var itemy = p.Y;
				for (int i = 1; i <= Maximum; i++) {
					itemx += 15;
					e.Graphics.FillEllipse(recGradBrush, new Rectangle(itemx, itemy, 10, 10));
					Rects.Add(new Rectangle(itemx, itemy, 10, 10));
				}
			}

			// Current counts from 1, and 0 means nothing is selected. A Current above Maximum
			// makes this indexing throw during paint.
			if (Current != 0) {
				ClickedRect = Rects[Current - 1];
			}
			if (CurrentRect != new Rectangle()) {
				var CurrentGradBrush = new LinearGradientBrush(CurrentRect, ThemeColor, Color.FromArgb(190, ThemeColor), 90);
				e.Graphics.FillEllipse(CurrentGradBrush, CurrentRect);
			}
			if (ClickedRect != new Rectangle()) {
				var CurrentGradBrush = new LinearGradientBrush(ClickedRect, ThemeColor, Color.FromArgb(190, ThemeColor), 90);
				e.Graphics.FillEllipse(CurrentGradBrush, ClickedRect);
			}
		}
		
		public Indicator()
		{
			Maximum = 5;
			Rects = new List<Rectangle>();
			ThemeColor = Color.Firebrick;
			SetStyle(ControlStyles.OptimizedDoubleBuffer, true);

			// Current is set last, after Rects exists, so the first paint marks dot 1.
			Current = 1;
		}
	}
	
}
