/*
 * Holds the layout, line width, font and color choices for a graph as plain get/set properties
 * with no checks or side effects. Lengths and widths are floats, unlike the whole-pixel ints of
 * AwGraph. The color defaults match those that AwGraph's ShouldSerialize methods compare against.
 */
using System.Drawing;
using System.Windows.Forms;


namespace Telsano.Graph {
	/// <summary>
	///	設定クラス
	/// </summary>
	public class AwPrintSettings {
		#region フィールド
		// レイアウト関連
		private float _plotAreaMarginLeft = 15;
		/// <summary>
		/// All margins and gaps are floats. Their unit is fixed only by the code that reads them.
		/// </summary>
		private float _plotAreaMarginRight = 15;
		private float _plotAreaMarginTop = 15;
		private float _plotAreaMarginBottom = 15;
		private float _valueLabelGap = 3;
		private float _itemLabelGap = 3;
		/// <summary>
		/// The widths start below one unit, 0.4 for the border and 0.2 for the other lines. A
		/// reader must not cast them to int, since (int)0.2f is 0.
		/// </summary>
		private float _plotAreaBorderLineWidth = 0.4f;
		private float _valueBaseLineWidth = 0.2f;
		private float _valueScaleLineWidth = 0.2f;
		private float _itemScaleLineWidth = 0.2f;
		private float _seriesLineWidth = 0.2f;
		/// <summary>
		/// A SizeF, so each side can hold a fraction such as 0.6.
		/// </summary>
		private SizeF _markerSize = new SizeF(0.6f, 0.6f);
		/// <summary>
		/// Both fonts refer to the shared Control.DefaultFont object; this class creates no font of
		/// its own.
		/// </summary>
		private Font _valueLabelFont = Control.DefaultFont;
		private Font _itemLabelFont =  Control.DefaultFont;
		// 色関連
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
		/// Has no initializer, so SeriesColor stays null until a caller assigns an array.
		/// </summary>
		private Color[] _seriesColor;
		#endregion フィールド


		#region コンストラクタ
		/// <summary>
		/// Does nothing beyond the field initializers above.
		/// </summary>
		public AwPrintSettings() {
		}
		#endregion コンストラクタ


		#region プロパティ
		public float PlotAreaMarginLeft {get {return _plotAreaMarginLeft;} set {_plotAreaMarginLeft = value;}}
		public float PlotAreaMarginRight {get {return _plotAreaMarginRight;} set {_plotAreaMarginRight = value;}}
		public float PlotAreaMarginTop {get {return _plotAreaMarginTop;} set {_plotAreaMarginTop = value;}}
		public float PlotAreaMarginBottom {get {return _plotAreaMarginBottom;} set {_plotAreaMarginBottom = value;}}
		public float ValueLabelGap {get {return _valueLabelGap;} set {_valueLabelGap = value;}}
		public float ItemLabelGap {get {return _itemLabelGap;} set {_itemLabelGap = value;}}
		public float PlotAreaBorderLineWidth {get {return _plotAreaBorderLineWidth;} set {_plotAreaBorderLineWidth = value;}}
		public float ValueBaseLineWidth {get {return _valueBaseLineWidth;} set {_valueBaseLineWidth = value;}}
		public float ValueScaleLineWidth {get {return _valueScaleLineWidth;} set {_valueScaleLineWidth = value;}}
		public float ItemScaleLineWidth {get {return _itemScaleLineWidth;} set {_itemScaleLineWidth = value;}}
		public float SeriesLineWidth {get {return _seriesLineWidth;} set {_seriesLineWidth = value;}}
		public SizeF MarkerSize {get {return _markerSize;} set {_markerSize = value;}}
		public Font ValueLabelFont {get {return _valueLabelFont;} set {_valueLabelFont = value;}}
		public Font ItemLabelFont {get {return _itemLabelFont;} set {_itemLabelFont = value;}}
		public Color GraphAreaBackColor {get {return _graphAreaBackColor;} set {_graphAreaBackColor = value;}}
		public Color PlotAreaBackColor {get {return _plotAreaBackColor;} set {_plotAreaBackColor = value;}}
		public Color PlotAreaBorderLineColor {get {return _plotAreaBorderLineColor;} set {_plotAreaBorderLineColor = value;}}
		public Color ValueBaseLineColor {get {return _valueBaseLineColor;} set {_valueBaseLineColor = value;}}
		public Color ValueScaleLineColor {get {return _valueScaleLineColor;} set {_valueScaleLineColor = value;}}
		public Color ItemScaleLineColor {get {return _itemScaleLineColor;} set {_itemScaleLineColor = value;}}
		public Color ValueLabelColor {get {return _valueLabelColor;} set {_valueLabelColor = value;}}
		public Color ItemLabelColor {get {return _itemLabelColor;} set {_itemLabelColor = value;}}
		public Color SeriesDefaultColor {get {return _seriesDefaultColor;} set {_seriesDefaultColor = value;}}
		/// <summary>
		/// The setter stores the caller's array reference itself, so later changes to that array
		/// show through this property.
		/// </summary>
		public Color[] SeriesColor {get {return _seriesColor;} set {_seriesColor = value;}}
		#endregion プロパティ
	}
}
