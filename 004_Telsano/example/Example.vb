''' <summary>
''' Fills the library's graph control with a few points and opens both preview windows on its
''' graph; each preview pages through, zooms and prints from its own tool bar.
''' </summary>
Module Example
    <STAThread()> _
    Sub Main()
        Dim form As New Form With {.Text = "Graph and preview example", .ClientSize = New Size(640, 400)}
        ' The referenced edition holds a graph control of the same full name, so this library's own
        ' is created from its assembly and used late-bound.
        Dim graph As Object = Activator.CreateInstance(GetType(Telsano.FormPreview01).Assembly.GetType("Telsano.Graph.AwGraph"))
        graph.Dock = DockStyle.Fill
        graph.PageBreakInterval = 10
        For i As Integer = 0 To 24
            graph.SetValue(i, 0, CSng(60 * Math.Sin(i / 4.0)), False)
            graph.SetItemText(i, "No." & i, False)
        Next
        graph.UpdateDisplayPanel()
        form.Controls.Add(graph)
        AddHandler form.Shown, Sub()
                                   Call New Telsano.FormPreview01(graph.GraphBuild).Show()
                                   Call New Telsano.FormPreview02(graph.GraphBuild).Show()
                               End Sub
        Application.Run(form)
    End Sub
End Module
