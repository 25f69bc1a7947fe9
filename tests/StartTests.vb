<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub Load_puts_the_player_on_top_and_disables_all_but_the_file_and_contact_boxes()
        Dim form = Open("alice")

        ' The player sits at the top-left corner as a direct child of the form.
        Assert.Equal(Drawing.Point.Empty, form.vlcControl.Location)
        Assert.Contains(form.vlcControl, form.Controls.Cast(Of Control)())
        For Each name In {"startBtn", "pauseBtn", "stopBtn", "syncBtn", "volBar", "seekBar"}
            Assert.False(Find(Of Control)(form, name).Enabled, name)
        Next
        Assert.True(Find(Of TextBox)(form, "fileTxt").Enabled)
        Assert.True(Find(Of ComboBox)(form, "userList").Enabled)
        ' The volume bar starts in step with the player's volume.
        Assert.Equal(form.vlcControl.Volume, Find(Of TrackBar)(form, "volBar").Value)
    End Sub

    <Fact>
    Public Sub A_file_chosen_in_the_dialog_becomes_the_media_and_a_cancel_changes_nothing()
        Dim form = Open("alice")

        ' ChooseFile types the path into the dialog's active box and clicks its accept button.
        ChooseFile(form, Video)
        Assert.Equal(Video, Find(Of TextBox)(form, "fileTxt").Text)
        Assert.Equal(Video, form.target.Source)
        Assert.True(form.flgFileSelect)

        ' clFile.selectFile returns an empty string on a cancel, and the file box and media must
        ' keep the earlier video.
        AnswerDialog(Sub(dialog) CType(dialog.CancelButton, Button).PerformClick())
        Click(form, "fileBtn")
        Assert.Equal(Video, Find(Of TextBox)(form, "fileTxt").Text)
        Assert.Equal(Video, form.target.Source)
    End Sub

    <Fact>
    Public Sub A_drag_of_files_onto_the_path_box_is_accepted_and_the_first_becomes_the_media()
        Dim form = Open("alice")
        Dim box = Find(Of TextBox)(form, "fileTxt")
        Dim files As New DataObject(DataFormats.FileDrop, {Video, "other.mp4"})
        Dim drag As New DragEventArgs(files, 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)

        Raise(box, "OnDragEnter", drag)
        ' Copy and Move are both allowed, and the box is expected to pick Copy.
        Assert.Equal(DragDropEffects.Copy, drag.Effect)
        Raise(box, "OnDragDrop", drag)
        Assert.Equal(Video, box.Text)
        Find(Of ComboBox)(form, "userList").SelectedValue = "bob"
        ' Playing proves that the first dropped file became the media.
        Play(form)
    End Sub

    <Fact>
    Public Sub Closing_the_window_stops_and_releases_the_player()
        Dim form = Playing("alice", "bob")

        form.Close()
        ' VlcPlayerControl.Dispose stops the player and releases it.
        Assert.True(form.vlcControl.IsDisposed)
    End Sub

End Class
