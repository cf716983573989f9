' Implements a print-preview control that shows one page at a time on a picture box sized from a
' paper kind, an orientation and a zoom factor, and prints the same pages through a PrintDocument.
' The page content is not drawn here. picturePage_Paint and printDocument_PrintPage both raise
' CurrentPageChanged with a Graphics set to millimetre units, and the host draws the page number
' it is given. setPreviewPage converts the paper size to pixels through the nested ConvertScale
' class. setScrollBar, scrollHorizontal, scrollVertical and revisePagePos then place the page
' inside panelBase, and _hScrollPos and _vScrollPos keep the relative scroll position across zooms
' and resizes. Print copies the copy and collate settings into fields, matches the printer paper
' with setPrinterPaperKind, and lets the PrintPage handler advance _currentPageNum and
' _currentCopyNum until HasMorePages is false.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Drawing.Printing

Namespace Telsano.PrintPreview

    <DefaultEvent("CurrentPageChanged")> _
    Partial Public Class AwPrintPreview

#Region "Constant"
        ''' <summary>
        ''' Paper dimensions in millimetres, given as portrait width by height. setPreviewPage
        ''' copies these pairs into _paperSize for each fixed paper kind.
        ''' </summary>
        Private Const A3_WIDTH As Single = 297
        Private Const A3_HEIGHT As Single = 420

        Private Const A4_WIDTH As Single = 210
        Private Const A4_HEIGHT As Single = 297

        Private Const A5_WIDTH As Single = 148
        Private Const A5_HEIGHT As Single = 210

        Private Const A6_WIDTH As Single = 105
        Private Const A6_HEIGHT As Single = 148

        Private Const B3_WIDTH As Single = 364
        Private Const B3_HEIGHT As Single = 515

        Private Const B4_WIDTH As Single = 257
        Private Const B4_HEIGHT As Single = 364

        Private Const B5_WIDTH As Single = 182
        Private Const B5_HEIGHT As Single = 257

        Private Const B6_WIDTH As Single = 128
        Private Const B6_HEIGHT As Single = 182

        ''' <summary>
        ''' Letter and Legal are inch-based sizes written in millimetres; for example, 8.5 in × 25.4
        ''' = 215.9 mm.
        ''' </summary>
        Private Const LT_WIDTH As Single = 215.9
        Private Const LT_HEIGHT As Single = 279.4

        Private Const LG_WIDTH As Single = 215.9
        Private Const LG_HEIGHT As Single = 355.6

        Private Const PC_WIDTH As Single = 100
        Private Const PC_HEIGHT As Single = 148

        ' button indexes
        Private Const FIRST_BTN As Integer = 0
        ''' <summary>
        ''' Each index is a position within the toolbar whose handler tests it, not a position
        ''' across toolbars. FIRST and PREVIOUS belong to toolBar1; NEXT, LAST and ZOOMDOWN belong
        ''' to toolBar2; ZOOMUP and PRINT belong to toolBar3. Equal values, such as 0 for FIRST,
        ''' NEXT and ZOOMUP, therefore do not clash.
        ''' </summary>
        Private Const PREVIOUS_BTN As Integer = 1
        Private Const NEXT_BTN As Integer = 0
        Private Const LAST_BTN As Integer = 1
        Private Const ZOOMDOWN_BTN As Integer = 3
        Private Const ZOOMUP_BTN As Integer = 0
        Private Const PRINT_BTN As Integer = 2

#End Region

#Region "Private Member"
        ''' <summary>
        ''' The default of A4 matches what ShouldSerializePaperKind and ResetPaperKind treat as the
        ''' unchanged value.
        ''' </summary>
        Private _paperKind As AwPaperKind = AwPaperKind.A4
        ''' <summary>
        ''' Holds the current page size in millimetres. setPreviewPage overwrites Width and Height
        ''' for every kind except Custom, so a size set from outside lasts only while PaperKind is
        ''' Custom.
        ''' </summary>
        Private _paperSize As New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
        Private _orientation As System.Windows.Forms.Orientation = System.Windows.Forms.Orientation.Vertical
        ''' <summary>
        ''' A value of zero or less hides the page and disables navigation through the PageCount
        ''' setter.
        ''' </summary>
        Private _pageCount As Integer = 1
        ''' <summary>
        ''' _handCursor1 is shown while the pointer is over the page, and _handCursor2 while the
        ''' left button is held for dragging. Both fall back to Cursors.Default.
        ''' </summary>
        Private _handCursor1 As Cursor
        Private _handCursor2 As Cursor
        ''' <summary>
        ''' Manifest resource names that PrintPreview_Load reads when the hand cursor is enabled.
        ''' The constructor fills them in, before the Load event runs.
        ''' </summary>
        Private _hand_cur_name_1 As String = ""
        Private _hand_cur_name_2 As String = ""
        Private _handCursorEnabled As Boolean = False
        ''' <summary>
        ''' Zoom factor. It is applied both to the picture box size in setPreviewPage and to the
        ''' drawing transform in picturePage_Paint, so the host's millimetre drawing fills the
        ''' resized box.
        ''' </summary>
        Private _previewScale As Single = 1.0
        ''' <summary>
        ''' Margin in pixels kept around the page. It enters the padded page extent (page + 2 × edge
        ''' + 4) and the Left/Top offsets used when scrolling.
        ''' </summary>
        Private _edgeSize As Integer = 10
        ''' <summary>
        ''' True only while the mouse is over the horizontal scroll bar; OnMouseWheel uses it to
        ''' choose which bar the wheel moves.
        ''' </summary>
        Private _hsbWheelScroll As Boolean = False
        ''' <summary>
        ''' Drag anchor in picturePage coordinates, recorded on a left-button press.
        ''' </summary>
        Private _mouseDownX As Integer
        Private _mouseDownY As Integer
        ''' <summary>
        ''' Scroll position as a fraction of the scroll range (Value / (Maximum − LargeChange)).
        ''' Zooming and resizing use it to restore the same relative view. For example, Value 150
        ''' with Maximum 500 and LargeChange 200 gives 0.5.
        ''' </summary>
        Private _hScrollPos As Single
        Private _vScrollPos As Single
        ''' <summary>
        ''' Zoom steps in ascending order. The zoom buttons search this array assuming that order,
        ''' and PreviewScale clamps to its first and last entries.
        ''' </summary>
        Private _scale() As Single = {0.2, 0.4, 0.6, 0.8, 1.0, 1.25, 1.5, 1.75, 2.0, 3.0, 4.0, 5.0}
        ''' <summary>
        ''' Print fills these from PrinterSettings and sets the printer to one copy. PrintPage then
        ''' produces the copies by repeating pages, in collated or uncollated order.
        ''' </summary>
        Private _copies As Integer = 1
        Private _collate As Boolean = False
        ''' <summary>
        ''' Loop state shared by the preview and the print loop. Print saves _currentPageNum before
        ''' printing and restores it afterwards, because the PrintPage handler advances it.
        ''' </summary>
        Private _currentCopyNum As Integer = 1
        Private _currentPageNum As Integer = 1
        ''' <summary>
        ''' Created once, so the screen DPI is read a single time when the control is constructed.
        ''' </summary>
        Private _cs As New ConvertScale()
        Private _asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ''' <summary>
        ''' Set when a KeyDown handler has acted on a key. The matching KeyPress handler then marks
        ''' the following character as handled, so it does not reach the text box, and clears the
        ''' flag.
        ''' </summary>
        Private _keyCancelRequested As Boolean = False
#End Region

#Region "Event"
        ''' <summary>
        ''' Raised for both screen and printer. AwGraphicsEventArgs carries the Graphics, a flag
        ''' that is True only when printing, and the page number to draw.
        ''' </summary>
        <Category("Behavior"), Description("When the drawing target page was changed, it is raised.")> _
        Public Event CurrentPageChanged As AwCurrentPageChangedEventHandler
#End Region

#Region "Constractor"
        ''' <summary>
        ''' InitializeComponent must run before setPreviewPage, because setPreviewPage reads and
        ''' resizes picturePage, panelBase and the scroll bars.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            ' Required for Windows Form Designer support
            InitializeComponent()

            ' display the initial thumbnail
            setPreviewPage()

            ' hand cursor
            _hand_cur_name_1 = "AwHand1.cur"
            _hand_cur_name_2 = "AwHand2.cur"
        End Sub 'New
#End Region

#Region "Property"

        ''' <summary>
        ''' Gets or sets the paper kind.
        ''' </summary>
        <Description("Sets the paper kind."), Category("Paper"), RefreshProperties(System.ComponentModel.RefreshProperties.Repaint)> _
        Public Property PaperKind() As AwPaperKind
            Get
                Return Me._paperKind
            End Get
            Set(ByVal Value As AwPaperKind)
                ' The setter re-runs the layout, which loads the kind's dimensions into
                ' _paperSize; for Custom, the current size is kept.
                Me._paperKind = Value
                Me.setPreviewPage()
            End Set
        End Property
        Private Function ShouldSerializePaperKind() As Boolean
            Return (_paperKind <> AwPaperKind.A4)
        End Function
        Private Sub ResetPaperKind()
            _paperKind = AwPaperKind.A4
        End Sub

        ''' <summary>
        ''' Gets or sets the orientation of paper.
        ''' </summary>
        <Description("Sets the orientation of paper."), Category("Paper")> _
        Public Property PaperOrientation() As System.Windows.Forms.Orientation
            Get
                Return Me._orientation
            End Get
            Set(ByVal Value As System.Windows.Forms.Orientation)
                ' The setter re-runs the layout, which swaps width and height for Horizontal.
                Me._orientation = Value
                Me.setPreviewPage()
            End Set
        End Property
        Private Function ShouldSerializePaperOrientation() As Boolean
            Return (_orientation <> System.Windows.Forms.Orientation.Vertical)
        End Function
        Private Sub ResetPaperOrientation()
            _orientation = System.Windows.Forms.Orientation.Vertical
        End Sub

        ''' <summary>
        ''' Gets or sets the page count.
        ''' </summary>
        <Description("Sets the page count."), Category("Paper"), DefaultValue(1)> _
        Public Property PageCount() As Integer
            Get
                Return Me._pageCount
            End Get
            Set(ByVal Value As Integer)
                ' The value is stored without a range check. Any value of zero or less hides the
                ' page and disables the toolbars, scroll bars and text boxes; a positive value
                ' shows them again. The current page is not clamped here, but picturePage_Paint
                ' brings it into range on the next paint.
                Me._pageCount = Value
                Dim isVisible As Boolean
                If 0 < _pageCount Then
                    isVisible = True
                Else
                    isVisible = False
                End If
                Me.picturePage.Visible = isVisible
                Me.toolBar1.Enabled = isVisible
                Me.toolBar2.Enabled = isVisible
                Me.toolBar3.Enabled = isVisible
                Me.vScrollBar.Enabled = isVisible
                Me.hScrollBar.Enabled = isVisible
                Me.textPageNum.Visible = isVisible
                Me.labelPageCount.Visible = isVisible
                Me.textScale.Visible = isVisible
                Me.labelPercent.Visible = isVisible

                ' The page labels are rewritten here because a new count changes the total shown
                ' even when no repaint follows.
                Me.labelPageCount.Text = Me._pageCount.ToString()
                Me.textPageNum.Text = Me._currentPageNum.ToString()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom.
        ''' </summary>
        <Description("Sets the paper size. The unit to be used is millimeter. Can change only if setting of PaperKind is Custom."), Category("Paper"), RefreshProperties(System.ComponentModel.RefreshProperties.Repaint), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), TypeConverter(GetType(AwPrintPreview.PaperSizeFConverter))> _
        Public Property PaperSize() As AwPaperSizeF
            Get
                Return Me._paperSize
            End Get
            Set(ByVal Value As AwPaperSizeF)
                ' For any kind other than Custom, the following setPreviewPage replaces Width and
                ' Height with that kind's dimensions.
                Me._paperSize = Value
                Me.setPreviewPage()
            End Set
        End Property
        Private Function ShouldSerializePaperSize() As Boolean
            Return (_paperSize.Width <> A4_WIDTH) Or (_paperSize.Height <> A4_HEIGHT)
        End Function
        Private Sub ResetPaperSize()
            _paperSize = New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
        End Sub

        ''' <summary>
        ''' Gets or sets the value that indicates whether it displays the toolbar.
        ''' </summary>
        <Description("Sets the value that indicates whether it displays the toolbar."), Category("Display"), DefaultValue(True)> _
        Public Property ToolbarVisible() As Boolean
            Get
                Return Me.panelToolbar.Visible
            End Get
            Set(ByVal Value As Boolean)
                ' The toolbar panel takes the top 23 pixels. When it is shown, panelBase starts
                ' below it and is 23 pixels shorter; when it is hidden, panelBase fills the whole
                ' control.
                Me.panelToolbar.Visible = Value
                If Value Then
                    Me.panelBase.Top = 23
                    Me.panelBase.Height = Me.Height - 23
                Else
                    Me.panelBase.Top = 0
                    Me.panelBase.Height = Me.Height
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the value that indicates whether it uses the hand cursor.
        ''' </summary>
        <Description("Sets the value that indicates whether it uses the hand cursor."), Category("Display"), DefaultValue(False)> _
        Public Property HandCursorEnabled() As Boolean
            Get
                Return Me._handCursorEnabled
            End Get
            Set(ByVal Value As Boolean)
                ' The load handler is called directly so that the cursors are reloaded at once,
                ' either from the resources or as the default cursor.
                Me._handCursorEnabled = Value
                Me.PrintPreview_Load(Nothing, Nothing)
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the document name.
        ''' </summary>
        <Description("Sets the document name."), Category("Others"), DefaultValue("Document")> _
        Public Property DocumentName() As String
            Get
                Return Me.printDocument.DocumentName
            End Get
            Set(ByVal Value As String)
                ' The document name is also the default file name offered when printing to a file.
                Me.printDocument.DocumentName = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets the current page number (Non Browsable type).
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property PageNumber() As Integer
            Get
                ' Only the navigation methods, the text box and the print loop change this value.
                Return Me._currentPageNum
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the display magnification of the control (Non Browsable type).
        ''' </summary>
        <Browsable(False)> _
        Public Property PreviewScale() As Single
            Get
                Return Me._previewScale
            End Get
            Set(ByVal Value As Single)
                ' Values outside 0.2 to 5.0 are clamped to the nearest end, and values between
                ' steps are kept as given. For example, 7.0 becomes 5.0 and 1.1 stays 1.1 before
                ' the page is laid out again.
                Me._previewScale = Value
                If Me._previewScale < Me._scale(0) Then
                    Me._previewScale = Me._scale(0)
                ElseIf Me._scale(Me._scale.GetUpperBound(0)) < Me._previewScale Then
                    Me._previewScale = Me._scale(Me._scale.GetUpperBound(0))
                End If

                ' This shows the scale as a percent: 1.25 is shown as 125.
                Me.textScale.Text = Convert.ToString(Me._previewScale * 100)

                Me.setPreviewPage()
            End Set
        End Property
#End Region

#Region "Public Method"

        ''' <summary>
        ''' Redraws the drawing target page.
        ''' </summary>
        Public Sub PageRefresh()
            ' Refresh repaints at once, which raises CurrentPageChanged through picturePage_Paint
            ' and updates the page number text.
            Me.picturePage.Refresh()
        End Sub

        ''' <summary>
        ''' Displays the printing dialog that can specify the number of copies to print and the printer to use.
        ''' </summary>
        Public Sub Print()
            ' Saved so the preview returns to the same page after printing, since printing starts
            ' from page 1 and advances the counter.
            Dim currentPageNum As Integer = Me._currentPageNum
            ' The dialog receives the live PrinterSettings. Copies, collation and the print range
            ' are read from that object after the dialog closes.
            Dim dlg_print As New AwDlgPrint(Me.printDocument.PrinterSettings, Me._pageCount, Me._currentPageNum)
            If dlg_print.ShowDialog() = DialogResult.OK Then
                If Me.printDocument.PrinterSettings.PrintToFile Then
                    Dim outputFileName As String = Telsano.IO.AwFileDialog.GetSaveFileName("Save", "", Me.printDocument.DocumentName, "Print data files (*.prn)|*.prn|All files (*.*)|*.*")
                    ' An empty name means the file dialog was cancelled, so nothing is printed and
                    ' no print state has changed yet.
                    If outputFileName = "" Then Return
                    ' The print goes to the chosen file.
                    Me.printDocument.PrinterSettings.PrintFileName = outputFileName
                End If

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' The counters are reset before Print because printDocument_PrintPage uses them as
                ' its loop state from the first page onward.
                Me._currentCopyNum = 1
                Me._currentPageNum = 1
                Me._copies = Me.printDocument.PrinterSettings.Copies
                Me._collate = Me.printDocument.PrinterSettings.Collate
                ' The printer is asked for a single copy, because the PrintPage loop repeats pages
                ' _copies times itself.
                Me.printDocument.PrinterSettings.Copies = 1

                ' The paper is matched before printing. If no match is found, a warning is shown
                ' and printing continues with the paper already set.
                setPrinterPaperKind()

                ' Print errors are shown, and the page number and cursor are always restored.
                Try
                    ' printDocument.Print runs the PrintPage loop synchronously, so the restore
                    ' steps below run only after all pages are sent.
                    Me.printDocument.Print()
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
                ' The restore runs whether or not printing raised an exception.
                Me._currentPageNum = currentPageNum
                Me.PageRefresh()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End Sub

        ''' <summary>
        ''' Move to first page and redraws the page.
        ''' </summary>
        Public Sub MoveFirstPage()
            ' The page changes, then the repaint raises CurrentPageChanged for the new page.
            Me._currentPageNum = 1
            Me.PageRefresh()
        End Sub

        ''' <summary>
        ''' Move to previous page and redraws the page.
        ''' </summary>
        Public Sub MovePreviousPage()
            ' Stays on page 1 rather than going below it.
            If 1 < Me._currentPageNum Then
                Me._currentPageNum = Me._currentPageNum - 1
            End If
            Me.PageRefresh()
        End Sub

        ''' <summary>
        ''' Move to next page and redraws the page.
        ''' </summary>
        Public Sub MoveNextPage()
            ' Stops at the last page.
            If Me._currentPageNum < Me._pageCount Then
                Me._currentPageNum = Me._currentPageNum + 1
            End If
            Me.PageRefresh()
        End Sub

        ''' <summary>
        ''' Move to last page and redraws the page.
        ''' </summary>
        Public Sub MoveLastPage()
            ' With PageCount 0 this sets page 0, which picturePage_Paint raises to 1 on repaint.
            Me._currentPageNum = Me._pageCount
            Me.PageRefresh()
        End Sub

        ''' <summary>
        ''' Move to page that was specified by page number and redraws the page.
        ''' </summary>
        ''' <param name = "pageNum">A page number to indicate.</param>
        Public Sub MovePage(ByVal pageNum As Integer)
            ' Clamps the request into the range 1 to PageCount, testing the upper bound first.
            ' With 10 pages, 12 becomes 10 and −3 becomes 1. With PageCount 0, any value above 0
            ' becomes 0.
            Try
                Me._currentPageNum = pageNum
                If Me._pageCount < Me._currentPageNum Then
                    Me._currentPageNum = Me._pageCount
                ElseIf Me._currentPageNum < 1 Then
                    Me._currentPageNum = 1
                End If
            Catch
            End Try
            ' The text box is rewritten because it may still hold the rejected or out-of-range
            ' entry.
            Me.textPageNum.Text = Me._currentPageNum.ToString()
            Me.PageRefresh()
        End Sub
#End Region

#Region "Private Method"
        ''' <summary>
        ''' One wheel notch reports a Delta of 120 and moves the bar by SmallChange, which
        ''' setScrollBar sets to 20 pixels. Turning the wheel away from the user gives a positive
        ''' Delta and lowers Value. For example, Delta 240 at Value 100 requests 100 − 20 × 2 = 60.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim pos As Single

            If Me._hsbWheelScroll Then
                pos = Me.hScrollBar.Value - (Me.hScrollBar.SmallChange * (e.Delta / 120.0F))
                Me.scrollHorizontal(CInt(pos))
                ' The relative position is recomputed from the bar's Value after clamping, so a
                ' later zoom restores the position actually reached.
                Me._hScrollPos = Me.hScrollBar.Value / (Me.hScrollBar.Maximum - Me.hScrollBar.LargeChange)
            Else
                pos = Me.vScrollBar.Value - (Me.vScrollBar.SmallChange * (e.Delta / 120.0F))
                Me.scrollVertical(CInt(pos))
                Me._vScrollPos = Me.vScrollBar.Value / (Me.vScrollBar.Maximum - Me.vScrollBar.LargeChange)
            End If
        End Sub

        ''' <summary>
        ''' Steps: load the size for the paper kind, hide picturePage behind a plain label, convert
        ''' millimetres × zoom to pixels, rebuild the scroll bars, restore the relative scroll
        ''' position, centre a page smaller than the view, then repaint and remove the label.
        ''' </summary>
        Private Sub setPreviewPage()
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
                ' Custom keeps whatever PaperSize was set.
                Case AwPaperKind.Custom
                    ' Do nothing.
                Case Else
                    _paperSize.Width = A4_WIDTH
                    _paperSize.Height = A4_HEIGHT
            End Select

            ' The label stands where picturePage stands, with the same size and colour, while
            ' picturePage is hidden, resized and moved. The area therefore shows blank page colour
            ' during the relayout.
            Dim dmy As Label = New Label()
            dmy.Size = picturePage.Size
            dmy.Location = picturePage.Location
            dmy.BackColor = picturePage.BackColor
            Me.panelBase.Controls.Add(dmy)
            picturePage.Visible = False

            ' Clear image.
            Dim gr As Graphics = Me.picturePage.CreateGraphics()
            gr.Clear(picturePage.BackColor)
            gr.Dispose()

            Dim laywidth As Single
            Dim layheight As Single
            ' For example, A4 at zoom 1.5 gives 315 × 445.5 mm. On a screen reporting 96 DPI,
            ' ToPixel turns this into 315 × 96 / 25.4 ≈ 1190.6, rounded to 1191 pixels wide, and
            ' about 1684 pixels high.
            laywidth = _paperSize.Width * _previewScale
            layheight = _paperSize.Height * _previewScale

            ' orientation
            If _orientation = System.Windows.Forms.Orientation.Vertical Then
                Me.picturePage.Width = Me._cs.ToPixel(AwScale.Millimeter, laywidth)
                Me.picturePage.Height = Me._cs.ToPixel(AwScale.Millimeter, layheight)
            Else
                Me.picturePage.Width = Me._cs.ToPixel(AwScale.Millimeter, layheight)
                Me.picturePage.Height = Me._cs.ToPixel(AwScale.Millimeter, laywidth)
            End If

            ' The scroll bars must be rebuilt first, because the two scroll calls read Maximum,
            ' LargeChange and Enabled from them.
            setScrollBar()
            Me.scrollHorizontal(CInt((Me.hScrollBar.Maximum - Me.hScrollBar.LargeChange) * Me._hScrollPos))
            Me.scrollVertical(CInt((Me.vScrollBar.Maximum - Me.vScrollBar.LargeChange) * Me._vScrollPos))
            ' Runs after scrolling so that an axis where the page fits is centred, replacing the
            ' Left or Top set while scrolling.
            Me.revisePagePos()

            picturePage.Refresh()
            picturePage.Visible = True
            panelBase.Controls.Remove(dmy)
            dmy.Dispose()
        End Sub

        ''' <summary>
        ''' Target sizes are in hundredths of an inch, the unit of
        ''' System.Drawing.Printing.PaperSize. The values 827 × 1169 are the default for any kind
        ''' not listed. The printer's paper list is searched for the first entry within 1% of both
        ''' dimensions. For A4, a width must lie between 818.73 and 835.27.
        ''' </summary>
        Private Sub setPrinterPaperKind()
            Dim printPaperSize As System.Drawing.Printing.PaperSize

            Dim wantedWidth As Integer = 827
            Dim wantedHeight As Integer = 1169
            Dim isFound As Boolean = False

            Select Case _paperKind
                Case AwPaperKind.A3
                    wantedWidth = 1169
                    wantedHeight = 1654
                Case AwPaperKind.A4
                    wantedWidth = 827
                    wantedHeight = 1169
                Case AwPaperKind.A5
                    wantedWidth = 583
                    wantedHeight = 827
                Case AwPaperKind.A6
                    wantedWidth = 413
                    wantedHeight = 583
                Case AwPaperKind.B3
                    wantedWidth = 1433
                    wantedHeight = 2028
                Case AwPaperKind.B4
                    wantedWidth = 1012
                    wantedHeight = 1433
                Case AwPaperKind.B5
                    wantedWidth = 717
                    wantedHeight = 1012
                Case AwPaperKind.B6
                    wantedWidth = 504
                    wantedHeight = 717
                Case AwPaperKind.Letter
                    wantedWidth = 850
                    wantedHeight = 1100
                Case AwPaperKind.Legal
                    wantedWidth = 850
                    wantedHeight = 1400
                Case AwPaperKind.Postcard
                    wantedWidth = 394
                    wantedHeight = 583
                Case AwPaperKind.Custom
                    ' Custom sizes are converted from millimetres to hundredths of an inch; for
                    ' example, 100 mm / 25.4 × 100 ≈ 393.7, rounded to 394.
                    wantedWidth = CInt(Me._cs.ToInch(AwScale.Millimeter, _paperSize.Width) * 100)
                    wantedHeight = CInt(Me._cs.ToInch(AwScale.Millimeter, _paperSize.Height) * 100)
            End Select

            Dim paperWidth As Integer
            Dim paperHeight As Integer
            ' Sizes are compared in portrait form, as the printer lists them. Orientation is
            ' applied separately through Landscape below.
            For Each printPaperSize In printDocument.PrinterSettings.PaperSizes
                paperWidth = printPaperSize.Width
                paperHeight = printPaperSize.Height

                If (wantedWidth * 0.99 < paperWidth AndAlso paperWidth < wantedWidth * 1.01) AndAlso _
                        (wantedHeight * 0.99 < paperHeight AndAlso paperHeight < wantedHeight * 1.01) Then
                    Me.printDocument.DefaultPageSettings.PaperSize = printPaperSize
                    isFound = True
                    Exit For
                End If
            Next printPaperSize
            ' If no paper matches, DefaultPageSettings.PaperSize is left as it was and only a
            ' warning is shown.
            If isFound = False Then
                Dim msg As String = "The paper of specified size was not found." + _
                        "  " + "  "
                System.Windows.Forms.MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' orientation
            If _orientation = System.Windows.Forms.Orientation.Vertical Then
                ' Landscape is set in both branches, so a previous orientation does not carry
                ' over.
                Me.printDocument.DefaultPageSettings.Landscape = False
            Else
                Me.printDocument.DefaultPageSettings.Landscape = True
            End If
        End Sub

        ''' <summary>
        ''' The view is panelBase minus the opposite scroll bar. The page extent is the picture box
        ''' plus _edgeSize on each side plus 4 pixels. Maximum becomes the extent and LargeChange
        ''' the view size, since pw × (vw / pw) = vw. A bar is enabled only when the extent exceeds
        ''' the view. For example, a 1191-pixel page gives an extent of 1215; in a 783-pixel view,
        ''' LargeChange is 783 and the bar is enabled.
        ''' </summary>
        Private Sub setScrollBar()
            Dim vw As Single
            Dim vh As Single

            vw = Me.panelBase.Width - Me.vScrollBar.Width
            vh = Me.panelBase.Height - Me.hScrollBar.Height

            Dim pw As Single
            Dim ph As Single
            pw = Me.picturePage.Width + Me._edgeSize * 2 + 4
            ph = Me.picturePage.Height + Me._edgeSize * 2 + 4

            ' Exceptions from the scroll bar setters are ignored, and any values not yet assigned
            ' keep their previous settings.
            Try
                Me.hScrollBar.Maximum = CInt(pw)
                Me.hScrollBar.LargeChange = CInt(pw * (vw / pw))
                Me.hScrollBar.SmallChange = 20
                If vw < pw Then
                    Me.hScrollBar.Enabled = True
                Else
                    Me.hScrollBar.Enabled = False
                End If

                Me.vScrollBar.Maximum = CInt(ph)
                Me.vScrollBar.LargeChange = CInt(ph * (vh / ph))
                Me.vScrollBar.SmallChange = 20
                If vh < ph Then
                    Me.vScrollBar.Enabled = True
                Else
                    Me.vScrollBar.Enabled = False
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Centres the page on each axis where the padded page fits in the view, and leaves the
        ''' other axes where scrolling put them. For example, a 400-pixel page in a 783-pixel view
        ''' gives Left = (783 − 400) / 2 − 2 = 189.5, which CInt rounds to 190.
        ''' </summary>
        Private Sub revisePagePos()
            Dim vw As Single
            Dim vh As Single

            vw = Me.panelBase.Width - vScrollBar.Width
            vh = Me.panelBase.Height - hScrollBar.Height

            Dim pw As Single
            Dim ph As Single
            pw = Me.picturePage.Width + Me._edgeSize * 2 + 4
            ph = Me.picturePage.Height + Me._edgeSize * 2 + 4

            If pw < vw Then
                Me.picturePage.Left = CInt((vw - Me.picturePage.Width) / 2 - 2)
            End If

            If ph < vh Then
                Me.picturePage.Top = CInt((vh - Me.picturePage.Height) / 2 - 2)
            End If
        End Sub

        ''' <summary>
        ''' Does nothing when the bar is disabled, so a centred page stays in place. Otherwise the
        ''' value is clamped between Minimum and Maximum − view width, and the page is placed at
        ''' Left = _edgeSize − value. For example, with Maximum 1215 and view 783, a request of 500
        ''' becomes 432 and Left becomes −422.
        ''' </summary>
        Private Sub scrollHorizontal(ByVal newValue As Integer)
            If Not Me.hScrollBar.Enabled Then Exit Sub

            Dim vw As Single
            vw = Me.panelBase.Width - Me.vScrollBar.Width
            Dim pw As Single
            pw = Me.picturePage.Width + Me._edgeSize * 2 + 4
            Try
                If Me.hScrollBar.Minimum <= newValue AndAlso newValue <= Me.hScrollBar.Maximum - vw Then
                    Me.hScrollBar.Value = newValue
                    Me.picturePage.Left = Me._edgeSize - newValue
                ElseIf newValue < Me.hScrollBar.Minimum Then
                    Me.hScrollBar.Value = Me.hScrollBar.Minimum
                    Me.picturePage.Left = Me._edgeSize - Me.hScrollBar.Minimum
                ElseIf (Me.hScrollBar.Maximum - vw) < newValue Then
                    ' CInt rounds the fractional upper limit, since the view width is held as a
                    ' Single.
                    Me.hScrollBar.Value = CInt(Me.hScrollBar.Maximum - vw)
                    Me.picturePage.Left = CInt(Me._edgeSize - (Me.hScrollBar.Maximum - vw))
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Works the same way as scrollHorizontal, but uses the view height and sets Top.
        ''' </summary>
        Private Sub scrollVertical(ByVal newValue As Integer)
            If Not Me.vScrollBar.Enabled Then Exit Sub

            Dim vh As Single
            vh = Me.panelBase.Height - Me.hScrollBar.Height
            Dim ph As Single
            ph = Me.picturePage.Height + Me._edgeSize * 2 + 4
            Try
                If Me.vScrollBar.Minimum <= newValue AndAlso newValue <= Me.vScrollBar.Maximum - vh Then
                    Me.vScrollBar.Value = newValue
                    Me.picturePage.Top = Me._edgeSize - newValue
                ElseIf newValue < Me.vScrollBar.Minimum Then
                    Me.vScrollBar.Value = Me.vScrollBar.Minimum
                    Me.picturePage.Top = Me._edgeSize - Me.vScrollBar.Minimum
                ElseIf (Me.vScrollBar.Maximum - vh) < newValue Then
                    Me.vScrollBar.Value = CInt(Me.vScrollBar.Maximum - vh)
                    Me.picturePage.Top = CInt(Me._edgeSize - (Me.vScrollBar.Maximum - vh))
                End If
            Catch
            End Try
        End Sub

#End Region

#Region "Control Method"
        ''' <summary>
        ''' Also called directly from HandCursorEnabled. Any exception while building the cursors
        ''' from the manifest streams leaves both cursors at the default.
        ''' </summary>
        Private Sub PrintPreview_Load(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles MyBase.Load
            Try
                If Me._handCursorEnabled Then
                    Me._handCursor1 = New Cursor(Me._asm.GetManifestResourceStream(Me._hand_cur_name_1))
                    Me._handCursor2 = New Cursor(Me._asm.GetManifestResourceStream(Me._hand_cur_name_2))
                Else
                    Me._handCursor1 = Cursors.Default
                    Me._handCursor2 = Cursors.Default
                End If
            Catch
                Me._handCursor1 = Cursors.Default
                Me._handCursor2 = Cursors.Default
            End Try

            Try
                ' Applies the hover cursor. The mouse handlers switch between the two cursors
                ' during a drag.
                Me.picturePage.Cursor = Me._handCursor1
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Each repaint of the control redoes the scroll layout and moves focus to textDummy, so
        ''' the Ctrl key shortcuts in textDummy_KeyDown keep working.
        ''' </summary>
        Private Sub PrintPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
            PrintPreview_Resize(Nothing, Nothing)
            Me.textDummy.Focus()
        End Sub

        ''' <summary>
        ''' The view size changes on resize, so the scroll ranges are rebuilt and the saved
        ''' fractions are applied to the new ranges.
        ''' </summary>
        Private Sub PrintPreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
            setScrollBar()
            Me.scrollHorizontal(CInt((Me.hScrollBar.Maximum - Me.hScrollBar.LargeChange) * Me._hScrollPos))
            Me.scrollVertical(CInt((Me.vScrollBar.Maximum - Me.vScrollBar.LargeChange) * Me._vScrollPos))
            Me.revisePagePos()
        End Sub

        ' Move the first page,the previous page buttons
        Private Sub toolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar1.ButtonClick
            ' Button indexes are looked up within this toolbar's own button collection.
            Select Case Me.toolBar1.Buttons.IndexOf(e.Button)
                Case FIRST_BTN
                    Me.MoveFirstPage()
                Case PREVIOUS_BTN
                    Me.MovePreviousPage()
            End Select
            ' Focus returns to textDummy after each click so the keyboard shortcuts stay active.
            Me.textDummy.Focus()
        End Sub

        ' Move the next page, the last page,the zoom down buttons
        Private Sub toolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar2.ButtonClick
            ' The zoom-down search finds the first step at or above the current zoom and takes the
            ' step before it. At 1.0 the match is index 4, giving 0.8. At 1.1 the match is 1.25 at
            ' index 5, giving 1.0. At 0.2 the result is −1, raised to 0. If no step matches, idx
            ' stays 0.
            Dim idx As Integer = 0
            Select Case Me.toolBar2.Buttons.IndexOf(e.Button)
                Case NEXT_BTN
                    Me.MoveNextPage()
                Case LAST_BTN
                    Me.MoveLastPage()
                Case ZOOMDOWN_BTN
                    Dim i As Integer
                    For i = 0 To Me._scale.GetUpperBound(0)
                        If Me._previewScale <= Me._scale(i) Then
                            idx = i - 1
                            Exit For
                        End If
                    Next
                    If idx < 0 Then
                        idx = 0
                    End If
                    ' Sets the field directly rather than through PreviewScale, then updates the
                    ' text and layout the same way the setter does.
                    Me._previewScale = Me._scale(idx)
                    Me.textScale.Text = Convert.ToString(Me._previewScale * 100)
                    Me.setPreviewPage()
            End Select
            Me.textDummy.Focus()
        End Sub

        ' Zoom up buttons
        Private Sub toolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar3.ButtonClick
            ' The zoom-up search moves to the next step after an exact match, or to the first step
            ' above a value between steps. At 1.0 it gives 1.25, and at 1.1 it also gives 1.25. At
            ' 5.0 it reaches index 12, which is clamped back to 11. Exact matches work because
            ' stepped values come from this same array.
            Dim idx As Integer = 0
            Select Case Me.toolBar3.Buttons.IndexOf(e.Button)
                Case ZOOMUP_BTN
                    Dim i As Integer
                    For i = 0 To Me._scale.GetUpperBound(0)
                        If Me._scale(i) = Me._previewScale Then
                            idx = i + 1
                            Exit For
                        ElseIf Me._previewScale < Me._scale(i) Then
                            idx = i
                            Exit For
                        End If
                    Next
                    If Me._scale.GetUpperBound(0) < idx Then
                        idx = Me._scale.GetUpperBound(0)
                    End If
                    Me._previewScale = Me._scale(idx)
                    Me.textScale.Text = Convert.ToString(Me._previewScale * 100)
                    Me.setPreviewPage()
                Case PRINT_BTN
                    ' Same path as calling the public Print method.
                    Me.Print()
            End Select
            Me.textDummy.Focus()
        End Sub

        ''' <summary>
        ''' The page number is clamped, lower bound first, before it is passed to the host. The host
        ''' draws in millimetres, and the appended scale makes one millimetre cover _previewScale
        ''' millimetres on screen, matching the size given to picturePage. Exceptions from the
        ''' preview handler are ignored here.
        ''' </summary>
        Private Sub picturePage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picturePage.Paint
            e.Graphics.Clear(Me.picturePage.BackColor)

            If Me._currentPageNum <= 0 Then
                Me._currentPageNum = 1
            ElseIf Me._pageCount < Me._currentPageNum Then
                Me._currentPageNum = Me._pageCount
            End If

            e.Graphics.PageUnit = GraphicsUnit.Millimeter
            Dim tran_dpi As Matrix = New Matrix()
            tran_dpi.Scale(Me._previewScale, Me._previewScale)
            e.Graphics.MultiplyTransform(tran_dpi, MatrixOrder.Append)
            tran_dpi.Dispose()

            Try
                RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, False, Me._currentPageNum))
            Catch
            End Try

            ' The labels are updated after the host has drawn, using the page number that was
            ' actually painted.
            Me.labelPageCount.Text = Me._pageCount.ToString()
            Me.textPageNum.Text = Me._currentPageNum.ToString()

        End Sub

        ''' <summary>
        ''' Each call prints one sheet. The page range is resolved, _currentPageNum is moved into
        ''' it, the host draws, and then the copy and page counters decide whether another sheet
        ''' follows.
        ''' </summary>
        Private Sub printDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument.PrintPage
            ' Each property read on PrinterData queries the named printer afresh.
            Dim printerInfo As New PrinterData(printDocument.PrinterSettings.PrinterName)

            ' default to all pages
            Dim beginPage As Integer = 1
            Dim endPage As Integer = Me._pageCount

            ' determine page ranges
            If e.PageSettings.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages Then
                beginPage = e.PageSettings.PrinterSettings.FromPage
                endPage = e.PageSettings.PrinterSettings.ToPage
                If beginPage < 1 Then
                    beginPage = 1
                End If
                If _pageCount < endPage Then
                    endPage = Me._pageCount
                End If
                If endPage < beginPage Then
                    endPage = beginPage
                End If
            End If

            ' Print starts the counter at 1, so the first call jumps to the start of the range.
            If Me._currentPageNum < beginPage Then
                Me._currentPageNum = beginPage
            End If
            ' A page past the range ends the job without drawing.
            If endPage < Me._currentPageNum Then
                e.HasMorePages = False
                Exit Sub
            End If

            e.Graphics.PageUnit = GraphicsUnit.Millimeter
            Dim tran_origin As New Matrix()
            ' The Graphics origin is at the printable area, so shifting by the physical offsets
            ' (in millimetres, matching PageUnit) puts (0, 0) at the paper corner, where the
            ' preview's origin is.
            tran_origin.Translate(-printerInfo.OffsetX, -printerInfo.OffsetY)
            tran_origin.Scale(1, 1)
            e.Graphics.MultiplyTransform(tran_origin, MatrixOrder.Append)
            tran_origin.Dispose()

            ' Not wrapped in Try, so a handler exception while printing reaches the Try around
            ' printDocument.Print and is shown as a message.
            RaiseEvent CurrentPageChanged(Me, New AwGraphicsEventArgs(e.Graphics, True, Me._currentPageNum))

            ' Collated output prints the whole range, then repeats it for each copy; pages 1 to 3
            ' with 2 copies give 1, 2, 3, 1, 2, 3. Uncollated output repeats each page before
            ' moving on, giving 1, 1, 2, 2, 3, 3.
            If Me._collate Then
                If Me._currentPageNum < endPage Then
                    Me._currentPageNum = Me._currentPageNum + 1
                    e.HasMorePages = True
                Else
                    If Me._currentCopyNum < Me._copies Then
                        Me._currentCopyNum = Me._currentCopyNum + 1
                        Me._currentPageNum = beginPage
                        e.HasMorePages = True
                    Else
                        e.HasMorePages = False
                    End If
                End If
            Else
                If Me._currentCopyNum < Me._copies Then
                    Me._currentCopyNum = Me._currentCopyNum + 1
                    e.HasMorePages = True
                Else
                    If Me._currentPageNum < endPage Then
                        Me._currentCopyNum = 1
                        Me._currentPageNum = Me._currentPageNum + 1
                        e.HasMorePages = True
                    Else
                        e.HasMorePages = False
                    End If
                End If
            End If
        End Sub

        ' Dummy textbox to move the focus
        Private Sub textDummy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textDummy.KeyDown
            ' Ctrl key shortcuts, active only when pages exist, call the toolbar handlers with a
            ' click event built for the matching button. Ctrl+P also sets _keyCancelRequested so
            ' its character is dropped in KeyPress.
            If 0 < Me._pageCount AndAlso e.Control Then
                Select Case e.KeyCode
                    Case Keys.Home
                        Me.toolBar1_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar1.Buttons(FIRST_BTN)))
                    Case Keys.Left
                        Me.toolBar1_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar1.Buttons(PREVIOUS_BTN)))
                    Case Keys.Right
                        Me.toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar2.Buttons(NEXT_BTN)))
                    Case Keys.End
                        Me.toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar2.Buttons(LAST_BTN)))
                    Case Keys.Down
                        Me.toolBar2_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar2.Buttons(ZOOMDOWN_BTN)))
                    Case Keys.Up
                        Me.toolBar3_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar3.Buttons(ZOOMUP_BTN)))
                    Case Keys.P
                        Me._keyCancelRequested = True
                        Me.toolBar3_ButtonClick(Nothing, New ToolBarButtonClickEventArgs(Me.toolBar3.Buttons(PRINT_BTN)))
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Consumes the single character that follows a key already acted on in KeyDown, then
        ''' clears the flag.
        ''' </summary>
        Private Sub textDummy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textDummy.KeyPress
            If Me._keyCancelRequested Then
                e.Handled = True
                Me._keyCancelRequested = False
            End If
        End Sub

        ' TextBox operation region 
        Private Sub textPageNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textPageNum.KeyDown
            ' Enter commits the page number through the same path as leaving the box, then moves
            ' focus to textDummy. The flag drops the Enter character.
            If e.KeyCode = Keys.Enter Then
                Me._keyCancelRequested = True
                Me.textPageNum_Leave(Nothing, Nothing)
                Me.textDummy.Focus()
            End If
        End Sub

        Private Sub textPageNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textPageNum.KeyPress
            If Me._keyCancelRequested Then
                e.Handled = True
                Me._keyCancelRequested = False
            End If
        End Sub

        ''' <summary>
        ''' Text that is not a number restores the current page; a number is clamped by MovePage.
        ''' With 10 pages, "12" shows page 10 and "abc" leaves the page unchanged. In both cases the
        ''' text box is rewritten.
        ''' </summary>
        Private Sub textPageNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textPageNum.Leave
            Dim pageNum As Integer
            If Int32.TryParse(Me.textPageNum.Text, pageNum) Then
                Me.MovePage(pageNum)
            Else
                Me.MovePage(Me._currentPageNum)
            End If
        End Sub

        ''' <summary>
        ''' Enter commits the zoom text the same way Enter commits the page number.
        ''' </summary>
        Private Sub textScale_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textScale.KeyDown
            If e.KeyCode = Keys.Enter Then
                Me._keyCancelRequested = True
                Me.textScale_Leave(Nothing, Nothing)
                Me.textDummy.Focus()
            End If
        End Sub

        Private Sub textScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textScale.KeyPress
            If Me._keyCancelRequested Then
                e.Handled = True
                Me._keyCancelRequested = False
            End If
        End Sub

        ''' <summary>
        ''' The text is read as a percent in the current culture. If conversion fails, _previewScale
        ''' is unchanged, so the setter rewrites the text from the current zoom. For example, "150"
        ''' gives 1.5, and "1000" gives 10, which is clamped to 5 and shown as 500.
        ''' </summary>
        Private Sub textScale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textScale.Leave
            Try
                Me._previewScale = Convert.ToSingle(Me.textScale.Text) / 100
            Catch
            End Try
            Me.PreviewScale = Me._previewScale
        End Sub

        ' ScrollBar operation regin
        Private Sub hScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hScrollBar.Scroll
            ' The bar's clamped Value, not e.NewValue, is used to update the saved fraction.
            Me.scrollHorizontal(e.NewValue)
            Me._hScrollPos = Me.hScrollBar.Value / (Me.hScrollBar.Maximum - Me.hScrollBar.LargeChange)
        End Sub

        ''' <summary>
        ''' These two handlers set and clear the flag that sends wheel input to the horizontal bar
        ''' while the pointer is over it.
        ''' </summary>
        Private Sub hScrollBar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseEnter
            Me._hsbWheelScroll = True
        End Sub

        Private Sub hScrollBar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.MouseLeave
            Me._hsbWheelScroll = False
        End Sub

        Private Sub vScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vScrollBar.Scroll
            Me.scrollVertical(e.NewValue)
            Me._vScrollPos = Me.vScrollBar.Value / (Me.vScrollBar.Maximum - Me.vScrollBar.LargeChange)
        End Sub

        ' picturePage operation regin
        Private Sub picturePage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseDown
            ' Only a left press starts a drag; it switches to the grab cursor and records the
            ' anchor.
            If e.Button = MouseButtons.Left Then
                Try
                    picturePage.Cursor = Me._handCursor2
                Catch
                End Try
                Me._mouseDownX = e.X
                Me._mouseDownY = e.Y
            End If
        End Sub

        Private Sub picturePage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseUp
            Try
                ' Restores the hover cursor after any button is released.
                picturePage.Cursor = Me._handCursor1
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Dragging moves the view opposite to the mouse. Moving 30 pixels right lowers the scroll
        ''' value by 30 and shifts the page 30 pixels right. e.X is measured on picturePage, which
        ''' moves with the drag, so the anchor stays valid without being updated.
        ''' </summary>
        Private Sub picturePage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picturePage.MouseMove

            If e.Button = MouseButtons.Left Then
                If Me.hScrollBar.Enabled Then
                    Me.scrollHorizontal(Me.hScrollBar.Value + (Me._mouseDownX - e.X))
                    Me._hScrollPos = Me.hScrollBar.Value / (Me.hScrollBar.Maximum - Me.hScrollBar.LargeChange)
                End If
                If Me.vScrollBar.Enabled Then
                    Me.scrollVertical(Me.vScrollBar.Value + (Me._mouseDownY - e.Y))
                    Me._vScrollPos = Me.vScrollBar.Value / (Me.vScrollBar.Maximum - Me.vScrollBar.LargeChange)
                End If
            End If
        End Sub
#End Region

#Region "ConvertScale Class"
        ''' <summary>
        ''' Converts between inches, millimetres and screen pixels. Pixel conversions use the
        ''' screen's horizontal logical DPI, which is read once from the screen device context in
        ''' the constructor and used for both axes.
        ''' </summary>
        Private Class ConvertScale
            Private Const LOGPIXELSX As Integer = 88
            Private Const LOGPIXELSY As Integer = 90
            Private Const MMINCH As Single = 25.4

            <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
            Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
            End Function

            <System.Runtime.InteropServices.DllImport("user32.dll")> _
            Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
            End Function

            <System.Runtime.InteropServices.DllImport("user32.dll")> _
            Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
            End Function

            ''' <summary>
            ''' Screen logical DPI along X.
            ''' </summary>
            Private _pixelX As Integer

            Public Sub New()
                ' GetDC with a zero handle returns the whole screen's DC, which is released
                ' straight after the read.
                Dim hdc As IntPtr = GetDC(IntPtr.Zero)
                Me._pixelX = GetDeviceCaps(hdc, LOGPIXELSX)
                ReleaseDC(IntPtr.Zero, hdc)
            End Sub

            Public Function ToMillimeter(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
                Select Case srcScale
                    Case AwScale.Inch
                        Return srcValue * MMINCH
                    Case AwScale.Millimeter
                        Return srcValue
                    Case AwScale.Pixel
                        ' Pixels are converted to whole millimetres; for example, 96 pixels at 96
                        ' DPI gives 25.4, which CInt rounds to 25.
                        Return CInt((srcValue / _pixelX * MMINCH))
                    Case Else
                        Return srcValue
                End Select
            End Function

            Public Function ToInch(ByVal srcScale As AwScale, ByVal srcValue As Single) As Single
                Select Case srcScale
                    Case AwScale.Inch
                        Return srcValue
                    Case AwScale.Millimeter
                        Return srcValue / MMINCH
                    Case AwScale.Pixel
                        ' Pixels are converted to whole inches by the same rounding.
                        Return CInt((srcValue / _pixelX))
                    Case Else
                        Return srcValue
                End Select
            End Function

            Public Function ToPixel(ByVal srcScale As AwScale, ByVal srcValue As Single) As Integer
                Select Case srcScale
                    Case AwScale.Inch
                        Return CInt((srcValue * _pixelX))
                    Case AwScale.Millimeter
                        ' For example, 210 mm at 96 DPI gives 210 × 3.78 ≈ 793.7, rounded to 794
                        ' pixels.
                        Return CInt((srcValue * (_pixelX / MMINCH)))
                    Case AwScale.Pixel
                        Return CInt((srcValue))
                    Case Else
                        Return CInt((srcValue))
                End Select
            End Function
        End Class
#End Region

#Region "PrinterData Class"
        ''' <summary>
        ''' Reports the printer's physical page size and the offset of its printable area, converted
        ''' from device units to millimetres using the printer's own DPI on each axis.
        ''' </summary>
        Private Class PrinterData
            Private Const LOGPIXELSX As Integer = 88
            Private Const LOGPIXELSY As Integer = 90
            Private Const PHYSICALWIDTH As Integer = 110
            Private Const PHYSICALHEIGHT As Integer = 111
            Private Const PHYSICALOFFSETX As Integer = 112
            ''' <summary>
            ''' These are GetDeviceCaps index values named after the Win32 capabilities they
            ''' request.
            ''' </summary>
            Private Const PHYSICALOFFSETY As Integer = 113

            Private Enum PrinterDataType
                PageWidth
                PageHeight
                PageOffsetX
                PageOffsetY
            End Enum

            <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
            Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
            End Function

            <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
            Private Shared Function CreateDC(ByVal lpDriverName As String, ByVal lpDeviceName As String, _
                                             ByVal lpOutput As String, ByVal lpInitData As Integer) As IntPtr
            End Function

            <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
            Private Shared Function DeleteDC(ByVal hdc As IntPtr) As Integer
            End Function

            ''' <summary>
            ''' The device name passed to CreateDC.
            ''' </summary>
            Private _printerName As String

            Public Sub New(ByVal printerName As String)
                Me._printerName = printerName
            End Sub

            Friend ReadOnly Property Width() As Single
                Get
                    Return getPrinterData(PrinterDataType.PageWidth)
                End Get
            End Property

            Friend ReadOnly Property Height() As Single
                Get
                    Return getPrinterData(PrinterDataType.PageHeight)
                End Get
            End Property

            Friend ReadOnly Property OffsetX() As Single
                Get
                    Return getPrinterData(PrinterDataType.PageOffsetX)
                End Get
            End Property

            Friend ReadOnly Property OffsetY() As Single
                Get
                    Return getPrinterData(PrinterDataType.PageOffsetY)
                End Get
            End Property

            Private Function getPrinterData(ByVal dataType As PrinterDataType) As Single
                Dim dpix As Integer
                Dim dpiy As Integer
                Dim pw As Integer
                Dim ph As Integer
                Dim ox As Integer
                Dim oy As Integer

                ' Each call opens a printer DC, reads all six capabilities, deletes the DC, and
                ' returns only the one requested.
                Dim hdc As IntPtr = CreateDC("", Me._printerName, "", 0)
                dpix = GetDeviceCaps(hdc, LOGPIXELSX)
                dpiy = GetDeviceCaps(hdc, LOGPIXELSY)
                pw = GetDeviceCaps(hdc, PHYSICALWIDTH)
                ph = GetDeviceCaps(hdc, PHYSICALHEIGHT)
                ox = GetDeviceCaps(hdc, PHYSICALOFFSETX)
                oy = GetDeviceCaps(hdc, PHYSICALOFFSETY)
                DeleteDC(hdc)

                Select Case dataType
                    Case PrinterDataType.PageWidth
                        ' Device units divided by DPI give inches, then multiplying by 25.4 gives
                        ' millimetres. For example, an offset of 100 at 600 DPI gives 100 × 25.4 /
                        ' 600 ≈ 4.23 mm.
                        Return (pw * (25.4F / dpix))
                    Case PrinterDataType.PageHeight
                        Return (ph * (25.4F / dpiy))
                    Case PrinterDataType.PageOffsetX
                        Return (ox * (25.4F / dpix))
                    Case PrinterDataType.PageOffsetY
                        Return (oy * (25.4F / dpiy))
                    Case Else
                        ' An unknown request returns −1.
                        Return -1
                End Select
            End Function
        End Class

#End Region
#Region "PaperSizeFConverter Class"
        ''' <summary>
        ''' Lets the designer property grid show PaperSize as editable "width, height" text, with
        ''' expandable sub-properties inherited from ExpandableObjectConverter.
        ''' </summary>
        Private Class PaperSizeFConverter
            Inherits ExpandableObjectConverter

            Public Sub New()
            End Sub

            Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                ' Strings are accepted in addition to the base class's source types.
                If sourceType Is GetType(String) Then
                    Return True
                End If
                Return MyBase.CanConvertFrom(context, sourceType)
            End Function

            Public Overloads Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
                If TypeOf value Is String Then
                    Dim s As String = CStr(value)
                    ' Expects "width, height" in millimetres, as ConvertTo writes it with the
                    ' culture's list separator and numbers. A string without the separator, or with
                    ' a part that is not a number, throws.
                    If culture Is Nothing Then culture = CultureInfo.CurrentCulture
                    Dim ss() As String = s.Split(culture.TextInfo.ListSeparator.ToCharArray())
                    ' The A4 starting values are overwritten by the two parsed parts.
                    Dim pp As New AwPaperSizeF(A4_WIDTH, A4_HEIGHT)
                    pp.Width = Single.Parse(ss(0).Trim(), culture)
                    pp.Height = Single.Parse(ss(1).Trim(), culture)
                    Return pp
                End If
                Return MyBase.ConvertFrom(context, culture, value)
            End Function

            Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
                If destinationType Is GetType(String) Then
                    Dim pps As AwPaperSizeF = CType(value, AwPaperSizeF)
                    If culture Is Nothing Then culture = CultureInfo.CurrentCulture
                    ' Writes width, the culture's list separator, a space, and height; with a
                    ' comma separator this gives "210, 297", which ConvertFrom splits and trims
                    ' back into two numbers.
                    Return pps.Width.ToString(culture) + culture.TextInfo.ListSeparator + " " + pps.Height.ToString(culture)
                End If
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End Function
        End Class
#End Region

    End Class

End Namespace
