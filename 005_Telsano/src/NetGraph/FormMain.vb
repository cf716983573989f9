' Runs a demo window around the awGraph1 graph control, filling three series either from a
' timer-driven random walk or by hand, one item at a time, and saving or reloading the items as
' XML. The counter _entryItemIndex is the next item to fill and is shared by all paths. readData
' sets it to the number of rows loaded, each generator tick and buttonSet move it forward,
' buttonReset sets it to zero, and writeData saves exactly the items below it. Radio-button
' handlers push display settings into the graph, and the value-range choice also picks which
' generator timer1_Tick calls. Form settings are restored from an AwIni store on load and written
' back on closing.
Option Explicit On 

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Xml

Imports Telsano.IO
Imports Telsano.Setting
Imports Telsano.Graph

Namespace NetGraph
    ''' <summary>
    ''' Represents a form.
    ''' </summary>
    Public Class FormMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Represents a default constructor.
        ''' </summary>
        Public Sub New()
            ' The base constructor and InitializeComponent must run before the Load handler, which
            ' uses awGraph1 and the option controls.
            MyBase.New()
            InitializeComponent()

        End Sub

        '****************************************************************************
        ' Global Variables
        '****************************************************************************
        ' Contains Random.
        Private _random As New Random

        ' Records current values for the demo.
        Private _currentItemValue1 As Single = 50.0F
        ''' <summary>
        ''' Starting values 50, 0 and -50 keep the three walks apart on the ±100 range; buttonReset
        ''' restores these same numbers, and both generators share them.
        ''' </summary>
        Private _currentItemValue2 As Single = 0.0F
        Private _currentItemValue3 As Single = -50.0F

        ' The page insert position.
        Private _entryItemIndex As Integer = 0

        ''' <summary>
        ''' Lower bound of the push-back drawn in createAutoDataValue1: Next(9, 36) gives 9 to 35,
        ''' because Random.Next excludes its upper bound.
        ''' </summary>
        Private Const RANDOM_DEFAULT As Integer = 9

#Region " Private Methods "

        ''' <summary>
        ''' Reads the data from the xml file.
        ''' </summary>
        ''' <param name="fileName">Represents the path of the file to open.</param>
        Private Function readData(ByVal fileName As String) As Boolean
            ' Starts true and is cleared by a name or version mismatch, by any exception, or by an
            ' empty file name. The graph is reset before anything is read, so a failed read still
            ' leaves it holding only the rows read before the failure.
            Dim result As Boolean = True
            Dim readString As String
            Dim i As Integer = 0

            ' Initialize AwGraph.
            awGraph1.Reset(True)

            ' An empty name skips reading but still refreshes the display and sets _entryItemIndex
            ' to 0.
            If fileName <> "" Then
                Dim fs As FileStream = Nothing
                Try
                    ' Create a file stream.
                    fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)

                    ' Create a  XmlTextReader.
                    Dim xtr As New XmlTextReader(fs)
                    ' DTD processing is prohibited, so a document carrying a DTD raises an
                    ' exception, which the Catch turns into a false result.
                    xtr.DtdProcessing = DtdProcessing.Prohibit

                    ' Read data from the file.
                    Do While xtr.Read()
                        ' Each node is matched only by name; nodes named otherwise fall through
                        ' and the outer loop simply reads on.
                        Select Case xtr.Name
                            Case "AppName" ' Read the AppName.
                                readString = xtr.ReadString
                                ' A file written by another application name stops the loop after
                                ' this node, before any data is read.
                                If readString <> Application.ProductName Then
                                    result = False
                                End If
                            Case "DataVersion" ' Read the data version.
                                readString = xtr.ReadString
                                ' The version must equal AppValue.DataVersion exactly as a string;
                                ' writeData writes the same value, so its files pass this check.
                                If readString <> AppValue.DataVersion Then
                                    result = False
                                End If
                            Case "Data" ' Read data.
                                ' Keeps the series-count check to the first row, so only that
                                ' row's field count can grow SeriesCount.
                                Dim isSeriesInitialize As Boolean = False

                                ' This inner loop reads on to the end of the document, so nothing
                                ' after the Data element is seen by the outer Select.
                                While xtr.Read()
                                    If xtr.Name = "d" Then

                                        Dim itemFields() As String
                                        ' A row is the item text, a tab, then comma-separated
                                        ' values; a row without a tab makes itemFields(1) throw,
                                        ' which ends the read as a failure.
                                        itemFields = xtr.ReadString.Split(ControlChars.Tab)

                                        Dim seriesValues() As String
                                        seriesValues = itemFields(1).Split(CChar(","))

                                        If Not (isSeriesInitialize) Then
                                            ' SeriesCount only grows here and never shrinks. For
                                            ' example, with 3 series and a first row of
                                            ' "t\t1,2,3,4", it becomes 4; a first row with 2
                                            ' values keeps 3.
                                            If awGraph1.SeriesCount < seriesValues.Length Then
                                                awGraph1.SeriesCount = seriesValues.Length
                                            End If

                                            isSeriesInitialize = True
                                        End If

                                        ' Read the value data.
                                        For n As Integer = 0 To awGraph1.SeriesCount - 1
                                            ' Extra values past SeriesCount in later rows are
                                            ' ignored, and an empty field leaves that value unset.
                                            ' Example: "12:00:01\t1.5,,-3" sets series 0 to 1.5
                                            ' and series 2 to -3, and leaves series 1 untouched.
                                            If n < seriesValues.Length Then
                                                If seriesValues(n) <> "" Then
                                                    ' Single.Parse and the ToString in writeData both
                                                    ' use the invariant culture, whose decimal point
                                                    ' is not the field separator.
                                                    awGraph1.SetValue(i, n, Single.Parse(seriesValues(n), Globalization.CultureInfo.InvariantCulture), False)
                                                End If
                                            End If
                                        Next

                                        ' Read the text data.
                                        awGraph1.SetItemText(i, itemFields(0), False)

                                        ' Rows are stored at consecutive indexes from 0, whatever
                                        ' text they carry; i also becomes _entryItemIndex below.
                                        i += 1
                                    End If
                                End While
                        End Select

                        If Not (result) Then
                            Exit Do
                        End If
                    Loop

                    ' Reader then stream. If an exception is thrown above, the Catch closes the stream.
                    xtr.Close()

                    ' Closing the stream ends the read only after the whole document has been
                    ' consumed or the loop was left on a mismatch.
                    fs.Close()

                Catch ex As Exception
                    ' Any parse, index or I/O exception lands here and is reported only through
                    ' the false result.
                    result = False
                    If fs IsNot Nothing Then fs.Close()
                End Try
            Else
                result = False
            End If

            ' Update the panel.
            awGraph1.UpdateDisplayPanel()

            ' Set the entry index.
            _entryItemIndex = i

            ' menuFileOpen_Click shows a message for false; the caller cannot tell a version
            ' mismatch from an I/O failure.
            Return result
        End Function

        ''' <summary>
        ''' Writes the data to the xml file.
        ''' </summary>
        ''' <param name="fileName">Represents the path of the file to save.</param>
        Private Function writeData(ByVal fileName As String) As Boolean
            ' Produces the format readData expects: AppData holding AppName, DataVersion and a
            ' Data element with one "d" per item, written as text, a tab and comma-separated
            ' values. Returns false on an empty name or any exception.
            Dim xtw As XmlTextWriter
            Dim fs As FileStream
            Dim n As Integer
            Dim m As Integer
            Dim dString As String
            Dim fValue As Single
            Dim result As Boolean = True

            If fileName <> "" Then
                Try
                    ' Create or overwrite the file.
                    If File.Exists(fileName) Then
                        ' Create truncates an existing file and CreateNew makes a new one, so
                        ' either way the file ends up holding only this write.
                        fs = New FileStream(fileName, FileMode.Create, FileAccess.Write)
                    Else
                        fs = New FileStream(fileName, FileMode.CreateNew, FileAccess.Write)
                    End If

                    ' Create a  XmlTextWriter.
                    xtw = New XmlTextWriter(fs, System.Text.Encoding.Unicode)

                    ' Initialize XmlTextWriter.
                    xtw.Formatting = Formatting.Indented

                    ' Writes the XML declaration, which names the UTF-16 encoding chosen above.
                    xtw.WriteStartDocument()

                    ' Create "AppData".
                    xtw.WriteStartElement("AppData")

                    ' Create "AppName".
                    xtw.WriteElementString("AppName", Application.ProductName)

                    ' Create "DataVersion".
                    xtw.WriteElementString("DataVersion", AppValue.DataVersion)

                    ' Create "Data".
                    xtw.WriteStartElement("Data")

                    ' Create the data.
                    For n = 0 To _entryItemIndex - 1
                        ' Items 0 to _entryItemIndex - 1 are saved, so items set beyond that
                        ' counter, if any, are not written.
                        dString = awGraph1.GetItemText(n) + ChrW(9)
                        For m = 0 To awGraph1.SeriesCount - 1
                            fValue = awGraph1.GetValue(n, m)
                            ' Single.Equals, unlike =, is true for NaN against NaN, so a NaN value
                            ' is written as an empty field, which readData leaves unset on reload.
                            If Not (fValue.Equals(Single.NaN)) Then
                                dString += fValue.ToString(Globalization.CultureInfo.InvariantCulture) + ","
                            Else
                                dString += ","
                            End If
                        Next
                        ' Only the single comma after the last value is removed, so empty trailing
                        ' fields survive. Example: values 1.5, NaN, NaN build "1.5,,," and are
                        ' saved as "1.5,,", which splits back into three fields.
                        If dString.EndsWith(",") = True Then
                            dString = dString.Substring(0, dString.Length - 1)
                        End If
                        xtw.WriteElementString("d", dString)
                    Next

                    ' This ends Data; the AppData element is still open here, and
                    ' XmlTextWriter.Close ends any open elements before closing.
                    xtw.WriteEndElement()

                    xtw.Close()

                    ' Closing the stream after the writer makes sure the writer's buffered output
                    ' has reached it.
                    fs.Close()

                Catch ex As Exception
                    ' Any exception, including one from File.Exists or the stream constructor,
                    ' gives a false result for menuFileSave_Click to report.
                    result = False
                    ' Releases the file; a flush that fails again is ignored.
                    Try
                        If fs IsNot Nothing Then fs.Close()
                    Catch
                    End Try

                Finally
                    ' Only drops the references. Closing happens in the Try and Catch blocks.
                    xtw = Nothing
                    ' Clearing the locals here runs on every path through the Try.
                    fs = Nothing

                End Try
            Else
                ' An empty file name writes nothing and reports failure.
                result = False
            End If

            Return result
        End Function

        ''' <summary>
        ''' Updates the page navigation.
        ''' </summary>
        Private Sub setupPageNavigation()
            ' Shows the graph's current page against its page count, for example "3  /  7"; every
            ' handler that adds items, changes pages or resets calls this afterwards.
            labelPageCount.Text = awGraph1.CurrentPageNumber.ToString + _
                    "  /  " + awGraph1.PageCount.ToString
        End Sub

        ''' <summary>
        ''' Advances the three walks for the ±100 range. Each step is an integer from
        ''' Random.Next(minus, plus) plus a difference of two NextDouble values, so for series 1 it
        ''' lies between about -10 and 11. Example: Next gives 3 and the doubles are 0.4 and 0.7, so
        ''' the step is 2.7. At or beyond ±70 a value is pushed back by 9 to 35 and the upper bound
        ''' changes its bias. Any exception is swallowed before _entryItemIndex is advanced, so the
        ''' next tick writes the same item again.
        ''' </summary>
        Private Sub createAutoDataValue1()
            Try
                Dim rValue1 As Single = CSng(_random.Next(_itemMinus1, _itemPlus1) + _random.NextDouble() - _random.NextDouble())
                Dim rValue2 As Single = CSng(_random.Next(_itemMinus2, _itemPlus2) + _random.NextDouble() - _random.NextDouble())
                Dim rValue3 As Single = CSng(_random.Next(_itemMinus3, _itemPlus3) + _random.NextDouble() - _random.NextDouble())

                _currentItemValue1 += rValue1
                _currentItemValue2 += rValue2
                _currentItemValue3 += rValue3

                ' Rounding to two decimals keeps the plotted and saved values short, for example
                ' 52.7134 becomes 52.71.
                _currentItemValue1 = CSng(System.Math.Round(_currentItemValue1, 2))
                _currentItemValue2 = CSng(System.Math.Round(_currentItemValue2, 2))
                _currentItemValue3 = CSng(System.Math.Round(_currentItemValue3, 2))

                ' After hitting -70 the upper bound 11 makes steps -9 to 10, biased upward; after
                ' hitting 70 the bound 7 gives -9 to 6, biased downward. The bias stays until the
                ' opposite bound is reached.
                If (_currentItemValue1 <= -70.0F) Then
                    _currentItemValue1 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus1 = 11
                ElseIf (70.0F <= _currentItemValue1) Then
                    _currentItemValue1 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus1 = 7
                End If

                If (_currentItemValue2 <= -70.0F) Then
                    _currentItemValue2 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus2 = 11
                ElseIf (70.0F <= _currentItemValue2) Then
                    _currentItemValue2 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus2 = 7
                End If

                If (_currentItemValue3 <= -70.0F) Then
                    _currentItemValue3 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus3 = 11
                ElseIf (70.0F <= _currentItemValue3) Then
                    _currentItemValue3 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
                    _itemPlus3 = 7
                End If

                ' Writes at _entryItemIndex, which manual input keeps past the items typed by hand.
                awGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, False)
                ' Fixed series indexes 0 to 2 rely on SeriesCount being at least 3, which the Load
                ' handler and radioColor1_CheckedChanged set up.
                awGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, False)
                awGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, False)

                ' Each generated item is labelled with the time of the tick in 24-hour form.
                awGraph1.SetItemText(_entryItemIndex, System.DateTime.Now.ToString("HH:mm:ss"), False)

                If checkKeepLast.Checked = True Then
                    ' Keeping the last page in view follows new items as they arrive; the page
                    ' buttons other than last clear this box.
                    awGraph1.MoveLastPage(False)
                End If

                awGraph1.UpdateDisplayPanel()
                setupPageNavigation()

                ' Advanced last, so only a fully written item moves the counter on.
                _entryItemIndex += 1

            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Exclusive upper bounds for each series' step in createAutoDataValue1; the starting
        ''' values 11, 9 and 7 give series 1 an upward drift, series 2 a slight downward one and
        ''' series 3 a stronger downward one. These are rewritten at the ±70 bounds, while the minus
        ''' bounds below stay at -9.
        ''' </summary>
        Private _itemPlus1 As Integer = 11
        Private _itemPlus2 As Integer = 9
        Private _itemPlus3 As Integer = 7
        Private _itemMinus1 As Integer = -9
        Private _itemMinus2 As Integer = -9
        Private _itemMinus3 As Integer = -9

        ''' <summary>
        ''' Advances the walks for the ±1 range: each step is a difference of two NextDouble values
        ''' times 0.1, so it lies strictly between -0.1 and 0.1. Exceptions are swallowed like in
        ''' createAutoDataValue1, and the counter moves only after a full write.
        ''' </summary>
        Private Sub createAutoDataValue2()
            Try
                Dim rValue1 As Single = CSng(_random.NextDouble() - _random.NextDouble())
                Dim rValue2 As Single = CSng(_random.NextDouble() - _random.NextDouble())
                Dim rValue3 As Single = CSng(_random.NextDouble() - _random.NextDouble())

                _currentItemValue1 += (rValue1 * 0.1F)
                _currentItemValue2 += (rValue2 * 0.1F)
                _currentItemValue3 += (rValue3 * 0.1F)

                ' At ±0.7 a value is set back inside by this tick's step. Example: 0.72 with r =
                ' 0.3 becomes 0.7 - 0.03 = 0.67. A negative r leaves it just past the bound, and
                ' the next tick reflects it again. Values left over from the ±100 walk, such as
                ' 50, are pulled into this band on the first tick.
                If (_currentItemValue1 <= -0.7F) Then
                    _currentItemValue1 = -0.7F + (rValue1 * 0.1F)
                ElseIf (0.7F <= _currentItemValue1) Then
                    _currentItemValue1 = 0.7F - (rValue1 * 0.1F)
                End If

                If (_currentItemValue2 <= -0.7F) Then
                    _currentItemValue2 = -0.7F + (rValue2 * 0.1F)
                ElseIf (0.7F <= _currentItemValue2) Then
                    _currentItemValue2 = 0.7F - (rValue2 * 0.1F)
                End If

                If (_currentItemValue3 <= -0.7F) Then
                    _currentItemValue3 = -0.7F + (rValue3 * 0.1F)
                ElseIf (0.7F <= _currentItemValue3) Then
                    _currentItemValue3 = 0.7F - (rValue3 * 0.1F)
                End If

                ' Four decimals suit the ±1 range, where two would flatten most steps.
                _currentItemValue1 = CSng(System.Math.Round(_currentItemValue1, 4))
                _currentItemValue2 = CSng(System.Math.Round(_currentItemValue2, 4))
                _currentItemValue3 = CSng(System.Math.Round(_currentItemValue3, 4))

                awGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, False)
                awGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, False)
                awGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, False)

                awGraph1.SetItemText(_entryItemIndex, System.DateTime.Now.ToString("HH:mm:ss"), False)

                If checkKeepLast.Checked = True Then
                    awGraph1.MoveLastPage(False)
                End If

                awGraph1.UpdateDisplayPanel()
                setupPageNavigation()

                _entryItemIndex += 1

            Catch
            End Try
        End Sub

#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' Occurs when the form begins.
        ''' </summary>
        Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Three series exist before anything else runs, because the option handlers triggered
            ' below and the generators use indexes 0 to 2.
            awGraph1.SeriesCount = 3
            awGraph1.SeriesName(0) = "Series 1"
            awGraph1.SeriesName(1) = "Series 2"
            awGraph1.SeriesName(2) = "Series 3"
            awGraph1.SeriesColor(0) = Color.Red
            awGraph1.SeriesColor(1) = Color.Blue
            awGraph1.SeriesColor(2) = Color.Green

            ' Initialize the contents.
            Dim ini As New AwIni()
            ' Setting Checked raises the CheckedChanged handlers, which apply these settings to
            ' the graph. One Try covers every line, so the first value that fails to parse, or an
            ' interval outside the control's range, skips all the settings after it.
            Try
                radioDataAuto.Checked = Boolean.Parse(ini.GetValue(Name, "RadioDataAuto", "True"))
                radioDataManual.Checked = Boolean.Parse(ini.GetValue(Name, "RadioDataManual", "False"))
                numericDataAutoInterval.Value = Integer.Parse(ini.GetValue(Name, "NumericDataAutoInterval", "1000"))
                radioCrossBorderTrue.Checked = Boolean.Parse(ini.GetValue(Name, "radioCrossBorderTrue", "True"))
                radioCrossBorderFalse.Checked = Boolean.Parse(ini.GetValue(Name, "radioCrossBorderFalse", "False"))
                radioColor1.Checked = Boolean.Parse(ini.GetValue(Name, "radioColor1", "True"))
                radioColor2.Checked = Boolean.Parse(ini.GetValue(Name, "radioColor2", "False"))
                radioValueRange1.Checked = Boolean.Parse(ini.GetValue(Name, "radioValueRange1", "True"))
                radioValueRange2.Checked = Boolean.Parse(ini.GetValue(Name, "radioValueRange2", "False"))
                radioItemRange1.Checked = Boolean.Parse(ini.GetValue(Name, "radioItemRange1", "True"))
                radioItemRange2.Checked = Boolean.Parse(ini.GetValue(Name, "radioItemRange2", "False"))
                radioPreview1.Checked = Boolean.Parse(ini.GetValue(Name, "radioPreview1", "True"))
                radioPreview2.Checked = Boolean.Parse(ini.GetValue(Name, "radioPreview2", "False"))

            Catch
            End Try

            ' File menu setting.
            If AppValue.EditionName = "Professional Edition" Then
                menuFileOpen.Enabled = True
                menuFileSave.Enabled = True
                buttonPreview.Enabled = True
                group8.Enabled = True
            Else
                menuFileOpen.Enabled = False
                menuFileSave.Enabled = False
                buttonPreview.Enabled = False
                group8.Enabled = False
            End If

            ' Ask users if they perform automatic input.
            Dim mes As String = "Do you begin automatic input?    "
            Dim retDlg As DialogResult = MessageBox.Show(mes, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            ' Answering Yes checks the start button, whose handler starts timer1 with the interval
            ' restored above.
            If retDlg = DialogResult.Yes Then
                radioDataAuto.Checked = True
                radioDataAutoStart.Checked = True
            End If

        End Sub

        ''' <summary>
        ''' Saves the option states under the form's Name section, so the Load handler can read them
        ''' back on the next start.
        ''' </summary>
        Private Sub FormMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' Save the contents.
            Dim ini As New AwIni
            ini.WriteValue(Name, "radioDataAuto", radioDataAuto.Checked.ToString)
            ini.WriteValue(Name, "radioDataManual", radioDataManual.Checked.ToString)
            ini.WriteValue(Name, "numericDataAutoInterval", numericDataAutoInterval.Value.ToString)
            ini.WriteValue(Name, "radioCrossBorderTrue", radioCrossBorderTrue.Checked.ToString)
            ini.WriteValue(Name, "radioCrossBorderFalse", radioCrossBorderFalse.Checked.ToString)
            ini.WriteValue(Name, "radioColor1", radioColor1.Checked.ToString)
            ini.WriteValue(Name, "radioColor2", radioColor2.Checked.ToString)
            ini.WriteValue(Name, "radioValueRange1", radioValueRange1.Checked.ToString)
            ini.WriteValue(Name, "radioValueRange2", radioValueRange2.Checked.ToString)
            ini.WriteValue(Name, "radioItemRange1", radioItemRange1.Checked.ToString)
            ini.WriteValue(Name, "radioItemRange2", radioItemRange2.Checked.ToString)
            ini.WriteValue(Name, "radioPreview1", radioPreview1.Checked.ToString)
            ini.WriteValue(Name, "radioPreview2", radioPreview2.Checked.ToString)
        End Sub

        Private Sub menuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileOpen.Click
            ' An empty name from the dialog means it was cancelled, and then nothing is read.
            Dim fileName As String = AwFileDialog.GetOpenFileName("Open", "", "XML files (*.xml)|*.xml|All files (*.*)|*.*")
            ' Repaints the form after the dialog closes and before the possibly long read.
            Update()

            If fileName <> "" Then
                Cursor.Current = Cursors.WaitCursor

                ' Read data from a file.
                Dim result As Boolean = readData(fileName)

                ' Update the page navigation.
                setupPageNavigation()

                'Uh oh, couldn't open the file!
                If Not result Then
                    ' Shown for any false result: a missing or unreadable file, another
                    ' application name or data version, or a malformed row.
                    Dim mes As String = "Could not open the data.    "
                    MessageBox.Show(mes, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Cursor.Current = Cursors.Default
            End If
        End Sub

        Private Sub menuFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileSave.Click
            ' As with open, an empty name means the dialog was cancelled.
            Dim fileName As String = AwFileDialog.GetSaveFileName("Save", "", "", "XML files (*.xml)|*.xml|All files (*.*)|*.*")
            Update()

            If fileName <> "" Then
                Cursor.Current = Cursors.WaitCursor

                ' Only items below _entryItemIndex are saved.
                Dim result As Boolean = writeData(fileName)

                If Not (result) Then
                    Dim mes As String = "Error occurred during data saving.    "
                    MessageBox.Show(mes, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Cursor.Current = Cursors.Default
            End If
        End Sub

        Private Sub menuFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
            Me.Close()
        End Sub

        Private Sub menuHelpReadme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpReadme.Click
            Try
                ' The readme is opened from the application folder with the program the system
                ' associates with it; any failure to start it, including a missing file, shows the
                ' message.
                Process.Start(Application.StartupPath + "\Readme_En.txt")
            Catch
                Dim mes As String = "Readme file is not found.    "
                MessageBox.Show(mes, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        Private Sub menuHelpWebsite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpWebsite.Click
            Try
                ' A failure to open the page is ignored without notice.
                Process.Start("http://www.graphvendor.example/en/")
            Catch
            End Try
        End Sub

        Private Sub menuHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
            Dim fAbout As New FormDlgAbout
            ' Shown modally with this form as owner.
            fAbout.ShowDialog(Me)
        End Sub

        Private Sub checkSeries1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries1.CheckedChanged
            ' The enabled state of each text box is what buttonSet reads to decide whether to set
            ' or clear that series.
            textSeries1.Enabled = checkSeries1.Checked
        End Sub

        Private Sub checkSeries2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries2.CheckedChanged
            textSeries2.Enabled = checkSeries2.Checked
        End Sub

        Private Sub checkSeries3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries3.CheckedChanged
            textSeries3.Enabled = checkSeries3.Checked
        End Sub

        Private Sub buttonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPreview.Click
            If radioPreview1.Checked = True Then
                ' Previews are modeless, so several can be open at once, each built from the
                ' graph's GraphBuild value at the time of the click.
                Dim fPreview01 As New FormPreview01(awGraph1.GraphBuild)
                fPreview01.Show()
            Else
                Dim fPreview02 As New FormPreview02(awGraph1.GraphBuild)
                fPreview02.Show()
            End If
        End Sub

        Private Sub buttonSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSet.Click
            ' A number typed over the old one counts even where Mono has not taken it into Value yet.
            Dim typed As Decimal
            ' Values outside the control's Minimum to Maximum, or text that does not parse, leave
            ' Value unchanged.
            If Decimal.TryParse(numericSetIndex.Text, typed) AndAlso numericSetIndex.Minimum <= typed AndAlso typed <= numericSetIndex.Maximum Then numericSetIndex.Value = typed
            ' For each series, a value that parses is set; a disabled box or text that fails
            ' Single.Parse, such as an empty box, clears that value. Parsing here uses the current
            ' culture, unlike the invariant culture of the file format.
            If textSeries1.Enabled = True Then
                Try
                    awGraph1.SetValue(Convert.ToInt32(numericSetIndex.Value), 0, Single.Parse(textSeries1.Text), False)
                Catch
                    awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 0, False)
                End Try
            Else
                awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 0, False)
            End If


            If textSeries2.Enabled = True Then
                Try
                    awGraph1.SetValue(Convert.ToInt32(numericSetIndex.Value), 1, Single.Parse(textSeries2.Text), False)
                Catch
                    awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 1, False)
                End Try
            Else
                awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 1, False)
            End If


            If textSeries3.Enabled = True Then
                Try
                    awGraph1.SetValue(Convert.ToInt32(numericSetIndex.Value), 2, Single.Parse(textSeries3.Text), False)
                Catch
                    awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 2, False)
                End Try
            Else
                awGraph1.ClearValue(Convert.ToInt32(numericSetIndex.Value), 2, False)
            End If

            ' An item at or past _entryItemIndex moves it on, so saving includes the item and
            ' automatic input continues after it.
            awGraph1.SetItemText(Convert.ToInt32(numericSetIndex.Value), textItemText.Text, False)
            ' Example: with _entryItemIndex 3, setting item 5 moves it to 6, and items 3 and 4
            ' keep whatever they held. Setting item 1 leaves it at 3.
            If _entryItemIndex <= numericSetIndex.Value Then _entryItemIndex = Convert.ToInt32(numericSetIndex.Value) + 1

            If checkKeepLast.Checked = True Then
                ' With keep-last checked, the view jumps to the last page even when the item just
                ' set is on an earlier one.
                awGraph1.MoveLastPage(False)

            End If

            awGraph1.UpdateDisplayPanel()
            setupPageNavigation()
        End Sub

        Private Sub buttonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonReset.Click
            ' Zeroing the counter makes the next automatic or saved item start again at index 0.
            _entryItemIndex = 0

            awGraph1.Reset(True)

            setupPageNavigation()

            ' Restarts both walks from the same values the fields start with, so a reset run
            ' matches a fresh start.
            _currentItemValue1 = 50.0F
            _currentItemValue2 = 0.0F
            _currentItemValue3 = -50.0F
        End Sub

        Private Sub buttonMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveFirst.Click
            ' Unchecking keep-last stops the next generated item from jumping the view back to the
            ' last page; the last-page button leaves the box as it is.
            checkKeepLast.Checked = False
            awGraph1.MoveFirstPage(True)
            setupPageNavigation()
        End Sub

        Private Sub buttonMovePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMovePrevious.Click
            checkKeepLast.Checked = False
            awGraph1.MovePreviousPage(True)
            setupPageNavigation()
        End Sub

        Private Sub buttonMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveNext.Click
            checkKeepLast.Checked = False
            awGraph1.MoveNextPage(True)
            setupPageNavigation()
        End Sub

        Private Sub buttonMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveLast.Click
            awGraph1.MoveLastPage(True)
            setupPageNavigation()
        End Sub

        Private Sub radioDataAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDataAuto.CheckedChanged
            ' Unchecking automatic input checks the stop button, whose handler stops timer1, so no
            ' tick runs while manual input is active.
            If radioDataAuto.Checked = False Then
                radioDataAutoStop.Checked = True
            End If

            ' group2 is usable only with automatic input and group3 only without it.
            group2.Enabled = radioDataAuto.Checked
            group3.Enabled = Not (radioDataAuto.Checked)
        End Sub

        Private Sub radioDataAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDataAutoStart.CheckedChanged
            ' The interval is locked while running and read only when starting, so a new value
            ' takes effect at the next start.
            numericDataAutoInterval.Enabled = Not (radioDataAutoStart.Checked)

            If radioDataAutoStart.Checked = True Then
                timer1.Interval = Convert.ToInt32(numericDataAutoInterval.Value)
                timer1.Start()
            Else
                timer1.Stop()
            End If
        End Sub

        Private Sub radioCrossBorderTrue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioCrossBorderTrue.CheckedChanged
            ' Only the first button of each pair has a handler. Its CheckedChanged fires both when
            ' it is checked and when it is unchecked, so this one handler keeps the pair and the
            ' graph in step. The same pattern is used for color, value range and item range.
            If radioCrossBorderTrue.Checked = False Then
                radioCrossBorderFalse.Checked = True
            End If

            awGraph1.CrossBorder = radioCrossBorderTrue.Checked
        End Sub

        Private Sub radioColor1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioColor1.CheckedChanged
            If radioColor1.Checked = False Then
                radioColor2.Checked = True
            End If

            ' SeriesColor(2) below needs a third series, which a loaded file with fewer value
            ' fields could not supply.
            If awGraph1.SeriesCount < 3 Then
                awGraph1.SeriesCount = 3
            End If

            If radioColor1.Checked = True Then
                awGraph1.SeriesColor(0) = Color.Red
                awGraph1.SeriesColor(1) = Color.Blue
                awGraph1.SeriesColor(2) = Color.Green
                awGraph1.GraphAreaBackColor = Color.White
                awGraph1.PlotAreaBackColor = Color.White
                awGraph1.ValueLabelColor = Color.Black
                awGraph1.ItemLabelColor = Color.Black
                awGraph1.PlotAreaBorderLineColor = Color.Gray
                awGraph1.ValueBaseLineColor = Color.Gray
                awGraph1.ValueScaleLineColor = Color.LightGray
                awGraph1.ItemScaleLineColor = Color.LightGray
            Else
                awGraph1.SeriesColor(0) = Color.Magenta
                awGraph1.SeriesColor(1) = Color.Cyan
                awGraph1.SeriesColor(2) = Color.Lime
                awGraph1.GraphAreaBackColor = Color.Black
                awGraph1.PlotAreaBackColor = Color.Blue
                awGraph1.ValueLabelColor = Color.White
                awGraph1.ItemLabelColor = Color.White
                awGraph1.PlotAreaBorderLineColor = Color.White
                awGraph1.ValueBaseLineColor = Color.White
                awGraph1.ValueScaleLineColor = Color.Silver
                awGraph1.ItemScaleLineColor = Color.Silver
            End If

            ' The series labels mirror whichever palette was just applied.
            labelSeries1.BackColor = awGraph1.SeriesColor(0)
            labelSeries2.BackColor = awGraph1.SeriesColor(1)
            labelSeries3.BackColor = awGraph1.SeriesColor(2)
        End Sub

        Private Sub radioValueRange1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioValueRange1.CheckedChanged
            If radioValueRange1.Checked = False Then
                radioValueRange2.Checked = True
            End If

            ' The two ranges match the generators: ±100 with the walk bounded at ±70, and ±1 with
            ' the walk bounded at ±0.7. timer1_Tick uses this same button to choose between them.
            If radioValueRange1.Checked = True Then
                awGraph1.MaxValue = 100.0F
                awGraph1.MinValue = -100.0F
                awGraph1.ValueLabelInterval = 20.0F
                awGraph1.ValueScaleLineInterval = 20.0F
            Else
                awGraph1.MaxValue = 1.0F
                awGraph1.MinValue = -1.0F
                awGraph1.ValueLabelInterval = 0.2F
                awGraph1.ValueScaleLineInterval = 0.2F
            End If
        End Sub

        Private Sub radioItemRange1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioItemRange1.CheckedChanged
            If radioItemRange1.Checked = False Then
                radioItemRange2.Checked = True
            End If

            ' The first choice sets a page break interval of 100 with scale lines and labels every
            ' 10 items; the second sets 10 with a line and label on every item.
            If radioItemRange1.Checked = True Then
                awGraph1.PageBreakInterval = 100
                awGraph1.ItemScaleLineInterval = 10
                awGraph1.ItemLabelInterval = 10
            Else
                awGraph1.PageBreakInterval = 10
                awGraph1.ItemScaleLineInterval = 1
                awGraph1.ItemLabelInterval = 1
            End If

            ' Correct the current page number if it is wrong.
            If awGraph1.PageCount < awGraph1.CurrentPageNumber Then
                awGraph1.MovePage(awGraph1.PageCount, True)
            End If

            setupPageNavigation()
        End Sub

        Private Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer1.Tick
            ' The generator follows the value range rather than a separate setting, so switching
            ' the range changes the walk on the next tick.
            If radioValueRange1.Checked = True Then
                createAutoDataValue1()
            Else
                createAutoDataValue2()
            End If
        End Sub

#End Region
    End Class

End Namespace
