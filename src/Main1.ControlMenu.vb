Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' Runs when this control's menu item is clicked, and the outcome depends only on Me.Name. The
    ''' digits after "ControlMain" pick the window member with the same suffix and also go into its
    ''' title. For example, a control named "ControlMain7" sets IControl7's title to "Static
    ''' Setpoint 7" and then shows it. So each instance of this control needs its own name from
    ''' ControlMain1 to ControlMain50 for its menu to do anything.
    ''' </summary>
    Private Sub ControlMenuItem_Click(sender As Object, e As EventArgs) Handles ControlMenuItem.Click

        ' The Try covers both the title assignment and Show. If the title assignment throws, Show
        ' for that case is skipped, and the click ends with no window and no sign of the failure.
        Try

            ' Name must match a case exactly. Names such as "ControlMain07", "ControlMain51" or an
            ' empty Name match nothing, so the Select ends without touching any window and without
            ' raising an error.
            Select Case Me.Name
                ' Each case sets Text before calling Show, so the window already carries its title
                ' when it appears. No New appears here: every click acts on whatever object
                ' IControl1 already refers to, so a second click shows that same object again
                ' rather than a second copy. Show returns without waiting for the window to close,
                ' so the handler finishes at once.
                Case "ControlMain1"
                    IControl1.Text = "Static Setpoint 1"
                    IControl1.Show()
                Case "ControlMain2"
                    IControl2.Text = "Static Setpoint 2"
                    IControl2.Show()
                Case "ControlMain3"
                    IControl3.Text = "Static Setpoint 3"
                    IControl3.Show()
                Case "ControlMain4"
                    IControl4.Text = "Static Setpoint 4"
                    IControl4.Show()
                Case "ControlMain5"
                    IControl5.Text = "Static Setpoint 5"
                    IControl5.Show()
                Case "ControlMain6"
                    IControl6.Text = "Static Setpoint 6"
                    IControl6.Show()
                Case "ControlMain7"
                    IControl7.Text = "Static Setpoint 7"
                    IControl7.Show()
                Case "ControlMain8"
                    IControl8.Text = "Static Setpoint 8"
                    IControl8.Show()
                Case "ControlMain9"
                    IControl9.Text = "Static Setpoint 9"
                    IControl9.Show()
                Case "ControlMain10"
                    IControl10.Text = "Static Setpoint 10"
                    IControl10.Show()
                Case "ControlMain11"
                    IControl11.Text = "Static Setpoint 11"
                    IControl11.Show()
                Case "ControlMain12"
                    IControl12.Text = "Static Setpoint 12"
                    IControl12.Show()
                Case "ControlMain13"
                    IControl13.Text = "Static Setpoint 13"
                    IControl13.Show()
                Case "ControlMain14"
                    IControl14.Text = "Static Setpoint 14"
                    IControl14.Show()
                Case "ControlMain15"
                    IControl15.Text = "Static Setpoint 15"
                    IControl15.Show()
                Case "ControlMain16"
                    IControl16.Text = "Static Setpoint 16"
                    IControl16.Show()
                Case "ControlMain17"
                    IControl17.Text = "Static Setpoint 17"
                    IControl17.Show()
                Case "ControlMain18"
                    IControl18.Text = "Static Setpoint 18"
                    IControl18.Show()
                Case "ControlMain19"
                    IControl19.Text = "Static Setpoint 19"
                    IControl19.Show()
                Case "ControlMain20"
                    IControl20.Text = "Static Setpoint 20"
                    IControl20.Show()
                Case "ControlMain21"
                    IControl21.Text = "Static Setpoint 21"
                    IControl21.Show()
                Case "ControlMain22"
                    IControl22.Text = "Static Setpoint 22"
                    IControl22.Show()
                Case "ControlMain23"
                    IControl23.Text = "Static Setpoint 23"
                    IControl23.Show()
                ' Adding or renumbering a case means changing three things together: the name
                ' suffix, the window member and the title number. Nothing here derives one from
                ' another, so a mismatch would open one window under another's number.
                Case "ControlMain24"
                    IControl24.Text = "Static Setpoint 24"
                    IControl24.Show()
                Case "ControlMain25"
                    IControl25.Text = "Static Setpoint 25"
                    IControl25.Show()
                Case "ControlMain26"
                    IControl26.Text = "Static Setpoint 26"
                    IControl26.Show()
                Case "ControlMain27"
                    IControl27.Text = "Static Setpoint 27"
                    IControl27.Show()
                Case "ControlMain28"
                    IControl28.Text = "Static Setpoint 28"
                    IControl28.Show()
                Case "ControlMain29"
                    IControl29.Text = "Static Setpoint 29"
                    IControl29.Show()
                Case "ControlMain30"
                    IControl30.Text = "Static Setpoint 30"
                    IControl30.Show()
                Case "ControlMain31"
                    IControl31.Text = "Static Setpoint 31"
                    IControl31.Show()
                Case "ControlMain32"
                    IControl32.Text = "Static Setpoint 32"
                    IControl32.Show()
                Case "ControlMain33"
                    IControl33.Text = "Static Setpoint 33"
                    IControl33.Show()
                Case "ControlMain34"
                    IControl34.Text = "Static Setpoint 34"
                    IControl34.Show()
                Case "ControlMain35"
                    IControl35.Text = "Static Setpoint 35"
                    IControl35.Show()
                Case "ControlMain36"
                    IControl36.Text = "Static Setpoint 36"
                    IControl36.Show()
                Case "ControlMain37"
                    IControl37.Text = "Static Setpoint 37"
                    IControl37.Show()
                Case "ControlMain38"
                    IControl38.Text = "Static Setpoint 38"
                    IControl38.Show()
                Case "ControlMain39"
                    IControl39.Text = "Static Setpoint 39"
                    IControl39.Show()
                Case "ControlMain40"
                    IControl40.Text = "Static Setpoint 40"
                    IControl40.Show()
                Case "ControlMain41"
                    IControl41.Text = "Static Setpoint 41"
                    IControl41.Show()
                Case "ControlMain42"
                    IControl42.Text = "Static Setpoint 42"
                    IControl42.Show()
                Case "ControlMain43"
                    IControl43.Text = "Static Setpoint 43"
                    IControl43.Show()
                Case "ControlMain44"
                    IControl44.Text = "Static Setpoint 44"
                    IControl44.Show()
                Case "ControlMain45"
                    IControl45.Text = "Static Setpoint 45"
                    IControl45.Show()
                Case "ControlMain46"
                    IControl46.Text = "Static Setpoint 46"
                    IControl46.Show()
                Case "ControlMain47"
                    IControl47.Text = "Static Setpoint 47"
                    IControl47.Show()
                Case "ControlMain48"
                    IControl48.Text = "Static Setpoint 48"
                    IControl48.Show()
                Case "ControlMain49"
                    IControl49.Text = "Static Setpoint 49"
                    IControl49.Show()
                ' Case 50 is the last one. A control named past it needs a new case and a matching
                ' IControl member, or its click does nothing.
                Case "ControlMain50"
                    IControl50.Text = "Static Setpoint 50"
                    IControl50.Show()

            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
