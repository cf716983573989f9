/*
 * Provides a Windows Forms user control that draws a line graph in a PictureBox docked to fill the
 * control. The constructor first builds that PictureBox through the designer code and then hands
 * it to an AwGraphBuild object. That object holds all graph settings, values and paging state, and
 * every property and public method here only forwards to it. Designer-visible properties either
 * declare a DefaultValue or pair with private ShouldSerializeX and ResetX methods, which the
 * Windows Forms designer finds by name to tell a changed value from the default and to restore it.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telsano.Graph {
	/// <summary>
	/// 折れ線・右肩上がり（上）グラフ表示用コンポーネント
	/// </summary>
	public class AwGraph : UserControl	{
		#region フィールド
		/// <summary>
		/// Designer container for components; Dispose releases it only when it is not null.
		/// </summary>
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Drawing surface for the graph. It is created in InitializeComponent and passed to
		/// _graphBuild, which draws into it.
		/// </summary>
		private System.Windows.Forms.PictureBox pictureDisplayPanel;
		/// <summary>
		/// Holds every setting, value and page position the graph uses. It is assigned only in the
		/// constructor, so every forwarding member below works on the same object.
		/// </summary>
		private AwGraphBuild _graphBuild;
		#endregion フィールド

		#region コンストラクタ・デストラクタ
		/// <summary> コンストラクタ </summary>
		public AwGraph()	{
			// Must run first: it creates pictureDisplayPanel, and the next line passes that panel
			// to AwGraphBuild, which would otherwise receive null.
			InitializeComponent();

			// Every property getter and setter below dereferences _graphBuild, so this assignment
			// has to finish before the designer or any caller touches a property.
			this._graphBuild = new AwGraphBuild(this.pictureDisplayPanel);
		}

		/// <summary> デストラクタ </summary>
		protected override void Dispose( bool disposing )	{
			// disposing is true only for an explicit Dispose call; on the finalizer path managed
			// components are left alone.
			if(disposing && components != null)	{
				components.Dispose();
			}
			// Control's own Dispose also disposes the child controls in Controls, which includes
			// pictureDisplayPanel added in InitializeComponent.
			base.Dispose(disposing);
		}
		#endregion コンストラクタ・デストラクタ

		//---------------------------------------------------------------------------

		#region コンポーネント デザイナで生成されたコード
		/// <summary> デザイナ サポートに必要なメソッドです。コードエディタ｀でコードを変更しないでください </summary>
		private void InitializeComponent()	{
			this.pictureDisplayPanel = new System.Windows.Forms.PictureBox();
			((System.ComponentModel.ISupportInitialize)(this.pictureDisplayPanel)).BeginInit();
			this.SuspendLayout();
			// 
			// pictureDisplayPanel
			// 
			this.pictureDisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pictureDisplayPanel.Location = new System.Drawing.Point(0, 0);
			this.pictureDisplayPanel.Name = "pictureDisplayPanel";
			this.pictureDisplayPanel.Size = new System.Drawing.Size(600, 300);
			this.pictureDisplayPanel.TabIndex = 3;
			this.pictureDisplayPanel.TabStop = false;
			// 
			// AwGraph
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.pictureDisplayPanel);
			this.Name = "AwGraph";
			this.Size = new System.Drawing.Size(600, 300);
			((System.ComponentModel.ISupportInitialize)(this.pictureDisplayPanel)).EndInit();
			this.ResumeLayout(false);
		}
#endregion コンポーネント デザイナで生成されたコード

		//---------------------------------------------------------------------------

		#region プロパティ
		/// <summary> 最大値を超えるデータが設定された場合に境界線を超えて表示させるかどうか </summary>
		[DefaultValue(true)]
		[Category("Graph")]
		[Description("Value that indicates whether the graph data crosses the border lines.")]
		public bool CrossBorder {
			// DefaultValue only tells the designer which value it need not write into generated
			// code and what Reset restores. The actual starting value is whatever AwGraphBuild
			// holds, so keep the attribute in step with it.
			get {return this._graphBuild.CrossBorder;}
			set {this._graphBuild.CrossBorder = value;}
		}

		/// <summary> グラフ上で表示する最大値 </summary>
		[RefreshProperties(RefreshProperties.Repaint)]
		[DefaultValue((float)100)]
		[Category("Graph")]
		[Description("Value that indicates the maximum that can display in the graph.")]
		public float MaxValue {
			// RefreshProperties.Repaint makes the property grid redraw after a change, so the
			// other values it shows are read again from AwGraphBuild.
			get {return this._graphBuild.MaxValue;}
			set {this._graphBuild.MaxValue = value;}
		}

		/// <summary> グラフ上で表示する最小値 </summary>
		[RefreshProperties(RefreshProperties.Repaint)]
		[DefaultValue((float)-100)]
		[Category("Graph")]
		[Description("Value that indicates the minimum that can display in the graph.")]
		public float MinValue {
			// With the attribute defaults, MinValue -100 and MaxValue 100 give a displayed range
			// of 200 units. Neither setter checks that MinValue stays below MaxValue.
			get {return this._graphBuild.MinValue;}
			set {this._graphBuild.MinValue = value;}
		}

		/// <summary> グラフの基準値 </summary>
		[DefaultValue((float)0)]
		[Category("Graph")]
		[Description("Value that indicates the base value of the graph.")]
		public float BaseValue {
			get {return this._graphBuild.BaseValue;}
			set {this._graphBuild.BaseValue = value;}
		}

		/// <summary> ページ区切り間隔 </summary>
		[DefaultValue(100)]
		[Category("Graph")]
		[Description("Value that indicates the page break interval.")]
		public int PageBreakInterval {
			// No check is made here, so zero or negative values reach AwGraphBuild unchanged.
			get {return this._graphBuild.PageBreakInterval;}
			set {this._graphBuild.PageBreakInterval = value;}
		}

		/// <summary> 数値目盛り線の間隔 </summary>
		[DefaultValue((float)20)]
		[Category("Graph")]
		[Description("Value that indicates the interval of the value scale lines.")]
		public float ValueScaleLineInterval {
			// Scale lines and value labels have independent intervals. Nothing here keeps them
			// equal, so changing one leaves the other as it was.
			get {return this._graphBuild.ValueScaleLineInterval;}
			set {this._graphBuild.ValueScaleLineInterval = value;}
		}

		/// <summary> 数値ラベルの間隔 </summary>
		[DefaultValue((float)20)]
		[Category("Graph")]
		[Description("Value that indicates the interval of the value labels.")]
		public float ValueLabelInterval {
			get {return this._graphBuild.ValueLabelInterval;}
			set {this._graphBuild.ValueLabelInterval = value;}
		}

		/// <summary> 項目目盛り線の間隔 </summary>
		[DefaultValue(10)]
		[Category("Graph")]
		[Description("Value that indicates the interval of the item scale lines.")]
		public int ItemScaleLineInterval {
			// Item intervals are whole item counts (int), whereas the value intervals are floats
			// in data units.
			get {return this._graphBuild.ItemScaleLineInterval;}
			set {this._graphBuild.ItemScaleLineInterval = value;}
		}

		/// <summary> 項目ラベルの間隔 </summary>
		[DefaultValue(10)]
		[Category("Graph")]
		[Description("Value that indicates the interval of the item labels.")]
		public int ItemLabelInterval {
			get {return this._graphBuild.ItemLabelInterval;}
			set {this._graphBuild.ItemLabelInterval = value;}
		}


		/// <summary> プロットエリア左側マージン長さ。単位はピクセル </summary>
		[DefaultValue(50)]
		[Description("Value that indicates the length of the plot area left margin. Unit to be used is pixel.")]
		[Category("Graph")]
		public int PlotAreaMarginLeft {
			get {return this._graphBuild.PlotAreaMarginLeft;}
			// Negative values are ignored and the previous margin is kept, while zero is accepted;
			// for example, assigning -5 to a margin of 50 leaves 50. Only the left margin is
			// filtered this way; the other three margins pass any int straight through.
			set {if(0<=value) this._graphBuild.PlotAreaMarginLeft = value;}
		}

		/// <summary> プロットエリア右側マージン長さ。単位はピクセル </summary>
		[DefaultValue(50)]
		[Category("Graph")]
		[Description("Value that indicates the length of the plot area right margin. Unit to be used is pixel.")]
		public int PlotAreaMarginRight {
			get {return this._graphBuild.PlotAreaMarginRight;}
			set {this._graphBuild.PlotAreaMarginRight = value;}
		}

		/// <summary> プロットエリア上側マージン長さ。単位はピクセル </summary>
		[DefaultValue(50)]
		[Category("Graph")]
		[Description("Value that indicates the length of the plot area top margin. Unit to be used is pixel.")]
		public int PlotAreaMarginTop {
			get {return this._graphBuild.PlotAreaMarginTop;}
			set {this._graphBuild.PlotAreaMarginTop = value;}
		}

		/// <summary> プロットエリア下側マージン長さ。単位はピクセル </summary>
		[DefaultValue(50)]
		[Category("Graph")]
		[Description("Value that indicates the length of the plot area bottom margin. Unit to be used is pixel.")]
		public int PlotAreaMarginBottom {
			get {return this._graphBuild.PlotAreaMarginBottom;}
			set {this._graphBuild.PlotAreaMarginBottom = value;}
		}

		/// <summary> プロットエリアと数値ラベルの隙間。単位はピクセル </summary>
		[DefaultValue(10)]
		[Category("Graph")]
		[Description("Value that indicates the gap between the plot area of the graph and the value labels. Unit to be used is pixel.")]
		public int ValueLabelGap {
			get {return this._graphBuild.ValueLabelGap;}
			set {this._graphBuild.ValueLabelGap = value;}
		}

		/// <summary> プロットエリアと項目ラベルの隙間。単位はピクセル </summary>
		[DefaultValue(10)]
		[Category("Graph")]
		[Description("Value that indicates the gap between the plot area of the graph and the item labels. Unit to be used is pixel.")]
		public int ItemLabelGap {
			get {return this._graphBuild.ItemLabelGap;}
			set {this._graphBuild.ItemLabelGap = value;}
		}
        

		/// <summary> プロットエリアの枠線の太さ。単位はピクセル </summary>
		[DefaultValue(2)]
		[Category("Graph")]
		[Description("Value that indicates the width of the plot area border lines. Unit to be used is pixel.")]
		public int PlotAreaBorderLineWidth {
			// Line widths here are whole pixels, unlike the float widths kept in AwPrintSettings.
			get {return this._graphBuild.PlotAreaBorderLineWidth;}
			set {this._graphBuild.PlotAreaBorderLineWidth = value;}
		}

		/// <summary> 数値基準線の太さ。単位はピクセル </summary>
		[DefaultValue(1)]
		[Category("Graph")]
		[Description("Value that indicates the width of the value base line. Unit to be used is pixel.")]
		public int ValueBaseLineWidth {
			get {return this._graphBuild.ValueBaseLineWidth;}
			set {this._graphBuild.ValueBaseLineWidth = value;}
		}

		/// <summary> 数値目盛り線の太さ。単位はピクセル </summary>
		[DefaultValue(1)]
		[Category("Graph")]
		[Description("Value that indicates the width of the value scale lines. Unit to be used is pixel.")]
		public int ValueScaleLineWidth {
			get {return this._graphBuild.ValueScaleLineWidth;}
			set {this._graphBuild.ValueScaleLineWidth = value;}
		}

		/// <summary> 項目目盛り線の太さ。単位はピクセル </summary>
		[DefaultValue(1)]
		[Category("Graph")]
		[Description("Value that indicates the width of the item scale lines. Unit to be used is pixel.")]
		public int ItemScaleLineWidth {
			get {return this._graphBuild.ItemScaleLineWidth;}
			set {this._graphBuild.ItemScaleLineWidth = value;}
		}

		/// <summary> 系列線の太さ。単位はピクセル </summary>
		[DefaultValue(1)]
		[Category("Graph")]
		[Description("Value that indicates the width of the series lines (polygonal lines). Unit to be used is pixel.")]
		public int SeriesLineWidth {
			get {return this._graphBuild.SeriesLineWidth;}
			set {this._graphBuild.SeriesLineWidth = value;}
		}


		/// <summary> マーカのサイズ。単位はピクセル </summary>
		[Description("Value that indicates the size of markers. Unit to be used is pixel.")]
		[Category("Graph")]
		public Size MarkerSize {
			// Size is a struct, so the getter hands out a copy. To change one side, assign a whole
			// new Size; editing Width on the returned value would not reach AwGraphBuild.
			get {return this._graphBuild.MarkerSize;}
			set {this._graphBuild.MarkerSize = value;}
		}
		/// <summary> MarkerSize プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeMarkerSize()	{
			// Reports a change when either side differs from 3. For example, Size(3, 4) returns
			// true and is written by the designer, while Size(3, 3) returns false. This 3 must
			// match ResetMarkerSize.
			return ((this._graphBuild.MarkerSize.Width!=3) || (this._graphBuild.MarkerSize.Height!=3));
		}
		/// <summary> MarkerSize プロパティを初期値にリセットする </summary>
		// サイズを初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetMarkerSize()	{
			// Restores the 3 by 3 marker that ShouldSerializeMarkerSize treats as unchanged; the
			// designer's Reset command reaches this method by its name.
			this._graphBuild.MarkerSize = new Size(3, 3);
		}


		/// <summary> 数値部分のフォント </summary>
		[Description("Font of the value labels.")]
		[Category("Graph")]
		public Font ValueLabelFont {
			get {return this._graphBuild.ValueLabelFont;}
			set {this._graphBuild.ValueLabelFont = value;}
		}
		/// <summary> ValueLabelFont プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeValueLabelFont()	{
			// The baseline is Control.DefaultFont, the same font ResetValueLabelFont assigns, so
			// after a reset nothing is written for this property.
			return (this._graphBuild.ValueLabelFont != Control.DefaultFont);
		}
		/// <summary>ValueLabelFont プロパティを初期値にリセットする</summary>
		// フォントを初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetValueLabelFont()	{
			// Assigns the DefaultFont object itself, which is the one
			// ShouldSerializeValueLabelFont compares against.
			this._graphBuild.ValueLabelFont = Control.DefaultFont;
		}


		/// <summary> 項目ラベルのフォント </summary>
		[Category("Graph")]
		[Description("Font of the item labels.")]
		public Font ItemLabelFont {
			get {return this._graphBuild.ItemLabelFont;}
			set {this._graphBuild.ItemLabelFont = value;}
		}
		/// <summary> ItemLabelFont プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeItemLabelFont()	{
			// Same rule as the value label font: any font other than Control.DefaultFont is
			// written by the designer.
			return (this._graphBuild.ItemLabelFont != Control.DefaultFont);
		}
		/// <summary>ItemLabelFont プロパティを初期値にリセットする</summary>
		// フォントを初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetItemLabelFont()	{
			this._graphBuild.ItemLabelFont = Control.DefaultFont;
		}

		/// <summary> グラフ全域背景色 </summary>
		[Description("Value that indicates the graph area background color.")]
		[Category("Graph")]
		public Color GraphAreaBackColor {
			get {return this._graphBuild.GraphAreaBackColor;}
			set {this._graphBuild.GraphAreaBackColor = value;}
		}
		/// <summary> GraphAreaBackColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeGraphAreaBackColor()	{
			// White is the reference for both background colors. ResetGraphAreaBackColor must
			// assign the same color, or the designer would keep writing a value that was just
			// reset.
			return (this._graphBuild.GraphAreaBackColor != Color.White);
		}
		/// <summary> GraphAreaBackColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetGraphAreaBackColor()	{
			this._graphBuild.GraphAreaBackColor = Color.White;
		}


		/// <summary> プロットエリア背景色 </summary>
		[Category("Graph")]
		[Description("Value that indicates the plot area background color.")]
		public Color PlotAreaBackColor {
			get {return this._graphBuild.PlotAreaBackColor;}
			set {this._graphBuild.PlotAreaBackColor = value;}
		}
		/// <summary> PlotAreaBackColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializePlotAreaBackColor()	{
			return (this._graphBuild.PlotAreaBackColor != Color.White);
		}
		/// <summary> PlotAreaBackColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetPlotAreaBackColor()	{
			this._graphBuild.PlotAreaBackColor = Color.White;
		}


		/// <summary> プロットエリア枠線の色 </summary>
		[Description("Value that indicates color of the plot area border lines.")]
		[Category("Graph")]
		public Color PlotAreaBorderLineColor {
			get {return this._graphBuild.PlotAreaBorderLineColor;}
			set {this._graphBuild.PlotAreaBorderLineColor = value;}
		}
		/// <summary> PlotAreaBorderLineColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializePlotAreaBorderLineColor()	{
			// Border and base line compare against Gray, scale lines against LightGray, and labels
			// and series against Black. These match the field initializers in AwPrintSettings.
			return (this._graphBuild.PlotAreaBorderLineColor != Color.Gray);
		}
		/// <summary> PlotAreaBorderLineColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetPlotAreaBorderLineColor()	{
			this._graphBuild.PlotAreaBorderLineColor = Color.Gray;
		}


		/// <summary> 数値基準線の色 </summary>
		[Category("Graph")]
		[Description("Value that indicates color of the value base line.")]
		public Color ValueBaseLineColor {
			get {return this._graphBuild.ValueBaseLineColor;}
			set {this._graphBuild.ValueBaseLineColor = value;}
		}
		/// <summary> ValueBaseLineColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeValueBaseLineColor()	{
			return (this._graphBuild.ValueBaseLineColor != Color.Gray);
		}
		/// <summary> ValueBaseLineColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetValueBaseLineColor()	{
			this._graphBuild.ValueBaseLineColor = Color.Gray;
		}

		/// <summary> 数値目盛り線の色 </summary>
		[Description("Value that indicates color of the value scale lines.")]
		[Category("Graph")]
		public Color ValueScaleLineColor {
			get {return this._graphBuild.ValueScaleLineColor;}
			set {this._graphBuild.ValueScaleLineColor = value;}
		}
		/// <summary> ValueScaleLineColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeValueScaleLineColor()	{
			return (this._graphBuild.ValueScaleLineColor != Color.LightGray);
		}
		/// <summary> ValueScaleLineColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetValueScaleLineColor()	{
			this._graphBuild.ValueScaleLineColor = Color.LightGray;
		}


		/// <summary> 項目目盛り線の色 </summary>
		[Category("Graph")]
		[Description("Value that indicates color of the item scale lines.")]
		public Color ItemScaleLineColor {
			get {return this._graphBuild.ItemScaleLineColor;}
			set {this._graphBuild.ItemScaleLineColor = value;}
		}
		/// <summary> ItemScaleLineColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeItemScaleLineColor()	{
			return (this._graphBuild.ItemScaleLineColor != Color.LightGray);
		}
		/// <summary> ItemScaleLineColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetItemScaleLineColor()	{
			this._graphBuild.ItemScaleLineColor = Color.LightGray;
		}


		/// <summary> 数値ラベルの色 </summary>
		[Category("Graph")]
		[Description("Value that indicates color of the value labels.")]
		public Color ValueLabelColor {
			get {return this._graphBuild.ValueLabelColor;}
			set {this._graphBuild.ValueLabelColor = value;}
		}
		/// <summary> ValueLabelColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeValueLabelColor()	{
			return (this._graphBuild.ValueLabelColor != Color.Black);
		}
		/// <summary> ValueLabelColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetValueLabelColor()	{
			this._graphBuild.ValueLabelColor = Color.Black;
		}

		/// <summary> 項目ラベルの色 </summary>
		[Description("Value that indicates color of the item labels.")]
		[Category("Graph")]
		public Color ItemLabelColor {
			get {return this._graphBuild.ItemLabelColor;}
			set {this._graphBuild.ItemLabelColor = value;}
		}
		/// <summary> ItemLabelColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeItemLabelColor()	{
			return (this._graphBuild.ItemLabelColor != Color.Black);
		}
		/// <summary> ItemLabelColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetItemLabelColor()	{
			this._graphBuild.ItemLabelColor = Color.Black;
		}


		/// <summary> 標準となる線の色 </summary>
		/// <remarks>系列色の指定がなされていない系列についての線の色</remarks>
		[Category("Graph")]
		[Description("Value that indicates the default color of the series.")]
		public Color SeriesDefaultColor {
			get {return this._graphBuild.SeriesDefaultColor;}
			set {this._graphBuild.SeriesDefaultColor = value;}
		}
		/// <summary> SeriesDefaultColor プロパティが変更されているかどうかを示す値を返す </summary>
		/// <returns>変更されている場合は true。それ以外の場合は false</returns>
		// プロパティをデザイナのプロパティウィンドウに表示するメソッド
		private bool ShouldSerializeSeriesDefaultColor()	{
			return (this._graphBuild.SeriesDefaultColor != Color.Black);
		}
		/// <summary> SeriesDefaultColor プロパティを初期値にリセットする </summary>
		// 値を初期値に戻す。デザイナの方でもリセット可能になる
		private void ResetSeriesDefaultColor()	{
			this._graphBuild.SeriesDefaultColor = Color.Black;
		}


		/// <summary> グラフの描画を行うオブジェクト </summary>
		[Browsable(false)]
		public AwGraphBuild GraphBuild	{
			// Hidden from the property grid. Every property here reads straight from this object,
			// so changes made through it show up in those properties too.
			get {return this._graphBuild;}
		}


		/// <summary> グラフ描画に使用しているピクチャーボックス </summary>
		[Browsable(false)]
		public PictureBox DisplayPanel	{
			get {return this._graphBuild.DisplayPanel;}
		}

		/// <summary> 系列の数 </summary>
		[Browsable(false)]
		public int SeriesCount {
			// Browsable(false) keeps it out of the designer, so the series count can be set only
			// from code at run time.
			get {return this._graphBuild.SeriesCount;}
			set {this._graphBuild.SeriesCount = value;}
		}

		/// <summary> 値を格納している項目の最終インデックス </summary>
		[Browsable(false)]
		public int LastItemIndex {
			get {return this._graphBuild.LastItemIndex;}
		}

		/// <summary> 現在表示しているページのインデックス（最初のページ：0）</summary>
		[Browsable(false)]
		public int CurrentPageIndex {
			get {return this._graphBuild.CurrentPageIndex;}
		}

		/// <summary> 現在表示しているページの番号（最初のページ：1） </summary>
		[Browsable(false)]
		public int CurrentPageNumber {
			get {return this._graphBuild.CurrentPageNumber;}
		}

		/// <summary> ページ数を返す </summary>
		[Browsable(false)]
		public int PageCount {
			get {return this._graphBuild.PageCount;}
		}

		/// <summary> 系列名の配列 </summary>
		[Browsable(false)]
		public string[] SeriesName {
			get {return this._graphBuild.SeriesName;}
		}

		/// <summary> 系列色の配列</summary>
		[Browsable(false)]
		public Color[] SeriesColor {
			get {return this._graphBuild.SeriesColor;}
		}
		#endregion プロパティ


		//--------------------------------------------------------------


		#region 公開メソッド
		#region 表示データ操作

		/// <summary> 値のセット
		/// </summary>
		/// <param name="itemIndex">値を指定する項目のインデックス（最初の項目：0）</param>
		/// <param name="seriesIndex">値を指定する系列のインデックス（最初の系列：0）</param>
		/// <param name="value">値</param>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void SetValue(int itemIndex, int seriesIndex, float value, bool update)	{
			// Forwards unchanged. Passing update as false lets a caller set many values and then
			// call UpdateDisplayPanel once.
			this._graphBuild.SetValue(itemIndex, seriesIndex, value, update);
		}


		/// <summary> 値の取得
		/// </summary>
		/// <param name="itemIndex">値を取得する項目のインデックス（最初の項目：0）</param>
		/// <param name="seriesIndex">値を取得する系列のインデックス（最初の系列：0）</param>
		/// <returns>指定項目・系列の値</returns>
		public float GetValue(int itemIndex, int seriesIndex)	{
			return this._graphBuild.GetValue(itemIndex, seriesIndex);
		}


		/// <summary> 値のクリア
		/// </summary>
		/// <param name="itemIndex">値をクリアする項目のインデックス（最初の項目：0）</param>
		/// <param name="seriesIndex">値をクリアする系列のインデックス（最初の系列：0）</param>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void ClearValue(int itemIndex, int seriesIndex, bool update)	{
			this._graphBuild.ClearValue(itemIndex, seriesIndex, update);
		}


		/// <summary> 項目テキストのセット
		/// </summary>
		/// <param name="itemIndex">値を指定する項目のインデックス（最初の項目：0）</param>
		/// <param name="itemText">項目テキスト</param>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void SetItemText(int itemIndex, string itemText, bool update)	{
			this._graphBuild.SetItemText(itemIndex, itemText, update);
		}


		/// <summary> 項目テキストの取得
		/// </summary>
		/// <param name="itemIndex">項目テキストを取得する項目のインデックス（最初の項目：0）</param>
		/// <returns>指定項目の項目テキスト。未指定の場合はnullを返す</returns>
		public string GetItemText(int itemIndex)	{
			return this._graphBuild.GetItemText(itemIndex);
		}


		/// <summary> 項目テキストのクリア
		/// </summary>
		/// <param name="itemIndex">項目テキストをクリアする項目のインデックス（最初の項目：0）</param>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void ClearItemText(int itemIndex, bool update)	{
			this._graphBuild.ClearItemText(itemIndex, update);
		}


		/// <summary> リセット<br></br>データ・系列名・項目テキストをクリアする
		/// </summary>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void Reset(bool update)	{
			this._graphBuild.Reset(update);
		}

		/// <summary> グラフ表示用ピクチャーボックスの表示を更新する
		/// </summary>
		/// <returns>なし</returns>
		public void UpdateDisplayPanel()	{
			// Redraws on demand; it pairs with calls made with update set to false.
			this._graphBuild.UpdateDisplayPanel();
		}
		#endregion 表示データ操作

		#region 一ページング
		/// <summary> 最初のページに移動する
		/// </summary>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void MoveFirstPage(bool update)	{
			this._graphBuild.MoveFirstPage(update);
		}

		/// <summary> 前のページに移動する
		/// </summary>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void MovePreviousPage(bool update)	{
			this._graphBuild.MovePreviousPage(update);
		}

		/// <summary> 次のページに移動する
		/// </summary>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void MoveNextPage(bool update)	{
			this._graphBuild.MoveNextPage(update);
		}

		/// <summary> 最後のページに移動する
		/// </summary>
		/// <param name="update">画面を更新するかどうか</param>
		/// <returns>なし</returns>
		public void MoveLastPage(bool update)	{
			this._graphBuild.MoveLastPage(update);
		}

		/// <summary> 指定したページに移動する
		/// </summary>
		/// <param name="destPageNum">次ページ番号（最初のページ：1）</param>
		/// <param name="update">画面を更新するかどうか</param>
		public void MovePage(int destPageNum, bool update)	{
			// destPageNum counts from 1 like CurrentPageNumber, while CurrentPageIndex counts from
			// 0; for example, pass 3 for the page whose index is 2.
			this._graphBuild.MovePage(destPageNum, update);
		}
		#endregion 一ページング
		#endregion 公開メソッド
	}
}
