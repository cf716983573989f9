' Shows a print preview with one graph per page, drawn by the AwGraphBuild passed to the
' constructor. On load the form restores its saved position and size, gives the builder the
' preview's paper size, and takes the page count from the builder. Closing saves position and size
' again. Each time the preview shows a page, the page-change handler draws the matching graph onto
' that page.
Imports System.ComponentModel
Imports Telsano.Utility
Imports Telsano.Graph
Imports Telsano.PrintPreview

Namespace NetGraph
Public Class FormPreview01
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

    Private Sub FormPreview01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Sample Data  ( Preview Style - e.g. 1 )"

        'フォーム・サイズの設定
        Dim frmsetting As AwFormSetting = New AwFormSetting
        'Read the last location
        frmsetting.RestoreLocation(Me)
        'Read the last size
        frmsetting.RestoreSize(Me)

        Dim sz As SizeF
        ' In horizontal orientation width and height are swapped, so the builder gets the page as
        ' laid out; for example, 210 by 297 becomes 297 by 210.
        If awPrintPreview1.PaperOrientation = Windows.Forms.Orientation.Vertical Then
            sz = New SizeF(awPrintPreview1.PaperSize.Width, awPrintPreview1.PaperSize.Height)
        Else
            sz = New SizeF(awPrintPreview1.PaperSize.Height, awPrintPreview1.PaperSize.Width)
        End If

        _graphBuild.PaperSize = sz

        awPrintPreview1.PageCount = _graphBuild.PageCount
        awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview01_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '-- フォーム・サイズの設定

        Dim frmsetting As AwFormSetting = New AwFormSetting
        'Save the location
        frmsetting.SaveLocation(Me)
        'Save the size
        frmsetting.SaveSize(Me)
    End Sub

    Private Sub FormPreview01_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        awPrintPreview1.Refresh()
    End Sub

    Private Sub FormPreview01_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        awPrintPreview1.Refresh()
    End Sub

    Private Sub toolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar1.ButtonClick
        Dim index As Integer = toolBar1.Buttons.IndexOf(e.Button)

        Select Case index
            ' Recounts pages from the builder so the preview reflects any change since load. Other
            ' buttons do nothing.
            Case 0  '-- Redo
                awPrintPreview1.PageCount = _graphBuild.PageCount
                awPrintPreview1.Refresh()
                Exit Select
        End Select
    End Sub

    Private Sub awPrintPreview1_CurrentPageChanged(ByVal sender As Object, ByVal e As AwGraphicsEventArgs) Handles awPrintPreview1.CurrentPageChanged
        ' Preview page numbers start at 1 and graph indices at 0, so page 1 draws graph 0 at
        ' offset 20,20 in a 257 by 170 area.
        _graphBuild.PrintGraph(e.Graphics, e.PageNumber - 1, _
            New PointF(20, 20), New SizeF(257, 170))
    End Sub

End Class
End Namespace
