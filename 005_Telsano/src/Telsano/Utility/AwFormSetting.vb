Imports Telsano.Setting

Namespace Telsano.Utility
''' <summary>
''' Keeps a form's location and size in the program's settings file (ProductName.ini through
''' AwIni), in a section named after the form. A value never saved leaves the form as it is.
''' </summary>
Public Class AwFormSetting
    Private _ini As New AwIni

    Public Sub RestoreLocation(ByVal frm As Form)
        Dim left As String = _ini.GetValue(frm.Name, "Left", "")
        Dim top As String = _ini.GetValue(frm.Name, "Top", "")
        If left <> "" AndAlso top <> "" Then
            frm.StartPosition = FormStartPosition.Manual
            frm.Location = New Point(CInt(left), CInt(top))
        End If
    End Sub

    Public Sub RestoreSize(ByVal frm As Form)
        Dim width As String = _ini.GetValue(frm.Name, "Width", "")
        Dim height As String = _ini.GetValue(frm.Name, "Height", "")
        If width <> "" AndAlso height <> "" Then
            frm.Size = New Size(CInt(width), CInt(height))
        End If
    End Sub

    ''' <summary>
    ''' A minimized or maximized form keeps the bounds it had in the normal state.
    ''' </summary>
    Public Sub SaveLocation(ByVal frm As Form)
        Dim bounds As Rectangle = normalBounds(frm)
        _ini.WriteValue(frm.Name, "Left", bounds.Left.ToString)
        _ini.WriteValue(frm.Name, "Top", bounds.Top.ToString)
    End Sub

    Public Sub SaveSize(ByVal frm As Form)
        Dim bounds As Rectangle = normalBounds(frm)
        _ini.WriteValue(frm.Name, "Width", bounds.Width.ToString)
        _ini.WriteValue(frm.Name, "Height", bounds.Height.ToString)
    End Sub

    Private Function normalBounds(ByVal frm As Form) As Rectangle
        If frm.WindowState = FormWindowState.Normal Then
            Return frm.Bounds
        End If
        Return frm.RestoreBounds
    End Function
End Class
End Namespace
