Imports System.IO
Imports System.Linq
Imports System.Reflection

Namespace Tests
''' <summary>
''' Reaches the program's private controls and handlers, answers its message boxes, and runs a
''' test's scenario as the program of a folder laid out like bin/ (Application.StartupPath).
''' </summary>
Public Module Program
    ''' <summary>
    ''' The bin folder sits three levels above the folder of the test assembly.
    ''' </summary>
    Public ReadOnly Bin As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Program).Assembly.Location), "../../../bin"))

    ''' <summary>A field, or a WithEvents control (a property in VB), of o.</summary>
    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        ' Only instance members, public or not, are searched. If the name is neither a field nor a
        ' property, GetProperty returns Nothing and the call fails.
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim f As FieldInfo = o.GetType().GetField(name, flags)
        If f IsNot Nothing Then Return f.GetValue(o)
        Return o.GetType().GetProperty(name, flags).GetValue(o, Nothing)
    End Function

    Public Sub SetField(ByVal o As Object, ByVal name As String, ByVal value As Object)
        ' Only non-public instance fields are found, so a public field name fails here.
        o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(o, value)
    End Sub

    Public Function Invoke(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' Methods are found by name alone, so an overloaded name raises AmbiguousMatchException.
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>Clicks a handler of the form as the control would.</summary>
    Public Sub Click(ByVal frm As Object, ByVal handler As String)
        ' The handler gets the object itself as sender, not the control that would normally raise
        ' the event.
        Invoke(frm, handler, frm, EventArgs.Empty)
    End Sub

    ''' <summary>Runs action, answers each message box it opens with answer, and returns their texts.</summary>
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action) As String
        Dim texts As String = ""
        ' The timer runs on this thread, so it ticks only while some message loop pumps. The modal
        ' loop of a message box opened by action does that.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Each tick answers at most one visible message box, found by
                                   ' its type name, and adds its trimmed text followed by "|".
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       texts &= CStr(Field(f, "msgbox_text")).Trim() & "|"
                                       ' Setting DialogResult ends the box's modal loop, and the
                                       ' call that opened it returns.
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
        ' Showing the form raises the start question. The assertion checks that it is the one box
        ' asked.
        Dim asked As String = Answering(answer, Sub() frm.Show())
        Assert.Equal("Do you begin automatic input?|", asked)
        Return frm
    End Function

    ''' <summary>A new folder holding the given files of bin/ (or empty stand-ins) and this program.</summary>
    Public Function Folder(ByVal ParamArray files() As String) As String
        ' A fresh folder under the temp path, made unique by a GUID, so runs never share settings
        ' files.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "netgraph-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each pattern As String In {"*.dll", "*.so", "*.exe.config"}
            For Each f As String In Directory.GetFiles(Bin, pattern)
                File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
            Next
        Next
        ' The test assembly is also the program that Run starts, so it and the xunit assemblies it
        ' references are copied too.
        Dim self As String = GetType(Program).Assembly.Location
        File.Copy(self, Path.Combine(dir, Path.GetFileName(self)))
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(self), "xunit.*.dll")
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        For Each f As String In files
            If File.Exists(Path.Combine(Bin, f)) Then
                ' Overwrite is on because a requested file may already have come in through the
                ' patterns above.
                File.Copy(Path.Combine(Bin, f), Path.Combine(dir, f), True)
            Else
                File.WriteAllText(Path.Combine(dir, f), "")
            End If
        Next
        Return dir
    End Function

    ''' <summary>Runs scenario in folder dir under Mono and returns what it printed.</summary>
    Public Function Run(ByVal dir As String, ByVal scenario As String) As String
        ' The scenario string is split on spaces by the command line, so "print PDF" arrives as
        ' args(0) = "print" and args(1) = "PDF".
        Dim psi As New ProcessStartInfo("mono", "--debug " & Path.GetFileName(GetType(Program).Assembly.Location) & " " & scenario)
        psi.WorkingDirectory = dir
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        ' MONO_IOMAP=all lets Mono accept paths whose case or separators differ from the files on
        ' disk.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            ' Standard output is read to its end before standard error, then the process is
            ' awaited. A nonzero exit is turned into an exception carrying both texts.
            Dim output As String = p.StandardOutput.ReadToEnd()
            Dim errors As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(scenario & " failed: " & output & errors)
            Return output
        End Using
    End Function

    <STAThread>
    Public Sub Main(ByVal args() As String)
        ' An unknown scenario does nothing and exits with 0. With no argument at all, args(0)
        ' throws.
        Select Case args(0)
            Case "settings" : SettingsScenario()
            Case "print" : PrintScenario(args(1))
            Case "printfile" : PrintToFileScenario(args(1))
        End Select
    End Sub

    ''' <summary>Changes settings and a preview window, closes both, opens them again and prints what came back.</summary>
    Private Sub SettingsScenario()
        Dim frm As NetGraph.FormMain = OpenFormMain(DialogResult.No)
        ' Each change here is one the program must keep. Closing the preview and then the main
        ' form is what writes them before the second opening.
        CType(Field(frm, "radioCrossBorderFalse"), RadioButton).Checked = True
        CType(Field(frm, "numericDataAutoInterval"), NumericUpDown).Value = 2500
        CType(Field(frm, "radioPreview2"), RadioButton).Checked = True
        Click(frm, "buttonPreview_Click")
        ' The preview is taken as the form opened last.
        Dim preview As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        ' Setting the bounds gives the preview a known size and place to look for after it is
        ' reopened.
        preview.Bounds = New Rectangle(40, 30, 500, 400)
        preview.Close()
        frm.Close()

        frm = OpenFormMain(DialogResult.No)
        Console.WriteLine("crossBorder " & CType(Field(frm, "awGraph1"), Telsano.Graph.AwGraph).CrossBorder)
        Console.WriteLine("interval " & CType(Field(frm, "numericDataAutoInterval"), NumericUpDown).Value)
        Console.WriteLine("preview2 " & CType(Field(frm, "radioPreview2"), RadioButton).Checked)
        Click(frm, "buttonPreview_Click")
        preview = Application.OpenForms(Application.OpenForms.Count - 1)
        Console.WriteLine("bounds " & preview.Bounds.ToString())
    End Sub

    ''' <summary>
    ''' Fills 25 items, opens preview style 1 and prints from its print dialog: first with a From
    ''' page above the To page, then pages 2 to 3 of the printer named printer.
    ''' </summary>
    Private Sub PrintScenario(ByVal printer As String)
        Dim frm As NetGraph.FormMain = OpenFormMain(DialogResult.No)
        Dim g As Telsano.Graph.AwGraph = CType(Field(frm, "awGraph1"), Telsano.Graph.AwGraph)
        ' 25 items at 10 a page make 3 pages, so pages 2 to 3 are two pages.
        g.PageBreakInterval = 10
        For i As Integer = 0 To 24
            g.SetValue(i, 0, i * 3.0F, False)
        Next
        Click(frm, "buttonPreview_Click")
        Dim preview As Telsano.PrintPreview.AwPrintPreview = CType(Field(Application.OpenForms(Application.OpenForms.Count - 1), "awPrintPreview1"), Telsano.PrintPreview.AwPrintPreview)
        preview.DocumentName = "netgraph-test"
        Dim attempt As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Only visible forms count, so a dialog that has closed but still
                               ' exists is not answered again.
                               Dim forms As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToArray()
                               Dim box As Form = forms.FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                               Dim dlg As Form = forms.FirstOrDefault(Function(x) TypeOf x Is Telsano.PrintPreview.AwDlgPrint)
                               If box IsNot Nothing Then
                                   Console.WriteLine("message " & CStr(Field(box, "msgbox_text")).Trim())
                                   box.DialogResult = DialogResult.OK
                               ElseIf dlg IsNot Nothing Then
                                   attempt += 1
                                   ' The first showing of the dialog chooses the printer, prints
                                   ' its four info labels, and types From 3 To 2. That range
                                   ' should raise a message box, which a later tick answers. The
                                   ' dialog is then still open for the second try.
                                   If attempt = 1 Then
                                       CType(Field(dlg, "comboPrinterName"), ComboBox).SelectedItem = printer
                                       For Each label As String In {"labelInfo1", "labelInfo2", "labelInfo3", "labelInfo4"}
                                           Console.WriteLine(label & " " & CType(Field(dlg, label), Label).Text)
                                       Next
                                       CType(Field(dlg, "radioSomePages"), RadioButton).Checked = True
                                       CType(Field(dlg, "textFromPage"), TextBox).Text = "3"
                                       CType(Field(dlg, "textToPage"), TextBox).Text = "2"
                                   Else
                                       CType(Field(dlg, "textFromPage"), TextBox).Text = "2"
                                       CType(Field(dlg, "textToPage"), TextBox).Text = "3"
                                   End If
                                   ' Outside this handler, so that the timer answers the message box it may raise.
                                   dlg.BeginInvoke(New Action(Sub() dlg.DialogResult = DialogResult.OK))
                               End If
                           End Sub
        ' The timer is never stopped. The process ends once Print returns and Main finishes.
        t.Start()
        preview.Print()
    End Sub

    ''' <summary>Prints preview style 1 to the file path from the print dialog, with 3 and then 2 typed as copies.</summary>
    Private Sub PrintToFileScenario(ByVal path As String)
        Dim frm As NetGraph.FormMain = OpenFormMain(DialogResult.No)
        Click(frm, "buttonPreview_Click")
        ' No data is set here, so the preview prints what the form holds after it starts.
        Dim preview As Telsano.PrintPreview.AwPrintPreview = CType(Field(Application.OpenForms(Application.OpenForms.Count - 1), "awPrintPreview1"), Telsano.PrintPreview.AwPrintPreview)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim forms As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToArray()
                               Dim dlg As Form = forms.FirstOrDefault(Function(x) TypeOf x Is Telsano.PrintPreview.AwDlgPrint)
                               ' Mono's save dialog, whose owner holds its file name box and Save button.
                               Dim save As Form = forms.FirstOrDefault(Function(x) x.GetType().Name = "DialogForm")
                               ' Once the save dialog appears the timer stops. The path is typed
                               ' into the dialog's private file name box, and its Save button is
                               ' pressed.
                               If save IsNot Nothing Then
                                   t.Stop()
                                   Dim owner As Object = Field(save, "owner")
                                   CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), ComboBox).Text = path
                                   CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), Button).PerformClick()
                               ElseIf dlg IsNot Nothing AndAlso dlg.DialogResult = DialogResult.None Then
                                   CType(Field(dlg, "checkPrintToFile"), CheckBox).Checked = True
                                   ' Typed over: 3, then 2.
                                   CType(Field(dlg, "numericCopies"), NumericUpDown).Text = "3"
                                   CType(Field(dlg, "numericCopies"), NumericUpDown).Text = "2"
                                   dlg.BeginInvoke(New Action(Sub() dlg.DialogResult = DialogResult.OK))
                               End If
                           End Sub
        t.Start()
        preview.Print()
        Console.WriteLine("printed")
    End Sub
End Module
End Namespace
