' Carries what a page-drawing handler needs for one page: the GDI Graphics surface, whether output
' goes to a printer rather than a preview, and the page number. All three are set only by the
' constructor and exposed through read-only properties, so a handler cannot swap the surface or
' page during the event.
Imports System.ComponentModel

Namespace Telsano.PrintPreview
''' <summary>
''' 传递GDI绘图环境的消息的封装类。
''' </summary>
Public Class AwGraphicsEventArgs
    Inherits EventArgs

    Private _graphics As Graphics
    Private _isPrinter As Boolean
    ''' <summary>
    ''' The page number is stored as passed, with no range check.
    ''' </summary>
    Private _pageNumber As Integer
    ''' <summary>
    ''' 在指定的参数下，初始化GDI的绘图环境。
    ''' </summary>
    ''' <param name="graphics">绘图环境。</param>
    ''' <param name="isPrinter">是否可用于打印机。</param>
    ''' <param name="pageNumber">页码。</param>
    Public Sub New(ByVal graphics As Graphics, ByVal isPrinter As Boolean, ByVal pageNumber As Integer)
        _graphics = graphics
        _isPrinter = isPrinter
        _pageNumber = pageNumber
    End Sub
    ''' <summary>
    ''' 获取GDI的绘图环境。
    ''' </summary>
    Public ReadOnly Property Graphics() As Graphics
        Get
            Return _graphics
        End Get
    End Property
    ''' <summary>
    ''' 是否是打印，如果不是则是打印预览。
    ''' </summary>
    Public ReadOnly Property IsPrinter() As Boolean
        Get
            Return _isPrinter
        End Get
    End Property
    ''' <summary>
    ''' 当前页码
    ''' </summary>
    Public ReadOnly Property PageNumber() As Integer
        Get
            Return _pageNumber
        End Get
    End Property
End Class
End Namespace
