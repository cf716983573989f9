Imports System.IO
Imports System.Reflection
Imports Telsano.Graph

Namespace Tests
''' <summary>
''' The rules of part 005's AwGraphBuild that every edition's jobs rest on; the theories run them
''' on the builder of the same name in each part that has its own (late-bound, from bin/).
''' </summary>
Public Class AwGraphBuildTests

    ''' <summary>
    ''' Builds part 005's own builder on a 400 by 300 picture box, with the compile-time type, so
    ''' the Facts below run against this part only.
    ''' </summary>
    Private Shared Function NewBuild() As AwGraphBuild
        Return New AwGraphBuild(New PictureBox With {.Size = New Size(400, 300)})
    End Function

    ''' <summary>Part 005 ("") and the parts in bin/ that hold a builder of their own.</summary>
    Public Shared ReadOnly Parts As New TheoryData(Of String) From {"", "NetGraph_SE_VB2005_En.exe", "NetGraph_PE_CS2005_En.exe", "TelsanoGraph.dll"}

    ''' <summary>
    ''' An empty name picks the assembly that holds the compile-time AwGraphBuild; any other is
    ''' loaded from Bin. The type is then found by its full name in that assembly, and the result is
    ''' returned as Object so each part's builder is driven late-bound.
    ''' </summary>
    Private Shared Function NewBuildOf(ByVal file As String) As Object
        Dim part As [Assembly] = If(file = "", GetType(AwGraphBuild).Assembly, [Assembly].LoadFrom(Path.Combine(Bin, file)))
        Return Activator.CreateInstance(part.GetType("Telsano.Graph.AwGraphBuild"), New PictureBox With {.Size = New Size(400, 300)})
    End Function

    <Theory>
    <MemberData(NameOf(Parts))>
    Public Sub AnIntervalChangeKeepsTheCurrentPageAndRoomForIt(ByVal file As String)
        Dim b As Object = NewBuildOf(file)
        b.PageBreakInterval = 10
        b.SetValue(30, 0, 1.0F, False)
        ' A value at item 30 makes items 0 to 30, which at 10 a page gives 4 pages, so page 2
        ' exists.
        b.MovePage(2, False)
        b.PageBreakInterval = 5
        Assert.Equal(2, b.CurrentPageNumber)
        ' Nine moves from page 2 would pass the end. At 5 a page, items 0 to 30 make 7 pages, and
        ' the move stops on page 7.
        For i As Integer = 1 To 9
            b.MoveNextPage(False)
        Next
        Assert.Equal(7, b.CurrentPageNumber)
        ' At 100 a page all 31 items fit on page 1, so the current page is pulled back to 1.
        b.PageBreakInterval = 100
        Assert.Equal(1, b.CurrentPageNumber)
        ' With 1000 a page, item 10000 lies on the page of items 10000 to 10999. Reading 10999
        ' must give NaN rather than fail, so the builder keeps room for the whole current page.
        b.SetValue(10000, 0, 1.0F, False)
        b.PageBreakInterval = 1000
        Assert.True(Single.IsNaN(b.GetValue(10999, 0)))
    End Sub

    <Theory>
    <MemberData(NameOf(Parts))>
    Public Sub PrintingSizesThePlotAreaAndLabelsByTheSettingsInUseAndAPanelMayBeEmpty(ByVal file As String)
        Dim b As Object = NewBuildOf(file)
        b.PrintSettings.PlotAreaMarginLeft = 20.0F
        b.PrintSettings.PlotAreaMarginRight = 20.0F
        b.PrintSettings.PlotAreaBorderLineColor = Color.Blue
        b.PrintSettings.ValueLabelFont = New Font(FontFamily.GenericSansSerif, 40.0F)
        b.UsePrintSettings = True
        Dim page As New Bitmap(300, 200)
        Using g As Graphics = Graphics.FromImage(page)
            b.PrintGraph(g, 0, New PointF(0, 0), New SizeF(300, 200))
            ' Keeps the largest x of any blue pixel, or -1 if none is blue.
            Dim right As Integer = -1
            For x As Integer = 0 To page.Width - 1
                For y As Integer = 0 To page.Height - 1
                    If page.GetPixel(x, y).ToArgb() = Color.Blue.ToArgb() Then right = x
                Next
            Next
            Assert.InRange(right, 278, 282)

            ' With print settings off, the label height must come from the display's
            ' ValueLabelFont, measured on the same Graphics, and not from the 40-point print font.
            b.UsePrintSettings = False
            b.PrintGraph(g, 0, New PointF(0, 0), New SizeF(300, 200))
            Assert.Equal(g.MeasureString(" ", CType(b.ValueLabelFont, Font)).Height, CSng(Field(b, "_valueLabelFontHeight")))
        End Using

        ' Shrinking the panel to nothing and back checks that its image is remade at the new size
        ' after an empty one.
        Dim panel As PictureBox = CType(Field(b, "_displayPanel"), PictureBox)
        panel.Size = Size.Empty
        panel.Size = New Size(200, 100)
        Assert.Equal(New Size(200, 100), panel.Image.Size)
    End Sub

    <Fact>
    Public Sub ValueRangeRejectsAnEmptyRangeAndKeepsTheBaseInside()
        Dim b As AwGraphBuild = NewBuild()
        ' A negative maximum is refused here and 100 reads back. A base of 150 is refused too, and
        ' the base reads 0.
        b.MaxValue = -100.0F
        Assert.Equal(100.0F, b.MaxValue)
        b.BaseValue = 150.0F
        Assert.Equal(0.0F, b.BaseValue)
        ' This maximum is kept, and the base of 0, now above it, is moved down to -50. A minimum
        ' of -20, above that maximum, is then refused and -100 stays.
        b.MaxValue = -50.0F
        Assert.Equal(-50.0F, b.BaseValue)
        b.MinValue = -20.0F
        Assert.Equal(-100.0F, b.MinValue)
        ' With the range 10 to 80, the base of -50 is pulled up to the new minimum of 10.
        b.MaxValue = 80.0F
        b.MinValue = 10.0F
        Assert.Equal(10.0F, b.BaseValue)
        ' An interval of 0 is replaced by 100.
        b.PageBreakInterval = 0
        Assert.Equal(100, b.PageBreakInterval)
    End Sub

    <Fact>
    Public Sub PagesFollowTheLastItemAndNavigationStaysInside()
        Dim b As AwGraphBuild = NewBuild()
        b.PageBreakInterval = 10
        ' Item text at 24 makes 25 items, which at 10 a page gives 3 pages.
        b.SetItemText(24, "last", False)
        Assert.Equal(3, b.PageCount)
        ' A negative item and a value at item 30 in series 1 leave the count at 3. Neither write
        ' extends the pages here.
        b.SetValue(-1, 0, 5.0F, False)
        b.SetValue(30, 1, 5.0F, False)
        Assert.Equal(3, b.PageCount)
        b.MoveLastPage(False)
        b.MoveNextPage(False)
        Assert.Equal(3, b.CurrentPageNumber)
        b.MovePage(9, False)
        Assert.Equal(3, b.CurrentPageNumber)
        b.MovePage(0, False)
        b.MovePreviousPage(False)
        Assert.Equal(1, b.CurrentPageNumber)
        ' The same 25 items at 5 a page give 5 pages.
        b.PageBreakInterval = 5
        Assert.Equal(5, b.PageCount)
    End Sub

    <Fact>
    Public Sub DataGrowsPastTheFirstArraysAndASeriesChangeStartsAfresh()
        Dim b As AwGraphBuild = NewBuild()
        b.SeriesCount = 2
        b.SeriesName(1) = "Kept"
        b.SetValue(3, 1, 7.5F, False)
        ' Item 20000 forces the arrays to grow, and the value at item 3 in series 1 must survive
        ' that.
        b.SetValue(20000, 0, -1.0F, False)
        Assert.Equal(7.5F, b.GetValue(3, 1))
        Assert.Equal(-1.0F, b.GetValue(20000, 0))
        Assert.True(Single.IsNaN(b.GetValue(20001, 0)))
        ' Writing NaN clears a stored value.
        b.SetValue(3, 1, Single.NaN, False)
        Assert.True(Single.IsNaN(b.GetValue(3, 1)))

        ' Changing the series count keeps the names already set and names the new series by its
        ' number. The data is cleared, leaving one page and last item 0.
        b.SeriesCount = 3
        Assert.Equal("Kept", b.SeriesName(1))
        Assert.Equal("Series3", b.SeriesName(2))
        Assert.Equal(1, b.PageCount)
        Assert.Equal(0, b.LastItemIndex)
    End Sub
End Class
End Namespace
