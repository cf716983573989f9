' Shows one graph per preview sheet from an AwGraphBuild that the caller passes in and the form
' keeps. On load, the form restores its saved location and size, gives the builder the oriented
' paper size, sets the page count and refreshes. Each sheet is then drawn in CurrentPageChanged,
' and closing saves location and size for the next open.
Imports Telsano.Graph
Imports Telsano.PrintPreview
Imports Telsano.Utility
Imports System.Drawing.Printing
Imports System
Imports System.Drawing

Public Class FormPreview01
    Private _graphBuild As AwGraphBuild

    Public Sub New(ByVal graphBuild As AwGraphBuild)
        InitializeComponent()
        _graphBuild = graphBuild
    End Sub

    Private Sub FormPreview01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '--- Initialize of print preview.
        '    タイトルを設定
        Me.Text = "Sample Data  ( Preview Style - e.g. 1 )"
        '    前回の位置の復元
        Dim setting As AwFormSetting = New AwFormSetting
        setting.RestoreLocation(Me)
        setting.RestoreSize(Me)

        '    使用する紙の大きさを取得
        Dim paperSize As SizeF
        ' Only Vertical keeps width and height as given. Any other orientation swaps them, so a
        ' 210 by 297 paper size reaches the builder as 297 by 210.
        If Me.awPrintPreview1.PaperOrientation = Orientation.Vertical Then
            paperSize = New SizeF(Me.awPrintPreview1.PaperSize.Width, Me.awPrintPreview1.PaperSize.Height)
        Else
            paperSize = New SizeF(Me.awPrintPreview1.PaperSize.Height, Me.awPrintPreview1.PaperSize.Width)
        End If
        ' Assigned before PageCount is read below and before the first refresh draws a sheet.
        _graphBuild.PaperSize = paperSize
        '
        '    ページ数を求める 1 page 
        Me.awPrintPreview1.PageCount = _graphBuild.PageCount
        '
        Me.awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        ' 位置の保存
        Dim setting As AwFormSetting = New AwFormSetting
        setting.SaveLocation(Me)
        setting.SaveSize(Me)
    End Sub

    Private Sub FormPreview01_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview01_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.awPrintPreview1.Refresh()
    End Sub

    ''' <summary>
    ''' The toolbar button reads the count from the builder again, then redraws.
    ''' </summary>
    Private Sub toolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButton1.Click
        '
        '    ページ数を求める
        Me.awPrintPreview1.PageCount = _graphBuild.PageCount
        Me.awPrintPreview1.Refresh()
    End Sub

    ''' <summary>
    ''' The preview's page number is one higher than the index PrintGraph takes, so sheet 1 draws
    ''' graph index 0 into the 257 by 170 area at offset 20, 20.
    ''' </summary>
    Private Sub awPrintPreview1_CurrentPageChanged( _
        ByVal sender As Object, _
        ByVal e As Telsano.PrintPreview.AwGraphicsEventArgs) _
        Handles awPrintPreview1.CurrentPageChanged
        '
        _graphBuild.PrintGraph(e.Graphics, e.PageNumber - 1, New PointF(20, 20), New SizeF(257, 170))
    End Sub
End Class
