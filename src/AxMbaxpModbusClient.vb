Imports AxMBAXPLib

''' <summary>
''' The IModbusClient that ModbusClientFactory hands out: each call defines request 0 of the Modbus
''' control for the slave at SlaveAddress, runs it once and checks its result, as WriteRegisterBlock
''' and ReadRegisterBlock do.
''' </summary>
Public Class AxMbaxpModbusClient
    Implements IModbusClient

    Private ReadOnly _comPort As AxMbaxp
    Private ReadOnly _updateRate As Integer

    Public Property SlaveAddress As Byte Implements IModbusClient.SlaveAddress

    Public Sub New(comPort As AxMbaxp, Optional slaveAddress As Byte = 1, Optional updateRate As Integer = 25)
        _comPort = comPort
        Me.SlaveAddress = slaveAddress
        _updateRate = updateRate
    End Sub

    Public Function WriteMultipleRegisters(startAddress As Integer, values() As Integer) As Boolean Implements IModbusClient.WriteMultipleRegisters
        If Not _comPort.PresetMultipleRegisters(0, SlaveAddress, startAddress, values.Length, _updateRate) Then Return False
        For index = 0 To values.Length - 1
            _comPort.Register(0, index) = values(index)
        Next
        _comPort.UpdateOnce(0)
        Return _comPort.GetResult(0) = 0
    End Function

    Public Function ReadHoldingRegisters(startAddress As Integer, count As Integer) As Integer() Implements IModbusClient.ReadHoldingRegisters
        _comPort.ReadHoldingRegisters(0, SlaveAddress, startAddress, count, _updateRate)
        _comPort.UpdateOnce(0)
        If _comPort.GetResult(0) <> 0 Then
            Throw New IO.IOException($"Modbus read of {count} registers at {startAddress} from slave {SlaveAddress} failed (error {_comPort.GetResult(0)})")
        End If
        Return Enumerable.Range(0, count).Select(Function(index) CInt(_comPort.Register(0, index))).ToArray()
    End Function

    ''' <summary>Reads register 0, the start of the MCT4 polling block; True when the controller answers.</summary>
    Public Function TestCommunication() As Boolean
        Try
            ReadHoldingRegisters(0, 1)
            Return True
        Catch ex As IO.IOException
            Return False
        End Try
    End Function
End Class
