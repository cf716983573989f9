Imports System.IO
Imports System.Reflection

Namespace Tests
''' <summary>
''' Reaches the program's private controls and handlers, answers its message boxes, and runs a
''' test's scenario as the program of a folder laid out like bin/ (Application.StartupPath).
''' </summary>
Public Module Program
    Public ReadOnly Bin As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Program).Assembly.Location), "../../../bin"))

    ''' <summary>A field, or a WithEvents control (a property in VB), of o.</summary>
    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim f As FieldInfo = o.GetType().GetField(name, flags)
        If f IsNot Nothing Then Return f.GetValue(o)
        Return o.GetType().GetProperty(name, flags).GetValue(o, Nothing)
    End Function

    Public Sub SetField(ByVal o As Object, ByVal name As String, ByVal value As Object)
        o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(o, value)
    End Sub

    Public Function Invoke(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>Clicks a handler of the form as the control would.</summary>
    Public Sub Click(ByVal frm As Object, ByVal handler As String)
        Invoke(frm, handler, frm, EventArgs.Empty)
    End Sub

    ''' <summary>Runs action, answers each message box it opens with answer, and returns their texts.</summary>
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action) As String
        Dim texts As String = ""
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       texts &= CStr(Field(f, "msgbox_text")).Trim() & "|"
                                       f.DialogResult = answer
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return texts
    End Function

    ''' <summary>Opens the VB .NET edition's main window, answering the start question with answer.</summary>
    Public Function OpenFormMain(ByVal answer As DialogResult) As NetGraph.FormMain
        Dim frm As New NetGraph.FormMain
        Dim asked As String = Answering(answer, Sub() frm.Show())
        Assert.Equal("Do you begin automatic input?|", asked)
        Return frm
    End Function

    ''' <summary>A new folder holding the given files of bin/ (or empty stand-ins) and this program.</summary>
    Public Function Folder(ByVal ParamArray files() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "netgraph-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f As String In Directory.GetFiles(Bin, "*.dll")
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Dim self As String = GetType(Program).Assembly.Location
        File.Copy(self, Path.Combine(dir, Path.GetFileName(self)))
        For Each f As String In files
            If File.Exists(Path.Combine(Bin, f)) Then
                File.Copy(Path.Combine(Bin, f), Path.Combine(dir, f), True)
            Else
                File.WriteAllText(Path.Combine(dir, f), "")
            End If
        Next
        Return dir
    End Function

    ''' <summary>Runs scenario in folder dir under Mono and returns what it printed.</summary>
    Public Function Run(ByVal dir As String, ByVal scenario As String) As String
        Dim psi As New ProcessStartInfo("mono", "--debug " & Path.GetFileName(GetType(Program).Assembly.Location) & " " & scenario)
        psi.WorkingDirectory = dir
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Dim output As String = p.StandardOutput.ReadToEnd()
            Dim errors As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(scenario & " failed: " & output & errors)
            Return output
        End Using
    End Function

    <STAThread>
    Public Sub Main(ByVal args() As String)
    End Sub
End Module
End Namespace
