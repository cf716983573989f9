Namespace Telsano.Graph
Partial Public Class AwGraph
    Inherits System.Windows.Forms.UserControl

#Region " Component Designer generated code "

    Private WithEvents pictureDisplayPanel As System.Windows.Forms.PictureBox

    Private components As System.ComponentModel.IContainer

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictureDisplayPanel = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'pictureDisplayPanel
        '
        Me.pictureDisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureDisplayPanel.Name = "pictureDisplayPanel"
        Me.pictureDisplayPanel.Size = New System.Drawing.Size(600, 300)
        Me.pictureDisplayPanel.TabIndex = 3
        Me.pictureDisplayPanel.TabStop = False
        '
        'AwGraph
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pictureDisplayPanel})
        Me.Name = "AwGraph"
        Me.Size = New System.Drawing.Size(600, 300)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
