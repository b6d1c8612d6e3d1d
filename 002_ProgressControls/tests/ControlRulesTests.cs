/*
 * Unit tests for the control library's rules. They check angle wrapping, how an Indicator click
 * maps to a dot, that ProgressChanged fires on every Value assignment, painting at zero, and
 * PieSpin timer stepping and wrap-around.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using ProgressControls.Controls;
using Xunit;

namespace ProgressControls.Tests
{
	public class ControlRulesTests
	{
		/// <summary>
		/// Exposes the protected OnMouseClick so a test can simulate a left click at chosen
		/// coordinates.
		/// </summary>
		class ClickableIndicator : Indicator
		{
			public void ClickAt(int x, int y) => OnMouseClick(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
		}

		[Fact]
		public void CircularProgressKeepsAnglesWithinOneTurn()
		{
			var circle = new CircularProgress();
			// Angles above 360 lose one full turn (380 becomes 20), while exactly 360 is kept.
			Assert.Equal(20, circle.TranslateToAngel(380));
			Assert.Equal(360, circle.TranslateToAngel(360));
		}

		[Fact]
		public void IndicatorClickRaisesTheNumberOfTheDot()
		{
			var indicator = new ClickableIndicator { Size = new Size(200, 30), Maximum = 5 };
			int raised = 0;
			indicator.ValueChanged += (sender, value) => raised = value;
			using (var bitmap = new Bitmap(200, 30))
				indicator.DrawToBitmap(bitmap, new Rectangle(0, 0, 200, 30));
			// The dots start at x 20 and step 15 px; y is centred at 10.
			indicator.ClickAt(37, 14);
			// Dot 1 sits at x 20 and dot 2 at x 35, so x 37 falls on dot 2.
			Assert.Equal(2, raised);
			Assert.Equal(2, indicator.Current);
		}

		[Fact]
		public void ProgressBarRaisesProgressChangedOnEveryValue()
		{
			var bar = new Controls.ProgressBar();
			int raised = 0;
			bar.ProgressChanged += (sender, e) => raised++;
			bar.Value = 10;
			// Assigning the same value again still counts, so two events are expected.
			bar.Value = 10;
			Assert.Equal(2, raised);
		}

		[Fact]
		public void ProgressBarPaintsAtZeroProgress()
		{
			// Passes when drawing at Value 0 throws no exception.
			var bar = new Controls.ProgressBar { Size = new Size(200, 30), Value = 0 };
			using (var bitmap = new Bitmap(200, 30))
				bar.DrawToBitmap(bitmap, new Rectangle(0, 0, 200, 30));
		}

		[Fact]
		public void PieSpinStartedTwiceStepsOncePerTick()
		{
			var spin = new PieSpin { Value = 0 };
			spin.StartAuto(50, 5);
			spin.StartAuto(50, 5);
			var clock = Stopwatch.StartNew();
			// Pumps messages so the timer can tick; the five-second cap ends the loop if nothing
			// changes.
			while (spin.Value == 0 && clock.ElapsedMilliseconds < 5000)
				Application.DoEvents();
			spin.StopAuto();
			// One tick adds the step of 5; a doubled timer would reach 10.
			Assert.Equal(5, spin.Value);
		}

		[Fact]
		public void PieSpinRunsOneStepPastMaximumThenWrapsToZero()
		{
			var spin = new PieSpin { Maximum = 100, Value = 100 };
			int highest = 0;
			spin.StartAuto(50, 5);
			var clock = Stopwatch.StartNew();
			while (spin.Value != 0 && clock.ElapsedMilliseconds < 5000)
			{
				highest = Math.Max(highest, spin.Value);
				Application.DoEvents();
			}
			spin.StopAuto();
			// From 100, one step reaches 105, past Maximum, before the next tick wraps to 0.
			Assert.Equal(105, highest);
			Assert.Equal(0, spin.Value);
		}
	}
}
