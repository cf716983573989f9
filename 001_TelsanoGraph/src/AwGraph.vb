' A Windows Forms user control that exposes a line-graph engine to the designer and to code, while
' holding almost no logic of its own. The constructor builds one AwGraphBuild around the control's
' pictureDisplayPanel, and from then on every property getter, setter and public method forwards
' to that builder. Attributes on the properties set their property-grid category, description and
' designer default. For Size, Font and Color properties, paired ShouldSerialize/Reset methods
' supply the default instead. The builder must exist before any property is touched, so the
' constructor's order matters.
Imports System.ComponentModel

Public Class AwGraph

#Region "Variables..."
    ''' <summary>
    ''' The only state the control keeps. Every property and method reads or writes through this
    ''' builder, so the control holds no copy of any graph setting. In the shown code it is assigned
    ''' once, in the constructor, and never replaced.
    ''' </summary>
    Private _graphBuild As AwGraphBuild
#End Region

#Region "Methods..."
    ''' <summary>
    ''' Designer-created controls call this constructor, so it must leave the builder ready before
    ''' the designer applies any saved property values.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Runs after InitializeComponent so that pictureDisplayPanel has been set up before the
        ' builder receives it. Swapping the two lines would hand the builder a panel that does not
        ' exist yet.
        _graphBuild = New AwGraphBuild(Me.pictureDisplayPanel)
    End Sub
#End Region

#Region "Properties..."
    'cross_border
    <Category("Graph")> _
    <DefaultValue(True)> _
    <Description("<value>Value that indicates whether the data of graph crosses with the border lines.")> _
    Public Property CrossBorder() As Boolean
        Get
            ' DefaultValue(True) lets the designer skip writing this property while it equals
            ' True, and makes Reset in the property grid return it to True.
            Return _graphBuild.CrossBorder
        End Get
        Set(ByVal Value As Boolean)
            _graphBuild.CrossBorder = Value
        End Set
    End Property

    'Max_Value
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Category("Graph")> _
    <DefaultValue(100.0F)> _
    <Description("Value that indicates the maximum that can be displayed on the graph.")> _
    Public Property MaxValue() As Single
        Get
            ' RefreshProperties.Repaint makes the property grid re-read every property after this
            ' one changes. Any value the builder alters in response to a new maximum then shows up
            ' at once.
            Return _graphBuild.MaxValue
        End Get
        Set(ByVal Value As Single)
            _graphBuild.MaxValue = Value
        End Set
    End Property

    'Min_Value
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Category("Graph")> _
    <DefaultValue(-100.0F)> _
    <Description("Value that indicates the minimum that can be displayed on the graph.")> _
    Public Property MinValue() As Single
        Get
            Return _graphBuild.MinValue
        End Get
        Set(ByVal Value As Single)
            ' No comparison against MaxValue happens at this level; the value goes to the builder
            ' exactly as given.
            _graphBuild.MinValue = Value
        End Set
    End Property

    'Base_Point
    <Category("Graph")> _
    <DefaultValue(0.0F)> _
    <Description("Value that indicates the base value of the graph.")> _
    Public Property BaseValue() As Single
        Get
            Return _graphBuild.BaseValue
        End Get
        Set(ByVal Value As Single)
            ' Passed through unchecked, like MaxValue and MinValue; the control does not keep the
            ' base between the minimum and maximum.
            _graphBuild.BaseValue = Value
        End Set
    End Property

    'Page_Break_Interval
    <Category("Graph")> _
    <DefaultValue(100)> _
    <Description("Value that indicates the page break interval.")> _
    Public Property PageBreakInterval() As Integer
        Get
            Return _graphBuild.PageBreakInterval
        End Get
        Set(ByVal Value As Integer)
            ' An Integer, unlike the Single value-axis settings, because it counts items rather
            ' than measuring data values.
            _graphBuild.PageBreakInterval = Value
        End Set
    End Property
#End Region

    'ValueScaleL_Interval
    <Category("Graph")> _
    <DefaultValue(20.0F)> _
    <Description("Value that indicates the interval of the value scale lines.")> _
    Public Property ValueScaleLineInterval() As Single
        Get
            Return _graphBuild.ValueScaleLineInterval
        End Get
        Set(ByVal Value As Single)
            ' Value-axis spacing is a Single so that it can match fractional data ranges such as
            ' MinValue and MaxValue.
            _graphBuild.ValueScaleLineInterval = Value
        End Set
    End Property
    'ValueLabel_Interval
    <Category("Graph")> _
    <DefaultValue(20.0F)> _
    <Description("Value that indicates the interval of the value labels.")> _
    Public Property ValueLabelInterval() As Single
        Get
            Return _graphBuild.ValueLabelInterval
        End Get
        Set(ByVal Value As Single)
            _graphBuild.ValueLabelInterval = Value
        End Set
    End Property
    'ItemScaleL_Interval
    <Category("Graph")> _
    <DefaultValue(10)> _
    <Description("Value that indicates the interval of the item scale lines.")> _
    Public Property ItemScaleLineInterval() As Integer
        Get
            Return _graphBuild.ItemScaleLineInterval
        End Get
        Set(ByVal Value As Integer)
            ' Item-axis spacing is an Integer because it steps over item indices, the same indices
            ' that SetValue and SetItemText take.
            _graphBuild.ItemScaleLineInterval = Value
        End Set
    End Property
    'ItemLabel_Interval
    <Category("Graph")> _
    <DefaultValue(10)> _
    <Description("Value that indicates the interval of the item labels.")> _
    Public Property ItemLabelInterval() As Integer
        Get
            Return _graphBuild.ItemLabelInterval
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelInterval = Value
        End Set
    End Property

#Region "Margin_Size"
    'PlotAreaM_Left
    <Category("Graph")> _
    <DefaultValue(50)> _
    <Description("Value that indicates the length of the plot area left margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return _graphBuild.PlotAreaMarginLeft
        End Get
        Set(ByVal Value As Integer)
            ' Negative margins are dropped silently, and the builder keeps its previous value. For
            ' example, setting -5 while the margin is 50 leaves it at 50, and no exception is
            ' raised.
            If 0 <= Value Then
                _graphBuild.PlotAreaMarginLeft = Value
            End If
        End Set
    End Property
    'PlotAreaM_Right
    <Category("Graph")> _
    <DefaultValue(50)> _
    <Description("Value that indicates the length of the plot area right margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginRight() As Integer
        Get
            Return _graphBuild.PlotAreaMarginRight
        End Get
        Set(ByVal Value As Integer)
            ' Forwarded without the non-negative check used by PlotAreaMarginLeft.
            _graphBuild.PlotAreaMarginRight = Value
        End Set
    End Property

    'PlotAreaM_Top
    <Category("Graph")> _
    <DefaultValue(50)> _
    <Description("Value that indicates the length of the plot area top margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginTop() As Integer
        Get
            Return _graphBuild.PlotAreaMarginTop
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginTop = Value
        End Set
    End Property

    'PlotAreaM_Bottom
    <Category("Graph")> _
    <DefaultValue(50)> _
    <Description("Value that indicates the length of the plot area bottom margin. The unit to be used is pixel.")> _
    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return _graphBuild.PlotAreaMarginBottom
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.PlotAreaMarginBottom = Value
        End Set
    End Property
    'ValueLabel_Gap
    <Category("Graph")> _
    <DefaultValue(10)> _
    <Description("Value that indicates the gap between the plot area of the graph and the value labels. The unit to be used is pixel.")> _
    Public Property ValueLabelGap() As Integer
        Get
            Return _graphBuild.ValueLabelGap
        End Get
        Set(ByVal Value As Integer)
            ' Passed straight to the builder; the control adds no range handling for gaps.
            _graphBuild.ValueLabelGap = Value
        End Set
    End Property
    'ItemLabel_Gap
    <Category("Graph")> _
    <DefaultValue(10)> _
    <Description("Value that indicates the gap between the plot area of the graph and the item labels. The unit to be used is pixel.")> _
    Public Property ItemLabelGap() As Integer
        Get
            Return _graphBuild.ItemLabelGap
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemLabelGap = Value
        End Set
    End Property
#End Region

#Region "Line_Width"
    'PlotAreaBorderLine_Width
    <Category("Graph")> _
    <DefaultValue(2)> _
    <Description("Value that indicates the width of the plot area border lines. The unit to be used is pixel.")> _
    Public Property PlotAreaBorderLineWidth() As Integer
        Get
            Return _graphBuild.PlotAreaBorderLineWidth
        End Get
        Set(ByVal Value As Integer)
            ' Line widths are whole pixels; the control forwards them without checks.
            _graphBuild.PlotAreaBorderLineWidth = Value
        End Set
    End Property
    'ValueBaseLine_Width
    <Category("Graph")> _
    <DefaultValue(1)> _
    <Description("Value that indicates the width of the value base line. The unit to be used is pixel.")> _
    Public Property ValueBaseLineWidth() As Integer
        Get
            Return _graphBuild.ValueBaseLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueBaseLineWidth = Value
        End Set
    End Property
    'ValueScaleLine_Width
    <Category("Graph")> _
    <DefaultValue(1)> _
    <Description("Value that indicates the width of the value scale lines. The unit to be used is pixel.")> _
    Public Property ValueScaleLineWidth() As Integer
        Get
            Return _graphBuild.ValueScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ValueScaleLineWidth = Value
        End Set
    End Property
    'ItemScaleLine_Width
    <Category("Graph")> _
    <DefaultValue(1)> _
    <Description("Value that indicates the width of the item scale lines. The unit to be used is pixel.")> _
    Public Property ItemScaleLineWidth() As Integer
        Get
            Return _graphBuild.ItemScaleLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.ItemScaleLineWidth = Value
        End Set
    End Property
    'SeriesLine_Width
    <Category("Graph")> _
    <DefaultValue(1)> _
    <Description("Value that indicates the width of the series lines (polygonal lines). The unit to be used is pixel.")> _
    Public Property SeriesLineWidth() As Integer
        Get
            Return _graphBuild.SeriesLineWidth
        End Get
        Set(ByVal Value As Integer)
            _graphBuild.SeriesLineWidth = Value
        End Set
    End Property
#End Region

    'Marker_Size
    <Category("Graph")> _
    <Description("Value that indicates the size of markers. The unit to be used is pixel.")> _
    Public Property MarkerSize() As Size
        Get
            ' Has no DefaultValue attribute, because ShouldSerializeMarkerSize and ResetMarkerSize
            ' below treat 3 by 3 as the default.
            Return _graphBuild.MarkerSize
        End Get
        Set(ByVal Value As Size)
            _graphBuild.MarkerSize = Value
        End Set
    End Property

#Region "Font"
    'ValueLabel_Font
    <Category("Graph")> _
    <Description("Font of the value labels.")> _
    Public Property ValueLabelFont() As Font
        Get
            ' The default is defined by ShouldSerializeValueLabelFont and ResetValueLabelFont,
            ' which compare the font by object identity with Control.DefaultFont.
            Return _graphBuild.ValueLabelFont
        End Get
        Set(ByVal Value As Font)
            _graphBuild.ValueLabelFont = Value
        End Set
    End Property
    'ItemLabel_Font
    <Category("Graph")> _
    <Description("Font of the item labels.")> _
    Public Property ItemLabelFont() As Font
        Get
            Return _graphBuild.ItemLabelFont
        End Get
        Set(ByVal Value As Font)
            _graphBuild.ItemLabelFont = Value
        End Set
    End Property
#End Region

#Region "Color"
    'GraphAreaB_Color
    <Category("Graph")> _
    <Description("Value that indicates the graph area background color.")> _
    Public Property GraphAreaBackColor() As Color
        Get
            ' Each Color property in this region gets its default from a ShouldSerialize/Reset
            ' pair further down rather than from an attribute.
            Return _graphBuild.GraphAreaBackColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.GraphAreaBackColor = Value
        End Set
    End Property
    'PlotAreaB_Color
    <Category("Graph")> _
    <Description("Value that indicates the plot area background color.")> _
    Public Property PlotAreaBackColor() As Color
        Get
            Return _graphBuild.PlotAreaBackColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.PlotAreaBackColor = Value
        End Set
    End Property
    'PlotAreaBorderLine_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the plot area border lines.")> _
    Public Property PlotAreaBorderLineColor() As Color
        Get
            Return _graphBuild.PlotAreaBorderLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.PlotAreaBorderLineColor = Value
        End Set
    End Property
    'ValueBaseLine_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the value base line.")> _
    Public Property ValueBaseLineColor() As Color
        Get
            Return _graphBuild.ValueBaseLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueBaseLineColor = Value
        End Set
    End Property
    'ValueScaleLine_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the value scale lines.")> _
    Public Property ValueScaleLineColor() As Color
        Get
            Return _graphBuild.ValueScaleLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueScaleLineColor = Value
        End Set
    End Property
    'ItemScaleLine_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the item scale lines.")> _
    Public Property ItemScaleLineColor() As Color
        Get
            Return _graphBuild.ItemScaleLineColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ItemScaleLineColor = Value
        End Set
    End Property
    'ValueLabel_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the value labels.")> _
    Public Property ValueLabelColor() As Color
        Get
            Return _graphBuild.ValueLabelColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ValueLabelColor = Value
        End Set
    End Property
    'ItemLabel_Color
    <Category("Graph")> _
    <Description("Value that indicates color of the item labels.")> _
    Public Property ItemLabelColor() As Color
        Get
            Return _graphBuild.ItemLabelColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.ItemLabelColor = Value
        End Set
    End Property
    'Series_DefaultColor
    <Category("Graph")> _
    <Description("Value that indicates the default color of the series.")> _
    Public Property SeriesDefaultColor() As Color
        Get
            Return _graphBuild.SeriesDefaultColor
        End Get
        Set(ByVal Value As Color)
            _graphBuild.SeriesDefaultColor = Value
        End Set
    End Property
#End Region

   
    'GraphBuild
    <Browsable(False)> _
    Public ReadOnly Property GraphBuild() As AwGraphBuild
        Get
            ' Hands out the builder itself, so callers can use builder members that this control
            ' does not wrap. Browsable(False) keeps it out of the property grid.
            Return _graphBuild
        End Get
    End Property
    'DisplayPanel
    <Browsable(False)> _
    Public ReadOnly Property DisplayPanel() As PictureBox
        Get
            ' Returns the panel as the builder reports it, not the control's own field directly.
            Return _graphBuild.DisplayPanel
        End Get
    End Property

    'Series_Count
    <Browsable(False)> _
    Public Property SeriesCount() As Integer
        Get
            Return _graphBuild.SeriesCount
        End Get
        Set(ByVal Value As Integer)
            ' Hidden from the property grid but still writable from code; the new count is
            ' forwarded unchanged.
            _graphBuild.SeriesCount = Value
        End Set
    End Property
    'Last_Item_Index
    <Browsable(False)> _
    Public ReadOnly Property LastItemIndex() As Integer
        Get
            ' A read-only view of builder state. It changes as values are set or cleared, not
            ' through this control.
            Return _graphBuild.LastItemIndex
        End Get
    End Property
    'Current_Page_Index
    <Browsable(False)> _
    Public ReadOnly Property CurrentPageIndex() As Integer
        Get
            ' Paging state belongs to the builder; the Move methods below are the only ways this
            ' control changes it.
            Return _graphBuild.CurrentPageIndex
        End Get
    End Property
    'Current_Page_Number
    <Browsable(False)> _
    Public ReadOnly Property CurrentPageNumber() As Integer
        Get
            Return _graphBuild.CurrentPageNumber
        End Get
    End Property
    'Page_Count
    <Browsable(False)> _
    Public ReadOnly Property PageCount() As Integer
        Get
            ' Read together with CurrentPageNumber to decide whether MoveNextPage or
            ' MovePreviousPage has anywhere to go.
            Return _graphBuild.PageCount
        End Get
    End Property

    'Series_Name
    <Browsable(False)> _
    Public ReadOnly Property SeriesName() As String()
        Get
            ' Returns whatever array the builder supplies. The control does not copy it.
            Return _graphBuild.SeriesName
        End Get
    End Property

    'Series_Color
    <Browsable(False)> _
    Public ReadOnly Property SeriesColor() As Color()
        Get
            ' Like SeriesName, it returns the builder's array unaltered.
            Return _graphBuild.SeriesColor
        End Get
    End Property

#Region "Public_Methods"
    'SetValue
    Public Sub SetValue( _
    ByVal itemIndex As Integer, _
    ByVal seriesIndex As Integer, _
    ByVal value As Single, _
    ByVal update As Boolean)
        ' The item index comes before the series index here and in GetValue and ClearValue. The
        ' update flag is forwarded unchanged; the control itself performs no drawing.
        _graphBuild.SetValue(itemIndex, seriesIndex, value, update)
    End Sub
    'GetValue
    Public Function GetValue( _
    ByVal itemIndex As Integer, _
    ByVal seriesIndex As Integer) As Single
        ' Takes no update flag because reading does not change the graph.
        Return _graphBuild.GetValue(itemIndex, seriesIndex)
    End Function

    'ClearValue
    Public Sub ClearValue( _
    ByVal itemIndex As Integer, _
    ByVal seriesIndex As Integer, _
    ByVal update As Boolean)
        ' Uses the same item-then-series argument order as SetValue.
        _graphBuild.ClearValue(itemIndex, seriesIndex, update)
    End Sub

    'SetItemText
    Public Sub SetItemText( _
    ByVal itemIndex As Integer, _
    ByVal itemText As String, _
    ByVal update As Boolean)
        ' Item text is stored per item index, independent of the series.
        _graphBuild.SetItemText(itemIndex, itemText, update)
    End Sub
    'GetItemText
    Public Function GetItemText(ByVal itemIndex As Integer) As String
        Return _graphBuild.GetItemText(itemIndex)
    End Function

    'ClearItemText
    Public Sub ClearItemText( _
    ByVal itemIndex As Integer, _
    ByVal update As Boolean)
        _graphBuild.ClearItemText(itemIndex, update)
    End Sub

    'Reset
    Public Sub Reset(ByVal update As Boolean)
        ' Applies to the whole graph through the builder; the update flag is passed as given.
        _graphBuild.Reset(update)
    End Sub

    'UpdateDisplayPanel
    Public Sub UpdateDisplayPanel()
        ' The only method without an update flag; the request for a redraw goes straight to the
        ' builder.
        _graphBuild.UpdateDisplayPanel()
    End Sub
   
    'MoveFirstPage
    Public Sub MoveFirstPage(ByVal update As Boolean)
        ' Each paging call forwards its update flag so that a caller can move pages without an
        ' immediate redraw.
        _graphBuild.MoveFirstPage(update)
    End Sub
    'MovePreviousPage
    Public Sub MovePreviousPage(ByVal update As Boolean)
        _graphBuild.MovePreviousPage(update)
    End Sub
    'MoveNextPage
    Public Sub MoveNextPage(ByVal update As Boolean)
        _graphBuild.MoveNextPage(update)
    End Sub
    'MoveLastPage
    Public Sub MoveLastPage(ByVal update As Boolean)
        _graphBuild.MoveLastPage(update)
    End Sub
    'MovePage
    Public Sub MovePage(ByVal destPageNum As Integer, ByVal update As Boolean)
        ' destPageNum is passed unchanged; any bounds handling is left to the builder.
        _graphBuild.MovePage(destPageNum, update)
    End Sub
#End Region

#Region "Private_Methods"
    ''' <summary>
    ''' The designer finds ShouldSerializeX and ResetX pairs by name through reflection, so these
    ''' members work while private and must keep their exact names. Example: a marker size of (3,3)
    ''' returns False and is left out of generated code, while (4,4) returns True and is written.
    ''' </summary>
    Private Function ShouldSerializeMarkerSize() As Boolean
        Return (_graphBuild.MarkerSize <> New Size(3, 3))
    End Function
    Private Sub ResetMarkerSize()
        ' Restores the same 3 by 3 size that ShouldSerializeMarkerSize tests against, so the two
        ' must change together.
        _graphBuild.MarkerSize = New Size(3, 3)
    End Sub

    Private Function ShouldSerializeValueLabelFont() As Boolean
        ' Compares by reference, not by font settings. A separately created Font with the same
        ' family and size as Control.DefaultFont still returns True and is serialized; only the
        ' very same instance counts as the default.
        Return Not (_graphBuild.ValueLabelFont Is Control.DefaultFont)
    End Function
    Private Sub ResetValueLabelFont()
        ' Assigns the shared DefaultFont instance itself, so the reference check in
        ' ShouldSerializeValueLabelFont returns False right after a reset.
        _graphBuild.ValueLabelFont = Control.DefaultFont
    End Sub

    Private Function ShouldSerializeItemLabelFont() As Boolean
        ' Same identity rule as the value-label font: only the DefaultFont instance itself is
        ' treated as unchanged.
        Return Not (_graphBuild.ItemLabelFont Is Control.DefaultFont)
    End Function
    Private Sub ResetItemLabelFont()
        _graphBuild.ItemLabelFont = Control.DefaultFont
    End Sub

    Private Function ShouldSerializeGraphAreaBackColor() As Boolean
        ' Color.Equals compares the color's name and known-color state as well as its ARGB value.
        ' For example, Color.FromArgb(255, 255, 255) is not equal to Color.White, so it would be
        ' serialized.
        Return Not (_graphBuild.GraphAreaBackColor.Equals(Color.White))
    End Function
    Private Sub ResetGraphAreaBackColor()
        ' Must assign Color.White itself, not an equal ARGB value, for
        ' ShouldSerializeGraphAreaBackColor to return False afterward.
        _graphBuild.GraphAreaBackColor = Color.White
    End Sub

    Private Function ShouldSerializePlotAreaBackColor() As Boolean
        ' White is the default for both the plot area and the graph area backgrounds, with the
        ' same Equals rule.
        Return Not (_graphBuild.PlotAreaBackColor.Equals(Color.White))
    End Function
    Private Sub ResetPlotAreaBackColor()
        _graphBuild.PlotAreaBackColor = Color.White
    End Sub

    Private Function ShouldSerializePlotAreaBorderLineColor() As Boolean
        ' Gray is the default for the plot area border and, below, for the value base line.
        Return Not (_graphBuild.PlotAreaBorderLineColor.Equals(Color.Gray))
    End Function
    Private Sub ResetPlotAreaBorderLineColor()
        _graphBuild.PlotAreaBorderLineColor = Color.Gray
    End Sub

    Private Function ShouldSerializeValueBaseLineColor() As Boolean
        Return Not (_graphBuild.ValueBaseLineColor.Equals(Color.Gray))
    End Function
    Private Sub ResetValueBaseLineColor()
        _graphBuild.ValueBaseLineColor = Color.Gray
    End Sub

    Private Function ShouldSerializeValueScaleLineColor() As Boolean
        ' LightGray is the default for both kinds of scale line.
        Return Not (_graphBuild.ValueScaleLineColor.Equals(Color.LightGray))
    End Function
    Private Sub ResetValueScaleLineColor()
        _graphBuild.ValueScaleLineColor = Color.LightGray
    End Sub

    Private Function ShouldSerializeItemScaleLineColor() As Boolean
        Return Not (_graphBuild.ItemScaleLineColor.Equals(Color.LightGray))
    End Function
    Private Sub ResetItemScaleLineColor()
        _graphBuild.ItemScaleLineColor = Color.LightGray
    End Sub

    Private Function ShouldSerializeValueLabelColor() As Boolean
        ' Black is the default for the value labels, the item labels and the series default color.
        Return Not (_graphBuild.ValueLabelColor.Equals(Color.Black))
    End Function
    Private Sub ResetValueLabelColor()
        _graphBuild.ValueLabelColor = Color.Black
    End Sub

    Private Function ShouldSerializeItemLabelColor() As Boolean
        Return Not (_graphBuild.ItemLabelColor.Equals(Color.Black))
    End Function
    Private Sub ResetItemLabelColor()
        _graphBuild.ItemLabelColor = Color.Black
    End Sub

    Private Function ShouldSerializeSeriesDefaultColor() As Boolean
        ' The default for SeriesDefaultColor; the per-series colors in SeriesColor have no
        ' serialization pair here.
        Return Not (_graphBuild.SeriesDefaultColor.Equals(Color.Black))
    End Function
    Private Sub ResetSeriesDefaultColor()
        ' Returns the series default to Black, the value ShouldSerializeSeriesDefaultColor checks
        ' against.
        _graphBuild.SeriesDefaultColor = Color.Black
    End Sub
#End Region

End Class
