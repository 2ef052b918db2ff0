' Stand-in for a controller (a device that can't be had here): a small Modbus TCP server that holds
' holding registers for each unit id and answers function 3 (read holding registers), 6 (write single
' register) and 16 (write multiple registers); any other function gets exception 1. It listens on
' 127.0.0.1:502 unless told otherwise (only 127.0.0.x addresses). Tests create it as a class; by hand
' it runs through stubs/ControllerStandIn (see the README).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace ControllerStandIn
    Public Class ModbusController
        Implements IDisposable

        Private ReadOnly _endPoint As IPEndPoint
        Private ReadOnly _units As New Dictionary(Of Byte, UShort())
        Private ReadOnly _clients As New List(Of TcpClient)
        Private _listener As TcpListener

        Public Sub New(Optional address As String = "127.0.0.1", Optional port As Integer = 502)
            If Not address.StartsWith("127.0.0.") Then Throw New ArgumentException("The controller stand-in only listens on 127.0.0.x", NameOf(address))
            _endPoint = New IPEndPoint(IPAddress.Parse(address), port)
        End Sub

        ''' <summary>A holding register of one unit, as the 16-bit value the device holds.</summary>
        Public Property Register(unit As Byte, address As Integer) As UShort
            Get
                SyncLock _units
                    Return Map(unit)(address)
                End SyncLock
            End Get
            Set(value As UShort)
                SyncLock _units
                    Map(unit)(address) = value
                End SyncLock
            End Set
        End Property

        ' Unit 0 addresses the device itself over Modbus TCP: it holds the registers of unit 1.
        Private Function Map(unit As Byte) As UShort()
            If unit = 0 Then unit = 1
            If Not _units.ContainsKey(unit) Then _units(unit) = New UShort(65535) {}
            Return _units(unit)
        End Function

        Public Sub Start()
            _listener = New TcpListener(_endPoint)
            _listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            _listener.Start()
            Dim listener = _listener
            Dim acceptThread As New Thread(Sub() Accept(listener)) With {.IsBackground = True}
            acceptThread.Start()
        End Sub

        ''' <summary>Stops listening and drops every connection: the controller no longer answers.</summary>
        Public Sub [Stop]()
            If _listener IsNot Nothing Then _listener.Stop()
            _listener = Nothing
            SyncLock _clients
                For Each client In _clients
                    client.Close()
                Next
                _clients.Clear()
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub

        Private Sub Accept(listener As TcpListener)
            Try
                Do
                    Dim client = listener.AcceptTcpClient()
                    SyncLock _clients
                        _clients.Add(client)
                    End SyncLock
                    Dim serveThread As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                    serveThread.Start()
                Loop
            Catch ex As Exception
                ' The listener was stopped.
            End Try
        End Sub

        Private Sub Serve(client As TcpClient)
            Try
                Using client
                    Dim stream = client.GetStream()
                    Do
                        Dim header = ReadExactly(stream, 7)
                        If header Is Nothing Then Exit Do
                        Dim pdu = ReadExactly(stream, (CInt(header(4)) << 8 Or header(5)) - 1)
                        If pdu Is Nothing Then Exit Do
                        Dim reply = Answer(header(6), pdu)
                        Dim frame As New List(Of Byte) From {header(0), header(1), 0, 0, CByte((reply.Length + 1) >> 8), CByte((reply.Length + 1) And &HFF), header(6)}
                        frame.AddRange(reply)
                        stream.Write(frame.ToArray, 0, frame.Count)
                    Loop
                End Using
            Catch ex As Exception
                ' The client went away or the controller was stopped.
            End Try
            SyncLock _clients
                _clients.Remove(client)
            End SyncLock
        End Sub

        Private Shared Function ReadExactly(stream As IO.Stream, count As Integer) As Byte()
            Dim data(count - 1) As Byte
            Dim got = 0
            Do While got < count
                Dim n = stream.Read(data, got, count - got)
                If n <= 0 Then Return Nothing
                got += n
            Loop
            Return data
        End Function

        Private Function Answer(unit As Byte, pdu As Byte()) As Byte()
            Dim code = pdu(0)
            Dim address = CInt(pdu(1)) << 8 Or pdu(2)
            Dim value = CInt(pdu(3)) << 8 Or pdu(4)
            SyncLock _units
                Dim regs = Map(unit)
                Select Case code
                    Case 3
                        If value < 1 OrElse value > 125 Then Return {CByte(code Or &H80), 3}
                        If address + value > 65536 Then Return {CByte(code Or &H80), 2}
                        Dim reply As New List(Of Byte) From {code, CByte(value * 2)}
                        For i = address To address + value - 1
                            reply.AddRange({CByte(regs(i) >> 8), CByte(regs(i) And &HFF)})
                        Next
                        Return reply.ToArray
                    Case 6
                        regs(address) = CUShort(value)
                        Return pdu.Take(5).ToArray
                    Case 16
                        If value < 1 OrElse value > 123 OrElse pdu.Length < 6 + 2 * value Then Return {CByte(code Or &H80), 3}
                        If address + value > 65536 Then Return {CByte(code Or &H80), 2}
                        For i = 0 To value - 1
                            regs(address + i) = CUShort(CInt(pdu(6 + 2 * i)) << 8 Or pdu(7 + 2 * i))
                        Next
                        Return pdu.Take(5).ToArray
                    Case Else
                        Return {CByte(code Or &H80), 1}
                End Select
            End SyncLock
        End Function
    End Class
End Namespace
