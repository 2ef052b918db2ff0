Imports MQTTnet
Imports MQTTnet.Client

Partial Public Class MainStartup
    Inherits Form

    ''' <summary>
    ''' The MQTT remote client shared by every form: Connect replaces it with a new client from
    ''' mqFactory, and ClientID1 holds the client ID it last connected with.
    ''' </summary>
    Public Shared mqFactory As New MqttFactory()
    Public Shared mqClient As IMqttClient
    Public Shared ClientID1 As String = ""
    ''' <summary>
    ''' Runtime flag that the remote client is on; the saved setting is Menus.ServerEnable.
    ''' </summary>
    Public Shared ServerEnableFlag As Boolean = False
    ''' <summary>
    ''' Connect shows a failed connection's message only when this equals 1.
    ''' </summary>
    Public Shared ReconnectTimer As Integer = 0
    ''' <summary>
    ''' Raised by MessageRecieved for every message that carries a payload.
    ''' </summary>
    Public Shared MessageRXFlag As Boolean = False
    Public Shared ControlOneTime As Boolean = False
    ''' <summary>
    ''' Set when a profile is started locally, so the next remote active-profile message is skipped.
    ''' </summary>
    Public Shared LocalProfileFlag As Boolean = False
    ''' <summary>
    ''' Counts PublishTimer ticks; the timer stops after five.
    ''' </summary>
    Public Shared rtx10 As Integer = 0

End Class
