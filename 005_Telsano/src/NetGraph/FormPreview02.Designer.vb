Option Strict On
Namespace NetGraph
Partial Public Class FormPreview02
    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナで生成されたコード "

    Private WithEvents awPrintPreview1 As Telsano.PrintPreview.AwPrintPreview

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents toolBarButton1 As System.Windows.Forms.ToolBarButton
    Private components As System.ComponentModel.IContainer
    Private WithEvents toolBar1 As System.Windows.Forms.ToolBar
    Private WithEvents panelToolBar As System.Windows.Forms.Panel
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormPreview02))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelToolBar = New System.Windows.Forms.Panel
        Me.toolBar1 = New System.Windows.Forms.ToolBar
        Me.toolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.awPrintPreview1 = New Telsano.PrintPreview.AwPrintPreview
        Me.panelToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'imageList1
        '
        Me.imageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'panelToolBar
        '
        Me.panelToolBar.Controls.AddRange(New System.Windows.Forms.Control() {Me.toolBar1})
        Me.panelToolBar.Location = New System.Drawing.Point(339, 0)
        Me.panelToolBar.Name = "panelToolBar"
        Me.panelToolBar.Size = New System.Drawing.Size(200, 23)
        Me.panelToolBar.TabIndex = 1
        '
        'toolBar1
        '
        Me.toolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolBarButton1})
        Me.toolBar1.Divider = False
        Me.toolBar1.DropDownArrows = True
        Me.toolBar1.ImageList = Me.imageList1
        Me.toolBar1.Name = "toolBar1"
        Me.toolBar1.ShowToolTips = True
        Me.toolBar1.Size = New System.Drawing.Size(200, 23)
        Me.toolBar1.TabIndex = 0
        '
        'toolBarButton1
        '
        Me.toolBarButton1.ImageIndex = 0
        Me.toolBarButton1.ToolTipText = "Update"
        '
        'awPrintPreview1
        '
        Me.awPrintPreview1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.awPrintPreview1.DocumentName = "Sample data"
        Me.awPrintPreview1.HandCursorEnabled = True
        Me.awPrintPreview1.Name = "awPrintPreview1"
        Me.awPrintPreview1.PreviewScale = 1.0!
        Me.awPrintPreview1.Size = New System.Drawing.Size(793, 574)
        Me.awPrintPreview1.TabIndex = 0
        '
        'FormPreview02
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelToolBar, Me.awPrintPreview1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormPreview02"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview"
        Me.panelToolBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
