' Stand-in for the chat client's COM library SKYPE4COMLib. A folder on this machine stands for the
' chat service: accounts.txt holds one account a line (handle, status, display name, full name,
' tab-separated) and <handle>.inbox holds the messages sent to that user, one a line.
' SKYPE_STUB_DIR names the folder and SKYPE_STUB_USER the signed-in user's handle.
Imports System.IO

Namespace SKYPE4COMLib

    Public Class Skype
        Friend ReadOnly Folder As String
        Friend ReadOnly Handle As String
        Private WithEvents inboxTimer As System.Windows.Forms.Timer
        Private readCount As Integer

        Public Event MessageStatus(ByVal pMessage As ChatMessage, ByVal Status As TChatMessageStatus)

        Public Sub New()
            Folder = If(Environment.GetEnvironmentVariable("SKYPE_STUB_DIR"), Path.Combine(Path.GetTempPath(), "skype-stub"))
            Handle = If(Environment.GetEnvironmentVariable("SKYPE_STUB_USER"), Environment.UserName).ToLowerInvariant()
            Directory.CreateDirectory(Folder)
            Client = New Client(Me)
        End Sub

        Public ReadOnly Property Client As Client

        ' Messages that are in the inbox before Attach are not delivered.
        Public Sub Attach(ByVal Protocol As Integer, ByVal Wait As Boolean)
            readCount = Inbox(Handle).Length
            inboxTimer = New System.Windows.Forms.Timer With {.Interval = 100}
            inboxTimer.Start()
        End Sub

        Public ReadOnly Property Friends As List(Of User)
            Get
                Return Accounts().Where(Function(a) a(0) <> Handle).Select(Function(a) New User(a)).ToList()
            End Get
        End Property

        Public Function User(ByVal Username As String) As User
            Dim handleText = Username.ToLowerInvariant()
            Dim account = Accounts().FirstOrDefault(Function(a) a(0) = handleText)
            Return New User(If(account, {handleText, "", "", ""}))
        End Function

        Public Function CreateChatWith(ByVal Username As String) As Chat
            Return New Chat(Me, User(Username))
        End Function

        Friend ReadOnly Property AccountsPath As String
            Get
                Return Path.Combine(Folder, "accounts.txt")
            End Get
        End Property

        Friend Function Accounts() As List(Of String())
            If Not File.Exists(AccountsPath) Then Return New List(Of String())
            Return File.ReadAllLines(AccountsPath).Where(Function(l) l.Trim() <> "").Select(
                Function(l)
                    Dim fields = (l & vbTab & vbTab & vbTab).Split(vbTab)
                    fields(0) = fields(0).Trim().ToLowerInvariant()
                    Return fields
                End Function).ToList()
        End Function

        Friend Function InboxPath(ByVal userHandle As String) As String
            Return Path.Combine(Folder, userHandle & ".inbox")
        End Function

        ' Only whole lines count, so a message that is being written is read on a later tick.
        Private Function Inbox(ByVal userHandle As String) As String()
            If Not File.Exists(InboxPath(userHandle)) Then Return {}
            Using reader As New StreamReader(New FileStream(InboxPath(userHandle), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                Dim lines = reader.ReadToEnd().Split(vbLf)
                Return lines.Take(lines.Length - 1).ToArray()
            End Using
        End Function

        Private Sub inboxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles inboxTimer.Tick
            Dim lines = Inbox(Handle)
            While readCount < lines.Length
                readCount += 1
                RaiseEvent MessageStatus(New ChatMessage(lines(readCount - 1)), TChatMessageStatus.cmsReceived)
            End While
        End Sub

        Friend Sub Send(ByVal contact As User, ByVal body As String)
            Dim message As New ChatMessage(body)
            RaiseEvent MessageStatus(message, TChatMessageStatus.cmsSending)
            File.AppendAllText(InboxPath(contact.Handle), body & vbLf)
            RaiseEvent MessageStatus(message, TChatMessageStatus.cmsSent)
        End Sub
    End Class

    Public Class SkypeClass
        Inherits Skype
    End Class

    Public Class Client
        Private ReadOnly owner As Skype

        Friend Sub New(ByVal owner As Skype)
            Me.owner = owner
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return owner.User(owner.Handle).OnlineStatus <> TOnlineStatus.olsOffline
            End Get
        End Property

        ' Signs the user in: its account is set ONLINE, and added when it is missing.
        Public Sub Start(ByVal Minimized As Boolean, ByVal Nosplash As Boolean)
            Dim accounts = owner.Accounts()
            Dim own = accounts.FirstOrDefault(Function(a) a(0) = owner.Handle)
            If own Is Nothing Then
                own = {owner.Handle, "", "", owner.Handle}
                accounts.Add(own)
            End If
            own(1) = "ONLINE"
            File.WriteAllLines(owner.AccountsPath, accounts.Select(Function(a) String.Join(vbTab, a.Take(4))))
        End Sub
    End Class

End Namespace
