' Holds the layout and appearance values for drawing a graph: plot area margins, label gaps, line
' widths, marker size, label fonts, and colors for the background, lines, labels and series. Each
' property reads or writes its backing field directly, with no checks, so any value, including
' negatives, Nothing or an empty array, is stored exactly as given. Nothing here assigns starting
' values, so until a caller sets them the Single fields are 0, MarkerSize is a zero SizeF, each
' Color is Color.Empty, and the fonts and the series color array are Nothing.
Namespace Telsano.Graph

    Public Class AwPrintSettings

        ''' <summary>
        ''' Margins around the plot area, one per side, kept as Single so fractional drawing units
        ''' can be stored without rounding.
        ''' </summary>
        Private _plotAreaMarginLeft As Single
        Private _plotAreaMarginRight As Single
        Private _plotAreaMarginTop As Single
        Private _plotAreaMarginBottom As Single
        ''' <summary>
        ''' Spacing between the value labels and the item labels and whatever they sit beside; both
        ''' start at 0 until set.
        ''' </summary>
        Private _valueLabelGap As Single
        Private _itemLabelGap As Single
        ''' <summary>
        ''' Pen widths for the plot border, the value base line, the two scale line sets and the
        ''' series lines; a width of 0 is stored as is.
        ''' </summary>
        Private _plotAreaBorderLineWidth As Single
        Private _valueBaseLineWidth As Single
        Private _valueScaleLineWidth As Single
        Private _itemScaleLineWidth As Single
        Private _seriesLineWidth As Single
        ''' <summary>
        ''' Width and height of a series marker, held as one SizeF so both dimensions are set
        ''' together.
        ''' </summary>
        Private _markerSize As SizeF
        ''' <summary>
        ''' Fonts are reference types, so these fields keep the caller's own Font objects, and this
        ''' class never disposes them.
        ''' </summary>
        Private _valueLabelFont As Font
        Private _itemLabelFont As Font
        ''' <summary>
        ''' Fill colors for the whole graph area and for the plot area inside its margins.
        ''' </summary>
        Private _graphAreaBackColor As Color
        Private _plotAreaBackColor As Color
        Private _plotAreaBorderLineColor As Color
        Private _valueBaseLineColor As Color
        Private _valueScaleLineColor As Color
        Private _itemScaleLineColor As Color
        Private _valueLabelColor As Color
        Private _itemLabelColor As Color
        ''' <summary>
        ''' A single series color kept apart from the per-series array below; the shown code never
        ''' relates the two.
        ''' </summary>
        Private _seriesDefaultColor As Color
        ''' <summary>
        ''' Per-series colors; the array itself is held by reference, not copied.
        ''' </summary>
        Private _seriesColor() As Color

        ''' <summary>
        ''' Setting a margin does not touch the other three sides; each side is independent.
        ''' </summary>
        Public Property PlotAreaMarginLeft() As Single
            Get
                Return _plotAreaMarginLeft
            End Get
            Set(ByVal Value As Single)
                _plotAreaMarginLeft = Value
            End Set
        End Property
        Public Property PlotAreaMarginRight() As Single
            Get
                Return _plotAreaMarginRight
            End Get
            Set(ByVal Value As Single)
                _plotAreaMarginRight = Value
            End Set
        End Property
        Public Property PlotAreaMarginTop() As Single
            Get
                Return _plotAreaMarginTop
            End Get
            Set(ByVal Value As Single)
                _plotAreaMarginTop = Value
            End Set
        End Property
        Public Property PlotAreaMarginBottom() As Single
            Get
                Return _plotAreaMarginBottom
            End Get
            Set(ByVal Value As Single)
                _plotAreaMarginBottom = Value
            End Set
        End Property
        Public Property ValueLabelGap() As Single
            Get
                Return _valueLabelGap
            End Get
            Set(ByVal Value As Single)
                _valueLabelGap = Value
            End Set
        End Property
        Public Property ItemLabelGap() As Single
            Get
                Return _itemLabelGap
            End Get
            Set(ByVal Value As Single)
                _itemLabelGap = Value
            End Set
        End Property
        Public Property PlotAreaBorderLineWidth() As Single
            Get
                Return _plotAreaBorderLineWidth
            End Get
            Set(ByVal Value As Single)
                _plotAreaBorderLineWidth = Value
            End Set
        End Property
        Public Property ValueBaseLineWidth() As Single
            Get
                Return _valueBaseLineWidth
            End Get
            Set(ByVal Value As Single)
                _valueBaseLineWidth = Value
            End Set
        End Property
        Public Property ValueScaleLineWidth() As Single
            Get
                Return _valueScaleLineWidth
            End Get
            Set(ByVal Value As Single)
                _valueScaleLineWidth = Value
            End Set
        End Property
        Public Property ItemScaleLineWidth() As Single
            Get
                Return _itemScaleLineWidth
            End Get
            Set(ByVal Value As Single)
                _itemScaleLineWidth = Value
            End Set
        End Property
        Public Property SeriesLineWidth() As Single
            Get
                Return _seriesLineWidth
            End Get
            Set(ByVal Value As Single)
                _seriesLineWidth = Value
            End Set
        End Property
        ''' <summary>
        ''' The SizeF is a structure, so the getter returns a copy, and changing Width or Height on
        ''' that copy leaves the stored marker size unchanged until it is assigned back.
        ''' </summary>
        Public Property MarkerSize() As SizeF
            Get
                Return _markerSize
            End Get
            Set(ByVal Value As SizeF)
                _markerSize = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the same Font instance that was last assigned, or Nothing if none was set.
        ''' </summary>
        Public Property ValueLabelFont() As Font
            Get
                Return _valueLabelFont
            End Get
            Set(ByVal Value As Font)
                _valueLabelFont = Value
            End Set
        End Property
        Public Property ItemLabelFont() As Font
            Get
                Return _itemLabelFont
            End Get
            Set(ByVal Value As Font)
                _itemLabelFont = Value
            End Set
        End Property
        ''' <summary>
        ''' Color is a structure, so each get and set copies the value, and nothing outside can
        ''' change the stored color in place.
        ''' </summary>
        Public Property GraphAreaBackColor() As Color
            Get
                Return _graphAreaBackColor
            End Get
            Set(ByVal Value As Color)
                _graphAreaBackColor = Value
            End Set
        End Property
        Public Property PlotAreaBackColor() As Color
            Get
                Return _plotAreaBackColor
            End Get
            Set(ByVal Value As Color)
                _plotAreaBackColor = Value
            End Set
        End Property
        Public Property PlotAreaBorderLineColor() As Color
            Get
                Return _plotAreaBorderLineColor
            End Get
            Set(ByVal Value As Color)
                _plotAreaBorderLineColor = Value
            End Set
        End Property
        Public Property ValueBaseLineColor() As Color
            Get
                Return _valueBaseLineColor
            End Get
            Set(ByVal Value As Color)
                _valueBaseLineColor = Value
            End Set
        End Property
        Public Property ValueScaleLineColor() As Color
            Get
                Return _valueScaleLineColor
            End Get
            Set(ByVal Value As Color)
                _valueScaleLineColor = Value
            End Set
        End Property
        Public Property ItemScaleLineColor() As Color
            Get
                Return _itemScaleLineColor
            End Get
            Set(ByVal Value As Color)
                _itemScaleLineColor = Value
            End Set
        End Property
        Public Property ValueLabelColor() As Color
            Get
                Return _valueLabelColor
            End Get
            Set(ByVal Value As Color)
                _valueLabelColor = Value
            End Set
        End Property
        Public Property ItemLabelColor() As Color
            Get
                Return _itemLabelColor
            End Get
            Set(ByVal Value As Color)
                _itemLabelColor = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Color.Empty until a caller assigns a color.
        ''' </summary>
        Public Property SeriesDefaultColor() As Color
            Get
                Return _seriesDefaultColor
            End Get
            Set(ByVal Value As Color)
                _seriesDefaultColor = Value
            End Set
        End Property
        ''' <summary>
        ''' Getter and setter share the array reference, so writing an element of the returned
        ''' array, for example SeriesColor(0) = Color.Red, changes the stored colors without calling
        ''' the setter.
        ''' </summary>
        Public Property SeriesColor() As Color()
            Get
                Return _seriesColor
            End Get
            Set(ByVal Value As Color())
                _seriesColor = Value
            End Set
        End Property

    End Class

End Namespace
