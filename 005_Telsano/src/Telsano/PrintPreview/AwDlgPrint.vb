' A print dialog that collects a printer, a page range, a copy count, collation and print-to-file,
' and writes them into the PrinterSettings object the caller passes in. On load it fills the
' printer list with the installed printers sorted by name. It then selects the index saved in the
' ini file, falling back to the system default printer. Each change of selection queries the
' spooler through winspool calls and shows that printer's status, driver, port and comment.
' Closing with any result other than Cancel checks the fields; bad input keeps the dialog open,
' while good input is copied into the settings and the printer index is saved. The radio buttons
' and page fields keep each other in step.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Telsano.PrintPreview

Public Class AwDlgPrint
    ''' <summary>
    ''' The constructor replaces this instance with the caller's object, so every assignment in the
    ''' Closing handler changes the settings the caller holds.
    ''' </summary>
    Private _ps As Printing.PrinterSettings = New Printing.PrinterSettings
    ''' <summary>
    ''' Fills the "to" field at start and whenever All pages is chosen again.
    ''' </summary>
    Private _pageCount As Integer
    ''' <summary>
    ''' Becomes both ends of the range when Current page is chosen.
    ''' </summary>
    Private _currentPageNum As Integer

    ''' <summary>
    ''' Stores the selected combo index under the key PrinterId, in the section named by
    ''' Application.ProductName.
    ''' </summary>
    Private _ini As New Setting.AwIni

    Public Sub New(ByVal printerSettings As System.Drawing.Printing.PrinterSettings, _
                     ByVal pageCount As Integer, _
                     ByVal currentPageNum As Integer)
        MyBase.New()
        InitializeComponent()

        _ps = printerSettings
        _pageCount = pageCount
        _currentPageNum = currentPageNum

        ' The range starts as the whole document; for example, a pageCount of 12 shows 1 to 12.
        textFromPage.Text = "1"
        textToPage.Text = pageCount.ToString
    End Sub

    ''' <summary>
    ''' Field order and types must match the Win32 layout exactly, because PtrToStructure reads the
    ''' spooler's buffer in order. The string fields are pointers that are marshaled into managed
    ''' strings.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> Private Structure PRINTER_INFO_2
        Public pServerName As String
        Public pPrinterName As String
        Public pShareName As String
        Public pPortName As String
        Public pDriverName As String
        Public pComment As String
        Public pLocation As String
        Public pDevMode As IntPtr 'DEVMODE*
        Public pSepFile As String
        Public pPrintProcessor As String
        Public pDatatype As String
        Public pParameters As String
        Public pSecurityDescriptor As IntPtr 'SECURITY_DESCRIPTOR
        Public Attributes As UInt32
        Public Priority As UInt32
        Public DefaultPriority As UInt32
        Public StartTime As UInt32
        Public UntilTime As UInt32
        Public Status As UInt32
        Public cJobs As UInt32
        Public AveragePPM As UInt32
    End Structure


    ''' <summary>
    ''' Returns nonzero on success. Passing IntPtr.Zero for pDefault opens the printer with default
    ''' access.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="OpenPrinterW", ExactSpelling:=True, CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function OpenPrinter(ByVal pPrinterName As String, _
                                         ByRef phPrinter As IntPtr, _
                                         ByVal pDefault As IntPtr) _
                                         As Integer
    End Function

    <DllImport("winspool.drv", EntryPoint:="ClosePrinter", ExactSpelling:=True, CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Level 2 asks for PRINTER_INFO_2 data. A call with a zero-sized buffer only reports the
    ''' required size through pcbNeeded.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="GetPrinterW", ExactSpelling:=True, CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function GetPrinter(ByVal hPrinter As IntPtr, _
                                        ByVal Level As Integer, _
                                        ByVal pPrinter As IntPtr, _
                                        ByVal cbBuf As Integer, _
                                        ByRef pcbNeeded As Integer) _
                                        As Integer
    End Function


    ''' <summary>
    ''' Uses the usual two-call pattern: ask for the size, allocate that many bytes, then fetch and
    ''' copy the data. The Finally block closes the handle and frees the buffer on every path. The
    ''' pDevMode and pSecurityDescriptor fields still point into that freed buffer, so callers may
    ''' read only the string and number fields.
    ''' </summary>
    Private Function getPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2
        Dim hPrinter As IntPtr
        Dim pinfo As IntPtr = IntPtr.Zero


        Dim retValue As Integer = OpenPrinter(printerName, hPrinter, IntPtr.Zero)
        If (retValue = 0) Then
            Throw New Win32Exception(Marshal.GetLastWin32Error)
        End If

        Try
            Dim needed As Integer
            Dim cbdata As Integer

            ' The return value is ignored because this sizing call is expected to fail; only
            ' needed is used.
            GetPrinter(hPrinter, 2, IntPtr.Zero, 0, needed)
            If (needed <= 0) Then
                ' Carries no message; the one caller catches every exception and blanks its
                ' labels.
                Throw New Exception
            End If


            pinfo = Marshal.AllocHGlobal(needed)
            retValue = GetPrinter(hPrinter, 2, pinfo, needed, cbdata)
            If (retValue = 0) Then
                Throw New Win32Exception(Marshal.GetLastWin32Error)
            End If

            Dim printerInfo2 As PRINTER_INFO_2 = DirectCast(Marshal.PtrToStructure(pinfo, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
            Return printerInfo2

        Finally
            ' Runs after Return as well. FreeHGlobal does nothing on IntPtr.Zero, which covers the
            ' case where the sizing call throws before any allocation.
            ClosePrinter(hPrinter)
            Marshal.FreeHGlobal(pinfo)
        End Try

    End Function

    ''' <summary>
    ''' Matches the whole status value against single flags. Combined bits, such as printing plus
    ''' offline (&amp;H480), match no case and give an empty string. A value above Int32.MaxValue
    ''' makes Convert.ToInt32 throw, and the caller catches that.
    ''' </summary>
    Private Function getStatusText(ByVal status As UInt32) As String
        Dim statusValue As String = ""
        Select Case (Convert.ToInt32(status))
            Case (&H0)
                statusValue = "Ready"

            Case (&H1)
                statusValue = "The printer is paused."

            Case (&H2)
                statusValue = "The printer is in an error state."

            Case (&H4)
                statusValue = "The printer is being deleted."

            Case (&H8)
                statusValue = "Paper is jammed in the printer."

            Case (&H10)
                statusValue = "The printer is out of paper."

            Case (&H20)
                statusValue = "The printer is in a manual feed state."

            Case (&H40)
                statusValue = "The printer has a paper problem."

            Case (&H80)
                statusValue = "The printer is offline."

            Case (&H100)
                statusValue = "The printer is in an active input/output state."

            Case (&H200)
                statusValue = "The printer is busy."

            Case (&H400)
                statusValue = "The printer is printing."

            Case (&H800)
                statusValue = "The printer's output bin is full."

            Case (&H1000)
                statusValue = "The printer is not available for printing."

            Case (&H2000)
                statusValue = "The printer is waiting."

            Case (&H4000)
                statusValue = "The printer is processing a print job."

            Case (&H8000)
                statusValue = "The printer is initializing."

            Case (&H10000)
                statusValue = "The printer is warming up."

            Case (&H20000)
                statusValue = "The printer is low on toner."

            Case (&H40000)
                statusValue = "The printer is out of toner."

            Case (&H80000)
                statusValue = "The printer cannot print the current page."

            Case (&H100000)
                statusValue = "The printer has an error that requires the user to do something."

            Case (&H200000)
                statusValue = "The printer has run out of memory."

            Case (&H400000)
                statusValue = "The printer door is open."

            Case (&H800000)
                statusValue = "The printer status is unknown."

            Case (&H1000000)
                statusValue = "The printer is in power save mode."

        End Select
        Return statusValue
    End Function

    Private Sub AwDlgPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim printerSettings As New Printing.PrinterSettings
        Dim installedPrinters As New ArrayList()

        ' Stays 0 when the default printer's name is not in the list, so the first sorted printer
        ' becomes the fallback.
        Dim defaultPrinterId As Integer = 0
        Dim pd As New Printing.PrintDocument()
        ' A new PrintDocument starts with the system default printer, so its name identifies the
        ' default.
        Dim defaultPrinter As String = pd.PrinterSettings.PrinterName

        For Each str As String In Printing.PrinterSettings.InstalledPrinters
            installedPrinters.Add(str)
        Next
        ' The saved PrinterId is a position in this sorted list. With printers C, A and B, a saved
        ' index of 1 means B, and it only refers to the same printer while the installed set is
        ' unchanged.
        installedPrinters.Sort()

        For i As Integer = 0 To installedPrinters.Count - 1
            Dim itemName As String = installedPrinters(i).ToString()
            Me.comboPrinterName.Items.Add(itemName)

            If itemName = defaultPrinter Then
                defaultPrinterId = i
            End If
        Next

        ' With no printers there is nothing to configure or print to, so only Cancel stays usable.
        If installedPrinters.Count = 0 Then
            buttonProperty.Enabled = False
            buttonOk.Enabled = False
        End If

        labelFromJa.Visible = False
        labelToJa.Visible = False

        Try
            ' Setting SelectedIndex raises SelectedIndexChanged, which fills the info labels. If
            ' the saved value does not parse or is out of range, the exception is swallowed.
            comboPrinterName.SelectedIndex = Int32.Parse(_ini.GetValue(Application.ProductName, "PrinterId", defaultPrinterId.ToString))
        Catch
        End Try
        ' A saved value that selects nothing falls back to the default printer, if there is one.
        If comboPrinterName.SelectedIndex < 0 AndAlso defaultPrinterId < comboPrinterName.Items.Count Then comboPrinterName.SelectedIndex = defaultPrinterId
    End Sub

    ''' <summary>
    ''' Validation happens here rather than in the OK handler, so setting e.Cancel can keep the
    ''' dialog open on bad input.
    ''' </summary>
    Private Sub AwDlgPrint_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancel skips every check, so the user can always leave without valid input.
        If Me.DialogResult = DialogResult.Cancel Then
            Return
        End If

        ' These starting values are only kept if parsing fails, and then hasError is set anyway.
        Dim fromPage As Integer = 1
        Dim toPage As Integer = _pageCount
        ' Int16 matches the type of PrinterSettings.Copies; a count above 32767 makes
        ' Convert.ToInt16 throw, which is treated as bad input.
        Dim copies As Int16 = 1
        Dim hasError As Boolean = False
        ' A number typed over the old one counts even where Mono has not taken it into Value yet.
        Dim typed As Decimal
        If Decimal.TryParse(numericCopies.Text, typed) AndAlso numericCopies.Minimum <= typed AndAlso typed <= numericCopies.Maximum Then numericCopies.Value = typed

        Try
            fromPage = Integer.Parse(textFromPage.Text)
            toPage = Integer.Parse(textToPage.Text)
            copies = Convert.ToInt16(numericCopies.Value)

            ' A range of 3 to 2, or 0 to 5, is rejected. An upper page above _pageCount is not
            ' checked here and passes.
            If fromPage < 1 Then
                hasError = True
            End If

            If toPage < 1 Then
                hasError = True
            End If

            If (toPage < fromPage) Then
                hasError = True
            End If

            If copies < 1 Then
                hasError = True
            End If
        Catch
            hasError = True
        End Try

        If hasError = True Then
            Const msg As String = "Inputted value is not right.    "
            MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Stops the form from closing, so the user can correct the fields.
            e.Cancel = True
            Return
        End If

        _ps.Collate = checkCollate.Checked
        _ps.Copies = copies
        _ps.FromPage = fromPage
        _ps.ToPage = toPage
        ' Uses the visible printer name, not the index, so the setting is independent of the list
        ' order.
        _ps.PrinterName = Me.comboPrinterName.Text
        _ps.PrintToFile = checkPrintToFile.Checked

        ' Current page also ends up here as SomePages, with from and to both equal to
        ' _currentPageNum.
        If radioAllPages.Checked = True Then
            _ps.PrintRange = Drawing.Printing.PrintRange.AllPages
        Else
            _ps.PrintRange = Drawing.Printing.PrintRange.SomePages
        End If

        ' Saved only after the checks pass, so a cancelled or rejected close leaves the stored
        ' choice unchanged.
        _ini.WriteValue(Application.ProductName, "PrinterId", comboPrinterName.SelectedIndex.ToString)
    End Sub

    Private Sub comboPrinterName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboPrinterName.SelectedIndexChanged
        Dim printerName As String = comboPrinterName.Text
        ' Repaints the combo before the spooler query, which can block while a network printer
        ' answers.
        comboPrinterName.Update()

        Try
            Dim printerInfo2 As PRINTER_INFO_2 = getPrinterInfo(printerName)
            labelInfo1.Text = getStatusText(printerInfo2.Status)
            labelInfo2.Text = printerInfo2.pDriverName
            labelInfo3.Text = printerInfo2.pPortName
            labelInfo4.Text = printerInfo2.pComment

        Catch ex As Exception
            labelInfo1.Text = ""
            labelInfo2.Text = ""
            labelInfo3.Text = ""
            labelInfo4.Text = ""
        End Try
    End Sub

    Private Sub buttonProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonProperty.Click
        ' The name is converted to bytes in the system ANSI code page and given a trailing null,
        ' because the A entry point reads a null-terminated ANSI string.
        Dim buffer() As Byte = System.Text.Encoding.Default.GetBytes(comboPrinterName.Text & ControlChars.NullChar)
        ' Passing 1 as fModal asks for the printer's dialog to be modal to this form.
        SHInvokePrinterCommand(Me.Handle, 1, buffer(0), Nothing, 1)
    End Sub
    <DllImport("Shell32.dll", EntryPoint:="SHInvokePrinterCommandA")> _
    Private Shared Function SHInvokePrinterCommand(ByVal hwnd As IntPtr, ByVal uAction As Integer, _
        ByRef lpBuf1 As Byte, ByVal lpBuf2 As String, ByVal fModal As Integer) As Integer
    End Function

    ''' <summary>
    ''' Restores the full range each time All pages becomes checked; unchecking does nothing.
    ''' </summary>
    Private Sub radioAllPages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAllPages.CheckedChanged
        If radioAllPages.Checked = True Then
            textFromPage.Text = "1"
            textToPage.Text = _pageCount.ToString
        End If
    End Sub

    Private Sub radioCurrentPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioCurrentPage.CheckedChanged
        If Me.radioCurrentPage.Checked = True Then
            Me.textFromPage.Text = _currentPageNum.ToString
            Me.textToPage.Text = _currentPageNum.ToString
        End If
    End Sub

    ''' <summary>
    ''' Only typing into a focused box switches to Some pages. The radio handlers set this text in
    ''' code while the box is unfocused, so they do not undo their own selection.
    ''' </summary>
    Private Sub textFromPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textFromPage.TextChanged
        If textFromPage.Focused = True Then
            radioSomePages.Checked = True
        End If
    End Sub

    Private Sub textToPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textToPage.TextChanged
        If textToPage.Focused = True Then
            radioSomePages.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Collation only matters for more than one copy, so the box is disabled at 1.
    ''' </summary>
    Private Sub numericCopies_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericCopies.ValueChanged
        If 1 < numericCopies.Value Then
            checkCollate.Enabled = True
        Else
            checkCollate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Repeats the check on each keystroke, so the collate box follows the typed count before the
    ''' control commits it to Value.
    ''' </summary>
    Private Sub numericCopies_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericCopies.TextChanged
        numericCopies_ValueChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shows one of two pictures that illustrate collated or uncollated page order.
    ''' </summary>
    Private Sub checkCollate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkCollate.CheckedChanged
        If checkCollate.Checked = True Then
            pictureCollateTrue.Visible = True
            pictureCollateFalse.Visible = False
        Else
            pictureCollateTrue.Visible = False
            pictureCollateFalse.Visible = True
        End If
    End Sub
End Class

End Namespace
