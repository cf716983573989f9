' Lays out two graphs from an AwGraphBuild on each preview sheet, one above the other. On load,
' the form restores its saved location and size, gives the builder the oriented paper size, sets
' the sheet count to half the graph count rounded up, and refreshes. Closing saves the location
' and size again. Each sheet is drawn in CurrentPageChanged, with the same paper and page-number
' handling as the one-graph-per-sheet preview.
Imports Telsano.Graph
Imports Telsano.PrintPreview
Imports Telsano.Utility
Imports System.Drawing.Printing
Imports System
Imports System.Drawing

Public Class FormPreview02
    Private _graphBuild As AwGraphBuild

    Public Sub New(ByVal graphBuild As AwGraphBuild)
        InitializeComponent()
        _graphBuild = graphBuild
    End Sub

    Private Sub FormPreview02_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '--- Initialize of print preview.
        '    タイトルを設定
        Me.Text = "Sample Data  ( Preview Style - e.g. 2 )"
        '    前回の位置の復元
        Dim setting As AwFormSetting = New AwFormSetting
        setting.RestoreLocation(Me)
        setting.RestoreSize(Me)

        '    使用する紙の大きさを取得
        Dim paperSize As SizeF
        ' Vertical keeps width by height. Any other orientation swaps the two before the size is
        ' handed to the builder.
        If Me.awPrintPreview1.PaperOrientation = Orientation.Vertical Then
            paperSize = New SizeF(Me.awPrintPreview1.PaperSize.Width, Me.awPrintPreview1.PaperSize.Height)
        Else
            paperSize = New SizeF(Me.awPrintPreview1.PaperSize.Height, Me.awPrintPreview1.PaperSize.Width)
        End If
        _graphBuild.PaperSize = paperSize
        '
        '    ページ数を求める 2 page 
        Me.awPrintPreview1.PageCount = CInt(Math.Ceiling(_graphBuild.PageCount / 2))
        '
        Me.awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview02_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        ' 位置の保存
        Dim setting As AwFormSetting = New AwFormSetting
        setting.SaveLocation(Me)
        setting.SaveSize(Me)
    End Sub

    ''' <summary>
    ''' Resizing or activating the window redraws the current sheet so that it fills the new window
    ''' area.
    ''' </summary>
    Private Sub FormPreview02_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview02_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.awPrintPreview1.Refresh()
    End Sub

    ''' <summary>
    ''' The / operator divides as Double, so Math.Ceiling rounds an odd count up. For example, 5
    ''' graphs give 2.5 and then 3 sheets, where integer division with \ would give 2 and leave out
    ''' the fifth graph.
    ''' </summary>
    Private Sub toolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButton1.Click
        '
        '    ページ数を求める
        Me.awPrintPreview1.PageCount = CInt(Math.Ceiling(_graphBuild.PageCount / 2))
        Me.awPrintPreview1.Refresh()
    End Sub

    ''' <summary>
    ''' This is multiple pages per one page
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub awPrintPreview1_CurrentPageChanged( _
        ByVal sender As Object, _
        ByVal e As Telsano.PrintPreview.AwGraphicsEventArgs) _
        Handles awPrintPreview1.CurrentPageChanged
        '
        Dim lowerGraphNumber As Integer = e.PageNumber * 2
        ' The upper graph is number 2n-1 and the lower one 2n, less one for the page index, so
        ' sheet 1 draws page indices 0 and 1, and sheet 3 draws 4 and 5.
        Dim upperGraphNumber As Integer = lowerGraphNumber - 1
        ' Both graphs are 180 wide at left offset 15. The upper one starts 15 down and is 128.5
        ' tall. The lower one starts at 153.5, which is 15 plus 128.5 plus a gap of 10.
        _graphBuild.PrintGraph(e.Graphics, upperGraphNumber - 1, New PointF(15, 15), New SizeF(180, 128.5F))
        _graphBuild.PrintGraph(e.Graphics, lowerGraphNumber - 1, New PointF(15, 153.5F), New SizeF(180, 128.5F))
    End Sub
End Class
