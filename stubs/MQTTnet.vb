' Stand-in for the MQTTnet v3 client API (the package serves only v5, for net8+).
' Only the types and members the program calls; a small MQTT 3.1.1 client over TCP:
' CONNECT (client id, credentials, clean session), PUBLISH with QoS 0/1 and retain,
' SUBSCRIBE, keep-alive pings, and the received, connected and disconnected handlers.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports MQTTnet.Client
Imports MQTTnet.Client.Connecting
Imports MQTTnet.Client.Disconnecting
Imports MQTTnet.Client.Options
Imports MQTTnet.Protocol

Namespace MQTTnet.Protocol
    Public Enum MqttQualityOfServiceLevel
        AtMostOnce = 0
        AtLeastOnce = 1
    End Enum
End Namespace

Namespace MQTTnet
    Public Class MqttApplicationMessage
        Public Property Topic As String
        Public Property Payload As Byte()
        Public Property QualityOfServiceLevel As MqttQualityOfServiceLevel
        Public Property Retain As Boolean
    End Class

    Public Class MqttApplicationMessageBuilder
        Private ReadOnly _message As New MqttApplicationMessage()

        Public Function WithTopic(topic As String) As MqttApplicationMessageBuilder
            _message.Topic = topic
            Return Me
        End Function

        Public Function WithPayload(payload As String) As MqttApplicationMessageBuilder
            _message.Payload = If(payload Is Nothing, New Byte() {}, Encoding.UTF8.GetBytes(payload))
            Return Me
        End Function

        Public Function WithAtLeastOnceQoS() As MqttApplicationMessageBuilder
            _message.QualityOfServiceLevel = MqttQualityOfServiceLevel.AtLeastOnce
            Return Me
        End Function

        Public Function WithRetainFlag(Optional value As Boolean = True) As MqttApplicationMessageBuilder
            _message.Retain = value
            Return Me
        End Function

        Public Function Build() As MqttApplicationMessage
            If String.IsNullOrEmpty(_message.Topic) Then Throw New InvalidOperationException("Topic is not set.")
            If _message.Payload Is Nothing Then _message.Payload = New Byte() {}
            Return _message
        End Function
    End Class

    Public Class MqttApplicationMessageReceivedEventArgs
        Inherits EventArgs
        Public Sub New(applicationMessage As MqttApplicationMessage)
            Me.ApplicationMessage = applicationMessage
        End Sub
        Public ReadOnly Property ApplicationMessage As MqttApplicationMessage
    End Class

    Public Class MqttFactory
        Public Function CreateMqttClient() As IMqttClient
            Return New MqttClient()
        End Function
    End Class
End Namespace

Namespace MQTTnet.Client.Connecting
    Public Class MqttClientConnectedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace MQTTnet.Client.Disconnecting
    Public Class MqttClientDisconnectedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace MQTTnet.Client.Options
    Public Interface IMqttClientOptions
        ReadOnly Property Server As String
        ReadOnly Property Port As Integer
        ReadOnly Property ClientId As String
        ReadOnly Property UserName As String
        ReadOnly Property Password As String
        ReadOnly Property CleanSession As Boolean
    End Interface

    Public Class MqttClientOptionsBuilder
        Private ReadOnly _options As New Options()

        Public Function WithTcpServer(server As String, Optional port As Integer? = Nothing) As MqttClientOptionsBuilder
            _options.Server = server
            _options.Port = If(port, 1883)
            Return Me
        End Function

        Public Function WithClientId(clientId As String) As MqttClientOptionsBuilder
            _options.ClientId = clientId
            Return Me
        End Function

        Public Function WithCredentials(userName As String, password As String) As MqttClientOptionsBuilder
            _options.UserName = userName
            _options.Password = password
            Return Me
        End Function

        Public Function WithCleanSession(Optional value As Boolean = True) As MqttClientOptionsBuilder
            _options.CleanSession = value
            Return Me
        End Function

        Public Function Build() As IMqttClientOptions
            If String.IsNullOrEmpty(_options.Server) Then Throw New InvalidOperationException("No server is set.")
            Return _options
        End Function

        Private Class Options
            Implements IMqttClientOptions
            Public Property Server As String Implements IMqttClientOptions.Server
            Public Property Port As Integer = 1883 Implements IMqttClientOptions.Port
            Public Property ClientId As String = "" Implements IMqttClientOptions.ClientId
            Public Property UserName As String Implements IMqttClientOptions.UserName
            Public Property Password As String Implements IMqttClientOptions.Password
            Public Property CleanSession As Boolean = True Implements IMqttClientOptions.CleanSession
        End Class
    End Class
End Namespace

Namespace MQTTnet.Client
    Public Interface IMqttClient
        Inherits IDisposable
        ReadOnly Property IsConnected As Boolean
        Property ApplicationMessageReceivedHandler As Action(Of MqttApplicationMessageReceivedEventArgs)
        Property ConnectedHandler As Action(Of MqttClientConnectedEventArgs)
        Property DisconnectedHandler As Action(Of MqttClientDisconnectedEventArgs)
        Function ConnectAsync(options As IMqttClientOptions) As Task
        Function ReconnectAsync() As Task
        Function DisconnectAsync() As Task
        Function PublishAsync(applicationMessage As MqttApplicationMessage) As Task
        Function SubscribeAsync(topic As String) As Task
        Function UseApplicationMessageReceivedHandler(handler As Action(Of MqttApplicationMessageReceivedEventArgs)) As IMqttClient
        Function UseConnectedHandler(handler As Action(Of MqttClientConnectedEventArgs)) As IMqttClient
        Function UseDisconnectedHandler(handler As Action(Of MqttClientDisconnectedEventArgs)) As IMqttClient
    End Interface

    Public Module MqttClientExtensions
        <System.Runtime.CompilerServices.Extension>
        Public Function PublishAsync(client As IMqttClient, applicationMessage As MqttApplicationMessage) As Task
            Return client.PublishAsync(applicationMessage)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function PublishAsync(client As IMqttClient, topic As String, payload As String, qualityOfServiceLevel As MqttQualityOfServiceLevel, retain As Boolean) As Task
            Dim message As New MqttApplicationMessage With {.Topic = topic, .Payload = Encoding.UTF8.GetBytes(If(payload, "")), .QualityOfServiceLevel = qualityOfServiceLevel, .Retain = retain}
            Return client.PublishAsync(message)
        End Function
    End Module

    ''' <summary>One TCP connection to the broker; a reader thread hands inbound packets on.</summary>
    Friend Class MqttClient
        Implements IMqttClient

        Private Const KeepAliveSeconds As Integer = 15
        Private Const TimeoutMilliseconds As Integer = 10000

        Private _options As IMqttClientOptions
        Private _tcp As TcpClient
        Private _stream As NetworkStream
        Private ReadOnly _writeLock As New Object()
        Private ReadOnly _pending As New Dictionary(Of Integer, TaskCompletionSource(Of Boolean))()
        Private _connack As TaskCompletionSource(Of Byte)
        Private _nextPacketId As Integer
        Private _pingTimer As Timer
        Private _connected As Boolean
        Private _received As Action(Of MqttApplicationMessageReceivedEventArgs)
        Private _onConnected As Action(Of MqttClientConnectedEventArgs)
        Private _onDisconnected As Action(Of MqttClientDisconnectedEventArgs)

        Public ReadOnly Property IsConnected As Boolean Implements IMqttClient.IsConnected
            Get
                Return _connected
            End Get
        End Property

        Public Property ApplicationMessageReceivedHandler As Action(Of MqttApplicationMessageReceivedEventArgs) Implements IMqttClient.ApplicationMessageReceivedHandler
            Get
                Return _received
            End Get
            Set(value As Action(Of MqttApplicationMessageReceivedEventArgs))
                _received = value
            End Set
        End Property

        Public Property ConnectedHandler As Action(Of MqttClientConnectedEventArgs) Implements IMqttClient.ConnectedHandler
            Get
                Return _onConnected
            End Get
            Set(value As Action(Of MqttClientConnectedEventArgs))
                _onConnected = value
            End Set
        End Property

        Public Property DisconnectedHandler As Action(Of MqttClientDisconnectedEventArgs) Implements IMqttClient.DisconnectedHandler
            Get
                Return _onDisconnected
            End Get
            Set(value As Action(Of MqttClientDisconnectedEventArgs))
                _onDisconnected = value
            End Set
        End Property

        ''' <summary>Drops the connection without a DISCONNECT packet; handlers still set are told.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Lost()
        End Sub

        Public Function UseApplicationMessageReceivedHandler(handler As Action(Of MqttApplicationMessageReceivedEventArgs)) As IMqttClient Implements IMqttClient.UseApplicationMessageReceivedHandler
            _received = handler
            Return Me
        End Function

        Public Function UseConnectedHandler(handler As Action(Of MqttClientConnectedEventArgs)) As IMqttClient Implements IMqttClient.UseConnectedHandler
            _onConnected = handler
            Return Me
        End Function

        Public Function UseDisconnectedHandler(handler As Action(Of MqttClientDisconnectedEventArgs)) As IMqttClient Implements IMqttClient.UseDisconnectedHandler
            _onDisconnected = handler
            Return Me
        End Function

        Public Async Function ConnectAsync(options As IMqttClientOptions) As Task Implements IMqttClient.ConnectAsync
            If options Is Nothing Then Throw New ArgumentNullException(NameOf(options))
            If _connected Then Throw New InvalidOperationException("The client is already connected.")
            _options = options
            CloseSocket()
            Dim tcp As New TcpClient()
            Dim connectTask = tcp.ConnectAsync(options.Server, options.Port)
            If Await Task.WhenAny(connectTask, Task.Delay(TimeoutMilliseconds)).ConfigureAwait(False) IsNot connectTask Then
                tcp.Close()
                Throw New TimeoutException("Connecting to " & options.Server & ":" & options.Port & " timed out.")
            End If
            Await connectTask.ConfigureAwait(False)
            _tcp = tcp
            _stream = tcp.GetStream()
            _connack = New TaskCompletionSource(Of Byte)(TaskCreationOptions.RunContinuationsAsynchronously)

            Dim body As New MemoryStream()
            WriteString(body, "MQTT")
            body.WriteByte(4)
            Dim flags As Byte = If(options.CleanSession, CByte(2), CByte(0))
            If Not String.IsNullOrEmpty(options.UserName) Then flags = flags Or CByte(&H80)
            If Not String.IsNullOrEmpty(options.UserName) AndAlso options.Password IsNot Nothing Then flags = flags Or CByte(&H40)
            body.WriteByte(flags)
            body.WriteByte(0) : body.WriteByte(KeepAliveSeconds)
            WriteString(body, If(options.ClientId, ""))
            If (flags And &H80) <> 0 Then WriteString(body, options.UserName)
            If (flags And &H40) <> 0 Then WriteString(body, options.Password)
            Dim stream = _stream
            Dim reader As New Thread(Sub() ReceiveLoop(stream)) With {.IsBackground = True, .Name = "MQTT receive"}
            reader.Start()
            SendPacket(&H10, body.ToArray())

            If Await Task.WhenAny(_connack.Task, Task.Delay(TimeoutMilliseconds)).ConfigureAwait(False) IsNot _connack.Task Then
                CloseSocket()
                Throw New TimeoutException("The broker sent no CONNACK.")
            End If
            Dim code = Await _connack.Task.ConfigureAwait(False)
            If code <> 0 Then
                CloseSocket()
                Throw New IOException("Connecting with the MQTT server failed (" & ConnectResult(code) & ").")
            End If
            _connected = True
            _pingTimer = New Timer(Sub() Ping(), Nothing, KeepAliveSeconds * 1000, KeepAliveSeconds * 1000)
            _onConnected?.Invoke(New MqttClientConnectedEventArgs())
        End Function

        Public Function ReconnectAsync() As Task Implements IMqttClient.ReconnectAsync
            If _options Is Nothing Then Throw New InvalidOperationException("The client has never been connected.")
            Return ConnectAsync(_options)
        End Function

        Public Function DisconnectAsync() As Task Implements IMqttClient.DisconnectAsync
            If _connected Then
                Try
                    SendPacket(&HE0, New Byte() {})
                Catch ex As IOException
                End Try
                Lost()
            End If
            Return Task.CompletedTask
        End Function

        Public Async Function PublishAsync(applicationMessage As MqttApplicationMessage) As Task Implements IMqttClient.PublishAsync
            If applicationMessage Is Nothing Then Throw New ArgumentNullException(NameOf(applicationMessage))
            EnsureConnected()
            Dim qos = CInt(applicationMessage.QualityOfServiceLevel)
            Dim body As New MemoryStream()
            WriteString(body, applicationMessage.Topic)
            Dim ack As Task = Task.CompletedTask
            If qos > 0 Then ack = Expect(body)
            Dim payload = If(applicationMessage.Payload, New Byte() {})
            body.Write(payload, 0, payload.Length)
            SendPacket(CByte(&H30 Or (qos << 1) Or If(applicationMessage.Retain, 1, 0)), body.ToArray())
            Await WaitAck(ack, "PUBACK").ConfigureAwait(False)
        End Function

        Public Async Function SubscribeAsync(topic As String) As Task Implements IMqttClient.SubscribeAsync
            EnsureConnected()
            Dim body As New MemoryStream()
            Dim ack = Expect(body)
            WriteString(body, topic)
            body.WriteByte(0)
            SendPacket(&H82, body.ToArray())
            Await WaitAck(ack, "SUBACK").ConfigureAwait(False)
        End Function

        Private Sub EnsureConnected()
            If Not _connected Then Throw New InvalidOperationException("The MQTT client is not connected.")
        End Sub

        ''' <summary>Writes a new packet identifier into the body and returns the task its acknowledgement completes.</summary>
        Private Function Expect(body As MemoryStream) As Task
            Dim source As New TaskCompletionSource(Of Boolean)(TaskCreationOptions.RunContinuationsAsynchronously)
            Dim id As Integer
            SyncLock _pending
                _nextPacketId = If(_nextPacketId >= 65535, 1, _nextPacketId + 1)
                id = _nextPacketId
                _pending(id) = source
            End SyncLock
            body.WriteByte(CByte(id >> 8)) : body.WriteByte(CByte(id And &HFF))
            Return source.Task
        End Function

        Private Async Function WaitAck(ack As Task, name As String) As Task
            If Await Task.WhenAny(ack, Task.Delay(TimeoutMilliseconds)).ConfigureAwait(False) IsNot ack Then
                Throw New TimeoutException("The broker sent no " & name & ".")
            End If
            Await ack.ConfigureAwait(False)
        End Function

        Private Sub Ping()
            Try
                If _connected Then SendPacket(&HC0, New Byte() {})
            Catch ex As Exception
                Lost()
            End Try
        End Sub

        Private Sub SendPacket(header As Byte, body As Byte())
            Dim packet As New MemoryStream()
            packet.WriteByte(header)
            Dim length = body.Length
            Do
                Dim digit = length Mod 128
                length \= 128
                packet.WriteByte(CByte(If(length > 0, digit Or &H80, digit)))
            Loop While length > 0
            packet.Write(body, 0, body.Length)
            Dim stream = _stream
            If stream Is Nothing Then Throw New IOException("The MQTT connection is closed.")
            SyncLock _writeLock
                stream.Write(packet.ToArray(), 0, CInt(packet.Length))
            End SyncLock
        End Sub

        Private Sub ReceiveLoop(stream As NetworkStream)
            Try
                Do
                    Dim header = stream.ReadByte()
                    If header < 0 Then Exit Do
                    Dim length = 0, multiplier = 1, digit As Integer
                    Do
                        digit = stream.ReadByte()
                        If digit < 0 Then Exit Do
                        length += (digit And &H7F) * multiplier
                        multiplier *= 128
                    Loop While (digit And &H80) <> 0
                    Dim body = ReadExactly(stream, length)
                    Select Case header >> 4
                        Case 2 ' CONNACK
                            _connack?.TrySetResult(If(body.Length > 1, body(1), CByte(255)))
                        Case 3 ' PUBLISH
                            OnPublish(CByte(header), body)
                        Case 4, 9 ' PUBACK, SUBACK
                            Dim id = (CInt(body(0)) << 8) Or body(1)
                            Dim source As TaskCompletionSource(Of Boolean) = Nothing
                            SyncLock _pending
                                If _pending.TryGetValue(id, source) Then _pending.Remove(id)
                            End SyncLock
                            If source Is Nothing Then Continue Do
                            If header >> 4 = 9 AndAlso body.Length > 2 AndAlso body(2) = &H80 Then
                                source.TrySetException(New IOException("The broker refused the subscription."))
                            Else
                                source.TrySetResult(True)
                            End If
                    End Select
                Loop
            Catch ex As Exception
            End Try
            If stream Is _stream Then Lost()
        End Sub

        Private Sub OnPublish(header As Byte, body As Byte())
            Dim qos = (header >> 1) And 3
            Dim topicLength = (CInt(body(0)) << 8) Or body(1)
            Dim message As New MqttApplicationMessage With {
                .Topic = Encoding.UTF8.GetString(body, 2, topicLength),
                .Retain = (header And 1) <> 0,
                .QualityOfServiceLevel = CType(Math.Min(qos, 1), MqttQualityOfServiceLevel)}
            Dim offset = 2 + topicLength
            If qos > 0 Then
                Dim idBytes = New Byte() {body(offset), body(offset + 1)}
                offset += 2
                SendPacket(If(qos = 1, CByte(&H40), CByte(&H50)), idBytes)
            End If
            message.Payload = New Byte(body.Length - offset - 1) {}
            Array.Copy(body, offset, message.Payload, 0, message.Payload.Length)
            _received?.Invoke(New MqttApplicationMessageReceivedEventArgs(message))
        End Sub

        Private Shared Function ReadExactly(stream As Stream, count As Integer) As Byte()
            Dim buffer = New Byte(count - 1) {}
            Dim offset = 0
            While offset < count
                Dim read = stream.Read(buffer, offset, count - offset)
                If read <= 0 Then Throw New EndOfStreamException()
                offset += read
            End While
            Return buffer
        End Function

        Private Shared Sub WriteString(body As MemoryStream, value As String)
            Dim bytes = Encoding.UTF8.GetBytes(value)
            body.WriteByte(CByte(bytes.Length >> 8)) : body.WriteByte(CByte(bytes.Length And &HFF))
            body.Write(bytes, 0, bytes.Length)
        End Sub

        Private Shared Function ConnectResult(code As Byte) As String
            Select Case code
                Case 1 : Return "unacceptable protocol version"
                Case 2 : Return "client identifier rejected"
                Case 3 : Return "server unavailable"
                Case 4 : Return "bad user name or password"
                Case 5 : Return "not authorized"
                Case Else : Return "code " & code
            End Select
        End Function

        ''' <summary>Closes the connection, fails what waits on it and tells the disconnected handler once.</summary>
        Private Sub Lost()
            Dim wasConnected = _connected
            _connected = False
            CloseSocket()
            SyncLock _pending
                For Each source In _pending.Values
                    source.TrySetException(New IOException("The MQTT connection was closed."))
                Next
                _pending.Clear()
            End SyncLock
            If wasConnected Then _onDisconnected?.Invoke(New MqttClientDisconnectedEventArgs())
        End Sub

        Private Sub CloseSocket()
            _pingTimer?.Dispose()
            _pingTimer = Nothing
            _stream = Nothing
            _tcp?.Close()
            _tcp = Nothing
        End Sub
    End Class
End Namespace
