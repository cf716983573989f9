Namespace Graph
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AwGraph
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    ' UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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

#End Region

    Private WithEvents pictureDisplayPanel As System.Windows.Forms.PictureBox

End Class
End Namespace
