using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace Telsano.Graph
{
	/// <summary>
	/// Summary of AwGraph.
	/// </summary>
	public class AwGraph : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Docked to fill the control, so the image area follows the control's size.
		/// </summary>
		private System.Windows.Forms.PictureBox pictureDisplayPanel;
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// All graph state is held here. Every property and method of this control only forwards to
		/// this object, so defaults and limits are applied in AwGraphBuild.
		/// </summary>
		private AwGraphBuild _graphBuild;



		#region Constructor, Destructor

		///<summary>
		///Constructor of AwGraph class.
		///</summary>
		public AwGraph()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();

			// AwGraphBuild is given the PictureBox, so it has to be created after
			// InitializeComponent has made pictureDisplayPanel. Swapping these two lines would
			// pass null.
			_graphBuild = new AwGraphBuild( pictureDisplayPanel );
		}


		///<summary>
		///Clean up any resources being used.
		///</summary>
		protected override void Dispose( bool disposing )
		{
			// Managed components are released only on an explicit Dispose and not during
			// finalization. Releasing them during finalization could touch objects that are
			// already collected.
			if( disposing )
			{
				if( components != null )
				{
					components.Dispose();
				}
			}
			// The base call must still run when disposing is false so that the control's own
			// handle is released.
			base.Dispose( disposing );
		}

		#endregion // Constructor, Destructor



		#region Component Designer generated code

		/// <summary>
		/// The designer rewrites this method, so hand edits here may be lost.
		/// </summary>
		private void InitializeComponent()
		{
			this.pictureDisplayPanel = new System.Windows.Forms.PictureBox();
			this.SuspendLayout();
			// 
			// pictureDisplayPanel
			// 
			this.pictureDisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pictureDisplayPanel.Name = "pictureDisplayPanel";
			this.pictureDisplayPanel.Size = new System.Drawing.Size( 600, 300 );
			this.pictureDisplayPanel.TabIndex = 2;
			this.pictureDisplayPanel.TabStop = false;
			// 
			// AwGraph
			// 
			this.Controls.AddRange( new System.Windows.Forms.Control[] {
				this.pictureDisplayPanel } );
			this.Name = "AwGraph";
			this.Size = new System.Drawing.Size( 600, 300 );
			this.ResumeLayout( false );
		}

		#endregion // Component Designer generated code



		#region Properties

		/// <summary>
		/// Value that indicates whether the graph data crosses the border lines.
		///</summary>
		[Category("Graph")]
		[DefaultValue( true )]
		[Description("Value that indicates whether the graph data crosses the border lines.")]
		public bool CrossBorder
		{
			get{ return this._graphBuild.CrossBorder; }
			set{ this._graphBuild.CrossBorder = value; }
		}

		/// <summary>
		/// Value that indicates the maximum that can display in the graph.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 100.0f )]
		[RefreshProperties( RefreshProperties.Repaint )]
		[Description("Value that indicates the maximum that can display in the graph.")]
		public float MaxValue
		{
			// RefreshProperties.Repaint makes the property grid read the other values again after
			// a change, since the scale range may affect what AwGraphBuild reports.
			get{ return this._graphBuild.MaxValue; }
			set{ this._graphBuild.MaxValue = value; }
		}

		/// <summary>
		/// Value that indicates the minimum that can display in the graph.
		///</summary>
		[Category("Graph")]
		[DefaultValue( -100.0f )]
		[RefreshProperties( RefreshProperties.Repaint )]
		[Description("Value that indicates the minimum that can display in the graph.")]
		public float MinValue
		{
			get{ return this._graphBuild.MinValue; }
			set{ this._graphBuild.MinValue = value; }
		}

		/// <summary>
		/// Value that indicates the base value of the graph.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 0.0f )]
		[Description("Value that indicates the base value of the graph.")]
		public float BaseValue
		{
			get{ return this._graphBuild.BaseValue; }
			set{ this._graphBuild.BaseValue = value; }
		}

		/// <summary>
		/// Value that indicates the page break interval.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 100 )]
		[Description("Value that indicates the page break interval.")]
		public int PageBreakInterval
		{
			// The number of items on one page. PageCount, CurrentPageIndex and the Move methods
			// are derived from it in AwGraphBuild.
			get{ return this._graphBuild.PageBreakInterval; }
			set{ this._graphBuild.PageBreakInterval = value; }
		}

		/// <summary>
		/// Value that indicates the interval of the value scale lines.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 20.0f )]
		[Description("Value that indicates the interval of the value scale lines.")]
		public float ValueScaleLineInterval
		{
			get{ return this._graphBuild.ValueScaleLineInterval; }
			set{ this._graphBuild.ValueScaleLineInterval = value; }
		}

		/// <summary>
		/// Value that indicates the interval of the value labels.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 20.0f )]
		[Description("Value that indicates the interval of the value labels.")]
		public float ValueLabelInterval
		{
			get{ return this._graphBuild.ValueLabelInterval; }
			set{ this._graphBuild.ValueLabelInterval = value; }
		}

		/// <summary>
		/// Value that indicates the interval of the item scale lines.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 10 )]
		[Description("Value that indicates the interval of the item scale lines.")]
		public int ItemScaleLineInterval
		{
			get{ return this._graphBuild.ItemScaleLineInterval; }
			set{ this._graphBuild.ItemScaleLineInterval = value; }
		}

		/// <summary>
		/// Value that indicates the interval of the item labels.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 10 )]
		[Description("Value that indicates the interval of the item labels.")]
		public int ItemLabelInterval
		{
			get{ return this._graphBuild.ItemLabelInterval; }
			set{ this._graphBuild.ItemLabelInterval = value; }
		}

		/// <summary>
		/// Value that indicates the length of the plot area left margin. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 50 )]
		[Description("Value that indicates the length of the plot area left margin. Unit to be used is pixel.")]
		public int PlotAreaMarginLeft
		{
			get{ return this._graphBuild.PlotAreaMarginLeft; }
			// A negative value is ignored without an error, so the previous margin stays. For
			// example, setting -5 leaves 50 in place. The other margins pass any value straight
			// through.
			set{ if( 0 <= value ) { this._graphBuild.PlotAreaMarginLeft = value; } }
		}

		/// <summary>
		/// Value that indicates the length of the plot area right margin. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 50 )]
		[Description("Value that indicates the length of the plot area right margin. Unit to be used is pixel.")]
		public int PlotAreaMarginRight
		{
			get{ return this._graphBuild.PlotAreaMarginRight; }
			set{ this._graphBuild.PlotAreaMarginRight = value; }
		}

		/// <summary>
		/// Value that indicates the length of the plot area top margin. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 50 )]
		[Description("Value that indicates the length of the plot area top margin. Unit to be used is pixel.")]
		public int PlotAreaMarginTop
		{
			get{ return this._graphBuild.PlotAreaMarginTop; }
			set{ this._graphBuild.PlotAreaMarginTop = value; }
		}

		/// <summary>
		/// Value that indicates the length of the plot area bottom margin. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 50 )]
		[Description("Value that indicates the length of the plot area bottom margin. Unit to be used is pixel.")]
		public int PlotAreaMarginBottom
		{
			get{ return this._graphBuild.PlotAreaMarginBottom; }
			set{ this._graphBuild.PlotAreaMarginBottom = value; }
		}

		/// <summary>
		/// Value that indicates the gap between the plot area of the graph and the value labels. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 10 )]
		[Description("Value that indicates the gap between the plot area of the graph and the value labels. Unit to be used is pixel.")]
		public int ValueLabelGap
		{
			get{ return this._graphBuild.ValueLabelGap; }
			set{ this._graphBuild.ValueLabelGap = value; }
		}

		/// <summary>
		/// Value that indicates the gap between the plot area of the graph and the item labels. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 10 )]
		[Description("Value that indicates the gap between the plot area of the graph and the item labels. Unit to be used is pixel.")]
		public int ItemLabelGap
		{
			get{ return this._graphBuild.ItemLabelGap; }
			set{ this._graphBuild.ItemLabelGap = value; }
		}

		/// <summary>
		/// Value that indicates the width of the plot area border lines. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 2 )]
		[Description("Value that indicates the width of the plot area border lines. Unit to be used is pixel.")]
		public int PlotAreaBorderLineWidth
		{
			get{ return this._graphBuild.PlotAreaBorderLineWidth; }
			set{ this._graphBuild.PlotAreaBorderLineWidth = value; }
		}

		/// <summary>
		/// Value that indicates the width of the value base line. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 1 )]
		[Description("Value that indicates the width of the value base line. Unit to be used is pixel.")]
		public int ValueBaseLineWidth
		{
			get{ return this._graphBuild.ValueBaseLineWidth; }
			set{ this._graphBuild.ValueBaseLineWidth = value; }
		}

		/// <summary>
		/// Value that indicates the width of the value scale lines. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]

		[DefaultValue( 1 )]
		[Description("Value that indicates the width of the value scale lines. Unit to be used is pixel.")]
		public int ValueScaleLineWidth
		{
			get{ return this._graphBuild.ValueScaleLineWidth; }
			set{ this._graphBuild.ValueScaleLineWidth = value; }
		}

		/// <summary>
		/// Value that indicates the width of the item scale lines. Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 1 )]
		[Description("Value that indicates the width of the item scale lines. Unit to be used is pixel.")]
		public int ItemScaleLineWidth
		{
			get{ return this._graphBuild.ItemScaleLineWidth; }
			set{ this._graphBuild.ItemScaleLineWidth = value; }
		}

		/// <summary>
		/// Value that indicates the width of the series lines (polygonal lines). Unit to be used is pixel.
		///</summary>
		[Category("Graph")]
		[DefaultValue( 1 )]
		[Description("Value that indicates the width of the series lines (polygonal lines). Unit to be used is pixel.")]
		public int SeriesLineWidth
		{
			get{ return this._graphBuild.SeriesLineWidth; }
			set{ this._graphBuild.SeriesLineWidth = value; }
		}

		/// <summary>
		/// Value that indicates the size of markers. Unit to be used is pixel.
		///</summary>
		private bool ShouldSerializeMarkerSize()
		{
			// The designer calls this by name to decide whether MarkerSize is written out. It must
			// return false for exactly the value that ResetMarkerSize restores, 3 by 3, or a reset
			// property would still be serialized.
			return( this._graphBuild.MarkerSize.Width != 3 || this._graphBuild.MarkerSize.Height != 3 );
		}

		/// <summary>
		/// Found by name from the property MarkerSize, so it lets the designer's Reset command
		/// work. The Size here must stay equal to the one checked in ShouldSerializeMarkerSize.
		/// </summary>
		private void ResetMarkerSize()
		{
			this._graphBuild.MarkerSize = new Size( 3, 3 );
		}
		
		/// <summary>
		/// MarkerSize has no DefaultValue attribute because its default is held in the
		/// ShouldSerialize and Reset pair above.
		/// </summary>
		[Category("Graph")]
		[Description("Value that indicates the size of markers. Unit to be used is pixel.")]
		public Size MarkerSize
		{
			get{ return this._graphBuild.MarkerSize; }
			set{ this._graphBuild.MarkerSize = value; }
		}

		/// <summary>
		/// Font of the value labels.
		///</summary>
		private bool ShouldSerializeValueLabelFont()
		{
			// The comparison is by reference, not by font value, so only the exact
			// Control.DefaultFont instance counts as the default. A Font built with the same
			// family, size and style is a different object and is still written out by the
			// designer.
			return (object)Control.DefaultFont != (object)_graphBuild.ValueLabelFont;
		}

		/// <summary>
		/// Restores the font that ShouldSerializeValueLabelFont treats as the default. It assigns
		/// the shared Control.DefaultFont object so that the reference test there gives false
		/// afterwards.
		/// </summary>
		private void ResetValueLabelFont()
		{
			this._graphBuild.ValueLabelFont = Control.DefaultFont;
		}

		[Category("Graph")]
		[Description("Font of the value labels.")]
		public Font ValueLabelFont
		{
			get{ return this._graphBuild.ValueLabelFont; }
			set{ this._graphBuild.ValueLabelFont = value; }
		}

		/// <summary>
		/// Font of the item labels.
		///</summary>
		private bool ShouldSerializeItemLabelFont()
		{
			// Reference comparison as for the value label font: an equal but separate Font
			// instance is serialized, and only Control.DefaultFont itself is left out.
			return (object)Control.DefaultFont != (object)_graphBuild.ItemLabelFont;
		}

		/// <summary>
		/// Restores the default item label font. Assigning the Control.DefaultFont object itself is
		/// what makes ShouldSerializeItemLabelFont return false.
		/// </summary>
		private void ResetItemLabelFont()
		{
			this._graphBuild.ItemLabelFont = Control.DefaultFont;
		}

		[Category("Graph")]
		[Description("Font of the item labels.")]
		public Font ItemLabelFont
		{
			get{ return this._graphBuild.ItemLabelFont; }
			set{ this._graphBuild.ItemLabelFont = value; }
		}

		/// <summary>
		/// Value that indicates the graph area background color.
		///</summary>
		private bool ShouldSerializeGraphAreaBackColor()
		{
			// This pair stands in for a DefaultValue attribute. White here and in
			// ResetGraphAreaBackColor must match, or the designer will keep serializing a reset
			// color.
			return( !this._graphBuild.GraphAreaBackColor.Equals( Color.White ) );
		}

		private void ResetGraphAreaBackColor()
		{
			this._graphBuild.GraphAreaBackColor = Color.White;
		}
		
		[Category("Graph")]
		[Description("Value that indicates the graph area background color.")]
		public Color GraphAreaBackColor
		{
			get{ return this._graphBuild.GraphAreaBackColor; }
			set{ this._graphBuild.GraphAreaBackColor = value; }
		}

		/// <summary>
		/// Value that indicates the plot area background color.
		///</summary>
		private bool ShouldSerializePlotAreaBackColor()
		{
			// The default is White, and it must match ResetPlotAreaBackColor.
			return( !this._graphBuild.PlotAreaBackColor.Equals( Color.White ) );
		}

		private void ResetPlotAreaBackColor()
		{
			this._graphBuild.PlotAreaBackColor = Color.White;
		}
		
		[Category("Graph")]
		[Description("Value that indicates the plot area background color.")]
		public Color PlotAreaBackColor
		{
			get{ return this._graphBuild.PlotAreaBackColor; }
			set{ this._graphBuild.PlotAreaBackColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the plot area border lines.
		///</summary>
		private bool ShouldSerializePlotAreaBorderLineColor()
		{
			// The default is Gray, and it must match ResetPlotAreaBorderLineColor.
			return( !this._graphBuild.PlotAreaBorderLineColor.Equals( Color.Gray ) );
		}

		private void ResetPlotAreaBorderLineColor()
		{
			this._graphBuild.PlotAreaBorderLineColor = Color.Gray;
		}

		[Category("Graph")]
		[Description("Value that indicates color of the plot area border lines.")]
		public Color PlotAreaBorderLineColor
		{
			get{ return this._graphBuild.PlotAreaBorderLineColor; }
			set{ this._graphBuild.PlotAreaBorderLineColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the value base line.
		///</summary>
		private bool ShouldSerializeValueBaseLineColor()
		{
			// The default is Gray, and it must match ResetValueBaseLineColor.
			return( !this._graphBuild.ValueBaseLineColor.Equals( Color.Gray ) );
		}

		private void ResetValueBaseLineColor()
		{
			this._graphBuild.ValueBaseLineColor = Color.Gray;
		}

		[Category("Graph")]
		[Description("Value that indicates color of the value base line.")]
		public Color ValueBaseLineColor
		{
			get{ return this._graphBuild.ValueBaseLineColor; }
			set{ this._graphBuild.ValueBaseLineColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the value scale lines.
		///</summary>
		private bool ShouldSerializeValueScaleLineColor()
		{
			// The default is LightGray, and it must match ResetValueScaleLineColor.
			return( !this._graphBuild.ValueScaleLineColor.Equals( Color.LightGray ) );
		}

		private void ResetValueScaleLineColor()
		{
			this._graphBuild.ValueScaleLineColor = Color.LightGray;
		}
		
		[Category("Graph")]
		[Description("Value that indicates color of the value scale lines.")]
		public Color ValueScaleLineColor
		{
			get{ return this._graphBuild.ValueScaleLineColor; }
			set{ this._graphBuild.ValueScaleLineColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the item scale lines.
		///</summary>
		private bool ShouldSerializeItemScaleLineColor()
		{
			// The default is LightGray, and it must match ResetItemScaleLineColor.
			return( !this._graphBuild.ItemScaleLineColor.Equals( Color.LightGray ) );
		}

		private void ResetItemScaleLineColor()
		{
			this._graphBuild.ItemScaleLineColor = Color.LightGray;
		}
		
		[Category("Graph")]
		[Description("Value that indicates color of the item scale lines.")]
		public Color ItemScaleLineColor
		{
			get{ return this._graphBuild.ItemScaleLineColor; }
			set{ this._graphBuild.ItemScaleLineColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the value labels.
		///</summary>
		private bool ShouldSerializeValueLabelColor()
		{
			// The default is Black, and it must match ResetValueLabelColor.
			return( !this._graphBuild.ValueLabelColor.Equals( Color.Black ) );
		}

		private void ResetValueLabelColor()
		{
			this._graphBuild.ValueLabelColor = Color.Black;
		}

		[Category("Graph")]
		[Description("Value that indicates color of the value labels.")]
		public Color ValueLabelColor
		{
			get{ return this._graphBuild.ValueLabelColor; }
			set{ this._graphBuild.ValueLabelColor = value; }
		}

		/// <summary>
		/// Value that indicates color of the item labels.
		///</summary>
		private bool ShouldSerializeItemLabelColor()
		{
			// The default is Black, and it must match ResetItemLabelColor.
			return( !this._graphBuild.ItemLabelColor.Equals( Color.Black ) );
		}

		private void ResetItemLabelColor()
		{
			this._graphBuild.ItemLabelColor = Color.Black;
		}

		[Category("Graph")]
		[Description("Value that indicates color of the item labels.")]
		public Color ItemLabelColor
		{
			get{ return this._graphBuild.ItemLabelColor; }
			set{ this._graphBuild.ItemLabelColor = value; }
		}

		/// <summary>
		/// Value that indicates the default color of the series.
		///</summary>
		private bool ShouldSerializeSeriesDefaultColor()
		{
			// The default is Black, and it must match ResetSeriesDefaultColor.
			return( !this._graphBuild.SeriesDefaultColor.Equals( Color.Black ) );
		}

		private void ResetSeriesDefaultColor()
		{
			this._graphBuild.SeriesDefaultColor = Color.Black;
		}

		[Category("Graph")]
		[Description("Value that indicates the default color of the series.")]
		public Color SeriesDefaultColor
		{
			get{ return this._graphBuild.SeriesDefaultColor; }
			set{ this._graphBuild.SeriesDefaultColor = value; }
		}

		/// <summary>
		/// AwGraphBuild class object to control this AwGraph object.
		///</summary>
		[Browsable(false)]
		public AwGraphBuild GraphBuild
		{
			// Exposed so callers can reach the builder directly. Any changes made that way are the
			// same state this control shows, because nothing is copied.
			get{ return this._graphBuild; }
		}

		/// <summary>
		/// PictureBox control that displays the graph image.
		///</summary>
		[Browsable(false)]
		public PictureBox DisplayPanel
		{
			// Returns the builder's panel, which is the pictureDisplayPanel handed over in the
			// constructor.
			get{ return this._graphBuild.DisplayPanel; }
		}

		/// <summary>
		/// Value that indicates the total number of series.
		///</summary>
		[Browsable(false)]
		public int SeriesCount
		{
			// Hidden from the designer, so it is never serialized and has to be set in code at run
			// time.
			get{ return this._graphBuild.SeriesCount; }
			set{ this._graphBuild.SeriesCount = value; }
		}

		/// <summary>
		/// Value that indicates the last item index of the graph data.
		///</summary>
		[Browsable(false)]
		public int LastItemIndex
		{
			get{ return this._graphBuild.LastItemIndex; }
		}

		/// <summary>
		/// Zero-based page index value that indicates the offset of the graph items.
		///</summary>
		[Browsable(false)]
		public int CurrentPageIndex
		{
			// Zero based, while CurrentPageNumber is one based. On the first page the two read 0
			// and 1.
			get{ return this._graphBuild.CurrentPageIndex; }
		}

		/// <summary>
		/// One-based page number value that indicates the offset of the graph items.
		///</summary>
		[Browsable(false)]
		public int CurrentPageNumber
		{
			get{ return this._graphBuild.CurrentPageNumber; }
		}

		/// <summary>
		/// Value that indicates total page count.
		///</summary>
		[Browsable(false)]
		public int PageCount
		{
			get{ return this._graphBuild.PageCount; }
		}

		/// <summary>
		/// Series name set.
		///</summary>
		[Browsable(false)]
		public string[] SeriesName
		{
			// Returns the builder's array itself, so changes made to its elements by a caller
			// reach the builder.
			get{ return this._graphBuild.SeriesName; }
		}

		/// <summary>
		/// Series color set.
		///</summary>
		[Browsable(false)]
		public Color[] SeriesColor
		{
			// Returns the builder's array in the same way as SeriesName.
			get{ return this._graphBuild.SeriesColor; }
		}

		#endregion // Properties

		#region Implementation of AwGraphBuild class

		///<summary>
		///Set a data value to the specified graph item index and the series index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<param name="seriesIndex">Zero-based series index value.</param>
		///<param name="value">The data value.</param>
		///<param name="update">Indicates whether update the graph image.</param>
		public void SetValue( int itemIndex, int seriesIndex, float value, bool update )
		{
			// When update is false the image is not redrawn. Several values can be set this way,
			// followed by one call to UpdateDisplayPanel.
			this._graphBuild.SetValue( itemIndex, seriesIndex, value, update );
		}

		///<summary>
		///Gets a data value of the specified graph item index and the series index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<param name="seriesIndex">Zero-based series index value.</param>
		///<returns>The data value.</returns>
		public float GetValue( int itemIndex, int seriesIndex )
		{
			return this._graphBuild.GetValue( itemIndex, seriesIndex );
		}

		///<summary>
		///Clear a data value of the specified graph item index and the series index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<param name="seriesIndex">Zero-based series index value.</param>
		///<param name="update">Indicates whether update the graph image.</param>
		public void ClearValue( int itemIndex, int seriesIndex, bool update )
		{
			// The update flag works as in SetValue. Pass false while clearing many cells.
			this._graphBuild.ClearValue( itemIndex, seriesIndex, update );
		}

		///<summary>
		///Set a graph item text to the specified graph item index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<param name="itemText">The item text.</param>
		///<param name="update">Indicates whether update the graph image.</param>
		public void SetItemText( int itemIndex, string itemText, bool update )
		{
			this._graphBuild.SetItemText( itemIndex, itemText, update );
		}

		///<summary>
		///Gets a graph item text of the specified graph item index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<returns>The item text.</returns>
		public string GetItemText( int itemIndex )
		{
			return this._graphBuild.GetItemText( itemIndex );
		}

		///<summary>
		///Clear a graph item text of the specified graph item index.
		///</summary>
		///<param name="itemIndex">Zero-based item index value.</param>
		///<param name="update">Indicates whether update the graph image.</param>
		public void ClearItemText( int itemIndex, bool update )
		{
			this._graphBuild.ClearItemText( itemIndex, update );
		}

		///<summary>
		///Reset all data of the graph.
		///</summary>
		///<param name="update">Indicates whether update the graph image.</param>
		public void Reset( bool update )
		{
			// This clears the data only. The designer properties above belong to the builder's
			// settings and are not data.
			this._graphBuild.Reset( update );
		}

		///<summary>
		///Update the graph image.
		///</summary>
		public void UpdateDisplayPanel()
		{
			this._graphBuild.UpdateDisplayPanel();
		}

		///<summary>
		///Move to the first page of the graph.
		///</summary>
		///<param name="update">Indicates whether update the graph image.</param>
		public void MoveFirstPage( bool update )
		{
			this._graphBuild.MoveFirstPage( update );
		}

		///<summary>
		///Move to the previous page of the graph.
		///</summary>
		///<param name="update">Indicates whether update the graph image.</param>
		public void MovePreviousPage( bool update )
		{
			this._graphBuild.MovePreviousPage( update );
		}

		///<summary>
		///Move to the next page of the graph.
		///</summary>
		///<param name="update">Indicates whether update the graph image.</param>
		public void MoveNextPage( bool update )
		{
			this._graphBuild.MoveNextPage( update );
		}

		///<summary>
		///Move to the last page of the graph.
		///</summary>
		///<param name="update">Indicates whether update the graph image.</param>
		public void MoveLastPage( bool update )
		{
			this._graphBuild.MoveLastPage( update );
		}

		///<summary>
		///Move to the specified page of the graph.
		///</summary>
		///<param name="destPageNum">Page number to move.</param>
		///<param name="update">Indicates whether update the graph image.</param>
		public void MovePage( int destPageNum, bool update )
		{
			// destPageNum is a one based page number, like CurrentPageNumber, and not the zero
			// based CurrentPageIndex.
			this._graphBuild.MovePage( destPageNum, update );
		}

		#endregion // Implementation of AwGraphBuild class
	}
}
