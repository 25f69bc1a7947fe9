''' <summary>
''' Chooses the media file.
''' </summary>
Public Class clFile

    ''' <summary>
    ''' Shows a file dialog and returns the chosen path, or "" when the dialog is cancelled.
    ''' </summary>
    Public Function selectFile() As String
        Using dialog As New OpenFileDialog()
            If dialog.ShowDialog() = DialogResult.OK Then
                Return dialog.FileName
            End If
        End Using
        Return ""
    End Function

End Class
