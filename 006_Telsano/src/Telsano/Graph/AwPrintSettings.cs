/*
 * Holds a separate set of graph drawing values stored as float and SizeF rather than the integer
 * pixels AwGraph uses, so fractional widths such as 0.2 can be given. Every property is a plain
 * read/write pass-through to its field with no range check, and the empty constructor leaves the
 * field initializers as the only defaults.
 */
using System.Drawing;
using System.Windows.Forms;


namespace Telsano.Graph
{

	public class AwPrintSettings
	{

		#region Member Variables
		
		/// <summary>
		/// Margins start at 15 and label gaps at 3, well below the control's 50 and 10, so these
		/// numbers are kept apart from the control's values rather than shared.
		/// </summary>
		private float _plotAreaMarginLeft = 15.0F;
		private float _plotAreaMarginRight = 15.0F;
		private float _plotAreaMarginTop = 15.0F;
		private float _plotAreaMarginBottom = 15.0F;
		private float _valueLabelGap = 3.0F;
		private float _itemLabelGap = 3.0F;
		/// <summary>
		/// Line widths are fractional: 0.4 for the border and 0.2 for the base line, both scale
		/// line kinds and the series lines.
		/// </summary>
		private float _plotAreaBorderLineWidth = 0.4F;
		private float _valueBaseLineWidth = 0.2F;
		private float _valueScaleLineWidth = 0.2F;
		private float _itemScaleLineWidth = 0.2F;
		private float _seriesLineWidth = 0.2F;
		/// <summary>
		/// Uses SizeF so the marker can be given a fractional size, 0.6 by 0.6 by default, where
		/// AwGraph.MarkerSize is a whole-pixel 3x3.
		/// </summary>
		private SizeF _markerSize = new SizeF(0.6F, 0.6F);
		/// <summary>
		/// Both fonts start as Control.DefaultFont, the same default the control's font Reset
		/// methods restore.
		/// </summary>
		private Font _valueLabelFont = Control.DefaultFont;
		private Font _itemLabelFont = Control.DefaultFont;
		/// <summary>
		/// The colors start at the same values the control's Reset methods restore: white
		/// backgrounds, a gray border and base line, light gray scale lines, and black labels and
		/// series.
		/// </summary>
		private Color _graphAreaBackColor = Color.White;
		private Color _plotAreaBackColor = Color.White;
		private Color _plotAreaBorderLineColor = Color.Gray;
		private Color _valueBaseLineColor = Color.Gray;
		private Color _valueScaleLineColor = Color.LightGray;
		private Color _itemScaleLineColor = Color.LightGray;
		private Color _valueLabelColor = Color.Black;
		private Color _itemLabelColor = Color.Black;
		private Color _seriesDefaultColor = Color.Black;
		/// <summary>
		/// Has no initializer, so SeriesColor returns null until a caller sets it.
		/// </summary>
		private Color[] _seriesColor;


		#endregion

		#region Constructor

		
		// プロパティの初期化
		public AwPrintSettings()
		{
		}


		#endregion

		#region Properties

		/// <summary>
		/// Stores negative values too, whereas AwGraph.PlotAreaMarginLeft ignores them.
		/// </summary>
		public float PlotAreaMarginLeft
		{
			get
			{
				return this._plotAreaMarginLeft;
			}

			set
			{
				this._plotAreaMarginLeft = value;
			}
		}

		public float PlotAreaMarginRight
		{
			get
			{
				return this._plotAreaMarginRight;
			}

			set
			{
				this._plotAreaMarginRight = value;
			}
		}

		public float PlotAreaMarginTop
		{
			get
			{
				return this._plotAreaMarginTop;
			}

			set
			{
				this._plotAreaMarginTop = value;
			}
		}

		public float PlotAreaMarginBottom
		{
			get
			{
				return this._plotAreaMarginBottom;
			}

			set
			{
				this._plotAreaMarginBottom = value;
			}
		}

		public float ValueLabelGap
		{
			get
			{
				return this._valueLabelGap;
			}

			set
			{
				this._valueLabelGap = value;
			}
		}

		public float ItemLabelGap
		{
			get
			{
				return this._itemLabelGap;
			}

			set
			{
				this._itemLabelGap = value;
			}
		}

		public float PlotAreaBorderLineWidth
		{
			get
			{
				return this._plotAreaBorderLineWidth;
			}

			set
			{
				this._plotAreaBorderLineWidth = value;
			}
		}

		public float ValueBaseLineWidth
		{
			get
			{
				return this._valueBaseLineWidth;
			}

			set
			{
				this._valueBaseLineWidth = value;
			}
		}

		public float ValueScaleLineWidth
		{
			get
			{
				return this._valueScaleLineWidth;
			}

			set
			{
				this._valueScaleLineWidth = value;
			}
		}

		public float ItemScaleLineWidth
		{
			get
			{
				return this._itemScaleLineWidth;
			}

			set
			{
				this._itemScaleLineWidth = value;
			}
		}

		public float SeriesLineWidth
		{
			get
			{
				return this._seriesLineWidth;
			}

			set
			{
				this._seriesLineWidth = value;
			}
		}

		public SizeF MarkerSize
		{
			get
			{
				return this._markerSize;
			}

			set
			{
				this._markerSize = value;
			}
		}

		public Font ValueLabelFont
		{
			get
			{
				return this._valueLabelFont;
			}

			set
			{
				this._valueLabelFont = value;
			}
		}

		public Font ItemLabelFont
		{
			get
			{
				return this._itemLabelFont;
			}

			set
			{
				this._itemLabelFont = value;
			}
		}

		public Color GraphAreaBackColor
		{
			get
			{
				return this._graphAreaBackColor;
			}

			set
			{
				this._graphAreaBackColor = value;
			}
		}

		public Color PlotAreaBackColor
		{
			get
			{
				return this._plotAreaBackColor;
			}

			set
			{
				this._plotAreaBackColor = value;
			}
		}

		public Color PlotAreaBorderLineColor
		{
			get
			{
				return this._plotAreaBorderLineColor;
			}

			set
			{
				this._plotAreaBorderLineColor = value;
			}
		}

		public Color ValueBaseLineColor
		{
			get
			{
				return this._valueBaseLineColor;
			}

			set
			{
				this._valueBaseLineColor = value;
			}
		}

		public Color ValueScaleLineColor
		{
			get
			{
				return this._valueScaleLineColor;
			}

			set
			{
				this._valueScaleLineColor = value;
			}
		}

		public Color ItemScaleLineColor
		{
			get
			{
				return this._itemScaleLineColor;
			}

			set
			{
				this._itemScaleLineColor = value;
			}
		}

		public Color ValueLabelColor
		{
			get
			{
				return this._valueLabelColor;
			}

			set
			{
				this._valueLabelColor = value;
			}
		}

		public Color ItemLabelColor
		{
			get
			{
				return this._itemLabelColor;
			}

			set
			{
				this._itemLabelColor = value;
			}
		}

		public Color SeriesDefaultColor
		{
			get
			{
				return this._seriesDefaultColor;
			}

			set
			{
				this._seriesDefaultColor = value;
			}
		}

		/// <summary>
		/// Stores and returns the array reference itself, so element changes made through either
		/// the caller's reference or this property are seen by both.
		/// </summary>
		public Color[] SeriesColor
		{
			get
			{
				return this._seriesColor;
			}

			set
			{
				this._seriesColor = value;
			}
		}


		#endregion
	}

}
