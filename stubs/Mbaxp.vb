' Stand-in for the ActiveX Modbus control (AxMBAXPLib.AxMbaxp and the MBAXPLib enums) that the program
' was written against. There is no COM here, so this is a small working replacement written from the
' program's calls, with only the members it calls:
' - Modbus TCP (port 502, IPAddr1-4, Connection = 0) and Modbus RTU over System.IO.Ports.SerialPort
'   (Connection = n is COM n; on Linux /dev/ttyS(n-1)). Connection is a number, as CommOK reads its digits.
' - Each handle (0-251) holds one request (read holding registers, preset single register, preset
'   multiple registers) and its data buffer: Register(handle, i), and Float(handle, i) over registers
'   2i (low word) and 2i+1 (high word). Reads are sign-extended, writes masked to 16 bits.
' - UpdateOnce runs a request synchronously, so IsBusy is False when it returns; UpdateEnable polls a
'   request on a worker thread at its update rate until UpdateDisable.
' - ResultOk/ResultError are raised on the thread that created the control (the UI thread).
' - Timeout (reply) and ConnectTimeout are in milliseconds; 0 or less means 1000 and 3000.
' - LicenseKey checks nothing and unlocks nothing.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Threading

Namespace MBAXPLib
    Public Enum enumConnection
        Offline = -1
        ctTCPIP = 0
        eTCP = 0
        Ethernet = 0
        conTCP_ComPortMore = 0
        com = 1
    End Enum

    ' Codes of the BaudRate property: 5 = 9600, 7 = 19200, 8 = 38400.
    Public Enum enumBaud
        br9600 = 5
        cmbr9600 = 5
        ebaud9600 = 5
        _9600 = 5
        br19200 = 7
        cmbr19200 = 7
        ebaud19200 = 7
        bd19200 = 7
        _19200 = 7
        ebaud38400 = 8
        bd38400 = 8
    End Enum

    Public Enum enumMode
        modeRTU = 0
        mdMaster = 0
    End Enum

    Public Enum enumParity
        parNone = 0
        prNone = 0
        Even = 2
    End Enum

    Public Enum enumStopBits
        stop1 = 0
        BITS_1 = 0
        sbOne = 0
    End Enum

    Public Enum enumBits
        bits8 = 1
        bt8Bit = 1
    End Enum

    Public Enum enumErrorCodes
        ecsNoErr = 0
    End Enum
End Namespace

' The interop assembly's namespace, imported by Main1, BarcodeMap and PidSets; they name nothing in it.
Namespace Interop.MBAXPLib
    Public Interface _DMbaxp
    End Interface
End Namespace

Namespace AxMBAXPLib
    Public Class _DMbaxpEvents_ResultOkEvent
        Public handle As Short
        Public Sub New(handle As Short)
            Me.handle = handle
        End Sub
    End Class

    Public Class _DMbaxpEvents_ResultErrorEvent
        Public handle As Short
        Public [error] As Short
        Public Sub New(handle As Short, [error] As Short)
            Me.handle = handle
            Me.error = [error]
        End Sub
    End Class

    Public Delegate Sub _DMbaxpEvents_ResultOkEventHandler(sender As Object, e As _DMbaxpEvents_ResultOkEvent)
    Public Delegate Sub _DMbaxpEvents_ResultErrorEventHandler(sender As Object, e As _DMbaxpEvents_ResultErrorEvent)

    ''' <summary>The per-handle register buffers, indexed as Register(handle, index).</summary>
    Public Class MbaxpRegisters
        Private ReadOnly _owner As AxMbaxp
        Friend Sub New(owner As AxMbaxp)
            _owner = owner
        End Sub
        Default Public Property Item(handle As Integer, Optional index As Integer = 0) As Integer
            Get
                Return _owner.get_Register(handle, index)
            End Get
            Set(value As Integer)
                _owner.set_Register(handle, index, value)
            End Set
        End Property
    End Class

    ''' <summary>The per-handle buffers read as 32-bit floats, indexed as Float(handle, index).</summary>
    Public Class MbaxpFloats
        Private ReadOnly _owner As AxMbaxp
        Friend Sub New(owner As AxMbaxp)
            _owner = owner
        End Sub
        Default Public Property Item(handle As Integer, index As Integer) As Single
            Get
                Return _owner.get_Float(handle, index)
            End Get
            Set(value As Single)
                _owner.set_Float(handle, index, value)
            End Set
        End Property
    End Class

    Public Class AxMbaxp
        Inherits Control
        Implements ISupportInitialize

        Private Const HandleCount As Integer = 252
        Private Const ErrCrc As Short = 11
        Private Const ErrNoReply As Short = 12
        Private Const ErrWrite As Short = 14
        Private Const ErrRead As Short = 15
        Private Const ErrConnectFailed As Short = 31
        Private Const ErrAddress As Short = 32
        Private Const ErrOpenPort As Short = 33
        Private Const ErrConnectTimeout As Short = 34

        Private Class Request
            Public FunctionCode As Byte
            Public Node As Byte
            Public Address As Integer
            Public Count As Integer
            Public Rate As Integer
            Public Enabled As Boolean
            Public NextDue As DateTime
            Public Busy As Boolean
            Public Result As Short
        End Class

        Public ReadOnly Register As MbaxpRegisters
        Public ReadOnly Float As MbaxpFloats

        Public Event ResultOk As _DMbaxpEvents_ResultOkEventHandler
        Public Event ResultError As _DMbaxpEvents_ResultErrorEventHandler

        Public Property Connection As Integer = MBAXPLib.enumConnection.ctTCPIP
        Public Property IPAddr1 As Integer = 127
        Public Property IPAddr2 As Integer = 0
        Public Property IPAddr3 As Integer = 0
        Public Property IPAddr4 As Integer = 1
        Public Property ConnectTimeout As Integer = 3000
        Public Property Timeout As Integer = 1000
        Public Property DelayBetweenPoll As Integer = 0
        Public Property BaudRate As MBAXPLib.enumBaud = MBAXPLib.enumBaud.br9600
        Public Property Parity As MBAXPLib.enumParity = MBAXPLib.enumParity.parNone
        Public Property StopBits As MBAXPLib.enumStopBits = MBAXPLib.enumStopBits.stop1
        Public Property DataBits As MBAXPLib.enumBits = MBAXPLib.enumBits.bits8
        Public Property ProtocolMode As MBAXPLib.enumMode = MBAXPLib.enumMode.modeRTU
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        Private ReadOnly _data(HandleCount - 1)() As Integer
        Private ReadOnly _requests(HandleCount - 1) As Request
        Private ReadOnly _io As New Object
        Private ReadOnly _ui As SynchronizationContext
        Private _tcp As TcpClient
        Private _serial As SerialPort
        Private _transaction As UShort
        Private _lastError As Short
        Private _poller As Thread
        Private _stopped As Boolean

        Public Sub New()
            Register = New MbaxpRegisters(Me)
            Float = New MbaxpFloats(Me)
            For h = 0 To HandleCount - 1
                _data(h) = New Integer(255) {}
            Next
            _ui = SynchronizationContext.Current
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub LicenseKey(key As String)
        End Sub

        Default Public Property Item(handle As Integer, index As Integer) As Integer
            Get
                Return get_Register(handle, index)
            End Get
            Set(value As Integer)
                set_Register(handle, index, value)
            End Set
        End Property

#Region "Buffers"
        Private Function Buffer(handle As Integer, length As Integer) As Integer()
            SyncLock _data
                If _data(handle).Length < length Then Array.Resize(_data(handle), Math.Max(length, _data(handle).Length * 2))
                Return _data(handle)
            End SyncLock
        End Function

        Public Function get_Register(handle As Integer, index As Integer) As Integer
            Dim v = Buffer(handle, index + 1)(index) And &HFFFF
            Return If(v >= &H8000, v - &H10000, v)
        End Function

        Public Function set_Register(handle As Integer, index As Integer, value As Integer) As Boolean
            Buffer(handle, index + 1)(index) = value And &HFFFF
            Return True
        End Function

        Public Function get_Float(handle As Integer, index As Integer) As Single
            Dim b = Buffer(handle, 2 * index + 2)
            Dim bits = (b(2 * index + 1) And &HFFFF) << 16 Or (b(2 * index) And &HFFFF)
            Return BitConverter.ToSingle(BitConverter.GetBytes(bits), 0)
        End Function

        Public Function set_Float(handle As Integer, index As Integer, value As Single) As Boolean
            Dim bits = BitConverter.ToInt32(BitConverter.GetBytes(value), 0)
            Dim b = Buffer(handle, 2 * index + 2)
            b(2 * index) = bits And &HFFFF
            b(2 * index + 1) = (bits >> 16) And &HFFFF
            Return True
        End Function
#End Region

#Region "Requests"
        Private Function Define(handle As Integer, functionCode As Byte, node As Integer, address As Integer, count As Integer, rate As Integer) As Boolean
            SyncLock _requests
                Dim r = If(_requests(handle), New Request)
                r.FunctionCode = functionCode
                r.Node = CByte(node And &HFF)
                r.Address = address
                r.Count = count
                r.Rate = rate
                _requests(handle) = r
            End SyncLock
            Return True
        End Function

        Public Function ReadHoldingRegisters(handle As Integer, node As Integer, address As Integer, count As Integer, updateRate As Integer) As Boolean
            Return Define(handle, 3, node, address, count, updateRate)
        End Function

        Public Function PresetSingleRegister(handle As Integer, node As Integer, address As Integer, updateRate As Integer) As Boolean
            Return Define(handle, 6, node, address, 1, updateRate)
        End Function

        Public Function PresetMultipleRegisters(handle As Integer, node As Integer, address As Integer, count As Integer, updateRate As Integer) As Boolean
            Return Define(handle, 16, node, address, count, updateRate)
        End Function

        Public Function UpdateOnce(Optional handle As Integer = 0) As Boolean
            Return Run(handle) = 0
        End Function

        Public Function UpdateEnable(handle As Integer) As Boolean
            SyncLock _requests
                If _requests(handle) Is Nothing Then Return False
                ' A request enabled again while enabled keeps its schedule; a newly enabled one is due at once.
                If Not _requests(handle).Enabled Then _requests(handle).NextDue = DateTime.MinValue
                _requests(handle).Enabled = True
                If _poller Is Nothing Then
                    _poller = New Thread(AddressOf Poll) With {.IsBackground = True, .Name = "Mbaxp " & Name}
                    _poller.Start()
                End If
            End SyncLock
            Return True
        End Function

        Public Function UpdateDisable(handle As Integer) As Boolean
            SyncLock _requests
                If _requests(handle) IsNot Nothing Then _requests(handle).Enabled = False
            End SyncLock
            Return True
        End Function

        Public Function IsBusy(handle As Integer) As Boolean
            Dim r = _requests(handle)
            Return r IsNot Nothing AndAlso r.Busy
        End Function

        Public Function GetResult(handle As Integer) As Short
            Dim r = _requests(handle)
            Return If(r Is Nothing, 0S, r.Result)
        End Function

        Public Function GetLastError() As Short
            Return _lastError
        End Function

        Private Sub Poll()
            Do Until _stopped
                Dim due As New List(Of Integer)
                SyncLock _requests
                    For h = 0 To HandleCount - 1
                        Dim r = _requests(h)
                        If r IsNot Nothing AndAlso r.Enabled AndAlso r.NextDue <= DateTime.Now Then
                            r.NextDue = DateTime.Now.AddMilliseconds(Math.Max(r.Rate, 10))
                            due.Add(h)
                        End If
                    Next
                End SyncLock
                For Each h In due
                    If _stopped Then Exit Do
                    Run(h)
                    If DelayBetweenPoll > 0 Then Thread.Sleep(DelayBetweenPoll)
                Next
                Thread.Sleep(10)
            Loop
        End Sub

        ''' <summary>Runs one handle's request now and raises its event; returns the error code.</summary>
        Private Function Run(handle As Integer) As Short
            Dim r = _requests(handle)
            If r Is Nothing Then Return 0
            r.Busy = True
            Dim code As Short
            Try
                code = Execute(r, handle)
            Finally
                r.Result = code
                _lastError = code
                r.Busy = False
            End Try
            If code = 0 Then
                Raise(Sub() RaiseEvent ResultOk(Me, New _DMbaxpEvents_ResultOkEvent(CShort(handle))))
            Else
                Raise(Sub() RaiseEvent ResultError(Me, New _DMbaxpEvents_ResultErrorEvent(CShort(handle), code)))
            End If
            Return code
        End Function

        Private Sub Raise(action As Action)
            If _ui Is Nothing Then
                action()
            Else
                _ui.Post(Sub(state) If Not IsDisposed Then action(), Nothing)
            End If
        End Sub
#End Region

#Region "Transport"
        Public Function OpenConnection() As Boolean
            SyncLock _io
                Dim code = Open()
                _lastError = code
                Return code = 0
            End SyncLock
        End Function

        Public Function CloseConnection() As Boolean
            SyncLock _io
                If _tcp IsNot Nothing Then _tcp.Close()
                If _serial IsNot Nothing Then _serial.Close()
                _tcp = Nothing
                _serial = Nothing
            End SyncLock
            Return True
        End Function

        Public Function IsConnected() As Boolean
            Return (_tcp IsNot Nothing AndAlso _tcp.Connected) OrElse (_serial IsNot Nothing AndAlso _serial.IsOpen)
        End Function

        Private Function Open() As Short
            If IsConnected() Then Return 0
            CloseConnection()
            If Connection = MBAXPLib.enumConnection.Offline Then Return ErrConnectFailed
            If Connection = 0 Then
                Dim parts = {IPAddr1, IPAddr2, IPAddr3, IPAddr4}
                If parts.Any(Function(p) p < 0 OrElse p > 255) Then Return ErrAddress
                Dim client As New TcpClient
                Try
                    Dim pending = client.BeginConnect(String.Join(".", parts), 502, Nothing, Nothing)
                    If Not pending.AsyncWaitHandle.WaitOne(If(ConnectTimeout > 0, ConnectTimeout, 3000)) Then
                        client.Close()
                        Return ErrConnectTimeout
                    End If
                    client.EndConnect(pending)
                Catch ex As SocketException
                    client.Close()
                    Return ErrConnectFailed
                End Try
                client.NoDelay = True
                _tcp = client
            Else
                Dim name = If(Environment.OSVersion.Platform = PlatformID.Unix, "/dev/ttyS" & (Connection - 1), "COM" & Connection)
                Dim bauds = {300, 600, 1200, 2400, 4800, 9600, 14400, 19200, 38400, 57600, 115200}
                Dim port As New SerialPort(name, If(BaudRate >= 0 AndAlso BaudRate < 11, bauds(BaudRate), 9600),
                                           CType(Parity, System.IO.Ports.Parity), If(DataBits = 0, 7, 8),
                                           If(StopBits = 0, System.IO.Ports.StopBits.One, System.IO.Ports.StopBits.Two))
                Try
                    port.Open()
                Catch ex As Exception
                    Return ErrOpenPort
                End Try
                _serial = port
            End If
            Return 0
        End Function

        Private Function Execute(r As Request, handle As Integer) As Short
            Dim pdu As New List(Of Byte) From {r.FunctionCode, CByte(r.Address >> 8 And &HFF), CByte(r.Address And &HFF)}
            Select Case r.FunctionCode
                Case 3
                    pdu.AddRange({CByte(r.Count >> 8 And &HFF), CByte(r.Count And &HFF)})
                Case 6
                    Dim v = Buffer(handle, 1)(0)
                    pdu.AddRange({CByte(v >> 8 And &HFF), CByte(v And &HFF)})
                Case 16
                    Dim b = Buffer(handle, r.Count)
                    pdu.AddRange({CByte(r.Count >> 8 And &HFF), CByte(r.Count And &HFF), CByte(r.Count * 2 And &HFF)})
                    For i = 0 To r.Count - 1
                        pdu.AddRange({CByte(b(i) >> 8 And &HFF), CByte(b(i) And &HFF)})
                    Next
            End Select
            Dim reply As Byte() = Nothing
            SyncLock _io
                Dim code = Open()
                If code <> 0 Then Return code
                code = If(_tcp IsNot Nothing, TransactTcp(r.Node, pdu.ToArray, reply), TransactRtu(r.Node, pdu.ToArray, reply))
                If code <> 0 Then Return code
            End SyncLock
            If (reply(0) And &H80) <> 0 Then Return reply(1)
            If r.FunctionCode = 3 Then
                Dim b = Buffer(handle, r.Count)
                For i = 0 To Math.Min(r.Count, reply(1) \ 2) - 1
                    b(i) = CInt(reply(2 + 2 * i)) << 8 Or reply(3 + 2 * i)
                Next
            End If
            Return 0
        End Function

        Private Function TransactTcp(node As Byte, pdu As Byte(), ByRef reply As Byte()) As Short
            _transaction = CUShort((_transaction + 1) And &HFFFF)
            Dim frame As New List(Of Byte) From {CByte(_transaction >> 8), CByte(_transaction And &HFF), 0, 0, CByte((pdu.Length + 1) >> 8), CByte((pdu.Length + 1) And &HFF), node}
            frame.AddRange(pdu)
            Dim stream = _tcp.GetStream()
            stream.ReadTimeout = If(Timeout > 0, Timeout, 1000)
            Try
                stream.Write(frame.ToArray, 0, frame.Count)
            Catch ex As Exception
                CloseConnection()
                Return ErrWrite
            End Try
            Try
                Do
                    Dim header = ReadExactly(stream, 7)
                    Dim length = CInt(header(4)) << 8 Or header(5)
                    reply = ReadExactly(stream, length - 1)
                    If (CInt(header(0)) << 8 Or header(1)) = _transaction Then Return 0
                Loop
            Catch ex As TimeoutException
                CloseConnection()
                Return ErrNoReply
            Catch ex As Exception
                CloseConnection()
                Return ErrRead
            End Try
        End Function

        Private Function ReadExactly(stream As IO.Stream, count As Integer) As Byte()
            Dim data(count - 1) As Byte
            Dim got = 0
            Do While got < count
                Dim n As Integer
                Try
                    n = stream.Read(data, got, count - got)
                Catch ex As IO.IOException When TypeOf ex.InnerException Is SocketException AndAlso
                    (CType(ex.InnerException, SocketException).SocketErrorCode = SocketError.TimedOut OrElse CType(ex.InnerException, SocketException).SocketErrorCode = SocketError.WouldBlock)
                    Throw New TimeoutException
                End Try
                If n <= 0 Then Throw New IO.EndOfStreamException
                got += n
            Loop
            Return data
        End Function

        Private Function TransactRtu(node As Byte, pdu As Byte(), ByRef reply As Byte()) As Short
            Dim frame As New List(Of Byte) From {node}
            frame.AddRange(pdu)
            Dim crc = Crc16(frame.ToArray, frame.Count)
            frame.AddRange({CByte(crc And &HFF), CByte(crc >> 8)})
            Try
                _serial.DiscardInBuffer()
                _serial.Write(frame.ToArray, 0, frame.Count)
            Catch ex As Exception
                CloseConnection()
                Return ErrWrite
            End Try
            _serial.ReadTimeout = If(Timeout > 0, Timeout, 1000)
            Try
                Dim head = ReadExactly(_serial.BaseStream, 3)
                Dim rest As Integer
                If (head(1) And &H80) <> 0 Then
                    rest = 2
                ElseIf head(1) = 3 Then
                    rest = head(2) + 2
                Else
                    rest = 5
                End If
                Dim tail = ReadExactly(_serial.BaseStream, rest)
                Dim all = head.Concat(tail).ToArray
                Dim check = Crc16(all, all.Length - 2)
                If all(all.Length - 2) <> (check And &HFF) OrElse all(all.Length - 1) <> (check >> 8) Then Return ErrCrc
                reply = all.Skip(1).Take(all.Length - 3).ToArray
                Return 0
            Catch ex As TimeoutException
                Return ErrNoReply
            Catch ex As Exception
                Return ErrRead
            End Try
        End Function

        Private Shared Function Crc16(data As Byte(), count As Integer) As Integer
            Dim crc = &HFFFF
            For i = 0 To count - 1
                crc = crc Xor data(i)
                For bit = 1 To 8
                    crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
                Next
            Next
            Return crc
        End Function
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            _stopped = True
            CloseConnection()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
