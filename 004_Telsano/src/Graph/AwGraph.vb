' Wraps one AwGraphBuild, which draws into the pictureDisplayPanel handed to it at construction,
' and exposes its settings and operations as designer-visible properties and public methods. Every
' property and method forwards straight to that single _graphBuild, so all graph state (value
' range, intervals, margins, line widths, fonts, colors, series data and paging position) lives in
' the builder and this control keeps none of its own. Attributes on the properties drive the
' Windows Forms property grid: browsable settings are grouped under "Graph", DefaultValue marks
' the value that needs no serialization, and Browsable(False) hides the runtime-only members. The
' Size, Font and Color properties carry no DefaultValue attribute, so the private ShouldSerializeX
' and ResetX pairs at the end of the class, which the designer finds by name, supply their
' defaults instead.
Imports System.ComponentModel


Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D


Namespace Graph
Public Class AwGraph

    ''' <summary>
    ''' Assigned once in the constructor and never reassigned in this class, so every accessor below
    ''' dereferences it without a null check; the GraphBuild property hands out this same instance.
    ''' </summary>
    Private _graphBuild As AwGraphBuild


    Public Sub New()
        ' Runs before the builder is created so that pictureDisplayPanel is already assigned when
        ' it is passed on; swapping these two steps would give AwGraphBuild an unset panel
        ' reference.
        Call InitializeComponent()

        ' The builder keeps this panel as its drawing surface; DisplayPanel later reads it back
        ' from the builder rather than from this control's own field.
        _graphBuild = New AwGraphBuild(pictureDisplayPanel)

    End Sub

    ''' <summary>
    ''' DefaultValue here and on the properties below only tells the designer when a value counts as
    ''' unchanged and can be left out of generated code; it does not set the starting value, which
    ''' comes from AwGraphBuild.
    ''' </summary>
    <DescriptionAttribute("<value>Value that indicates whether the data of graph crosses with the border lines."), _
     CategoryAttribute("Graph"), _
     DefaultValue(True)> _
    Public Property CrossBorder() As Boolean
        Get
            Return _graphBuild.CrossBorder
        End Get
        Set(ByVal Value As Boolean)
            _graphBuild.CrossBorder = Value
        End Set
    End Property

    ''' <summary>
    ''' RefreshProperties.Repaint makes the property grid re-query and redraw its values after
    ''' MaxValue changes; MinValue carries the same attribute, while BaseValue and the interval
    ''' properties do not.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the maximum that can be displayed on the graph."), _
     CategoryAttribute("Graph"), _
     RefreshProperties(RefreshProperties.Repaint), _
     DefaultValue(100.0F)> _
    Public Property MaxValue() As Single
        Get
            Return _graphBuild.MaxValue
        End Get
        Set(ByVal Value As Single)
            _graphBuild.MaxValue = Value
        End Set
    End Property


    <DescriptionAttribute("Value that indicates the minimum that can be displayed on the graph."), _
     CategoryAttribute("Graph"), _
     RefreshProperties(RefreshProperties.Repaint), _
     DefaultValue(-100.0F)> _
    Public Property MinValue() As Single
        Get
            Return _graphBuild.MinValue
        End Get
        Set(ByVal Value As Single)
            _graphBuild.MinValue = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the base value of the graph."), _
     CategoryAttribute("Graph"), _
     DefaultValue(0.0F)> _
    Public Property BaseValue() As Single
        Get
            Return _graphBuild.BaseValue
        End Get
        Set(ByVal Value As Single)
            _graphBuild.BaseValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer, like the item intervals, whereas the value-axis intervals are Single; the page
    ''' count and current page reported further down are read back from the builder.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the page break interval."), _
     CategoryAttribute("Graph"), _
     DefaultValue(100)> _
    Public Property PageBreakInterval() As Integer
        Get
            Return _graphBuild.PageBreakInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PageBreakInterval = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the interval of the value scale lines."), _
     CategoryAttribute("Graph"), _
     DefaultValue(20.0F)> _
    Public Property ValueScaleLineInterval() As Single
        Get
            Return _graphBuild.ValueScaleLineInterval
        End Get
        Set(ByVal Value As Single)
            _graphBuild.ValueScaleLineInterval = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the interval of the value labels."), _
     CategoryAttribute("Graph"), _
     DefaultValue(20.0F)> _
    Public Property ValueLabelInterval() As Single
        Get
            Return _graphBuild.ValueLabelInterval
        End Get
        Set(ByVal Value As Single)
            _graphBuild.ValueLabelInterval = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the interval of the item scale lines."), _
     CategoryAttribute("Graph"), _
     DefaultValue(10)> _
    Public Property ItemScaleLineInterval() As Integer
        Get
            Return _graphBuild.ItemScaleLineInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemScaleLineInterval = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the interval of the item labels."), _
     CategoryAttribute("Graph"), _
     DefaultValue(10)> _
    Public Property ItemLabelInterval() As Integer
        Get
            Return _graphBuild.ItemLabelInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Designer default of 50 pixels matches the other three margins.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the length of the plot area left margin. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(50)> _
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return _graphBuild.PlotAreaMarginLeft
        End Get
        Set(ByVal Value As Integer)
            ' A negative margin is silently ignored and the previous value stays in place, so
            ' setting -5 leaves the left margin unchanged and raises no error.
            If Value >= 0 Then
                _graphBuild.PlotAreaMarginLeft = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike PlotAreaMarginLeft, this setter and the top and bottom margin setters pass any value,
    ''' negative ones included, straight to the builder.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the length of the plot area right margin. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(50)> _
    Public Property PlotAreaMarginRight() As Integer
        Get
            Return _graphBuild.PlotAreaMarginRight
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginRight = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the length of the plot area top margin. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(50)> _
    Public Property PlotAreaMarginTop() As Integer
        Get
            Return _graphBuild.PlotAreaMarginTop
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginTop = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the length of the plot area bottom margin. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(50)> _
    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return _graphBuild.PlotAreaMarginBottom
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginBottom = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the gap between the plot area of the graph and the value labels. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(10)> _
    Public Property ValueLabelGap() As Integer
        Get
            Return _graphBuild.ValueLabelGap
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueLabelGap = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the gap between the plot area of the graph and the item labels. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(10)> _
    Public Property ItemLabelGap() As Integer
        Get
            Return _graphBuild.ItemLabelGap
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelGap = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the following width properties are forwarded without any range check in this class.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the width of the plot area border lines. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(2)> _
    Public Property PlotAreaBorderLineWidth() As Integer
        Get
            Return _graphBuild.PlotAreaBorderLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaBorderLineWidth = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the width of the value base line. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(1)> _
    Public Property ValueBaseLineWidth() As Integer
        Get
            Return _graphBuild.ValueBaseLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueBaseLineWidth = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the width of the value scale lines. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(1)> _
    Public Property ValueScaleLineWidth() As Integer
        Get
            Return _graphBuild.ValueScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueScaleLineWidth = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the width of the item scale lines. The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(1)> _
    Public Property ItemScaleLineWidth() As Integer
        Get
            Return _graphBuild.ItemScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemScaleLineWidth = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the width of the series lines (polygonal lines). The unit to be used is pixel."), _
     CategoryAttribute("Graph"), _
     DefaultValue(1)> _
    Public Property SeriesLineWidth() As Integer
        Get
            Return _graphBuild.SeriesLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.SeriesLineWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' No DefaultValue attribute: the designer's 3 by 3 default is expressed by
    ''' ShouldSerializeMarkerSize and ResetMarkerSize near the end of the class.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the size of markers. The unit to be used is pixel."), _
     CategoryAttribute("Graph")> _
    Public Property MarkerSize() As Size
        Get
            Return _graphBuild.MarkerSize
        End Get
        Set(ByVal Value As Size)
            _graphBuild.MarkerSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Default is Control.DefaultFont, handled by ShouldSerializeValueLabelFont and
    ''' ResetValueLabelFont; ItemLabelFont follows the same pattern.
    ''' </summary>
    <DescriptionAttribute("Font of the value labels."), _
    CategoryAttribute("Graph")> _
    Public Property ValueLabelFont() As System.Drawing.Font
        Get
            Return _graphBuild.ValueLabelFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _graphBuild.ValueLabelFont = Value
        End Set
    End Property

    <DescriptionAttribute("Font of the item labels."), _
    CategoryAttribute("Graph")> _
    Public Property ItemLabelFont() As System.Drawing.Font
        Get
            Return _graphBuild.ItemLabelFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _graphBuild.ItemLabelFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults for this and the other color properties come from the ShouldSerialize/Reset pairs
    ''' at the end: white for both back colors, gray for the border and base lines, light gray for
    ''' both scale lines, black for both label colors and for the series default.
    ''' </summary>
    <DescriptionAttribute("Value that indicates the graph area background color."), _
     CategoryAttribute("Graph")> _
    Public Property GraphAreaBackColor() As System.Drawing.Color
        Get
            Return _graphBuild.GraphAreaBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.GraphAreaBackColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the plot area background color."), _
     CategoryAttribute("Graph")> _
    Public Property PlotAreaBackColor() As System.Drawing.Color
        Get
            Return _graphBuild.PlotAreaBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.PlotAreaBackColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the plot area border lines."), _
    CategoryAttribute("Graph")> _
   Public Property PlotAreaBorderLineColor() As System.Drawing.Color
        Get
            Return _graphBuild.PlotAreaBorderLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.PlotAreaBorderLineColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the value base line."), _
    CategoryAttribute("Graph")> _
   Public Property ValueBaseLineColor() As System.Drawing.Color
        Get
            Return _graphBuild.ValueBaseLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.ValueBaseLineColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the value scale lines."), _
    CategoryAttribute("Graph")> _
   Public Property ValueScaleLineColor() As System.Drawing.Color
        Get
            Return _graphBuild.ValueScaleLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.ValueScaleLineColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the item scale lines."), _
    CategoryAttribute("Graph")> _
    Public Property ItemScaleLineColor() As System.Drawing.Color
        Get
            Return _graphBuild.ItemScaleLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.ItemScaleLineColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the value labels."), _
    CategoryAttribute("Graph")> _
    Public Property ValueLabelColor() As System.Drawing.Color
        Get
            Return _graphBuild.ValueLabelColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.ValueLabelColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates color of the item labels."), _
    CategoryAttribute("Graph")> _
    Public Property ItemLabelColor() As System.Drawing.Color
        Get
            Return _graphBuild.ItemLabelColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.ItemLabelColor = Value
        End Set
    End Property

    <DescriptionAttribute("Value that indicates the default color of the series."), _
    CategoryAttribute("Graph")> _
    Public Property SeriesDefaultColor() As System.Drawing.Color
        Get
            Return _graphBuild.SeriesDefaultColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _graphBuild.SeriesDefaultColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives callers the builder itself, so they can change settings without going through this
    ''' wrapper, for example setting a negative left margin that PlotAreaMarginLeft would have
    ''' ignored.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property GraphBuild() As AwGraphBuild
        Get
            Return _graphBuild
        End Get
    End Property

    ''' <summary>
    ''' Read from the builder, so it is the same PictureBox that was passed to AwGraphBuild in the
    ''' constructor.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property DisplayPanel() As System.Windows.Forms.PictureBox
        Get
            Return _graphBuild.DisplayPanel
        End Get
    End Property

    ''' <summary>
    ''' Hidden from the property grid, so the series count is meant to be set from code; the value
    ''' is stored and interpreted entirely by the builder.
    ''' </summary>
    <Browsable(False)> _
    Public Property SeriesCount() As Integer
        Get
            Return _graphBuild.SeriesCount
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.SeriesCount = Value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property LastItemIndex() As Integer
        Get
            Return _graphBuild.LastItemIndex
        End Get
    End Property

    ''' <summary>
    ''' Kept alongside CurrentPageNumber as a separate builder value; MovePage below takes a page
    ''' number, not an index.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property CurrentPageIndex() As Integer
        Get
            Return _graphBuild.CurrentPageIndex
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property CurrentPageNumber() As Integer
        Get
            Return _graphBuild.CurrentPageNumber
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property PageCount() As Integer
        Get
            Return _graphBuild.PageCount
        End Get
    End Property

    ''' <summary>
    ''' Returns whatever array the builder returns; no copy is made in this class, so callers get
    ''' the builder's array reference as given.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SeriesName() As String()
        Get
            Return _graphBuild.SeriesName
        End Get
    End Property

    ''' <summary>
    ''' Same pass-through as SeriesName; per-series colors sit beside SeriesDefaultColor, and how
    ''' the two interact is decided by the builder.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SeriesColor() As Color()
        Get
            Return _graphBuild.SeriesColor
        End Get
    End Property

    ''' <summary>
    ''' Data is addressed by item index and series index; the update flag is forwarded unchanged,
    ''' and whether the panel is redrawn because of it is decided by AwGraphBuild.
    ''' </summary>
    Public Sub SetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, ByVal value As Single, ByVal update As Boolean)
        Call _graphBuild.SetValue(itemIndex, seriesIndex, value, update)
    End Sub

    Public Function GetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer) As Single
        Return _graphBuild.GetValue(itemIndex, seriesIndex)
    End Function

    ''' <summary>
    ''' Removes one stored value rather than overwriting it with a number, so a cleared slot differs
    ''' from one set to zero as far as the builder distinguishes them.
    ''' </summary>
    Public Sub ClearValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, ByVal update As Boolean)
        Call _graphBuild.ClearValue(itemIndex, seriesIndex, update)
    End Sub

    ''' <summary>
    ''' Text for one item index; the item labels are drawn using ItemLabelFont and ItemLabelColor
    ''' and spaced by ItemLabelInterval in the builder.
    ''' </summary>
    Public Sub SetItemText(ByVal itemIndex As Integer, ByVal itemText As String, ByVal update As Boolean)
        Call _graphBuild.SetItemText(itemIndex, itemText, update)
    End Sub

    Public Function GetItemText(ByVal itemIndex As Integer) As String
        Return _graphBuild.GetItemText(itemIndex)
    End Function

    Public Sub ClearItemText(ByVal itemIndex As Integer, ByVal update As Boolean)
        Call _graphBuild.ClearItemText(itemIndex, update)
    End Sub

    ''' <summary>
    ''' Clears builder state in one call instead of a ClearValue or ClearItemText per slot; the
    ''' update flag is forwarded unchanged.
    ''' </summary>
    Public Sub Reset(ByVal update As Boolean)
        Call _graphBuild.Reset(update)
    End Sub

    ''' <summary>
    ''' Takes no flag, unlike the other mutating methods, and simply asks the builder to refresh its
    ''' panel.
    ''' </summary>
    Public Sub UpdateDisplayPanel()
        Call _graphBuild.UpdateDisplayPanel()
    End Sub

    ''' <summary>
    ''' The paging methods all forward to the builder, which tracks the current page and PageCount;
    ''' each passes its update flag through unchanged.
    ''' </summary>
    Public Sub MoveFirstPage(ByVal update As Boolean)
        Call _graphBuild.MoveFirstPage(update)
    End Sub

    Public Sub MovePreviousPage(ByVal update As Boolean)
        Call _graphBuild.MovePreviousPage(update)
    End Sub

    Public Sub MoveNextPage(ByVal update As Boolean)
        Call _graphBuild.MoveNextPage(update)
    End Sub

    Public Sub MoveLastPage(ByVal update As Boolean)
        Call _graphBuild.MoveLastPage(update)
    End Sub

    ''' <summary>
    ''' destPageNum is a page number in the sense of CurrentPageNumber, not CurrentPageIndex; any
    ''' range handling is the builder's.
    ''' </summary>
    Public Sub MovePage(ByVal destPageNum As Integer, ByVal update As Boolean)
        Call _graphBuild.MovePage(destPageNum, update)
    End Sub

    ''' <summary>
    ''' Found by name by the Windows Forms designer: True means MarkerSize differs from its 3 by 3
    ''' default and must be written into generated code. Either dimension alone is enough, e.g. a
    ''' size of 3 by 5 gives False Or True, which is True.
    ''' </summary>
    Private Function ShouldSerializeMarkerSize() As Boolean
        Return (_graphBuild.MarkerSize.Width <> 3) Or _
               (_graphBuild.MarkerSize.Height <> 3)
    End Function

    ''' <summary>
    ''' Called by the property grid's Reset command; it must restore the exact size
    ''' ShouldSerializeMarkerSize treats as default, or the property would still show as changed
    ''' after a reset.
    ''' </summary>
    Private Sub ResetMarkerSize()
        _graphBuild.MarkerSize = New Size(3, 3)
    End Sub

    ''' <summary>
    ''' Compares by reference identity, not by font equality, so a separately created Font with the
    ''' same family and size as Control.DefaultFont still counts as changed and is serialized.
    ''' </summary>
    Private Function ShouldSerializeValueLabelFont() As Boolean
        Return (Not _graphBuild.ValueLabelFont Is Control.DefaultFont)
    End Function

    ''' <summary>
    ''' Assigns the shared Control.DefaultFont object itself, which is what makes the reference test
    ''' in ShouldSerializeValueLabelFont return False afterwards.
    ''' </summary>
    Private Sub ResetValueLabelFont()
        _graphBuild.ValueLabelFont = Control.DefaultFont
    End Sub

    ''' <summary>
    ''' Same identity comparison as for the value label font; ResetItemLabelFont restores the shared
    ''' default instance.
    ''' </summary>
    Private Function ShouldSerializeItemLabelFont() As Boolean
        Return (Not _graphBuild.ItemLabelFont Is Control.DefaultFont)
    End Function

    Private Sub ResetItemLabelFont()
        _graphBuild.ItemLabelFont = Control.DefaultFont
    End Sub

    ''' <summary>
    ''' Color.Equals also compares how the color was created, so Color.FromArgb(255, 255, 255) does
    ''' not equal Color.White and would be serialized even though it looks identical.
    ''' </summary>
    Private Function ShouldSerializeGraphAreaBackColor() As Boolean
        Return (Not _graphBuild.GraphAreaBackColor.Equals(Color.White))
    End Function

    ''' <summary>
    ''' Restores the named Color.White, the one value for which ShouldSerializeGraphAreaBackColor
    ''' returns False.
    ''' </summary>
    Private Sub ResetGraphAreaBackColor()
        _graphBuild.GraphAreaBackColor = Color.White
    End Sub

    Private Function ShouldSerializePlotAreaBackColor() As Boolean
        Return (Not _graphBuild.PlotAreaBackColor.Equals(Color.White))
    End Function

    Private Sub ResetPlotAreaBackColor()
        _graphBuild.PlotAreaBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Border and base line both default to gray; the two scale-line colors default to light gray.
    ''' </summary>
    Private Function ShouldSerializePlotAreaBorderLineColor() As Boolean
        Return (Not _graphBuild.PlotAreaBorderLineColor.Equals(Color.Gray))
    End Function

    Private Sub ResetPlotAreaBorderLineColor()
        _graphBuild.PlotAreaBorderLineColor = Color.Gray
    End Sub

    Private Function ShouldSerializeValueBaseLineColor() As Boolean
        Return (Not _graphBuild.ValueBaseLineColor.Equals(Color.Gray))
    End Function

    Private Sub ResetValueBaseLineColor()
        _graphBuild.ValueBaseLineColor = Color.Gray
    End Sub

    Private Function ShouldSerializeValueScaleLineColor() As Boolean
        Return (Not _graphBuild.ValueScaleLineColor.Equals(Color.LightGray))
    End Function

    Private Sub ResetValueScaleLineColor()
        _graphBuild.ValueScaleLineColor = Color.LightGray
    End Sub

    Private Function ShouldSerializeItemScaleLineColor() As Boolean
        Return (Not _graphBuild.ItemScaleLineColor.Equals(Color.LightGray))
    End Function

    Private Sub ResetItemScaleLineColor()
        _graphBuild.ItemScaleLineColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Both label colors and the series default color use black as their designer default.
    ''' </summary>
    Private Function ShouldSerializeValueLabelColor() As Boolean
        Return (Not _graphBuild.ValueLabelColor.Equals(Color.Black))
    End Function

    Private Sub ResetValueLabelColor()
        _graphBuild.ValueLabelColor = Color.Black
    End Sub

    Private Function ShouldSerializeItemLabelColor() As Boolean
        Return (Not _graphBuild.ItemLabelColor.Equals(Color.Black))
    End Function

    Private Sub ResetItemLabelColor()
        _graphBuild.ItemLabelColor = Color.Black
    End Sub

    ''' <summary>
    ''' Only the default series color has a designer default here; the per-series SeriesColor array
    ''' is read-only and not browsable.
    ''' </summary>
    Private Function ShouldSerializeSeriesDefaultColor() As Boolean
        Return (Not _graphBuild.SeriesDefaultColor.Equals(Color.Black))
    End Function

    Private Sub ResetSeriesDefaultColor()
        _graphBuild.SeriesDefaultColor = Color.Black
    End Sub

End Class
End Namespace
