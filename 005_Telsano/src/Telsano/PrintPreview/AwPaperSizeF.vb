' Holds a paper width and height and keeps the constructor values as defaults. The private
' ShouldSerialize and Reset methods follow the component-model naming convention, so a property
' grid can decide what to persist and can restore each dimension to its default.
Imports System.Drawing

Imports System.ComponentModel

Namespace Telsano.PrintPreview
<System.SerializableAttribute()> _
Public Class AwPaperSizeF
    Private _sizeF As SizeF = New SizeF(0, 0)
    Private _defaultWidth As Single = 0
    Private _defaultHeight As Single = 0

    Public Sub New(ByVal width As Single, ByVal height As Single)
        _sizeF.Width = width
        _sizeF.Height = height
        _defaultWidth = width
        _defaultHeight = height
    End Sub
    <RefreshProperties(RefreshProperties.Repaint)> Public Property Width() As Single
        Get
            Return _sizeF.Width
        End Get
        Set(ByVal Value As Single)
            _sizeF.Width = Value

        End Set
    End Property
    <RefreshProperties(RefreshProperties.Repaint)> Public Property Height() As Single
        Get
            Return _sizeF.Height
        End Get
        Set(ByVal Value As Single)
            _sizeF.Height = Value

        End Set
    End Property
    ''' <summary>
    ''' Returns true when either dimension differs from its default, so width and height are
    ''' persisted together. For example, with defaults of 210 by 297 and only the height changed to
    ''' 300, both this and ShouldSerializeHeight return true.
    ''' </summary>
    Private Function ShouldSerializeWidth() As Boolean
        Return _sizeF.Width <> _defaultWidth Or _sizeF.Height <> _defaultHeight
    End Function
    Private Sub ResetWidth()
        _sizeF = New SizeF(Me._defaultWidth, _sizeF.Height)
    End Sub
    Private Function ShouldSerializeHeight() As Boolean
        Return _sizeF.Width <> _defaultWidth Or _sizeF.Height <> _defaultHeight
    End Function
    Private Sub ResetHeight()
        _sizeF = New SizeF(_sizeF.Width, Me._defaultHeight)
    End Sub
End Class
End Namespace
