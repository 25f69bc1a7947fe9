Imports System.IO

''' <summary>
''' A ChatTests.vb jegyzetek helyett angolul:
''' </summary>
Public Class ChatTests
    Inherits FormTest

    <Fact>
    Public Sub Connecting_signs_in_and_lists_a_blank_row_then_the_online_not_available_and_away_friends()
        Accounts("alice" & vbTab & "OFFLINE" & vbTab & "Alice",
                 "bob" & vbTab & "ONLINE" & vbTab & "Bob" & vbTab & "Bob Full",
                 "carol" & vbTab & "AWAY" & vbTab & "" & vbTab & "Carol Full",
                 "dave" & vbTab & "NA" & vbTab & "Dave",
                 "erin" & vbTab & "DND" & vbTab & "Erin",
                 "frank" & vbTab & "OFFLINE" & vbTab & "Frank")
        Dim form = Open("alice")

        ' Alice starts OFFLINE, so this finds the ONLINE that Client.Start writes back for her.
        Assert.Contains("alice" & vbTab & "ONLINE", File.ReadAllText(Path.Combine(ChatFolder, "accounts.txt")))
        Dim rows = CType(Find(Of ComboBox)(form, "userList").DataSource, DataTable).Rows.Cast(Of DataRow)()
        ' Friends leaves out alice's own handle; erin (DND) and frank (OFFLINE) are not expected,
        ' and carol, with no display name, is named by her full name.
        Assert.Equal({"", "bob", "carol", "dave"}, rows.Select(Function(r) CStr(r("ID"))))
        Assert.Equal({"", "Bob", "Carol Full", "Dave"}, rows.Select(Function(r) CStr(r("NAME"))))
    End Sub

    <Fact>
    Public Sub A_client_that_cannot_be_reached_shows_the_message_and_lists_only_the_blank_row()
        Directory.Delete(ChatFolder, True)
        ' A file now sits at the folder's path, so Directory.CreateDirectory in the Skype
        ' constructor throws an IOException.
        File.WriteAllText(ChatFolder, "")
        Dim message = False
        ' The timer closes the message box once it shows modally, so the test is not left blocked
        ' on it.
        AnswerDialog(Sub(dialog)
                         message = True
                         dialog.Close()
                     End Sub)
        Dim form = Open("alice")

        Assert.True(message)
        Assert.Equal(1, CType(Find(Of ComboBox)(form, "userList").DataSource, DataTable).Rows.Count)
    End Sub

    <Fact>
    Public Sub Picking_a_contact_opens_its_chat_and_enables_play_and_volume_and_the_blank_row_disables_them()
        Dim form = Open("alice")
        Dim list = Find(Of ComboBox)(form, "userList")

        list.SelectedValue = "bob"
        Assert.Equal("Bob", form.contactChat.FriendlyName)
        Assert.True(Find(Of Button)(form, "startBtn").Enabled)
        Assert.True(Find(Of TrackBar)(form, "volBar").Enabled)

        ' Index 0 is the blank row listed before the contacts.
        list.SelectedIndex = 0
        Assert.False(Find(Of Button)(form, "startBtn").Enabled)
        Assert.False(Find(Of TrackBar)(form, "volBar").Enabled)
    End Sub

End Class
