using System;
using System.Drawing;
using System.Windows.Forms;

using Telsano.Graph;

namespace NetGraph
{
	/// <summary>
	/// Preview, style 2: two charts a portrait page; otherwise the window of style 1.
	/// </summary>
	public class FormPreview02 : FormPreview01
	{
		/// <summary>graphBuild is used in Load, so it must not be null.</summary>
		public FormPreview02(AwGraphBuild graphBuild) : base(graphBuild)
		{
			this.awPrintPreview1.PaperOrientation = System.Windows.Forms.Orientation.Vertical;
			// The window's place and size are kept under this name.
			this.Name = "FormPreview02";
		}

		protected override string Title
		{
			get { return "Sample Data  ( Preview Style - e.g. 2 )"; }
		}

		/// <summary>Two charts a page, rounded up: 5 charts give 3 pages.</summary>
		protected override int PreviewPageCount
		{
			get { return (int)Math.Ceiling(_graphBuild.PageCount / 2.0); }
		}

		/// <summary>
		/// Page n holds charts 2n-2 and 2n-1, stacked: 15 + 128.5, a 10 gap, 128.5 + 15 down.
		/// </summary>
		protected override void DrawPage(Graphics g, int pageNumber)
		{
			int pageindex = pageNumber * 2 - 1;
			_graphBuild.PrintGraph(g, pageindex - 1, new PointF(15, 15), new SizeF(180, 128.5F));
			_graphBuild.PrintGraph(g, pageindex, new PointF(15, 153.5F), new SizeF(180, 128.5F));
		}
	}
}
