Imports System
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The initializing part of AwGraphBuild: the constructor that draws on a given panel, and the
''' three steps that every constructor takes.
''' </summary>
Partial Public Class AwGraphBuild

#Region "Constructors for Initialize"

    ''' <summary>
    ''' Draws on displayPanel, the PictureBox of AwGraph.
    ''' </summary>
    Public Sub New(ByVal displayPanel As PictureBox)

        _displayPanel = displayPanel
        Call InitializeComponent()
        Call InitializeGraphEvent()
        Call InitializeGraphDefault()

    End Sub

    ''' <summary>
    ''' Creates the objects that the builder draws and prints with: its own display panel when none
    ''' was given, the popup label on the panel, the print settings and the string formats.
    ''' </summary>
    Private Sub InitializeComponent()

        If _displayPanel Is Nothing Then _displayPanel = New PictureBox

        ' The popup label is a child of the panel, so its position is in panel coordinates.
        _popupInfoLabel = New Label
        _popupInfoLabel.BorderStyle = BorderStyle.FixedSingle
        _popupInfoLabel.BackColor = Color.LightYellow
        _popupInfoLabel.TextAlign = ContentAlignment.MiddleCenter
        _popupInfoLabel.Visible = False
        _displayPanel.Controls.Add(_popupInfoLabel)

        _printSettings = New AwPrintSettings
        _printSettings_sync = New AwPrintSettings

        _formatLeft = New StringFormat(StringFormatFlags.NoClip)
        _formatLeft.Alignment = StringAlignment.Near
        _formatCenter = New StringFormat(StringFormatFlags.NoClip)
        _formatCenter.Alignment = StringAlignment.Center
        _formatRight = New StringFormat(StringFormatFlags.NoClip)
        _formatRight.Alignment = StringAlignment.Far
        _formatMiddleLeft = New StringFormat(_formatLeft)
        _formatMiddleLeft.LineAlignment = StringAlignment.Center
        _formatMiddleCenter = New StringFormat(_formatCenter)
        _formatMiddleCenter.LineAlignment = StringAlignment.Center
        _formatMiddleRight = New StringFormat(_formatRight)
        _formatMiddleRight.LineAlignment = StringAlignment.Center

    End Sub

    ''' <summary>
    ''' Wires the display panel's events that the builder handles.
    ''' </summary>
    Private Sub InitializeGraphEvent()

        AddHandler _displayPanel.SizeChanged, AddressOf displayPanel_SizeChanged
        AddHandler _displayPanel.BackColorChanged, AddressOf displayPanel_BackColorChanged
        AddHandler _displayPanel.MouseMove, AddressOf displayPanel_MouseMove
        AddHandler _displayPanel.MouseDown, AddressOf displayPanel_MouseDown

    End Sub

    ''' <summary>
    ''' Sets the default settings (the DefaultValue of each AwGraph property), the print settings
    ''' scaled from them by the PRINT_RATE constants, empty data, and draws the first page.
    ''' </summary>
    Private Sub InitializeGraphDefault()

        _crossBorder = True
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
        _valueLabelFont = Control.DefaultFont
        _itemLabelFont = Control.DefaultFont
        _graphAreaBackColor = Color.White
        _plotAreaBackColor = Color.White
        _plotAreaBorderLineColor = Color.Gray
        _valueBaseLineColor = Color.Gray
        _valueScaleLineColor = Color.LightGray
        _itemScaleLineColor = Color.LightGray
        _valueLabelColor = Color.Black
        _itemLabelColor = Color.Black
        _seriesDefaultColor = Color.Black

        _seriesCount = 1
        _paperSize = New SizeF(297.0F, 210.0F)
        _usePrintSettings = False
        _dataArrayLen = DATA_ARRAY_LEN_DEFAULT
        _itemIndexPixelTolerance = 2
        _graphPrintLocation = New PointF(0.0F, 0.0F)
        _graphPrintSize = New SizeF(100.0F, 50.0F)

        Dim ps As AwPrintSettings
        For Each ps In New AwPrintSettings() {_printSettings, _printSettings_sync}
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
        Next ps

        ' Data must exist before drawing, and the bitmap before drawGraphDisplayPanel uses it.
        Call dataInitialize()
        Call displayPanelInitialize()
        Call drawGraphDisplayPanel()

    End Sub

#End Region

End Class
