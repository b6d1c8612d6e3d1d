/*
 * Builds one window holding an instance of each progress control and animates three of them:
 * CircularProgress and PacMan through Autostart, and PieSpin through StartAuto. The Indicator's
 * ValueChanged handler turns the clicked dot into a percentage for the ProgressBar, so clicking
 * dots moves the bar.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using ProgressControls.Controls;
using ProgressBar = ProgressControls.Controls.ProgressBar;

namespace ProgressControls.Example
{
	// Shows the six controls of the library in one window.
	static class Program
	{
		[STAThread]
		static void Main()
		{
			var form = new Form { Text = "ProgressControls", ClientSize = new Size(560, 260) };
			var pieSpin = new PieSpin { Location = new Point(130, 10), Size = new Size(100, 100) };
			var indicator = new Indicator { Location = new Point(10, 200), Size = new Size(200, 30), Maximum = 6 };
			var bar = new ProgressBar { Location = new Point(10, 140), Size = new Size(330, 40), Value = 30 };
			form.Controls.Add(new CircularProgress { Location = new Point(10, 10), Size = new Size(100, 100), Autostart = true });
			form.Controls.Add(pieSpin);
			form.Controls.Add(new PacMan { Location = new Point(250, 10), Size = new Size(100, 100), Autostart = true });
			form.Controls.Add(new PieProgress { Location = new Point(370, 10), Size = new Size(100, 100), Value = 70 });
			form.Controls.Add(bar);
			form.Controls.Add(indicator);
			// Integer division with Maximum 6 maps dot 3 to 3*100/6 = 50 and dot 1 to 16.
			indicator.ValueChanged += (sender, value) => { bar.Value = value * 100 / indicator.Maximum; bar.Invalidate(); };
			pieSpin.StartAuto();
			// Blocks on the message loop until the form closes.
			Application.Run(form);
		}
	}
}
