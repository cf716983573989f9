' Wraps a graph builder in a designer-visible control: the constructor creates one AwGraphBuild
' around pictureDisplayPanel, and every property and method below only forwards to it. Simple
' settings carry DefaultValue attributes so the designer can tell which values to write out. Size,
' Font and Color settings use ShouldSerialize/Reset method pairs, because their defaults cannot be
' written as attribute constants. Data, label and page calls pass their arguments to the builder
' unchanged. Any range checks, the handling of the update flags and the drawing are done by the
' builder.
Imports System.ComponentModel

Namespace Telsano.Graph
Public Class AwGraph

#Region " Constructor "

    ''' <summary>
    ''' Builds the designer-defined children first and only then creates the builder, handing it
    ''' pictureDisplayPanel as InitializeComponent leaves it; any property access before the builder
    ''' is assigned would fail on a null reference.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _graphBuild = New AwGraphBuild(pictureDisplayPanel)

    End Sub

#End Region

#Region " Private Variables "

    ''' <summary>
    ''' The control's only state: every appearance setting, value, item text and page position lives
    ''' in this builder, so reading a property always reflects the builder's current value. It is
    ''' assigned once in the constructor and never replaced.
    ''' </summary>
    Private _graphBuild As AwGraphBuild

#End Region

#Region " Properties for Graph Appearance "

    ''' <summary>
    ''' DefaultValue only tells the designer which value needs no serialization; it does not set the
    ''' builder's starting value, so the builder must itself start at True for the two to agree.
    ''' </summary>
    <DefaultValue(True), _
     Category("Graph"), _
    Description("<value>Value that indicates whether the data of graph crosses with the border lines.")> _
    Public Property CrossBorder() As Boolean
        Get
            Return _graphBuild.CrossBorder
        End Get
        Set(Value As Boolean)
            _graphBuild.CrossBorder = Value
        End Set
    End Property

    ''' <summary>
    ''' RefreshProperties.Repaint makes the property grid redraw all its values after this one
    ''' changes, so any values the builder derives from the new maximum show at once. The value is
    ''' passed on as given.
    ''' </summary>
    <DefaultValue(100.0!), _
     Category("Graph"), _
    Description("Value that indicates the maximum that can be displayed on the graph."), _
    RefreshProperties(RefreshProperties.Repaint)> _
    Public Property MaxValue() As Single
        Get
            Return _graphBuild.MaxValue
        End Get
        Set(ByVal value As Single)
            _graphBuild.MaxValue = value
        End Set
    End Property

    ''' <summary>
    ''' With the declared defaults the range runs from -100 to 100, with BaseValue 0 in the middle;
    ''' like MaxValue, this repaints the property grid after each change.
    ''' </summary>
    <DefaultValue(-100.0!), _
     Category("Graph"), _
    Description("Value that indicates the minimum that can be displayed on the graph."), _
    RefreshProperties(RefreshProperties.Repaint)> _
    Public Property MinValue() As Single
        Get
            Return _graphBuild.MinValue
        End Get
        Set(ByVal value As Single)
            _graphBuild.MinValue = value
        End Set
    End Property

    ''' <summary>
    ''' No Repaint hint here, so the property grid does not refresh other values when the base value
    ''' changes.
    ''' </summary>
    <DefaultValue(0.0!), _
     Category("Graph"), _
    Description("Value that indicates the base value of the graph.")> _
    Public Property BaseValue() As Single
        Get
            Return _graphBuild.BaseValue
        End Get
        Set(ByVal value As Single)
            _graphBuild.BaseValue = value
        End Set
    End Property

    ''' <summary>
    ''' Integer setting with a declared default of 100, stored without checks; its effect on paging,
    ''' PageCount and CurrentPageIndex is worked out by the builder.
    ''' </summary>
    <DefaultValue(100I), _
     Category("Graph"), _
    Description("Value that indicates the page break interval.")> _
    Public Property PageBreakInterval() As Integer
        Get
            Return _graphBuild.PageBreakInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PageBreakInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Scale line and label spacing are separate settings, so lines and labels can use different
    ''' steps; both default to 20 value units.
    ''' </summary>
    <DefaultValue(20.0!), _
     Category("Graph"), _
    Description("Value that indicates the interval of the value scale lines.")> _
    Public Property ValueScaleLineInterval() As Single
        Get
            Return _graphBuild.ValueScaleLineInterval
        End Get
        Set(ByVal Value As Single)
            _graphBuild.ValueScaleLineInterval = Value
        End Set
    End Property

    <DefaultValue(20.0!), _
     Category("Graph"), _
    Description("Value that indicates the interval of the value labels.")> _
    Public Property ValueLabelInterval() As Single
        Get
            Return _graphBuild.ValueLabelInterval
        End Get
        Set(ByVal Value As Single)
            _graphBuild.ValueLabelInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Item-axis counterpart of the value intervals, declared as Integer because it counts items
    ''' rather than values.
    ''' </summary>
    <DefaultValue(10I), _
     Category("Graph"), _
    Description("Value that indicates the interval of the item scale lines.")> _
    Public Property ItemScaleLineInterval() As Integer
        Get
            Return _graphBuild.ItemScaleLineInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemScaleLineInterval = Value
        End Set
    End Property

    <DefaultValue(10I), _
     Category("Graph"), _
    Description("Value that indicates the interval of the item labels.")> _
    Public Property ItemLabelInterval() As Integer
        Get
            Return _graphBuild.ItemLabelInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' The left margin is the only one of the four whose setter screens its input.
    ''' </summary>
    <DefaultValue(50I), _
     Category("Graph"), _
    Description("Value that indicates the length of the plot area left margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return _graphBuild.PlotAreaMarginLeft
        End Get
        Set(ByVal Value As Integer)
            ' A negative value is silently ignored: setting -5 leaves the previous margin (for
            ' example 50) in place, and no exception is raised.
            If 0 <= Value Then _graphBuild.PlotAreaMarginLeft = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the left margin, the value goes to the builder without a sign check.
    ''' </summary>
    <DefaultValue(50I), _
     Category("Graph"), _
    Description("Value that indicates the length of the plot area right margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginRight() As Integer
        Get
            Return _graphBuild.PlotAreaMarginRight
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginRight = Value
        End Set
    End Property

    <DefaultValue(50I), _
     Category("Graph"), _
    Description("Value that indicates the length of the plot area top margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginTop() As Integer
        Get
            Return _graphBuild.PlotAreaMarginTop
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginTop = Value
        End Set
    End Property

    <DefaultValue(50I), _
     Category("Graph"), _
    Description("Value that indicates the length of the plot area bottom margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return _graphBuild.PlotAreaMarginBottom
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginBottom = Value
        End Set
    End Property

    ''' <summary>
    ''' Both label gaps are measured in pixels from the plot area edge, as the descriptions say, and
    ''' are passed on without checks.
    ''' </summary>
    <DefaultValue(10I), _
     Category("Graph"), _
    Description("Value that indicates the gap between the plot area of the graph and the value labels. The unit to be used is pixel.")> _
    Public Property ValueLabelGap() As Integer
        Get
            Return _graphBuild.ValueLabelGap
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueLabelGap = Value
        End Set
    End Property

    <DefaultValue(10I), _
     Category("Graph"), _
    Description("Value that indicates the gap between the plot area of the graph and the item labels. The unit to be used is pixel.")> _
    Public Property ItemLabelGap() As Integer
        Get
            Return _graphBuild.ItemLabelGap
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelGap = Value
        End Set
    End Property

    ''' <summary>
    ''' The line widths below are Integer pixel values forwarded unchanged; whether zero or negative
    ''' widths are accepted depends on the builder.
    ''' </summary>
    <DefaultValue(2I), _
     Category("Graph"), _
    Description("Value that indicates the width of the plot area border lines. The unit to be used is pixel.")> _
    Public Property PlotAreaBorderLineWidth() As Integer
        Get
            Return _graphBuild.PlotAreaBorderLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaBorderLineWidth = Value
        End Set
    End Property

    <DefaultValue(1I), _
     Category("Graph"), _
    Description("Value that indicates the width of the value base line. The unit to be used is pixel.")> _
    Public Property ValueBaseLineWidth() As Integer
        Get
            Return _graphBuild.ValueBaseLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueBaseLineWidth = Value
        End Set
    End Property

    <DefaultValue(1I), _
     Category("Graph"), _
    Description("Value that indicates the width of the value scale lines. The unit to be used is pixel.")> _
    Public Property ValueScaleLineWidth() As Integer
        Get
            Return _graphBuild.ValueScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueScaleLineWidth = Value
        End Set
    End Property

    <DefaultValue(1I), _
     Category("Graph"), _
    Description("Value that indicates the width of the item scale lines. The unit to be used is pixel.")> _
    Public Property ItemScaleLineWidth() As Integer
        Get
            Return _graphBuild.ItemScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemScaleLineWidth = Value
        End Set
    End Property

    <DefaultValue(1I), _
     Category("Graph"), _
    Description("Value that indicates the width of the series lines (polygonal lines). The unit to be used is pixel.")> _
    Public Property SeriesLineWidth() As Integer
        Get
            Return _graphBuild.SeriesLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.SeriesLineWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Size is a structure, so its default cannot be given in a DefaultValue attribute; the
    ''' designer finds ShouldSerializeMarkerSize and ResetMarkerSize by naming convention instead.
    ''' </summary>
    <Category("Graph"), _
     Description("Value that indicates the size of markers. The unit to be used is pixel.")> _
    Public Property MarkerSize() As Size
        Get
            Return _graphBuild.MarkerSize
        End Get
        Set(ByVal Value As Size)
            _graphBuild.MarkerSize = Value
        End Set
    End Property
    ''' <summary>
    ''' True when either side differs from 3, so (3, 4) is written to designer code and (3, 3) is
    ''' not. Or evaluates both comparisons, which is harmless here.
    ''' </summary>
    Private Function ShouldSerializeMarkerSize() As Boolean
        Return _graphBuild.MarkerSize.Width <> 3 _
               Or _graphBuild.MarkerSize.Height <> 3
    End Function
    ''' <summary>
    ''' Invoked by the property grid's Reset command; restores the 3 by 3 size that
    ''' ShouldSerializeMarkerSize treats as the default.
    ''' </summary>
    Private Sub ResetMarkerSize()
        _graphBuild.MarkerSize = New Size(3, 3)
    End Sub

    ''' <summary>
    ''' Font has no DefaultValue here; serialization and reset go through the two methods that
    ''' follow.
    ''' </summary>
    <Category("Graph"), _
     Description("Font of the value labels.")> _
    Public Property ValueLabelFont() As Font
        Get
            Return _graphBuild.ValueLabelFont
        End Get
        Set(ByVal Value As Font)
            _graphBuild.ValueLabelFont = Value
        End Set
    End Property
    ''' <summary>
    ''' Compares references, not font settings: a separate Font object with the same family and size
    ''' as Control.DefaultFont still counts as changed and is serialized.
    ''' </summary>
    Private Function ShouldSerializeValueLabelFont() As Boolean
        Return _graphBuild.ValueLabelFont IsNot Control.DefaultFont
    End Function
    ''' <summary>
    ''' Assigns the shared Control.DefaultFont instance itself, which is what makes
    ''' ShouldSerializeValueLabelFont return False afterwards.
    ''' </summary>
    Private Sub ResetValueLabelFont()
        _graphBuild.ValueLabelFont = Control.DefaultFont
    End Sub

    <Category("Graph"), _
     Description("Font of the item labels.")> _
    Public Property ItemLabelFont() As Font
        Get
            Return _graphBuild.ItemLabelFont
        End Get
        Set(ByVal Value As Font)
            _graphBuild.ItemLabelFont = Value
        End Set
    End Property
    ''' <summary>
    ''' Same reference test as for the value label font; only the exact Control.DefaultFont instance
    ''' counts as unchanged.
    ''' </summary>
    Private Function ShouldSerializeItemLabelFont() As Boolean
        Return _graphBuild.ItemLabelFont IsNot Control.DefaultFont
    End Function
    Private Sub ResetItemLabelFont()
        _graphBuild.ItemLabelFont = Control.DefaultFont
    End Sub

    ''' <summary>
    ''' Color defaults are kept in the ShouldSerialize/Reset pair below rather than in an attribute.
    ''' </summary>
    <Category("Graph"), _
     Description("Value that indicates the graph area background color.")> _
    Public Property GraphAreaBackColor() As Color
        Get
            Return _graphBuild.GraphAreaBackColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.GraphAreaBackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Color.Equals also compares how a color was created, so Color.FromArgb(255, 255, 255) is not
    ''' equal to Color.White and is serialized even though it looks identical.
    ''' </summary>
    Private Function ShouldSerializeGraphAreaBackColor() As Boolean
        Return _graphBuild.GraphAreaBackColor.Equals(Color.White) = False
    End Function
    ''' <summary>
    ''' Assigning the named Color.White makes the ShouldSerialize test above return False again.
    ''' </summary>
    Private Sub ResetGraphAreaBackColor()
        _graphBuild.GraphAreaBackColor = Color.White
    End Sub

    <Category("Graph"), _
     Description("Value that indicates the plot area background color.")> _
    Public Property PlotAreaBackColor() As Color
        Get
            Return _graphBuild.PlotAreaBackColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.PlotAreaBackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Same default and the same Equals rule as the graph area color, so FromArgb(255, 255, 255)
    ''' also counts as changed here.
    ''' </summary>
    Private Function ShouldSerializePlotAreaBackColor() As Boolean
        Return _graphBuild.PlotAreaBackColor.Equals(Color.White) = False
    End Function
    Private Sub ResetPlotAreaBackColor()
        _graphBuild.PlotAreaBackColor = Color.White
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the plot area border lines.")> _
    Public Property PlotAreaBorderLineColor() As Color
        Get
            Return _graphBuild.PlotAreaBorderLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.PlotAreaBorderLineColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Default is the named Color.Gray; any other color, including an ARGB color of the same shade,
    ''' is serialized.
    ''' </summary>
    Private Function ShouldSerializePlotAreaBorderLineColor() As Boolean
        Return _graphBuild.PlotAreaBorderLineColor.Equals(Color.Gray) = False
    End Function
    Private Sub ResetPlotAreaBorderLineColor()
        _graphBuild.PlotAreaBorderLineColor = Color.Gray
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the value base line.")> _
    Public Property ValueBaseLineColor() As Color
        Get
            Return _graphBuild.ValueBaseLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueBaseLineColor = Value
        End Set
    End Property
    ''' <summary>
    ''' The base line shares Gray as its default with the plot area border.
    ''' </summary>
    Private Function ShouldSerializeValueBaseLineColor() As Boolean
        Return _graphBuild.ValueBaseLineColor.Equals(Color.Gray) = False
    End Function
    Private Sub ResetValueBaseLineColor()
        _graphBuild.ValueBaseLineColor = Color.Gray
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the value scale lines.")> _
    Public Property ValueScaleLineColor() As Color
        Get
            Return _graphBuild.ValueScaleLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueScaleLineColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Both kinds of scale line default to the named Color.LightGray.
    ''' </summary>
    Private Function ShouldSerializeValueScaleLineColor() As Boolean
        Return _graphBuild.ValueScaleLineColor.Equals(Color.LightGray) = False
    End Function
    Private Sub ResetValueScaleLineColor()
        _graphBuild.ValueScaleLineColor = Color.LightGray
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the item scale lines.")> _
    Public Property ItemScaleLineColor() As Color
        Get
            Return _graphBuild.ItemScaleLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ItemScaleLineColor = Value
        End Set
    End Property
    Private Function ShouldSerializeItemScaleLineColor() As Boolean
        Return _graphBuild.ItemScaleLineColor.Equals(Color.LightGray) = False
    End Function
    Private Sub ResetItemScaleLineColor()
        _graphBuild.ItemScaleLineColor = Color.LightGray
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the value labels.")> _
    Public Property ValueLabelColor() As Color
        Get
            Return _graphBuild.ValueLabelColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueLabelColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Labels default to the named Color.Black; ResetValueLabelColor restores exactly that value.
    ''' </summary>
    Private Function ShouldSerializeValueLabelColor() As Boolean
        Return _graphBuild.ValueLabelColor.Equals(Color.Black) = False
    End Function
    Private Sub ResetValueLabelColor()
        _graphBuild.ValueLabelColor = Color.Black
    End Sub

    <Category("Graph"), _
     Description("Value that indicates color of the item labels.")> _
    Public Property ItemLabelColor() As Color
        Get
            Return _graphBuild.ItemLabelColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ItemLabelColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Item labels use the same Black default and Equals test as the value labels.
    ''' </summary>
    Private Function ShouldSerializeItemLabelColor() As Boolean
        Return _graphBuild.ItemLabelColor.Equals(Color.Black) = False
    End Function
    Private Sub ResetItemLabelColor()
        _graphBuild.ItemLabelColor = Color.Black
    End Sub

    <Category("Graph"), _
     Description("Value that indicates the default color of the series.")> _
    Public Property SeriesDefaultColor() As Color
        Get
            Return _graphBuild.SeriesDefaultColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.SeriesDefaultColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Default for series drawn with Black; how SeriesColor entries relate to this default is up to
    ''' the builder.
    ''' </summary>
    Private Function ShouldSerializeSeriesDefaultColor() As Boolean
        Return _graphBuild.SeriesDefaultColor.Equals(Color.Black) = False
    End Function
    Private Sub ResetSeriesDefaultColor()
        _graphBuild.SeriesDefaultColor = Color.Black
    End Sub

#End Region

    ''' <summary>
    ''' Hidden from the property grid, yet it gives direct access to the builder, so settings
    ''' changed through it skip the checks on this control's setters, such as the left margin sign
    ''' test.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property GraphBuild() As AwGraphBuild
        Get
            Return _graphBuild
        End Get
    End Property

    ''' <summary>
    ''' Returns whatever panel the builder reports, not the pictureDisplayPanel field directly.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property DisplayPanel() As PictureBox
        Get
            Return _graphBuild.DisplayPanel
        End Get
    End Property

    ''' <summary>
    ''' Browsable(False) only hides this from the property grid; it is still a public read-write
    ''' property, and resizing the series is handled by the builder.
    ''' </summary>
    <Browsable(False)> _
    Public Property SeriesCount() As Integer
        Get
            Return _graphBuild.SeriesCount
        End Get
        Set(ByVal value As Integer)
            _graphBuild.SeriesCount = value
        End Set
    End Property

    ''' <summary>
    ''' The read-only properties below report paging and data state that the builder keeps; the
    ''' control caches none of it.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property LastItemIndex() As Integer
        Get
            Return _graphBuild.LastItemIndex
        End Get
    End Property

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
    ''' Returns the builder's array as is; whether changes made to it reach the builder depends on
    ''' whether the builder hands out its own array.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SeriesName() As String()
        Get
            Return _graphBuild.SeriesName
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SeriesColor() As Color()
        Get
            Return _graphBuild.SeriesColor
        End Get
    End Property

    ''' <summary>
    ''' Item and series indexes, the value and the update flag reach the builder unchanged; index
    ''' checking is done there.
    ''' </summary>
    Public Sub SetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, ByVal value As Single, ByVal update As Boolean)
        _graphBuild.SetValue(itemIndex, seriesIndex, value, update)
    End Sub

    ''' <summary>
    ''' Reads back through the builder, so the result reflects ClearValue and Reset calls made
    ''' through either this control or GraphBuild.
    ''' </summary>
    Public Function GetValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer) As Single
        Return _graphBuild.GetValue(itemIndex, seriesIndex)
    End Function

    Public Sub ClearValue(ByVal itemIndex As Integer, ByVal seriesIndex As Integer, ByVal update As Boolean)
        _graphBuild.ClearValue(itemIndex, seriesIndex, update)
    End Sub

    ''' <summary>
    ''' Item text is keyed by item index only, so all series share one label per item.
    ''' </summary>
    Public Sub SetItemText(ByVal itemIndex As Integer, ByVal itemText As String, ByVal update As Boolean)
        _graphBuild.SetItemText(itemIndex, itemText, update)
    End Sub

    Public Function GetItemText(ByVal itemIndex As Integer) As String
        Return _graphBuild.GetItemText(itemIndex)
    End Function

    Public Sub ClearItemText(ByVal itemIndex As Integer, ByVal update As Boolean)
        _graphBuild.ClearItemText(itemIndex, update)
    End Sub

    ''' <summary>
    ''' Forwards the update flag like the other data calls; what Reset clears is up to the builder.
    ''' </summary>
    Public Sub Reset(ByVal update As Boolean)
        _graphBuild.Reset(update)
    End Sub

    ''' <summary>
    ''' Public entry point for redrawing the panel, and the only way to redraw without changing data
    ''' or page.
    ''' </summary>
    Public Sub UpdateDisplayPanel()
        _graphBuild.UpdateDisplayPanel()
    End Sub

    ''' <summary>
    ''' The page moves below all forward an update flag; the page bounds and the effect on
    ''' CurrentPageIndex are handled by the builder.
    ''' </summary>
    Public Sub MoveFirstPage(ByVal update As Boolean)
        _graphBuild.MoveFirstPage(update)
    End Sub

    Public Sub MovePreviousPage(ByVal update As Boolean)
        _graphBuild.MovePreviousPage(update)
    End Sub

    Public Sub MoveNextPage(ByVal update As Boolean)
        _graphBuild.MoveNextPage(update)
    End Sub

    Public Sub MoveLastPage(ByVal update As Boolean)
        _graphBuild.MoveLastPage(update)
    End Sub

    ''' <summary>
    ''' Takes a page number, while both CurrentPageIndex and CurrentPageNumber are exposed above;
    ''' callers should check which of the two the builder expects here.
    ''' </summary>
    Public Sub MovePage(ByVal destPageNum As Integer, ByVal update As Boolean)
        _graphBuild.MovePage(destPageNum, update)
    End Sub

End Class
End Namespace
