' Stand-in for the chat client's COM library SKYPE4COMLib: users, chats and messages of the folder
' that stands for the chat service (see Skype.vb).
Namespace SKYPE4COMLib

    Public Enum TOnlineStatus
        olsOffline
        olsOnline
        olsAway
        olsNotAvailable
        olsDoNotDisturb
    End Enum

    Public Enum TChatMessageStatus
        cmsSending
        cmsSent
        cmsReceived
    End Enum

    Public Class User
        Public ReadOnly Property Handle As String
        Public ReadOnly Property OnlineStatus As TOnlineStatus
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property FullName As String

        ' account: handle, status (ONLINE, AWAY, NA, DND or OFFLINE), display name, full name.
        Friend Sub New(ByVal account As String())
            Handle = account(0)
            Select Case account(1).Trim().ToUpperInvariant()
                Case "ONLINE" : OnlineStatus = TOnlineStatus.olsOnline
                Case "AWAY" : OnlineStatus = TOnlineStatus.olsAway
                Case "NA" : OnlineStatus = TOnlineStatus.olsNotAvailable
                Case "DND" : OnlineStatus = TOnlineStatus.olsDoNotDisturb
                Case Else : OnlineStatus = TOnlineStatus.olsOffline
            End Select
            DisplayName = account(2)
            FullName = account(3)
        End Sub
    End Class

    Public Class Chat
        Private ReadOnly owner As Skype
        Private ReadOnly contact As User

        Friend Sub New(ByVal owner As Skype, ByVal contact As User)
            Me.owner = owner
            Me.contact = contact
            FriendlyName = If(contact.DisplayName <> "", contact.DisplayName, If(contact.FullName <> "", contact.FullName, contact.Handle))
        End Sub

        Public ReadOnly Property FriendlyName As String

        ' The stand-in has no window: it names the chat on standard output.
        Public Sub OpenWindow()
            Console.WriteLine("chat window: " & FriendlyName)
        End Sub

        Public Sub SendMessage(ByVal MessageText As String)
            owner.Send(contact, MessageText)
        End Sub
    End Class

    Public Class ChatMessage
        Public ReadOnly Property Body As String

        Friend Sub New(ByVal body As String)
            Me.Body = body
        End Sub
    End Class

End Namespace
