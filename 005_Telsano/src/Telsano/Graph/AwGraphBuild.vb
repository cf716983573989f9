' Draws a paged line graph of one or more series onto an off-screen bitmap shown in a PictureBox,
' and can draw any page again onto another Graphics for printing. Values and item texts live in
' arrays indexed by item and series; the arrays double in length as items are added, and each page
' covers PageBreakInterval item slots starting at page index times that interval. Nearly every
' property setter and data call ends in drawGraphDisplayPanel, which runs drawGraph with the
' panel's Graphics. drawGraph clears the backgrounds, rebuilds the pixel-to-item map used by mouse
' clicks, then calls drawLines, drawLabels and drawValues in that order. Each helper tells display
' from print by comparing the Graphics it receives with the panel's, and when printing it takes
' sizes from PrintSettings or from a synced copy that the setters keep scaled to the display
' values.
Imports System.Math
Imports System.String
Imports System.Convert
Imports System.Decimal
Imports Microsoft.VisualBasic.ControlChars
Imports System.Windows.Forms.Control
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Telsano.Graph
''' <summary>
''' An instance takes over its PictureBox: it adds a child label, handles four of the panel's events
''' and sets the panel's Image to its own bitmap.
''' </summary>
Public Class AwGraphBuild

#Region " --- Common Declarations --- "
    ' Property(Common)
    Private _crossBorder As Boolean
    ''' <summary>
    ''' The setters keep _minValue below _maxValue and _baseValue between them, so the divisor (max
    ''' - min) in getValueDrawPointF is never zero.
    ''' </summary>
    Private _maxValue, _minValue, _baseValue As Single
    ''' <summary>
    ''' Both are in value units and are counted up and down from _baseValue rather than from the
    ''' minimum; the setters reject zero and negatives, which keeps the stepping loops in drawLines
    ''' and drawLabels finite.
    ''' </summary>
    Private _valueScaleLineInterval, _valueLabelInterval As Single
    ''' <summary>
    ''' _pageBreakInterval is the number of item slots per page and divides the plot width into
    ''' slots; the two item intervals are item counts measured from the page's first item.
    ''' </summary>
    Private _pageBreakInterval, _itemScaleLineInterval, _itemLabelInterval As Integer
    ''' <summary>
    ''' Display margins in pixels between the panel edges and the plot area; the print equivalents
    ''' live in the AwPrintSettings objects.
    ''' </summary>
    Private _plotAreaMarginLeft, _plotAreaMarginRight, _plotAreaMarginTop, _plotAreaMarginBottom As Integer
    Private _valueLabelGap, _itemLabelGap As Integer
    ''' <summary>
    ''' A width of 0 is accepted and makes the drawing code skip that line or border.
    ''' </summary>
    Private _plotAreaBorderLineWidth, _valueBaseLineWidth, _valueScaleLineWidth, _itemScaleLineWidth, _seriesLineWidth As Integer
    ''' <summary>
    ''' In pixels; a zero width or height suppresses the markers.
    ''' </summary>
    Private _markerSize As Size
    Private _valueLabelFont, _itemLabelFont As Font
    ''' <summary>
    ''' The colour getters and setters substitute their defaults for Color.Empty, so these fields
    ''' never hold Empty after a set.
    ''' </summary>
    Private _graphAreaBackColor, _plotAreaBackColor As Color
    Private _plotAreaBorderLineColor, _valueBaseLineColor, _valueScaleLineColor, _itemScaleLineColor As Color
    Private _valueLabelColor, _itemLabelColor, _seriesDefaultColor As Color

    ' Property(ReadOnly)
    Private _displayPanel As PictureBox
    ''' <summary>
    ''' _lastItemIndex is the highest item index passed to SetValue or SetItemText; dataInitialize
    ''' sets it to 0, so a fresh graph counts one item and one page.
    ''' </summary>
    Private _seriesCount, _lastItemIndex As Integer
    ''' <summary>
    ''' _currentPageNumber is kept at _currentPageIndex + 1 for callers; _pageCount is
    ''' ceiling((_lastItemIndex + 1) / _pageBreakInterval).
    ''' </summary>
    Private _currentPageIndex, _currentPageNumber, _pageCount As Integer
    ''' <summary>
    ''' One entry per series. dataInitialize resizes both arrays and keeps the entries whose index
    ''' survives.
    ''' </summary>
    Private _seriesName() As String
    Private _seriesColor() As Color
    ''' <summary>
    ''' Used only as the print size by the two-argument PrintGraph overload.
    ''' </summary>
    Private _paperSize As SizeF
    ''' <summary>
    ''' Selects whether printing reads _printSettings (edited by callers through PrintSettings) or
    ''' _printSettings_sync (kept in step with the display values).
    ''' </summary>
    Private _usePrintSettings As Boolean
    Private _printSettings As AwPrintSettings

    ' Data(Array)
    Private Const DATA_ARRAY_LEN_DEFAULT As Integer = 10240
    ''' <summary>
    ''' The current first dimension of _values, _valuesEnabled and _itemsText. dataArrayExpand
    ''' doubles it and dataInitialize resets it to the default.
    ''' </summary>
    Private _dataArrayLen As Integer
    ''' <summary>
    ''' _values(item, series) holds the number; _valuesEnabled tells a stored 0 apart from an empty
    ''' cell, and only enabled cells get markers and connecting lines.
    ''' </summary>
    Private _values(,) As Single
    Private _valuesEnabled(,) As Boolean
    Private _itemsText() As String
    ''' <summary>
    ''' The absolute item index drawn at slot 0 of the current page, set to _pageBreakInterval *
    ''' _currentPageIndex by the page moves. MouseDown subtracts it to turn a clicked item back into
    ''' a slot.
    ''' </summary>
    Private _currentPageFirstItemIndex As Integer

    ' DisplayPanel
    Private _bmpDisplayPanel As Bitmap
    ''' <summary>
    ''' The helpers treat drawing as display drawing exactly when the Graphics they receive equals
    ''' this object; any other Graphics is taken to be a print target.
    ''' </summary>
    Private _graphicsDisplayPanel As Graphics
    ''' <summary>
    ''' One entry per pixel column of the panel, giving the item index under that column, or -1
    ''' where no item is near.
    ''' </summary>
    Private _displayPanelPixelItemIndex() As Integer
    ''' <summary>
    ''' In pixels. It is applied horizontally when marking columns and vertically when MouseDown
    ''' tests a click against a point.
    ''' </summary>
    Private _itemIndexPixelTolerance As Integer
    Private _popupInfoLabel As Windows.Forms.Label
    ''' <summary>
    ''' The last mouse position seen. The popup is hidden only when the position really changes,
    ''' because MouseMove can fire without any motion.
    ''' </summary>
    Private _mouseX_old, _mouseY_old As Integer

    ' 共通
    Private _formatLeft As StringFormat
    Private _formatCenter As StringFormat
    Private _formatRight As StringFormat
    Private _formatMiddleLeft As StringFormat
    Private _formatMiddleCenter As StringFormat
    Private _formatMiddleRight As StringFormat
    ''' <summary>
    ''' Plot area size in display pixels, recomputed by displayPanelInitialize from the panel size
    ''' minus the margins.
    ''' </summary>
    Private _plotAreaWidth, _plotAreaHeight As Integer
    ''' <summary>
    ''' Plot area size in print units, set by PrintGraph before each print and read only when
    ''' drawing to a non-display Graphics.
    ''' </summary>
    Private _plotAreaWidth_p, _plotAreaHeight_p As Single
    Private _graphPrintLocation As PointF
    Private _graphPrintSize As SizeF
    ''' <summary>
    ''' Measured again at the start of every drawGraph from the fonts that will draw the labels; the
    ''' label helpers use them as the box height for centring.
    ''' </summary>
    Private _valueLabelFontHeight As Single
    Private _itemLabelFontHeight As Single
    ''' <summary>
    ''' Holds the display margins, gaps, widths and marker size multiplied by the PRINT_RATE
    ''' factors. Only those sizes are read from it here, so printing without PrintSettings still
    ''' uses the display fonts and colours.
    ''' </summary>
    Private _printSettings_sync As AwPrintSettings

    ' 定数
    Private Const PRINT_RATE_PLOT_AREA_MARGIN As Single = 0.3 ' (% / pix) 0.25-0.35位が適当
    Private Const PRINT_RATE_LABEL_GAP As Single = 0.3 ' (% / pix) 0.25-0.35位が適当
    ''' <summary>
    ''' A 2 px border prints as 0.4, and a 3 by 3 marker prints as 0.6 by 0.6.
    ''' </summary>
    Private Const PRINT_RATE_LINE_WIDTH As Single = 0.2

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Takes the panel to draw on, sets the defaults, wires the panel's events and draws the
    ''' first, empty page.
    ''' </summary>
    Public Sub New(ByVal displayPanel As PictureBox)
        ' Every later step reads the panel, so it is stored first.
        _displayPanel = displayPanel

        ' Property(Common)
        _crossBorder = True
        ' The default value range is -100 to 100, with the base line at 0.
        _maxValue = 100.0F
        _minValue = -100.0F
        _baseValue = 0.0F
        _pageBreakInterval = 100
        _valueScaleLineInterval = 20.0F
        _valueLabelInterval = 20.0F
        _itemScaleLineInterval = 10
        _itemLabelInterval = 10
        _plotAreaMarginLeft = 50
        _plotAreaMarginRight = 50
        _plotAreaMarginTop = 50
        _plotAreaMarginBottom = 50
        _valueLabelGap = 10
        _itemLabelGap = 10
        _plotAreaBorderLineWidth = 2
        _valueBaseLineWidth = 1
        _valueScaleLineWidth = 1
        _itemScaleLineWidth = 1
        _seriesLineWidth = 1
        _markerSize = New Size(3, 3)
        _valueLabelFont = DefaultFont
        _itemLabelFont = DefaultFont
        _graphAreaBackColor = Color.White
        _plotAreaBackColor = Color.White
        _plotAreaBorderLineColor = Color.Gray
        _valueBaseLineColor = Color.Gray
        _valueScaleLineColor = Color.LightGray
        _itemScaleLineColor = Color.LightGray
        _valueLabelColor = Color.Black
        _itemLabelColor = Color.Black
        _seriesDefaultColor = Color.Black

        ' Property(ReadOnly), Data(Array)
        _seriesCount = 1
        _paperSize = New SizeF(297.0F, 210.0F)
        _usePrintSettings = False
        ' Two separate objects, so edits made through PrintSettings never reach the synced copy,
        ' and the setters' syncing never overwrites the caller's print settings.
        _printSettings = New AwPrintSettings
        _printSettings_sync = New AwPrintSettings
        ' Both print settings start as the display settings scaled by the PRINT_RATE constants
        ' (millimetres on paper), with the display's fonts and colours.
        For Each ps As AwPrintSettings In New AwPrintSettings() {_printSettings, _printSettings_sync}
            ps.PlotAreaMarginLeft = _plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN
            ps.PlotAreaMarginRight = _plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN
            ps.PlotAreaMarginTop = _plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN
            ps.PlotAreaMarginBottom = _plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN
            ps.ValueLabelGap = _valueLabelGap * PRINT_RATE_LABEL_GAP
            ps.ItemLabelGap = _itemLabelGap * PRINT_RATE_LABEL_GAP
            ps.PlotAreaBorderLineWidth = _plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH
            ps.ValueBaseLineWidth = _valueBaseLineWidth * PRINT_RATE_LINE_WIDTH
            ps.ValueScaleLineWidth = _valueScaleLineWidth * PRINT_RATE_LINE_WIDTH
            ps.ItemScaleLineWidth = _itemScaleLineWidth * PRINT_RATE_LINE_WIDTH
            ps.SeriesLineWidth = _seriesLineWidth * PRINT_RATE_LINE_WIDTH
            ' Only the marker is scaled by the line-width factor in both dimensions, since marker
            ' size is a SizeF in the print settings.
            ps.MarkerSize = New SizeF(_markerSize.Width * PRINT_RATE_LINE_WIDTH, _markerSize.Height * PRINT_RATE_LINE_WIDTH)
            ps.ValueLabelFont = _valueLabelFont
            ps.ItemLabelFont = _itemLabelFont
            ps.GraphAreaBackColor = _graphAreaBackColor
            ps.PlotAreaBackColor = _plotAreaBackColor
            ps.PlotAreaBorderLineColor = _plotAreaBorderLineColor
            ps.ValueBaseLineColor = _valueBaseLineColor
            ps.ValueScaleLineColor = _valueScaleLineColor
            ps.ItemScaleLineColor = _itemScaleLineColor
            ps.ValueLabelColor = _valueLabelColor
            ps.ItemLabelColor = _itemLabelColor
            ps.SeriesDefaultColor = _seriesDefaultColor
        Next
        ' dataInitialize allocates its first arrays with this value before it resets the value, so
        ' it has to be set beforehand.
        _dataArrayLen = DATA_ARRAY_LEN_DEFAULT
        ' With a tolerance of 2, each item claims five pixel columns (from -2 to +2 around its X),
        ' and a click within 2 pixels vertically counts as a hit.
        _itemIndexPixelTolerance = 2
        _graphPrintLocation = New PointF(0.0F, 0.0F)
        ' Placeholders only: PrintGraph overwrites the location and size before every print.
        _graphPrintSize = New SizeF(100.0F, 50.0F)

        ' The popup label is a child of the panel, so its position is in panel coordinates.
        _popupInfoLabel = New Windows.Forms.Label
        _popupInfoLabel.BorderStyle = BorderStyle.FixedSingle
        _popupInfoLabel.BackColor = Color.LightYellow
        _popupInfoLabel.TextAlign = ContentAlignment.MiddleCenter
        _popupInfoLabel.Visible = False
        ' Added as a child of the panel so that it is drawn above the panel's image.
        _displayPanel.Controls.Add(_popupInfoLabel)

        ' Attached once for the life of the instance; nothing here removes them.
        AddHandler _displayPanel.SizeChanged, AddressOf displayPanel_SizeChanged
        AddHandler _displayPanel.BackColorChanged, AddressOf displayPanel_BackColorChanged
        AddHandler _displayPanel.MouseMove, AddressOf displayPanel_MouseMove
        AddHandler _displayPanel.MouseDown, AddressOf displayPanel_MouseDown

        ' 共通
        _formatLeft = New StringFormat(StringFormatFlags.NoClip)
        _formatLeft.Alignment = StringAlignment.Near
        _formatCenter = New StringFormat(StringFormatFlags.NoClip)
        _formatCenter.Alignment = StringAlignment.Center
        _formatRight = New StringFormat(StringFormatFlags.NoClip)
        _formatRight.Alignment = StringAlignment.Far
        ' The StringFormat copy constructor gives an independent copy, so setting LineAlignment on
        ' the middle formats leaves the top-aligned originals unchanged.
        _formatMiddleLeft = New StringFormat(_formatLeft)
        _formatMiddleLeft.LineAlignment = StringAlignment.Center
        _formatMiddleCenter = New StringFormat(_formatCenter)
        _formatMiddleCenter.LineAlignment = StringAlignment.Center
        _formatMiddleRight = New StringFormat(_formatRight)
        _formatMiddleRight.LineAlignment = StringAlignment.Center

        ' Data must exist before drawing, and the bitmap before drawGraphDisplayPanel uses it.
        dataInitialize()
        displayPanelInitialize()
        drawGraphDisplayPanel()
    End Sub
#End Region

#Region " Property(Public) "
    ''' <summary>
    ''' True: a page draws _pageBreakInterval + 1 items, ending with the next page's first item on
    ''' the right border, and points sit on slot boundaries. False: a page draws _pageBreakInterval
    ''' items, each shifted half a slot to the slot's centre.
    ''' </summary>
    Public Property CrossBorder() As Boolean
        Get
            Return _crossBorder
        End Get

        Set(ByVal Value As Boolean)
            _crossBorder = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property MaxValue() As Single
        Get
            Return _maxValue
        End Get

        Set(ByVal Value As Single)
            ' Rejected unless the new maximum is above the minimum. The base is pulled down if
            ' needed; for example, with min -100 and base 0, setting 50 keeps base 0, while
            ' setting -50 moves the base to -50.
            If _minValue < Value Then
                _maxValue = Value
                If _maxValue < _baseValue Then
                    _baseValue = _maxValue
                End If
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property MinValue() As Single
        Get
            Return _minValue
        End Get

        Set(ByVal Value As Single)
            ' The mirror of MaxValue: rejected unless below the maximum, and the base is raised to
            ' the new minimum if it was lower.
            If Value < _maxValue Then
                _minValue = Value
                If _baseValue < _minValue Then
                    _baseValue = _minValue
                End If
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property BaseValue() As Single
        Get
            Return _baseValue
        End Get

        Set(ByVal Value As Single)
            ' Out-of-range values are ignored silently. The base is where the base line is drawn
            ' and where the scale lines and value labels start counting.
            If (_minValue <= Value) AndAlso (Value <= _maxValue) Then
                _baseValue = Value
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PageBreakInterval() As Integer
        Get
            Return _pageBreakInterval
        End Get

        Set(ByVal Value As Integer)
            ' Must be positive because it divides the page and slot calculations. PageCount, the
            ' capacity and the current page (kept, or the last page) follow at once.
            If 0 < Value Then
                _pageBreakInterval = Value
                _pageCount = CInt(System.Math.Ceiling(CSng(_lastItemIndex + 1) / _pageBreakInterval))
                ' Capacity is kept at least one full page past the last item. For example, with
                ' 10240 slots, last item 10000 and an interval of 500, 10240 < 10500, so the
                ' arrays double to 20480.
                While (_dataArrayLen < (_lastItemIndex + _pageBreakInterval))
                    dataArrayExpand()
                End While
                ' MovePage clamps the old page number to the new page count and recomputes the
                ' first item index. For example, page 5 of 5 at interval 100 becomes page 3 of 3
                ' after the interval is set to 200 with 500 items.
                MovePage(_currentPageNumber, False)
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueScaleLineInterval() As Single
        Get
            Return _valueScaleLineInterval
        End Get

        Set(ByVal Value As Single)
            ' Zero or negative intervals are ignored, since drawLines and drawLabels step and
            ' divide by them.
            If 0 < Value Then
                _valueScaleLineInterval = Value
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueLabelInterval() As Single
        Get
            Return _valueLabelInterval
        End Get

        Set(ByVal Value As Single)
            If 0 < Value Then
                _valueLabelInterval = Value
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ItemScaleLineInterval() As Integer
        Get
            Return _itemScaleLineInterval
        End Get

        Set(ByVal Value As Integer)
            ' Also used as a Step in drawLabels and as a slot count in drawLines, so it must stay
            ' positive.
            If 0 < Value Then
                _itemScaleLineInterval = Value
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ItemLabelInterval() As Integer
        Get
            Return _itemLabelInterval
        End Get

        Set(ByVal Value As Integer)
            If 0 < Value Then
                _itemLabelInterval = Value
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return _plotAreaMarginLeft
        End Get

        Set(ByVal Value As Integer)
            ' Accepted only while the plot width stays positive: on a 400 px panel with a right
            ' margin of 50, the allowed values are 0 to 349. The synced print margin follows (60
            ' becomes 18), and the bitmap is rebuilt because the plot width changes.
            If (0 <= Value) AndAlso (Value < _displayPanel.Width - _plotAreaMarginRight) Then
                _plotAreaMarginLeft = Value
                _printSettings_sync.PlotAreaMarginLeft = _plotAreaMarginLeft * PRINT_RATE_PLOT_AREA_MARGIN
                displayPanelInitialize()
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PlotAreaMarginRight() As Integer
        Get
            Return _plotAreaMarginRight
        End Get

        Set(ByVal Value As Integer)
            If (0 <= Value) AndAlso (Value < _displayPanel.Width - _plotAreaMarginLeft) Then
                _plotAreaMarginRight = Value
                _printSettings_sync.PlotAreaMarginRight = _plotAreaMarginRight * PRINT_RATE_PLOT_AREA_MARGIN
                displayPanelInitialize()
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PlotAreaMarginTop() As Integer
        Get
            Return _plotAreaMarginTop
        End Get

        Set(ByVal Value As Integer)
            ' Same rule vertically: the top and bottom margins together must stay below the panel
            ' height.
            If (0 <= Value) AndAlso (Value < _displayPanel.Height - _plotAreaMarginBottom) Then
                _plotAreaMarginTop = Value
                _printSettings_sync.PlotAreaMarginTop = _plotAreaMarginTop * PRINT_RATE_PLOT_AREA_MARGIN
                displayPanelInitialize()
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return _plotAreaMarginBottom
        End Get

        Set(ByVal Value As Integer)
            If (0 <= Value) AndAlso (Value < _displayPanel.Height - _plotAreaMarginTop) Then
                _plotAreaMarginBottom = Value
                _printSettings_sync.PlotAreaMarginBottom = _plotAreaMarginBottom * PRINT_RATE_PLOT_AREA_MARGIN
                displayPanelInitialize()
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueLabelGap() As Integer
        Get
            Return _valueLabelGap
        End Get

        Set(ByVal Value As Integer)
            ' A gap of 0 puts the labels right against the plot border; the synced print gap is
            ' 0.3 times the pixel value.
            If 0 <= Value Then
                _valueLabelGap = Value
                _printSettings_sync.ValueLabelGap = _valueLabelGap * PRINT_RATE_LABEL_GAP
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ItemLabelGap() As Integer
        Get
            Return _itemLabelGap
        End Get

        Set(ByVal Value As Integer)
            If 0 <= Value Then
                _itemLabelGap = Value
                _printSettings_sync.ItemLabelGap = _itemLabelGap * PRINT_RATE_LABEL_GAP
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property PlotAreaBorderLineWidth() As Integer
        Get
            Return _plotAreaBorderLineWidth
        End Get

        Set(ByVal Value As Integer)
            ' Width 0 is allowed and removes the border; drawValues also uses this width to widen
            ' its clip rectangle on each side.
            If 0 <= Value Then
                _plotAreaBorderLineWidth = Value
                _printSettings_sync.PlotAreaBorderLineWidth = _plotAreaBorderLineWidth * PRINT_RATE_LINE_WIDTH
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueBaseLineWidth() As Integer
        Get
            Return _valueBaseLineWidth
        End Get

        Set(ByVal Value As Integer)
            If 0 <= Value Then
                _valueBaseLineWidth = Value
                _printSettings_sync.ValueBaseLineWidth = _valueBaseLineWidth * PRINT_RATE_LINE_WIDTH
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueScaleLineWidth() As Integer
        Get
            Return _valueScaleLineWidth
        End Get

        Set(ByVal Value As Integer)
            If 0 <= Value Then
                _valueScaleLineWidth = Value
                _printSettings_sync.ValueScaleLineWidth = _valueScaleLineWidth * PRINT_RATE_LINE_WIDTH
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ItemScaleLineWidth() As Integer
        Get
            Return _itemScaleLineWidth
        End Get

        Set(ByVal Value As Integer)
            If 0 <= Value Then
                _itemScaleLineWidth = Value
                _printSettings_sync.ItemScaleLineWidth = _itemScaleLineWidth * PRINT_RATE_LINE_WIDTH
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property SeriesLineWidth() As Integer
        Get
            Return _seriesLineWidth
        End Get

        Set(ByVal Value As Integer)
            If 0 <= Value Then
                _seriesLineWidth = Value
                _printSettings_sync.SeriesLineWidth = _seriesLineWidth * PRINT_RATE_LINE_WIDTH
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property MarkerSize() As Size
        Get
            Return _markerSize
        End Get

        Set(ByVal Value As Size)
            ' Either dimension may be 0, which hides the markers; only negatives are rejected.
            If (0 <= Value.Width) AndAlso (0 <= Value.Height) Then
                _markerSize = Value
                _printSettings_sync.MarkerSize = New SizeF(_markerSize.Width * PRINT_RATE_LINE_WIDTH, _markerSize.Height * PRINT_RATE_LINE_WIDTH)
                drawGraphDisplayPanel()
            End If
        End Set
    End Property
    Public Property ValueLabelFont() As Font
        Get
            ' DefaultFont here is the Windows Forms Control.DefaultFont, imported at the top.
            If _valueLabelFont Is Nothing Then
                Return DefaultFont
            Else
                Return _valueLabelFont
            End If
        End Get

        Set(ByVal Value As Font)
            ' Nothing is replaced rather than rejected, so the field always holds a usable font
            ' after a set. The synced print settings do not receive the new font.
            If Value Is Nothing Then
                Value = DefaultFont
            End If
            _valueLabelFont = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ItemLabelFont() As Font
        Get
            If _itemLabelFont Is Nothing Then
                Return DefaultFont
            Else
                Return _itemLabelFont
            End If
        End Get

        Set(ByVal Value As Font)
            If Value Is Nothing Then
                Value = DefaultFont
            End If
            _itemLabelFont = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property GraphAreaBackColor() As Color
        Get
            ' Each colour property treats Color.Empty as 'use the default' in both get and set.
            If _graphAreaBackColor.Equals(Color.Empty) = True Then
                Return Color.White
            Else
                Return _graphAreaBackColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.White
            End If
            ' Changing a display colour also changes printed output whenever UsePrintSettings is
            ' False, because that path reads the display colours.
            _graphAreaBackColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property PlotAreaBackColor() As Color
        Get
            If _plotAreaBackColor.Equals(Color.Empty) = True Then
                Return Color.White
            Else
                Return _plotAreaBackColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.White
            End If
            _plotAreaBackColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property PlotAreaBorderLineColor() As Color
        Get
            If _plotAreaBorderLineColor.Equals(Color.Empty) = True Then
                Return Color.Gray
            Else
                Return _plotAreaBorderLineColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.Gray
            End If
            _plotAreaBorderLineColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ValueBaseLineColor() As Color
        Get
            If _valueBaseLineColor.Equals(Color.Empty) = True Then
                Return Color.Gray
            Else
                Return _valueBaseLineColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.Gray
            End If
            _valueBaseLineColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ValueScaleLineColor() As Color
        Get
            If _valueScaleLineColor.Equals(Color.Empty) = True Then
                Return Color.LightGray
            Else
                Return _valueScaleLineColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.LightGray
            End If
            _valueScaleLineColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ItemScaleLineColor() As Color
        Get
            If _itemScaleLineColor.Equals(Color.Empty) = True Then
                Return Color.LightGray
            Else
                Return _itemScaleLineColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.LightGray
            End If
            _itemScaleLineColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ValueLabelColor() As Color
        Get
            If _valueLabelColor.Equals(Color.Empty) = True Then
                Return Color.Black
            Else
                Return _valueLabelColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.Black
            End If
            _valueLabelColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property ItemLabelColor() As Color
        Get
            If _itemLabelColor.Equals(Color.Empty) = True Then
                Return Color.Black
            Else
                Return _itemLabelColor
            End If
        End Get

        Set(ByVal Value As Color)
            If Value.Equals(Color.Empty) = True Then
                Value = Color.Black
            End If
            _itemLabelColor = Value
            drawGraphDisplayPanel()
        End Set
    End Property
    Public Property SeriesDefaultColor() As Color
        Get
            If _seriesDefaultColor.Equals(Color.Empty) = True Then
                Return Color.Black
            Else
                Return _seriesDefaultColor
            End If
        End Get

        Set(ByVal Value As Color)
            Dim i As Integer

            If Value.Equals(Color.Empty) = True Then
                Value = Color.Black
            End If
            ' Overwrites the colour of every existing series, not just series added later; the
            ' print series colours in PrintSettings are left as they are.
            _seriesDefaultColor = Value
            For i = 0 To _seriesCount - 1
                _seriesColor(i) = _seriesDefaultColor
            Next
            drawGraphDisplayPanel()
        End Set
    End Property
    Public ReadOnly Property DisplayPanel() As PictureBox
        Get
            Return _displayPanel
        End Get
    End Property
    Public Property SeriesCount() As Integer
        Get
            Return _seriesCount
        End Get

        Set(ByVal Value As Integer)
            ' 事前条件チェック
            If Not (0 < Value) Then
                Exit Property
            End If

            _seriesCount = Value
            ' dataInitialize discards all values and item texts and returns to page 1, but keeps
            ' names and colours for indices that still exist. New series get "SeriesN" and the
            ' default colour.
            dataInitialize()
            drawGraphDisplayPanel()
        End Set
    End Property
    Public ReadOnly Property LastItemIndex() As Integer
        Get
            Return _lastItemIndex
        End Get
    End Property
    ''' <summary>
    ''' Zero-based; CurrentPageNumber is the same page counted from 1.
    ''' </summary>
    Public ReadOnly Property CurrentPageIndex() As Integer
        Get
            Return _currentPageIndex
        End Get
    End Property
    Public ReadOnly Property CurrentPageNumber() As Integer
        Get
            Return _currentPageNumber
        End Get
    End Property
    Public ReadOnly Property PageCount() As Integer
        Get
            Return _pageCount
        End Get
    End Property
    Public ReadOnly Property SeriesName() As String()
        Get
            ' Returns the internal array itself, so callers can rename series by assigning
            ' elements; a redraw is needed before the change shows.
            Return _seriesName
        End Get
    End Property
    Public ReadOnly Property SeriesColor() As Color()
        Get
            ' Also the live array: assigning an element recolours that series on the next redraw,
            ' for example after UpdateDisplayPanel.
            Return _seriesColor
        End Get
    End Property
    ''' <summary>
    ''' Read only by the two-argument PrintGraph, which uses it as the print size; non-positive
    ''' sizes are ignored.
    ''' </summary>
    Public Property PaperSize() As SizeF
        Get
            Return _paperSize
        End Get

        Set(ByVal Value As SizeF)
            If (0 < Value.Width) AndAlso (0 < Value.Height) Then
                _paperSize = Value
            End If
        End Set
    End Property
    Public Property UsePrintSettings() As Boolean
        Get
            Return _usePrintSettings
        End Get

        Set(ByVal Value As Boolean)
            ' No redraw is needed, since only printing reads this flag.
            _usePrintSettings = Value
        End Set
    End Property
    Public ReadOnly Property PrintSettings() As AwPrintSettings
        Get
            ' The live object: changes to it apply from the next PrintGraph. dataInitialize
            ' replaces its SeriesColor array when the series count changes.
            Return _printSettings
        End Get
    End Property

#End Region

#Region " Method Public "
    Public Sub SetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, _
                        ByVal value As Single, ByVal update As Boolean)

        ' 事前条件チェック
        If Not ((0 <= itemIndex) AndAlso (0 <= seriesIndex) AndAlso (seriesIndex < _seriesCount)) Then
            Exit Sub
        End If
        ' Growing the last index also updates the page count and capacity. For example, with an
        ' interval of 100, setting item 250 makes the last index 250 and the page count
        ' ceiling(251 / 100) = 3. The current page does not move.
        If (_lastItemIndex < itemIndex) Then
            _lastItemIndex = itemIndex
            _pageCount = CInt(System.Math.Ceiling(CSng(_lastItemIndex + 1) / _pageBreakInterval))
            While (_dataArrayLen < (_lastItemIndex + _pageBreakInterval))
                dataArrayExpand()
            End While
        End If

        ' Single.Equals treats NaN as equal to NaN, unlike the = operator, so passing NaN stores
        ' an empty cell that breaks the series line there.
        If value.Equals(Single.NaN) = True Then
            _values(itemIndex, seriesIndex) = 0
            _valuesEnabled(itemIndex, seriesIndex) = False
        Else
            _values(itemIndex, seriesIndex) = value
            _valuesEnabled(itemIndex, seriesIndex) = True
        End If

        ' Passing False lets callers load many values and redraw once at the end.
        If update = True Then
            drawGraphDisplayPanel()
        End If
    End Sub
    Public Function GetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer) As Single

        Dim value As Single

        value = _values(itemIndex, seriesIndex)
        ' Empty cells read back as NaN, so this round-trips with SetValue(..., NaN, ...).
        If _valuesEnabled(itemIndex, seriesIndex) = False Then
            value = Single.NaN
        End If

        Return value
    End Function
    Public Sub ClearValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, _
                          ByVal update As Boolean)

        ' 事前条件チェック
        If Not ((0 <= itemIndex) AndAlso (itemIndex <= _lastItemIndex) AndAlso (0 <= seriesIndex) AndAlso (seriesIndex < _seriesCount)) Then
            Exit Sub
        End If

        _values(itemIndex, seriesIndex) = 0
        _valuesEnabled(itemIndex, seriesIndex) = False

        If update = True Then
            drawGraphDisplayPanel()
        End If
    End Sub
    Public Sub SetItemText(ByVal itemIndex As Integer, ByVal itemText As String, ByVal update As Boolean)

        ' 事前条件チェック
        If Not (0 <= itemIndex) Then
            Exit Sub
        End If
        ' Grows the last index, page count and capacity exactly as SetValue does, so text alone
        ' can add items and pages.
        If (_lastItemIndex < itemIndex) Then
            _lastItemIndex = itemIndex
            _pageCount = CInt(System.Math.Ceiling(CSng(_lastItemIndex + 1) / _pageBreakInterval))
            While (_dataArrayLen < (_lastItemIndex + _pageBreakInterval))
                dataArrayExpand()
            End While
        End If

        ' The text shows only on items that fall on an item-label step from the page's first item.
        _itemsText(itemIndex) = itemText
        If update = True Then
            drawGraphDisplayPanel()
        End If
    End Sub
    Public Function GetItemText(ByVal itemIndex As Integer) As String
        Return _itemsText(itemIndex)
    End Function
    Public Sub ClearItemText(ByVal itemIndex As Integer, ByVal update As Boolean)

        ' 事前条件チェック
        If Not ((0 <= itemIndex) AndAlso (itemIndex <= _lastItemIndex)) Then
            Exit Sub
        End If

        ' Stores an empty string, not Nothing; the item still counts toward LastItemIndex.
        _itemsText(itemIndex) = ""
        If update = True Then
            drawGraphDisplayPanel()
        End If
    End Sub
    Public Sub Reset(ByVal update As Boolean)
        ' Values, texts and paging are reset, and series names and colours are kept; the bitmap is
        ' also rebuilt at the panel's current size.
        dataInitialize()
        displayPanelInitialize()
        If update = True Then
            drawGraphDisplayPanel()
        End If
    End Sub
    Public Sub UpdateDisplayPanel()
        drawGraphDisplayPanel()
    End Sub
    ''' <summary>
    ''' Prints one page over the whole paper. The plot size comes from the margins that place it:
    ''' PrintSettings' when UsePrintSettings is True, else the synced ones. Example: paper 800 wide
    ''' with margins of 15 and 6 gives 779. The drawing helpers read the fields set here, so they
    ''' must be set before drawGraph.
    ''' </summary>
    Public Overloads Sub PrintGraph(ByVal g As System.Drawing.Graphics, ByVal pageIndex As Integer)
        PrintGraph(g, pageIndex, New PointF(0, 0), _paperSize)
    End Sub
    Public Overloads Sub PrintGraph(ByVal g As System.Drawing.Graphics, ByVal pageIndex As Integer, _
                                    ByVal location As PointF, ByVal size As SizeF)
        ' The location offsets every printed element, and the clip rectangles in drawGraph and
        ' drawValues are placed from it.
        _graphPrintLocation = location
        _graphPrintSize = size
        Dim margins As AwPrintSettings = If(_usePrintSettings, _printSettings, _printSettings_sync)
        _plotAreaWidth_p = _graphPrintSize.Width - (margins.PlotAreaMarginLeft + margins.PlotAreaMarginRight)
        _plotAreaHeight_p = _graphPrintSize.Height - (margins.PlotAreaMarginTop + margins.PlotAreaMarginBottom)
        drawGraph(g, pageIndex)
    End Sub

    ''' <summary>
    ''' The popup is hidden only when the page actually changes. With update False, the panel and
    ''' its pixel map keep showing the previous page until the next redraw.
    ''' </summary>
    Public Sub MoveFirstPage(ByVal update As Boolean)

        Dim beforePageIndex As Integer

        beforePageIndex = _currentPageIndex
        _currentPageIndex = 0
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = 0
        If update = True Then
            drawGraphDisplayPanel()
        End If
        If beforePageIndex <> _currentPageIndex Then
            _popupInfoLabel.Visible = False
        End If

    End Sub
    Public Sub MovePreviousPage(ByVal update As Boolean)

        Dim beforePageIndex As Integer

        beforePageIndex = _currentPageIndex

        ' Does nothing on the first page.
        If 0 < _currentPageIndex Then
            _currentPageIndex -= 1
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex -= _pageBreakInterval
            If update = True Then
                drawGraphDisplayPanel()
            End If
        End If

        If beforePageIndex <> _currentPageIndex Then
            _popupInfoLabel.Visible = False
        End If

    End Sub
    Public Sub MoveNextPage(ByVal update As Boolean)

        Dim beforePageIndex As Integer

        beforePageIndex = _currentPageIndex

        ' Moves only while the next page would start at or before the last item. For example, with
        ' interval 100 and last item 199: from page 0, 100 < 200 so it moves; from page 1, 200 <
        ' 200 fails and it stays.
        If _currentPageFirstItemIndex + _pageBreakInterval < _lastItemIndex + 1 Then
            _currentPageIndex += 1
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex += _pageBreakInterval
            If update = True Then
                drawGraphDisplayPanel()
            End If
        End If

        If beforePageIndex <> _currentPageIndex Then
            _popupInfoLabel.Visible = False
        End If

    End Sub
    Public Sub MoveLastPage(ByVal update As Boolean)

        Dim beforePageIndex As Integer

        beforePageIndex = _currentPageIndex

        ' _pageCount is at least 1 after dataInitialize, so the index is never negative.
        _currentPageIndex = _pageCount - 1
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex
        If update = True Then
            drawGraphDisplayPanel()
        End If

        If beforePageIndex <> _currentPageIndex Then
            _popupInfoLabel.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' One-based and clamped: with 3 pages, 0 becomes page 1 and 7 becomes page 3.
    ''' </summary>
    Public Sub MovePage(ByVal destPageNum As Integer, ByVal update As Boolean)

        Dim beforePageIndex As Integer

        beforePageIndex = _currentPageIndex

        If destPageNum < 1 Then
            destPageNum = 1
        ElseIf _pageCount < destPageNum Then
            destPageNum = _pageCount
        End If

        _currentPageIndex = destPageNum - 1
        _currentPageNumber = _currentPageIndex + 1
        _currentPageFirstItemIndex = _pageBreakInterval * _currentPageIndex
        If update = True Then
            drawGraphDisplayPanel()
        End If

        If beforePageIndex <> _currentPageIndex Then
            _popupInfoLabel.Visible = False
        End If

    End Sub
#End Region

#Region " Method Private "
    Private Sub dataInitialize()

        Dim i, count As Integer
        Dim bkSeriesName() As String
        Dim bkSeriesColor(), bkSeriesColor_p() As Drawing.Color

        ' 初期化準備(data)
        bkSeriesName = _seriesName
        bkSeriesColor = _seriesColor
        bkSeriesColor_p = _printSettings.SeriesColor

        ' The first allocation uses whatever capacity the arrays had grown to. The Try block below
        ' resets the capacity to the default and allocates again, so any earlier growth is
        ' dropped.
        _values = New Single(_dataArrayLen - 1, _seriesCount - 1) {}
        _valuesEnabled = New Boolean(_dataArrayLen - 1, _seriesCount - 1) {}
        _itemsText = New String(_dataArrayLen - 1) {}
        _seriesName = New String(_seriesCount - 1) {}
        _seriesColor = New Drawing.Color(_seriesCount - 1) {}
        ' Replaces the print colour array in PrintSettings as well, so its length always matches
        ' the series count.
        _printSettings.SeriesColor = New Drawing.Color(_seriesCount - 1) {}

        For i = 0 To _seriesCount - 1
            If bkSeriesName IsNot Nothing AndAlso i < bkSeriesName.Length Then
                _seriesName(i) = bkSeriesName(i)
            Else
                count = i + 1
                _seriesName(i) = "Series" & count.ToString
            End If
            If bkSeriesColor IsNot Nothing AndAlso i < bkSeriesColor.Length Then
                _seriesColor(i) = bkSeriesColor(i)
            Else
                _seriesColor(i) = _seriesDefaultColor
            End If
            If bkSeriesColor_p IsNot Nothing AndAlso i < bkSeriesColor_p.Length Then
                _printSettings.SeriesColor(i) = bkSeriesColor_p(i)
            Else
                ' New print series take PrintSettings' own default colour, which can differ from
                ' the display default.
                _printSettings.SeriesColor(i) = _printSettings.SeriesDefaultColor
            End If
        Next

        ' Any exception raised in this block is discarded, leaving the fields as far as they were
        ' assigned.
        Try
            ' 初期化(data)
            _pageCount = 1
            _currentPageIndex = 0
            _currentPageNumber = _currentPageIndex + 1
            _currentPageFirstItemIndex = 0
            ' Item 0 counts as existing even when nothing has been set, which is why the page
            ' count is 1 rather than 0.
            _lastItemIndex = 0

            _dataArrayLen = DATA_ARRAY_LEN_DEFAULT
            ReDim _values(_dataArrayLen - 1, _seriesCount - 1)
            ReDim _valuesEnabled(_dataArrayLen - 1, _seriesCount - 1)
            ReDim _itemsText(_dataArrayLen - 1)
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the off-screen bitmap and its Graphics at the panel's current size. This is needed
    ''' after a resize or margin change, since the plot size and the pixel map depend on both. The
    ''' Bitmap constructor needs a non-zero width and height, so a panel without them (a minimized
    ''' form) keeps the old bitmap until it has a size again.
    ''' </summary>
    Private Sub displayPanelInitialize()

        If _displayPanel.Width = 0 OrElse _displayPanel.Height = 0 Then Exit Sub
        ' The old bitmap and its Graphics are released once the new ones replace them.
        Dim oldBitmap As Bitmap = _bmpDisplayPanel
        If _graphicsDisplayPanel IsNot Nothing Then _graphicsDisplayPanel.Dispose()
        ' 初期化
        _bmpDisplayPanel = New Bitmap(_displayPanel.Width, _displayPanel.Height)
        _graphicsDisplayPanel = Graphics.FromImage(_bmpDisplayPanel)
        _displayPanel.Image = _bmpDisplayPanel
        If oldBitmap IsNot Nothing Then oldBitmap.Dispose()
        ' For example, a 400 by 300 panel with all margins at 50 gives a 300 by 200 plot area.
        _plotAreaWidth = _displayPanel.Width - (_plotAreaMarginLeft + _plotAreaMarginRight)
        _plotAreaHeight = _displayPanel.Height - (_plotAreaMarginTop + _plotAreaMarginBottom)
        ' Every column starts as -1, meaning no item; the next drawGraph on the panel fills in the
        ' columns near item positions.
        ReDim _displayPanelPixelItemIndex(_displayPanel.Width - 1)
        For i As Integer = 0 To _displayPanelPixelItemIndex.Length - 1
            _displayPanelPixelItemIndex(i) = -1
        Next
    End Sub
    ''' <summary>
    ''' Draws the horizontal scale lines outward from the base, then the vertical item lines, then
    ''' the base line and the border. The later two are drawn over the grid where they overlap.
    ''' </summary>
    Private Sub drawLines(ByVal g As Graphics)

        Dim plotAreaWidth, plotAreaHeight, plotAreaBorderLineWidth As Single
        Dim valueBaseLineWidth, valueScaleLineWidth, itemScaleLineWidth As Single
        Dim plotAreaBorderLineColor, valueBaseLineColor, valueScaleLineColor, itemScaleLineColor As Color
        Dim valueBaseOutPos, valueMaxOutPos, valueMinOutPos As PointF

        plotAreaWidth = _plotAreaWidth
        plotAreaHeight = _plotAreaHeight
        plotAreaBorderLineWidth = _plotAreaBorderLineWidth
        valueBaseLineWidth = _valueBaseLineWidth
        valueScaleLineWidth = _valueScaleLineWidth
        itemScaleLineWidth = _itemScaleLineWidth
        plotAreaBorderLineColor = _plotAreaBorderLineColor
        valueBaseLineColor = _valueBaseLineColor
        valueScaleLineColor = _valueScaleLineColor
        itemScaleLineColor = _itemScaleLineColor
        ' Display values are loaded first and overridden for print. Without PrintSettings, only
        ' the widths come from the synced copy and the colours stay the display ones.
        If g.Equals(_graphicsDisplayPanel) = False Then
            ' Print
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p
            If _usePrintSettings = True Then
                plotAreaBorderLineWidth = _printSettings.PlotAreaBorderLineWidth
                valueBaseLineWidth = _printSettings.ValueBaseLineWidth
                valueScaleLineWidth = _printSettings.ValueScaleLineWidth
                itemScaleLineWidth = _printSettings.ItemScaleLineWidth
                plotAreaBorderLineColor = _printSettings.PlotAreaBorderLineColor
                valueBaseLineColor = _printSettings.ValueBaseLineColor
                valueScaleLineColor = _printSettings.ValueScaleLineColor
                itemScaleLineColor = _printSettings.ItemScaleLineColor
            Else
                plotAreaBorderLineWidth = _printSettings_sync.PlotAreaBorderLineWidth
                valueBaseLineWidth = _printSettings_sync.ValueBaseLineWidth
                valueScaleLineWidth = _printSettings_sync.ValueScaleLineWidth
                itemScaleLineWidth = _printSettings_sync.ItemScaleLineWidth
            End If
        End If

        ' BaseValue全域ラインのY,MaxValue,MinValueの位置を取得
        valueBaseOutPos = getValueDrawPointF(g, 0, _baseValue, False)
        valueMaxOutPos = getValueDrawPointF(g, _pageBreakInterval, _maxValue, False)
        valueMinOutPos = getValueDrawPointF(g, 0, _minValue, False)

        ' 水平スケールラインを描画
        If 0 < valueScaleLineWidth Then

            Dim valueScaleMarginalPos As PointF
            Dim valueScaleLineOffset, upValueScaleLineY, downValueScaleLineY As Single

            ' ValueScaleLine
            valueScaleMarginalPos = getValueDrawPointF(g, 0, 0, False)
            ' The pixel distance of one scale interval; the mapping is linear, so one difference
            ' serves for all lines. For example, a 200 px plot over a range of 200 gives 1 px per
            ' unit, so an interval of 20 is 20 px.
            valueScaleLineOffset = valueScaleMarginalPos.Y - getValueDrawPointF(g, 0, _valueScaleLineInterval, False).Y
            upValueScaleLineY = valueBaseOutPos.Y - valueScaleLineOffset
            ' A scale line is drawn at the base itself; if the base line width is above 0, the
            ' base line is drawn over it later.
            g.DrawLine(New Pen(valueScaleLineColor, valueScaleLineWidth), _
                        New PointF(valueBaseOutPos.X, valueBaseOutPos.Y), _
                        New PointF(valueBaseOutPos.X + plotAreaWidth, valueBaseOutPos.Y))
            ' Steps upward and draws only strictly inside the border. For example, with base Y
            ' 150, top 50 and offset 20, lines fall at 130, 110, 90 and 70; 50 is not drawn
            ' because the loop needs a Y above the top.
            While valueMaxOutPos.Y < upValueScaleLineY
                If upValueScaleLineY < valueMinOutPos.Y Then
                    g.DrawLine(New Pen(valueScaleLineColor, valueScaleLineWidth), _
                                New PointF(valueBaseOutPos.X, upValueScaleLineY), _
                                New PointF(valueBaseOutPos.X + plotAreaWidth, upValueScaleLineY))
                End If
                upValueScaleLineY -= valueScaleLineOffset
            End While

            downValueScaleLineY = valueBaseOutPos.Y + valueScaleLineOffset
            ' The same walk downward from the base, stopping before the bottom border.
            While downValueScaleLineY < valueMinOutPos.Y
                If valueMaxOutPos.Y < downValueScaleLineY Then
                    g.DrawLine(New Pen(valueScaleLineColor, valueScaleLineWidth), _
                                New PointF(valueBaseOutPos.X, downValueScaleLineY), _
                                New PointF(valueBaseOutPos.X + plotAreaWidth, downValueScaleLineY))
                End If
                downValueScaleLineY += valueScaleLineOffset
            End While

        End If


        ' 垂直スケールラインを描画
        If 0 < itemScaleLineWidth Then

            Dim itemScaleMarginalPos As PointF
            Dim itemScaleLineOffset, itemScaleLineX As Single

            ' ItemScaleLine
            itemScaleMarginalPos = getValueDrawPointF(g, _itemScaleLineInterval, 0, False)
            ' Pixels per item-line interval. For example, 300 px over 100 slots with an interval
            ' of 10 gives 30 px, so lines are drawn at 30, 60 and so on, up to but not including
            ' the right border.
            itemScaleLineOffset = itemScaleMarginalPos.X - valueBaseOutPos.X

            itemScaleLineX = valueBaseOutPos.X + itemScaleLineOffset
            While itemScaleLineX < valueMaxOutPos.X
                g.DrawLine(New Pen(itemScaleLineColor, itemScaleLineWidth), _
                            New PointF(itemScaleLineX, valueMaxOutPos.Y), _
                            New PointF(itemScaleLineX, valueMinOutPos.Y))
                itemScaleLineX += itemScaleLineOffset
            End While
        End If

        ' ValueBaseLine一本ラインを描画
        If 0 < valueBaseLineWidth Then
            g.DrawLine(New Pen(valueBaseLineColor, valueBaseLineWidth), _
                        New PointF(valueBaseOutPos.X, valueBaseOutPos.Y), _
                        New PointF(valueBaseOutPos.X + plotAreaWidth, valueBaseOutPos.Y))
        End If

        ' 枠を描画
        If 0 < plotAreaBorderLineWidth Then
            ' The rectangle starts at the left edge and the top (max value) position, so it
            ' outlines the whole plot area.
            g.DrawRectangle(New Pen(plotAreaBorderLineColor, plotAreaBorderLineWidth), _
                            valueBaseOutPos.X, valueMaxOutPos.Y, plotAreaWidth, plotAreaHeight)
        End If

    End Sub
    ''' <summary>
    ''' Value labels are placed at multiples of the label interval from the base, computed in
    ''' Decimal by multiplication rather than by repeated Single addition. Item labels are placed
    ''' every _itemLabelInterval items from the page's first item.
    ''' </summary>
    Private Sub drawLabels(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer)

        Dim upLabelCount, downLabelCount, i, lastLabelIndex As Integer
        Dim baseValue As Decimal = _baseValue
        Dim upValue As Decimal = ToDecimal(_maxValue)
        Dim downValue As Decimal = ToDecimal(_minValue)
        Dim valueLabelInterval As Decimal = ToDecimal(_valueLabelInterval)

        ' ValueLabel
        upLabelCount = Math.Floor(System.Convert.ToDouble((upValue - baseValue) / valueLabelInterval))
        downLabelCount = Math.Floor(System.Convert.ToDouble(Abs(downValue - baseValue) / valueLabelInterval))

        For i = 0 To upLabelCount
            drawLabels_ValueLabel(g, System.Convert.ToSingle(baseValue + valueLabelInterval * i))
        Next
        For i = 1 To downLabelCount
            drawLabels_ValueLabel(g, System.Convert.ToSingle(baseValue - valueLabelInterval * i))
        Next

        ' ItemLabel
        If _crossBorder = True Then
            ' With CrossBorder, the slot after the last is labelled too, since it shows the next
            ' page's first item. For example, page 0 with interval 100 and label step 10 labels 0,
            ' 10 … 100, versus 0 … 90 without CrossBorder.
            lastLabelIndex = pageFirstItemIndex + _pageBreakInterval
        Else
            lastLabelIndex = pageFirstItemIndex + _pageBreakInterval - 1
        End If
        For i = pageFirstItemIndex To lastLabelIndex Step _itemLabelInterval
            ' Label slots past the last item get no text box.
            If i <= _lastItemIndex Then
                drawLabels_ItemLabel(g, pageFirstItemIndex, i)
            End If
        Next

    End Sub
    Private Sub drawLabels_ValueLabel(ByVal g As Graphics, ByVal targetValue As Single)

        ' ValueLabel
        Dim valueLabelFontHeight, valueLabelOutPos_Y As Single
        Dim valueLabelOutWidth As Single
        Dim outSolidBrush As SolidBrush
        Dim graphPrintOffset_X, plotAreaMarginLeft, valueLabelGap As Single
        Dim valueLabelFont As Font
        Dim valueLabelColor As Color

        ' In display drawing the label box starts at the panel's left edge; in print drawing it
        ' starts at the print location.
        graphPrintOffset_X = 0
        plotAreaMarginLeft = _plotAreaMarginLeft
        valueLabelGap = _valueLabelGap
        valueLabelFont = _valueLabelFont
        valueLabelColor = _valueLabelColor
        If g.Equals(_graphicsDisplayPanel) = False Then
            graphPrintOffset_X = _graphPrintLocation.X
            ' Print
            If _usePrintSettings = True Then
                plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft
                valueLabelGap = _printSettings.ValueLabelGap
                valueLabelFont = _printSettings.ValueLabelFont
                valueLabelColor = _printSettings.ValueLabelColor
            Else
                plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft
                valueLabelGap = _printSettings_sync.ValueLabelGap
            End If
        End If
        outSolidBrush = New SolidBrush(valueLabelColor)
        valueLabelFontHeight = _valueLabelFontHeight
        ' The value's Y on the axis. Moving up half a font height and using a box one font height
        ' tall with middle alignment centres the text on that Y.
        valueLabelOutPos_Y = getValueDrawPointF(g, 0, targetValue, False).Y
        valueLabelOutPos_Y -= valueLabelFontHeight * 0.5F
        ' The box spans from the graph's left edge to the gap before the plot, with right-aligned
        ' text. For example, margin 50 and gap 10 give a 40 px box that ends 10 px from the
        ' border.
        g.DrawString(targetValue.ToString, valueLabelFont, outSolidBrush, _
                     New RectangleF(graphPrintOffset_X, valueLabelOutPos_Y, plotAreaMarginLeft - valueLabelGap, valueLabelFontHeight), _
                     _formatMiddleRight)
        outSolidBrush.Dispose()
    End Sub
    Private Sub drawLabels_ItemLabel(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer, _
                                     ByVal targetItemIndex As Integer)

        Dim itemLabelFontHeight, itemLabelOutPos_Y, itemLabelOutPos_X, itemLabelOutWidth As Single
        Dim outSolidBrush As SolidBrush
        Dim graphPrintOffset_Y, plotAreaWidth, plotAreaHeight As Single
        Dim plotAreaMarginTop, itemLabelGap As Single
        Dim itemLabelFont As Font
        Dim itemLabelColor As Color

        graphPrintOffset_Y = 0
        plotAreaWidth = _plotAreaWidth
        plotAreaHeight = _plotAreaHeight
        plotAreaMarginTop = _plotAreaMarginTop
        itemLabelGap = _itemLabelGap
        itemLabelFont = _itemLabelFont
        itemLabelColor = _itemLabelColor
        If g.Equals(_graphicsDisplayPanel) = False Then
            graphPrintOffset_Y = _graphPrintLocation.Y
            ' Print
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p
            If _usePrintSettings = True Then
                plotAreaMarginTop = _printSettings.PlotAreaMarginTop
                itemLabelGap = _printSettings.ItemLabelGap
                itemLabelFont = _printSettings.ItemLabelFont
                itemLabelColor = _printSettings.ItemLabelColor
            Else
                plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop
                itemLabelGap = _printSettings_sync.ItemLabelGap
            End If
        End If
        outSolidBrush = New SolidBrush(itemLabelColor)
        ' 出力位置(Y座標)
        itemLabelFontHeight = _itemLabelFontHeight
        ' 出力ボックス(X座標)
        itemLabelOutWidth = plotAreaWidth / _pageBreakInterval
        itemLabelOutWidth = itemLabelOutWidth * _itemLabelInterval * 1.1F ' 10%多めに隙間を空ける
        ' 出力位置(X座標)
        itemLabelOutPos_X = getValueDrawPointF(g, targetItemIndex - pageFirstItemIndex, 0, True).X
        itemLabelOutPos_X -= itemLabelOutWidth / 2
        ' Labels sit below the plot area's bottom edge, separated by the item label gap.
        itemLabelOutPos_Y = graphPrintOffset_Y + plotAreaMarginTop + plotAreaHeight + itemLabelGap
        g.DrawString(_itemsText(targetItemIndex), itemLabelFont, outSolidBrush, _
                        New RectangleF(itemLabelOutPos_X, itemLabelOutPos_Y, itemLabelOutWidth, itemLabelFontHeight), _
                        _formatCenter)
        outSolidBrush.Dispose()

    End Sub
    Private Sub drawValues(ByVal g As Graphics, ByVal pageFirstItemIndex As Integer)

        Dim itemCount As Integer
        Dim plotAreaWidth, plotAreaHeight, plotAreaBorderLineWidth As Single
        Dim plotAreaMarginLeft, plotAreaMarginTop As Single
        Dim seriesLineWidth As Single
        Dim markerSize As SizeF
        Dim seriesColor() As Color
        Dim graphPrintOffset_X, graphPrintOffset_Y As Single

        graphPrintOffset_X = 0
        graphPrintOffset_Y = 0
        plotAreaWidth = _plotAreaWidth
        plotAreaHeight = _plotAreaHeight
        plotAreaMarginLeft = _plotAreaMarginLeft
        plotAreaMarginTop = _plotAreaMarginTop
        plotAreaBorderLineWidth = _plotAreaBorderLineWidth
        seriesLineWidth = _seriesLineWidth
        markerSize = New SizeF(_markerSize.Width, _markerSize.Height)
        seriesColor = _seriesColor

        If g.Equals(_graphicsDisplayPanel) = False Then
            ' Print
            graphPrintOffset_X = _graphPrintLocation.X
            graphPrintOffset_Y = _graphPrintLocation.Y
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p
            If _usePrintSettings = True Then
                plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings.PlotAreaMarginTop
                plotAreaBorderLineWidth = _printSettings.PlotAreaBorderLineWidth
                seriesLineWidth = _printSettings.SeriesLineWidth
                markerSize = _printSettings.MarkerSize
                seriesColor = _printSettings.SeriesColor
            Else
                plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop
                plotAreaBorderLineWidth = _printSettings_sync.PlotAreaBorderLineWidth
                seriesLineWidth = _printSettings_sync.SeriesLineWidth
                markerSize = _printSettings_sync.MarkerSize
            End If
        End If

        ' 枠線内部に描画範囲を制限
        g.SetClip(New RectangleF(graphPrintOffset_X + plotAreaMarginLeft - plotAreaBorderLineWidth, _
                    graphPrintOffset_Y + plotAreaMarginTop - plotAreaBorderLineWidth, _
                    plotAreaWidth + plotAreaBorderLineWidth * 2, _
                    plotAreaHeight + plotAreaBorderLineWidth * 2))

        ' アイテム数を取得
        itemCount = _lastItemIndex - pageFirstItemIndex + 1
        If _crossBorder = True Then
            If (_pageBreakInterval + 1) < itemCount Then
                itemCount = _pageBreakInterval + 1
            End If
        Else
            If _pageBreakInterval < itemCount Then
                itemCount = _pageBreakInterval
            End If
        End If

        If 0 < itemCount Then

            Dim markerBrush As SolidBrush
            Dim plotDrawPos(,) As PointF
            Dim itemIndex, seriesIndex As Integer

            ' 一旦、全部のプロットのポイントを出してしまう
            ReDim plotDrawPos(itemCount - 1, _seriesCount - 1)
            For itemIndex = 0 To itemCount - 1
                For seriesIndex = 0 To _seriesCount - 1
                    ' SU ポイントを取得
                    plotDrawPos(itemIndex, seriesIndex) = getValueDrawPointF(g, itemIndex, _values(pageFirstItemIndex + itemIndex, seriesIndex), True)

                    ' SU シリーズラインを描画
                    If 0 < itemIndex Then
                        ' A segment is drawn only when both neighbouring cells are enabled, so an
                        ' empty cell leaves a gap on either side of it.
                        If _valuesEnabled(pageFirstItemIndex + itemIndex - 1, seriesIndex) = True _
                        AndAlso _valuesEnabled(pageFirstItemIndex + itemIndex, seriesIndex) = True Then
                            If 0 < seriesLineWidth Then
                                Using seriesPen As New Pen(seriesColor(seriesIndex), seriesLineWidth)
                                    If _crossBorder = True Then
                                        g.DrawLine(seriesPen, plotDrawPos(itemIndex - 1, seriesIndex), plotDrawPos(itemIndex, seriesIndex))
                                    ElseIf itemIndex < itemCount Then
                                        g.DrawLine(seriesPen, plotDrawPos(itemIndex - 1, seriesIndex), plotDrawPos(itemIndex, seriesIndex))
                                    End If
                                End Using
                            End If
                        End If
                    End If
                    ' SU シリーズマーカーを描画
                    If _valuesEnabled(pageFirstItemIndex + itemIndex, seriesIndex) = True Then
                        If (0 < markerSize.Width) AndAlso (0 < markerSize.Height) Then
                            markerBrush = New SolidBrush(seriesColor(seriesIndex))
                            ' The marker is a filled rectangle centred on the point.
                            g.FillRectangle(markerBrush, _
                                            plotDrawPos(itemIndex, seriesIndex).X - markerSize.Width * 0.5F, _
                                            plotDrawPos(itemIndex, seriesIndex).Y - markerSize.Height * 0.5F, _
                                            markerSize.Width, markerSize.Height)
                            markerBrush.Dispose()
                        End If
                    End If
                Next
            Next

        End If

        _displayPanel.Image = _bmpDisplayPanel
        ' The clip is cleared so that a print caller gets its Graphics back unclipped.
        g.ResetClip()

    End Sub
    Private Sub drawGraphDisplayPanel()
        ' The display always shows the current page; printing chooses its page through PrintGraph.
        drawGraph(_graphicsDisplayPanel, _currentPageIndex)
    End Sub
    ''' <summary>
    ''' The order of steps matters. Font heights are measured before the print overrides replace
    ''' them, and backgrounds are cleared before the pixel map and the line, label and value passes
    ''' run. Any exception during drawing is discarded, leaving a partly drawn graph.
    ''' </summary>
    Private Sub drawGraph(ByVal g As Graphics, ByVal pageIndex As Integer)

        Dim pageFirstItemIndex As Integer
        Dim graphFieldWidth, graphFieldHeight As Single
        Dim graphPrintOffset_X, graphPrintOffset_Y As Single
        Dim plotAreaWidth, plotAreaHeight As Single
        Dim plotAreaMarginLeft, plotAreaMarginTop As Single
        Dim graphAreaBackColor, plotAreaBackColor As Color

        ' For example, page 2 with an interval of 100 starts at item 200.
        pageFirstItemIndex = pageIndex * _pageBreakInterval

        ' Print(Size)
        graphFieldWidth = _displayPanel.Size.Width
        graphFieldHeight = _displayPanel.Size.Height

        ' Print(Loc,Plot Area Size)
        graphPrintOffset_X = 0
        graphPrintOffset_Y = 0
        plotAreaWidth = _plotAreaWidth
        plotAreaHeight = _plotAreaHeight
        plotAreaMarginLeft = _plotAreaMarginLeft
        plotAreaMarginTop = _plotAreaMarginTop
        ' Graph Area Background Color
        graphAreaBackColor = _graphAreaBackColor
        ' Plot Area Background Color
        plotAreaBackColor = _plotAreaBackColor

        ' 項目ラベルのフォント高さを取得
        _valueLabelFontHeight = g.MeasureString(" ", _valueLabelFont).Height
        _itemLabelFontHeight = g.MeasureString(" ", _itemLabelFont).Height

        If g.Equals(_graphicsDisplayPanel) = False Then
            ' g.Equals(_graphicsDisplayPanel) が False ⇒ Print
            ' Print(Size)
            graphFieldWidth = _graphPrintSize.Width
            graphFieldHeight = _graphPrintSize.Height
            ' Print(Loc)
            graphPrintOffset_X = _graphPrintLocation.X
            graphPrintOffset_Y = _graphPrintLocation.Y

            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p

            If _usePrintSettings = True Then
                ' PrintSettingsを使う設定の場合
                ' 項目ラベルのフォント高さを取得
                ' When printing with PrintSettings, heights come from its fonts, which draw the
                ' labels.
                _valueLabelFontHeight = g.MeasureString(" ", _printSettings.ValueLabelFont).Height
                _itemLabelFontHeight = g.MeasureString(" ", _printSettings.ItemLabelFont).Height
                ' Print(Plot Area Size)
                plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings.PlotAreaMarginTop
                ' Graph Area Background Color
                graphAreaBackColor = _printSettings.GraphAreaBackColor
                ' Plot Area Background Color
                plotAreaBackColor = _printSettings.PlotAreaBackColor
            Else
                ' SetPrintSettingsを使わない設定の場合
                ' Print(Plot Area Size)
                plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop
            End If

        End If

        Try
            ' 描画範囲を制限
            g.SetClip(New RectangleF(graphPrintOffset_X, graphPrintOffset_Y, graphFieldWidth, graphFieldHeight))

            ' Clear
            g.Clear(graphAreaBackColor)
            g.ResetClip()

            If g.Equals(_graphicsDisplayPanel) = True Then
                ' DisplayPanelへの描画時のみに行われる処理
                ' -----------------------------------------

                ' DisplayPanelPixelItemIndex設定
                setupDisplayPanelPixelItemIndex(pageFirstItemIndex)

            End If

            ' 描画範囲を制限
            g.SetClip(New RectangleF(graphPrintOffset_X + plotAreaMarginLeft, _
                                        graphPrintOffset_Y + plotAreaMarginTop, _
                                        plotAreaWidth, plotAreaHeight))

            ' clear
            g.Clear(plotAreaBackColor)
            g.ResetClip()

            ' Grid and border go over the plot background, labels outside it, and series last so
            ' they stay on top of the grid.
            drawLines(g)
            drawLabels(g, pageFirstItemIndex)
            drawValues(g, pageFirstItemIndex)

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Maps a slot and a value linearly into the plot area. For example, a 300 by 200 plot with
    ''' margins 50, interval 100 and range -100 to 100 puts slot 10, value 50 at (80, 100). With
    ''' CrossBorder False and permitOffset True, X becomes 81.5.
    ''' </summary>
    Private Function getValueDrawPointF(ByVal g As Graphics, ByVal targetItemIndex As Integer, _
                                        ByVal targetValue As Single, _
                                        ByVal permitOffset As Boolean) As PointF
        Dim itemBoxWidth As Single
        Dim plotDrawPos_X, plotDrawPos_Y As Single
        Dim graphPrintOffset_X, graphPrintOffset_Y As Single
        Dim rateAdjustPos As Single
        Dim plotAreaWidth, plotAreaHeight, plotAreaMarginLeft, plotAreaMarginTop As Single

        graphPrintOffset_X = 0
        graphPrintOffset_Y = 0
        plotAreaWidth = _plotAreaWidth
        plotAreaHeight = _plotAreaHeight
        plotAreaMarginLeft = _plotAreaMarginLeft
        plotAreaMarginTop = _plotAreaMarginTop
        If g.Equals(_graphicsDisplayPanel) = False Then
            ' Print
            graphPrintOffset_X = _graphPrintLocation.X
            graphPrintOffset_Y = _graphPrintLocation.Y
            plotAreaWidth = _plotAreaWidth_p
            plotAreaHeight = _plotAreaHeight_p
            If _usePrintSettings = True Then
                plotAreaMarginLeft = _printSettings.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings.PlotAreaMarginTop
            Else
                plotAreaMarginLeft = _printSettings_sync.PlotAreaMarginLeft
                plotAreaMarginTop = _printSettings_sync.PlotAreaMarginTop
            End If
        End If

        itemBoxWidth = plotAreaWidth / _pageBreakInterval
        ' plotDrawPos_X.1 XPosを仮置
        rateAdjustPos = (plotAreaHeight) / (_maxValue - _minValue)
        plotDrawPos_X = (targetItemIndex * itemBoxWidth)
        plotDrawPos_Y = (_maxValue - targetValue) * rateAdjustPos    ' P.-2 Upper palt Max
        ' plotDrawPos_X.2 +offset
        plotDrawPos_X += graphPrintOffset_X + plotAreaMarginLeft
        plotDrawPos_Y += graphPrintOffset_Y + plotAreaMarginTop
        ' plotDrawPos_X.3 付加offset
        If (_crossBorder = False) AndAlso permitOffset = True Then
            Dim itemBoxWidthHalf As Single
            itemBoxWidthHalf = itemBoxWidth * 0.5F
            plotDrawPos_X += itemBoxWidthHalf
        End If

        'retrun 構造体
        Return New PointF(plotDrawPos_X, plotDrawPos_Y)

    End Function
    ''' <summary>
    ''' Doubles the capacity and copies every existing cell and text, for example from 10240 to
    ''' 20480 slots. Callers repeat the call until the capacity reaches the last item plus one page.
    ''' </summary>
    Private Sub dataArrayExpand()

        Dim newDataArrayLen As Integer
        newDataArrayLen = _dataArrayLen * 2

        Dim itemIndex, seriesIndex As Integer
        Dim newValues(newDataArrayLen - 1, _seriesCount - 1) As Single
        Dim newValuesEnabled(newDataArrayLen - 1, _seriesCount - 1) As Boolean
        Dim newItemsText(newDataArrayLen - 1) As String

        ' 値コピー
        For itemIndex = 0 To _dataArrayLen - 1
            For seriesIndex = 0 To _seriesCount - 1
                newValues(itemIndex, seriesIndex) = _values(itemIndex, seriesIndex)
                newValuesEnabled(itemIndex, seriesIndex) = _valuesEnabled(itemIndex, seriesIndex)
            Next
            newItemsText(itemIndex) = _itemsText(itemIndex)
        Next
        ' 格納先を切り替え
        _values = newValues
        _valuesEnabled = newValuesEnabled
        _itemsText = newItemsText
        _dataArrayLen = newDataArrayLen

    End Sub
    Private Sub setupDisplayPanelPixelItemIndex(ByVal pageFirstItemIndex As Integer)

        ' Marks columns for slots 0 through _pageBreakInterval, including the slot of the next
        ' page's first item. Where bands overlap (slots under five pixels wide), the later item
        ' overwrites the earlier one.
        For itemIndex As Integer = 0 To _pageBreakInterval
            Dim plotPos As PointF
            plotPos = getValueDrawPointF(_graphicsDisplayPanel, itemIndex, 0, True)

            With plotPos
                ' The X is rounded to the nearest pixel column before the tolerance band is
                ' applied.
                Dim dispPixelIndex As Integer = CType(.X, Integer)
                For delta As Integer = _itemIndexPixelTolerance * -1 To _itemIndexPixelTolerance
                    ' Columns outside the panel, beyond the left or right edge, are skipped.
                    If 0 <= dispPixelIndex + delta AndAlso dispPixelIndex + delta < _displayPanelPixelItemIndex.Length Then
                        _displayPanelPixelItemIndex(dispPixelIndex + delta) = pageFirstItemIndex + itemIndex
                    End If
                Next
            End With
        Next
    End Sub
#End Region

#Region " EventProcedure DisplyPanel(PictureBox) "
    Private Sub displayPanel_SizeChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' The bitmap and plot size depend on the panel size, so both are rebuilt before the
        ' redraw.
        displayPanelInitialize()
        drawGraphDisplayPanel()
    End Sub
    Private Sub displayPanel_BackColorChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' The graph paints its own background colours, so this handler only redraws.
        drawGraphDisplayPanel()
    End Sub
    Private Sub displayPanel_MouseMove( _
                                        ByVal Sender As Object, _
                                        ByVal e As Windows.Forms.MouseEventArgs _
                                      )

        ' Any real movement hides the popup, so it stays visible only while the mouse is still
        ' after a click.
        If (_mouseX_old <> e.X) OrElse (_mouseY_old <> e.Y) Then
            _mouseX_old = e.X
            _mouseY_old = e.Y
            _popupInfoLabel.Visible = False
        End If

    End Sub
    Private Sub displayPanel_MouseDown( _
                                        ByVal Sender As Object, _
                                        ByVal e As Windows.Forms.MouseEventArgs _
                                      )
        Dim itemIndex As Integer
        ' Turns the clicked column into an absolute item index, or -1 when no item is near.
        itemIndex = _displayPanelPixelItemIndex(e.X)

        If 0 <= itemIndex Then
            ' Series are tested in index order, and the first enabled point within the vertical
            ' tolerance wins. A click by another mouse button also ends the search, but without
            ' showing the popup.
            For seriesIndex As Integer = 0 To _seriesCount - 1
                Dim value As Single
                value = _values(itemIndex, seriesIndex)
                If _valuesEnabled(itemIndex, seriesIndex) = True Then
                    ' Subtracting the page's first item turns the absolute index back into a slot
                    ' on the current page.
                    Dim plotDrawPos As PointF = getValueDrawPointF(_graphicsDisplayPanel, itemIndex - _currentPageFirstItemIndex, value, True)
                    Dim plotDrawPos_Y As Integer = CType(plotDrawPos.Y, Integer)
                    If (e.Y - _itemIndexPixelTolerance <= plotDrawPos_Y) AndAlso (plotDrawPos_Y <= e.Y + _itemIndexPixelTolerance) Then
                        If e.Button = MouseButtons.Left Then
                            _popupInfoLabel.Text = _seriesName(seriesIndex) & " = " & value.ToString
                            Dim infoSize As SizeF
                            infoSize = _graphicsDisplayPanel.MeasureString(_popupInfoLabel.Text, _popupInfoLabel.Font)
                            _popupInfoLabel.Left = e.X
                            ' The popup is the measured text width plus half a line of padding,
                            ' and 1.2 lines tall.
                            _popupInfoLabel.Width = CType(infoSize.Width + infoSize.Height * 0.5F, Integer)
                            _popupInfoLabel.Height = CType(infoSize.Height * 1.2F, Integer)
                            ' When the popup would pass the right edge, it is moved so it ends 16
                            ' px right of the cursor. For example, on a 400 px panel, a click at x
                            ' 380 with a 60 px label gives left = 380 + 16 - 60 = 336.
                            If _displayPanel.Width < _popupInfoLabel.Left + _popupInfoLabel.Width Then
                                _popupInfoLabel.Left += 16
                                _popupInfoLabel.Left -= _popupInfoLabel.Width
                            End If
                            ' Placed 24 px below the cursor so the pointer does not cover it.
                            _popupInfoLabel.Top = e.Y + 24
                            _popupInfoLabel.Visible = True
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
#End Region

End Class
End Namespace
