''' <summary>
''' Takes the shared MQTT remote client offline; callers then switch the status labels, indicators
''' and publish timer to the off state.
''' </summary>
Public Class Disconnect
    Public Shared Sub MqttClient()
        If MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected Then
            MainStartup.mqClient.DisconnectAsync().Wait()
        End If
    End Sub
End Class
