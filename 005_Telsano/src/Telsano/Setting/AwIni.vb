' Reads and writes key values in an INI file through the ANSI Windows profile-string API. The file
' path is fixed at construction, either as given or beside the executable under the product name,
' and each call passes that path to the API.
Imports System.Runtime.InteropServices
Imports System.Text
Namespace Telsano.Setting
Public Class AwIni
    Private _fileName As String
    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileStringA")> Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpkeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function
    <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileStringA")> Private Shared Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpkeyName As String, ByVal lpstring As String, ByVal lpFileName As String) As Integer
    End Function
    Public Sub New(ByVal fileName As String)
        _fileName = fileName
    End Sub
    Public Sub New()
        _fileName = System.Windows.Forms.Application.StartupPath + "\" + System.Windows.Forms.Application.ProductName + ".ini"
    End Sub
    Public Function GetValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        ' The API gets 256 characters including the terminator, so longer values come back cut to
        ' 255, and a missing key yields defaultValue.
        Dim temp As New System.Text.StringBuilder(256)
        GetPrivateProfileString(section, key, defaultValue, temp, 256, _fileName)
        Return temp.ToString()
    End Function
    ''' <summary>
    ''' 回车、空格不起作用。不改变注释位置
    ''' </summary>
    Public Sub WriteValue(ByVal section As String, ByVal key As String, ByVal value As String)
        ' Nothing also matches here, since VB treats it as equal to an empty string, and this
        ' keeps Trim from being called on it.
        If value = "" Then
            WritePrivateProfileString(section, key, "", _fileName)
            Exit Sub
        End If
        value = value.Trim
        WritePrivateProfileString(section, key, value, _fileName)
    End Sub
End Class
End Namespace
