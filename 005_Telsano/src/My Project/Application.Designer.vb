Namespace My
    ' The program's start: FormMain is the startup form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.NetGraph.FormMain()
        End Sub
    End Class
End Namespace
