Namespace NetGraph
''' <summary>
''' Both values are shared and writable, so any caller can change them at run time.
''' </summary>
Public Class AppValue
    ''' <summary>
    ''' 客户化版本
    ''' </summary>
    Public Shared EditionName As String = "Professional Edition"
    ''' <summary>
    ''' 数据库版本
    ''' </summary>
    Public Shared DataVersion As String = "1.40"

End Class
End Namespace
