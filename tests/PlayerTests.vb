Public Class PlayerTests
    Inherits FormTest

    Private Shared Function Both(ByVal forms() As MainForm, ByVal state As VlcPlayerState) As Boolean
        Return forms.All(Function(f) f.vlcControl.State = state)
    End Function

    ' After a stop: play enabled, the seek bar back to 0, the rest disabled.
    Private Shared Sub AssertReset(ByVal form As MainForm)
        Assert.Equal(0, Find(Of TrackBar)(form, "seekBar").Value)
        Assert.True(Find(Of Button)(form, "startBtn").Enabled)
        For Each name In {"pauseBtn", "stopBtn", "syncBtn", "seekBar"}
            Assert.False(Find(Of Control)(form, name).Enabled, name)
        Next
    End Sub

    <Fact>
    Public Sub Play_pause_and_play_again_act_once_on_both_sides()
        ' Ready on each side picks the video and chooses the other user as contact.
        Dim forms = {Ready("alice", "bob"), Ready("bob", "alice")}

        ' Start is clicked only on alice's form, so bob's playback can only come through the chat.
        Play(forms)
        For Each form In forms
            Assert.False(Find(Of Button)(form, "startBtn").Enabled)
            For Each name In {"pauseBtn", "stopBtn", "syncBtn", "seekBar"}
                Assert.True(Find(Of Control)(form, name).Enabled, name)
            Next
        Next

        Click(forms(0), "pauseBtn")
        Assert.True(WaitFor(Function() Both(forms, VlcPlayerState.Paused)))
        ' Pumping a second and checking again shows that the pause holds, and is not toggled a
        ' second time by a later message.
        Pump(1)
        Assert.True(Both(forms, VlcPlayerState.Paused))
        Assert.True(forms.All(Function(f) Find(Of Button)(f, "startBtn").Enabled AndAlso Not Find(Of Button)(f, "pauseBtn").Enabled))

        Dim paused = forms(1).vlcControl.Time
        Click(forms(0), "startBtn")
        Assert.True(WaitFor(Function() Both(forms, VlcPlayerState.Playing)))
        ' Bob's time must not go back, so the start after a pause resumes the video instead of
        ' playing it from the beginning.
        Assert.True(forms(1).vlcControl.Time >= paused)
    End Sub

    <Fact>
    Public Sub Stop_stops_both_sides_and_resets_the_seek_bar()
        Dim forms = {Ready("alice", "bob"), Ready("bob", "alice")}
        Play(forms)

        ' The stop is clicked on bob's form to show that it works from the receiving side as well.
        Click(forms(1), "stopBtn")
        Assert.True(WaitFor(Function() Both(forms, VlcPlayerState.Stopped)))
        Pump(0.5)
        For Each form In forms
            AssertReset(form)
        Next
    End Sub

    <Fact>
    Public Sub Sync_moves_the_contact_to_the_senders_position_and_keeps_it_paused()
        Dim forms = {Ready("alice", "bob"), Ready("bob", "alice")}
        Play(forms)
        Click(forms(0), "pauseBtn")
        Assert.True(WaitFor(Function() Both(forms, VlcPlayerState.Paused)))
        Dim seekBar = Find(Of TrackBar)(forms(0), "seekBar")
        seekBar.Value = 600
        ' Setting Value in code does not raise Scroll, so the event is raised as user input would.
        ' A value of 600 is expected to give Position 0.6.
        Raise(seekBar, "OnScroll", EventArgs.Empty)
        Assert.True(WaitFor(Function() Math.Abs(forms(0).vlcControl.Position - 0.6) < 0.05))

        Click(forms(0), "syncBtn")
        Assert.True(WaitFor(Function() Math.Abs(forms(1).vlcControl.Position - 0.6) < 0.05))
        Pump(0.5)
        ' Both players must still be paused after the sync.
        Assert.True(Both(forms, VlcPlayerState.Paused))
    End Sub

    <Fact>
    Public Sub The_seek_bar_moves_the_player()
        Dim form = Playing("alice", "bob")
        Dim seekBar = Find(Of TrackBar)(form, "seekBar")

        seekBar.Value = 500
        Raise(seekBar, "OnScroll", EventArgs.Empty)
        Assert.True(WaitFor(Function() Math.Abs(form.vlcControl.Position - 0.5) < 0.05))
    End Sub

    <Fact>
    Public Sub Progress_moves_the_seek_bar_and_the_time_label()
        Dim form = Playing("alice", "bob")
        Dim seekBar = Find(Of TrackBar)(form, "seekBar")

        ' The video lasts 5 seconds, so one whole elapsed second puts the bar near 200 to 400. The
        ' range leaves room for timing.
        Assert.True(WaitFor(Function() Find(Of Label)(form, "labTimer").Text = "00:00:01 / 00:00:00"))
        Assert.InRange(seekBar.Value, 150, 450)
    End Sub

    <Fact>
    Public Sub The_end_of_the_media_stops_the_player_and_resets_the_controls()
        Dim form = Playing("alice", "bob")
        Dim seekBar = Find(Of TrackBar)(form, "seekBar")
        ' 900 is 0.9 of 5 seconds, which is 4.5 seconds, so the end comes about half a second
        ' later.
        seekBar.Value = 900
        Raise(seekBar, "OnScroll", EventArgs.Empty)

        ' The start button turning enabled is the sign that the end of the media was handled.
        Assert.True(WaitFor(Function() Find(Of Button)(form, "startBtn").Enabled))
        Assert.Equal(VlcPlayerState.Stopped, form.vlcControl.State)
        AssertReset(form)
    End Sub

    <Fact>
    Public Sub The_volume_bar_sets_the_volume_and_the_wheel_moves_it_by_5_within_0_to_100()
        Dim form = Open("alice")
        Dim volBar = Find(Of TrackBar)(form, "volBar")
        Dim wheel = Sub(delta As Integer) Raise(form, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, delta))

        ' Each case is the bar value, then the wheel delta, then the expected volume. A notch of
        ' 120 moves the volume by 5: 30 goes to 35 and 25, while 98 clamps at 100 and 3 clamps at
        ' 0.
        For Each c In {({30, 120, 35}), ({98, 120, 100}), ({3, -120, 0}), ({30, -120, 25})}
            volBar.Value = c(0)
            Raise(volBar, "OnScroll", EventArgs.Empty)
            ' Volume returns the stored value, so it matches even while nothing plays.
            Assert.Equal(c(0), form.vlcControl.Volume)
            wheel(c(1))
            Assert.Equal(c(2), form.vlcControl.Volume)
            Assert.Equal(c(2), volBar.Value)
        Next
    End Sub

End Class
