Imports System.IO
Imports System.Reflection
Imports NetGraph

Namespace Tests
''' <summary>
''' The Visual Basic 2005 Standard Edition (part 001). Its classes share full names with part
''' 005's, so they are reached late-bound from its own assembly.
''' </summary>
Public Class StandardEditionTests
    ''' <summary>
    ''' The edition's assembly is loaded from Bin once for the class.
    ''' </summary>
    Private Shared ReadOnly Edition As [Assembly] = [Assembly].LoadFrom(Path.Combine(Bin, "NetGraph_SE_VB2005_En.exe"))

    <Fact>
    Public Sub MainStartsTheStandardEditionWithoutOpenSaveAndPreview()
        Dim shown As String = ""
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The start question is answered No. Then the edition's main form,
                               ' found by its full name, has five controls' Enabled read and is
                               ' closed. Closing it ends the Application.Run inside the edition's
                               ' Main.
                               Dim forms As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToArray()
                               Dim box As Form = forms.FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                               Dim main As Form = forms.FirstOrDefault(Function(x) x.GetType().FullName = "Telsano.Graph.FormMain")
                               If box IsNot Nothing Then
                                   box.DialogResult = DialogResult.No
                               ElseIf main IsNot Nothing Then
                                   t.Stop()
                                   For Each name As String In {"menuFileOpen", "menuFileSave", "buttonPreview", "group8", "menuHelpAbout"}
                                       shown &= name & "=" & CStr(Field(main, name).Enabled) & " "
                                   Next
                                   main.Close()
                               End If
                           End Sub
        t.Start()
        Try
            ' Running the entry point sets AppValue.EditionName, the value read here. Other tests
            ' expect ProfessionalEdition, so Finally puts it back even if the run fails.
            Edition.EntryPoint.Invoke(Nothing, Nothing)
            Assert.Equal(AppEdition.StandardEdition, AppValue.EditionName)
        Finally
            AppValue.EditionName = AppEdition.ProfessionalEdition
        End Try
        Assert.Equal("menuFileOpen=False menuFileSave=False buttonPreview=False group8=False menuHelpAbout=True ", shown)
    End Sub

    <Fact>
    Public Sub InputPagesAndPopupWorkThroughThisEditionsGraph()
        Dim frm As Form = CType(Activator.CreateInstance(Edition.GetType("Telsano.Graph.FormMain")), Form)
        Answering(DialogResult.No, Sub() frm.Show())
        Dim g As Object = Field(frm, "AwGraph1")
        Assert.Equal(3, g.SeriesCount)
        ' Ten items a page: 12 ticks add items 0 to 11, which make 2 pages.
        CType(Field(frm, "radioItemRange2"), RadioButton).Checked = True
        For i As Integer = 1 To 12
            Click(frm, "timer1_Tick")
        Next
        Assert.Equal("2  /  2", CType(Field(frm, "labelPageCount"), Label).Text)

        CType(Field(frm, "radioDataManual"), RadioButton).Checked = True
        ' "x" is not a number, so series 1 at item 13 reads NaN, while series 2 takes 30.
        CType(Field(frm, "numericSetIndex"), NumericUpDown).Text = "13"
        CType(Field(frm, "textSeries1"), TextBox).Text = "x"
        CType(Field(frm, "textSeries2"), TextBox).Text = "30"
        Click(frm, "buttonSet_Click")
        Assert.True(Single.IsNaN(g.GetValue(13, 0)))
        Assert.Equal(30.0F, g.GetValue(13, 1))

        Dim build As Object = g.GraphBuild
        ' Page 2 holds items 10 to 19, so item 13 is at place 3 (13 - 10) on the page.
        g.MovePage(2, True)
        Dim point As PointF = CType(Invoke(build, "getValueDrawPointF", Field(build, "_graphicsDisplayPanel"), 3, 30.0F, True), PointF)
        Invoke(build, "displayPanel_MouseDown", Nothing, New MouseEventArgs(MouseButtons.Left, 1, CInt(point.X), CInt(point.Y), 0))
        Dim popup As Label = CType(Field(build, "_popupInfoLabel"), Label)
        Assert.True(popup.Visible)
        Assert.Equal("Series 2 = 30", popup.Text)
        ' Moving 5 pixels away from the point hides the popup again.
        Invoke(build, "displayPanel_MouseMove", Nothing, New MouseEventArgs(MouseButtons.None, 0, CInt(point.X) + 5, CInt(point.Y), 0))
        Assert.False(popup.Visible)

        Click(frm, "buttonReset_Click")
        Assert.Equal("1  /  1", CType(Field(frm, "labelPageCount"), Label).Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ABuilderWithoutAPanelDrawsOnItsOwnAndPrintsWithTheScaledSettings()
        ' The parameterless builder must make its own panel and put the popup label on it.
        Dim build As Object = Activator.CreateInstance(Edition.GetType("Telsano.Graph.AwGraphBuild"))
        Dim panel As PictureBox = CType(Field(build, "_displayPanel"), PictureBox)
        Assert.NotNull(panel)
        Assert.Same(panel, CType(Field(build, "_popupInfoLabel"), Label).Parent)
        Assert.Equal(15.0F, build.PrintSettings.PlotAreaMarginLeft)
        Assert.Equal(0.4F, build.PrintSettings.PlotAreaBorderLineWidth, 3)
        ' A display margin of 40 gives 12 in the synchronized print settings, that is 40 times
        ' 0.3.
        build.PlotAreaMarginLeft = 40
        Assert.Equal(12.0F, Field(build, "_printSettings_sync").PlotAreaMarginLeft, 3)
    End Sub
End Class
End Namespace
