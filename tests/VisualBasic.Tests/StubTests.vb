Imports System.IO
Imports Telsano.Setting

Namespace Tests
''' <summary>The settings file and the printer, through the Windows DLL stand-ins of stubs/.</summary>
Public Class StubTests

    <Fact>
    Public Sub IniValuesComeBackWhateverTheCaseAndAMissingKeyGivesTheDefault()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        ' The path is joined with a backslash. The File.Exists check below asserts the file still
        ' lands in dir as NetGraph.ini.
        Dim ini As New AwIni(dir & "\NetGraph.ini")
        Assert.Equal("fallback", ini.GetValue("FormMain", "radioColor1", "fallback"))
        ' The spaces around "True" are not read back. The lower-case "interval" overwrites
        ' "Interval" in the same section, while the same key in "Other" stays apart.
        ini.WriteValue("FormMain", "radioColor1", "  True  ")
        ini.WriteValue("FormMain", "Interval", "1000")
        ini.WriteValue("Other", "Interval", "7")
        ini.WriteValue("FormMain", "interval", "2500")
        ini.WriteValue("FormMain", "Empty", "")
        Assert.True(File.Exists(Path.Combine(dir, "NetGraph.ini")))
        ' Section and key are matched whatever their case.
        Assert.Equal("True", ini.GetValue("formmain", "RADIOCOLOR1", "fallback"))
        Assert.Equal("2500", ini.GetValue("FormMain", "Interval", ""))
        Assert.Equal("7", ini.GetValue("Other", "Interval", ""))
        ' An empty stored value comes back as "", not as the default. A missing key or a missing
        ' section gives the default.
        Assert.Equal("", ini.GetValue("FormMain", "Empty", "fallback"))
        Assert.Equal("fallback", ini.GetValue("FormMain", "Missing", "fallback"))
        Assert.Equal("fallback", ini.GetValue("Missing", "Interval", "fallback"))
    End Sub

    <Fact>
    Public Sub SettingsAndThePreviewWindowAreKeptInTheIniFileBesideTheProgram()
        ' The scenario runs in a separate Mono process in a fresh folder, so its NetGraph.ini
        ' starts absent and is written beside the program.
        Dim dir As String = Folder("NetGraph_PE_Vbn_En.exe")
        Dim shown As String = Run(dir, "settings")
        Assert.Contains("crossBorder False", shown)
        Assert.Contains("interval 2500", shown)
        Assert.Contains("preview2 True", shown)
        Assert.Contains("bounds {X=40,Y=30,Width=500,Height=400}", shown)
        Assert.Contains("numericDataAutoInterval=2500", File.ReadAllText(Path.Combine(dir, "NetGraph.ini")))
    End Sub

    ''' <summary>Needs the CUPS queue PDF of printer-driver-cups-pdf (set up by .ci/run).</summary>
    <Fact>
    Public Sub PrintDialogShowsTheQueueRefusesABadRangeAndPrintsTheChosenPages()
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' PDFs already in the folder are noted, so that only the one this run prints is picked up.
        Dim before As String() = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs, "*.pdf"), New String() {})
        Dim shown As String = Run(Folder("NetGraph_PE_Vbn_En.exe"), "print PDF")
        Assert.Contains("labelInfo1 Ready", shown)
        Assert.Contains("labelInfo2 Generic CUPS-PDF Printer", shown)
        Assert.Contains("labelInfo3 cups-pdf:/", shown)
        Assert.Contains("labelInfo4 PDF file printer", shown)
        Assert.Contains("message Inputted value is not right.", shown)

        Dim printed As String = Nothing
        ' Waits up to 60 times half a second, 30 seconds in all, for the new PDF. The extra second
        ' lets the file finish being written.
        For wait As Integer = 1 To 60
            printed = Directory.GetFiles(pdfs, "*.pdf").Except(before).FirstOrDefault()
            If printed IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(printed)
        Threading.Thread.Sleep(1000)
        ' Page objects are counted by "/Type /Page" not followed by "s", which leaves out the
        ' "/Pages" tree. Two means pages 2 to 3 only.
        Dim pages As Integer = Text.RegularExpressions.Regex.Matches(File.ReadAllText(printed), "/Type\s*/Page[^s]").Count
        Assert.Equal(2, pages)
    End Sub

    <Fact>
    Public Sub PrintToFileWritesTheTypedNumberOfCopiesToTheChosenFile()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".prn")
        ' The file must hold two "%%Page:" marks, matching the 2 copies typed last rather than the
        ' 3 typed first.
        Assert.Contains("printed", Run(Folder("NetGraph_PE_Vbn_En.exe"), "printfile " & target))
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(File.ReadAllText(target), "%%Page:").Count)
    End Sub
End Class
End Namespace
