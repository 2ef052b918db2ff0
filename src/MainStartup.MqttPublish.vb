Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Protocol
Partial Public Class MainStartup
    Inherits Form

    Public Async Function Subscribe(Topic As String) As Task
        Await mqClient.SubscribeAsync(Topic).ConfigureAwait(False)
        ' Commands are taken once the subscribe step has run; a connect or a reset turns them off.
        FirstTime = True
    End Function

    Private Async Sub PublishTimer_Tick(sender As Object, e As EventArgs) Handles PublishTimer.Tick
        ' Ticks publish until rtx10 reaches 5; the next tick resets it to 0 and stops the timer,
        ' so a later Start sends five more.
        If rtx10 >= 5 Then
            rtx10 = 0
            PublishTimer.Stop()
            Exit Sub
        End If
        rtx10 += 1
        Dim payload = "{""channel"":10,""index"":0,""value"":0}"
        ' AtLeastOnce may deliver duplicates, and retain False keeps later subscribers from
        ' receiving this command.
        Await mqClient.PublishAsync("devices/3/control/power", payload, MqttQualityOfServiceLevel.AtLeastOnce, False)
    End Sub

End Class
