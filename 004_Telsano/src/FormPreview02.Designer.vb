<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPreview02
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPreview02))
        Me.awPrintPreview1 = New Telsano.PrintPreview.AwPrintPreview
        Me.panelToolBar = New System.Windows.Forms.Panel
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.toolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.panelToolBar.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'awPrintPreview1
        '
        Me.awPrintPreview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.awPrintPreview1.DocumentName = "Sample data"
        Me.awPrintPreview1.HandCursorEnabled = True
        Me.awPrintPreview1.Location = New System.Drawing.Point(0, 0)
        Me.awPrintPreview1.Name = "awPrintPreview1"
        Me.awPrintPreview1.PreviewScale = 1.0!
        Me.awPrintPreview1.Size = New System.Drawing.Size(792, 566)
        Me.awPrintPreview1.TabIndex = 0
        '
        'panelToolBar
        '
        Me.panelToolBar.Controls.Add(Me.toolStrip1)
        Me.panelToolBar.Location = New System.Drawing.Point(337, 0)
        Me.panelToolBar.Name = "panelToolBar"
        Me.panelToolBar.Size = New System.Drawing.Size(200, 23)
        Me.panelToolBar.TabIndex = 1
        '
        'toolStrip1
        '
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButton1})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolStrip1.Size = New System.Drawing.Size(200, 25)
        Me.toolStrip1.TabIndex = 0
        Me.toolStrip1.Text = "toolStrip1"
        '
        'toolStripButton1
        '
        Me.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButton1.Image = CType(resources.GetObject("toolStripButton1.Image"), System.Drawing.Image)
        Me.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton1.Name = "toolStripButton1"
        Me.toolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.toolStripButton1.Text = "toolStripButton1"
        Me.toolStripButton1.ToolTipText = "Update"
        '
        'FormPreview02
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panelToolBar)
        Me.Controls.Add(Me.awPrintPreview1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormPreview02"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview"
        Me.panelToolBar.ResumeLayout(False)
        Me.panelToolBar.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents awPrintPreview1 As Telsano.PrintPreview.AwPrintPreview
    Private WithEvents panelToolBar As System.Windows.Forms.Panel
    Private WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents toolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
