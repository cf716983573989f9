' Wraps the Windows Forms open and save dialogs in shared helpers that return the chosen path or
' paths. Each short overload passes Nothing as the owner to the full overload, which sets up a
' fresh dialog, shows it modally, and reads the result only when the user confirms with OK. Title,
' directory, file name and filter apply only when non-empty. An empty filter falls back to
' matching every file.
Namespace Telsano.IO

    Public Class AwFileDialog

        ' Open single file
        Overloads Public Shared Function GetOpenFileName(ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String
            ' A Nothing owner makes the full overload call ShowDialog without a parent window.
            Return GetOpenFileName(Nothing, title, initialDirectory, filter)
        End Function
        ''' <summary>
        ''' Returns the chosen path on OK and "" otherwise, so callers test for an empty string
        ''' rather than Nothing; exceptions from the dialog are not caught here.
        ''' </summary>
        Overloads Public Shared Function GetOpenFileName(ByVal owner As IWin32Window, ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String
            Dim fileName As String = ""
            Dim dlgOpen As New OpenFileDialog
            ' In VB a Nothing string compares equal to "", so a Nothing argument also leaves the
            ' dialog's own default in place.
            If title <> "" Then dlgOpen.Title = title
            If initialDirectory <> "" Then dlgOpen.InitialDirectory = initialDirectory
            If filter <> "" Then
                dlgOpen.Filter = filter
            Else
                ' The filter uses the dialog's "description|pattern" pairs; this one pair lets any
                ' file be selected.
                dlgOpen.Filter = "All files (*.*)|*.*"
            End If
            Dim result As DialogResult
            ' With an owner the dialog is modal to that window; without one it uses the currently
            ' active window.
            If owner IsNot Nothing Then
                result = dlgOpen.ShowDialog(owner)
            Else
                result = dlgOpen.ShowDialog()
            End If
            If result = DialogResult.OK Then
                fileName = dlgOpen.FileName
            End If
            Return fileName
        End Function

        ' Open multiple files
        Overloads Public Shared Function GetOpenFileNames(ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String()
            Return GetOpenFileNames(Nothing, title, initialDirectory, filter)
        End Function
        ''' <summary>
        ''' Unlike the single-file version, this returns Nothing, not an empty array, when the user
        ''' cancels or an exception occurs, so callers must check for Nothing before reading the
        ''' array.
        ''' </summary>
        Overloads Public Shared Function GetOpenFileNames(ByVal owner As IWin32Window, ByVal title As String, ByVal initialDirectory As String, ByVal filter As String) As String()
            Dim fileNames As String() = Nothing
            Dim dlgOpen As New OpenFileDialog
            If title <> "" Then dlgOpen.Title = title
            If initialDirectory <> "" Then dlgOpen.InitialDirectory = initialDirectory
            If filter <> "" Then
                dlgOpen.Filter = filter
            Else
                dlgOpen.Filter = "All files (*.*)|*.*"
            End If
            ' Lets the user select several files, so the result comes from FileNames rather than
            ' FileName.
            dlgOpen.Multiselect = True
            Try
                Dim result As DialogResult
                If owner IsNot Nothing Then
                    result = dlgOpen.ShowDialog(owner)
                Else
                    result = dlgOpen.ShowDialog()
                End If
                If result = DialogResult.OK Then
                    fileNames = dlgOpen.FileNames
                End If
            Catch ex As Exception
                ' The trailing spaces pad the message text; the exception is reported to the user
                ' and not rethrown, so the caller only sees a Nothing result.
                Dim msg As String = ex.Message + "    "
                MessageBox.Show(msg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            Return fileNames
        End Function

        Overloads Public Shared Function GetSaveFileName(ByVal title As String, ByVal initialDirectory As String, ByVal fileName As String, ByVal filter As String) As String
            Return GetSaveFileName(Nothing, title, initialDirectory, fileName, filter)
        End Function
        ''' <summary>
        ''' Same flow as the single-file open, plus a suggested file name shown in the dialog's name
        ''' box.
        ''' </summary>
        Overloads Public Shared Function GetSaveFileName(ByVal owner As IWin32Window, ByVal title As String, ByVal initialDirectory As String, ByVal fileName As String, ByVal filter As String) As String
            Dim selectedFileName As String = ""
            Dim dlgSave As New SaveFileDialog
            If title <> "" Then dlgSave.Title = title
            If initialDirectory <> "" Then dlgSave.InitialDirectory = initialDirectory
            ' Pre-fills the name box so the user can confirm the suggested name directly.
            If fileName <> "" Then dlgSave.FileName = fileName
            If filter <> "" Then
                dlgSave.Filter = filter
            Else
                dlgSave.Filter = "All files (*.*)|*.*"
            End If
            Dim result As DialogResult
            If owner IsNot Nothing Then
                result = dlgSave.ShowDialog(owner)
            Else
                result = dlgSave.ShowDialog()
            End If
            ' Any result other than OK, such as Cancel, leaves selectedFileName as "", which is
            ' what the caller receives.
            If result = DialogResult.OK Then
                selectedFileName = dlgSave.FileName
            End If
            Return selectedFileName
        End Function

        ''' <summary>
        ''' The private constructor blocks instances, so the class is used only through its shared
        ''' functions.
        ''' </summary>
        Private Sub New()
        End Sub

    End Class

End Namespace
