Imports Profile.Utility.ReportingTagCSV
Imports System.Data.SqlClient
Imports Profile.Utility.Shared
Imports Profile.Utility.RealtimeTag
Imports AxMBAXPLib
Imports System.Net.Mail
Imports System.Xml.Serialization

Partial Public Class MainStartup
    Inherits Form

    ''' <summary>
    ''' Opens the settings editor for the setup slot that matches the grid's current row, choosing
    ''' between two editor windows for each slot. The row's zero-based position picks the slot, and
    ''' that slot's SetupInfo object's F4ChannelNumber picks which of the slot's two editors to use.
    ''' The chosen editor gets a caption naming the slot before Show is called. Each slot's
    ''' SetupInfo, ISetupEdit and IF4SetupEdit members are reached directly by their numbered names,
    ''' and no data is passed between them here. The handler only reads state, sets a caption and
    ''' shows a window, so repeated clicks re-title and re-show whatever objects those numbered
    ''' fields hold.
    ''' </summary>
    Private Sub SensorLabelAlertsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Index is the row's position in the grid's Rows collection.
        ' The mapping uses position only, not any cell content, so rows must stay in slot order:
        ' if the grid is sorted or rows are inserted, the same click opens a different slot. A
        ' current row must exist, because CurrentRow is Nothing when the grid has no current cell,
        ' and reading Index then fails. A position that matches no Case below opens nothing.
        Select Case DataGridView1.CurrentRow.Index
            ' Position 0 is the first grid row, so it maps to slot 1: SetupInfo1 decides, and the
            ' editors numbered 1 are used.
            Case 0
                ' Only an exact zero selects the standard editor; any other value, negative ones
                ' included, selects the F4 editor, so a channel number of 3 and one of -1 both
                ' open IF4SetupEdit1.
                If SetupInfo1.F4ChannelNumber = 0 Then
                    ' The caption is set before Show so the window appears already titled, and it
                    ' is written again on every click, replacing whatever title the editor had.
                    ISetupEdit1.Text = "Edit Setup 1"
                    ' Show takes no argument, so any link between this editor and SetupInfo1 comes
                    ' from the editor object itself, not from this call.
                    ISetupEdit1.Show()
                Else
                    ' The F4 prefix in the caption tells the two editors for slot 1 apart in their
                    ' title bars.
                    IF4SetupEdit1.Text = "F4 Edit Setup 1"
                    ' Only one of the slot's two editors is shown per click; the other is left as
                    ' it is.
                    IF4SetupEdit1.Show()
                End If

            ' Every Case from here on repeats the same test with its own numbered members. Adding
            ' or changing a slot means editing the SetupInfo, ISetupEdit and IF4SetupEdit names
            ' and both caption numbers together, because a mismatch would open one slot's editor
            ' under another slot's number.
            Case 1
                ' Position 1, the second row, maps to slot 2, so SetupInfo2 chooses between
                ' ISetupEdit2 and IF4SetupEdit2.
                If SetupInfo2.F4ChannelNumber = 0 Then
                    ISetupEdit2.Text = "Edit Setup 2"
                    ISetupEdit2.Show()
                Else
                    IF4SetupEdit2.Text = "F4 Edit Setup 2"
                    IF4SetupEdit2.Show()
                End If
            ' Position 2 maps to slot 3; a nonzero SetupInfo3.F4ChannelNumber shows IF4SetupEdit3
            ' titled "F4 Edit Setup 3".
            Case 2
                If SetupInfo3.F4ChannelNumber = 0 Then
                    ISetupEdit3.Text = "Edit Setup 3"
                    ISetupEdit3.Show()
                Else
                    IF4SetupEdit3.Text = "F4 Edit Setup 3"
                    IF4SetupEdit3.Show()
                End If
            Case 3
                If SetupInfo4.F4ChannelNumber = 0 Then
                    ISetupEdit4.Text = "Edit Setup 4"
                    ISetupEdit4.Show()
                Else
                    IF4SetupEdit4.Text = "F4 Edit Setup 4"
                    IF4SetupEdit4.Show()
                End If
            ' Position 4, the fifth row, maps to slot 5, and the same zero test picks the editor.
            Case 4
                If SetupInfo5.F4ChannelNumber = 0 Then
                    ISetupEdit5.Text = "Edit Setup 5"
                    ISetupEdit5.Show()
                Else
                    IF4SetupEdit5.Text = "F4 Edit Setup 5"
                    IF4SetupEdit5.Show()
                End If
            Case 5
                If SetupInfo6.F4ChannelNumber = 0 Then
                    ISetupEdit6.Text = "Edit Setup 6"
                    ISetupEdit6.Show()
                Else
                    IF4SetupEdit6.Text = "F4 Edit Setup 6"
                    IF4SetupEdit6.Show()
                End If

            ' Position 6 maps to slot 7; both the caption text and the member names carry the 7.
            Case 6
                If SetupInfo7.F4ChannelNumber = 0 Then
                    ISetupEdit7.Text = "Edit Setup 7"
                    ISetupEdit7.Show()
                Else
                    IF4SetupEdit7.Text = "F4 Edit Setup 7"
                    IF4SetupEdit7.Show()
                End If

            Case 7
                If SetupInfo8.F4ChannelNumber = 0 Then
                    ISetupEdit8.Text = "Edit Setup 8"
                    ISetupEdit8.Show()
                Else
                    IF4SetupEdit8.Text = "F4 Edit Setup 8"
                    IF4SetupEdit8.Show()
                End If
            Case 8
                If SetupInfo9.F4ChannelNumber = 0 Then
                    ISetupEdit9.Text = "Edit Setup 9"
                    ISetupEdit9.Show()
                Else
                    IF4SetupEdit9.Text = "F4 Edit Setup 9"
                    IF4SetupEdit9.Show()
                End If
            ' Position 9, the tenth row, is where captions reach two digits: slot 10 gives "Edit
            ' Setup 10" or "F4 Edit Setup 10".
            Case 9
                ' SetupInfo10 is read fresh on each click, so changing its F4ChannelNumber between
                ' clicks switches which editor the next click opens.
                If SetupInfo10.F4ChannelNumber = 0 Then
                    ISetupEdit10.Text = "Edit Setup 10"
                    ISetupEdit10.Show()
                Else
                    IF4SetupEdit10.Text = "F4 Edit Setup 10"
                    IF4SetupEdit10.Show()
                End If
            Case 10
                If SetupInfo11.F4ChannelNumber = 0 Then
                    ISetupEdit11.Text = "Edit Setup 11"
                    ISetupEdit11.Show()
                Else
                    IF4SetupEdit11.Text = "F4 Edit Setup 11"
                    IF4SetupEdit11.Show()
                End If
            Case 11
                If SetupInfo12.F4ChannelNumber = 0 Then
                    ISetupEdit12.Text = "Edit Setup 12"
                    ISetupEdit12.Show()
                Else
                    IF4SetupEdit12.Text = "F4 Edit Setup 12"
                    IF4SetupEdit12.Show()
                End If
            Case 12
                If SetupInfo13.F4ChannelNumber = 0 Then
                    ISetupEdit13.Text = "Edit Setup 13"
                    ISetupEdit13.Show()
                Else
                    IF4SetupEdit13.Text = "F4 Edit Setup 13"
                    IF4SetupEdit13.Show()
                End If
            Case 13
                If SetupInfo14.F4ChannelNumber = 0 Then
                    ISetupEdit14.Text = "Edit Setup 14"
                    ISetupEdit14.Show()
                Else
                    IF4SetupEdit14.Text = "F4 Edit Setup 14"
                    IF4SetupEdit14.Show()
                End If
            ' Position 14 maps to slot 15, following the same rule of position plus one.
            Case 14
                If SetupInfo15.F4ChannelNumber = 0 Then
                    ISetupEdit15.Text = "Edit Setup 15"
                    ISetupEdit15.Show()
                Else
                    IF4SetupEdit15.Text = "F4 Edit Setup 15"
                    IF4SetupEdit15.Show()
                End If
            Case 15
                If SetupInfo16.F4ChannelNumber = 0 Then
                    ISetupEdit16.Text = "Edit Setup 16"
                    ISetupEdit16.Show()
                Else
                    IF4SetupEdit16.Text = "F4 Edit Setup 16"
                    IF4SetupEdit16.Show()
                End If
            Case 16
                If SetupInfo17.F4ChannelNumber = 0 Then
                    ISetupEdit17.Text = "Edit Setup 17"
                    ISetupEdit17.Show()
                Else
                    IF4SetupEdit17.Text = "F4 Edit Setup 17"
                    IF4SetupEdit17.Show()
                End If
            Case 17
                If SetupInfo18.F4ChannelNumber = 0 Then
                    ISetupEdit18.Text = "Edit Setup 18"
                    ISetupEdit18.Show()
                Else
                    IF4SetupEdit18.Text = "F4 Edit Setup 18"
                    IF4SetupEdit18.Show()
                End If
            Case 18
                If SetupInfo19.F4ChannelNumber = 0 Then
                    ISetupEdit19.Text = "Edit Setup 19"
                    ISetupEdit19.Show()
                Else
                    IF4SetupEdit19.Text = "F4 Edit Setup 19"
                    IF4SetupEdit19.Show()
                End If
            ' Position 19 is the twentieth row, so SetupInfo20 and the editors numbered 20 are
            ' used.
            Case 19
                ' As in every slot, an F4ChannelNumber of 0 here opens ISetupEdit20, and anything
                ' else opens IF4SetupEdit20.
                If SetupInfo20.F4ChannelNumber = 0 Then
                    ISetupEdit20.Text = "Edit Setup 20"
                    ISetupEdit20.Show()
                Else
                    IF4SetupEdit20.Text = "F4 Edit Setup 20"
                    IF4SetupEdit20.Show()
                End If
            Case 20
                If SetupInfo21.F4ChannelNumber = 0 Then
                    ISetupEdit21.Text = "Edit Setup 21"
                    ISetupEdit21.Show()
                Else
                    IF4SetupEdit21.Text = "F4 Edit Setup 21"
                    IF4SetupEdit21.Show()
                End If
            Case 21
                If SetupInfo22.F4ChannelNumber = 0 Then
                    ISetupEdit22.Text = "Edit Setup 22"
                    ISetupEdit22.Show()
                Else
                    IF4SetupEdit22.Text = "F4 Edit Setup 22"
                    IF4SetupEdit22.Show()
                End If
            Case 22
                If SetupInfo23.F4ChannelNumber = 0 Then
                    ISetupEdit23.Text = "Edit Setup 23"
                    ISetupEdit23.Show()
                Else
                    IF4SetupEdit23.Text = "F4 Edit Setup 23"
                    IF4SetupEdit23.Show()
                End If
            Case 23
                If SetupInfo24.F4ChannelNumber = 0 Then
                    ISetupEdit24.Text = "Edit Setup 24"
                    ISetupEdit24.Show()
                Else
                    IF4SetupEdit24.Text = "F4 Edit Setup 24"
                    IF4SetupEdit24.Show()
                End If
            ' Position 24 maps to slot 25: for example, an F4ChannelNumber of 2 in SetupInfo25
            ' shows IF4SetupEdit25 titled "F4 Edit Setup 25".
            Case 24
                If SetupInfo25.F4ChannelNumber = 0 Then
                    ISetupEdit25.Text = "Edit Setup 25"
                    ISetupEdit25.Show()
                Else
                    IF4SetupEdit25.Text = "F4 Edit Setup 25"
                    IF4SetupEdit25.Show()
                End If
            Case 25
                If SetupInfo26.F4ChannelNumber = 0 Then
                    ISetupEdit26.Text = "Edit Setup 26"
                    ISetupEdit26.Show()
                Else
                    IF4SetupEdit26.Text = "F4 Edit Setup 26"
                    IF4SetupEdit26.Show()
                End If
            Case 26
                If SetupInfo27.F4ChannelNumber = 0 Then
                    ISetupEdit27.Text = "Edit Setup 27"
                    ISetupEdit27.Show()
                Else
                    IF4SetupEdit27.Text = "F4 Edit Setup 27"
                    IF4SetupEdit27.Show()
                End If
            Case 27
                If SetupInfo28.F4ChannelNumber = 0 Then
                    ISetupEdit28.Text = "Edit Setup 28"
                    ISetupEdit28.Show()
                Else
                    IF4SetupEdit28.Text = "F4 Edit Setup 28"
                    IF4SetupEdit28.Show()
                End If
            Case 28
                If SetupInfo29.F4ChannelNumber = 0 Then
                    ISetupEdit29.Text = "Edit Setup 29"
                    ISetupEdit29.Show()
                Else
                    IF4SetupEdit29.Text = "F4 Edit Setup 29"
                    IF4SetupEdit29.Show()
                End If
            ' Position 29 maps to slot 30.
            Case 29
                If SetupInfo30.F4ChannelNumber = 0 Then
                    ISetupEdit30.Text = "Edit Setup 30"
                    ISetupEdit30.Show()
                Else
                    IF4SetupEdit30.Text = "F4 Edit Setup 30"
                    IF4SetupEdit30.Show()
                End If
            Case 30
                If SetupInfo31.F4ChannelNumber = 0 Then
                    ISetupEdit31.Text = "Edit Setup 31"
                    ISetupEdit31.Show()
                Else
                    IF4SetupEdit31.Text = "F4 Edit Setup 31"
                    IF4SetupEdit31.Show()
                End If
            Case 31
                If SetupInfo32.F4ChannelNumber = 0 Then
                    ISetupEdit32.Text = "Edit Setup 32"
                    ISetupEdit32.Show()
                Else
                    IF4SetupEdit32.Text = "F4 Edit Setup 32"
                    IF4SetupEdit32.Show()
                End If
            Case 32
                If SetupInfo33.F4ChannelNumber = 0 Then
                    ISetupEdit33.Text = "Edit Setup 33"
                    ISetupEdit33.Show()
                Else
                    IF4SetupEdit33.Text = "F4 Edit Setup 33"
                    IF4SetupEdit33.Show()
                End If
            Case 33
                If SetupInfo34.F4ChannelNumber = 0 Then
                    ISetupEdit34.Text = "Edit Setup 34"
                    ISetupEdit34.Show()
                Else
                    IF4SetupEdit34.Text = "F4 Edit Setup 34"
                    IF4SetupEdit34.Show()
                End If
            ' Position 34 maps to slot 35, with the same two-way choice.
            Case 34
                If SetupInfo35.F4ChannelNumber = 0 Then
                    ISetupEdit35.Text = "Edit Setup 35"
                    ISetupEdit35.Show()
                Else
                    IF4SetupEdit35.Text = "F4 Edit Setup 35"
                    IF4SetupEdit35.Show()
                End If
            Case 35
                If SetupInfo36.F4ChannelNumber = 0 Then
                    ISetupEdit36.Text = "Edit Setup 36"
                    ISetupEdit36.Show()
                Else
                    IF4SetupEdit36.Text = "F4 Edit Setup 36"
                    IF4SetupEdit36.Show()
                End If
            Case 36
                If SetupInfo37.F4ChannelNumber = 0 Then
                    ISetupEdit37.Text = "Edit Setup 37"
                    ISetupEdit37.Show()
                Else
                    IF4SetupEdit37.Text = "F4 Edit Setup 37"
                    IF4SetupEdit37.Show()
                End If
            Case 37
                If SetupInfo38.F4ChannelNumber = 0 Then
                    ISetupEdit38.Text = "Edit Setup 38"
                    ISetupEdit38.Show()
                Else
                    IF4SetupEdit38.Text = "F4 Edit Setup 38"
                    IF4SetupEdit38.Show()
                End If
            Case 38
                If SetupInfo39.F4ChannelNumber = 0 Then
                    ISetupEdit39.Text = "Edit Setup 39"
                    ISetupEdit39.Show()
                Else
                    IF4SetupEdit39.Text = "F4 Edit Setup 39"
                    IF4SetupEdit39.Show()
                End If
            ' Position 39 maps to slot 40, so SetupInfo40 decides between ISetupEdit40 and
            ' IF4SetupEdit40.
            Case 39
                If SetupInfo40.F4ChannelNumber = 0 Then
                    ISetupEdit40.Text = "Edit Setup 40"
                    ISetupEdit40.Show()
                Else
                    IF4SetupEdit40.Text = "F4 Edit Setup 40"
                    IF4SetupEdit40.Show()
                End If
            Case 40
                If SetupInfo41.F4ChannelNumber = 0 Then
                    ISetupEdit41.Text = "Edit Setup 41"
                    ISetupEdit41.Show()
                Else
                    IF4SetupEdit41.Text = "F4 Edit Setup 41"
                    IF4SetupEdit41.Show()
                End If
            ' SetupInfo42 picks between ISetupEdit42 and IF4SetupEdit42 with the same zero test as
            ' every other slot.
            Case 41
                ' A zero channel number here opens the standard editor titled "Edit Setup 42"; any
                ' other value opens the F4 editor.
                If SetupInfo42.F4ChannelNumber = 0 Then
                    ISetupEdit42.Text = "Edit Setup 42"
                    ISetupEdit42.Show()
                Else
                    IF4SetupEdit42.Text = "F4 Edit Setup 42"
                    IF4SetupEdit42.Show()
                End If

            Case 42
                If SetupInfo43.F4ChannelNumber = 0 Then
                    ISetupEdit43.Text = "Edit Setup 43"
                    ISetupEdit43.Show()
                Else
                    IF4SetupEdit43.Text = "F4 Edit Setup 43"
                    IF4SetupEdit43.Show()
                End If

            Case 43
                If SetupInfo44.F4ChannelNumber = 0 Then
                    ISetupEdit44.Text = "Edit Setup 44"
                    ISetupEdit44.Show()
                Else
                    IF4SetupEdit44.Text = "F4 Edit Setup 44"
                    IF4SetupEdit44.Show()
                End If
            Case 44
                If SetupInfo45.F4ChannelNumber = 0 Then
                    ISetupEdit45.Text = "Edit Setup 45"
                    ISetupEdit45.Show()
                Else
                    IF4SetupEdit45.Text = "F4 Edit Setup 45"
                    IF4SetupEdit45.Show()
                End If
            ' SetupInfo46 decides this branch, using the same equality test against zero.
            Case 45
                If SetupInfo46.F4ChannelNumber = 0 Then
                    ISetupEdit46.Text = "Edit Setup 46"
                    ISetupEdit46.Show()
                Else
                    IF4SetupEdit46.Text = "F4 Edit Setup 46"
                    IF4SetupEdit46.Show()
                End If
            Case 46
                If SetupInfo47.F4ChannelNumber = 0 Then
                    ISetupEdit47.Text = "Edit Setup 47"
                    ISetupEdit47.Show()
                Else
                    IF4SetupEdit47.Text = "F4 Edit Setup 47"
                    IF4SetupEdit47.Show()
                End If
            Case 47
                If SetupInfo48.F4ChannelNumber = 0 Then
                    ISetupEdit48.Text = "Edit Setup 48"
                    ISetupEdit48.Show()
                Else
                    IF4SetupEdit48.Text = "F4 Edit Setup 48"
                    IF4SetupEdit48.Show()
                End If
            ' SetupInfo49 is tested here, and the captions name 49 to match the members used.
            Case 48
                If SetupInfo49.F4ChannelNumber = 0 Then
                    ISetupEdit49.Text = "Edit Setup 49"
                    ISetupEdit49.Show()
                Else
                    IF4SetupEdit49.Text = "F4 Edit Setup 49"
                    IF4SetupEdit49.Show()
                End If
            ' Position 49 is the highest position matched; a row at position 50 or beyond falls
            ' through the Select, so the click returns without showing any editor.
            Case 49
                ' SetupInfo50's channel number chooses between ISetupEdit50 and IF4SetupEdit50, in
                ' the same way as all the earlier cases.
                If SetupInfo50.F4ChannelNumber = 0 Then
                    ISetupEdit50.Text = "Edit Setup 50"
                    ISetupEdit50.Show()
                Else
                    IF4SetupEdit50.Text = "F4 Edit Setup 50"
                    IF4SetupEdit50.Show()
                End If

        End Select
    End Sub

End Class
