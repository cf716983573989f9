/*
 * Wraps one AwGraphBuild instance in a user control so a graph can be placed on a form and edited
 * in the designer. The constructor creates a docked picture box and hands it to that instance.
 * After that, every property and public method here forwards to the same instance, so it holds all
 * graph state and the control stores none of its own. Designer attributes supply categories,
 * descriptions and constant defaults. The private ShouldSerialize and Reset pairs cover the size,
 * font and color properties, whose defaults cannot be written as attribute constants.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Drawing2D;


namespace Telsano.Graph
{
	/// グラフ コントロール


	public class AwGraph : System.Windows.Forms.UserControl
	{

		#region Member Variables

		/// <summary>
		/// Created once in the constructor and never reassigned, so every getter and setter below
		/// can use it without a null check. GraphBuild hands out this same instance to callers that
		/// need builder members not forwarded here.
		/// </summary>
		private AwGraphBuild _graphBuild;
		/// <summary>
		/// Nothing in the designer code adds to this container, so it stays null and Dispose skips
		/// its branch.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// Created by InitializeComponent and docked to fill the control; it is the surface given
		/// to the builder in the constructor.
		/// </summary>
		private System.Windows.Forms.PictureBox pictureDisplayPanel;

		#endregion

		#region Constructor

		
		/// コントロールのコンストラクタ

		public AwGraph()
		{
			// Windows フォーム デザイナ サポートのために必須
			InitializeComponent();

			// Must come after InitializeComponent, because pictureDisplayPanel is null until that
			// method creates it; reversing the two lines would pass the builder a null panel.
			this._graphBuild = new AwGraphBuild(this.pictureDisplayPanel);			
		}


		#endregion

		#region Properties

		//========================================
		// プロパティ(設定のみ)
		//========================================

		/// グラフのデータがボーダーランドを超えて描画することを許可するかどうかを示す値
		/// [プロパティ分類：グラフ]
		/// [説明             ：グラフのデータがボーダーランドを超えて描画することを許可するかどうかを示す値]
		/// [デフォルト値:true]

		[DefaultValue(true), Category("Graph"), Description("Value that indicates whether the graph data crosses the border lines.")]
		public bool CrossBorder
		{
			get
			{
				// Every designer property works this way, so the property grid shows whatever the
				// builder currently stores, including changes made through GraphBuild.
				return this._graphBuild.CrossBorder;
			}

			set
			{
				this._graphBuild.CrossBorder = value;
			}
		}


		/// グラフの中で最大値として表示する値
		/// [プロパティ分類：グラフ]
		/// [説明             ：グラフの中で最大値として表示する値]
		/// [デフォルト値:100]

		[DefaultValue(100.0F), Category("Graph"), Description("Value that indicates the maximum that can display in the graph."), RefreshProperties(RefreshProperties.Repaint)]
		public float MaxValue
		{
			get
			{
				return this._graphBuild.MaxValue;
			}

			// RefreshProperties.Repaint on MaxValue and MinValue makes the property grid re-read
			// all properties after either one changes, so the grid never shows stale values.
			set
			{
				this._graphBuild.MaxValue = value;
			}
		}
		
		
		/// グラフの中で最小値として表示する値
		/// [プロパティ分類：グラフ]
		/// [説明             ：グラフの中で最小値として表示する値]
		/// [デフォルト値:-100]

		[DefaultValue(-100.0F), Category("Graph"), Description("Value that indicates the minimum that can display in the graph."), RefreshProperties(RefreshProperties.Repaint)]
		public float MinValue
		{
			get
			{
				return this._graphBuild.MinValue;
			}

			set
			{
				this._graphBuild.MinValue = value;
			}
		}


		/// グラフのベース値
		/// [プロパティ分類：グラフ]
		/// [説明             ：グラフのベース値]
		/// [デフォルト値:0]

		[DefaultValue(0.0F), Category("Graph"), Description("Value that indicates the base value of the graph.")]
		public float BaseValue
		{
			get
			{
				return this._graphBuild.BaseValue;
			}

			set
			{
				this._graphBuild.BaseValue = value;
			}
		}

	
		/// ページ区切り間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：ページ区切り間隔]
		/// [デフォルト値:100]

		[DefaultValue(100), Category("Graph"), Description("Value that indicates the page break interval.")]
		public int PageBreakInterval
		{
			get
			{
				return this._graphBuild.PageBreakInterval;
			}

			set
			{
				this._graphBuild.PageBreakInterval = value;
			}
		}


		/// 値の目盛線の間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：値の目盛線の間隔]
		/// [デフォルト値:20]

		[DefaultValue(20.0F), Category("Graph"), Description("Value that indicates the interval of the value scale lines.")]
		public float ValueScaleLineInterval
		{
			get
			{
				return this._graphBuild.ValueScaleLineInterval;
			}

			set
			{
				this._graphBuild.ValueScaleLineInterval = value;
			}
		}


		/// 値のラベルの間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：値のラベルの間隔]
		/// [デフォルト値:20]

		[DefaultValue(20.0F), Category("Graph"), Description("Value that indicates the interval of the value labels.")]
		public float ValueLabelInterval
		{
			get
			{
				return this._graphBuild.ValueLabelInterval;
			}

			set
			{
				this._graphBuild.ValueLabelInterval = value;
			}
		}


		/// 項目数の目盛線の間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目数の目盛線の間隔]
		/// [デフォルト値:10]

		[DefaultValue(10), Category("Graph"), Description("Value that indicates the interval of the item scale lines.")]
		public int ItemScaleLineInterval
		{
			get
			{
				return this._graphBuild.ItemScaleLineInterval;
			}

			set
			{
				this._graphBuild.ItemScaleLineInterval = value;
			}
		}


		/// 項目数のラベルの間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目数のラベルの間隔]
		/// [デフォルト値:10]

		[DefaultValue(10), Category("Graph"), Description("Value that indicates the interval of the item labels.")]
		public int ItemLabelInterval
		{
			get
			{
				return this._graphBuild.ItemLabelInterval;
			}

			set
			{
				this._graphBuild.ItemLabelInterval = value;
			}
		}

	
		/// プロットエリアの左マージンの長さ
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリアの左マージンの長さ、単位はピクセル]
		/// [デフォルト値:50]

		[DefaultValue(50), Category("Graph"), Description("Value that indicates the length of the plot area left margin. Unit to be used is pixel.")]
		public int PlotAreaMarginLeft
		{
			get
			{
				return this._graphBuild.PlotAreaMarginLeft;
			}

			set
			{
				// A negative margin is dropped and the previous value stays; for example, setting
				// -5 over 50 leaves 50. Zero passes the test (0 <= 0) and is stored.
				if(0 <= value) this._graphBuild.PlotAreaMarginLeft = value;
			}
		}


		/// プロットエリアの右マージンの長さ
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリアの右マージンの長さ、単位はピクセル]
		/// [デフォルト値:50]

		[DefaultValue(50), Category("Graph"), Description("Value that indicates the length of the plot area right margin. Unit to be used is pixel.")]
		public int PlotAreaMarginRight
		{
			get
			{
				return this._graphBuild.PlotAreaMarginRight;
			}

			set
			{
				// Any value, negative included, is passed straight through; among the four
				// margins, only the left one has a range check in this class.
				this._graphBuild.PlotAreaMarginRight = value;
			}
		}


		/// プロットエリアの上マージンの長さ
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリアの上マージンの長さ、単位はピクセル]
		/// [デフォルト値:50]

		[DefaultValue(50), Category("Graph"), Description("Value that indicates the length of the plot area top margin. Unit to be used is pixel.")]
		public int PlotAreaMarginTop
		{
			get
			{
				return this._graphBuild.PlotAreaMarginTop;
			}

			set
			{
				this._graphBuild.PlotAreaMarginTop = value;
			}
		}


		/// プロットエリアの下マージンの長さ
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリアの下マージンの長さ、単位はピクセル]
		/// [デフォルト値:50]

		[DefaultValue(50), Category("Graph"), Description("Value that indicates the length of the plot area bottom margin. Unit to be used is pixel.")]
		public int PlotAreaMarginBottom
		{
			get
			{
				return this._graphBuild.PlotAreaMarginBottom;
			}

			set
			{
				this._graphBuild.PlotAreaMarginBottom = value;
			}
		}


		/// 値のラベルとプロットエリアの間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：値のラベルとプロットエリアの間隔、単位はピクセル]
		/// [デフォルト値:10]

		[DefaultValue(10), Category("Graph"), Description("Value that indicates the gap between the plot area of the graph and the value labels. Unit to be used is pixel.")]
		public int ValueLabelGap
		{
			get
			{
				return this._graphBuild.ValueLabelGap;
			}

			set
			{
				this._graphBuild.ValueLabelGap = value;
			}
		}


		/// 項目ラベルとプロットエリアの間隔
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目ラベルとプロットエリアの間隔、単位はピクセル]
		/// [デフォルト値:10]

		[DefaultValue(10), Category("Graph"), Description("Value that indicates the gap between the plot area of the graph and the item labels. Unit to be used is pixel.")]
		public int ItemLabelGap
		{
			get
			{
				return this._graphBuild.ItemLabelGap;
			}

			set
			{
				this._graphBuild.ItemLabelGap = value;
			}
		}


		/// 枠線の太さ
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリアの枠線の太さ、単位はピクセル]
		/// [デフォルト値:2]

		[DefaultValue(2), Category("Graph"), Description("Value that indicates the width of the plot area border lines. Unit to be used is pixel.")]
		public int PlotAreaBorderLineWidth
		{
			get
			{
				return this._graphBuild.PlotAreaBorderLineWidth;
			}

			set
			{
				this._graphBuild.PlotAreaBorderLineWidth = value;
			}
		}


		/// 値の基準線の太さ
		/// [プロパティ分類：グラフ]
		/// [デフォルト値:1]

		[DefaultValue(1), Category("Graph"), Description("Value that indicates the width of the value base line. Unit to be used is pixel.")]
		public int ValueBaseLineWidth
		{
			get
			{
				return this._graphBuild.ValueBaseLineWidth;
			}

			set
			{
				this._graphBuild.ValueBaseLineWidth = value;
			}
		}


		/// 値の目盛線の太さ
		/// [プロパティ分類：グラフ]
		/// [デフォルト値:1]

		[DefaultValue(1), Category("Graph"), Description("Value that indicates the width of the value scale lines. Unit to be used is pixel.")]
		public int ValueScaleLineWidth
		{
			get
			{
				return this._graphBuild.ValueScaleLineWidth;
			}

			set
			{
				this._graphBuild.ValueScaleLineWidth = value;
			}
		}


		/// 項目数の目盛線の太さ
		/// [プロパティ分類：グラフ]
		/// [デフォルト値:1]

		[DefaultValue(1), Category("Graph"), Description("Value that indicates the width of the item scale lines. Unit to be used is pixel.")]
		public int ItemScaleLineWidth
		{
			get
			{
				return this._graphBuild.ItemScaleLineWidth;
			}

			set
			{
				this._graphBuild.ItemScaleLineWidth = value;
			}
		}


		/// 折れ線データの太さ
		/// [プロパティ分類：グラフ]
		/// [デフォルト値:1]

		[DefaultValue(1), Category("Graph"), Description("Value that indicates the width of the series lines (polygonal lines). Unit to be used is pixel.")]
		public int SeriesLineWidth
		{
			get
			{
				return this._graphBuild.SeriesLineWidth;
			}

			set
			{
				this._graphBuild.SeriesLineWidth = value;
			}
		}


		/// マーカの大きさ
		/// [プロパティ分類：グラフ]
		/// [説明             ：マーカの大きさ]
		/// [デフォルト値:3]

		[Category("Graph"), Description("Value that indicates the size of markers. Unit to be used is pixel.")]
		public Size MarkerSize
		{
			// Size is not a compile-time constant, so this property has no DefaultValue attribute.
			// Its 3x3 default is defined by ShouldSerializeMarkerSize and ResetMarkerSize instead.
			get
			{
				return this._graphBuild.MarkerSize;
			}

			set
			{
				this._graphBuild.MarkerSize = value;
			}
		}


		/// 値のラベルのフォント
		/// [プロパティ分類：グラフ]
		/// [説明             ：値のラベルのフォント]
		/// [デフォルト値:(なし)]

		[Category("Graph"), Description("Font of the value labels.")]
		public Font ValueLabelFont
		{
			// The default for both label fonts is Control.DefaultFont, set through the
			// ShouldSerialize and Reset pairs further down rather than by an attribute.
			get
			{
				return this._graphBuild.ValueLabelFont;
			}

			set
			{
				this._graphBuild.ValueLabelFont = value;
			}
		}


		/// 項目数のラベルのフォント
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目数のラベルのフォント]
		/// [デフォルト値:(なし)]

		[Category("Graph"), Description("Font of the item labels.")]
		public Font ItemLabelFont
		{
			get
			{
				return this._graphBuild.ItemLabelFont;
			}

			set
			{
				this._graphBuild.ItemLabelFont = value;
			}
		}


		/// グラフ背景色
		/// [プロパティ分類：グラフ]
		/// [説明             ：グラフ背景色]
		/// [デフォルト値:白]

		[Category("Graph"), Description("Value that indicates the graph area background color.")]
		public Color GraphAreaBackColor
		{
			// Like every color property here, its default (white for this one) lives in a
			// ShouldSerialize and Reset pair, because Color values cannot appear in a DefaultValue
			// attribute the way the numeric defaults above do.
			get
			{
				return this._graphBuild.GraphAreaBackColor;
			}

			set
			{
				this._graphBuild.GraphAreaBackColor = value;
			}
		}


		/// プロットエリア背景色
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリア背景色]
		/// [デフォルト値:白]

		[Category("Graph"), Description("Value that indicates the plot area background color.")]
		public Color PlotAreaBackColor
		{
			get
			{
				return this._graphBuild.PlotAreaBackColor;
			}

			set
			{
				this._graphBuild.PlotAreaBackColor = value;
			}
		}


		/// プロットエリア枠色
		/// [プロパティ分類：グラフ]
		/// [説明             ：プロットエリア枠色]
		/// [デフォルト値:グレー]

		[Category("Graph"), Description("Value that indicates color of the plot area border lines.")]
		public Color PlotAreaBorderLineColor
		{
			get
			{
				return this._graphBuild.PlotAreaBorderLineColor;
			}

			set
			{
				this._graphBuild.PlotAreaBorderLineColor = value;
			}
		}


		/// 値の基準線色
		/// [プロパティ分類：グラフ]
		/// [説明             ：値の基準線の色]
		/// [デフォルト値:グレー]

		[Category("Graph"), Description("Value that indicates color of the value base line.")]
		public Color ValueBaseLineColor
		{
			get
			{
				return this._graphBuild.ValueBaseLineColor;
			}

			set
			{
				this._graphBuild.ValueBaseLineColor = value;
			}
		}


		/// 値の目盛線色
		/// [プロパティ分類：グラフ]
		/// [説明             ：値の目盛線色]
		/// [デフォルト値:ライトグレー]

		[Category("Graph"), Description("Value that indicates color of the value scale lines.")]
		public Color ValueScaleLineColor
		{
			get
			{
				return this._graphBuild.ValueScaleLineColor;
			}

			set
			{
				this._graphBuild.ValueScaleLineColor = value;
			}
		}


		/// 項目数の目盛線色
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目数の目盛線色]
		/// [デフォルト値:ライトグレー]

		[Category("Graph"), Description("Value that indicates color of the item scale lines.")]
		public Color ItemScaleLineColor
		{
			get
			{
				return this._graphBuild.ItemScaleLineColor;
			}

			set
			{
				this._graphBuild.ItemScaleLineColor = value;
			}
		}


		/// 値のラベルの色
		/// [プロパティ分類：グラフ]
		/// [説明             ：値のラベルの色]
		/// [デフォルト値:黒]

		[Category("Graph"), Description("Value that indicates color of the value labels.")]
		public Color ValueLabelColor
		{
			get
			{
				return this._graphBuild.ValueLabelColor;
			}

			set
			{
				this._graphBuild.ValueLabelColor = value;
			}
		}


		/// 項目ラベルの色
		/// [プロパティ分類：グラフ]
		/// [説明             ：項目ラベルの色]
		/// [デフォルト値:黒]

		[Category("Graph"), Description("Value that indicates color of the item labels.")]
		public Color ItemLabelColor
		{
			get
			{
				return this._graphBuild.ItemLabelColor;
			}

			set
			{
				this._graphBuild.ItemLabelColor = value;
			}
		}


		/// デフォルトの線の色
		/// [プロパティ分類：グラフ]
		/// [説明             ：線の色]
		/// [デフォルト値:黒]

		[Category("Graph"), Description("Value that indicates the default color of the series.")]
		public Color SeriesDefaultColor
		{
			get
			{
				return this._graphBuild.SeriesDefaultColor;
			}

			set
			{
				this._graphBuild.SeriesDefaultColor = value;
			}
		}

		//========================================
		// プロパティ(参照のみ)
		//========================================


		/// グラフを構築させるオブジェクト

		[Browsable(false)]
		public AwGraphBuild GraphBuild
		{
			// Returns the builder itself rather than a copy, so settings changed on it take effect
			// on this control too.
			get
			{
				return this._graphBuild;
			}
		}


		/// ディスプレイに表示させるオブジェクト

		[Browsable(false)]
		public PictureBox DisplayPanel
		{
			// Read back from the builder rather than returning the pictureDisplayPanel field
			// directly.
			get
			{
				return this._graphBuild.DisplayPanel;
			}
		}


		/// 折れ線グラフの折れ線の数を取得または設定する

		[Browsable(false)]
		public int SeriesCount
		{
			get
			{
				return this._graphBuild.SeriesCount;
			}

			set
			{
				this._graphBuild.SeriesCount = value;
			}
		}

	
		/// グラフの項目数を最後のインデックスだけ取得する

		[Browsable(false)]
		public int LastItemIndex
		{
			get
			{
				return this._graphBuild.LastItemIndex;
			}
		}


		/// 現在のページインデックス

		[Browsable(false)]
		public int CurrentPageIndex
		{
			get
			{
				return this._graphBuild.CurrentPageIndex;
			}
		}


		/// 現在のページ番号

		[Browsable(false)]
		public int CurrentPageNumber
		{
			get
			{
				return this._graphBuild.CurrentPageNumber;
			}
		}


		/// グラフのページ数

		[Browsable(false)]
		public int PageCount
		{
			get
			{
				return this._graphBuild.PageCount;
			}
		}


		/// <summary>
		/// Browsable(false) keeps this array out of the property grid; the getter hands back
		/// whatever array the builder holds, without copying it here.
		/// </summary>
		[Browsable(false)]
		public string[] SeriesName
		{
			get
			{
				return this._graphBuild.SeriesName;
			}
		}


		[Browsable(false)]
		public Color[] SeriesColor
		{
			get
			{
				return this._graphBuild.SeriesColor;
			}
		}


		#endregion

		#region Public Methods


		/// 値を設定する

		/// <param name="itemIndex">項目インデックス</param>
		/// <param name="seriesIndex">折れ線系列のインデックス</param>
		/// <param name="value">値</param>
		/// <param name="update">表示を更新する場合はtrue</param>

		public void SetValue(int itemIndex, int seriesIndex, float value, bool update)
		{
			// The update flag goes through unchanged. According to its parameter description,
			// passing true refreshes the display, so a caller filling many points can pass false
			// and call UpdateDisplayPanel once at the end.
			this._graphBuild.SetValue(itemIndex, seriesIndex, value, update);
		}


		/// 値を取得する

		/// <param name="itemIndex">項目インデックス</param>
		/// <param name="seriesIndex">折れ線系列のインデックス</param>

		public float GetValue(int itemIndex, int seriesIndex)
		{
			return this._graphBuild.GetValue(itemIndex, seriesIndex);
		}


		/// 値を無効にする(データがない状態に戻す)

		/// <param name="itemIndex">項目インデックス</param>
		/// <param name="seriesIndex">折れ線系列のインデックス</param>
		/// <param name="update">更新する場合はtrue</param>

		public void ClearValue(int itemIndex, int seriesIndex, bool update)
		{
			this._graphBuild.ClearValue(itemIndex, seriesIndex, update);
		}


		/// 項目の文字列を設定する

		/// <param name="itemIndex">項目インデックス</param>
		/// <param name="itemText">項目の文字列</param>
		/// <param name="update">表示を更新する場合はtrue</param>

		public void SetItemText(int itemIndex, string itemText, bool update)
		{
			this._graphBuild.SetItemText(itemIndex, itemText, update);
		}


		/// 指定した項目の文字列を取得する

		/// <param name="itemIndex">項目インデックス</param>
		/// <returns>項目の文字列</returns>

		public string GetItemText(int itemIndex)
		{
			return this._graphBuild.GetItemText(itemIndex);
		}


		/// 指定した項目の文字列を除去する

		/// <param name="itemIndex">項目インデックス</param>
		/// <param name="update">更新する場合はtrue</param>

		public void ClearItemText(int itemIndex, bool update)
		{
			this._graphBuild.ClearItemText(itemIndex, update);
		}


		/// リセット

		/// <param name="update">更新する場合はtrue</param>

		public void Reset(bool update)
		{
			// Forwards the update flag to the builder's Reset.
			this._graphBuild.Reset(update);
		}


		/// ディスプレイの表示を更新

		public void UpdateDisplayPanel()
		{
			this._graphBuild.UpdateDisplayPanel();
		}


		/// ページング系

		/// 先頭のページに移動

		public void MoveFirstPage(bool update)
		{
			// The five paging methods forward to the builder with the caller's update flag. The
			// resulting position is read back through CurrentPageIndex, CurrentPageNumber and
			// PageCount.
			this._graphBuild.MoveFirstPage(update);
		}


		/// 前のページに移動

		public void MovePreviousPage(bool update)
		{
			this._graphBuild.MovePreviousPage(update);
		}


		/// 次のページに移動

		public void MoveNextPage(bool update)
		{
			this._graphBuild.MoveNextPage(update);
		}


		/// 最後のページに移動

		public void MoveLastPage(bool update)
		{
			this._graphBuild.MoveLastPage(update);
		}


		/// 指定したページに移動

		public void MovePage(int destPageNum, bool update)
		{
			this._graphBuild.MovePage(destPageNum, update);
		}


		#endregion

		#region Properties Utility


		/// マーカーを初期値に復元するかを判定する

		private bool ShouldSerializeMarkerSize()
		{
			// The Windows Forms designer finds this method by name and writes MarkerSize into the
			// form code only when it returns true. It returns true when either side differs from
			// 3: 3x4 gives true, and 3x3 gives false.
			return this._graphBuild.MarkerSize.Width != 3 || this._graphBuild.MarkerSize.Height != 3;
		}


		/// マーカーを初期値に復元する

		private void ResetMarkerSize()
		{
			// The designer's Reset command finds this method by name. It must restore the same 3x3
			// that ShouldSerializeMarkerSize treats as the default, so the two numbers have to
			// change together.
			this._graphBuild.MarkerSize = new Size(3, 3);
		}

		
		/// 値ラベルのフォントを初期値に復元するかを判定する

		private bool ShouldSerializeValueLabelFont()
		{
			// Font does not overload !=, so this compares references. A font object equal in face
			// and size but not the Control.DefaultFont instance still counts as changed and is
			// serialized.
			return (this._graphBuild.ValueLabelFont != Control.DefaultFont);
		}


		/// 値ラベルのフォントを初期値に復元する

		private void ResetValueLabelFont()
		{
			this._graphBuild.ValueLabelFont = Control.DefaultFont;
		}


		/// 項目ラベルのフォントを初期値に復元するかを判定する

		private bool ShouldSerializeItemLabelFont()
		{
			// Uses the same reference comparison against Control.DefaultFont as the value label
			// font check.
			return (this._graphBuild.ItemLabelFont != Control.DefaultFont);
		}


		/// 項目ラベルのフォントを初期値に復元する

		private void ResetItemLabelFont()
		{
			this._graphBuild.ItemLabelFont = Control.DefaultFont;
		}


		/// グラフエリア背景色を初期値に復元するかを判定する

		private bool ShouldSerializeGraphAreaBackColor()
		{
			// For each color pair from here on, the ShouldSerialize test and the Reset assignment
			// must name the same color. Otherwise the designer would keep writing a value that
			// Reset cannot clear.
			return (!this._graphBuild.GraphAreaBackColor.Equals(Color.White));
		}


		/// グラフエリア背景色を初期値に復元する

		private void ResetGraphAreaBackColor()
		{
			this._graphBuild.GraphAreaBackColor = Color.White;
		}


		/// プロットエリア背景色を初期値に復元するかを判定する

		private bool ShouldSerializePlotAreaBackColor()
		{
			return (!this._graphBuild.PlotAreaBackColor.Equals(Color.White));
		}


		/// プロットエリア背景色を初期値に復元する

		private void ResetPlotAreaBackColor()
		{
			this._graphBuild.PlotAreaBackColor = Color.White;
		}


		/// プロットエリア枠色を初期値に復元するかを判定する

		private bool ShouldSerializePlotAreaBorderLineColor()
		{
			// Gray is the default for both the border and the value base line, and LightGray for
			// both scale lines, matching the defaults listed in the property comments.
			return (!this._graphBuild.PlotAreaBorderLineColor.Equals(Color.Gray));
		}
		

		/// プロットエリア枠色を初期値に復元する

		private void ResetPlotAreaBorderLineColor()
		{
			this._graphBuild.PlotAreaBorderLineColor = Color.Gray;
		}


		/// 値の基準線色を初期値に復元するかを判定する

		private bool ShouldSerializeValueBaseLineColor()
		{
			return (!this._graphBuild.ValueBaseLineColor.Equals(Color.Gray));
		}
		

		/// 値の基準線色を初期値に復元する

		private void ResetValueBaseLineColor()
		{
			this._graphBuild.ValueBaseLineColor = Color.Gray;
		}


		/// 値の目盛線色を初期値に復元するかを判定する

		private bool ShouldSerializeValueScaleLineColor()
		{
			return (!this._graphBuild.ValueScaleLineColor.Equals(Color.LightGray));
		}


		/// 値の目盛線色を初期値に復元する

		private void ResetValueScaleLineColor()
		{
			this._graphBuild.ValueScaleLineColor = Color.LightGray;
		}


		/// 項目数の目盛線色を初期値に復元するかを判定する

		private bool ShouldSerializeItemScaleLineColor()
		{
			return (!this._graphBuild.ItemScaleLineColor.Equals(Color.LightGray));
		}


		/// 項目数の目盛線色を初期値に復元する

		private void ResetItemScaleLineColor()
		{
			this._graphBuild.ItemScaleLineColor = Color.LightGray;
		}


		/// 値ラベルの色を初期値に復元するかを判定する

		private bool ShouldSerializeValueLabelColor()
		{
			return (!this._graphBuild.ValueLabelColor.Equals(Color.Black));
		}


		/// 値ラベルの色を初期値に復元する

		private void ResetValueLabelColor()
		{
			this._graphBuild.ValueLabelColor = Color.Black;
		}


		/// 項目ラベルの色を初期値に復元するかを判定する

		private bool ShouldSerializeItemLabelColor()
		{
			return (!this._graphBuild.ItemLabelColor.Equals(Color.Black));
		}


		/// 項目ラベルの色を初期値に復元する

		private void ResetItemLabelColor()
		{
			this._graphBuild.ItemLabelColor = Color.Black;
		}

		
		/// 線の色を初期値に復元するかを判定する

		private bool ShouldSerializeSeriesDefaultColor()
		{
			// Black counts as the default here, as it does for both label colors.
			return (!this._graphBuild.SeriesDefaultColor.Equals(Color.Black));
		}


		/// 線の色を初期値に復元する

		private void ResetSeriesDefaultColor()
		{
			this._graphBuild.SeriesDefaultColor = Color.Black;
		}

		
		#endregion

		#region Windows フォーム デザイナで生成されたコード 

		/// 使用中のリソースをすべてクリーンアップする

		protected override void Dispose(bool disposing)
		{
			// Skipping a null components container keeps Dispose from throwing. base.Dispose then
			// disposes child controls in Controls, which includes the picture box.
			if (disposing && (this.components != null))
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}


		/// <summary>
		/// Configures the picture box between BeginInit/EndInit and SuspendLayout/ResumeLayout so
		/// its settings are applied as one batch. DockStyle.Fill makes it cover the whole 600x300
		/// control and follow later resizes. AutoScaleMode.None stops the pixel margins and widths
		/// from being rescaled by font or DPI settings.
		/// </summary>
		private void InitializeComponent()
		{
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

		#endregion

	}

}
