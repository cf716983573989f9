<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AwGraph
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictureDisplayPanel = New System.Windows.Forms.PictureBox
        CType(Me.pictureDisplayPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureDisplayPanel
        '
        Me.pictureDisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureDisplayPanel.Location = New System.Drawing.Point(0, 0)
        Me.pictureDisplayPanel.Name = "pictureDisplayPanel"
        Me.pictureDisplayPanel.Size = New System.Drawing.Size(600, 300)
        Me.pictureDisplayPanel.TabIndex = 4
        Me.pictureDisplayPanel.TabStop = False
        '
        'AwGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pictureDisplayPanel)
        Me.Name = "AwGraph"
        Me.Size = New System.Drawing.Size(600, 300)
        CType(Me.pictureDisplayPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pictureDisplayPanel As System.Windows.Forms.PictureBox
End Class
