Namespace PrintPreview
	
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Class AwPrintPreview
		''' <summary>
		''' 必要なデザイナー変数です。
		''' </summary>
		Private components As System.ComponentModel.IContainer
		
		''' <summary>
		''' 使用されているすべてのリソースをクリーンアップします。
		''' </summary>
		''' <param name="disposing">マネージリソースが破棄される場合 true、破棄されない場合は false です。</param>
		<System.Diagnostics.DebuggerNonUserCode()> _
		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			Try
				If disposing AndAlso components IsNot Nothing Then
					components.Dispose()
				End If
			Finally
				MyBase.Dispose(disposing)
			End Try
		End Sub
		
		#Region "Windows フォーム デザイナで生成されたコード "
		
		'''<summary>
		''' デザイナ サポートに必要なメソッドです。このメソッドの内容を
		''' コード エディタで変更しないでください。
		'''</summary>
		<System.Diagnostics.DebuggerStepThrough()> _
		Private Sub InitializeComponent()
			Me.components = New System.ComponentModel.Container()
			Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AwPrintPreview))
			Me.toolStripButtonPrevious = New System.Windows.Forms.ToolStripButton()
			Me.toolStripButtonNext = New System.Windows.Forms.ToolStripButton()
			Me.toolStripButtonLast = New System.Windows.Forms.ToolStripButton()
			Me.printDocument = New System.Drawing.Printing.PrintDocument()
			Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
			Me.textScale = New System.Windows.Forms.TextBox()
			Me.textPageNum = New System.Windows.Forms.TextBox()
			Me.toolStripButtonFirst = New System.Windows.Forms.ToolStripButton()
			Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
			Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
			Me.toolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
			Me.panelToolbar = New System.Windows.Forms.Panel()
			Me.panelScale = New System.Windows.Forms.Panel()
			Me.labelPercent = New System.Windows.Forms.Label()
			Me.panelNavi = New System.Windows.Forms.Panel()
			Me.labelPageCount = New System.Windows.Forms.Label()
			Me.labelNaviSeparator = New System.Windows.Forms.Label()
			Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
			Me.toolStripButtonDown = New System.Windows.Forms.ToolStripButton()
			Me.toolStripButtonUp = New System.Windows.Forms.ToolStripButton()
			Me.hScrollBar = New System.Windows.Forms.HScrollBar()
			Me.vScrollBar = New System.Windows.Forms.VScrollBar()
			Me.pictureCorner = New System.Windows.Forms.PictureBox()
			Me.panelBase = New System.Windows.Forms.Panel()
			Me.picturePage = New System.Windows.Forms.PictureBox()
			Me.textDummy = New System.Windows.Forms.TextBox()
			Me.panelToolbar.SuspendLayout
			Me.panelScale.SuspendLayout
			Me.panelNavi.SuspendLayout
			Me.toolStrip1.SuspendLayout
			CType(Me.pictureCorner,System.ComponentModel.ISupportInitialize).BeginInit
			Me.panelBase.SuspendLayout
			CType(Me.picturePage,System.ComponentModel.ISupportInitialize).BeginInit
			Me.SuspendLayout
			'
			'toolStripButtonPrevious
			'
			Me.toolStripButtonPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonPrevious.Image = CType(resources.GetObject("toolStripButtonPrevious.Image"),System.Drawing.Image)
			Me.toolStripButtonPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonPrevious.Name = "toolStripButtonPrevious"
			Me.toolStripButtonPrevious.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonPrevious.ToolTipText = "Move to Previous Page(Ctrl+Left)"
			'
			'toolStripButtonNext
			'
			Me.toolStripButtonNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonNext.Image = CType(resources.GetObject("toolStripButtonNext.Image"),System.Drawing.Image)
			Me.toolStripButtonNext.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonNext.Margin = New System.Windows.Forms.Padding(108, 1, 0, 2)
			Me.toolStripButtonNext.Name = "toolStripButtonNext"
			Me.toolStripButtonNext.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonNext.ToolTipText = "Move to Next Page(Ctrl+Right)"
			'
			'toolStripButtonLast
			'
			Me.toolStripButtonLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonLast.Image = CType(resources.GetObject("toolStripButtonLast.Image"),System.Drawing.Image)
			Me.toolStripButtonLast.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonLast.Name = "toolStripButtonLast"
			Me.toolStripButtonLast.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonLast.ToolTipText = "Move to Last Page(Ctrl+End)"
			'
			'printDocument
			'
			Me.printDocument.DocumentName = "Document"
			'
			'textScale
			'
			Me.textScale.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.textScale.ForeColor = System.Drawing.SystemColors.WindowText
			Me.textScale.ImeMode = System.Windows.Forms.ImeMode.Off
			Me.textScale.Location = New System.Drawing.Point(1, 2)
			Me.textScale.MaxLength = 4
			Me.textScale.Name = "textScale"
			Me.textScale.Size = New System.Drawing.Size(26, 12)
			Me.textScale.TabIndex = 0
			Me.textScale.TabStop = false
			Me.textScale.Tag = ""
			Me.textScale.Text = "100"
			Me.textScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
			Me.toolTip1.SetToolTip(Me.textScale, "Scale")
			'
			'textPageNum
			'
			Me.textPageNum.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.textPageNum.ForeColor = System.Drawing.SystemColors.WindowText
			Me.textPageNum.ImeMode = System.Windows.Forms.ImeMode.Off
			Me.textPageNum.Location = New System.Drawing.Point(2, 2)
			Me.textPageNum.MaxLength = 6
			Me.textPageNum.Name = "textPageNum"
			Me.textPageNum.Size = New System.Drawing.Size(40, 12)
			Me.textPageNum.TabIndex = 0
			Me.textPageNum.TabStop = false
			Me.textPageNum.Tag = ""
			Me.textPageNum.Text = "0"
			Me.textPageNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
			Me.toolTip1.SetToolTip(Me.textPageNum, "Page Position")
			'
			'toolStripButtonFirst
			'
			Me.toolStripButtonFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonFirst.Image = CType(resources.GetObject("toolStripButtonFirst.Image"),System.Drawing.Image)
			Me.toolStripButtonFirst.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonFirst.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
			Me.toolStripButtonFirst.Name = "toolStripButtonFirst"
			Me.toolStripButtonFirst.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonFirst.ToolTipText = "Move to First Page(Ctrl+Home)"
			'
			'toolStripSeparator1
			'
			Me.toolStripSeparator1.Name = "toolStripSeparator1"
			Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
			'
			'toolStripSeparator2
			'
			Me.toolStripSeparator2.Name = "toolStripSeparator2"
			Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 25)
			'
			'toolStripButtonPrint
			'
			Me.toolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonPrint.Image = CType(resources.GetObject("toolStripButtonPrint.Image"),System.Drawing.Image)
			Me.toolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonPrint.Name = "toolStripButtonPrint"
			Me.toolStripButtonPrint.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonPrint.ToolTipText = "Print(Ctrl+P)"
			'
			'panelToolbar
			'
			Me.panelToolbar.Controls.Add(Me.panelScale)
			Me.panelToolbar.Controls.Add(Me.panelNavi)
			Me.panelToolbar.Controls.Add(Me.toolStrip1)
			Me.panelToolbar.Dock = System.Windows.Forms.DockStyle.Top
			Me.panelToolbar.Location = New System.Drawing.Point(0, 0)
			Me.panelToolbar.Name = "panelToolbar"
			Me.panelToolbar.Size = New System.Drawing.Size(600, 25)
			Me.panelToolbar.TabIndex = 1
			'
			'panelScale
			'
			Me.panelScale.BackColor = System.Drawing.SystemColors.Window
			Me.panelScale.Controls.Add(Me.textScale)
			Me.panelScale.Controls.Add(Me.labelPercent)
			Me.panelScale.Location = New System.Drawing.Point(235, 4)
			Me.panelScale.Name = "panelScale"
			Me.panelScale.Size = New System.Drawing.Size(46, 16)
			Me.panelScale.TabIndex = 2
			'
			'labelPercent
			'
			Me.labelPercent.BackColor = System.Drawing.SystemColors.Window
			Me.labelPercent.Location = New System.Drawing.Point(29, 2)
			Me.labelPercent.Name = "labelPercent"
			Me.labelPercent.Size = New System.Drawing.Size(13, 12)
			Me.labelPercent.TabIndex = 1
			Me.labelPercent.Text = "%"
			Me.labelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
			'
			'panelNavi
			'
			Me.panelNavi.BackColor = System.Drawing.SystemColors.Window
			Me.panelNavi.Controls.Add(Me.textPageNum)
			Me.panelNavi.Controls.Add(Me.labelPageCount)
			Me.panelNavi.Controls.Add(Me.labelNaviSeparator)
			Me.panelNavi.Location = New System.Drawing.Point(52, 4)
			Me.panelNavi.Name = "panelNavi"
			Me.panelNavi.Size = New System.Drawing.Size(100, 16)
			Me.panelNavi.TabIndex = 1
			'
			'labelPageCount
			'
			Me.labelPageCount.Location = New System.Drawing.Point(58, 2)
			Me.labelPageCount.Name = "labelPageCount"
			Me.labelPageCount.Size = New System.Drawing.Size(40, 12)
			Me.labelPageCount.TabIndex = 2
			Me.labelPageCount.Text = "0"
			Me.labelPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
			'
			'labelNaviSeparator
			'
			Me.labelNaviSeparator.BackColor = System.Drawing.SystemColors.Window
			Me.labelNaviSeparator.Location = New System.Drawing.Point(47, 2)
			Me.labelNaviSeparator.Name = "labelNaviSeparator"
			Me.labelNaviSeparator.Size = New System.Drawing.Size(9, 12)
			Me.labelNaviSeparator.TabIndex = 1
			Me.labelNaviSeparator.Text = "/"
			Me.labelNaviSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
			'
			'toolStrip1
			'
			Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
			Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButtonFirst, Me.toolStripButtonPrevious, Me.toolStripButtonNext, Me.toolStripButtonLast, Me.toolStripSeparator1, Me.toolStripButtonDown, Me.toolStripButtonUp, Me.toolStripSeparator2, Me.toolStripButtonPrint})
			Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
			Me.toolStrip1.Name = "toolStrip1"
			Me.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
			Me.toolStrip1.Size = New System.Drawing.Size(600, 25)
			Me.toolStrip1.TabIndex = 0
			Me.toolStrip1.Text = "toolStrip1"
			'
			'toolStripButtonDown
			'
			Me.toolStripButtonDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonDown.Image = CType(resources.GetObject("toolStripButtonDown.Image"),System.Drawing.Image)
			Me.toolStripButtonDown.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonDown.Name = "toolStripButtonDown"
			Me.toolStripButtonDown.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonDown.ToolTipText = "Scale Down(Ctrl+Down)"
			'
			'toolStripButtonUp
			'
			Me.toolStripButtonUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
			Me.toolStripButtonUp.Image = CType(resources.GetObject("toolStripButtonUp.Image"),System.Drawing.Image)
			Me.toolStripButtonUp.ImageTransparentColor = System.Drawing.Color.Magenta
			Me.toolStripButtonUp.Margin = New System.Windows.Forms.Padding(54, 1, 0, 2)
			Me.toolStripButtonUp.Name = "toolStripButtonUp"
			Me.toolStripButtonUp.Size = New System.Drawing.Size(23, 22)
			Me.toolStripButtonUp.ToolTipText = "Scale Up(Ctrl+Up)"
			'
			'hScrollBar
			'
			Me.hScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
			Me.hScrollBar.Cursor = System.Windows.Forms.Cursors.Default
			Me.hScrollBar.Location = New System.Drawing.Point(0, 305)
			Me.hScrollBar.Name = "hScrollBar"
			Me.hScrollBar.Size = New System.Drawing.Size(580, 16)
			Me.hScrollBar.SmallChange = 5
			Me.hScrollBar.TabIndex = 1
			'
			'vScrollBar
			'
			Me.vScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
			Me.vScrollBar.Cursor = System.Windows.Forms.Cursors.Default
			Me.vScrollBar.Location = New System.Drawing.Point(580, 0)
			Me.vScrollBar.Name = "vScrollBar"
			Me.vScrollBar.Size = New System.Drawing.Size(16, 305)
			Me.vScrollBar.SmallChange = 5
			Me.vScrollBar.TabIndex = 0
			'
			'pictureCorner
			'
			Me.pictureCorner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
			Me.pictureCorner.BackColor = System.Drawing.SystemColors.Control
			Me.pictureCorner.Location = New System.Drawing.Point(580, 305)
			Me.pictureCorner.Name = "pictureCorner"
			Me.pictureCorner.Size = New System.Drawing.Size(16, 16)
			Me.pictureCorner.TabIndex = 7
			Me.pictureCorner.TabStop = false
			'
			'panelBase
			'
			Me.panelBase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			            Or System.Windows.Forms.AnchorStyles.Left) _
			            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
			Me.panelBase.BackColor = System.Drawing.SystemColors.ControlDark
			Me.panelBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
			Me.panelBase.Controls.Add(Me.hScrollBar)
			Me.panelBase.Controls.Add(Me.vScrollBar)
			Me.panelBase.Controls.Add(Me.pictureCorner)
			Me.panelBase.Controls.Add(Me.picturePage)
			Me.panelBase.Location = New System.Drawing.Point(0, 25)
			Me.panelBase.Name = "panelBase"
			Me.panelBase.Size = New System.Drawing.Size(600, 325)
			Me.panelBase.TabIndex = 2
			'
			'picturePage
			'
			Me.picturePage.BackColor = System.Drawing.Color.White
			Me.picturePage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
			Me.picturePage.Location = New System.Drawing.Point(10, 10)
			Me.picturePage.Name = "picturePage"
			Me.picturePage.Size = New System.Drawing.Size(560, 280)
			Me.picturePage.TabIndex = 8
			Me.picturePage.TabStop = false
			'
			'textDummy
			'
			Me.textDummy.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.textDummy.Location = New System.Drawing.Point(5, 5)
			Me.textDummy.Name = "textDummy"
			Me.textDummy.Size = New System.Drawing.Size(12, 12)
			Me.textDummy.TabIndex = 0
			'
			'AwPrintPreview
			'
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
			Me.Controls.Add(Me.panelToolbar)
			Me.Controls.Add(Me.panelBase)
			Me.Controls.Add(Me.textDummy)
			Me.Name = "AwPrintPreview"
			Me.Size = New System.Drawing.Size(600, 350)
			Me.panelToolbar.ResumeLayout(false)
			Me.panelToolbar.PerformLayout
			Me.panelScale.ResumeLayout(false)
			Me.panelScale.PerformLayout
			Me.panelNavi.ResumeLayout(false)
			Me.panelNavi.PerformLayout
			Me.toolStrip1.ResumeLayout(false)
			Me.toolStrip1.PerformLayout
			CType(Me.pictureCorner,System.ComponentModel.ISupportInitialize).EndInit
			Me.panelBase.ResumeLayout(false)
			CType(Me.picturePage,System.ComponentModel.ISupportInitialize).EndInit
			Me.ResumeLayout(false)
			Me.PerformLayout
		End Sub
		Private WithEvents toolStripButtonPrevious As System.Windows.Forms.ToolStripButton
		Private WithEvents toolStripButtonNext As System.Windows.Forms.ToolStripButton
		Private WithEvents toolStripButtonLast As System.Windows.Forms.ToolStripButton
		Private WithEvents printDocument As System.Drawing.Printing.PrintDocument
		Private WithEvents toolTip1 As System.Windows.Forms.ToolTip
		Private WithEvents textScale As System.Windows.Forms.TextBox
		Private WithEvents textPageNum As System.Windows.Forms.TextBox
		Private WithEvents toolStripButtonFirst As System.Windows.Forms.ToolStripButton
		Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
		Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
		Private WithEvents toolStripButtonPrint As System.Windows.Forms.ToolStripButton
		Private WithEvents panelToolbar As System.Windows.Forms.Panel
		Private WithEvents panelScale As System.Windows.Forms.Panel
		Private WithEvents labelPercent As System.Windows.Forms.Label
		Private WithEvents panelNavi As System.Windows.Forms.Panel
		Private WithEvents labelPageCount As System.Windows.Forms.Label
		Private WithEvents labelNaviSeparator As System.Windows.Forms.Label
		Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
		Private WithEvents toolStripButtonDown As System.Windows.Forms.ToolStripButton
		Private WithEvents toolStripButtonUp As System.Windows.Forms.ToolStripButton
		Private WithEvents hScrollBar As System.Windows.Forms.HScrollBar
		Private WithEvents vScrollBar As System.Windows.Forms.VScrollBar
		Private WithEvents pictureCorner As System.Windows.Forms.PictureBox
		Private WithEvents panelBase As System.Windows.Forms.Panel
		Private WithEvents picturePage As System.Windows.Forms.PictureBox
		Private WithEvents textDummy As System.Windows.Forms.TextBox
		
		#End Region
		
	End Class
	
End Namespace
