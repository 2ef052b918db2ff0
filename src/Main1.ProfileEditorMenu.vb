Partial Public Class Main1
    Inherits UserControl

    'IProfile Dropdown Context Menu
    Private Sub ProfileEditorMenuItem_Click(sender As Object, e As EventArgs)

        ' The setup value is read on every click rather than cached, so changing
        ' SetupInfoTemp.F4ChannelNumber between clicks changes which editor family a panel opens.
        ' Only the exact value 20 selects the IMCT4ProfileEditor family. Any other value,
        ' including 0 or 4, takes this branch and its fifty IProfileEditor cases. For example, a
        ' value of 8 with panel name "ControlMain3" lands here and shows IProfileEditor3.
        If SetupInfoTemp.F4ChannelNumber <> 20 Then
            ' The panel's own Name alone picks the editor. Each case writes the name suffix, the
            ' field suffix and the title number literally, with nothing parsed from the name, so a
            ' change to one case must keep all three in step. There is no Case Else, so a panel
            ' whose Name matches none of these strings ends the click with no window and no error.
            Select Case Me.Name
                ' Worked example: with F4ChannelNumber at 8 and this control named "ControlMain1",
                ' the If test is true and this case is the only one that matches.
                Case "ControlMain1"
                    ' The title is assigned on every click, before Show. A caption changed
                    ' anywhere else since the last opening is therefore reset to "Profile Editor
                    ' 1" whenever the menu item is used again.
                    IProfileEditor1.Text = "Profile Editor 1"
                    ' This method never creates or replaces the editor object. It acts on whatever
                    ' object the field holds when the click happens, so repeated clicks reach that
                    ' same object. If the field were Nothing, the Text assignment on the line
                    ' above would throw a NullReferenceException before Show is reached.
                    IProfileEditor1.Show()

                Case "ControlMain2"
                    IProfileEditor2.Text = "Profile Editor 2"
                    IProfileEditor2.Show()

                Case "ControlMain3"
                    IProfileEditor3.Text = "Profile Editor 3"
                    IProfileEditor3.Show()

                Case "ControlMain4"
                    IProfileEditor4.Text = "Profile Editor 4"
                    IProfileEditor4.Show()

                Case "ControlMain5"
                    IProfileEditor5.Text = "Profile Editor 5"
                    IProfileEditor5.Show()

                Case "ControlMain6"
                    IProfileEditor6.Text = "Profile Editor 6"
                    IProfileEditor6.Show()

                Case "ControlMain7"
                    IProfileEditor7.Text = "Profile Editor 7"
                    IProfileEditor7.Show()

                Case "ControlMain8"
                    IProfileEditor8.Text = "Profile Editor 8"
                    IProfileEditor8.Show()

                Case "ControlMain9"
                    IProfileEditor9.Text = "Profile Editor 9"
                    IProfileEditor9.Show()

                ' Cases compare whole strings, not prefixes. "ControlMain10" therefore reaches
                ' only this case, never the "ControlMain1" case, even though it begins with that
                ' text.
                Case "ControlMain10"
                    IProfileEditor10.Text = "Profile Editor 10"
                    IProfileEditor10.Show()

                Case "ControlMain11"
                    IProfileEditor11.Text = "Profile Editor 11"
                    IProfileEditor11.Show()

                Case "ControlMain12"
                    IProfileEditor12.Text = "Profile Editor 12"
                    IProfileEditor12.Show()

                Case "ControlMain13"
                    IProfileEditor13.Text = "Profile Editor 13"
                    IProfileEditor13.Show()

                Case "ControlMain14"
                    IProfileEditor14.Text = "Profile Editor 14"
                    IProfileEditor14.Show()

                Case "ControlMain15"
                    IProfileEditor15.Text = "Profile Editor 15"
                    IProfileEditor15.Show()

                Case "ControlMain16"
                    IProfileEditor16.Text = "Profile Editor 16"
                    IProfileEditor16.Show()

                Case "ControlMain17"
                    IProfileEditor17.Text = "Profile Editor 17"
                    IProfileEditor17.Show()

                Case "ControlMain18"
                    IProfileEditor18.Text = "Profile Editor 18"
                    IProfileEditor18.Show()

                Case "ControlMain19"
                    IProfileEditor19.Text = "Profile Editor 19"
                    IProfileEditor19.Show()

                Case "ControlMain20"
                    IProfileEditor20.Text = "Profile Editor 20"
                    IProfileEditor20.Show()

                Case "ControlMain21"
                    IProfileEditor21.Text = "Profile Editor 21"
                    IProfileEditor21.Show()

                Case "ControlMain22"
                    IProfileEditor22.Text = "Profile Editor 22"
                    IProfileEditor22.Show()

                Case "ControlMain23"
                    IProfileEditor23.Text = "Profile Editor 23"
                    IProfileEditor23.Show()

                Case "ControlMain24"
                    IProfileEditor24.Text = "Profile Editor 24"
                    IProfileEditor24.Show()

                ' "ControlMain25" is the highest name that the IMCT4 branch below also handles.
                ' Panels 1 to 25 open an editor in either setup, though a different object in
                ' each.
                Case "ControlMain25"
                    IProfileEditor25.Text = "Profile Editor 25"
                    IProfileEditor25.Show()

                ' Names from "ControlMain26" up are matched only in this branch. Worked example:
                ' "ControlMain30" with F4ChannelNumber at 8 shows IProfileEditor30, but the same
                ' panel with the value at 20 falls through the second Select Case and the click
                ' does nothing.
                Case "ControlMain26"
                    IProfileEditor26.Text = "Profile Editor 26"
                    IProfileEditor26.Show()

                Case "ControlMain27"
                    IProfileEditor27.Text = "Profile Editor 27"
                    IProfileEditor27.Show()

                Case "ControlMain28"
                    IProfileEditor28.Text = "Profile Editor 28"
                    IProfileEditor28.Show()

                Case "ControlMain29"
                    IProfileEditor29.Text = "Profile Editor 29"
                    IProfileEditor29.Show()

                Case "ControlMain30"
                    IProfileEditor30.Text = "Profile Editor 30"
                    IProfileEditor30.Show()

                Case "ControlMain31"
                    IProfileEditor31.Text = "Profile Editor 31"
                    IProfileEditor31.Show()

                Case "ControlMain32"
                    IProfileEditor32.Text = "Profile Editor 32"
                    IProfileEditor32.Show()

                Case "ControlMain33"
                    IProfileEditor33.Text = "Profile Editor 33"
                    IProfileEditor33.Show()

                Case "ControlMain34"
                    IProfileEditor34.Text = "Profile Editor 34"
                    IProfileEditor34.Show()

                Case "ControlMain35"
                    IProfileEditor35.Text = "Profile Editor 35"
                    IProfileEditor35.Show()

                Case "ControlMain36"
                    IProfileEditor36.Text = "Profile Editor 36"
                    IProfileEditor36.Show()

                Case "ControlMain37"
                    IProfileEditor37.Text = "Profile Editor 37"
                    IProfileEditor37.Show()

                Case "ControlMain38"
                    IProfileEditor38.Text = "Profile Editor 38"
                    IProfileEditor38.Show()

                Case "ControlMain39"
                    IProfileEditor39.Text = "Profile Editor 39"
                    IProfileEditor39.Show()

                Case "ControlMain40"
                    IProfileEditor40.Text = "Profile Editor 40"
                    IProfileEditor40.Show()

                Case "ControlMain41"
                    IProfileEditor41.Text = "Profile Editor 41"
                    IProfileEditor41.Show()

                Case "ControlMain42"
                    IProfileEditor42.Text = "Profile Editor 42"
                    IProfileEditor42.Show()

                Case "ControlMain43"
                    IProfileEditor43.Text = "Profile Editor 43"
                    IProfileEditor43.Show()

                Case "ControlMain44"
                    IProfileEditor44.Text = "Profile Editor 44"
                    IProfileEditor44.Show()

                Case "ControlMain45"
                    IProfileEditor45.Text = "Profile Editor 45"
                    IProfileEditor45.Show()

                Case "ControlMain46"
                    IProfileEditor46.Text = "Profile Editor 46"
                    IProfileEditor46.Show()

                Case "ControlMain47"
                    IProfileEditor47.Text = "Profile Editor 47"
                    IProfileEditor47.Show()

                Case "ControlMain48"
                    IProfileEditor48.Text = "Profile Editor 48"
                    IProfileEditor48.Show()

                Case "ControlMain49"
                    IProfileEditor49.Text = "Profile Editor 49"
                    IProfileEditor49.Show()

                ' This is the highest panel number handled. A control named "ControlMain51" or
                ' above matches no case, and its menu item silently does nothing in both setups.
                Case "ControlMain50"
                    IProfileEditor50.Text = "Profile Editor 50"
                    IProfileEditor50.Show()

            End Select
        Else
            ' This branch runs only when F4ChannelNumber is exactly 20. It uses the same name
            ' matching but drives the IMCT4ProfileEditor fields, so it reaches objects distinct
            ' from those in the first branch, and it stops at 25 cases.
            Select Case Me.Name
                ' Worked example: with F4ChannelNumber at 20, "ControlMain1" comes here and shows
                ' IMCT4ProfileEditor1, while IProfileEditor1 is left untouched.
                Case "ControlMain1"
                    ' The caption text is identical to the one set in the first branch. The title
                    ' bar alone therefore does not show which editor family the window belongs to.
                    IMCT4ProfileEditor1.Text = "Profile Editor 1"
                    ' As in the first branch, the field's current object is shown as it stands.
                    ' Nothing here resets it or hides the IProfileEditor counterpart, which may
                    ' also be visible if it was opened before the setup value changed to 20.
                    IMCT4ProfileEditor1.Show()

                Case "ControlMain2"
                    IMCT4ProfileEditor2.Text = "Profile Editor 2"
                    IMCT4ProfileEditor2.Show()

                Case "ControlMain3"
                    IMCT4ProfileEditor3.Text = "Profile Editor 3"
                    IMCT4ProfileEditor3.Show()

                Case "ControlMain4"
                    IMCT4ProfileEditor4.Text = "Profile Editor 4"
                    IMCT4ProfileEditor4.Show()

                Case "ControlMain5"
                    IMCT4ProfileEditor5.Text = "Profile Editor 5"
                    IMCT4ProfileEditor5.Show()

                Case "ControlMain6"
                    IMCT4ProfileEditor6.Text = "Profile Editor 6"
                    IMCT4ProfileEditor6.Show()

                Case "ControlMain7"
                    IMCT4ProfileEditor7.Text = "Profile Editor 7"
                    IMCT4ProfileEditor7.Show()

                Case "ControlMain8"
                    IMCT4ProfileEditor8.Text = "Profile Editor 8"
                    IMCT4ProfileEditor8.Show()

                Case "ControlMain9"
                    IMCT4ProfileEditor9.Text = "Profile Editor 9"
                    IMCT4ProfileEditor9.Show()

                ' Whole-string matching holds here as well: "ControlMain10" selects only
                ' IMCT4ProfileEditor10, despite sharing the "ControlMain1" prefix.
                Case "ControlMain10"
                    IMCT4ProfileEditor10.Text = "Profile Editor 10"
                    IMCT4ProfileEditor10.Show()

                Case "ControlMain11"
                    IMCT4ProfileEditor11.Text = "Profile Editor 11"
                    IMCT4ProfileEditor11.Show()

                Case "ControlMain12"
                    IMCT4ProfileEditor12.Text = "Profile Editor 12"
                    IMCT4ProfileEditor12.Show()

                Case "ControlMain13"
                    IMCT4ProfileEditor13.Text = "Profile Editor 13"
                    IMCT4ProfileEditor13.Show()

                Case "ControlMain14"
                    IMCT4ProfileEditor14.Text = "Profile Editor 14"
                    IMCT4ProfileEditor14.Show()

                Case "ControlMain15"
                    IMCT4ProfileEditor15.Text = "Profile Editor 15"
                    IMCT4ProfileEditor15.Show()

                Case "ControlMain16"
                    IMCT4ProfileEditor16.Text = "Profile Editor 16"
                    IMCT4ProfileEditor16.Show()

                Case "ControlMain17"
                    IMCT4ProfileEditor17.Text = "Profile Editor 17"
                    IMCT4ProfileEditor17.Show()

                Case "ControlMain18"
                    IMCT4ProfileEditor18.Text = "Profile Editor 18"
                    IMCT4ProfileEditor18.Show()

                Case "ControlMain19"
                    IMCT4ProfileEditor19.Text = "Profile Editor 19"
                    IMCT4ProfileEditor19.Show()

                Case "ControlMain20"
                    IMCT4ProfileEditor20.Text = "Profile Editor 20"
                    IMCT4ProfileEditor20.Show()

                Case "ControlMain21"
                    IMCT4ProfileEditor21.Text = "Profile Editor 21"
                    IMCT4ProfileEditor21.Show()

                Case "ControlMain22"
                    IMCT4ProfileEditor22.Text = "Profile Editor 22"
                    IMCT4ProfileEditor22.Show()

                Case "ControlMain23"
                    IMCT4ProfileEditor23.Text = "Profile Editor 23"
                    IMCT4ProfileEditor23.Show()

                Case "ControlMain24"
                    IMCT4ProfileEditor24.Text = "Profile Editor 24"
                    IMCT4ProfileEditor24.Show()

                ' This is the last case in this branch. With F4ChannelNumber at 20, panels 26 to
                ' 50 match nothing here, so their menu item opens no window while this setup is
                ' active.
                Case "ControlMain25"
                    IMCT4ProfileEditor25.Text = "Profile Editor 25"
                    ' After Show the Select Case ends and control falls through to End If and out
                    ' of the handler. Each click therefore touches at most one editor, and the
                    ' handler neither returns a value nor changes SetupInfoTemp.
                    IMCT4ProfileEditor25.Show()

            End Select

        End If


    End Sub

End Class
