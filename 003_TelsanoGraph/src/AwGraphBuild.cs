/*
 * Draws a paged line graph of several series into a bitmap shown by a PictureBox, and draws the
 * same graph onto any other Graphics for printing. Values and item texts are held in arrays
 * indexed by item and series, with a parallel flag array marking which values are set. A page
 * shows PageBreakInterval items, starting at the page index times that interval. Setters and data
 * methods redraw through drawGraphDisplayPanel, which calls drawGraph; drawGraph paints the
 * backgrounds and then the lines, labels and values. Each drawing helper tells screen from print
 * by comparing its Graphics with the panel's own, then reads the display fields, the print
 * settings or the synchronised print settings.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Telsano.Graph
{
	/// <summary>
	/// One instance serves one PictureBox. It owns the bitmap set as the panel's Image, the
	/// Graphics that draws into that bitmap, and a popup Label added to the panel's controls. It
	/// subscribes to the panel's size, back colour, mouse move and mouse down events.
	/// </summary>
	public class AwGraphBuild
	{

		//==============================================
		// ゾーン 番号07-A：フィールド変数の定義
		//----------------------------------------------
		// フィールド変数
		//==============================================
		private const int DATA_ARRAY_LEN_DEFAULT = 10240;
		/// <summary>
		/// Display-to-print factors, applied in the constructor and in each synchronised setter. A
		/// 50 pixel margin becomes 50 × 0.3 = 15, a 10 pixel label gap becomes 3 and a 2 pixel
		/// border becomes 0.4. Marker sizes use the line-width factor too.
		/// </summary>
		private const float PRINT_RATE_PLOT_AREA_MARGIN = 0.3f;
		private const float PRINT_RATE_LABEL_GAP = 0.3f;
		private const float PRINT_RATE_LINE_WIDTH = 0.2f;
		/// <summary>
		/// When true, item k of a page sits on the k-th slot boundary, and the first item of the
		/// next page is drawn on the right border. When false, positions move half a slot right and
		/// a page ends with its own last item.
		/// </summary>
		private bool _crossBorder;
		/// <summary>
		/// The setters keep min &lt; max and min &lt;= base &lt;= max. A value that would break min
		/// &lt; max, or that would put base outside the range, is ignored without an error.
		/// </summary>
		private float _maxValue;
		private float _minValue;
		private float _baseValue;
		/// <summary>
		/// Items per page, and also the divisor of the plot width: with a 300 pixel plot and 100
		/// items per page, each item slot is 3 pixels wide.
		/// </summary>
		private int _pageBreakInterval;
		private float _valueScaleLineInterval;
		private float _valueLabelInterval;
		private int _itemScaleLineInterval;
		private int _itemLabelInterval;
		private int _plotAreaMarginLeft;
		private int _plotAreaMarginRight;
		private int _plotAreaMarginTop;
		private int _plotAreaMarginBottom;
		private int _valueLabelGap;
		private int _itemLabelGap;
		private int _plotAreaBorderLineWidth;
		private int _valueBaseLineWidth;
		private int _valueScaleLineWidth;
		private int _itemScaleLineWidth;
		private int _seriesLineWidth;
		private Size _markerSize;
		private Font _valueLabelFont;
		private Font _itemLabelFont;
		private Color _graphAreaBackColor;
		private Color _plotAreaBackColor;
		private Color _plotAreaBorderLineColor;
		private Color _valueBaseLineColor;
		private Color _valueScaleLineColor;
		private Color _itemScaleLineColor;
		private Color _valueLabelColor;
		private Color _itemLabelColor;
		private Color _seriesDefaultColor;
		private PictureBox _displayPanel;

		/// <summary>
		/// In every method that moves pages, _currentPageNumber is _currentPageIndex + 1 and
		/// _currentPageFirstItemIndex is that index times _pageBreakInterval. _pageCount is
		/// ceil((_lastItemIndex + 1) / _pageBreakInterval), so with a last item of 250 and an
		/// interval of 100 there are 3 pages, and with no data there is 1.
		/// </summary>
		private int _seriesCount;
		private int _lastItemIndex;
		private int _currentPageIndex = 0;
		private int _currentPageNumber = 1;
		private int _pageCount = 1;
		private string[] _seriesName;
		private Color[] _seriesColor;
		private SizeF _paperSize;
		private bool _usePrintSettings;
		private AwPrintSettings _printSettings;

		/// <summary>
		/// Row count of _values, _valuesEnabled and _itemsText. Each path that raises
		/// _lastItemIndex or changes the interval doubles this length until it is at least
		/// _lastItemIndex + _pageBreakInterval, so rows for a full page after the last item always
		/// exist.
		/// </summary>
		private int _dataArrayLen = DATA_ARRAY_LEN_DEFAULT;
		private int _currentPageFirstItemIndex = 0;
		private float[,] _values;
		/// <summary>
		/// False marks a slot with no value: never set, cleared, or set to NaN. Drawing skips
		/// markers and connecting segments at such slots, and GetValue turns them into NaN.
		/// </summary>
		private bool[,] _valuesEnabled;
		private string[] _itemsText = new string[DATA_ARRAY_LEN_DEFAULT];

		private Bitmap _bmpDisplayPanel;
		private Graphics _graphicsDisplayPanel;
		/// <summary>
		/// One entry per pixel column of the panel. Each entry holds the item index drawn near that
		/// column, or -1. The array is filled by setupDisplayPanelPixelItemIndex and read by the
		/// mouse-down handler using e.X.
		/// </summary>
		private int[] _displayPanelPixelItemIndex;
		/// <summary>
		/// Hit-test tolerance in pixels, used in both directions. A column within 2 of an item's x
		/// maps to that item, which gives 5 columns per item. A value counts as clicked when its y
		/// is within 2 of the pointer.
		/// </summary>
		private int _itemIndexPixelTolerance = 2;
		private Label _popupInfoLabel;
		/// <summary>
		/// Last pointer position seen by MouseMove. The popup is hidden only when this position
		/// really changes, so a move event at the same spot leaves the popup shown.
		/// </summary>
		private int _mouseX_old;
		private int _mouseY_old;

		private StringFormat _formatLeft = new StringFormat();
		private StringFormat _formatCenter = new StringFormat();
		private StringFormat _formatRight = new StringFormat();
		private StringFormat _formatMiddleLeft = new StringFormat();
		private StringFormat _formatMiddleCenter = new StringFormat();
		private StringFormat _formatMiddleRight = new StringFormat();
		//----------------------------------------------
		private int _plotAreaWidth;
		private int _plotAreaHeight;
		/// <summary>
		/// Printed plot-area size, set by PrintGraph from the print size minus the chosen print
		/// margins. The drawing helpers use it in place of _plotAreaWidth and _plotAreaHeight
		/// whenever the Graphics is not the panel's.
		/// </summary>
		private float _plotAreaWidth_p;
		private float _plotAreaHeight_p;
		/// <summary>
		/// Top-left corner and size of the printed graph, also set by PrintGraph. Every print
		/// coordinate is offset by this location.
		/// </summary>
		private PointF _graphPrintLocation;
		private SizeF _graphPrintSize;
		/// <summary>
		/// Heights of a one-space string in each label font. drawGraph measures them on every draw,
		/// and they serve as label box heights and for centring value labels on their values.
		/// </summary>
		private float _valueLabelFontHeight;
		private float _itemLabelFontHeight;
		/// <summary>
		/// Print settings that follow the display: each margin, gap, width and marker setter writes
		/// its value times its PRINT_RATE factor here. _printSettings is left to the caller, apart
		/// from its SeriesColor array, which dataInitialize resizes.
		/// </summary>
		private AwPrintSettings _printSettings_sync;

		//==============================================
		// コンストラクタ
		//----------------------------------------------
		// Takes the panel to draw on, sets the defaults (the DefaultValue of each AwGraph
		// property), wires the panel's events and draws the first, empty page.
		//==============================================
		public AwGraphBuild(PictureBox displayPanel)
		{
			this._displayPanel = displayPanel;

			// These defaults must be in place before the loop below, which scales them into both
			// print settings objects.
			this._crossBorder = true;
			this._maxValue = 100f;
			this._minValue = -100f;
			this._baseValue = 0f;
			this._pageBreakInterval = 100;
			this._valueScaleLineInterval = 20f;
			this._valueLabelInterval = 20f;
			this._itemScaleLineInterval = 10;
			this._itemLabelInterval = 10;
			this._plotAreaMarginLeft = 50;
			this._plotAreaMarginRight = 50;
			this._plotAreaMarginTop = 50;
			this._plotAreaMarginBottom = 50;
			this._valueLabelGap = 10;
			this._itemLabelGap = 10;
			this._plotAreaBorderLineWidth = 2;
			this._valueBaseLineWidth = 1;
			this._valueScaleLineWidth = 1;
			this._itemScaleLineWidth = 1;
			this._seriesLineWidth = 1;
			this._markerSize = new Size(3, 3);
			this._valueLabelFont = Control.DefaultFont;
			this._itemLabelFont = Control.DefaultFont;
			this._graphAreaBackColor = Color.White;
			this._plotAreaBackColor = Color.White;
			this._plotAreaBorderLineColor = Color.Gray;
			this._valueBaseLineColor = Color.Gray;
			this._valueScaleLineColor = Color.LightGray;
			this._itemScaleLineColor = Color.LightGray;
			this._valueLabelColor = Color.Black;
			this._itemLabelColor = Color.Black;
			this._seriesDefaultColor = Color.Black;
			this._seriesCount = 1;
			this._paperSize = new SizeF(297f, 210f);
			this._graphPrintSize = new SizeF(100f, 50f);

			// Both print settings start as the display settings scaled by the PRINT_RATE
			// constants (millimetres on paper), with the display's fonts and colours.
			this._printSettings = new AwPrintSettings();
			this._printSettings_sync = new AwPrintSettings();
			// Both objects get the same scaled values here, for example a left margin of 50 × 0.3
			// = 15 and a series line width of 1 × 0.2 = 0.2.
			foreach (AwPrintSettings ps in new AwPrintSettings[] { this._printSettings, this._printSettings_sync })
			{
				ps.PlotAreaMarginLeft = this._plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN;
				ps.PlotAreaMarginRight = this._plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN;
				ps.PlotAreaMarginTop = this._plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN;
				ps.PlotAreaMarginBottom = this._plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN;
				ps.ValueLabelGap = this._valueLabelGap * PRINT_RATE_LABEL_GAP;
				ps.ItemLabelGap = this._itemLabelGap * PRINT_RATE_LABEL_GAP;
				ps.PlotAreaBorderLineWidth = this._plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH;
				ps.ValueBaseLineWidth = this._valueBaseLineWidth * PRINT_RATE_LINE_WIDTH;
				ps.ValueScaleLineWidth = this._valueScaleLineWidth * PRINT_RATE_LINE_WIDTH;
				ps.ItemScaleLineWidth = this._itemScaleLineWidth * PRINT_RATE_LINE_WIDTH;
				ps.SeriesLineWidth = this._seriesLineWidth * PRINT_RATE_LINE_WIDTH;
				ps.MarkerSize = new SizeF(this._markerSize.Width * PRINT_RATE_LINE_WIDTH, this._markerSize.Height * PRINT_RATE_LINE_WIDTH);
				ps.ValueLabelFont = this._valueLabelFont;
				ps.ItemLabelFont = this._itemLabelFont;
				ps.GraphAreaBackColor = this._graphAreaBackColor;
				ps.PlotAreaBackColor = this._plotAreaBackColor;
				ps.PlotAreaBorderLineColor = this._plotAreaBorderLineColor;
				ps.ValueBaseLineColor = this._valueBaseLineColor;
				ps.ValueScaleLineColor = this._valueScaleLineColor;
				ps.ItemScaleLineColor = this._itemScaleLineColor;
				ps.ValueLabelColor = this._valueLabelColor;
				ps.ItemLabelColor = this._itemLabelColor;
				ps.SeriesDefaultColor = this._seriesDefaultColor;
			}

			// The popup label is a child of the panel, so its position is in panel coordinates.
			this._popupInfoLabel = new Label();
			this._popupInfoLabel.BorderStyle = BorderStyle.FixedSingle;
			this._popupInfoLabel.BackColor = Color.LightYellow;
			this._popupInfoLabel.TextAlign = ContentAlignment.MiddleCenter;
			this._popupInfoLabel.Visible = false;
			this._displayPanel.Controls.Add(this._popupInfoLabel);

			// The handlers rebuild the bitmap on resize, redraw on a back colour change, hide the
			// popup when the pointer moves and show it on a click.
			this._displayPanel.SizeChanged += new EventHandler(this.displayPanel_SizeChanged);
			this._displayPanel.BackColorChanged += new EventHandler(this.displayPanel_BackColorChanged);
			this._displayPanel.MouseMove += new MouseEventHandler(this.displayPanel_MouseMove);
			this._displayPanel.MouseDown += new MouseEventHandler(this.displayPanel_MouseDown);

			// NoClip lets label text extend past its layout rectangle. The Middle formats also
			// centre text vertically. Value labels use the middle-right format, so each number
			// ends at the right edge of its box.
			foreach (StringFormat format in new StringFormat[] { this._formatLeft, this._formatCenter, this._formatRight, this._formatMiddleLeft, this._formatMiddleCenter, this._formatMiddleRight })
			{
				format.FormatFlags = StringFormatFlags.NoClip;
			}
			this._formatLeft.Alignment = this._formatMiddleLeft.Alignment = StringAlignment.Near;
			this._formatCenter.Alignment = this._formatMiddleCenter.Alignment = StringAlignment.Center;
			this._formatRight.Alignment = this._formatMiddleRight.Alignment = StringAlignment.Far;
			this._formatMiddleLeft.LineAlignment = StringAlignment.Center;
			this._formatMiddleCenter.LineAlignment = StringAlignment.Center;
			this._formatMiddleRight.LineAlignment = StringAlignment.Center;

			// Data must exist before drawing, and the bitmap before drawGraphDisplayPanel uses it.
			this.dataInitialize();
			this.displayPanelInitialize();
			this.drawGraphDisplayPanel();
		}


		//==============================================
		// ゾーン 番号07-B：アクセスメソッド
		//----------------------------------------------
		// アクセスメソッド
		//==============================================
		//全ての設定値を変更したら、drawGraphDisplayPanel()を呼び出す

		public bool CrossBorder
		{
			get { return this._crossBorder; }
			set{
				this._crossBorder = value;
				this.drawGraphDisplayPanel();
			}
		}
		public float MaxValue
		{
			get{return this._maxValue;}
			set
			{
				// A max at or below the min is ignored. If the base lies above the new max, it is
				// pulled down: with min -100 and base 0, setting max to -50 leaves base at -50.
				if (this._minValue < value)
				{
					this._maxValue = value;

					if (this._maxValue < this._baseValue)
					{
						this._baseValue = this._maxValue;
					}

					this.drawGraphDisplayPanel();
				}
			}
		}
		public float MinValue
		{
			get{return this._minValue;}
			set
			{
				// The mirror of MaxValue: min must stay below max, and the base is raised to a new
				// min that is above it. With base 0, setting min to 20 makes base 20.
				if (value < this._maxValue)
				{
					this._minValue = value;

					if (this._baseValue < this._minValue)
					{
						this._baseValue = this._minValue;
					}

					this.drawGraphDisplayPanel();
				}
			}
		}
		public float BaseValue
		{
			get{return this._baseValue;}
			set
			{
				// Both ends are inclusive, so base may equal max or min; any value outside the
				// range is ignored.
				if (this._minValue <= value
					&& value <= this._maxValue)
				{
					this._baseValue = value;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PageBreakInterval
		{
			get{return this._pageBreakInterval;}
			set
			{
				if (0 < value)
				{
					this._pageBreakInterval = value;
					// Changing the interval recalculates the page count, the arrays' capacity and
					// the current page's first item (the page is kept, or becomes the last page).
					this._pageCount = (int)Math.Ceiling((float)(this._lastItemIndex + 1) / (float)this._pageBreakInterval);
					// Example: with last item 250 and the interval changed from 100 to 50, the
					// page count becomes ceil(251 / 50) = 6. The arrays grow only if 300 exceeds
					// their length. MovePage then keeps page 3, but its first item moves from 200
					// to 100.
					while (this._dataArrayLen < this._lastItemIndex + this._pageBreakInterval)
					{
						this.dataArrayExpand();
					}
					// MovePage runs without drawing, so the single redraw below uses the final
					// page state.
					this.MovePage(this._currentPageNumber, false);
					this.drawGraphDisplayPanel();
				}
			}
		}
		public float ValueScaleLineInterval
		{
			get{return this._valueScaleLineInterval;}
			set
			{
				// A positive step is required. drawLines advances its scale-line positions by this
				// interval, and with zero the position would not move between lines.
				if (0 < value)
				{
					this._valueScaleLineInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public float ValueLabelInterval
		{
			get{return this._valueLabelInterval;}
			set
			{
				// drawLabels divides by this interval to count the labels above and below the
				// base, so zero and negative values are refused.
				if (0 < value)
				{
					this._valueLabelInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ItemScaleLineInterval
		{
			get{return this._itemScaleLineInterval;}
			set
			{
				// drawLines steps item scale lines by this many items, so a non-positive step is
				// refused.
				if (0 < value)
				{
					this._itemScaleLineInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ItemLabelInterval
		{
			get{return this._itemLabelInterval;}
			set
			{
				// drawLabels walks the item labels in steps of this interval and sizes each label
				// box by it, so a non-positive step is refused.
				if (0 < value)
				{
					this._itemLabelInterval = value;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PlotAreaMarginLeft
		{
			get{return this._plotAreaMarginLeft;}
			set
			{
				// The left margin must leave a positive plot width: with a 400 pixel panel and a
				// right margin of 50, values from 0 to 349 are accepted. displayPanelInitialize is
				// called because it derives _plotAreaWidth from the margins.
				if (0 <= value
					&& value < this._displayPanel.Width - this._plotAreaMarginRight)
				{
					this._plotAreaMarginLeft = value;
					this._printSettings_sync.PlotAreaMarginLeft = this._plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PlotAreaMarginRight
		{
			get{return this._plotAreaMarginRight;}
			set
			{
				if (0 <= value
					&& value < this._displayPanel.Width - this._plotAreaMarginLeft)
				{
					this._plotAreaMarginRight = value;
					this._printSettings_sync.PlotAreaMarginRight = this._plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PlotAreaMarginTop
		{
			get{return this._plotAreaMarginTop;}
			set
			{
				// Top and bottom margins follow the same rule against the panel height. They
				// likewise rebuild the plot-area sizes before drawing.
				if (0 <= value
					&& value < this._displayPanel.Height - this._plotAreaMarginBottom)
				{
					this._plotAreaMarginTop = value;
					this._printSettings_sync.PlotAreaMarginTop = this._plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PlotAreaMarginBottom
		{
			get{return this._plotAreaMarginBottom;}
			set
			{
				if (0 <= value
					&& value < this._displayPanel.Height - this._plotAreaMarginTop)
				{
					this._plotAreaMarginBottom = value;
					this._printSettings_sync.PlotAreaMarginBottom = this._plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN;
					this.displayPanelInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ValueLabelGap
		{
			get{return this._valueLabelGap;}
			set
			{
				// Zero is allowed, and the value label box then reaches right up to the plot area.
				// The print copy is kept in step, so 10 × 0.3 = 3.
				if (0 <= value)
				{
					this._valueLabelGap = value;
					this._printSettings_sync.ValueLabelGap = this._valueLabelGap * PRINT_RATE_LABEL_GAP;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ItemLabelGap
		{
			get{return this._itemLabelGap;}
			set
			{
				if (0 <= value)
				{
					this._itemLabelGap = value;
					this._printSettings_sync.ItemLabelGap = this._itemLabelGap * PRINT_RATE_LABEL_GAP;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int PlotAreaBorderLineWidth
		{
			get{return this._plotAreaBorderLineWidth;}
			set
			{
				// Zero is allowed for each line width. drawLines and drawValues draw a line only
				// when its width is above zero, so a width of zero hides that line.
				if (0 <= value)
				{
					this._plotAreaBorderLineWidth = value;
					this._printSettings_sync.PlotAreaBorderLineWidth = this._plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ValueBaseLineWidth
		{
			get{return this._valueBaseLineWidth;}
			set
			{
				if (0 <= value)
				{
					this._valueBaseLineWidth = value;
					this._printSettings_sync.ValueBaseLineWidth = this._valueBaseLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ValueScaleLineWidth
		{
			get{return this._valueScaleLineWidth;}
			set
			{
				if (0 <= value)
				{
					this._valueScaleLineWidth = value;
					this._printSettings_sync.ValueScaleLineWidth = this._valueScaleLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int ItemScaleLineWidth
		{
			get{return this._itemScaleLineWidth;}
			set
			{
				if (0 <= value)
				{
					this._itemScaleLineWidth = value;
					this._printSettings_sync.ItemScaleLineWidth = this._itemScaleLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int SeriesLineWidth
		{
			get{return this._seriesLineWidth;}
			set
			{
				if (0 <= value)
				{
					this._seriesLineWidth = value;
					this._printSettings_sync.SeriesLineWidth = this._seriesLineWidth * PRINT_RATE_LINE_WIDTH;
					this.drawGraphDisplayPanel();
				}
			}
		}
		public Size MarkerSize
		{
			get{return this._markerSize;}
			set
			{
				// A zero width or height hides the markers, because drawValues fills a marker only
				// when both sides are above zero. The print size uses the line-width factor, so 3
				// × 3 becomes 0.6 × 0.6.
				if (0 <= value.Width
					&& 0 <= value.Height)
				{
					this._markerSize = value;
					this._printSettings_sync.MarkerSize = new SizeF(this._markerSize.Width * PRINT_RATE_LINE_WIDTH, this._markerSize.Height * PRINT_RATE_LINE_WIDTH);
					this.drawGraphDisplayPanel();
				}
			}
		}
		public Font ValueLabelFont
		{
			get{
				if (this._valueLabelFont == null)
				{
					return Control.DefaultFont;
				}

				return this._valueLabelFont;
			}
			set
			{
				// Null becomes Control.DefaultFont. No copy goes to _printSettings_sync, because
				// the print path reads this field itself when UsePrintSettings is false.
				if (value == null)
				{
					value = Control.DefaultFont;
				}

				this._valueLabelFont = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Font ItemLabelFont
		{
			get{
				if (this._itemLabelFont == null)
				{
					return Control.DefaultFont;
				}

				return this._itemLabelFont;
			}
			set
			{
				if (value == null)
				{
					value = Control.DefaultFont;
				}

				this._itemLabelFont = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color GraphAreaBackColor
		{
			get{
				// Color.Empty is replaced by the default colour in both the getter and the setter.
				// As with fonts, colours are not synchronised: printing without UsePrintSettings
				// uses the display colours directly.
				if (this._graphAreaBackColor.Equals(Color.Empty))
				{
					return Color.White;
				}

				return this._graphAreaBackColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.White;
				}

				this._graphAreaBackColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color PlotAreaBackColor
		{
			get{
				if (this._plotAreaBackColor.Equals(Color.Empty))
				{
					return Color.White;
				}

				return this._plotAreaBackColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.White;
				}

				this._plotAreaBackColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color PlotAreaBorderLineColor
		{
			get{
				if (this._plotAreaBorderLineColor.Equals(Color.Empty))
				{
					return Color.Gray;
				}

				return this._plotAreaBorderLineColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.Gray;
				}

				this._plotAreaBorderLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color ValueBaseLineColor
		{
			get{
				if (this._valueBaseLineColor.Equals(Color.Empty))
				{
					return Color.Gray;
				}

				return this._valueBaseLineColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.Gray;
				}

				this._valueBaseLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color ValueScaleLineColor
		{
			get{
				if (this._valueScaleLineColor.Equals(Color.Empty))
				{
					return Color.LightGray;
				}

				return this._valueScaleLineColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.LightGray;
				}

				this._valueScaleLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color ItemScaleLineColor
		{
			get{
				if (this._itemScaleLineColor.Equals(Color.Empty))
				{
					return Color.LightGray;
				}

				return this._itemScaleLineColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.LightGray;
				}

				this._itemScaleLineColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color ValueLabelColor
		{
			get{
				if (this._valueLabelColor.Equals(Color.Empty))
				{
					return Color.Black;
				}

				return this._valueLabelColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.Black;
				}

				this._valueLabelColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color ItemLabelColor
		{
			get{
				if (this._itemLabelColor.Equals(Color.Empty))
				{
					return Color.Black;
				}

				return this._itemLabelColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.Black;
				}

				this._itemLabelColor = value;
				this.drawGraphDisplayPanel();
			}
		}
		public Color SeriesDefaultColor
		{
			get{
				if (this._seriesDefaultColor.Equals(Color.Empty))
				{
					return Color.Black;
				}

				return this._seriesDefaultColor;
			}
			set
			{
				if (value.Equals(Color.Empty))
				{
					value = Color.Black;
				}

				this._seriesDefaultColor = value;

				// Every series colour is overwritten, including colours changed through the
				// SeriesColor array. The print settings' series colours are left as they are.
				for (int index = 0; index < this._seriesCount; ++index)
				{
					this._seriesColor[index] = this._seriesDefaultColor;
				}

				this.drawGraphDisplayPanel();
			}
		}
		public PictureBox DisplayPanel
		{
			get{return this._displayPanel;}
		}
		public int SeriesCount
		{
			get{return this._seriesCount;}
			set
			{
				// Changing the count calls dataInitialize. It discards all values and item texts
				// and returns to page 1, but keeps series names and colours at indices that still
				// exist. Going from 2 to 4 series adds Series3 and Series4 in the default colour.
				if (0 < value)
				{
					this._seriesCount = value;
					this.dataInitialize();
					this.drawGraphDisplayPanel();
				}
			}
		}
		public int LastItemIndex
		{
			get{return this._lastItemIndex;}
		}
		public int CurrentPageIndex
		{
			get{return this._currentPageIndex;}
		}
		public int CurrentPageNumber
		{
			get{return this._currentPageNumber;}
		}
		public int PageCount
		{
			get{return this._pageCount;}
		}
		/// <summary>
		/// The live array is returned, so a caller may rename or recolour a series by writing an
		/// element; nothing redraws until the next draw. dataInitialize replaces these arrays, so a
		/// reference kept across SeriesCount or Reset points at the old ones.
		/// </summary>
		public string[] SeriesName
		{
			get{return this._seriesName;}
		}
		public Color[] SeriesColor
		{
			get{return this._seriesColor;}
		}
		public SizeF PaperSize
		{
			get
			{
				return this._paperSize;
			}
			set
			{
				if (0 < value.Width
					&& 0 < value.Height)
				{
					this._paperSize = value;
				}
			}
		}
		/// <summary>
		/// Chooses, for printing only, between the caller's _printSettings (true) and the settings
		/// synchronised with the display (false). The screen drawing never reads this value.
		/// </summary>
		public bool UsePrintSettings
		{
			get
			{
				return this._usePrintSettings;
			}
			set
			{
				this._usePrintSettings = value;
			}
		}
		/// <summary>
		/// Returns the object itself, so its fields can be set directly. They take effect at the
		/// next PrintGraph while UsePrintSettings is true.
		/// </summary>
		public AwPrintSettings PrintSettings
		{
			get
			{
				return this._printSettings;
			}
		}

		//==============================================
		// ゾーン 番号07-C：公開メソッド
		//----------------------------------------------
		// 汎用メソッド
		//==============================================
		//##############################################
		//☆<<振替＋変更量変更>>_＠07-C03：数値設定＋フリー座標指定＋初期値可変対応(ver.依存：＠07-C03、内部処理改訂：1.4.5.0)
		//================================
		// ゾーン 番号07-C_03：メソッド処理設計
		//--------------------------------
		// 配列は、配列長を超えた個数の要素を格納しようとすると、配列エラーが発生する
		// 且つ、配列は、開始インデックスNまで不連続に並んだ状態では格納できない
		// よって、予め、配列を目的の配列長で確保してから使用すること
		// ディフォルトでは、配列長を10240としている
		// 配列領域は、SetValue内の、本コードイメージ中の本箇所で確保することにした
		// NaN値の場合は、内部的に0.0fとし、フラグを折り、それを認識して、利用時に応じて処理すること
		// 配列データがディフォルト配列長を超えたら、倍数で自動拡張を行う
		//================================
		public void SetValue(int itemIndex, int seriesIndex, float value, bool update)
		{
			// A negative item, or a series outside 0..SeriesCount-1, is ignored without error.
			// Example: writing item 10300 with interval 100 sets the last item to 10300 and the
			// page count to ceil(10301 / 100) = 104. It also doubles the arrays from 10240 to
			// 20480 rows, since 10240 < 10400.
			if (0 <= itemIndex
				&& 0 <= seriesIndex
				&& seriesIndex < this._seriesCount)
			{

				//インデクス更新
				if (this._lastItemIndex < itemIndex)
				{
					this._lastItemIndex = itemIndex;
					this._pageCount = (int)Math.Ceiling((float)(this._lastItemIndex + 1) / (float)this._pageBreakInterval);

					//配列リサイズ
					while (this._dataArrayLen < this._lastItemIndex + this._pageBreakInterval)
					{
						this.dataArrayExpand();
					}
				}

				//値設定
				if (value.Equals(float.NaN))
				{
					// float.Equals treats NaN as equal to NaN, unlike ==, which is why the test
					// above catches it. The slot is zeroed and flagged off, so drawing and
					// GetValue treat it as empty.
					this._values[itemIndex, seriesIndex] = 0.0f;
					this._valuesEnabled[itemIndex, seriesIndex] = false;
				}
				else
				{
					this._values[itemIndex, seriesIndex] = value;
					this._valuesEnabled[itemIndex, seriesIndex] = true;
				}
				

				// With update false, many values can be written and then redrawn once through
				// UpdateDisplayPanel.
				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}
		//##############################################

		//##############################################
		//☆<<振替＋変更量変更＋戻値変更>>_＠07-C07：指定値取得(ver.依存：＠07-C07、内部処理改訂：1.4.5.0)
		//================================
		// ゾーン 番号07-C_07：メソッド処理設計
		//--------------------------------
		// 無効値の時は、NaNを返す
		//================================
		public float GetValue(int itemIndex, int seriesIndex)
		{
			// Indices are not range-checked here. A slot inside the arrays but beyond the last
			// item returns NaN, because its flag starts false. Indices outside the array bounds
			// throw IndexOutOfRangeException.
			float res = this._values[itemIndex, seriesIndex];

			if (!(this._valuesEnabled[itemIndex, seriesIndex]))
			{
				res = float.NaN;
			}

			return res;
		}
		//##############################################


		//##############################################
		//☆<<新規追加>>_＠07-C08：指定値初期化(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-C_08：メソッド処理設計
		//--------------------------------
		// 指定値を初期化して、無効にする
		//================================
		public void ClearValue(int itemIndex, int seriesIndex, bool update)
		{
			// Only items up to the last one can be cleared. The last item index and page count
			// stay as they were, so clearing the final item does not shorten the graph.
			if (0 <= itemIndex
				&& itemIndex <= this._lastItemIndex
				&& 0 <= seriesIndex
				&& seriesIndex < this._seriesCount)
			{

				this._values[itemIndex, seriesIndex] = 0.0f;
				this._valuesEnabled[itemIndex, seriesIndex] = false;

				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}
		//##############################################

		//##############################################
		//☆<<振替>>_＠07-C04：項目テキスト設定＋フリー座標指定＋初期値可変対応(ver.依存：＠07-C04、内部処理改訂：1.4.5.0)
		//================================
		// ゾーン 番号07-C_04：メソッド処理設計
		//--------------------------------
		// 配列は、配列長を超えた個数の要素を格納しようとすると、配列エラーが発生する
		// 且つ、配列は、開始インデックスNまで不連続に並んだ状態では格納できない
		// よって、予め、配列を目的の配列長で確保してから使用すること
		// ディフォルトでは、配列長を10240としている
		//================================
		public void SetItemText(int itemIndex, string itemText, bool update)
		{
			//正しい引数でコールされているかどうかのチェック
			if (0 <= itemIndex)
			{
				//インデクス更新
				if (this._lastItemIndex < itemIndex)
				{
					// A text beyond the last item extends the graph exactly as SetValue does, so a
					// text alone can add pages that have no values on them.
					this._lastItemIndex = itemIndex;
					this._pageCount = (int)Math.Ceiling((float)(this._lastItemIndex + 1) / (float)this._pageBreakInterval);

					//配列リサイズ
					while (this._dataArrayLen < this._lastItemIndex + this._pageBreakInterval)
					{
						this.dataArrayExpand();
					}
				}

				//値設定
				this._itemsText[itemIndex] = itemText;

				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}
		//##############################################

		//##############################################
		//★＠07-C09：指定項目テキスト取得(ver.依存：新規追加、内部処理改訂：−)
		//----------------------------------------------
		//項目テキストが無い時は、nullを返すので、ここで操作は必要ない
		public string GetItemText(int itemIndex)
		{
			// No range check is made, so an index outside the array rows throws.
			return this._itemsText[itemIndex];
		}
		//##############################################


		//##############################################
		//★＠07-C10：指定項目テキスト初期化(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-C_10：メソッド処理設計
		//--------------------------------
		// 指定項目テキストを初期化して、無効状態にする
		//================================
		public void ClearItemText(int itemIndex, bool update)
		{
			if (0 <= itemIndex
				&& itemIndex <= this._lastItemIndex)
			{

				// The text becomes an empty string, not null, so GetItemText then returns an empty
				// string. The item range is unchanged.
				this._itemsText[itemIndex] = "";

				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}
		}
		//##############################################


		//##############################################
		//☆＠07-C11：全体リセット(ver.依存：§＊、内部処理改訂：−)
		//----------------------------------------------
		public void Reset(bool update)
		{
			// dataInitialize drops all values, texts and page state but keeps the settings, names
			// and colours. displayPanelInitialize then rebuilds the bitmap and resets the
			// pixel-to-item map.
			this.dataInitialize();
			this.displayPanelInitialize();

			if (update == true)
			{
				this.drawGraphDisplayPanel();
			}
		}
		//##############################################

		//##############################################
		//☆＠07-C12：グラフ表示枠再描画(ver.依存：§＊、内部処理改訂：−)
		//----------------------------------------------
		//設定を変えなくても、再描画を行わせたい場合に使用する
		public void UpdateDisplayPanel()
		{
			this.drawGraphDisplayPanel();
		}
		//##############################################

		//##############################################
		//☆<<置換>>_＠07-C13：プリント＋プリントエリア(ver.依存：§＊、内部処理改訂：1.4.5.0)
		//================================
		// ゾーン 番号07-C_13：メソッド処理設計
		//--------------------------------
		// page 当該プリント処理ページインデックス
		// location グラフプリント位置（グラフ左上位置）
		// size グラフプリントサイズ
		//================================
		public void PrintGraph(Graphics g, int pageIndex, PointF location, SizeF size)
		{
			// With the default print settings, a 100 × 50 print size and 15 on every margin leave
			// a 70 × 20 plot area. The location, size and _p sizes are stored first because
			// drawGraph and each helper it calls read them. The Graphics must differ from the
			// panel's, or the display sizes are used.
			this._graphPrintLocation = location;
			this._graphPrintSize = size;
			// Print plot-area sizes are derived from the margins that place the plot area: the
			// print settings' when UsePrintSettings is true, else the synchronised ones.
			AwPrintSettings margins = this._usePrintSettings ? this._printSettings : this._printSettings_sync;
			this._plotAreaWidth_p = this._graphPrintSize.Width - (margins.PlotAreaMarginLeft + margins.PlotAreaMarginRight);
			this._plotAreaHeight_p = this._graphPrintSize.Height - (margins.PlotAreaMarginTop + margins.PlotAreaMarginBottom);
			this.drawGraph(g, pageIndex);
		}
		//##############################################

		//##############################################
		//★＠07-C14：先頭ページ指定(ver.依存：新規追加、内部処理改訂：−)
		public void MoveFirstPage(bool update)
		{
			// Each move records the old index, so the popup is hidden only when the page really
			// changes; the popup was placed against the old page's layout.
			int lastPageIndex = this._currentPageIndex;
			this._currentPageIndex = 0;
			this._currentPageNumber = this._currentPageIndex + 1;
			this._currentPageFirstItemIndex = 0;

			if (update == true)
			{
				this.drawGraphDisplayPanel();
			}

			if (lastPageIndex != this._currentPageIndex)
			{
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################

		//##############################################
		//★＠07-C15：前ページ指定(ver.依存：新規追加、内部処理改訂：−)
		public void MovePreviousPage(bool update)
		{
			int lastPageIndex = this._currentPageIndex;
			// On the first page nothing changes and nothing is drawn, even with update true.
			if (0 < this._currentPageIndex)
			{
				--this._currentPageIndex;
				this._currentPageNumber = this._currentPageIndex + 1;
				this._currentPageFirstItemIndex -= this._pageBreakInterval;

				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}

			if (lastPageIndex != this._currentPageIndex)
			{
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################

		//##############################################
		//★＠07-C16：次ページ指定(ver.依存：新規追加、内部処理改訂：−)
		public void MoveNextPage(bool update)
		{
			int lastPageIndex = this._currentPageIndex;
			// Moves on only while the next page would start at or before the last item. With first
			// item 200, interval 100 and last item 299, 300 < 300 fails and the page stays; with
			// last item 300, it moves.
			if (this._currentPageFirstItemIndex + this._pageBreakInterval < this._lastItemIndex + 1)
			{
				++this._currentPageIndex;
				this._currentPageNumber = this._currentPageIndex + 1;
				this._currentPageFirstItemIndex += this._pageBreakInterval;

				if (update == true)
				{
					this.drawGraphDisplayPanel();
				}
			}

			if (lastPageIndex != this._currentPageIndex)
			{
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################

		//##############################################
		//☆＠07-C16：最終ページ指定(ver.依存：新規追加、内部処理改訂：−)
		public void MoveLastPage(bool update)
		{
			int lastPageIndex = this._currentPageIndex;
			// With three pages and interval 100, this lands on index 2, whose first item is 200.
			this._currentPageIndex = this._pageCount - 1;
			this._currentPageNumber = this._currentPageIndex + 1;
			this._currentPageFirstItemIndex = this._pageBreakInterval * this._currentPageIndex;

			if (update == true)
			{
				this.drawGraphDisplayPanel();
			}

			if (lastPageIndex != this._currentPageIndex)
			{
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################

		//##############################################
		//★＠07-C17：指定ページへジャンプ(ver.依存：新規追加、内部処理改訂：−)
		public void MovePage(int destPageNum, bool update)
		{
			int lastPageIndex = this._currentPageIndex;

			// Out-of-range numbers are clamped rather than refused: 0 goes to page 1, and 9 with
			// three pages goes to page 3.
			if (destPageNum < 1)
			{
				destPageNum = 1;
			}
			else if (this._pageCount < destPageNum)
			{
				destPageNum = this._pageCount;
			}

			this._currentPageIndex = destPageNum - 1;
			this._currentPageNumber = this._currentPageIndex + 1;
			this._currentPageFirstItemIndex = this._pageBreakInterval * this._currentPageIndex;

			if (update == true)
			{
				this.drawGraphDisplayPanel();
			}

			if (lastPageIndex != this._currentPageIndex)
			{
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################



		//==============================================
		// ゾーン 番号07-D：非公開メソッド
		//----------------------------------------------
		// 汎用メソッド
		//==============================================
		//##############################################
		//☆<<変更量変更>>_＠07-D01：データ領域初期化(ver.依存：＠07-D01、内部処理改訂：1.4.5.0)
		//================================
		// ゾーン 番号07-D_01：メソッド処理設計
		//--------------------------------
		// 配列は、配列長を超えた個数の要素を格納しようとすると、配列エラーが発生する
		// 且つ、配列は、開始インデックスNまで不連続に並んだ状態では格納できない
		// よって、予め、配列を目的の配列長で確保してから使用すること
		// ディフォルトでは、配列長を10240としている
		// 動的配列として、コンストラクタで作成した配列や、リサイズ後の配列は、宣言型スコープがこのメソッド外でも残ると想われる
		//================================
		private void dataInitialize()
		{
			//設定交換待機期間中の比較用の一時記憶
			string[] lastSeriesName = this._seriesName;
			// The old arrays are held so that entries at indices that still exist survive the
			// reallocation below.
			Color[] lastSeriesColor = this._seriesColor;
			Color[] lastPrintSettingsSeriesColor = this._printSettings.SeriesColor;

			//動的配列の確保と初期化
			//グラフブースト設定
			this._values = new float[this._dataArrayLen, this._seriesCount];
			this._valuesEnabled = new bool[this._dataArrayLen, this._seriesCount];
			this._itemsText = new string[this._dataArrayLen];
			this._seriesName = new string[this._seriesCount];
			this._seriesColor = new Color[this._seriesCount];
			//プリント設定
			this._printSettings.SeriesColor = new Color[this._seriesCount];

			//配列要素の初期化
			for (int index = 0; index < this._seriesCount; ++index)
			{
				//グラフブースト設定
				if (lastSeriesName != null
					&& index < lastSeriesName.Length)
				{
					//ここの形はもう動いているので、汎用的に帰納しても大丈夫
					this._seriesName[index] = lastSeriesName[index];
				}
				else
				{
					//ディフォルトを追加
					this._seriesName[index] = "Series" + (index + 1);
				}

				if (lastSeriesColor != null
					&& index < lastSeriesColor.Length)
				{
					this._seriesColor[index] = lastSeriesColor[index];
				}
				else
				{
					this._seriesColor[index] = this._seriesDefaultColor;
				}

				//プリント設定
				if (lastPrintSettingsSeriesColor != null
					&& index < lastPrintSettingsSeriesColor.Length)
				{
					//ここの形はもう動いているので、汎用的に帰納しても大丈夫
					this._printSettings.SeriesColor[index] = lastPrintSettingsSeriesColor[index];
				}
				else
				{
					// New series in the print settings take the print settings' own default
					// colour, not the display default.
					this._printSettings.SeriesColor[index] = this._printSettings.SeriesDefaultColor;
				}
			}

			// Afterwards the graph is one empty page: first page, last item 0, and arrays back at
			// 10240 rows. Growth from earlier writes is given up along with the data.
			try
			{
				//ページ指定
				this._pageCount = 1;
				this._currentPageIndex = 0;
				this._currentPageNumber = this._currentPageIndex + 1;
				this._currentPageFirstItemIndex = 0;

				//項目配列指定
				this._lastItemIndex = 0;

				//配列
				this._dataArrayLen = DATA_ARRAY_LEN_DEFAULT;
				this._values = new float[this._dataArrayLen, this._seriesCount];
				this._valuesEnabled = new bool[this._dataArrayLen, this._seriesCount];
				this._itemsText = new string[this._dataArrayLen];
			}
			catch
			{
			}
		}
		//##############################################

		//##############################################
		//☆＠07-D02：グラフ表示枠周り初期化(ver.依存：§＊、内部処理改訂：−)
		//================================
		// ゾーン 番号07-D_02：メソッド処理設計
		//--------------------------------
		// 動的配列として、コンストラクタで作成した配列や、リサイズ後の配列は、宣言型スコープがこのメソッド外でも残ると想われる
		//================================
		private void displayPanelInitialize()
		{
			// A panel without a size (a minimized form) keeps the old bitmap, since a Bitmap needs one.
			if (this._displayPanel.Width == 0 || this._displayPanel.Height == 0)
			{
				return;
			}
			// The old bitmap and its Graphics are released once the new ones replace them.
			Bitmap oldBitmap = this._bmpDisplayPanel;
			if (this._graphicsDisplayPanel != null) this._graphicsDisplayPanel.Dispose();
			this._bmpDisplayPanel = new Bitmap(this._displayPanel.Width, this._displayPanel.Height);
			this._graphicsDisplayPanel = Graphics.FromImage(this._bmpDisplayPanel);
			this._displayPanel.Image = this._bmpDisplayPanel;
			if (oldBitmap != null) oldBitmap.Dispose();

			//プロットエリアの大きさ
			this._plotAreaWidth = this._displayPanel.Width - (this._plotAreaMarginLeft + this._plotAreaMarginRight);
			this._plotAreaHeight = this._displayPanel.Height - (this._plotAreaMarginTop + this._plotAreaMarginBottom);
			
			//マウスをマウスクリックした時の、項目インデックスの割り当て
			this._displayPanelPixelItemIndex = new int[this._displayPanel.Width];
			for (int index = 0; index < this._displayPanelPixelItemIndex.Length; ++index)
			{
				this._displayPanelPixelItemIndex[index] = -1;
			}
		}
		//##############################################

		//##############################################
		//☆≪NET≫＠07-D03：プロットエリア背景線描画(ver.依存：§＊、内部処理改訂：−)
		/*
		 * FillRectangleとDrawRectangleは、デフォルトでは、
		 * 描線は線幅/2だけ外にはみ出して描かれる。何故か？
		 * 別に引く座標なので、線幅は太らせたくないのが普通なのに、
		 * 外の罫線との関りで枠を書けなくなる
		 * 線の幅の中心を指定位置と一致させる：Printは対応はこれ
		 */
		private
		void drawLines(Graphics g)
		{
			// Screen values are taken by default. A print Graphics switches to the printed plot
			// size and to print widths from _printSettings or _printSettings_sync. Colours come
			// from _printSettings only when UsePrintSettings is true.
			float plotAreaWidth = this._plotAreaWidth;
			float plotAreaHeight = this._plotAreaHeight;
			float borderLineWidth = this._plotAreaBorderLineWidth;
			float baseLw = this._valueBaseLineWidth;
			float valueLw = this._valueScaleLineWidth;
			float itemLw = this._itemScaleLineWidth;
			Color borderLineColor = this._plotAreaBorderLineColor;
			Color baseCol = this._valueBaseLineColor;
			Color valueCol = this._valueScaleLineColor;
			Color itemCol = this._itemScaleLineColor;

			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				plotAreaWidth = this._plotAreaWidth_p;
				plotAreaHeight = this._plotAreaHeight_p;

				if (this._usePrintSettings == true)
				{
					borderLineWidth = this._printSettings.PlotAreaBorderLineWidth;
					baseLw = this._printSettings.ValueBaseLineWidth;
					valueLw = this._printSettings.ValueScaleLineWidth;
					itemLw = this._printSettings.ItemScaleLineWidth;
					borderLineColor = this._printSettings.PlotAreaBorderLineColor;
					baseCol = this._printSettings.ValueBaseLineColor;
					valueCol = this._printSettings.ValueScaleLineColor;
					itemCol = this._printSettings.ItemScaleLineColor;
				}
				else
				{
					borderLineWidth = this._printSettings_sync.PlotAreaBorderLineWidth;
					baseLw = this._printSettings_sync.ValueBaseLineWidth;
					valueLw = this._printSettings_sync.ValueScaleLineWidth;
					itemLw = this._printSettings_sync.ItemScaleLineWidth;
				}
			}

			// Reference corners, with no half-slot offset: the left end of the base line, the
			// top-right corner (item PageBreakInterval at max) and the bottom-left corner (min).
			// With the 300 × 200 example plot and range -100..100, these are (50, 150), (350, 50)
			// and (50, 250).
			PointF baseLineTop = this.getValueDrawPointF(g, 0, this._baseValue, false);
			PointF topLineTop = this.getValueDrawPointF(g, this._pageBreakInterval, this._maxValue, false);
			PointF bottomLineTop = this.getValueDrawPointF(g, 0, this._minValue, false);
			

			//目盛線：値 描画
			if (0.0f < valueLw)
			{
				// Pixel height of one scale interval: 20 units × 1 pixel per unit = 20. A line is
				// drawn at the base, then every 20 pixels upwards (130, 110, 90, 70) and downwards
				// (170 to 230). The limits are strict, so nothing is drawn at the border rows 50
				// and 250.
				float destScaleYP = this.getValueDrawPointF(g, 0, 0.0f, false).Y - this.getValueDrawPointF(g, 0, this._valueScaleLineInterval, false).Y;

				float shiftScaleYP = baseLineTop.Y - destScaleYP;
				g.DrawLine(new Pen(valueCol, valueLw),
					baseLineTop,
					new PointF(baseLineTop.X + plotAreaWidth, baseLineTop.Y));

				//Y：[+ve]方向への描画
				while (topLineTop.Y < shiftScaleYP)
				{
					if (shiftScaleYP < bottomLineTop.Y)
					{
						g.DrawLine(new Pen(valueCol, valueLw),
							new PointF(baseLineTop.X, shiftScaleYP),
							new PointF(baseLineTop.X + plotAreaWidth, shiftScaleYP));
					}

					shiftScaleYP -= destScaleYP;
				}

				//Y：[-ve]方向への描画
				shiftScaleYP = baseLineTop.Y + destScaleYP;
				while (shiftScaleYP < bottomLineTop.Y)
				{
					if (topLineTop.Y < shiftScaleYP)
					{
						g.DrawLine(new Pen(valueCol, valueLw),
							new PointF(baseLineTop.X, shiftScaleYP),
							new PointF(baseLineTop.X + plotAreaWidth, shiftScaleYP));
					}

					shiftScaleYP += destScaleYP;
				}
			}

			//目盛線：項目 描画
			if (0.0f < itemLw)
			{
				// Pixel width of ItemScaleLineInterval items: 10 × 3 = 30. Lines fall at 80, 110
				// and so on to 320, stopping before the right border at 350; no line is drawn on
				// the left border.
				float destScaleXP = this.getValueDrawPointF(g, this._itemScaleLineInterval, 0.0f, false).X - baseLineTop.X;

				//X：[+ve]方向への描画
				float shiftScaleXP = baseLineTop.X + destScaleXP;
				while (shiftScaleXP < topLineTop.X)
				{
					g.DrawLine(new Pen(itemCol, itemLw),
						new PointF(shiftScaleXP, topLineTop.Y),
						new PointF(shiftScaleXP, bottomLineTop.Y));

					shiftScaleXP += destScaleXP;
				}
			}

			//基準値線：描画
			if (0.0f < baseLw)
			{
				// The base line is drawn after the scale lines, so it covers the scale line drawn
				// at the base value.
				g.DrawLine(new Pen(baseCol, baseLw),
					baseLineTop,
					new PointF(baseLineTop.X + plotAreaWidth, baseLineTop.Y));
			}

			//枠線：描画
			if (0.0f < borderLineWidth)
			{
				//描画には、X,Yの小さい左上座標参照を与える
				g.DrawRectangle(new Pen(borderLineColor, borderLineWidth),
					baseLineTop.X, topLineTop.Y, plotAreaWidth, plotAreaHeight);
			}
		}
		//##############################################

		//##############################################
		//☆≪NET≫＠07-D04：グラフ内容ラベル描画(ver.依存：§＊、内部処理改訂：−)
		/*
		 * グラフ領域外に線、描画は行わない
		 * グラフ領域外に値配置を行っても大丈夫
		 * 本コードは、これらのことを以って、グラフ最外部の座標へのアクセスを
		 * グラフ領域外描画線へのアクセスと解釈して、コードしている
		 */
		private void drawLabels(Graphics g, int pageFirstItemIndex)
		{
			// Counts and label values are worked out in decimal and cast back to float for
			// drawing. With max 100, min -100, base 0 and interval 20, both counts are 5, giving
			// labels from -100 to 100. With interval 30 both counts are 3, so 100 and -100 get no
			// label.
			decimal maxValue = (decimal)this._maxValue;
			decimal minValue = (decimal)this._minValue;
			decimal baseValue = (decimal)this._baseValue;
			decimal labelInterval = (decimal)this._valueLabelInterval;

			int plusNum = (int)Math.Floor((maxValue - baseValue) / labelInterval);
			int minusNum = (int)Math.Floor(Math.Abs(minValue - baseValue) / labelInterval);


			//値ラベル描画
			int itemIndex;
			int loopCount;
			for (loopCount = 0; loopCount < (plusNum + 1); ++loopCount)
			{
				this.drawLabels_ValueLabel(g, (float)(baseValue + (labelInterval * loopCount)));
			}
			for (loopCount = 1; loopCount < (minusNum + 1); ++loopCount)
			{
				this.drawLabels_ValueLabel(g, (float)(baseValue - (labelInterval * loopCount)));
			}
			

			//項目ラベル描画
			int loopLength;
			// With crossing, the next page's first item is labelled too. First item 100, interval
			// 100 and label interval 10 give labels at 100, 110 and so on to 200; without crossing
			// they stop at 190. Items after the last one get no label.
			if (this._crossBorder == true)
			{
				loopLength = pageFirstItemIndex + this._pageBreakInterval;
			}
			else
			{
				loopLength = pageFirstItemIndex + this._pageBreakInterval - 1;
			}

			itemIndex = pageFirstItemIndex;
			while (itemIndex <= loopLength)
			{
				if (itemIndex <= this._lastItemIndex)
				{
					this.drawLabels_ItemLabel(g, pageFirstItemIndex, itemIndex);
				}
				
				itemIndex += this._itemLabelInterval;
			}
		}
		//☆≪NET≫：値ラベル描画
		private void drawLabels_ValueLabel(Graphics g, float targetValue)
		{

			//局所属性変数をグラフィック属性＋処理向け局所変数の参照を元に初期化
			float printLeft = 0.0f;
			// Screen and print differ only in the left offset and the margin and gap, plus the
			// font and colour when UsePrintSettings is true.
			float plotAreaMarginLeft = this._plotAreaMarginLeft;
			float valueLabelGap = this._valueLabelGap;
			Font valueLabelFont = this._valueLabelFont;
			Color valueLabelCol = this._valueLabelColor;

			//局所属性変数チェック＋描画用の属性及び局所処理変数の再設定
			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				printLeft = this._graphPrintLocation.X;

				if (this._usePrintSettings == true)
				{
					plotAreaMarginLeft = this._printSettings.PlotAreaMarginLeft;
					valueLabelGap = this._printSettings.ValueLabelGap;
					valueLabelFont = this._printSettings.ValueLabelFont;
					valueLabelCol = this._printSettings.ValueLabelColor;
				}
				else
				{
					plotAreaMarginLeft = this._printSettings_sync.PlotAreaMarginLeft;
					valueLabelGap = this._printSettings_sync.ValueLabelGap;
				}
			}


			//基本パーツの準備
			SolidBrush valueLabelBrush = new SolidBrush(valueLabelCol);
			// The label box runs from the graph's left edge to the margin minus the gap, for
			// example 50 - 10 = 40 pixels wide. It is one font height tall and centred on the
			// value's y, and the text is right-aligned in it.
			float valueLabelFontHeight = this._valueLabelFontHeight;


			//出力Y座標を探す
			float yP = this.getValueDrawPointF(g, 0, targetValue, false).Y;
			//文字列高さの半分だけ位置上げして調整
			yP = yP - (valueLabelFontHeight * 0.5f);
			//出力
			g.DrawString(targetValue.ToString(), valueLabelFont, valueLabelBrush,
				new RectangleF(printLeft, yP, plotAreaMarginLeft - valueLabelGap, valueLabelFontHeight), this._formatMiddleRight);
			valueLabelBrush.Dispose();
		}
		//☆≪NET≫：項目ラベル描画
		private void drawLabels_ItemLabel(Graphics g, int pageFirstItemIndex, int targetItemIndex)
		{

			//局所属性変数をグラフィック属性＋処理向け局所変数の参照を元に初期化
			float printTop = 0.0f;
			// Item labels sit below the plot area. Their y is the print offset plus the top
			// margin, the plot height and the gap: 50 + 200 + 10 = 260 on the example screen.
			float plotAreaWidth = this._plotAreaWidth;
			float plotAreaHeight = this._plotAreaHeight;
			float plotAreaMarginTop = this._plotAreaMarginTop;
			float itemLabelGap = this._itemLabelGap;
			Font itemLabelFont = this._itemLabelFont;
			Color itemLabelCol = this._itemLabelColor;

			//局所属性変数チェック＋描画用の属性及び局所処理変数の再設定
			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				printTop = this._graphPrintLocation.Y;
				plotAreaWidth = this._plotAreaWidth_p;
				plotAreaHeight = this._plotAreaHeight_p;

				if (this._usePrintSettings == true)
				{
					plotAreaMarginTop = this._printSettings.PlotAreaMarginTop;
					itemLabelGap = this._printSettings.ItemLabelGap;
					itemLabelFont = this._printSettings.ItemLabelFont;
					itemLabelCol = this._printSettings.ItemLabelColor;
				}
				else
				{
					plotAreaMarginTop = this._printSettings_sync.PlotAreaMarginTop;
					itemLabelGap = this._printSettings_sync.ItemLabelGap;
				}
			}


			//基本パーツの準備
			SolidBrush itemLabelBrush = new SolidBrush(itemLabelCol);
			float itemLabelFontHeight = this._itemLabelFontHeight;

			// Label box width: 300 / 100 = 3 pixels per item, times a label interval of 10 and
			// 1.1, gives 33 pixels. Centres are 30 apart, so neighbouring boxes overlap by 3.
			float itemLabelWidth = plotAreaWidth / this._pageBreakInterval;	//1項目の横幅
			itemLabelWidth = itemLabelWidth * this._itemLabelInterval * 1.1f;	//表示する項目間隔 × 1.1倍の横幅

			//出力位置設定
			//X
			float xP = this.getValueDrawPointF(g, targetItemIndex - pageFirstItemIndex, 0, true).X;
			xP = xP - (itemLabelWidth / 2);

			//Y
			float yP = printTop + plotAreaMarginTop + plotAreaHeight + itemLabelGap;

			//出力
			g.DrawString(this._itemsText[targetItemIndex], itemLabelFont, itemLabelBrush,
				new RectangleF(xP, yP, itemLabelWidth, itemLabelFontHeight), this._formatCenter);
			itemLabelBrush.Dispose();
		}
		//☆≪NET≫：値描画
		private void drawValues(Graphics g, int pageFirstItemIndex)
		{
			//局所属性変数をグラフィック属性＋処理向け局所変数の参照を元に初期化
			float printLeft = 0.0f;
			float printTop = 0.0f;
			float plotAreaWidth = this._plotAreaWidth;
			float plotAreaHeight = this._plotAreaHeight;
			float plotAreaMarginLeft = this._plotAreaMarginLeft;
			float plotAreaMarginTop = this._plotAreaMarginTop;
			// The border width widens the clip below by that much on each side, so markers centred
			// on the border are not cut at the plot edge. A 2 pixel border on the example screen
			// gives a clip of (48, 48, 304, 204).
			float plotAreaBorderLineWidth = this._plotAreaBorderLineWidth;
			float seriesLineWidth = this._seriesLineWidth;
			SizeF markerSize = this._markerSize;
			Color[] seriesCol = this._seriesColor;

			//局所属性変数チェック＋描画用の属性及び局所処理変数の再設定
			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				printLeft = this._graphPrintLocation.X;
				printTop = this._graphPrintLocation.Y;
				plotAreaWidth = this._plotAreaWidth_p;
				plotAreaHeight = this._plotAreaHeight_p;

				if (this._usePrintSettings == true)
				{
					plotAreaMarginLeft = this._printSettings.PlotAreaMarginLeft;
					plotAreaMarginTop = this._printSettings.PlotAreaMarginTop;
					plotAreaBorderLineWidth = this._printSettings.PlotAreaBorderLineWidth;
					seriesLineWidth = this._printSettings.SeriesLineWidth;
					markerSize = this._printSettings.MarkerSize;
					seriesCol = this._printSettings.SeriesColor;
				}
				else
				{
					plotAreaMarginLeft = this._printSettings_sync.PlotAreaMarginLeft;
					plotAreaMarginTop = this._printSettings_sync.PlotAreaMarginTop;
					plotAreaBorderLineWidth = this._printSettings_sync.PlotAreaBorderLineWidth;
					seriesLineWidth = this._printSettings_sync.SeriesLineWidth;
					markerSize = this._printSettings_sync.MarkerSize;
				}
			}


			//描画
			g.SetClip(new RectangleF(printLeft + plotAreaMarginLeft - plotAreaBorderLineWidth, printTop + plotAreaMarginTop - plotAreaBorderLineWidth, plotAreaWidth + plotAreaBorderLineWidth * 2.0f, plotAreaHeight + plotAreaBorderLineWidth * 2.0f));
			// Items drawn on the page run from its first item to the last item. The count is
			// capped at PageBreakInterval + 1 with crossing, reaching into the next page, or at
			// PageBreakInterval without. With first item 100, last 250 and interval 100 this gives
			// 101 or 100; with first item 200 it gives 51 either way.
			int itemCount = this._lastItemIndex - pageFirstItemIndex + 1;
			if (this._crossBorder == true)
			{
				if (this._pageBreakInterval + 1 < itemCount)
				{
					itemCount = this._pageBreakInterval + 1;
				}
			}
			else
			{
				if (this._pageBreakInterval < itemCount)
				{
					itemCount = this._pageBreakInterval;
				}
			}


			//ここから描画エリア
			if (0 < itemCount)
			{
				// Positions are computed once for all items and series, with the half-slot offset,
				// then reused for both segments and markers.
				PointF[,] valuesDrawP = new PointF[itemCount, this._seriesCount];
				for (int itemIndex = 0; itemIndex < itemCount; ++itemIndex)
				{
					for (int seriesIndex = 0; seriesIndex < this._seriesCount; ++seriesIndex)
					{
						valuesDrawP[itemIndex, seriesIndex] = this.getValueDrawPointF(g, itemIndex, this._values[pageFirstItemIndex + itemIndex, seriesIndex], true);
					}
				}

				for (int itemIndex = 0; itemIndex < itemCount; ++itemIndex)
				{
					for (int seriesIndex = 0; seriesIndex < this._seriesCount; ++seriesIndex)
					{
						//折れ線グラフ
						if (0 < itemIndex)
						{
							// A segment joins two consecutive items only when both values are set,
							// so a NaN or cleared value leaves a gap on either side of it.
							if (this._valuesEnabled[pageFirstItemIndex + itemIndex - 1, seriesIndex]
								&& this._valuesEnabled[pageFirstItemIndex + itemIndex, seriesIndex]
								&& 0.0f < seriesLineWidth)
							{
								using (Pen seriesPen = new Pen(seriesCol[seriesIndex], seriesLineWidth))
								{
									if (this._crossBorder)
									{
										g.DrawLine(seriesPen, valuesDrawP[itemIndex - 1, seriesIndex], valuesDrawP[itemIndex, seriesIndex]);
									}
									else if (itemIndex < itemCount)
									{
										g.DrawLine(seriesPen, valuesDrawP[itemIndex - 1, seriesIndex], valuesDrawP[itemIndex, seriesIndex]);
									}
								}
							}
						}

						//マーカー
						if (this._valuesEnabled[pageFirstItemIndex + itemIndex, seriesIndex]
							&& 0.0f < markerSize.Width
							&& 0.0f < markerSize.Height)
						{
							// The marker is a filled rectangle centred on the point. A 3 × 3
							// marker at (80, 110) covers 78.5 to 81.5 in x and 108.5 to 111.5 in
							// y.
							SolidBrush markerBrush = new SolidBrush(seriesCol[seriesIndex]);
							g.FillRectangle(markerBrush, valuesDrawP[itemIndex, seriesIndex].X - markerSize.Width * 0.5f, valuesDrawP[itemIndex, seriesIndex].Y - markerSize.Height * 0.5f, markerSize.Width, markerSize.Height);
							markerBrush.Dispose();
						}
					}
				}
			}
			//ここまで描画エリア

			this._displayPanel.Image = this._bmpDisplayPanel;
			g.ResetClip();
		}
		//##############################################

		//##############################################
		//★＠07-D05：グラフ表示枠描画(ver.依存：§＊、内部処理改訂：−)
		private void drawGraphDisplayPanel()
		{
			this.drawGraph(this._graphicsDisplayPanel, this._currentPageIndex);
		}
		//##############################################

		//##############################################
		//★☆＠07-D06：グラフ全表示(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-D_06：メソッド処理設計
		//--------------------------------
		// グラフィックオブジェクトと対象ページの指定を行う
		// 使用変数
		//  p：グラフ左上座標
		//  s：グラフ左上座標を表面画像原点とした時の、グラフグラフィック背面画像サイズ
		//================================
		private void drawGraph(Graphics g, int pageIndex)
		{
			// The page's first item is derived from the index passed in, not from
			// _currentPageFirstItemIndex, so printing can draw any page while the screen shows
			// another.
			int pageFirstItemIndex = pageIndex * this._pageBreakInterval;
			float printWidth = this._displayPanel.Size.Width;
			float printHeight = this._displayPanel.Size.Height;
			float printLeft = 0.0f;
			float printTop = 0.0f;
			float plotAreaWidth = this._plotAreaWidth;
			float plotAreaHeight = this._plotAreaHeight;
			float plotAreaLeft = this._plotAreaMarginLeft;
			float plotAreaTop = this._plotAreaMarginTop;
			Color printAreaBackCol = this._graphAreaBackColor;
			Color plotAreaBackCol = this._plotAreaBackColor;
			// Heights are measured on the Graphics being drawn, so on a print Graphics the same
			// font yields a height in that Graphics' units.
			this._valueLabelFontHeight = g.MeasureString(" ", this._valueLabelFont).Height;
			this._itemLabelFontHeight = g.MeasureString(" ", this._itemLabelFont).Height;

			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				printWidth = this._graphPrintSize.Width;
				printHeight = this._graphPrintSize.Height;
				printLeft = this._graphPrintLocation.X;
				printTop = this._graphPrintLocation.Y;
				plotAreaWidth = this._plotAreaWidth_p;
				plotAreaHeight = this._plotAreaHeight_p;
				if (this._usePrintSettings == true)
				{
					// The labels are drawn with the print settings fonts, so their heights are
					// taken from them; otherwise the screen fonts' heights stand.
					this._valueLabelFontHeight = g.MeasureString(" ", this._printSettings.ValueLabelFont).Height;
					this._itemLabelFontHeight = g.MeasureString(" ", this._printSettings.ItemLabelFont).Height;
					plotAreaLeft = this._printSettings.PlotAreaMarginLeft;
					plotAreaTop = this._printSettings.PlotAreaMarginTop;
					printAreaBackCol = this._printSettings.GraphAreaBackColor;
					plotAreaBackCol = this._printSettings.PlotAreaBackColor;
				}
				else
				{
					plotAreaLeft = this._printSettings_sync.PlotAreaMarginLeft;
					plotAreaTop = this._printSettings_sync.PlotAreaMarginTop;
				}
			}


			try
			{
				//グラフ表示枠背景描画
				g.SetClip(new RectangleF(printLeft, printTop, printWidth, printHeight));
				// Clear fills only the clip region, so clipping first keeps the fill inside the
				// graph rectangle and leaves the rest of a printed page untouched.
				g.Clear(printAreaBackCol);
				g.ResetClip();

				//マウスインデクッス対応付け
				if (g.Equals(this._graphicsDisplayPanel))
				{
					// The column map is rebuilt only for the screen, before anything else is
					// drawn, from the page being drawn.
					this.setupDisplayPanelPixelItemIndex(pageFirstItemIndex);
				}

				//プロットエリア背景描画
				g.SetClip(new RectangleF(printLeft + plotAreaLeft, printTop + plotAreaTop, plotAreaWidth, plotAreaHeight));
				g.Clear(plotAreaBackCol);
				g.ResetClip();

				//グラフ描画
				this.drawLines(g);
				this.drawLabels(g, pageFirstItemIndex);
				// Values are drawn last, so the series lie on top of the backgrounds, lines and
				// labels.
				this.drawValues(g, pageFirstItemIndex);
			}
			catch
			{
			}
		}
		//##############################################

		//##############################################
		//☆＠07-D07：値の描画ポイント取得(ver.依存：§＊、内部処理改訂：−)
		//================================
		// ゾーン 番号07-D_07：メソッド処理設計
		//--------------------------------
		// 表示枠とプリントのどちらのグラフィックオブジェクトでも座標を返す
		// 交差表示でない時は、項目位置を項目幅の半分だけ右にずらせる
		//================================
		private PointF getValueDrawPointF(Graphics g, int targetItemIndex, float targetValue, bool permitOffset)
		{
			float printLeft = 0.0f;
			float printTop = 0.0f;
			float plotAreaWidth = _plotAreaWidth;
			float plotAreaHeight = _plotAreaHeight;
			float plotAreaLeft = _plotAreaMarginLeft;
			float plotAreaTop = _plotAreaMarginTop;

			if (g.Equals(this._graphicsDisplayPanel) == false)
			{
				printLeft = this._graphPrintLocation.X;
				printTop = this._graphPrintLocation.Y;
				plotAreaWidth = this._plotAreaWidth_p;
				plotAreaHeight = this._plotAreaHeight_p;

				if (this._usePrintSettings == true)
				{
					plotAreaLeft = this._printSettings.PlotAreaMarginLeft;
					plotAreaTop = this._printSettings.PlotAreaMarginTop;
				}
				else
				{
					plotAreaLeft = this._printSettings_sync.PlotAreaMarginLeft;
					plotAreaTop = this._printSettings_sync.PlotAreaMarginTop;
				}
			}

			// Example on the default screen (plot 300 × 200 at 50, 50; interval 100; range
			// -100..100): item 10 with value 40 gives x = 10 × 3 + 50 = 80 and y = (100 - 40) × 1
			// + 50 = 110. Without crossing and with permitOffset true, x becomes 81.5.
			float itemSpace = plotAreaWidth / this._pageBreakInterval;
			float valueSpace = plotAreaHeight / (this._maxValue - this._minValue);

			float x = targetItemIndex * itemSpace;
			// y grows downwards from max, so values above max land above the plot area and values
			// below min land under it; drawValues clips both.
			float y = (this._maxValue - targetValue) * valueSpace;

			x = x + printLeft + plotAreaLeft;
			y = y + printTop + plotAreaTop;

			if (this._crossBorder == false)
			{
				if (permitOffset == true)
				{
					float offsetX = itemSpace * 0.5f;
					x += offsetX;
				}
			}

			return new PointF(x, y);
		}
		//##############################################

		//##############################################
		//☆＠07-D08：データ領域拡張（全データ）(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-D_08：メソッド処理設計
		//--------------------------------
		// 使用処理
		// 作業用一時領域の外体の確保
		// コピー：正規領域→作業用一時領域
		// メモリ領域の解放
		// 新規作成した配列での、正規領域領域を設定
		// 新規作成した配列の値の初期化
		// コピー：作業用一時領域→正規領域
		// メモリ領域の解放
		//================================	
		private void dataArrayExpand()
		{
			//取扱配列長を２倍に
			int newArrayLen = this._dataArrayLen * 2;

			//作業用一時領域の外体の確保
			float[,] newValues = new float[newArrayLen, this._seriesCount];
			// Each call doubles the row count and copies every old row across, keeping the series
			// count, for example from 10240 to 20480. Callers repeat it until the length covers
			// the last item plus one page.
			bool[,] newValuesEnabled = new bool[newArrayLen, this._seriesCount];
			string[] newItemsText = new string[newArrayLen];

			//コピー：正規領域→作業用一時領域
			for (int index = 0; index < this._dataArrayLen; ++index)
			{
				for (int seriesIndex = 0; seriesIndex < this._seriesCount; ++seriesIndex)
				{
					newValues[index, seriesIndex] = this._values[index, seriesIndex];
					newValuesEnabled[index, seriesIndex] = this._valuesEnabled[index, seriesIndex];
				}
				
				newItemsText[index] = this._itemsText[index];
			}

			//メモリ領域の解放 ≫ 動的配列は、参照が無くなると自動的に解放される

			//新規作成した配列での、正規領域領域を設定
			this._values = newValues;
			this._valuesEnabled = newValuesEnabled;
			this._itemsText = newItemsText;

			//新規作成した配列の値の初期化 ≫ new演算子で確保した配列の値は初期化されている

			//コピー：作業用一時領域→正規領域 ≫ 使用しない

			//メモリ領域の解放 ≫ 使用しない

			//アクセス配列長を設定
			this._dataArrayLen = newArrayLen;
		}		
		//##############################################
		
		//##############################################
		//☆＠07-D09：マウスポインタ･表示位置処理(ver.依存：§＊、内部処理改訂：−)
		//================================
		// ゾーン 番号07-D_09：メソッド処理設計
		//--------------------------------
		// 各項目の表示位置の前後、許容画素数の範囲に項目インデックスを割り当てる
		//================================
		private void setupDisplayPanelPixelItemIndex(int pageFirstItemIndex)
		{
			// Items 0 through PageBreakInterval are mapped, the last being the next page's first
			// item. Each item maps its truncated x and 2 columns on either side. Where items are
			// under 5 pixels apart, the later item overwrites the shared columns: at 3 pixel
			// spacing, x 50 covers 48..52, then x 53 takes 51..55.
			for (int offsetItemIndex = 0; offsetItemIndex <= _pageBreakInterval; ++offsetItemIndex)
			{
				int setupPixelIndex = (int)(this.getValueDrawPointF(this._graphicsDisplayPanel, offsetItemIndex, 0.0f, true).X);

				for (int pixelOffset = _itemIndexPixelTolerance * -1; pixelOffset <= _itemIndexPixelTolerance; ++pixelOffset)
				{
					//検知座標に、x方向のn画素分の値を充てはめる
					if (0 <= setupPixelIndex + pixelOffset
						 && setupPixelIndex + pixelOffset < this._displayPanelPixelItemIndex.Length)
					{
						_displayPanelPixelItemIndex[setupPixelIndex + pixelOffset] = pageFirstItemIndex + offsetItemIndex;
					}
				}
			}
		}		
		//##############################################



		//==============================================
		// ゾーン 番号07-E：イベントメソッド
		//----------------------------------------------
		// イベントメソッド
		//==============================================

		//##############################################
		//☆＠07-E01：グラフ表示枠サイズ変更(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-E_01：メソッド処理設計
		//--------------------------------
		// サイズ変更時に表示枠を初期化して再描画する
		//================================
		private void displayPanel_SizeChanged(Object sender, EventArgs e)
		{
			// The bitmap, plot sizes and pixel map all depend on the panel size, so they are
			// rebuilt before redrawing.
			this.displayPanelInitialize();
			this.drawGraphDisplayPanel();
		}		
		//##############################################

		//##############################################
		//★＠07-E02：グラフ表示枠背景変更(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-E_02：メソッド処理設計
		//--------------------------------
		// 背景色変更時に再描画する
		//================================
		private void displayPanel_BackColorChanged(Object sender, EventArgs e)
		{
			// The drawing code paints with GraphAreaBackColor, not the panel's BackColor, so this
			// handler only redraws.
			this.drawGraphDisplayPanel();
		}
		//##############################################

		//##############################################
		//★☆＠07-E03：ポップアップ表示を消去(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-E_03：メソッド処理設計
		//--------------------------------
		// マウスを操作した時に、ポップアップ表示を一旦消去する
		//================================
		private void displayPanel_MouseMove(Object sender, MouseEventArgs e)
		{
			if (this._mouseX_old != e.X || this._mouseY_old != e.Y)
			{
				this._mouseX_old = e.X;
				this._mouseY_old = e.Y;
				this._popupInfoLabel.Visible = false;
			}
		}
		//##############################################
		
		//##############################################
		//★☆＠07-E04：ポップアップ表示(ver.依存：新規追加、内部処理改訂：−)
		//================================
		// ゾーン 番号07-E_04：メソッド処理設計
		//--------------------------------
		// プロットエリア外や、グラフ表示枠外では、ポップアップ表示をしない
		//================================
		private void displayPanel_MouseDown(Object sender, MouseEventArgs e)
		{
			// The column gives the absolute item index, already including the page's first item;
			// -1 means no item is near the pointer.
			int itemIndex = this._displayPanelPixelItemIndex[e.X];
			if (0 <= itemIndex)
			{
				// Series are tried in order, and the first whose set value lies within 2 pixels of
				// the pointer's y wins. The search ends there for any button, but only a left
				// click shows the popup. Items past the last one have no set values, so clicks
				// there show nothing.
				for (int seriesIndex = 0; seriesIndex < this._seriesCount; ++seriesIndex)
				{
					float value = this._values[itemIndex, seriesIndex];

					if (this._valuesEnabled[itemIndex, seriesIndex])
					{
						// The item index is made page-relative again, so getValueDrawPointF
						// applies the same offset the markers were drawn with.
						int pointY = (int)this.getValueDrawPointF(this._graphicsDisplayPanel, itemIndex - _currentPageFirstItemIndex, value, true).Y;

						if (e.Y - this._itemIndexPixelTolerance <= pointY
							&& pointY <= e.Y + this._itemIndexPixelTolerance)
						{

							if (e.Button == MouseButtons.Left)
							{
								this._popupInfoLabel.Text = _seriesName[seriesIndex] + " = " + value.ToString();
								SizeF popupSize = this._graphicsDisplayPanel.MeasureString(this._popupInfoLabel.Text, this._popupInfoLabel.Font);

								//ラベルオブジェクトへの値の設定
								this._popupInfoLabel.Left = e.X;
								// The width is the measured text plus half a line height of
								// padding, and the height is 1.2 lines. A label that would pass
								// the panel's right edge is moved so that its right edge sits 16
								// pixels right of the pointer. The label is placed 24 pixels below
								// the pointer in every case.
								this._popupInfoLabel.Width = (int)(popupSize.Width + popupSize.Height * 0.5f);
								this._popupInfoLabel.Height = (int)(popupSize.Height * 1.2f);

								//右端を表示描画外にならないように補正
								if (this._displayPanel.Width < this._popupInfoLabel.Left + this._popupInfoLabel.Width)
								{
									this._popupInfoLabel.Left += 16;
									this._popupInfoLabel.Left -= this._popupInfoLabel.Width;
								}

								this._popupInfoLabel.Top = e.Y + 24;
								this._popupInfoLabel.Visible = true;
							}

							break;
						}
					}
				}
			}
		}
		//##############################################
	}
}
