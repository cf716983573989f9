/*
 * Hosts a print preview control whose CurrentPageChanged event calls DrawPage, which draws charts
 * through the builder passed to the constructor. Load restores the window's place and size, tells
 * the builder the paper size in the preview's orientation, and sets the page count. Closing saves
 * place and size again. Title, PreviewPageCount and DrawPage are virtual, so a derived style can
 * change the page layout while reusing the window.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Telsano.Graph;
using Telsano.Utility;

namespace NetGraph
{
	/// <summary>
	/// Preview, style 1: one chart a landscape page, on the print preview control of the Visual
	/// Basic .NET edition. Style 2 (FormPreview02) differs only in its pages.
	/// </summary>
	public class FormPreview01 : System.Windows.Forms.Form
	{
		#region || Controls ||

		protected Telsano.PrintPreview.AwPrintPreview awPrintPreview1;
		private System.Windows.Forms.ToolBarButton toolBarButton1;
		private System.Windows.Forms.ImageList imageList1;
		private System.Windows.Forms.Panel panelToolBar;
		private System.Windows.Forms.ToolBar toolBar1;
		private System.ComponentModel.IContainer components;
		#endregion

		protected AwGraphBuild _graphBuild;

		#region || Constructor/Destructor ||

		/// <summary>graphBuild is used in Load, so it must not be null.</summary>
		public FormPreview01(AwGraphBuild graphBuild)
		{
			InitializeComponent();
			// _graphBuild is set after InitializeComponent, so nothing run there may read it;
			// Load, which comes later, is its first user.
			_graphBuild = graphBuild;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		#endregion

		#region || Windows Form Designer generated code ||

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(FormPreview01));
			this.imageList1 = new System.Windows.Forms.ImageList(this.components);
			this.panelToolBar = new System.Windows.Forms.Panel();
			this.toolBar1 = new System.Windows.Forms.ToolBar();
			this.toolBarButton1 = new System.Windows.Forms.ToolBarButton();
			this.awPrintPreview1 = new Telsano.PrintPreview.AwPrintPreview();
			this.panelToolBar.SuspendLayout();
			this.SuspendLayout();
			//
			// imageList1
			//
			this.imageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
			this.imageList1.ImageSize = new System.Drawing.Size(16, 16);
			this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
			this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
			//
			// panelToolBar
			//
			this.panelToolBar.Controls.AddRange(new System.Windows.Forms.Control[] { this.toolBar1 });
			this.panelToolBar.Location = new System.Drawing.Point(339, 0);
			this.panelToolBar.Name = "panelToolBar";
			this.panelToolBar.Size = new System.Drawing.Size(200, 23);
			this.panelToolBar.TabIndex = 1;
			//
			// toolBar1
			//
			this.toolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
			this.toolBar1.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] { this.toolBarButton1 });
			this.toolBar1.Divider = false;
			this.toolBar1.DropDownArrows = true;
			this.toolBar1.ImageList = this.imageList1;
			this.toolBar1.Name = "toolBar1";
			this.toolBar1.ShowToolTips = true;
			this.toolBar1.Size = new System.Drawing.Size(200, 23);
			this.toolBar1.TabIndex = 0;
			this.toolBar1.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar1_ButtonClick);
			//
			// toolBarButton1
			//
			this.toolBarButton1.ImageIndex = 0;
			this.toolBarButton1.ToolTipText = "Update";
			//
			// awPrintPreview1
			//
			this.awPrintPreview1.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom
				| System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
			this.awPrintPreview1.DocumentName = "Sample data";
			this.awPrintPreview1.HandCursorEnabled = true;
			this.awPrintPreview1.Name = "awPrintPreview1";
			this.awPrintPreview1.PaperOrientation = System.Windows.Forms.Orientation.Horizontal;
			this.awPrintPreview1.PreviewScale = 1.0F;
			this.awPrintPreview1.Size = new System.Drawing.Size(793, 574);
			this.awPrintPreview1.TabIndex = 0;
			// The preview's event types share their full names with this program's own, so the
			// handler is a lambda.
			this.awPrintPreview1.CurrentPageChanged += (sender, e) => DrawPage(e.Graphics, e.PageNumber);
			//
			// FormPreview01
			//
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(792, 573);
			this.Controls.AddRange(new System.Windows.Forms.Control[] { this.panelToolBar, this.awPrintPreview1 });
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "FormPreview01";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Preview";
			this.Load += new System.EventHandler(this.FormPreview01_Load);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.FormPreview01_Closing);
			this.Resize += new System.EventHandler(this.FormPreview01_Refresh);
			this.Activated += new System.EventHandler(this.FormPreview01_Refresh);
			this.panelToolBar.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		#endregion

		#region || Pages of this style ||

		protected virtual string Title
		{
			get { return "Sample Data  ( Preview Style - e.g. 1 )"; }
		}

		protected virtual int PreviewPageCount
		{
			get { return _graphBuild.PageCount; }
		}

		/// <summary>
		/// PageNumber starts at 1 while PrintGraph takes a zero-based chart index. Margins: 20 +
		/// 257 + 20 = 297 across, 20 + 170 + 20 = 210 down.
		/// </summary>
		protected virtual void DrawPage(Graphics g, int pageNumber)
		{
			_graphBuild.PrintGraph(g, pageNumber - 1, new PointF(20, 20), new SizeF(257, 170));
		}
		#endregion

		#region || Event handlers ||

		private void FormPreview01_Load(object sender, System.EventArgs e)
		{
			this.Text = Title;

			AwFormSetting frmsetting = new AwFormSetting();
			frmsetting.RestoreLocation(this);
			frmsetting.RestoreSize(this);

			// Any orientation other than Vertical swaps width and height, so the builder gets a
			// landscape page as such.
			if (awPrintPreview1.PaperOrientation == System.Windows.Forms.Orientation.Vertical)
				_graphBuild.PaperSize = new SizeF(awPrintPreview1.PaperSize.Width, awPrintPreview1.PaperSize.Height);
			else
				_graphBuild.PaperSize = new SizeF(awPrintPreview1.PaperSize.Height, awPrintPreview1.PaperSize.Width);

			// The count is set before Refresh, so the preview draws with the builder's current
			// number of charts.
			awPrintPreview1.PageCount = PreviewPageCount;
			awPrintPreview1.Refresh();
		}

		private void FormPreview01_Closing(object sender, CancelEventArgs e)
		{
			AwFormSetting frmsetting = new AwFormSetting();
			frmsetting.SaveLocation(this);
			frmsetting.SaveSize(this);
		}

		/// <summary>
		/// Shared by Resize and Activated, so the page is redrawn when the window changes size or
		/// is activated again.
		/// </summary>
		private void FormPreview01_Refresh(object sender, System.EventArgs e)
		{
			awPrintPreview1.Refresh();
		}

		private void toolBar1_ButtonClick(object sender, ToolBarButtonClickEventArgs e)
		{
			// Index 0 is the toolbar's only button; it recounts the pages, so charts added to the
			// builder since Load get pages.
			if (toolBar1.Buttons.IndexOf(e.Button) == 0)	// Redo
			{
				awPrintPreview1.PageCount = PreviewPageCount;
				awPrintPreview1.Refresh();
			}
		}
		#endregion
	}
}
