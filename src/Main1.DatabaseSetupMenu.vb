Imports System
Imports System.Net.Mail
Imports System.Math
Imports System.Windows.Forms
Imports Profile.Comm
Imports MQTTnet
Imports MQTTnet.Client
Imports System.Text.Json
Imports System.Security.Cryptography.Pkcs
Imports MQTTnet.Protocol
Imports MQTTnet.Formatter
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography
Imports System.Diagnostics.Eventing.Reader
Imports System.Collections.Concurrent

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths


    ''' <summary>
    ''' Runs on the Click event of DatabaseMenuItem through the Handles clause. The sender and event
    ''' arguments are ignored, so the result depends only on this control's Name.
    ''' </summary>
    Private Sub DatabaseSetupMenuItem_Click(sender As Object, e As EventArgs) Handles DatabaseMenuItem.Click
        ' The Name is compared as a whole string against fifty literals. Only the names
        ' ControlMain1 to ControlMain50, written exactly that way, select a dialog. A name such as
        ' ControlMain07 or ControlMain51, or an empty Name, matches no case, and the click then
        ' does nothing.
        Select Case Me.Name
            ' Each case pairs a panel with the dialog of the same number. The title is written
            ' first and the dialog is shown second, so it appears already titled. For example, a
            ' panel named ControlMain12 sets IDatabase12 to Setup Database 12 and shows it. The
            ' title is rewritten on every click, which replaces any other text that dialog had.
            Case "ControlMain1" : IDatabase1.Text = "Setup Database 1" : IDatabase1.Show()
            Case "ControlMain2" : IDatabase2.Text = "Setup Database 2" : IDatabase2.Show()
            Case "ControlMain3" : IDatabase3.Text = "Setup Database 3" : IDatabase3.Show()
            Case "ControlMain4" : IDatabase4.Text = "Setup Database 4" : IDatabase4.Show()
            Case "ControlMain5" : IDatabase5.Text = "Setup Database 5" : IDatabase5.Show()
            Case "ControlMain6" : IDatabase6.Text = "Setup Database 6" : IDatabase6.Show()
            Case "ControlMain7" : IDatabase7.Text = "Setup Database 7" : IDatabase7.Show()
            Case "ControlMain8" : IDatabase8.Text = "Setup Database 8" : IDatabase8.Show()
            Case "ControlMain9" : IDatabase9.Text = "Setup Database 9" : IDatabase9.Show()
            Case "ControlMain10" : IDatabase10.Text = "Setup Database 10" : IDatabase10.Show()
            Case "ControlMain11" : IDatabase11.Text = "Setup Database 11" : IDatabase11.Show()
            Case "ControlMain12" : IDatabase12.Text = "Setup Database 12" : IDatabase12.Show()
            Case "ControlMain13" : IDatabase13.Text = "Setup Database 13" : IDatabase13.Show()
            Case "ControlMain14" : IDatabase14.Text = "Setup Database 14" : IDatabase14.Show()
            Case "ControlMain15" : IDatabase15.Text = "Setup Database 15" : IDatabase15.Show()
            Case "ControlMain16" : IDatabase16.Text = "Setup Database 16" : IDatabase16.Show()
            Case "ControlMain17" : IDatabase17.Text = "Setup Database 17" : IDatabase17.Show()
            Case "ControlMain18" : IDatabase18.Text = "Setup Database 18" : IDatabase18.Show()
            Case "ControlMain19" : IDatabase19.Text = "Setup Database 19" : IDatabase19.Show()
            Case "ControlMain20" : IDatabase20.Text = "Setup Database 20" : IDatabase20.Show()
            Case "ControlMain21" : IDatabase21.Text = "Setup Database 21" : IDatabase21.Show()
            Case "ControlMain22" : IDatabase22.Text = "Setup Database 22" : IDatabase22.Show()
            Case "ControlMain23" : IDatabase23.Text = "Setup Database 23" : IDatabase23.Show()
            Case "ControlMain24" : IDatabase24.Text = "Setup Database 24" : IDatabase24.Show()
            Case "ControlMain25" : IDatabase25.Text = "Setup Database 25" : IDatabase25.Show()
            Case "ControlMain26" : IDatabase26.Text = "Setup Database 26" : IDatabase26.Show()
            Case "ControlMain27" : IDatabase27.Text = "Setup Database 27" : IDatabase27.Show()
            Case "ControlMain28" : IDatabase28.Text = "Setup Database 28" : IDatabase28.Show()
            Case "ControlMain29" : IDatabase29.Text = "Setup Database 29" : IDatabase29.Show()
            Case "ControlMain30" : IDatabase30.Text = "Setup Database 30" : IDatabase30.Show()
            Case "ControlMain31" : IDatabase31.Text = "Setup Database 31" : IDatabase31.Show()
            Case "ControlMain32" : IDatabase32.Text = "Setup Database 32" : IDatabase32.Show()
            Case "ControlMain33" : IDatabase33.Text = "Setup Database 33" : IDatabase33.Show()
            Case "ControlMain34" : IDatabase34.Text = "Setup Database 34" : IDatabase34.Show()
            Case "ControlMain35" : IDatabase35.Text = "Setup Database 35" : IDatabase35.Show()
            Case "ControlMain36" : IDatabase36.Text = "Setup Database 36" : IDatabase36.Show()
            Case "ControlMain37" : IDatabase37.Text = "Setup Database 37" : IDatabase37.Show()
            Case "ControlMain38" : IDatabase38.Text = "Setup Database 38" : IDatabase38.Show()
            Case "ControlMain39" : IDatabase39.Text = "Setup Database 39" : IDatabase39.Show()
            Case "ControlMain40" : IDatabase40.Text = "Setup Database 40" : IDatabase40.Show()
            Case "ControlMain41" : IDatabase41.Text = "Setup Database 41" : IDatabase41.Show()
            Case "ControlMain42" : IDatabase42.Text = "Setup Database 42" : IDatabase42.Show()
            Case "ControlMain43" : IDatabase43.Text = "Setup Database 43" : IDatabase43.Show()
            Case "ControlMain44" : IDatabase44.Text = "Setup Database 44" : IDatabase44.Show()
            Case "ControlMain45" : IDatabase45.Text = "Setup Database 45" : IDatabase45.Show()
            Case "ControlMain46" : IDatabase46.Text = "Setup Database 46" : IDatabase46.Show()
            Case "ControlMain47" : IDatabase47.Text = "Setup Database 47" : IDatabase47.Show()
            Case "ControlMain48" : IDatabase48.Text = "Setup Database 48" : IDatabase48.Show()
            Case "ControlMain49" : IDatabase49.Text = "Setup Database 49" : IDatabase49.Show()
            ' Each number is written three times in a case: in the panel name, the dialog and the
            ' title. None of them is derived from another. Adding or renumbering a panel needs a
            ' new case that keeps all three in step; otherwise that panel opens no dialog or a
            ' wrongly titled one.
            Case "ControlMain50" : IDatabase50.Text = "Setup Database 50" : IDatabase50.Show()
        End Select
    End Sub

End Class
