Public Class MainForm

    Public cF As New clFile
    ''' <summary>
    ''' Media that cMplay hands to the player on a first or stopped start. It is replaced each time
    ''' a file is chosen or dropped.
    ''' </summary>
    Public target As DZ.MediaPlayer.Io.MediaInput
    Public WithEvents vlcControl As DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerControl

    Public WithEvents Skype As SKYPE4COMLib.Skype

    Public skUser As SKYPE4COMLib.User
    Public contactChat As SKYPE4COMLib.Chat

    ''' <summary>
    ''' Set only while the list holds a real contact and conSkypeContact succeeded. It gates every
    ''' chat command.
    ''' </summary>
    Public flgSkypeCon As Boolean
    ''' <summary>
    ''' Set once a MediaInput has been built. It is never cleared, so a later failed selection keeps
    ''' the previous target.
    ''' </summary>
    Public flgFileSelect As Boolean

    'フォームロード時の処理
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '******************************************************
        'WindowsFormアプリケーションにVlcPlayerControlを設置する
        '******************************************************
        '新しいVlcPlayerControlのインスタンスを作成する
        vlcControl = New DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerControl()
        'コントローラを作成する
        '最初に行っておいた方が良い
        Me.vlcControl.CreateControl()
        'フォームに設置する
        Me.Controls.Add(Me.vlcControl)

        '場所や大きさの設定
        With Me.vlcControl
            ' The fixed size plus anchoring on all four sides makes the player grow and shrink
            ' with the form.
            .Location = New System.Drawing.Point(0, 0)
            .Size = New System.Drawing.Size(662, 510)
            .Anchor = System.Windows.Forms.AnchorStyles.Top _
                            Or System.Windows.Forms.AnchorStyles.Bottom _
                            Or System.Windows.Forms.AnchorStyles.Left _
                            Or System.Windows.Forms.AnchorStyles.Right
        End With

        'プレーヤーの初期化
        Me.vlcControl.Initialize()

        '*********************************************************
        'フォームのためのユーザーコントロールの初期化
        '*********************************************************

        '再生ボタンの設定
        startBtn.Enabled = False

        '一時停止ボタンの設定
        pauseBtn.Enabled = False

        '停止ボタンの設定
        stopBtn.Enabled = False

        '同期ボタンの設定
        syncBtn.Enabled = False

        '音量バーの設定
        volBar.Enabled = False

        'シークバーの設定
        seekBar.Enabled = False

        '接続ボタンの設定
        syncBtn.Enabled = False


        ' Both flags start false, so chat commands are ignored until a contact and a file are
        ' chosen.
        flgSkypeCon = False
        flgFileSelect = False

        'クライアント起動処理
        conSkype()
        '接続可能コンタクトの取得
        userList.Items.Clear()
        ' The DataTable columns are named ID and NAME, so SelectedValue yields the contact handle
        ' while the list shows the friendly name.
        userList.DisplayMember = "NAME"
        userList.ValueMember = "ID"
        ' The first row of this table is blank, so the list starts on an entry with an empty ID
        ' that keeps playback disabled.
        userList.DataSource = chkSkypeContacts()

        '音量の初期設定
        volBar.Value = vlcControl.Volume()


    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        '停止中でも処理されてしまうようなので例外を捕まえる
        Try
            '停止する
            vlcControl.Stop()

        Catch ex As Exception
        End Try

        ' The control is disposed even when Stop threw, because the exception above is swallowed.
        Me.vlcControl.Dispose()

        ' Blocks the UI thread for 300 ms before the form finishes closing.
        Threading.Thread.Sleep(300)

    End Sub

    Private Sub fileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileBtn.Click
        Dim chk_file As String = ""

        chk_file = cF.selectFile()
        ' An empty result leaves target, the flag and the text box untouched.
        If chk_file <> "" Then
            Try
                '一曲目のみ対応　キューが必要
                target = New DZ.MediaPlayer.Io.MediaInput(DZ.MediaPlayer.Io.MediaInputType.File, chk_file)
                ' The flag is set only when the MediaInput constructor did not throw.
                flgFileSelect = True
            Catch ex As Exception
                MsgBox("プレイリスト追加" & ex.Message)
            End Try

            ' The path is shown even when building the MediaInput failed.
            fileTxt.Text = chk_file
        End If
    End Sub

    Private Sub userList_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles userList.SelectedValueChanged

        ' The blank placeholder row has an empty ID, so choosing it takes the Else branch and
        ' disables start and volume.
        If userList.SelectedValue.ToString() <> "" Then

            Try
                conSkypeContact(userList.SelectedValue.ToString())
                startBtn.Enabled = True
                volBar.Enabled = True
                ' Start and volume are enabled before the flag is set. If conSkypeContact throws,
                ' none of these three lines run.
                flgSkypeCon = True
            Catch ex As Exception
                MsgBox(ex.Message)

            End Try
        Else
            startBtn.Enabled = False
            volBar.Enabled = False
            flgSkypeCon = False


        End If

    End Sub

    Private Sub fileTxt_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fileTxt.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops show the copy cursor; other data is refused.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub fileTxt_TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fileTxt.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fPath() As String = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first of several dropped files is used.
            Dim chk_file As String = fPath(0)
            If chk_file <> "" Then
                Try
                    '一曲目のみ対応　キューが必要
                    target = New DZ.MediaPlayer.Io.MediaInput(DZ.MediaPlayer.Io.MediaInputType.File, chk_file)
                    flgFileSelect = True
                Catch ex As Exception
                    MsgBox("プレイリスト追加" & ex.Message)
                End Try

            End If
            fileTxt.Text = chk_file


        End If
    End Sub
    'クライアント動作
    Public Sub cMplay()
        ' Stopped means nothing is loaded yet or cMstop ran, so the media is loaded again from
        ' target. Paused resumes. Any other state, such as Playing, does nothing.
        If vlcControl.State = DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerState.Stopped Then '初回再生時は再生
            '表示してから再生
            Me.vlcControl.Show()
            Me.vlcControl.Visible = True
            Me.vlcControl.Play(target)
        Else
            If vlcControl.State = DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerState.Paused Then '一時停止後の再生なら再開
                vlcControl.PauseOrResume()
            End If
        End If

    End Sub

    Public Sub cMpause()
        ' Toggles, so calling it while paused resumes instead of pausing.
        vlcControl.PauseOrResume()
    End Sub

    Public Sub cMstop()
        vlcControl.Stop()
    End Sub

    Public Sub cMsync(ByVal syncTime As String)
        ' While paused, playback is briefly resumed so the new position can be applied, then
        ' paused again. In any other state besides Playing the position is left alone.
        If vlcControl.State = DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerState.Paused Then
            vlcControl.PauseOrResume()
            ' syncTime is text cut from the chat message and is converted to the Position type
            ' when assigned.
            vlcControl.Position = syncTime
            vlcControl.PauseOrResume()
        ElseIf vlcControl.State = DZ.MediaPlayer.Vlc.WindowsForms.VlcPlayerState.Playing Then
            vlcControl.Position = syncTime
        End If

        vlcControl.Update()
    End Sub
    'ホスト動作
    Private Sub startBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startBtn.Click
        ' Sends the command only. Playback starts when Skype_MessageStatus sees this message,
        ' which also happens on the host's own side through the sending status.
        contactChat.SendMessage("@再生")
    End Sub

    Private Sub stopBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stopBtn.Click

        contactChat.SendMessage("@停止")
    End Sub

    Private Sub pauseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pauseBtn.Click

        contactChat.SendMessage("@一時停止")
    End Sub

    Private Sub syncBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles syncBtn.Click

        ' The host's current position is sent after "@同期/". With a position of 0.25 the body is
        ' "@同期/0.25", which the handler cuts with Substring(4).
        contactChat.SendMessage("@同期/" & vlcControl.Position)

    End Sub

    Private Sub vlcControl_StateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vlcControl.StateChanged
    End Sub

    Private Sub vlcControl_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vlcControl.PositionChanged
        ' Position is scaled by 1000 for the track bar, so 0.25 becomes 250.
        seekBar.Value = vlcControl.Position * 1000
        Dim labStr As String
        Dim strTime As String
        ' Only hours, minutes and seconds of the elapsed time are shown, each padded to two
        ' digits.
        strTime = String.Format("{0:D2}:{1:D2}:{2:D2}", vlcControl.Time.Hours, vlcControl.Time.Minutes, vlcControl.Time.Seconds)
        labStr = strTime & " / " & "00:00:00"

        labTimer.Text = labStr
    End Sub

    Private Sub seekBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles seekBar.Scroll

        Try
            If IsNumeric(vlcControl.Position) Then
                ' This is the reverse of the scaling in vlcControl_PositionChanged. A bar value of
                ' 500 sets the position to 0.5.
                vlcControl.Position = seekBar.Value / 1000
                vlcControl.Update()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub vlcControl_EndReached(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vlcControl.EndReached
        Try
            '再生終了したときプレイヤをストップさせる
            cMstop()
            '再生ボタンの設定
            startBtn.Enabled = True
            '一時停止ボタンの設定
            pauseBtn.Enabled = False
            '停止ボタンの設定
            stopBtn.Enabled = False
            '同期ボタンの設定
            syncBtn.Enabled = False
            'シークバーの設定
            seekBar.Value = 0
            seekBar.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub volBar_Scroll(sender As System.Object, e As System.EventArgs) Handles volBar.Scroll
        vlcControl.Volume = volBar.Value
    End Sub
    ''' <summary>
    ''' Each wheel notch changes the volume by 5 and keeps it within 0 to 100. For example, 97 plus
    ''' 5 would be 102, so it becomes 100. 3 minus 5 would be -2, so it becomes 0.
    ''' </summary>
    Private Sub MainForm_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If e.Delta > 0 Then
            '増やす
            '上限以下のときは+5
            If vlcControl.Volume + 5 <= 100 Then
                vlcControl.Volume += 5
            Else
                ' 上限なら100固定
                vlcControl.Volume = 100
            End If
        Else
            '減らす
            '下限チェック
            If vlcControl.Volume - 5 >= 0 Then
                vlcControl.Volume += -5
            Else
                vlcControl.Volume = 0
            End If
        End If
        ' Copies the clamped volume back so the bar matches wheel changes.
        volBar.Value = vlcControl.Volume

    End Sub

    'Skype操作
    Sub conSkype()
        Try
            ' On any failure below, Skype is reset to Nothing. chkSkypeContacts checks for that
            ' and returns only the blank row.
            Skype = New SKYPE4COMLib.SkypeClass()

            ' クライアントが実行中か？
            If (Not Skype.Client.IsRunning) Then
                'クライアント起動(最小化で！)
                Skype.Client.Start(True, False)
            End If

            '認証済みか？
            Skype.Attach(8, False)

        Catch ex As Exception
            MsgBox("Skypeへの接続に失敗しました。" & ex.ToString, _
                                   MsgBoxStyle.Information)
            Skype = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Builds the data source for userList. The first row is a blank placeholder, followed by one
    ''' row per friend whose status is online, not available or away. Friends with any other status
    ''' are skipped.
    ''' </summary>
    Function chkSkypeContacts() As DataTable
        Dim dT As New DataTable
        dT.Columns.Add("ID", GetType(String))
        dT.Columns.Add("NAME", GetType(String))
        Dim dR As DataRow

        '先頭に追加
        dR = dT.NewRow()
        dR("ID") = ""
        dR("NAME") = ""
        dT.Rows.Add(dR)
        If Skype Is Nothing Then Return dT


        ' The shared skUser field serves as the loop variable, so after loading it holds the last
        ' friend enumerated until conSkypeContact replaces it.
        For Each skUser In Skype.Friends
            '二重ループ用に新しくする
            dR = dT.NewRow()

            ' All three cases fill the row the same way: the handle as ID, and the display name
            ' or, if that is empty, the full name.
            Select Case skUser.OnlineStatus
                Case SKYPE4COMLib.TOnlineStatus.olsOnline
                    'オンライン
                    dR("ID") = skUser.Handle()
                    '表示名がある場合は表示名　ない場合はフルネーム
                    If skUser.DisplayName <> "" Then
                        dR("NAME") = skUser.DisplayName()
                    Else
                        dR("NAME") = skUser.FullName()
                    End If
                    dT.Rows.Add(dR)
                Case SKYPE4COMLib.TOnlineStatus.olsNotAvailable
                    'いません
                    dR("ID") = skUser.Handle()
                    '表示名がある場合は表示名　ない場合はフルネーム
                    If skUser.DisplayName <> "" Then
                        dR("NAME") = skUser.DisplayName()
                    Else
                        dR("NAME") = skUser.FullName()
                    End If
                    dT.Rows.Add(dR)
                Case SKYPE4COMLib.TOnlineStatus.olsAway
                    '退席中
                    dR("ID") = skUser.Handle()
                    '表示名がある場合は表示名　ない場合はフルネーム
                    If skUser.DisplayName <> "" Then
                        dR("NAME") = skUser.DisplayName()
                    Else
                        dR("NAME") = skUser.FullName()
                    End If
                    dT.Rows.Add(dR)
            End Select

        Next

        ' Marks all rows unchanged before the table is bound to the list.
        dT.AcceptChanges()

        Return dT
    End Function

    ''' <summary>
    ''' Looks up the user by handle and creates the chat that all host buttons send to. The chat
    ''' window is opened only when its FriendlyName is neither the text "system.data.datarowview"
    ''' nor empty.
    ''' </summary>
    Public Sub conSkypeContact(ByVal contactName As String)

        '相手との会話ウィンドウ作成
        skUser = Skype.User(contactName)
        contactChat = Skype.CreateChatWith(skUser.Handle)

        If contactChat.FriendlyName = "system.data.datarowview" Or contactChat.FriendlyName = "" Then
            '通常の動作　空白を入れるとパスにウィンドウが表示されてしまいます。
        Else
            contactChat.OpenWindow()
        End If

    End Sub

    ''' <summary>
    ''' Both cmsReceived and cmsSending pass this check, so a command sent from this form also runs
    ''' here. That lets host and guest apply it at the same moment.
    ''' </summary>
    Private Sub Skype_MessageStatus(pMessage As SKYPE4COMLib.ChatMessage, Status As SKYPE4COMLib.TChatMessageStatus) Handles Skype.MessageStatus
        'メッセージのやり取り
        If (Status = SKYPE4COMLib.TChatMessageStatus.cmsReceived Or Status = SKYPE4COMLib.TChatMessageStatus.cmsSending) And flgSkypeCon = True And flgFileSelect = True Then
            '再生
            If pMessage.Body = "@再生" Then
                cMplay()
                '再生ボタンの設定
                startBtn.Enabled = False
                '一時停止ボタンの設定
                pauseBtn.Enabled = True
                '停止ボタンの設定
                stopBtn.Enabled = True
                '同期ボタンの設定
                syncBtn.Enabled = True
                'シークバーの設定
                seekBar.Enabled = True
            ElseIf pMessage.Body = "@一時停止" Then
                ' The pause button is disabled and start is enabled, so the next "@再生" reaches the
                ' Paused branch of cMplay and resumes.
                cMpause()
                '再生ボタンの設定
                startBtn.Enabled = True
                '一時停止ボタンの設定
                pauseBtn.Enabled = False
                '停止ボタンの設定
                stopBtn.Enabled = True
                '同期ボタンの設定
                syncBtn.Enabled = True
                'シークバーの設定
                seekBar.Enabled = True
            ElseIf pMessage.Body = "@停止" Then
                ' Stop and the reset are wrapped in a try block, so a failing player only shows a
                ' message box.
                Try
                    cMstop()
                    '再生ボタンの設定
                    startBtn.Enabled = True
                    '一時停止ボタンの設定
                    pauseBtn.Enabled = False
                    '停止ボタンの設定
                    stopBtn.Enabled = False
                    '同期ボタンの設定
                    syncBtn.Enabled = False
                    'シークバーの設定
                    seekBar.Value = 0
                    seekBar.Enabled = False
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf pMessage.Body.StartsWith("@同期") Then

                ' "@同期/" is four characters, so Substring(4) keeps only the position text after
                ' the slash.
                cMsync(pMessage.Body.Substring(4))

            End If

        End If

        If Status = SKYPE4COMLib.TChatMessageStatus.cmsSent Then


        End If

    End Sub

End Class
