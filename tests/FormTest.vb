Imports System.IO
Imports System.Reflection

''' <summary>
''' Opens MainForms as Start.main does, each signed in to the chat stand-in's folder of this test,
''' and drives them on the test's thread, pumping their messages.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ' A short video, made once with ffmpeg.
    Protected Shared ReadOnly Video As String = MakeVideo()

    Protected ReadOnly ChatFolder As String = Path.Combine(Path.GetTempPath(), "quake-test-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly forms As New List(Of MainForm)

    ' Alice and Bob are online friends, unless a test writes other accounts.
    Protected Sub New()
        Accounts("alice" & vbTab & "ONLINE" & vbTab & "Alice", "bob" & vbTab & "ONLINE" & vbTab & "Bob")
    End Sub

    Private Shared Function MakeVideo() As String
        Dim file = Path.Combine(Path.GetTempPath(), "quake-test.mp4")
        Using ffmpeg = Process.Start("ffmpeg", "-y -loglevel error -f lavfi -i testsrc=duration=5:size=160x120:rate=25 -pix_fmt yuv420p " & file)
            ffmpeg.WaitForExit()
        End Using
        Return file
    End Function

    Protected Sub Accounts(ParamArray lines() As String)
        Directory.CreateDirectory(ChatFolder)
        File.WriteAllLines(Path.Combine(ChatFolder, "accounts.txt"), lines)
    End Sub

    Protected Function Open(ByVal user As String) As MainForm
        Environment.SetEnvironmentVariable("SKYPE_STUB_DIR", ChatFolder)
        Environment.SetEnvironmentVariable("SKYPE_STUB_USER", user)
        Dim form As New MainForm()
        forms.Add(form)
        form.Show()
        Pump(0.2)
        Return form
    End Function

    ' Opens a form with the video chosen and the contact picked.
    Protected Function Ready(ByVal user As String, ByVal contact As String) As MainForm
        Dim form = Open(user)
        ChooseFile(form, Video)
        Find(Of ComboBox)(form, "userList").SelectedValue = contact
        Return form
    End Function

    ' Plays the video on the first form, and waits until all of them play.
    Protected Shared Sub Play(ParamArray forms() As MainForm)
        Click(forms(0), "startBtn")
        Assert.True(WaitFor(Function() forms.All(Function(f) f.vlcControl.State = VlcPlayerState.Playing AndAlso f.vlcControl.Time.TotalMilliseconds > 0)))
    End Sub

    Protected Function Playing(ByVal user As String, ByVal contact As String) As MainForm
        Dim form = Ready(user, contact)
        Play(form)
        Return form
    End Function

    Protected Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Protected Shared Sub Click(ByVal form As Form, ByVal button As String)
        Find(Of Button)(form, button).PerformClick()
    End Sub

    Protected Shared Sub Pump(ByVal seconds As Double)
        WaitFor(Function() False, seconds)
    End Sub

    Protected Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ' Answers the next modal dialog, once it is up.
    Protected Shared Sub AnswerDialog(ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If dialog IsNot Nothing Then
                    timer.Stop()
                    answer(dialog)
                End If
            End Sub
        timer.Start()
    End Sub

    Protected Shared Sub ChooseFile(ByVal form As MainForm, ByVal file As String)
        AnswerDialog(Sub(dialog)
                         dialog.ActiveControl.Text = file
                         CType(dialog.AcceptButton, Button).PerformClick()
                     End Sub)
        Click(form, "fileBtn")
    End Sub

    ' Raises a control's event the way Windows Forms does on the user's input.
    Protected Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In forms
            form.Close()
        Next
        Pump(0.2)
    End Sub

End Class
