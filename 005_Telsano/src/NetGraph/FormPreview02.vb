' Shows a print preview with two graphs stacked on each page, drawn by the AwGraphBuild passed to
' the constructor. Load and closing restore and save the form's position and size. Load also gives
' the builder the preview's paper size and sets the preview to half the builder's page count,
' rounded up. Each time the preview shows a page, the page-change handler draws that page's upper
' and lower graph.
Imports System.ComponentModel
Imports Telsano.Graph
Imports Telsano.PrintPreview
Imports Telsano.Utility

Namespace NetGraph
Public Class FormPreview02
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal graphBuild As AwGraphBuild)
        MyBase.New()

        'Windows フォーム デザイナ サポートに必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        _graphBuild = graphBuild
    End Sub

#End Region

    ''' <summary>
    ''' Set once in the constructor and used by every handler below.
    ''' </summary>
    Private _graphBuild As AwGraphBuild

    Private Sub FormPreview02_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Sample Data  ( Preview Style - e.g. 2 )"

        'フォーム・サイズの設定
        Dim frmsetting As AwFormSetting = New AwFormSetting
        'Read the last location
        frmsetting.RestoreLocation(Me)
        'Read the last size
        frmsetting.RestoreSize(Me)

        Dim sz As SizeF
        ' In horizontal orientation width and height are swapped, so the builder gets the page as
        ' laid out.
        If awPrintPreview1.PaperOrientation = Windows.Forms.Orientation.Vertical Then
            sz = New SizeF(awPrintPreview1.PaperSize.Width, awPrintPreview1.PaperSize.Height)
        Else
            sz = New SizeF(awPrintPreview1.PaperSize.Height, awPrintPreview1.PaperSize.Width)
        End If

        _graphBuild.PaperSize = sz

        ' Two graphs fit on a page, so the count is halved and rounded up. Five graphs give 2.5,
        ' which becomes 3 pages, and the last page holds the odd graph.
        awPrintPreview1.PageCount = CInt(Math.Ceiling(_graphBuild.PageCount / 2))
        awPrintPreview1.Refresh()

    End Sub

    Private Sub FormPreview02_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '-- フォーム・サイズの設定

        Dim frmsetting As AwFormSetting = New AwFormSetting
        'Save the location
        frmsetting.SaveLocation(Me)
        'Save the size
        frmsetting.SaveSize(Me)
    End Sub

    Private Sub FormPreview02_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview02_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        awPrintPreview1.Refresh()
    End Sub

    Private Sub toolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar1.ButtonClick
        Dim index As Integer = toolBar1.Buttons.IndexOf(e.Button)

        Select Case index
            ' Recomputes the halved page count from the builder so the preview reflects any change
            ' since load.
            Case 0  '-- Redo
                awPrintPreview1.PageCount = CInt(Math.Ceiling(_graphBuild.PageCount / 2))
                awPrintPreview1.Refresh()
                Exit Select
        End Select
    End Sub

    Private Sub awPrintPreview1_CurrentPageChanged(ByVal sender As Object, ByVal e As AwGraphicsEventArgs) Handles awPrintPreview1.CurrentPageChanged
        Dim upperGraphNumber As Integer
        ' This is the 1-based number of the page's first graph. Page 3 gives 5, so graphs 4 and 5
        ' are drawn by 0-based index.
        upperGraphNumber = (e.PageNumber * 2) - 1
        _graphBuild.PrintGraph(e.Graphics, upperGraphNumber - 1, _
            New PointF(15, 15), New SizeF(180, 128.5F))
        ' The lower slot starts at 153.5, which is 15 plus the 128.5 height plus a 10-unit gap
        ' below the upper graph.
        _graphBuild.PrintGraph(e.Graphics, upperGraphNumber, _
            New PointF(15, 153.5F), New SizeF(180, 128.5F))
    End Sub

End Class
End Namespace
