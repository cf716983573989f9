/*
 * Draws a paged line graph of several data series into a bitmap shown by a PictureBox, and can
 * draw any page of the same graph onto another Graphics for printing. Values sit in
 * two-dimensional arrays indexed by item and series, with a parallel flag array marking which
 * cells hold data; capacity doubles as needed to keep a full page of room past the last item.
 * Property setters check their input, store it and redraw at once, and margin, gap and width
 * setters also store a scaled copy into the sync print settings. Each drawing routine compares its
 * Graphics with the panel's own; on any other Graphics it switches to the print location, print
 * plot size and either the user's print settings or the scaled sync copy. A mouse click maps its X
 * pixel to an item through a per-column table refilled on each panel redraw, then shows a popup
 * with the matching series value.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Telsano.Graph
{
	public class AwGraphBuild 
	{
		#region constants

		/// <summary>
		/// Starting capacity of the item arrays (10240 items); dataInitialize returns to it, and
		/// dataArrayExpand doubles from it.
		/// </summary>
		private const int DATA_ARRAY_LEN_DEFAULT = 1024 * 10;

		/// <summary>
		/// Factors that turn screen pixel settings into print units for the sync print settings,
		/// e.g. a 50 px margin becomes 15, a 10 px gap becomes 3, and a 2 px line becomes 0.4.
		/// </summary>
		private const float PRINT_RATE_PLOT_AREA_MARGIN = 0.3f;
		private const float PRINT_RATE_LABEL_GAP = 0.3f;
		private const float PRINT_RATE_LINE_WIDTH = 0.2f;
		#endregion

		#region private fields

		/// <summary>
		/// The setters keep the base value inside the closed range from _minValue to _maxValue, and
		/// keep _minValue strictly below _maxValue.
		/// </summary>
		private float _baseValue = 0.0f;
		private bool _crossBorder = true;
		private float _maxValue = 100.0f;
		private float _minValue = -100.0f;

		/// <summary>
		/// Items per page; it is also the divisor for the horizontal pitch in getValueDrawPointF,
		/// so it must stay positive.
		/// </summary>
		private int _pageBreakInterval = 100;
		private float _valueScaleLineInterval = 20.0f;
		private float _valueLabelInterval = 20.0f;
		private int _itemScaleLineInterval = 10;
		private int _itemLabelInterval = 10;

		private int _plotAreaMarginLeft = 50;
		private int _plotAreaMarginRight = 50;
		private int _plotAreaMarginTop = 50;
		private int _plotAreaMarginBottom = 50;

		private int _valueLabelGap = 10;
		private int _itemLabelGap = 10;

		private int _plotAreaBorderLineWidth = 2;
		private int _valueBaseLineWidth = 1;
		private int _valueScaleLineWidth = 1;
		private int _itemScaleLineWidth = 1;
		private int _seriesLineWidth = 1;

		/// <summary>
		/// _graphicsDisplayPanel draws into _bmpDisplayPanel, and its identity is the test every
		/// draw method uses to tell screen drawing from printing.
		/// </summary>
		private PictureBox _displayPanel;
		private Bitmap _bmpDisplayPanel;
		private Graphics _graphicsDisplayPanel;

		private Size _markerSize = new Size(3,3);

		private Font _valueLabelFont = Control.DefaultFont;
		private Font _itemLabelFont = Control.DefaultFont;

		private Color _graphAreaBackColor = Color.White;
		private Color _plotAreaBackColor = Color.White;
		private Color _plotAreaBorderLineColor = Color.Gray;
		private Color _valueBaseLineColor = Color.Gray;
		private Color _valueScaleLineColor = Color.LightGray;
		private Color _itemScaleLineColor = Color.LightGray;
		private Color _valueLabelColor = Color.Black;
		private Color _itemLabelColor = Color.Black;
		private Color _seriesDefaultColor = Color.Black;

		private int _seriesCount = 1;
		private string[] _seriesName;
		private Color[] _seriesColor;

		/// <summary>
		/// Parallel arrays of size capacity by series count: a cell counts as data only where its
		/// _valuesEnabled flag is true. _lastItemIndex is the highest item index ever set and
		/// starts at 0, so an empty graph still has one item and one page.
		/// </summary>
		private float[,] _values;
		private bool[,] _valuesEnabled;
		private int _lastItemIndex = 0;
		private String[] _itemsText;

		/// <summary>
		/// Page position: number is index plus one, and the first item index is index times
		/// _pageBreakInterval.
		/// </summary>
		private	int _currentPageNumber = 1;
		private int _currentPageIndex = 0;
		private int _currentPageFirstItemIndex = 0;
		private int _pageCount = 1;

		/// <summary>
		/// Plot area size in panel pixels, recomputed by displayPanelInitialize from the panel size
		/// minus the margins.
		/// </summary>
		private int _plotAreaWidth;
		private int _plotAreaHeight;

		private int _dataArrayLen = 1024 * 10;

		/// <summary>
		/// One entry per pixel column of the panel, holding the item index drawn near that column
		/// or -1; clicks read it to find an item.
		/// </summary>
		private int[] _displayPanelPixelItemIndex;
		/// <summary>
		/// Hit tolerance in pixels, used both for the column map and for the vertical test on a
		/// click.
		/// </summary>
		private int _itemIndexPixelTolerance = 2;

		private int _mouseX_old;
		private int _mouseY_old;
		private Label _popupInfoLabel = new Label();

		private StringFormat _formatLeft = new StringFormat();
		private StringFormat _formatCenter = new StringFormat();
		private StringFormat _formatRight = new StringFormat();
		private StringFormat _formatMiddleLeft = new StringFormat();
		private StringFormat _formatMiddleCenter = new StringFormat();
		private StringFormat _formatMiddleRight = new StringFormat();

		/// <summary>
		/// Label line heights, measured on the target Graphics at the start of each drawGraph and
		/// read by the label routines.
		/// </summary>
		private float _valueLabelFontHeight;
		private float _itemLabelFontHeight;

		/// <summary>
		/// Print placement and plot size, set by PrintGraph and read by the draw methods whenever
		/// they work on a non-panel Graphics.
		/// </summary>
		private PointF _graphPrintLocation = new PointF(0f, 0f);
		private SizeF _graphPrintSize = new System.Drawing.SizeF(100f, 50f);
		private float _plotAreaWidth_p;
		private float _plotAreaHeight_p;

		/// <summary>
		/// Default print target size for the two-argument PrintGraph, drawn from the origin.
		/// </summary>
		private SizeF _paperSize = new System.Drawing.SizeF(297f, 210f);

		/// <summary>
		/// _printSettings is handed out for editing; _printSettings_sync follows the screen
		/// settings, scaled by the print rates; _usePrintSettings picks which one printing reads.
		/// </summary>
		private AwPrintSettings _printSettings = new AwPrintSettings();
		private AwPrintSettings _printSettings_sync = new AwPrintSettings();
		private bool _usePrintSettings = false;
		#endregion

		#region constructor

		/// <param name="displayPanel"></param>
		public AwGraphBuild(PictureBox displayPanel)
		{
			// displayPanel を取得する
			//
			_displayPanel = displayPanel;

			// The popup is a hidden child of the panel, so its Left and Top are panel coordinates
			// and it moves with the panel.
			_popupInfoLabel.BorderStyle = BorderStyle.FixedSingle;
			_popupInfoLabel.BackColor = Color.LightYellow;
			_popupInfoLabel.TextAlign = ContentAlignment.MiddleCenter;
			_popupInfoLabel.Visible = false;
			_displayPanel.Controls.Add(_popupInfoLabel);

			// Resizing rebuilds the bitmap, a back color change redraws, and mouse events drive
			// the popup.
			_displayPanel.SizeChanged 
				+= new EventHandler(this.displayPanel_SizeChanged);
			_displayPanel.BackColorChanged 
				+= new EventHandler(this.displayPanel_BackColorChanged);
			_displayPanel.MouseMove 
				+= new MouseEventHandler(this.displayPanel_MouseMove);
			_displayPanel.MouseDown 
				+= new MouseEventHandler(this.displayPanel_MouseDown);

			// NoClip lets text run past its layout rectangle rather than being cut at the edge.
			_formatLeft.Alignment = StringAlignment.Near;
			_formatCenter.Alignment = StringAlignment.Center;
			_formatRight.Alignment = StringAlignment.Far;
			_formatLeft.FormatFlags = StringFormatFlags.NoClip;
			_formatCenter.FormatFlags = StringFormatFlags.NoClip;
			_formatRight.FormatFlags = StringFormatFlags.NoClip;

			// The Middle formats also center text vertically in its rectangle; only
			// _formatMiddleRight and _formatCenter are used for drawing.
			_formatMiddleLeft.LineAlignment = StringAlignment.Center;
			_formatMiddleCenter.LineAlignment = StringAlignment.Center;
			_formatMiddleRight.LineAlignment = StringAlignment.Center;
			_formatMiddleLeft.Alignment = StringAlignment.Near;
			_formatMiddleCenter.Alignment = StringAlignment.Center;
			_formatMiddleRight.Alignment = StringAlignment.Far;
			_formatMiddleLeft.FormatFlags = StringFormatFlags.NoClip;
			_formatMiddleCenter.FormatFlags = StringFormatFlags.NoClip;
			_formatMiddleRight.FormatFlags = StringFormatFlags.NoClip;

			// Order matters: dataInitialize creates the arrays and series names,
			// displayPanelInitialize creates the bitmap, Graphics and plot size, and only then can
			// the first draw run.
			this.dataInitialize();
			this.displayPanelInitialize();
			this.drawGraphDisplayPanel();
		}
		#endregion

		#region public methods

		/// <summary>
		/// True makes a page show _pageBreakInterval + 1 points, its last point repeating the next
		/// page's first; false shows _pageBreakInterval points, each shifted half an item pitch
		/// into its own cell.
		/// </summary>
		public bool CrossBorder
		{
			get { return _crossBorder;}
			set
			{
				_crossBorder = value;
				this.drawGraphDisplayPanel();
			}
		}

		/// <summary>
		/// Ignored unless above the minimum; the base value is pulled down with it, e.g. min -100,
		/// base 0, new max -50 moves the base to -50.
		/// </summary>
		public float MaxValue
		{
			get { return _maxValue;}
			set
			{
				if(_minValue < value)
				{
					_maxValue = value;
					if(_maxValue < _baseValue)
					{
						_baseValue = _maxValue;
					}
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Ignored unless below the maximum; the base value is pulled up with it when needed.
		/// </summary>
		public float MinValue
		{
			get { return _minValue;}
			set
			{
				if(value < _maxValue)
				{
					_minValue = value;
					if(_baseValue < _minValue)
					{
						_baseValue = _minValue;
					}
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// A base value outside the current range is ignored, not clamped.
		/// </summary>
		public float BaseValue
		{
			get { return _baseValue;}
			set
			{
				if(_minValue <= value && value <= _maxValue)
				{
					_baseValue = value;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero or negative intervals are ignored, since the interval divides the plot width.
		/// </summary>
		public int PageBreakInterval
		{
			get { return _pageBreakInterval;}
			set
			{
				if(0 < value)
				{
					_pageBreakInterval = value;
					// The page count is recomputed from the data length. For example, 250 items
					// (last index 249) with interval 100 gives 3 pages. The arrays and the current
					// page (kept, or the last page) follow.
					_pageCount = (int)System.Math.Ceiling(
						(float)(_lastItemIndex + 1) / (float)_pageBreakInterval);
					// Capacity must reach the last item plus a page, e.g. capacity 10240, last
					// index 10200, interval 100 needs 10300, so the arrays double once to 20480.
					while(_dataArrayLen < _lastItemIndex + _pageBreakInterval)
					{
						dataArrayExpand();
					}
					// MovePage clamps the kept page number to the new page count and recomputes
					// the page's first item.
					this.MovePage(_currentPageNumber, false);
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Must be positive: a zero interval would give a zero step, and the scale line loops in
		/// drawLines would never end.
		/// </summary>
		public float ValueScaleLineInterval
		{
			get { return _valueScaleLineInterval;}
			set
			{
				if(0f < value)
				{
					_valueScaleLineInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Must be positive; it divides the value span when drawLabels counts labels.
		/// </summary>
		public float ValueLabelInterval
		{
			get { return _valueLabelInterval;}
			set
			{
				if(0f < value)
				{
					_valueLabelInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Must be positive: a zero interval gives a zero step in the item scale line loop.
		/// </summary>
		public int ItemScaleLineInterval
		{
			get { return _itemScaleLineInterval;}
			set
			{
				if(0 < value)
				{
					_itemScaleLineInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Must be positive: it is the loop step when drawLabels walks item labels.
		/// </summary>
		public int ItemLabelInterval
		{
			get { return _itemLabelInterval;}
			set
			{
				if(0 < value)
				{
					_itemLabelInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Accepted only if a positive plot width remains, e.g. on a 400 px panel with a right
		/// margin of 50 the left margin must be below 350; the bitmap is then rebuilt so the plot
		/// size follows.
		/// </summary>
		public int PlotAreaMarginLeft
		{
			get { return _plotAreaMarginLeft;}
			set
			{
				if(0 <= value
					&& value < _displayPanel.Width - _plotAreaMarginRight)
				{
					_plotAreaMarginLeft = value;
					_printSettings_sync.PlotAreaMarginLeft = 
						_plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Same rule as the left margin, checked against the current left margin.
		/// </summary>
		public int PlotAreaMarginRight
		{
			get { return _plotAreaMarginRight;}
			set
			{
				if(0 <= value
					&& value < _displayPanel.Width - _plotAreaMarginLeft)
				{
					_plotAreaMarginRight = value;
					_printSettings_sync.PlotAreaMarginRight = 
						_plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Accepted only if a positive plot height remains against the current bottom margin.
		/// </summary>
		public int PlotAreaMarginTop
		{
			get { return _plotAreaMarginTop;}
			set
			{
				if(0 <= value
					&& value < _displayPanel.Height - _plotAreaMarginBottom)
				{
					_plotAreaMarginTop = value;
					_printSettings_sync.PlotAreaMarginTop = 
						_plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Accepted only if a positive plot height remains against the current top margin.
		/// </summary>
		public int PlotAreaMarginBottom
		{
			get { return _plotAreaMarginBottom;}
			set
			{
				if(0 <= value
					&& value < _displayPanel.Height - _plotAreaMarginTop)
				{
					_plotAreaMarginBottom = value;
					_printSettings_sync.PlotAreaMarginBottom = 
						_plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Gap between value labels and the plot's left edge; zero is allowed.
		/// </summary>
		public int ValueLabelGap
		{
			get { return _valueLabelGap;}
			set
			{
				if(0 <= value)
				{
					_valueLabelGap = value;
					_printSettings_sync.ValueLabelGap = 
						_valueLabelGap * PRINT_RATE_LABEL_GAP;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Gap between the plot's bottom edge and the item labels; zero is allowed.
		/// </summary>
		public int ItemLabelGap
		{
			get { return _itemLabelGap;}
			set
			{
				if(0 <= value)
				{
					_itemLabelGap = value;
					_printSettings_sync.ItemLabelGap = 
						_itemLabelGap * PRINT_RATE_LABEL_GAP;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero is allowed and makes drawLines skip the border; the width scales by 0.2 for the
		/// sync print copy.
		/// </summary>
		public int PlotAreaBorderLineWidth
		{
			get { return _plotAreaBorderLineWidth;}
			set
			{
				if(0 <= value)
				{
					_plotAreaBorderLineWidth = value;
					_printSettings_sync.PlotAreaBorderLineWidth = 
						_plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero hides the base line.
		/// </summary>
		public int ValueBaseLineWidth
		{
			get { return _valueBaseLineWidth;}
			set
			{
				if(0 <= value)
				{
					_valueBaseLineWidth = value;
					_printSettings_sync.ValueBaseLineWidth = 
						_valueBaseLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero hides the value scale lines.
		/// </summary>
		public int ValueScaleLineWidth
		{
			get { return _valueScaleLineWidth;}
			set
			{
				if(0 <= value)
				{
					_valueScaleLineWidth = value;
					_printSettings_sync.ValueScaleLineWidth = 
						_valueScaleLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero hides the item scale lines.
		/// </summary>
		public int ItemScaleLineWidth
		{
			get { return _itemScaleLineWidth;}
			set
			{
				if(0 <= value)
				{
					_itemScaleLineWidth = value;
					_printSettings_sync.ItemScaleLineWidth = 
						_itemScaleLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Zero hides the connecting lines; drawValues still draws markers.
		/// </summary>
		public int SeriesLineWidth
		{
			get { return _seriesLineWidth;}
			set
			{
				if(0 <= value)
				{
					_seriesLineWidth = value;
					_printSettings_sync.SeriesLineWidth = 
						_seriesLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// A zero width or height turns markers off in drawValues.
		/// </summary>
		public Size MarkerSize
		{
			get { return _markerSize;}
			set
			{
				if(0 <= value.Width && 0 <= value.Height)
				{
					_markerSize = value;
					_printSettings_sync.MarkerSize =
						new SizeF(_markerSize.Width * PRINT_RATE_LINE_WIDTH,
						_markerSize.Height * PRINT_RATE_LINE_WIDTH);
					this.drawGraphDisplayPanel();
				}
			}
		}
		
		/// <summary>
		/// A null font is replaced by the default control font, so the stored font is not null
		/// after a set.
		/// </summary>
		public Font ValueLabelFont
		{
			get
			{
				if(_valueLabelFont == null)
				{
					return Control.DefaultFont;
				}
				else
				{
					return _valueLabelFont;
				}
			}
			set
			{
				if(value == null)
				{
					value = Control.DefaultFont;
				}
				_valueLabelFont = value;
				this.drawGraphDisplayPanel();
			}
		}
		
		public Font ItemLabelFont
		{
			get
			{
				if(_itemLabelFont == null)
				{
					return Control.DefaultFont;
				}
				else
				{
					return _itemLabelFont;
				}
			}
			set
			{
				if(value == null)
				{
					value = Control.DefaultFont;
				}
				_itemLabelFont = value;
				this.drawGraphDisplayPanel();
			}
		}

		/// <summary>
		/// Color.Empty is replaced by the default color, so the stored color is always drawable;
		/// the color setters below follow the same rule.
		/// </summary>
		public Color GraphAreaBackColor
		{
			get
			{
				if(_graphAreaBackColor.Equals(Color.Empty))
				{
					return Color.White;
				}
				else
				{
					return _graphAreaBackColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.White;
				}
				_graphAreaBackColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color PlotAreaBackColor
		{
			get
			{
				if(_plotAreaBackColor.Equals(Color.Empty))
				{
					return Color.White;
				}
				else
				{
					return _plotAreaBackColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.White;
				}
				_plotAreaBackColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color PlotAreaBorderLineColor
		{
			get
			{
				if(_plotAreaBorderLineColor.Equals(Color.Empty))
				{
					return Color.Gray;
				}
				else
				{
					return _plotAreaBorderLineColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.Gray;
				}
				_plotAreaBorderLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color ValueBaseLineColor
		{
			get
			{
				if(_valueBaseLineColor.Equals(Color.Empty))
				{
					return Color.Gray;
				}
				else
				{
					return _valueBaseLineColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.Gray;
				}
				_valueBaseLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color ValueScaleLineColor
		{
			get
			{
				if(_valueScaleLineColor.Equals(Color.Empty))
				{
					return Color.LightGray;
				}
				else
				{
					return _valueScaleLineColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.LightGray;
				}
				_valueScaleLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color ItemScaleLineColor
		{
			get
			{
				if(_itemScaleLineColor.Equals(Color.Empty))
				{
					return Color.LightGray;
				}
				else
				{
					return _itemScaleLineColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.LightGray;
				}
				_itemScaleLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color ValueLabelColor
		{
			get
			{
				if(_valueLabelColor.Equals(Color.Empty))
				{
					return Color.Black;
				}
				else
				{
					return _valueLabelColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.Black;
				}
				_valueLabelColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		public Color ItemLabelColor
		{
			get
			{
				if(_itemLabelColor.Equals(Color.Empty))
				{
					return Color.Black;
				}
				else
				{
					return _itemLabelColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.Black;
				}
				_itemLabelColor = value;
				this.drawGraphDisplayPanel();
			}
		}

		/// <summary>
		/// Overwrites every screen series color with the new default, but leaves the print
		/// settings' series colors as they are.
		/// </summary>
		public Color SeriesDefaultColor
		{
			get
			{
				if(_seriesDefaultColor.Equals(Color.Empty))
				{
					return Color.Black;
				}
				else
				{
					return _seriesDefaultColor;
				}
			}
			set
			{
				if(value.Equals(Color.Empty))
				{
					value = Color.Black;
				}
				_seriesDefaultColor = value;

				for(int i=0; i<_seriesCount; i++)
				{
					_seriesColor[i] = _seriesDefaultColor;
				}
				this.drawGraphDisplayPanel();
			}
		}

		public PictureBox DisplayPanel
		{
			get
			{
				return _displayPanel;
			}
		}

		/// <summary>
		/// Zero or negative counts are ignored. dataInitialize then discards every value and item
		/// text; series names and colors are kept by index.
		/// </summary>
		public int SeriesCount
		{
			get { return _seriesCount;}
			set
			{
				if(0 < value)
				{
					_seriesCount = value;
					this.dataInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Highest item index ever set; it stays 0 when no data was set, and clearing values never
		/// lowers it.
		/// </summary>
		public int LastItemIndex
		{
			get
			{
				return _lastItemIndex;
			}
		}

		public int CurrentPageIndex
		{
			get
			{
				return _currentPageIndex;
			}
		}

		public int CurrentPageNumber
		{
			get
			{
				return _currentPageNumber;
			}
		}

		public int PageCount
		{
			get
			{
				return _pageCount;
			}
		}

		/// <summary>
		/// The internal array itself is returned, so callers can rename series in place; the popup
		/// uses these names.
		/// </summary>
		public String[] SeriesName
		{
			get
			{
				return _seriesName;
			}
		}

		/// <summary>
		/// The internal array itself is returned, so changing an element recolors that series on
		/// the next redraw.
		/// </summary>
		public Color[] SeriesColor
		{
			get
			{
				return _seriesColor;
			}
		}

		/// <summary>
		/// Sizes that are not positive in both directions are ignored.
		/// </summary>
		public SizeF PaperSize
		{
			get
			{
				return _paperSize;
			}
			set
			{
				if(0f < value.Width && 0f < value.Height)
				{
					_paperSize = value;
				}
			}
		}

		public bool UsePrintSettings
		{
			get{return _usePrintSettings;}
			set{_usePrintSettings = value;}
		}

		/// <summary>
		/// Returns the live settings object; edits to it take effect for printing when
		/// UsePrintSettings is true.
		/// </summary>
		public AwPrintSettings PrintSettings
		{
			get{return _printSettings;}
		}

		/// <summary>
		/// Negative indexes and out-of-range series are ignored; there is no upper check on
		/// itemIndex because the arrays grow to cover it. NaN stores an empty cell, e.g.
		/// SetValue(5, 0, float.NaN, true) clears item 5 of series 0.
		/// </summary>
		public void SetValue(int itemIndex, int seriesIndex, float value, bool update)
		{
			if(0 <= itemIndex && 0 <= seriesIndex
				&& seriesIndex < _seriesCount)
			{
				// A new highest index recomputes the page count, e.g. interval 100: last index 99
				// gives 1 page, 100 gives 2.
				if(_lastItemIndex < itemIndex)
				{
					_lastItemIndex = itemIndex;
					_pageCount = (int)System.Math.Ceiling(
						(float)(_lastItemIndex + 1) / (float)_pageBreakInterval);

					while(_dataArrayLen < _lastItemIndex + _pageBreakInterval)
					{
						dataArrayExpand();
					}
				}
				if(value.Equals(Single.NaN))
				{
					_values[itemIndex,seriesIndex] = 0f;
					_valuesEnabled[itemIndex,seriesIndex] = false;
				}
				else
				{
					_values[itemIndex,seriesIndex] = value;
					_valuesEnabled[itemIndex,seriesIndex] = true;
				}
				// Passing false lets callers set many values and redraw once with
				// UpdateDisplayPanel.
				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// No bounds check: an index beyond capacity or series count throws
		/// IndexOutOfRangeException. Empty cells return NaN, matching how SetValue takes NaN.
		/// </summary>
		public float GetValue(int itemIndex, int seriesIndex)
		{
			float ret = _values[itemIndex,seriesIndex];
			if(! _valuesEnabled[itemIndex,seriesIndex])
			{
				ret = Single.NaN;
			}
			return ret;
		}

		/// <summary>
		/// Only indexes up to the last item are cleared; the last index and page count are left as
		/// they are.
		/// </summary>
		public void ClearValue(int itemIndex, int seriesIndex, bool update)
		{
			if(0 <= itemIndex && itemIndex <= _lastItemIndex
				&& 0 <= seriesIndex && seriesIndex < _seriesCount)
			{
				_values[itemIndex,seriesIndex] = 0f;
				_valuesEnabled[itemIndex,seriesIndex] = false;
				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Grows the last index, page count and capacity the same way SetValue does.
		/// </summary>
		public void SetItemText(int itemIndex, String itemText, bool update)
		{
			if(0 <= itemIndex)
			{
				if(_lastItemIndex < itemIndex)
				{
					_lastItemIndex = itemIndex;
					_pageCount = (int)System.Math.Ceiling(
						(float)(_lastItemIndex + 1) / (float)_pageBreakInterval);

					while(_dataArrayLen < _lastItemIndex + _pageBreakInterval)
					{
						dataArrayExpand();
					}
				}
				_itemsText[itemIndex] = itemText;
				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Text never set is null; cleared text is an empty string.
		/// </summary>
		public String GetItemText(int itemIndex)
		{
			return _itemsText[itemIndex];
		}

		public void ClearItemText(int itemIndex, bool update)
		{
			if(0 <= itemIndex && itemIndex <= _lastItemIndex)
			{
				_itemsText[itemIndex] = "";
				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}

		/// <summary>
		/// Drops all values and texts and returns to page 1, keeping series names and colors, and
		/// rebuilds the bitmap for the current panel size.
		/// </summary>
		public void Reset(bool update)
		{
			this.dataInitialize();
			this.displayPanelInitialize();

			if(update)
			{
				this.drawGraphDisplayPanel();
			}
		}
	
		public void UpdateDisplayPanel()
		{
			this.drawGraphDisplayPanel();
		}

		/// <summary>
		/// Prints the page at the origin using the paper size as the target size.
		/// </summary>
		public void PrintGraph(Graphics g, int pageIndex)
		{
			this.PrintGraph(g, pageIndex, new PointF(0f, 0f), _paperSize);
		}

		/// <summary>
		/// pageIndex is zero-based. The location and size stay stored after the call and are read
		/// by every draw method while drawing on g.
		/// </summary>
		public void PrintGraph(Graphics g, int pageIndex, PointF location,
			SizeF size)
		{
			_graphPrintLocation = location;
			_graphPrintSize = size;
			// Print plot size is the target size minus the margins that place it: the print
			// settings' when UsePrintSettings is true, else the sync print margins.
			AwPrintSettings margins = _usePrintSettings ? _printSettings : _printSettings_sync;
			_plotAreaWidth_p = _graphPrintSize.Width
				- (margins.PlotAreaMarginLeft 
				+ margins.PlotAreaMarginRight);
			_plotAreaHeight_p = _graphPrintSize.Height
				- (margins.PlotAreaMarginTop 
				+ margins.PlotAreaMarginBottom);

			this.drawGraph(g, pageIndex);
		}

		/// <summary>
		/// The popup is hidden only when the page really changes, since it points at a value on the
		/// old page.
		/// </summary>
		public void MoveFirstPage(bool update)
		{
			int _currentPageIndex_old = _currentPageIndex;

			_currentPageIndex = 0;
			_currentPageNumber = _currentPageIndex + 1;
			_currentPageFirstItemIndex = 0;

			if(update)
			{
				this.drawGraphDisplayPanel();
			}
			if(_currentPageIndex_old != _currentPageIndex)
			{
				_popupInfoLabel.Visible = false;
			}
		}

		/// <summary>
		/// Does nothing on the first page.
		/// </summary>
		public void MovePreviousPage(bool update)
		{
			int _currentPageIndex_old = _currentPageIndex;

			if(0 < _currentPageIndex)
			{
				_currentPageIndex--;
				_currentPageNumber = _currentPageIndex + 1;
				_currentPageFirstItemIndex -= _pageBreakInterval;

				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
			if(_currentPageIndex_old != _currentPageIndex)
			{
				_popupInfoLabel.Visible = false;
			}
		}

		/// <summary>
		/// Moves only if the next page starts at or before the last item, e.g. interval 100 and
		/// last index 199: from first item 0 it moves, since 100 &lt; 200; from 100 it stays, since
		/// 200 &lt; 200 is false.
		/// </summary>
		public void MoveNextPage(bool update)
		{
			int _currentPageIndex_old = _currentPageIndex;

			if(_currentPageFirstItemIndex + _pageBreakInterval
				< _lastItemIndex + 1)
			{
				_currentPageIndex++;
				_currentPageNumber = _currentPageIndex + 1;
				_currentPageFirstItemIndex += _pageBreakInterval;

				if(update)
				{
					this.drawGraphDisplayPanel();
				}
			}
			if(_currentPageIndex_old != _currentPageIndex)
			{
				_popupInfoLabel.Visible = false;
			}
		}

		/// <summary>
		/// Jumps to the page from _pageCount, so the last page holds the last item.
		/// </summary>
		public void MoveLastPage(bool update)
		{
			int _currentPageIndex_old = _currentPageIndex;

			_currentPageIndex = _pageCount - 1;
			_currentPageNumber = _currentPageIndex + 1;
			_currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex;

			if(update)
			{
				this.drawGraphDisplayPanel();
			}
			if(_currentPageIndex_old != _currentPageIndex)
			{
				_popupInfoLabel.Visible = false;
			}
		}

		/// <summary>
		/// Out-of-range numbers are clamped, e.g. 0 becomes 1, and 9 with 3 pages becomes 3.
		/// </summary>
		public void MovePage(int destPageNum, bool update)
		{
			int _currentPageIndex_old = _currentPageIndex;

			if(destPageNum < 1)
			{
				destPageNum = 1;
			}
			else if(_pageCount < destPageNum)
			{
				destPageNum = _pageCount;
			}

			_currentPageIndex = destPageNum - 1;
			_currentPageNumber = _currentPageIndex + 1;
			_currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex;

			if(update)
			{
				this.drawGraphDisplayPanel();
			}
			if(_currentPageIndex_old != _currentPageIndex)
			{
				_popupInfoLabel.Visible = false;
			}
		}
		#endregion

		#region private methods

		/// <summary>
		/// Series names and colors, including the print settings' series colors, carry over by
		/// index; new indexes get "Series" plus their 1-based number and the default color, e.g.
		/// growing from 2 to 3 series adds "Series3". Values, texts, last index and page state then
		/// return to their starting state at default capacity.
		/// </summary>
		private void dataInitialize()
		{
			String[] _seriesName_old = _seriesName;
			Color[] _seriesColor_old = _seriesColor;
			Color[] _printSettings_seriesColor_old = _printSettings.SeriesColor;

			_values = new float[_dataArrayLen, _seriesCount];
			_valuesEnabled = new bool[_dataArrayLen, _seriesCount];
			_itemsText = new String[_dataArrayLen];
			_seriesName = new String[_seriesCount];
			_seriesColor = new Color[_seriesCount];
			_printSettings.SeriesColor = new Color[_seriesCount];

			for(int i=0; i<_seriesCount; i++)
			{
				if(_seriesName_old != null
					&& i < _seriesName_old.Length)
				{
					_seriesName[i] = _seriesName_old[i];
				}
				else
				{
					_seriesName[i] = "Series" + (i+1).ToString();
				}
				if(_seriesColor_old != null
					&& i < _seriesColor_old.Length)
				{
					_seriesColor[i] = _seriesColor_old[i];
				}
				else
				{
					_seriesColor[i] = _seriesDefaultColor;
				}
				if(_printSettings_seriesColor_old != null
					&& i < _printSettings_seriesColor_old.Length)
				{
					_printSettings.SeriesColor[i] 
						= _printSettings_seriesColor_old[i];
				}
				else
				{
					_printSettings.SeriesColor[i] 
						= _printSettings.SeriesDefaultColor;
				}
			}

			try
			{
				_pageCount = 1;
				_currentPageIndex = 0;
				_currentPageNumber = _currentPageIndex + 1;
				_currentPageFirstItemIndex = 0;
				_lastItemIndex = 0;
				_dataArrayLen = DATA_ARRAY_LEN_DEFAULT;

				_values = new float[_dataArrayLen, _seriesCount];
				_valuesEnabled = new bool[_dataArrayLen, _seriesCount];
				_itemsText = new String[_dataArrayLen];
			}
			catch
			{
				// UI への通知はなし
			}
		}

		private void displayPanelInitialize()
		{
			// The bitmap always matches the current panel size. It is recreated on every resize or
			// margin change so the plot area size stays in step. A panel without a size (a
			// minimized form) keeps the old bitmap, since a Bitmap needs one.
			if(_displayPanel.Width == 0 || _displayPanel.Height == 0)
			{
				return;
			}
			// The old bitmap and its Graphics are released once the new ones replace them.
			Bitmap oldBitmap = _bmpDisplayPanel;
			if(_graphicsDisplayPanel != null) _graphicsDisplayPanel.Dispose();
			_bmpDisplayPanel 
				= new Bitmap(_displayPanel.Width, _displayPanel.Height);
			_graphicsDisplayPanel 
				= System.Drawing.Graphics.FromImage(_bmpDisplayPanel);
			_displayPanel.Image = _bmpDisplayPanel;
			if(oldBitmap != null) oldBitmap.Dispose();

			// E.g. a 400 x 300 panel with 50 px margins gives a 300 x 200 plot area.
			_plotAreaWidth = _displayPanel.Width
				- (_plotAreaMarginLeft + _plotAreaMarginRight);
			_plotAreaHeight = _displayPanel.Height
				- (_plotAreaMarginTop + _plotAreaMarginBottom);

			// Every column starts at -1, so a click before the next redraw finds no item.
			_displayPanelPixelItemIndex
				= new int[_displayPanel.Width];
			for(int i=0; i<_displayPanelPixelItemIndex.Length; i++)
			{
				_displayPanelPixelItemIndex[i] = -1;
			}
		}

		/// <summary>
		/// Draws value scale lines, item scale lines, the base line and the border, in that order,
		/// so later ones lie on top. When printing, line widths come from the print or sync
		/// settings; colors change only with the print settings, since the sync copy holds no
		/// colors.
		/// </summary>
		private void drawLines(Graphics g)
		{
			float plotAreaWidth = _plotAreaWidth;
			float plotAreaHeight = _plotAreaHeight;
			float plotAreaBorderLineWidth = _plotAreaBorderLineWidth;
			float valueBaseLineWidth = _valueBaseLineWidth;
			float valueScaleLineWidth = _valueScaleLineWidth;
			float itemScaleLineWidth = _itemScaleLineWidth;
			Color plotAreaBorderLineColor = _plotAreaBorderLineColor;
			Color valueBaseLineColor = _valueBaseLineColor;
			Color valueScaleLineColor = _valueScaleLineColor;
			Color itemScaleLineColor = _itemScaleLineColor;
			if(! g.Equals(_graphicsDisplayPanel))
			{
				plotAreaWidth = _plotAreaWidth_p;
				plotAreaHeight = _plotAreaHeight_p;
				if(_usePrintSettings)
				{
					plotAreaBorderLineWidth
						= _printSettings.PlotAreaBorderLineWidth;
					valueBaseLineWidth
						= _printSettings.ValueBaseLineWidth;
					valueScaleLineWidth
						= _printSettings.ValueScaleLineWidth;
					itemScaleLineWidth
						= _printSettings.ItemScaleLineWidth;
					plotAreaBorderLineColor
						= _printSettings.PlotAreaBorderLineColor;
					valueBaseLineColor
						= _printSettings.ValueBaseLineColor;
					valueScaleLineColor
						= _printSettings.ValueScaleLineColor;
					itemScaleLineColor
						= _printSettings.ItemScaleLineColor;
				}
				else
				{
					plotAreaBorderLineWidth
						= _printSettings_sync.PlotAreaBorderLineWidth;
					valueBaseLineWidth
						= _printSettings_sync.ValueBaseLineWidth;
					valueScaleLineWidth
						= _printSettings_sync.ValueScaleLineWidth;
					itemScaleLineWidth
						= _printSettings_sync.ItemScaleLineWidth;
				}
			}

			// Three anchors set the plot frame: the base at item 0 gives the left edge and base Y,
			// the maximum at the last item position gives the right edge and top, and the minimum
			// gives the bottom.
			PointF baseValue_drawPointF
				= this.getValueDrawPointF(g, 0, _baseValue, false);
			PointF maxValue_drawPointF
				= this.getValueDrawPointF(g, _pageBreakInterval,
				_maxValue, false);
			PointF minValue_drawPointF
				= this.getValueDrawPointF(g, 0, _minValue, false);

			// draw value scale lines
			//
			if(0 < valueScaleLineWidth)
			{
				// Pixel height of one scale interval, e.g. 200 px for a range of -100 to 100 gives
				// 1 px per unit, so an interval of 20 is 20 px.
				float valueIncrement =
					this.getValueDrawPointF(g, 0, 0f, false).Y
					- this.getValueDrawPointF(g, 0,
					_valueScaleLineInterval, false).Y;
				float valueDrawY;

				// One line is drawn at the base itself, then the loops step up and down from it,
				// keeping only lines strictly inside the plot; with base 0 and range ±100 in steps
				// of 20, lines fall at 20 to 80 and -20 to -80, and the edges at ±100 are left to
				// the border.
				valueDrawY = baseValue_drawPointF.Y - valueIncrement;
				g.DrawLine(
					new Pen(valueScaleLineColor, valueScaleLineWidth),
					new PointF(baseValue_drawPointF.X, baseValue_drawPointF.Y),
					new PointF(baseValue_drawPointF.X + plotAreaWidth,
						baseValue_drawPointF.Y));

				while(maxValue_drawPointF.Y < valueDrawY)
				{
					if(valueDrawY < minValue_drawPointF.Y)
					{
						g.DrawLine(
							new Pen(valueScaleLineColor, valueScaleLineWidth),
							new PointF(baseValue_drawPointF.X, valueDrawY),
							new PointF(baseValue_drawPointF.X + plotAreaWidth,
							valueDrawY));
					}
					valueDrawY -= valueIncrement;
				}

				valueDrawY = baseValue_drawPointF.Y + valueIncrement;
				while(valueDrawY < minValue_drawPointF.Y)
				{
					if(maxValue_drawPointF.Y < valueDrawY)
					{
						g.DrawLine(
							new Pen(valueScaleLineColor, valueScaleLineWidth),
							new PointF(baseValue_drawPointF.X, valueDrawY),
							new PointF(baseValue_drawPointF.X + plotAreaWidth,
							valueDrawY));
					}
					valueDrawY += valueIncrement;
				}
			}

			// draw item scale lines
			//
			if(0 < itemScaleLineWidth)
			{
				// Pixel width of one item scale interval, e.g. plot width 300 over 100 items gives
				// 3 px per item, so an interval of 10 is 30 px and lines fall at 30 to 270, not at
				// the right edge.
				float itemIncrement =
					this.getValueDrawPointF(g,
					_itemScaleLineInterval, 0f, false).X
					- baseValue_drawPointF.X;
				float itemDrawX;

				itemDrawX = baseValue_drawPointF.X + itemIncrement;
				while(itemDrawX < maxValue_drawPointF.X)
				{
					g.DrawLine(
						new Pen(itemScaleLineColor, itemScaleLineWidth),
						new PointF(itemDrawX, maxValue_drawPointF.Y),
						new PointF(itemDrawX, minValue_drawPointF.Y));
					itemDrawX += itemIncrement;
				}
			}

			// draw base line
			//
			if(0 < valueBaseLineWidth)
			{
				// draw base value line
				//
				g.DrawLine(
					new Pen(valueBaseLineColor, valueBaseLineWidth),
					new PointF(baseValue_drawPointF.X, baseValue_drawPointF.Y),
					new PointF(baseValue_drawPointF.X + plotAreaWidth,
					baseValue_drawPointF.Y));
			}

			// draw plot area border line
			//
			if(0 < plotAreaBorderLineWidth)
			{
				g.DrawRectangle(
					new Pen(plotAreaBorderLineColor, plotAreaBorderLineWidth),
					baseValue_drawPointF.X, maxValue_drawPointF.Y,
					plotAreaWidth, plotAreaHeight);
			}
		}

		/// <summary>
		/// Decimal arithmetic keeps each label an exact multiple of the interval from the base, so
		/// steps such as 0.1 do not gather float error before the cast back.
		/// </summary>
		private void drawLabels(Graphics g, int pageFirstItemIndex)
		{
			decimal maxValue = (decimal)_maxValue;
			decimal minValue = (decimal)_minValue;
			decimal baseValue = (decimal)_baseValue;
			decimal valueLabelInterval = (decimal)_valueLabelInterval;

			// Labels above and below the base, e.g. max 100, min -100, base 0, interval 30 gives 3
			// each way: 0, 30, 60, 90 and -30, -60, -90.
			int valueLabelNumUp
				= (int)System.Math.Floor((double)
				((maxValue - baseValue) / valueLabelInterval));
			int valueLabelNumDown
				= (int)System.Math.Floor((double)
				(System.Math.Abs(minValue - baseValue) / valueLabelInterval));
			for(int i=0; i<valueLabelNumUp+1; i++)
			{
				this.drawLabels_ValueLabel(g,
					(float)(baseValue + valueLabelInterval * (decimal)i));
			}
			// Starts at 1 so the base label is not drawn twice.
			for(int i=1; i<valueLabelNumDown+1; i++)
			{
				this.drawLabels_ValueLabel(g,
					(float)(baseValue - valueLabelInterval * (decimal)i));
			}

			// With CrossBorder the shared last point gets a label too, e.g. first item 100,
			// interval 100 and label interval 10 label 100 to 200 instead of 100 to 190; items
			// past the last index get none.
			int pageLastItemIndex;
			if(_crossBorder)
			{
				pageLastItemIndex = pageFirstItemIndex + _pageBreakInterval;
			}
			else
			{
				pageLastItemIndex = pageFirstItemIndex + _pageBreakInterval - 1;
			}
			for(int i=pageFirstItemIndex; i<=pageLastItemIndex;
				i+=_itemLabelInterval)
			{
				if(i <= _lastItemIndex)
				{
					this.drawLabels_ItemLabel(g, pageFirstItemIndex, i);
				}
			}
		}

		/// <summary>
		/// Draws one value label right-aligned in a box from the graph's left edge to the gap
		/// before the plot, centered on the value's Y. It reads the font height set in drawGraph,
		/// so it only works inside a drawGraph call.
		/// </summary>
		private void drawLabels_ValueLabel(Graphics g, float targetValue)
		{
			float graphPrintLocationX = 0f;
			float plotAreaMarginLeft = _plotAreaMarginLeft;
			float valueLabelGap = _valueLabelGap;
			Font valueLabelFont = _valueLabelFont;
			Color valueLabelColor = _valueLabelColor;
			if(! g.Equals(_graphicsDisplayPanel))
			{
				graphPrintLocationX = _graphPrintLocation.X;
				if(_usePrintSettings)
				{
					plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft;
					valueLabelGap = _printSettings.ValueLabelGap;
					valueLabelFont = _printSettings.ValueLabelFont;
					valueLabelColor = _printSettings.ValueLabelColor;
				}
				else
				{
					plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft;
					valueLabelGap = _printSettings_sync.ValueLabelGap;
				}
			}
			SolidBrush valueLabelBrush = new SolidBrush(valueLabelColor);

			float labelHeight = _valueLabelFontHeight;
			float drawY = this.getValueDrawPointF(g,
				0, targetValue, false).Y;
			drawY -= labelHeight * 0.5f;

			g.DrawString(targetValue.ToString(), valueLabelFont,
				valueLabelBrush,
				new RectangleF(graphPrintLocationX, drawY,
				plotAreaMarginLeft - valueLabelGap,
				labelHeight), _formatMiddleRight);
			valueLabelBrush.Dispose();
		}

		/// <summary>
		/// Draws one item text centered under its item, one gap below the plot, using the font
		/// height measured in drawGraph.
		/// </summary>
		private void drawLabels_ItemLabel(Graphics g, int pageFirstItemIndex,
			int targetItemIndex)
		{
			float graphPrintLocationY = 0f;
			float plotAreaWidth = _plotAreaWidth;
			float plotAreaHeight = _plotAreaHeight;
			float plotAreaMarginTop = _plotAreaMarginTop;
			float itemLabelGap = _itemLabelGap;
			Font itemLabelFont = _itemLabelFont;
			Color itemLabelColor = _itemLabelColor;
			if(! g.Equals(_graphicsDisplayPanel))
			{
				graphPrintLocationY = _graphPrintLocation.Y;
				plotAreaWidth = _plotAreaWidth_p;
				plotAreaHeight = _plotAreaHeight_p;
				if(_usePrintSettings)
				{
					plotAreaMarginTop = _printSettings.PlotAreaMarginTop;
					itemLabelGap = _printSettings.ItemLabelGap;
					itemLabelFont = _printSettings.ItemLabelFont;
					itemLabelColor = _printSettings.ItemLabelColor;
				}
				else
				{
					plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop;
					itemLabelGap = _printSettings_sync.ItemLabelGap;
				}
			}
			SolidBrush itemLabelBrush = new SolidBrush(itemLabelColor);

			float labelHeight = _itemLabelFontHeight;
			// Label width is the label interval's width plus 10%, e.g. 3 px pitch and interval 10
			// give 33 px.
			float labelWidth = plotAreaWidth / _pageBreakInterval;
			labelWidth *= _itemLabelInterval;
			labelWidth *= 1.1f;
			// permitOffset is true so labels follow the half-pitch shift of points when
			// CrossBorder is false.
			float drawX = this.getValueDrawPointF(g,
				targetItemIndex - pageFirstItemIndex, 0f, true).X;
			drawX -= labelWidth / 2;
			float drawY = graphPrintLocationY + plotAreaMarginTop
				+ plotAreaHeight + itemLabelGap;

			g.DrawString(_itemsText[targetItemIndex], itemLabelFont,
				itemLabelBrush, new RectangleF(drawX, drawY,
				labelWidth, labelHeight), _formatCenter);
			itemLabelBrush.Dispose();
		}

		/// <summary>
		/// Draws the current page's points as markers joined by lines, series by series, on screen
		/// or print Graphics.
		/// </summary>
		private void drawValues(Graphics g, int pageFirstItemIndex)
		{
			float graphPrintLocationX = 0f;
			float graphPrintLocationY = 0f;
			float plotAreaWidth = _plotAreaWidth;
			float plotAreaHeight = _plotAreaHeight;
			float plotAreaMarginLeft = _plotAreaMarginLeft;
			float plotAreaMarginTop = _plotAreaMarginTop;
			float plotAreaBorderLineWidth = _plotAreaBorderLineWidth;
			float seriesLineWidth = _seriesLineWidth;
			SizeF markerSize = _markerSize;
			Color[] seriesColor = _seriesColor;
			if(! g.Equals(_graphicsDisplayPanel))
			{
				graphPrintLocationX = _graphPrintLocation.X;
				graphPrintLocationY = _graphPrintLocation.Y;
				plotAreaWidth = _plotAreaWidth_p;
				plotAreaHeight = _plotAreaHeight_p;
				if(_usePrintSettings)
				{
					plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings.PlotAreaMarginTop;
					plotAreaBorderLineWidth
						= _printSettings.PlotAreaBorderLineWidth;
					seriesLineWidth = _printSettings.SeriesLineWidth;
					markerSize = _printSettings.MarkerSize;
					seriesColor = _printSettings.SeriesColor;
				}
				else
				{
					plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop;
					plotAreaBorderLineWidth
						= _printSettings_sync.PlotAreaBorderLineWidth;
					seriesLineWidth = _printSettings_sync.SeriesLineWidth;
					markerSize = _printSettings_sync.MarkerSize;
				}
			}

			// Clipping to the plot area grown by the border width lets markers on the edge overlap
			// the border but not the margins or labels.
			g.SetClip(new RectangleF(
				graphPrintLocationX
					+ (plotAreaMarginLeft - plotAreaBorderLineWidth),
				graphPrintLocationY
					+ (plotAreaMarginTop - plotAreaBorderLineWidth),
				plotAreaWidth + plotAreaBorderLineWidth * 2f,
				plotAreaHeight + plotAreaBorderLineWidth * 2f));

			// Number of points on this page, e.g. last index 249: from first item 200 there are
			// 50; from first item 100 there are 150, capped at 101 with CrossBorder or 100
			// without.
			int itemNum = _lastItemIndex - pageFirstItemIndex + 1;
			if(_crossBorder)
			{
				//  ページ最終値も描画するので、+1を行う
				//
				if(_pageBreakInterval + 1 < itemNum)
				{
					itemNum = _pageBreakInterval + 1;
				}
			}
			else
			{
				if(_pageBreakInterval < itemNum)
				{
					itemNum = _pageBreakInterval;
				}
			}
			if(0 < itemNum)
			{
				// Points are kept per page so each segment can join the previous item's point for
				// the same series.
				PointF[,] drawPointFs = new PointF[itemNum,_seriesCount];

				for(int i=0; i<itemNum; i++)
				{
					// 全系列のドローの座標を配列に格納する
					//
					for(int j=0; j<_seriesCount; j++)
					{
						//  値無し区間はスキップ
						//
						drawPointFs[i,j] 
							= this.getValueDrawPointF(g, i,
							_values[pageFirstItemIndex + i,j], true);

						// ラインを描く
						//
						if(i > 0
							&& _valuesEnabled[pageFirstItemIndex + i - 1,j]
							&& _valuesEnabled[pageFirstItemIndex + i,j]
							&& 0f < seriesLineWidth)
						{
							using(Pen seriesPen = new Pen(seriesColor[j], seriesLineWidth))
							{
								if(_crossBorder)
								{
									g.DrawLine(
										seriesPen,
										drawPointFs[i - 1,j], drawPointFs[i,j]);
								}
								else
								{
									if(i < itemNum)
									{
										g.DrawLine(
											seriesPen,
											drawPointFs[i - 1,j], drawPointFs[i,j]);
									}
								}
							}
						}

						// マーカーを描く
						//
						if(_valuesEnabled[pageFirstItemIndex + i,j]
							&& 0f < markerSize.Width && 0f < markerSize.Height)
						{
							// The marker is a filled rectangle centered on the point, in the
							// series color.
							SolidBrush seriesBrush
								= new SolidBrush(seriesColor[j]);

							g.FillRectangle(seriesBrush,
								drawPointFs[i,j].X - markerSize.Width * 0.5f,
								drawPointFs[i,j].Y - markerSize.Height * 0.5f,
								markerSize.Width, markerSize.Height);
							seriesBrush.Dispose();
						}
					}
				}
			}

			_displayPanel.Image = _bmpDisplayPanel;
			// Resetting the clip keeps the next drawing on this Graphics from being clipped to the
			// plot.
			g.ResetClip();
		}

		/// <summary>
		/// Redraws the current page into the panel bitmap.
		/// </summary>
		private void drawGraphDisplayPanel()
		{
			this.drawGraph(_graphicsDisplayPanel, _currentPageIndex);
		}

		/// <summary>
		/// Clears the graph area, fills the click column table (panel only), clears the plot area,
		/// then draws lines, labels and values. The first item is page times interval, e.g. page 2
		/// of 100 starts at item 200. Exceptions thrown while drawing are caught and dropped.
		/// </summary>
		private void drawGraph(Graphics g, int pageIndex)
		{
			int pageFirstItemIndex = pageIndex * _pageBreakInterval;

			float width, height, graphPrintLocationX, graphPrintLocationY,
				plotAreaWidth, plotAreaHeight, 
				plotAreaMarginLeft, plotAreaMarginTop;
			Color graphAreaBackColor, plotAreaBackColor;

			// Panel values are the defaults; they are replaced below when g is not the panel's
			// Graphics.
			width = _displayPanel.Size.Width;
			height = _displayPanel.Size.Height;
			graphPrintLocationX = 0f;	// for DisplayPanel
			graphPrintLocationY = 0f;	// for DisplayPanel
			plotAreaWidth = _plotAreaWidth;		// for DisplayPanel
			plotAreaHeight = _plotAreaHeight;	// for DisplayPanel
			plotAreaMarginLeft = _plotAreaMarginLeft;	// for DisplayPanel
			plotAreaMarginTop = _plotAreaMarginTop;		// for DisplayPanel
			graphAreaBackColor = _graphAreaBackColor;	// for DisplayPanel
			plotAreaBackColor = _plotAreaBackColor;		// for DisplayPanel

			// Label heights come from measuring one space on the target Graphics, so screen and
			// printer each get their own font height. For printing with the print settings, their
			// fonts are measured.
			_valueLabelFontHeight
				= g.MeasureString(" ", _valueLabelFont).Height;
			_itemLabelFontHeight
				= g.MeasureString(" ", _itemLabelFont).Height;

			if(! g.Equals(_graphicsDisplayPanel))
			{
				width = _graphPrintSize.Width;
				height = _graphPrintSize.Height;
				graphPrintLocationX = _graphPrintLocation.X;
				graphPrintLocationY = _graphPrintLocation.Y;
				plotAreaWidth = _plotAreaWidth_p;
				plotAreaHeight = _plotAreaHeight_p;

				if(_usePrintSettings)
				{
					_valueLabelFontHeight = 
						g.MeasureString(" ", _printSettings.ValueLabelFont).Height;
					_itemLabelFontHeight
						= g.MeasureString(" ", _printSettings.ItemLabelFont).Height;
					plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings.PlotAreaMarginTop;
					graphAreaBackColor = _printSettings.GraphAreaBackColor;
					plotAreaBackColor = _printSettings.PlotAreaBackColor;
				}
				else
				{
					plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop;
				}
			}

			try
			{
				// draw graph area & plot area
				//
				g.SetClip(new RectangleF(
					graphPrintLocationX,
					graphPrintLocationY,
					width, height));
				g.Clear(graphAreaBackColor);
				g.ResetClip();

				// Only the panel is clickable, so printing leaves the column table alone.
				if(g.Equals(_graphicsDisplayPanel))
				{
					this.setupDisplayPanelPixelItemIndex(
						pageFirstItemIndex);
				}

				g.SetClip(new RectangleF(
					graphPrintLocationX + plotAreaMarginLeft,
					graphPrintLocationY + plotAreaMarginTop,
					plotAreaWidth, plotAreaHeight));
				g.Clear(plotAreaBackColor);
				g.ResetClip();

				// draw lines
				//
				this.drawLines(g);

				// draw lables
				//
				this.drawLabels(g, pageFirstItemIndex);

				// draw values
				//
				this.drawValues(g, pageFirstItemIndex);
			}
			catch
			{
				//  UI への通知はなし
				//
			}
		}

		/// <summary>
		/// Maps an item offset within the page and a value to a point. X is offset times plot width
		/// over the interval; Y runs down from the maximum. E.g. plot 300 x 200, 50 px margins,
		/// range ±100, interval 100: item 10 and value 20 give (80, 130), or X 81.5 with the
		/// half-pitch shift.
		/// </summary>
		private PointF getValueDrawPointF(Graphics g,
			int targetItemIndex, float targetValue, bool permitOffset)
		{
			float graphPrintLocationX = 0f;
			float graphPrintLocationY = 0f;
			float plotAreaWidth = _plotAreaWidth;
			float plotAreaHeight = _plotAreaHeight;
			float plotAreaMarginLeft = _plotAreaMarginLeft;
			float plotAreaMarginTop = _plotAreaMarginTop;
			if(! g.Equals(_graphicsDisplayPanel))
			{
				graphPrintLocationX = _graphPrintLocation.X;
				graphPrintLocationY = _graphPrintLocation.Y;
				plotAreaWidth = _plotAreaWidth_p;
				plotAreaHeight = _plotAreaHeight_p;
				if(_usePrintSettings)
				{
					plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings.PlotAreaMarginTop;
				}
				else
				{
					plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft;
					plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop;
				}
			}

			float itemPitch = plotAreaWidth / _pageBreakInterval;
			float valuePitch = plotAreaHeight / (_maxValue - _minValue);
			float x = targetItemIndex * itemPitch;
			float y = (_maxValue - targetValue) * valuePitch;

			x += graphPrintLocationX + plotAreaMarginLeft;
			y += graphPrintLocationY + plotAreaMarginTop;

			if(! _crossBorder)
			{
				if(permitOffset)
				{
					float offset = itemPitch / 2;
					x += offset;
				}
			}
			return new PointF(x, y);
		}

		/// <summary>
		/// Doubles capacity, e.g. 10240 to 20480, copying values, flags and texts for every series;
		/// new cells start empty.
		/// </summary>
		private void dataArrayExpand()
		{
			int newDataArrayLen = _dataArrayLen * 2;
			float[,] newValues = new float[newDataArrayLen, _seriesCount];
			bool[,] newValuesEnabled = new bool[newDataArrayLen, _seriesCount];
			String[] newItemText = new String[newDataArrayLen];

			for(int i=0; i<_dataArrayLen; i++)
			{
				for(int j=0; j<_seriesCount; j++)
				{
					newValues[i,j] = _values[i,j];
					newValuesEnabled[i,j] = _valuesEnabled[i,j];
				}
				newItemText[i] = _itemsText[i];
			}
			_values = newValues;
			_valuesEnabled = newValuesEnabled;
			_itemsText = newItemText;
			_dataArrayLen = newDataArrayLen;
		}

		/// <summary>
		/// Marks the columns within the tolerance of each of the interval + 1 item positions on the
		/// page with that item's index; where ranges overlap, such as a 3 px pitch with a 2 px
		/// tolerance, the later item wins. Columns outside the panel are skipped.
		/// </summary>
		private void setupDisplayPanelPixelItemIndex(int pageFirstItemIndex)
		{
			for(int i=0; i<=_pageBreakInterval; i++)
			{
				int pointX = (int)this.getValueDrawPointF(_graphicsDisplayPanel,
					i, 0f, true).X;

				for(int j=_itemIndexPixelTolerance * (-1);
					j<=_itemIndexPixelTolerance; j++)
				{
					if(0 <= pointX + j
						&& pointX + j < _displayPanelPixelItemIndex.Length)
					{
						_displayPanelPixelItemIndex[pointX + j]
							= pageFirstItemIndex + i;
					}
				}
			}
		}
		#endregion

		#region event handlers

		/// <summary>
		/// The bitmap must be rebuilt at the new size before redrawing.
		/// </summary>
		private void displayPanel_SizeChanged(object sender, System.EventArgs e)
		{
			this.displayPanelInitialize();
			this.drawGraphDisplayPanel();
		}

		/// <summary>
		/// Redraws only; the drawing uses this class's colors, not the panel's back color.
		/// </summary>
		private void displayPanel_BackColorChanged(object sender,
			System.EventArgs e)
		{
			this.drawGraphDisplayPanel();
		}

		/// <summary>
		/// Only a real change of position hides the popup; an event at the same coordinates leaves
		/// it shown.
		/// </summary>
		private void displayPanel_MouseMove(object sender,
			System.Windows.Forms.MouseEventArgs e)
		{
			if(_mouseX_old != e.X || _mouseY_old != e.Y)
			{
				_mouseX_old = e.X;
				_mouseY_old = e.Y;

				_popupInfoLabel.Visible = false;
			}
		}

		private void displayPanel_MouseDown(object sender,
			System.Windows.Forms.MouseEventArgs e)
		{
			// The column table gives the item under the click; -1 means no item is near.
			int itemIndex = _displayPanelPixelItemIndex[e.X];

			if(0 <= itemIndex)
			{
				// show popup infomation
				//
				for(int i=0; i<_seriesCount; i++)
				{
					float value = _values[itemIndex,i];

					if(_valuesEnabled[itemIndex,i])
					{
						// The item index is made relative to the current page, matching how
						// drawValues placed the point.
						int pointY = (int)this.getValueDrawPointF(
							_graphicsDisplayPanel,
							itemIndex - _currentPageFirstItemIndex,
							value, true).Y;

						if(e.Y - _itemIndexPixelTolerance <= pointY
							&& pointY <= e.Y + _itemIndexPixelTolerance)
						{
							if(e.Button == MouseButtons.Left)
							{
								_popupInfoLabel.Text
									= _seriesName[i] + " = "
									+ value.ToString();
								SizeF strSize = _graphicsDisplayPanel.MeasureString(
									_popupInfoLabel.Text, _popupInfoLabel.Font);
								_popupInfoLabel.Left = e.X;
								// Width is the text width plus half a line of padding; height is
								// 1.2 lines.
								_popupInfoLabel.Width
									= (int)(strSize.Width
									+ strSize.Height * 0.5f);
								_popupInfoLabel.Height
									= (int)(strSize.Height * 1.2f);
								// A popup that would run past the right edge moves left of the
								// cursor, e.g. panel 400, click X 380, width 60: 440 > 400, so
								// Left becomes 380 + 16 - 60 = 336.
								if(_displayPanel.Width
									< _popupInfoLabel.Left
									+ _popupInfoLabel.Width)
								{
									_popupInfoLabel.Left += 16; // for cursol
									_popupInfoLabel.Left -= 
										_popupInfoLabel.Width;
								}
								_popupInfoLabel.Top = e.Y + 24; // for cursol
								_popupInfoLabel.Visible = true;
							}
							break;
						}
					}
				}
			}
		}
		#endregion
	}
}
