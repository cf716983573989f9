Imports System.IO
Imports NetGraph
Imports Telsano.Graph
Imports Telsano.PrintPreview

Namespace Tests
''' <summary>The jobs of the Visual Basic .NET edition (part 005), through its FormMain.</summary>
Public Class VbnEditionTests

    ''' <summary>
    ''' The form's graph control, read by field name.
    ''' </summary>
    Private Shared Function Graph(ByVal frm As FormMain) As AwGraph
        Return CType(Field(frm, "awGraph1"), AwGraph)
    End Function

    ''' <summary>
    ''' The page label's text, shown as "current  /  count".
    ''' </summary>
    Private Shared Function PageLabel(ByVal frm As FormMain) As String
        Return CType(Field(frm, "labelPageCount"), Label).Text
    End Function

    <Fact>
    Public Sub StartupSetsThreeSeriesAndAskedYesStartsAutomaticInput()
        ' Answering Yes must leave the input timer running, with three series already named and
        ' coloured.
        Dim frm As FormMain = OpenFormMain(DialogResult.Yes)
        Dim g As AwGraph = Graph(frm)
        Assert.Equal(3, g.SeriesCount)
        Assert.Equal("Series 2", g.SeriesName(1))
        Assert.Equal(Color.Green, g.SeriesColor(2))
        Assert.True(CType(Field(frm, "timer1"), Timer).Enabled)
        Assert.True(CType(Field(frm, "buttonPreview"), Button).Enabled)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AutomaticInputAddsAnItemEachTickAndKeepsTheLastPage()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        Assert.False(CType(Field(frm, "timer1"), Timer).Enabled)
        CType(Field(frm, "radioItemRange2"), RadioButton).Checked = True   ' ten items a page
        CType(Field(frm, "checkKeepLast"), CheckBox).Checked = True
        ' 25 ticks add items 0 to 24, which at ten a page is 3 pages. Keep-last holds the view on
        ' page 3, and item 25 stays empty.
        For i As Integer = 1 To 25
            Click(frm, "timer1_Tick")
        Next
        Assert.Equal("3  /  3", PageLabel(frm))
        Assert.False(Single.IsNaN(Graph(frm).GetValue(24, 2)))
        Assert.True(Single.IsNaN(Graph(frm).GetValue(25, 0)))

        ' Moving to the first page unchecks keep-last. Three moves next then stop at page 3 of 3.
        Click(frm, "buttonMoveFirst_Click")
        Assert.Equal("1  /  3", PageLabel(frm))
        Assert.False(CType(Field(frm, "checkKeepLast"), CheckBox).Checked)
        Click(frm, "buttonMoveNext_Click")
        Click(frm, "buttonMoveNext_Click")
        Click(frm, "buttonMoveNext_Click")
        Assert.Equal("3  /  3", PageLabel(frm))

        ' Reset clears the data and leaves a single page.
        Click(frm, "buttonReset_Click")
        Assert.Equal("1  /  1", PageLabel(frm))
        Assert.True(Single.IsNaN(Graph(frm).GetValue(0, 0)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SetStoresTheValuesAndClearsAnUncheckedSeriesOrABadNumber()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        CType(Field(frm, "radioDataManual"), RadioButton).Checked = True
        CType(Field(frm, "numericSetIndex"), NumericUpDown).Value = 4
        CType(Field(frm, "textSeries1"), TextBox).Text = "12.5"
        CType(Field(frm, "textSeries2"), TextBox).Text = "-3"
        CType(Field(frm, "textSeries3"), TextBox).Text = "7"
        CType(Field(frm, "textItemText"), TextBox).Text = "fourth"
        Click(frm, "buttonSet_Click")
        Dim g As AwGraph = Graph(frm)
        Assert.Equal(12.5F, g.GetValue(4, 0))
        Assert.Equal(-3.0F, g.GetValue(4, 1))
        Assert.Equal("fourth", g.GetItemText(4))

        ' A value that is not a number, and an unchecked series, are each written as NaN. The
        ' checked series 3 still takes its 7.
        CType(Field(frm, "textSeries1"), TextBox).Text = "twelve"
        CType(Field(frm, "checkSeries2"), CheckBox).Checked = False
        Click(frm, "buttonSet_Click")
        Assert.True(Single.IsNaN(g.GetValue(4, 0)))
        Assert.True(Single.IsNaN(g.GetValue(4, 1)))
        Assert.Equal(7.0F, g.GetValue(4, 2))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub InputPutsEachRowAtTheTypedItemPosition()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        CType(Field(frm, "radioDataManual"), RadioButton).Checked = True
        For row As Integer = 0 To 3
            ' Each row is typed at its own item position, so rows 0 to 3 hold 10 to 13. After a
            ' save, reset and load, row 3 must still read 13.
            CType(Field(frm, "numericSetIndex"), NumericUpDown).Text = row.ToString()
            CType(Field(frm, "textSeries1"), TextBox).Text = (row + 10).ToString()
            Click(frm, "buttonSet_Click")
        Next
        For row As Integer = 0 To 3
            Assert.Equal(row + 10.0F, Graph(frm).GetValue(row, 0))
        Next
        Dim file As String = Path.GetTempFileName()
        Assert.True(CBool(Invoke(frm, "writeData", file)))
        Click(frm, "buttonReset_Click")
        Assert.True(CBool(Invoke(frm, "readData", file)))
        Assert.Equal(13.0F, Graph(frm).GetValue(3, 0))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DisplayOptionsChangeTheGraph()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        Dim g As AwGraph = Graph(frm)
        CType(Field(frm, "radioCrossBorderFalse"), RadioButton).Checked = True
        Assert.False(g.CrossBorder)
        ' The second colour choice turns series 1 and its label magenta. The second range choice
        ' sets the range to -1 to 1.
        CType(Field(frm, "radioColor2"), RadioButton).Checked = True
        Assert.Equal(Color.Magenta, g.SeriesColor(0))
        Assert.Equal(Color.Magenta, CType(Field(frm, "labelSeries1"), Label).BackColor)
        CType(Field(frm, "radioValueRange2"), RadioButton).Checked = True
        Assert.Equal(1.0F, g.MaxValue)
        Assert.Equal(-1.0F, g.MinValue)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SavedDataOpensAgainAndAFileOfAnotherProgramIsRefused()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        Dim g As AwGraph = Graph(frm)
        g.SetValue(0, 0, 1.5F, False)
        g.SetValue(1, 2, -2.25F, False)
        g.SetItemText(1, "second", False)
        SetField(frm, "_entryItemIndex", 2)
        Dim file As String = Path.GetTempFileName()
        Assert.True(CBool(Invoke(frm, "writeData", file)))

        Click(frm, "buttonReset_Click")
        Assert.True(CBool(Invoke(frm, "readData", file)))
        Assert.Equal(1.5F, g.GetValue(0, 0))
        ' An item never set in a series loads back as NaN.
        Assert.True(Single.IsNaN(g.GetValue(0, 1)))
        Assert.Equal(-2.25F, g.GetValue(1, 2))
        Assert.Equal("second", g.GetItemText(1))

        Dim other As String = Path.GetTempFileName()
        ' Renaming the AppName in the file makes it another program's, and it is refused. So is
        ' data without a tab, an empty path, and a write into a folder that cannot exist because
        ' its parent is a file.
        IO.File.WriteAllText(other, IO.File.ReadAllText(file).Replace("<AppName>" & Application.ProductName, "<AppName>Other"))
        Assert.False(CBool(Invoke(frm, "readData", other)))
        Dim noTab As String = Path.GetTempFileName()
        IO.File.WriteAllText(noTab, "<AppData><Data><d>no tab</d></Data></AppData>")
        Assert.False(CBool(Invoke(frm, "readData", noTab)))
        Assert.False(CBool(Invoke(frm, "readData", "")))
        Assert.False(CBool(Invoke(frm, "writeData", Path.Combine(file, "no-folder", "x.xml"))))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ClickingAPointShowsItsValue()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        Dim g As AwGraph = Graph(frm)
        g.SetValue(5, 1, 40.0F, True)
        Dim panel As PictureBox = CType(Field(g, "pictureDisplayPanel"), PictureBox)
        ' The point is where item 5's value of 40 is drawn on the panel. A left press there shows
        ' the popup with that series' value.
        Dim point As PointF = CType(Invoke(g.GraphBuild, "getValueDrawPointF", Field(g.GraphBuild, "_graphicsDisplayPanel"), 5, 40.0F, True), PointF)
        Invoke(g.GraphBuild, "displayPanel_MouseDown", panel, New MouseEventArgs(MouseButtons.Left, 1, CInt(point.X), CInt(point.Y), 0))
        Dim popup As Label = CType(Field(g.GraphBuild, "_popupInfoLabel"), Label)
        Assert.True(popup.Visible)
        Assert.Equal("Series 2 = 40", popup.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PreviewShowsEveryPageInBothStyles()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        Dim g As AwGraph = Graph(frm)
        g.PageBreakInterval = 10
        ' A value at item 24 makes 25 items, so 3 charts at 10 a page. Style 1 gives 3 pages, and
        ' style 2, at two charts a page, gives 2.
        g.SetValue(24, 0, 10.0F, False)
        ' Style 1 shows a chart a page, style 2 two charts a page.
        For Each style As KeyValuePair(Of String, Integer) In {New KeyValuePair(Of String, Integer)("radioPreview1", 3), New KeyValuePair(Of String, Integer)("radioPreview2", 2)}
            CType(Field(frm, style.Key), RadioButton).Checked = True
            Click(frm, "buttonPreview_Click")
            Dim preview As Form = Application.OpenForms(Application.OpenForms.Count - 1)
            Dim control As AwPrintPreview = CType(Field(preview, "awPrintPreview1"), AwPrintPreview)
            Assert.Equal(style.Value, control.PageCount)
            control.MoveLastPage()
            Assert.Equal(style.Value, control.PageNumber)
            ' A scale of 9 is capped at 5.
            control.PreviewScale = 9.0F
            Assert.Equal(5.0F, control.PreviewScale)
            preview.Close()
        Next
        frm.Dispose()
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("Telsano.dll")>
    Public Sub ThePaperSizeReadsBackWhatItWritesInACultureWithADecimalComma(ByVal library As String)
        ' An empty name tests this part's preview. Otherwise the library's, found by the same full
        ' name, is used.
        Dim part As Reflection.Assembly = If(library = "", GetType(AwPrintPreview).Assembly, Reflection.Assembly.LoadFrom(Path.Combine(Bin, library)))
        Dim converter As ComponentModel.TypeConverter = ComponentModel.TypeDescriptor.GetProperties(part.GetType("Telsano.PrintPreview.AwPrintPreview"))("PaperSize").Converter
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture writes a decimal comma. The paper size must convert to a string and back
        ' unchanged, and the thread's culture is restored in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim size As AwPaperSizeF = CType(converter.ConvertFromString(converter.ConvertToString(New AwPaperSizeF(210.5F, 297.25F))), AwPaperSizeF)
            Assert.Equal(210.5F, size.Width)
            Assert.Equal(297.25F, size.Height)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub HelpReadmeWithoutTheFileSaysSo()
        Dim frm As FormMain = OpenFormMain(DialogResult.No)
        ' The test depends on no readme beside the program. Opening it must then answer with
        ' exactly one message.
        Assert.False(IO.File.Exists(Path.Combine(Application.StartupPath, "Readme_En.txt")))
        Assert.Equal("Readme file is not found.|", Answering(DialogResult.OK, Sub() Click(frm, "menuHelpReadme_Click")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsAttributes()
        ' The About box must show the product, the current edition and a version starting "1.4".
        Dim about As New FormDlgAbout
        about.Show()
        Assert.Equal("NetGraph", CType(Field(about, "labelProduct"), Label).Text)
        Assert.Equal(AppValue.EditionName, CType(Field(about, "labelEdition"), Label).Text)
        Assert.StartsWith("1.4 ( 1.4.0", CType(Field(about, "labelVersion"), Label).Text)
        Assert.NotEqual("", CType(Field(about, "labelCopyright"), Label).Text)
        about.Dispose()
    End Sub
End Class
End Namespace
