' Shows an on-screen preview of host-drawn pages and prints them through one PrintDocument. The
' host draws every page by handling CurrentPageChanged. The preview paint raises it with a
' millimetre Graphics scaled by the zoom and a False flag. PrintPage raises it with a millimetre
' Graphics shifted by the printer's physical offsets and a True flag. The paper kind or custom
' size, the orientation and the zoom set picturePage's pixel size through setPreviewPage. The
' scroll bars, fractional scroll positions and centring keep that page placed inside panelBase.
' _currentPageNum is shared between preview and printing, so Print saves it and restores it around
' the print job.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing
Imports Telsano.IO

Namespace PrintPreview
	
	<DefaultEvent("CurrentPageChanged")> _
	Partial Public Class AwPrintPreview
		Inherits UserControl

		''' <summary>
		''' Converts lengths between inches, millimetres and screen pixels using the screen's
		''' horizontal DPI, which is read once when the instance is built.
		''' </summary>
		Private Class ConvertScale
			'[pixel->inch]GetDeviceCaps(hdc, LOGPIXELSX);
			'[pixel->mm]GetDeviceCaps(hdc, LOGPIXELSY)/(25.4f);

			<DllImport("gdi32.dll")> Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Int32) As Int32
			End Function
			<DllImport("user32.dll")> Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
			End Function
			<DllImport("user32.dll")> Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Int32
			End Function

			''' <summary>
			''' GetDeviceCaps indices for logical pixels per inch, horizontally and vertically.
			''' </summary>
			Private Const LOGPIXELSX As Integer = 88
			Private Const LOGPIXELSY As Integer = 90

			Private Const MMINCH As Single = 25.4F

			' Fields
			Private _pixelX As Int32

			Public Sub New()
				' A zero window handle gives the screen's device context; only the DPI is kept, so
				' the context is released at once.
				Dim hdc As IntPtr = GetDC(IntPtr.Zero)
				_pixelX = GetDeviceCaps(hdc, LOGPIXELSX)
				ReleaseDC(IntPtr.Zero, hdc)
			End Sub
			Public Function ToMillimeter(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
				Select Case srcScale
					Case AwScale.Inch
						Return (srcValue * MMINCH)
					Case AwScale.Millimeter
						Return (srcValue)
					Case AwScale.Pixel
						Return CInt(srcValue / _pixelX * MMINCH)
					Case Else
						Return (srcValue)
				End Select
			End Function
			Public Function ToInch(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
				Select Case srcScale
					Case AwScale.Inch
						Return (srcValue)
					Case AwScale.Millimeter
						Return (srcValue / MMINCH)
					Case AwScale.Pixel
						Return CInt(srcValue / _pixelX)
					Case Else
						Return (srcValue)
				End Select
			End Function
			''' <summary>
			''' Worked case at 96 DPI: 210 mm becomes 210 * 96 / 25.4 = 793.7, which CInt rounds to
			''' 794 pixels.
			''' </summary>
			Public Function ToPixel(ByVal srcScale As AwScale, ByVal srcValue As Single) As Int32
				Select Case srcScale
					Case AwScale.Inch
						Return CInt(srcValue * _pixelX)
					Case AwScale.Millimeter
						Return CInt(srcValue * (_pixelX / MMINCH))
					Case AwScale.Pixel
						Return CInt(srcValue)
					Case Else
						Return CInt(srcValue)
				End Select
			End Function

		End Class

		''' <summary>
		''' Reads the named printer's physical page size and unprintable offsets and returns them in
		''' millimetres; nothing is cached, so each property read queries the printer again.
		''' </summary>
		Private Class PrinterData

			'[pixel->inch]GetDeviceCaps(hdc, LOGPIXELSX);
			'[pixel->mm]GetDeviceCaps(hdc, LOGPIXELSY)/(25.4f);

			' Functions
			<DllImport("gdi32.dll")> Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Int32) As Int32
			End Function
			<DllImport("gdi32.dll", EntryPoint:="CreateDCA")> Private Shared Function CreateDC(ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As Int32) As IntPtr
			End Function
			<DllImport("gdi32.dll")> Private Shared Function DeleteDC(ByVal hdc As IntPtr) As Int32
			End Function

			' Constructor
			Public Sub New(ByVal printerName As String)
				_printerName = printerName
			End Sub

			' Get method
			Friend ReadOnly Property Width() As Single
				Get
					' Each property read creates and deletes its own printer device context, so
					' reading all four opens four contexts.
					Return (getPrinterData(PrinterDataType.PageWidth))
				End Get
			End Property
			Friend ReadOnly Property Height() As Single
				Get
					Return (getPrinterData(PrinterDataType.PageHeight))
				End Get
			End Property
			Friend ReadOnly Property OffsetX() As Single
				Get
					Return (getPrinterData(PrinterDataType.PageOffsetX))
				End Get
			End Property
			Friend ReadOnly Property OffsetY() As Single
				Get
					Return (getPrinterData(PrinterDataType.PageOffsetY))
				End Get
			End Property

			' Functions
			Private Function getPrinterData(ByVal dataType As PrinterDataType) As Single
				Dim logPixelX As Int32
				Dim logPixelY As Int32

				' The printer is chosen only by its device name; the driver and output arguments
				' are left empty.
				Dim hdc As IntPtr = CreateDC("", _printerName, "", 0)
				logPixelX = GetDeviceCaps(hdc, LOGPIXELSX)
				logPixelY = GetDeviceCaps(hdc, LOGPIXELSY)

				Dim phisicalWidth As Int32 = GetDeviceCaps(hdc, PHYSICALWIDTH)
				Dim phisicalHeight As Int32 = GetDeviceCaps(hdc, PHYSICALHEIGHT)
				Dim phisicalOffsetX As Int32 = GetDeviceCaps(hdc, PHYSICALOFFSETX)
				Dim phisicalOffsetY As Int32 = GetDeviceCaps(hdc, PHYSICALOFFSETY)
				' The context is deleted before converting; only the integer capabilities read
				' above are used afterwards.
				DeleteDC(hdc)

				Select Case dataType
					Case PrinterDataType.PageWidth
						' Device units are converted through the printer's DPI, e.g. 4960 units at
						' 600 DPI give 4960 * 25.4 / 600 = 209.97 mm; the offsets below convert
						' the same way.
						Return (phisicalWidth * (25.4F / logPixelX))
					Case PrinterDataType.PageHeight
						Return (phisicalHeight * (25.4F / logPixelY))
					Case PrinterDataType.PageOffsetX
						Return (phisicalOffsetX * (25.4F / logPixelX))
					Case PrinterDataType.PageOffsetY
						Return (phisicalOffsetY * (25.4F / logPixelY))
					Case Else
						Return -1.0F
				End Select
			End Function

			' Consts
			Private Const LOGPIXELSX As Integer = 88
			Private Const LOGPIXELSY As Integer = 90

			''' <summary>
			''' GetDeviceCaps indices for the physical page size and the offset of the printable
			''' area, all in device units.
			''' </summary>
			Private Const PHYSICALWIDTH As Integer = 110
			Private Const PHYSICALHEIGHT As Integer = 111
			Private Const PHYSICALOFFSETX As Integer = 112
			Private Const PHYSICALOFFSETY As Integer = 113

			' Fields
			Private _printerName As String

			Private Enum PrinterDataType
				PageWidth
				PageHeight
				PageOffsetX
				PageOffsetY
			End Enum
		End Class

		''' <summary>
		''' Standard paper dimensions in millimetres, width then height as held upright;
		''' setPreviewPage copies them into _paperSize.
		''' </summary>
		Private Const A3_WIDTH As Single = 297.0F
		Private Const A3_HEIGHT As Single = 420.0F
		Private Const A4_WIDTH As Single = 210.0F
		Private Const A4_HEIGHT As Single = 297.0F
		Private Const A5_WIDTH As Single = 148.0F
		Private Const A5_HEIGHT As Single = 210.0F
		Private Const A6_WIDTH As Single = 105.0F
		Private Const A6_HEIGHT As Single = 148.0F
		Private Const B3_WIDTH As Single = 364.0F
		Private Const B3_HEIGHT As Single = 515.0F
		Private Const B4_WIDTH As Single = 257.0F
		Private Const B4_HEIGHT As Single = 364.0F
		Private Const B5_WIDTH As Single = 182.0F
		Private Const B5_HEIGHT As Single = 257.0F
		Private Const B6_WIDTH As Single = 128.0F
		Private Const B6_HEIGHT As Single = 182.0F
		Private Const LT_WIDTH As Single = 215.9F
		Private Const LT_HEIGHT As Single = 279.4F
		Private Const LG_WIDTH As Single = 215.9F
		Private Const LG_HEIGHT As Single = 355.6F
		Private Const PC_WIDTH As Single = 100.0F
		Private Const PC_HEIGHT As Single = 148.0F

        ''' <summary>
        ''' Lets the designer's property grid show and edit PaperSize as a single "width, height"
        ''' text while still expanding it into its own fields.
        ''' </summary>
        Private Class PaperSizeFConverter
            Inherits System.ComponentModel.ExpandableObjectConverter

            Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                If sourceType Is GetType(String) Then
                    Return (True)
                Else
                    Return (MyBase.CanConvertFrom(context, sourceType))
                End If
            End Function
            Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                If TypeOf (value) Is String Then
                    Dim s As String = CStr(value)
                    ' Input needs at least two parts split by the culture's list separator, or
                    ' indexing throws. Numbers parse with the same culture.
                    If culture Is Nothing Then culture = System.Globalization.CultureInfo.CurrentCulture
                    ' With a comma list separator, "210, 297" splits into "210" and " 297", which
                    ' the trims below turn into 210 and 297; any parts after the second are
                    ' ignored.
                    Dim ws() As String = s.Split(culture.TextInfo.ListSeparator.ToCharArray())
                    ' The A4 starting values are always overwritten by the two parses that follow.
                    Dim sizeF As New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
                    sizeF.Width = Single.Parse(ws(0).Trim(), culture)
                    sizeF.Height = Single.Parse(ws(1).Trim(), culture)
                    Return (sizeF)
                Else
                    Return (MyBase.ConvertFrom(context, culture, value))
                End If
            End Function
            Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
                If destinationType Is GetType(String) Then
                    Dim sizeF As AwPaperSizeF = DirectCast(value, AwPaperSizeF)
                    ' Formats with the given culture, matching the parse in ConvertFrom.
                    If culture Is Nothing Then culture = System.Globalization.CultureInfo.CurrentCulture
                    ' Produces text such as "210, 297"; the extra space is removed by Trim when
                    ' the text is parsed back, so the value round-trips.
                    Return (sizeF.Width.ToString(culture) + culture.TextInfo.ListSeparator + " " + sizeF.Height.ToString(culture))
                Else
                    Return (MyBase.ConvertTo(context, culture, value, destinationType))
                End If
            End Function
        End Class

		' Constructor
		Public Sub New()
			' This call is required by the Windows Form Designer.
			InitializeComponent()

			' Add any initialization after the InitializeComponent() call.

			setPreviewPage()

			' Manifest resource names are looked up in the executing assembly by PrintPreview_Load
			' when the hand cursor is enabled.
			_hand_cur_name_1 = "AwHand1.cur"
			_hand_cur_name_2 = "AwHand2.cur"
		End Sub

		' Var
        Private _paperKind As AwPaperKind = AwPaperKind.A4
        ''' <summary>
        ''' Held in millimetres; setPreviewPage overwrites it for every kind except Custom.
        ''' </summary>
        Private _paperSize As AwPaperSizeF = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
        ''' <summary>
        ''' Vertical means portrait; any other value swaps width and height in the preview and
        ''' selects landscape for printing.
        ''' </summary>
        Private _orientation As Orientation = Orientation.Vertical
        ''' <summary>
        ''' Zero or less hides the page and disables navigation, see the PageCount setter.
        ''' </summary>
        Private _pageCount As Integer = 1
        Private _handCursor1 As Cursor
		Private _handCursor2 As Cursor
        Private _hand_cur_name_1 As String = ""
		Private _hand_cur_name_2 As String = ""
		Private _handCursorEnabled As Boolean = False
        ''' <summary>
        ''' Zoom factor in which 1.0 is 100 %; PreviewScale keeps it between the first and last
        ''' entries of _scale.
        ''' </summary>
        Private _previewScale As Single = 1.0F
        ''' <summary>
        ''' Pixel margin around the page inside panelBase; the scroll range adds this on both sides
        ''' plus 4 pixels for the border.
        ''' </summary>
        Private _edgeSize As Integer = 10
        ''' <summary>
        ''' True while the mouse is over the horizontal scroll bar, which makes the wheel scroll
        ''' sideways instead of vertically.
        ''' </summary>
        Private _hsbWheelScroll As Boolean = False
		Private _mouseDownX As Integer
        Private _mouseDownY As Integer
		''' <summary>
		''' Scroll positions kept as fractions of the scrollable range (0 to 1), so a resize or zoom
		''' can restore the same relative place.
		''' </summary>
		Private _hScrollPos As Single
		Private _vScrollPos As Single
        ''' <summary>
        ''' Zoom steps used by the zoom buttons; its first and last entries bound PreviewScale.
        ''' </summary>
        Private _scale() As Single = {0.2F, 0.4F, 0.6F, 0.8F, 1.0F, 1.25F, 1.5F, 1.75F, 2.0F, 3.0F, 4.0F, 5.0F}
		''' <summary>
		''' Copied from the printer settings in Print; PrintPage produces the copies itself from
		''' these values.
		''' </summary>
		Private _copies As Integer = 1
		Private _collate As Boolean = False
		''' <summary>
		''' Counts copies during a print job; PrintPage uses it with _copies to decide when the job
		''' ends.
		''' </summary>
		Private _currentCopyNum As Integer = 1
		''' <summary>
		''' Page shown in the preview and also the page being printed during a job.
		''' </summary>
		Private _currentPageNum As Integer = 1
		Private _cs As New ConvertScale()
		Private _asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
		''' <summary>
		''' Set when a key is handled in a KeyDown handler so the KeyPress that follows is
		''' swallowed, then cleared.
		''' </summary>
		Private _keyCancelRequested As Boolean = False

		' Public properties (Design)
		<Category("Paper")> _
		<Description("Sets the paper kind.")> _
		<RefreshProperties(RefreshProperties.Repaint)> _
		Public Property PaperKind() As AwPaperKind
			Get
				Return (_paperKind)
			End Get
			Set(ByVal value As AwPaperKind)
				' setPreviewPage replaces _paperSize with the standard size of the new kind,
				' unless the kind is Custom.
				_paperKind = value

				setPreviewPage()
			End Set
		End Property
        <Category("Paper")> _
        <Description("Sets the orientation of paper.")> _
        Public Property PaperOrientation() As Orientation
            Get
                Return (_orientation)
            End Get
            Set(ByVal value As Orientation)
                _orientation = value

                setPreviewPage()
            End Set
        End Property
        <Category("Paper")> _
        <Description("Sets the page count.")> _
        <System.ComponentModel.DefaultValue(1)> _
        Public Property PageCount() As Integer
            Get
                Return (_pageCount)
            End Get
            Set(ByVal value As Integer)
                _pageCount = value

                ' A count of zero or less hides the page and its labels and disables the toolbar
                ' and scroll bars; _currentPageNum is not clamped here, the paint handler does
                ' that.
                Dim enabled As Boolean = (0 < _pageCount)
                picturePage.Visible = enabled
                toolStrip1.Enabled = enabled
                vScrollBar.Enabled = enabled
                hScrollBar.Enabled = enabled
                textPageNum.Visible = enabled
                labelPageCount.Visible = enabled
                textScale.Visible = enabled
                labelPercent.Visible = enabled
                labelPageCount.Text = _pageCount.ToString()
                textPageNum.Text = _currentPageNum.ToString()
            End Set
        End Property
        <Category("Paper")> _
        <Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom.")> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        <RefreshProperties(RefreshProperties.Repaint)> _
        <TypeConverter(GetType(PaperSizeFConverter))> _
        Public Property PaperSize() As AwPaperSizeF
            Get
                Return (_paperSize)
            End Get
            Set(ByVal value As AwPaperSizeF)
                ' Because setPreviewPage rewrites _paperSize for every kind but Custom, the value
                ' set here survives only while PaperKind is Custom.
                _paperSize = value

                setPreviewPage()
            End Set
        End Property
        <Category("Display")> _
        <Description("Sets the value that indicates whether it displays the toolbar.")> _
        <System.ComponentModel.DefaultValue(True)> _
        Public Property ToolbarVisible() As Boolean
            Get
                Return (panelToolbar.Visible)
            End Get
            Set(ByVal value As Boolean)
                panelToolbar.Visible = value

                ' The toolbar is taken as 25 pixels tall; panelBase moves below it or fills the
                ' whole control when it is hidden.
                If value Then
                    panelBase.Top = 25
                    panelBase.Height = Me.Height - 25
                Else
                    panelBase.Top = 0
                    panelBase.Height = Me.Height
                End If
            End Set
        End Property
        <Category("Display")> _
        <Description("Sets the value that indicates whether it uses the hand cursor.")> _
        <System.ComponentModel.DefaultValue(False)> _
		Public Property HandCursorEnabled() As Boolean
			Get
				Return (_handCursorEnabled)
			End Get
            Set(ByVal value As Boolean)
                _handCursorEnabled = value


                ' Running the Load handler again reloads the two cursors to match the new setting
                ' and applies the first one to the page.
                PrintPreview_Load(Nothing, Nothing)
            End Set
        End Property


        <Category("Others")> _
		<Description("Sets the document name.")> _
        <System.ComponentModel.DefaultValue("Document")> _
        Public Property DocumentName() As String
            Get
                Return (printDocument.DocumentName)
            End Get
            Set(ByVal value As String)
                printDocument.DocumentName = value
            End Set
        End Property
        <Browsable(False)> _
		Public ReadOnly Property PageNumber() As Integer
			Get
				Return (_currentPageNum)
			End Get
		End Property
		<Browsable(False)> _
		Public Property PreviewScale() As Single
			Get
				Return (_previewScale)
			End Get
			Set(ByVal value As Single)
				' Out-of-range values are clamped first, e.g. 7 becomes 5.0 and 0.1 becomes 0.2,
				' and the box then shows 500 or 20.
				_previewScale = value

				If _previewScale < _scale(0) Then
					_previewScale = _scale(0)
				ElseIf _scale(_scale.GetUpperBound(0)) < _previewScale Then
					_previewScale = _scale(_scale.GetUpperBound(0))
				End If
				' The box shows a percent: 1.25 shows as "125".
				textScale.Text = Convert.ToString(_previewScale * 100)

				setPreviewPage()
			End Set
		End Property

		''' <summary>
		''' Repainting picturePage raises CurrentPageChanged again through picturePage_Paint, so the
		''' host redraws the current page.
		''' </summary>
		Public Sub PageRefresh()
			picturePage.Refresh()
		End Sub
		Public Sub Print()
			' PrintPage advances _currentPageNum while printing, so the page shown before printing
			' is kept here and restored afterwards.
			Dim temp_currentPageNum As Integer = _currentPageNum

			' The printer settings object is given to the dialog; the print-to-file flag, copies,
			' collation and range are read from it after OK.
			Dim dp As New AwDlgPrint(printDocument.PrinterSettings, _pageCount, _currentPageNum)
			If (dp.ShowDialog() = DialogResult.OK) Then

				If (printDocument.PrinterSettings.PrintToFile) Then
                    Dim filePath As String = Telsano.IO.AwFileDialog.GetSaveFileName("Save", "", printDocument.DocumentName, "Print data files (*.prn)|*.prn|All files (*.*)|*.*")
                    ' An empty path from the save dialog cancels the whole print.
                    If (filePath = "") Then
						Return
					End If

					' Sends output to the chosen file.
					printDocument.PrinterSettings.PrintFileName = filePath
				End If

				Cursor.Current = Cursors.WaitCursor

				' Printing starts from page 1 and copy 1; PrintPage raises the page to FromPage
				' when a range is chosen.
				_currentCopyNum = 1
				_currentPageNum = 1
				_copies = printDocument.PrinterSettings.Copies
				_collate = printDocument.PrinterSettings.Collate
				' The printer is asked for one copy because PrintPage repeats pages itself
				' according to _copies and _collate.
				printDocument.PrinterSettings.Copies = 1
				' Chooses the printer paper that matches the paper kind and sets landscape from
				' the orientation before the job starts.
				setPrinterPaperKind()

				' Any exception from the print job, including one from the host's handler, is
				' shown, and the preview is restored as usual.
				Try
					printDocument.Print()
				Catch ex As Exception
					MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End Try

                _currentPageNum = temp_currentPageNum
				PageRefresh()

				Cursor.Current = Cursors.Default
			End If
		End Sub
		''' <summary>
		''' The page boxes are refreshed by picturePage_Paint, which runs through PageRefresh in
		''' each Move method.
		''' </summary>
		Public Sub MoveFirstPage()
			_currentPageNum = 1

			PageRefresh()
		End Sub
		Public Sub MovePreviousPage()
			If 1 < _currentPageNum Then
				_currentPageNum -= 1
			End If

			PageRefresh()
		End Sub
		Public Sub MoveNextPage()
			If _currentPageNum < _pageCount Then
				_currentPageNum += 1
			End If

			PageRefresh()
		End Sub
		Public Sub MoveLastPage()
			_currentPageNum = _pageCount

			PageRefresh()
		End Sub
		''' <summary>
		''' Clamps the page into the range 1 to PageCount: with 5 pages, 9 becomes 5 and 0 becomes
		''' 1.
		''' </summary>
		Public Sub MovePage(ByVal pageNum As Integer)
			Try
				_currentPageNum = pageNum
				If _pageCount < _currentPageNum Then
					_currentPageNum = _pageCount
				ElseIf _currentPageNum < 1 Then
				    _currentPageNum = 1
				End If
			Catch
				' ignore this exception
			End Try

		  	' The box is rewritten with the clamped number, so an out-of-range entry is corrected
		  	' in place.
		  	textPageNum.Text = _currentPageNum.ToString()

		  	PageRefresh()
		End Sub

		''' <summary>
		''' Raised once for each preview paint and once for each printed sheet; the host draws the
		''' given page number on the supplied Graphics.
		''' </summary>
		<Category("Behavior")> _
		<Description("When the drawing target page was changed, it is raised.")> _
		Public Event CurrentPageChanged As AwCurrentPageChangedEventHandler

		' Overrides
		Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
			Dim newPos As Single
			If _hsbWheelScroll Then
				' A wheel notch reports a delta of 120, so each notch moves one SmallChange
				' against the wheel: one notch up from 100 with SmallChange 20 gives 80.
				newPos = hScrollBar.Value - (hScrollBar.SmallChange * (e.Delta / 120.0F))
				scrollHorizontal(CInt(newPos))
				' The new position is stored as a fraction so a later resize or zoom keeps the
				' same relative place.
				_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
			Else
				newPos = vScrollBar.Value - (vScrollBar.SmallChange * (e.Delta / 120.0F))
				scrollVertical(CInt(newPos))
				_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
			End If
		End Sub

		' Private methods
		Private Function ShouldSerializePaperKind() As Boolean
			' Designer convention: the property is written to designer code only when it differs
			' from A4, and Reset restores A4.
			Return Not (_paperKind = AwPaperKind.A4)
		End Function
		Private Sub ResetPaperKind()
            _paperKind = AwPaperKind.A4
		End Sub

        Private Function ShouldSerializePaperOrientation() As Boolean
            Return Not (_orientation = System.Windows.Forms.Orientation.Vertical)
        End Function
        Private Sub ResetPaperOrientation()
            _orientation = System.Windows.Forms.Orientation.Vertical
        End Sub

		Private Function ShouldSerializePaperSize() As Boolean
			' PaperSize is serialized when either dimension differs from A4's 210 x 297 mm.
			Return ((Not (_paperSize.Width = A4_WIDTH)) Or (Not (_paperSize.Height = A4_HEIGHT)))
		End Function
		Private Sub ResetPaperSize()
            _paperSize = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
		End Sub

		''' <summary>
		''' Sets the paper size in millimetres from the kind, resizes picturePage in pixels for the
		''' zoom and orientation, then rebuilds the scroll bars, restores the relative scroll
		''' position and centres the page.
		''' </summary>
		Private Sub setPreviewPage()
			' Recalculate paper size to millimeter
		  	Select Case _paperKind
		  		Case AwPaperKind.A3
			  		_paperSize.Width = A3_WIDTH
					_paperSize.Height = A3_HEIGHT
				Case AwPaperKind.A4
					_paperSize.Width = A4_WIDTH
					_paperSize.Height = A4_HEIGHT
				Case AwPaperKind.A5
					_paperSize.Width = A5_WIDTH
					_paperSize.Height = A5_HEIGHT
				Case AwPaperKind.A6
					_paperSize.Width = A6_WIDTH
					_paperSize.Height = A6_HEIGHT

				Case AwPaperKind.B3
					_paperSize.Width = B3_WIDTH
					_paperSize.Height = B3_HEIGHT
				Case AwPaperKind.B4
					_paperSize.Width = B4_WIDTH
					_paperSize.Height = B4_HEIGHT
				Case AwPaperKind.B5
					_paperSize.Width = B5_WIDTH
					_paperSize.Height = B5_HEIGHT
				Case AwPaperKind.B6
					_paperSize.Width = B6_WIDTH
					_paperSize.Height = B6_HEIGHT

				Case AwPaperKind.Letter
					_paperSize.Width = LT_WIDTH
					_paperSize.Height = LT_HEIGHT
				Case AwPaperKind.Legal
					_paperSize.Width = LG_WIDTH
					_paperSize.Height = LG_HEIGHT

				Case AwPaperKind.Postcard
					_paperSize.Width = PC_WIDTH
					_paperSize.Height = PC_HEIGHT

				' Custom keeps whatever size was set through PaperSize.
				Case AwPaperKind.Custom
					' do nothing

				Case Else
					_paperSize.Width = A4_WIDTH
					_paperSize.Height = A4_HEIGHT
			End Select

			' Paint Label which comes from PicturePage contol temporally to prevent continuous painting of PicturePage contol
			Dim lbl As Label = New Label()
			lbl.Size = picturePage.Size
			lbl.Location = picturePage.Location
			lbl.BackColor = picturePage.BackColor
			panelBase.Controls.Add(lbl)
			picturePage.Visible = False

			Dim g As Graphics = picturePage.CreateGraphics()
			g.Clear(picturePage.BackColor)
			g.Dispose()

			Dim w As Single
			Dim h As Single
			' Worked case for A4 at zoom 1.5 and 96 DPI: 315 x 445.5 mm gives 1191 x 1684 pixels;
			' landscape swaps the two.
			w = _paperSize.Width * _previewScale
			h = _paperSize.Height * _previewScale
		  If _orientation = Orientation.Vertical Then
                picturePage.Width = _cs.ToPixel(AwScale.Millimeter, w)
                picturePage.Height = _cs.ToPixel(AwScale.Millimeter, h)
            Else
                picturePage.Width = _cs.ToPixel(AwScale.Millimeter, h)
                picturePage.Height = _cs.ToPixel(AwScale.Millimeter, w)
            End If

			' Order matters: the scroll bars must take their new Maximum and LargeChange before
			' the saved fractions are turned into values, and centring runs last for any axis
			' where the page fits.
			setScrollBar()
			scrollHorizontal(CInt((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos))
			scrollVertical(CInt((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos))
			revisePagePos()
			picturePage.Refresh()

			picturePage.Visible = True
			panelBase.Controls.Remove(lbl)
			lbl.Dispose()
		End Sub
		''' <summary>
		''' Picks the printer paper whose size matches the paper kind, then sets landscape from the
		''' orientation; sizes here are in hundredths of an inch, as PaperSize reports them.
		''' </summary>
		Private Sub setPrinterPaperKind()
			Dim w, h As Int32
			Dim paperSize As Printing.PaperSize
			Dim detected As Boolean

			' A4 values are the starting point and stay in use for any kind not listed below.
			w = 827
			h = 1169
			detected = False

			Select Case _paperKind
				Case AwPaperKind.A3
			  		w = 1169
			  		h = 1654
			  Case AwPaperKind.A4
			  		w = 827
			  		h = 1169
			  Case AwPaperKind.A5
					w = 583
					h = 827
				Case AwPaperKind.A6
					w = 413
					h = 583


				Case AwPaperKind.B3
					w = CInt(1433)
					h = CInt(2028)
				Case AwPaperKind.B4
					w = CInt(1012)
					h = CInt(1433)
				Case AwPaperKind.B5
					w = CInt(717)
					h = CInt(1012)
				Case AwPaperKind.B6
					w = CInt(504)
					h = CInt(717)


				Case AwPaperKind.Letter
					w = CInt(850)
					h = CInt(1100)
				Case AwPaperKind.Legal
					w = CInt(850)
					h = CInt(1400)


				Case AwPaperKind.Postcard
					w = CInt(394)
					h = CInt(583)

				Case AwPaperKind.Custom
					' A custom size is converted to hundredths of an inch: 210 mm is 8.27 in,
					' which becomes 827.
					w = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Width) * 100)
					h = CInt(_cs.ToInch(AwScale.Millimeter, _paperSize.Height) * 100)
			End Select

			For Each paperSize In printDocument.PrinterSettings.PaperSizes
				Dim w_, h_ As Int32
				w_ = paperSize.Width
				h_ = paperSize.Height
				' A paper matches when both sides are within 1 %: for 827 x 1169, widths 819 to
				' 835 and heights 1158 to 1180 pass, and the first match in the printer's list is
				' taken.
				If ((w * 0.99) < w_) AndAlso (w_ < (w * 1.01)) AndAlso ((h * 0.99) < h_) AndAlso (h_ < (h * 1.01)) Then
					printDocument.DefaultPageSettings.PaperSize = paperSize
					detected = True
					Exit For
				End If
			Next

			' When no paper matches, the user is told, but printing continues with the printer's
			' current paper.
			If Not detected Then
				Dim msg As String = "The paper of specified size was not found.    "
				MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If

            If _orientation = Orientation.Vertical Then
                printDocument.DefaultPageSettings.Landscape = False
            Else
                printDocument.DefaultPageSettings.Landscape = True
            End If
		End Sub
		''' <summary>
		''' Sets each scroll bar's range to the page plus margins and its LargeChange to the visible
		''' size, and enables a bar only when the page is larger than the view.
		''' </summary>
		Private Sub setScrollBar()
			Dim width, height As Single

			' Reset whole area size(Panel and scroll bar area)
			width = panelBase.Width - vScrollBar.Width
			height = panelBase.Height - hScrollBar.Height

			' Get page size
			Dim pageW, pageH As Single
			' Example: a 794-pixel page gives 794 + 20 + 4 = 818.
			pageW = picturePage.Width + (_edgeSize * 2) + 4
			pageH = picturePage.Height + (_edgeSize * 2) + 4

			Try
				' Set values of HScrollBar
				hScrollBar.Maximum = CInt(pageW)
				' pageW * (width / pageW) equals the visible width, e.g. 583 for a 600-pixel panel
				' less a 17-pixel bar, so values run from 0 to 818 - 583 = 235.
				hScrollBar.LargeChange = CInt(pageW * (width / pageW))
				hScrollBar.SmallChange = 20
				If width < pageW Then
					hScrollBar.Enabled = True
				Else
					hScrollBar.Enabled = False
				End If

				' Set values of VScrollBar
				vScrollBar.Maximum = CInt(pageH)
				vScrollBar.LargeChange = CInt(pageH * (height / pageH))
				vScrollBar.SmallChange = 20
				If height < pageH Then
					vScrollBar.Enabled = True
				Else
					vScrollBar.Enabled = False
				End If
			Catch
				' ignore exception
			End Try
		End Sub
		''' <summary>
		''' Centres the page along any axis on which it fits the view; along an axis where it does
		''' not fit, the scroll functions place it instead.
		''' </summary>
		Private Sub revisePagePos()
			Dim width, height As Single

			' Get panel base area size
			width = panelBase.Width - vScrollBar.Width
			height = panelBase.Height - hScrollBar.Height

			' Get page size
			Dim pageW, pageH As Single
			pageW = picturePage.Width + (_edgeSize * 2) + 4
			pageH = picturePage.Height + (_edgeSize * 2) + 4

			' Revice PicturePage position
			If pageW < width Then
				' Example: a 400-pixel page in a 583-pixel view gives (583 - 400) / 2 - 2 = 89.5,
				' which CInt rounds to 90.
				picturePage.Left = CInt(((width - picturePage.Width) / 2) - 2)
			End If
			If pageH < height Then
				picturePage.Top = CInt(((height - picturePage.Height) / 2) - 2)
			End If
		End Sub
		''' <summary>
		''' Moves the page sideways by the scroll value, clamped to Minimum up to Maximum less the
		''' visible width; a disabled bar leaves the page where revisePagePos put it.
		''' </summary>
		Private Sub scrollHorizontal(ByVal newValue As Integer)
			If Not hScrollBar.Enabled Then
				Return
			End If

			Dim width, pageW As Single

			' Get scroll bar pos
			width = panelBase.Width - vScrollBar.Width
			pageW = picturePage.Width + (_edgeSize * 2) + 4

			Try
				If (hScrollBar.Minimum <= newValue) AndAlso (newValue <= hScrollBar.Maximum - width) Then
					hScrollBar.Value = newValue
					' The page's left edge moves left as the value grows, offset by the margin:
					' value 100 gives Left = 10 - 100 = -90.
					picturePage.Left = _edgeSize - newValue
				ElseIf newValue < hScrollBar.Minimum Then
					hScrollBar.Value = hScrollBar.Minimum
					picturePage.Left = _edgeSize - hScrollBar.Minimum
				ElseIf hScrollBar.Maximum - width < newValue Then
					hScrollBar.Value = CInt(hScrollBar.Maximum - width)
					picturePage.Left = CInt(_edgeSize - (hScrollBar.Maximum - width))
				End If
			Catch
				' ignore exception
			End Try
		End Sub
		''' <summary>
		''' Same as scrollHorizontal for the vertical axis, moving picturePage.Top instead of Left.
		''' </summary>
		Private Sub scrollVertical(ByVal newValue As Integer)
			If Not vScrollBar.Enabled Then
				Return
			End If

			Dim height, pageH As Single

			' Get scroll bar pos
			height = panelBase.Height - hScrollBar.Height
			pageH = picturePage.Height + (_edgeSize * 2) + 4

			Try
				If (vScrollBar.Minimum <= newValue) AndAlso (newValue <= vScrollBar.Maximum - height) Then
					vScrollBar.Value = newValue
					picturePage.Top = _edgeSize - newValue
				ElseIf newValue < vScrollBar.Minimum Then
					vScrollBar.Value = vScrollBar.Minimum
					picturePage.Top = _edgeSize - vScrollBar.Minimum
				ElseIf vScrollBar.Maximum - height < newValue Then
					vScrollBar.Value = CInt(vScrollBar.Maximum - height)
					picturePage.Top = CInt(_edgeSize - (vScrollBar.Maximum - height))
				End If
			Catch
				' ignore exception
			End Try
		End Sub

		' Events
		Private Sub PrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			Try
				If _handCursorEnabled Then
                    _handCursor1 = New Cursor(_asm.GetManifestResourceStream(_hand_cur_name_1))
                    _handCursor2 = New Cursor(_asm.GetManifestResourceStream(_hand_cur_name_2))
				Else
					_handCursor1 = Cursors.Default
					_handCursor2 = Cursors.Default
				End If
			Catch
				_handCursor1 = Cursors.Default
				_handCursor2 = Cursors.Default
			End Try
			Try
				picturePage.Cursor = _handCursor1
			Catch
				' ignore exception
			End Try
		End Sub

		Private Sub PrintPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
			' Each paint of the control relays out the scroll bars and page, then returns focus to
			' textDummy, which receives the keyboard shortcuts.
			PrintPreview_Resize(Nothing, Nothing)

			textDummy.Focus()
		End Sub
		Private Sub PrintPreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
			setScrollBar()
			scrollHorizontal(CInt((hScrollBar.Maximum - hScrollBar.LargeChange) * _hScrollPos))
			scrollVertical(CInt((vScrollBar.Maximum - vScrollBar.LargeChange) * _vScrollPos))
		  revisePagePos()
		End Sub

		Private Sub toolStripButtonFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonFirst.Click
			MoveFirstPage()

			textDummy.Focus()
		End Sub
		Private Sub toolStripButtonPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonPrevious.Click
			MovePreviousPage()

			textDummy.Focus()
		End Sub
		Private Sub toolStripButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonNext.Click
			MoveNextPage()

			textDummy.Focus()
		End Sub
		Private Sub toolStripButtonLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonLast.Click
			MoveLastPage()

			textDummy.Focus()
		End Sub
		''' <summary>
		''' Zooms out to the step just below the current scale: 1.0 goes to 0.8, 1.1 goes to 1.0,
		''' and 0.2 stays at 0.2 because the index is clamped to 0.
		''' </summary>
		Private Sub toolStripButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonDown.Click
			Dim i As Integer

			Dim idx As Integer = 0
			For i = 0 To _scale.GetUpperBound(0)
				If _previewScale <= _scale(i) Then
					idx = i - 1
					Exit For
				End If
			Next i

			If idx < 0 Then
				idx = 0
			End If
			_previewScale = _scale(idx)
			textScale.Text = Convert.ToString(_previewScale * 100)

			setPreviewPage()

			textDummy.Focus()
		End Sub
		''' <summary>
		''' Zooms in to the next step: an exact match moves one step up (1.0 to 1.25), a scale
		''' between steps moves to the larger one (1.1 to 1.25), and 5.0 stays at the last step.
		''' </summary>
		Private Sub toolStripButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonUp.Click
			Dim i As Integer

			Dim idx As Integer = 0
			For i = 0 To _scale.GetUpperBound(0)
				If _scale(i) = _previewScale Then
                    idx = i + 1
                    Exit For
                ElseIf _previewScale < _scale(i) Then
                    idx = i
                    Exit For
                End If
            Next i

			If _scale.GetUpperBound(0) < idx Then
				idx = _scale.GetUpperBound(0)
			End If
			_previewScale = _scale(idx)
			textScale.Text = Convert.ToString(_previewScale * 100)

			setPreviewPage()

			textDummy.Focus()
		End Sub
		Private Sub toolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButtonPrint.Click
			Print()

			textDummy.Focus()
		End Sub

		''' <summary>
		''' Clamps the page number, then gives the host a Graphics in millimetres scaled by the
		''' zoom, so a 10 mm line drawn at zoom 1.5 appears 15 mm long.
		''' </summary>
		Private Sub picturePage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picturePage.Paint
			e.Graphics.Clear(picturePage.BackColor)

			If _currentPageNum <= 0 Then
				_currentPageNum = 1
			ElseIf _pageCount < _currentPageNum Then
				_currentPageNum = _pageCount
			End If

			e.Graphics.PageUnit = GraphicsUnit.Millimeter
            Dim transMatrix As New Drawing2D.Matrix()
            transMatrix.Scale(_previewScale, _previewScale)
            e.Graphics.MultiplyTransform(transMatrix, Drawing2D.MatrixOrder.Append)
            transMatrix.Dispose()

			Try
				' Exceptions from the host's handler are ignored during preview, so a failing draw
				' leaves a blank page instead of breaking painting.
				RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, False, _currentPageNum))
			Catch
				' ignore Exception
			End Try

            ' The page boxes are updated here after every paint, which is how the Move methods and
            ' the clamp above reach the display.
            labelPageCount.Text = _pageCount.ToString()
            textPageNum.Text = _currentPageNum.ToString()
        End Sub

        ''' <summary>
        ''' Runs once per printed sheet: works out the page range, prints _currentPageNum, then
        ''' advances the page or copy counters and sets HasMorePages.
        ''' </summary>
        Private Sub printDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument.PrintPage
            Dim startPageNum, endPageNum As Int32
            Dim printerData As PrinterData = New PrinterData(printDocument.PrinterSettings.PrinterName)

            startPageNum = 1
            endPageNum = _pageCount
            ' A chosen range is clamped to the document: FromPage 0 and ToPage 9 with 5 pages
            ' become 1 to 5.
            If e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages Then
                startPageNum = e.PageSettings.PrinterSettings.FromPage
                endPageNum = e.PageSettings.PrinterSettings.ToPage

                If startPageNum < 1 Then
                    startPageNum = 1
                End If
                If _pageCount < endPageNum Then
                    endPageNum = _pageCount
                End If
                If endPageNum < startPageNum Then
                    endPageNum = startPageNum
                End If
            End If
            ' On the first sheet this raises the page number, which Print reset to 1, to the start
            ' of the range.
            If _currentPageNum < startPageNum Then
                _currentPageNum = startPageNum
            End If
            If endPageNum < _currentPageNum Then
                e.HasMorePages = False
                Return
            End If

            e.Graphics.PageUnit = GraphicsUnit.Millimeter
            Dim transMatrix As New Drawing2D.Matrix()
            ' The Graphics origin is at the printable area's corner, so shifting by the physical
            ' offsets in millimetres makes the host's (0, 0) the paper's corner.
            transMatrix.Translate(-printerData.OffsetX, -printerData.OffsetY)
            transMatrix.Scale(1.0F, 1.0F)
            e.Graphics.MultiplyTransform(transMatrix, Drawing2D.MatrixOrder.Append)
            transMatrix.Dispose()

            ' An exception from the host is not caught here. It leaves printDocument.Print and is
            ' shown by Print.
            RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, True, _currentPageNum))

            ' Collated, pages 1 to 3 with two copies print as 1, 2, 3, 1, 2, 3.
            If _collate Then
                If _currentPageNum < endPageNum Then
                    _currentPageNum += 1
                    e.HasMorePages = True
                ElseIf _currentCopyNum < _copies Then
                    _currentCopyNum += 1
                    _currentPageNum = startPageNum
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
            Else
                ' Uncollated, the same job prints as 1, 1, 2, 2, 3, 3; the copy counter is reset
                ' whenever the page advances.
                If _currentCopyNum < _copies Then
                    _currentCopyNum += 1
                    e.HasMorePages = True
                ElseIf _currentPageNum < endPageNum Then
                    _currentCopyNum = 1
                    _currentPageNum += 1
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
            End If
        End Sub

		''' <summary>
		''' Ctrl with Home, Left, Right, End, Down, Up or P acts like the matching toolbar button,
		''' but only while there are pages.
		''' </summary>
		Private Sub textDummy_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textDummy.KeyDown
			If (0 < _pageCount) AndAlso (e.Control) Then
				Select Case e.KeyCode
					Case Keys.Home
						toolStripButtonFirst_Click(Nothing, Nothing)
					Case Keys.Left
						toolStripButtonPrevious_Click(Nothing, Nothing)
					Case Keys.Right
						toolStripButtonNext_Click(Nothing, Nothing)
					Case Keys.End
						toolStripButtonLast_Click(Nothing, Nothing)
					Case Keys.Down
						toolStripButtonDown_Click(Nothing, Nothing)
					Case Keys.Up
						toolStripButtonUp_Click(Nothing, Nothing)
					Case Keys.P
						' Set before printing so the KeyPress from this key stroke is swallowed.
						_keyCancelRequested = True
						toolStripButtonPrint_Click(Nothing, Nothing)
				End Select
			End If
		End Sub
		''' <summary>
		''' Swallows one KeyPress after a handled shortcut, then clears the flag so later keys type
		''' normally.
		''' </summary>
		Private Sub textDummy_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textDummy.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub

		Private Sub textPageNum_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textPageNum.KeyDown
			' Enter commits the typed page number and sets the flag so the KeyPress for Enter is
			' swallowed.
			If e.KeyCode = Keys.Enter Then
				_keyCancelRequested = True

				textPageNum_Leave(Nothing, Nothing)
				textDummy.Focus()
			End If
		End Sub
		Private Sub textPageNum_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textPageNum.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub
		Private Sub textPageNum_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textPageNum.Leave
			Dim pageNum As Integer
			' Text that is not a whole number puts the current page back into the box through
			' MovePage.
			If Int32.TryParse(textPageNum.Text, pageNum) Then
				MovePage(pageNum)
			Else
				MovePage(_currentPageNum)
			End If
		End Sub

		Private Sub textScale_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textScale.KeyDown
			If e.KeyCode = Keys.Enter Then
				_keyCancelRequested = True

				textScale_Leave(Nothing, Nothing)
				textDummy.Focus()
			End If
		End Sub
		Private Sub textScale_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textScale.KeyPress
			If _keyCancelRequested Then
				e.Handled = True
				_keyCancelRequested = False
			End If
		End Sub
		''' <summary>
		''' Reads the typed percentage, e.g. "250" gives 2.5; text that fails to convert keeps the
		''' previous scale, and the PreviewScale setter then clamps it, rewrites the box and
		''' redraws.
		''' </summary>
		Private Sub textScale_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textScale.Leave
			Try
				_previewScale = Convert.ToSingle(textScale.Text) / 100
			Catch
				' ignore exception
			End Try

			Me.PreviewScale = _previewScale
		End Sub

		Private Sub hScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hScrollBar.Scroll
			scrollHorizontal(e.NewValue)

			' Stores the new position as a fraction so it survives resize and zoom.
			_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
		End Sub
		''' <summary>
		''' Entering and leaving the horizontal bar switches the wheel between horizontal and
		''' vertical scrolling in OnMouseWheel.
		''' </summary>
		Private Sub hScrollBar_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseEnter
			_hsbWheelScroll = True
		End Sub
		Private Sub hScrollBar_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseLeave
			_hsbWheelScroll = False
		End Sub
		Private Sub vScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vScrollBar.Scroll
			scrollVertical(e.NewValue)

			_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
		End Sub

		''' <summary>
		''' Starts a drag with the left button: the grab cursor is shown and the press point,
		''' relative to picturePage, is kept.
		''' </summary>
		Private Sub picturePage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseDown
			If e.Button = Windows.Forms.MouseButtons.Left Then
				Try
					picturePage.Cursor = _handCursor2
				Catch
					' ignore exception
				End Try

				_mouseDownX = e.X
				_mouseDownY = e.Y
			End If
		End Sub
		Private Sub picturePage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseUp
			Try
				picturePage.Cursor = _handCursor1
			Catch
				' ignore exception
			End Try
		End Sub
		Private Sub picturePage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseMove
			If e.Button = Windows.Forms.MouseButtons.Left Then
				If hScrollBar.Enabled Then
					' e.X is relative to picturePage, which moves with the scroll, so the press
					' point stays under the cursor: moving 30 pixels right lowers the value by 30
					' and the page follows the mouse.
					scrollHorizontal(hScrollBar.Value + (_mouseDownX - e.X))
					_hScrollPos = CSng(hScrollBar.Value) / CSng(hScrollBar.Maximum - hScrollBar.LargeChange)
				End If

				If vScrollBar.Enabled Then
					scrollVertical(vScrollBar.Value + (_mouseDownY - e.Y))
					_vScrollPos = CSng(vScrollBar.Value) / CSng(vScrollBar.Maximum - vScrollBar.LargeChange)
				End If
			End If
		End Sub
		
	End Class

End Namespace
