using System;
using System.Drawing;
using System.Windows.Forms;
using Telsano.Graph;

namespace Example
{
	/// <summary>
	/// Puts the graph control on a form, with two series and item texts, and shows it.
	/// </summary>
	internal static class Program
	{
		[STAThread]
		private static void Main()
		{
			var form = new Form { Text = "Graph example", ClientSize = new Size(640, 400) };
			var graph = new AwGraph { Dock = DockStyle.Fill };
			graph.SeriesCount = 2;
			graph.SeriesName[0] = "Sine";
			graph.SeriesName[1] = "Cosine";
			graph.SeriesColor[0] = Color.Red;
			graph.SeriesColor[1] = Color.Blue;
			for (int i = 0; i < 30; i++)
			{
				graph.SetValue(i, 0, (float)(80 * Math.Sin(i / 5.0)), false);
				graph.SetValue(i, 1, (float)(80 * Math.Cos(i / 5.0)), false);
				graph.SetItemText(i, "No." + i, false);
			}
			graph.UpdateDisplayPanel();
			form.Controls.Add(graph);
			Application.Run(form);
		}
	}
}
