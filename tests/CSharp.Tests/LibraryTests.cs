/*
 * Checks the graph controls of two library parts, each loaded under its own extern alias because
 * both declare Telsano.Graph.AwGraph.
 */
extern alias part003;
extern alias part006;
using System.Drawing;
using Xunit;

namespace Tests
{
	/// <summary>The C# graph controls of parts 003 and 006.</summary>
	public class LibraryTests
	{
		[Fact]
		public void GraphOf003PrintsAPageWithItsOwnPrintSettings()
		{
			var graph = new part003::Telsano.Graph.AwGraph { Size = new Size(400, 300) };
			graph.PageBreakInterval = 10;
			graph.SetValue(12, 0, 40f, true);
			// Index 12 at 10 items a page lands on the second page, so there are 2 pages.
			Assert.Equal(2, graph.PageCount);
			graph.GraphBuild.UsePrintSettings = true;
			graph.GraphBuild.PrintSettings.PlotAreaBorderLineColor = Color.Blue;
			var page = new Bitmap(400, 300);
			using (var g = Graphics.FromImage(page))
			{
				g.PageUnit = GraphicsUnit.Millimeter;
				// Page index 1 is zero-based, so it is the second page; drawn in millimetres, the
				// blue border color from the print settings must show up somewhere on the bitmap.
				graph.GraphBuild.PrintGraph(g, 1, new PointF(0, 0), new SizeF(100, 70));
			}
			bool border = false;
			for (int x = 0; x < page.Width && !border; x++)
				for (int y = 0; y < page.Height && !border; y++)
					border = page.GetPixel(x, y).ToArgb() == Color.Blue.ToArgb();
			Assert.True(border);
		}

		[Fact]
		public void GraphOf006DrawsOnItsPanelAndKeepsPagesInRange()
		{
			var graph = new part006::Telsano.Graph.AwGraph { Size = new Size(400, 300) };
			graph.SeriesCount = 2;
			graph.SeriesName[1] = "Second";
			graph.PageBreakInterval = 10;
			graph.SetValue(31, 1, -20f, true);
			Assert.Equal(4, graph.PageCount);
			// Asking for page 9 of 4 stops at the last page.
			graph.MovePage(9, true);
			Assert.Equal(4, graph.CurrentPageNumber);
			Assert.Equal(-20f, graph.GetValue(31, 1));
			Assert.Equal("Second", graph.SeriesName[1]);
			Assert.Equal(new Size(400, 300), graph.DisplayPanel.Image.Size);
		}
	}
}
