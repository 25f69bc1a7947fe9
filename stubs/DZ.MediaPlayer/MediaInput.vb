' Replacement for DZ.MediaPlayer's media input: it only names the file that LibVLCSharp plays.
Namespace DZ.MediaPlayer.Io

    Public Enum MediaInputType
        File
    End Enum

    Public Class MediaInput
        Public ReadOnly Source As String

        ' Only files are played, so the type is not kept.
        Public Sub New(ByVal type As MediaInputType, ByVal source As String)
            Me.Source = source
        End Sub
    End Class

End Namespace
