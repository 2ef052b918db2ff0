Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired by the Handles clause, so RemotePCMenuItem must be declared WithEvents for clicks to
    ''' arrive.
    ''' </summary>
    Private Sub RemotePCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemotePCMenuItem.Click
        ' MqttSetup is used without New, so Show is called on a shared member or a default
        ' instance.
        MqttSetup.Show()
    End Sub

End Class
