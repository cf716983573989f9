' Drives the graph control AwGraph1 from a demo form with three series. A timer adds one new point
' per series on each tick, buttons write or clear a single item by hand, and radio buttons switch
' the colour scheme, value range, item paging and cross-border mode. Both generators share the
' three running values and _entryItemIndex, which is the next item slot to fill; buttonReset
' returns all of them to their start. Every data path writes with deferred refresh, optionally
' jumps to the last page, redraws once and then updates the page label. Option states are read
' from an AwIni store on load and written back on close, keyed by the form's name.
Imports Telsano.Setting

Public Partial Class FormMain
	''' <summary>
	''' Shared by both generators.
	''' </summary>
	Private _random As New Random
	''' <summary>
	''' Running value of series 1 (the next two fields hold series 2 and 3). Both generators carry
	''' it forward between ticks, and buttonReset restores the start values 50, 0 and -50.
	''' </summary>
	Private _currentItemValue1 As Single = 50
	Private _currentItemValue2 As Single = 0
	Private _currentItemValue3 As Single = -50
	''' <summary>
	''' Item slot that the next timer tick fills. It advances by one only after a tick completes
	''' without an exception, and it returns to 0 on reset.
	''' </summary>
	Private _entryItemIndex As Integer = 0
	''' <summary>
	''' Base for the bounce at ±70 in createAutoDataValue1. The push back is Random.Next(9, 36),
	''' which gives 9 to 35, and the step's upper bound is set to 11 or 7.
	''' </summary>
	Private Const RANDOM_DEFAULT As Integer = 9
	''' <summary>
	''' Exclusive upper bound of the integer part of series 1's step. Random.Next(-9, 11) gives -9
	''' to 10, so the walk leans slightly upward. After a bounce the bound becomes 11 or 7,
	''' depending on which edge was hit.
	''' </summary>
	Private _itemPlus1 As Integer = 11
	Private _itemPlus2 As Integer = 9
	Private _itemPlus3 As Integer = 7
	''' <summary>
	''' Inclusive lower bounds of the integer step. They are never reassigned here, so only the
	''' upper bounds shape the drift.
	''' </summary>
	Private _itemMinus1 As Integer = -9
	Private _itemMinus2 As Integer = -9
	Private _itemMinus3 As Integer = -9

	Public Sub New()
		' このメソッドはデザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	''' <summary>
	''' Shows the current page and the page count, for example "3  /  12". It is called after every
	''' action that can change either number.
	''' </summary>
	Private Sub setupPageNavigation()
		labelPageCount.Text = AwGraph1.CurrentPageNumber.ToString() & "  /  " & AwGraph1.PageCount.ToString()

	End Sub
	''' <summary>
	''' Random walk for the ±100 range. Each series steps by an integer from Random.Next(minus,
	''' plus) plus a fraction in (-1, 1) from two NextDouble draws. The result is rounded to two
	''' decimals and pushed back from ±70.
	''' </summary>
	Private Sub createAutoDataValue1()
		Try
			Dim randomIncrease1 As Single = _random.Next(_itemMinus1, _itemPlus1) + _random.NextDouble() - _random.NextDouble()
			Dim randomIncrease2 As Single = _random.Next(_itemMinus2, _itemPlus2) + _random.NextDouble() - _random.NextDouble()
			Dim randomIncrease3 As Single = _random.Next(_itemMinus3, _itemPlus3) + _random.NextDouble() - _random.NextDouble()
			_currentItemValue1 += randomIncrease1
			_currentItemValue2 += randomIncrease2
			_currentItemValue3 += randomIncrease3

			_currentItemValue1 = Math.Round(_currentItemValue1, 2)
			_currentItemValue2 = Math.Round(_currentItemValue2, 2)
			_currentItemValue3 = Math.Round(_currentItemValue3, 2)

			' Worked case: 72.4 reaches the upper edge and loses 9 to 35; say 20, which gives
			' 52.4. _itemPlus1 then drops to 7, so later steps come from -9 to 6 and tend downward
			' until the lower edge sets the bound back to 11.
			If _currentItemValue1 <= -70 Then
				_currentItemValue1 = _currentItemValue1 + _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus1 = RANDOM_DEFAULT + 2

			ElseIf 70 <= _currentItemValue1 Then
				_currentItemValue1 = _currentItemValue1 - _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus1 = RANDOM_DEFAULT - 2

			End If
			If _currentItemValue2 <= -70 Then
				_currentItemValue2 = _currentItemValue2 + _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus2 = RANDOM_DEFAULT + 2

			ElseIf 70 <= _currentItemValue2 Then
				_currentItemValue2 = _currentItemValue2 - _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus2 = RANDOM_DEFAULT - 2

			End If
			If _currentItemValue3 <= -70 Then
				_currentItemValue3 = _currentItemValue3 + _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus3 = RANDOM_DEFAULT + 2

			ElseIf 70 <= _currentItemValue3 Then
				_currentItemValue3 = _currentItemValue3 - _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4)
				_itemPlus3 = RANDOM_DEFAULT - 2

			End If

			' The three values and the time label are written first, and the display is refreshed
			' once.
			AwGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, False)
			AwGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, False)
			AwGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, False)
			AwGraph1.SetItemText(_entryItemIndex, Date.Now.ToString("HH:mm:ss"), False)

			' With keep-last ticked, the view follows new data to the last page.
			If checkKeepLast.Checked = True Then
				AwGraph1.MoveLastPage(False)
			End If

			AwGraph1.UpdateDisplayPanel()
			setupPageNavigation()
			' Advanced last, so an exception in any earlier call, which the empty Catch discards,
			' leaves the same slot to be written on the next tick.
			_entryItemIndex += 1
		Catch
		End Try

	End Sub

	''' <summary>
	''' Random walk for the ±1 range. Each step is (NextDouble − NextDouble) × 0.1, which lies
	''' within (-0.1, 0.1). A value at or beyond ±0.7 is replaced by that edge plus or minus the
	''' same step.
	''' </summary>
	Private Sub createAutoDataValue2()
		Try
			Dim randomIncrease1 As Single = _random.NextDouble() - _random.NextDouble()
			Dim randomIncrease2 As Single = _random.NextDouble() - _random.NextDouble()
			Dim randomIncrease3 As Single = _random.NextDouble() - _random.NextDouble()

			_currentItemValue1 += (randomIncrease1 * 0.1F)
			_currentItemValue2 += (randomIncrease2 * 0.1F)
			_currentItemValue3 += (randomIncrease3 * 0.1F)

			' Example: 0.69 with a step of 0.03 reaches 0.72, so it becomes 0.7 − 0.03 = 0.67.
			If _currentItemValue1 <= -0.7F Then
				_currentItemValue1 = -0.7F + (randomIncrease1 * 0.1F)
			ElseIf 0.7F <= _currentItemValue1 Then
				_currentItemValue1 = 0.7F - (randomIncrease1 * 0.1F)
			End If
			If _currentItemValue2 <= -0.7F Then
				_currentItemValue2 = -0.7F + (randomIncrease2 * 0.1F)
			ElseIf 0.7F <= _currentItemValue2 Then
				_currentItemValue2 = 0.7F - (randomIncrease2 * 0.1F)
			End If
			If _currentItemValue3 <= -0.7F Then
				_currentItemValue3 = -0.7F + (randomIncrease3 * 0.1F)
			ElseIf 0.7F <= _currentItemValue3 Then
				_currentItemValue3 = 0.7F - (randomIncrease3 * 0.1F)
			End If

			' Rounded to four places after the clamp, against two in createAutoDataValue1, in line
			' with the range being a hundred times narrower.
			_currentItemValue1 = Math.Round(_currentItemValue1, 4)
			_currentItemValue2 = Math.Round(_currentItemValue2, 4)
			_currentItemValue3 = Math.Round(_currentItemValue3, 4)

			AwGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, False)
			AwGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, False)
			AwGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, False)
			AwGraph1.SetItemText(_entryItemIndex, Date.Now.ToString("HH:mm:ss"), False)

			If checkKeepLast.Checked = True Then
				AwGraph1.MoveLastPage(False)
			End If

			AwGraph1.UpdateDisplayPanel()
			setupPageNavigation()
			_entryItemIndex += 1
		Catch
		End Try

	End Sub
	''' <summary>
	''' Sets up three named, coloured series and restores the saved option states. It then enables
	''' the edition-limited controls and finally asks whether to start automatic input.
	''' </summary>
	Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		AwGraph1.SeriesCount = 3

		AwGraph1.SeriesName(0) = "Series 1"
		AwGraph1.SeriesName(1) = "Series 2"
		AwGraph1.SeriesName(2) = "Series 3"
		AwGraph1.SeriesColor(0) = Color.Red
		AwGraph1.SeriesColor(1) = Color.Blue
		AwGraph1.SeriesColor(2) = Color.Green


		Dim ini As New Telsano.Setting.AwIni
		' One Try covers every key, so the first unreadable or unparsable value skips all the keys
		' after it, and those controls keep their designed state. An interval outside
		' numericDataAutoInterval's Minimum to Maximum also throws and has the same effect. Each
		' Checked change here runs the matching CheckedChanged handler, which applies the graph
		' setting.
		Try
			radioDataAuto.Checked = Boolean.Parse(ini.GetValue(Me.Name, "RadioDataAuto", Boolean.TrueString))
			radioDataManual.Checked = Boolean.Parse(ini.GetValue(Me.Name, "RadioDataManual", Boolean.FalseString))
			numericDataAutoInterval.Value = Integer.Parse(ini.GetValue(Me.Name, "NumericDataAutoInterval", "1000"))
			radioCrossBorderTrue.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioCrossBorderTrue", Boolean.TrueString))
			radioCrossBorderFalse.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioCrossBorderFalse", Boolean.FalseString))
			radioColor1.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioColor1", Boolean.TrueString))
			radioColor2.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioColor2", Boolean.FalseString))
			radioValueRange1.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioValueRange1", Boolean.TrueString))
			radioValueRange2.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioValueRange2", Boolean.FalseString))
			radioItemRange1.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioItemRange1", Boolean.TrueString))
			radioItemRange2.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioItemRange2", Boolean.FalseString))
			radioPreview1.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioPreview1", Boolean.TrueString))
			radioPreview2.Checked = Boolean.Parse(ini.GetValue(Me.Name, "radioPreview2", Boolean.FalseString))
		Catch
		End Try

		' File open and save, preview and group8 are enabled only when the edition name matches
		' exactly.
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

		Dim message As String = "Do you begin automatic input?    "
		Dim res As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show( _
		message, _
		"Confirmation", _
		System.Windows.Forms.MessageBoxButtons.YesNo, _
		System.Windows.Forms.MessageBoxIcon.Information _
		)
		' Checking radioDataAutoStart runs its handler, which starts timer1 with the current
		' interval. Answering No leaves the restored state unchanged.
		If res = System.Windows.Forms.DialogResult.Yes Then
			radioDataAuto.Checked = True
			radioDataAutoStart.Checked = True

		End If
	End Sub

	''' <summary>
	''' Saves each option under the form's name as its section. Boolean.ToString writes True or
	''' False, which Boolean.Parse reads back on the next load.
	''' </summary>
	Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' 設定ファイル書き込みクラスをインスタンス化
		Dim ini As New Telsano.Setting.AwIni
		ini.WriteValue(Me.Name, "radioDataAuto", radioDataAuto.Checked.ToString)
		ini.WriteValue(Me.Name, "radioDataManual", radioDataManual.Checked.ToString)
		ini.WriteValue(Me.Name, "numericDataAutoInterval", numericDataAutoInterval.Value.ToString)
		ini.WriteValue(Me.Name, "radioCrossBorderTrue", radioCrossBorderTrue.Checked.ToString)
		ini.WriteValue(Me.Name, "radioCrossBorderFalse", radioCrossBorderFalse.Checked.ToString)
		ini.WriteValue(Me.Name, "radioColor1", radioColor1.Checked.ToString)
		ini.WriteValue(Me.Name, "radioColor2", radioColor2.Checked.ToString)
		ini.WriteValue(Me.Name, "radioValueRange1", radioValueRange1.Checked.ToString)
		ini.WriteValue(Me.Name, "radioValueRange2", radioValueRange2.Checked.ToString)
		ini.WriteValue(Me.Name, "radioItemRange1", radioItemRange1.Checked.ToString)
		ini.WriteValue(Me.Name, "radioItemRange2", radioItemRange2.Checked.ToString)
		ini.WriteValue(Me.Name, "radioPreview1", radioPreview1.Checked.ToString)
		ini.WriteValue(Me.Name, "radioPreview2", radioPreview2.Checked.ToString)

	End Sub

	Private Sub menuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileOpen.Click

	End Sub

	Private Sub menuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileSave.Click

	End Sub

	Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
		' Closing goes through FormClosing, so the settings are saved on this path too.
		Me.Close()
	End Sub

	Private Sub menuHelpReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpReadme.Click
		' Opens the readme beside the executable with its associated program. Any failure to start
		' it is reported as a missing file.
		Try
			System.Diagnostics.Process.Start( _
			Application.StartupPath & _
			"\Readme_En.txt" _
			)

		Catch
			Dim message As String = "Readme file is not found.    "
			System.Windows.Forms.MessageBox.Show( _
			message, _
			"Confirmation", _
			System.Windows.Forms.MessageBoxButtons.OK, _
			System.Windows.Forms.MessageBoxIcon.Information _
			)
		End Try

	End Sub

	Private Sub menuHelpWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpWebsite.Click
		' A failure to launch the browser is ignored.
		Try
			System.Diagnostics.Process.Start( _
			"http://www.contoso.example/en/" _
			)

		Catch
		End Try
	End Sub

	Private Sub menuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click
		Dim dialogAbout As New FormDlgAbout
		dialogAbout.ShowDialog(Me)

	End Sub

	''' <summary>
	''' Each series checkbox enables its text box, and buttonSet treats a disabled box as a request
	''' to clear that series.
	''' </summary>
	Private Sub checkSeries1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries1.CheckedChanged
		textSeries1.Enabled = checkSeries1.Checked

	End Sub

	Private Sub checkSeries2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries2.CheckedChanged
		textSeries2.Enabled = checkSeries2.Checked

	End Sub

	Private Sub checkSeries3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSeries3.CheckedChanged
		textSeries3.Enabled = checkSeries3.Checked

	End Sub

	Private Sub buttonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPreview.Click

	End Sub

	''' <summary>
	''' Writes or clears the three values at the chosen item index and sets that item's label, then
	''' redraws once.
	''' </summary>
	Private Sub buttonSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSet.Click
		' A number typed over the old one counts even where Mono has not taken it into Value yet.
		Dim typed As Decimal
		If Decimal.TryParse(numericSetIndex.Text, typed) AndAlso numericSetIndex.Minimum <= typed AndAlso typed <= numericSetIndex.Maximum Then numericSetIndex.Value = typed
		If textSeries1.Enabled = True Then
			' データをグラフにセット
			Try
				' Text that Single.Parse rejects under the current culture clears the point
				' instead of keeping the old value. An empty box therefore blanks the series at
				' that index.
				AwGraph1.SetValue(numericSetIndex.Value, 0, Single.Parse(textSeries1.Text), False)

			Catch
				AwGraph1.ClearValue(numericSetIndex.Value, 0, False)
			End Try
		Else
			AwGraph1.ClearValue(numericSetIndex.Value, 0, False)

		End If
		If textSeries2.Enabled = True Then
			' データをグラフにセット
			Try
				AwGraph1.SetValue(numericSetIndex.Value, 1, Single.Parse(textSeries2.Text), False)

			Catch
				AwGraph1.ClearValue(numericSetIndex.Value, 1, False)
			End Try
		Else
			AwGraph1.ClearValue(numericSetIndex.Value, 1, False)

		End If
		If textSeries3.Enabled = True Then
			' データをグラフにセット
			Try
				AwGraph1.SetValue(numericSetIndex.Value, 2, Single.Parse(textSeries3.Text), False)

			Catch
				AwGraph1.ClearValue(numericSetIndex.Value, 2, False)
			End Try
		Else
			AwGraph1.ClearValue(numericSetIndex.Value, 2, False)

		End If
		' The label is written even when all three series were cleared.
		AwGraph1.SetItemText(CInt(numericSetIndex.Value), textItemText.Text, False)
		If checkKeepLast.Checked = True Then
			AwGraph1.MoveLastPage(False)
		End If

		AwGraph1.UpdateDisplayPanel()
		setupPageNavigation()

	End Sub

	Private Sub buttonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonReset.Click
		' Returns the auto index and the running values to their starting state, alongside
		' AwGraph1.Reset(True).
		_entryItemIndex = 0
		AwGraph1.Reset(True)
		setupPageNavigation()

		_currentItemValue1 = 50.0F
		_currentItemValue2 = 0.0F
		_currentItemValue3 = -50.0F
	End Sub

	Private Sub buttonMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveFirst.Click
		' Manual paging turns keep-last off; otherwise the next timer tick or Set would jump back
		' to the last page.
		checkKeepLast.Checked = False
		AwGraph1.MoveFirstPage(True)
		setupPageNavigation()
	End Sub

	Private Sub buttonMovePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMovePrevious.Click
		checkKeepLast.Checked = False
		AwGraph1.MovePreviousPage(True)
		setupPageNavigation()
	End Sub

	Private Sub buttonMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveNext.Click
		checkKeepLast.Checked = False
		AwGraph1.MoveNextPage(True)
		setupPageNavigation()
	End Sub

	Private Sub buttonMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMoveLast.Click
		' Keep-last is left as it is, since moving to the last page agrees with it.
		AwGraph1.MoveLastPage(True)
		setupPageNavigation()
	End Sub

	Private Sub radioDataAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDataAuto.CheckedChanged
		' Leaving auto mode checks radioDataAutoStop. If that unchecks radioDataAutoStart, its
		' handler stops timer1. group2 then follows auto mode and group3 follows its opposite.
		If radioDataAuto.Checked = False Then
			radioDataAutoStop.Checked = True
		End If
		group2.Enabled = radioDataAuto.Checked
		group3.Enabled = Not radioDataAuto.Checked

	End Sub

	Private Sub radioDataAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDataAutoStart.CheckedChanged
		' The interval box is locked while running because timer1.Interval is read only when the
		' timer starts. The Decimal Value is converted implicitly to Integer milliseconds.
		numericDataAutoInterval.Enabled = Not radioDataAutoStart.Checked
		If radioDataAutoStart.Checked = True Then
			timer1.Interval = numericDataAutoInterval.Value
			timer1.Start()
		Else
			timer1.Stop()
		End If
	End Sub

	Private Sub radioCrossBorderTrue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioCrossBorderTrue.CheckedChanged
		' Only the first radio of each pair has a handler, and it fires on both check and uncheck.
		' When it goes off, it forces its partner on so that one of the pair stays checked, and
		' then it applies the state.
		If radioCrossBorderTrue.Checked = False Then
			radioCrossBorderFalse.Checked = True
		End If
		AwGraph1.CrossBorder = radioCrossBorderTrue.Checked
	End Sub

	Private Sub radioColor1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioColor1.CheckedChanged
		If radioColor1.Checked = False Then
			radioColor2.Checked = True
		End If
		' SeriesColor is indexed 0 to 2 below, so SeriesCount is raised to 3 first if it is lower.
		If AwGraph1.SeriesCount < 3 Then
			AwGraph1.SeriesCount = 3
		End If
		If radioColor1.Checked = True Then
			AwGraph1.SeriesColor(0) = Color.Red
			AwGraph1.SeriesColor(1) = Color.Blue
			AwGraph1.SeriesColor(2) = Color.Green
			AwGraph1.GraphAreaBackColor = Color.White
			AwGraph1.PlotAreaBackColor = Color.White
			AwGraph1.ValueLabelColor = Color.Black
			AwGraph1.ItemLabelColor = Color.Black
			AwGraph1.PlotAreaBorderLineColor = Color.Gray
			AwGraph1.ValueBaseLineColor = Color.Gray
			AwGraph1.ValueScaleLineColor = Color.LightGray
			AwGraph1.ItemScaleLineColor = Color.LightGray

		Else
			AwGraph1.SeriesColor(0) = Color.Magenta
			AwGraph1.SeriesColor(1) = Color.Cyan
			AwGraph1.SeriesColor(2) = Color.Lime
			AwGraph1.GraphAreaBackColor = Color.Black
			AwGraph1.PlotAreaBackColor = Color.Blue
			AwGraph1.ValueLabelColor = Color.White
			AwGraph1.ItemLabelColor = Color.White
			AwGraph1.PlotAreaBorderLineColor = Color.White
			AwGraph1.ValueBaseLineColor = Color.White
			AwGraph1.ValueScaleLineColor = Color.Silver
			AwGraph1.ItemScaleLineColor = Color.Silver
		End If

		' The legend labels copy the applied colours, so they match whichever scheme was chosen.
		labelSeries1.BackColor = AwGraph1.SeriesColor(0)
		labelSeries2.BackColor = AwGraph1.SeriesColor(1)
		labelSeries3.BackColor = AwGraph1.SeriesColor(2)

	End Sub

	Private Sub radioValueRange1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioValueRange1.CheckedChanged
		If radioValueRange1.Checked = False Then
			radioValueRange2.Checked = True
		End If

		' The two ranges match the generators. The ±100 range, with labels and scale lines every
		' 20, suits createAutoDataValue1, which bounces at ±70. The ±1 range, with lines every
		' 0.2, suits createAutoDataValue2, which bounces at ±0.7.
		If radioValueRange1.Checked = True Then
			AwGraph1.MaxValue = 100
			AwGraph1.MinValue = -100
			AwGraph1.ValueLabelInterval = 20
			AwGraph1.ValueScaleLineInterval = 20

		Else
			AwGraph1.MaxValue = 1
			AwGraph1.MinValue = -1
			AwGraph1.ValueLabelInterval = 0.2F
			AwGraph1.ValueScaleLineInterval = 0.2F
		End If
	End Sub

	Private Sub radioItemRange1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioItemRange1.CheckedChanged
		If radioItemRange1.Checked = False Then
			radioItemRange2.Checked = True
		End If

		' Either 100 items per page with a line and label every 10 items, or 10 items per page
		' with one on every item.
		If radioItemRange1.Checked = True Then
			AwGraph1.PageBreakInterval = 100
			AwGraph1.ItemScaleLineInterval = 10
			AwGraph1.ItemLabelInterval = 10

		Else
			AwGraph1.PageBreakInterval = 10
			AwGraph1.ItemScaleLineInterval = 1
			AwGraph1.ItemLabelInterval = 1
		End If
		' A smaller page count can leave the current page past the end, for example page 20 when
		' there are now 3 pages, so the view moves to page 3.
		If AwGraph1.PageCount < AwGraph1.CurrentPageNumber Then
			AwGraph1.MovePage(AwGraph1.PageCount, True)
		End If
		setupPageNavigation()
	End Sub

	Private Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer1.Tick
		' The generator follows the same radio as the value range. Both generators share the
		' running values, so switching range carries them over, and the new generator's clamp
		' pulls them toward its edges; a value of 50, for instance, lands near 0.7 on the first ±1
		' tick.
		If radioValueRange1.Checked = True Then
			createAutoDataValue1()
		Else
			createAutoDataValue2()
		End If

	End Sub

End Class
