Imports Telsano.Graph

Namespace Tests
''' <summary>The Visual Basic 2005 library (part 004): its preview form with the tool-strip preview control.</summary>
Public Class LibraryTests

    <Fact>
    Public Sub ToolStripPreviewPagesTwoChartsAPageAndZoomsInSteps()
        Dim build As New AwGraphBuild(New PictureBox With {.Size = New Size(400, 300)})
        build.PageBreakInterval = 10
        build.SetValue(24, 0, 1.0F, False)
        ' The library's classes share full names with part 005's, so they are used late-bound.
        Dim library As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(Bin, "Telsano.dll"))
        Dim preview As Form = CType(Activator.CreateInstance(library.GetType("Telsano.FormPreview02"), build), Form)
        preview.Show()
        Dim control As Object = Field(preview, "awPrintPreview1")
        Assert.Equal(2, control.PageCount)
        Click(control, "toolStripButtonNext_Click")
        Click(control, "toolStripButtonNext_Click")
        Assert.Equal(2, control.PageNumber)
        Click(control, "toolStripButtonFirst_Click")
        Assert.Equal(1, control.PageNumber)
        Click(control, "toolStripButtonUp_Click")
        Assert.Equal(1.25F, control.PreviewScale)
        control.PreviewScale = 0.1F
        Click(control, "toolStripButtonDown_Click")
        Assert.Equal(0.2F, control.PreviewScale)
        preview.Close()
    End Sub
End Class
End Namespace
