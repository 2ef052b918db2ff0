Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

#Region "Control"
    ''' <summary>
    ''' Runs when LimitMenuItem is clicked. The Handles clause wires it to the event, not the method
    ''' name, so the method can be renamed freely but LimitMenuItem must stay a WithEvents member.
    ''' It picks one of fifty ILimit objects by this panel's own Name, sets that object's Text to
    ''' the matching channel title and shows it, so the panel name is the only link between a panel
    ''' and its channel.
    ''' </summary>
    Private Sub OverTemperatureLimitMenuItem_Click(sender As Object, e As EventArgs) Handles LimitMenuItem.Click
        ' Any exception raised while setting Text or calling Show is caught and discarded, so a
        ' click never passes an error up to the menu and the window simply does not appear.
        Try
            ' MyBase.Name is the Name property assigned to this panel instance by whatever code
            ' created it, so renaming an instance changes which window its menu opens. Each case
            ' compares the whole string for equality, so "ControlMain1" never matches a panel
            ' named "ControlMain10".
            Select Case MyBase.Name
                ' Every case follows one pattern: the name "ControlMainN" selects ILimitN with the
                ' title "Limit N", for N from 1 to 50. For example, a panel named "ControlMain7"
                ' sets ILimit7.Text to "Limit 7" and then shows ILimit7. Adding a channel means
                ' adding a case here together with a matching ILimit member.
                Case "ControlMain1"
                    ' Text is assigned on every click before Show, so any title given to the
                    ' window elsewhere is replaced each time the menu is used.
                    ILimit1.Text = "Limit 1"
                    ILimit1.Show()
                Case "ControlMain2"
                    ILimit2.Text = "Limit 2"
                    ILimit2.Show()
                Case "ControlMain3"
                    ILimit3.Text = "Limit 3"
                    ILimit3.Show()
                Case "ControlMain4"
                    ILimit4.Text = "Limit 4"
                    ILimit4.Show()
                Case "ControlMain5"
                    ILimit5.Text = "Limit 5"
                    ILimit5.Show()
                Case "ControlMain6"
                    ILimit6.Text = "Limit 6"
                    ILimit6.Show()
                Case "ControlMain7"
                    ILimit7.Text = "Limit 7"
                    ILimit7.Show()
                Case "ControlMain8"
                    ILimit8.Text = "Limit 8"
                    ILimit8.Show()
                Case "ControlMain9"
                    ILimit9.Text = "Limit 9"
                    ILimit9.Show()
                Case "ControlMain10"
                    ILimit10.Text = "Limit 10"
                    ILimit10.Show()
                Case "ControlMain11"
                    ILimit11.Text = "Limit 11"
                    ILimit11.Show()
                Case "ControlMain12"
                    ILimit12.Text = "Limit 12"
                    ILimit12.Show()
                Case "ControlMain13"
                    ILimit13.Text = "Limit 13"
                    ILimit13.Show()
                Case "ControlMain14"
                    ILimit14.Text = "Limit 14"
                    ILimit14.Show()
                Case "ControlMain15"
                    ILimit15.Text = "Limit 15"
                    ILimit15.Show()
                Case "ControlMain16"
                    ILimit16.Text = "Limit 16"
                    ILimit16.Show()
                Case "ControlMain17"
                    ILimit17.Text = "Limit 17"
                    ILimit17.Show()
                Case "ControlMain18"
                    ILimit18.Text = "Limit 18"
                    ILimit18.Show()
                Case "ControlMain19"
                    ILimit19.Text = "Limit 19"
                    ILimit19.Show()
                Case "ControlMain20"
                    ILimit20.Text = "Limit 20"
                    ILimit20.Show()
                Case "ControlMain21"
                    ILimit21.Text = "Limit 21"
                    ILimit21.Show()
                Case "ControlMain22"
                    ILimit22.Text = "Limit 22"
                    ILimit22.Show()
                Case "ControlMain23"
                    ILimit23.Text = "Limit 23"
                    ILimit23.Show()
                Case "ControlMain24"
                    ILimit24.Text = "Limit 24"
                    ILimit24.Show()
                ' The number in the panel name, the ILimit member and the title string must all
                ' agree. If a case were copied and left pointing at the previous ILimit, that
                ' panel would open another channel's window under its own title.
                Case "ControlMain25"
                    ILimit25.Text = "Limit 25"
                    ILimit25.Show()
                Case "ControlMain26"
                    ILimit26.Text = "Limit 26"
                    ILimit26.Show()
                Case "ControlMain27"
                    ILimit27.Text = "Limit 27"
                    ILimit27.Show()
                Case "ControlMain28"
                    ILimit28.Text = "Limit 28"
                    ILimit28.Show()
                Case "ControlMain29"
                    ILimit29.Text = "Limit 29"
                    ILimit29.Show()
                Case "ControlMain30"
                    ILimit30.Text = "Limit 30"
                    ILimit30.Show()
                Case "ControlMain31"
                    ILimit31.Text = "Limit 31"
                    ILimit31.Show()
                Case "ControlMain32"
                    ILimit32.Text = "Limit 32"
                    ILimit32.Show()
                Case "ControlMain33"
                    ILimit33.Text = "Limit 33"
                    ILimit33.Show()
                Case "ControlMain34"
                    ILimit34.Text = "Limit 34"
                    ILimit34.Show()
                Case "ControlMain35"
                    ILimit35.Text = "Limit 35"
                    ILimit35.Show()
                Case "ControlMain36"
                    ILimit36.Text = "Limit 36"
                    ILimit36.Show()
                Case "ControlMain37"
                    ILimit37.Text = "Limit 37"
                    ILimit37.Show()
                Case "ControlMain38"
                    ILimit38.Text = "Limit 38"
                    ILimit38.Show()
                Case "ControlMain39"
                    ILimit39.Text = "Limit 39"
                    ILimit39.Show()
                Case "ControlMain40"
                    ILimit40.Text = "Limit 40"
                    ILimit40.Show()
                Case "ControlMain41"
                    ILimit41.Text = "Limit 41"
                    ILimit41.Show()
                Case "ControlMain42"
                    ILimit42.Text = "Limit 42"
                    ILimit42.Show()
                Case "ControlMain43"
                    ILimit43.Text = "Limit 43"
                    ILimit43.Show()
                Case "ControlMain44"
                    ILimit44.Text = "Limit 44"
                    ILimit44.Show()
                Case "ControlMain45"
                    ILimit45.Text = "Limit 45"
                    ILimit45.Show()
                Case "ControlMain46"
                    ILimit46.Text = "Limit 46"
                    ILimit46.Show()
                Case "ControlMain47"
                    ILimit47.Text = "Limit 47"
                    ILimit47.Show()
                Case "ControlMain48"
                    ILimit48.Text = "Limit 48"
                    ILimit48.Show()
                Case "ControlMain49"
                    ILimit49.Text = "Limit 49"
                    ILimit49.Show()
                ' The cases stop at 50 and there is no Case Else. A panel whose Name is outside
                ' "ControlMain1" to "ControlMain50", including an empty Name, matches nothing, so
                ' the click leaves every window untouched.
                Case "ControlMain50"
                    ILimit50.Text = "Limit 50"
                    ILimit50.Show()
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region


End Class
