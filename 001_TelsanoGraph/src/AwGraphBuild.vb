' Draws a paged multi-series line graph of Single values over numbered items onto a bitmap shown
' in a PictureBox, and can draw the same graph onto another Graphics for printing. Most property
' setters check the new value, store it, mirror a scaled copy into _printSettings_sync where it is
' a size, and then redraw. Redrawing goes drawGraphDisplayPanel → drawGraph → drawLines,
' drawLabels, drawValues, and all three place items and values through getValueDrawPointF. Each
' drawing routine compares its Graphics with _graphicsDisplayPanel to choose screen pixels or
' print geometry set by PrintGraph. A screen draw also fills a pixel-column lookup that MouseDown
' uses to show a popup for the clicked point.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' グラフ描画用クラス（2005_En）
''' </summary>
Partial Public Class AwGraphBuild

#Region "Private Variables"

    ''' <summary>
    ''' Converts a screen margin in pixels into the mirrored print margin kept in
    ''' _printSettings_sync; a left margin of 50 becomes 15.
    ''' </summary>
    Private Const PRINT_RATE_PLOT_AREA_MARGIN As Single = 0.3
    ''' <summary>
    ''' Converts a label gap in pixels into the print gap; a gap of 10 becomes 3.
    ''' </summary>
    Private Const PRINT_RATE_LABEL_GAP As Single = 0.3
    ''' <summary>
    ''' Converts line widths and both marker sides into print sizes; a width of 2 becomes 0.4 and a
    ''' 5x5 marker becomes 1x1.
    ''' </summary>
    Private Const PRINT_RATE_LINE_WIDTH As Single = 0.2

#End Region

#Region "Constructors for Initialize"

    Public Sub New()

        Call InitializeComponent()
        Call InitializeGraphEvent()
        Call InitializeGraphDefault()

    End Sub

#End Region

#Region "User Settings"

    ''' <summary>
    ''' When True, points sit on item boundaries and each page draws one extra item, the first of
    ''' the next page, so the series joins up across pages. When False, points move half an item to
    ''' the middle of their slot.
    ''' </summary>
    Private _crossBorder As Boolean

    ''' <summary>
    ''' Value range of the plot area. The setters keep _minValue &lt; _maxValue and _minValue &lt;=
    ''' _baseValue &lt;= _maxValue, which keeps the divisor in getValueDrawPointF non-zero.
    ''' </summary>
    Private _maxValue As Single
    Private _minValue As Single
    ''' <summary>
    ''' The base line is drawn at this value, and value labels and value scale lines step outward
    ''' from it in both directions.
    ''' </summary>
    Private _baseValue As Single

    ''' <summary>
    ''' Items per page. It is also the divisor for item width in getValueDrawPointF, so the setter
    ''' accepts only positive values.
    ''' </summary>
    Private _pageBreakInterval As Integer
    Private _valueScaleLineInterval As Single
    Private _valueLabelInterval As Single
    Private _itemScaleLineInterval As Integer
    Private _itemLabelInterval As Integer

    ''' <summary>
    ''' Pixel distances between the panel edges and the plot area; the value labels and item labels
    ''' are drawn in the left and top-plus-height margins.
    ''' </summary>
    Private _plotAreaMarginLeft As Integer
    Private _plotAreaMarginRight As Integer
    Private _plotAreaMarginTop As Integer
    Private _plotAreaMarginBottom As Integer
    Private _valueLabelGap As Integer
    Private _itemLabelGap As Integer

    ''' <summary>
    ''' A width of zero makes drawLines or drawValues skip that element. A marker with zero width or
    ''' height is not drawn.
    ''' </summary>
    Private _plotAreaBorderLineWidth As Integer
    Private _valueBaseLineWidth As Integer
    Private _valueScaleLineWidth As Integer
    Private _itemScaleLineWidth As Integer
    Private _seriesLineWidth As Integer
    Private _markerSize As Size

    ''' <summary>
    ''' Nothing is replaced with Control.DefaultFont by the property getters and setters below.
    ''' </summary>
    Private _valueLabelFont As Font
    Private _itemLabelFont As Font

    ''' <summary>
    ''' Color.Empty counts as unset; each getter returns its own fallback color for it, and each
    ''' setter stores the fallback instead.
    ''' </summary>
    Private _graphAreaBackColor As Color
    Private _plotAreaBackColor As Color
    Private _plotAreaBorderLineColor As Color
    Private _valueBaseLineColor As Color
    Private _valueScaleLineColor As Color
    Private _itemScaleLineColor As Color
    Private _valueLabelColor As Color
    Private _itemLabelColor As Color
    Private _seriesDefaultColor As Color

    ''' <summary>
    ''' Its size sets the bitmap size and the screen plot area, and its Image shows the drawn
    ''' bitmap.
    ''' </summary>
    Private _displayPanel As PictureBox

    Public Property CrossBorder() As Boolean
        Get
            Return (_crossBorder)
        End Get
        Set(ByVal Value As Boolean)
            _crossBorder = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' A new maximum is accepted only if it is above the current minimum. If it falls below the
    ''' base value, the base moves down to it: min 0, base 50 and new max 40 give base 40.
    ''' </summary>
    Public Property MaxValue() As Single
        Get
            Return (_maxValue)
        End Get
        Set(ByVal Value As Single)
            If (_minValue < Value) Then
                _maxValue = Value
                If (_maxValue < _baseValue) Then _baseValue = _maxValue
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new minimum is accepted only if it is below the current maximum. A base below it moves up:
    ''' max 100, base 0 and new min 20 give base 20. A minimum of 100 or more is ignored.
    ''' </summary>
    Public Property MinValue() As Single
        Get
            Return (_minValue)
        End Get
        Set(ByVal Value As Single)
            If (Value < _maxValue) Then
                _minValue = Value
                If (_baseValue < _minValue) Then _baseValue = _minValue
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' A base outside the current min..max range is ignored without notice, so set the range first
    ''' when moving all three.
    ''' </summary>
    Public Property BaseValue() As Single
        Get
            Return (_baseValue)
        End Get
        Set(ByVal Value As Single)
            If (_minValue <= Value AndAlso Value <= _maxValue) Then
                _baseValue = Value
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    Public Property PageBreakInterval() As Integer
        Get
            Return (_pageBreakInterval)
        End Get
        Set(ByVal Value As Integer)
            If (0 < Value) Then
                _pageBreakInterval = Value
                ' Pages are items divided by interval, rounded up: last index 24 (25 items) with
                ' interval 10 gives 3 pages.
                _pageCount = CInt(Math.Ceiling(CSng(_lastItemIndex + 1) / CSng(_pageBreakInterval)))
                ' The arrays and the current page (kept, or the last page) follow the new interval.
                Do While (_dataArrayLen < _lastItemIndex + _pageBreakInterval)
                    Call dataArrayExpand()
                Loop
                ' False delays drawing here, so the panel is drawn once by the next line.
                Call MovePage(_currentPageNumber, False)
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Spacing in value units between horizontal scale lines. drawLines steps by it in a loop, so
    ''' zero or negative values are refused.
    ''' </summary>
    Public Property ValueScaleLineInterval() As Single
        Get
            Return (_valueScaleLineInterval)
        End Get
        Set(ByVal Value As Single)
            If (0 < Value) Then
                _valueScaleLineInterval = Value
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Step between value labels. drawLabels divides the range by it, so only positive values are
    ''' kept.
    ''' </summary>
    Public Property ValueLabelInterval() As Single
        Get
            Return (_valueLabelInterval)
        End Get
        Set(ByVal Value As Single)
            If (0 < Value) Then
                _valueLabelInterval = Value
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Vertical scale lines fall every this many items; it must be positive because drawLines
    ''' advances by it.
    ''' </summary>
    Public Property ItemScaleLineInterval() As Integer
        Get
            Return (_itemScaleLineInterval)
        End Get
        Set(ByVal Value As Integer)
            If (0 < Value) Then
                _itemScaleLineInterval = Value
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used as the Step of the item-label loop in drawLabels, so only positive values are kept.
    ''' </summary>
    Public Property ItemLabelInterval() As Integer
        Get
            Return (_itemLabelInterval)
        End Get
        Set(ByVal Value As Integer)
            If (0 < Value) Then
                _itemLabelInterval = Value
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accepted only while left plus right margins stay below the panel width, which leaves at
    ''' least one pixel of plot width. With panel 400 and right margin 20, values up to 379 are
    ''' kept. The bitmap and plot size are then rebuilt before the redraw.
    ''' </summary>
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return (_plotAreaMarginLeft)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value AndAlso Value < _displayPanel.Width - _plotAreaMarginRight) Then
                _plotAreaMarginLeft = Value
                _printSettings_sync.PlotAreaMarginLeft = _plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN
                Call displayPanelInitialize()
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as the left margin with the sides swapped. The print copy is scaled by 0.3.
    ''' </summary>
    Public Property PlotAreaMarginRight() As Integer
        Get
            Return (_plotAreaMarginRight)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value AndAlso Value < _displayPanel.Width - _plotAreaMarginLeft) Then
                _plotAreaMarginRight = Value
                _printSettings_sync.PlotAreaMarginRight = _plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN
                Call displayPanelInitialize()
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Top plus bottom must stay below the panel height. The print copy is scaled by 0.3 and the
    ''' bitmap is rebuilt.
    ''' </summary>
    Public Property PlotAreaMarginTop() As Integer
        Get
            Return (_plotAreaMarginTop)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value AndAlso Value < _displayPanel.Height - _plotAreaMarginBottom) Then
                _plotAreaMarginTop = Value
                _printSettings_sync.PlotAreaMarginTop = _plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN
                Call displayPanelInitialize()
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as the top margin with the sides swapped.
    ''' </summary>
    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return (_plotAreaMarginBottom)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value AndAlso Value < _displayPanel.Height - _plotAreaMarginTop) Then
                _plotAreaMarginBottom = Value
                _printSettings_sync.PlotAreaMarginBottom = _plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN
                Call displayPanelInitialize()
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Space between the right edge of a value label and the plot area. The label box is the left
    ''' margin minus this gap, so margin 50 and gap 5 give a 45-pixel box.
    ''' </summary>
    Public Property ValueLabelGap() As Integer
        Get
            Return (_valueLabelGap)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _valueLabelGap = Value
                _printSettings_sync.ValueLabelGap = _valueLabelGap * PRINT_RATE_LABEL_GAP
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Distance below the plot area at which item labels start.
    ''' </summary>
    Public Property ItemLabelGap() As Integer
        Get
            Return (_itemLabelGap)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _itemLabelGap = Value
                _printSettings_sync.ItemLabelGap = _itemLabelGap * PRINT_RATE_LABEL_GAP
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero hides the border. The print copy is 0.2 times the pixel width, so 2 becomes 0.4.
    ''' </summary>
    Public Property PlotAreaBorderLineWidth() As Integer
        Get
            Return (_plotAreaBorderLineWidth)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _plotAreaBorderLineWidth = Value
                _printSettings_sync.PlotAreaBorderLineWidth = _plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero hides the base line. The print width is scaled by 0.2.
    ''' </summary>
    Public Property ValueBaseLineWidth() As Integer
        Get
            Return (_valueBaseLineWidth)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _valueBaseLineWidth = Value
                _printSettings_sync.ValueBaseLineWidth = _valueBaseLineWidth * PRINT_RATE_LINE_WIDTH
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero hides every horizontal scale line, including the one at the base value.
    ''' </summary>
    Public Property ValueScaleLineWidth() As Integer
        Get
            Return (_valueScaleLineWidth)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _valueScaleLineWidth = Value
                _printSettings_sync.ValueScaleLineWidth = _valueScaleLineWidth * PRINT_RATE_LINE_WIDTH
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero hides the vertical item scale lines.
    ''' </summary>
    Public Property ItemScaleLineWidth() As Integer
        Get
            Return (_itemScaleLineWidth)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _itemScaleLineWidth = Value
                _printSettings_sync.ItemScaleLineWidth = _itemScaleLineWidth * PRINT_RATE_LINE_WIDTH
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero draws markers only, with no connecting segments.
    ''' </summary>
    Public Property SeriesLineWidth() As Integer
        Get
            Return (_seriesLineWidth)
        End Get
        Set(ByVal Value As Integer)
            If (0 <= Value) Then
                _seriesLineWidth = Value
                _printSettings_sync.SeriesLineWidth = _seriesLineWidth * PRINT_RATE_LINE_WIDTH
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Negative sides are refused. Each print side is 0.2 times the screen side.
    ''' </summary>
    Public Property MarkerSize() As Size
        Get
            Return (_markerSize)
        End Get
        Set(ByVal Value As Size)
            If (0 <= Value.Width AndAlso 0 <= Value.Height) Then
                _markerSize = Value
                _printSettings_sync.MarkerSize = New SizeF(_markerSize.Width * PRINT_RATE_LINE_WIDTH, _markerSize.Height * PRINT_RATE_LINE_WIDTH)
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    Public Property ValueLabelFont() As Font
        Get
            ' Reading an unset font yields the control default without storing it.
            If (_valueLabelFont Is Nothing) Then Return (Control.DefaultFont)
            Return (_valueLabelFont)
        End Get
        Set(ByVal Value As Font)
            If (Value Is Nothing) Then Value = Control.DefaultFont
            _valueLabelFont = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    Public Property ItemLabelFont() As Font
        Get
            If (_itemLabelFont Is Nothing) Then Return (Control.DefaultFont)
            Return (_itemLabelFont)
        End Get
        Set(ByVal Value As Font)
            If (Value Is Nothing) Then Value = Control.DefaultFont
            _itemLabelFont = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' A color left at Color.Empty reads as White.
    ''' </summary>
    Public Property GraphAreaBackColor() As Color
        Get
            If (_graphAreaBackColor.Equals(Color.Empty)) Then Return (Color.White)
            Return (_graphAreaBackColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.White
            _graphAreaBackColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    Public Property PlotAreaBackColor() As Color
        Get
            If (_plotAreaBackColor.Equals(Color.Empty)) Then Return (Color.White)
            Return (_plotAreaBackColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.White
            _plotAreaBackColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' Unset border color reads as Gray.
    ''' </summary>
    Public Property PlotAreaBorderLineColor() As Color
        Get
            If (_plotAreaBorderLineColor.Equals(Color.Empty)) Then Return (Color.Gray)
            Return (_plotAreaBorderLineColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.Gray
            _plotAreaBorderLineColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    Public Property ValueBaseLineColor() As Color
        Get
            If (_valueBaseLineColor.Equals(Color.Empty)) Then Return (Color.Gray)
            Return (_valueBaseLineColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.Gray
            _valueBaseLineColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' Unset scale line color reads as LightGray.
    ''' </summary>
    Public Property ValueScaleLineColor() As Color
        Get
            If (_valueScaleLineColor.Equals(Color.Empty)) Then Return (Color.LightGray)
            Return (_valueScaleLineColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.LightGray
            _valueScaleLineColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    Public Property ItemScaleLineColor() As Color
        Get
            If (_itemScaleLineColor.Equals(Color.Empty)) Then Return (Color.LightGray)
            Return (_itemScaleLineColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.LightGray
            _itemScaleLineColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' Unset label color reads as Black.
    ''' </summary>
    Public Property ValueLabelColor() As Color
        Get
            If (_valueLabelColor.Equals(Color.Empty)) Then Return (Color.Black)
            Return (_valueLabelColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.Black
            _valueLabelColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    Public Property ItemLabelColor() As Color
        Get
            If (_itemLabelColor.Equals(Color.Empty)) Then Return (Color.Black)
            Return (_itemLabelColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.Black
            _itemLabelColor = Value
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' Setting it recolors every existing series on screen and overwrites colors assigned through
    ''' SeriesColor. Print series colors in _printSettings are left as they are.
    ''' </summary>
    Public Property SeriesDefaultColor() As Color
        Get
            If (_seriesDefaultColor.Equals(Color.Empty)) Then Return (Color.Black)
            Return (_seriesDefaultColor)
        End Get
        Set(ByVal Value As Color)
            If (Value.Equals(Color.Empty)) Then Value = Color.Black
            _seriesDefaultColor = Value
            Dim i As Integer
            For i = 0 To _seriesCount - 1
                _seriesColor(i) = _seriesDefaultColor
            Next i
            Call drawGraphDisplayPanel()
        End Set
    End Property

    ''' <summary>
    ''' Exposes the PictureBox so the host can place it; the graph redraws itself when its size
    ''' changes.
    ''' </summary>
    Public ReadOnly Property DisplayPanel() As PictureBox
        Get
            Return (_displayPanel)
        End Get
    End Property

#End Region

#Region "Grobal Parameters"

    ''' <summary>
    ''' Second dimension of the value arrays. Changing it through SeriesCount rebuilds all data.
    ''' </summary>
    Private _seriesCount As Integer
    ''' <summary>
    ''' Highest item index given a value or text. It only grows through SetValue and SetItemText and
    ''' is reset to 0 by dataInitialize; clearing values does not lower it.
    ''' </summary>
    Private _lastItemIndex As Integer
    ''' <summary>
    ''' Zero-based page index, with _currentPageNumber kept as index + 1 by every page-moving
    ''' routine.
    ''' </summary>
    Private _currentPageIndex As Integer
    Private _currentPageNumber As Integer
    Private _pageCount As Integer
    Private _seriesName() As String
    Private _seriesColor() As Color
    ''' <summary>
    ''' The setter ignores sizes with a non-positive width or height.
    ''' </summary>
    Private _paperSize As SizeF

    ''' <summary>
    ''' Setting it discards all values, item texts and paging. Names and colors are kept for series
    ''' indexes that still exist.
    ''' </summary>
    Public Property SeriesCount() As Integer
        Get
            Return (_seriesCount)
        End Get
        Set(ByVal Value As Integer)
            If (0 < Value) Then
                _seriesCount = Value
                Call dataInitialize()
                Call drawGraphDisplayPanel()
            End If
        End Set
    End Property

    Public ReadOnly Property LastItemIndex() As Integer
        Get
            Return (_lastItemIndex)
        End Get
    End Property

    Public ReadOnly Property CurrentPageIndex() As Integer
        Get
            Return (_currentPageIndex)
        End Get
    End Property

    Public ReadOnly Property CurrentPageNumber() As Integer
        Get
            Return (_currentPageNumber)
        End Get
    End Property

    Public ReadOnly Property PageCount() As Integer
        Get
            Return (_pageCount)
        End Get
    End Property

    ''' <summary>
    ''' Returns the live array, so changing an element renames the series in the next popup.
    ''' SeriesCount replaces the array, which leaves older references detached.
    ''' </summary>
    Public ReadOnly Property SeriesName() As String()
        Get
            Return (_seriesName)
        End Get
    End Property

    ''' <summary>
    ''' Live array read by drawValues for each series. An element change shows at the next redraw.
    ''' </summary>
    Public ReadOnly Property SeriesColor() As Color()
        Get
            Return (_seriesColor)
        End Get
    End Property

    Public Property PaperSize() As SizeF
        Get
            Return (_paperSize)
        End Get
        Set(ByVal Value As SizeF)
            If (0 < Value.Width AndAlso 0 < Value.Height) Then
                _paperSize = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' During printing, True uses the user-editable _printSettings with its own fonts and colors.
    ''' False uses _printSettings_sync, whose sizes are scaled screen values while fonts and colors
    ''' stay the screen ones.
    ''' </summary>
    Private _usePrintSettings As Boolean
    Private _printSettings As AwPrintSettings

    Public Property UsePrintSettings() As Boolean
        Get
            Return (_usePrintSettings)
        End Get
        Set(ByVal Value As Boolean)
            _usePrintSettings = Value
        End Set
    End Property

    Public ReadOnly Property PrintSettings() As AwPrintSettings
        Get
            Return (_printSettings)
        End Get
    End Property

#End Region

#Region "Local Parameters"

    ''' <summary>
    ''' Starting capacity in items. dataArrayExpand doubles it whenever a page past the last item
    ''' would not fit.
    ''' </summary>
    Const DATA_ARRAY_LEN_DEFAULT As Integer = 10240
    Private _dataArrayLen As Integer
    ''' <summary>
    ''' Indexed (item, series). Cells without a value hold 0 and are marked False in _valuesEnabled.
    ''' </summary>
    Private _values(,) As Single
    Private _valuesEnabled(,) As Boolean
    Private _itemsText() As String

    ''' <summary>
    ''' Equals page index times _pageBreakInterval; the page-moving routines update it together with
    ''' the index.
    ''' </summary>
    Private _currentPageFirstItemIndex As Integer
    Private _bmpDisplayPanel As Bitmap
    Private _graphicsDisplayPanel As Graphics
    ''' <summary>
    ''' For each pixel column of the panel, the item index whose point lies within
    ''' _itemIndexPixelTolerance of it, or -1. MouseDown reads it.
    ''' </summary>
    Private _displayPanelPixelItemIndex() As Integer
    Private _itemIndexPixelTolerance As Integer

    Private _popupInfoLabel As Label
    ''' <summary>
    ''' Last mouse position seen, so MouseMove can tell a real move from a repeated report.
    ''' </summary>
    Private _mouseX_old As Integer
    Private _mouseY_old As Integer
    ''' <summary>
    ''' Value labels use _formatMiddleRight and item labels use _formatCenter.
    ''' </summary>
    Private _formatLeft As StringFormat
    Private _formatCenter As StringFormat
    Private _formatRight As StringFormat
    Private _formatMiddleLeft As StringFormat
    Private _formatMiddleCenter As StringFormat
    Private _formatMiddleRight As StringFormat

    ''' <summary>
    ''' Screen plot size in pixels. The _p pair holds the print plot size computed by PrintGraph.
    ''' </summary>
    Private _plotAreaWidth As Integer
    Private _plotAreaHeight As Integer
    Private _plotAreaWidth_p As Single
    Private _plotAreaHeight_p As Single
    ''' <summary>
    ''' Set by PrintGraph on each call and read by the drawing routines whenever they draw on a
    ''' Graphics other than the panel's.
    ''' </summary>
    Private _graphPrintLocation As PointF
    Private _graphPrintSize As SizeF
    ''' <summary>
    ''' Measured at the start of each drawGraph with the target Graphics. Label boxes are sized from
    ''' them, so print labels use print units.
    ''' </summary>
    Private _valueLabelFontHeight As Single
    Private _itemLabelFontHeight As Single

    ''' <summary>
    ''' Print sizes derived from the screen ones by the PRINT_RATE factors and updated by the
    ''' setters; used when UsePrintSettings is False.
    ''' </summary>
    Private _printSettings_sync As AwPrintSettings

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Calls with a negative item or a series outside 0..SeriesCount-1 are ignored. Beyond the last
    ''' item, the page count is updated and the arrays grow until a whole page past it fits:
    ''' interval 10 and item 10235 need 10245 &gt; 10240, so the capacity doubles to 20480.
    ''' </summary>
    Public Sub SetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, _
            ByVal value As Single, ByVal update As Boolean)
        '値を設定する
        If (0 <= itemIndex AndAlso _
            0 <= seriesIndex AndAlso seriesIndex < _seriesCount) Then
            If (_lastItemIndex < itemIndex) Then
                _lastItemIndex = itemIndex
                _pageCount = CInt(Math.Ceiling(CSng(_lastItemIndex + 1) / CSng(_pageBreakInterval)))
                Do While (_dataArrayLen < _lastItemIndex + _pageBreakInterval)
                    Call dataArrayExpand()
                Loop
            End If
            ' Passing NaN clears the cell. Single.Equals treats NaN as equal to NaN, while the =
            ' operator would not.
            If (value.Equals(Single.NaN)) Then
                _values(itemIndex, seriesIndex) = 0
                _valuesEnabled(itemIndex, seriesIndex) = False
            Else
                _values(itemIndex, seriesIndex) = value
                _valuesEnabled(itemIndex, seriesIndex) = True
            End If
            ' Passing False lets callers set many values and redraw once.
            If (update) Then Call drawGraphDisplayPanel()
        End If
    End Sub

    ''' <summary>
    ''' The indexes are not range-checked here, so callers must stay within the allocated arrays.
    ''' </summary>
    Public Function GetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer) As Single
        '値を取得する
        Dim returnValue As Single
        returnValue = _values(itemIndex, seriesIndex)
        ' Cells without a value report NaN, the same marker SetValue accepts to clear a cell.
        If _valuesEnabled(itemIndex, seriesIndex) = False Then
            returnValue = Single.NaN
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Only items up to _lastItemIndex are cleared. The page count does not shrink, so emptied
    ''' pages still exist.
    ''' </summary>
    Public Sub ClearValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, _
            ByVal update As Boolean)
        '値を消去する
        If (0 <= itemIndex AndAlso itemIndex <= _lastItemIndex AndAlso _
            0 <= seriesIndex AndAlso seriesIndex < _seriesCount) Then
            _values(itemIndex, seriesIndex) = 0
            _valuesEnabled(itemIndex, seriesIndex) = False
            If (update) Then Call drawGraphDisplayPanel()
        End If
    End Sub

    ''' <summary>
    ''' Grows the item range and array capacity in the same way as SetValue.
    ''' </summary>
    Public Sub SetItemText(ByVal itemIndex As Integer, ByVal itemText As String, _
            ByVal update As Boolean)
        '項目名文字列を設定する
        If (0 <= itemIndex) Then
            If (_lastItemIndex < itemIndex) Then
                _lastItemIndex = itemIndex
                _pageCount = CInt(Math.Ceiling(CSng(_lastItemIndex + 1) / CSng(_pageBreakInterval)))
                Do While (_dataArrayLen < _lastItemIndex + _pageBreakInterval)
                    Call dataArrayExpand()
                Loop
            End If
            _itemsText(itemIndex) = itemText
            If (update) Then Call drawGraphDisplayPanel()
        End If
    End Sub

    ''' <summary>
    ''' An item that never got text returns Nothing, the array default.
    ''' </summary>
    Public Function GetItemText(ByVal itemIndex As Integer) As String
        '項目名文字列を取得する
        Return (_itemsText(itemIndex))
    End Function

    Public Sub ClearItemText(ByVal itemIndex As Integer, ByVal update As Boolean)
        '項目名文字列を消去する
        If (0 <= itemIndex AndAlso itemIndex <= _lastItemIndex) Then
            ' Clears to an empty string rather than Nothing.
            _itemsText(itemIndex) = ""
            If (update) Then Call drawGraphDisplayPanel()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds data for the current series count, then recreates the bitmap and lookup table for
    ''' the panel's current size.
    ''' </summary>
    Public Sub Reset(ByVal update As Boolean)
        '全てのデータを初期化する
        Call dataInitialize()
        Call displayPanelInitialize()
        If (update) Then Call drawGraphDisplayPanel()
    End Sub

    Public Sub UpdateDisplayPanel()
        '表示パネルを再描画する
        Call drawGraphDisplayPanel()
    End Sub

    Public Sub PrintGraph(ByVal g As Graphics, ByVal pageIndex As Integer, _
            ByVal location As PointF, ByVal size As SizeF)
        '印刷イベントハンドラから呼ばれる、描画イベント処理用メソッド

        _graphPrintLocation = location
        ' Stored in fields because drawGraph and its helpers find out they are printing from the
        ' Graphics not being the panel's, and then read these.
        _graphPrintSize = size

        ' Print plot area is the requested size minus the margins that place it: PrintSettings'
        ' when UsePrintSettings is True, else the scaled ones. Example: width 600 with margins 15
        ' and 9 gives 576.
        Dim margins As AwPrintSettings = If(_usePrintSettings, _printSettings, _printSettings_sync)
        _plotAreaWidth_p = _graphPrintSize.Width - (margins.PlotAreaMarginLeft + margins.PlotAreaMarginRight)
        _plotAreaHeight_p = _graphPrintSize.Height - (margins.PlotAreaMarginTop + margins.PlotAreaMarginBottom)

        ' pageIndex is independent of the current page, so a print handler can walk pages 0 to
        ' PageCount - 1 without moving the display.
        Call drawGraph(g, pageIndex)

    End Sub

    ''' <summary>
    ''' The popup is hidden only when the page really changes, since it describes a point of the old
    ''' page.
    ''' </summary>
    Public Sub MoveFirstPage(ByVal update As Boolean)
        '先頭ページに移る

        Dim originalPageIndex As Integer = _currentPageIndex

        _currentPageIndex = 0
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = 0
        If (update) Then Call drawGraphDisplayPanel()

        If (originalPageIndex <> _currentPageIndex) Then
            _popupInfoLabel.Visible = False
        End If

    End Sub

    Public Sub MovePreviousPage(ByVal update As Boolean)
        '前のページに移る

        Dim originalPageIndex As Integer = _currentPageIndex

        ' On the first page nothing changes and nothing is drawn.
        If (0 < _currentPageIndex) Then
            _currentPageIndex -= 1
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex -= _pageBreakInterval
            If (update) Then Call drawGraphDisplayPanel()
        End If

        If (originalPageIndex <> _currentPageIndex) Then
            _popupInfoLabel.Visible = False
        End If

    End Sub

    Public Sub MoveNextPage(ByVal update As Boolean)
        '次のページに移る

        Dim originalPageIndex As Integer = _currentPageIndex

        ' A next page exists only if its first item is within the data. With interval 10, first
        ' item 10 and last item 19, 20 < 20 is False and the page stays.
        If (_currentPageFirstItemIndex + _pageBreakInterval < _lastItemIndex + 1) Then
            _currentPageIndex += 1
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex += _pageBreakInterval
            If (update) Then Call drawGraphDisplayPanel()
        End If

        If (originalPageIndex <> _currentPageIndex) Then
            _popupInfoLabel.Visible = False
        End If

    End Sub

    Public Sub MoveLastPage(ByVal update As Boolean)
        '最後のページに移る

        Dim originalPageIndex As Integer = _currentPageIndex

        ' With 3 pages and interval 10, the last page starts at item 20.
        _currentPageIndex = _pageCount - 1
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex
        If (update) Then Call drawGraphDisplayPanel()

        If (originalPageIndex <> _currentPageIndex) Then
            _popupInfoLabel.Visible = False
        End If

    End Sub

    Public Sub MovePage(ByVal destPageNum As Integer, ByVal update As Boolean)
        '指定したページに移る

        Dim originalPageIndex As Integer = _currentPageIndex

        ' Out-of-range page numbers are clamped: 0 goes to page 1 and 9 with 3 pages goes to page
        ' 3.
        If (destPageNum < 1) Then
            destPageNum = 1
        ElseIf (_pageCount < destPageNum) Then
            destPageNum = _pageCount
        End If

        _currentPageIndex = destPageNum - 1
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex
        If (update) Then Call drawGraphDisplayPanel()

        If (originalPageIndex <> _currentPageIndex) Then
            _popupInfoLabel.Visible = False
        End If

    End Sub

#End Region

#Region "Private Routine"

    ''' <summary>
    ''' Carries names, screen colors and print colors over by index. Going from 2 to 3 series keeps
    ''' the first two, and the third becomes "Series3" with the default colors.
    ''' </summary>
    Private Sub dataInitialize()

        Dim oldSeriesName() As String = _seriesName
        Dim oldSeriesColor() As Color = _seriesColor
        ' _printSettings must already exist, because its SeriesColor array is read and replaced
        ' here.
        Dim printSeriesColor() As Color = _printSettings.SeriesColor

        _values = New Single(_dataArrayLen - 1, _seriesCount - 1) {}
        _valuesEnabled = New Boolean(_dataArrayLen - 1, _seriesCount - 1) {}
        _itemsText = New String(_dataArrayLen - 1) {}
        _seriesName = New String(_seriesCount - 1) {}
        _seriesColor = New Color(_seriesCount - 1) {}
        _printSettings.SeriesColor = New Color(_seriesCount - 1) {}

        Dim i As Integer
        For i = 0 To _seriesCount - 1

            If ((Not oldSeriesName Is Nothing) AndAlso (i < oldSeriesName.Length)) Then
                _seriesName(i) = oldSeriesName(i)
            Else
                _seriesName(i) = "Series" & (i + 1).ToString
            End If

            If ((Not oldSeriesColor Is Nothing) AndAlso (i < oldSeriesColor.Length)) Then
                _seriesColor(i) = oldSeriesColor(i)
            Else
                _seriesColor(i) = _seriesDefaultColor
            End If

            If ((Not printSeriesColor Is Nothing) AndAlso (i < printSeriesColor.Length)) Then
                _printSettings.SeriesColor(i) = printSeriesColor(i)
            Else
                _printSettings.SeriesColor(i) = _printSettings.SeriesDefaultColor
            End If

        Next i

        ' Resets to one empty page and returns capacity to DATA_ARRAY_LEN_DEFAULT, dropping any
        ' earlier doubling. An exception here is swallowed.
        Try
            _pageCount = 1
            _currentPageIndex = 0
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex = 0
            _lastItemIndex = 0
            _dataArrayLen = DATA_ARRAY_LEN_DEFAULT
            _values = New Single(_dataArrayLen - 1, _seriesCount - 1) {}
            _valuesEnabled = New Boolean(_dataArrayLen - 1, _seriesCount - 1) {}
            _itemsText = New String(_dataArrayLen - 1) {}
        Catch
        End Try

    End Sub

    Private Sub displayPanelInitialize()

        ' The bitmap matches the panel size. Plot size is the panel minus the margins, for
        ' example 400 - (50 + 20) = 330. A panel without a size (a minimized form) keeps the old
        ' bitmap, since a Bitmap needs one.
        If (_displayPanel.Width = 0 OrElse _displayPanel.Height = 0) Then Exit Sub
        ' The old bitmap and its Graphics are released once the new ones replace them.
        Dim oldBitmap As Bitmap = _bmpDisplayPanel
        If (_graphicsDisplayPanel IsNot Nothing) Then _graphicsDisplayPanel.Dispose()
        _bmpDisplayPanel = New Bitmap(_displayPanel.Width, _displayPanel.Height)
        _graphicsDisplayPanel = Graphics.FromImage(_bmpDisplayPanel)
        _displayPanel.Image = _bmpDisplayPanel
        If (oldBitmap IsNot Nothing) Then oldBitmap.Dispose()

        _plotAreaWidth = _displayPanel.Width - (_plotAreaMarginLeft + _plotAreaMarginRight)
        _plotAreaHeight = _displayPanel.Height - (_plotAreaMarginTop + _plotAreaMarginBottom)

        ' The table is sized to the panel width and filled with -1, so no popup appears until the
        ' next screen draw fills it through setupDisplayPanelPixelItemIndex.
        _displayPanelPixelItemIndex = New Integer(_displayPanel.Width - 1) {}
        Dim i As Integer
        For i = 0 To _displayPanelPixelItemIndex.Length - 1
            _displayPanelPixelItemIndex(i) = -1
        Next i

    End Sub

    ''' <summary>
    ''' Draws value scale lines, item scale lines, the base line and then the border, so the base
    ''' line and border lie on top of the grid. Locals start at screen values and switch to print
    ''' values when g is not the panel Graphics; with _printSettings_sync only the widths change,
    ''' and the colors stay the screen ones.
    ''' </summary>
    Private Sub drawLines(ByVal g As Graphics)

        Dim plotAreaWidth As Single = _plotAreaWidth
        Dim plotAreaHeight As Single = _plotAreaHeight
        Dim printPlotAreaBorderLineWidth As Single = _plotAreaBorderLineWidth
        Dim printValueBaseLineWidth As Single = _valueBaseLineWidth
        Dim printValueScaleLineWidth As Single = _valueScaleLineWidth
        Dim printItemScaleLineWidth As Single = _itemScaleLineWidth
        Dim printPlotAreaBorderLineColor As Color = _plotAreaBorderLineColor
        Dim printValueBaseLineColor As Color = _valueBaseLineColor
        Dim printValueScaleLineColor As Color = _valueScaleLineColor
        Dim printItemScaleLineColor As Color = _itemScaleLineColor

        If (Not g.Equals(_graphicsDisplayPanel)) Then

            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p

            If (_usePrintSettings) Then
                printPlotAreaBorderLineWidth = _printSettings.PlotAreaBorderLineWidth
                printValueBaseLineWidth = _printSettings.ValueBaseLineWidth
                printValueScaleLineWidth = _printSettings.ValueScaleLineWidth
                printItemScaleLineWidth = _printSettings.ItemScaleLineWidth
                printPlotAreaBorderLineColor = _printSettings.PlotAreaBorderLineColor
                printValueBaseLineColor = _printSettings.ValueBaseLineColor
                printValueScaleLineColor = _printSettings.ValueScaleLineColor
                printItemScaleLineColor = _printSettings.ItemScaleLineColor
            Else
                printPlotAreaBorderLineWidth = _printSettings_sync.PlotAreaBorderLineWidth
                printValueBaseLineWidth = _printSettings_sync.ValueBaseLineWidth
                printValueScaleLineWidth = _printSettings_sync.ValueScaleLineWidth
                printItemScaleLineWidth = _printSettings_sync.ItemScaleLineWidth
            End If

        End If

        'Count lines
        Dim baseLineTop As PointF = Me.getValueDrawPointF(g, 0, _baseValue, False)
        ' Item _pageBreakInterval at the maximum gives the right edge x and the top y of the plot
        ' area; the minimum gives the bottom y.
        Dim topLineTop As PointF = Me.getValueDrawPointF(g, _pageBreakInterval, _maxValue, False)
        Dim bottomLineTop As PointF = Me.getValueDrawPointF(g, 0, _minValue, False)

        '値の目盛の高さ
        If (0 < printValueScaleLineWidth) Then

            Dim zeroValue As PointF = Me.getValueDrawPointF(g, 0, 0, False)
            ' Pixel spacing of one value step. Plot height 300, range 0..100 and step 10 give a
            ' rate of 3 pixels per unit and 30 pixels between lines.
            Dim interval As Single = zeroValue.Y - Me.getValueDrawPointF(g, 0, _valueScaleLineInterval, False).Y

            Dim valueScaleLineTop As Single = baseLineTop.Y - interval
            g.DrawLine(New Pen(printValueScaleLineColor, printValueScaleLineWidth), baseLineTop, New PointF(baseLineTop.X + plotAreaWidth, baseLineTop.Y))
            ' Walks upward from the base line and then downward. Only lines strictly inside the
            ' top and bottom edges are drawn; the edges are left to the border.
            Do While (topLineTop.Y < valueScaleLineTop)
                If (valueScaleLineTop < bottomLineTop.Y) Then
                    g.DrawLine(New Pen(printValueScaleLineColor, printValueScaleLineWidth), New PointF(baseLineTop.X, valueScaleLineTop), New PointF(baseLineTop.X + plotAreaWidth, valueScaleLineTop))
                End If
                valueScaleLineTop -= interval
            Loop
            valueScaleLineTop = baseLineTop.Y + interval
            Do While (valueScaleLineTop < bottomLineTop.Y)
                If (topLineTop.Y < valueScaleLineTop) Then
                    g.DrawLine(New Pen(printValueScaleLineColor, printValueScaleLineWidth), New PointF(baseLineTop.X, valueScaleLineTop), New PointF(baseLineTop.X + plotAreaWidth, valueScaleLineTop))
                End If
                valueScaleLineTop += interval
            Loop

        End If

        '項目の目盛の幅
        If (0 < printItemScaleLineWidth) Then

            ' Pixel spacing of the item lines. Plot width 500, 10 items per page and a line every
            ' 2 items give 100 pixels. Points are taken without the centering offset, so the lines
            ' fall on item boundaries.
            Dim interval As Single = Me.getValueDrawPointF(g, _itemScaleLineInterval, 0, False).X - baseLineTop.X

            Dim itemScaleLineLeft As Single = baseLineTop.X + interval
            ' Stops before the right edge, which the border covers.
            Do While itemScaleLineLeft < topLineTop.X
                g.DrawLine(New Pen(printItemScaleLineColor, printItemScaleLineWidth), New PointF(itemScaleLineLeft, topLineTop.Y), New PointF(itemScaleLineLeft, bottomLineTop.Y))
                itemScaleLineLeft += interval
            Loop

        End If

        '値の基本線の高さ
        If (0 < printValueBaseLineWidth) Then
            g.DrawLine(New Pen(printValueBaseLineColor, printValueBaseLineWidth), baseLineTop, New PointF(baseLineTop.X + plotAreaWidth, baseLineTop.Y))
        End If

        'プロット領域の枠線
        If (0 < printPlotAreaBorderLineWidth) Then
            ' The rectangle starts at the plot area's left and top, taken from the base and top
            ' points.
            g.DrawRectangle(New Pen(printPlotAreaBorderLineColor, printPlotAreaBorderLineWidth), baseLineTop.X, topLineTop.Y, plotAreaWidth, plotAreaHeight)
        End If

    End Sub

    Private Sub drawLabels(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer)

        ' Decimal arithmetic keeps repeated label steps free of binary drift, so base 0 and step
        ' 0.1 print 0.3 rather than a long fraction.
        Dim maxVal As Decimal = CDec(_maxValue)
        Dim minVal As Decimal = CDec(_minValue)
        Dim baseVal As Decimal = CDec(_baseValue)

        Dim interval As Decimal = CDec(_valueLabelInterval)
        Dim nums As Integer
        Dim i As Integer

        '最大基準値間
        nums = CInt(Math.Floor(CDbl((maxVal - baseVal) / interval)))
        For i = 0 To nums
            Call drawLabels_ValueLabel(g, CSng(baseVal + interval * i))
        Next i

        '基準値最小間
        nums = CInt(Math.Floor(CDbl(Math.Abs(minVal - baseVal) / interval)))
        For i = 1 To nums
            Call drawLabels_ValueLabel(g, CSng(baseVal - interval * i))
        Next i

        '項目の目盛のラベル
        Dim lastLabelIndex As Integer
        ' With CrossBorder the next page's first item sits on the right edge, so it gets a label
        ' too.
        If (_crossBorder) Then
            lastLabelIndex = pageFirstItemIndex + _pageBreakInterval
        Else
            lastLabelIndex = pageFirstItemIndex + _pageBreakInterval - 1
        End If

        ' Items past _lastItemIndex get no label, so the last page may show fewer.
        For i = pageFirstItemIndex To lastLabelIndex Step _itemLabelInterval
            If (i <= _lastItemIndex) Then Call drawLabels_ItemLabel(g, pageFirstItemIndex, i)
        Next i

    End Sub

    ''' <summary>
    ''' Draws one value label right-aligned in the strip from the graph's left edge to the gap
    ''' before the plot area, centered vertically on the value's y.
    ''' </summary>
    Private Sub drawLabels_ValueLabel(ByVal g As Graphics, ByVal targetValue As Single)

        Dim x As Single = 0
        Dim marginLeft As Single = _plotAreaMarginLeft
        Dim printValueLabelGap As Single = _valueLabelGap
        Dim printValueLabelFont As Font = _valueLabelFont
        Dim printValueLabelColor As Color = _valueLabelColor

        ' With _printSettings_sync only the margin and gap switch to print units; the font and
        ' color stay the screen ones.
        If (Not g.Equals(_graphicsDisplayPanel)) Then

            x = _graphPrintLocation.X

            If (_usePrintSettings) Then
                marginLeft = _printSettings.PlotAreaMarginLeft
                printValueLabelGap = _printSettings.ValueLabelGap
                printValueLabelFont = _printSettings.ValueLabelFont
                printValueLabelColor = _printSettings.ValueLabelColor
            Else
                marginLeft = _printSettings_sync.PlotAreaMarginLeft
                printValueLabelGap = _printSettings_sync.ValueLabelGap
            End If

        End If

        Dim valueLabelFontBrush As New SolidBrush(printValueLabelColor)

        'Get value label y position
        Dim height As Single = _valueLabelFontHeight
        Dim y As Single = Me.getValueDrawPointF(g, 0, targetValue, False).Y
        ' Moves the box up by half the font height so the text's middle lines up with the value.
        y -= height * 0.5!

        g.DrawString(targetValue.ToString(), printValueLabelFont, _
                     valueLabelFontBrush, _
                     New RectangleF(x, y, marginLeft - printValueLabelGap, height), _
                     _formatMiddleRight)
        valueLabelFontBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one item label below the plot area, centered on the item's point position.
    ''' </summary>
    Private Sub drawLabels_ItemLabel(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer, ByVal targetItemIndex As Integer)

        Dim x As Single
        Dim y As Single = 0
        Dim width As Single
        Dim height As Single

        Dim plotAreaWidth As Single = _plotAreaWidth
        Dim plotAreaHeight As Single = _plotAreaHeight
        Dim marginTop As Single = _plotAreaMarginTop
        Dim printItemLabelGap As Single = _itemLabelGap
        Dim printItemLabelFont As Font = _itemLabelFont
        Dim printItemLabelColor As Color = _itemLabelColor

        If (Not g.Equals(_graphicsDisplayPanel)) Then

            y = _graphPrintLocation.Y

            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p

            If (_usePrintSettings) Then
                marginTop = _printSettings.PlotAreaMarginTop
                printItemLabelGap = _printSettings.ItemLabelGap
                printItemLabelFont = _printSettings.ItemLabelFont
                printItemLabelColor = _printSettings.ItemLabelColor
            Else
                marginTop = _printSettings_sync.PlotAreaMarginTop
                printItemLabelGap = _printSettings_sync.ItemLabelGap
            End If

        End If

        Dim itemLabelFontBrush As New SolidBrush(printItemLabelColor)

        'Get item label y position
        height = _itemLabelFontHeight
        width = plotAreaWidth / _pageBreakInterval
        ' The box spans the items between labels, widened by 10 percent. Plot width 500, 10 items
        ' per page and a label every 2 items give 50 * 2 * 1.1 = 110.
        width = width * _itemLabelInterval * 1.1!
        ' The index is made relative to the page and the centering offset is allowed, so the label
        ' lines up with the plotted point.
        x = Me.getValueDrawPointF(g, targetItemIndex - pageFirstItemIndex, 0, True).X
        x -= width / 2!

        ' Starts below the plot area by the label gap, offset by the print location when printing.
        y = y + marginTop + plotAreaHeight + printItemLabelGap

        g.DrawString(_itemsText(targetItemIndex), printItemLabelFont, _
                     itemLabelFontBrush, _
                     New RectangleF(x, y, width, height), _
                     _formatCenter)
        itemLabelFontBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Plots the page's series as segments and square markers, clipped to the plot area widened by
    ''' the border width on every side.
    ''' </summary>
    Private Sub drawValues(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer)

        Dim x As Single = 0
        Dim y As Single = 0

        Dim plotAreaWidth As Single = _plotAreaWidth
        Dim plotAreaHeight As Single = _plotAreaHeight
        Dim marginLeft As Single = _plotAreaMarginLeft
        Dim marginTop As Single = _plotAreaMarginTop
        Dim borderLineWidth As Single = _plotAreaBorderLineWidth
        Dim printSeriesLineWidth As Single = _seriesLineWidth
        Dim printMarkerSize As SizeF = New SizeF(_markerSize.Width, _markerSize.Height)
        Dim printSeriesColor() As Color = _seriesColor

        If (Not g.Equals(_graphicsDisplayPanel)) Then

            x = _graphPrintLocation.X
            y = _graphPrintLocation.Y

            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p

            If (_usePrintSettings) Then
                marginLeft = _printSettings.PlotAreaMarginLeft
                marginTop = _printSettings.PlotAreaMarginTop
                borderLineWidth = _printSettings.PlotAreaBorderLineWidth
                printSeriesLineWidth = _printSettings.SeriesLineWidth
                printMarkerSize = _printSettings.MarkerSize
                printSeriesColor = _printSettings.SeriesColor
            Else
                marginLeft = _printSettings_sync.PlotAreaMarginLeft
                marginTop = _printSettings_sync.PlotAreaMarginTop
                borderLineWidth = _printSettings_sync.PlotAreaBorderLineWidth
                printSeriesLineWidth = _printSettings_sync.SeriesLineWidth
                printMarkerSize = _printSettings_sync.MarkerSize
            End If

        End If

        g.SetClip(New RectangleF(x + marginLeft - borderLineWidth, _
                                 y + marginTop - borderLineWidth, _
                                 plotAreaWidth + borderLineWidth * 2, _
                                 plotAreaHeight + borderLineWidth * 2))

        Dim loopLimit As Integer
        ' Number of items on this page: with last item 24 and first item 20 there are 5. It is
        ' capped at the interval, or at interval + 1 with CrossBorder, to include the next page's
        ' first item.
        loopLimit = _lastItemIndex - pageFirstItemIndex + 1
        If (_crossBorder) Then
            If (_pageBreakInterval + 1 < loopLimit) Then
                loopLimit = _pageBreakInterval + 1
            End If
        Else
            If (_pageBreakInterval < loopLimit) Then
                loopLimit = _pageBreakInterval
            End If
        End If

        ' Zero or less when the page starts past the last item, and then nothing is plotted.
        If (0 < loopLimit) Then '1.1.7483

            Dim pt(loopLimit - 1, _seriesCount - 1) As PointF

            Dim i As Integer
            Dim j As Integer

            For i = 0 To loopLimit - 1
                For j = 0 To _seriesCount - 1
                    ' Cells without a value hold 0, so their point is computed but neither a
                    ' segment nor a marker uses it.
                    pt(i, j) = Me.getValueDrawPointF(g, i, _values(pageFirstItemIndex + i, j), True)

                    ' A segment joins two neighbors only when both have values, so a missing cell
                    ' leaves a gap in the line.
                    If (0 < i AndAlso _
                        _valuesEnabled(pageFirstItemIndex + i - 1, j) AndAlso _
                        _valuesEnabled(pageFirstItemIndex + i, j)) Then
                        If (0 < printSeriesLineWidth) Then
                            Using seriesPen As New Pen(printSeriesColor(j), printSeriesLineWidth)
                                If (_crossBorder) Then '1.1.7483
                                    g.DrawLine(seriesPen, pt(i - 1, j), pt(i, j))
                                Else
                                    If (i < loopLimit) Then
                                        g.DrawLine(seriesPen, pt(i - 1, j), pt(i, j))
                                    End If
                                End If
                            End Using
                        End If
                    End If

                    If (_valuesEnabled(pageFirstItemIndex + i, j)) Then

                        If (0 < printMarkerSize.Width AndAlso 0 < printMarkerSize.Height) Then
                            Dim pointFillBrush As New SolidBrush(printSeriesColor(j))
                            ' The marker is centered on the point.
                            g.FillRectangle(pointFillBrush, _
                                               pt(i, j).X - printMarkerSize.Width * 0.5!, _
                                               pt(i, j).Y - printMarkerSize.Height * 0.5!, _
                                               printMarkerSize.Width, printMarkerSize.Height)
                            pointFillBrush.Dispose()
                        End If

                    End If

                Next j
            Next i

        End If

        _displayPanel.Image = _bmpDisplayPanel
        ' Clears the clip so later drawing on the same Graphics is not limited to the plot area.
        g.ResetClip()

    End Sub


    ''' <summary>
    ''' Draws the current page onto the panel bitmap; most setters and data calls redraw through
    ''' here.
    ''' </summary>
    Private Sub drawGraphDisplayPanel()
        'グラフの表示パネルを描画する
        Call drawGraph(_graphicsDisplayPanel, _currentPageIndex)
    End Sub

    ''' <summary>
    ''' The page's first item is pageIndex times the interval: page 2 with interval 10 starts at
    ''' item 20. The steps run in this order: clear the whole area, build the mouse lookup (screen
    ''' only), clear the plot area, then lines, labels and values, so the series lie over the grid.
    ''' </summary>
    Private Sub drawGraph(ByVal g As Graphics, ByVal pageIndex As Integer)
        'グラフを描画する
        Dim pageFirstItemIndex As Integer = pageIndex * _pageBreakInterval

        Dim width As Single = _displayPanel.Size.Width
        Dim height As Single = _displayPanel.Size.Height
        Dim x As Single = 0
        Dim y As Single = 0
        Dim plotAreaWidth As Single = _plotAreaWidth
        Dim plotAreaHeight As Single = _plotAreaHeight
        Dim marginLeft As Single = _plotAreaMarginLeft
        Dim marginTop As Single = _plotAreaMarginTop

        Dim printGraphAreaBackColor As Color = _graphAreaBackColor
        Dim printPlotAreaBackColor As Color = _plotAreaBackColor

        ' Heights are measured with the target Graphics, so printing gets its own units. Print
        ' fonts replace them when UsePrintSettings is True.
        _valueLabelFontHeight = g.MeasureString(" ", _valueLabelFont).Height
        _itemLabelFontHeight = g.MeasureString(" ", _itemLabelFont).Height

        If (Not g.Equals(_graphicsDisplayPanel)) Then

            width = _graphPrintSize.Width
            height = _graphPrintSize.Height
            x = _graphPrintLocation.X
            y = _graphPrintLocation.Y
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p

            If (_usePrintSettings) Then
                _valueLabelFontHeight = g.MeasureString(" ", _printSettings.ValueLabelFont).Height
                _itemLabelFontHeight = g.MeasureString(" ", _printSettings.ItemLabelFont).Height
                marginLeft = _printSettings.PlotAreaMarginLeft
                marginTop = _printSettings.PlotAreaMarginTop
                printGraphAreaBackColor = _printSettings.GraphAreaBackColor
                printPlotAreaBackColor = _printSettings.PlotAreaBackColor
            Else
                marginLeft = _printSettings_sync.PlotAreaMarginLeft
                marginTop = _printSettings_sync.PlotAreaMarginTop
            End If

        End If

        ' An exception in any drawing step ends the draw silently and keeps whatever was drawn
        ' before it.
        Try
            g.SetClip(New RectangleF(x, y, width, height))
            g.Clear(printGraphAreaBackColor)
            g.ResetClip()

            ' Only screen draws rebuild the pixel lookup, so printing another page leaves mouse
            ' hit-testing on the displayed page.
            If (g.Equals(_graphicsDisplayPanel)) Then
                Call setupDisplayPanelPixelItemIndex(pageFirstItemIndex)
            End If

            g.SetClip(New RectangleF(x + marginLeft, y + marginTop, plotAreaWidth, plotAreaHeight))
            g.Clear(printPlotAreaBackColor)
            g.ResetClip()

            Call drawLines(g)
            Call drawLabels(g, pageFirstItemIndex)
            Call drawValues(g, pageFirstItemIndex)

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Maps an item index relative to the page and a value to a point. Plot 500x300, margins left
    ''' 50 and top 20, interval 10 and range 0..100 put item 3 at value 25 at x = 3 * 50 + 50 = 200
    ''' and y = 75 * 3 + 20 = 245. With CrossBorder False and the offset allowed, x becomes 225.
    ''' </summary>
    Private Function getValueDrawPointF(ByVal g As Graphics, ByVal targetItemIndex As Integer, ByVal targetValue As Single, ByVal permitOffset As Boolean) As PointF
        '値を描画するポイント(PointF)を返すメソッド

        Dim x As Single = 0
        Dim y As Single = 0
        Dim plotAreaWidth As Single = _plotAreaWidth
        Dim plotAreaHeight As Single = _plotAreaHeight
        Dim marginLeft As Single = _plotAreaMarginLeft
        Dim marginTop As Single = _plotAreaMarginTop

        If (Not g.Equals(_graphicsDisplayPanel)) Then
            x = _graphPrintLocation.X
            y = _graphPrintLocation.Y
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p
            If (_usePrintSettings) Then
                marginLeft = _printSettings.PlotAreaMarginLeft
                marginTop = _printSettings.PlotAreaMarginTop
            Else
                marginLeft = _printSettings_sync.PlotAreaMarginLeft
                marginTop = _printSettings_sync.PlotAreaMarginTop
            End If
        End If

        Dim itemWidth As Single = plotAreaWidth / _pageBreakInterval
        ' Pixels per value unit. The range setters keep the divisor positive.
        Dim valueRate As Single = plotAreaHeight / (_maxValue - _minValue)

        Dim px, py As Single

        px = targetItemIndex * itemWidth
        ' Measured down from the maximum because screen and print y grow downward.
        py = (_maxValue - targetValue) * valueRate

        px += x + marginLeft '画面左上隅からの位置に変換
        py += y + marginTop '画面左上隅からの位置に変換

        If (Not _crossBorder) Then
            If (permitOffset) Then
                Dim offset As Single = itemWidth * 0.5! '項目の中間へずらす
                px += offset
            End If
        End If

        Return (New PointF(px, py))

    End Function

    ''' <summary>
    ''' Copies every existing cell into arrays twice as long. The new cells default to 0, False and
    ''' Nothing, which read as empty. Callers loop, so one call may not be enough.
    ''' </summary>
    Private Sub dataArrayExpand()
        'データ保持配列のサイズを2倍にする

        Dim newLen As Integer = _dataArrayLen * 2

        Dim newValues(newLen - 1, _seriesCount - 1) As Single
        Dim newValuesEnabled(newLen - 1, _seriesCount - 1) As Boolean
        Dim newItemsText(newLen - 1) As String

        Dim i As Integer
        Dim j As Integer
        For i = 0 To _dataArrayLen - 1
            For j = 0 To _seriesCount - 1
                newValues(i, j) = _values(i, j)
                newValuesEnabled(i, j) = _valuesEnabled(i, j)
            Next j
            newItemsText(i) = _itemsText(i)
        Next i

        _values = newValues
        _valuesEnabled = newValuesEnabled
        _itemsText = newItemsText
        _dataArrayLen = newLen

    End Sub

    ''' <summary>
    ''' Marks the columns within the tolerance of each item position on the page, including the one
    ''' past the end used by CrossBorder. With tolerance 3 and an item at x 225, columns 222 to 228
    ''' map to that item, and a later item wins where ranges overlap.
    ''' </summary>
    Private Sub setupDisplayPanelPixelItemIndex(ByVal pageFirstItemIndex As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim pitch As Integer

        For i = 0 To _pageBreakInterval
            pitch = CInt(Me.getValueDrawPointF(_graphicsDisplayPanel, i, 0, True).X)
            For j = -_itemIndexPixelTolerance To _itemIndexPixelTolerance
                If (0 <= pitch + j AndAlso _
                    pitch + j < _displayPanelPixelItemIndex.Length) Then
                    _displayPanelPixelItemIndex(pitch + j) = pageFirstItemIndex + i
                End If
            Next j
        Next i

    End Sub

#End Region

#Region "Display Panel Event Handler"

    ''' <summary>
    ''' Rebuilds the bitmap for the new size before redrawing, since drawing goes into the old
    ''' bitmap until it is replaced.
    ''' </summary>
    Private Sub displayPanel_SizeChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) '玄関
        '表示パネルのサイズ変更に対応するイベントハンドラ
        Call displayPanelInitialize()
        Call drawGraphDisplayPanel()
    End Sub

    Private Sub displayPanel_BackColorChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) '玄関
        '表示パネルの背景色変更に対応するイベントハンドラ
        Call drawGraphDisplayPanel()
    End Sub

    ''' <summary>
    ''' Comparing with the last position ignores move events that report the same point, so the
    ''' popup stays until the mouse really moves.
    ''' </summary>
    Private Sub displayPanel_MouseMove(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.MouseEventArgs) '玄関
        'ポップアップを隠す
        If (_mouseX_old <> e.X OrElse _mouseY_old <> e.Y) Then
            _mouseX_old = e.X
            _mouseY_old = e.Y
            _popupInfoLabel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the item under the click column, then the first series with a value whose point
    ''' lies within the tolerance of the click's y. A match with the left button shows "name =
    ''' value" near the click. Any other button stops the search without showing it.
    ''' </summary>
    Private Sub displayPanel_MouseDown(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.MouseEventArgs) '玄関
        '表示パネルでマウスボタンが押された時に、クリック座標にポップアップ情報を表示する
        Dim itemIndex As Integer = _displayPanelPixelItemIndex(e.X)

        If (0 <= itemIndex) Then
            Dim seriesIndex As Integer
            For seriesIndex = 0 To _seriesCount - 1
                Dim v As Single = _values(itemIndex, seriesIndex)
                If (_valuesEnabled(itemIndex, seriesIndex)) Then
                    ' The lookup holds absolute item indexes for the displayed page, so
                    ' subtracting the page's first item gives the relative index
                    ' getValueDrawPointF expects.
                    Dim pointY As Integer = CInt(Me.getValueDrawPointF(_graphicsDisplayPanel, itemIndex - _currentPageFirstItemIndex, v, True).Y)
                    If (e.Y - _itemIndexPixelTolerance <= pointY AndAlso _
                        pointY <= e.Y + _itemIndexPixelTolerance) Then
                        If (e.Button <> MouseButtons.Left) Then
                            Exit For
                        End If
                        _popupInfoLabel.Text = _seriesName(seriesIndex) & " = " & v.ToString()
                        Dim popupSize As SizeF = _graphicsDisplayPanel.MeasureString(_popupInfoLabel.Text, _popupInfoLabel.Font)
                        _popupInfoLabel.Left = e.X
                        ' Pads the measured text by half a line in width and 20 percent in height.
                        _popupInfoLabel.Width = CInt(popupSize.Width + popupSize.Height * 0.5!)
                        _popupInfoLabel.Height = CInt(popupSize.Height * 1.2!)
                        ' Moves the popup left of the click when it would pass the right edge:
                        ' panel 400, click at 350 and width 80 give 430, so left becomes 350 + 16
                        ' - 80 = 286.
                        If (_displayPanel.Width < _popupInfoLabel.Left + _popupInfoLabel.Width) Then
                            _popupInfoLabel.Left += 16
                            _popupInfoLabel.Left -= _popupInfoLabel.Width
                        End If
                        ' Placed 24 pixels below the click so it does not cover the clicked point.
                        _popupInfoLabel.Top = e.Y + 24
                        _popupInfoLabel.Visible = True
                        Exit For
                    End If
                End If
            Next seriesIndex
        End If
    End Sub

#End Region

End Class
