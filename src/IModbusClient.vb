''' <summary>
''' Modbus register access: reads return register values, writes report success as a Boolean, and
''' SlaveAddress selects the device.
''' </summary>
Public Interface IModbusClient
    Function WriteMultipleRegisters(startAddress As Integer, values() As Integer) As Boolean
    Function ReadHoldingRegisters(startAddress As Integer, count As Integer) As Integer()
    Property SlaveAddress As Byte
End Interface
